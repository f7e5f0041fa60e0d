' Represents one grain-size analysis of a sample, bound to a single GrainSizes data row, and
' derives soil fractions and a fitted grading curve from the measured points. The constructors
' walk Sample to Point to Project. Load then copies the row into properties, builds a
' GrainSizeTest for each child row, and flattens all their GrainSizeValue points into one list.
' CalculateFractions works on that list: it interpolates the measured cumulative curve, fits an
' arctangent curve with GetKValueInit, BestFit and ObjectFunction, and evaluates it with GetW,
' GetD, GetW63 and GetStones. It writes the results to each value row and finally to this row
' through UpdateRow, with -999 marking a numeric result that was not set or could not be computed.
Imports System.Data.OleDb
Imports DMPUtilities
Imports LogUtilities
Imports DBUtilities.dbMisc
Imports DBUtilities
Imports ProjectionUtilities
Imports System.Math
Imports System.Data.SqlClient
Imports MetaDataUtilities2
Imports DBUtilities.dbTable
Imports Utilities
''' <summary>
''' Every load and update method works on the inherited DataRow member, so an instance stays tied to
''' one GrainSizes row; property changes reach that row only when UpdateRow, UpdateRowKeys or
''' SetDataSource writes them back.
''' </summary>
Public Class GrainSize
    Inherits PointObject
    ''' <summary>
    ''' Connection text for the dbTable queries in LoadData; only the constructor that takes an
    ''' existing DataRow copies it from the Project.
    ''' </summary>
    Public ConnectData As String
#Region "Fields"
    ''' <summary>
    ''' Backing fields for the properties below, one per GrainSizes column; numeric ones hold -999
    ''' when CalculateFractions could not produce a value, and Load passes the same -999 to nz for
    ''' each numeric column, so code elsewhere tests for &gt; 0 or &gt;= 0 to tell real values
    ''' apart.
    ''' </summary>
    Public _SampleId As Guid
    Public _GrainSizeId As Guid
    Public _Distance As Single
    Public _SpecRef As String
    ''' <summary>
    ''' D10 to D90 are the diameters at which the measured cumulative curve reaches that percentage,
    ''' found by interpolation in CalculateFractions; D50c is the median of the fitted curve, and
    ''' D50c1 and D50c2 come from the lower and upper bounds of the sample's classification layer.
    ''' </summary>
    Public _D10 As Single
    Public _D10c As Single
    Public _D15 As Single
    Public _D20 As Single
    Public _D25 As Single
    Public _D30 As Single
    Public _D50 As Single
    Public _D50c As Single
    Public _D50c1 As Single
    Public _D50c2 As Single
    Public _D60 As Single
    Public _D60c As Single
    Public _D75 As Single
    Public _D90 As Single
    ''' <summary>
    ''' UC is D60 divided by D10 from the measured curve; UCc is the same ratio taken from the
    ''' fitted curve through GetD.
    ''' </summary>
    Public _UC As Single
    Public _UCc As Single
    ''' <summary>
    ''' Percentages of the sample in the clay, silt, sand, gravel and cobble bands: the plain names
    ''' come from the interpolated measured curve, the names ending in c from differences of the
    ''' fitted curve at 0.002, 0.063, 2 and 63 and, for cobbles, from GetW63.
    ''' </summary>
    Public _Clayf As Single
    Public _Clayfc As Single
    Public _Siltf As Single
    Public _Siltfc As Single
    Public _Sandf As Single
    Public _Sandfc As Single
    Public _Gravelf As Single
    Public _Gravelfc As Single
    Public _Cobblesf As Single
    Public _Cobblesfc As Single
    ''' <summary>
    ''' Percentages read off the measured curve at the diameters in their names; P1632 and P3263
    ''' hold the share between 16 and 32 and between 32 and 63.
    ''' </summary>
    Public _P063 As Single
    Public _P425 As Single
    Public _P16 As Single
    Public _P1632 As Single
    Public _P3263 As Single
    Public _P63 As Single
    Public _P75 As Single
    ''' <summary>
    ''' Diameter at which the measured curve reaches the percentage midway through the sand band
    ''' (Sand2 in CalculateFractions).
    ''' </summary>
    Public _MSand As Single
    ''' <summary>
    ''' KValue is the spread of the fitted arctangent curve used with D50c by GetW and GetD; larger
    ''' values give a steeper curve. KValue1 and KValue2 pair with D50c1 and D50c2, and OValue is
    ''' the sum of squared misfits that BestFit ended on.
    ''' </summary>
    Public _KValue As Double
    Public _KValue1 As Double
    Public _KValue2 As Double
    Public _OValue As Double
    ''' <summary>
    ''' Multiplier from interval percentages to the VPercentc values and a factor in GetStones;
    ''' CalculateFractions resets it to 0.8 before reading the classification layer.
    ''' </summary>
    Public _VolCoef As Single
    Public _GrainSizeClassId As Guid
    Public _Description As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid
