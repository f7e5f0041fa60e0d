' Models one chart axis that belongs either to a drawing area or to a single curve. It holds the
' axis range, scale, fit mode, grids, titles and marker, and reads them from and writes them to a
' drAxis row. Resize fits StartValue, EndValue and Scale (drawing units per value unit) to a data
' range, choosing among the Fit modes and calling AutoIntervals to pick round grid steps.
' ScaleValue then turns values into drawing offsets for SVG, which writes the axis line, ticks,
' grid lines, labels, zero line, legend line and titles into SVG groups. SVG also advances the
' DrawArea's shared axis-distance counters, so the order in which axes are rendered decides how
' far each is pushed out. Resized is a once-only guard that Resize and Align set. Errors are shown
' in a message box rather than thrown. Option Compare Text makes string tests such as the date
' codes and empty style checks case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports System.Xml
Imports DBUtilities
Imports DBUtilities.dbTable
Imports Utilities
Imports devDept.Geometry

''' <summary>
''' One axis of a chart; a DrawArea-owned axis has DrawCurve = Nothing, and SVG tests that to decide
''' how the axis groups are placed.
''' </summary>
Public Class DrawAxis

	''' <summary>
	''' Taken from the owning block when one exists, otherwise left as Guid.Empty; Save writes it
	''' back.
	''' </summary>
	Public BlockId As Guid
	''' <summary>
	''' Primary key used by Save's select; SVG also uses its first 8 characters as the id prefix of
	''' every SVG group it creates.
	''' </summary>
	Public AxisId As Guid
	Public Direction As Draw.AxisDirection
	''' <summary>
	''' The two side flags are independent; SVG draws line, ticks, labels and titles once per side
	''' that is set.
	''' </summary>
	Public DisplayLeftBottom As Boolean
	Public DisplayRightTop As Boolean
	''' <summary>
	''' The range may run in either direction; SVG orders it into Begin/Fine, and ScaleValue treats
	''' a reversed vertical range differently from a reversed horizontal one.
	''' </summary>
	Public StartValue As Single
	Public EndValue As Single
	''' <summary>
	''' When set, values are measured down from LevelValue: Resize maps the data to LevelValue -
	''' VMax .. LevelValue - VMin, and ScaleValue returns -v * Scale.
	''' </summary>
	Public UseLevelValue As Boolean
	Public LevelValue As Single
	Public LogarithmicScale As Boolean
	Public TimeScale As Boolean
	Public SkipIfNoData As Boolean
	''' <summary>
	''' The four Skip flags suppress only major-grid labels at the first, second, second-to-last and
	''' last tick; ticks and grid lines are still drawn there.
	''' </summary>
	Public SkipFirst1 As Boolean
	Public SkipFirst2 As Boolean
	Public SkipLast2 As Boolean
	Public SkipLast1 As Boolean
	''' <summary>
	''' Applies only to horizontal axes in SVG: the first and last major labels have their centred
	''' alignment shifted to left or right, so they line up with the ends of the axis.
	''' </summary>
	Public AdjustFirstAndLast As Boolean
	''' <summary>
	''' Held as Object so it can carry DBNull from the database; Resize turns it into a number, and
	''' SVG draws nothing while it is Nothing or DBNull.
	''' </summary>
	Public Scale As Object
	Public Fit As Draw.AxisFit
	''' <summary>
	''' Extra gap added to the DrawArea's running axis distance when this axis is rendered; see the
	''' distance step in SVG.
	''' </summary>
	Public Distance As Single
	''' <summary>
	''' A stacked axis shares the current offset with the axis before it: when it is the first of
	''' its direction, Distance is not added.
	''' </summary>
	Public Stack As Boolean
	Public Title1 As DrawTxt
	Public Title2 As DrawTxt
	Public Marker As DrawSym
	Public MajorGrid As DrawGrid
	Public MinorGrid As DrawGrid
	Public DisplayZeroGridLine As Boolean
	Public ZeroGridLineStyleId As Integer
	Public DisplayLegendLine As Boolean
	Public LegendLineStyleId As Integer
	''' <summary>
	''' Resolved SVG style text for the legend line, cached after the first SVG call, so later calls
	''' ignore style id changes.
	''' </summary>
	Public LegendLineStyle As String
	Public LegendLineDistance As Single
	Public LegendLineLength As Single

	Public Draw As Draw
	Public DrawBlock As DrawBlock
	Public DrawArea As DrawArea
	Public DrawCurve As DrawCurve

	''' <summary>
	''' Once true, Resize returns immediately; Align also sets it, so an aligned axis keeps the
	''' copied geometry.
	''' </summary>
	Public Resized As Boolean = False
	''' <summary>
	''' Snapshots of Fit and the range taken at construction; the methods here only write them.
	''' </summary>
	Public Fit0 As Draw.AxisFit
	Public StartValue0 As Single
	Public EndValue0 As Single
	''' <summary>
	''' Endpoints of the axis line from the last side drawn in SVG; when both sides are shown, the
	''' right/top values overwrite the left/bottom ones.
	''' </summary>
	Public p1 As PointF
	Public p2 As PointF

	''' <summary>
	''' Creates a new axis for a drawing area with defaults: horizontal, range 0..10, variable-scale
	''' fit and no scale yet.
	''' </summary>
	Public Sub New(ByVal DrawArea As DrawArea)

		Try

			Me.DrawArea = DrawArea
			Me.Draw = DrawArea.Draw
			' A DrawArea without a block is allowed; BlockId then stays empty until it is set
			' elsewhere.
			If Not IsNothing(Me.DrawArea.DrawBlock) Then
				Me.DrawBlock = DrawArea.DrawBlock
				BlockId = Me.DrawBlock.BlockId
			End If

			AxisId = Guid.NewGuid()
			Direction = Draw.AxisDirection.Horizontal
			DisplayLeftBottom = False
			DisplayRightTop = False
			StartValue = 0
			EndValue = 10
			StartValue0 = StartValue
			EndValue0 = EndValue
			LogarithmicScale = False
			TimeScale = False
			' DBNull rather than a number, so the first Resize starts from scale 1 and SVG skips
			' drawing until a scale exists.
			Scale = DBNull.Value
			Fit = Draw.AxisFit.FixedLengthVariableScale
			Fit0 = Fit
			Distance = 0
			Stack = False
			Title1 = New DrawTxt(Me.Draw, "Title1")
			Title2 = New DrawTxt(Me.Draw, "Title2")
			Marker = New DrawSym(Me.Draw, "Marker")
			MajorGrid = New DrawGrid(Me.DrawArea, "MajorGrid")
			MinorGrid = New DrawGrid(Me.DrawArea, "MinorGrid")
			Resized = False

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Rebuilds a saved axis from a drAxis row. Any parent that is not a DrawArea is cast to
	''' DrawCurve, so another type fails here and ends in the message box with the axis only partly
	''' filled.
	''' </summary>
	Public Sub New(ByVal Parent As Object, ByVal ARow As DataRow)

		Try

			If TypeOf Parent Is DrawArea Then
				' DrawAxis of DrawArea 
				Me.DrawCurve = Nothing
				Me.DrawArea = Parent
				Me.DrawBlock = Me.DrawArea.DrawBlock
				Me.Draw = Me.DrawArea.Draw
			Else
				' DrawAxis of DrawCurve
				Me.DrawCurve = Parent
				Me.DrawArea = Me.DrawCurve.DrawArea
				Me.DrawBlock = Me.DrawArea.DrawBlock
				Me.Draw = Me.DrawArea.Draw
			End If

			' The key columns are read directly and must not be NULL; other columns go through nz
			' with a fallback value.
			BlockId = ARow("BlockId")
			AxisId = ARow("AxisId")
			Direction = nz(ARow("Direction"), 0)
			DisplayLeftBottom = nz(ARow("DisplayLeftBottom"), False)
			DisplayRightTop = nz(ARow("DisplayRightTop"), False)
			StartValue = nz(ARow("StartValue"), 0)
			EndValue = nz(ARow("EndValue"), 0)
			StartValue0 = StartValue
			EndValue0 = EndValue
			UseLevelValue = nz(ARow("UseLevelValue"), False)
			LevelValue = nz(ARow("LevelValue"), 0)
			LogarithmicScale = nz(ARow("LogarithmicScale"), 0)
			TimeScale = nz(ARow("TimeScale"), 0)
			SkipIfNoData = nz(ARow("SkipIfNoData"), False)
			SkipFirst1 = nz(ARow("SkipFirst1"), False)
			SkipFirst2 = nz(ARow("SkipFirst2"), False)
			SkipLast2 = nz(ARow("SkipLast2"), False)
			SkipLast1 = nz(ARow("SkipLast1"), False)
			' Read without nz, so a NULL Scale stays DBNull and later sends Resize down its
			' default-scale path.
			Scale = ARow("Scale")
			Fit = nz(ARow("Fit"), 0)
			Fit0 = Fit
			Distance = nz(ARow("Distance"), 0)
			Stack = nz(ARow("Stack"), False)
			' The titles, marker and grids each read their own prefixed columns from this same
			' row.
			Title1 = New DrawTxt(Me.DrawArea, ARow, "Title1", 0)
			Title2 = New DrawTxt(Me.DrawArea, ARow, "Title2", 0)
			Marker = New DrawSym(Me.Draw, ARow, "Marker")
			MajorGrid = New DrawGrid(Me.DrawArea, ARow, "MajorGrid")
			MinorGrid = New DrawGrid(Me.DrawArea, ARow, "MinorGrid")
			DisplayZeroGridLine = nz(ARow("DisplayZeroGridLine"), False)
			ZeroGridLineStyleId = nz(ARow("ZeroGridLineStyleId"), 0)
			DisplayLegendLine = nz(ARow("DisplayLegendLine"), False)
			LegendLineStyleId = nz(ARow("LegendLineStyleId"), 0)
			' Legend line geometry falls back to a distance of 5 and a length of 10 drawing units.
			LegendLineDistance = nz(ARow("LegendLineDistance"), 5)
			LegendLineLength = nz(ARow("LegendLineLength"), 10)
			Resized = False

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Writes the axis as an upsert keyed by AxisId: it selects the row, adds one if it is missing,
	''' overwrites every column and saves through dbTable.
	''' </summary>
	Public Sub Save()

		Dim dbT As dbTable
		Dim DataTable As DataTable
		Dim DataRow As DataRow
		Dim ErrMessage As String = ""

		Try
			' The AxisId is embedded in braces inside the SQL text instead of being passed as a
			' parameter.
			dbT = New dbTable(Draw.ConnectDraw, "Select * from drAxis where AxisId = {" & AxisId.ToString & "}", "drAxis", True, False, ErrMessage, Nothing)
			DataTable = dbT.DataTable
			' Adding an empty row when none matches lets the loop below fill a new record the same
			' way it updates an existing one.
			If DataTable.Rows.Count = 0 Then
				DataRow = DataTable.NewRow
				DataTable.Rows.Add(DataRow)
			End If
			For Each DataRow In DataTable.Rows
				DataRow("BlockId") = BlockId
				DataRow("AxisId") = AxisId
				DataRow("Direction") = Direction
				DataRow("DisplayLeftBottom") = DisplayLeftBottom
				DataRow("DisplayRightTop") = DisplayRightTop
				DataRow("StartValue") = StartValue
				DataRow("EndValue") = EndValue
				DataRow("UseLevelValue") = UseLevelValue
				DataRow("LevelValue") = LevelValue
				DataRow("LogarithmicScale") = LogarithmicScale
				DataRow("TimeScale") = TimeScale
				DataRow("SkipIfNoData") = SkipIfNoData
				DataRow("SkipFirst1") = SkipFirst1
				DataRow("SkipFirst2") = SkipFirst2
				DataRow("SkipLast2") = SkipLast2
				DataRow("SkipLast1") = SkipLast1
				DataRow("Scale") = Scale
				DataRow("Fit") = Fit
				DataRow("Distance") = Distance
				DataRow("Stack") = Stack
				' The sub-objects write their own prefixed columns into the same row, so their
				' column sets must not clash with the axis's own columns.
				Title1.Save(DataRow)
				Title2.Save(DataRow)
				Marker.Save(DataRow)
				MajorGrid.Save(DataRow)
				MinorGrid.Save(DataRow)
				DataRow("DisplayZeroGridLine") = DisplayZeroGridLine
				DataRow("ZeroGridLineStyleId") = ZeroGridLineStyleId
				DataRow("DisplayLegendLine") = DisplayLegendLine
				DataRow("LegendLineStyleId") = LegendLineStyleId
				DataRow("LegendLineDistance") = LegendLineDistance
				DataRow("LegendLineLength") = LegendLineLength
			Next
			' Any message from the save goes into ErrMessage, which this method does not inspect.
			dbT.Save(ErrMessage)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Copies direction, range, scale mode, fit and grid steps from another axis, so the two draw
	''' with the same geometry.
	''' </summary>
	Public Sub Align(ByVal sAxis As DrawAxis)

		Try

			Direction = sAxis.Direction
			StartValue = sAxis.StartValue
			EndValue = sAxis.EndValue
			UseLevelValue = sAxis.UseLevelValue
			LevelValue = sAxis.LevelValue
			LogarithmicScale = sAxis.LogarithmicScale
			TimeScale = sAxis.TimeScale
			Scale = sAxis.Scale
			Fit = sAxis.Fit
			MajorGrid.Interval = sAxis.MajorGrid.Interval
			' A level-based axis keeps its own minor interval; only the major interval is always
			' copied.
			If Not UseLevelValue Then
				MinorGrid.Interval = sAxis.MinorGrid.Interval
			End If
			' Marking the axis as resized stops a later Resize from recomputing the copied values
			' from this axis's own data.
			Resized = True

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Fits the range and scale to the data range VMin..VMax according to Fit. VMin and VMax are
	''' passed ByRef but are only read here. The method runs at most once until Resized is cleared.
	''' </summary>
	Public Sub Resize(ByRef VMin As Single, ByRef VMax As Single)

		Try

			If Resized Then
				Exit Sub
			End If

			' A missing scale becomes 1, and Val turns a numeric string or number into a Double
			' before any arithmetic.
			If IsDBNull(Scale) Then
				Scale = 1
			End If
			Scale = Val(Scale)

			' A zero scale forces unit steps. Otherwise a zero major interval becomes 1000 / Scale
			' / 10; for Scale 2 that is 50, and the minor default on the next step is half of it,
			' 25.
			If Scale = 0 Then
				MajorGrid.Interval = 1
			Else
				If MajorGrid.Interval = 0 Then
					MajorGrid.Interval = 1000 / nz(Scale, 1) / 10
				End If
			End If
			If Scale = 0 Then
				MinorGrid.Interval = 1
			Else
				If MinorGrid.Interval = 0 Then
					MinorGrid.Interval = 1000 / nz(Scale, 1) / (2 * 10)
				End If
			End If
			' Logarithmic ticks advance by multiplying by the major interval, so a factor below 2
			' would stall at 1 or shrink; it is raised to at least 2.
			If LogarithmicScale And MajorGrid.Interval < 2 Then
				MajorGrid.Interval = 2
			End If

			Dim Dim1 As Double

			' Fixed length with fixed scale: the range is snapped or defaulted, then Scale is set
			' so the range exactly fills the inner width or height of the area.
			If Fit = Draw.AxisFit.FixedLengthFixedScale Then
				If LogarithmicScale Then
					' Log10 of 0 is not finite, so empty ends default to 0.1 and 1000. That range
					' spans 4 decades, and Scale becomes the area length / 4 per decade.
					If StartValue = 0 Then
						StartValue = 0.1
					End If
					If EndValue = 0 Then
						EndValue = 1000
					End If
					Dim1 = Math.Abs(log10(EndValue) - log10(StartValue))
					If Dim1 > 0 Then
						If Direction = Draw.AxisDirection.Horizontal Then
							Scale = (DrawArea.xi2 - DrawArea.xi1) / Dim1
						Else
							Scale = (DrawArea.yi2 - DrawArea.yi1) / Dim1
						End If
					End If
				Else
					' Snaps outward to whole major intervals. With Start 3, End 47 and Interval
					' 10, the range becomes 0..50 and Scale = length / 50. The -0.0001 stops an
					' End already on a multiple, such as 50, from gaining an extra interval.
					StartValue = Int(StartValue / MajorGrid.Interval) * MajorGrid.Interval
					EndValue = (Int((EndValue - 0.0001) / MajorGrid.Interval) + 1) * MajorGrid.Interval
					Dim1 = EndValue - StartValue
					' A near-zero range leaves Scale unchanged instead of dividing by almost zero.
					If Math.Abs(Dim1) > 0.0001 Then
						If Direction = Draw.AxisDirection.Horizontal Then
							Scale = (DrawArea.xi2 - DrawArea.xi1) / Dim1
						Else
							Scale = (DrawArea.yi2 - DrawArea.yi1) / Dim1
						End If
					End If
				End If

			ElseIf Fit = Draw.AxisFit.FixedLengthVariableScale Then
				' Level axes invert the data. With LevelValue 100, VMin 20 and VMax 80, the range
				' is 20..80, measured downward from the level.
				If UseLevelValue Then
					StartValue = LevelValue - VMax
					EndValue = LevelValue - VMin
				Else
					StartValue = VMin
					EndValue = VMax
				End If
				' AutoIntervals rounds the raw data range to round grid steps before Scale is
				' derived, so the scale fits the rounded range and not the raw data.
				AutoIntervals()
				Dim1 = EndValue - StartValue
				If Math.Abs(Dim1) > 0.0001 Then
					If Direction = Draw.AxisDirection.Horizontal Then
						Scale = (DrawArea.xi2 - DrawArea.xi1) / Dim1
					Else
						Scale = (DrawArea.yi2 - DrawArea.yi1) / Dim1
					End If
				End If

			ElseIf Fit = Draw.AxisFit.VariableLengthFixedScale Or Fit = Draw.AxisFit.VariableLengthMasterScale Then
				If UseLevelValue Then
					' Values beyond about 9e8 abandon the resize before Resized is set, so a later
					' call can try again.
					If Math.Abs(VMax) > 9 * 10 ^ 8 Then
						Exit Sub
					End If
					If Math.Abs(VMin) > 9 * 10 ^ 8 Then
						Exit Sub
					End If
					StartValue = LevelValue - VMax
					EndValue = LevelValue - VMin
					' Works in interval counts here: CInt rounds the start to the nearest count
					' and Int floors the end. For LevelValue 100, VMax 83, VMin 20 and Interval
					' 10, the counts are 2 and 7, which gives 20..80 in the Else branch.
					StartValue = CInt(StartValue / MajorGrid.Interval)
					EndValue = Int((EndValue - 0.0001) / MajorGrid.Interval)
					' The start count passes the end count only when the data spans less than
					' about one interval. For example, counts 2 and 1 become Start 30 and End 10,
					' and End gets one more interval if the level offset would overrun the area
					' length times the page count.
					If StartValue > EndValue Then
						StartValue = (StartValue + 1) * MajorGrid.Interval
						EndValue = EndValue * MajorGrid.Interval
						If Direction = Draw.AxisDirection.Horizontal Then
							If (LevelValue - EndValue) * Scale > (DrawArea.xi2 - DrawArea.xi1) * Draw.Pages Then
								EndValue = EndValue + MajorGrid.Interval
							End If
						Else
							If (LevelValue - EndValue) * Scale > (DrawArea.yi2 - DrawArea.yi1) * Draw.Pages Then
								EndValue = EndValue + MajorGrid.Interval
							End If
						End If
					Else
						If Math.Abs(StartValue) > 9 * 10 ^ 8 Then
							Exit Sub
						End If
						If Math.Abs(EndValue) > 9 * 10 ^ 8 Then
							Exit Sub
						End If
						StartValue = StartValue * MajorGrid.Interval
						EndValue = (EndValue + 1) * MajorGrid.Interval
					End If
				Else
					If Math.Abs(VMax) > 9 * 10 ^ 8 Then
						Exit Sub
					End If
					If Math.Abs(VMin) > 9 * 10 ^ 8 Then
						Exit Sub
					End If
					' The current order of StartValue and EndValue decides the orientation. In the
					' ascending case VMin 3, VMax 47 and Interval 10 give 0..50; the descending
					' case assigns VMax to Start and VMin to End and applies the same rounding.
					If StartValue < EndValue Then
						StartValue = VMin
						EndValue = VMax
						StartValue = Int(StartValue / MajorGrid.Interval)
						EndValue = Int((EndValue - 0.0001) / MajorGrid.Interval)
						StartValue = StartValue * MajorGrid.Interval
						EndValue = (EndValue + 1) * MajorGrid.Interval
					Else
						StartValue = VMax
						EndValue = VMin
						StartValue = Int(StartValue / MajorGrid.Interval)
						EndValue = Int((EndValue - 0.0001) / MajorGrid.Interval)
						StartValue = StartValue * MajorGrid.Interval
						EndValue = (EndValue + 1) * MajorGrid.Interval
					End If
				End If
			End If

			' Reached only when no early exit occurred, so a skipped resize can be retried.
			Resized = True

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Picks major and minor grid steps from the current range span and, for numeric axes, widens
	''' the range to whole major steps.
	''' </summary>
	Public Sub AutoIntervals()

		Try

			Dim Dim1 As Double

			Dim1 = Math.Abs(EndValue - StartValue)
			' A range of practically zero width leaves the intervals and range untouched.
			If Dim1 < 0.00001 Then
				Exit Sub
			End If

			' Time axes always use a major step of 1 and vary only the annotation mask with the
			' span: hour, day, month, week, quarter or year codes, from short spans to long ones.
			If TimeScale Then

				If Dim1 < 1 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "h"
					MinorGrid.Interval = 0.5
					MinorGrid.Annotation.Mask = "h"
				ElseIf Dim1 < 10 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "d"
					MinorGrid.Interval = 0.5
					MinorGrid.Annotation.Mask = "d"
				ElseIf Dim1 < 50 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "m"
					MinorGrid.Interval = 1
					MinorGrid.Annotation.Mask = "ww"
				ElseIf Dim1 < 300 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "m"
					MinorGrid.Interval = 0.5
					MinorGrid.Annotation.Mask = "m"
				ElseIf Dim1 < 600 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "yyyy"
					MinorGrid.Interval = 1
					MinorGrid.Annotation.Mask = "m"
				ElseIf Dim1 < 3000 Then
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "yyyy"
					MinorGrid.Interval = 1
					MinorGrid.Annotation.Mask = "q"
				Else
					MajorGrid.Interval = 1
					MajorGrid.Annotation.Mask = "yyyy"
					MinorGrid.Interval = 0.5
					MinorGrid.Annotation.Mask = "yyyy"
				End If

			Else

				Dim i As Integer
				' Two passes are needed because rounding can widen the range into the next
				' bracket. For 1..31 the span is 30, giving step 2 and range 0..32; that span of
				' 32 gives step 5 and the final range 0..35.
				For i = 1 To 2
					Dim1 = Math.Abs(EndValue - StartValue)
					' The brackets give steps of roughly a tenth of the span, with the minor step
					' always half the major. Spans above 100000000 fall through to a major step of
					' 5000.
					If Dim1 <= 0.005 Then
						MajorGrid.Interval = 0.0005
						MinorGrid.Interval = 0.00025
					ElseIf Dim1 <= 0.01 Then
						MajorGrid.Interval = 0.001
						MinorGrid.Interval = 0.0005
					ElseIf Dim1 <= 0.05 Then
						MajorGrid.Interval = 0.005
						MinorGrid.Interval = 0.0025
					ElseIf Dim1 <= 0.1 Then
						MajorGrid.Interval = 0.01
						MinorGrid.Interval = 0.005
					ElseIf Dim1 <= 0.5 Then
						MajorGrid.Interval = 0.05
						MinorGrid.Interval = 0.025
					ElseIf Dim1 <= 1 Then
						MajorGrid.Interval = 0.1
						MinorGrid.Interval = 0.05
					ElseIf Dim1 <= 5 Then
						MajorGrid.Interval = 0.5
						MinorGrid.Interval = 0.25
					ElseIf Dim1 <= 10 Then
						MajorGrid.Interval = 1
						MinorGrid.Interval = 0.5
					ElseIf Dim1 <= 30 Then
						MajorGrid.Interval = 2
						MinorGrid.Interval = 1
					ElseIf Dim1 <= 50 Then
						MajorGrid.Interval = 5
						MinorGrid.Interval = 2.5
					ElseIf Dim1 <= 100 Then
						MajorGrid.Interval = 10
						MinorGrid.Interval = 5
					ElseIf Dim1 <= 500 Then
						MajorGrid.Interval = 50
						MinorGrid.Interval = 25
					ElseIf Dim1 <= 1000 Then
						MajorGrid.Interval = 100
						MinorGrid.Interval = 50
					ElseIf Dim1 <= 2500 Then
						MajorGrid.Interval = 250
						MinorGrid.Interval = 125
					ElseIf Dim1 <= 5000 Then
						MajorGrid.Interval = 500
						MinorGrid.Interval = 250
					ElseIf Dim1 <= 10000 Then
						MajorGrid.Interval = 1000
						MinorGrid.Interval = 500
					ElseIf Dim1 <= 25000 Then
						MajorGrid.Interval = 2500
						MinorGrid.Interval = 1250
					ElseIf Dim1 <= 50000 Then
						MajorGrid.Interval = 5000
						MinorGrid.Interval = 2500
					ElseIf Dim1 <= 100000 Then
						MajorGrid.Interval = 10000
						MinorGrid.Interval = 5000
					ElseIf Dim1 <= 250000 Then
						MajorGrid.Interval = 25000
						MinorGrid.Interval = 12500
					ElseIf Dim1 <= 500000 Then
						MajorGrid.Interval = 50000
						MinorGrid.Interval = 25000
					ElseIf Dim1 <= 1000000 Then
						MajorGrid.Interval = 100000
						MinorGrid.Interval = 50000
					ElseIf Dim1 <= 5000000 Then
						MajorGrid.Interval = 500000
						MinorGrid.Interval = 250000
					ElseIf Dim1 <= 10000000 Then
						MajorGrid.Interval = 1000000
						MinorGrid.Interval = 500000
					ElseIf Dim1 <= 50000000 Then
						MajorGrid.Interval = 5000000
						MinorGrid.Interval = 2500000
					ElseIf Dim1 <= 100000000 Then
						MajorGrid.Interval = 10000000
						MinorGrid.Interval = 5000000
					Else
						MajorGrid.Interval = 5000
						MinorGrid.Interval = 2500
					End If

					' Rounds outward while keeping the direction. Ascending 3..47 with step 10
					' becomes 0..50; descending 47..3 becomes Start 50 and End 0, so the data
					' stays inside the range.
					If EndValue > StartValue Then
						StartValue = Int(StartValue / MajorGrid.Interval) * MajorGrid.Interval
						EndValue = (Int((EndValue - 0.00001) / MajorGrid.Interval) + 1) * MajorGrid.Interval
					Else
						StartValue = (Int((StartValue - 0.00001) / MajorGrid.Interval) + 1) * MajorGrid.Interval
						EndValue = Int(EndValue / MajorGrid.Interval) * MajorGrid.Interval
					End If
				Next i

			End If

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Splits v into year, month and hour and uses DateSerial, which rolls an overflowing day or
	''' month into the next month or year, to build start and end dates for the period code tint.
	''' For "ww" it walks back to a Monday and forward to a Sunday. On Error Resume Next lets a bad
	''' date simply skip the step that failed.
	''' </summary>
	Public Sub DateLowHigh(ByVal v As Object, ByVal dv As Object, ByVal tint As Object, ByVal v1 As Object, ByVal v2 As Object)
		On Error Resume Next

		Dim Dim1 As Integer
		Dim Dim2 As Integer
		Dim Dim3 As Integer

		Dim1 = Year(v)
		Dim2 = Month(v)
		Dim3 = Hour(v)

		If tint = "h" Then
			v1 = DateSerial(Dim1, Dim2, Dim3)
			v2 = DateSerial(Dim1, Dim2, Dim3 + 1)
			Exit Sub
		ElseIf tint = "d" Then
			v1 = DateSerial(Dim1, Dim2, Dim3)
			v2 = DateSerial(Dim1, Dim2, Dim3 + 1)
			Exit Sub
		ElseIf tint = "ww" Then
			v1 = DateSerial(Dim1, Dim2, Dim3)
			While Weekday(v1, FirstDayOfWeek.Monday) > 1
				Dim3 = Dim3 - 1
				v1 = DateSerial(Dim1, Dim2, Dim3)
			End While
			v2 = DateSerial(Dim1, Dim2, Dim3)
			While Weekday(v2, FirstDayOfWeek.Monday) < 7
				Dim3 = Dim3 + 1
				v2 = DateSerial(Dim1, Dim2, Dim3)
			End While
			Exit Sub
		ElseIf tint = "m" Then
			v1 = DateSerial(Dim1, Dim2, 1)
			v2 = DateSerial(Dim1, Dim2 + 1, 1)
			Exit Sub
		ElseIf tint = "q" Then
			v1 = DateSerial(Dim1, 1, 1)
			v2 = DateSerial(Dim1 + 1, 1, 1)
			Exit Sub
		ElseIf tint = "yyyy" Then
			v1 = DateSerial(Dim1, 1, 1)
			v2 = DateSerial(Dim1 + 1, 1, 1)
			Exit Sub
		End If

	End Sub

	''' <summary>
	''' Renders the axis in three phases: it creates the groups and the axis line, walks the major
	''' values (and the minor values between them) to build path data and labels, then writes the
	''' collected paths, the legend line and the titles. The axis and grid groups go under psElement
	''' and the title group under pElement.
	''' </summary>
	Public Sub SVG(ByRef pElement As XmlElement, ByRef psElement As XmlElement)

		Dim YOffset As Single
		Dim axe As XmlElement
		Dim Major As XmlElement = Nothing
		Dim Minor As XmlElement = Nothing
		Dim Title As XmlElement

		Dim x As Single
		Dim y As Single
		Dim Dim0 As Single
		Dim Dim1 As Single
		Dim Dim2 As Single
		Dim Dim3 As Single
		Dim pathDataMajor As String = ""
		Dim pathDataMinor As String = ""
		Dim pathDataZero As String = ""
		Dim pathDataLegend As String = ""
		Dim axis As Single
		Dim axis1 As Single
		Dim Desc As String = ""

		Try

			' An area axis whose direction differs from the area's primary direction is translated
			' to the inner left (xi1) or inner bottom (yi1) edge; an axis along the primary
			' direction is not translated.
			If IsNothing(Me.DrawCurve) Then

				' Axis on DrawArea

				If Direction = Draw.AxisDirection.Horizontal Then
					Desc = "Horizontal Axis"
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						axe = Draw.NewG(Draw.Doc, psElement, Mid(AxisId.ToString, 1, 8), Desc, "", "", Me.DrawArea.CADLayer, "", "")
					Else
						axe = Draw.NewG(Draw.Doc, psElement, Mid(AxisId.ToString, 1, 8), Desc, "", Draw.Transform(Me.DrawArea.xi1, 0), Me.DrawArea.CADLayer, "", "")
					End If
				Else
					Desc = "Vertical Axis"
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						axe = Draw.NewG(Draw.Doc, psElement, Mid(AxisId.ToString, 1, 8), Desc, "", Draw.Transform(0, Me.DrawArea.yi1), Me.DrawArea.CADLayer, "", "")
					Else
						axe = Draw.NewG(Draw.Doc, psElement, Mid(AxisId.ToString, 1, 8), Desc, "", "", Me.DrawArea.CADLayer, "", "")
					End If
				End If
				If MajorGrid.Display Then
					Major = Draw.NewG(Draw.Doc, axe, Mid(AxisId.ToString, 1, 8) & "Major", "Major", "", "", "", "", "")
				End If
				If MinorGrid.Display Then
					Minor = Draw.NewG(Draw.Doc, axe, Mid(AxisId.ToString, 1, 8) & "Minor", "Minor", "", "", "", "", "")
				End If
				Title = Draw.NewG(Draw.Doc, pElement, Mid(AxisId.ToString, 1, 8) & "Title", "Title", "", "", "", "", "")

			Else

				' A curve axis can drop out entirely when its curve has no data, and then it also
				' leaves the shared axis distance untouched.
				If Not DrawCurve.HasData And SkipIfNoData Then
					Exit Sub
				End If

				' Axis on DrawCurve

				If Direction = Draw.AxisDirection.Horizontal Then
					Desc = "Horizontal Axis"
				Else
					Desc = "Vertical Axis"
				End If
				' Curve axes are always translated by the area's inner left edge and placed on the
				' curve's CAD layer.
				axe = Draw.NewG(Draw.Doc, psElement, Mid(AxisId.ToString, 1, 8), Desc, "", Draw.Transform(Me.DrawArea.xi1, 0), Me.DrawCurve.CADLayer, "", "")
				If MajorGrid.Display Then
					Major = Draw.NewG(Draw.Doc, axe, Mid(AxisId.ToString, 1, 8) & "Major", "Major", "", "", "", "", "")
				End If
				If MinorGrid.Display Then
					Minor = Draw.NewG(Draw.Doc, axe, Mid(AxisId.ToString, 1, 8) & "Minor", "Minor", "", "", Me.DrawCurve.CADLayer, "", "")
				End If
				Title = Draw.NewG(Draw.Doc, pElement, Mid(AxisId.ToString, 1, 8) & "Title", "Title", "", "", "", "", "")

			End If

			' The marker symbol is defined before any title block refers to it with NewUse.
			Draw.AddSymbolDef(Marker.Symbol)

			' Distance
			If MajorGrid.Display And (MajorGrid.DisplayAnnotation Or MajorGrid.DisplayThickmarks) And (DisplayLeftBottom Or DisplayRightTop) Then
				If Direction = Draw.AxisDirection.Horizontal Then
					If Stack Then
						If DrawArea.nHorzAxis > 0 Then
							YOffset = DrawArea.HorzAxisDistance + Distance
							DrawArea.HorzAxisDistance = YOffset
						Else
							YOffset = DrawArea.HorzAxisDistance
						End If
					Else
						YOffset = DrawArea.HorzAxisDistance + Distance
						DrawArea.HorzAxisDistance = YOffset
					End If
					DrawArea.nHorzAxis = DrawArea.nHorzAxis + 1
				Else
					If Stack Then
						If DrawArea.nVertAxis > 0 Then
							YOffset = DrawArea.VertAxisDistance + Distance
							DrawArea.VertAxisDistance = YOffset
						Else
							YOffset = DrawArea.VertAxisDistance
						End If
					Else
						YOffset = DrawArea.VertAxisDistance + Distance
						DrawArea.VertAxisDistance = YOffset
					End If
					DrawArea.nVertAxis = DrawArea.nVertAxis + 1
				End If
			End If

			Dim Begin As Single
			Dim Fine As Single

			' Begin and Fine are the range in ascending order, so the tick loop below always walks
			' upward.
			If StartValue < EndValue Then
				Begin = StartValue : Fine = EndValue
			Else
				Begin = EndValue : Fine = StartValue
			End If

			' 05/08/2021
			If Begin = Fine Then Exit Sub

			' Extreme ranges (beyond ±1e8), a missing scale, or a drawn length over 12000 units
			' (for example Scale 10 over 0..2000, which gives 20000) stop the output after the
			' groups were created.
			If Begin < -10 ^ 8 Then Exit Sub
			If Fine > 10 ^ 8 Then Exit Sub

			If IsNothing(Scale) Or IsDBNull(Scale) Then Exit Sub

			If Math.Abs(ScaleValue(Fine) - ScaleValue(Begin)) > 12000 Then Exit Sub

			' The axis line goes into the major path. A legend line of LegendLineLength is centred
			' on it and pushed LegendLineDistance further out: for an axis from 0 to 100 and
			' length 10 it runs from 45 to 55. The inner edge (yi) is used when the area's primary
			' direction is horizontal, otherwise the outer edge (yo).
			If DisplayLeftBottom And Direction = Draw.AxisDirection.Horizontal Then
				If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
					p1.X = ScaleValue(Begin) : p1.Y = Me.DrawArea.yi1 - YOffset
					p2.X = ScaleValue(Fine) : p2.Y = Me.DrawArea.yi1 - YOffset
					Draw.PathAppend(pathDataMajor, "M", ScaleValue(Begin), Me.DrawArea.yi1 - YOffset)
					Draw.PathAppend(pathDataMajor, "L", ScaleValue(Fine), Me.DrawArea.yi1 - YOffset)
					axis = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					axis1 = Me.DrawArea.yi1 - YOffset - LegendLineDistance
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis + LegendLineLength, axis1)
				Else
					p1.X = ScaleValue(Begin) : p1.Y = Me.DrawArea.yo1 - YOffset
					p2.X = ScaleValue(Fine) : p2.Y = Me.DrawArea.yo1 - YOffset
					Draw.PathAppend(pathDataMajor, "M", ScaleValue(Begin), Me.DrawArea.yo1 - YOffset)
					Draw.PathAppend(pathDataMajor, "L", ScaleValue(Fine), Me.DrawArea.yo1 - YOffset)
					axis = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					axis1 = Me.DrawArea.yo1 - YOffset - LegendLineDistance
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis + LegendLineLength, axis1)
				End If
			End If
			If DisplayRightTop And Direction = Draw.AxisDirection.Horizontal Then
				If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
					p1.X = ScaleValue(Begin) : p1.Y = Me.DrawArea.yi2 + YOffset
					p2.X = ScaleValue(Fine) : p2.Y = Me.DrawArea.yi2 + YOffset
					Draw.PathAppend(pathDataMajor, "M", ScaleValue(Begin), Me.DrawArea.yi2 + YOffset)
					Draw.PathAppend(pathDataMajor, "L", ScaleValue(Fine), Me.DrawArea.yi2 + YOffset)
					axis = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					axis1 = Me.DrawArea.yi2 + YOffset + LegendLineDistance
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis + LegendLineLength, axis1)
				Else
					p1.X = ScaleValue(Begin) : p1.Y = Me.DrawArea.yo2 + YOffset
					p2.X = ScaleValue(Fine) : p2.Y = Me.DrawArea.yo2 + YOffset
					Draw.PathAppend(pathDataMajor, "M", ScaleValue(Begin), Me.DrawArea.yo2 + YOffset)
					Draw.PathAppend(pathDataMajor, "L", ScaleValue(Fine), Me.DrawArea.yo2 + YOffset)
					axis = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					axis1 = Me.DrawArea.yo2 + YOffset + LegendLineDistance
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis + LegendLineLength, axis1)
				End If
			End If
			' For vertical level axes, positions come from LevelValue minus the value, the same
			' mapping the tick loop uses below.
			If DisplayLeftBottom And Direction = Draw.AxisDirection.Vertical Then
				If UseLevelValue Then
					p1.X = Me.DrawArea.xi1 - YOffset : p1.Y = ScaleValue(LevelValue - Begin)
					p2.X = Me.DrawArea.xi1 - YOffset : p2.Y = ScaleValue(LevelValue - Fine)
					Draw.PathAppend(pathDataMajor, "M", Me.DrawArea.xi1 - YOffset, ScaleValue(LevelValue - Begin))
					Draw.PathAppend(pathDataMajor, "L", Me.DrawArea.xi1 - YOffset, ScaleValue(LevelValue - Fine))
					axis = Me.DrawArea.xi1 - YOffset - LegendLineDistance
					axis1 = (ScaleValue(LevelValue - Begin) + ScaleValue(LevelValue - Fine)) / 2 - LegendLineLength / 2
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis, axis1 + LegendLineLength)
				Else
					p1.X = Me.DrawArea.xi1 - YOffset : p1.Y = ScaleValue(Begin)
					p2.X = Me.DrawArea.xi1 - YOffset : p2.Y = ScaleValue(Fine)
					Draw.PathAppend(pathDataMajor, "M", Me.DrawArea.xi1 - YOffset, ScaleValue(Begin))
					Draw.PathAppend(pathDataMajor, "L", Me.DrawArea.xi1 - YOffset, ScaleValue(Fine))
					axis = Me.DrawArea.xi1 - YOffset - LegendLineDistance
					axis1 = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis, axis1 + LegendLineLength)
				End If
			End If
			If DisplayRightTop And Direction = Draw.AxisDirection.Vertical Then
				If UseLevelValue Then
					p1.X = Me.DrawArea.xi2 + YOffset : p1.Y = ScaleValue(LevelValue - Begin)
					p2.X = Me.DrawArea.xi2 + YOffset : p2.Y = ScaleValue(LevelValue - Fine)
					Draw.PathAppend(pathDataMajor, "M", Me.DrawArea.xi2 + YOffset, ScaleValue(LevelValue - Begin))
					Draw.PathAppend(pathDataMajor, "L", Me.DrawArea.xi2 + YOffset, ScaleValue(LevelValue - Fine))
					axis = Me.DrawArea.xi2 + YOffset + LegendLineDistance
					axis1 = (ScaleValue(LevelValue - Begin) + ScaleValue(LevelValue - Fine)) / 2 - LegendLineLength / 2
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis, axis1 + LegendLineLength)
				Else
					p1.X = Me.DrawArea.xi2 + YOffset : p1.Y = ScaleValue(Begin)
					p2.X = Me.DrawArea.xi2 + YOffset : p2.Y = ScaleValue(Fine)
					Draw.PathAppend(pathDataMajor, "M", Me.DrawArea.xi2 + YOffset, ScaleValue(Begin))
					Draw.PathAppend(pathDataMajor, "L", Me.DrawArea.xi2 + YOffset, ScaleValue(Fine))
					axis = Me.DrawArea.xi2 + YOffset + LegendLineDistance
					axis1 = (ScaleValue(Begin) + ScaleValue(Fine)) / 2 - LegendLineLength / 2
					Draw.PathAppend(pathDataLegend, "M", axis, axis1)
					Draw.PathAppend(pathDataLegend, "L", axis, axis1 + LegendLineLength)
				End If
			End If

			' Linear axes step by the major interval, for example 0, 10, …, 50 for 0..50 with step
			' 10; the 0.0001 tolerance keeps the last tick despite rounding. Log axes multiply
			' instead, for example 0.1, 1, 10, 100, 1000. Level axes stop once x passes
			' LevelValue.
			x = Begin
			Do While x <= Fine + 0.0001 And MajorGrid.Display And (MajorGrid.DisplayAnnotation Or MajorGrid.DisplayThickmarks Or MajorGrid.DisplayGridlines) And MajorGrid.Interval > 0

				If UseLevelValue Then
					If x > LevelValue Then
						Exit Do
					End If
				End If

				' Minor ticks fill the gap up to the next major tick Dim0, capped at Fine. Linear:
				' from 10 with major step 10 and minor step 2.5 they fall at 12.5, 15 and 17.5.
				' Log: from 1 with factors 10 and 1 they fall at 2, 3, …, 9.
				If MinorGrid.Display And (MinorGrid.DisplayAnnotation Or MinorGrid.DisplayThickmarks Or MinorGrid.DisplayGridlines) And MinorGrid.Interval > 0 Then

					' Minor
					Dim1 = 0
					If LogarithmicScale Then
						Dim0 = x * MajorGrid.Interval
						Dim1 = x * MinorGrid.Interval
					Else
						Dim0 = x + MajorGrid.Interval
						Dim1 = MinorGrid.Interval
					End If
					If Dim0 > Fine Then
						Dim0 = Fine
					End If
					' Stops before reaching the next major tick or Fine, so minor marks never
					' overdraw a major one.
					Do Until x + Dim1 >= Dim0
						If x + Dim1 >= Fine Then
							Exit Do
						End If
						If UseLevelValue Then
							If x + Dim1 > LevelValue Then
								Exit Do
							End If
						End If
						If Direction = Draw.AxisDirection.Horizontal Then
							Dim2 = ScaleValue(x + Dim1)
							If MinorGrid.DisplayGridlines Then
								Draw.PathAppend(pathDataMinor, "M", Dim2, Me.DrawArea.yi1)
								Draw.PathAppend(pathDataMinor, "L", Dim2, Me.DrawArea.yi2)
							End If
							If DisplayLeftBottom Then
								' 16/01/2019
								If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
									Dim3 = Me.DrawArea.yi1 - YOffset
								Else
									Dim3 = Me.DrawArea.yo1 - YOffset
								End If
								If MinorGrid.DisplayThickmarks Then
									Draw.PathAppend(pathDataMinor, "M", Dim2, Dim3)
									Draw.PathAppend(pathDataMinor, "L", Dim2, Dim3 - MinorGrid.ThickmarkLength)
								End If
								If MinorGrid.DisplayAnnotation Then
									' Minor labels are formatted from x, the current major value,
									' and offset by the annotation's own position and angle.
									Draw.NewText(Draw.Doc, Minor, Draw.Transform(Dim2 + MinorGrid.Annotation.p.X, Dim3 + MinorGrid.Annotation.p.Y, MinorGrid.Annotation.Angle), MinorGrid.Annotation.TextFormat(x), MinorGrid.Annotation.DrawStyle.Style)
								End If
							End If
							If DisplayRightTop Then
								' 16/01/2019
								If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
									Dim3 = Me.DrawArea.yi2 + YOffset
								Else
									Dim3 = Me.DrawArea.yo2 + YOffset
								End If
								If MinorGrid.DisplayThickmarks Then
									Draw.PathAppend(pathDataMinor, "M", Dim2, Dim3)
									Draw.PathAppend(pathDataMinor, "L", Dim2, Dim3 + MinorGrid.ThickmarkLength)
								End If
								If MinorGrid.DisplayAnnotation Then
									Draw.NewText(Draw.Doc, Minor, Draw.Transform(Dim2 + MinorGrid.Annotation.p.X, Dim3 + MinorGrid.Annotation.p.Y, MinorGrid.Annotation.Angle), MinorGrid.Annotation.TextFormat(x), MinorGrid.Annotation.DrawStyle.Style)
								End If
							End If
						Else
							If UseLevelValue Then
								Dim3 = ScaleValue(LevelValue - (x + Dim1))
							Else
								Dim3 = ScaleValue(x + Dim1)
							End If
							' For vertical minors the grid line spans the inner width (xi1..xi2),
							' while the side ticks start from the outer edge when the primary
							' direction is horizontal.
							If UseLevelValue AndAlso Draw.DRawFrame.FitHeight AndAlso Dim3 < DrawArea.yi1 - DrawArea.yi2 Then
								' outside the frame height
							Else
								If MinorGrid.DisplayGridlines Then
									Draw.PathAppend(pathDataMinor, "M", Me.DrawArea.xi1, Dim3)
									Draw.PathAppend(pathDataMinor, "L", Me.DrawArea.xi2, Dim3)
								End If
								If DisplayLeftBottom Then
									' 16/01/2019
									If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										Dim2 = Me.DrawArea.xo1 - YOffset
									Else
										Dim2 = Me.DrawArea.xi1 - YOffset
									End If
									If MinorGrid.DisplayThickmarks Then
										Draw.PathAppend(pathDataMinor, "M", Dim2, Dim3)
										Draw.PathAppend(pathDataMinor, "L", Dim2 - MinorGrid.ThickmarkLength, Dim3)
									End If
									If MinorGrid.DisplayAnnotation Then
										Draw.NewText(Draw.Doc, Minor, Draw.Transform(Dim2 + MinorGrid.Annotation.p.X, Dim3 + MinorGrid.Annotation.p.Y, MinorGrid.Annotation.Angle), MinorGrid.Annotation.TextFormat(x), MinorGrid.Annotation.DrawStyle.Style)
									End If
								End If
								If DisplayRightTop Then
									' 16/01/2019
									If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
										Dim2 = Me.DrawArea.xo2 + YOffset
									Else
										Dim2 = Me.DrawArea.xi2 + YOffset
									End If
									If MinorGrid.DisplayThickmarks Then
										Draw.PathAppend(pathDataMinor, "M", Dim2, Dim3)
										Draw.PathAppend(pathDataMinor, "L", Dim2 + MinorGrid.ThickmarkLength, Dim3)
									End If
									If MinorGrid.DisplayAnnotation Then
										Draw.NewText(Draw.Doc, Minor, Draw.Transform(Dim2 + MinorGrid.Annotation.p.X, Dim3 + MinorGrid.Annotation.p.Y, MinorGrid.Annotation.Angle), MinorGrid.Annotation.TextFormat(x), MinorGrid.Annotation.DrawStyle.Style)
									End If
								End If
							End If
						End If
						If TimeScale Then
							' not available 
						ElseIf LogarithmicScale Then
							Dim1 = Dim1 + x * MinorGrid.Interval
						Else
							Dim1 = Dim1 + MinorGrid.Interval
						End If
					Loop

				End If

				If IsNothing(Scale) Or IsDBNull(Scale) Then Exit Sub

				' Major
				If Direction = Draw.AxisDirection.Horizontal Then
					' The zero line is added only when x lands exactly on 0, which the snapped
					' ranges from Resize and AutoIntervals make possible.
					Dim1 = ScaleValue(x)
					' 20140303
					If DisplayZeroGridLine Then
						If x = 0 Then
							Draw.PathAppend(pathDataZero, "M", Dim1, Me.DrawArea.yi1)
							Draw.PathAppend(pathDataZero, "L", Dim1, Me.DrawArea.yi2)
						End If
					End If
					If MajorGrid.DisplayGridlines Then
						Draw.PathAppend(pathDataMajor, "M", Dim1, Me.DrawArea.yi1)
						Draw.PathAppend(pathDataMajor, "L", Dim1, Me.DrawArea.yi2)
					End If
					If DisplayLeftBottom Then
						' 16/01/2019
						If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
							Dim2 = Me.DrawArea.yi1 - YOffset
						Else
							Dim2 = Me.DrawArea.yo1 - YOffset
						End If
						If MajorGrid.DisplayThickmarks Then
							Draw.PathAppend(pathDataMajor, "M", Dim1, Dim2)
							Draw.PathAppend(pathDataMajor, "L", Dim1, Dim2 - MajorGrid.ThickmarkLength)
						End If
						If MajorGrid.DisplayAnnotation Then
							' The empty branches suppress a label. The skip flags are tested
							' before AdjustFirstAndLast, so a skipped end tick gets no label at
							' all. With Begin 0 and step 10, SkipFirst2 hides the label at 10.
							If SkipFirst1 AndAlso Math.Abs(x - Begin) < 0.0001 Then
							ElseIf SkipFirst2 AndAlso Math.Abs(x - Begin - MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipFirst2 AndAlso LogarithmicScale And Math.Abs(x - Begin / MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast2 AndAlso Math.Abs(x - Fine + MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast2 AndAlso LogarithmicScale And Math.Abs(x - Fine / MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast1 AndAlso Math.Abs(x - Fine) < 0.0001 Then
							ElseIf AdjustFirstAndLast AndAlso Math.Abs(x - Begin) < 0.0001 Then
								' The shared annotation style is cloned, so changing the alignment
								' affects only this label; the centred alignments become
								' left-aligned so the first label starts at its tick.
								Dim style As DrawStyle = MajorGrid.Annotation.DrawStyle.Clone
								If (style.Align = Draw.Align.BottomCenter) Then
									style.SetAlign(Draw.Align.BottomLeft)
								End If
								If (style.Align = Draw.Align.MiddleCenter) Then
									style.SetAlign(Draw.Align.MiddleLeft)
								End If
								If (style.Align = Draw.Align.TopCenter) Then
									style.SetAlign(Draw.Align.TopLeft)
								End If
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), style.Style)
							ElseIf AdjustFirstAndLast AndAlso Math.Abs(x - Fine) < 0.0001 Then
								' The mirror case for the last tick: centred alignments become
								' right-aligned so the label ends at the axis end.
								Dim style As DrawStyle = MajorGrid.Annotation.DrawStyle.Clone
								If style.Align = Draw.Align.BottomCenter Then
									style.SetAlign(Draw.Align.BottomRight)
								End If
								If (style.Align = Draw.Align.MiddleCenter) Then
									style.SetAlign(Draw.Align.MiddleRight)
								End If
								If (style.Align = Draw.Align.TopCenter) Then
									style.SetAlign(Draw.Align.TopRight)
								End If
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), style.Style)
							Else
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), MajorGrid.Annotation.DrawStyle.Style)
							End If
						End If
					End If
					If DisplayRightTop Then
						' 16/01/2019
						If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
							Dim2 = Me.DrawArea.yi2 + YOffset
						Else
							Dim2 = Me.DrawArea.yo2 + YOffset
						End If
						If MajorGrid.DisplayThickmarks Then
							Draw.PathAppend(pathDataMajor, "M", Dim1, Dim2)
							Draw.PathAppend(pathDataMajor, "L", Dim1, Dim2 + MajorGrid.ThickmarkLength)
						End If
						If MajorGrid.DisplayAnnotation Then
							If SkipFirst1 AndAlso Math.Abs(x - Begin) < 0.0001 Then
							ElseIf SkipFirst2 AndAlso Math.Abs(x - Begin - MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipFirst2 AndAlso LogarithmicScale And Math.Abs(x - Begin / MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast2 AndAlso Math.Abs(x - Fine + MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast2 AndAlso LogarithmicScale And Math.Abs(x - Fine / MajorGrid.Interval) < 0.0001 Then
							ElseIf SkipLast1 AndAlso Math.Abs(x - Fine) < 0.0001 Then
							ElseIf AdjustFirstAndLast AndAlso Math.Abs(x - Begin) < 0.0001 Then
								Dim style As DrawStyle = MajorGrid.Annotation.DrawStyle.Clone
								If (style.Align = Draw.Align.BottomCenter) Then
									style.SetAlign(Draw.Align.BottomLeft)
								End If
								If (style.Align = Draw.Align.MiddleCenter) Then
									style.SetAlign(Draw.Align.MiddleLeft)
								End If
								If (style.Align = Draw.Align.TopCenter) Then
									style.SetAlign(Draw.Align.TopLeft)
								End If
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), style.Style)
							ElseIf AdjustFirstAndLast AndAlso Math.Abs(x - Fine) < 0.0001 Then
								Dim style As DrawStyle = MajorGrid.Annotation.DrawStyle.Clone
								If style.Align = Draw.Align.BottomCenter Then
									style.SetAlign(Draw.Align.BottomRight)
								End If
								If (style.Align = Draw.Align.MiddleCenter) Then
									style.SetAlign(Draw.Align.MiddleRight)
								End If
								If (style.Align = Draw.Align.TopCenter) Then
									style.SetAlign(Draw.Align.TopRight)
								End If
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), style.Style)
							Else
								Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), MajorGrid.Annotation.DrawStyle.Style)
							End If
						End If
					End If
				Else
					If UseLevelValue Then
						Dim2 = ScaleValue(LevelValue - x)
					Else
						Dim2 = ScaleValue(x)
					End If
					' Vertical majors reuse Dim1 for the side position and Dim2 for the value
					' position, the reverse of the horizontal branch.
					If UseLevelValue AndAlso Draw.DRawFrame.FitHeight AndAlso Dim2 < DrawArea.yi1 - DrawArea.yi2 Then
						' outside the frame height
					Else
						' 20140303
						If DisplayZeroGridLine Then
							If x = 0 Then
								Draw.PathAppend(pathDataZero, "M", Me.DrawArea.xi1, Dim2)
								Draw.PathAppend(pathDataZero, "L", Me.DrawArea.xi2, Dim2)
							End If
						End If
						If MajorGrid.DisplayGridlines Then
							Draw.PathAppend(pathDataMajor, "M", Me.DrawArea.xi1, Dim2)
							Draw.PathAppend(pathDataMajor, "L", Me.DrawArea.xi2, Dim2)
						End If
						If DisplayLeftBottom Then
							' 16/01/2019
							If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								Dim1 = Me.DrawArea.xo1 - YOffset
							Else
								Dim1 = Me.DrawArea.xi1 - YOffset
							End If
							If MajorGrid.DisplayThickmarks Then
								Draw.PathAppend(pathDataMajor, "M", Dim1, Dim2)
								Draw.PathAppend(pathDataMajor, "L", Dim1 - MajorGrid.ThickmarkLength, Dim2)
							End If
							If MajorGrid.DisplayAnnotation Then
								If SkipFirst1 AndAlso Math.Abs(x - Begin) < 0.0001 Then
								ElseIf SkipFirst2 AndAlso Math.Abs(x - Begin - MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipFirst2 AndAlso LogarithmicScale And Math.Abs(x - Begin / MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast2 AndAlso Math.Abs(x - Fine + MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast2 AndAlso LogarithmicScale And Math.Abs(x - Fine / MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast1 AndAlso Math.Abs(x - Fine) < 0.0001 Then
								Else
									Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), MajorGrid.Annotation.DrawStyle.Style)
								End If
							End If
						End If
						If DisplayRightTop Then
							' 16/01/2019
							If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
								Dim1 = Me.DrawArea.xo2 + YOffset
							Else
								Dim1 = Me.DrawArea.xi2 + YOffset
							End If
							If MajorGrid.DisplayThickmarks Then
								' On the right side a tick at value 0 is also copied into the zero
								' path, so it takes the zero-line style.
								If x = 0 Then
									Draw.PathAppend(pathDataZero, "M", Dim1, Dim2)
									Draw.PathAppend(pathDataZero, "L", Dim1 + MajorGrid.ThickmarkLength, Dim2)
								End If
								Draw.PathAppend(pathDataMajor, "M", Dim1, Dim2)
								Draw.PathAppend(pathDataMajor, "L", Dim1 + MajorGrid.ThickmarkLength, Dim2)
							End If
							If MajorGrid.DisplayAnnotation Then
								If SkipFirst1 AndAlso Math.Abs(x - Begin) < 0.0001 Then
								ElseIf SkipFirst2 AndAlso Math.Abs(x - Begin - MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipFirst2 AndAlso LogarithmicScale And Math.Abs(x - Begin / MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast2 AndAlso Math.Abs(x - Fine + MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast2 AndAlso LogarithmicScale And Math.Abs(x - Fine / MajorGrid.Interval) < 0.0001 Then
								ElseIf SkipLast1 AndAlso Math.Abs(x - Fine) < 0.0001 Then
								Else
									Draw.NewText(Draw.Doc, Major, Draw.Transform(Dim1 + MajorGrid.Annotation.p.X, Dim2 + MajorGrid.Annotation.p.Y, MajorGrid.Annotation.Angle), MajorGrid.Annotation.TextFormat(x), MajorGrid.Annotation.DrawStyle.Style)
								End If
							End If
						End If
					End If
				End If

				' Same stepping rule as the minor loop: multiply on log axes, add on linear ones.
				If TimeScale Then
					' not available 
				ElseIf LogarithmicScale Then
					x = x * MajorGrid.Interval
				Else
					x = x + MajorGrid.Interval
				End If

			Loop

			If MinorGrid.Display And (MinorGrid.DisplayGridlines Or MinorGrid.DisplayThickmarks) Then
				Dim xstyle As String = "stroke:black;stroke-width:0.01;fill:none"
				Draw.NewPath(Draw.Doc, Minor, pathDataMinor, New DrawStyle(Draw.StylesTab, MinorGrid.StyleId, "", xstyle).Style)
			End If
			If MajorGrid.Display And (MajorGrid.DisplayGridlines Or MajorGrid.DisplayThickmarks) Then
				Dim xstyle As String = "stroke:black;stroke-width:0.2;fill:none"
				Draw.NewPath(Draw.Doc, Major, pathDataMajor, New DrawStyle(Draw.StylesTab, MajorGrid.StyleId, "", xstyle).Style)
			End If
			' 20140303
			If DisplayZeroGridLine Then
				Dim xstyle As String = "stroke:black;stroke-width:0.3;fill:none"
				' The zero line is written into the Major group with its own style id and a 0.3
				' default stroke.
				Draw.NewPath(Draw.Doc, Major, pathDataZero, New DrawStyle(Draw.StylesTab, ZeroGridLineStyleId, "", xstyle).Style)
			End If

			' 31/01/2021
			If DisplayLegendLine Then
				Dim xstyle As String = "stroke:black;stroke-width:0.3;fill:none"
				' The legend style is resolved in order from the axis's own style id, then the
				' curve's style id; if neither is set, any earlier cached text is used unchanged.
				If LegendLineStyle = "" AndAlso LegendLineStyleId > 0 Then
					LegendLineStyle = New DrawStyle(Draw.StylesTab, LegendLineStyleId, "", xstyle).Style
				ElseIf LegendLineStyle = "" AndAlso Not IsNothing(DrawCurve) AndAlso DrawCurve.StyleId > 0 Then
					LegendLineStyle = New DrawStyle(Draw.StylesTab, DrawCurve.StyleId, "", xstyle).Style
				End If
				Draw.NewPath(Draw.Doc, Major, pathDataLegend, LegendLineStyle)
			End If

			' Titles and the marker are laid out on a zero-height rectangle along the axis
			' (xt1..xt2, or yt1..yt2 when vertical) at the same outward offset as the axis line.
			' Title1 and Title2 are placed on the same rectangle.
			If Direction = Draw.AxisDirection.Horizontal Then
				If DisplayLeftBottom Then
					Dim DRect As DrawRect
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						DRect = New DrawRect(Draw, Me.DrawArea.xt1, Me.DrawArea.yi1 - YOffset, Me.DrawArea.xt2, Me.DrawArea.yi1 - YOffset, 0)
					Else
						DRect = New DrawRect(Draw, Me.DrawArea.xt1, Me.DrawArea.yo1 - YOffset, Me.DrawArea.xt2, Me.DrawArea.yo1 - YOffset, 0)
					End If
					Draw.NewText(Draw.Doc, Title, DRect, Title1)
					Draw.NewText(Draw.Doc, Title, DRect, Title2)
					' 09/09/2019
					If Marker.Anchor = Draw.Anchor.None Then
					Else
						' An axis without its own marker symbol borrows its curve's marker symbol;
						' an area axis has no such fallback.
						Dim Symbol As String = Marker.Symbol
						If Symbol = "" AndAlso Not IsNothing(DrawCurve) Then
							Symbol = DrawCurve.Marker.Symbol
						End If
						Draw.NewUse(Draw.Doc, Title, Draw.Transform(Marker.Scale, DRect.Translate(Marker.Anchor, Marker.p), Marker.Angle), Symbol, Marker.DrawStyle.Style)
					End If
				End If
				If DisplayRightTop Then
					Dim DRect As DrawRect
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						DRect = New DrawRect(Draw, Me.DrawArea.xt1, Me.DrawArea.yi2 + YOffset, Me.DrawArea.xt2, Me.DrawArea.yi2 + YOffset, 0)
					Else
						DRect = New DrawRect(Draw, Me.DrawArea.xt1, Me.DrawArea.yo2 + YOffset, Me.DrawArea.xt2, Me.DrawArea.yo2 + YOffset, 0)
					End If
					Draw.NewText(Draw.Doc, Title, DRect, Title1)
					Draw.NewText(Draw.Doc, Title, DRect, Title2)
					' 09/09/2019
					If Marker.Anchor = Draw.Anchor.None Then
					Else
						Dim Symbol As String = Marker.Symbol
						If Symbol = "" AndAlso Not IsNothing(DrawCurve) Then
							Symbol = DrawCurve.Marker.Symbol
						End If
						Draw.NewUse(Draw.Doc, Title, Draw.Transform(Marker.Scale, DRect.Translate(Marker.Anchor, Marker.p), Marker.Angle), Symbol, Marker.DrawStyle.Style)
					End If
				End If
			Else
				If DisplayLeftBottom Then
					Dim DRect As DrawRect
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						' Both branches build the same rectangle, so vertical titles do not depend
						' on the area's primary direction.
						DRect = New DrawRect(Draw, Me.DrawArea.xi1 - YOffset, Me.DrawArea.yt1, Me.DrawArea.xi1 - YOffset, Me.DrawArea.yt2, 0)
					Else
						DRect = New DrawRect(Draw, Me.DrawArea.xi1 - YOffset, Me.DrawArea.yt1, Me.DrawArea.xi1 - YOffset, Me.DrawArea.yt2, 0)
					End If
					Draw.NewText(Draw.Doc, Title, DRect, Title1)
					Draw.NewText(Draw.Doc, Title, DRect, Title2)
					' 09/09/2019
					If Marker.Anchor = Draw.Anchor.None Then
					Else
						Dim Symbol As String = Marker.Symbol
						If Symbol = "" AndAlso Not IsNothing(DrawCurve) Then
							Symbol = DrawCurve.Marker.Symbol
						End If
						Draw.NewUse(Draw.Doc, Title, Draw.Transform(Marker.Scale, DRect.Translate(Marker.Anchor, Marker.p), Marker.Angle), Symbol, Marker.DrawStyle.Style)
					End If
				End If
				If DisplayRightTop Then
					Dim DRect As DrawRect
					If Me.DrawArea.PrimaryAxisDirection = Draw.AxisDirection.Horizontal Then
						DRect = New DrawRect(Draw, Me.DrawArea.xi2 + YOffset, Me.DrawArea.yt1, Me.DrawArea.xi2 + YOffset, Me.DrawArea.yt2, 0)
					Else
						DRect = New DrawRect(Draw, Me.DrawArea.xi2 + YOffset, Me.DrawArea.yt1, Me.DrawArea.xi2 + YOffset, Me.DrawArea.yt2, 0)
					End If
					Draw.NewText(Draw.Doc, Title, DRect, Title1)
					Draw.NewText(Draw.Doc, Title, DRect, Title2)
					' 09/09/2019
					If Marker.Anchor = Draw.Anchor.None Then
					Else
						Dim Symbol As String = Marker.Symbol
						If Symbol = "" AndAlso Not IsNothing(DrawCurve) Then
							Symbol = DrawCurve.Marker.Symbol
						End If
						Draw.NewUse(Draw.Doc, Title, Draw.Transform(Marker.Scale, DRect.Translate(Marker.Anchor, Marker.p), Marker.Angle), Symbol, Marker.DrawStyle.Style)
					End If
				End If
			End If

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' When the axis belongs to a curve, it clones the marker and computes a 10-unit span centred
	''' on X; the method adds nothing to pElement.
	''' </summary>
	Public Sub DrawLegend(ByVal pElement As XmlElement, ByVal X As Single, ByVal Y As Single)

		Dim x0 As Single
		Dim x1 As Single
		Dim DrawSym As DrawSym

		Try

			If Not IsNothing(DrawCurve) Then
				DrawSym = New DrawSym
				DrawSym = Marker.Clone
				x0 = X - 5
				x1 = X + 5
			End If

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' Maps a value to a drawing offset from the axis origin. Linear: Start 0, Scale 2 and v 25
	''' give 50. Log: Start 0.1, Scale 25 and v 100 give (2 - (-1)) × 25 = 75, and a non-positive v
	''' gives 0. On an error it returns Nothing, which becomes 0.
	''' </summary>
	Public Function ScaleValue(ByVal v As Single) As Single

		Try

			Dim Dim0 As Single
			If UseLevelValue Then
				' DrawAxis is stack 
				If LogarithmicScale Then
					If v <= 0 Then
						Dim0 = 0
					Else
						Dim0 = (log10(v) - log10(LevelValue)) * Scale
					End If
				Else
					' Level axes ignore StartValue: v 20 with Scale 2 gives -40. Log level axes
					' use LevelValue instead of StartValue as the base of the log.
					Dim0 = -1 * v * Scale
				End If
			Else
				' DrawAxis is normal
				If LogarithmicScale Then
					If v <= 0 Then
						Dim0 = 0
					Else
						Dim0 = (log10(v) - log10(StartValue)) * Scale
					End If
				Else
					' Reversed ranges depend on direction. With Start 50, End 0, Scale 2 and v 10,
					' a horizontal axis gives (10 - 50) × 2 = -80, while a vertical one measures
					' from EndValue and negates, giving -20.
					If StartValue < EndValue Then
						Dim0 = (v - StartValue) * Scale
					Else
						If Direction = Draw.AxisDirection.Horizontal Then
							Dim0 = (v - StartValue) * Scale
						Else
							Dim0 = -1 * (v - EndValue) * Scale
						End If
					End If
				End If
			End If

			Return Dim0

		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Returns Object because it has no As clause, and v is converted when passed to Math.Log.
	''' </summary>
	Public Function log10(ByVal v As Object)

		' Decimal logaritm
		' Note. 
		' the logaritms are: k = Log10(n) => 10^k = n 
		' Example 1
		' n = 0.1 = 1/10 = 10^(-1) => Log10(0.1) = -1 
		' Example 2
		' n = 1000 = 10^3 => Log10(1000) = 3 
		' If n = 1 => k = 10^0 = 1 => Log10(1) = 0 

		Try

			' Math.Log gives -Infinity for 0 and NaN for negative input instead of throwing, so
			' those results pass through rather than reaching the Catch.
			Return Log(v) / Log(10)

		Catch ex As Exception
			MsgBox(ex.ToString)
			Return 0
		End Try

	End Function

End Class
