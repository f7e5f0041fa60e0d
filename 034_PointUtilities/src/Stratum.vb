Option Compare Text

Imports System.Math
Imports Utilities
Imports DBUtilities


Partial Public Class Stratum : Inherits PointObject

    'Project Point data fields
    Public _PointId As Guid
    ''' <summary>
    ''' StratumId is the row key. PointId ties the row to its Point, and the constructors take
    ''' it from Point.PointId.
    ''' </summary>
    Public _StratumId As Guid
    Public _Interpretation As String
    Public _Depth1 As Single
    Public _Depth2 As Single
    Public _LayerId As Guid
    Public _LayerNo As Integer
    Public _LayerName As String
    Public _Description As String
    Public _Description2 As String
    Public _Legend As String
    Public _Geology As String
    Public _Geology2 As String
    Public _Formation As String
    Public _Liths As String
    Public _Symbols As String
    Public _MainSymbols As String
    Public _MinorSymbols As String
    Public _MC As String
    Public _BDen As Single
    Public _E As Single
    Public _DS As Single
    Public _Frost As String
    Public _CriteriaId As Guid
    Public _Qac As String
    Public _Errors As String
    Public _FRef As String
    Public _FRefZ As Single
    Public _DataSourceId As Guid

    'Object references
    Public Project As Project
    ''' <summary>
    ''' Object references are not part of the row. Load and UpdateRow never touch them.
    ''' </summary>
    Public Point As Point
    Public TSurface As Surface
    Public BSurface As Surface
    Public Layer As Layer

    ' Form variables for layer
    Public Interpolate As Integer

    'Region project point data properties
#Region "Project point data properties"

    Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property

    Property StratumId As Guid
        Get
            Return _StratumId
        End Get
        Set(value As Guid)
            _StratumId = value
        End Set
    End Property

    Property Interpretation As String
        Get
            Return _Interpretation
        End Get
        Set(value As String)
            _Interpretation = value
        End Set
    End Property

    Property Depth1 As Single
        Get
            Return _Depth1
        End Get
        Set(value As Single)
            _Depth1 = value
        End Set
    End Property

    Property Depth2 As Single
        Get
            Return _Depth2
        End Get
        Set(value As Single)
            _Depth2 = value
        End Set
    End Property

    Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property

    Property LayerNo As Integer
        Get
            Return _LayerNo
        End Get
        Set(value As Integer)
            _LayerNo = value
        End Set
    End Property

    ''' <summary>The stratum's place in the layer order: its LayerNo.</summary>
    ReadOnly Property Sequence As Integer
        Get
            Return LayerNo
        End Get
    End Property

    Property LayerName As String
        Get
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property

    Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Property Description2 As String
        Get
            Return _Description2
        End Get
        Set(value As String)
            _Description2 = value
        End Set
    End Property

    Property Legend As String
        Get
            Return _Legend
        End Get
        Set(value As String)
            _Legend = value
        End Set
    End Property

    Property Geology As String
        Get
            Return _Geology
        End Get
        Set(value As String)
            _Geology = value
        End Set
    End Property

    Property Geology2 As String
        Get
            Return _Geology2
        End Get
        Set(value As String)
            _Geology2 = value
        End Set
    End Property

    Property Formation As String
        Get
            Return _Formation
        End Get
        Set(value As String)
            _Formation = value
        End Set
    End Property

    Property Liths As String
        Get
            Return _Liths
        End Get
        Set(value As String)
            _Liths = value
        End Set
    End Property

    Property Symbols As String
        Get
            Return _Symbols
        End Get
        Set(value As String)
            _Symbols = value
        End Set
    End Property

    Property MainSymbols As String
        Get
            Return _MainSymbols
        End Get
        Set(value As String)
            _MainSymbols = value
        End Set
    End Property

    Property MinorSymbols As String
        Get
            Return _MinorSymbols
        End Get
        Set(value As String)
            _MinorSymbols = value
        End Set
    End Property

    Property MC As String
        Get
            Return _MC
        End Get
        Set(value As String)
            _MC = value
        End Set
    End Property

    Property BDen As Single
        Get
            Return _BDen
        End Get
        Set(value As Single)
            _BDen = value
        End Set
    End Property

    Property E As Single
        Get
            Return _E
        End Get
        Set(value As Single)
            _E = value
        End Set
    End Property

    Property DS As Single
        Get
            Return _DS
        End Get
        Set(value As Single)
            _DS = value
        End Set
    End Property

    Property Frost As String
        Get
            Return _Frost
        End Get
        Set(value As String)
            _Frost = value
        End Set
    End Property

    Property CriteriaId As Guid
        Get
            Return _CriteriaId
        End Get
        Set(value As Guid)
            _CriteriaId = value
        End Set
    End Property

    Property Qac As String
        Get
            Return _Qac
        End Get
        Set(value As String)
            _Qac = value
        End Set
    End Property

    Property Errors As String
        Get
            Return _Errors
        End Get
        Set(value As String)
            _Errors = value
        End Set
    End Property

    Property FRef As String
        Get
            Return _FRef
        End Get
        Set(value As String)
            _FRef = value
        End Set
    End Property

    Property FRefZ As Single
        Get
            Return _FRefZ
        End Get
        Set(value As Single)
            _FRefZ = value
        End Set
    End Property

    Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