#End Region
#Region "Properties"
    ''' <summary>
    ''' Plain wrappers over the fields above with no checks, so any value including -999 can be set;
    ''' nothing reaches the data row until UpdateRow runs.
    ''' </summary>
    Public Property SampleId() As Guid
        Get
            SampleId = _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property
    Public Property GrainSizeId() As Guid
        Get
            GrainSizeId = _GrainSizeId
        End Get
        Set(ByVal value As Guid)
            _GrainSizeId = value
        End Set
    End Property
    Public Property Distance() As Single
        Get
            Distance = _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property
    Public Property SpecRef() As String
        Get
            SpecRef = _SpecRef
        End Get
        Set(ByVal value As String)
            _SpecRef = value
        End Set
    End Property
    Public Property D10() As Single
        Get
            D10 = _D10
        End Get
        Set(ByVal value As Single)
            _D10 = value
        End Set
    End Property
    Public Property D10c() As Single
        Get
            D10c = _D10c
        End Get
        Set(ByVal value As Single)
            _D10c = value
        End Set
    End Property
    Public Property D15() As Single
        Get
            D15 = _D15
        End Get
        Set(ByVal value As Single)
            _D15 = value
        End Set
    End Property
    Public Property D20() As Single
        Get
            D20 = _D20
        End Get
        Set(ByVal value As Single)
            _D20 = value
        End Set
    End Property
    Public Property D25() As Single
        Get
            D25 = _D25
        End Get
        Set(ByVal value As Single)
            _D25 = value
        End Set
    End Property
    Public Property D30() As Single
        Get
            D30 = _D30
        End Get
        Set(ByVal value As Single)
            _D30 = value
        End Set
    End Property
    Public Property D50() As Single
        Get
            D50 = _D50
        End Get
        Set(ByVal value As Single)
            _D50 = value
        End Set
    End Property
    Public Property D50c() As Single
        Get
            D50c = _D50c
        End Get
        Set(ByVal value As Single)
            _D50c = value
        End Set
    End Property
    Public Property D50c1() As Single
        Get
            D50c1 = _D50c1
        End Get
        Set(ByVal value As Single)
            _D50c1 = value
        End Set
    End Property
    Public Property D50c2() As Single
        Get
            D50c2 = _D50c2
        End Get
        Set(ByVal value As Single)
            _D50c2 = value
        End Set
    End Property
    Public Property D60() As Single
        Get
            D60 = _D60
        End Get
        Set(ByVal value As Single)
            _D60 = value
        End Set
    End Property
    Public Property D60c() As Single
        Get
            D60c = _D60c
        End Get
        Set(ByVal value As Single)
            _D60c = value
        End Set
    End Property
    Public Property D75() As Single
        Get
            D75 = _D75
        End Get
        Set(ByVal value As Single)
            _D75 = value
        End Set
    End Property
    Public Property D90() As Single
        Get
            D90 = _D90
        End Get
        Set(ByVal value As Single)
            _D90 = value
        End Set
    End Property
    Public Property UC() As Single
        Get
            UC = _UC
        End Get
        Set(ByVal value As Single)
            _UC = value
        End Set
    End Property
    Public Property UCc() As Single
        Get
            UCc = _UCc
        End Get
        Set(ByVal value As Single)
            _UCc = value
        End Set
    End Property
    Public Property Clayf() As Single
        Get
            Clayf = _Clayf
        End Get
        Set(ByVal value As Single)
            _Clayf = value
        End Set
    End Property
    Public Property Clayfc() As Single
        Get
            Clayfc = _Clayfc
        End Get
        Set(ByVal value As Single)
            _Clayfc = value
        End Set
    End Property
    Public Property Siltf() As Single
        Get
            Siltf = _Siltf
        End Get
        Set(ByVal value As Single)
            _Siltf = value
        End Set
    End Property
    Public Property Siltfc() As Single
        Get
            Siltfc = _Siltfc
        End Get
        Set(ByVal value As Single)
            _Siltfc = value
        End Set
    End Property
    Public Property Sandf() As Single
        Get
            Sandf = _Sandf
        End Get
        Set(ByVal value As Single)
            _Sandf = value
        End Set
    End Property
    Public Property Sandfc() As Single
        Get
            Sandfc = _Sandfc
        End Get
        Set(ByVal value As Single)
            _Sandfc = value
        End Set
    End Property
    Public Property Gravelf() As Single
        Get
            Gravelf = _Gravelf
        End Get
        Set(ByVal value As Single)
            _Gravelf = value
        End Set
    End Property
    Public Property Gravelfc() As Single
        Get
            Gravelfc = _Gravelfc
        End Get
        Set(ByVal value As Single)
            _Gravelfc = value
        End Set
    End Property
    Public Property Cobblesf() As Single
        Get
            Cobblesf = _Cobblesf
        End Get
        Set(ByVal value As Single)
            _Cobblesf = value
        End Set
    End Property
    Public Property Cobblesfc() As Single
        Get
            Cobblesfc = _Cobblesfc
        End Get
        Set(ByVal value As Single)
            _Cobblesfc = value
        End Set
    End Property
    Public Property P063() As Single
        Get
            P063 = _P063
        End Get
        Set(ByVal value As Single)
            _P063 = value
        End Set
    End Property
    Public Property P425() As Single
        Get
            P425 = _P425
        End Get
        Set(ByVal value As Single)
            _P425 = value
        End Set
    End Property
    Public Property P16() As Single
        Get
            P16 = _P16
        End Get
        Set(ByVal value As Single)
            _P16 = value
        End Set
    End Property
    Public Property P1632() As Single
        Get
            P1632 = _P1632
        End Get
        Set(ByVal value As Single)
            _P1632 = value
        End Set
    End Property
    Public Property P3263() As Single
        Get
            P3263 = _P3263
        End Get
        Set(ByVal value As Single)
            _P3263 = value
        End Set
    End Property
    Public Property P63() As Single
        Get
            P63 = _P63
        End Get
        Set(ByVal value As Single)
            _P63 = value
        End Set
    End Property
    Public Property P75() As Single
        Get
            P75 = _P75
        End Get
        Set(ByVal value As Single)
            _P75 = value
        End Set
    End Property
    Public Property MSand() As Single
        Get
            MSand = _MSand
        End Get
        Set(ByVal value As Single)
            _MSand = value
        End Set
    End Property
    Public Property KValue() As Double
        Get
            KValue = _KValue
        End Get
        Set(ByVal value As Double)
            _KValue = value
        End Set
    End Property
    Public Property KValue1() As Double
        Get
            KValue1 = _KValue1
        End Get
        Set(ByVal value As Double)
            _KValue1 = value
        End Set
    End Property
    Public Property KValue2() As Double
        Get
            KValue2 = _KValue2
        End Get
        Set(ByVal value As Double)
            _KValue2 = value
        End Set
    End Property
    Public Property OValue() As Double
        Get
            OValue = _OValue
        End Get
        Set(ByVal value As Double)
            _OValue = value
        End Set
    End Property
    Public Property VolCoef() As Single
        Get
            VolCoef = _VolCoef
        End Get
        Set(ByVal value As Single)
            _VolCoef = value
        End Set
    End Property
    Public Property GrainSizeClassId() As Guid
        Get
            GrainSizeClassId = _GrainSizeClassId
        End Get
        Set(ByVal value As Guid)
            _GrainSizeClassId = value
        End Set
    End Property
    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property TestLayerId() As Guid
        Get
            TestLayerId = _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value
        End Set
    End Property
    Public Property DataSourceId() As Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
