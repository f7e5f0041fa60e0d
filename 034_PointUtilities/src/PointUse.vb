' Keeps a point use's fields and its DataRow in step. Load reads the row through nz fallbacks,
' UpdateRow writes it back, Copy merges another use's row and reloads, and Delete marks the row.
' Because of Option Compare Text, FindByPointUse matches Setup and Use regardless of case.
' Exceptions are caught and shown in a message box, never passed on.
Option Compare Text

Imports System.Windows.Forms

Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class PointUse
	Inherits PointObject

	Public _Setup As String
	Public _Use As String
	Public _Description As String
	Public _JupiterId As String
	Public _SymbolNo As Integer
	Public _DrawingId As Guid
	Public _ExpiredDate As Date
	Public _Active As Boolean
	Public PointDataSet As PointDataSet

	Public Overloads Sub Load(ByVal DataRow As System.Data.DataRow)
		Try
			Me.Setup = nz(DataRow("Setup"), "")
			Me.Use = nz(DataRow("Use"), "")
			Me.Description = nz(DataRow("Description"), "")
			Me.JupiterId = nz(DataRow("JupiterId"), "")
			Me.SymbolNo = nz(DataRow("SymbolNo"), -999)
			Me.DrawingId = nz(DataRow("DrawingId"), Guid.Empty)
			Me.ExpiredDate = nz(DataRow("ExpiredDate"), #1/1/1900#)
			Me.Active = nz(DataRow("Active"), False)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Overloads Sub UpdateRow()
		Try
			Me.DataRow("Setup") = nulv(Me.Setup, "")
			Me.DataRow("Use") = nulv(Me.Use, "")
			Me.DataRow("Description") = nulv(Me.Description, "")
			Me.DataRow("JupiterId") = nulv(Me.JupiterId, "")
			Me.DataRow("SymbolNo") = nulv(Me.SymbolNo, -999)
			Me.DataRow("DrawingId") = nulv(Me.DrawingId, Guid.Empty)
			Me.DataRow("ExpiredDate") = nulv(Me.ExpiredDate, #1/1/1900#)
			Me.DataRow("Active") = Me.Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Takes the source's DataRow rather than its fields, so the source needs UpdateRow first if
	''' its unwritten edits must be copied.
	''' </summary>
	Public Overloads Sub Copy(ByVal PointUse As PointUse, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			CopyDataRow(PointUse.DataRow, Me.DataRow, OverwriteIfNull)
			Me.Load(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Overloads Sub Delete()
		Try
			Me.DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' For example, with Setup "a" and Use "x", a use whose Setup is "A" and Use is "X" matches.
	''' The one-argument overload ignores Setup.
	''' </summary>
	Public Overloads Shared Function FindByPointUse(ByVal Setup As String, ByVal Use As String) As Predicate(Of PointUse)
		Return Function(PointUse2 As PointUse) Setup = PointUse2.Setup And Use = PointUse2.Use
	End Function

	Public Overloads Shared Function FindByPointUse(ByVal Use As String) As Predicate(Of PointUse)
		Return Function(PointUse2 As PointUse) Use = PointUse2.Use
	End Function

End Class
