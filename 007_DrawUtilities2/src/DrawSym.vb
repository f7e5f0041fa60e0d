' Carries one drawing symbol's text, anchor, position, size, angle, scale and style, mapped to
' optional DataRow columns whose names are Prefix plus a suffix. The row constructor reads
' whichever of those columns exist, and Save writes the fields back to whichever exist. Errors in
' either are shown in a message box rather than thrown.
Imports Utilities.DateUtil

Public Class DrawSym
	Public Symbol As String
	Public Anchor As Draw.Anchor
	Public p As PointF
	Public Width As Single
	Public Height As Single
	Public Angle As Single
	Public Scale As Single
	Public StyleId As Integer
	Public DrawStyle As DrawStyle
	''' <summary>
	''' Set only by the row constructor, to mark which optional columns were present; Save checks
	''' the columns again instead of reading these flags.
	''' </summary>
	Public bAnchor As Boolean
	Public bWidth As Boolean
	Public bHeight As Boolean
	Public bAngle As Boolean
	Public bScale As Boolean
	Public bStyleId As Boolean
	''' <summary>
	''' Stays 0 when the row has no Scale column, since Scale itself is then never set.
	''' </summary>
	Public DScale As Single
	Public Prefix As String
	Private Draw As Draw

	Public Sub New()
	End Sub

	Public Sub New(Draw As Draw, Prefix As String)
		Me.Draw = Draw
		Me.Prefix = Prefix
		DrawStyle = New DrawStyle
	End Sub

	Public Sub New(Draw As Draw, SRow As Data.DataRow, Prefix As String)
		Try
			Me.Draw = Draw
			Me.Prefix = Prefix

			' With Prefix "Sym" the columns looked up are "Sym", "SymAnchor", "SymX", "SymY",
			' "SymWidth", "SymHeight", "SymScale" and "SymStyleId"; Angle is not read here.
			If SRow.Table.Columns.Contains(Prefix) Then
				Me.Symbol = Utilities.Strings.nz(SRow(Prefix), "")
			End If

			If SRow.Table.Columns.Contains(Prefix & "Anchor") Then
				Me.Anchor = CType(Utilities.Strings.nz(SRow(Prefix & "Anchor"), 0), Draw.Anchor)
				bAnchor = True
			End If

			If SRow.Table.Columns.Contains(Prefix & "X") Then p.X = CType(Utilities.Strings.nz(SRow(Prefix & "X"), 0), Single)
			If SRow.Table.Columns.Contains(Prefix & "Y") Then p.Y = CType(Utilities.Strings.nz(SRow(Prefix & "Y"), 0), Single)

			If SRow.Table.Columns.Contains(Prefix & "Width") Then
				Width = CType(Utilities.Strings.nz(SRow(Prefix & "Width"), 0), Single)
				bWidth = True
			End If

			If SRow.Table.Columns.Contains(Prefix & "Height") Then
				Height = CType(Utilities.Strings.nz(SRow(Prefix & "Height"), 0), Single)
				bHeight = True
			End If

			If SRow.Table.Columns.Contains(Prefix & "Scale") Then
				' A null cell gives 1, and a stored 0 is also turned into 1, so a loaded Scale is
				' never 0.
				Scale = CType(Utilities.Strings.nz(SRow(Prefix & "Scale"), 1), Single)
				If Scale = 0 Then Scale = 1

				bScale = True
			End If

			If SRow.Table.Columns.Contains(Prefix & "StyleId") Then
				StyleId = CType(Utilities.Strings.nz(SRow(Prefix & "StyleId"), 0), Integer)
				bStyleId = True
			End If

			DScale = Scale 'save default scale value
			' Built after StyleId is read, so a row without a StyleId column gets the style for id
			' 0.
			DrawStyle = New DrawStyle(Draw.StylesTab, StyleId)
		Catch ex As Exception
			' After an error the object keeps whatever fields were set before it.
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub Save(SRow As Data.DataRow)
		Try
			If SRow.Table.Columns.Contains(Prefix) Then SRow(Prefix) = Utilities.Strings.nulv(Symbol, "")

			If SRow.Table.Columns.Contains(Prefix & "Anchor") Then SRow(Prefix & "Anchor") = Anchor
			If SRow.Table.Columns.Contains(Prefix & "X") Then SRow(Prefix & "X") = p.X
			If SRow.Table.Columns.Contains(Prefix & "Y") Then SRow(Prefix & "Y") = p.Y
			If SRow.Table.Columns.Contains(Prefix & "Width") Then SRow(Prefix & "Width") = Width
			If SRow.Table.Columns.Contains(Prefix & "Height") Then SRow(Prefix & "Height") = Height
			If SRow.Table.Columns.Contains(Prefix & "Angle") Then SRow(Prefix & "Angle") = Angle
			If SRow.Table.Columns.Contains(Prefix & "Scale") Then SRow(Prefix & "Scale") = Scale
			If SRow.Table.Columns.Contains(Prefix & "StyleId") Then SRow(Prefix & "StyleId") = StyleId
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Function Clone() As DrawSym
		Try
			' Only the listed fields are copied; flags, DScale and Prefix keep their defaults in
			' the copy.
			Clone = New DrawSym
			Clone.Symbol = Symbol
			Clone.Anchor = Anchor
			Clone.p = p
			Clone.Width = Width
			Clone.Height = Height
			Clone.Angle = Angle
			Clone.Scale = Scale
			Clone.StyleId = StyleId
			Clone.DrawStyle = DrawStyle
			Clone.Draw = Draw

		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try
	End Function


End Class
