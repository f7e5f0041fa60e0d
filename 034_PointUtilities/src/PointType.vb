' Keeps a point type's fields and its DataRow in step. Load reads the row with fallbacks,
' UpdateRow writes it back, Copy merges another row in and reloads, Delete marks the row, and
' FindByPointType builds search predicates. Option Compare Text makes those = tests ignore case,
' so "ab" matches "AB". Exceptions are caught and shown in a message box.
Option Compare Text

Imports System.Windows.Forms

Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class PointType
	Inherits PointObject

	Public _Setup As String
	Public _PointType As String
	Public _PointGroup As String
	Public _Description As String
	Public _Prefix As String
	Public _Jupiter As Integer
	Public _SymbolNo As Integer
	Public _ExcludeFromSections As Boolean
	Public _DrawingId As Guid
	Public _DrawingId2 As Guid
	Public _Active As Boolean
	Public PointDataSet As PointDataSet

	''' <summary>
	''' A failing column read stops partway, leaving earlier properties updated and later ones
	''' unchanged.
	''' </summary>
	Public Overloads Sub Load(ByVal DataRow As System.Data.DataRow)
		Try
			Me.Setup = nz(DataRow("Setup"), "")
			Me.PointType = nz(DataRow("PointType"), "")
			Me.PointGroup = nz(DataRow("PointGroup"), "")
			Me.Description = nz(DataRow("Description"), "")
			Me.Prefix = nz(DataRow("Prefix"), "")
			Me.Jupiter = nz(DataRow("Jupiter"), -999)
			Me.SymbolNo = nz(DataRow("SymbolNo"), -999)
			Me.ExcludeFromSections = nz(DataRow("ExcludeFromSections"), False)
			Me.DrawingId = nz(DataRow("DrawingId"), Guid.Empty)
			Me.DrawingId2 = nz(DataRow("DrawingId2"), Guid.Empty)
			Me.Active = nz(DataRow("Active"), False)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' ExcludeFromSections and Active are Booleans and are written as they are, without a fallback.
	''' </summary>
	Public Overloads Sub UpdateRow()
		Try
			Me.DataRow("Setup") = nulv(Me.Setup, "")
			Me.DataRow("PointType") = nulv(Me.PointType, "")
			Me.DataRow("PointGroup") = nulv(Me.PointGroup, "")
			Me.DataRow("Description") = nulv(Me.Description, "")
			Me.DataRow("Prefix") = nulv(Me.Prefix, "")
			Me.DataRow("Jupiter") = nulv(Me.Jupiter, -999)
			Me.DataRow("SymbolNo") = nulv(Me.SymbolNo, -999)
			Me.DataRow("ExcludeFromSections") = Me.ExcludeFromSections
			Me.DataRow("DrawingId") = nulv(Me.DrawingId, Guid.Empty)
			Me.DataRow("DrawingId2") = nulv(Me.DrawingId2, Guid.Empty)
			Me.DataRow("Active") = Me.Active
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' The reload makes the fields match the merged row, but it also drops any edits to this object
	''' not yet written with UpdateRow.
	''' </summary>
	Public Overloads Sub Copy(ByVal PointType As PointType, Optional ByVal OverwriteIfNull As Boolean = False)
		Try
			CopyDataRow(PointType.DataRow, Me.DataRow, OverwriteIfNull)
			Me.Load(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' If the row was only added, ADO.NET removes it. Otherwise the row is marked Deleted, and
	''' later reads of its columns throw.
	''' </summary>
	Public Overloads Sub Delete()
		Try
			Me.DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Overloads Shared Function FindByPointType(ByVal Setup As String, ByVal PointType As String) As Predicate(Of PointType)
		Return Function(PointType2 As PointType) Setup = PointType2.Setup And PointType = PointType2.PointType
	End Function

	Public Overloads Shared Function FindByPointType(ByVal PointType As String) As Predicate(Of PointType)
		Return Function(PointType2 As PointType) PointType = PointType2.PointType
	End Function

End Class
