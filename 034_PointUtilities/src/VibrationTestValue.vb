' Holds one row of the point data set's vibration-test-values table as typed fields for tare and
' sample weights and the moisture content derived from them. The constructors link the object up
' through its vibration test, sample, point and project, then either read an existing row or
' create, key and append a new one. Load copies the row's columns into the fields, and UpdateRow
' writes them back with the same defaults, so changes to the fields reach the row only through
' UpdateRow or Calculate. Each Sub catches its own errors and shows them in a message box instead
' of rethrowing.
Imports DBUtilities
Imports Utilities


Partial Public Class VibrationTestValue
  Inherits PointObject

  ''' <summary>
  ''' Each backing field mirrors the row column of the same name, and its property only passes the
  ''' value through.
  ''' </summary>
  Public _TestId As Guid
  Public _ValueId As Guid
  Public _ValueNo As Integer
  Public _WeightTareNo As String
  Public _WeightTare As Single
  Public _WeightMoistureSample As Single
  Public _WeightDrySample As Single
  Public _MoistureContent As Single

  Public Property TestId() As Guid
    Get
      TestId = _TestId
    End Get
    Set(Value As Guid)
      _TestId = Value
    End Set
  End Property

  Public Property ValueId() As Guid
    Get
      ValueId = _ValueId
    End Get
    Set(Value As Guid)
      _ValueId = Value
    End Set
  End Property

  Public Property ValueNo() As Integer
    Get
      ValueNo = _ValueNo
    End Get
    Set(Value As Integer)
      _ValueNo = Value
    End Set
  End Property

  Public Property WeightTareNo() As String
    Get
      WeightTareNo = _WeightTareNo
    End Get
    Set(Value As String)
      _WeightTareNo = Value
    End Set
  End Property

  Public Property WeightTare() As Single
    Get
      WeightTare = _WeightTare
    End Get
    Set(Value As Single)
      _WeightTare = Value
    End Set
  End Property

  Public Property WeightMoistureSample() As Single
    Get
      WeightMoistureSample = _WeightMoistureSample
    End Get
    Set(Value As Single)
      _WeightMoistureSample = Value
    End Set
  End Property

  Public Property WeightDrySample() As Single
    Get
      WeightDrySample = _WeightDrySample
    End Get
    Set(Value As Single)
      _WeightDrySample = Value
    End Set
  End Property

  Public Property MoistureContent() As Single
    Get
      MoistureContent = _MoistureContent
    End Get
    Set(Value As Single)
      _MoistureContent = Value
    End Set
  End Property


  ''' <summary>
  ''' These back references are set by both constructors from the vibration test passed in.
  ''' </summary>
  Public Project As Project
  Public Point As Point
  Public Sample As Sample
  Public VibrationTest As VibrationTest

  Public Sub New(VibrationTest As VibrationTest, DataRow As DataRow)
    Try

      Me.VibrationTest = VibrationTest
      Sample = Me.VibrationTest.Sample
      Point = Sample.Point
      Project = Point.Project

      ' The row is kept, not copied, so UpdateRow and Delete act on the caller's row.
      Me.DataRow = DataRow

      Load(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub New(VibrationTest As VibrationTest)
    Try

      Me.VibrationTest = VibrationTest
      Sample = Me.VibrationTest.Sample
      Point = Sample.Point
      Project = Point.Project

      DataRow = Me.Point.PointDataSet.VibrationTestValuesDataTab.NewRow

      ' Load runs on the fresh row before the keys are assigned, so it does not overwrite them.
      ' UpdateRow comes before Rows.Add so that the row joins the table with its keys and values
      ' already filled.
      Load(DataRow)

      TestId = Me.VibrationTest.TestId
      ValueId = Guid.NewGuid

      UpdateRow()

      Me.Point.PointDataSet.VibrationTestValuesDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Copy(VibrationTestValue As VibrationTestValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
    Try

      ' CopyDataRow overwrites this row's columns, keys included, and Load reloads them. The keys
      ' are therefore saved first so that KeepKey can restore them and write back only those two
      ' columns.
      Dim KeepTestId As Guid = TestId
      Dim KeepValueId As Guid = ValueId

      dbMisc.CopyDataRow(VibrationTestValue.DataRow, DataRow, OverwriteIfNull)

      Load(DataRow)

      If KeepKey Then
        TestId = KeepTestId
        ValueId = KeepValueId
        UpdateRowKeys()
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Private Sub Load(DataRow As DataRow)
    Dim Key As String = ""

    Try

      TestId = nz(DataRow("TestId"), Guid.Empty)
      ValueId = nz(DataRow("ValueId"), Guid.Empty)
      ' -999 stands in for a missing number both here and in UpdateRow, so a null column and a
      ' stored -999 load identically.
      ValueNo = nz(DataRow("ValueNo"), -999)
      WeightTareNo = nz(DataRow("WeightTareNo"), "")
      WeightTare = nz(DataRow("WeightTare"), -999)
      WeightMoistureSample = nz(DataRow("WeightMoistureSample"), -999)
      WeightDrySample = nz(DataRow("WeightDrySample"), -999)
      MoistureContent = nz(DataRow("MoistureContent"), -999)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Dim Key As String = ""

    Try

      DataRow("TestId") = nulv(TestId, Guid.Empty)
      DataRow("ValueId") = nulv(ValueId, Guid.Empty)
      DataRow("ValueNo") = nulv(ValueNo, -999)
      DataRow("WeightTareNo") = nulv(WeightTareNo, "")
      DataRow("WeightTare") = nulv(WeightTare, -999)
      DataRow("WeightMoistureSample") = nulv(WeightMoistureSample, -999)
      DataRow("WeightDrySample") = nulv(WeightDrySample, -999)
      DataRow("MoistureContent") = nulv(MoistureContent, -999)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub UpdateRowKeys()

    Try

      DataRow("TestId") = nulv(TestId, Guid.Empty)
      DataRow("ValueId") = nulv(ValueId, Guid.Empty)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Delete()
    Try

      ' An added row that was never accepted is removed outright. Otherwise the row stays marked
      ' Deleted until the table's changes are accepted.
      DataRow.Delete()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Calculate()
    Try

      ' Unless both weights are positive, MoistureContent and the row are left unchanged. Example:
      ' wet 150, dry 130 and a tare term of 30 give (150 − 130) × 100 / (130 − 30) = 20.00.
      If (WeightMoistureSample > 0 And WeightDrySample > 0) Then
        MoistureContent = Math.Round(((WeightMoistureSample - WeightDrySample) * 100) / (WeightDrySample - nz(WeightTare, 0, -999)), 2)
        UpdateRow()
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Returns a predicate for List.Find or FindAll that matches on ValueNo.
  ''' </summary>
  Public Shared Function FindByValueNo(ValueNo As Integer) As Predicate(Of VibrationTestValue)
    Return Function(VibrationTestValue2 As VibrationTestValue) ValueNo = VibrationTestValue2.ValueNo
  End Function

End Class
