' Draws the crosshair and zoom overlay for a series, fills substitution masks from data rows,
' splits a series' table into per-value groups that become sub-areas or sub-series, and builds
' category lists from distinct values or from equal-width value ranges. Substitute is the shared
' step: AssignData uses it for break and legend masks, and CreateIndividualCategories uses it for
' category and legend masks. AssignData sets DTab, and both category builders read DTab, so it
' must be assigned before they run. Option Compare Text makes string =, < and > case-insensitive
' here, which affects break-value matching and category sorting.
Option Compare Text

Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports ChartUtilities2.Chart

Imports LegendUtilities
Imports SystemUtilities2.DBUtilities
Imports Utilities.DBUtilities
Imports Utilities.Strings

Partial Public Class ChartSeries
	Inherits ChartSeriesReference

	''' <summary>
	''' Returns a square of side Size centred on p; for example p=(10,20) and Size=4 give the
	''' rectangle (8,18,4,4).
	''' </summary>
	Public Function PointXY(ByVal p As PointF, ByVal Size As Single) As RectangleF
		Dim Rect As New RectangleF(CSng(p.X - 0.5 * Size), CSng(p.Y - 0.5 * Size), Size, Size)
		Return Rect
	End Function

	''' <summary>
	''' Records into a new EMF+ metafile that uses o's device context as reference and oRect as
	''' bounds, and returns it. When the cursor (px,py) is inside r, it draws a crosshair with the
	''' data values at the cursor. In zoom mode with exactly one stored anchor point, it also shades
	''' the rectangle between the anchor and the cursor and labels the anchor. On any exception it
	''' shows the error and returns Nothing.
	''' </summary>
	Public Function Overlay(ByVal o As Graphics, ByVal oRect As RectangleF, ByVal px As Integer, ByVal py As Integer) As Imaging.Metafile
		Try
			Dim vx, vy As Double
			Dim xs, ys As String
			Dim z, z1 As SizeF

			Dim f As New Font("Verdana", 8.0F, FontStyle.Regular)
			Dim Hdc As IntPtr = o.GetHdc
			Dim bfi As Imaging.Metafile = New Imaging.Metafile(Hdc, oRect, MetafileFrameUnit.Pixel, EmfType.EmfPlusOnly)
			' From here on o draws into the metafile, not onto the caller's surface.
			o = Graphics.FromImage(bfi)
			o.PageUnit = GraphicsUnit.Pixel
			o.CompositingQuality = CompositingQuality.HighQuality
			o.SmoothingMode = SmoothingMode.HighQuality
			o.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
			Dim p As New Pen(Brushes.Blue, 1)

			' Outside r the metafile is returned with nothing drawn in it.
			If r.Contains(px, py) Then
				If Chart.OverlayTool = Chart.OverlayToolType.Zoom And UserCoordinateList.Count = 1 Then
					Dim ox As Integer = CInt(UserCoordinateList(0).X)
					Dim oy As Integer = CInt(UserCoordinateList(0).Y)
					Dim w As Integer = Math.Abs(ox - px)
					Dim h As Integer = Math.Abs(oy - py)
					Dim x0, y0 As Integer

					' Takes the top-left corner whatever the drag direction; an anchor at (100,50)
					' and a cursor at (40,80) give x0=40, y0=50, w=60, h=30.
					If ox > px Then x0 = px Else x0 = ox
					If oy > py Then y0 = py Else y0 = oy

					Dim br As New SolidBrush(Color.FromArgb(100, Color.Yellow))
					o.FillRectangle(br, x0, y0, w, h)
					o.DrawLine(p, CSng(r.Left), oy, CSng(r.Right), oy)
					o.DrawLine(p, ox, CSng(r.Top), ox, CSng(r.Bottom))
					' PixelValue turns the anchor's pixel position back into axis data values for
					' the labels.
					vx = XAxis.PixelValue(ox)
					vy = YAxis.PixelValue(oy)

					xs = Chart.TextSetup(XAxis.Title) & " = " & XAxis.FormatValue(vx, True)
					If XAxis.TitleUnit <> "" Then xs &= " " & Chart.TextSetup(XAxis.TitleUnit)
					z = o.MeasureString(xs, f)

					ys = Chart.TextSetup(YAxis.Title) & " = " & YAxis.FormatValue(vy, True)
					If YAxis.TitleUnit <> "" Then ys &= " " & Chart.TextSetup(YAxis.TitleUnit)
					z1 = o.MeasureString(ys, f)

					' The X label is centred on the vertical line just below the top of r. The Y
					' label is right-aligned inside r and sits one X-label height above the
					' horizontal line.
					o.DrawString(xs, f, New SolidBrush(Color.Black), ox - 0.5 * z.Width, r.Top + 0.5 * Chart.YImageScale)
					o.DrawString(ys, f, New SolidBrush(Color.Black), r.Right - z1.Width - 0.5 * Chart.YImageScale, oy - CSng(1 * z.Height))
				End If

				' The crosshair at the cursor is drawn whenever the cursor is inside r, in zoom
				' mode or not.
				o.DrawLine(p, CSng(r.Left), py, CSng(r.Right), py)
				o.DrawLine(p, px, CSng(r.Top), px, CSng(r.Bottom))
				vx = XAxis.PixelValue(px)
				vy = YAxis.PixelValue(py)

				xs = Chart.TextSetup(XAxis.Title) & " = " & XAxis.FormatValue(CDbl(vx), True)
				If XAxis.TitleUnit <> "" Then xs &= " " & Chart.TextSetup(XAxis.TitleUnit)
				z = o.MeasureString(xs, f)

				ys = Chart.TextSetup(YAxis.Title) & " = " & YAxis.FormatValue(CDbl(vy), True)
				If YAxis.TitleUnit <> "" Then ys &= " " & Chart.TextSetup(YAxis.TitleUnit)
				z1 = o.MeasureString(ys, f)

				o.DrawString(xs, f, New SolidBrush(Color.Black), px - 0.5 * z.Width, r.Top + 0.5 * Chart.YImageScale)
				o.DrawString(ys, f, New SolidBrush(Color.Black), r.Right - z1.Width - 0.5 * Chart.YImageScale, py - CSng(1 * z.Height))
			End If

			' Disposing the metafile's Graphics ends recording, so the metafile is complete when
			' it is returned.
			o.Dispose()
			Overlay = bfi

		Catch ex As Exception
			MsgBox(ex.ToString)
			Overlay = Nothing
		End Try
	End Function

	Public Function Substitute(ByVal Mask As String, ByVal DRow As System.Data.DataRow) As String
		Dim itemValue As String
		Dim i As Integer

		' 09/20/17; fix null datarow crash (issue #65, item 8)
		If IsNothing(DRow) Then Return ""

		Dim DTab As DataTable = DRow.Table

		Dim s As String = Mask
		Try

			' 01/23/09; don't allow deleted rows
			If DRow.RowState = CInt(DataRowState.Deleted) Then
				Return ""
			End If


			' 01/25/06; speed up if nothing changes
			If InStr(s, "@", CompareMethod.Text) = 0 AndAlso InStr(s, "&", CompareMethod.Text) = 0 Then
				Return s
			End If

			' 04/18/07; added choice by column name
			' 02/14/13; fix crash when '@' directly preceeds 'legend' name
			If s.Length < 20 Then
				' Drops the first character (the marker) and the brackets, so "@[Site]" is looked
				' up as the column "Site".
				Dim b As String = Mid(s, 2)
				change(b, "[", "")
				change(b, "]", "")
				i = DTab.Columns.IndexOf(b)
				' A match at column 0 is not taken here; such masks fall through to the token loop
				' below.
				If i > 0 Then
					If TypeOf (DRow(i)) Is String Then
						s = RTrim(nz(DRow(i), "").ToString)

					ElseIf TypeOf (DRow(i)) Is Integer OrElse TypeOf (DRow(i)) Is Int64 Then
						' Str puts a leading space before positive numbers, and Trim removes it.
						s = Trim(Str(nz(DRow(i), "")))

					ElseIf TypeOf (DRow(i)) Is Single OrElse TypeOf (DRow(i)) Is Double Then
						If IsDBNull(DRow(i)) Then
							s = ""
						Else
							' The "0.####" format keeps up to four decimals and no trailing zeros:
							' 3.14159 gives "3.1416" and 2.0 gives "2".
							s = Trim(Format(DRow(i), "0.####"))
						End If

					ElseIf TypeOf (DRow(i)) Is Guid Then
						s = nz(DRow(i), Guid.Empty).ToString

						' 01/06/07; added check for True/False
					ElseIf TypeOf (DRow(i)) Is Boolean Then
						s = nz(DRow(i), "").ToString

					Else
						s = RTrim(nz(DRow(i), "").ToString)
					End If

					Substitute = s
					Return s
				End If
			End If

			For i = 0 To DTab.Columns.Count - 1
				If TypeOf (DRow(i)) Is String Then
					itemValue = RTrim(nz(DRow(i), "").ToString)

				ElseIf TypeOf (DRow(i)) Is Integer OrElse TypeOf (DRow(i)) Is Int64 Then
					itemValue = Trim(Str(nz(DRow(i), "")))

				ElseIf TypeOf (DRow(i)) Is Single OrElse TypeOf (DRow(i)) Is Double Then
					If IsDBNull(DRow(i)) Then
						itemValue = ""
					Else
						itemValue = Trim(Format(DRow(i), "0.####"))
					End If

				ElseIf TypeOf (DRow(i)) Is Guid Then
					itemValue = nz(DRow(i), Guid.Empty).ToString

					' 01/06/07; added check for True/False
				ElseIf TypeOf (DRow(i)) Is Boolean Then
					itemValue = nz(DRow(i), "").ToString

				Else
					itemValue = RTrim(nz(DRow(i), "").ToString)
				End If

				' Each column's value is put into all six token forms before the next column is
				' tried.
				change(s, "&" & i + 1, itemValue)
				change(s, "&" & DTab.Columns(i).ColumnName, itemValue)
				change(s, "&[" & DTab.Columns(i).ColumnName & "]", itemValue)
				change(s, "@" & i + 1, itemValue)
				change(s, "@" & DTab.Columns(i).ColumnName, itemValue)
				change(s, "@[" & DTab.Columns(i).ColumnName & "]", itemValue)

				' The scan stops early once no marker characters are left in the result.
				If InStr(s, "@", CompareMethod.Text) = 0 AndAlso InStr(s, "&", CompareMethod.Text) = 0 Then
					Exit For
				End If
			Next
			Substitute = s

		Catch ex As Exception
			MsgBox(ex.ToString)
			' On error the mask is returned with whatever replacements were done so far.
			Substitute = s
		End Try
	End Function

	Public Function Substitute(ByVal Mask As String, ByVal DRow As DataRow, ByVal DataField As String, ByVal FormatMask As String) As String
		Dim itemValue As String

		' 09/20/17; fix null datarow crash (issue #65, item 8)
		If IsNothing(DRow) Then Return ""

		Dim DTab As DataTable = DRow.Table

		Dim s As String = Mask
		Try

			' 01/23/09; don't allow deleted rows
			If DRow.RowState = CInt(DataRowState.Deleted) Then
				Return ""
			End If

			' 01/25/06; speed up if nothing changes
			If InStr(s, "@", CompareMethod.Text) = 0 AndAlso InStr(s, "&", CompareMethod.Text) = 0 Then
				Return s
			End If

			If FormatMask = "" Then Return s

			If IsDBNull(DRow(DataField)) Then
				itemValue = ""
			Else
				itemValue = Format(DRow(DataField), FormatMask)
			End If

			change(s, "&" & DataField, itemValue)
			change(s, "&[" & DataField & "]", itemValue)
			change(s, "@" & DataField, itemValue)
			change(s, "@[" & DataField & "]", itemValue)

			Substitute = s

		Catch ex As Exception
			MsgBox(ex.ToString)
			Substitute = s
		End Try

	End Function

	''' <summary>
	''' Stores the series' table from Chart.DSet in DTab when the series is visible. For split
	''' series, rows are grouped by their BreakMaskA value into ChartPointListLists, each group with
	''' a copy of the table's schema. Each group that has data then becomes either a copied
	''' ChartArea added to Chart.ChartAreas or a copied series added to this area.
	''' </summary>
	Public Sub AssignData()
		Dim DRow, newRow As DataRow
		Dim PointTable As DataTable
		' The sentinel makes the first row always count as a new break value.
		Dim BreakValue0 As String = "?+#"
		Dim BreakValue As String = "?+#"
		Try
			If Visible AndAlso TableId <> Guid.Empty AndAlso Chart.DSet.Tables.Contains(TableId.ToString) Then
				DTab = Chart.DSet.Tables(TableId.ToString)

				'Now get rest of point values
				If SplitSeries = SplitSeriesType.NoSplit Then
					ChartArea.HasSubAreas = False
					HasSubSeries = False

				Else
					If BreakMaskA = "" Then
						Exit Sub
					End If

					Dim j As Integer
					ChartPointListLists.Clear()
					Dim ChartPointListList00 As New ChartPointListList
					Dim ChartPointList0 As New ChartPointList
					Dim ChartPointList As List(Of ChartPointList) = New List(Of ChartPointList)

					j = 0
					For i As Integer = 0 To DTab.Rows.Count - 1
						DRow = DTab.Rows(i)

						If BreakMaskA <> "" Then
							BreakValue = Substitute(BreakMaskA, DRow)
							' A lookup runs only when the value changes from the previous row.
							' Find lets a value seen again later rejoin its group, so the values
							' A,A,B,A give two groups: A with three rows and B with one.
							If BreakValue <> BreakValue0 Then
								ChartPointListList00 = ChartPointListLists.Find(ChartPointListList.FindByBreakValue(BreakValue))
								If IsNothing(ChartPointListList00) Then
									ChartPointListList00 = New ChartPointListList(BreakValue)
									ChartPointListList00.DataTable = DTab.Clone
									ChartPointListLists.Add(ChartPointListList00)
								End If
								BreakValue0 = BreakValue
							End If
						Else
							If ChartPointListLists.Count = 0 Then
								ChartPointListList00 = New ChartPointListList
								ChartPointListList00.DataTable = DTab.Clone
								ChartPointListLists.Add(ChartPointListList00)
							End If
						End If

						' The legend text is reset for every row, so each group ends up labelled
						' from its last row.
						If LegendAMask = "" Then
							ChartPointListList00.LegendText = Series
						Else
							ChartPointListList00.LegendText = Substitute(LegendAMask, DRow)
						End If

						If Not IsNothing(ChartPointListList00.DataTable) Then
							newRow = ChartPointListList00.DataTable.NewRow
							' Copying ItemArray works because the group table is a Clone of DTab
							' with the same columns.
							newRow.ItemArray = DRow.ItemArray
							ChartPointListList00.DataTable.Rows.Add(newRow)
						End If

					Next

					' 06/03/20; check for no data (from table filter)

					For Each ChartPointListList0 In ChartPointListLists
						PointTable = ChartPointListList0.DataTable
						' A group in which no row has both the primary and the first dependent
						' value is skipped, and j is not advanced for it.
						If PrimaryColumn <> "" AndAlso PointTable.Columns.Contains(PrimaryColumn) AndAlso
								DependentColumn1 <> "" AndAlso PointTable.Columns.Contains(DependentColumn1) Then
							Dim HasValues As Boolean = False
							For Each DRow In PointTable.Rows
								If Not IsDBNull(DRow.Item(PrimaryColumn)) AndAlso Not IsDBNull(DRow.Item(DependentColumn1)) Then
									HasValues = True
									Exit For
								End If
							Next
							If Not HasValues Then Continue For
						End If

						If SplitSeries = SplitSeriesType.SplitIntoAreas Then
							ChartArea.HasSubAreas = True
							j += 1

							' Each group gets its own titled sub-area, copied from this series'
							' area.
							Dim CopyChartArea As ChartArea = ChartArea.Copy(True)
							CopyChartArea.Area = ChartPointListList0.LegendText
							CopyChartArea.Title = ChartPointListList0.LegendText
							CopyChartArea.DisplayTitle = True
							CopyChartArea.SubArea = True
							CopyChartArea.HasData = True
							CopyChartArea.Visible = True

							' Series marked RepeatOnSplit are copied into every sub-area and keep
							' their full source table.
							For Each chartSeries1 In ChartArea.ChartSeries
								If chartSeries1.RepeatOnSplit Then
									Dim chartSeries2 As ChartSeries = chartSeries1.Copy(True)
									chartSeries2.SplitSeries = SplitSeriesType.NoSplit
									chartSeries2.SubSeries = True
									chartSeries2.Visible = True
									chartSeries2.DTab = chartSeries1.DTab
									chartSeries2.HasData = True
									chartSeries2.ChartArea = CopyChartArea
									chartSeries2.Legend = CopyChartArea.Legend
									chartSeries2.LegendColor = CopyChartArea.LegendColor
									chartSeries2.XAxis.ChartArea = CopyChartArea
									chartSeries2.YAxis.ChartArea = CopyChartArea
									CopyChartArea.ChartSeries.Add(chartSeries2)
								End If
							Next

							Dim CopyChartSeries As ChartSeries = Copy(True)

							' Copies are numbered 1000+j, so the second group that has data gets
							' 1002.
							CopyChartSeries.Sequence = 1000 + j
							' Only the primary axis keeps its title in each sub-area.
							If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
								CopyChartSeries.YAxis.DisplayTitle = False
							Else
								CopyChartSeries.XAxis.DisplayTitle = False
							End If

							CopyChartSeries.DTab = ChartPointListList0.DataTable
							CopyChartSeries.SplitSeries = SplitSeriesType.NoSplit
							CopyChartSeries.SubSeries = True
							CopyChartSeries.Visible = True
							CopyChartSeries.HasData = True
							CopyChartSeries.ChartArea = CopyChartArea
							CopyChartSeries.Legend = CopyChartArea.Legend
							CopyChartSeries.LegendColor = CopyChartArea.LegendColor
							CopyChartSeries.XAxis.ChartArea = CopyChartArea
							CopyChartSeries.YAxis.ChartArea = CopyChartArea

							' Limits are cloned and re-pointed at the copy so that each sub-area
							' has its own set.
							For Each chartLimit0 As ChartLimit In ChartLimits
								Dim limitCopy As ChartLimit = chartLimit0.Clone
								limitCopy.ChartSeries = CopyChartSeries
								CopyChartSeries.ChartLimits.Add(limitCopy)
							Next

							CopyChartArea.ChartSeries.Add(CopyChartSeries)

							' The copy and its axes take the new area's rectangle.
							CopyChartSeries.r = CopyChartArea.r
							CopyChartSeries.XAxis.r = CopyChartArea.r
							CopyChartSeries.YAxis.r = CopyChartArea.r

							Chart.ChartAreas.Add(CopyChartArea)

						ElseIf SplitSeries = SplitSeriesType.SplitIntoSeries Then
							HasSubSeries = True
							j += 1
							Dim CopyChartSeries As ChartSeries
							CopyChartSeries = Copy(True)
							CopyChartSeries.Sequence = 1000 + j
							CopyChartSeries.DTab = ChartPointListList0.DataTable
							CopyChartSeries.SplitSeries = SplitSeriesType.NoSplit
							CopyChartSeries.SubSeries = True
							CopyChartSeries.Visible = True
							CopyChartSeries.Series = ChartPointListList0.LegendText
							' Markers start at 2 for the first group and go up by one per group.
							CopyChartSeries.Marker = j + 1

							' Only the first sub-series keeps the X axis and grid lines, so
							' overlaid series do not draw them again.
							If j > 1 Then
								CopyChartSeries.XAxis.Visible = False
								CopyChartSeries.XAxis.MajorGridLinesVisible = False
								CopyChartSeries.XAxis.MinorGridLinesVisible = False
								CopyChartSeries.YAxis.MajorGridLinesVisible = False
								CopyChartSeries.YAxis.MinorGridLinesVisible = False
							End If

							CopyChartSeries.YAxis.Title = ChartPointListList0.LegendText
							CopyChartSeries.YAxis.DisplayTitle = True
							CopyChartSeries.YAxis.DisplayMarker = True

							CopyChartSeries.r = r
							CopyChartSeries.XAxis.r = r
							CopyChartSeries.YAxis.r = r

							ChartArea.ChartSeries.Add(CopyChartSeries)
						End If
					Next
				End If
			End If

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	' 10/27/17; rewrite these to create new categories
	Public Sub CreateIndividualCategories()
		Try
			Dim DRow As DataRow
			Dim BreakValue As String
			Dim i, j, CategoryCount As Integer
			Dim MaxItems As Integer = 100
			Dim CategoryName(MaxItems) As String
			Dim CategoryColumn As Integer = -1
			Dim CategorySum(MaxItems) As Integer
			Dim CategorySum0 As Integer
			Dim CategoryName0 As String
			Dim CategoryLegend(MaxItems) As String
			Dim CategoryLegend0 As String
			Dim Found As Boolean

			' A mask with no markers is treated as a plain column name, read directly; an unknown
			' column ends the method.
			If InStr(CategoryMask, "&", CompareMethod.Text) = 0 And InStr(CategoryMask, "@", CompareMethod.Text) = 0 Then
				CategoryColumn = DTab.Columns.IndexOf(CategoryMask)
				If CategoryColumn < 0 Then Exit Sub
			End If

			For Each DRow In DTab.Rows
				If CategoryColumn > -1 Then
					BreakValue = nz(DRow.Item(CategoryColumn), "")
				Else
					BreakValue = Substitute(CategoryMask, DRow)
				End If

				Found = False
				For j = 0 To CategoryCount
					If BreakValue = CategoryName(j) Then
						CategorySum(j) += 1
						Found = True
						Exit For
					End If
				Next j
				If Not Found Then
					' The arrays have slots 0 to 100. Once 100 distinct values have been found, a
					' new value stops the row scan.
					If CategoryCount < MaxItems Then
						CategoryName(CategoryCount) = BreakValue
						CategorySum(CategoryCount) = 1
						CategoryLegend(CategoryCount) = Substitute(CategoryLegendMask, DRow)
						CategoryCount += 1
					Else
						MsgBox("Categories exeeds max.")
						Exit For
					End If
				End If
			Next DRow

			'sort
Loop0:
			' Bubble sort that starts again from the beginning after each swap, keeping names,
			' counts and legends aligned. Comparison is case-insensitive because of Option Compare
			' Text.
			For i = 0 To CategoryCount - 2
				If CategoryName(i) > CategoryName(i + 1) Then
					CategoryName0 = CategoryName(i)
					CategorySum0 = CategorySum(i)
					CategoryLegend0 = CategoryLegend(i)
					CategoryName(i) = CategoryName(i + 1)
					CategorySum(i) = CategorySum(i + 1)
					CategoryLegend(i) = CategoryLegend(i + 1)
					CategoryName(i + 1) = CategoryName0
					CategorySum(i + 1) = CategorySum0
					CategoryLegend(i + 1) = CategoryLegend0
					GoTo Loop0
				End If
			Next

			For i = 0 To CategoryCount - 1
				Dim ChartCategory As ChartCategory = ChartCategories.Find(ChartCategory.FindByCategory(CategoryName(i)))
				If IsNothing(ChartCategory) Then
					ChartCategory = New ChartCategory(Me)
					ChartCategory.Sequence = i + 1
					ChartCategory.Category = CategoryName(i)
					ChartCategory.Description = nz(CategoryLegend(i), ChartCategory.Category)
					ChartCategory.Marker = nz(Marker, "Circle")

					' Palette items are picked by the 1-based Sequence, so item 0 is never used.
					' When Sequence reaches the palette size, the series' own colours are used
					' instead.
					If Not IsNothing(ChartCategoryPalette) AndAlso ChartCategory.Sequence < ChartCategoryPalette.ChartPaletteItems.Count Then
						ChartCategory.PointColor = ChartCategoryPalette.ChartPaletteItems(ChartCategory.Sequence).PointColor
						ChartCategory.LineColor = ChartCategoryPalette.ChartPaletteItems(ChartCategory.Sequence).LineColor
						ChartCategory.FillColor = ChartCategoryPalette.ChartPaletteItems(ChartCategory.Sequence).FillColor
						ChartCategory.OutlineColor = ChartCategoryPalette.ChartPaletteItems(ChartCategory.Sequence).OutlineColor
					Else
						ChartCategory.PointColor = PointColor
						ChartCategory.LineColor = LineColor
						ChartCategory.FillColor = FillColor
						ChartCategory.OutlineColor = OutlineColor
					End If

					ChartCategory.PointSize = PointSize
					ChartCategory.LineWidth = LineWidth
					ChartCategory.EnableOutline = EnableOutline
					ChartCategory.OutlineWidth = OutlineWidth

					ChartCategory.Visible = True

					ChartCategories.Add(ChartCategory)
				End If

				' Counts are refreshed for both new and existing categories.
				ChartCategory.Count = CategorySum(i)
				ChartCategory.UpdateRow()
			Next

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	' *** create categores, each with the same range of values over all data, range = max-min/number of categories
	Public Sub CreateCategoriesRangeEqualInterval()
		Dim ChartCategory As ChartCategory
		Try
			Dim v As Double
			Dim iFrom, j, vi(), Count As Integer
			Dim DRow As DataRow
			Dim cm(), cm0 As String
			' These sentinels are replaced by the first non-null value. If every value is null
			' they stay as they are.
			Dim vmin As Double = 9000000000.0
			Dim vmax As Double = -9000000000.0
			Dim vw As Double

			' cm is filled up to index Count and vi is indexed by bin, so CategoryMaxItems must
			' stay at or below 100.
			ReDim cm(100), vi(100)

			' *** convert '@' or '&' to '' and ']' ,'[' to ''

			cm0 = CategoryLegendMask
			change(cm0, "&", "")
			change(cm0, "@", "")
			change(cm0, "[", "")
			change(cm0, "]", "")

			j = DTab.Columns.IndexOf(cm0)

			If j < 0 Then Exit Sub

			' *** get min/max, excluding DBNull values

			For Each DRow In DTab.Rows
				If Not IsDBNull(DRow(j)) Then
					v = DRow(j)
					If v > vmax Then vmax = v
					If v < vmin Then vmin = v
				End If
			Next

			' *** now build the array
			Count = CategoryMaxItems
			vw = (vmax - vmin) / Count

			For iFrom = 0 To Count
				' Categories are named with two-digit 1-based labels, such as "01" and "02".
				cm(iFrom) = Format(iFrom + 1, "00")
			Next

			' *** now with the array built, increment each element the value belongs to
			For Each DRow In DTab.Rows
				If Not IsDBNull(DRow(j)) Then
					v = DRow(j)
					' The maximum value would otherwise give bin index Count, one past the last
					' bin.
					If v = vmax Then v = v - 0.000001
					iFrom = Int((v - vmin) / vw)
					vi(iFrom) += 1
				End If
			Next

			' 12/22/21; save the first and last category styles for the new categories
			Dim chartCategory1, chartCategory2 As ChartCategory
			' The old first and last styles are read before the categories are deleted, so they
			' can be applied to the new end bins.
			GetFirstAndLast(chartCategory1, chartCategory2)

			For Each ChartCategory In ChartCategories
				ChartCategory.Delete()
			Next
			ChartCategories.Clear()


			For iFrom = 0 To Count - 1
				ChartCategory = New ChartCategory(Me)
				ChartCategory.Sequence = iFrom + 1
				ChartCategory.Category = cm(iFrom)
				ChartCategory.v1 = VFixDbl(iFrom * vw + vmin, 3)
				ChartCategory.v2 = VFixDbl((iFrom + 1) * vw + vmin, 3)
				' The description shows the half-open range, such as "2.5 <= Depth < 5".
				ChartCategory.Description = ChartCategory.v1 & " <= " & cm0 & " < " & ChartCategory.v2
				ChartCategory.Count = vi(iFrom)
				ChartCategory.Active = True
				If Not IsNothing(chartCategory1) And Not IsNothing(chartCategory2) Then
					' *** copy first and last category style to both ends
					If iFrom = 0 Then
						ChartCategory.CopyStyles(chartCategory1)
					ElseIf iFrom = Count - 1 Then
						ChartCategory.CopyStyles(chartCategory2)
					End If
				End If
				ChartCategories.Add(ChartCategory)
			Next

			Save()

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Class
