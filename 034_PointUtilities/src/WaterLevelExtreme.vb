' Wraps one row of the point data set's water-level extreme table as an object with an id, its
' text, a Standat id and text, a Jupiter id and an Active flag. The constructors either read an
' existing row through Load or build a new row from the current fields with UpdateRow and add it
' to the extremes table. Changed properties are written back only by UpdateRow, and failures show
' in a message box instead of propagating. Text comparison mode makes FindByExtremeId
' case-insensitive.
Option Compare Text
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Partial Public Class WaterLevelExtreme
  Inherits PointObject

  Public _ExtremeId As String
  Public Property ExtremeId() As String
    Get
      Return _ExtremeId
    End Get
    Set(value As String)
      _ExtremeId = value
    End Set
  End Property
  Public _Extreme As String
  Public Property Extreme() As String
    Get
      Return _Extreme
    End Get
    Set(value As String)
      _Extreme = value
    End Set
  End Property
  Public _StandatId As String
  Public Property StandatId() As String
    Get
      Return _StandatId
    End Get
    Set(value As String)
      _StandatId = value
    End Set
  End Property
  Public _Standat As String
  Public Property Standat() As String
    Get
      Return _Standat
    End Get
    Set(value As String)
      _Standat = value
    End Set
  End Property
  Public _JupiterId As String
  Public Property JupiterId() As String
    Get
      Return _JupiterId
    End Get
    Set(value As String)
      _JupiterId = value
    End Set
  End Property
  Public _Active As Boolean
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(value As Boolean)
      _Active = value
    End Set
  End Property

  '  ┌─────────────────────────────────┐
  '  │ POINTDATASET CONTROLLED OBJECTS │
  '  └─────────────────────────────────┘
  Public PointDataSet As PointDataSet

  ''' <summary>
  ''' PointDataSet and DataRow are left unset here, so a row has to be attached before Load or
  ''' UpdateRow can run.
  ''' </summary>
  Public Sub New()

  End Sub

  '  ┌───────────────────────────────────────────┐
  '  │ ADD EXISTING ROW MODE, EXISTING DATA ROW  │
  '  └───────────────────────────────────────────┘
  Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
    Try
      Me.PointDataSet = PointDataSet

      '  ┌─────────────────────────┐
      '  │ DEFINE REFERENCE ON ROW │
      '  └─────────────────────────┘
      Me.DataRow = DataRow
      ' The object keeps a reference to this row, so UpdateRow changes the row itself.
      Load(Me.DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  '  ┌───────────────────────────────────────────┐
  '  │ ADD NEW ROW MODE                          │
  '  └───────────────────────────────────────────┘
  Public Sub New(PointDataSet As PointDataSet)
    Try
      Me.PointDataSet = PointDataSet

      '  ┌─────────────────────────────────────────┐
      '  │ CREATE NEW ROW, DEFINE REFERENCE ON ROW │
      '  └─────────────────────────────────────────┘
      Me.DataRow = Me.PointDataSet.WaterLevelExtremesDataTab.NewRow

      ' The fields have not been loaded, so strings are still Nothing and Active is False; they go
      ' through nulv with empty text as the default, and the row joins the table without an
      ' ExtremeId.
      UpdateRow()
      '  ┌───────────────────────────────────────────────────┐
      '  │ ADD ROW TO DATA TABLE, POINT MODE ONLY            │
      '  └───────────────────────────────────────────────────┘
      Me.PointDataSet.WaterLevelExtremesDataTab.Rows.Add(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' With no data set given, PointDataSet remains Nothing while the row is still read normally.
  ''' </summary>
  Public Sub New(DataRow As DataRow)
    Try
      '  ┌─────────────────────────┐
      '  │ DEFINE REFERENCE ON ROW │
      '  └─────────────────────────┘
      Me.DataRow = DataRow
      Load(Me.DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Text columns get empty text from nz as their default, and Active gets False.
  ''' </summary>
  Private Sub Load(DataRow As DataRow)
    Dim RoutineName As String = ""
    Try

      ExtremeId = nz(DataRow("ExtremeId"), "")
      Extreme = nz(DataRow("Extreme"), "")
      StandatId = nz(DataRow("StandatId"), "")
      Standat = nz(DataRow("Standat"), "")
      JupiterId = nz(DataRow("JupiterId"), "")
      Active = nz(DataRow("Active"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Dim RoutineName As String = ""
    Try

      DataRow("ExtremeId") = nulv(ExtremeId, "")
      DataRow("Extreme") = nulv(Extreme, "")
      DataRow("StandatId") = nulv(StandatId, "")
      DataRow("Standat") = nulv(Standat, "")
      DataRow("JupiterId") = nulv(JupiterId, "")
      ' Active is written as is, since a Boolean cannot be Nothing.
      DataRow("Active") = Active

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  '  ┌─────────────────────┐
  '  │ SEARCHFUNCTION CODE │
  '  └─────────────────────┘
  Public Shared Function FindByExtremeId(ByVal ExtremeId As String) As Predicate(Of WaterLevelExtreme)

    ' Text compare mode means "x1" and "X1" count as equal here.
    Return Function(WaterLevelExtreme2) ExtremeId = WaterLevelExtreme2.ExtremeId
  End Function

End Class
