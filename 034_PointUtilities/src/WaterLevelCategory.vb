' Wraps one row of the point data set's water-level category table as an object holding id and
' text pairs plus an Active flag. An existing row is read with Load, and the new-row constructor
' creates a row, writes the current fields into it with UpdateRow and adds it to the table.
' Property edits reach the row only when UpdateRow is called, and errors are shown in a message
' box, not rethrown. Option Compare Text makes the string match in FindByCategoryId ignore case.
Option Compare Text
Imports DBUtilities.dbMisc
Imports Utilities.Strings

Partial Public Class WaterLevelCategory
  Inherits PointObject

  Public _CategoryId As String
  Public Property CategoryId() As String
    Get
      Return _CategoryId
    End Get
    Set(value As String)
      _CategoryId = value
    End Set
  End Property
  Public _Category As String
  Public Property Category() As String
    Get
      Return _Category
    End Get
    Set(value As String)
      _Category = value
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
  ''' DataRow and PointDataSet stay unset, so Load and UpdateRow need a row assigned before they can
  ''' be used.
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
      ' The row is referenced, not copied, so UpdateRow later writes into this same row.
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
      Me.DataRow = Me.PointDataSet.WaterLevelCategoriesDataTab.NewRow

      ' Load is not run first, so the strings are still Nothing and Active is False; nulv gets
      ' them with the empty-text default, and the row is added with no category id set.
      UpdateRow()
      '  ┌───────────────────────────────────────────────────┐
      '  │ ADD ROW TO DATA TABLE, POINT MODE ONLY            │
      '  └───────────────────────────────────────────────────┘
      Me.PointDataSet.WaterLevelCategoriesDataTab.Rows.Add(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' This constructor stores no PointDataSet, which stays Nothing; the object can still read and
  ''' write its row.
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
  ''' Every text column is read through nz with empty text as its default, and Active with False.
  ''' </summary>
  Private Sub Load(DataRow As DataRow)
    Dim RoutineName As String = ""
    Try

      CategoryId = nz(DataRow("CategoryId"), "")
      Category = nz(DataRow("Category"), "")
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

      DataRow("CategoryId") = nulv(CategoryId, "")
      DataRow("Category") = nulv(Category, "")
      DataRow("StandatId") = nulv(StandatId, "")
      DataRow("Standat") = nulv(Standat, "")
      DataRow("JupiterId") = nulv(JupiterId, "")
      ' Active is a Boolean, so it is written directly, without nulv.
      DataRow("Active") = Active

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  '  ┌─────────────────────┐
  '  │ SEARCHFUNCTION CODE │
  '  └─────────────────────┘
  Public Shared Function FindByCategoryId(ByVal CategoryId As String) As Predicate(Of WaterLevelCategory)

    ' Because of Option Compare Text, an id "ab" matches "AB".
    Return Function(WaterLevelCategory2) CategoryId = WaterLevelCategory2.CategoryId
  End Function

End Class
