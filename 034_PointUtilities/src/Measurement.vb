' Keeps a measurement of a point in step with one row of the point's measurements table. A
' measurement is either built from an existing row, which Load copies into the fields, or built as
' a new row that UpdateRow fills and then adds to the table. Properties only change fields, and
' the row changes only through UpdateRow or SetDataSource, so callers must call UpdateRow after
' edits. Any exception is shown in a message box and swallowed, so a failed step leaves a partly
' filled object. Option Compare Text makes every string "=" here case-insensitive, which the name
' lookup relies on.
Option Compare Text

Imports DBUtilities
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports Utilities

Partial Public Class Measurement
    Inherits PointObject
    ''' <summary>
    ''' Every property below just reads or writes its public backing field, so assigning the field
    ''' or the property has the same effect, and neither touches DataRow.
    ''' </summary>
    Public _PointId As System.Guid
    Public Property PointId() As System.Guid
        Get
            PointId = _PointId
        End Get
        Set(ByVal Value As System.Guid)
            _PointId = Value
        End Set
    End Property
    Public _MeasurementId As System.Guid
    Public Property MeasurementId() As System.Guid
        Get
            MeasurementId = _MeasurementId
        End Get
        Set(ByVal Value As System.Guid)
            _MeasurementId = Value
        End Set
    End Property
    Public _MeasurementNo As Integer
    Public Property MeasurementNo() As Integer
        Get
            MeasurementNo = _MeasurementNo
        End Get
        Set(ByVal Value As Integer)
            _MeasurementNo = Value
        End Set
    End Property
    Public _Measurement As String
    Public Property MeasurementName() As String
        Get
            MeasurementName = _Measurement
        End Get
        Set(ByVal Value As String)
            _Measurement = Value
        End Set
    End Property
    Public _AliasName As String
    Public Property AliasName() As String
        Get
            AliasName = _AliasName
        End Get
        Set(ByVal Value As String)
            _AliasName = Value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public _DurationId As String
    Public Property DurationId() As String
        Get
            DurationId = _DurationId
        End Get
        Set(ByVal Value As String)
            _DurationId = Value
        End Set
    End Property
    Public _ParameterId As Long
    Public Property ParameterId() As Long
        Get
            ParameterId = _ParameterId
        End Get
        Set(ByVal Value As Long)
            _ParameterId = Value
        End Set
    End Property
    Public _UnitId As Integer
    Public Property UnitId() As Integer
        Get
            UnitId = _UnitId
        End Get
        Set(ByVal Value As Integer)
            _UnitId = Value
        End Set
    End Property
    Public _Unit As String
    Public Property Unit() As String
        Get
            Unit = _Unit
        End Get
        Set(ByVal Value As String)
            _Unit = Value
        End Set
    End Property
    Public _MethodId As Long
    Public Property MethodId() As Long
        Get
            MethodId = _MethodId
        End Get
        Set(ByVal Value As Long)
            _MethodId = Value
        End Set
    End Property
    Public _AggregationId As String
    Public Property AggregationId() As String
        Get
            AggregationId = _AggregationId
        End Get
        Set(ByVal Value As String)
            _AggregationId = Value
        End Set
    End Property
    Public _Limit As Double
    Public Property Limit() As Double
        Get
            Limit = _Limit
        End Get
        Set(ByVal Value As Double)
            _Limit = Value
        End Set
    End Property
    Public _Factor As Double
    Public Property Factor() As Double
        Get
            Factor = _Factor
        End Get
        Set(ByVal Value As Double)
            _Factor = Value
        End Set
    End Property
    Public _Type As String
    Public Property Type() As String
        Get
            Type = _Type
        End Get
        Set(ByVal Value As String)
            _Type = Value
        End Set
    End Property
    Public _MissingData As Boolean
    Public Property MissingData() As Boolean
        Get
            MissingData = _MissingData
        End Get
        Set(ByVal Value As Boolean)
            _MissingData = Value
        End Set
    End Property
    Public _ValueMin As Double
    Public Property ValueMin() As Double
        Get
            ValueMin = _ValueMin
        End Get
        Set(ByVal Value As Double)
            _ValueMin = Value
        End Set
    End Property
    Public _ValueMax As Double
    Public Property ValueMax() As Double
        Get
            ValueMax = _ValueMax
        End Get
        Set(ByVal Value As Double)
            _ValueMax = Value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Active = _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    Public _DataSourceId As System.Guid
    Public Property DataSourceId() As System.Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(ByVal Value As System.Guid)
            _DataSourceId = Value
        End Set
    End Property
    ''' <summary>
    ''' Point is the owner of the measurement and provides both Project and the dataset whose
    ''' measurements table holds DataRow.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public DTLast As Date
    ''' <summary>
    ''' Wraps a row already in the table; keeping it in DataRow lets a later UpdateRow write edits
    ''' back to this same row. A Nothing Point fails at the Project lookup, and since the error is
    ''' only shown, Load never runs.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new measurement row for Point; fields not set here keep their type defaults (0,
    ''' Nothing or Guid.Empty), which UpdateRow then writes into the row.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal MeasurementNo As Integer, ByVal Measurement As String, ByVal AliasName As String, ByVal Unit As String)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            ' NewRow gives a row with the table's columns but not yet part of the table.
            Me.DataRow = Me.Point.PointDataSet.MeasurementsDataTab.NewRow()
            Me.PointId = Point.PointId
            Me.MeasurementNo = MeasurementNo
            Me.MeasurementName = Measurement
            Me.AliasName = AliasName
            Me.Unit = Unit
            ' New measurements start active with duration "w"; rows loaded by Load get an empty
            ' DurationId when the column is null.
            Me.DurationId = "w"
            Me.Active = True
            ' The row is filled before Rows.Add, so it enters the table with its values already in
            ' place.
            Call Me.UpdateRow()
            Me.Point.PointDataSet.MeasurementsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every column into its field, giving each nz call a fallback value: -999 for numbers,
    ''' an empty string for text, Guid.Empty for ids and False for the two flags.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim SourceText As String = ""
        Try
            Me.PointId = Utilities.nz(DataRow.Item("PointId"), Guid.Empty)
            Me.MeasurementId = Utilities.nz(DataRow.Item("MeasurementId"), Guid.Empty)
            ' UpdateRow uses these same fallbacks, so a Load then UpdateRow round trip writes the
            ' fallback back, not the original null.
            Me.MeasurementNo = Utilities.nz(DataRow.Item("MeasurementNo"), -999)
            Me.MeasurementName = Utilities.nz(DataRow.Item("Measurement"), "")
            Me.AliasName = Utilities.nz(DataRow.Item("Alias"), "")
            Me.Description = Utilities.nz(DataRow.Item("Description"), "")
            Me.DurationId = Utilities.nz(DataRow.Item("DurationId"), "")
            Me.ParameterId = Utilities.nz(DataRow.Item("ParameterId"), -999)
            Me.UnitId = Utilities.nz(DataRow.Item("UnitId"), -999)
            Me.Unit = Utilities.nz(DataRow.Item("Unit"), "")
            Me.MethodId = Utilities.nz(DataRow.Item("MethodId"), -999)
            Me.AggregationId = Utilities.nz(DataRow.Item("AggregationId"), "")
            ' A Limit, Factor, ValueMin or ValueMax that really is -999 cannot be told apart from
            ' one that used the fallback.
            Me.Limit = Utilities.nz(DataRow.Item("Limit"), -999)
            Me.Factor = Utilities.nz(DataRow.Item("Factor"), -999)
            Me.Type = Utilities.nz(DataRow.Item("Type"), "")
            Me.MissingData = Utilities.nz(DataRow.Item("MissingData"), False)
            Me.ValueMin = Utilities.nz(DataRow.Item("ValueMin"), -999)
            Me.ValueMax = Utilities.nz(DataRow.Item("ValueMax"), -999)
            Me.Active = Utilities.nz(DataRow.Item("Active"), False)
            Me.DataSourceId = Utilities.nz(DataRow.Item("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every field back into DataRow, using the same column names and fallback values as
    ''' Load, so the two methods must change together when a column is added.
    ''' </summary>
    Public Sub UpdateRow()
        Dim SourceText As String = ""
        Try
            Me.DataRow.Item("PointId") = Utilities.nulv(Me.PointId, Guid.Empty)
            Me.DataRow.Item("MeasurementId") = Utilities.nulv(Me.MeasurementId, Guid.Empty)
            Me.DataRow.Item("MeasurementNo") = Utilities.nulv(Me.MeasurementNo, -999)
            Me.DataRow.Item("Measurement") = Utilities.nulv(Me.MeasurementName, "")
            Me.DataRow.Item("Alias") = Utilities.nulv(Me.AliasName, "")
            Me.DataRow.Item("Description") = Utilities.nulv(Me.Description, "")
            Me.DataRow.Item("DurationId") = Utilities.nulv(Me.DurationId, "")
            Me.DataRow.Item("ParameterId") = Utilities.nulv(Me.ParameterId, -999)
            Me.DataRow.Item("UnitId") = Utilities.nulv(Me.UnitId, -999)
            Me.DataRow.Item("Unit") = Utilities.nulv(Me.Unit, "")
            Me.DataRow.Item("MethodId") = Utilities.nulv(Me.MethodId, -999)
            Me.DataRow.Item("AggregationId") = Utilities.nulv(Me.AggregationId, "")
            Me.DataRow.Item("Limit") = Utilities.nulv(Me.Limit, -999)
            Me.DataRow.Item("Factor") = Utilities.nulv(Me.Factor, -999)
            Me.DataRow.Item("Type") = Utilities.nulv(Me.Type, "")
            ' MissingData and Active are Booleans, a value type that always has a value, so they
            ' go into the row directly.
            Me.DataRow.Item("MissingData") = Me.MissingData
            Me.DataRow.Item("ValueMin") = Utilities.nulv(Me.ValueMin, -999)
            Me.DataRow.Item("ValueMax") = Utilities.nulv(Me.ValueMax, -999)
            Me.DataRow.Item("Active") = Me.Active
            Me.DataRow.Item("DataSourceId") = Utilities.nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Changes just the data source id in both the field and the row, without writing any other
    ''' fields.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As System.Guid)
        Try
            Me.DataSourceId = DataSourceId
            Me.DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for List(Of Measurement).Find and similar calls that matches on the exact
    ''' MeasurementId.
    ''' </summary>
    Public Shared Function FindByMeasurementId(ByVal MeasurementId As Guid) As Predicate(Of Measurement)
        Return Function(Measurement2 As Measurement) MeasurementId = Measurement2.MeasurementId
    End Function
    Public Shared Function FindByMeasurement(ByVal [Measurement] As String) As Predicate(Of Measurement)
        ' Matches either the name or the alias; only the stored values are trimmed, so the
        ' argument must come without extra spaces. With Option Compare Text, "Temp" matches a
        ' stored name " temp ", because Trim gives "temp" and the compare ignores case.
        Return Function(Measurement2 As Measurement) [Measurement] = Trim(Measurement2.MeasurementName) OrElse [Measurement] = Trim(Measurement2.AliasName)
    End Function
End Class