#End Region
#Region "References"
    ''' <summary>
    ''' DSet and the dbTable and DataTable pairs are filled only by LoadData, which queries the
    ''' database by SampleId; Load and CalculateFractions use the Point's PointDataSet instead.
    ''' </summary>
    Public DSet As DataSet
    Public GrainSizesDataTable As dbTable
    Public GrainSizesDataTab As DataTable
    Public GrainSizeTestsDataTable As dbTable
    Public GrainSizeTestsDataTab As DataTable
    Public GrainSizeValuesDataTable As dbTable
    Public GrainSizeValuesDataTab As DataTable
    Public HydrometerDataTable As dbTable
    Public HydrometerDataTab As DataTable
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' GrainSizeTests holds one object per child test row; GrainSizeValues is a single list of
    ''' every test's values, which CalculateFractions sorts by Diameter and extends with placeholder
    ''' diameters.
    ''' </summary>
    Public GrainSizeTests As New List(Of GrainSizeTest)
    Public GrainSizeValues As New List(Of GrainSizeValue)
#End Region
#Region "Loading"
    ''' <summary>
    ''' Wraps an existing GrainSizes row. Sample, Point and Project must all be reachable, since
    ''' Load reads Me.Point.PointDataSet. Any exception, including a missing Point, is shown in a
    ''' message box and leaves the object partly filled.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            ConnectData = Project.ConnectData
            Me.DataRow = DataRow
            Load(Me.DataRow)
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Creates a fresh GrainSizes row for the sample in the Point's data set, gives it the sample's
    ''' key and a new GrainSizeId, and appends it to GrainSizesDataTab.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            ' NewRow makes a row with the table's columns but outside the table, so Load can read
            ' from it and UpdateRow can write to it before it is added.
            DataRow = Me.Point.PointDataSet.GrainSizesDataTab.NewRow
            Load(DataRow)
            SampleId = Sample.SampleId
            GrainSizeId = Guid.NewGuid
            ' UpdateRow pushes the new keys and the values Load just read back into the row, so
            ' the row already holds both keys when Rows.Add attaches it.
            UpdateRow()
            Me.Point.PointDataSet.GrainSizesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Copies another GrainSize's row into this one's row with dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull through, and reloads the properties from it. With KeepKey the original
    ''' SampleId and GrainSizeId are put back and written to the row, so it stays linked to this
    ''' object's sample rather than the source's.
    ''' </summary>
    Public Sub Copy(ByVal GrainSize As GrainSize, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Dim SampleId As Guid
        Dim GrainSizeId As Guid
        Try
            ' The keys are saved before the copy because the copied row carries the source's keys.
            SampleId = Me.SampleId
            GrainSizeId = Me.GrainSizeId
            dbMisc.CopyDataRow(GrainSize.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)
            If KeepKey Then
                Me.SampleId = SampleId
                Me.GrainSizeId = GrainSizeId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the data source on both the property and the row at once, so no full UpdateRow is
    ''' needed for this one column.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every column of the given row into the properties, in the same order UpdateRow writes
    ''' them, then builds the child tests. Numeric columns go through nz with -999, Guids with
    ''' Guid.Empty and text with an empty string. If a column is missing, the exception stops the
    ''' load there and leaves later properties and the test lists untouched.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim GrainSizeTestsDataRows() As DataRow
        Dim GrainSizeTestsDataRow As DataRow
        Dim GrainSizeTest As GrainSizeTest
        Try
            SampleId = nz(DataRow.Item("SampleId"), Guid.Empty)
            GrainSizeId = nz(DataRow.Item("GrainSizeId"), Guid.Empty)
            Distance = nz(DataRow.Item("Distance"), -999)
            SpecRef = nz(DataRow.Item("SpecRef"), "")
            D10 = nz(DataRow.Item("D10"), -999)
            D10c = nz(DataRow.Item("D10c"), -999)
            D15 = nz(DataRow.Item("D15"), -999)
            D20 = nz(DataRow.Item("D20"), -999)
            D25 = nz(DataRow.Item("D25"), -999)
            D30 = nz(DataRow.Item("D30"), -999)
            D50 = nz(DataRow.Item("D50"), -999)
            D50c = nz(DataRow.Item("D50c"), -999)
            D50c1 = nz(DataRow.Item("D50c1"), -999)
            D50c2 = nz(DataRow.Item("D50c2"), -999)
            D60 = nz(DataRow.Item("D60"), -999)
            D60c = nz(DataRow.Item("D60c"), -999)
            D75 = nz(DataRow.Item("D75"), -999)
            D90 = nz(DataRow.Item("D90"), -999)
            UC = nz(DataRow.Item("UC"), -999)
            UCc = nz(DataRow.Item("UCc"), -999)
            Clayf = nz(DataRow.Item("Clayf"), -999)
            Clayfc = nz(DataRow.Item("Clayfc"), -999)
            Siltf = nz(DataRow.Item("Siltf"), -999)
            Siltfc = nz(DataRow.Item("Siltfc"), -999)
            Sandf = nz(DataRow.Item("Sandf"), -999)
            Sandfc = nz(DataRow.Item("Sandfc"), -999)
            Gravelf = nz(DataRow.Item("Gravelf"), -999)
            Gravelfc = nz(DataRow.Item("Gravelfc"), -999)
            Cobblesf = nz(DataRow.Item("Cobblesf"), -999)
            Cobblesfc = nz(DataRow.Item("Cobblesfc"), -999)
            P063 = nz(DataRow.Item("P063"), -999)
            P425 = nz(DataRow.Item("P425"), -999)
            P16 = nz(DataRow.Item("P16"), -999)
            P1632 = nz(DataRow.Item("P1632"), -999)
            P3263 = nz(DataRow.Item("P3263"), -999)
            P63 = nz(DataRow.Item("P63"), -999)
            P75 = nz(DataRow.Item("P75"), -999)
            MSand = nz(DataRow.Item("MSand"), -999)
            KValue = nz(DataRow.Item("KValue"), -999)
            KValue1 = nz(DataRow.Item("KValue1"), -999)
            KValue2 = nz(DataRow.Item("KValue2"), -999)
            OValue = nz(DataRow.Item("OValue"), -999)
            VolCoef = nz(DataRow.Item("VolCoef"), -999)
            GrainSizeClassId = nz(DataRow.Item("GrainSizeClassId"), Guid.Empty)
            Description = nz(DataRow.Item("Description"), "")
            TestLayerId = nz(DataRow.Item("TestLayerId"), Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)
            ' Tests are loaded only when the Point's data set has a GrainSizeTests table; the rows
            ' then come through the relation named GrainSizeGrainSizeTests, which must exist on
            ' the row's data set or GetChildRows throws.
            If Not IsNothing(Me.Point.PointDataSet.GrainSizeTestsDataTab) Then
                GrainSizeTestsDataRows = DataRow.GetChildRows("GrainSizeGrainSizeTests")
                For Each GrainSizeTestsDataRow In GrainSizeTestsDataRows
                    GrainSizeTest = New GrainSizeTest(Me, GrainSizeTestsDataRow)
                    GrainSizeTests.Add(GrainSizeTest)
                    ' Each test's values are also added to the flat GrainSizeValues list, which is
                    ' what CalculateFractions, ObjectFunction and the curve code read.
                    For Each GrainSizeValue As GrainSizeValue In GrainSizeTest.GrainSizeValues
                        GrainSizeValues.Add(GrainSizeValue)
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds a separate DataSet for this sample straight from the database: GrainSizes, its
    ''' GrainSizeTests ordered by TestNo, and its GrainSizeValues ordered by test and Diameter.
    ''' SampleId must be set first, because all three queries filter on it.
    ''' </summary>
    Private Sub LoadData()
        Dim Message As String = ""
        Try
            DSet = New DataSet
            'GrainSizes
            GrainSizesDataTable = New dbTable _
                    (ConnectData, "SELECT GrainSizes.* FROM GrainSizes " & _
                     "WHERE GrainSizes.SampleId = '" & SampleId.ToString & "' " & _
                     "ORDER BY GrainSizes.SampleId", "GrainSizes", True, False, Message, Nothing)
            GrainSizesDataTab = GrainSizesDataTable.DataTable
            DSet.Tables.Add(GrainSizesDataTab)
            'GrainSizeTests
            GrainSizeTestsDataTable = New dbTable _
                    (ConnectData, "SELECT GrainSizeTests.* FROM GrainSizeTests " & _
                     "WHERE GrainSizeTests.SampleId = '" & SampleId.ToString & "' " & _
                     "ORDER BY GrainSizeTests.SampleId, GrainSizeTests.TestNo", "GrainSizeTests", True, False, Message, Nothing)
            GrainSizeTestsDataTab = GrainSizeTestsDataTable.DataTable
            DSet.Tables.Add(GrainSizeTestsDataTab)
            'GrainSizeValues
            GrainSizeValuesDataTable = New dbTable _
                    (ConnectData, "SELECT GrainSizeValues.*, GrainSizeTests.SampleId FROM GrainSizeTests INNER JOIN GrainSizeValues ON GrainSizeTests.TestId = GrainSizeValues.TestId " & _
                     "WHERE GrainSizeTests.SampleId = '" & SampleId.ToString & "' " & _
                     "ORDER BY GrainSizeTests.SampleId, GrainSizeTests.TestNo, GrainSizeValues.Diameter", "GrainSizeValues", True, False, Message, Nothing)
            ' GrainSizeValues has no SampleId of its own, so the query joins through
            ' GrainSizeTests on TestId to filter and sort by the test's sample and number.
            GrainSizeValuesDataTab = GrainSizeValuesDataTable.DataTable
            DSet.Tables.Add(GrainSizeValuesDataTab)
            'Relations
            DSet.Relations.Add("GrainSizeTests", GrainSizesDataTab.Columns("SampleId"), GrainSizeTestsDataTab.Columns("SampleId"))
            DSet.Relations.Add("GrainSizeValues", GrainSizeTestsDataTab.Columns("TestId"), GrainSizeValuesDataTab.Columns("TestId"))
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, for Copy's KeepKey path where the rest of the row must keep
    ''' the copied values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("SampleId") = nulv(Me.SampleId, Guid.Empty)
            DataRow.Item("GrainSizeId") = nulv(Me.GrainSizeId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back into the row through nulv, each column with the same fallback
    ''' that Load pairs it with; call it after changing properties, as CalculateFractions does at
    ''' its end.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("SampleId") = nulv(Me.SampleId, Guid.Empty)
            DataRow.Item("GrainSizeId") = nulv(Me.GrainSizeId, Guid.Empty)
            DataRow.Item("Distance") = nulv(Me.Distance, -999)
            DataRow.Item("SpecRef") = nulv(Me.SpecRef, "")
            DataRow.Item("D10") = nulv(Me.D10, -999)
            DataRow.Item("D10c") = nulv(Me.D10c, -999)
            DataRow.Item("D15") = nulv(Me.D15, -999)
            DataRow.Item("D20") = nulv(Me.D20, -999)
            DataRow.Item("D25") = nulv(Me.D25, -999)
            DataRow.Item("D30") = nulv(Me.D30, -999)
            DataRow.Item("D50") = nulv(Me.D50, -999)
            DataRow.Item("D50c") = nulv(Me.D50c, -999)
            DataRow.Item("D50c1") = nulv(Me.D50c1, -999)
            DataRow.Item("D50c2") = nulv(Me.D50c2, -999)
            DataRow.Item("D60") = nulv(Me.D60, -999)
            DataRow.Item("D60c") = nulv(Me.D60c, -999)
            DataRow.Item("D75") = nulv(Me.D75, -999)
            DataRow.Item("D90") = nulv(Me.D90, -999)
            DataRow.Item("UC") = nulv(Me.UC, -999)
            DataRow.Item("UCc") = nulv(Me.UCc, -999)
            DataRow.Item("Clayf") = nulv(Me.Clayf, -999)
            DataRow.Item("Clayfc") = nulv(Me.Clayfc, -999)
            DataRow.Item("Siltf") = nulv(Me.Siltf, -999)
            DataRow.Item("Siltfc") = nulv(Me.Siltfc, -999)
            DataRow.Item("Sandf") = nulv(Me.Sandf, -999)
            DataRow.Item("Sandfc") = nulv(Me.Sandfc, -999)
            DataRow.Item("Gravelf") = nulv(Me.Gravelf, -999)
            DataRow.Item("Gravelfc") = nulv(Me.Gravelfc, -999)
            DataRow.Item("Cobblesf") = nulv(Me.Cobblesf, -999)
            DataRow.Item("Cobblesfc") = nulv(Me.Cobblesfc, -999)
            DataRow.Item("P063") = nulv(Me.P063, -999)
            DataRow.Item("P425") = nulv(Me.P425, -999)
            DataRow.Item("P16") = nulv(Me.P16, -999)
            DataRow.Item("P1632") = nulv(Me.P1632, -999)
            DataRow.Item("P3263") = nulv(Me.P3263, -999)
            DataRow.Item("P63") = nulv(Me.P63, -999)
            DataRow.Item("P75") = nulv(Me.P75, -999)
            DataRow.Item("MSand") = nulv(Me.MSand, -999)
            DataRow.Item("KValue") = nulv(Me.KValue, -999)
            DataRow.Item("KValue1") = nulv(Me.KValue1, -999)
            DataRow.Item("KValue2") = nulv(Me.KValue2, -999)
            DataRow.Item("OValue") = nulv(Me.OValue, -999)
            DataRow.Item("VolCoef") = nulv(Me.VolCoef, -999)
            DataRow.Item("GrainSizeClassId") = nulv(Me.GrainSizeClassId, Guid.Empty)
            DataRow.Item("Description") = nulv(Me.Description, "")
            DataRow.Item("TestLayerId") = nulv(Me.TestLayerId, Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Recomputes the measured and fitted results from GrainSizeValues. It first interpolates the
    ''' sorted measured points for percent passing at fixed diameters and for the D-values, then
    ''' derives the band fractions. It then fits an arctangent curve and writes the fitted,
    ''' per-interval and stone-count results onto each value before saving this row with UpdateRow.
    ''' </summary>
    Public Sub CalculateFractions()
        Dim W As Single
        Dim PW As Single
        Dim X As Single
        Dim PX As Single
        Dim Clay As Single
        Dim P32 As Single
        Dim P763 As Single
        Dim Sand2 As Single
        Dim PreviousGrainSizeValue As GrainSizeValue = Nothing
        Dim DMax As Single
        Dim WMax As Single
        Dim GrainSizeValue As GrainSizeValue
        Dim GrainSizeValue63 As GrainSizeValue
        Dim GrainSizeValue200 As GrainSizeValue
        Dim GrainSizeValue600 As GrainSizeValue
        Dim GrainSizeValue1000 As GrainSizeValue
        Dim GrainSizeValue1500 As GrainSizeValue
        Dim GrainSizeValue2000 As GrainSizeValue
        Dim GrainSizeValue2500 As GrainSizeValue
        Dim GrainSizeValue4000 As GrainSizeValue
        Dim Layer As Layer
        Dim GrainSizeClassification As GrainSizeClassification
        Try
            ' Measured results are cleared only when there are points to recompute them from; with
            ' no points the loaded values stay, while the layer-based ones below are always reset.
            If GrainSizeValues.Count > 0 Then
                Clayf = -999
                Siltf = -999
                Sandf = -999
                Gravelf = -999
                Cobblesf = -999
                D10 = -999
                D10c = -999
                D15 = -999
                D20 = -999
                D25 = -999
                D30 = -999
                D50 = -999
                D50c = -999
                D60 = -999
                D60c = -999
                D75 = -999
                D90 = -999
                P063 = -999
                P425 = -999
                P16 = -999
                P1632 = -999
                P3263 = -999
                P63 = -999
                P75 = -999
                MSand = -999
                UC = -999
                UCc = -999
            End If
            ' Layer-based values and VolCoef are reset on every run, so a sample without a
            ' matching layer ends with -999 bounds and a coefficient of 0.8.
            D50c1 = -999
            KValue1 = -999
            D50c2 = -999
            KValue2 = -999
            VolCoef = 0.8
            ' Layer bounds and the volume coefficient come from the layer whose id equals the
            ' sample's classification; List.Find returns Nothing when none matches, which the
            ' check below handles.
            If Sample.ClassificationId <> Guid.Empty Then
                Layer = Project.LayerSeriesClass.Layers.Find(Layer.FindByLayerId(Sample.ClassificationId))
                If Not IsNothing(Layer) Then
                    D50c1 = Layer.D50Lower
                    KValue1 = Layer.KValueLower
                    D50c2 = Layer.D50Upper
                    KValue2 = Layer.KValueUpper
                    VolCoef = nz(Layer.VolCoef, 0.8, -999)
                End If
                ' The grain-size class is looked up separately by the same classification id and
                ' replaces GrainSizeClassId only when found.
                GrainSizeClassification = Project.LayerSeriesClass.GrainSizeClassifications.Find(GrainSizeClassification.FindByLayerId(Sample.ClassificationId))
                If Not IsNothing(GrainSizeClassification) Then
                    GrainSizeClassId = GrainSizeClassification.GrainSizeClassId
                End If
            End If
            ' DMax and WMax track the largest diameter and the largest cumulative percent among
            ' the valid points; they are used after the loop to fill sizes beyond the last sieve.
            Dim Count As Integer = 0
            DMax = -999
            WMax = -999
            ' Only points with a positive diameter and a non-negative cumulative percent are used,
            ' in ascending diameter order; W and PW hold the previous point's log10 diameter and
            ' percent, and X and PX hold the current one.
            For Each GrainSizeValue In (From SizeValue In GrainSizeValues Where SizeValue.Diameter > 0 AndAlso SizeValue.WPercent >= 0 Order By SizeValue.Diameter)
                ' The floor keeps Log10 finite for very small diameters.
                If GrainSizeValue.Diameter < 0.00000002 Then
                    X = Log10(0.00000002)
                Else
                    X = Log10(GrainSizeValue.Diameter)
                End If
                PX = GrainSizeValue.WPercent
                ' FPercent is the share in the interval ending at this point: the first point
                ' keeps its cumulative value, and later ones subtract the previous cumulative
                ' value, so 30 then 55 gives 25.
                If Count = 0 Then
                    GrainSizeValue.FPercent = GrainSizeValue.WPercent
                    GrainSizeValue.UpdateRow()
                Else
                    If Not IsNothing(PreviousGrainSizeValue) Then
                        GrainSizeValue.FPercent = GrainSizeValue.WPercent - PreviousGrainSizeValue.WPercent
                        GrainSizeValue.UpdateRow()
                    End If
                End If

                If GrainSizeValue.Diameter > DMax Then
                    DMax = GrainSizeValue.Diameter
                End If
                If GrainSizeValue.WPercent > WMax Then
                    WMax = GrainSizeValue.WPercent
                End If
                ' Each fixed diameter that falls between the previous and current point gets a
                ' percent by linear interpolation in log10 diameter. For points at 0.02 with 10
                ' and 0.1 with 40, P063 is (log 0.063 - log 0.02) / (log 0.1 - log 0.02) * 30 +
                ' 10, about 31.4. If the curve spans a diameter more than once, the last span
                ' wins.
                If Count > 0 Then
                    ' The 0.00001 tolerance lets a point lying exactly on a boundary count as
                    ' reaching it.
                    If (W - 0.00001) < Log10(0.002) And (X + 0.00001) >= Log10(0.002) Then
                        Clay = (Log10(0.002) - W) / (X - W) * (PX - PW) + PW
                        Clay = Round(Clay, 1)
                    End If
                    If (W - 0.00001) < Log10(0.063) And (X + 0.00001) >= Log10(0.063) Then
                        P063 = (Log10(0.063) - W) / (X - W) * (PX - PW) + PW
                        P063 = Round(P063, 1)
                    End If
                    If (W - 0.00001) < Log10(0.425) And (X + 0.00001) >= Log10(0.425) Then
                        P425 = (Log10(0.425) - W) / (X - W) * (PX - PW) + PW
                        P425 = Round(P425, 1)
                    End If
                    If (W - 0.00001) < Log10(2) And (X + 0.00001) >= Log10(2) Then
                        P763 = (Log10(2) - W) / (X - W) * (PX - PW) + PW
                        P763 = Round(P763, 1)
                    End If
                    If (W - 0.00001) < Log10(16) And (X + 0.00001) >= Log10(16) Then
                        P16 = (Log10(16) - W) / (X - W) * (PX - PW) + PW
                        P16 = Round(P16, 1)
                    End If
                    If (W - 0.00001) < Log10(32) And (X + 0.00001) >= Log10(32) Then
                        P32 = (Log10(32) - W) / (X - W) * (PX - PW) + PW
                        P32 = Round(P32, 1)
                    End If
                    If (W - 0.00001) < Log10(64) And (X + 0.00001) >= Log10(63) Then
                        P63 = (Log10(63) - W) / (X - W) * (PX - PW) + PW
                        P63 = Round(P63, 1)
                    End If
                    If (W - 0.00001) < Log10(75) And (X + 0.00001) >= Log10(75) Then
                        P75 = (Log10(75) - W) / (X - W) * (PX - PW) + PW
                        P75 = Round(P75, 1)
                    End If
                    ' D-values invert the same interpolation: they find the diameter where the
                    ' percent crosses the level, working in log10 space and raising back with 10
                    ' ^. For 0.063 at 20 and 0.2 at 60, D50 = 10 ^ (0.75 * (log 0.2 - log 0.063) +
                    ' log 0.063), about 0.150.
                    If PW < 10 And PX >= 10 Then
                        D10 = 10 ^ ((10 - PW) / (PX - PW) * (X - W) + W)
                        D10 = VFix(D10, 3)
                    End If
                    If PW < 15 And PX >= 15 Then
                        D15 = 10 ^ ((15 - PW) / (PX - PW) * (X - W) + W)
                        D15 = VFix(D15, 3)
                    End If
                    If PW < 20 And PX >= 20 Then
                        D20 = 10 ^ ((20 - PW) / (PX - PW) * (X - W) + W)
                        D20 = VFix(D20, 3)
                    End If
                    If PW < 25 And PX >= 25 Then
                        D25 = 10 ^ ((25 - PW) / (PX - PW) * (X - W) + W)
                        D25 = VFix(D25, 3)
                    End If
                    If PW < 30 And PX >= 30 Then
                        D30 = 10 ^ ((30 - PW) / (PX - PW) * (X - W) + W)
                        D30 = VFix(D30, 3)
                    End If
                    If PW < 50 And PX >= 50 Then
                        D50 = 10 ^ ((50 - PW) / (PX - PW) * (X - W) + W)
                        D50 = VFix(D50, 3)
                    End If
                    If PW < 60 And PX >= 60 Then
                        D60 = 10 ^ ((60 - PW) / (PX - PW) * (X - W) + W)
                        D60 = VFix(D60, 3)
                    End If
                    If PW < 75 And PX >= 75 Then
                        D75 = 10 ^ ((75 - PW) / (PX - PW) * (X - W) + W)
                        D75 = VFix(D75, 3)
                    End If
                    If PW < 90 And PX >= 90 Then
                        D90 = 10 ^ ((90 - PW) / (PX - PW) * (X - W) + W)
                        D90 = VFix(D90, 3)
                    End If
                End If
                ' The current point becomes the previous one for the next interval.
                PreviousGrainSizeValue = GrainSizeValue
                Count = Count + 1
                W = X
                PW = PX
            Next
            ' When the curve reaches 100 but the largest diameter lies below a boundary, no
            ' interval spans that boundary, so the coarser boundaries are set to 100; DMax 10, for
            ' example, sets P16, P63 and P75 but leaves P763 to the interpolation.
            If WMax = 100 Then
                If DMax < 2 Then
                    P763 = 100
                    P16 = 100
                    P63 = 100
                    P75 = 100
                ElseIf DMax < 16 Then
                    P16 = 100
                    P63 = 100
                    P75 = 100
                ElseIf DMax < 63 Then
                    P63 = 100
                    P75 = 100
                ElseIf DMax < 75 Then
                    P75 = 100
                End If
            End If
            ' A boundary at 100 makes the coarser ones 100 as well, since the cumulative curve
            ' cannot drop.
            If P063 = 100 Then
                P425 = 100
                P763 = 100
                P16 = 100
                P63 = 100
                P75 = 100
            ElseIf P763 = 100 Then
                P16 = 100
                P63 = 100
                P75 = 100
            ElseIf P16 = 100 Then
                P63 = 100
                P75 = 100
            End If
            ' Clay, P763 and P32 are locals that start at 0 and are set only when a span covers
            ' their diameter, so Clayf becomes 0, not -999, when no span reaches 0.002.
            If Clay >= 0 Then
                Clayf = Clay
            End If
            ' Silt is the percent between 0.002 and 0.063, falling back to 100 or to 0 as the
            ' other end when one end is missing; Clay 12 and P063 45 give 33.
            If Clay > 0 And P063 > 0 Then
                Siltf = P063 - Clay
            ElseIf Clay > 0 Then
                Siltf = 100 - Clay
            ElseIf P063 > 0 Then
                Siltf = P063
            End If
            ' Sand is the percent between 0.063 and 2; Sand2 is the cumulative percent halfway
            ' across the sand band, so P063 45 and P763 90 give Sandf 45 and Sand2 67.5.
            If P063 > 0 And P763 > 0 Then
                Sandf = P763 - P063
                Sand2 = (P063 + P763) / 2
            ElseIf P063 > 0 Then
                Sandf = 100 - P063
                Sand2 = (100 + P063) / 2
            ElseIf P763 > 0 Then
                Sandf = P763
            End If
            ' MSand is the diameter where the cumulative curve reaches Sand2, interpolated in
            ' natural log and returned with Exp; the first crossing ends the search.
            If Sandf >= 0 Or Siltf >= 0 Then
                For Each GrainSizeValue In (From SizeValue In GrainSizeValues Order By SizeValue.Diameter)
                    If GrainSizeValue.Diameter < 0.00000002 Then
                        X = Log(0.00000002)
                    Else
                        X = Log(GrainSizeValue.Diameter)
                    End If
                    PX = GrainSizeValue.WPercent
                    If Count > 0 Then
                        If PW < Sand2 And PX >= Sand2 Then
                            MSand = Exp((Sand2 - PW) / (PX - PW) * (X - W) + W)
                            Exit For
                        End If
                    End If
                    W = X
                    PW = PX
                Next
            End If
            ' Gravel is the percent between 2 and 63; P763 90 and P63 98 give 8.
            If P763 > 0 And P63 > 0 Then
                Gravelf = P63 - P763
            ElseIf P763 > 0 Then
                Gravelf = 100 - P763
            ElseIf P63 > 0 Then
                Gravelf = P63
            End If
            ' P1632 and P3263 take the share between 16 and 32 and between 32 and 63 while P16,
            ' P32 and P63 still hold percent passing, so they must run before the conversion
            ' below.
            If P16 > 0 AndAlso P32 > 0 Then P1632 = P32 - P16
            If P32 > 0 AndAlso P63 > 0 Then P3263 = P63 - P32
            ' These lines turn percent passing into percent coarser than the size; Cobblesf then
            ' takes the converted P63, so P63 98 gives 2.
            If P16 > 0 Then P16 = 100 - P16
            If P63 > 0 Then P63 = 100 - P63
            If P75 > 0 Then P75 = 100 - P75
            If P63 >= 0 Then
                Cobblesf = P63
            End If
            ' The fit starts from the first positive value of D50, D60, D75 and D90, in that
            ' order.
            If D50 > 0 Then
                D50c = D50
            ElseIf D60 > 0 Then
                D50c = D60
            ElseIf D75 > 0 Then
                D50c = D75
            ElseIf D90 > 0 Then
                D50c = D90
            End If
            ' GetKValueInit estimates the spread from two measured D-values, and BestFit refines
            ' D50c and KValue. The properties are passed ByRef, so Visual Basic copies the
            ' improved values back into them after the call, and OValue gets the final misfit.
            KValue = GetKValueInit()
            BestFit(D50c, KValue, OValue)
            ' Fitted fractions start as cumulative percentages at the band boundaries and are
            ' turned into bands from coarse to fine, because each subtraction needs the next finer
            ' value before that value is itself reduced; cumulative 5, 30, 90 and 99 give clay 5,
            ' silt 25, sand 60 and gravel 9.
            Clayfc = GetW(0.002, D50c, KValue)
            Siltfc = GetW(0.063, D50c, KValue)
            Sandfc = GetW(2, D50c, KValue)
            Gravelfc = GetW(63, D50c, KValue)
            Gravelfc -= Sandfc
            Sandfc -= Siltfc
            Siltfc -= Clayfc
            ' Cobblesfc uses the just-fitted D50c and KValue, giving the fitted share between 63
            ' and 4000.
            Cobblesfc = GetW63()

            Dim D10Fit As Double
            Dim D60Fit As Double
            Dim GrainSizeTest10 As GrainSizeTest

            ' UCc below uses the fitted D60 and D10. Their ratio depends only on KValue: 10 ^
            ' ((tan(0.1 pi) + tan(0.4 pi)) / KValue), about 50.3 for KValue 2.
            D10Fit = GetD(10)
            D60Fit = GetD(60)
            ' Test number 10 owns the placeholder points; it is reused when present and created
            ' otherwise.
            GrainSizeTest10 = GrainSizeTests.Find(GrainSizeTest.FindByTestNo(10))
            If IsNothing(GrainSizeTest10) Then
                GrainSizeTest10 = New GrainSizeTest(Me, 10)
            End If
            ' Points at 63, 200, 600, 1000, 1500, 2000, 2500 and 4000 are added only when
            ' FindByDiameter finds none, so the loop below has coarse intervals up to the top of
            ' GetW63's range for the stone counts.
            GrainSizeValue63 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(63))
            If IsNothing(GrainSizeValue63) Then
                GrainSizeValue63 = New GrainSizeValue(GrainSizeTest10, 63, 0, -999)
                GrainSizeValues.Add(GrainSizeValue63)
            End If
            GrainSizeValue200 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(200))
            If IsNothing(GrainSizeValue200) Then
                GrainSizeValue200 = New GrainSizeValue(GrainSizeTest10, 200, 0, -999)
                GrainSizeValues.Add(GrainSizeValue200)
            End If
            GrainSizeValue600 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(600))
            If IsNothing(GrainSizeValue600) Then
                GrainSizeValue600 = New GrainSizeValue(GrainSizeTest10, 600, 0, -999)
                GrainSizeValues.Add(GrainSizeValue600)
            End If
            GrainSizeValue1000 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(1000))
            If IsNothing(GrainSizeValue1000) Then
                GrainSizeValue1000 = New GrainSizeValue(GrainSizeTest10, 1000, 0, -999)
                GrainSizeValues.Add(GrainSizeValue1000)
            End If
            GrainSizeValue1500 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(1500))
            If IsNothing(GrainSizeValue1500) Then
                GrainSizeValue1500 = New GrainSizeValue(GrainSizeTest10, 1500, 0, -999)
                GrainSizeValues.Add(GrainSizeValue1500)
            End If
            GrainSizeValue2000 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(2000))
            If IsNothing(GrainSizeValue2000) Then
                GrainSizeValue2000 = New GrainSizeValue(GrainSizeTest10, 2000, 0, -999)
                GrainSizeValues.Add(GrainSizeValue2000)
            End If
            GrainSizeValue2500 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(2500))
            If IsNothing(GrainSizeValue2500) Then
                GrainSizeValue2500 = New GrainSizeValue(GrainSizeTest10, 2500, 0, -999)
                GrainSizeValues.Add(GrainSizeValue2500)
            End If
            GrainSizeValue4000 = GrainSizeValues.Find(GrainSizeValue.FindByDiameter(4000))
            If IsNothing(GrainSizeValue4000) Then
                GrainSizeValue4000 = New GrainSizeValue(GrainSizeTest10, 4000, 0, -999)
                GrainSizeValues.Add(GrainSizeValue4000)
            End If
            UCc = VFix(D60Fit / D10Fit, 3)
            Dim PreviousGrainSizeValue0 As GrainSizeValue = Nothing
            Dim Count0 As Integer = 0
            ' Runs over every point, placeholders included, in ascending diameter order; computed
            ' fields are reset to -999 first, so points outside the fit branch keep that marker.
            For Each GrainSizeValue In (From SizeValue In GrainSizeValues Order By SizeValue.Diameter)
                GrainSizeValue.OValue = -999
                GrainSizeValue.WPercentc = -999
                GrainSizeValue.WPercentc1 = -999
                GrainSizeValue.WPercentc2 = -999
                GrainSizeValue.FPercentc = -999
                GrainSizeValue.FPercentc1 = -999
                GrainSizeValue.FPercentc2 = -999
                ' A point with a negative cumulative percent gets an interval share of 0.
                If GrainSizeValue.WPercent < 0 Then
                    GrainSizeValue.FPercent = 0
                End If
                ' PreviousGrainSizeValue0 advances only inside the fit branch, so a label spans
                ' from the last fitted point to this one, such as "2 - 63"; points at 0.05 or
                ' below get no label.
                If Not IsNothing(PreviousGrainSizeValue0) AndAlso GrainSizeValue.Diameter > 0.05 Then
                    GrainSizeValue.Label = Round(PreviousGrainSizeValue0.Diameter, 3).ToString & " - " & Round(GrainSizeValue.Diameter, 3).ToString
                Else
                    GrainSizeValue.Label = ""
                End If
                ' Fitted values need a positive diameter and a usable best fit; the two layer
                ' curves are evaluated too, and GetW gives -999 for them when their bounds are
                ' unset.
                If GrainSizeValue.Diameter > 0 And D50c > 0 And KValue > 0 Then
                    GrainSizeValue.WPercentc = GetW(GrainSizeValue.Diameter, D50c, KValue)
                    GrainSizeValue.WPercentc1 = GetW(GrainSizeValue.Diameter, D50c1, KValue1)
                    GrainSizeValue.WPercentc2 = GetW(GrainSizeValue.Diameter, D50c2, KValue2)
                    If GrainSizeValue.WPercent > 0 Then
                        ' OValue is this point's squared misfit, counted much as in
                        ' ObjectFunction: only where the measured curve rises by more than 0.001
                        ' over the previous fitted point; flat steps get 0.
                        If Count0 = 0 OrElse GrainSizeValue.WPercent > PreviousGrainSizeValue0.WPercent + 0.001 Then
                            GrainSizeValue.OValue = Round((GrainSizeValue.WPercent - GrainSizeValue.WPercentc) ^ 2, 3)
                        Else
                            GrainSizeValue.OValue = 0
                        End If
                    End If
                    ' Fitted interval shares are differences of successive fitted cumulative
                    ' values, set to 0 when the rise is 0.001 or less; the first point keeps its
                    ' cumulative value.
                    If Count0 = 0 Then
                        GrainSizeValue.FPercentc = GrainSizeValue.WPercentc
                        GrainSizeValue.FPercentc1 = GrainSizeValue.WPercentc1
                        GrainSizeValue.FPercentc2 = GrainSizeValue.WPercentc2
                    Else
                        If Not IsNothing(PreviousGrainSizeValue0) Then
                            If GrainSizeValue.WPercentc > PreviousGrainSizeValue0.WPercentc + 0.001 Then
                                GrainSizeValue.FPercentc = GrainSizeValue.WPercentc - PreviousGrainSizeValue0.WPercentc
                            Else
                                GrainSizeValue.FPercentc = 0
                            End If
                            If GrainSizeValue.WPercentc1 > PreviousGrainSizeValue0.WPercentc1 + 0.001 Then
                                GrainSizeValue.FPercentc1 = GrainSizeValue.WPercentc1 - PreviousGrainSizeValue0.WPercentc1
                            Else
                                GrainSizeValue.FPercentc1 = 0
                            End If
                            If GrainSizeValue.WPercentc2 > PreviousGrainSizeValue0.WPercentc2 + 0.001 Then
                                GrainSizeValue.FPercentc2 = GrainSizeValue.WPercentc2 - PreviousGrainSizeValue0.WPercentc2
                            Else
                                GrainSizeValue.FPercentc2 = 0
                            End If
                        End If
                    End If
                    ' Volume shares are VolCoef times the interval share, so 0.8 and 25 give 20; a
                    ' negative share carries -999 instead.
                    If GrainSizeValue.FPercentc >= 0 Then
                        GrainSizeValue.VPercentc = Math.Round(nz(VolCoef, 0.8, -999) * GrainSizeValue.FPercentc, 3)
                    Else
                        GrainSizeValue.VPercentc = -999
                    End If
                    If GrainSizeValue.FPercentc1 >= 0 Then
                        GrainSizeValue.VPercentc1 = Math.Round(nz(VolCoef, 0.8, -999) * GrainSizeValue.FPercentc1, 3)
                    Else
                        GrainSizeValue.VPercentc1 = -999
                    End If
                    If GrainSizeValue.FPercentc2 >= 0 Then
                        GrainSizeValue.VPercentc2 = Math.Round(nz(VolCoef, 0.8, -999) * GrainSizeValue.FPercentc2, 3)
                    Else
                        GrainSizeValue.VPercentc2 = -999
                    End If

                    ' Stone counts are integrated only over intervals whose lower diameter exceeds
                    ' 60; the -1 start value makes GetStones split the interval at least once.
                    If Count0 > 0 AndAlso PreviousGrainSizeValue0.Diameter > 60 Then
                        GrainSizeValue.NStones = GetStones(D50c, KValue, PreviousGrainSizeValue0.Diameter, GrainSizeValue.Diameter, -1)
                        GrainSizeValue.NStones1 = GetStones(D50c2, KValue2, PreviousGrainSizeValue0.Diameter, GrainSizeValue.Diameter, -1)
                        GrainSizeValue.NStones2 = GetStones(D50c1, KValue1, PreviousGrainSizeValue0.Diameter, GrainSizeValue.Diameter, -1)
                    End If

                    ' Only fitted points become the previous point, so interval shares and stone
                    ' counts skip over points that failed the fit check.
                    PreviousGrainSizeValue0 = GrainSizeValue
                    Count0 = Count0 + 1
                End If
                ' Every point's row is updated, including the placeholders and the points skipped
                ' by the fit branch.
                GrainSizeValue.UpdateRow()
            Next
            ' UC comes from the measured D-values, alongside the fitted UCc.
            If D10 > 0 And D60 > 0 Then
                UC = VFix(D60 / D10, 3)
            End If
            If P16 > 0 And P16 < 100 Then P16 = VFix(100 - P16, 3)
            If P75 > 0 And P75 < 100 Then P75 = VFix(100 - P75, 3)
            ' All results reach this GrainSize's own row only here.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Distance is added to the sample's Depth1; Depth, Depth1 and Depth2 all return the same sum.
    ''' </summary>
    Public Function Depth() As Single
        Return Sample.Depth1 + Distance
    End Function
    Public Function Depth1() As Single
        Return Sample.Depth1 + Distance
    End Function
    Public Function Depth2() As Single
        Return Sample.Depth1 + Distance
    End Function
    ''' <summary>
    ''' Distances are Single, so the match uses a 0.0001 tolerance rather than equality.
    ''' </summary>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of GrainSize)
        Return Function(GrainSize As GrainSize) Math.Abs(GrainSize.Distance - Distance) < 0.0001
    End Function
    Public Shared Function FindByGrainSizeId(ByVal GrainSizeId As Guid) As Predicate(Of GrainSize)
        Return Function(GrainSize As GrainSize) GrainSize.GrainSizeId = GrainSizeId
    End Function
#End Region
    ''' <summary>
    ''' Returns the fitted percentage between 63 and 4000: the difference of the curve at the two
    ''' diameters, where the 1/2 terms of GetW cancel. A negative D50c or KValue, such as the -999
    ''' marker, gives -999.
    ''' </summary>
    Public Function GetW63()
        Dim X As Double
        Dim Beta63 As Double
        Dim Beta200 As Double
        If D50c < 0 OrElse KValue < 0 Then
            Return (-999)
        End If
        Beta200 = Atan(KValue * Log10(4000 / D50c))
        Beta63 = Atan(KValue * Log10(63 / D50c))
        X = (1 / Math.PI) * (Beta200 - Beta63)
        X = X * 100
        Return X
    End Function
    ''' <summary>
    ''' Returns the cumulative percent of the fitted curve at diameter d: 50 + 100 / pi *
    ''' atan(KValue * log10(d / D50c)). It gives 50 at D50c and tends to 0 and 100 at the ends; with
    ''' KValue 2, d = 10 * D50c gives about 85.2.
    ''' </summary>
    Public Function GetW(ByVal d As Double)
        Dim X As Double
        Dim Beta As Double
        If d < 0 OrElse D50c < 0 OrElse KValue < 0 Then
            Return (-999)
        End If
        Beta = Atan(KValue * Log10(d / D50c))
        X = 1 / 2 + (1 / Math.PI) * Beta
        X = X * 100
        Return X
    End Function
    ''' <summary>
    ''' Evaluates the same curve with the median and spread passed in, so trial values in
    ''' ObjectFunction and the layer curves can be evaluated without touching the properties.
    ''' </summary>
    Public Function GetW(ByVal d As Double, ByVal d50 As Double, ByVal k As Double)
        Dim X As Double
        Dim Beta As Double
        If d < 0 OrElse d50 < 0 OrElse k < 0 Then
            Return (-999)
        End If
        Beta = Atan(k * Log10(d / d50))
        X = 1 / 2 + (1 / Math.PI) * Beta
        X = X * 100
        Return X
    End Function
    ''' <summary>
    ''' Inverse of GetW: returns the diameter at which the fitted curve reaches W percent. With
    ''' KValue 2, W 60 gives about 1.45 * D50c and W 10 about 0.0289 * D50c.
    ''' </summary>
    Public Function GetD(ByVal W As Double) As Double
        Dim Beta As Double
        Dim X As Double
        ' Solves W = 50 + 100 / pi * atan(KValue * Beta) for Beta = log10(d / D50c); there is no
        ' guard, so KValue must be non-zero and D50c set.
        Beta = Tan(PI * (W / 100 - 1 / 2)) / KValue
        X = D50c * 10 ^ Beta
        Return X
    End Function
    ''' <summary>
    ''' Estimates the spread from the first available pair of measured D-values, in the order tested
    ''' below, by applying GetW's inverse at both: the tan terms differ by KValue * log10(D1 / D2).
    ''' D10 0.02 and D50 0.2 give about 3.08. The result is held between 0.65 and 40, and 4 is used
    ''' when no pair exists.
    ''' </summary>
    Public Function GetKValueInit() As Double
        Dim GO As Boolean = False
        Dim D1 As Double
        Dim D2 As Double
        Dim W1 As Double
        Dim W2 As Double
        Dim VTEMP4 As Double
        If D10 > 0 AndAlso D50 > 0 Then
            GO = True
            D1 = D10
            W1 = 10
            D2 = D50
            W2 = 50
        ElseIf D50 > 0 AndAlso D60 > 0 Then
            GO = True
            D1 = D50
            W1 = 50
            D2 = D60
            W2 = 60
        ElseIf D15 > 0 AndAlso D60 > 0 Then
            GO = True
            D1 = D15
            W1 = 15
            D2 = D60
            W2 = 60
        ElseIf D25 > 0 AndAlso D75 > 0 Then
            GO = True
            D1 = D25
            W1 = 25
            D2 = D75
            W2 = 75
        ElseIf D30 > 0 AndAlso D90 > 0 Then
            GO = True
            D1 = D30
            W1 = 30
            D2 = D90
            W2 = 90
        End If
        If GO Then
            VTEMP4 = (Tan(PI * (W1 / 100 - 1 / 2)) - Tan(PI * (W2 / 100 - 1 / 2))) / Log10(D1 / D2)
            If VTEMP4 > 40 Then
                VTEMP4 = 40
            End If
            If VTEMP4 < 0.65 Then
                VTEMP4 = 0.65
            End If
            GetKValueInit = VTEMP4
        Else
            GetKValueInit = 4
        End If
    End Function
    ''' <summary>
    ''' Returns the sum of squared differences between measured and fitted cumulative percent over
    ''' the valid points, in ascending diameter order. A point counts only when its percent exceeds
    ''' the last counted one by more than 0.001, so a run of equal values, such as several at 100,
    ''' adds one term. Wp starts at -1, so the first point always counts. Each term is written to
    ''' the debug output.
    ''' </summary>
    Public Function ObjectFunction(ByVal d50, ByVal k) As Double
        Dim X As Double = 0
        Dim Sum As Double = 0
        Dim GrainSizeValue As GrainSizeValue
        Dim Wp As Single = -1
        For Each GrainSizeValue In (From SizeValue In GrainSizeValues Where SizeValue.Diameter > 0 AndAlso SizeValue.WPercent >= 0 Order By SizeValue.Diameter)
            If GrainSizeValue.WPercent > Wp + 0.001 Then
                X = (GrainSizeValue.WPercent - GetW(GrainSizeValue.Diameter, d50, k)) ^ 2
                Sum += X
                System.Diagnostics.Debug.WriteLine(GrainSizeValue.Diameter.ToString & "  " & X.ToString)
                Wp = GrainSizeValue.WPercent
            End If
        Next
        ObjectFunction = Sum
    End Function
    ''' <summary>
    ''' Minimises ObjectFunction by alternating searches on d50 and k. Each search steps by Delta
    ''' times the current best value, so a value changes by a factor of 1 + Delta and keeps its
    ''' sign; d50 must start positive for the search to move. Up to ten rounds run per step size,
    ''' then the step shrinks tenfold until it falls to about 1e-7. The best d50, k and objective
    ''' are returned ByRef.
    ''' </summary>
    Public Sub BestFit(ByRef d50 As Double, ByRef k As Double, ByRef O As Double)
        Dim Delta As Double
        Dim d50p As Double
        Dim d50c As Double
        Dim kp As Double
        Dim kc As Double
        Dim Op As Double
        Dim Oc As Double
        Dim I As Integer = 0
        d50p = d50
        d50c = d50
        kp = k
        kc = k
        Delta = 0.1
        Op = ObjectFunction(d50p, kp)
        Oc = 0
        While Delta > 0.0000001
            Dim J As Integer = 1
            While True
                I = 0
                d50c = d50p
                ' I = 0 forces one trial; the loop keeps stepping while the last trial improved
                ' and stops after 100 trials. From the second trial on, the previous trial was an
                ' improvement, so it becomes the best point; on exit d50p holds the last
                ' improvement.
                While (I = 0 Or Oc < Op) AndAlso I < 100
                    I = I + 1
                    If I > 1 Then
                        d50p = d50c
                        Op = Oc
                    End If
                    ' With Delta 0.1 and d50 0.2 the trials are 0.22, 0.242, 0.2662 and so on, for
                    ' as long as each one lowers the objective.
                    d50c = d50c + Delta * d50p
                    Oc = ObjectFunction(d50c, kp)
                End While
                ' A first trial that fails upward flips the search downward; a failure in both
                ' directions, or any improvement, moves on to k.
                If I = 1 And Delta > 0 Then
                    Delta = -1 * Delta
                Else
                    Delta = Abs(Delta)
                    While True
                        I = 0
                        kc = kp
                        ' Runs the same search on k with d50p held fixed.
                        While (I = 0 Or Oc < Op) AndAlso I < 100
                            I = I + 1
                            If I > 1 Then
                                kp = kc
                                Op = Oc
                            End If
                            kc = kc + Delta * kp
                            Oc = ObjectFunction(d50p, kc)
                        End While
                        If I = 1 And Delta > 0 Then
                            Delta = -1 * Delta
                        Else
                            Exit While
                        End If
                    End While
                    Delta = Abs(Delta)
                    J = J + 1
                    ' After ten d50-then-k rounds at this step size, the outer loop shrinks the
                    ' step.
                    If J > 10 Then
                        Exit While
                    End If
                End If
            End While
            Delta = Abs(Delta / 10)
        End While
        d50 = d50p
        k = kp
        O = Op
    End Sub
    ''' <summary>
    ''' Estimates how many stones lie between diameters d1 and d2 by integrating A / (d^4 * (1 + k^2
    ''' * log10(d / d50)^2)). That integrand is the slope of the GetW curve, as a fraction, divided
    ''' by a sphere's volume pi * d^3 / 6, and is scaled by VolCoef and 1000000000. The integration
    ''' is adaptive: the interval is halved, each half is estimated with the midpoint rule, and both
    ''' halves are refined until their sum is within 1e-7 of the parent estimate S.
    ''' </summary>
    Public Function GetStones(ByVal d50 As Double, ByVal k As Double, ByVal d1 As Double, ByVal d2 As Double, ByVal S As Double) As Double

        ' A non-positive d50 or k, such as the -999 marker from an unset layer, returns -999.
        If d50 <= 0 OrElse k <= 0 Then
            Return (-999)
        End If

        Dim A As Double
        A = 6 * k / (Math.PI ^ 2 * Math.Log(10)) * VolCoef * 1000000000

        Dim dh As Double
        ' dh is half the interval; d11 and d12 are the midpoints of its two halves.
        dh = (d2 - d1) / 2

        Dim d11 As Double
        d11 = d1 + dh / 2
        Dim d2hc As Double
        d2hc = A * dh / (d11 ^ 4 * (1 + k ^ 2 * (Math.Log10(d11 / d50)) ^ 2))

        Dim d12 As Double
        d12 = d11 + dh
        Dim dh2c As Double
        dh2c = A * dh / (d12 ^ 4 * (1 + k ^ 2 * (Math.Log10(d12 / d50)) ^ 2))

        ' dhc compares the new two-half estimate with the caller's estimate of the whole interval;
        ' it is also written to the debug output.
        Dim dhc As Double = Math.Abs(S - (d2hc + dh2c))

        System.Diagnostics.Debug.WriteLine(dhc)

        ' Each half is recursed with its own midpoint estimate as S, so recursion ends where
        ' halving changes the result by 1e-7 or less.
        If dhc > 0.0000001 Then
            d2hc = GetStones(d50, k, d1, d1 + dh, d2hc)
            dh2c = GetStones(d50, k, d1 + dh, d2, dh2c)
        End If

        Return d2hc + dh2c

    End Function

    ''' <summary>
    ''' Debug helper that evaluates one midpoint term of the GetStones formula with a fixed median,
    ''' spread and 0.8 coefficient and writes it to the debug output; it reads and changes no
    ''' instance state.
    ''' </summary>
    Public Sub Test()
        Dim D001 As Double
        Dim K001 As Double
        Dim A001 As Double
        Dim B001 As Double

        D001 = 0.4391973912715912
        K001 = 1.0514628179393881
        A001 = 6 * K001 / (Math.PI ^ 2 * Math.Log(10))
        B001 = 0.0685 / ((63.0685 ^ 4) * (1 + K001 ^ 2 * (Math.Log10(63.0685 / D001)) ^ 2))
        System.Diagnostics.Debug.WriteLine((A001 * 0.8 * B001 * 1000000000).ToString)

    End Sub


End Class