#End Region

    ' Empty constructor
    Sub New()

    End Sub

    ' Constructor with dataset datarow instance
    Sub New(Point As Point, DataRow As DataRow)

        ' Every constructor and method here catches all exceptions and shows a message box
        ' instead of throwing. A failed construction leaves a partly set up object, and the
        ' caller is not told.
        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Load datarow into Stratum ==
            Me.DataRow = DataRow
            ' The row reference is kept, so later UpdateRow calls write back into this same
            ' row.
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' Constructor with dataset datarow instance
    Sub New(Point As Point, LayerSeries As LayerSeries, DataRow As DataRow)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Load datarow into Stratum ==
            Me.DataRow = DataRow
            Load(Me.DataRow)

            ' == Set reference to associated layer ==
            If IsDBNull(DataRow("LayerId")) Or IsNothing(LayerSeries) Then
                Layer = Nothing
            Else
                ' Runs only when the row has a LayerId and a series is supplied. List.Find
                ' gives Nothing when no layer matches, so Layer can still be Nothing.
                Layer = LayerSeries.Layers.Find(PointUtilities.Layer.FindByLayerId(DataRow("LayerId")))
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' A new stratum of the point for an interpretation: depths, layer number and name, and
    ''' description set, then written like the Point-only constructor.
    ''' </summary>
    Sub New(Point As Point, Interpretation As String, Depth1 As Single, Depth2 As Single, LayerNo As Integer, LayerName As String, Description As String)
        Me.New(Point)
        Try
            Me.Interpretation = Interpretation
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.LayerNo = LayerNo
            Me.LayerName = LayerName
            Me.Description = Description
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    'Constructor with Point object instance
    Sub New(Point As Point)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Create new datarow in datatable to load into Stratum ==
            DataRow = Me.Point.PointDataSet.StrataDataTab.NewRow()
            ' Load reads the fresh row's empty columns, so every property starts at the
            ' defaults given in Load.
            Load(DataRow)

            ' == Create record key, Guid type values ==
            PointId = Me.Point.PointId
            ' Keys are set and written by UpdateRow before Rows.Add, so the row never enters
            ' the table without them.
            StratumId = Guid.NewGuid()
            UpdateRow() ' This writes the key values to the datatable but doesn't send data to the database

            ' == Add complete datarow to string datatable, plus eventually also to the database ==
            Me.Point.PointDataSet.StrataDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Same steps as the Point-only constructor, for an instance that already exists. Object
    ''' references set earlier are replaced.
    ''' </summary>
    Public Sub LoadNew(Point As Point)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Create new datarow in datatable to load into Stratum ==
            DataRow = Me.Point.PointDataSet.StrataDataTab.NewRow()
            Load(DataRow)

            ' == Create record key, Guid type values ==
            PointId = Me.Point.PointId
            StratumId = Guid.NewGuid()
            UpdateRow() ' This writes the key values to the datatable but doesn't send data to the database

            ' == Add complete datarow to string datatable, plus eventually also to the database ==
            Me.Point.PointDataSet.StrataDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Copy the values from one Stratum datarow to this one
    Sub Copy(Stratum As Stratum, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try

            ' == Copy datarow to output Stratum datarow ==

            ' Save the output Stratum record key
            Dim KeyStratumId As Guid = StratumId

            ' Overwrite the Stratum datarow with input Stratum datarow
            dbMisc.CopyDataRow(Stratum.DataRow, DataRow, OverwriteIfNull)

            ' Get Stratum properties from the datarow
            Load(DataRow)

            ' Set record keys if desired
            If KeepKey = True Then

                ' Restore record keys to original values
                StratumId = KeyStratumId

                ' Update record keys 
                UpdateRowKeys()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ' Set the Stratum datasource
    Sub SetDataSource(DataSourceId As Guid)
        Try

            ' == Set the Stratum datasource ==
            Me.DataSourceId = DataSourceId
            ' Property and row are set together so they agree without a full UpdateRow.
            DataRow("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ' Clone a new Stratum from an existing one
    Sub CloneInert(Stratum As Stratum)
        Try

            ' == Clone Stratum from an existing one, once a new datarow has been created ==
            Point = Stratum.Point
            Project = Stratum.Project
            Layer = Stratum.Layer

            ' Overwrite the Stratum datarow with new Stratum datarow
            PointId = Stratum.PointId
            ' The clone takes the source's StratumId, so both objects carry the same key.
            StratumId = Stratum.StratumId
            Interpretation = Stratum.Interpretation
            Depth1 = Stratum.Depth1
            Depth2 = Stratum.Depth2
            LayerId = Stratum.LayerId
            LayerNo = Stratum.LayerNo
            LayerName = Stratum.LayerName
            Description = Stratum.Description
            Description2 = Stratum.Description2
            Legend = Stratum.Legend
            Geology = Stratum.Geology
            Geology2 = Stratum.Geology2
            Formation = Stratum.Formation
            Liths = Stratum.Liths
            Symbols = Stratum.Symbols
            MainSymbols = Stratum.MainSymbols
            MinorSymbols = Stratum.MinorSymbols
            MC = Stratum.MC
            BDen = Stratum.BDen
            E = Stratum.E
            DS = Stratum.DS
            Frost = Stratum.Frost
            CriteriaId = Stratum.CriteriaId
            Qac = Stratum.Qac

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    'Overload to automatically add datarow to datatable
    Sub New(Point As Point, Interpretation As String, Depth1 As Single, Depth2 As Single, LayerId As Guid, Optional Interpolate As Integer = 1)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Create new datarow in datatable to load into Stratum and throw into string collection ==
            DataRow = Me.Point.PointDataSet.StrataDataTab.NewRow()

            ' == Create record key, Guid type values ==
            PointId = Me.Point.PointId
            StratumId = Guid.NewGuid()

            ' == Load data into record ==
            Me.Interpretation = Interpretation
            ' Load is not called on the new row, so properties not passed in stay at their
            ' .NET defaults: Single fields are 0 rather than -999, and strings are Nothing.
            ' UpdateRow writes them in that state.
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.LayerId = LayerId
            ' Interpolate lives only on the object. UpdateRow does not write it to the row.
            Me.Interpolate = Interpolate

            ' == Copy values to datarow ==
            UpdateRow()

            ' == Add complete datarow to string datatable, plus eventually also to the database ==
            Me.Point.PointDataSet.StrataDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Load a datarow from its member variables
    Sub New(Point As Point, Interpretation As String, Depth1 As Single, Description As String)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Create new datarow in datatable to load into Stratum and throw into string collection ==
            DataRow = Me.Point.PointDataSet.StrataDataTab.NewRow()

            ' == Create record key, Guid type values ==
            PointId = Me.Point.PointId
            StratumId = Guid.NewGuid()

            ' == Load data into record ==
            Me.Interpretation = Interpretation
            ' Depth2 is not set here, so it stays 0 rather than the -999 used for a missing
            ' base depth.
            Me.Depth1 = Depth1
            Me.Description = Description

            ' == Copy values to datarow ==
            UpdateRow()

            ' == Add complete datarow to string datatable, plus eventually also to the database ==
            Me.Point.PointDataSet.StrataDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Load a datarow from its member variables
    Sub New(Point As Point, Interpretation As String, Depth1 As Single, Depth2 As Single, FRefZ As Single, LayerNo As Integer, LayerName As String, Description As String)

        Try

            ' == Set reference to associated Point ==
            Me.Point = Point

            ' == Set reference to associated Project ==
            Project = Point.Project

            ' == Create new datarow in datatable to load into Stratum and throw into string collection ==
            DataRow = Me.Point.PointDataSet.StrataDataTab.NewRow()

            ' == Create record key, Guid type values ==
            PointId = Me.Point.PointId
            StratumId = Guid.NewGuid()

            ' == Load data into record ==
            Me.Interpretation = Interpretation
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.FRefZ = FRefZ
            Me.LayerNo = LayerNo
            Me.LayerName = LayerName
            Me.Description = Description

            ' == Copy values to datarow ==
            UpdateRow()

            ' == Add complete datarow to string datatable, plus eventually also to the database ==
            Me.Point.PointDataSet.StrataDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Load the Stratum properties from a Stratum datarow
    Sub Load(DataRow As DataRow)

        Try

            ' == Load the Stratum properties from a Stratum datarow ==

            ' Bind the datarow structures to the datatable
            PointId = nz(DataRow("PointId"), Guid.Empty)
            StratumId = nz(DataRow("StratumId"), Guid.Empty)
            Interpretation = nz(DataRow("Interpretation"), "")
            Depth1 = nz(DataRow("Depth1"), 0)
            ' Depth2 and the other numeric fields default to -999 when null, but Depth1
            ' defaults to 0. A row with no top depth therefore reads as starting at 0.
            Depth2 = nz(DataRow("Depth2"), -999)
            LayerId = nz(DataRow("LayerId"), Guid.Empty)
            LayerNo = nz(DataRow("LayerNo"), -999)
            LayerName = nz(DataRow("LayerName"), "")
            Description = nz(DataRow("Description"), "")
            Description2 = nz(DataRow("Description2"), "")
            Legend = nz(DataRow("Legend"), "")
            Geology = nz(DataRow("Geology"), "")
            Geology2 = nz(DataRow("Geology2"), "")
            Formation = nz(DataRow("Formation"), "")
            Liths = nz(DataRow("Liths"), "")
            Symbols = nz(DataRow("Symbols"), "")
            MainSymbols = nz(DataRow("MainSymbols"), "")
            MinorSymbols = nz(DataRow("MinorSymbols"), "")
            MC = nz(DataRow("MC"), "")
            BDen = nz(DataRow("BDen"), -999)
            E = nz(DataRow("E"), -999)
            DS = nz(DataRow("DS"), -999)
            Frost = nz(DataRow("Frost"), "")
            CriteriaId = nz(DataRow("CriteriaId"), Guid.Empty)
            Qac = nz(DataRow("Qac"), "")
            FRef = nz(DataRow("FRef"), "")
            FRefZ = nz(DataRow("FRefZ"), -999)
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRowKeys()
        Try

            ' == Update the record keys in the Stratum datarow ==

            ' Load the record key fields
            DataRow("PointId") = PointId
            ' Writes only the key columns and leaves the data columns of the row untouched.
            DataRow("StratumId") = StratumId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()
        Try

            ' == Update the Stratum fields with the current property contents ==

            ' Load the record key fields
            DataRow("PointId") = PointId
            ' The keys are written first, so they reach the row even if a later field
            ' assignment fails.
            DataRow("StratumId") = StratumId

            ' Load the data fields
            DataRow("Interpretation") = nulv(Interpretation, "")
            DataRow("Depth1") = Depth1
            DataRow("Depth2") = nulv(Depth2, -999)
            DataRow("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow("LayerNo") = nulv(LayerNo, -999)
            DataRow("LayerName") = nulv(LayerName, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Description2") = nulv(Description2, "")
            DataRow("Legend") = nulv(Legend, "")
            DataRow("Geology") = nulv(Geology, "")
            DataRow("Geology2") = nulv(Geology2, "")
            DataRow("Formation") = nulv(Formation, "")
            DataRow("Liths") = nulv(Liths, "")
            DataRow("Symbols") = nulv(Symbols, "")
            DataRow("MainSymbols") = nulv(MainSymbols, "")
            DataRow("MinorSymbols") = nulv(MinorSymbols, "")
            DataRow("MC") = nulv(MC, "")
            DataRow("BDen") = nulv(BDen, -999)
            DataRow("E") = nulv(E, -999)
            DataRow("DS") = nulv(DS, -999)
            DataRow("Frost") = nulv(Frost, -999)
            ' CriteriaId is written as is, with no null substitute.
            DataRow("CriteriaId") = CriteriaId
            DataRow("Qac") = nulv(Qac, "")
            DataRow("FRef") = nulv(FRef, "")
            DataRow("FRefZ") = nulv(FRefZ, "")
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ' Stratum functions
    Function Interval() As Single

        Try
            ' Depth2 uses -999 for a missing base depth, so any value at or below -900 is
            ' treated as absent and the interval is 0. Example: Depth1 1.2 and Depth2 3.5 give
            ' 2.3.
            If Depth2 > -900 Then
                Return Depth2 - Depth1
            Else
                Return 0
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -999
        End Try

    End Function

    Function TDepth1() As Single

        Try
            ' Depth1 minus Point.Top. Example: Depth1 2.0 with Top 0.5 gives 1.5. Depth1 has
            ' no missing marker, so it is always shifted.
            Return Depth1 - Point.Top
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -999
        End Try

    End Function

    Function TDepth2() As Single

        Try
            ' The -999 marker is passed back unchanged so callers still see a missing base
            ' depth. A failure also returns -999, which looks the same as missing.
            If Depth2 > -900 Then
                Return Depth2 - Point.Top
            Else
                Return Depth2
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -999
        End Try

    End Function

    Sub Delete()

        Try
            ' Delete the record by setting its RowState to "Deleted"
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Format the stratum description in standard form.
    ''' </summary>
    ''' <remarks></remarks>
    Sub FormatGeology()

        Try
            ' == Format the stratum description in standard form ==

            ' Format the description
            Project.Syntax.FormatDescription(Description, Liths, Symbols, MainSymbols, MinorSymbols, Errors)

            ' Update the datarow
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ' == Stratum find functions for use with List.Find, etc. ==

    ' Find Stratum by depths
    Shared Function FindByDepths(Interpretation As String, Depth1 As Single, Depth2 As Single) As Predicate(Of Stratum)

        ' Note: a tolerance is used when comparing real values
        Return Function(Stratum2 As Stratum) Interpretation = Stratum2.Interpretation And
                 Abs(Stratum2.Depth1 - Depth1) < 0.007 And
                 Abs(Stratum2.Depth2 - Depth2) < 0.007

    End Function

    ' Find Stratum by identifying layer
    Shared Function FindByInterpretationAndLayer(Interpretation As String, LayerId As Guid) As Predicate(Of Stratum)

        ' Option Compare Text makes the Interpretation comparison case-insensitive. And, not
        ' AndAlso, evaluates both tests every time.
        Return Function(Stratum2 As Stratum) Interpretation = Stratum2.Interpretation And
             Stratum2.LayerId = LayerId

    End Function

    ' Find Stratum by identifying layer number
    Shared Function FindByInterpretationAndLayerNo(Interpretation As String, LayerNo As Integer) As Predicate(Of Stratum)

        Return Function(Stratum2 As Stratum) Interpretation = Stratum2.Interpretation And
             Stratum2.LayerNo = LayerNo

    End Function

End Class
