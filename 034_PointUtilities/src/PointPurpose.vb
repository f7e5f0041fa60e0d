' Keeps a purpose record's fields and its DataRow in step. Load reads the row into the properties
' with nz fallbacks, UpdateRow writes them back, Copy merges another record's row in and reloads,
' and Delete marks the row. Each method catches any exception and only shows it in a message box,
' so callers never learn that a call failed.
Imports System.Windows.Forms

Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class PointPurpose
	Inherits PointObject

	Public _Setup As String
	Public _Purpose As String
	Public _Description As String
	Public _JupiterId As String
	Public _SymbolNo As Integer
	Public _DrawingId As Guid
	Public _ExpiredDate As Date
	Public _Active As Boolean
	Public PointDataSet As PointDataSet

	''' <summary>
	''' If a column read throws, the read stops partway: earlier properties keep their new values
	''' and later ones keep their old ones.
	''' </summary>
	Public Overloads Sub Load(ByVal DataRow As System.Data.DataRow)
		Try
			Me.Setup = nz(DataRow("Setup"), "")
			Me.Purpose = nz(DataRow("Purpose"), "")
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
			Me.DataRow("Purpose") = nulv(Me.Purpose, "")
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
	''' Copies from the source's DataRow, not its fields, so source edits not yet written by
	''' UpdateRow are not carried over. The reload also discards this object's own unwritten edits.
	''' </summary>
	Public Overloads Sub Copy(ByVal PointPurpose As PointPurpose, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			CopyDataRow(PointPurpose.DataRow, Me.DataRow, OverwriteIfNull)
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
	''' And does not short-circuit, so both comparisons are always evaluated. The result fits
	''' List(Of PointPurpose).Find and FindAll.
	''' </summary>
	Public Overloads Shared Function FindByPurpose(ByVal Setup As String, ByVal Purpose As String) As Predicate(Of PointPurpose)
		Return Function(PointPurpose2 As PointPurpose) Setup = PointPurpose2.Setup And Purpose = PointPurpose2.Purpose
	End Function

	Public Overloads Shared Function FindByPurpose(ByVal Purpose As String) As Predicate(Of PointPurpose)
		Return Function(PointPurpose2 As PointPurpose) Purpose = PointPurpose2.Purpose
	End Function

End Class
