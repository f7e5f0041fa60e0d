Imports Utilities.DataConversion
Imports Utilities.Strings
Imports Utilities.Database
Imports Utilities.VariableTypes
Imports System.Math
Partial Public Class GrainSizeValue
    Inherits PointUtilities.PointObject
    '***** Hydrometer test values *****
    Public _TestId As Guid
    ''' <summary>
    ''' TestId holds the parent GrainSizeTest's key, and ValueId is this row's own key, a new Guid
    ''' for every value created here.
    ''' </summary>
    Public _ValueId As Guid
    Public _Diameter As Double
    Public _Label As String
    '**** Percent of total sample
    Public _WPercent As Single
    Public _WPercentc As Single
    Public _WPercentc1 As Single
    Public _WPercentc2 As Single
    Public _FPercent As Single
    Public _FPercentc As Single
    Public _FPercentc1 As Single
    Public _FPercentc2 As Single
    Public _VPercentc As Single
    Public _VPercentc1 As Single
    Public _VPercentc2 As Single
    Public _NStones As Single
    Public _NStones1 As Single
    Public _NStones2 As Single
    ''' <summary>
    ''' Diameter and OValue are Double while the measured values are Single, which holds only about
    ''' seven significant digits.
    ''' </summary>
    Public _OValue As Double            'Orifice stoke's diameter
    Public _Weight As Single
    Public _WTare As Single
    Public _TestTime As Single
    Public _HydReading As Single
    Public _Temperature As Single
    '**** Object parents
    Public Project As Project
    ''' <summary>
    ''' The parent links are filled from GrainSizeTest upward, one step at a time, by the
    ''' constructors below.
    ''' </summary>
    Public Point As Point
    Public Sample As Sample
    Public GrainSize As GrainSize
    Public GrainSizeTest As GrainSizeTest
