' Wraps one row of UCTValuesDataTab as a reading that belongs to a UCTData test, linked by TestId
' and ordered by Sequence. The context objects come from the parent UCTData (its Sample, then
' Point, then Project) before any row work. Load and UpdateRow move columns between the row and
' the properties as UCTData does, and exceptions are shown in a message box rather than raised.
Imports DBUtilities.dbMisc
Imports Utilities.Strings
Imports ProjectionUtilities

Public Class UCTValue
  Inherits PointObject

  ''' <summary>
  ''' TestId matches the parent UCTData's TestId. ValueId is this reading's own key.
  ''' </summary>
  Public _TestId, _ValueId As Guid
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

  ''' <summary>
  ''' Position of the reading within its test. FindBySequence searches on it.
  ''' </summary>
  Public _Sequence As Integer
  Public Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(ByVal Value As Integer)
      _Sequence = Value
    End Set
  End Property

  Public _VD As Double
  Public Property VD() As Double
    Get
      Return _VD
    End Get
    Set(ByVal Value As Double)
      _VD = Value
    End Set
  End Property

  Public _E As Double
  Public Property E() As Double
    Get
      Return _E
    End Get
    Set(ByVal Value As Double)
      _E = Value
    End Set
  End Property

  Public _CArea As Double
  Public Property CArea() As Double
    Get
      Return _CArea
    End Get
    Set(ByVal Value As Double)
      _CArea = Value
    End Set
  End Property

  Public _Loadv As Double
  Public Property Loadv() As Double
    Get
      Return _Loadv
    End Get
    Set(ByVal Value As Double)
      _Loadv = Value
    End Set
  End Property

  Public _Q As Double
  Public Property Q() As Double
    Get
      Return _Q
    End Get
    Set(ByVal Value As Double)
      _Q = Value
    End Set
  End Property

  Public Project As Project
  Public Point As Point
  Public Sample As Sample
  Public UCTData As UCTData

  ''' <summary>
  ''' UCTData.Load calls this for each child row. The parent must already have its Sample set.
  ''' </summary>
  Public Sub New(UCTData As UCTData, DataRow As DataRow)
    MyBase.New()
    Try
      Me.UCTData = UCTData
      Sample = Me.UCTData.Sample
      Point = Sample.Point
      Project = Point.Project
      Me.DataRow = DataRow
      Load(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a new reading. The fresh row is loaded for its initial values, then the parent's
  ''' TestId and a new ValueId are set, and UpdateRow fills the row before it is added, so it joins
  ''' the table already linked to its test. The new object is not added to the parent's UCTValues
  ''' list here.
  ''' </summary>
  Public Sub New(UCTData As UCTData)
    MyBase.New()
    Try
      Me.UCTData = UCTData
      Sample = Me.UCTData.Sample
      Point = Sample.Point
      Project = Point.Project
      DataRow = Point.PointDataSet.UCTValuesDataTab.NewRow
      Load(DataRow)
      TestId = Me.UCTData.TestId
      ValueId = Guid.NewGuid
      UpdateRow()
      Point.PointDataSet.UCTValuesDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Copy(UCTValue As UCTValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
    Try
      ' The keys are captured before CopyDataRow and Load replace them. With KeepKey they are
      ' restored and only the key columns are rewritten, so the copied reading keeps this object's
      ' parent and identity.
      Dim TestId = Me.TestId
      Dim ValueId = Me.ValueId
      CopyDataRow(UCTValue.DataRow, DataRow, OverwriteIfNull)
      Load(DataRow)
      If KeepKey Then
        Me.TestId = TestId
        Me.ValueId = ValueId
        UpdateRowKeys()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Load(DataRow As DataRow)
    Try

      TestId = nz(DataRow("TestId"), Guid.Empty)
      ValueId = nz(DataRow("ValueId"), Guid.Empty)
      ' Sequence is an Integer, so the -999 fallback fits it exactly. The Double columns below use
      ' the same sentinel.
      Sequence = nz(DataRow("Sequence"), -999)
      VD = nz(DataRow("VD"), -999)
      E = nz(DataRow("E"), -999)
      CArea = nz(DataRow("CArea"), -999)
      Loadv = nz(DataRow("Loadv"), -999)
      Q = nz(DataRow("Q"), -999)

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
  Public Sub UpdateRow()
    Try

      DataRow("TestId") = nulv(TestId, Guid.Empty)
      DataRow("ValueId") = nulv(ValueId, Guid.Empty)
      DataRow("Sequence") = nulv(Sequence, -999)
      DataRow("VD") = nulv(VD, -999)
      DataRow("E") = nulv(E, -999)
      DataRow("CArea") = nulv(CArea, -999)
      DataRow("Loadv") = nulv(Loadv, -999)
      DataRow("Q") = nulv(Q, -999)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub Delete()
    Try
      DataRow.Delete()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' An exact match suits an Integer, unlike the tolerance used for UCTData distances.
  ''' </summary>
  Public Shared Function FindBySequence(Sequence As Integer) As Predicate(Of UCTValue)
    Return Function(UCTValue2 As UCTValue) UCTValue2.Sequence = Sequence
  End Function

End Class
