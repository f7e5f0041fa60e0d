' Mirrors one row of the point dataset's analysis-look table as typed properties. Values move only
' in explicit steps: Load copies the DataRow into the fields and UpdateRow writes them back, so a
' property change reaches the table only after UpdateRow. One constructor wraps an existing row,
' and the other creates, fills and adds a new one. Load, UpdateRow, Copy, Delete and the two row
' constructors show any exception in a message box and return, so callers never see a failure.
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Public Class AnalysisLook
  Inherits PointObject

  Public _LookId As Integer
  Public _Look As String
  Public _Description As String
  Public _StandatId As Integer
  Public _Standat As String
  Public _JupiterId As String
  Public _ScCode As Integer
  Public _ExpiredDate As Date
  Public _Active As Boolean
  Public PointDataSet As PointDataSet

  Public Property LookId As Integer
    Get
      Return _LookId
    End Get
    Set (ByVal Value As Integer)
      _LookId = Value
    End Set
  End Property

  Public Property Look As String
    Get
      Return _Look
    End Get
    Set (ByVal Value As String)
      _Look = Value
    End Set
  End Property

  Public Property Description As String
    Get
      Return _Description
    End Get
    Set (ByVal Value As String)
      _Description = Value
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

  Public Sub New()

  End Sub

  Public Sub New(ByVal PointDataSet As pointDataSet, ByVal DataRow As DataRow)

    Try
      Me.PointDataSet = PointDataSet
      ' DataRow is inherited from PointObject, and UpdateRow, Copy and Delete all act on this same
      ' row.
      Me.DataRow = DataRow

      Load(DataRow)

    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub New(ByVal PointDataSet As pointDataSet)

    Try
      Me.PointDataSet = PointDataSet

      ' UpdateRow fills the detached row before Rows.Add, writing the fields' .NET defaults (0,
      ' Nothing, Date.MinValue, False) because nothing has been set yet.
      DataRow = PointDataSet.AnalysisLooksDataTab.NewRow

      UpdateRow()

      Me.PointDataSet.AnalysisLooksDataTab.Rows.Add(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Load(ByVal DataRow As DataRow)
    Try
      ' If a column is missing, the exception stops loading at that column and the later
      ' properties keep their earlier values.
      LookId = nz(DataRow.Item("LookId"), -999)
      Look = nz(DataRow.Item("Look"), "")
      Description = nz(DataRow.Item("Description"), "")
      StandatId = nz(DataRow.Item("StandatId"), -999)
      Standat = nz(DataRow.Item("Standat"), "")
      JupiterId = nz(DataRow.Item("JupiterId"), "")
      ScCode = nz(DataRow.Item("ScCode"), -999)
      ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
      Active = nz(DataRow.Item("Active"), False)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Try
      DataRow.Item("LookId") = nulv(LookId, -999)
      DataRow.Item("Look") = nulv(Look, "")
      DataRow.Item("Description") = nulv(Description, "")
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

  Public Sub Copy(ByVal AnalysisLook As AnalysisLook, Optional ByVal OverwriteIfNull As Boolean = False)
    Try
      ' Reloading refreshes the properties from the changed row; otherwise a later UpdateRow would
      ' write the old values back over the copied data.
      CopyDataRow(AnalysisLook.DataRow, DataRow, OverwriteIfNull)
      Load(DataRow)
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  Public Sub Delete()
    Try
      ' Only the row is deleted, and this object keeps its values. A row still in the Added state
      ' leaves the table at once, while others stay marked Deleted until changes are accepted.
      DataRow.Delete()
    Catch exc As Exception
      MsgBox(exc.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Predicate for List(Of AnalysisLook).Find or FindAll; FindByLookId(12) matches items whose
  ''' LookId is 12.
  ''' </summary>
  Public Shared Function FindByLookId(ByVal LookId As Integer) As Predicate(Of AnalysisLook)
    Return Function(AnalysisLook2 As AnalysisLook) LookId = AnalysisLook2.LookId
  End Function

End Class
