' Holds one analysis result of a sample as typed fields mirrored onto a row of
' Point.PointDataSet.AnalysisValuesDataTab, and moves that result between the row, limit checks
' and the external GRW, POI and PLT analysis records. The constructors bind or create the row, and
' Load copies every column into a field. Property setters only touch backing fields, so the row
' changes only when UpdateRow or UpdateRowKeys runs. LoadFromJupiter fills fields from an external
' record and then calls UpdateRow, SaveToJupiter goes the other way, and EqualJupiter compares
' using the same attribute mapping and 60-character remark cut that the exports write. Option
' Compare Text makes every string comparison here case-insensitive, the Attribute tests included.
Option Compare Text

Imports JupiterUtilities3
Imports DBUtilities
Imports Utilities.Strings
Imports System.Math

''' <summary>
''' Every row operation here (Load, UpdateRow, UpdateRowKeys, Copy, Delete) works on the DataRow
''' member that this class uses without declaring, so it comes from PointObject. Nothing checks that
''' DataRow is set, so one of the binding constructors or LoadNew has to run before any of those
''' calls.
''' </summary>
Public Class AnalysisValue
    Inherits PointObject

#Region " Public variables "

    ''' <summary>
    ''' Key that ties this value to AnalysisSample.SampleId. The creating constructor and LoadNew
    ''' copy it from the sample, and Copy with KeepKey puts it back after the copied row has
    ''' replaced it. Like every backing field here it is Public, so it can be set without the
    ''' property; either way the row sees the change only on UpdateRow or UpdateRowKeys.
    ''' </summary>
    Public _SampleId As System.Guid
    Public Property SampleId() As System.Guid
        Get
            SampleId = _SampleId
        End Get
        Set(ByVal Value As System.Guid)
            _SampleId = Value
        End Set
    End Property

    ''' <summary>
    ''' The row's own key, and the one FindByAnalysisId matches on. LoadNew gives it a fresh Guid
    ''' every time. The second constructor instead passes its AnalysisId argument to nz together
    ''' with NewGuid and Guid.Empty.
    ''' </summary>
    Public _AnalysisId As System.Guid
    Public Property AnalysisId() As System.Guid
        Get
            AnalysisId = _AnalysisId
        End Get
        Set(ByVal Value As System.Guid)
            _AnalysisId = Value
        End Set
    End Property

    ''' <summary>
    ''' A Single that only this row uses. Load pairs it with 0, UpdateRow pairs it with -999, and
    ''' Copy writes 0 into the row column when the copied value is DBNull, before it reloads.
    ''' </summary>
    Public _Distance As Single
    Public Property Distance() As Single

        Get
            Distance = _Distance
        End Get
        Set(ByVal Value As Single)
            _Distance = Value
        End Set
    End Property

    ''' <summary>
    ''' Drives the AnalysisParameter lookup in Load, the limit lookup in ExeedLimits and both amber
    ''' lookups. It is compared with the compound number of an external record in every EqualJupiter
    ''' overload. ScParameter treats -999 as unset.
    ''' </summary>
    Public _ParameterId As Integer
    Public Property ParameterId() As Integer
        Get
            ParameterId = _ParameterId
        End Get
        Set(ByVal Value As Integer)
            _ParameterId = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared with ANALYSISMETHOD (METHOD for PLTChemAnalysis) in every EqualJupiter overload and
    ''' written to ANALYSISMETHOD on export. FindByParameter and the three- and four-argument
    ''' FindByParameterId overloads also match on it.
    ''' </summary>
    Public _MethodId As Integer
    Public Property MethodId() As Integer
        Get
            MethodId = _MethodId
        End Get
        Set(ByVal Value As Integer)
            _MethodId = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to SORTNO on every export and read back from SORTNO on every import. It is also part
    ''' of the FindByParameter key, together with ParameterId and MethodId.
    ''' </summary>
    Public _Sequence As Integer
    Public Property Sequence() As Integer
        Get
            Sequence = _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property

    ''' <summary>
    ''' Qualifier of Value. An empty string marks a plain number; ExeedLimits and both amber checks
    ''' return 0 for any other text. Exports send "A" as "&lt;" and "B" as "&gt;", and pass "&lt;"
    ''' and any other text through. Because of Option Compare Text, "a" and "b" take the same paths
    ''' as "A" and "B".
    ''' </summary>
    Public _Attribute As String
    Public Property Attribute() As String
        Get
            Attribute = _Attribute
        End Get
        Set(ByVal Value As String)
            _Attribute = Value
        End Set
    End Property

    ''' <summary>
    ''' The numeric result, with -999 as the class-wide unset marker. It is tested against limit and
    ''' amber bounds. EqualJupiter compares it only when Attribute is neither A nor B.
    ''' </summary>
    Public _Value As Double
    Public Property Value() As Double

        Get
            Value = _Value
        End Get
        Set(ByVal Value As Double)
            _Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Only Load and UpdateRow read or write it in this class, so it is kept just for the row.
    ''' </summary>
    Public _ValueText As String
    Public Property ValueText() As String
        Get
            ValueText = _ValueText
        End Get
        Set(ByVal Value As String)
            _ValueText = Value
        End Set
    End Property

    ''' <summary>
    ''' EqualJupiter compares it only when it is above 0, so a limit of 0 or the -999 marker never
    ''' causes a mismatch. The web-service export sends it only when it is above -999. The "&lt;"
    ''' export branch passes it to nz together with Value to fill DETECTIONLIMIT.
    ''' </summary>
    Public _DetectionLimit As Double
    Public Property DetectionLimit() As Double

        Get
            DetectionLimit = _DetectionLimit
        End Get
        Set(ByVal Value As Double)
            _DetectionLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Exported to both QUANTIFICATIONLIMIT and REPORTEDQUANTIFICATIONLIMIT. In the web-service
    ''' export it is flagged as specified only when above -999. Import reads it from
    ''' QUANTIFICATIONLIMIT and puts the reported figure into OrgQuantificationLimit.
    ''' </summary>
    Public _QuantificationLimit As Double
    Public Property QuantificationLimit() As Double

        Get
            QuantificationLimit = _QuantificationLimit
        End Get
        Set(ByVal Value As Double)
            _QuantificationLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Exported to ABSOLUTEEXPMEASUNCERTAINTY and read back from it. The web-service export flags
    ''' it as specified only when it is above -999.
    ''' </summary>
    Public _Uncertainty As Double
    Public Property Uncertainty() As Double

        Get
            Uncertainty = _Uncertainty
        End Get
        Set(ByVal Value As Double)
            _Uncertainty = Value
        End Set
    End Property

    ''' <summary>
    ''' A Single, unlike the Double Uncertainty. EqualJupiter tests it only when it is above -900,
    ''' so the -999 marker skips the test. When tested, it must lie within 0.00001 of
    ''' RELATIVEEXPMEASUNCERTAINTY.
    ''' </summary>
    Public _UncertaintyPct As Single
    Public Property UncertaintyPct() As Single

        Get
            UncertaintyPct = _UncertaintyPct
        End Get
        Set(ByVal Value As Single)
            _UncertaintyPct = Value
        End Set
    End Property

    ''' <summary>
    ''' Part of the ExeedLimits lookup and of every EqualJupiter match. UnitId 216 or 217 makes
    ''' every EqualJupiter overload return True before any other field is checked.
    ''' </summary>
    Public _UnitId As Integer
    Public Property UnitId() As Integer
        Get
            UnitId = _UnitId
        End Get
        Set(ByVal Value As Integer)
            _UnitId = Value
        End Set
    End Property


    ''' <summary>
    ''' Only moved between row and field by Load and UpdateRow; no import or export here sets it or
    ''' reads it.
    ''' </summary>
    Public _OrgParameterId As Integer
    Public Property OrgParameterId() As Integer
        Get
            OrgParameterId = _OrgParameterId
        End Get
        Set(ByVal Value As Integer)
            _OrgParameterId = Value
        End Set
    End Property

    ''' <summary>
    ''' Import puts the reported amount here (REPORTEDAMOUNT, or AMOUNTREPORTED for
    ''' PLTChemAnalysis), while Value takes AMOUNT. Export writes Value to both amount columns and
    ''' never reads this field.
    ''' </summary>
    Public _OrgValue As Double
    Public Property OrgValue() As Double

        Get
            OrgValue = _OrgValue
        End Get
        Set(ByVal Value As Double)
            _OrgValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from REPORTEDDETECTIONLIMIT on import. Exports and comparisons use DetectionLimit
    ''' instead.
    ''' </summary>
    Public _OrgDetectionLimit As Double
    Public Property OrgDetectionLimit() As Double

        Get
            OrgDetectionLimit = _OrgDetectionLimit
        End Get
        Set(ByVal Value As Double)
            _OrgDetectionLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Filled from REPORTEDQUANTIFICATIONLIMIT on import. Exports write QuantificationLimit to both
    ''' quantification columns instead.
    ''' </summary>
    Public _OrgQuantificationLimit As Double
    Public Property OrgQuantificationLimit() As Double

        Get
            OrgQuantificationLimit = _OrgQuantificationLimit
        End Get
        Set(ByVal Value As Double)
            _OrgQuantificationLimit = Value
        End Set
    End Property

    ''' <summary>
    ''' Only round-tripped through the row; no import in this class fills it.
    ''' </summary>
    Public _OrgUncertainty As Double
    Public Property OrgUncertainty() As Double

        Get
            OrgUncertainty = _OrgUncertainty
        End Get
        Set(ByVal Value As Double)
            _OrgUncertainty = Value
        End Set
    End Property

    ''' <summary>
    ''' Import puts the reported unit here (REPORTEDUNIT, or UNITREPORTED for PLTChemAnalysis),
    ''' while UnitId takes UNIT. Exports write UnitId to both unit columns.
    ''' </summary>
    Public _OrgUnitId As Integer
    Public Property OrgUnitId() As Integer
        Get
            OrgUnitId = _OrgUnitId
        End Get
        Set(ByVal Value As Integer)
            _OrgUnitId = Value
        End Set
    End Property

    ''' <summary>
    ''' A row-only value, moved solely by Load and UpdateRow.
    ''' </summary>
    Public _AggregationCount As Integer
    Public Property AggregationCount() As Integer

        Get
            AggregationCount = _AggregationCount
        End Get
        Set(ByVal Value As Integer)
            _AggregationCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text. Every export and every EqualJupiter overload uses only the first 60 characters of
    ''' FlatString(Remark). Two remarks that differ only after the 60th character therefore compare
    ''' equal.
    ''' </summary>
    Public _Remark As String
    Public Property Remark() As String
        Get
            Remark = _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property

    ''' <summary>
    ''' 1/1/1900 is the date marker that Load and UpdateRow pair with this column. EqualJupiter
    ''' compares dates only when they are later than 1/1/1901, so the marker is skipped.
    ''' </summary>
    Public _AnalysisDate As Date
    Public Property AnalysisDate() As Date
        Get
            AnalysisDate = _AnalysisDate
        End Get
        Set(ByVal Value As Date)
            _AnalysisDate = Value
        End Set
    End Property

    ''' <summary>
    ''' EqualJupiter passes both sides through nz with 0 and -999 before comparing. FiltrationId and
    ''' LaboratoryId, by contrast, are compared as they stand.
    ''' </summary>
    Public _SiteId As Integer
    Public Property SiteId() As Integer
        Get
            SiteId = _SiteId
        End Get
        Set(ByVal Value As Integer)
            _SiteId = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to LABORATORY on export, read back on import, and compared directly in every
    ''' EqualJupiter overload.
    ''' </summary>
    Public _LaboratoryId As Integer
    Public Property LaboratoryId() As Integer
        Get
            LaboratoryId = _LaboratoryId
        End Get
        Set(ByVal Value As Integer)
            _LaboratoryId = Value
        End Set
    End Property


    ''' <summary>
    ''' Only the GRWChemAnalysis overloads use it, writing it to PREPROCESSING and reading it back
    ''' from there.
    ''' </summary>
    Public _PreparationId As Integer
    Public Property PreparationId() As Integer
        Get
            PreparationId = _PreparationId
        End Get
        Set(ByVal Value As Integer)
            _PreparationId = Value
        End Set
    End Property

    ''' <summary>
    ''' Exchanged with PRESERVATION by the water, soil and chemistry overloads. The air overloads
    ''' neither write nor compare it, and their imports leave it as it was.
    ''' </summary>
    Public _PreservationId As Integer
    Public Property PreservationId() As Integer
        Get
            PreservationId = _PreservationId
        End Get
        Set(ByVal Value As Integer)
            _PreservationId = Value
        End Set
    End Property

    ''' <summary>
    ''' Only exchanged with PACKING of GRWChemAnalysis.
    ''' </summary>
    Public _PackagingId As Integer
    Public Property PackagingId() As Integer
        Get
            PackagingId = _PackagingId
        End Get
        Set(ByVal Value As Integer)
            _PackagingId = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps to FIELDFILTRATION for GRWChemAnalysis, FILTERING for PLTChemAnalysis and FILTRATION
    ''' elsewhere. The GRWAirAnalysis import does not set it. The four-argument FindByParameterId
    ''' also keys on it.
    ''' </summary>
    Public _FiltrationId As Integer
    Public Property FiltrationId() As Integer
        Get
            FiltrationId = _FiltrationId
        End Get
        Set(ByVal Value As Integer)
            _FiltrationId = Value
        End Set
    End Property

    ''' <summary>
    ''' The air overloads of SaveToJupiter, EqualJupiter and LoadFromJupiter neither write, compare
    ''' nor read it. The web-service export does send it.
    ''' </summary>
    Public _FractionId As Integer
    Public Property FractionId() As Integer
        Get
            FractionId = _FractionId
        End Get
        Set(ByVal Value As Integer)
            _FractionId = Value
        End Set
    End Property

    ''' <summary>
    ''' Row-only, moved by Load and UpdateRow.
    ''' </summary>
    Public _QualityId As Integer
    Public Property QualityId() As Integer
        Get
            QualityId = _QualityId
        End Get
        Set(ByVal Value As Integer)
            _QualityId = Value
        End Set
    End Property

    ''' <summary>
    ''' Imported from ACCREDITEDINDICATOR through bz with False. Among the exports, only the
    ''' web-service result receives it. UpdateRow writes it, Approved and Retest into the row
    ''' directly, without nulv.
    ''' </summary>
    Public _Accredited As Boolean
    Public Property Accredited() As Boolean
        Get
            Accredited = _Accredited
        End Get
        Set(ByVal Value As Boolean)
            _Accredited = Value
        End Set
    End Property

    ''' <summary>
    ''' Row-only flag, moved by Load and UpdateRow.
    ''' </summary>
    Public _Approved As Boolean
    Public Property Approved() As Boolean
        Get
            Approved = _Approved
        End Get
        Set(ByVal Value As Boolean)
            _Approved = Value
        End Set
    End Property

    ''' <summary>
    ''' Row-only flag, moved by Load and UpdateRow.
    ''' </summary>
    Public _Retest As Boolean
    Public Property Retest() As Boolean
        Get
            Retest = _Retest
        End Get
        Set(ByVal Value As Boolean)
            _Retest = Value
        End Set
    End Property


    ''' <summary>
    ''' Long id read from ANALYSISID on import. UpdateRowKeys writes it along with the keys, so
    ''' after a Copy with KeepKey the row holds the value read back from the copied row, not this
    ''' object's earlier one.
    ''' </summary>
    Public _JupiterId As Long
    Public Property JupiterId() As Long
        Get
            JupiterId = _JupiterId
        End Get
        Set(ByVal Value As Long)
            _JupiterId = Value
        End Set
    End Property

    ''' <summary>
    ''' Guid built on import from GUIDORG, with GUID and Guid.Empty as the other nz arguments.
    ''' FindByJupiterGuid matches on this field, not on the Long JupiterId.
    ''' </summary>
    Public _JupiterId2 As System.Guid
    Public Property JupiterId2() As System.Guid
        Get
            JupiterId2 = _JupiterId2
        End Get
        Set(ByVal Value As System.Guid)
            _JupiterId2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Row-only text, moved by Load and UpdateRow.
    ''' </summary>
    Public _FRef As String
    Public Property FRef() As String
        Get
            FRef = _FRef
        End Get
        Set(ByVal Value As String)
            _FRef = Value
        End Set
    End Property

    ''' <summary>
    ''' Together with InsertDate, UpdateUserId and UpdateDate, only moved between row and fields.
    ''' Nothing in this class stamps them when a row is created or changed.
    ''' </summary>
    Public _InsertUserId As System.Guid
    Public Property InsertUserId() As System.Guid
        Get
            InsertUserId = _InsertUserId
        End Get
        Set(ByVal Value As System.Guid)
            _InsertUserId = Value
        End Set
    End Property

    Public _InsertDate As Date
    Public Property InsertDate() As Date
        Get
            InsertDate = _InsertDate
        End Get
        Set(ByVal Value As Date)
            _InsertDate = Value
        End Set
    End Property

    Public _UpdateUserId As System.Guid
    Public Property UpdateUserId() As System.Guid
        Get
            UpdateUserId = _UpdateUserId
        End Get
        Set(ByVal Value As System.Guid)
            _UpdateUserId = Value
        End Set
    End Property

    Public _UpdateDate As Date
    Public Property UpdateDate() As Date
        Get
            UpdateDate = _UpdateDate
        End Get
        Set(ByVal Value As Date)
            _UpdateDate = Value
        End Set
    End Property


#End Region

#Region " Public objects "

    ''' <summary>
    ''' Parent chain, set by the binding constructors and LoadNew from AnalysisSample.Point and then
    ''' Point.Project. Load needs Project and the amber checks need Point and Project. An object
    ''' made with the parameterless constructor must have these assigned before those calls.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' Supplies SampleId for new rows, MediumId for the limit and amber lookups, IntakeNo for the
    ''' point amber lookup, and ReportNo and JupiterId for the web-service export.
    ''' </summary>
    Public AnalysisSample As AnalysisSample
    ''' <summary>
    ''' Resolved by Load from the project's parameter list. ExeedLimits returns 0 while it is
    ''' Nothing, and the amber checks read its Parameter name for the alarm text.
    ''' </summary>
    Public AnalysisParameter As AnalysisParameter

#End Region

    ''' <summary>
    ''' Creates an unbound object with no row and no parents. LoadNew, or assigning DataRow and the
    ''' public objects, must come before Load, UpdateRow or any check.
    ''' </summary>
    Sub New()

        MyBase.new()

    End Sub

    ''' <summary>
    ''' Binds to an existing row and reads it in. The parent chain is set before Load because Load
    ''' reads Project for the parameter lookup. A failure at any step is shown and swallowed,
    ''' leaving the object partly set.
    ''' </summary>
    Sub New(ByVal AnalysisSample As AnalysisSample,
            ByVal DataRow As DataRow)

        MyBase.new()

        Try

            Me.AnalysisSample = AnalysisSample
            Me.Point = Me.AnalysisSample.Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception

            ' Every method in the class reports errors with MsgBox and does not rethrow. Callers
            ' never see an exception: subs just stop, and functions return 0 or False.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Creates and adds a new row for this sample in the point's AnalysisValuesDataTab. The steps
    ''' are NewRow, Load from the blank row so every field gets its start value, set the keys,
    ''' UpdateRow, and only then Rows.Add. ADO.NET checks column constraints when a row is added, so
    ''' adding last means the table sees a filled row rather than an empty one.
    ''' </summary>
    Sub New(ByVal AnalysisSample As AnalysisSample,
            Optional ByVal AnalysisId As System.Guid = Nothing)

        MyBase.new()


        Try

            Me.AnalysisSample = AnalysisSample
            Me.Point = Me.AnalysisSample.Point
            Me.Project = Me.Point.Project


            ' NewRow creates a detached row with the table's columns. The row is not part of the
            ' table until Rows.Add below.
            DataRow = Point.PointDataSet.AnalysisValuesDataTab.NewRow()

            ' Reading the blank row gives each field the value Load derives from an empty column,
            ' and resolves AnalysisParameter from that ParameterId.
            Load(DataRow)

            SampleId = Me.AnalysisSample.SampleId
            ' Nothing for a Guid parameter is Guid.Empty, so the default argument reaches nz as
            ' Guid.Empty together with a freshly made Guid.
            Me.AnalysisId = CType(nz(AnalysisId, System.Guid.NewGuid, System.Guid.Empty), System.Guid)

            ' Writes every field, the new keys included, into the still-detached row.
            UpdateRow()

            Point.PointDataSet.AnalysisValuesDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same steps as the creating constructor, for an object built with the parameterless
    ''' one, but always gives AnalysisId a new Guid. Called on an object that is already bound, it
    ''' points DataRow at the new row. It does not touch the previous row, which stays in the table.
    ''' </summary>
    Public Sub LoadNew(ByVal AnalysisSample As AnalysisSample)

        Try

            Me.AnalysisSample = AnalysisSample
            Me.Point = Me.AnalysisSample.Point
            Me.Project = Me.Point.Project


            DataRow = Me.Point.PointDataSet.AnalysisValuesDataTab.NewRow()

            Load(DataRow)

            SampleId = Me.AnalysisSample.SampleId
            AnalysisId = System.Guid.NewGuid

            UpdateRow()

            Me.Point.PointDataSet.AnalysisValuesDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Overwrites this object's row with another value's row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull on, and then reloads every field from the row. Without KeepKey the object
    ''' ends with whatever SampleId and AnalysisId the copy left in the row. With KeepKey its own
    ''' keys are put back.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisValue As AnalysisValue,
                    Optional ByVal OverwriteIfNull As Boolean = False,
                    Optional ByVal KeepKey As Boolean = False)

        Dim SampleId As System.Guid

        Dim AnalysisId As System.Guid


        Try

            ' Captured before the copy, because the Load below replaces the fields with what the
            ' copied row holds.
            SampleId = Me.SampleId
            AnalysisId = Me.AnalysisId

            dbMisc.CopyDataRow(AnalysisValue.DataRow, DataRow, OverwriteIfNull)

            'Set Distance to zero to prevent problems 
            'with adding new parameters
            If IsDBNull(DataRow("Distance")) Then DataRow("Distance") = 0

            ' Reloads so that the fields, AnalysisParameter included, reflect the copied row.
            Load(DataRow)

            If KeepKey Then
                Me.SampleId = SampleId
                Me.AnalysisId = AnalysisId
                ' Writes SampleId, AnalysisId, JupiterId and JupiterId2. The two Jupiter ids were
                ' just loaded from the copied row, so after a KeepKey copy the row pairs this
                ' object's keys with the source's external ids.
                UpdateRowKeys()
            End If


        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' DataRow.Delete marks the row deleted, or drops it at once if it was added and never
    ''' accepted; the fields keep their values. ADO.NET refuses reads and writes on a deleted row,
    ''' so a later Load, UpdateRow or Copy on this object fails into the message box.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Reads every column into its field. Each read goes through nz paired with a marker: -999 for
    ''' numbers and ids, "" for text, Guid.Empty for Guids, 1/1/1900 for dates and False for flags,
    ''' with Distance as the one exception, paired with 0. Other code treats these markers as unset:
    ''' ScParameter tests -999 and EqualJupiter skips dates before 1901. An unknown column name
    ''' throws and stops the load at that column.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            ' The keys come first, so they are already set if a later column read throws.
            SampleId = CType(nz(DataRow("SampleId"), System.Guid.Empty), System.Guid)
            AnalysisId = CType(nz(DataRow("AnalysisId"), System.Guid.Empty), System.Guid)

            Distance = CType(nz(DataRow("Distance"), 0), Single)

            ParameterId = CType(nz(DataRow("ParameterId"), -999), Integer)
            MethodId = CType(nz(DataRow("MethodId"), -999), Integer)
            Sequence = CType(nz(DataRow("Sequence"), -999), Integer)

            Attribute = CType(nz(DataRow("Attribute"), ""), String)
            Value = CType(nz(DataRow("Value"), -999), Double)
            ValueText = CType(nz(DataRow("ValueText"), ""), String)


            DetectionLimit = CType(nz(DataRow("DetectionLimit"), -999), Double)
            QuantificationLimit = CType(nz(DataRow("QuantificationLimit"), -999), Double)
            Uncertainty = CType(nz(DataRow("Uncertainty"), -999), Double)
            UncertaintyPct = CType(nz(DataRow("UncertaintyPct"), -999), Single)
            UnitId = CType(nz(DataRow("UnitId"), -999), Integer)

            OrgParameterId = CType(nz(DataRow("OrgParameterId"), -999), Integer)
            OrgValue = CType(nz(DataRow("OrgValue"), -999), Double)
            OrgDetectionLimit = CType(nz(DataRow("OrgDetectionLimit"), -999), Double)
            OrgQuantificationLimit = CType(nz(DataRow("OrgQuantificationLimit"), -999), Double)
            OrgUncertainty = CType(nz(DataRow("OrgUncertainty"), -999), Double)
            OrgUnitId = CType(nz(DataRow("OrgUnitId"), -999), Integer)

            AggregationCount = CType(nz(DataRow("AggregationCount"), -999), Integer)

            Remark = CType(nz(DataRow("Remark"), ""), String)
            ' VB date literals are always month/day/year, so this is 1 January 1900 whatever the
            ' machine culture.
            AnalysisDate = CType(nz(DataRow("AnalysisDate"), #1/1/1900#), Date)
            SiteId = CType(nz(DataRow("SiteId"), -999), Integer)
            LaboratoryId = CType(nz(DataRow("LaboratoryId"), -999), Integer)

            PreparationId = CType(nz(DataRow("PreparationId"), -999), Integer)
            PreservationId = CType(nz(DataRow("PreservationId"), -999), Integer)
            PackagingId = CType(nz(DataRow("PackagingId"), -999), Integer)

            FiltrationId = CType(nz(DataRow("FiltrationId"), -999), Integer)
            FractionId = CType(nz(DataRow("FractionId"), -999), Integer)

            QualityId = CType(nz(DataRow("QualityId"), -999), Integer)

            Accredited = CType(nz(DataRow("Accredited"), False), Boolean)
            Approved = CType(nz(DataRow("Approved"), False), Boolean)
            Retest = CType(nz(DataRow("Retest"), False), Boolean)

            JupiterId = CType(nz(DataRow("JupiterId"), -999), Long)
            JupiterId2 = CType(nz(DataRow("JupiterId2"), System.Guid.Empty), System.Guid)

            FRef = CType(nz(DataRow("FRef"), ""), String)

            InsertUserId = CType(nz(DataRow("InsertUserId"), System.Guid.Empty), System.Guid)
            InsertDate = CType(nz(DataRow("InsertDate"), #1/1/1900#), Date)
            UpdateUserId = CType(nz(DataRow("UpdateUserId"), System.Guid.Empty), System.Guid)
            UpdateDate = CType(nz(DataRow("UpdateDate"), #1/1/1900#), Date)

            'Set references to parent objects
            If Not IsNothing(Project.ProjectList) Then
                ' Both levels are tested because reading AnalysisParameters from a Nothing
                ' ProjectList would throw. When either is Nothing, AnalysisParameter keeps
                ' whatever it held before; it is not cleared.
                If Not IsNothing(Project.ProjectList.AnalysisParameters) Then
                    ' When no parameter has this id the lookup yields Nothing, and ExeedLimits
                    ' then returns 0 for this value.
                    AnalysisParameter = Project.ProjectList.AnalysisParameters.Find(AnalysisParameter.FindByParameterId(ParameterId))
                End If
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes only the two keys and the two external ids and leaves every other column as it is.
    ''' Copy relies on this to restore keys without undoing the rest of the copy.
    ''' </summary>
    Public Sub UpdateRowKeys()


        Try

            DataRow("SampleId") = nulv(SampleId, System.Guid.Empty)
            DataRow("AnalysisId") = nulv(AnalysisId, System.Guid.Empty)

            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterId2") = nulv(JupiterId2, System.Guid.Empty)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every field into DataRow, each through nulv paired with the same marker Load uses for
    ''' that column, except Distance, which is paired with -999 here and 0 in Load. Every
    ''' LoadFromJupiter overload ends by calling this. Setters alone never reach the row.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("SampleId") = nulv(SampleId, System.Guid.Empty)
            DataRow("AnalysisId") = nulv(AnalysisId, System.Guid.Empty)

            ' Distance is paired with -999 here, while Load pairs it with 0 and Copy puts 0 into a
            ' DBNull column.
            DataRow("Distance") = nulv(Distance, -999)
            DataRow("ParameterId") = nulv(ParameterId, -999)
            DataRow("MethodId") = nulv(MethodId, -999)
            DataRow("Sequence") = nulv(Sequence, -999)

            DataRow("Attribute") = nulv(Attribute, "")
            DataRow("Value") = nulv(Value, -999)
            DataRow("ValueText") = nulv(ValueText, "")

            DataRow("DetectionLimit") = nulv(DetectionLimit, -999)
            DataRow("QuantificationLimit") = nulv(QuantificationLimit, -999)
            DataRow("Uncertainty") = nulv(Uncertainty, -999)
            DataRow("UncertaintyPct") = nulv(UncertaintyPct, -999)
            DataRow("UnitId") = nulv(UnitId, -999)

            DataRow("OrgParameterId") = nulv(OrgParameterId, -999)
            DataRow("OrgValue") = nulv(OrgValue, -999)
            DataRow("OrgDetectionLimit") = nulv(OrgDetectionLimit, -999)
            DataRow("OrgQuantificationLimit") = nulv(OrgQuantificationLimit, -999)
            DataRow("OrgUncertainty") = nulv(OrgUncertainty, -999)
            DataRow("OrgUnitId") = nulv(OrgUnitId, -999)

            DataRow("AggregationCount") = nulv(AggregationCount, -999)

            DataRow("Remark") = nulv(Remark, "")
            DataRow("AnalysisDate") = nulv(AnalysisDate, #1/1/1900#)
            DataRow("SiteId") = nulv(SiteId, -999)
            DataRow("LaboratoryId") = nulv(LaboratoryId, -999)

            DataRow("PreparationId") = nulv(PreparationId, -999)
            DataRow("PreservationId") = nulv(PreservationId, -999)
            DataRow("PackagingId") = nulv(PackagingId, -999)

            DataRow("FiltrationId") = nulv(FiltrationId, -999)
            DataRow("FractionId") = nulv(FractionId, -999)

            DataRow("QualityId") = nulv(QualityId, -999)

            ' The three flags go in as plain Booleans, without a nulv marker.
            DataRow("Accredited") = Accredited
            DataRow("Approved") = Approved
            DataRow("Retest") = Retest

            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterId2") = nulv(JupiterId2, System.Guid.Empty)

            DataRow("FRef") = nulv(FRef, "")

            DataRow("InsertUserId") = nulv(InsertUserId, System.Guid.Empty)
            DataRow("InsertDate") = nulv(InsertDate, #1/1/1900#)

            DataRow("UpdateUserId") = nulv(UpdateUserId, System.Guid.Empty)
            DataRow("UpdateDate") = nulv(UpdateDate, #1/1/1900#)


        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Grades Value against the limit entries of the resolved parameter that match ParameterId, the
    ''' sample's MediumId and UnitId. It returns the highest Weight among the entries whose ValueMin
    ''' to ValueMax range Value lies outside, or 0 when none is breached. Example: Value 12 against
    ''' entries (0 to 10, weight 2) and (0 to 50, weight 5) breaches only the first, giving 2. Value
    ''' 60 breaches both, giving 5.
    ''' </summary>
    Public Function ExeedLimits() As Integer

        Dim AnalysisValuesList As List(Of AnalysisLimitValue)

        Dim AnalysisLimitValue As AnalysisLimitValue

        Dim Weight As Integer = 0

        Try

            ' With no resolved parameter there is no limit list to search. A qualified result
            ' (non-empty Attribute) is not graded. Both cases return 0.
            If IsNothing(AnalysisParameter) Then Return 0
            If Attribute <> "" Then Return 0

            ' List.FindAll returns an empty list rather than Nothing when nothing matches, so the
            ' loop below simply does not run and 0 comes back.
            AnalysisValuesList = AnalysisParameter.AnalysisLimitValues.FindAll(AnalysisLimitValue.FindByParameterId(ParameterId,
                                                                                                                   AnalysisSample.MediumId,
                                                                                                                   UnitId))

            For Each AnalysisLimitValue In AnalysisValuesList

                ' Both comparisons are strict, so a value exactly on ValueMin or ValueMax is not a
                ' breach.
                If Value < AnalysisLimitValue.ValueMin OrElse
                    Value > AnalysisLimitValue.ValueMax Then
                    ' Keeps the maximum, not a sum. Three breached entries of weight 2 still give
                    ' 2.
                    If Weight < AnalysisLimitValue.Weight Then Weight = AnalysisLimitValue.Weight
                End If

            Next

            Return Weight


        Catch ex As Exception

            MsgBox(ex.ToString)
            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Checks Value against the point's own amber bounds for this parameter and the sample's
    ''' medium, and returns 1 on a breach and 0 otherwise. ErrMessage is ByRef, so one string can
    ''' gather alarm text over several calls. On a breach the parameter name is appended, cut to 22
    ''' characters plus ".." when longer. Example: an empty ErrMessage and parameter "Nitrate" give
    ''' "Alarm: Nitrate".
    ''' </summary>
    Public Function ExeedPointAmberValues(Optional ByRef ErrMessage As String = "") As Integer


        Dim AnalysisAmberValue As AnalysisAmberValue

        Dim Pos As Integer

        Try

            ' Qualified results are never checked against amber bounds.
            If Attribute <> "" Then Return 0

            ' First looks for an entry tied to the sample's own IntakeNo.
            AnalysisAmberValue = Point.AnalysisAmberValues.Find(AnalysisAmberValue.FindByParameterId(AnalysisSample.IntakeNo,
                                                                                               AnalysisSample.MediumId,
                                                                                               ParameterId))

            'Try IntakeNo = -999
            If IsNothing(AnalysisAmberValue) Then

                ' The -999 intake entry is searched only when no intake-specific entry exists, so
                ' a specific entry takes precedence over the general one.
                AnalysisAmberValue = Point.AnalysisAmberValues.Find(AnalysisAmberValue.FindByParameterId(-999,
                                                                                                   AnalysisSample.MediumId,
                                                                                                   ParameterId))

            End If

            ' With no amber entry at either level there is nothing to breach.
            If IsNothing(AnalysisAmberValue) Then Return 0

            ' Each bound passes through nz with 9000000000 (negative for the lower bound) and -999
            ' before the test. Both tests are strict, so a value equal to a bound raises no alarm.
            If Value < nz(AnalysisAmberValue.ValueMin, -9000000000.0, -999) OrElse
                Value > nz(AnalysisAmberValue.ValueMax, 9000000000.0, -999) Then

                'Alarm
                Pos = InStr(ErrMessage, "Point Alarm:", vbTextCompare)

                ' A fresh message starts with the "Alarm: " prefix and no separator.
                If ErrMessage = "" Then
                    ErrMessage = "Alarm: "
                ElseIf Pos = 0 Then
                    ErrMessage = ErrMessage & ", Alarm: "
                End If

                If Pos > Len(ErrMessage) - 5 Then ErrMessage = ErrMessage & ","

                ' Len and Mid count characters. Example: a 30-character name is written as its
                ' first 22 characters followed by "..", 24 characters in all.
                If Len(AnalysisParameter.Parameter) > 22 Then
                    ErrMessage = ErrMessage & Mid(AnalysisParameter.Parameter, 1, 22) & ".."
                Else
                    ErrMessage = ErrMessage & AnalysisParameter.Parameter
                End If

                ' The 1 or 0 result counts breaches: summing it over a sample's values gives the
                ' number of values in alarm.
                Return 1

            End If


            Return 0


        Catch ex As Exception

            MsgBox(ex.ToString)
            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Runs the same test as ExeedPointAmberValues, but against the project's amber entries. These
    ''' are keyed only by the sample's MediumId and ParameterId, so there is no intake level and no
    ''' second search.
    ''' </summary>
    Public Function ExeedProjectAmberValues(Optional ByRef ErrMessage As String = "") As Integer


        Dim ProjectAnalysisAmberValue As ProjectAnalysisAmberValue

        Dim Pos As Integer

        Try

            ' Qualified results are skipped, as in the point check.
            If Attribute <> "" Then Return 0

            ProjectAnalysisAmberValue = Project.ProjectAnalysisAmberValues.Find(ProjectAnalysisAmberValue.FindByParameterId(AnalysisSample.MediumId,
                                                                                                                           ParameterId))


            If IsNothing(ProjectAnalysisAmberValue) Then Return 0

            ' The bounds go through the same nz call with 9000000000 and -999 as in the point
            ' check, and the comparisons are again strict.
            If Value < nz(ProjectAnalysisAmberValue.ValueMin, -9000000000.0, -999) OrElse
                Value > nz(ProjectAnalysisAmberValue.ValueMax, 9000000000.0, -999) Then

                'Alarm
                Pos = InStr(ErrMessage, "Project Alarm:", vbTextCompare)

                If ErrMessage = "" Then
                    ErrMessage = "Alarm: "
                ElseIf Pos = 0 Then
                    ErrMessage = ErrMessage & ", Alarm: "
                End If

                If Pos > Len(ErrMessage) - 5 Then ErrMessage = ErrMessage & ","

                ' Uses the same 22-character cut as the point check. It reads AnalysisParameter,
                ' which Load resolved from ParameterId.
                If Len(AnalysisParameter.Parameter) > 22 Then
                    ErrMessage = ErrMessage & Mid(AnalysisParameter.Parameter, 1, 22) & ".."
                Else
                    ErrMessage = ErrMessage & AnalysisParameter.Parameter
                End If

                ' Returns 1 for a breach so results can be counted like the point check's.
                Return 1

            End If


            Return 0


        Catch ex As Exception

            MsgBox(ex.ToString)
            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Decides whether this value matches an external chemistry record by testing one field after
    ''' another and returning False at the first difference. This overload accepts either column of
    ''' each pair: REPORTEDCOMPOUNDNO or COMPOUNDNO, REPORTEDUNIT or UNIT, REPORTEDAMOUNT or AMOUNT.
    ''' LoadFromJupiter fills ParameterId, UnitId and Value from the plain columns, and
    ''' SaveToJupiter writes both.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWChemAnalysis As GRWChemAnalysis) As Boolean

        Try

            ' UnitId 216 or 217 counts as a match outright, before any other field is examined.
            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            ' The value matches if either compound column carries ParameterId.
            If ParameterId <> GRWChemAnalysis.REPORTEDCOMPOUNDNO AndAlso
                ParameterId <> GRWChemAnalysis.COMPOUNDNO Then
                Return False
            End If

            If MethodId <> GRWChemAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            ' SiteId goes through nz with 0 and -999 on both sides, unlike the ids compared
            ' directly after it.
            If nz(SiteId, 0, -999) <> nz(GRWChemAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            ' Filtration is compared with FIELDFILTRATION, the column this class writes
            ' FiltrationId to for chemistry records.
            If FiltrationId <> GRWChemAnalysis.FIELDFILTRATION Then
                Return False
            End If

            If FractionId <> GRWChemAnalysis.FRACTIONATIONMETHOD Then
                Return False
            End If

            If LaboratoryId <> GRWChemAnalysis.LABORATORY Then
                Return False
            End If

            ' Only the local UnitId goes through nz here; the two external unit columns are
            ' compared as they stand.
            If nz(UnitId, 0, -999) <> GRWChemAnalysis.REPORTEDUNIT AndAlso
                nz(UnitId, 0, -999) <> GRWChemAnalysis.UNIT Then
                Return False
            End If

            ' A matches "<" or "A", and B matches ">" or "B", the same mapping SaveToJupiter
            ' writes out. In these two branches the amounts are not compared at all.
            If Attribute = "A" Then
                If GRWChemAnalysis.ATTRIBUTE <> "<" AndAlso
                    GRWChemAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If GRWChemAnalysis.ATTRIBUTE <> ">" AndAlso
                    GRWChemAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                ' Any other attribute, empty included, must be equal as text, case-insensitive
                ' under Option Compare Text, and then the amounts must agree.
                If Attribute <> GRWChemAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Amounts match when Value is within 0.00001 of either amount column. Example:
                    ' 0.123456 against 0.123460 differs by 0.000004 and matches; 0.1235 against
                    ' 0.1234 differs by 0.0001 and does not.
                    If Abs(nz(Value, 0, -999) - nz(GRWChemAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 AndAlso
                    Abs(nz(Value, 0, -999) - nz(GRWChemAnalysis.AMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If

            ' A local limit of 0 or below, the -999 marker included, is left uncompared.
            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(GRWChemAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            ' Compares the same flattened 60-character cut that SaveToJupiter writes, so a longer
            ' remark still matches its exported copy. The comparison ignores case.
            If Mid(FlatString(Remark), 1, 60) <> GRWChemAnalysis.REMARK Then
                Return False
            End If

            ' Values at or below -900 count as unset, so the -999 marker skips this test.
            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - GRWChemAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            ' Dates not after 1/1/1901 count as unset. The rest are compared as ToShortDateString
            ' text in the current culture, so the time of day plays no part.
            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> GRWChemAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            ' Preservation is the last test; passing it means every field above agreed.
            If PreservationId <> GRWChemAnalysis.PRESERVATION Then
                Return False
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Follows the same order of tests as the chemistry overload, but only the reported columns
    ''' count: REPORTEDCOMPOUNDNO, REPORTEDUNIT and REPORTEDAMOUNT. SaveToJupiter writes
    ''' ParameterId, UnitId and Value into both columns of each pair, so records it exported carry
    ''' the same figure in both.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWSoilAnalysis As GRWSoilAnalysis) As Boolean

        Try

            ' Same 216/217 shortcut as every other overload.
            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> GRWSoilAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> GRWSoilAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(GRWSoilAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> GRWSoilAnalysis.FILTRATION Then
                Return False
            End If

            If FractionId <> GRWSoilAnalysis.FRACTIONATIONMETHOD Then
                Return False
            End If

            If LaboratoryId <> GRWSoilAnalysis.LABORATORY Then
                Return False
            End If

            ' Both sides of the unit test go through nz here, unlike in the chemistry overload.
            If nz(UnitId, 0, -999) <> nz(GRWSoilAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            ' Same A and B mapping as in the chemistry overload; the amount is compared only in
            ' the else branch below.
            If Attribute = "A" Then
                If GRWSoilAnalysis.ATTRIBUTE <> "<" AndAlso
                    GRWSoilAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If GRWSoilAnalysis.ATTRIBUTE <> ">" AndAlso
                    GRWSoilAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> GRWSoilAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Only the reported amount is tried, with the same 0.00001 tolerance.
                    If Abs(nz(Value, 0, -999) - nz(GRWSoilAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If

            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(GRWSoilAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            ' Same 60-character flattened remark as the export.
            If Mid(FlatString(Remark), 1, 60) <> GRWSoilAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - GRWSoilAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> GRWSoilAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            If PreservationId <> GRWSoilAnalysis.PRESERVATION Then
                Return False
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The air overload runs the soil sequence without the fraction and preservation tests, since
    ''' this class neither writes nor reads those columns for air records.
    ''' </summary>
    Public Function EqualJupiter(ByVal GRWAirAnalysis As GRWAirAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> GRWAirAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> GRWAirAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(GRWAirAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            ' FILTRATION is the air column that SaveToJupiter fills from FiltrationId.
            If FiltrationId <> GRWAirAnalysis.FILTRATION Then
                Return False
            End If

            If LaboratoryId <> GRWAirAnalysis.LABORATORY Then
                Return False
            End If

            If nz(UnitId, 0, -999) <> nz(GRWAirAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            If Attribute = "A" Then
                If GRWAirAnalysis.ATTRIBUTE <> "<" AndAlso
                    GRWAirAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If GRWAirAnalysis.ATTRIBUTE <> ">" AndAlso
                    GRWAirAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> GRWAirAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Only REPORTEDAMOUNT is tried, within 0.00001.
                    If Abs(nz(Value, 0, -999) - nz(GRWAirAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(GRWAirAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            If Mid(FlatString(Remark), 1, 60) <> GRWAirAnalysis.REMARK Then
                Return False
            End If

            ' The -900 cut again lets the -999 marker skip the uncertainty test.
            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - GRWAirAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> GRWAirAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            ' No preservation test, so a match is decided once the date agrees.
            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The water overload runs the same tests as the soil overload, fraction and preservation
    ''' included, against the reported columns only.
    ''' </summary>
    Public Function EqualJupiter(ByVal POIWaterAnalysis As POIWaterAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> POIWaterAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> POIWaterAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(POIWaterAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> POIWaterAnalysis.FILTRATION Then
                Return False
            End If

            If FractionId <> POIWaterAnalysis.FRACTIONATIONMETHOD Then
                Return False
            End If

            If LaboratoryId <> POIWaterAnalysis.LABORATORY Then
                Return False
            End If

            ' Both unit sides pass through nz with 0 and -999 before the test.
            If nz(UnitId, 0, -999) <> nz(POIWaterAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            If Attribute = "A" Then
                If POIWaterAnalysis.ATTRIBUTE <> "<" AndAlso
                    POIWaterAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If POIWaterAnalysis.ATTRIBUTE <> ">" AndAlso
                    POIWaterAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> POIWaterAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Only REPORTEDAMOUNT counts for water records.
                    If Abs(nz(Value, 0, -999) - nz(POIWaterAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(POIWaterAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            If Mid(FlatString(Remark), 1, 60) <> POIWaterAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - POIWaterAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            ' Dates are again compared as short-date text, so records differing only in time of
            ' day match.
            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> POIWaterAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            If PreservationId <> POIWaterAnalysis.PRESERVATION Then
                Return False
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The soil overload for POI records; its tests and their order are identical to the
    ''' GRWSoilAnalysis overload.
    ''' </summary>
    Public Function EqualJupiter(ByVal POISoilAnalysis As POISoilAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> POISoilAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> POISoilAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(POISoilAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> POISoilAnalysis.FILTRATION Then
                Return False
            End If

            If FractionId <> POISoilAnalysis.FRACTIONATIONMETHOD Then
                Return False
            End If

            If LaboratoryId <> POISoilAnalysis.LABORATORY Then
                Return False
            End If

            ' Compared against REPORTEDUNIT only, after nz on both sides.
            If nz(UnitId, 0, -999) <> nz(POISoilAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            If Attribute = "A" Then
                If POISoilAnalysis.ATTRIBUTE <> "<" AndAlso
                    POISoilAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If POISoilAnalysis.ATTRIBUTE <> ">" AndAlso
                    POISoilAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> POISoilAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    If Abs(nz(Value, 0, -999) - nz(POISoilAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(POISoilAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            ' The remark test uses the same 60-character cut as the POISoilAnalysis export.
            If Mid(FlatString(Remark), 1, 60) <> POISoilAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - POISoilAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> POISoilAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            If PreservationId <> POISoilAnalysis.PRESERVATION Then
                Return False
            End If


            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The air overload for POI records; it mirrors the GRWAirAnalysis overload, with no fraction
    ''' or preservation test.
    ''' </summary>
    Public Function EqualJupiter(ByVal POIAirAnalysis As POIAirAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> POIAirAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> POIAirAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(POIAirAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> POIAirAnalysis.FILTRATION Then
                Return False
            End If

            If LaboratoryId <> POIAirAnalysis.LABORATORY Then
                Return False
            End If

            If nz(UnitId, 0, -999) <> nz(POIAirAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            If Attribute = "A" Then
                If POIAirAnalysis.ATTRIBUTE <> "<" AndAlso
                    POIAirAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If POIAirAnalysis.ATTRIBUTE <> ">" AndAlso
                    POIAirAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> POIAirAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Only REPORTEDAMOUNT is tried for POI air records.
                    If Abs(nz(Value, 0, -999) - nz(POIAirAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(POIAirAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            If Mid(FlatString(Remark), 1, 60) <> POIAirAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - POIAirAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> POIAirAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function


    ''' <summary>
    ''' Uses the PLT column names: COMPOUNDREPORTED, METHOD, FILTERING, UNITREPORTED and
    ''' AMOUNTREPORTED. Only the local UnitId passes through nz before the unit test. No
    ''' SaveToJupiter overload takes this type here, so its records are only imported and compared.
    ''' </summary>
    Public Function EqualJupiter(ByVal PLTChemAnalysis As PLTChemAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> PLTChemAnalysis.COMPOUNDREPORTED Then
                Return False
            End If

            If MethodId <> PLTChemAnalysis.METHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(PLTChemAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> PLTChemAnalysis.FILTERING Then
                Return False
            End If

            If FractionId <> PLTChemAnalysis.FRACTIONATIONMETHOD Then
                Return False
            End If

            If LaboratoryId <> PLTChemAnalysis.LABORATORY Then
                Return False
            End If

            ' UNITREPORTED is compared as it stands, with no nz on the external side.
            If nz(UnitId, 0, -999) <> PLTChemAnalysis.UNITREPORTED Then
                Return False
            End If


            If Attribute = "A" Then
                If PLTChemAnalysis.ATTRIBUTE <> "<" AndAlso
                    PLTChemAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If PLTChemAnalysis.ATTRIBUTE <> ">" AndAlso
                    PLTChemAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> PLTChemAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' The amount is compared with AMOUNTREPORTED within 0.00001.
                    If Abs(nz(Value, 0, -999) - nz(PLTChemAnalysis.AMOUNTREPORTED, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(PLTChemAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            If Mid(FlatString(Remark), 1, 60) <> PLTChemAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - PLTChemAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> PLTChemAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            ' Preservation is tested for PLT chemistry records, as for the other non-air
            ' overloads.
            If PreservationId <> PLTChemAnalysis.PRESERVATION Then
                Return False
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' The air overload for PLT records; it mirrors the other air overloads, with no fraction or
    ''' preservation test. No SaveToJupiter overload takes this type here.
    ''' </summary>
    Public Function EqualJupiter(ByVal PLTAirAnalysis As PLTAirAnalysis) As Boolean

        Try

            If UnitId = 216 Or UnitId = 217 Then
                Return True
            End If

            If ParameterId <> PLTAirAnalysis.REPORTEDCOMPOUNDNO Then
                Return False
            End If

            If MethodId <> PLTAirAnalysis.ANALYSISMETHOD Then
                Return False
            End If

            If nz(SiteId, 0, -999) <> nz(PLTAirAnalysis.ANALYSISSITE, 0, -999) Then
                Return False
            End If

            If FiltrationId <> PLTAirAnalysis.FILTRATION Then
                Return False
            End If

            If LaboratoryId <> PLTAirAnalysis.LABORATORY Then
                Return False
            End If

            If nz(UnitId, 0, -999) <> nz(PLTAirAnalysis.REPORTEDUNIT, 0, -999) Then
                Return False
            End If


            If Attribute = "A" Then
                If PLTAirAnalysis.ATTRIBUTE <> "<" AndAlso
                    PLTAirAnalysis.ATTRIBUTE <> "A" Then
                    Return False
                End If
            ElseIf Attribute = "B" Then
                If PLTAirAnalysis.ATTRIBUTE <> ">" AndAlso
                    PLTAirAnalysis.ATTRIBUTE <> "B" Then
                    Return False
                End If
            Else
                If Attribute <> PLTAirAnalysis.ATTRIBUTE Then
                    Return False
                Else
                    ' Only REPORTEDAMOUNT is tried for PLT air records.
                    If Abs(nz(Value, 0, -999) - nz(PLTAirAnalysis.REPORTEDAMOUNT, 0, -999)) > 0.00001 Then
                        Return False
                    End If
                End If
            End If


            If DetectionLimit > 0 Then
                If nz(DetectionLimit, 0, -999) <> nz(PLTAirAnalysis.REPORTEDDETECTIONLIMIT, 0, -999) Then
                    Return False
                End If
            End If

            If Mid(FlatString(Remark), 1, 60) <> PLTAirAnalysis.REMARK Then
                Return False
            End If

            If UncertaintyPct > -900 Then
                If Math.Abs(UncertaintyPct - PLTAirAnalysis.RELATIVEEXPMEASUNCERTAINTY) > 0.00001 Then
                    Return False
                End If
            End If


            If AnalysisDate > #1/1/1901# Then
                If AnalysisDate.ToShortDateString <> PLTAirAnalysis.ANALYSISDATE.ToShortDateString Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Copies this value into an existing external soil record and finishes with its UpdateRow.
    ''' ParameterId and UnitId go into both the plain and the reported columns. The attribute block
    ''' sends A as "&lt;" and B as "&gt;", and copies any other attribute and its numbers unchanged.
    ''' The AnalysisNo argument is not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWSoilAnalysis As GRWSoilAnalysis,
                             ByVal AnalysisNo As Integer)

        Try

            GRWSoilAnalysis.COMPOUNDNO = ParameterId
            GRWSoilAnalysis.REPORTEDCOMPOUNDNO = ParameterId
            GRWSoilAnalysis.ANALYSISMETHOD = MethodId
            GRWSoilAnalysis.ANALYSISSITE = SiteId
            GRWSoilAnalysis.FILTRATION = FiltrationId
            GRWSoilAnalysis.FRACTIONATIONMETHOD = FractionId
            GRWSoilAnalysis.LABORATORY = LaboratoryId
            GRWSoilAnalysis.UNIT = UnitId
            GRWSoilAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                GRWSoilAnalysis.ATTRIBUTE = "<"
                ' For A, both amount columns get Value through nz, with DetectionLimit (itself
                ' through nz with 0 and -999) and -999 as the other arguments.
                GRWSoilAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWSoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWSoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWSoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWSoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWSoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' "<" fills the limit columns first. The amount lines below then read the
                ' DETECTIONLIMIT already stored on the record, so amount and limit derive from the
                ' same figure.
                GRWSoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWSoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWSoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWSoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWSoilAnalysis.ATTRIBUTE = "<"
                GRWSoilAnalysis.AMOUNT = CType(nz(Value, GRWSoilAnalysis.DETECTIONLIMIT), Double)
                GRWSoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, GRWSoilAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                GRWSoilAnalysis.ATTRIBUTE = ">"
                ' For B, the amount is built from Value with DetectionLimit and -999 as the other
                ' nz arguments, and then the limits are written.
                GRWSoilAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWSoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWSoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWSoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWSoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWSoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                ' Plain results and any other attribute are written exactly as held, -999 markers
                ' included.
                GRWSoilAnalysis.ATTRIBUTE = Attribute
                GRWSoilAnalysis.AMOUNT = Value
                GRWSoilAnalysis.REPORTEDAMOUNT = Value
                GRWSoilAnalysis.DETECTIONLIMIT = DetectionLimit
                GRWSoilAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                GRWSoilAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                GRWSoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If

            GRWSoilAnalysis.FRACTIONATIONMETHOD = FractionId

            ' The remark is flattened with FlatString and cut to its first 60 characters;
            ' EqualJupiter compares the same cut.
            GRWSoilAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            GRWSoilAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            GRWSoilAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            GRWSoilAnalysis.ANALYSISDATE = AnalysisDate

            GRWSoilAnalysis.PRESERVATION = PreservationId

            ' Sequence becomes SORTNO, which LoadFromJupiter reads back into Sequence.
            GRWSoilAnalysis.SORTNO = Sequence

            ' Called once every property is set, so the record's row receives the complete result
            ' at one time.
            GRWSoilAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Uses the same mapping as the soil export, plus FIELDFILTRATION, PRESERVATION, PREPROCESSING
    ''' and PACKING, which only the chemistry record receives. The AnalysisNo argument is not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWChemAnalysis As GRWChemAnalysis,
                             ByVal AnalysisNo As Integer)

        Try

            GRWChemAnalysis.COMPOUNDNO = ParameterId
            GRWChemAnalysis.REPORTEDCOMPOUNDNO = ParameterId

            GRWChemAnalysis.ANALYSISMETHOD = MethodId
            GRWChemAnalysis.ANALYSISSITE = SiteId

            GRWChemAnalysis.FIELDFILTRATION = FiltrationId
            GRWChemAnalysis.FRACTIONATIONMETHOD = FractionId
            GRWChemAnalysis.PRESERVATION = PreservationId
            ' PreparationId and PackagingId are written only for chemistry records.
            GRWChemAnalysis.PREPROCESSING = PreparationId
            GRWChemAnalysis.PACKING = PackagingId
            GRWChemAnalysis.LABORATORY = LaboratoryId
            GRWChemAnalysis.UNIT = UnitId
            GRWChemAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                GRWChemAnalysis.ATTRIBUTE = "<"
                GRWChemAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWChemAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWChemAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWChemAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWChemAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWChemAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' As in the soil export, the limit is stored first and the amount is then derived
                ' from the stored DETECTIONLIMIT.
                GRWChemAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWChemAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWChemAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWChemAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWChemAnalysis.ATTRIBUTE = "<"
                GRWChemAnalysis.AMOUNT = CType(nz(Value, GRWChemAnalysis.DETECTIONLIMIT), Double)
                GRWChemAnalysis.REPORTEDAMOUNT = CType(nz(Value, GRWChemAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                GRWChemAnalysis.ATTRIBUTE = ">"
                GRWChemAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWChemAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWChemAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWChemAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWChemAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWChemAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                GRWChemAnalysis.ATTRIBUTE = Attribute
                GRWChemAnalysis.AMOUNT = Value
                GRWChemAnalysis.REPORTEDAMOUNT = Value
                GRWChemAnalysis.DETECTIONLIMIT = DetectionLimit
                GRWChemAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                GRWChemAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                GRWChemAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If

            GRWChemAnalysis.FRACTIONATIONMETHOD = FractionId

            ' Same flattened 60-character remark as the other exports.
            GRWChemAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            GRWChemAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            GRWChemAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            GRWChemAnalysis.ANALYSISDATE = AnalysisDate

            GRWChemAnalysis.SORTNO = Sequence

            GRWChemAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills this value from an external chemistry record and then writes it into DataRow with
    ''' UpdateRow. The plain columns (COMPOUNDNO, UNIT, AMOUNT, DETECTIONLIMIT, QUANTIFICATIONLIMIT)
    ''' go to the main fields and the reported ones to the Org fields. This object must already be
    ''' bound to a row, because UpdateRow writes to it.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWChemAnalysis As GRWChemAnalysis)


        Try

            JupiterId = GRWChemAnalysis.ANALYSISID
            ' GUIDORG goes to nz with GUID and Guid.Empty as the other arguments.
            ' FindByJupiterGuid later matches on the result.
            JupiterId2 = CType(nz(GRWChemAnalysis.GUIDORG, GRWChemAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = GRWChemAnalysis.COMPOUNDNO
            MethodId = GRWChemAnalysis.ANALYSISMETHOD
            ' The CType conversions throw on a value that does not fit an Integer, which aborts
            ' the import into the message box.
            SiteId = CType(GRWChemAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = GRWChemAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = GRWChemAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = GRWChemAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = GRWChemAnalysis.REPORTEDQUANTIFICATIONLIMIT


            FractionId = CType(GRWChemAnalysis.FRACTIONATIONMETHOD, Integer)
            FiltrationId = CType(GRWChemAnalysis.FIELDFILTRATION, Integer)
            PreparationId = CType(GRWChemAnalysis.PREPROCESSING, Integer)
            PreservationId = CType(GRWChemAnalysis.PRESERVATION, Integer)
            PackagingId = CType(GRWChemAnalysis.PACKING, Integer)
            LaboratoryId = CType(GRWChemAnalysis.LABORATORY, Integer)

            UnitId = CType(GRWChemAnalysis.UNIT, Integer)
            OrgUnitId = CType(GRWChemAnalysis.REPORTEDUNIT, Integer)


            ' Copied as stored, so a "<" stays "<" rather than becoming "A". EqualJupiter's
            ' plain-equality branch then matches it against the same text.
            Attribute = GRWChemAnalysis.ATTRIBUTE
            Value = GRWChemAnalysis.AMOUNT
            OrgValue = GRWChemAnalysis.REPORTEDAMOUNT

            Remark = CType(GRWChemAnalysis.REMARK, String)


            Accredited = bz(GRWChemAnalysis.ACCREDITEDINDICATOR, False)



            Uncertainty = GRWChemAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = GRWChemAnalysis.RELATIVEEXPMEASUNCERTAINTY

            AnalysisDate = GRWChemAnalysis.ANALYSISDATE

            Sequence = CType(GRWChemAnalysis.SORTNO, Integer)

            ' Fields with no mapping above keep their current values. UpdateRow then writes them
            ' to the row together with the imported ones.
            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Water import. It maps the same columns as the chemistry import, except that there is no
    ''' preprocessing or packing and filtration comes from FILTRATION. The preservation column is
    ''' read as well.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal POIWaterAnalysis As POIWaterAnalysis)


        Try

            JupiterId = POIWaterAnalysis.ANALYSISID
            JupiterId2 = CType(nz(POIWaterAnalysis.GUIDORG, POIWaterAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = POIWaterAnalysis.COMPOUNDNO
            MethodId = POIWaterAnalysis.ANALYSISMETHOD
            SiteId = CType(POIWaterAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = POIWaterAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = POIWaterAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = POIWaterAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = POIWaterAnalysis.REPORTEDQUANTIFICATIONLIMIT

            FiltrationId = CType(POIWaterAnalysis.FILTRATION, Integer)
            FractionId = CType(POIWaterAnalysis.FRACTIONATIONMETHOD, Integer)
            LaboratoryId = CType(POIWaterAnalysis.LABORATORY, Integer)

            UnitId = CType(POIWaterAnalysis.UNIT, Integer)
            OrgUnitId = CType(POIWaterAnalysis.REPORTEDUNIT, Integer)

            ' Attribute is copied raw, as in the other imports.
            Attribute = POIWaterAnalysis.ATTRIBUTE
            Value = POIWaterAnalysis.AMOUNT
            OrgValue = POIWaterAnalysis.REPORTEDAMOUNT

            FractionId = CType(POIWaterAnalysis.FRACTIONATIONMETHOD, Integer)

            Remark = CType(POIWaterAnalysis.REMARK, String)

            Accredited = bz(POIWaterAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = POIWaterAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            ' The relative uncertainty is converted to Single to fit UncertaintyPct.
            UncertaintyPct = CType(POIWaterAnalysis.RELATIVEEXPMEASUNCERTAINTY, Single)

            AnalysisDate = POIWaterAnalysis.ANALYSISDATE

            PreservationId = CType(POIWaterAnalysis.PRESERVATION, Integer)

            Sequence = CType(POIWaterAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' PLT chemistry import, using METHOD, FILTERING, UNITREPORTED and AMOUNTREPORTED in place of
    ''' the usual column names.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal PLTCHEMAnalysis As PLTChemAnalysis)

        Try

            JupiterId = PLTCHEMAnalysis.ANALYSISID
            JupiterId2 = CType(nz(PLTCHEMAnalysis.GUIDORG, PLTCHEMAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = PLTCHEMAnalysis.COMPOUNDNO
            MethodId = PLTCHEMAnalysis.METHOD
            SiteId = CType(PLTCHEMAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = PLTCHEMAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = PLTCHEMAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = PLTCHEMAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = PLTCHEMAnalysis.REPORTEDQUANTIFICATIONLIMIT

            FiltrationId = CType(PLTCHEMAnalysis.FILTERING, Integer)

            FractionId = CType(PLTCHEMAnalysis.FRACTIONATIONMETHOD, Integer)
            LaboratoryId = CType(PLTCHEMAnalysis.LABORATORY, Integer)

            UnitId = CType(PLTCHEMAnalysis.UNIT, Integer)
            ' The reported unit comes from UNITREPORTED here.
            OrgUnitId = CType(PLTCHEMAnalysis.UNITREPORTED, Integer)

            Attribute = PLTCHEMAnalysis.ATTRIBUTE
            Value = PLTCHEMAnalysis.AMOUNT
            ' The reported amount comes from AMOUNTREPORTED here.
            OrgValue = PLTCHEMAnalysis.AMOUNTREPORTED

            FractionId = CType(PLTCHEMAnalysis.FRACTIONATIONMETHOD, Integer)

            Remark = CType(PLTCHEMAnalysis.REMARK, String)

            Accredited = bz(PLTCHEMAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = PLTCHEMAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = CType(PLTCHEMAnalysis.RELATIVEEXPMEASUNCERTAINTY, Single)

            AnalysisDate = PLTCHEMAnalysis.ANALYSISDATE

            PreservationId = CType(PLTCHEMAnalysis.PRESERVATION, Integer)

            Sequence = CType(PLTCHEMAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' GRW air import. It sets neither FiltrationId, FractionId nor PreservationId, so those keep
    ''' whatever the object held.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWAirAnalysis As GRWAirAnalysis)

        Try

            JupiterId = GRWAirAnalysis.ANALYSISID
            JupiterId2 = CType(nz(GRWAirAnalysis.GUIDORG, GRWAirAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = GRWAirAnalysis.COMPOUNDNO
            MethodId = GRWAirAnalysis.ANALYSISMETHOD
            SiteId = CType(GRWAirAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = GRWAirAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = GRWAirAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = GRWAirAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = GRWAirAnalysis.REPORTEDQUANTIFICATIONLIMIT

            LaboratoryId = CType(GRWAirAnalysis.LABORATORY, Integer)

            UnitId = CType(GRWAirAnalysis.UNIT, Integer)
            OrgUnitId = CType(GRWAirAnalysis.REPORTEDUNIT, Integer)

            Attribute = GRWAirAnalysis.ATTRIBUTE
            Value = GRWAirAnalysis.AMOUNT
            OrgValue = GRWAirAnalysis.REPORTEDAMOUNT

            Remark = CType(GRWAirAnalysis.REMARK, String)

            Accredited = bz(GRWAirAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = GRWAirAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = CType(GRWAirAnalysis.RELATIVEEXPMEASUNCERTAINTY, Single)

            AnalysisDate = GRWAirAnalysis.ANALYSISDATE

            Sequence = CType(GRWAirAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' POI air import. It reads FILTRATION but no fraction or preservation. Every id is converted
    ''' explicitly with CType.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal POIAirAnalysis As POIAirAnalysis)


        Try

            JupiterId = CType(POIAirAnalysis.ANALYSISID, Long)
            JupiterId2 = CType(nz(POIAirAnalysis.GUIDORG, POIAirAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = CType(POIAirAnalysis.COMPOUNDNO, Integer)
            MethodId = CType(POIAirAnalysis.ANALYSISMETHOD, Integer)
            SiteId = CType(POIAirAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = POIAirAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = POIAirAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = POIAirAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = POIAirAnalysis.REPORTEDQUANTIFICATIONLIMIT


            FiltrationId = CType(POIAirAnalysis.FILTRATION, Integer)

            LaboratoryId = CType(POIAirAnalysis.LABORATORY, Integer)

            UnitId = CType(POIAirAnalysis.UNIT, Integer)
            OrgUnitId = CType(POIAirAnalysis.REPORTEDUNIT, Integer)

            Attribute = POIAirAnalysis.ATTRIBUTE
            Value = POIAirAnalysis.AMOUNT
            OrgValue = POIAirAnalysis.REPORTEDAMOUNT

            Remark = CType(POIAirAnalysis.REMARK, String)

            Accredited = bz(POIAirAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = POIAirAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = CType(POIAirAnalysis.RELATIVEEXPMEASUNCERTAINTY, Single)

            AnalysisDate = POIAirAnalysis.ANALYSISDATE

            Sequence = CType(POIAirAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' PLT air import. Like the POI air import, it reads filtration but not fraction or
    ''' preservation.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal PLTAirAnalysis As PLTAirAnalysis)

        Try


            JupiterId = PLTAirAnalysis.ANALYSISID
            JupiterId2 = CType(nz(PLTAirAnalysis.GUIDORG, PLTAirAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = CType(PLTAirAnalysis.COMPOUNDNO, Integer)
            MethodId = CType(PLTAirAnalysis.ANALYSISMETHOD, Integer)
            SiteId = CType(PLTAirAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = PLTAirAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = PLTAirAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = PLTAirAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = PLTAirAnalysis.REPORTEDQUANTIFICATIONLIMIT


            FiltrationId = CType(PLTAirAnalysis.FILTRATION, Integer)

            LaboratoryId = CType(PLTAirAnalysis.LABORATORY, Integer)

            UnitId = CType(PLTAirAnalysis.UNIT, Integer)
            OrgUnitId = CType(PLTAirAnalysis.REPORTEDUNIT, Integer)

            Attribute = PLTAirAnalysis.ATTRIBUTE
            Value = PLTAirAnalysis.AMOUNT
            OrgValue = PLTAirAnalysis.REPORTEDAMOUNT

            Remark = CType(PLTAirAnalysis.REMARK, String)

            Accredited = bz(PLTAirAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = PLTAirAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = PLTAirAnalysis.RELATIVEEXPMEASUNCERTAINTY

            AnalysisDate = PLTAirAnalysis.ANALYSISDATE

            Sequence = CType(PLTAirAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

#Region " Soil analyses Downward "
    ''' <summary>
    ''' GRW soil import. It reads filtration, fraction and preservation along with the common
    ''' columns.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal GRWSoilAnalysis As GRWSoilAnalysis)

        Try

            JupiterId = GRWSoilAnalysis.ANALYSISID
            JupiterId2 = CType(nz(GRWSoilAnalysis.GUIDORG, GRWSoilAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = CType(GRWSoilAnalysis.COMPOUNDNO, Integer)
            MethodId = CType(GRWSoilAnalysis.ANALYSISMETHOD, Integer)
            SiteId = CType(GRWSoilAnalysis.ANALYSISSITE, Integer)

            DetectionLimit = GRWSoilAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = GRWSoilAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = GRWSoilAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = GRWSoilAnalysis.REPORTEDQUANTIFICATIONLIMIT

            FiltrationId = CType(GRWSoilAnalysis.FILTRATION, Integer)
            FractionId = CType(GRWSoilAnalysis.FRACTIONATIONMETHOD, Integer)
            LaboratoryId = CType(GRWSoilAnalysis.LABORATORY, Integer)

            UnitId = CType(GRWSoilAnalysis.UNIT, Integer)
            OrgUnitId = CType(GRWSoilAnalysis.REPORTEDUNIT, Integer)

            Attribute = GRWSoilAnalysis.ATTRIBUTE
            Value = GRWSoilAnalysis.AMOUNT
            OrgValue = GRWSoilAnalysis.REPORTEDAMOUNT

            FractionId = CType(GRWSoilAnalysis.FRACTIONATIONMETHOD, Integer)

            Remark = CType(GRWSoilAnalysis.REMARK, String)

            Accredited = bz(GRWSoilAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = GRWSoilAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            UncertaintyPct = GRWSoilAnalysis.RELATIVEEXPMEASUNCERTAINTY

            AnalysisDate = GRWSoilAnalysis.ANALYSISDATE

            PreservationId = CType(GRWSoilAnalysis.PRESERVATION, Integer)

            Sequence = CType(GRWSoilAnalysis.SORTNO, Integer)

            ' Persists the imported fields to this object's row.
            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' POI soil import; it maps the same columns as the GRW soil import.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal POISoilAnalysis As POISoilAnalysis)


        Try

            JupiterId = POISoilAnalysis.ANALYSISID
            JupiterId2 = CType(nz(POISoilAnalysis.GUIDORG, POISoilAnalysis.GUID, System.Guid.Empty), System.Guid)

            ParameterId = CType(POISoilAnalysis.COMPOUNDNO, Integer)
            MethodId = CType(POISoilAnalysis.ANALYSISMETHOD, Integer)
            SiteId = CType(POISoilAnalysis.ANALYSISSITE, Integer)


            DetectionLimit = POISoilAnalysis.DETECTIONLIMIT
            OrgDetectionLimit = POISoilAnalysis.REPORTEDDETECTIONLIMIT

            QuantificationLimit = POISoilAnalysis.QUANTIFICATIONLIMIT
            OrgQuantificationLimit = POISoilAnalysis.REPORTEDQUANTIFICATIONLIMIT

            FiltrationId = CType(POISoilAnalysis.FILTRATION, Integer)
            FractionId = CType(POISoilAnalysis.FRACTIONATIONMETHOD, Integer)
            LaboratoryId = CType(POISoilAnalysis.LABORATORY, Integer)

            UnitId = CType(POISoilAnalysis.UNIT, Integer)
            OrgUnitId = CType(POISoilAnalysis.REPORTEDUNIT, Integer)

            Attribute = POISoilAnalysis.ATTRIBUTE
            Value = POISoilAnalysis.AMOUNT
            OrgValue = POISoilAnalysis.REPORTEDAMOUNT

            Remark = CType(POISoilAnalysis.REMARK, String)

            Accredited = bz(POISoilAnalysis.ACCREDITEDINDICATOR, False)

            Uncertainty = POISoilAnalysis.ABSOLUTEEXPMEASUNCERTAINTY
            ' Relative uncertainty is narrowed to Single for UncertaintyPct.
            UncertaintyPct = CType(POISoilAnalysis.RELATIVEEXPMEASUNCERTAINTY, Single)

            AnalysisDate = POISoilAnalysis.ANALYSISDATE

            PreservationId = CType(POISoilAnalysis.PRESERVATION, Integer)


            Sequence = CType(POISoilAnalysis.SORTNO, Integer)

            UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub
#End Region

#Region " Air analyses Downward "
    ''' <summary>
    ''' Air export. It follows the soil export without fraction or preservation columns, matching
    ''' what the air EqualJupiter overloads compare. The AnalysisNo argument is not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GRWAirAnalysis As GRWAirAnalysis,
                            ByVal AnalysisNo As Integer)

        Try

            GRWAirAnalysis.COMPOUNDNO = ParameterId
            GRWAirAnalysis.REPORTEDCOMPOUNDNO = ParameterId
            GRWAirAnalysis.ANALYSISMETHOD = MethodId
            GRWAirAnalysis.ANALYSISSITE = SiteId
            GRWAirAnalysis.FILTRATION = FiltrationId
            GRWAirAnalysis.LABORATORY = LaboratoryId
            GRWAirAnalysis.UNIT = UnitId
            GRWAirAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                GRWAirAnalysis.ATTRIBUTE = "<"
                GRWAirAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                GRWAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' The limit is set before the amount, which is then taken from the stored
                ' DETECTIONLIMIT.
                GRWAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                GRWAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWAirAnalysis.ATTRIBUTE = "<"
                GRWAirAnalysis.AMOUNT = CType(nz(Value, GRWAirAnalysis.DETECTIONLIMIT), Double)
                GRWAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, GRWAirAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                GRWAirAnalysis.ATTRIBUTE = ">"
                GRWAirAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                GRWAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                GRWAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                GRWAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                GRWAirAnalysis.ATTRIBUTE = Attribute
                GRWAirAnalysis.AMOUNT = Value
                GRWAirAnalysis.REPORTEDAMOUNT = Value
                GRWAirAnalysis.DETECTIONLIMIT = DetectionLimit
                GRWAirAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                GRWAirAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                GRWAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If


            ' Same 60-character flattened remark as the other exports.
            GRWAirAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            GRWAirAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            GRWAirAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            GRWAirAnalysis.ANALYSISDATE = AnalysisDate

            GRWAirAnalysis.SORTNO = Sequence

            GRWAirAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' POI soil export, with the same mapping as the GRW soil export, fraction and preservation
    ''' included. The AnalysisNo argument is not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POISoilAnalysis As POISoilAnalysis,
                            ByVal AnalysisNo As Integer)

        Try

            POISoilAnalysis.COMPOUNDNO = ParameterId
            POISoilAnalysis.REPORTEDCOMPOUNDNO = ParameterId
            POISoilAnalysis.ANALYSISMETHOD = MethodId
            POISoilAnalysis.ANALYSISSITE = SiteId
            POISoilAnalysis.FILTRATION = FiltrationId
            POISoilAnalysis.FRACTIONATIONMETHOD = FractionId
            POISoilAnalysis.LABORATORY = LaboratoryId
            POISoilAnalysis.UNIT = UnitId
            POISoilAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                POISoilAnalysis.ATTRIBUTE = "<"
                POISoilAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POISoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POISoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POISoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POISoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POISoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' The "<" branch again stores the limit first and derives the amount from it.
                POISoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POISoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POISoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POISoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POISoilAnalysis.ATTRIBUTE = "<"
                POISoilAnalysis.AMOUNT = CType(nz(Value, POISoilAnalysis.DETECTIONLIMIT), Double)
                POISoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, POISoilAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                POISoilAnalysis.ATTRIBUTE = ">"
                POISoilAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POISoilAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POISoilAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POISoilAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POISoilAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POISoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                POISoilAnalysis.ATTRIBUTE = Attribute
                POISoilAnalysis.AMOUNT = Value
                POISoilAnalysis.REPORTEDAMOUNT = Value
                POISoilAnalysis.DETECTIONLIMIT = DetectionLimit
                POISoilAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                POISoilAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                POISoilAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If


            POISoilAnalysis.FRACTIONATIONMETHOD = FractionId

            POISoilAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            POISoilAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            POISoilAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            POISoilAnalysis.ANALYSISDATE = AnalysisDate

            ' Preservation is written after the attribute block for soil records.
            POISoilAnalysis.PRESERVATION = PreservationId

            POISoilAnalysis.SORTNO = Sequence

            POISoilAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

#End Region

#Region " Water analyses Downward "

    ''' <summary>
    ''' POI water export. It writes preservation with the other ids before the attribute block. The
    ''' AnalysisNo argument is not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POIWaterAnalysis As POIWaterAnalysis,
                             ByVal AnalysisNo As Integer)

        Try

            POIWaterAnalysis.COMPOUNDNO = ParameterId
            POIWaterAnalysis.REPORTEDCOMPOUNDNO = ParameterId
            POIWaterAnalysis.ANALYSISMETHOD = MethodId
            POIWaterAnalysis.ANALYSISSITE = SiteId
            POIWaterAnalysis.FILTRATION = FiltrationId
            POIWaterAnalysis.FRACTIONATIONMETHOD = FractionId
            POIWaterAnalysis.PRESERVATION = PreservationId
            POIWaterAnalysis.LABORATORY = LaboratoryId
            POIWaterAnalysis.UNIT = UnitId
            POIWaterAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                POIWaterAnalysis.ATTRIBUTE = "<"
                POIWaterAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POIWaterAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POIWaterAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIWaterAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIWaterAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIWaterAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' Same limit-then-amount order as the other exports for "<".
                POIWaterAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POIWaterAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POIWaterAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIWaterAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIWaterAnalysis.ATTRIBUTE = "<"
                POIWaterAnalysis.AMOUNT = CType(nz(Value, POIWaterAnalysis.DETECTIONLIMIT), Double)
                POIWaterAnalysis.REPORTEDAMOUNT = CType(nz(Value, POIWaterAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                POIWaterAnalysis.ATTRIBUTE = ">"
                POIWaterAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POIWaterAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POIWaterAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIWaterAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIWaterAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIWaterAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                POIWaterAnalysis.ATTRIBUTE = Attribute
                POIWaterAnalysis.AMOUNT = Value
                POIWaterAnalysis.REPORTEDAMOUNT = Value
                POIWaterAnalysis.DETECTIONLIMIT = DetectionLimit
                POIWaterAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                POIWaterAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                POIWaterAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If


            POIWaterAnalysis.FRACTIONATIONMETHOD = FractionId

            POIWaterAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            POIWaterAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            POIWaterAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            POIWaterAnalysis.ANALYSISDATE = AnalysisDate

            POIWaterAnalysis.SORTNO = Sequence

            ' The record's row receives the values only at this call.
            POIWaterAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' POI air export, matching the GRW air export column for column. The AnalysisNo argument is
    ''' not read.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal POIAirAnalysis As POIAirAnalysis,
                            ByVal AnalysisNo As Integer)

        Try

            POIAirAnalysis.COMPOUNDNO = ParameterId
            POIAirAnalysis.REPORTEDCOMPOUNDNO = ParameterId
            POIAirAnalysis.ANALYSISMETHOD = MethodId
            POIAirAnalysis.ANALYSISSITE = SiteId
            POIAirAnalysis.FILTRATION = FiltrationId
            POIAirAnalysis.LABORATORY = LaboratoryId
            POIAirAnalysis.UNIT = UnitId
            POIAirAnalysis.REPORTEDUNIT = UnitId

            'Set Detection limit before amount because
            'DB enforces that amount >= detection limit...
            If Attribute = "A" Then
                POIAirAnalysis.ATTRIBUTE = "<"
                POIAirAnalysis.AMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POIAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, nz(DetectionLimit, 0, -999), -999), Double)
                POIAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            ElseIf Attribute = "<" Then
                ' The "<" branch stores the limit first and reads it back for the amount.
                POIAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POIAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, Value, -999), Double)
                POIAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIAirAnalysis.ATTRIBUTE = "<"
                POIAirAnalysis.AMOUNT = CType(nz(Value, POIAirAnalysis.DETECTIONLIMIT), Double)
                POIAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, POIAirAnalysis.DETECTIONLIMIT), Double)
            ElseIf Attribute = "B" Then
                POIAirAnalysis.ATTRIBUTE = ">"
                POIAirAnalysis.AMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POIAirAnalysis.REPORTEDAMOUNT = CType(nz(Value, DetectionLimit, -999), Double)
                POIAirAnalysis.DETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIAirAnalysis.REPORTEDDETECTIONLIMIT = CType(nz(DetectionLimit, 0, -999), Double)
                POIAirAnalysis.QUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
                POIAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = CType(nz(QuantificationLimit, 0, -999), Double)
            Else
                POIAirAnalysis.ATTRIBUTE = Attribute
                POIAirAnalysis.AMOUNT = Value
                POIAirAnalysis.REPORTEDAMOUNT = Value
                POIAirAnalysis.DETECTIONLIMIT = DetectionLimit
                POIAirAnalysis.REPORTEDDETECTIONLIMIT = DetectionLimit
                POIAirAnalysis.QUANTIFICATIONLIMIT = QuantificationLimit
                POIAirAnalysis.REPORTEDQUANTIFICATIONLIMIT = QuantificationLimit
            End If


            ' Same 60-character flattened remark.
            POIAirAnalysis.REMARK = Mid(FlatString(Remark), 1, 60)
            POIAirAnalysis.ABSOLUTEEXPMEASUNCERTAINTY = Uncertainty
            POIAirAnalysis.RELATIVEEXPMEASUNCERTAINTY = UncertaintyPct

            POIAirAnalysis.ANALYSISDATE = AnalysisDate

            POIAirAnalysis.SORTNO = Sequence

            POIAirAnalysis.UpdateRow()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Translates ParameterId into the ScCode of the matching project parameter. It returns 0 when
    ''' the id is -999, when no parameter matches, or when the match's ScCode is -999. ScMethod,
    ''' ScSite, ScUnit and ScFraction follow the same pattern for their own ids and lists.
    ''' </summary>
    Private Function ScParameter() As Integer

        Dim AnalysisParameter As AnalysisParameter

        Try

            ' Skips the lookup entirely for the unset marker.
            If ParameterId = -999 Then Return 0

            AnalysisParameter = Project.ProjectList.AnalysisParameters.Find(AnalysisParameter.FindByParameterId(ParameterId))

            If IsNothing(AnalysisParameter) OrElse
                AnalysisParameter.ScCode = -999 Then
                Return 0
            Else
                Return AnalysisParameter.ScCode
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Same pattern as ScParameter, for MethodId against the project's method list.
    ''' </summary>
    Private Function ScMethod() As Integer

        Dim AnalysisMethod As AnalysisMethod

        Try

            If MethodId = -999 Then Return 0

            AnalysisMethod = Project.ProjectList.AnalysisMethods.Find(AnalysisMethod.FindByMethodId(MethodId))

            If IsNothing(AnalysisMethod) OrElse
                AnalysisMethod.ScCode = -999 Then
                Return 0
            Else
                Return AnalysisMethod.ScCode
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Same pattern, for SiteId against the project's site list.
    ''' </summary>
    Private Function ScSite() As Integer

        Dim AnalysisSite As AnalysisSite

        Try

            If SiteId = -999 Then Return 0

            AnalysisSite = Project.ProjectList.AnalysisSites.Find(AnalysisSite.FindBySiteId(SiteId))

            If IsNothing(AnalysisSite) OrElse
                AnalysisSite.ScCode = -999 Then
                Return 0
            Else
                Return AnalysisSite.ScCode
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Same pattern, for UnitId against the project's unit list.
    ''' </summary>
    Private Function ScUnit() As Integer

        Dim AnalysisUnit As AnalysisUnit

        Try

            If UnitId = -999 Then Return 0

            AnalysisUnit = Project.ProjectList.AnalysisUnits.Find(AnalysisUnit.FindByUnitId(UnitId))

            If IsNothing(AnalysisUnit) OrElse
                AnalysisUnit.ScCode = -999 Then
                Return 0
            Else
                Return AnalysisUnit.ScCode
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Same pattern, for FractionId against the project's fraction list.
    ''' </summary>
    Private Function ScFraction() As Integer

        Dim AnalysisFraction As AnalysisFraction

        Try

            If FractionId = -999 Then Return 0

            AnalysisFraction = Project.ProjectList.AnalysisFractions.Find(AnalysisFraction.FindByFractionId(FractionId))

            If IsNothing(AnalysisFraction) OrElse
                AnalysisFraction.ScCode = -999 Then
                Return 0
            Else
                Return AnalysisFraction.ScCode
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' String variant of the same lookup. It searches by the attribute text itself and returns ""
    ''' for an empty Attribute, no match or ScCode -999, and otherwise the ScCode as text.
    ''' </summary>
    Private Function ScAttribute() As String

        Dim AnalysisAttribute As AnalysisAttribute

        Try

            If Attribute = "" Then Return ""

            AnalysisAttribute = Project.ProjectList.AnalysisAttributes.Find(AnalysisAttribute.FindByAttribute(Attribute))

            If IsNothing(AnalysisAttribute) OrElse
                AnalysisAttribute.ScCode = -999 Then
                Return ""
            Else
                Return AnalysisAttribute.ScCode.ToString
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Predicate factories for List.Find and FindAll over AnalysisValue lists; each captures its
    ''' arguments in a lambda. Example: values.Find(AnalysisValue.FindByAnalysisId(id)) yields the
    ''' first value with that key, or Nothing.
    ''' </summary>
    Shared Function FindByAnalysisId(ByVal AnalysisId As System.Guid) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) AnalysisId = AnalysisValue.AnalysisId

    End Function

    ''' <summary>
    ''' Matches on JupiterId2, the Guid filled on import, not on the Long JupiterId.
    ''' </summary>
    Shared Function FindByJupiterGuid(ByVal JupiterGuid As System.Guid) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) JupiterGuid = AnalysisValue.JupiterId2

    End Function

    ''' <summary>
    ''' All three of Sequence, ParameterId and MethodId must match. And evaluates every comparison,
    ''' which changes nothing here because none has side effects.
    ''' </summary>
    Shared Function FindByParameter(ByVal Sequence As Integer,
                                    ByVal ParameterId As Integer,
                                    ByVal MethodId As Integer) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) _
        Sequence = AnalysisValue.Sequence And
        ParameterId = AnalysisValue.ParameterId And
        MethodId = AnalysisValue.MethodId

    End Function

    ''' <summary>
    ''' The single-argument form matches on ParameterId alone. The overloads below narrow the match
    ''' step by step with UnitId, MethodId and FiltrationId.
    ''' </summary>
    Shared Function FindByParameterId(ByVal ParameterId As Integer) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) _
                    ParameterId = AnalysisValue.ParameterId

    End Function

    Shared Function FindByParameterId(ByVal ParameterId As Integer,
                                      ByVal UnitId As Integer) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) _
                    ParameterId = AnalysisValue.ParameterId And
                    UnitId = AnalysisValue.UnitId


    End Function

    Shared Function FindByParameterId(ByVal ParameterId As Integer,
                                      ByVal MethodId As Integer,
                                      ByVal UnitId As Integer) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) _
                    ParameterId = AnalysisValue.ParameterId And
                    MethodId = AnalysisValue.MethodId And
                    UnitId = AnalysisValue.UnitId

    End Function

    ''' <summary>
    ''' The widest key. It adds FiltrationId to the parameter, method and unit match.
    ''' </summary>
    Shared Function FindByParameterId(ByVal ParameterId As Integer,
                                      ByVal MethodId As Integer,
                                      ByVal FiltrationId As Integer,
                                      ByVal UnitId As Integer) As Predicate(Of AnalysisValue)

        Return Function(AnalysisValue As AnalysisValue) _
                    ParameterId = AnalysisValue.ParameterId And
                    MethodId = AnalysisValue.MethodId And
                    FiltrationId = AnalysisValue.FiltrationId And
                    UnitId = AnalysisValue.UnitId


    End Function


    ''' <summary>
    ''' This result as one analysis of the BBoring (StanLab) web service, with the sample's Jupiter id
    ''' as its sample reference. Attribute A goes out as "<" and B as ">", as in the other overloads;
    ''' limits and uncertainties are sent only when set (not -999).
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Analysis As JupiterUtilities2.BBoringProd20.AnalysisStructureType)
        Try
            ' The report reference comes from the sample, so the sample must carry its ReportNo
            ' before this export.
            Analysis.ReportReference = AnalysisSample.ReportNo
            Analysis.Sc1079AnalysisSiteCode = SiteId
            ' AnalysisDate is sent as held, even when it is the 1/1/1900 marker.
            Analysis.StartDateTime = AnalysisDate
            ' A new SampleStructure replaces any earlier one on Analysis; only its SampleReference
            ' is filled.
            Analysis.SampleStructure = New JupiterUtilities2.BBoringProd20.SampleStructureType
            Analysis.SampleStructure.SampleReference = AnalysisSample.JupiterId
            Dim Result As New JupiterUtilities2.BBoringProd20.AnalysisResultStructureType
            ' Ids are sent as they stand, without the private Sc lookups.
            Result.Sc1008ParameterCode = ParameterId
            Result.AccreditedIndicator = Accredited
            Result.Sc1077ResultAttributeCode = If(Attribute = "A", "<", If(Attribute = "B", ">", Attribute))
            ' ResultMeasure goes through nz with DetectionLimit (itself through nz with 0 and
            ' -999) and -999 as the other arguments, as the A branch of the record exports does.
            Result.ResultMeasure = nz(Value, nz(DetectionLimit, 0, -999), -999)
            If DetectionLimit > -999 Then Result.DetectionLimitMeasure = DetectionLimit
            ' The Specified flags follow the XmlSerializer convention: a member whose flag is
            ' False is left out of the serialized message, so an unset -999 quantification limit
            ' or uncertainty is never sent.
            Result.QuantificationLimitMeasureSpecified = QuantificationLimit > -999
            If Result.QuantificationLimitMeasureSpecified Then Result.QuantificationLimitMeasure = QuantificationLimit
            Result.AbsoluteExpandedMeasurementUncertaintyMeasureSpecified = Uncertainty > -999
            If Result.AbsoluteExpandedMeasurementUncertaintyMeasureSpecified Then Result.AbsoluteExpandedMeasurementUncertaintyMeasure = Uncertainty
            Result.RelativeExpandedMeasurementUncertaintyMeasureSpecified = UncertaintyPct > -999
            If Result.RelativeExpandedMeasurementUncertaintyMeasureSpecified Then Result.RelativeExpandedMeasurementUncertaintyMeasure = UncertaintyPct
            Result.Sc1009MeasurementUnitCode = UnitId
            Result.Sc1010MeasurementMethodCode = MethodId
            Result.Sc1030SampleFractionCode = FractionId
            ' Uses the same flattened 60-character remark as the record exports.
            Result.CommentText = Mid(FlatString(Remark), 1, 60)
            ' The array literal holds just this result and replaces any results already on
            ' Analysis.
            Analysis.AnalysisResultStructure = {Result}
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