#Region "Properties"
    ''' <summary>
    ''' The property setters only change the field and never touch DataRow, so nothing reaches the
    ''' table until UpdateRow or UpdateRowKeys is called.
    ''' </summary>
    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal Value As Guid)
            _TestId = Value
        End Set
    End Property
    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal Value As Guid)
            _ValueId = Value
        End Set
    End Property
    Public Property Diameter() As Double
        Get
            Return _Diameter
        End Get
        Set(ByVal Value As Double)
            _Diameter = Value
        End Set
    End Property
    Public Property Label() As String
        Get
            Return _Label
        End Get
        Set(ByVal Value As String)
            _Label = Value
        End Set
    End Property
    ''' <summary>
    ''' Weight percent finer by dry seive analysis
    ''' Weight of loose soil stuck to out side of sieve is added to the 
    ''' weight of sample passing through the sieve.
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property WPercent() As Single
        Get
            Return _WPercent
        End Get
        Set(ByVal Value As Single)
            _WPercent = Value
        End Set
    End Property
    ''' <summary>
    ''' Weight percent finer by dry seive analysis
    ''' Weight of loose soil stuck to out side of sieve is added to the 
    ''' weight of sample passing through the sieve.
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property WPercentc() As Single
        Get
            Return _WPercentc
        End Get
        Set(ByVal Value As Single)
            _WPercentc = Value
        End Set
    End Property
    ''' <summary>
    ''' Weight percent finer by dry seive analysis
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property WPercentc1() As Single
        Get
            Return _WPercentc1
        End Get
        Set(ByVal Value As Single)
            _WPercentc1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Weight percent finer by dry seive analysis, Complex
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property WPercentc2() As Single
        Get
            Return _WPercentc2
        End Get
        Set(ByVal Value As Single)
            _WPercentc2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated weight percent of soil with diamter less than or equal to a given
    ''' diameter obtained by a hydrometer analysis.User must supply the percent by 
    ''' conventional sieving of component with diameter greater than 0.074mm (No. 200 sieve)
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property FPercent() As Single
        Get
            Return _FPercent
        End Get
        Set(ByVal Value As Single)
            _FPercent = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated weight percent of soil with diamter less than or equal to a given
    ''' diameter obtained by a hydrometer analysis.
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than 0.074mm (No. 200 sieve)
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property FPercentc() As Single
        Get
            Return _FPercentc
        End Get
        Set(ByVal Value As Single)
            _FPercentc = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated weight percent of soil with diamter less than or equal to a given
    ''' diameter obtained by a hydrometer analysis.
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than 0.074mm (No. 200 sieve)
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property FPercentc1() As Single
        Get
            Return _FPercentc1
        End Get
        Set(ByVal Value As Single)
            _FPercentc1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated weight percent of soil with diamter less than or equal to a given
    ''' diameter obtained by a hydrometer analysis. Complex
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than 0.074mm (No. 200 sieve)
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property FPercentc2() As Single
        Get
            Return _FPercentc2
        End Get
        Set(ByVal Value As Single)
            _FPercentc2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated grain volume percent of soil with diamter less than or equal to a 
    ''' given diameter.
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than stone diameter 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property VPercentc() As Single
        Get
            Return _VPercentc
        End Get
        Set(ByVal Value As Single)
            _VPercentc = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated grain volume percent of soil with diamter less than or equal to a 
    ''' given diameter.
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than stone diameter 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property VPercentc1() As Single
        Get
            Return _VPercentc1
        End Get
        Set(ByVal Value As Single)
            _VPercentc1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated grain volume percent of soil with diamter less than or equal to a 
    ''' given diameter. Complex
    ''' User must supply the percent by conventional sieving of component with diameter 
    ''' greater than stone diameter 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Percent weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property VPercentc2() As Single
        Get
            Return _VPercentc2
        End Get
        Set(ByVal Value As Single)
            _VPercentc2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated number of stones with diamter less than or equal to a given
    ''' diameter. User must supply the percent by conventional sieving of component 
    ''' with diameter greater than stone diameter. 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Number of stones</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property NStones() As Single
        Get
            Return _NStones
        End Get
        Set(ByVal Value As Single)
            _NStones = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated number of stones with diamter less than or equal to a given
    ''' diameter. User must supply the percent by conventional sieving of component 
    ''' with diameter greater than stone diameter. 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Number of stones</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property NStones1() As Single
        Get
            Return _NStones1
        End Get
        Set(ByVal Value As Single)
            _NStones1 = Value
        End Set
    End Property
    ''' <summary>
    ''' Accumulated number of stones with diamter less than or equal to a given
    ''' diameter. User must supply the percent by conventional sieving of component 
    ''' with diameter greater than stone diameter. 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Number of stones</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property NStones2() As Single
        Get
            Return _NStones2
        End Get
        Set(ByVal Value As Single)
            _NStones2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Stokes diameter for the corresponding TestTime
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Diameter of orifice</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property OValue() As Double
        Get
            Return _OValue
        End Get
        Set(ByVal Value As Double)
            _OValue = Value
        End Set
    End Property
    Public Property Weight() As Single
        Get
            Return _Weight
        End Get
        Set(ByVal Value As Single)
            _Weight = Value
        End Set
    End Property
    ''' <summary>
    ''' Tare of total sample from visual observations
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Weight</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property WTare() As Single
        Get
            Return _WTare
        End Get
        Set(ByVal Value As Single)
            _WTare = Value
        End Set
    End Property
    ''' <summary>
    '''  Time of the hydtrometer reading 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Time in minutes</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property TestTime() As Single
        Get
            Return _TestTime
        End Get
        Set(ByVal Value As Single)
            _TestTime = Value
        End Set
    End Property
    Public Property HydReading() As Single
        Get
            Return _HydReading
        End Get
        Set(ByVal Value As Single)
            _HydReading = Value
        End Set
    End Property
    ''' <summary>
    '''  Temperature of the bath corresponding to the time of the hydrometer reading 
    ''' </summary>
    ''' <value>Value which may be missing</value>
    ''' <returns>Temperture in Celsius</returns>
    ''' <remarks>-999 indicates missing value</remarks>
    Public Property Temperature() As Single
        Get
            Return _Temperature
        End Get
        Set(ByVal Value As Single)
            _Temperature = Value
        End Set
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Constructor creating an object form a data row
    ''' </summary>
    ''' <param name="GrainSizeTest">Parent GrainSizeTEst object</param>
    ''' <param name="DataRow">DataRow object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal GrainSizeTest As GrainSizeTest, ByVal DataRow As DataRow)
        ' Each link is read from the one before it, so GrainSizeTest must already reach GrainSize,
        ' Sample, Point and Project. A break anywhere shows a message box and leaves the later
        ' links and the field values unset.
        Try
            Me.GrainSizeTest = GrainSizeTest
            Me.GrainSize = Me.GrainSizeTest.GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            ' This object keeps the caller's row, so UpdateRow writes into that same row.
            Call Me.Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Constructor creating and adding a new datarow
    ''' </summary>
    ''' <param name="GrainSizeTest"></param>
    ''' <remarks>By the data row is added to the table</remarks>
    Public Sub New(ByVal GrainSizeTest As GrainSizeTest)
        Try
            Me.GrainSizeTest = GrainSizeTest
            Me.GrainSize = Me.GrainSizeTest.GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            ' Load runs on the new row first so every field starts from what the row holds, and
            ' only the keys are set afterwards.
            DataRow = Point.PointDataSet.GrainSizeValuesDataTab.NewRow
            Call Load(DataRow)
            TestId = GrainSizeTest.TestId
            ValueId = Guid.NewGuid
            ' The row is filled before it is added, so it enters GrainSizeValuesDataTab already
            ' holding its TestId and ValueId.
            UpdateRow()
            Point.PointDataSet.GrainSizeValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the other value's row into this one and reloads the fields from it. With KeepKey this
    ''' object keeps its own TestId and ValueId and stays a separate row.
    ''' </summary>
    Public Sub Copy(ByVal GrainSizeValue As GrainSizeValue, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are saved before the copy because copying the row may overwrite them.
            Dim OTestId As Guid = TestId
            Dim OValueId As Guid = ValueId
            DBUtilities.dbMisc.CopyDataRow(GrainSizeValue.DataRow, Me.DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                TestId = OTestId
                ValueId = OValueId
                ' Only the key columns are written back, so the copied data columns stay exactly
                ' as CopyDataRow left them.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Missing text becomes "" and missing keys become Guid.Empty. Missing numbers become -999, the
    ''' marker the property comments describe, so code using these values must test for -999 before
    ''' doing arithmetic.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            TestId = nz(DataRow.Item("TestId"), Guid.Empty)
            ValueId = nz(DataRow.Item("ValueId"), Guid.Empty)
            ' Diameter is a Double, so -999 is exact here, and FindByDiameter(-999) matches every
            ' row with a missing diameter.
            Diameter = nz(DataRow.Item("Diameter"), -999)
            Label = nz(DataRow.Item("Label"), "")
            '**** Percent of total sample
            WPercent = nz(DataRow.Item("WPercent"), -999)
            WPercentc = nz(DataRow.Item("WPercentc"), -999)
            WPercentc1 = nz(DataRow.Item("WPercentc1"), -999)
            WPercentc2 = nz(DataRow.Item("WPercentc2"), -999)
            FPercent = nz(DataRow.Item("FPercent"), -999)
            FPercentc = nz(DataRow.Item("FPercentc"), -999)
            FPercentc1 = nz(DataRow.Item("FPercentc1"), -999)
            FPercentc2 = nz(DataRow.Item("FPercentc2"), -999)
            VPercentc = nz(DataRow.Item("VPercentc"), -999)
            VPercentc1 = nz(DataRow.Item("VPercentc1"), -999)
            VPercentc2 = nz(DataRow.Item("VPercentc2"), -999)
            NStones = nz(DataRow.Item("NStones"), -999)
            NStones1 = nz(DataRow.Item("NStones1"), -999)
            NStones2 = nz(DataRow.Item("NStones2"), -999)
            OValue = nz(DataRow.Item("OValue"), -999)        'Orifice stoke's diameter
            Weight = nz(DataRow.Item("Weight"), -999)
            WTare = nz(DataRow.Item("WTare"), -999)
            TestTime = nz(DataRow.Item("TestTime"), -999)
            HydReading = nz(DataRow.Item("HydReading"), -999)
            Temperature = nz(DataRow.Item("Temperature"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Constructor creating a new data row and initailizing it to be used to
    ''' collect values for a grain size from a wash sieving
    ''' </summary>
    ''' <param name="GrainSizeTest">Parent object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal GrainSizeTest As GrainSizeTest, ByVal Sieve As SieveDiameter)
        ' This constructor sets only GrainSizeTest among the parents and takes its row from
        ' GrainSizesDataTab.
        Try
            Me.GrainSizeTest = GrainSizeTest
            DataRow = Me.GrainSizeTest.GrainSize.Sample.Point.PointDataSet.GrainSizesDataTab.NewRow
            TestId = Me.GrainSizeTest.TestId
            ValueId = Guid.NewGuid
            ' Every measured value starts at -999, so only the sieve diameter counts as known
            ' until results are entered.
            Diameter = Sieve.Diameter
            WPercent = -999
            WPercentc = -999
            WPercentc1 = -999
            WPercentc2 = -999
            FPercent = -999
            FPercentc = -999
            FPercentc1 = -999
            FPercentc2 = -999
            VPercentc = -999
            VPercentc1 = -999
            VPercentc2 = -999
            NStones = -999
            NStones1 = -999
            NStones2 = -999
            OValue = -999
            Weight = -999
            WTare = -999
            TestTime = -999
            HydReading = -999
            Temperature = -999
            ' No Rows.Add follows the UpdateRow here.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Constuctor to create a grain siez values for a hydrometer test
    ''' </summary>
    ''' <param name="GrainSizeTest">Parent GrainSizeTest object</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal GrainSizeTest As GrainSizeTest, ByVal Diameter As Double, _
                   ByVal Tare As Single, Optional ByVal TestTime As Single = -999)
        Try
            Me.GrainSizeTest = GrainSizeTest
            Me.GrainSize = Me.GrainSizeTest.GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            DataRow = Point.PointDataSet.GrainSizeValuesDataTab.NewRow
            TestId = Me.GrainSizeTest.TestId
            ValueId = Guid.NewGuid
            ' Me. is needed because the parameters Diameter and TestTime hide the properties of
            ' the same name.
            Me.Diameter = Diameter
            WPercent = -999
            WPercentc = -999
            WPercentc1 = -999
            WPercentc2 = -999
            FPercent = -999
            FPercentc = -999
            FPercentc1 = -999
            FPercentc2 = -999
            VPercentc = -999
            VPercentc1 = -999
            VPercentc2 = -999
            NStones = -999
            NStones1 = -999
            NStones2 = -999
            OValue = -999
            Weight = -999
            ' The Tare argument is stored as WTare, and Weight stays -999 until it is measured.
            WTare = Tare
            Me.TestTime = TestTime
            HydReading = -999
            Temperature = -999
            UpdateRow()
            ' Add comes after UpdateRow so the row joins the table with all its columns filled.
            Point.PointDataSet.GrainSizeValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' In ADO.NET a row that was added and never accepted leaves the table at once. Otherwise it
    ''' stays marked Deleted until AcceptChanges, and reading its items then throws.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, for Copy with KeepKey. Every other column is left as it is.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
            DataRow.Item("ValueId") = nulv(ValueId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property into DataRow and mirrors Load column for column. A new column needs a
    ''' line in both.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
            DataRow.Item("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow.Item("Diameter") = nulv(Diameter, -999)
            DataRow.Item("Label") = nulv(Label, "")
            '**** Percent of total sample
            DataRow.Item("WPercent") = nulv(WPercent, -999)
            DataRow.Item("WPercentc") = nulv(WPercentc, -999)
            DataRow.Item("WPercentc1") = nulv(WPercentc1, -999)
            DataRow.Item("WPercentc2") = nulv(WPercentc2, -999)
            DataRow.Item("FPercent") = nulv(FPercent, -999)
            DataRow.Item("FPercentc") = nulv(FPercentc, -999)
            DataRow.Item("FPercentc1") = nulv(FPercentc1, -999)
            DataRow.Item("FPercentc2") = nulv(FPercentc2, -999)
            DataRow.Item("VPercentc") = nulv(VPercentc, -999)
            DataRow.Item("VPercentc1") = nulv(VPercentc1, -999)
            DataRow.Item("VPercentc2") = nulv(VPercentc2, -999)
            DataRow.Item("NStones") = nulv(NStones, -999)
            DataRow.Item("NStones1") = nulv(NStones1, -999)
            DataRow.Item("NStones2") = nulv(NStones2, -999)
            DataRow.Item("OValue") = nulv(OValue, -999)
            DataRow.Item("Weight") = nulv(Weight, -999)
            DataRow.Item("WTare") = nulv(WTare, -999)
            DataRow.Item("TestTime") = nulv(TestTime, -999)
            DataRow.Item("HydReading") = nulv(HydReading, -999)
            DataRow.Item("Temperature") = nulv(Temperature, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The predicate suits List(Of GrainSizeValue).Find or FindAll, and the Diameter it captures
    ''' stays fixed for its lifetime.
    ''' </summary>
    Public Shared Function FindByDiameter(ByVal Diameter As Double) As Predicate(Of GrainSizeValue)
        ' An absolute tolerance of 1e-9 absorbs rounding in diameters held as Double. For example,
        ' 0.1 + 0.2 and 0.3 differ by about 5.5e-17 and still match, while 0.075 and 0.074 do not.
        Return Function(GrainSizeValue2 As GrainSizeValue) Math.Abs(GrainSizeValue2.Diameter - Diameter) < 0.000000001
    End Function

End Class
