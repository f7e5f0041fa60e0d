' Holds a drawing's break settings (type, X and Y expressions, a point and a count) and moves them
' to and from a DataRow. The row constructor and Save handle the same six Break columns one for
' one, each guarded by a column check. A row that has only some of these columns round-trips
' those, and the other fields keep their defaults.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Linq
Imports System.Drawing
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Imports MapUtilities2
Imports Utilities

Public Class DrawBreak
  ''' <summary>
  ''' Stored in the BreakType column as a number: it is read back through CInt, and a null value is
  ''' passed to Nz with 0.
  ''' </summary>
  Public [Type] As Draw.BreakType
  Public XExpr As String
  Public YExpr As String
  Public p As PointF
  ''' <summary>
  ''' The load and save code here neither reads nor writes ValueX and ValueY.
  ''' </summary>
  Public ValueX As String = ""
  Public ValueY As String = ""
  Public Count As Integer = 0
  Private Draw As Draw

  ''' <summary>
  ''' This overload leaves Draw unset and reads nothing from BRow.
  ''' </summary>
  Public Sub New(BRow As DataRow)

  End Sub

  Public Sub New(Draw As Draw)
    Me.Draw = Draw
  End Sub

  Public Sub New(Draw As Draw, BRow As DataRow)
    Try
      Me.Draw = Draw
      ' Each Contains check lets rows from tables without break columns load without error.
      If BRow.Table.Columns.Contains("BreakType") Then [Type] = CInt(Nz(BRow("BreakType"), 0))
      If BRow.Table.Columns.Contains("BreakXExpr") Then XExpr = Nz(BRow("BreakXExpr"), "")
      If BRow.Table.Columns.Contains("BreakYExpr") Then YExpr = Nz(BRow("BreakYExpr"), "")
      If BRow.Table.Columns.Contains("BreakX") Then p.X = Nz(BRow("BreakX"), 0)
      If BRow.Table.Columns.Contains("BreakY") Then p.Y = Nz(BRow("BreakY"), 0)
      If BRow.Table.Columns.Contains("BreakCount") Then Count = Nz(BRow("BreakCount"), 0)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes only into BRow and skips absent columns; committing the row to the database is left to
  ''' the caller.
  ''' </summary>
  Public Sub Save(BRow As DataRow)
    Try
      If BRow.Table.Columns.Contains("BreakType") Then BRow("BreakType") = [Type]
      If BRow.Table.Columns.Contains("BreakXExpr") Then BRow("BreakXExpr") = nulv(XExpr, "")
      If BRow.Table.Columns.Contains("BreakYExpr") Then BRow("BreakYExpr") = nulv(YExpr, "")
      If BRow.Table.Columns.Contains("BreakX") Then BRow("BreakX") = p.X
      If BRow.Table.Columns.Contains("BreakY") Then BRow("BreakY") = p.Y
      If BRow.Table.Columns.Contains("BreakCount") Then BRow("BreakCount") = Count
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
End Class
