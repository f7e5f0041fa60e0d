' Mirrors one row of the point dataset's analysis-method table as typed properties. Load copies
' the DataRow into the fields and UpdateRow writes them back. UpdateRowKeys writes only MethodId,
' and Save runs UpdateRow before asking PointDataSet to save. Unlike the look and medium classes
' there is no parameterless constructor, so every instance is built through a constructor that
' assigns or creates a row. Load, UpdateRow, UpdateRowKeys, Copy, Delete and both constructors
' show exceptions in a message box and return, but Save has no handler, so its errors reach the
' caller.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class AnalysisMethod
  Inherits PointObject

  Public _MethodId As Integer
  Public _Method As String
  Public _StandatId As Integer
  Public _Standat As String
  Public _JupiterId As String
  Public _ScCode As Integer
  Public _ExpiredDate As Date
  Public _Active As Boolean
  Public PointDataSet As PointDataSet

  Public Property MethodId As Integer
    Get
      Return _MethodId
    End Get
    Set (ByVal Value As Integer)
      _MethodId = Value
    End Set
  End Property

  Public Property Method As String
    Get
      Return _Method
    End Get
    Set (ByVal Value As String)
      _Method = Value
    End Set
  End Property

  Public Property StandatId As Integer
    Get
      Return _StandatId
    End Get
    Set (ByVal Value As Integer)
      _StandatId = Value
    End Set
  End Property

  Public Property Standat As String
    Get
      Return _Standat
    End Get
    Set (ByVal Value As String)
      _Standat = Value
    End Set
  End Property

  Public Property JupiterId As String
    Get
      Return _JupiterId
    End Get
    Set (ByVal Value As String)
      _JupiterId = Value
    End Set
  End Property

  Public Property ScCode As Integer
    Get
      Return _ScCode
    End Get
    Set (ByVal Value As Integer)
      _ScCode = Value
    End Set
  End Property

  Public Property ExpiredDate As Date
    Get
      Return _ExpiredDate
    End Get
    Set (ByVal Value As Date)
      _ExpiredDate = Value
    End Set
  End Property

  Public Property Active As Boolean
    Get
      Return _Active
    End Get
    Set (ByVal Value As Boolean)
      _Active = Value
    End Set
  End Property

  Public Sub New(ByVal PointDataSet As pointDataSet, ByVal DataRow As DataRow)

    Try
      Me.PointDataSet = PointDataSet
      Me.DataRow = DataRow

      Load(DataRow)

    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub New(ByVal PointDataSet As pointDataSet)

    Try
      Me.PointDataSet = PointDataSet

      ' The fields still hold their defaults (0, Nothing, Date.MinValue, False) when UpdateRow
      ' fills the detached row, before Rows.Add.
      DataRow = PointDataSet.AnalysisMethodsDataTab.NewRow

      UpdateRow()

      Me.PointDataSet.AnalysisMethodsDataTab.Rows.Add(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Copy(ByVal AnalysisMethod As AnalysisMethod, Optional ByVal OverwriteIfNull As Boolean = False)
    Try
      CopyDataRow(AnalysisMethod.DataRow, DataRow, OverwriteIfNull)
      ' Reload so the properties reflect the copied row; otherwise UpdateRow or Save would write
      ' the old values back.
      Load(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Load(ByVal DataRow As DataRow)
    Try
      MethodId = nz(DataRow.Item("MethodId"), -999)
      Method = nz(DataRow.Item("Method"), "")
      StandatId = nz(DataRow.Item("StandatId"), -999)
      Standat = nz(DataRow.Item("Standat"), "")
      JupiterId = nz(DataRow.Item("JupiterId"), "")
      ScCode = nz(DataRow.Item("ScCode"), -999)
      ' ExpiredDate is given 1/1/1900 for nz, and UpdateRow passes the same date to nulv.
      ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
      Active = nz(DataRow.Item("Active"), False)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub UpdateRowKeys()
    Try
      ' Writes the key alone and leaves the other columns as they are in the row.
      DataRow.Item("MethodId") = nulv(MethodId, -999)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Try
      DataRow.Item("MethodId") = nulv(MethodId, -999)
      DataRow.Item("Method") = nulv(Method, "")
      DataRow.Item("StandatId") = nulv(StandatId, -999)
      DataRow.Item("Standat") = nulv(Standat, "")
      DataRow.Item("JupiterId") = nulv(JupiterId, "")
      DataRow.Item("ScCode") = nulv(ScCode, -999)
      DataRow.Item("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
      DataRow.Item("Active") = Active

    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Save()
    ' UpdateRow must come first so that the row holds the current property values when the dataset
    ' is saved.
    UpdateRow()
    PointDataSet.Save(Nothing, Nothing)
  End Sub

  Public Sub Delete()
    Try
      ' Only the row changes state; the object's fields keep their values.
      DataRow.Delete()
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Shared Function FindByMethodId(ByVal MethodId As Integer) As Predicate(Of AnalysisMethod)
    ' Predicate for List(Of AnalysisMethod).Find or FindAll; FindByMethodId(7) matches items whose
    ' MethodId is 7.
    Return Function(AnalysisMethod2 As AnalysisMethod) MethodId = AnalysisMethod2.MethodId
  End Function

End Class
