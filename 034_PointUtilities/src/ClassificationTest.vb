' Holds one classification test of a soil sample as public fields mirrored by properties, and
' keeps them in step with a row of the point data set's classification tests table. It derives
' moisture content, unit weights, void ratio, plasticity limits, carbonate and organic content,
' and minimum and maximum void ratios from recorded weights and readings. Constructors or LoadNew
' attach the object to a Sample, its Point and its Project, and Load then copies every column into
' the fields and builds child plasticity and EMM value objects from related rows. Calculate runs
' the computation steps in a fixed order, and each step ends by writing its results through
' UpdateRow, so the row is the state every step shares. Negative numbers, -999 above all, stand
' for absent values throughout, and string comparisons in this class ignore case under Option
' Compare Text.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports Utilities
Imports DBUtilities.dbMisc
Imports ProjectUtilities

Partial Public Class ClassificationTest
    Inherits PointObject

    'Note: Database fields should not be declared Private, because it is considerably more efficient
    'to directly access a field than through a Property; in some cases 30 to 50 fields are declared and
    'accessed in classes like this

    Public _SampleId As Guid
    ''' <summary>
    ''' Has no setter. Load fills it from the owning Sample's SampleNo rather than from a table
    ''' column, and UpdateRow never writes it back.
    ''' </summary>
    Public _SampleNo As String
    ''' <summary>
    ''' Together with _SampleId this forms the key pair that UpdateRowKeys writes. New tests get a
    ''' fresh Guid in New(Sample) and in LoadNew.
    ''' </summary>
    Public _TestId As Guid
    Public _Distance As Single
    Public _Depth As Single
    Public _LengthTest As Single
    Public _Diameter As Single
    Public _Volume As Single
    Public _SpecRef As String
    Public _Description As String
    Public _MC As Single
    Public _MCEstim As Single
    Public _UW As Single
    Public _UWCalc As Single
    Public _UWD As Single
    Public _BDen As Single
    Public _BDenCalc As Single
    Public _BDenD As Single
    Public _E As Single
    Public _ECalc As Single
    Public _N As Single
    Public _SR As Single
    Public _WMSAM As Single
    Public _WDSAM As Single
    Public _WTareNo As String
    Public _WTare As Single
    Public _WMSAMAIR As Single
    Public _WMSAMSUBM As Single
    Public _WTAREAIR As Single
    Public _WTARESUBM As Single
    Public _UWTemp As Single
    Public _Plastic As String
    Public _WL As Single
    Public _WP As Single
    Public _WS As Single
    Public _IP As Single
    Public _IFlow As Single
    Public _IL As Single
    Public _IT As Single
    Public _CR As Single
    Public _IA As Single
    Public _DS As Single
    Public _DSEstim As Single
    Public _DSType As String
    Public _Pycnometer As String
    Public _MP As Single
    Public _MS As Single
    Public _MPS As Single
    Public _MPWS As Single
    Public _DSTemp As Single
    Public _DSTARE As Single
    Public _CA As Single
    Public _CACode As String
    Public _CAMethod As String
    Public _CAType As String
    Public _MS1 As Single
    Public _MT1 As Single
    Public _MS2 As Single
    Public _MT2 As Single
    Public _NAOH As Single
    Public _HCL As Single
    Public _N1 As Single
    Public _N2 As Single
    Public _CL As Single
    Public _ORGC As Single
    Public _ORGCR As Single
    Public _ORGWSAMB As Single
    Public _ORGWSAMA As Single
    Public _ORGTARE As Single
    Public _Frost As String
    Public _FrostEstim As String
    Public _SE As Single
    Public _H1 As Single
    ''' <summary>
    ''' Declared Double, unlike _H1. CalculateSE therefore divides a Double by a Single, and the
    ''' quotient is narrowed back to Single when it is stored in SE.
    ''' </summary>
    Public _H2 As Double
    Public _EMin As Single
    Public _EMax As Single
    Public _NMin As Single
    Public _NMax As Single
    Public _DMin As Single
    Public _DMax As Single
    Public _Dr As Single
    Public _TP As String
    Public _PerK As Double
    Public _Q As Single
    Public _T As Single
    Public _DH As Single
    Public _PAREA As Single
    Public _PL As Single
    Public _SAREA As Single
    Public _HI As Single
    Public _HF As Single
    Public _Tempv As Single
    Public _S As Single
    Public _CATTR As Single
    Public _CHLC As Single
    Public _PH As Single
    Public _PHI As Single
    Public _Eoed As Single
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid

    ''' <summary>
    ''' Set from Sample.Point.Project by the constructors and LoadNew. CalculateBasicValues reads
    ''' its tare list and its gravity constant, so it must be set before Calculate runs.
    ''' </summary>
    Public Project As Project
    ''' <summary>
    ''' Gives access to PointDataSet. Its classification table receives new rows, and the presence
    ''' of its child tables decides whether Load builds child value objects.
    ''' </summary>
    Public Point As Point
    ''' <summary>
    ''' Owner sample. Load reads its SampleNo, Depth and Depth1 feed the depth members, and its
    ''' GrainSizes supply the clay fraction used for IA.
    ''' </summary>
    Public Sample As Sample
    ''' <summary>
    ''' Filled by Load from rows reached through the ClassificationTestPlasticityTestValues
    ''' relation. CalculatePlasticity recomputes and writes back every entry's moisture content.
    ''' </summary>
    Public PlasticityTestValues As New List(Of PlasticityTestValue)
    ''' <summary>
    ''' Filled by Load from rows reached through ClassificationTestEMMTestValues. CalculateEminEmax
    ''' fills each entry's volume, density and void ratio, then averages them by Type.
    ''' </summary>
    Public EMMTestValues As New List(Of EMMTestValue)

    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only because the number comes from the owning Sample during Load, not from input on
    ''' this test.
    ''' </summary>
    Public ReadOnly Property SampleNo As String
        Get
            Return _SampleNo
        End Get
    End Property

    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property

    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property

    ''' <summary>
    ''' Derived rather than stored: the sample's depth plus this test's offset. Example:
    ''' Sample.Depth 3.0 and Distance 0.25 give 3.25.
    ''' </summary>
    Public ReadOnly Property Depth As Single
        Get
            Return Sample.Depth + _Distance
        End Get
    End Property

    ''' <summary>
    ''' May be replaced by the tare's Height in CalculateBasicValues. Together with Diameter it
    ''' decides whether Volume comes from dimensions, and Depth2 adds it to the top depth.
    ''' </summary>
    Public Property LengthTest As Single
        Get
            Return _LengthTest
        End Get
        Set(value As Single)
            _LengthTest = value
        End Set
    End Property
    ''' <summary>
    ''' CalculateBasicValues overwrites it with the tare's Diameter when that value is positive. A
    ''' negative value sends the volume calculation to the submerged-weight branch.
    ''' </summary>
    Public Property Diameter As Single
        Get
            Return _Diameter
        End Get
        Set(value As Single)
            _Diameter = value
        End Set
    End Property

    ''' <summary>
    ''' Set by CalculateBasicValues from the dimensions, from the air and submerged weights, or from
    ''' the tare record. A negative value stops unit weights and void ratio from being computed.
    ''' </summary>
    Public Property Volume As Single
        Get
            Return _Volume
        End Get
        Set(value As Single)
            _Volume = value
        End Set
    End Property

    Public Property SpecRef As String
        Get
            Return _SpecRef
        End Get
        Set(value As String)
            _SpecRef = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' Set by CalculateBasicValues from the wet and dry weights. It is -999 when the weight loss is
    ''' under 0.01, and a positive value is needed before IL and CR are derived.
    ''' </summary>
    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(value As Single)
            _MC = value
        End Set
    End Property

    Public Property MCEstim As Single
        Get
            Return _MCEstim
        End Get
        Set(value As Single)
            _MCEstim = value
        End Set
    End Property

    Public Property UW As Single
        Get
            Return _UW
        End Get
        Set(value As Single)
            _UW = value
        End Set
    End Property

    Public Property UWCalc As Single
        Get
            Return _UWCalc
        End Get
        Set(value As Single)
            _UWCalc = value
        End Set
    End Property

    Public Property UWD As Single
        Get
            Return _UWD
        End Get
        Set(value As Single)
            _UWD = value
        End Set
    End Property

    Public Property BDen As Single
        Get
            Return _BDen
        End Get
        Set(value As Single)
            _BDen = value
        End Set
    End Property

    Public Property BDenCalc As Single
        Get
            Return _BDenCalc
        End Get
        Set(value As Single)
            _BDenCalc = value
        End Set
    End Property

    Public Property BDenD As Single
        Get
            Return _BDenD
        End Get
        Set(value As Single)
            _BDenD = value
        End Set
    End Property

    Public Property E As Single
        Get
            Return _E
        End Get
        Set(value As Single)
            _E = value
        End Set
    End Property

    Public Property ECalc As Single
        Get
            Return _ECalc
        End Get
        Set(value As Single)
            _ECalc = value
        End Set
    End Property

    Public Property N As Single
        Get
            Return _N
        End Get
        Set(value As Single)
            _N = value
        End Set
    End Property

    Public Property SR As Single
        Get
            Return _SR
        End Get
        Set(value As Single)
            _SR = value
        End Set
    End Property

    Public Property WMSAM As Single
        Get
            Return _WMSAM
        End Get
        Set(value As Single)
            _WMSAM = value
        End Set
    End Property

    Public Property WDSAM As Single
        Get
            Return _WDSAM
        End Get
        Set(value As Single)
            _WDSAM = value
        End Set
    End Property

    Public Property WTareNo As String
        Get
            Return _WTareNo
        End Get
        Set(value As String)
            _WTareNo = value
        End Set
    End Property

    Public Property WTare As Single
        Get
            Return _WTare
        End Get
        Set(value As Single)
            _WTare = value
        End Set
    End Property

    Public Property WMSAMAIR As Single
        Get
            Return _WMSAMAIR
        End Get
        Set(value As Single)
            _WMSAMAIR = value
        End Set
    End Property

    Public Property WMSAMSUBM As Single
        Get
            Return _WMSAMSUBM
        End Get
        Set(value As Single)
            _WMSAMSUBM = value
        End Set
    End Property

    Public Property WTAREAIR As Single
        Get
            Return _WTAREAIR
        End Get
        Set(value As Single)
            _WTAREAIR = value
        End Set
    End Property

    Public Property WTARESUBM As Single
        Get
            Return _WTARESUBM
        End Get
        Set(value As Single)
            _WTARESUBM = value
        End Set
    End Property

    Public Property UWTemp As Single
        Get
            Return _UWTemp
        End Get
        Set(value As Single)
            _UWTemp = value
        End Set
    End Property

    Public Property Plastic As String
        Get
            Return _Plastic
        End Get
        Set(value As String)
            _Plastic = value
        End Set
    End Property

    Public Property WL As Single
        Get
            Return _WL
        End Get
        Set(value As Single)
            _WL = value
        End Set
    End Property

    Public Property WP As Single
        Get
            Return _WP
        End Get
        Set(value As Single)
            _WP = value
        End Set
    End Property

    Public Property WS As Single
        Get
            Return _WS
        End Get
        Set(value As Single)
            _WS = value
        End Set
    End Property

    Public Property IP As Single
        Get
            Return _IP
        End Get
        Set(value As Single)
            _IP = value
        End Set
    End Property

    Public Property IFlow As Single
        Get
            Return _IFlow
        End Get
        Set(value As Single)
            _IFlow = value
        End Set
    End Property

    Public Property IL As Single
        Get
            Return _IL
        End Get
        Set(value As Single)
            _IL = value
        End Set
    End Property

    Public Property IT As Single
        Get
            Return _IT
        End Get
        Set(value As Single)
            _IT = value
        End Set
    End Property

    Public Property CR As Single
        Get
            Return _CR
        End Get
        Set(value As Single)
            _CR = value
        End Set
    End Property

    Public Property IA As Single
        Get
            Return _IA
        End Get
        Set(value As Single)
            _IA = value
        End Set
    End Property

    Public Property DS As Single
        Get
            Return _DS
        End Get
        Set(value As Single)
            _DS = value
        End Set
    End Property

    Public Property DSEstim As Single
        Get
            Return _DSEstim
        End Get
        Set(value As Single)
            _DSEstim = value
        End Set
    End Property

    Public Property DSType As String
        Get
            Return _DSType
        End Get
        Set(value As String)
            _DSType = value
        End Set
    End Property

    Public Property Pycnometer As String
        Get
            Return _Pycnometer
        End Get
        Set(value As String)
            _Pycnometer = value
        End Set
    End Property

    Public Property MP As Single
        Get
            Return _MP
        End Get
        Set(value As Single)
            _MP = value
        End Set
    End Property

    Public Property MS As Single
        Get
            Return _MS
        End Get
        Set(value As Single)
            _MS = value
        End Set
    End Property

    Public Property MPS As Single
        Get
            Return _MPS
        End Get
        Set(value As Single)
            _MPS = value
        End Set
    End Property

    Public Property MPWS As Single
        Get
            Return _MPWS
        End Get
        Set(value As Single)
            _MPWS = value
        End Set
    End Property

    Public Property DSTemp As Single
        Get
            Return _DSTemp
        End Get
        Set(value As Single)
            _DSTemp = value
        End Set
    End Property

    Public Property DSTARE As Single
        Get
            Return _DSTARE
        End Get
        Set(value As Single)
            _DSTARE = value
        End Set
    End Property

    Public Property CA As Single
        Get
            Return _CA
        End Get
        Set(value As Single)
            _CA = value
        End Set
    End Property

    Public Property CACode As String
        Get
            Return _CACode
        End Get
        Set(value As String)
            _CACode = value
        End Set
    End Property

    Public Property CAMethod As String
        Get
            Return _CAMethod
        End Get
        Set(value As String)
            _CAMethod = value
        End Set
    End Property

    Public Property CAType As String
        Get
            Return _CAType
        End Get
        Set(value As String)
            _CAType = value
        End Set
    End Property

    Public Property MS1 As Single
        Get
            Return _MS1
        End Get
        Set(value As Single)
            _MS1 = value
        End Set
    End Property

    Public Property MT1 As Single
        Get
            Return _MT1
        End Get
        Set(value As Single)
            _MT1 = value
        End Set
    End Property

    Public Property MS2 As Single
        Get
            Return _MS2
        End Get
        Set(value As Single)
            _MS2 = value
        End Set
    End Property

    Public Property MT2 As Single
        Get
            Return _MT2
        End Get
        Set(value As Single)
            _MT2 = value
        End Set
    End Property

    Public Property NAOH As Single
        Get
            Return _NAOH
        End Get
        Set(value As Single)
            _NAOH = value
        End Set
    End Property

    Public Property HCL As Single
        Get
            Return _HCL
        End Get
        Set(value As Single)
            _HCL = value
        End Set
    End Property

    Public Property N1 As Single
        Get
            Return _N1
        End Get
        Set(value As Single)
            _N1 = value
        End Set
    End Property

    Public Property N2 As Single
        Get
            Return _N2
        End Get
        Set(value As Single)
            _N2 = value
        End Set
    End Property

    Public Property CL As Single
        Get
            Return _CL
        End Get
        Set(value As Single)
            _CL = value
        End Set
    End Property

    Public Property ORGC As Single
        Get
            Return _ORGC
        End Get
        Set(value As Single)
            _ORGC = value
        End Set
    End Property

    Public Property ORGCR As Single
        Get
            Return _ORGCR
        End Get
        Set(value As Single)
            _ORGCR = value
        End Set
    End Property

    Public Property ORGWSAMB As Single
        Get
            Return _ORGWSAMB
        End Get
        Set(value As Single)
            _ORGWSAMB = value
        End Set
    End Property

    Public Property ORGWSAMA As Single
        Get
            Return _ORGWSAMA
        End Get
        Set(value As Single)
            _ORGWSAMA = value
        End Set
    End Property

    Public Property ORGTARE As Single
        Get
            Return _ORGTARE
        End Get
        Set(value As Single)
            _ORGTARE = value
        End Set
    End Property

    Public Property Frost As String
        Get
            Return _Frost
        End Get
        Set(value As String)
            _Frost = value
        End Set
    End Property

    Public Property FrostEstim As String
        Get
            Return _FrostEstim
        End Get
        Set(value As String)
            _FrostEstim = value
        End Set
    End Property

    Public Property SE As Single
        Get
            Return _SE
        End Get
        Set(value As Single)
            _SE = value
        End Set
    End Property

    Public Property H1 As Single
        Get
            Return _H1
        End Get
        Set(value As Single)
            _H1 = value
        End Set
    End Property

    Public Property H2 As Double
        Get
            Return _H2
        End Get
        Set(value As Double)
            _H2 = value
        End Set
    End Property

    Public Property EMin As Single
        Get
            Return _EMin
        End Get
        Set(value As Single)
            _EMin = value
        End Set
    End Property

    Public Property EMax As Single
        Get
            Return _EMax
        End Get
        Set(value As Single)
            _EMax = value
        End Set
    End Property

    Public Property NMin As Single
        Get
            Return _NMin
        End Get
        Set(value As Single)
            _NMin = value
        End Set
    End Property

    Public Property NMax As Single
        Get
            Return _NMax
        End Get
        Set(value As Single)
            _NMax = value
        End Set
    End Property

    Public Property DMin As Single
        Get
            Return _DMin
        End Get
        Set(value As Single)
            _DMin = value
        End Set
    End Property

    Public Property DMax As Single
        Get
            Return _DMax
        End Get
        Set(value As Single)
            _DMax = value
        End Set
    End Property

    Public Property Dr As Single
        Get
            Return _Dr
        End Get
        Set(value As Single)
            _Dr = value
        End Set
    End Property

    Public Property TP As String
        Get
            Return _TP
        End Get
        Set(value As String)
            _TP = value
        End Set
    End Property

    Public Property PerK As Double
        Get
            Return _PerK
        End Get
        Set(value As Double)
            _PerK = value
        End Set
    End Property

    Public Property Q As Single
        Get
            Return _Q
        End Get
        Set(value As Single)
            _Q = value
        End Set
    End Property

    Public Property T As Single
        Get
            Return _T
        End Get
        Set(value As Single)
            _T = value
        End Set
    End Property

    Public Property DH As Single
        Get
            Return _DH
        End Get
        Set(value As Single)
            _DH = value
        End Set
    End Property

    Public Property PAREA As Single
        Get
            Return _PAREA
        End Get
        Set(value As Single)
            _PAREA = value
        End Set
    End Property

    Public Property PL As Single
        Get
            Return _PL
        End Get
        Set(value As Single)
            _PL = value
        End Set
    End Property

    Public Property SAREA As Single
        Get
            Return _SAREA
        End Get
        Set(value As Single)
            _SAREA = value
        End Set
    End Property

    Public Property HI As Single
        Get
            Return _HI
        End Get
        Set(value As Single)
            _HI = value
        End Set
    End Property

    Public Property HF As Single
        Get
            Return _HF
        End Get
        Set(value As Single)
            _HF = value
        End Set
    End Property

    Public Property Tempv As Single
        Get
            Return _Tempv
        End Get
        Set(value As Single)
            _Tempv = value
        End Set
    End Property

    Public Property S As Single
        Get
            Return _S
        End Get
        Set(value As Single)
            _S = value
        End Set
    End Property

    Public Property CATTR As Single
        Get
            Return _CATTR
        End Get
        Set(value As Single)
            _CATTR = value
        End Set
    End Property

    Public Property CHLC As Single
        Get
            Return _CHLC
        End Get
        Set(value As Single)
            _CHLC = value
        End Set
    End Property

    Public Property PH As Single
        Get
            Return _PH
        End Get
        Set(value As Single)
            _PH = value
        End Set
    End Property

    Public Property PHI As Single
        Get
            Return _PHI
        End Get
        Set(value As Single)
            _PHI = value
        End Set
    End Property

    Public Property Eoed As Single
        Get
            Return _Eoed
        End Get
        Set(value As Single)
            _Eoed = value
        End Set
    End Property

    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(value As Guid)
            _TestLayerId = value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property


    ''' <summary>
    ''' Leaves Sample, Point, Project and the row unset. Load, UpdateRow and the Calculate steps
    ''' therefore need LoadNew, or those members assigned, before they are used.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing table row. Sample must be set first because Point and Project are reached
    ''' through it, and Load reads Sample.SampleNo and Point.PointDataSet. Any exception is shown in
    ''' a message box instead of being thrown, which can leave a partly built object.
    ''' </summary>
    Public Sub New(Sample As Sample, DataRow As DataRow)
        Try
            Me.Sample = Sample
            Point = Me.Sample.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            Point = Me.Sample.Point
            Project = Point.Project
            ' NewRow gives a row that is not yet in the table. Load copies whatever values that
            ' row starts with into the fields, through the same fallbacks it uses for stored rows.
            DataRow = Point.PointDataSet.ClassificationTestsDataTab.NewRow
            Load(DataRow)

            ' Keys are assigned after Load because Load would overwrite them with the row's
            ' values. UpdateRow then pushes every field, keys included, into the row.
            SampleId = Me.Sample.SampleId
            TestId = Guid.NewGuid
            'Basic Classification Tests
            UpdateRow()
            ' The row is attached only after it is fully populated, so the table receives the keys
            ' and all fields in one step.
            Point.PointDataSet.ClassificationTestsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does for an instance built with the parameterless constructor what New(Sample) does: it
    ''' creates, fills and adds a new row with a fresh TestId. Load adds to PlasticityTestValues and
    ''' EMMTestValues without clearing them.
    ''' </summary>
    Sub LoadNew(Sample As Sample)
        Try
            Me.Sample = Sample
            Point = Me.Sample.Point
            Project = Point.Project
            DataRow = Point.PointDataSet.ClassificationTestsDataTab.NewRow
            Load(DataRow)

            SampleId = Me.Sample.SampleId
            TestId = Guid.NewGuid
            'Basic Classification Tests
            UpdateRow()
            Point.PointDataSet.ClassificationTestsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies another test's row into this one through CopyDataRow, passing OverwriteIfNull
    ''' through, then reloads the fields from the row. This object's SampleId and TestId are
    ''' captured first because the copy replaces them. With KeepKey they are restored to the fields
    ''' and written by UpdateRowKeys alone, so the other copied columns stay as copied.
    ''' </summary>
    Sub Copy(ClassificationTest As ClassificationTest, Optional OverwriteIfNull As Boolean = False,
             Optional KeepKey As Boolean = False)
        Try
            Dim SampleId As Guid = Me.SampleId
            Dim TestId As Guid = Me.TestId

            CopyDataRow(ClassificationTest.DataRow, DataRow, OverwriteIfNull)
            ' This second Load appends child value objects to the lists the object already holds.
            Load(DataRow)

            If KeepKey Then
                Me.SampleId = SampleId
                Me.TestId = TestId
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the data source. It sets the field and the column directly, without running the
    ''' full UpdateRow.
    ''' </summary>
    Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' ADO.NET DataRow.Delete removes a row still in the Added state from the table at once, and
    ''' marks any other row Deleted until changes are accepted. The object keeps its field values
    ''' and its row reference.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column into its field through nz with a fallback: -999 for most numbers, 0 for
    ''' the tare weights WTare, WTAREAIR, WTARESUBM, DSTARE, MT1, MT2 and ORGTARE, an empty string
    ''' for text, and Guid.Empty for keys. The calculation steps test numbers with &lt; 0 or &gt; 0,
    ''' so -999 reads there as not measured, while a 0 tare subtracts nothing. Sample and Point must
    ''' already be set, because the end of this method reads both.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        'Load record from database
        Try
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            TestId = nz(DataRow("TestId"), Guid.Empty)
            Distance = nz(DataRow("Distance"), -999)

            LengthTest = nz(DataRow("LengthTest"), -999)
            Diameter = nz(DataRow("Diameter"), -999)
            Volume = nz(DataRow("Volume"), -999)
            SpecRef = nz(DataRow("SpecRef"), "")
            Description = nz(DataRow("Description"), "")
            MC = nz(DataRow("MC"), -999)
            MCEstim = nz(DataRow("MCEstim"), -999)
            UW = nz(DataRow("UW"), -999)
            UWCalc = nz(DataRow("UWCalc"), -999)
            UWD = nz(DataRow("UWD"), -999)
            BDen = nz(DataRow("BDen"), -999)
            BDenCalc = nz(DataRow("BDenCalc"), -999)
            BDenD = nz(DataRow("BDenD"), -999)
            E = nz(DataRow("E"), -999)
            ECalc = nz(DataRow("ECalc"), -999)
            N = nz(DataRow("N"), -999)
            SR = nz(DataRow("SR"), -999)
            WMSAM = nz(DataRow("WMSAM"), -999)
            WDSAM = nz(DataRow("WDSAM"), -999)
            WTareNo = nz(DataRow("WTareNo"), "")
            WTare = nz(DataRow("WTARE"), 0)

            WMSAMAIR = nz(DataRow("WMSAMAIR"), -999)
            WMSAMSUBM = nz(DataRow("WMSAMSUBM"), -999)
            WTAREAIR = nz(DataRow("WTAREAIR"), 0)
            WTARESUBM = nz(DataRow("WTARESUBM"), 0)
            UWTemp = nz(DataRow("UWTemp"), -999)
            Plastic = nz(DataRow("Plastic"), "")
            WL = nz(DataRow("WL"), -999)
            WP = nz(DataRow("WP"), -999)
            WS = nz(DataRow("WS"), -999)
            IP = nz(DataRow("IP"), -999)
            ' The column is named IF while the member is IFlow. UpdateRow maps the pair the same
            ' way.
            IFlow = nz(DataRow("IF"), -999)
            IL = nz(DataRow("IL"), -999)
            IT = nz(DataRow("IT"), -999)
            CR = nz(DataRow("CR"), -999)
            IA = nz(DataRow("IA"), -999)
            DS = nz(DataRow("DS"), -999)
            DSEstim = nz(DataRow("DSEstim"), -999)
            DSType = nz(DataRow("DSType"), "")
            Pycnometer = nz(DataRow("Pycnometer"), "")
            MP = nz(DataRow("MP"), -999)
            MS = nz(DataRow("MS"), -999)
            MPS = nz(DataRow("MPS"), -999)
            MPWS = nz(DataRow("MPWS"), -999)
            DSTemp = nz(DataRow("DSTemp"), -999)
            DSTARE = nz(DataRow("DSTARE"), 0)
            CA = nz(DataRow("CA"), -999)
            CACode = nz(DataRow("CACode"), "")
            CAMethod = nz(DataRow("CAMethod"), "")
            CAType = nz(DataRow("CAType"), "")
            MS1 = nz(DataRow("MS1"), -999)
            MT1 = nz(DataRow("MT1"), 0)
            MS2 = nz(DataRow("MS2"), -999)
            MT2 = nz(DataRow("MT2"), 0)
            NAOH = nz(DataRow("NAOH"), -999)
            HCL = nz(DataRow("HCL"), -999)
            N1 = nz(DataRow("N1"), -999)
            N2 = nz(DataRow("N2"), -999)
            CL = nz(DataRow("CL"), -999)
            ORGC = nz(DataRow("ORGC"), -999)
            ORGCR = nz(DataRow("ORGCR"), -999)
            ORGWSAMB = nz(DataRow("ORGWSAMB"), -999)
            ORGWSAMA = nz(DataRow("ORGWSAMA"), -999)
            ORGTARE = nz(DataRow("ORGTARE"), 0)
            Frost = nz(DataRow("Frost"), "")
            FrostEstim = nz(DataRow("FrostEstim"), "")
            SE = nz(DataRow("SE"), -999)
            H1 = nz(DataRow("H1"), -999)
            H2 = nz(DataRow("H2"), -999)

            EMin = nz(DataRow("EMin"), -999)
            EMax = nz(DataRow("EMax"), -999)
            NMin = nz(DataRow("NMin"), -999)
            NMax = nz(DataRow("NMax"), -999)
            DMin = nz(DataRow("DMin"), -999)
            DMax = nz(DataRow("DMax"), -999)
            Dr = nz(DataRow("Dr"), -999)
            TP = nz(DataRow("TP"), "")
            PerK = nz(DataRow("PerK"), -999)
            Q = nz(DataRow("Q"), -999)
            T = nz(DataRow("T"), -999)
            DH = nz(DataRow("DH"), -999)
            PAREA = nz(DataRow("PAREA"), -999)
            PL = nz(DataRow("PL"), -999)
            SAREA = nz(DataRow("SAREA"), -999)
            HI = nz(DataRow("HI"), -999)
            HF = nz(DataRow("HF"), -999)
            Tempv = nz(DataRow("Tempv"), -999)
            S = nz(DataRow("S"), -999)
            CATTR = nz(DataRow("CATTR"), -999)
            CHLC = nz(DataRow("CHLC"), -999)
            PH = nz(DataRow("PH"), -999)
            PHI = nz(DataRow("PHI"), -999)
            Eoed = nz(DataRow("Eoed"), -999)

            TestLayerId = nz(DataRow("TestLayerId"), Guid.Empty)
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)

            ' Taken from the owning Sample, not from the row, so it reflects the sample's number
            ' at the time of loading.
            _SampleNo = Sample.SampleNo

            ' Child objects are built only when the point data set has the matching child table.
            ' GetChildRows follows the named relation from this row, and each call appends to the
            ' list.
            If Not (IsNothing(Point.PointDataSet.EMMTestValuesDataTab)) Then
                For Each DataRow2 As DataRow In DataRow.GetChildRows("ClassificationTestEMMTestValues")
                    EMMTestValues.Add(New EMMTestValue(Me, DataRow2))
                Next
            End If

            If Not (IsNothing(Point.PointDataSet.PlasticityTestValuesDataTab)) Then
                For Each DataRow2 As DataRow In DataRow.GetChildRows("ClassificationTestPlasticityTestValues")
                    PlasticityTestValues.Add(New PlasticityTestValue(Me, DataRow2))
                Next
            End If

        Catch ex As Exception
            ' A failure stops at the column that raised it. Fields read before that column keep
            ' their new values, and the rest keep their old ones.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Combines this test with C field by field. For each field it passes this object's value, C's
    ''' value and the fallback Load uses to the three-argument nz. SampleId, TestId, SampleNo and
    ''' the child lists are not touched, and nothing is written to the row, so UpdateRow must follow
    ''' to bring the row in step.
    ''' </summary>
    Public Sub Merge(C As ClassificationTest)
        Try
            Distance = nz(Distance, C.Distance, -999)

            LengthTest = nz(LengthTest, C.LengthTest, -999)
            Diameter = nz(Diameter, C.Diameter, -999)
            Volume = nz(Volume, C.Volume, -999)
            SpecRef = nz(SpecRef, C.SpecRef, "")
            Description = nz(Description, C.Description, "")
            MC = nz(MC, C.MC, -999)
            MCEstim = nz(MCEstim, C.MCEstim, -999)
            UW = nz(UW, C.UW, -999)
            UWCalc = nz(UWCalc, C.UWCalc, -999)
            UWD = nz(UWD, C.UWD, -999)
            BDen = nz(BDen, C.BDen, -999)
            BDenCalc = nz(BDenCalc, C.BDenCalc, -999)
            BDenD = nz(BDenD, C.BDenD, -999)
            E = nz(E, C.E, -999)
            ECalc = nz(ECalc, C.ECalc, -999)
            N = nz(N, C.N, -999)
            SR = nz(SR, C.SR, -999)
            WMSAM = nz(WMSAM, C.WMSAM, -999)
            WDSAM = nz(WDSAM, C.WDSAM, -999)
            WTareNo = nz(WTareNo, C.WTareNo, "")
            WTare = nz(WTare, C.WTare, 0)
            WMSAMAIR = nz(WMSAMAIR, C.WMSAMAIR, -999)
            WMSAMSUBM = nz(WMSAMSUBM, C.WMSAMSUBM, -999)
            WTAREAIR = nz(WTAREAIR, C.WTAREAIR, 0)
            WTARESUBM = nz(WTARESUBM, C.WTARESUBM, 0)
            UWTemp = nz(UWTemp, C.UWTemp, -999)
            Plastic = nz(Plastic, C.Plastic, "")
            WL = nz(WL, C.WL, -999)
            WP = nz(WP, C.WP, -999)
            WS = nz(WS, C.WS, -999)
            IP = nz(IP, C.IP, -999)
            IFlow = nz(IFlow, C.IFlow, -999)
            IL = nz(IL, C.IL, -999)
            IT = nz(IT, C.IT, -999)
            CR = nz(CR, C.CR, -999)
            IA = nz(IA, C.IA, -999)
            DS = nz(DS, C.DS, -999)
            DSEstim = nz(DSEstim, C.DSEstim, -999)
            DSType = nz(DSType, C.DSType, "")
            Pycnometer = nz(Pycnometer, C.Pycnometer, "")
            MP = nz(MP, C.MP, -999)
            MS = nz(MS, C.MS, -999)
            MPS = nz(MPS, C.MPS, -999)
            MPWS = nz(MPWS, C.MPWS, -999)
            DSTemp = nz(DSTemp, C.DSTemp, -999)
            DSTARE = nz(DSTARE, C.DSTARE, 0)
            CA = nz(CA, C.CA, -999)
            CACode = nz(CACode, C.CACode, "")
            CAMethod = nz(CAMethod, C.CAMethod, "")
            CAType = nz(CAType, C.CAType, "")
            MS1 = nz(MS1, C.MS1, -999)
            MT1 = nz(MT1, C.MT1, 0)
            MS2 = nz(MS2, C.MS2, -999)
            MT2 = nz(MT2, C.MT2, 0)
            NAOH = nz(NAOH, C.NAOH, -999)
            HCL = nz(HCL, C.HCL, -999)
            N1 = nz(N1, C.N1, -999)
            N2 = nz(N2, C.N2, -999)
            CL = nz(CL, C.CL, -999)
            ORGC = nz(ORGC, C.ORGC, -999)
            ORGCR = nz(ORGCR, C.ORGCR, -999)
            ORGWSAMB = nz(ORGWSAMB, C.ORGWSAMB, -999)
            ORGWSAMA = nz(ORGWSAMA, C.ORGWSAMA, -999)
            ORGTARE = nz(ORGTARE, C.ORGTARE, 0)
            Frost = nz(Frost, C.Frost, "")
            FrostEstim = nz(FrostEstim, C.FrostEstim, "")
            SE = nz(SE, C.SE, -999)
            H1 = nz(H1, C.H1, -999)
            H2 = nz(H2, C.H2, -999)

            EMin = nz(EMin, C.EMin, -999)
            EMax = nz(EMax, C.EMax, -999)
            NMin = nz(NMin, C.NMin, -999)
            NMax = nz(NMax, C.NMax, -999)
            DMin = nz(DMin, C.DMin, -999)
            DMax = nz(DMax, C.DMax, -999)
            Dr = nz(Dr, C.Dr, -999)
            TP = nz(TP, C.TP, "")
            PerK = nz(PerK, C.PerK, -999)
            Q = nz(Q, C.Q, -999)
            T = nz(T, C.T, -999)
            DH = nz(DH, C.DH, -999)
            PAREA = nz(PAREA, C.PAREA, -999)
            PL = nz(PL, C.PL, -999)
            SAREA = nz(SAREA, C.SAREA, -999)
            HI = nz(HI, C.HI, -999)
            HF = nz(HF, C.HF, -999)
            Tempv = nz(Tempv, C.Tempv, -999)
            S = nz(S, C.S, -999)
            CATTR = nz(CATTR, C.CATTR, -999)
            CHLC = nz(CHLC, C.CHLC, -999)
            PH = nz(PH, C.PH, -999)
            PHI = nz(PHI, C.PHI, -999)
            Eoed = nz(Eoed, C.Eoed, -999)

            TestLayerId = nz(TestLayerId, C.TestLayerId, Guid.Empty)
            DataSourceId = nz(DataSourceId, C.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only SampleId and TestId to the row. Copy relies on this to restore its own keys
    ''' without overwriting the columns it has just copied.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("TestId") = nulv(TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every field back into its column through nulv with a fallback, following Load's
    ''' column list, so a Load followed by UpdateRow touches the same columns. Every Calculate step
    ''' ends here, so a result not written through this method stays only in memory. SampleNo is not
    ''' written.
    ''' </summary>
    Sub UpdateRow()
        Try
            'Update datarow
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("Distance") = nulv(Distance, -999)

            DataRow("LengthTest") = nulv(LengthTest, -999)
            DataRow("Diameter") = nulv(Diameter, -999)
            DataRow("Volume") = nulv(Volume, -999)
            DataRow("SpecRef") = nulv(SpecRef, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("MC") = nulv(MC, -999)
            DataRow("MCEstim") = nulv(MCEstim, -999)
            DataRow("UW") = nulv(UW, -999)
            DataRow("UWCalc") = nulv(UWCalc, -999)
            DataRow("UWD") = nulv(UWD, -999)
            DataRow("BDen") = nulv(BDen, -999)
            DataRow("BDenCalc") = nulv(BDenCalc, -999)
            DataRow("BDenD") = nulv(BDenD, -999)
            DataRow("E") = nulv(E, -999)
            DataRow("ECalc") = nulv(ECalc, -999)
            DataRow("N") = nulv(N, -999)
            DataRow("SR") = nulv(SR, -999)
            DataRow("WMSAM") = nulv(WMSAM, -999)
            DataRow("WDSAM") = nulv(WDSAM, -999)
            DataRow("WTareNo") = nulv(WTareNo, "")
            DataRow("WTare") = nulv(WTare, -999)
            DataRow("WMSAMAIR") = nulv(WMSAMAIR, -999)
            DataRow("WMSAMSUBM") = nulv(WMSAMSUBM, -999)
            DataRow("WTAREAIR") = nulv(WTAREAIR, -999)
            DataRow("WTARESUBM") = nulv(WTARESUBM, -999)
            DataRow("UWTemp") = nulv(UWTemp, -999)
            ' Plastic is the one field assigned without nulv, so its string goes into the column
            ' as it is.
            DataRow("Plastic") = Plastic
            DataRow("WL") = nulv(WL, -999)
            DataRow("WP") = nulv(WP, -999)
            DataRow("WS") = nulv(WS, -999)
            DataRow("IP") = nulv(IP, -999)
            DataRow("IF") = nulv(IFlow, -999)
            DataRow("IL") = nulv(IL, -999)
            DataRow("IT") = nulv(IT, -999)
            DataRow("CR") = nulv(CR, -999)
            DataRow("IA") = nulv(IA, -999)
            DataRow("DS") = nulv(DS, -999)
            DataRow("DSEstim") = nulv(DSEstim, -999)
            DataRow("DSType") = nulv(DSType, "")
            DataRow("Pycnometer") = nulv(Pycnometer, "")
            DataRow("MP") = nulv(MP, -999)
            DataRow("MS") = nulv(MS, -999)
            DataRow("MPS") = nulv(MPS, -999)
            DataRow("MPWS") = nulv(MPWS, -999)
            DataRow("DSTemp") = nulv(DSTemp, -999)
            DataRow("DSTARE") = nulv(DSTARE, -999)
            DataRow("CA") = nulv(CA, -999)
            DataRow("CACode") = nulv(nulv(CACode, ""), -999)
            DataRow("CAMethod") = nulv(CAMethod, "")
            DataRow("CAType") = nulv(CAType, "")
            DataRow("MS1") = nulv(MS1, -999)
            DataRow("MT1") = nulv(MT1, -999)
            DataRow("MS2") = nulv(MS2, -999)
            DataRow("MT2") = nulv(MT2, -999)
            DataRow("NAOH") = nulv(NAOH, -999)
            DataRow("HCL") = nulv(HCL, -999)
            DataRow("N1") = nulv(N1, -999)
            DataRow("N2") = nulv(N2, -999)
            DataRow("CL") = nulv(CL, -999)
            DataRow("ORGC") = nulv(ORGC, -999)
            DataRow("ORGCR") = nulv(ORGCR, -999)
            DataRow("ORGWSAMB") = nulv(ORGWSAMB, -999)
            DataRow("ORGWSAMA") = nulv(ORGWSAMA, -999)
            DataRow("ORGTARE") = nulv(ORGTARE, -999)
            DataRow("Frost") = nulv(nulv(Frost, ""), -999)
            DataRow("FrostEstim") = nulv(FrostEstim, "")
            DataRow("SE") = nulv(SE, -999)
            DataRow("H1") = nulv(H1, -999)
            DataRow("H2") = nulv(H2, -999)
            DataRow("EMin") = nulv(EMin, -999)
            DataRow("EMax") = nulv(EMax, -999)
            DataRow("NMin") = nulv(NMin, -999)
            DataRow("NMax") = nulv(NMax, -999)
            DataRow("DMin") = nulv(DMin, -999)
            DataRow("DMax") = nulv(DMax, -999)
            DataRow("Dr") = nulv(Dr, -999)
            DataRow("TP") = nulv(TP, "")
            DataRow("PerK") = nulv(PerK, -999)
            DataRow("Q") = nulv(Q, -999)
            DataRow("T") = nulv(T, -999)
            DataRow("DH") = nulv(DH, -999)
            DataRow("PAREA") = nulv(PAREA, -999)
            DataRow("PL") = nulv(PL, -999)
            DataRow("SAREA") = nulv(SAREA, -999)
            DataRow("HI") = nulv(HI, -999)
            DataRow("HF") = nulv(HF, -999)
            DataRow("Tempv") = nulv(Tempv, -999)
            DataRow("S") = nulv(S, -999)
            DataRow("CATTR") = nulv(CATTR, -999)
            DataRow("CHLC") = nulv(CHLC, -999)
            DataRow("PH") = nulv(PH, -999)
            DataRow("PHI") = nulv(PHI, -999)
            DataRow("Eoed") = nulv(Eoed, -999)

            DataRow("TestLayerId") = nulv(TestLayerId, Guid.Empty)
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the steps in dependency order. CalculateBasicValues sets MC, E and a default DSEstim
    ''' that later steps use, and CalculatePlasticity uses MC for IL and CR.
    ''' CalculateCarbonateContent precedes CalculateOrganicContent because ORGCR subtracts a share
    ''' of CA, and CalculateEminEmax needs E for Dr. The steps catch their own exceptions, so a
    ''' failure in one shows a message and the following steps still run.
    ''' </summary>
    Sub Calculate()
        Try
            CalculateBasicValues()
            CalculatePlasticity()
            CalculateDensityOfSolids()
            CalculateCarbonateContent()
            CalculateOrganicContent()
            CalculatePermeability()
            CalculateEminEmax()
            CalculateSE()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills Volume, MC, unit weights, densities, E, N, SR and the plasticity ratios from the
    ''' recorded weights, dimensions and tare. All of them are written back in one UpdateRow at the
    ''' end.
    ''' </summary>
    Sub CalculateBasicValues()
        'Calculate basic classification test results and populate input datarow
        Try
            Dim Gravity As Single
            Dim WTareAirMSAMAir As Single
            Dim Rho As Single
            Dim DSCal As Single
            Dim Tare As Tare

            'Check for default DS
            If DS > 0 Then
                DSCal = DS
            ElseIf DSEstim > 0 Then
                DSCal = DSEstim
            Else
                ' With neither a measured DS nor an estimate, 2.65 is used and also stored in
                ' DSEstim. The final UpdateRow then saves it, and CalculateEminEmax later finds
                ' the estimate already set.
                DSCal = 2.65F
                DSEstim = 2.65F
            End If

            'Check for Tare data
            If Not (WTareNo = "") Then
                ' Looks up the tare by WTareNo using Tare's own predicate factory, and a blank
                ' WTareNo skips the lookup. Each tare value replaces the test's value only when it
                ' is positive, so a tare record with missing data leaves the recorded value in
                ' place.
                Tare = Project.TareWeights.Find(Tare.FindByTareId(WTareNo))
                If Not (IsNothing(Tare)) Then
                    'Copy any available data from Tare to sample
                    If Tare.WTare > 0 Then
                        WTare = Tare.WTare
                    End If
                    If Tare.Diameter > 0 Then
                        Diameter = Tare.Diameter
                    End If
                    If Tare.Height > 0 Then
                        LengthTest = Tare.Height
                    End If
                    If Tare.Volume > 0 Then
                        Volume = Tare.Volume
                    End If
                End If
            End If

            'If either Lengthtest or diameter is null, get Volume directly
            If Diameter < 0 Or LengthTest < 0 Then
                ' Without both dimensions, the volume comes from the weights in air and submerged.
                ' If either of those weights is negative, Volume stays as loaded or as taken from
                ' the tare.
                If WMSAMAIR < 0 Or WMSAMSUBM < 0 Then
                Else
                    If UWTemp < 0 Then
                        ' A missing temperature defaults to 20, which the Rho line below then
                        ' uses.
                        UWTemp = 20.0
                    End If
                    If WTAREAIR < 0 Or WTARESUBM < 0 Then
                        ' Without both tare weights, the tare contributes nothing to the weight
                        ' difference.
                        WTareAirMSAMAir = 0
                    Else
                        WTareAirMSAMAir = WTAREAIR - WTARESUBM
                    End If
                    ' Rho falls linearly as UWTemp rises. Example: UWTemp 20 gives Rho = 1.496 -
                    ' 0.0342 = 1.4618. With WMSAMAIR 300, WMSAMSUBM 150 and no tare term, Volume =
                    ' 150 / 1.4618 = 102.61 after rounding.
                    Rho = 1.496 - UWTemp * 0.00171
                    Volume = (WMSAMAIR - WMSAMSUBM - WTareAirMSAMAir) / Rho
                    ' Math.Round with a digit count rounds exact halfway values to the even
                    ' neighbour, so 1.125 becomes 1.12.
                    Volume = Round(Volume, 2)
                End If
            Else
                ' Cylinder volume: pi times diameter squared over four, times length. Example:
                ' Diameter 5 and LengthTest 10 give 196.35.
                Volume = 3.14159265 * Diameter * Diameter * 0.25 * LengthTest
                Volume = Round(Volume, 2)
            End If
            If WTare < 0 Then
                ' A missing tare becomes 0, so the subtractions below use the gross weight.
                WTare = 0.0
            End If
            'Get MC
            If WMSAM < 0 Or WDSAM < 0 Then
            ElseIf (WMSAM - WDSAM) < 0.01 Then
                ' A loss of less than 0.01 between wet and dry weight, zero included, is recorded
                ' as -999 rather than as a near-zero moisture content. Missing weights leave MC as
                ' loaded.
                MC = -999
            Else
                ' Water lost over the mass of dry solids. Example: WMSAM 150, WDSAM 130 and WTare
                ' 30 give 20 / 100 * 100 = 20.00.
                MC = (WMSAM - WDSAM) / (WDSAM - WTare) * 100.0
                MC = Round(MC, 2)
            End If
            If Volume < 0 Or WMSAM < 0 Then
            Else
                ' 9.82 is passed as the fallback for the project's Gravity constant.
                Gravity = Project.GetConstant("Gravity", 9.82)
                ' Continuing the MC 20 example with Volume 50: UW = 120 / 50 * 9.82 = 23.57, UWD =
                ' 120 / 1.2 / 50 * 9.82 = 19.64, BDen is 2.4 and BDenD is 2.0. When MC holds -999,
                ' 1 + MC / 100 is -8.99, which makes UWD and BDenD negative for the clamps below.
                UW = Round((WMSAM - WTare) / Volume * Gravity, 2)
                UWD = Round((WMSAM - WTare) / (1 + MC / 100.0) / Volume * Gravity, 2)
                BDen = Round((WMSAM - WTare) / Volume, 2)
                BDenD = Round((WMSAM - WTare) / (1 + MC / 100.0) / Volume, 2)
            End If
            ' Any non-positive unit weight or density, including one computed with MC at -999, is
            ' stored as -999 so that later code reads it as absent.
            If UW <= 0 Then UW = -999
            If UWD <= 0 Then UWD = -999
            If BDen <= 0 Then BDen = -999
            If BDenD <= 0 Then BDenD = -999
            If Volume < 0 Or WDSAM < 0 Then
            Else
                ' Void ratio from solid density, volume and dry solids mass, and N and SR are
                ' computed from the unrounded E. Example: DSCal 2.65, Volume 50 and dry solids 100
                ' give E = 1.325 - 1 = 0.325 and N = 0.325 / 1.325 = 0.245. With MC 20, SR = 20 *
                ' 2.65 / 0.325 = 163.08.
                E = DSCal * Volume / (WDSAM - WTare) - 1
                N = E / (1 + E)
                SR = MC * DSCal / E
                E = Round(E, 3)
                N = Round(N, 3)
                SR = Round(SR, 2)
            End If
            'Get derived values
            If WL > 0 And WP > 0 Then IP = WL - WP
            ' IP is refreshed only when both limits are positive; otherwise the loaded IP feeds
            ' the ratios. Example: WL 45 and WP 25 give IP 20, and IFlow 10 gives IT 2.0. MC 30
            ' then gives IL = 5 / 20 = 0.25 and CR = 15 / 20 = 0.75.
            If IP > 0 And IFlow > 0 Then IT = Round(IP / IFlow, 3)
            If MC > 0 And WP > 0 And WL > 0 Then IL = Round((MC - WP) / IP, 3)
            If MC > 0 And WP > 0 And WL > 0 Then CR = Round((WL - MC) / IP, 3)
            If IP > 0 Then
                ' Every grain size with a positive clay fraction overwrites IA, so the last such
                ' entry in Sample.GrainSizes decides the result. Example: IP 20 and Clayf 40 give
                ' 0.5.
                For Each GrainSize As GrainSize In Sample.GrainSizes
                    If GrainSize.Clayf > 0 Then
                        IA = Round(IP / GrainSize.Clayf, 3)
                    End If
                Next
            End If
            ' All results reach the row together here. An exception earlier in the method skips
            ' this write.
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Derives the plastic limit as the mean moisture content of the P-type entries. The liquid
    ''' limit comes from a least-squares line through moisture content against the natural log of
    ''' the blow count, and the ratios that depend on both limits are refreshed afterwards.
    ''' </summary>
    Sub CalculatePlasticity()
        'Calculate plasticity limits
        Try
            Dim Sum, XSum, Slope, A As Double
            Dim MCMean, BlowsMean As Double
            Dim I As Integer
            'Calculate Plastic Limit
            Sum = 0
            I = 0
            For Each PlasticityTestValue As PlasticityTestValue In PlasticityTestValues
                ' Moisture content is recomputed for every entry that has both weights, whatever
                ' its Type. The blow-count entries used for the liquid limit are therefore
                ' refreshed in the same pass, and each recomputed entry writes its own row.
                If PlasticityTestValue.WMSAM > 0 And PlasticityTestValue.WDSAM > 0 Then
                    If PlasticityTestValue.WTARE < 0 Then
                        PlasticityTestValue.WTARE = 0
                    End If
                    PlasticityTestValue.MC = Round((PlasticityTestValue.WMSAM - PlasticityTestValue.WDSAM) / (PlasticityTestValue.WDSAM - PlasticityTestValue.WTARE) * 100.0, 2)
                    PlasticityTestValue.UpdateRow()
                End If

                ' Type matches p or P under Option Compare Text. A P entry whose weights are
                ' missing still contributes its loaded MC.
                If PlasticityTestValue.Type = "P" Then
                    Sum = Sum + PlasticityTestValue.MC
                    I = I + 1
                End If
            Next
            ' WP is set only when the sum is positive. Example: P entries with MC 24.8 and 25.4
            ' give WP 25.10.
            If Sum > 0 And I > 0 Then
                WP = Round(Sum / I, 2)
                UpdateRow()
            End If

            'Calculate Liquid Limit by fitting a regression line to the flow curve plot
            I = 0
            Sum = 0
            XSum = 0
            A = 0
            For Each PlasticityTestValue As PlasticityTestValue In PlasticityTestValues
                ' Only entries with positive blows and positive MC take part. This first pass
                ' gathers the mean of MC and the mean of the log of blows.
                If PlasticityTestValue.BLOWS > 0 Then
                    If PlasticityTestValue.MC > 0 Then
                        Sum = Sum + PlasticityTestValue.MC
                        XSum = XSum + Math.Log(PlasticityTestValue.BLOWS)
                        I = I + 1
                    End If
                End If
            Next
            If I > 0 Then
                MCMean = Sum / I
                BlowsMean = XSum / I
                Sum = 0
                XSum = 0
                A = 0
                For Each PlasticityTestValue As PlasticityTestValue In PlasticityTestValues
                    If PlasticityTestValue.BLOWS > 0 And PlasticityTestValue.MC > 0 Then
                        ' A accumulates the cross products and Sum the squared MC deviations, so
                        ' Slope = A / Sum is the change in log blows per unit of MC.
                        A = A + (PlasticityTestValue.MC - MCMean) * (Math.Log(PlasticityTestValue.BLOWS) - BlowsMean)
                        Sum = Sum + (PlasticityTestValue.MC - MCMean) * (PlasticityTestValue.MC - MCMean)
                    End If
                Next
            End If
            If I = 0 Then
            ElseIf I < 2 Then
                ' A single usable point cannot define a line. With no usable entries at all, the
                ' step passes silently.
                MsgBox("Too few test values for calculation of liquid limit", MsgBoxStyle.Critical)
            ElseIf Sum <= 0 Then
                ' A zero Sum means every point has the same MC, which would leave the slope
                ' undefined.
                MsgBox("Error in test values for calculation of liquid limit", MsgBoxStyle.Critical)
            Else
                Slope = A / Sum
                ' Solves the fitted line for 25 blows. Example: MC 40 at 30 blows and MC 50 at 20
                ' blows give means 45 and 3.1985, and Slope -0.04055. Then WL = (3.2189 - 3.1985)
                ' / -0.04055 + 45 = 44.50, and IFlow = 4.05.
                WL = Round((Math.Log(25) - BlowsMean) / Slope + MCMean, 2)
                IFlow = Round(Math.Abs(Slope * 100), 2)
                UpdateRow()
            End If

            'Get derived values
            If WL > 0 And WP > 0 And IFlow > 0 Then
                ' Unlike CalculateBasicValues, IP and IT here also need a positive IFlow. IL and
                ' CR divide by whatever IP holds at that point.
                IP = WL - WP
                IT = Round(IP / IFlow, 3)
            End If
            If MC > 0 And WP > 0 And WL > 0 Then IL = Round((MC - WP) / IP, 3)
            If MC > 0 And WP > 0 And WL > 0 Then CR = Round((WL - MC) / IP, 3)
            If IP > 0 Then
                For Each GrainSize As GrainSize In Sample.GrainSizes
                    If GrainSize.Clayf > 0 Then
                        IA = Round(IP / GrainSize.Clayf, 3)
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub CalculateDensityOfSolids()
    End Sub

    ''' <summary>
    ''' Chooses a formula by CAType, and each formula needs its own inputs to be positive. With
    ''' CAType "-" or any case left unmatched, CA is left as it is and nothing is written.
    ''' </summary>
    Sub CalculateCarbonateContent()
        Try
            'calculate Carbonate content
            Try
                ' A negative N1 or N2, including the -999 from Load, is replaced by 0.5 before any
                ' branch uses it. The replacement is saved whenever UpdateRow runs.
                If N1 < 0 Then N1 = 0.5
                If N2 < 0 Then N2 = 0.5
                ' CAType is compared without regard to case, and G and C share one formula.
                ' Example: MS1 12, MT1 2, MS2 3 and MT2 1 give CA = 2 / 10 * 100 = 20. With the
                ' same numbers, the manometric branch gives (10 - 2) / 10 * 100 = 80.
                If ((CAType = "G" Or CAType = "C") And MS1 > 0 And MS2 > 0) Then
                    'gas-volumetric procedure
                    CA = ((MS2 - MT2) / (MS1 - MT1)) * 100.0
                    UpdateRow()
                ElseIf (CAType = "M" And MS1 > 0 And MS2 > 0) Then
                    'manometric
                    CA = ((MS1 - MT1) - (MS2 - MT2)) / (MS1 - MT1) * 100.0
                    UpdateRow()
                ElseIf (CAType = "F" And MS1 > 0 And NAOH > 0 And HCL > 0) Then
                    'filtration
                    If CAMethod = "A" Then
                        ' Method A scales the NAOH term by HCL / 25. Example: MS1 - MT1 = 10, HCL
                        ' 20, NAOH 10, and N1 and N2 at 0.5 give 0.5 * (10 - 4) = 3.0 here, and
                        ' 0.5 * (10 - 5) = 2.5 with method B.
                        CA = (5 / (MS1 - MT1)) * (HCL * N1 - NAOH * HCL / 25 * N2)
                    ElseIf CAMethod = "B" Then
                        CA = (5 / (MS1 - MT1)) * (HCL * N1 - NAOH * N2)
                    End If
                    ' Runs even when CAMethod is neither A nor B, in which case CA keeps its
                    ' previous value.
                    UpdateRow()
                ElseIf (CAType = "-") Then
                    'don't do anything
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Computes the weight lost between the before and after weights as a percentage of the net
    ''' before weight. It then forms ORGCR by subtracting a share of the carbonate content.
    ''' </summary>
    Sub CalculateOrganicContent()
        Try
            'calculate organic content
            If ORGWSAMB > 0 And ORGWSAMA > 0 Then
                ' An after weight greater than the before weight stops the step with a message,
                ' which also skips ORGCR.
                If ORGWSAMB < ORGWSAMA Then
                    MsgBox("Error in data for calculation of organic content")
                    Return
                End If
            End If
            If ORGTARE < 0 Then ORGTARE = 0
            If ORGWSAMA - ORGTARE > 0 Then
                ' Example: ORGWSAMB 50, ORGWSAMA 48 and ORGTARE 10 give 2 / 40 * 100 = 5.00.
                ORGC = Round((ORGWSAMB - ORGWSAMA) / (ORGWSAMB - ORGTARE) * 100, 2)
                UpdateRow()
            End If
            If (CA > 0 And ORGC > 0) Then
                ' Subtracts 0.44 times CA, so CA 3 with ORGC 5 gives 3.68. This relies on
                ' CalculateCarbonateContent having run first, as it does in Calculate.
                ORGCR = Round(ORGC - (0.44 * CA), 2)
                UpdateRow()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub CalculateSE()
        Try
            'Calculate secondary estimate of MC
            Try
                If H1 > 0 And H2 > 0 Then
                    ' Example: H1 50 and H2 20 give 40. The Double quotient is narrowed to Single
                    ' when stored.
                    SE = (H2 / H1) * 100.0
                    UpdateRow()
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Fills each EMM entry's volume, density and void ratio, then averages them by Type into EMin,
    ''' EMax, DMin and DMax. It derives NMin and NMax from the averages, and computes Dr from E of
    ''' the main test.
    ''' </summary>
    Sub CalculateEminEmax()
        Dim SD As Single
        Dim EMinSum As Single = 0.0
        Dim EMinNum As Integer = 0
        Dim EMaxSum As Single = 0.0
        Dim EMaxNum As Integer = 0
        Dim DMinSum As Single = 0.0
        Dim DMinNum As Integer = 0
        Dim DMaxSum As Single = 0.0
        Dim DMaxNum As Integer = 0
        Try
            'Get Solid Density
            If DS > 0 Then
                ' Chooses the solid density the same way CalculateBasicValues does, including
                ' storing 2.65 in DSEstim when nothing else is set.
                SD = DS
            ElseIf DSEstim > 0 Then
                SD = DSEstim
            Else
                SD = 2.65
                DSEstim = 2.65
            End If

            'Do calculations on individual E/Min and E/Max readings
            For Each EMMTestValue As EMMTestValue In EMMTestValues
                'Calculate Volume and E
                If EMMTestValue.Diameter > 0 And EMMTestValue.Length > 0 Then
                    ' 0.7854 times diameter squared times length gives the same cylinder volume
                    ' that CalculateBasicValues forms with pi and 0.25, rounded here to three
                    ' places. Example: Diameter 5 and Length 10 give 196.35.
                    EMMTestValue.Volume =
                        Round(0.7854 * EMMTestValue.Diameter * EMMTestValue.Diameter * EMMTestValue.Length, 3)
                End If
                If EMMTestValue.WSample > 0 And EMMTestValue.Volume > 0 Then
                    ' Example: WSample 350, WTare 50 and Volume 196.35 give D = 300 / 196.35 =
                    ' 1.528 and E = 2.65 * 196.35 / 300 - 1 = 0.734. Entries without a weight or
                    ' volume keep their loaded D and E, and every entry writes its row either way.
                    EMMTestValue.D = Round((EMMTestValue.WSample - EMMTestValue.WTare) / EMMTestValue.Volume, 3)
                    EMMTestValue.E =
                        Round(SD * EMMTestValue.Volume / (EMMTestValue.WSample - EMMTestValue.WTare) - 1, 3)
                End If
                EMMTestValue.UpdateRow()
            Next

            'Then calculate averages
            For Each EMMTestValue As EMMTestValue In EMMTestValues
                ' Types D and F feed the minimum void ratio and the maximum density; type L feeds
                ' the maximum void ratio and the minimum density. Matching ignores case, and
                ' entries of other types are skipped.
                If EMMTestValue.Type = "D" Or EMMTestValue.Type = "F" Then
                    EMinSum = EMinSum + EMMTestValue.E
                    EMinNum = EMinNum + 1
                    DMaxSum = DMaxSum + EMMTestValue.D
                    DMaxNum = DMaxNum + 1
                End If
                If EMMTestValue.Type = "L" Then
                    EMaxSum = EMaxSum + EMMTestValue.E
                    EMaxNum = EMaxNum + 1
                    DMinSum = DMinSum + EMMTestValue.D
                    DMinNum = DMinNum + 1
                End If
            Next
            ' Averages are assigned only when the sum is positive; otherwise EMin, EMax, DMin and
            ' DMax keep their loaded values. EMin and EMax are stored unrounded, while NMin and
            ' NMax are rounded to two places. Example: E values 0.52 and 0.48 give EMin 0.5 and
            ' NMin 0.33.
            If EMinSum > 0 Then
                EMin = EMinSum / EMinNum
                NMin = Round(EMin / (1 + EMin), 2)
            End If
            If EMaxSum > 0 Then
                EMax = EMaxSum / EMaxNum
                NMax = Round(EMax / (1 + EMax), 2)
            End If
            If DMinSum > 0 Then DMin = DMinSum / DMinNum
            If DMaxSum > 0 Then DMax = DMaxSum / DMaxNum

            If EMin > 0 And EMax > 0 And E > 0 Then
                ' Uses E from CalculateBasicValues. Example: EMax 0.9, EMin 0.5 and E 0.7 give 0.2
                ' / 0.4 = 0.5.
                Dr = Round((EMax - E) / (EMax - EMin), 3)
            End If
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub CalculatePermeability()
    End Sub

    Public Function Depth1() As Single
        ' Top of the test: the sample's Depth1 plus Distance. Example: Depth1 3.0 and Distance 0.2
        ' give 3.2.
        Return Sample.Depth1 + Distance
    End Function

    Public Function Depth2() As Single
        ' Bottom of the test, adding LengthTest to Depth1 plus Distance. With LengthTest 0.1, the
        ' example above gives 3.3, and a LengthTest of -999 passes straight through.
        Return Sample.Depth1 + Distance + LengthTest
    End Function

    Public Shared Function FindByTestId(TestId As Guid) As Predicate(Of ClassificationTest)
        ' Returns a predicate for List.Find or FindAll that matches on exact TestId equality.
        Return Function(LayerClassificationTest2 As ClassificationTest) LayerClassificationTest2.TestId = TestId
    End Function

    Public Shared Function FindByDistance(Distance As Single) As Predicate(Of ClassificationTest)
        ' Distances within 0.0001 count as equal, so Single rounding does not defeat the match:
        ' 1.25 matches 1.25004 but not 1.2502.
        Return Function(LayerClassificationTest2 As ClassificationTest) (Math.Abs(LayerClassificationTest2.Distance - Distance) < 0.0001)
    End Function

    Public Shared Function FindByDistanceAndSpecRef(Distance As Single, SpecRef As String) _
    As Predicate(Of ClassificationTest)
        ' Combines the distance tolerance with a SpecRef comparison that ignores case under Option
        ' Compare Text. And evaluates both sides every time.
        Return Function(LayerClassificationTest2 As ClassificationTest) (Math.Abs(LayerClassificationTest2.Distance - Distance) < 0.0001) _
            And LayerClassificationTest2.SpecRef = SpecRef
    End Function
End Class
