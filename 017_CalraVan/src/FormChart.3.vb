' Toggles and sets display options on the current Chart or on the chart series attached to the
' tree view's selected node, then brings the main form's chart controls in line with that state.
' Each setter follows the same sequence: change a property, write it back with UpdateRow, persist
' with Save, then redraw with LoadChart(1). SetSplit instead reloads the chart and rebuilds the
' form through FormLoad2. SetMenu reads Chart and the selected series and pushes their values into
' the controls on GlobalSettings.cFormMain. Option Compare Text makes string comparisons here
' case-insensitive, so Sys.Setup = "DK" also matches "dk".
Option Compare Text

Imports System.Data.SqlClient
Imports ChartUtilities2
Imports Telerik.WinControls.UI

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

#Region "Navigation"
    ''' <summary>
    ''' Sets the series' MaxIncrement from DisplayOn and persists it. With no node selected it
    ''' returns quietly; a node whose Tag is not a ChartSeries gets a prompt instead. After saving,
    ''' the property grid gets a fresh ChartSeriesPropertyStore so it shows the new value, and the
    ''' chart is redrawn.
    ''' </summary>
    Public Sub SetMaxIncrement(ByVal DisplayOn As Boolean)
        Try
            If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
            Dim Node As Telerik.WinControls.UI.RadTreeNode
            Node = ChartTreeView.SelectedNode
            If TypeOf (Node.Tag) Is ChartUtilities2.ChartSeries Then
                Dim ChartSeries As ChartUtilities2.ChartSeries
                ChartSeries = Node.Tag
                ChartSeries.MaxIncrement = DisplayOn
                ' UpdateRow comes before Save, the same order every setter in this file uses.
                ChartSeries.UpdateRow()
                ChartSeries.Save()
                PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
                ' Redraws with the new MaxIncrement setting. SetMenu is not called, so the menu
                ' checkbox keeps whatever state it had.
                LoadChart(1)
            Else
                MsgBox("Select Chart Series Node")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Inverts the chart title flag, saves it and redraws. This toggle overload also calls SetMenu
    ''' so the title checkbox matches the new state; the Boolean overload below does not.
    ''' </summary>
    Public Sub SetTitle()
        Try
            Chart.DisplayTitle = Not Chart.DisplayTitle
            Chart.UpdateRow() : Chart.Save()
            LoadChart(1)
            SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the title flag to an explicit value rather than inverting it, saves and redraws,
    ''' without resyncing the menu.
    ''' </summary>
    Public Sub SetTitle(ByVal DisplayOn As Boolean)
        Try
            Chart.DisplayTitle = DisplayOn
            Chart.UpdateRow() : Chart.Save()
            LoadChart(1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Inverts DisplayTitle on each area separately, so mixed states stay mixed. For example, two
    ''' areas at True and False become False and True. Each area is updated in turn, then one
    ''' Chart.Save persists them all.
    ''' </summary>
    Public Sub SetAreaTitles()
        Try
            For Each ChartArea As ChartUtilities2.ChartArea In Chart.ChartAreas
                ChartArea.DisplayTitle = Not ChartArea.DisplayTitle
                ChartArea.UpdateRow()
            Next
            Chart.Save()
            LoadChart(1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Forces every area's title flag to DisplayOn, which makes them uniform. The change is saved
    ''' once at the end and the chart is redrawn.
    ''' </summary>
    Public Sub SetAreaTitles(ByVal DisplayOn As Boolean)
        Try
            For Each ChartArea As ChartUtilities2.ChartArea In Chart.ChartAreas
                ChartArea.DisplayTitle = DisplayOn : ChartArea.UpdateRow()
            Next
            Chart.Save()
            LoadChart(1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Inverts the chart-wide shapes flag, persists it, redraws, and resyncs the menu so the shapes
    ''' checkbox follows.
    ''' </summary>
    Public Sub SetShapes()
        Try
            Chart.DisplayShapes = Not Chart.DisplayShapes
            Chart.UpdateRow()
            Chart.Save()
            LoadChart(1)
            SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the shapes flag to an explicit value, persists it and redraws, leaving the menu as it
    ''' is.
    ''' </summary>
    Public Sub SetShapes(ByVal DisplayOn As Boolean)
        Try
            Chart.DisplayShapes = DisplayOn
            Chart.UpdateRow()
            Chart.Save()
            LoadChart(1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Changes how the selected series is split. ExtendedSplit is optional, and when it is Nothing
    ''' the series keeps its current extended-split value. The Finally block clears the status text
    ''' and restores the cursor on every exit, including the early Exit Sub.
    ''' </summary>
    Public Sub SetSplit(ByVal SplitSeries As ChartUtilities2.Chart.SplitSeriesType, Optional ExtendedSplit As Object = Nothing)
        Try
            If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
            Dim Node As Telerik.WinControls.UI.RadTreeNode
            Node = ChartTreeView.SelectedNode
            If TypeOf (Node.Tag) Is ChartUtilities2.ChartSeries Then
                Dim ChartSeries As ChartUtilities2.ChartSeries
                ChartSeries = Node.Tag
                ' The expensive rebuild only runs when the split type or the supplied extended
                ' split actually differs from the series; otherwise nothing happens.
                If ChartSeries.SplitSeries <> SplitSeries OrElse Utilities.Strings.nz(ExtendedSplit, ChartSeries.ExtendedSplit) <> ChartSeries.ExtendedSplit Then
                    ' DoEvents lets the "Working ..." text and the wait cursor paint before the
                    ' long reload starts.
                    FormMain.Msg.Text = "Working ..." : System.Windows.Forms.Application.DoEvents() : Me.Cursor = Cursors.WaitCursor
                    Chart.Reload()
                    ' AutoGrid stays True for the whole rebuild and is set back to False only
                    ' after FormLoad2 has run.
                    Chart.AutoGrid = True
                    ' After Reload, the series is found again by area id and series id in the
                    ' reloaded chart, rather than reusing the object from the tree node, so the
                    ' change is made on the series the chart now lists. If the area lookup returns
                    ' Nothing, the next line throws and the Catch reports it.
                    Dim Area As ChartUtilities2.ChartArea : Area = Chart.ChartAreas.Find(ChartUtilities2.ChartArea.FindByAreaId(ChartSeries.ChartArea.AreaId))
                    ChartSeries = Area.ChartSeries.Find(ChartUtilities2.ChartSeries.FindBySeriesId(ChartSeries.SeriesId))
                    ' If no series with that id is found, nothing is changed, but the chart is
                    ' still cleared and the form rebuilt below.
                    If Not IsNothing(ChartSeries) Then
                        ChartSeries.SplitSeries = SplitSeries
                        If Not IsNothing(ExtendedSplit) Then ChartSeries.ExtendedSplit = ExtendedSplit
                        ChartSeries.UpdateRow() : ChartSeries.Save()
                        ' Points the property grid at a store built from the re-found series, so
                        ' it shows the new split.
                        PropertyGrid.SelectedObject = ChartSeriesPropertyStore(ChartSeries)
                    End If
                    ' Tool state is cleared before FormLoad2 rebuilds the form from the changed
                    ' chart.
                    Chart.ToolClear()
                    FormLoad2() : Chart.AutoGrid = False
                End If
            Else
                MsgBox("Select Chart Series Node")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            FormMain.Msg.Text = "" : Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Sets the chart's grid layout from Rows and Columns. It does nothing when no chart is loaded.
    ''' After UpdateRow it refreshes the design, clears tools, redraws, and resyncs the menu so the
    ''' grid dropdowns show the new counts.
    ''' </summary>
    Public Sub SetGridLayout(ByVal Rows As Integer, ByVal Columns As Integer)
        Try
            If IsNothing(Chart) Then Exit Sub
            Chart.Rows = Rows : Chart.Columns = Columns
            Chart.UpdateRow()
            RefreshDesign()
            Chart.ToolClear() : LoadChart(1)
            SetMenu()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies chart and series state into the main form's controls. Each control's Tag is set to
    ''' "InActive" while its value is assigned and reset to "" at the end. With no node selected it
    ''' returns before touching anything.
    ''' </summary>
    Public Sub SetMenu()
        Try
            If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
            Dim Node As Telerik.WinControls.UI.RadTreeNode
            Node = ChartTreeView.SelectedNode
            GlobalSettings.cFormMain.ChartsCategoriesButton.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsHorzAxisAlignCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsVertAxisAlignCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsNoSplitOptionButton.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsSplitIntoSeriesOptionButton.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsSplitIntoAreasOptionButton.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsExtendedSplitCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayDataCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayLegendsCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayLabelsCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayLimitsCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayChartTitleCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayAreaTitlesCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsDisplayShapesCheckBox.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsSizesDropDownList.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsGridColumnsDropDownList.Tag = "InActive"
            GlobalSettings.cFormMain.ChartsGridRowsDropDownList.Tag = "InActive"
            ' These chart-wide values are applied whatever kind of node is selected.
            GlobalSettings.cFormMain.ChartsDisplayDataCheckBox.Checked = Chart.DisplayData
            GlobalSettings.cFormMain.ChartsDisplayLegendsCheckBox.Checked = Chart.DisplayLegends
            GlobalSettings.cFormMain.ChartsDisplayLabelsCheckBox.Checked = Chart.DisplayLabels
            GlobalSettings.cFormMain.ChartsDisplayLimitsCheckBox.Checked = Chart.DisplayLimits
            GlobalSettings.cFormMain.ChartsDisplayChartTitleCheckBox.Checked = Chart.DisplayTitle
            GlobalSettings.cFormMain.ChartsDisplayShapesCheckBox.Checked = Chart.DisplayShapes
            GlobalSettings.cFormMain.ChartsSizesDropDownList.SelectedValue = Chart.PageSizeId
            GlobalSettings.cFormMain.ChartsGridColumnsDropDownList.SelectedValue = Chart.Columns
            GlobalSettings.cFormMain.ChartsGridRowsDropDownList.SelectedValue = Chart.Rows

            GlobalSettings.cFormMain.ChartsHorzAxisAlignCheckBox.Checked = Chart.AlignXAxes
            GlobalSettings.cFormMain.ChartsVertAxisAlignCheckBox.Checked = Chart.AlignYAxes

            ' Or evaluates both sides. When either Page or Pages is 0, the page label is blanked
            ' and navigation stays enabled. Otherwise navigation is disabled and the label reads,
            ' for example, "Page: 2 of 5", or "Side: 2 af 5" when Sys.Setup is "DK".
            If Chart.Page = 0 Or Chart.Pages = 0 Then
                GlobalSettings.cFormMain.ChartsPages.Text = ""
                GlobalSettings.cFormMain.ChartsNavigateLeftButton.Enabled = True
                GlobalSettings.cFormMain.ChartsNavigateRightButton.Enabled = True
            Else
                GlobalSettings.cFormMain.ChartsNavigateLeftButton.Enabled = False
                GlobalSettings.cFormMain.ChartsNavigateRightButton.Enabled = False
                If Sys.Setup = "DK" Then GlobalSettings.cFormMain.ChartsPages.Text = "Side: " & Chart.Page & " af " & Chart.Pages Else GlobalSettings.cFormMain.ChartsPages.Text = "Page: " & Chart.Page & " of " & Chart.Pages
            End If

            If Chart.Rows > 0 Then GlobalSettings.cFormMain.ChartsGridRowsDropDownList.SelectedValue = Chart.Rows
            If Chart.Columns > 0 Then GlobalSettings.cFormMain.ChartsGridColumnsDropDownList.SelectedValue = Chart.Columns

            ' A series node enables the categories and split controls; any other node disables the
            ' series-only controls, the zoom buttons and the fit-all button.
            If TypeOf (Node.Tag) Is ChartUtilities2.ChartSeries Then
                Dim ChartSeries As ChartUtilities2.ChartSeries
                ChartSeries = Node.Tag

                GlobalSettings.cFormMain.ChartsCategoriesButton.Enabled = True
                GlobalSettings.cFormMain.ChartsNoSplitOptionButton.Enabled = True
                GlobalSettings.cFormMain.ChartsSplitIntoSeriesOptionButton.Enabled = True
                GlobalSettings.cFormMain.ChartsSplitIntoAreasOptionButton.Enabled = True

                GlobalSettings.cFormMain.ChartsExtendedSplitCheckBox.Checked = ChartSeries.ExtendedSplit

                ' Normal distribution, regression, moving average and max increment are disabled
                ' when the series' area has sub-areas, the series has sub-series, or the series is
                ' itself a sub-series.
                If ChartSeries.ChartArea.HasSubAreas Or ChartSeries.HasSubSeries Or ChartSeries.SubSeries Then
                    GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Enabled = False
                    GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Enabled = False
                    GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Enabled = False
                    GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Enabled = False
                Else
                    GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Enabled = True
                    GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Enabled = True
                    GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Enabled = True
                    GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Enabled = True
                End If

                ' SplitSeries 0, 1 and 2 each turn on their matching option button and enable
                ' zooming. Any other value leaves the option buttons and zoom buttons as they
                ' were.
                If ChartSeries.SplitSeries = 0 Then
                    GlobalSettings.cFormMain.ChartsNoSplitOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
                    GlobalSettings.cFormMain.ChartsZoomButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsZoomOutButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsFitAllButton.Enabled = True
                ElseIf ChartSeries.SplitSeries = 1 Then
                    GlobalSettings.cFormMain.ChartsSplitIntoSeriesOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
                    GlobalSettings.cFormMain.ChartsZoomButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsZoomOutButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsFitAllButton.Enabled = True
                ElseIf ChartSeries.SplitSeries = 2 Then
                    GlobalSettings.cFormMain.ChartsSplitIntoAreasOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
                    GlobalSettings.cFormMain.ChartsZoomButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsZoomOutButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsFitAllButton.Enabled = True
                End If

                ' Navigation is enabled only for an unsplit series, which overrides the page-based
                ' setting above. For example, a series with SplitSeries 1 on page 2 of 5 keeps
                ' both navigation buttons disabled.
                If ChartSeries.SplitSeries = 0 Then
                    GlobalSettings.cFormMain.ChartsNavigateLeftButton.Enabled = True
                    GlobalSettings.cFormMain.ChartsNavigateRightButton.Enabled = True
                Else
                    GlobalSettings.cFormMain.ChartsNavigateLeftButton.Enabled = False
                    GlobalSettings.cFormMain.ChartsNavigateRightButton.Enabled = False
                End If

                ' The analytic checkboxes always show the series' saved flags, even when the lines
                ' above have disabled them.
                GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Checked = ChartSeries.NormalDistribution
                GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Checked = ChartSeries.Regression
                GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Checked = ChartSeries.MovingAverage
                GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Checked = ChartSeries.MaxIncrement
            Else
                GlobalSettings.cFormMain.ChartsCategoriesButton.Enabled = False
                GlobalSettings.cFormMain.ChartsNoSplitOptionButton.Enabled = False
                GlobalSettings.cFormMain.ChartsSplitIntoSeriesOptionButton.Enabled = False
                GlobalSettings.cFormMain.ChartsSplitIntoAreasOptionButton.Enabled = False

                GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Enabled = False
                GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Enabled = False
                GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Enabled = False
                GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Enabled = False

                GlobalSettings.cFormMain.ChartsZoomButton.Enabled = False
                GlobalSettings.cFormMain.ChartsZoomOutButton.Enabled = False
                GlobalSettings.cFormMain.ChartsFitAllButton.Enabled = False
            End If

            ' Clears the "InActive" marks set at the start, now that every value has been
            ' assigned.
            GlobalSettings.cFormMain.ChartsCategoriesButton.Tag = ""
            GlobalSettings.cFormMain.ChartsHorzAxisAlignCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsVertAxisAlignCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsNoSplitOptionButton.Tag = ""
            GlobalSettings.cFormMain.ChartsSplitIntoSeriesOptionButton.Tag = ""
            GlobalSettings.cFormMain.ChartsSplitIntoAreasOptionButton.Tag = ""
            GlobalSettings.cFormMain.ChartsExtendedSplitCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsNormalDistributionCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsRegressionLineCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsMovingAverageCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsMaxIncrementCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayDataCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayLegendsCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayLabelsCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayLimitsCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayChartTitleCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayAreaTitlesCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsDisplayShapesCheckBox.Tag = ""
            GlobalSettings.cFormMain.ChartsSizesDropDownList.Tag = ""
            GlobalSettings.cFormMain.ChartsGridColumnsDropDownList.Tag = ""
            GlobalSettings.cFormMain.ChartsGridRowsDropDownList.Tag = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
