''' <summary>
''' One timestamped value of a measurement, with fields kept in step with its data row. Missing
''' numbers are held as -999, times as 1/1/1900, text as "" and ids as Guid.Empty. Load and
''' UpdateRow pass the same fallbacks, so change them together.
''' </summary>
Public Class MeasurementData
    Inherits PointUtilities.PointObject
    Public _MeasurementId As Guid
    Public _ValueId As Guid
    Public _Timestamp As Date
    Public _Attribute As String
    Public _Value As Double
    Public _ValidationId As Integer
    Public _Description As String
    Public _DataSourceId As Guid
    ''' <summary> Containing Project object. </summary>
    Public Project As Project
    ''' <summary> Containing Point object. </summary>
    Public Point As Point
    ''' <summary> Containing Measurement object. </summary>
    Public Measurement As Measurement
    ''' <summary> Measurement id. </summary>
    Public Property MeasurementId As Guid
        Get
            Return _MeasurementId
        End Get
        Set(ByVal value As Guid)
            _MeasurementId = value
        End Set
    End Property
    ''' <summary> Value id. </summary>
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property
    ''' <summary> Timestamp. </summary>
    Public Property Timestamp As Date
        Get
            Return _Timestamp
        End Get
        Set(ByVal value As Date)
            _Timestamp = value
        End Set
    End Property
    ''' <summary> Attribute. </summary>
    Public Property Attribute As String
        Get
            Return _Attribute
        End Get
        Set(ByVal value As String)
            _Attribute = value
        End Set
    End Property
    ''' <summary> Value. </summary>
    Public Property Value As Double
        Get
            Return _Value
        End Get
        Set(ByVal value As Double)
            _Value = value
        End Set
    End Property
    ''' <summary> Validation id. </summary>
    Public Property ValidationId As Integer
        Get
            Return _ValidationId
        End Get
        Set(ByVal value As Integer)
            _ValidationId = value
        End Set
    End Property
    ''' <summary> Description. </summary>
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    ''' <summary> Data source id. </summary>
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property
    ''' <summary> Constructor for a new Measurement object reading from a data row. </summary>
    ''' <param name="Measurement">  Containing Measurement object. </param>
    ''' <param name="DataRow">                Data row to read from. </param>
    Public Sub New( _
          ByVal Measurement As Measurement, _
          ByVal DataRow As DataRow)
        Try
            Me.Measurement = Measurement
            ' Point and Project are taken through the measurement. A Measurement of Nothing fails
            ' here and is reported.
            Me.Point = Me.Measurement.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            ' Errors are shown and not rethrown, so the object may hold only the fields set before
            ' the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Constructor for a new Measurement value record object added to the data table.
    ''' </summary>
    ''' <param name="Measurement">  Containing Measurement object. </param>
    ''' <param name="Timestamp">  Object time. </param>
    ''' <param name="Attribute">  Measurement attribute. </param>
    ''' <param name="Value">  Measurement value. </param>
    ''' <param name="Description">  Description of the measurement. </param>
    Public Sub New( _
          ByVal Measurement As Measurement, _
          ByVal Timestamp As Date, _
          ByVal Attribute As String, _
          ByVal Value As Double, _
          ByVal Description As String)
        Try
            Me.Measurement = Measurement
            Me.Point = Me.Measurement.Point
            Me.Project = Me.Point.Project
            Me.DataRow = Me.Point.PointDataSet.MeasurementValuesDataTab.NewRow
            ' Loading the fresh row first gives the fields not passed in their fallbacks.
            ' ValidationId becomes -999 and DataSourceId becomes Guid.Empty.
            Load(Me.DataRow)
            Me.MeasurementId = Measurement.MeasurementId
            ' A new ValueId on every call keeps repeated values at the same timestamp as separate
            ' rows.
            Me.ValueId = Guid.NewGuid()
            Me.Timestamp = Timestamp
            Me.Attribute = Attribute
            Me.Value = Value
            Me.Description = Description
            UpdateRow()
            ' The row is added only after UpdateRow, so it enters the table with its keys and
            ' values set.
            Me.Point.PointDataSet.MeasurementValuesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Load fields into data row. </summary>
    ''' <param name="DataRow"> Data row containing the values to be loaded. </param>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim MethodName As String = ""
        Try
            Me.MeasurementId = Utilities.Strings.nz(DataRow("MeasurementId"), Guid.Empty)
            Me.ValueId = Utilities.Strings.nz(DataRow("ValueId"), Guid.Empty)
            ' 1/1/1900 marks a missing timestamp. A real reading at that time cannot be told apart
            ' from it.
            Me.Timestamp = Utilities.Strings.nz(DataRow("Timestamp"), #1/1/1900#)
            Me.Attribute = Utilities.Strings.nz(DataRow("Attribute"), "")
            ' A stored value of exactly -999 reads the same as a missing value.
            Me.Value = Utilities.Strings.nz(DataRow("Value"), -999)
            Me.ValidationId = Utilities.Strings.nz(DataRow("ValidationId"), -999)
            Me.Description = Utilities.Strings.nz(DataRow("Description"), "")
            Me.DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Update the data row values from the object values. </summary>
    Public Sub UpdateRow()
        Dim MethodName As String = ""
        Try
            ' This writes to the row held by the object, so Load or the constructor must have set
            ' DataRow first.
            DataRow("MeasurementId") = Utilities.Strings.nulv(Me.MeasurementId, Guid.Empty)
            DataRow("ValueId") = Utilities.Strings.nulv(Me.ValueId, Guid.Empty)
            DataRow("Timestamp") = Utilities.Strings.nulv(Me.Timestamp, #1/1/1900#)
            DataRow("Attribute") = Utilities.Strings.nulv(Me.Attribute, "")
            DataRow("Value") = Utilities.Strings.nulv(Me.Value, -999)
            DataRow("ValidationId") = Utilities.Strings.nulv(Me.ValidationId, -999)
            DataRow("Description") = Utilities.Strings.nulv(Me.Description, "")
            DataRow("DataSourceId") = Utilities.Strings.nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Sets a data source. </summary>
    ''' <param name="DataSourceId"> Identifier for the data source. </param>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' This writes the row directly, so no UpdateRow is needed for this field.
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
