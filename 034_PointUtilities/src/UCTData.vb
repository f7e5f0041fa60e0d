' Wraps one row of the point data set's UCTDataTab as a test record belonging to a Sample, with a
' typed property for each column. Load copies the columns into the properties and builds a
' UCTValue for each child row reached through the UCTDataUCTValues relation. UpdateRow and
' UpdateRowKeys write the properties back, so a property edit reaches the row only after one of
' them runs. The constructors set Sample, Point and Project from the sample before any row work,
' because Load reads Point.PointDataSet. Each method catches its errors and shows them in a
' message box instead of throwing, so a failed call can leave the object partly filled.
Imports DBUtilities.dbMisc
Imports Utilities.Strings
Imports ProjectionUtilities

Public Class UCTData
  Inherits PointObject

  ''' <summary>
  ''' SampleId links the record to its Sample. TestId is the record's own key, and UCTValue rows
  ''' reuse it to point back here.
  ''' </summary>
  Public _SampleId, _TestId As Guid
  Public Property SampleId() As Guid
    Get
      Return _SampleId
    End Get
    Set(ByVal Value As Guid)
      _SampleId = Value
    End Set
  End Property
  Public Property TestId() As Guid
    Get
      Return _TestId
    End Get
    Set(ByVal Value As Guid)
      _TestId = Value
    End Set
  End Property

  Public _Distance As Single
  Public Property Distance() As Single
    Get
      Return _Distance
    End Get
    Set(ByVal Value As Single)
      _Distance = Value
    End Set
  End Property

  Public _MC As Single
  Public Property MC() As Single
    Get
      Return _MC
    End Get
    Set(ByVal Value As Single)
      _MC = Value
    End Set
  End Property

  Public _Condition As String
  Public Property Condition() As String
    Get
      Return _Condition
    End Get
    Set(ByVal Value As String)
      _Condition = Value
    End Set
  End Property

  Public _Duration As DateTime
  Public Property Duration() As DateTime
    Get
      Return _Duration
    End Get
    Set(ByVal Value As DateTime)
      _Duration = Value
    End Set
  End Property

  Public _CU As Single
  Public Property CU() As Single
    Get
      Return _CU
    End Get
    Set(ByVal Value As Single)
      _CU = Value
    End Set
  End Property

  Public _QU As Single
  Public Property QU() As Single
    Get
      Return _QU
    End Get
    Set(ByVal Value As Single)
      _QU = Value
    End Set
  End Property

  Public _ES As Single
  Public Property ES() As Single
    Get
      Return _ES
    End Get
    Set(ByVal Value As Single)
      _ES = Value
    End Set
  End Property

  Public _MU As Single
  Public Property MU() As Single
    Get
      Return _MU
    End Get
    Set(ByVal Value As Single)
      _MU = Value
    End Set
  End Property

  Public _EpsFail As Single
  Public Property EpsFail() As Single
    Get
      Return _EpsFail
    End Get
    Set(ByVal Value As Single)
      _EpsFail = Value
    End Set
  End Property

  Public _Failure As String
  Public Property Failure() As String
    Get
      Return _Failure
    End Get
    Set(ByVal Value As String)
      _Failure = Value
    End Set
  End Property

  Public _Description As String
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal Value As String)
      _Description = Value
    End Set
  End Property

  Public _TestLayerId As Guid
  Public Property TestLayerId() As Guid
    Get
      Return _TestLayerId
    End Get
    Set(ByVal Value As Guid)
      _TestLayerId = Value
    End Set
  End Property

  Public _DataSourceId As Guid
  Public Property DataSourceId() As Guid
    Get
      Return _DataSourceId
    End Get
    Set(ByVal Value As Guid)
      _DataSourceId = Value
    End Set
  End Property

  Public Project As Project
  Public Point As Point
  Public Sample As Sample

  ''' <summary>
  ''' Filled by Load from the child rows. Each entry holds a reference back to this record.
  ''' </summary>
  Public UCTValues As New List(Of UCTValue)

  Public Sub New()
    MyBase.New()
  End Sub
  ''' <summary>
  ''' Wraps a row that is already in the table. The Sample must have a Point with a Project, or a
  ''' lookup fails and the error is only shown.
  ''' </summary>
  Public Sub New(Sample As Sample, DataRow As DataRow)
    MyBase.New()
    Try
      Me.Sample = Sample
      Point = Sample.Point
      Project = Point.Project
      Me.DataRow = DataRow
      Load(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Creates a new record. A fresh row from UCTDataTab is loaded so the properties take that row's
  ''' initial values, and then the sample's key and a new TestId are set.
  ''' </summary>
  Public Sub New(Sample As Sample)
    MyBase.New()
    Try
      Me.Sample = Sample
      Point = Sample.Point
      Project = Point.Project
      DataRow = Point.PointDataSet.UCTDataTab.NewRow
      Load(DataRow)
      SampleId = Me.Sample.SampleId
      TestId = Guid.NewGuid
      ' UpdateRow runs before Rows.Add, so the row enters the table with its keys and values
      ' already filled.
      UpdateRow()
      Point.PointDataSet.UCTDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Copies the other record's row over this one through CopyDataRow, passing OverwriteIfNull on,
  ''' and then reloads the properties from the row.
  ''' </summary>
  Public Sub Copy(UCTData As UCTData, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
    Try
      ' The keys are saved first because Load afterwards replaces them with the source's keys.
      ' With KeepKey they are restored and only the two key columns are rewritten, so the copied
      ' data stays intact.
      Dim SampleId = Me.SampleId
      Dim TestId = Me.TestId
      CopyDataRow(UCTData.DataRow, DataRow, OverwriteIfNull)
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
  ''' Sets the property and its column together, so unlike other property edits this needs no
  ''' UpdateRow call afterwards.
  ''' </summary>
  Public Sub SetDataSource(DataSourceId As Guid)
    Try
      Me.DataSourceId = DataSourceId
      DataRow("DataSourceId") = DataSourceId
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub


  Public Sub Load(DataRow As DataRow)
    Try
      SampleId = nz(DataRow("SampleId"), Guid.Empty)
      TestId = nz(DataRow("TestId"), Guid.Empty)
      ' -999 is the numeric fallback given to nz here, and UpdateRow gives the same value to nulv,
      ' so both directions use one sentinel.
      Distance = nz(DataRow("Distance"), -999)
      MC = nz(DataRow("MC"), -999)
      Condition = nz(DataRow("Condition"), "")
      Duration = nz(DataRow("Duration"), #1/1/1900#)
      CU = nz(DataRow("CU"), -999)
      QU = nz(DataRow("QU"), -999)
      ES = nz(DataRow("ES"), -999)
      MU = nz(DataRow("MU"), -999)
      EpsFail = nz(DataRow("EpsFail"), -999)
      Failure = nz(DataRow("Failure"), "")
      Description = nz(DataRow("Description"), "")
      TestLayerId = nz(DataRow("TestLayerId"), Guid.Empty)
      DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)

      ' Child values are read only when the data set has a values table, since the relation used
      ' below links to that table.
      If Not IsNothing(Point.PointDataSet.UCTValuesDataTab) Then
        For Each Row As DataRow In DataRow.GetChildRows("UCTDataUCTValues")
          UCTValues.Add(New UCTValue(Me, Row))
        Next
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes just the two key columns. Copy uses it so that restoring the keys does not overwrite
  ''' the copied values.
  ''' </summary>
  Public Sub UpdateRowKeys()
    Try

      DataRow("SampleId") = nulv(SampleId, Guid.Empty)
      DataRow("TestId") = nulv(TestId, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub UpdateRow()
    Try

      DataRow("SampleId") = nulv(SampleId, Guid.Empty)
      DataRow("TestId") = nulv(TestId, Guid.Empty)
      DataRow("Distance") = nulv(Distance, -999)
      DataRow("MC") = nulv(MC, -999)
      DataRow("Condition") = nulv(Condition, "")
      DataRow("Duration") = nulv(Duration, #1/1/1900#)
      DataRow("CU") = nulv(CU, -999)
      DataRow("QU") = nulv(QU, -999)
      DataRow("ES") = nulv(ES, -999)
      DataRow("MU") = nulv(MU, -999)
      DataRow("EpsFail") = nulv(EpsFail, -999)
      DataRow("Failure") = nulv(Failure, "")
      DataRow("Description") = nulv(Description, "")
      DataRow("TestLayerId") = nulv(TestLayerId, Guid.Empty)
      DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub Delete()
    Try
      ' DataRow.Delete removes a row that is still Added and otherwise marks it Deleted until
      ' changes are accepted. The UCTValues list is left as it is.
      DataRow.Delete()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Builds a predicate for List.Find. Distance is a Single, so a tolerance of 0.0001 replaces
  ''' equality: 2.5 matches 2.50005 but not 2.5002.
  ''' </summary>
  Public Shared Function FindByDistance(Distance As Single) As Predicate(Of UCTData)
    Return Function(UCTData2 As UCTData) Math.Abs(UCTData2.Distance - Distance) < 0.0001
  End Function

End Class
