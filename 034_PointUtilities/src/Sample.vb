' Mirrors one row of the point's samples DataTable as an in-memory sample: Load copies each column
' into a field, falling back to -999, an empty string or Guid.Empty, and rebuilds the child test
' lists from the row's related rows. UpdateRow writes the fields back, so most edits reach the
' table only when it is called. Every constructor and LoadNew sets Point and Project before
' calling Load, because Load reads the point's data set and the project's syntax. UpdateExtents
' derives the interpreted interval EDepth1–EDepth2 from the depths, neighbouring strata and
' neighbouring samples. InterpretLayerId and CheckClassification test the description and test
' results against a layer series, and the Jupiter methods convert to and from LithSamp records.
' Option Compare Text makes string equality and default InStr comparisons case-insensitive, so
' codes such as "C" or "S" also match in lower case.
Option Compare Text
Imports DMPUtilities
Imports Utilities
Imports DBUtilities
Imports JupiterUtilities3
Imports System.Math
Imports System.Net.WebRequestMethods

Partial Public Class Sample
    Inherits PointObject
    ''' <summary>
    ''' Each public backing field sits beside a property that only reads and writes it, so callers
    ''' can reach the value either way; the fields below follow the same pattern.
    ''' </summary>
    Public _PointId As Guid
    Public Property PointId() As Guid
        Get
            Return _PointId
        End Get
        Set(Value As Guid)
            _PointId = Value
        End Set
    End Property
    ''' <summary>
    ''' Identity of this sample's row; Copy with KeepKey restores it after copying another row, and
    ''' FindBySampleId matches on it.
    ''' </summary>
    Public _SampleId As Guid
    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(Value As Guid)
            _SampleId = Value
        End Set
    End Property

    ''' <summary>
    ''' Free-text sample number; the Point-only constructor sets it to "-", and FindBySampleNo
    ''' compares it after trimming both sides.
    ''' </summary>
    Public _SampleNo As String
    Public Property SampleNo() As String
        Get
            Return _SampleNo
        End Get
        Set(Value As String)
            _SampleNo = Value
        End Set
    End Property


    Public _SampleIdent As String
    Public Property SampleIdent() As String
        Get
            Return _SampleIdent
        End Get
        Set(Value As String)
            _SampleIdent = Value
        End Set
    End Property

    Public _SampleRef As String
    Public Property SampleRef() As String
        Get
            Return _SampleRef
        End Get
        Set(Value As String)
            _SampleRef = Value
        End Set
    End Property

    ''' <summary>
    ''' Short type code; UpdateExtents upper-cases it, AddEmpty looks for "S" or "D" samples, and a
    ''' "B" sample whose description contains "forventes" gets no extent.
    ''' </summary>
    Public _SampleType As String
    Public Property SampleType() As String
        Get
            Return _SampleType
        End Get
        Set(Value As String)
            _SampleType = Value
        End Set
    End Property


    ''' <summary>
    ''' Coarser type code that drives behaviour: "C" enables the core recovery arithmetic and
    ''' AddEmpty, "S" enables AddFissures and AddInduration, and "E" (also the fallback passed to nz
    ''' when it is read) excludes the sample from extents and from the neighbour searches.
    ''' </summary>
    Public _GenericSampleType As String
    Public Property GenericSampleType() As String
        Get
            Return _GenericSampleType
        End Get
        Set(Value As String)
            _GenericSampleType = Value
        End Set
    End Property


    ''' <summary>
    ''' Top depth; -999 is the sentinel for a missing value, as Load falls back to it and Center and
    ''' EqualJupiter test for it.
    ''' </summary>
    Public _Depth1 As Single
    Public Property Depth1() As Single
        Get
            Return _Depth1
        End Get
        Set(Value As Single)
            _Depth1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Bottom depth, -999 when missing; Center treats any value below -990 as missing and then uses
    ''' Depth1 alone.
    ''' </summary>
    Public _Depth2 As Single
    Public Property Depth2() As Single
        Get
            Return _Depth2
        End Get
        Set(Value As Single)
            _Depth2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Sample length; UpdateExtents derives Depth2 from it or, when it is zero, derives it from
    ''' Depth2, and AddEmpty compares it with CoreRun.
    ''' </summary>
    Public _Length As Single
    Public Property Length() As Single
        Get
            Return _Length
        End Get
        Set(Value As Single)
            _Length = Value
        End Set
    End Property


    ''' <summary>
    ''' Run length for core samples; together with Length and Recovery it forms a triple in which
    ''' UpdateExtents fills in a missing member from the other two.
    ''' </summary>
    Public _CoreRun As Single
    Public Property CoreRun() As Single
        Get
            Return _CoreRun
        End Get
        Set(Value As Single)
            _CoreRun = Value
        End Set
    End Property


    Public _CoreLostFromTop As Boolean
    Public Property CoreLostFromTop() As Boolean
        Get
            Return _CoreLostFromTop
        End Get
        Set(Value As Boolean)
            _CoreLostFromTop = Value
        End Set
    End Property


    Public _Diameter As Single
    Public Property Diameter() As Single
        Get
            Return _Diameter
        End Get
        Set(Value As Single)
            _Diameter = Value
        End Set
    End Property


    ''' <summary>
    ''' Percentage recovered, Length / CoreRun × 100 when UpdateExtents derives it.
    ''' </summary>
    Public _Recovery As Single
    Public Property Recovery() As Single
        Get
            Return _Recovery
        End Get
        Set(Value As Single)
            _Recovery = Value
        End Set
    End Property


    Public _RecoverySolid As Single
    Public Property RecoverySolid() As Single
        Get
            Return _RecoverySolid
        End Get
        Set(Value As Single)
            _RecoverySolid = Value
        End Set
    End Property


    Public _RQD As Single
    Public Property RQD() As Single
        Get
            Return _RQD
        End Get
        Set(Value As Single)
            _RQD = Value
        End Set
    End Property


    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(Value As String)
            _Description = Value
        End Set
    End Property

    Public _Description2 As String
    Public Property Description2() As String
        Get
            Return _Description2
        End Get
        Set(Value As String)
            _Description2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Comma-separated list of lithology Guids; Load turns each non-blank entry into a Lithology
    ''' when the project has a syntax, and a non-empty value also qualifies the sample for extents
    ''' and neighbour searches.
    ''' </summary>
    Public _Liths As String
    Public Property Liths() As String
        Get
            Return _Liths
        End Get
        Set(Value As String)
            _Liths = Value
        End Set
    End Property


    Public _Symbols As String
    Public Property Symbols() As String
        Get
            Return _Symbols
        End Get
        Set(Value As String)
            _Symbols = Value
        End Set
    End Property


    Public _MainSymbols As String
    Public Property MainSymbols() As String
        Get
            Return _MainSymbols
        End Get
        Set(Value As String)
            _MainSymbols = Value
        End Set
    End Property


    Public _MinorSymbols As String
    Public Property MinorSymbols() As String
        Get
            Return _MinorSymbols
        End Get
        Set(Value As String)
            _MinorSymbols = Value
        End Set
    End Property


    Public _WetnessId As Guid
    Public Property WetnessId() As Guid
        Get
            Return _WetnessId
        End Get
        Set(Value As Guid)
            _WetnessId = Value
        End Set
    End Property

    Public _FissuredId As Guid
    Public Property FissuredId() As Guid
        Get
            Return _FissuredId
        End Get
        Set(Value As Guid)
            _FissuredId = Value
        End Set
    End Property

    Public _StiffnessId As Guid
    Public Property StiffnessId() As Guid
        Get
            Return _StiffnessId
        End Get
        Set(Value As Guid)
            _StiffnessId = Value
        End Set
    End Property


    Public _CompactnessId As Guid
    Public Property CompactnessId() As Guid
        Get
            Return _CompactnessId
        End Get
        Set(Value As Guid)
            _CompactnessId = Value
        End Set
    End Property


    Public _WeatheringId As Guid
    Public Property WeatheringId() As Guid
        Get
            Return _WeatheringId
        End Get
        Set(Value As Guid)
            _WeatheringId = Value
        End Set
    End Property


    Public _ColorId As Guid
    Public Property ColorId() As Guid
        Get
            Return _ColorId
        End Get
        Set(Value As Guid)
            _ColorId = Value
        End Set
    End Property


    Public _Classification As String
    Public Property Classification() As String
        Get
            Return _Classification
        End Get
        Set(Value As String)
            _Classification = Value
        End Set
    End Property

    ''' <summary>
    ''' Layer id that CheckClassification looks up in the layer series to obtain the ranges the
    ''' tests are checked against.
    ''' </summary>
    Public _ClassificationId As Guid
    Public Property ClassificationId() As Guid
        Get
            Return _ClassificationId
        End Get
        Set(Value As Guid)
            _ClassificationId = Value
        End Set
    End Property


    ''' <summary>
    ''' Comma-joined labels of failed checks, rebuilt by CheckClassification and cut to 120
    ''' characters.
    ''' </summary>
    Public _ClassificationRemark As String
    Public Property ClassificationRemark() As String
        Get
            Return _ClassificationRemark
        End Get
        Set(Value As String)
            _ClassificationRemark = Value
        End Set
    End Property

    Public _Weathering As String
    Public Property Weathering() As String
        Get
            Return _Weathering
        End Get
        Set(Value As String)
            _Weathering = Value
        End Set
    End Property


    Public _WaterAbsorption As Single
    Public Property WaterAbsorption() As Single
        Get
            Return _WaterAbsorption
        End Get
        Set(Value As Single)
            _WaterAbsorption = Value
        End Set
    End Property


    Public _AbrasionValue As Single
    Public Property AbrasionValue() As Single
        Get
            Return _AbrasionValue
        End Get
        Set(Value As Single)
            _AbrasionValue = Value
        End Set
    End Property

    Public _RockMassRating As Single
    Public Property RockMassRating() As Single
        Get
            Return _RockMassRating
        End Get
        Set(Value As Single)
            _RockMassRating = Value
        End Set
    End Property
    Public _TestList As String
    Public Property TestList() As String
        Get
            Return _TestList
        End Get
        Set(Value As String)
            _TestList = Value
        End Set
    End Property


    Public _DocumentId As Guid
    Public Property DocumentId() As Guid
        Get
            Return _DocumentId
        End Get
        Set(Value As Guid)
            _DocumentId = Value
        End Set
    End Property

    Public _LabCompanyId As Guid
    Public Property LabCompanyId() As Guid
        Get
            Return _LabCompanyId
        End Get
        Set(Value As Guid)
            _LabCompanyId = Value
        End Set
    End Property
    Public _LabSampleNo As String
    Public Property LabSampleNo() As String
        Get
            Return _LabSampleNo
        End Get
        Set(Value As String)
            _LabSampleNo = Value
        End Set
    End Property


    ''' <summary>
    ''' Layer assigned to the sample; the Jupiter export looks it up in the project's layer series
    ''' to write the layer key as rock symbol, and LoadFromJupiter sets it from that symbol.
    ''' </summary>
    Public _LayerId As Guid
    Public Property LayerId() As Guid
        Get
            Return _LayerId
        End Get
        Set(Value As Guid)
            _LayerId = Value
        End Set
    End Property


    Public _LayerId2 As Guid
    Public Property LayerId2() As Guid
        Get
            Return _LayerId2
        End Get
        Set(Value As Guid)
            _LayerId2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Top of the interpreted interval computed by UpdateExtents; -999 on either end means the
    ''' sample has no extent, which EqualJupiter treats as a match for any record.
    ''' </summary>
    Public _EDepth1 As Single
    Public Property EDepth1() As Single
        Get
            Return _EDepth1
        End Get
        Set(Value As Single)
            _EDepth1 = Value
        End Set
    End Property

    Public _EDepth2 As Single
    Public Property EDepth2() As Single
        Get
            Return _EDepth2
        End Get
        Set(Value As Single)
            _EDepth2 = Value
        End Set
    End Property

    ''' <summary>
    ''' Sample id taken from a LithSamp record; -999 is its fallback when the row holds none.
    ''' </summary>
    Public _JupiterId As Long
    Public Property JupiterId() As Long
        Get
            Return _JupiterId
        End Get
        Set(Value As Long)
            _JupiterId = Value
        End Set
    End Property

    Public _JupiterGuid As Guid
    Public Property JupiterGuid() As Guid
        Get
            Return _JupiterGuid
        End Get
        Set(Value As Guid)
            _JupiterGuid = Value
        End Set
    End Property

    Public _FRef As Integer
    Public Property FRef() As Integer
        Get
            Return _FRef
        End Get
        Set(Value As Integer)
            _FRef = Value
        End Set
    End Property
    ''' <summary>
    ''' Receives the error argument of Syntax.FormatDescription in FormatGeology; Load and UpdateRow
    ''' never touch it, so it is not stored in the row.
    ''' </summary>
    Public _Errors As String
    Public Property Errors() As String
        Get
            Return _Errors
        End Get
        Set(Value As String)
            _Errors = Value
        End Set
    End Property

    Public _DataSourceId As Guid
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(Value As Guid)
            _DataSourceId = Value
        End Set
    End Property
    ''' <summary>
    ''' 0 makes UpdateExtents use this sample's own depths as its extent; any other value lets the
    ''' extent reach toward neighbouring strata and samples. A neighbour's own value decides whether
    ''' its edge is used as is or averaged with this sample's.
    ''' </summary>
    Public Interpolate As Integer


    ''' <summary>
    ''' Set from Point.Project by each constructor and by LoadNew; Load, UpdateExtents,
    ''' InterpretLayerId and the Jupiter methods read settings from it.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' The test lists below are filled by Load from the child rows of this sample's row, each
    ''' object built with this sample as parent; Lithologies is filled from the Liths string
    ''' instead.
    ''' </summary>
    Public ClassificationTests As New List(Of ClassificationTest)
    Public LabVaneTests As New List(Of LabVaneTest)
    Public PointLoadTests As New List(Of PointLoadTest)
    Public DSSTests As New List(Of DSSTest)
    Public UCTData As New List(Of UCTData)
    Public ShearBoxTests As New List(Of ShearBoxTest)
    Public AbrasionTests As New List(Of AbrasionTest)
    Public BrazilianTests As New List(Of BrazilianTest)
    Public SwellTests As New List(Of SwellTest)
    Public TriaxialTests As New List(Of TriaxialTest)
    Public ConsolidationTests As New List(Of ConsolidationTest)
    Public RockClassifications As New List(Of RockClassification)
    Public Indurations As New List(Of Induration)
    Public Fissures As New List(Of Fissure)
    Public ProctorTests As New List(Of ProctorTest)
    Public GrainSizes As New List(Of GrainSize)
    Public VibrationTests As New List(Of VibrationTest)
    Public Lithologies As New List(Of Lithology)


    ''' <summary>
    ''' Leaves Point, Project and the row unset; LoadNew, or setting them and calling Load, must
    ''' come before any method that reads the row or the point.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Wraps an existing row; Point and Project are set before Load because Load reads
    ''' Me.Project.Syntax and the point's data set. LoadAll is handed to Load, where it attaches
    ''' every classification-test row instead of only this row's children. An exception is only
    ''' shown in a message box and leaves a partly filled object.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow,
Optional ByVal LoadAll As Boolean = False)
        Try
            Me.Point = Point
            Me.Project = Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow, LoadAll)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Creates a new row in the point's samples table. Load runs on the blank row to give the
    ''' fields their fallbacks, then the keys and a placeholder SampleNo of "-" are set and written,
    ''' and only then is the row added, so it enters the table with its keys filled. SampleId is
    ''' passed to nz with a new Guid and Guid.Empty as alternative and sentinel.
    ''' </summary>
    Public Sub New(ByVal Point As Point, Optional ByVal SampleId As Guid = Nothing)
        Try
            Me.Point = Point
            Me.Project = Point.Project

            DataRow = Me.Point.PointDataSet.SamplesDataTab.NewRow
            Load(DataRow)
            Me.PointId = Me.Point.PointId
            Me.SampleId = Utilities.Strings.nz(SampleId, Guid.NewGuid, Guid.Empty)
            Me.SampleNo = "-"
            UpdateRow()
            Me.Point.PointDataSet.SamplesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the Point-only constructor for an object built with New(), except that
    ''' SampleId is always a new Guid and SampleNo keeps the value Load read from the blank row.
    ''' </summary>
    Public Sub LoadNew(ByVal Point As Point)
        Try
            Me.Point = Point
            Me.Project = Point.Project

            DataRow = Me.Point.PointDataSet.SamplesDataTab.NewRow
            Load(DataRow)
            Me.PointId = Me.Point.PointId
            Me.SampleId = Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.SamplesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Copies another sample's row into this one with dbMisc.CopyDataRow and reloads the fields, so
    ''' the child lists are rebuilt from this row's own relations. The current PointId and SampleId
    ''' are saved first because the copy overwrites them; with KeepKey they are restored and only
    ''' the key columns are rewritten through UpdateRowKeys, leaving the copied values in the other
    ''' columns.
    ''' </summary>
    Public Sub Copy(ByVal Sample As Sample,
                    Optional ByVal OverwriteIfNull As Boolean = False,
                    Optional ByVal KeepKey As Boolean = False)
        Try
            Dim SavePointId As Guid = PointId
            Dim SaveSampleId As Guid = SampleId

            dbMisc.CopyDataRow(Sample.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey Then
                PointId = SavePointId
                SampleId = SaveSampleId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes the column directly instead of calling UpdateRow, so only DataSourceId changes in the
    ''' row.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Creates a new "M" sample spanning a whole stratum: depths and extents both take the
    ''' stratum's Depth1 and Depth2, and Length is their difference, so a stratum from 2.0 to 3.5
    ''' gives 1.5. The row is written and added to the point's samples table at the end, as in the
    ''' Point-only constructor.
    ''' </summary>
    Public Sub New(ByVal Stratum As Stratum, ByVal SampleNo As String)
        Dim LithologyId As Guid, Liths As String = ""

        Try

            Me.Point = Stratum.Point
            Me.Project = Me.Point.Project

            DataRow = Me.Point.PointDataSet.SamplesDataTab.NewRow
            Load(DataRow)
            Me.PointId = Me.Point.PointId
            Me.SampleId = Guid.NewGuid
            Me.SampleNo = SampleNo
            Me.SampleType = "M"
            Me.Depth1 = Stratum.Depth1
            Me.Depth2 = Stratum.Depth2
            Me.Length = Stratum.Depth2 - Stratum.Depth1
            Me.EDepth1 = Stratum.Depth1
            Me.EDepth2 = Stratum.Depth2
            Me.Description = Stratum.Description
            Me.Description2 = Stratum.Description2
            Me.LayerId = Stratum.LayerId
            Me.Liths = Stratum.Liths
            Me.Symbols = Stratum.Symbols

            For Each Lith In Liths.Split(",")
                Select Case Lith
                    Case ""
                    Case Else
                        If Guid.TryParse(Lith, LithologyId) Then
                            Lithologies.Add(New Lithology(Me, LithologyId))
                        End If
                End Select
            Next

            UpdateRow()
            Me.Point.PointDataSet.SamplesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try


    End Sub


    ''' <summary>
    ''' Copies each column into its field through nz, with -999 for numbers, an empty string for
    ''' text, False for CoreLostFromTop and Guid.Empty for ids, then rebuilds the test lists. The
    ''' test lists are cleared first, so loading the same row again refreshes them instead of
    ''' appending. An exception stops the remaining steps and is only shown in a message box.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow,
                    Optional ByVal LoadAll As Boolean = False)
        Dim Lithz() As String

        Try

            PointId = Utilities.Strings.nz(DataRow("PointId"), Guid.Empty)
            SampleId = Utilities.Strings.nz(DataRow("SampleId"), Guid.Empty)

            SampleNo = Utilities.Strings.nz(DataRow("SampleNo"), "")
            SampleIdent = Utilities.Strings.nz(DataRow("SampleIdent"), "")

            SampleRef = Utilities.Strings.nz(DataRow("SampleRef"), "")

            SampleType = Utilities.Strings.nz(DataRow("SampleType"), "")

            ' GenericSampleType is optional in the table; when the column is absent the field
            ' keeps whatever value it already had.
            If DataRow.Table.Columns.Contains("GenericSampleType") Then
                GenericSampleType = Utilities.Strings.nz(DataRow("GenericSampleType"), "")
            End If

            Depth1 = Utilities.Strings.nz(DataRow("Depth1"), -999)
            Depth2 = Utilities.Strings.nz(DataRow("Depth2"), -999)

            Length = Utilities.Strings.nz(DataRow("Length"), -999)
            CoreRun = Utilities.Strings.nz(DataRow("CoreRun"), -999)

            CoreLostFromTop = Utilities.Strings.nz(DataRow("CoreLostFromTop"), False)

            Diameter = Utilities.Strings.nz(DataRow("Diameter"), -999)

            Recovery = Utilities.Strings.nz(DataRow("Recovery"), -999)
            RecoverySolid = Utilities.Strings.nz(DataRow("RecoverySolid"), -999)

            RQD = Utilities.Strings.nz(DataRow("RQD"), -999)

            Description = Utilities.Strings.nz(DataRow("Description"), "")
            Description2 = Utilities.Strings.nz(DataRow("Description2"), "")
            Liths = Utilities.Strings.nz(DataRow("Liths"), "")
            Symbols = Utilities.Strings.nz(DataRow("Symbols"), "")
            MainSymbols = Utilities.Strings.nz(DataRow("MainSymbols"), "")
            MinorSymbols = Utilities.Strings.nz(DataRow("MinorSymbols"), "")

            WetnessId = Utilities.Strings.nz(DataRow("WetnessId"), Guid.Empty)
            FissuredId = Utilities.Strings.nz(DataRow("FissuredId"), Guid.Empty)
            StiffnessId = Utilities.Strings.nz(DataRow("StiffnessId"), Guid.Empty)
            CompactnessId = Utilities.Strings.nz(DataRow("CompactnessId"), Guid.Empty)
            WeatheringId = Utilities.Strings.nz(DataRow("WeatheringId"), Guid.Empty)
            ColorId = Utilities.Strings.nz(DataRow("ColorId"), Guid.Empty)

            Classification = Utilities.Strings.nz(DataRow("Classification"), "")
            ClassificationId = Utilities.Strings.nz(DataRow("ClassificationId"), Guid.Empty)
            ClassificationRemark = Utilities.Strings.nz(DataRow("ClassificationRemark"), "")


            Weathering = Utilities.Strings.nz(DataRow("Weathering"), "")
            WaterAbsorption = Utilities.Strings.nz(DataRow("WaterAbsorption"), -999)
            AbrasionValue = Utilities.Strings.nz(DataRow("AbrasionValue"), -999)
            RockMassRating = Utilities.Strings.nz(DataRow("RockMassRating"), -999)

            TestList = Utilities.Strings.nz(DataRow("TestList"), "")

            DocumentId = Utilities.Strings.nz(DataRow("DocumentId"), Guid.Empty)
            LabCompanyId = Utilities.Strings.nz(DataRow("LabCompanyId"), Guid.Empty)
            LabSampleNo = Utilities.Strings.nz(DataRow("LabSampleNo"), "")

            LayerId = Utilities.Strings.nz(DataRow("LayerId"), Guid.Empty)
            LayerId2 = Utilities.Strings.nz(DataRow("LayerId2"), Guid.Empty)
            EDepth1 = Utilities.Strings.nz(DataRow("EDepth1"), -999)

            EDepth2 = Utilities.Strings.nz(DataRow("EDepth2"), -999)

            JupiterId = Utilities.Strings.nz(DataRow("JupiterId"), -999)
            JupiterGuid = Utilities.Strings.nz(DataRow("JupiterGuid"), Guid.Empty)

            FRef = Utilities.Strings.nz(DataRow("FRef"), -999)

            DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)

            ' Lithologies are built only when the project has a syntax; each non-blank entry must
            ' parse as a Guid, otherwise New Guid throws and the Catch skips all remaining
            ' loading, including the test lists.
            If Not IsNothing(Me.Project.Syntax) Then

                Lithz = Liths.Split(",")

                For Each Lith0 In Lithz
                    If Trim(Lith0) <> "" Then
                        Lithologies.Add(New Lithology(Me, New Guid(Lith0)))
                    End If
                Next

            End If

            ' With LoadAll, every row of the classification tests table is attached to this
            ' sample, not only the rows related to it through SampleClassificationTests.
            ClassificationTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.ClassificationTestsDataTab) Then
                If LoadAll Then
                    For Each DR As DataRow In Me.Point.PointDataSet.ClassificationTestsDataTab.Rows
                        ClassificationTests.Add(New ClassificationTest(Me, DR))
                    Next
                Else

                    For Each DR As DataRow In DataRow.GetChildRows("SampleClassificationTests")
                        ClassificationTests.Add(New ClassificationTest(Me, DR))
                    Next

                End If

            End If

            ' Each test type below follows the same steps: clear the list, then, when the point's
            ' data set has the matching table, build one object per child row reached through the
            ' named relation. The table check covers data sets without that table; GetChildRows
            ' throws if the relation name is not defined.
            LabVaneTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.LabVaneTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleLabVaneTests")
                    LabVaneTests.Add(New LabVaneTest(Me, DR))
                Next
            End If

            PointLoadTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.PointLoadTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SamplePointLoadTests")
                    PointLoadTests.Add(New PointLoadTest(Me, DR))
                Next
            End If


            DSSTests.Clear()
            If Not IsNothing(Me.Point.PointDataSet.DSSTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleDSSTests")
                    DSSTests.Add(New DSSTest(Me, DR))
                Next
            End If

            Me.UCTData.Clear()

            If Not IsNothing(Me.Point.PointDataSet.UCTDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleUCTData")
                    Me.UCTData.Add(New UCTData(Me, DR))
                Next
            End If

            ShearBoxTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.ShearBoxTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleShearBoxTests")
                    ShearBoxTests.Add(New ShearBoxTest(Me, DR))
                Next
            End If


            AbrasionTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.AbrasionTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleAbrasionTests")
                    AbrasionTests.Add(New AbrasionTest(Me, DR))
                Next
            End If


            BrazilianTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.BrazilianTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleBrazilianTests")
                    BrazilianTests.Add(New BrazilianTest(Me, DR))
                Next
            End If

            SwellTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.SwellTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleSwellTests")
                    SwellTests.Add(New SwellTest(Me, DR))
                Next
            End If

            TriaxialTests.Clear()
            If Not IsNothing(Me.Point.PointDataSet.TriaxialTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleTriaxialTests")
                    TriaxialTests.Add(New TriaxialTest(Me, DR))
                Next
            End If

            ConsolidationTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.ConsolidationTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleConsolidationTests")
                    ConsolidationTests.Add(New ConsolidationTest(Me, DR))
                Next
            End If

            RockClassifications.Clear()

            If Not IsNothing(Me.Point.PointDataSet.RockClassificationsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleRockClassifications")
                    RockClassifications.Add(New RockClassification(Me, DR))
                Next
            End If

            Fissures.Clear()

            If Not IsNothing(Me.Point.PointDataSet.FissuresDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleFissures")
                    Fissures.Add(New Fissure(Me, DR))
                Next
            End If

            Indurations.Clear()

            If Not IsNothing(Me.Point.PointDataSet.IndurationsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleIndurations")
                    Indurations.Add(New Induration(Me, DR))
                Next
            End If

            GrainSizes.Clear()

            If Not IsNothing(Me.Point.PointDataSet.GrainSizesDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleGrainSizes")
                    GrainSizes.Add(New GrainSize(Me, DR))
                Next
            End If

            ProctorTests.Clear()

            If Not IsNothing(Me.Point.PointDataSet.ProctorTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleProctorTests")
                    ProctorTests.Add(New ProctorTest(Me, DR))
                Next
            End If

            VibrationTests.Clear()
            If Not IsNothing(Me.Point.PointDataSet.VibrationTestsDataTab) Then
                For Each DR As DataRow In DataRow.GetChildRows("SampleVibrationTests")
                    VibrationTests.Add(New VibrationTest(Me, DR))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Writes only the identity columns, which Copy uses to restore this sample's keys without
    ''' touching the copied data; nulv gets the same sentinel for each column that Load passes to
    ''' nz.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try

            DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
            DataRow("SampleId") = Utilities.Strings.nulv(SampleId, Guid.Empty)
            DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
            DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Inverse of Load for the stored columns, except GenericSampleType, which Load reads but this
    ''' never writes, and CoreLostFromTop, written without nulv. A property change reaches the
    ''' DataRow only through this call.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
            DataRow("SampleId") = Utilities.Strings.nulv(SampleId, Guid.Empty)
            DataRow("SampleNo") = Utilities.Strings.nulv(SampleNo, "")
            DataRow("SampleIdent") = Utilities.Strings.nulv(SampleIdent, "")
            DataRow("SampleRef") = Utilities.Strings.nulv(SampleRef, "")

            DataRow("SampleType") = Utilities.Strings.nulv(SampleType, "")

            DataRow("Depth1") = Utilities.Strings.nulv(Depth1, -999)
            DataRow("Depth2") = Utilities.Strings.nulv(Depth2, -999)
            DataRow("Length") = Utilities.Strings.nulv(Length, -999)
            DataRow("CoreRun") = Utilities.Strings.nulv(CoreRun, -999)
            DataRow("CoreLostFromTop") = CoreLostFromTop
            DataRow("Diameter") = Utilities.Strings.nulv(Diameter, -999)

            DataRow("Recovery") = Utilities.Strings.nulv(Recovery, -999)
            DataRow("RecoverySolid") = Utilities.Strings.nulv(RecoverySolid, -999)

            DataRow("RQD") = Utilities.Strings.nulv(RQD, -999)

            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("Description2") = Utilities.Strings.nulv(Description2, "")
            DataRow("Liths") = Utilities.Strings.nulv(Liths, "")
            DataRow("Symbols") = Utilities.Strings.nulv(Symbols, "")
            DataRow("MainSymbols") = Utilities.Strings.nulv(MainSymbols, "")
            DataRow("MinorSymbols") = Utilities.Strings.nulv(MinorSymbols, "")

            DataRow("WetnessId") = Utilities.Strings.nulv(WetnessId, Guid.Empty)
            DataRow("FissuredId") = Utilities.Strings.nulv(FissuredId, Guid.Empty)
            DataRow("StiffnessId") = Utilities.Strings.nulv(StiffnessId, Guid.Empty)
            DataRow("CompactnessId") = Utilities.Strings.nulv(CompactnessId, Guid.Empty)
            DataRow("WeatheringId") = Utilities.Strings.nulv(WeatheringId, Guid.Empty)
            DataRow("ColorId") = Utilities.Strings.nulv(ColorId, Guid.Empty)

            DataRow("Classification") = Utilities.Strings.nulv(Classification, "")

            DataRow("ClassificationId") = Utilities.Strings.nulv(ClassificationId, Guid.Empty)
            DataRow("ClassificationRemark") = Utilities.Strings.nulv(ClassificationRemark, "")

            DataRow("Weathering") = Utilities.Strings.nulv(Weathering, "")
            DataRow("WaterAbsorption") = Utilities.Strings.nulv(WaterAbsorption, -999)
            DataRow("AbrasionValue") = Utilities.Strings.nulv(AbrasionValue, -999)
            DataRow("RockMassRating") = Utilities.Strings.nulv(RockMassRating, -999)

            DataRow("TestList") = Utilities.Strings.nulv(TestList, "")

            DataRow("DocumentId") = Utilities.Strings.nulv(DocumentId, Guid.Empty)

            DataRow("LabCompanyId") = Utilities.Strings.nulv(LabCompanyId, Guid.Empty)

            DataRow("LabSampleNo") = Utilities.Strings.nulv(LabSampleNo, "")
            DataRow("LayerId") = Utilities.Strings.nulv(LayerId, Guid.Empty)
            DataRow("LayerId2") = Utilities.Strings.nulv(LayerId2, Guid.Empty)
            DataRow("EDepth1") = Utilities.Strings.nulv(EDepth1, -999)
            DataRow("EDepth2") = Utilities.Strings.nulv(EDepth2, -999)

            DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
            DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
            DataRow("FRef") = Utilities.Strings.nulv(FRef, -999)

            DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks the row deleted, or removes it outright if it was added since the last
    ''' AcceptChanges; this object and its child lists stay in memory.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Returns the deepest stratum whose top is at or above this sample's Center, scanning the
    ''' point's strata by ascending Depth1 and stopping at the first one below the center. For tops
    ''' 0, 1.5 and 4.0 and a center of 2.5, the 4.0 stratum ends the scan and the 1.5 one is
    ''' returned; a top exactly at the center counts as above, and if every top lies below the
    ''' center the result is Nothing.
    ''' </summary>
    Public Function StratumAbove() As Stratum
        Dim Stratum As Stratum
        Dim Stratum0 As Stratum = Nothing

        Try
            For Each Stratum In (From StrataField In Me.Point.StrataField Order By StrataField.Depth1)
                If Stratum.Depth1 > Center() And Not IsNothing(Stratum0) Then
                    Return Stratum0
                ElseIf Stratum.Depth1 <= Center() Then
                    Stratum0 = Stratum
                End If
            Next
            Return Stratum0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Mirror of StratumAbove: ordering by −Depth1 scans strata from the deepest up, and the
    ''' shallowest stratum whose top lies strictly below Center is returned. With tops 0, 1.5 and
    ''' 4.0 and a center of 2.5, 4.0 is kept, 1.5 ends the scan, and 4.0 is returned; Nothing when
    ''' no top is below the center.
    ''' </summary>
    Public Function StratumBelow() As Stratum
        Dim Stratum As Stratum
        Dim Stratum0 As Stratum = Nothing

        Try

            For Each Stratum In (From StrataField In Me.Point.StrataField Order By -1 * StrataField.Depth1)
                If Stratum.Depth1 <= Center() And Not IsNothing(Stratum0) Then
                    Return Stratum0
                ElseIf Stratum.Depth1 > Center() Then
                    Stratum0 = Stratum
                End If
            Next
            Return Stratum0
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Finds the nearest qualifying sample above this one by walking the point's Samples list in
    ''' index order, keeping the index of the current candidate in C.
    ''' </summary>
    Public Function SampleAbove() As Sample
        Dim I As Integer
        Dim C As Integer = -1
        Dim Sample As Sample

        Try

            For I = 0 To Me.point.Samples.Count - 1
                Sample = Me.point.Samples(I)
                ' A sample qualifies when it is another sample, its generic type is not "E", it
                ' has a description, and it has liths, a layer, or a top shallower than 0.11.
                If (Sample.SampleId <> SampleId) And Utilities.Strings.nz(Sample.GenericSampleType, "E") <> "E" _
                            And Sample.Description <> "" And (Sample.Liths <> "" Or Sample.LayerId <> Guid.Empty Or Sample.Depth1 < 0.11) Then
                    ' Once a candidate exists, the first qualifying sample whose top is at or
                    ' below this one ends the search: one starting at the same depth (within
                    ' 0.001) but shorter than this sample is returned itself, otherwise the last
                    ' candidate is.
                    If Sample.Depth1 >= Depth1 And C > -1 Then
                        If Abs(Sample.Depth1 - Depth1) < 0.001 And Me.Length > Sample.Length Then
                            Return Sample

                        Else
                            Return Me.point.Samples(C)
                        End If
                    ElseIf Sample.Depth1 < Depth1 Then
                        ' A shallower sample becomes the candidate only if its bottom, less a
                        ' 0.002 tolerance, lies no deeper than this sample's midpoint. For this
                        ' sample at 2.0–3.0 (midpoint 2.5), one at 1.0–2.4 qualifies since 2.398 ≤
                        ' 2.5, while one at 1.8–2.7 does not.
                        If Utilities.Strings.nz(Sample.Depth2, Sample.Depth1, -999) - 0.002 <= (Depth1 + Utilities.Strings.nz(Depth2, Depth1, -999)) / 2 Then

                            C = I
                        End If
                    End If
                End If

            Next

            ' Without an early return, the last candidate met, if any, is the answer.
            If C < 0 Then
                Return Nothing
            Else
                Return Me.point.Samples(C)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Walks the Samples list from its last index down to find the nearest qualifying sample below
    ''' this one; the filter matches SampleAbove's except that a top shallower than 0.11 alone does
    ''' not qualify.
    ''' </summary>
    Public Function SampleBelow() As Sample
        Dim I As Integer
        Dim C As Integer = -1
        Dim Sample As Sample
        Try

            For I = Me.point.Samples.Count - 1 To 0 Step -1
                Sample = Me.point.Samples(I)
                If (Sample.SampleId <> SampleId) And Utilities.Strings.nz(Sample.GenericSampleType, "E") <> "E" _
                 And Sample.Description <> "" And (Sample.Liths <> "" Or Sample.LayerId <> Guid.Empty) Then
                    ' Once a candidate exists, the first qualifying sample whose top lies above
                    ' this sample's bottom (less 0.002) ends the search: if that top is still
                    ' below this sample's midpoint, the overlapping sample is returned, otherwise
                    ' the last candidate. For this sample at 2.0–3.0 with a candidate at 3.5, a
                    ' sample starting at 2.7 is returned, while one starting at 2.2 yields the 3.5
                    ' candidate.
                    If Sample.Depth1 < Utilities.Strings.nz(Depth2, Depth1, -999) - 0.002 And C > -1 Then
                        If Sample.Depth1 > (Depth1 + Utilities.Strings.nz(Depth2, Depth1, -999)) / 2 Then
                            Return Sample
                        Else
                            Return Me.point.Samples(C)
                        End If
                    ElseIf Sample.Depth1 >= Utilities.Strings.nz(Depth2, Depth1, -999) - 0.002 Then
                        C = I
                    End If
                End If

            Next
            If C < 0 Then
                Return Nothing
            Else
                Return Me.point.Samples(C)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Normalises the core figures and depths, then computes the interpreted interval
    ''' EDepth1–EDepth2 from neighbouring strata and samples, caps it by the project's
    ''' MaxInterpolationLength and the point's Top and Bottom, and ends by writing the row.
    ''' </summary>
    Public Sub UpdateExtents()

        Dim Stratum As Stratum
        Dim Sample As Sample
        Dim StratumBelow As Stratum
        Dim SampleBelow As Sample


        Try

            ' For core samples, Recovery, CoreRun and Length fill one another in: Length 1.8 and
            ' CoreRun 2.0 give Recovery CInt(90) = 90; Length 1.8 and Recovery 90 give CoreRun
            ' 2.0; CoreRun 2.0 and Recovery 90 give Length 1.8.
            If GenericSampleType = "C" Then
                If Recovery <= 0 And CoreRun > 0 And Length > 0 Then
                    Recovery = CInt(Length / CoreRun * 100)
                End If
                ' A Recovery still negative at this point, such as the -999 fallback with no
                ' CoreRun, is taken as 100; a Recovery of exactly 0 is left as it is.
                If Recovery < 0 Then
                    Recovery = 100
                End If
                If CoreRun <= 0 And Length > 0 And Recovery > 0 Then
                    CoreRun = Length / Recovery * 100
                End If

                If Length <= 0 And CoreRun > 0 And Recovery > 0 Then
                    Length = CoreRun * Recovery / 100
                End If
            End If

            ' A negative Length, such as the -999 fallback, becomes 0. A positive Length sets
            ' Depth2 from Depth1, using CoreRun instead when it is positive and shorter than
            ' Length: Depth1 5.0, Length 1.8 and CoreRun 2.0 give Depth2 6.8. With no Length but a
            ' positive Depth2, Length is derived from the depths instead.
            If Length < 0 Then Length = 0
            If Length > 0 Then
                If CoreRun > 0 And CoreRun < Length Then
                    Depth2 = Depth1 + CoreRun
                Else
                    Depth2 = Depth1 + Length
                End If
            ElseIf Depth2 > 0 Then
                Length = Depth2 - Depth1
            End If

            ' Stored in upper case; the "B" test below would match either case anyway under Option
            ' Compare Text.
            SampleType = UCase(SampleType)

            ' Samples without a usable generic type or description, "B" samples whose description
            ' contains "forventes", and samples below 0.1 with neither layer nor liths get no
            ' extent, marked by -999 on both ends.
            If nz(GenericSampleType, "E") = "E" Or Description = "" Or
                (SampleType = "B" And InStr(Description, "forventes", CompareMethod.Text) > 0) Or
                    (LayerId = Guid.Empty And Liths = "" And Depth1 > 0.1) Then
                ' Ireland EI dataset has SE/NSE with no liths and layerid
                EDepth1 = -999
                EDepth2 = -999
            Else

                ' top
                ' first get both sample above and stratum above
                Stratum = StratumAbove()
                ' StratumBelow and SampleBelow are called through Me because local variables of
                ' the same names shadow the methods inside this Sub.
                StratumBelow = Me.StratumBelow()
                Sample = SampleAbove()
                SampleBelow = Me.SampleBelow()


                ' Top end: without a neighbouring sample, the stratum top above or, failing that,
                ' the point's Top is used. With a sample above, its bottom (Depth2, or Depth1 when
                ' missing) is used as is when that sample has Interpolate 0, and otherwise the
                ' midpoint between its bottom and this sample's top, rounded to 2 decimals.
                If Me.Interpolate = 0 Then
                    ' no interpolation requested
                    ' use exact data
                    EDepth1 = Depth1

                ElseIf IsNothing(Stratum) And IsNothing(Sample) Then
                    ' top of hole
                    EDepth1 = Me.point.Top
                ElseIf Not IsNothing(Stratum) And IsNothing(Sample) Then
                    EDepth1 = Stratum.Depth1
                ElseIf IsNothing(Stratum) And Not IsNothing(Sample) Then
                    ' only sample available, use sample
                    If Sample.Interpolate = 0 Then
                        ' A non-interpolating neighbour above makes this extent start right at its
                        ' bottom, leaving no gap; an interpolating one splits the gap, so bottom
                        ' 2.0 and top 2.8 give 2.4.
                        EDepth1 = nz(Sample.Depth2, Sample.Depth1, -999)
                    Else
                        EDepth1 = Round(((nz(Sample.Depth2, Sample.Depth1, -999) + Depth1) / 2), 2)
                    End If
                ElseIf Not IsNothing(Stratum) And Not IsNothing(Sample) Then
                    ' When both exist, a stratum top deeper than the neighbour sample's center
                    ' takes precedence: for a sample above at 1.0–2.0 (center 1.5), a stratum top
                    ' of 1.8 wins, while with one at 1.2 the sample-based value is used.
                    If Sample.Interpolate = 0 Then
                        If Stratum.Depth1 > Sample.Center Then
                            EDepth1 = Stratum.Depth1
                        Else
                            EDepth1 = nz(Sample.Depth2, Sample.Depth1, -999)
                        End If
                    Else
                        If Stratum.Depth1 > Sample.Center Then
                            EDepth1 = Stratum.Depth1
                        Else
                            EDepth1 = Round(((nz(Sample.Depth2, Sample.Depth1, -999) + Depth1) / 2), 2)
                        End If
                    End If
                End If

                ' do the same from below
                If Me.Interpolate = 0 Then
                    ' no interpolation requested
                    ' use exact data
                    EDepth2 = nz(Depth2, Depth1, -999)
                ElseIf IsNothing(StratumBelow) And IsNothing(SampleBelow) Then
                    ' bottom of hole
                    EDepth2 = Me.point.Bottom
                ElseIf Not IsNothing(StratumBelow) And IsNothing(SampleBelow) Then
                    ' Bottom end mirrors the top: the stratum top below, the neighbour sample's
                    ' top, or the midpoint between this bottom and that top. When both exist, the
                    ' stratum wins if it starts above the neighbour's center; for an interpolating
                    ' neighbour a stratum exactly at its center also wins, for a non-interpolating
                    ' one it does not.
                    EDepth2 = StratumBelow.Depth1

                ElseIf IsNothing(StratumBelow) And Not IsNothing(SampleBelow) Then
                    ' only sample below available, use sample
                    If SampleBelow.Interpolate = 0 Then
                        EDepth2 = SampleBelow.Depth1
                    Else
                        EDepth2 = Round((nz(Depth2, Depth1, -999) + SampleBelow.Depth1) / 2, 2)
                    End If
                ElseIf Not IsNothing(StratumBelow) And Not IsNothing(SampleBelow) Then
                    If SampleBelow.Interpolate = 0 Then
                        If StratumBelow.Depth1 < SampleBelow.Center Then
                            EDepth2 = StratumBelow.Depth1
                        Else
                            EDepth2 = SampleBelow.Depth1
                        End If
                    Else
                        If StratumBelow.Depth1 <= SampleBelow.Center Then
                            EDepth2 = StratumBelow.Depth1
                        Else
                            ' For this sample ending at 3.0 and an interpolating sample below at
                            ' 4.0–5.0 (center 4.5) with a stratum at 4.8, the stratum loses and
                            ' Round((3.0 + 4.0) / 2, 2) = 3.5 is used.
                            EDepth2 = Round((nz(Depth2, Depth1, -999) + SampleBelow.Depth1) / 2, 2)
                        End If
                    End If
                End If

                ' A positive MaxInterpolationLength caps how far the extent may reach above
                ' Depth1: Depth1 10.0, EDepth1 6.0 and a limit of 2.0 give EDepth1 8.0. A limit of
                ' 0 or less disables the cap.
                If (Me.Depth1 - EDepth1) > Me.Project.MaxInterpolationLength And Me.Project.MaxInterpolationLength > 0 Then
                    EDepth1 = Me.Depth1 - Me.Project.MaxInterpolationLength
                End If
                ' The extent is kept from rising above the point's Top, unless the sample itself
                ' starts above it.
                If Me.Depth1 >= Me.Point.Top And EDepth1 < Me.Point.Top Then
                    EDepth1 = Me.Point.Top
                End If


                ' The bottom cap is measured from Depth2, or from Depth1 when Depth2 is negative
                ' and thus missing.
                If Depth2 < 0 Then
                    If (EDepth2 - Me.Depth1) > Me.Project.MaxInterpolationLength And Me.Project.MaxInterpolationLength > 0 Then
                        EDepth2 = Me.Depth1 + Me.Project.MaxInterpolationLength
                    End If
                Else
                    If (EDepth2 - Me.Depth2) > Me.Project.MaxInterpolationLength And Me.Project.MaxInterpolationLength > 0 Then
                        EDepth2 = Me.Depth2 + Me.Project.MaxInterpolationLength
                    End If
                End If

                ' The extent is kept from reaching below the point's Bottom, unless the sample
                ' itself ends below it.
                If Me.Depth2 < Me.Point.Bottom And EDepth2 > Me.Point.Bottom Then
                    EDepth2 = Me.Point.Bottom
                End If
            End If
            ' Reached on both the excluded and the interpolated paths, so the derived core values,
            ' depths and extents are written either way.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Midpoint of the sample, or Depth1 alone when Depth2 holds the -999 sentinel (any value below
    ''' -990): 2.0–3.0 gives 2.5. The neighbour searches and UpdateExtents compare strata and
    ''' samples against this value.
    ''' </summary>
    Public Function Center() As Single
        If Depth2 < -990 Then
            Return Depth1
        Else
            Return (Depth1 + Depth2) * 0.5
        End If
    End Function


    ''' <summary>
    ''' Hands the description and the lith and symbol fields to the project syntax's
    ''' FormatDescription, then writes the current field values to the row; with no Syntax set the
    ''' call throws and only a message box results.
    ''' </summary>
    Public Sub FormatGeology()

        Try
            Me.Project.Syntax.FormatDescription(Me.Description, Me.Liths, Me.Symbols, Me.MainSymbols, Me.MinorSymbols, Me.Errors)
            Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Picks a layer from the series by matching the sample's description against each layer's
    ''' search expression, then filters by the frost code, CA code and moisture-content range of the
    ''' classification tests. The first match in Sequence order wins; with none, the result depends
    ''' on the project's AutoGenerateStrataIgnoreNoMatch.
    ''' </summary>
    Public Function InterpretLayerId(ByVal LayerSeries As LayerSeries) As Guid

        Dim I As Integer
        Dim J As Integer

        Dim S As String
        Dim Search As String
        Dim Frost As String
        Dim Key As String

        Dim Txt As String
        Dim K As Integer
        Dim CC As Integer

        Dim Txts() As String

        Try

            Txt = Me.Description
            ' Only the text after the first "!" is interpreted; a description with nothing left
            ' gives Guid.Empty.
            K = InStr(Txt, "!", CompareMethod.Text)
            If K > 0 Then
                Txt = Mid(Txt, K + 1)
            End If
            If Txt = "" Then
                Return Guid.Empty
            End If

            ' Separators of many kinds become commas, the words "og", "and", "til" and "to" become
            ' tokens of their own, spaces around punctuation and doubled separators collapse, and
            ' "?", "(" and ")" are dropped.
            Utilities.Strings.change(Txt, ":", ",")
            Utilities.Strings.change(Txt, ";", ",")
            Utilities.Strings.change(Txt, "/", ",")
            Utilities.Strings.change(Txt, "$", ",")
            Utilities.Strings.change(Txt, "£", ",")
            Utilities.Strings.change(Txt, "#", ",")
            Utilities.Strings.change(Txt, "-", ",")
            Utilities.Strings.change(Txt, " og ", ",og,")
            Utilities.Strings.change(Txt, " and ", ",and,")
            Utilities.Strings.change(Txt, " til ", ",til,")
            Utilities.Strings.change(Txt, " to ", ",to,")
            Utilities.Strings.change(Txt, ", ", ",")
            Utilities.Strings.change(Txt, ". ", ".")
            Utilities.Strings.change(Txt, "- ", "-")
            Utilities.Strings.change(Txt, "[ ", "[")
            Utilities.Strings.change(Txt, "] ", "]")
            Utilities.Strings.change(Txt, " ,", ",")
            Utilities.Strings.change(Txt, " .", ".")
            Utilities.Strings.change(Txt, " -", "-")
            Utilities.Strings.change(Txt, " [", "[")
            Utilities.Strings.change(Txt, " ]", "]")
            Utilities.Strings.change(Txt, "?", "")
            Utilities.Strings.change(Txt, "(", "")
            Utilities.Strings.change(Txt, ")", "")
            Utilities.Strings.change(Txt, vbCr, " ")
            Utilities.Strings.change(Txt, vbLf, " ")
            Utilities.Strings.change(Txt, ",,", ",")
            Utilities.Strings.change(Txt, "--", "-")
            Utilities.Strings.change(Txt, "  ", " ")

            ' Padding with commas makes the first and last tokens bracketed too. After the
            ' qualifier abbreviations, each comma becomes "],[": "Clay, very sandy" becomes
            ' ",Clay,v.sandy," and then "],[Clay],[v.sandy],[", so a search term only matches a
            ' whole token.
            Txt = "," & Txt & ","
            Utilities.Strings.change(Txt, "svagt ", "sv.")
            Utilities.Strings.change(Txt, "stærkt ", "st.")
            Utilities.Strings.change(Txt, "slightly ", "sl.")
            Utilities.Strings.change(Txt, "very ", "v.")

            Utilities.Strings.change(Txt, ",", "],[")


            ' Two passes over the layers: the first drops search alternatives containing "#", the
            ' second accepts them with the "#" removed, so such alternatives are tried only after
            ' every plain alternative of every layer has failed.
            For K = 1 To 2
                For Each LayerItem In (From Layer In LayerSeries.Layers Where Layer.Search <> "" Order By Layer.Sequence)
                    Search = LayerItem.Search.Trim
                    Frost = LayerItem.SearchFrost.Trim
                    Key = LayerItem.SearchCACode.Trim
                    Dim Cleft = LayerItem.MC1
                    Dim Cright = LayerItem.MC2

                    ' A search expression holds "/"-separated alternatives; inside one, commas
                    ' become ";" and separate terms that must all match, while "-" becomes "|" and
                    ' joins words of which any one may match.
                    Txts = Search.Split("/")
                    For CC = 0 To Txts.Length - 1

                        Utilities.Strings.change(Txts(CC), ",", ";")
                        Utilities.Strings.change(Txts(CC), ". ", ".")
                        Utilities.Strings.change(Txts(CC), " .", ".")
                        Utilities.Strings.change(Txts(CC), "-", "|")
                        Utilities.Strings.change(Txts(CC), "| ", "|")
                        Utilities.Strings.change(Txts(CC), " |", "|")
                        Utilities.Strings.change(Txts(CC), "! ", "!")
                        Utilities.Strings.change(Txts(CC), " |", "|")

                        If K = 1 AndAlso InStr(Txts(CC), "#", CompareMethod.Text) > 0 Then
                            Txts(CC) = ""
                        ElseIf K = 2 AndAlso InStr(Txts(CC), "#", CompareMethod.Text) > 0 Then
                            Utilities.Strings.change(Txts(CC), "#", "")
                        End If

                        If Trim(Txts(CC)) <> "" Then
                            Dim SearchGrainSize As String = Txts(CC)
                            Dim SearchGrainSizes() As String = SearchGrainSize.Split(";")

                            ' In case-dependent series each term, bracketed as a whole, must occur
                            ' under a binary, case-sensitive comparison; "|" and "!" are not
                            ' interpreted on this path.
                            If LayerSeries.CaseDependent Then
                                For I = 0 To SearchGrainSizes.Length - 1
                                    S = "[" & Trim(SearchGrainSizes(I)) & "]"
                                    If InStr(Txt, S, CompareMethod.Binary) <= 0 Then GoTo Nxt
                                Next I
                            Else
                                ' Otherwise each term is an OR-list: "|" turns back into commas
                                ' for splitting, and a "!" anywhere in the term negates it, so the
                                ' alternative fails if any listed word is present. For the search
                                ' "clay,sandy-silty", the text must contain [clay] and one of
                                ' [sandy] or [silty].
                                For I = 0 To SearchGrainSizes.Length - 1
                                    If Trim(SearchGrainSizes(I)) <> "" Then
                                        Utilities.Strings.change(SearchGrainSizes(I), "|", ",")
                                        Dim Neg As Boolean = (InStr(SearchGrainSizes(I), "!", CompareMethod.Text) > 0)
                                        Utilities.Strings.change(SearchGrainSizes(I), "!", "")
                                        Dim SearchGrainSizesOR() As String = Trim(SearchGrainSizes(I)).Split(",")
                                        Dim Found As Boolean = False

                                        For J = 0 To SearchGrainSizesOR.Length - 1
                                            S = Trim(SearchGrainSizesOR(J))
                                            S = "[" & S & "]"
                                            Found = (InStr(Txt, S, CompareMethod.Text) > 0)
                                            If Found Then
                                                Exit For
                                            End If
                                        Next
                                        If Neg Then
                                            If Found Then
                                                GoTo Nxt
                                            Else

                                            End If
                                        Else
                                            If Found Then

                                            Else
                                                GoTo Nxt
                                            End If
                                        End If


                                    End If
                                Next I
                            End If


                            ' A frost filter needs classification tests: with a Frost value but no
                            ' tests the alternative is rejected, otherwise some test's Frost, with
                            ' spaces removed, must equal one of the "/"-separated values.
                            If Frost <> "" And Me.ClassificationTests.Count = 0 Then
                            Else

                                Dim Frosts() As String
                                If Frost = "" Then
                                Else
                                    Frosts = Frost.Split("/")
                                    For I = 0 To Frosts.Length - 1
                                        If Trim(Frosts(I)) <> "" Then
                                            For Each ClassificationTest As ClassificationTest In Me.ClassificationTests
                                                If Trim(ClassificationTest.Frost).Replace(" ", "") = Trim(Frosts(I)).Replace(" ", "") Then
                                                    GoTo FrostFound
                                                End If
                                            Next
                                        End If
                                    Next
                                    GoTo Nxt
                                End If
FrostFound:

                                ' The CA-code filter works the same way against each test's
                                ' CACode.
                                If Key <> "" And Me.ClassificationTests.Count = 0 Then
                                    GoTo Nxt
                                Else
                                    Dim Keys() As String
                                    If Key = "" Then
                                    Else
                                        Keys = Key.Split("/")
                                        For I = 0 To Keys.Length - 1
                                            If Trim(Keys(I)) <> "" Then
                                                For Each ClassificationTest As ClassificationTest In Me.ClassificationTests
                                                    If Trim(ClassificationTest.CACode).Replace(" ", "") = Trim(Keys(I)).Replace(" ", "") Then
                                                        GoTo KeyFound
                                                    End If
                                                Next
                                            End If
                                        Next
                                        GoTo Nxt
                                    End If
KeyFound:

                                    ' Moisture-content limits MC1 and MC2, with -999 meaning
                                    ' unset: when both are unset the layer is returned; otherwise
                                    ' some test's MC, or MCEstim through nz, must lie strictly
                                    ' between them, and with no tests the alternative is rejected.
                                    ' With limits 15 and 30, a test at 22 returns the layer and
                                    ' one at 30 does not.
                                    If Cleft > -999 And Cright > -999 And Me.ClassificationTests.Count = 0 Then
                                        GoTo Nxt
                                    Else
                                        If Cleft < -998 And Cright < -998 Then
                                        Else
                                            For Each ClassificationTest In Me.ClassificationTests
                                                If Utilities.Strings.nz(ClassificationTest.MC, ClassificationTest.MCEstim, -999) > Cleft _
                                                            And Utilities.Strings.nz(ClassificationTest.MC, ClassificationTest.MCEstim, -999) < Cright Then
                                                    Return LayerItem.LayerId
                                                End If
                                            Next
                                            GoTo Nxt
                                        End If
                                    End If
                                End If
                                Return LayerItem.LayerId
                            End If
Nxt:

                        End If
                    Next
                Next
            Next


            ' No alternative matched: Guid.Empty when the project ignores non-matches, else the
            ' last layer in the list's own order rather than Sequence order, or Guid.Empty for an
            ' empty series.
            If Me.Project.AutoGenerateStrataIgnoreNoMatch Then
                Return Guid.Empty

            ElseIf LayerSeries.Layers.Count > 0 Then
                Return LayerSeries.Layers(LayerSeries.Layers.Count - 1).LayerId
            End If

            Return Guid.Empty


        Catch ex As Exception
            MsgBox(ex.ToString)

            ' After an exception, control reaches exits and the function returns the default Guid,
            ' Guid.Empty.
            GoTo exits

        End Try

exits:
    End Function

    ''' <summary>
    ''' Rebuilds ClassificationRemark by comparing each classification test and grain size of this
    ''' sample with the ranges of the layer named by ClassificationId; each failed check appends a
    ''' label, so several tests can add the same label more than once.
    ''' </summary>
    Public Sub CheckClassification(ByVal LayerSeries As LayerSeries)
        Dim Layer As Layer
        Dim GrainSizeClassification As GrainSize


        Try

            ClassificationRemark = ""

            ' Only these ten flags decide the early return, so with all ten off the D50 and Uc
            ' checks are skipped too; the remark has already been cleared.
            If Not LayerSeries.CheckMC And
              Not LayerSeries.CheckUW And
              Not LayerSeries.CheckBDen And
              Not LayerSeries.CheckIP And
              Not LayerSeries.CheckFrost And
              Not LayerSeries.CheckClayf And
              Not LayerSeries.CheckSiltf And
              Not LayerSeries.CheckSandf And
              Not LayerSeries.CheckGravelf And
              Not LayerSeries.CheckStonef Then
                Return
            End If


            ' No matching layer means no checks and an empty remark.
            Layer = LayerSeries.Layers.Find(Layer.FindByLayerId(ClassificationId))

            If Not IsNothing(Layer) Then


                For Each ClassificationTest In ClassificationTests
                    If LayerSeries.CheckMC Then
                        ' A range is checked only when both bounds are non-negative, and a test
                        ' value only when positive (IP also when zero), so -999 bounds and values
                        ' are skipped.
                        If Layer.MC1 >= 0 And Layer.MC2 >= 0 Then
                            If ClassificationTest.MC > 0 Then
                                If ClassificationTest.MC < Layer.MC1 Or ClassificationTest.MC > Layer.MC2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "MC Fail"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckBDen Then
                        If Layer.BDen1 >= 0 And Layer.BDen2 >= 0 Then
                            If ClassificationTest.BDen > 0 Then
                                If ClassificationTest.BDen < Layer.BDen1 Or ClassificationTest.BDen > Layer.BDen2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "BDen Fail"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckUW Then
                        If Layer.UW1 >= 0 And Layer.UW2 >= 0 Then
                            If ClassificationTest.UW > 0 Then
                                If ClassificationTest.UW < Layer.UW1 Or ClassificationTest.UW > Layer.UW2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "UW Fail"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckIP Then
                        If Layer.Ip1 >= 0 And Layer.IP2 >= 0 Then
                            If ClassificationTest.IP >= 0 Then
                                If ClassificationTest.IP < Layer.Ip1 Or ClassificationTest.IP > Layer.IP2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "IP Fail"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckFrost Then
                        If Not IsNothing(Layer.SearchFrost) Then
                            If Not IsNothing(ClassificationTest.Frost) Then
                            End If
                        End If
                    End If

                Next
                For Each GrainSizeClassification In GrainSizes
                    If LayerSeries.CheckClayf Then
                        If Layer.Clayf1 >= 0 And Layer.Clayf2 >= 0 Then
                            If GrainSizeClassification.Clayfc > 0 Then
                                If GrainSizeClassification.Clayfc < Layer.Clayf1 Or GrainSizeClassification.Clayfc > Layer.Clayf2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Clayf warning"
                                End If
                            End If
                        End If
                    End If
                    If LayerSeries.CheckSiltf Then
                        If Layer.Siltf1 >= 0 And Layer.Siltf2 >= 0 Then
                            If GrainSizeClassification.Siltfc > 0 Then
                                ' Silt, sand and gravel compare cumulative fractions with
                                ' cumulative bounds: with clay 10–20 and silt 20–40, a sample of
                                ' 15 % clay and 30 % silt sums to 45, inside 30–60, so no warning.
                                If GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc < Layer.Clayf1 + Layer.Siltf1 _
                                Or GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc > Layer.Clayf2 + Layer.Siltf2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Siltf warning"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckSandf Then
                        If Layer.Sandf1 >= 0 And Layer.Sandf2 >= 0 Then
                            If GrainSizeClassification.Sandfc > 0 Then
                                If GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc + GrainSizeClassification.Sandfc < Layer.Clayf1 + Layer.Siltf1 + Layer.Sandf1 _
                                Or GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc + GrainSizeClassification.Sandfc > Layer.Clayf2 + Layer.Siltf2 + Layer.Sandf2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Sandf warning"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckGravelf Then
                        If Layer.Gravelf1 >= 0 And Layer.Gravelf2 >= 0 Then
                            If GrainSizeClassification.Gravelfc > 0 Then
                                If GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc + GrainSizeClassification.Sandfc + GrainSizeClassification.Gravelfc < Layer.Clayf1 + Layer.Siltf1 + Layer.Sandf1 + Layer.Gravelf1 _
                                Or GrainSizeClassification.Clayfc + GrainSizeClassification.Siltfc + GrainSizeClassification.Sandfc + GrainSizeClassification.Gravelfc > Layer.Clayf2 + Layer.Siltf2 + Layer.Sandf2 + Layer.Gravelf2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Gravelf warning"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckStonef Then
                        If Layer.Stonef1 >= 0 And Layer.Stonef2 >= 0 Then
                            ' Stones compare Cobblesfc alone with Stonef1–Stonef2, not
                            ' cumulatively.
                            If GrainSizeClassification.Cobblesfc > 0 Then
                                If GrainSizeClassification.Cobblesfc < Layer.Stonef1 Or GrainSizeClassification.Cobblesfc > Layer.Stonef2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Stonef warning"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckD50 Then
                        If Layer.D50Lower >= 0 And Layer.D50Upper >= 0 Then
                            If GrainSizeClassification.D50c > 0 Then
                                ' D50 fails only when below both bounds or above both, so the
                                ' bounds may be given in either order: with 0.2 and 0.06, a D50 of
                                ' 0.1 passes and 0.3 fails.
                                If GrainSizeClassification.D50c < Layer.D50Lower AndAlso GrainSizeClassification.D50c < Layer.D50Upper Then
                                    'TOO SMALL
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "D50 Fail"
                                End If
                                If GrainSizeClassification.D50c > Layer.D50Lower AndAlso GrainSizeClassification.D50c > Layer.D50Upper Then
                                    'TOO LARGE
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "D50 Fail"
                                End If
                            End If
                        End If
                    End If

                    If LayerSeries.CheckUc Then
                        If Layer.UC1 >= 0 And Layer.UC2 >= 0 Then
                            If GrainSizeClassification.UCc > 0 Then
                                If GrainSizeClassification.UCc < Layer.UC1 Or GrainSizeClassification.UCc > Layer.UC2 Then
                                    If ClassificationRemark <> "" Then ClassificationRemark &= ", "
                                    ClassificationRemark &= "Uc Fail"
                                End If
                            End If
                        End If
                    End If
                Next
                ' Long remarks are cut to 117 characters plus " ..", 120 in total.
                If ClassificationRemark.Length > 120 Then ClassificationRemark = Mid(ClassificationRemark, 1, 117) & " .."
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' For generic type "S" only, makes sure a fissure entry exists at distance 0; a missing one is
    ''' created over the sample's full Length, written to its row and added to the list. An existing
    ''' entry is left as it is, so repeated calls add nothing.
    ''' </summary>
    Public Sub AddFissures()

        Dim Fissure As Fissure


        Try
            '    AddFissures
            If Me.GenericSampleType <> "S" Then GoTo Exits2
            Fissure = Me.Fissures.Find(Fissure.FindByDistance(0))

            If IsNothing(Fissure) Then
                Fissure = New Fissure(Me)
                Fissure.Distance = 0
                Fissure.Length = Me.Length
                Fissure.UpdateRow()
                Me.Fissures.Add(Fissure)
            End If
Exits2:

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Same rule as AddFissures, for indurations.
    ''' </summary>
    Public Sub AddInduration()

        Dim Induration As Induration

        Try
            If Me.GenericSampleType <> "S" Then GoTo Exits2
            Induration = Me.Indurations.Find(Induration.FindByDistance(0))

            If IsNothing(Induration) Then
                Induration = New Induration(Me)
                Induration.Distance = 0
                Induration.Length = Me.Length
                Induration.UpdateRow()
                Me.Indurations.Add(Induration)
            End If
Exits2:

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' For core samples whose CoreRun exceeds Length, makes sure a sample covering the lost core
    ''' sits at this sample's Depth2. An "S" or "D" sample with its top within 0.01 of Depth2 is
    ''' reused; otherwise one is created through the Point constructor, which adds its row to the
    ''' samples table. The gap length is CoreRun − Length, so a 2.0 run with 1.8 recovered gives
    ''' 0.2.
    ''' </summary>
    Public Sub AddEmpty()
        Dim E As Sample

        Try

            If Me.GenericSampleType = "C" Then


                If Me.CoreRun > Me.Length Then

                    E = Me.Point.Samples.Find(Sample.FindByDepth("S", Me.Depth2))

                    If IsNothing(E) Then
                        E = Me.Point.Samples.Find(Sample.FindByDepth("D", Me.Depth2))
                    End If

                    If IsNothing(E) Then
                        E = New Sample(Me.Point)
                        E.Depth1 = Me.Depth2
                        E.Depth2 = Me.Depth2
                        E.Length = Me.CoreRun - Me.Length
                        ' The project's Setup decides type and description: "DK" gives type "D"
                        ' with "Mangler", any other setup type "S" with "Missing".
                        If Me.Project.Setup = "DK" Then
                            E.SampleType = "D"
                            E.Description = "Mangler"
                        Else
                            E.SampleType = "S"
                            E.Description = "Missing"
                        End If
                        E.UpdateRow()

                    ElseIf E.Description = "Mangler" Or E.Description = "Missing" Then
                        E.Depth1 = Me.Depth2
                        E.Depth2 = Me.Depth2
                        E.Length = Me.CoreRun - Me.Length
                        E.UpdateRow()
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Function Depth() As Single
        Return (Depth1 + Depth1) / 2
    End Function

    ''' <summary>
    ''' Fills a LithSamp record from this sample and writes it through LithSamp.UpdateRow. A
    ''' positive SampleNo sets both SAMPLEID and SAMPLENO of the record; the sample's own SampleNo
    ''' goes to DRILLSAMPLEREF.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal LithSamp As LithSamp, Optional ByVal SampleNo As Integer = -999)

        Dim SampType As PointUtilities.SampleType
        Dim Layer As Layer = Nothing

        Try

            If SampleNo > 0 Then LithSamp.SAMPLEID = SampleNo
            If SampleNo > 0 Then LithSamp.SAMPLENO = SampleNo

            LithSamp.DRILLSAMPLEREF = Me.SampleNo


            ' The type code is mapped through the project list's sample types for the current
            ' Setup; an unknown code is exported as 0.
            SampType = Me.Project.ProjectList.SampleTypes.Find(PointUtilities.SampleType.FindBySampleType(Me.Project.Setup, Me.SampleType))
            If IsNothing(SampType) Then
                LithSamp.SAMPLETYPE = 0
            Else
                LithSamp.SAMPLETYPE = nz(SampType.JupiterId, 0, -999)
            End If

            ' SAMPLEDEP and SAMPLETOP both take Depth1; the bottom and the interval fields pass
            ' the plain depth to nz as the alternative to Depth2 or the extents.
            LithSamp.SAMPLEDEP = Math.Round(Me.Depth1, 2)


            LithSamp.SAMPLETOP = Math.Round(Me.Depth1, 2)

            LithSamp.SAMPLEBOTTOM = Math.Round(nz(Me.Depth2, Me.Depth1, -999), 2)

            LithSamp.TOP = Math.Round(nz(Me.EDepth1, Me.Depth1, -999), 2)

            LithSamp.BOTTOM = Math.Round(nz(Me.EDepth2, Me.Depth2, -999), 2)

            ' A zero-thickness interval is widened to 0.01: TOP and BOTTOM both 2.00 give BOTTOM
            ' 2.01.
            If Abs(LithSamp.BOTTOM - LithSamp.TOP) < 0.005 Then
                LithSamp.BOTTOM = LithSamp.TOP + 0.01
            End If

            ' "$" and "£" become commas and " ," becomes ", "; EqualJupiter applies the same
            ' rewrite before comparing descriptions.
            LithSamp.OTHERDESCR = Description
            Utilities.Strings.change(LithSamp.OTHERDESCR, "$", ",")
            Utilities.Strings.change(LithSamp.OTHERDESCR, "£", ",")
            Utilities.Strings.change(LithSamp.OTHERDESCR, " ,", ", ")

            If Not IsNothing(Me.Project.LayerSeries) Then
                If Me.LayerId <> Guid.Empty Then
                    Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayerId(Me.LayerId))
                    If Not IsNothing(Layer) Then
                        ' The layer key is exported in lower case; EqualJupiter still matches it
                        ' against Layer.Key because Option Compare Text makes = case-insensitive.
                        LithSamp.ROCKSYMBOL = Microsoft.VisualBasic.LCase(Layer.Key)
                    End If
                End If
            End If

            LithSamp.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills this sample from a LithSamp record and writes the row; fields not set here keep their
    ''' previous values.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal LithSamp As LithSamp)
        Dim SampType As PointUtilities.SampleType

        Dim Layer As Layer = Nothing


        Try
            Me.JupiterId = LithSamp.SAMPLEID
            Me.JupiterGuid = LithSamp.GUID

            Me.SampleNo = nz(LithSamp.SAMPLENO, LithSamp.SAMPLEID)

            ' Depth1 takes SAMPLETOP, then SAMPLEBOTTOM, then TOP through nested nz calls, and
            ' Depth2 the mirror chain; Length is their difference, while the extents come straight
            ' from TOP and BOTTOM.
            Me.Depth1 = nz(nz(LithSamp.SAMPLETOP, LithSamp.SAMPLEBOTTOM, -999), LithSamp.TOP, -999)

            Me.Depth2 = nz(nz(LithSamp.SAMPLEBOTTOM, LithSamp.SAMPLETOP, -999), LithSamp.BOTTOM, -999)

            Me.Length = Me.Depth2 - Me.Depth1


            Me.EDepth1 = LithSamp.TOP
            Me.EDepth2 = LithSamp.BOTTOM

            ' An unknown type becomes "M" when the interval has length and "O" when it has none; a
            ' "B" type with a rock symbol is reclassified the same way.
            SampType = Me.Project.ProjectList.SampleTypes.Find(PointUtilities.SampleType.FindByJupiterId(Me.Project.Setup, LithSamp.SAMPLETYPE))
            If IsNothing(SampType) Then
                If Me.Length > 0 Then
                    Me.SampleType = "M"
                Else
                    Me.SampleType = "O"
                End If
            Else
                Me.SampleType = SampType.SampleType
                If Me.SampleType = "B" And LithSamp.ROCKSYMBOL <> "" Then
                    If Me.Length > 0 Then
                        Me.SampleType = "M"
                    Else
                        Me.SampleType = "O"
                    End If

                End If
            End If


            Me.Description = nz(LithSamp.OTHERDESCR, LithSamp.TOTALDESCR)
            Me.Description2 = (LithSamp.REMARKS)

            If Not IsNothing(Me.Project.LayerSeries) Then
                ' The layer is found by rock symbol; with no match LayerId keeps its previous
                ' value.
                Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayer(LithSamp.ROCKSYMBOL))
                If Not IsNothing(Layer) Then
                    Me.LayerId = Layer.LayerId
                End If
            End If

            Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Compares this sample with a LithSamp record field by field and returns False at the first
    ''' difference; a sample with either extent at -999 counts as equal without any comparison.
    ''' </summary>
    Public Function EqualJupiter(ByVal LithSamp As LithSamp) As Boolean
        Dim Remark As String
        Dim Layer As Layer

        Try

            If Me.EDepth1 = -999 Then
                Return True
            End If
            If Me.EDepth2 = -999 Then
                Return True
            End If


            ' Sample depths are compared only when the record holds them, with a 0.01 tolerance;
            ' the interpreted bottom below uses a looser 0.015.
            If LithSamp.SAMPLETOP > -999 Then
                If Math.Abs(LithSamp.SAMPLETOP - Me.Depth1) > 0.01 Then
                    Return False
                End If
            End If

            If LithSamp.SAMPLEBOTTOM > -999 Then
                If Math.Abs(LithSamp.SAMPLEBOTTOM - nz(Me.Depth2, Me.Depth1, -999)) > 0.01 Then
                    Return False
                End If
            End If

            If Me.EDepth1 <> -999 Then
                If Math.Abs(LithSamp.TOP - Me.EDepth1) > 0.01 Then
                    Return False
                End If
            End If

            If Me.EDepth2 <> -999 Then
                If Math.Abs(LithSamp.BOTTOM - Me.EDepth2) > 0.015 Then
                    Return False
                End If
            End If


            Remark = Me.Description

            ' Descriptions are compared raw first, then after the same "$", "£" and " ," rewrite
            ' SaveToJupiter applies, so a record written from this sample compares equal.
            If nz(LithSamp.OTHERDESCR, LithSamp.TOTALDESCR) <> Remark Then
                Utilities.Strings.change(Remark, "$", ",")
                Utilities.Strings.change(Remark, "£", ",")
                Utilities.Strings.change(Remark, " ,", ", ")
                If nz(LithSamp.OTHERDESCR, LithSamp.TOTALDESCR) <> Remark Then
                    Return False
                End If
            End If

            ' Remarks are compared on their first 254 characters after FlatString, with all spaces
            ' removed, so spacing differences are ignored.
            If Mid(Utilities.Strings.FlatString(LithSamp.REMARKS), 1, 254).Replace(" ", "") <> Mid(Utilities.Strings.FlatString(Me.Description2), 1, 254).Replace(" ", "") Then
                Return False
            End If

            If Not IsNothing(Me.Project.LayerSeries) Then
                If Me.LayerId <> Guid.Empty Then
                    Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayerId(Me.LayerId))
                    If IsNothing(Layer) Then
                        MsgBox("Internal Error: Sample.EqualJupiter")
                    Else
                        If Not IsNothing(Layer) Then
                            ' Rock symbol against layer key, case-insensitive under Option Compare
                            ' Text, which lets the lower-case exported symbol match.
                            If LithSamp.ROCKSYMBOL <> Layer.Key Then
                                Return False
                            End If
                        End If
                    End If
                End If
            End If

            Return True


        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Predicate builders for List(Of Sample).Find, as used for the point's Samples list.
    ''' </summary>
    Public Shared Function FindBySampleId(ByVal SampleId As Guid) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) SampleId = Sample2.SampleId
    End Function
    Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As Guid) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) JupiterGuid = Sample2.JupiterGuid
    End Function

    ''' <summary>
    ''' Trimmed comparison, case-insensitive under Option Compare Text.
    ''' </summary>
    Public Shared Function FindBySampleNo(ByVal SampleNo As String) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) Trim(SampleNo) = Trim(Sample2.SampleNo)
    End Function

    ''' <summary>
    ''' Matches a top within 0.01 of Depth: 2.005 matches 2.0, 2.011 does not.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Depth As Single) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) Math.Abs(Sample2.Depth1 - Depth) < 0.01
    End Function
    ''' <summary>
    ''' Number and top must both match, with a looser 0.015 depth tolerance.
    ''' </summary>
    Public Shared Function FindBySampleNo(ByVal SampleNo As String, ByVal Depth As Single) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) Trim(SampleNo) = Trim(Sample2.SampleNo) AndAlso Math.Abs(Sample2.Depth1 - Depth) < 0.015
    End Function

    ''' <summary>
    ''' Type and top within 0.01; AddEmpty uses it to find an "S" or "D" gap sample at a given
    ''' depth.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal SampleType As String, ByVal Depth As Single) As Predicate(Of Sample)
        Return Function(Sample2 As Sample) Sample2.SampleType = SampleType And Math.Abs(Sample2.Depth1 - Depth) < 0.01
    End Function


    ''' <summary>
    ''' The LithSamp rules, for a BBoring web-service lithology sample.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal LithSamp As JupiterUtilities2.BBoringProd20.lithSamp, Optional ByVal SampleNo As Integer = -999)
        ' Applies the same rules as the LithSamp overload (0.01 minimum thickness, "$" and "£"
        ' rewrite, lower-case layer key) and takes the borehole number from Point.PublicNo; it
        ' sets no sample type or DRILLSAMPLEREF and calls no UpdateRow.
        Try
            If SampleNo > 0 Then LithSamp.sampleNo = SampleNo
            LithSamp.boreholeNo = Me.Point.PublicNo
            LithSamp.top = Math.Round(nz(Me.EDepth1, Me.Depth1, -999), 2)
            LithSamp.bottom = Math.Round(nz(Me.EDepth2, Me.Depth2, -999), 2)
            If Abs(LithSamp.bottom - LithSamp.top) < 0.005 Then
                LithSamp.bottom = LithSamp.top + 0.01
            End If
            Dim OtherDescr As String = Description
            Utilities.Strings.change(OtherDescr, "$", ",")
            Utilities.Strings.change(OtherDescr, "£", ",")
            Utilities.Strings.change(OtherDescr, " ,", ", ")
            LithSamp.otherDescr = OtherDescr
            If Not IsNothing(Me.Project.LayerSeries) AndAlso Me.LayerId <> Guid.Empty Then
                Dim Layer As Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayerId(Me.LayerId))
                If Not IsNothing(Layer) Then LithSamp.rockSymbol = Microsoft.VisualBasic.LCase(Layer.Key)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
