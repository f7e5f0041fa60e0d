' Maps one row of the drDrawingTexts table, keyed by DrawingTextId, onto an object holding its
' drawing id, text id and visible and active flags. LoadReference fills the properties from a row.
' SaveReference, CopyReference and DeleteReference each reopen the row by DrawingTextId through a
' dbTable on Draw.ConnectDraw, so Draw must be set and DrawingTextId loaded before they are
' called. Each method catches its own exceptions and shows them in a message box instead of
' passing them to the caller.
Imports DBUtilities
Imports Utilities.Strings


Public Class DrawTextReference

	Public _DrawingId As Guid
	Public _DrawingTextId As Guid
	Public _TextId As Guid
	Public _Visible As Boolean
	Public _Active As Boolean
	Public Property DrawingId As Guid
		Get
			Return _DrawingId
		End Get
		Set
			_DrawingId = Value
		End Set
	End Property
	Public Property DrawingTextId As Guid
		Get
			Return _DrawingTextId
		End Get
		Set
			_DrawingTextId = Value
		End Set
	End Property
	Public Property TextId As Guid
		Get
			Return _TextId
		End Get
		Set
			_TextId = Value
		End Set
	End Property
	Public Property Visible As Boolean
		Get
			Return _Visible
		End Get
		Set
			_Visible = Value
		End Set
	End Property
	Public Property Active As Boolean
		Get
			Return _Active
		End Get
		Set
			_Active = Value
		End Set
	End Property

	Public Draw As Draw
	Public DrawArea As DrawArea

	Public Sub New()

	End Sub
	Public Sub New(ByVal Draw As Draw, ByVal DRow As DataRow)
		Me.Draw = Draw
		LoadReference(DRow)
	End Sub

	Public Sub New(ByVal Draw As Draw)
		Dim strErr As String = ""
		Dim dbTable As dbTable
		Dim DataTable As DataTable
		Dim DRow As DataRow


		Try
			Me.Draw = Draw

			' Filtering on a newly generated GUID matches no row, so the DataTable comes back
			' empty but carries the table's columns, ready for NewRow.
			dbTable = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingTexts WHERE DrawingTextId = {" & Guid.NewGuid.ToString & "}",
												 "drDrawingTexts", True, False, strErr, Nothing)
			DataTable = dbTable.DataTable


			' The row is filled and saved before LoadReference reads it, so the object takes the
			' values just written; columns not set here come back through Nz as Guid.Empty or
			' False.
			DRow = DataTable.NewRow
			DRow("DrawingAreaId") = Guid.NewGuid
			DRow("Sequence") = 99
			DRow("DrawingId") = Draw.DrawingId
			DRow("AreaId") = Guid.Empty
			DRow("AreaName") = "New Area"
			DRow("DesignTitle") = "New Area"
			DataTable.Rows.Add(DRow)
			dbTable.Save(strErr)

			LoadReference(DRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub


	''' <summary>
	''' Duplicates the stored row and returns a reference loaded from the copy, or Nothing when no
	''' row matches DrawingTextId or an error occurs.
	''' </summary>
	Public Function CopyReference() As DrawTextReference

		Dim strErr As String = ""
		Dim DBTable As dbTable
		Dim DataTable As DataTable
		Dim DRow, newRow As DataRow

		Try

			DBTable = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingTexts WHERE DrawingTextId = {" & DrawingTextId.ToString & "}",
										 "drDrawingTexts", True, False, strErr, Nothing)
			DataTable = DBTable.DataTable
			If DataTable.Rows.Count > 0 Then

				DRow = DataTable.Rows(0)
				newRow = DataTable.NewRow
				' Copying ItemArray moves every column value at once; only AreaId, AreaName and
				' DesignTitle are then changed.
				newRow.ItemArray = DRow.ItemArray
				newRow("AreaId") = Guid.NewGuid
				' A null AreaName is treated as an empty string, so "Plan" becomes "Plan Copy" and
				' null becomes " Copy".
				newRow("AreaName") = Nz(newRow("AreaName"), "") + " Copy"
				newRow("DesignTitle") = newRow("AreaName")
				DataTable.Rows.Add(newRow)
				DBTable.Save(strErr)
				Return New DrawTextReference(Draw, newRow)
			Else
				Return Nothing
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try
	End Function
	Public Sub DeleteReference()
		Dim strErr As String = ""
		Dim dbTable As dbTable
		Dim dataTable As DataTable

		Try
			dbTable = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingTexts WHERE DrawingTextId = {" & DrawingTextId.ToString & "}",
										  "drDrawingTexts", True, False, strErr, Nothing)
			dataTable = dbTable.DataTable
			' Delete only marks each row; the removal reaches the database when Save runs.
			For Each DataRow As DataRow In dataTable.Rows
				DataRow.Delete()
			Next
			dbTable.Save(strErr)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub LoadReference(ByVal DRow As DataRow)
		Try
			DrawingId = Nz(DRow("DrawingId"), Guid.Empty)
			DrawingTextId = Nz(DRow("DrawingTextId"), Guid.Empty)
			TextId = Nz(DRow("TextId"), Guid.Empty)
			Visible = Nz(DRow("Visible"), False)
			Active = Nz(DRow("Active"), False)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Writes the current property values into the matching row; if no row has this DrawingTextId,
	''' nothing is written.
	''' </summary>
	Public Sub SaveReference()

		Dim strErr As String = ""
		Dim dbTable As dbTable
		Dim dataTable As DataTable

		Try

			dbTable = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingTexts WHERE DrawingTextId = {" & DrawingTextId.ToString & "}",
										"drDrawingTexts", True, False, strErr, Nothing)
			dataTable = dbTable.DataTable
			For Each DataRow As DataRow In dataTable.Rows
				DataRow("DrawingId") = nulv(DrawingId, Guid.Empty)
				DataRow("DrawingTextId") = nulv(DrawingTextId, Guid.Empty)
				DataRow("TextId") = nulv(TextId, Guid.Empty)
				DataRow("Visible") = Visible
				DataRow("Active") = Active
			Next
			dbTable.Save(strErr)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Class
