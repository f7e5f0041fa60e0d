' Builds, lays out and redraws a chart inside a docked Telerik form, and saves the chart's display
' options. FormLoad creates the Chart from DRow, loads its data, picks a grid from the number of
' areas, fills the tree, renders, and then arms auto-refresh. FormLoad2 repeats only the layout
' and render steps on a Chart that already exists. LoadChart draws the current page into PChart
' and replaces a 2-second timer whose tick redraws only when bResize is set. Each Set* method
' changes one flag on the Chart, or on the ChartSeries tagged on the selected tree node, then
' calls UpdateRow, Save and LoadChart; the parameterless overloads flip the flag and the Boolean
' ones assign it.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports MapUtilities2
Imports SharpMap.Styles
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Localization

Partial Public Class FormChart

	Inherits Telerik.WinControls.UI.RadForm

	''' <summary>
	''' Sets the page and then renders it into PChart. Exceptions are caught and dropped, so if
	''' Chart.Screen throws, PChart keeps its previous image while the overlay has already been
	''' cleared.
	''' </summary>
	Public Sub LoadChart(Optional Page As Integer = 1)
		Try
			Chart.Page = Page
			' The guard needs both dimensions to be zero; a box with only one zero dimension still
			' goes on to render.
			If PChart.Width = 0 And PChart.Height = 0 Then Exit Sub
			Dim Area As Windows.Rect
			Area.X = 0
			Area.Y = 0
			' The render area starts at the top-left corner and is two pixels smaller each way;
			' for example, a 400 x 300 box gives a 398 x 298 area.
			Area.Width = PChart.Width - 2
			Area.Height = PChart.Height - 2
			' Clears the overlay so nothing drawn for the previous render stays over the new
			' image.
			Overlay.Image = Nothing
			Image = Chart.Screen(PChart.CreateGraphics, Area)
			PChart.Image = Image
			' Every render assigns a new 2000 ms Timer to the field that TimerTicks handles, so
			' the Handles binding moves to the new instance.
			Timer = New Timer
			Timer.Interval = 2000
			Timer.Enabled = True
		Catch ex As Exception
		End Try
	End Sub
	Public Sub FormLoad(Optional bCoordinate As Boolean = True)
		Try
            FormMain.Msg.Text = "Working ..."
            ' DoEvents lets the status text paint before the long load blocks the UI thread.
            Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            ' The order matters: Chart must exist and have its parameters loaded before
            ' FormParameters is built from Chart.Parameters, and data must be loaded before
            ' AssignData.
            Chart = New ChartUtilities2.Chart(Sys, ChartId, CombiChart)
            Chart.LoadParameters(DRow)
            FormParameters = New FormParameters(ConnectData, ParameterWindow, Chart.Parameters, 60, 15, 233, 40, False)
            Me.Text = Chart.Title
            If Not IsNothing(Me.Parent) Then
				Me.Parent.Text = Chart.Title
			End If
			' With no ParentRows, LoadData gets only DB; otherwise ParentRows is passed along as
			' well.
			If IsNothing(ParentRows) Then
				Chart.LoadData(DB)
			Else
				Chart.LoadData(DB, ParentRows)
			End If
			Chart.AssignData()
			Chart.Page = 1
			' The grid is chosen only when AutoGrid is on and StackDirection is not Auto. Fewer
			' than 3 areas gives 1 column and 0 rows, 3–8 gives 2x2, 9–16 gives 3x3, and 17 or
			' more gives 3x4; for example, 10 areas falls in the 9–16 band and gets 3x3.
			If Chart.AutoGrid And Chart.StackDirection <> ChartUtilities2.Chart.StackDirectionType.Auto Then
				Dim AreaCount As Integer
				AreaCount = Chart.AreaCount()
				If AreaCount < 3 Then
					Chart.Columns = 1
					Chart.Rows = 0
				ElseIf AreaCount < 9 Then
					Chart.Columns = 2
					Chart.Rows = 2
				ElseIf AreaCount < 17 Then
					Chart.Columns = 3
					Chart.Rows = 3
				Else
					Chart.Columns = 3
					Chart.Rows = 4
				End If
			End If
			RadGridData.DataSource = Nothing
			LoadChartTree()
            LoadChart()
            SetMenu()
			' The tree window is activated first, so the chart window, activated second, ends up
			' in front.
			RadDock.ActivateWindow(ChartTreeWindow)
			RadDock.ActivateWindow(ChartWindow)
			' Auto-refresh is armed last. If any earlier step throws, control jumps to Catch and
			' the timer is not started.
			AutoLoad()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
			' The Finally block resets the status text and cursor whether or not loading failed.
			FormMain.Msg.Text = ""

            Me.Cursor = Cursors.Default
        End Try
	End Sub
	''' <summary>
	''' Unlike FormLoad, this does not reload data or parameters, applies the auto-grid whatever
	''' StackDirection is, and skips SetMenu and AutoLoad. Chart must already exist; otherwise the
	''' error is shown in a message box.
	''' </summary>
	Public Sub FormLoad2()
		Try
			Chart.AssignData()
			Chart.Page = 1
			If Chart.AutoGrid Then
				Dim AreaCount As Integer
				AreaCount = Chart.AreaCount()
				If AreaCount < 3 Then
					Chart.Columns = 1
					Chart.Rows = 0
				ElseIf AreaCount < 9 Then
					Chart.Columns = 2
					Chart.Rows = 2
				ElseIf AreaCount < 17 Then
					Chart.Columns = 3
					Chart.Rows = 3
				Else
					Chart.Columns = 3
					Chart.Rows = 4
				End If
			End If
			RadGridData.DataSource = Nothing
			LoadChartTree()
            LoadChart()
            RadDock.ActivateWindow(ChartTreeWindow)
			RadDock.ActivateWindow(ChartWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Acts only when bResize is set: it clears the flag, stops this timer, and redraws. The nested
	''' TimerTicks call returns at once because bResize is already False, and LoadChart then starts
	''' a fresh timer. When bResize is False, the timer keeps ticking every 2 s without redrawing.
	''' </summary>
	Private Sub TimerTicks() Handles Timer.Tick
		If bResize Then
			bResize = False
			Timer.Stop()
			TimerTicks()
			LoadChart()
		End If
	End Sub
	''' <summary>
	''' When AutoLoad is on, intervals under 10 are raised to 10 and written back to the chart. For
	''' example, 5 becomes 10 and gives 10000 ms, while 30 gives 30000 ms. When it is off, an
	''' existing timer is stopped.
	''' </summary>
	Private Sub AutoLoad()
		If Chart.AutoLoad Then
			AutoLoader = New Timer
			AutoLoader.Enabled = True
			If Chart.AutoLoadInterval < 10 Then Chart.AutoLoadInterval = 10
			AutoLoader.Interval = Chart.AutoLoadInterval * 1000
			AutoLoader.Start()
		Else
			If Not IsNothing(AutoLoader) Then
				AutoLoader.Stop()
				AutoLoader.Enabled = False
			End If
		End If
	End Sub
	''' <summary>
	''' Each tick checks Chart.AutoLoad again, so turning it off stops the timer at the next tick
	''' even if AutoLoad is not called.
	''' </summary>
	Private Sub AutoLoaderTicks() Handles AutoLoader.Tick
		If Chart.AutoLoad Then
			RefreshData(ParentRows)
		Else
			AutoLoader.Stop()
			Exit Sub
		End If
	End Sub
	''' <summary>
	''' Arranges the seven dock windows for a mode. Simple auto-hides the tree, data, detail and
	''' editor windows and hides the caption strip. Data docks the tree and auto-hides data, detail
	''' and editor. Any other value docks and shows every window. Every mode ends with the chart
	''' window shown and selected.
	''' </summary>
	Public Sub SetDisplayType(DisplayType As ChartDisplayType)
		Try
			Me.DisplayType = DisplayType
			' Every window first gets all four allowed states, so each DockState assigned below is
			' within that window's allowed set.
			ChartTreeWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			ChartWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			PdfWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			DataWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			ParameterWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			DetailWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			EditorWindow.AllowedDockState = (AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating)
			If DisplayType = ChartDisplayType.Simple Then
				ChartTreeWindow.DockState = DockState.AutoHide
				DataWindow.DockState = DockState.AutoHide
				ParameterWindow.DockState = DockState.Docked
				ToolTabStrip1.CaptionVisible = False
				ChartWindow.DockState = DockState.Docked
				ChartWindow.Show()
				ChartWindow.DockState = DockState.Docked
				DetailWindow.DockState = DockState.AutoHide
				EditorWindow.DockState = DockState.AutoHide
			ElseIf DisplayType = ChartDisplayType.Data Then
				ChartTreeWindow.Show()
				ChartTreeWindow.DockState = DockState.Docked
				ToolTabStrip1.CaptionVisible = True
				ChartWindow.DockState = DockState.Docked
				ChartWindow.Show()
				ChartWindow.DockState = DockState.Docked
				DataWindow.DockState = DockState.AutoHide
				ParameterWindow.DockState = DockState.Docked
				DetailWindow.DockState = DockState.AutoHide
				EditorWindow.DockState = DockState.AutoHide
				RadDock.ActivateWindow(ChartTreeWindow)
				RadDock.ActivateWindow(ChartWindow)
			Else
				ChartTreeWindow.Show()
				ChartTreeWindow.DockState = DockState.Docked
				ChartTreeView.Select()
				ToolTabStrip1.CaptionVisible = True
				ChartWindow.Show()
				ChartWindow.DockState = DockState.Docked
				ChartWindow.DockState = DockState.Docked
				DataWindow.Show()
				DataWindow.DockState = DockState.Docked
				ParameterWindow.Show()
				ParameterWindow.DockState = DockState.Docked
				DetailWindow.Show()
				DetailWindow.DockState = DockState.Docked
				EditorWindow.Show()
				EditorWindow.DockState = DockState.Docked
				RadDock.ActivateWindow(ChartTreeWindow)
				RadDock.ActivateWindow(ChartWindow)
			End If
			ChartWindow.Show()
			ChartWindow.Select()
			' The render is skipped while bLoading is set.
			If Not bLoading Then LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' For all the flag setters below, the value is changed first, then UpdateRow and Save run in
	''' that order, and only after that is the chart redrawn with the new flag. All of them do
	''' nothing when no Chart exists.
	''' </summary>
	Public Sub SetData()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayData = Not Chart.DisplayData
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
			' The toggle overload calls SetMenu after redrawing; the Boolean overload below does
			' not.
			SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Assigns the flag directly. Passing the current value still saves and redraws.
	''' </summary>
	Public Sub SetData(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayData = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetAlignXAxes()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.AlignXAxes = Not Chart.AlignXAxes
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
			SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetAlignXAxes(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			' Only the Boolean overloads of SetAlignXAxes and SetAlignYAxes reset OverlayTool to
			' None before changing alignment; the toggles leave it as it is.
			Chart.OverlayTool = ChartUtilities2.Chart.OverlayToolType.None
			Chart.AlignXAxes = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetAlignYAxes()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.AlignYAxes = Not Chart.AlignYAxes
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
			SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetAlignYAxes(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.OverlayTool = ChartUtilities2.Chart.OverlayToolType.None
			Chart.AlignYAxes = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Unlike the data, axis and limits toggles, the labels and legends toggles do not call
	''' SetMenu.
	''' </summary>
	Public Sub SetLabels()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLabels = Not Chart.DisplayLabels
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetLabels(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLabels = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetLimits()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLimits = Not Chart.DisplayLimits
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
			SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetLimits(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLimits = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetLegends()
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLegends = Not Chart.DisplayLegends
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	Public Sub SetLegends(DisplayOn As Boolean)
		Try
			If IsNothing(Chart) Then
				Exit Sub
			End If
			Chart.DisplayLegends = DisplayOn
			Chart.UpdateRow()
			Chart.Save()
			LoadChart()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Nothing is saved when the id is unchanged. After saving, the chart's paper size is applied,
	''' but a redraw happens here only when DisplayShapes is on.
	''' </summary>
	Public Sub SetPaperSize(PageSizeId As Guid)
		Try
			If IsNothing(Chart) Then Exit Sub
			If Chart.PageSizeId <> PageSizeId Then
				Chart.PageSizeId = PageSizeId
				Chart.UpdateRow()
				Chart.Save()
				Chart.SetPaperSize()
				If Chart.DisplayShapes Then LoadChart()
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Series options act on the ChartSeries stored in the selected tree node's Tag. With no
	''' selection the method exits silently; a node holding anything else gets a prompt to pick a
	''' series node.
	''' </summary>
	Public Sub SetMovingAverage()

		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.MovingAverage = Not ChartSeries.MovingAverage
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				' The property grid is given a new store built from the series, so it shows the
				' changed flag before the redraw.
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
				SetMenu()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Assigns MovingAverage directly and, unlike the toggle, does not refresh the menu.
	''' </summary>
	Public Sub SetMovingAverage(DisplayOn As Boolean)
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.MovingAverage = DisplayOn
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Same node-based toggle as SetMovingAverage, applied to NormalDistribution.
	''' </summary>
	Public Sub SetNormalDistribution()
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.NormalDistribution = Not ChartSeries.NormalDistribution
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
				SetMenu()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Assigns NormalDistribution directly, with no menu refresh.
	''' </summary>
	Public Sub SetNormalDistribution(DisplayOn As Boolean)
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.NormalDistribution = DisplayOn
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Same node-based pattern, flipping Regression on the selected series.
	''' </summary>
	Public Sub SetRegressionLine()
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.Regression = Not ChartSeries.Regression
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
				SetMenu()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Assigns Regression directly, with no menu refresh.
	''' </summary>
	Public Sub SetRegressionLine(DisplayOn As Boolean)
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.Regression = DisplayOn
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
	''' <summary>
	''' Flips MaxIncrement on the selected series in the same way, saving it, rebuilding the
	''' property grid and refreshing the menu.
	''' </summary>
	Public Sub SetMaxIncrement()
		Try
			If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
			Dim Node As RadTreeNode = ChartTreeView.SelectedNode
			If TypeOf Node.Tag Is ChartUtilities2.ChartSeries Then
				Dim ChartSeries As ChartUtilities2.ChartSeries = Node.Tag
				ChartSeries.MaxIncrement = Not ChartSeries.MaxIncrement
				ChartSeries.UpdateRow()
				ChartSeries.Save()
				PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
				LoadChart()
				SetMenu()
			Else
				MsgBox("Select Chart Series Node")
			End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
End Class
