' Opens floating editor windows for the chart's axes, categories and combination series, and
' routes this form's menu clicks and key presses to display, split, statistics and paging routines
' kept elsewhere in the class. The object to edit comes from the Tag of the node selected in
' ChartTreeView, which may hold a Chart, ChartArea, ChartSeries or ChartCategory. Before opening
' an editor, each opener scans the main dock's windows for one of the same kind. EditAxis and
' EditCategories bring an existing editor forward, while AddToCombi closes existing ones and opens
' a new one. Errors are reported in a message box and are not rethrown. Option Compare Text makes
' string equality case-insensitive, which also covers the tab-name check below.
Option Compare Text

Imports Telerik.WinControls.UI.Docking
Imports ChartUtilities2
Imports Utilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls
Imports GISUtilities2
Imports Telerik.WinControls.Data
Imports SystemUtilities2

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Display modes passed to SetDisplayType; in this part of the class only the Data menu item
    ''' picks one.
    ''' </summary>
    Public Enum ChartDisplayType
        Simple
        Design
        Data
    End Enum


#Region "Functions"

    Public Sub EditAxis()
        Try
            ' A window counts as an axis editor when its first child control is a FormChartAxis.
            ' If one exists it is activated and no second editor is opened.
            For Each oWindow As DockWindow In FormMain.DockMain.DockWindows
                If oWindow.HasChildren Then
                    If TypeOf oWindow.Controls(0) Is FormChartAxis Then
                        FormMain.DockMain.ActivateWindow(oWindow)
                        Exit Sub
                    End If
                End If
            Next

            If Not IsNothing(ChartTreeView.SelectedNode) Then
                Dim oNode As RadTreeNode = ChartTreeView.SelectedNode
                Dim oSeries As ChartSeries = Nothing

                ' With the whole chart selected, the axis editor is given the first series of the
                ' first area that has any. The GoTo leaves both loops at once. If no area holds a
                ' series, the method exits without opening anything.
                If TypeOf oNode.Tag Is Chart Then
                    For Each oArea As ChartArea In Chart.ChartAreas
                        For Each oS As ChartSeries In oArea.ChartSeries
                            oSeries = oS
                            GoTo ChartSeriesFound
                        Next
                    Next
                    Exit Sub
ChartSeriesFound:

                    ' The floating size starts from a 400 by 700 base that FormResize adjusts
                    ' against this form.
                    Dim Window As New HostWindow(New FormChartAxis(Me, oSeries))
                    Window.DefaultFloatingSize = FormResize(Me, New Size(400, 700))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                ElseIf TypeOf oNode.Tag Is ChartArea Then
                    Dim oArea As ChartArea = oNode.Tag
                    ' For an area node, the first series in that area is used. An area with no
                    ' series opens nothing.
                    For Each oS As ChartSeries In oArea.ChartSeries
                        oSeries = oS
                        GoTo AreaSeriesFound
                    Next
                    Exit Sub
AreaSeriesFound:

                    Dim Window As New HostWindow(New FormChartAxis(Me, oSeries))
                    Window.DefaultFloatingSize = FormResize(Me, New Size(400, 700))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                ElseIf TypeOf oNode.Tag Is ChartSeries Then
                    ' A series node is passed to the editor directly.
                    Dim Window As New HostWindow(New FormChartAxis(Me, oNode.Tag))
                    Window.DefaultFloatingSize = FormResize(Me, New Size(400, 700))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                End If
            End If

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub EditCategories()
        Try
            For Each oWindow As DockWindow In FormMain.DockMain.DockWindows
                If oWindow.HasChildren Then
                    If TypeOf oWindow.Controls(0) Is FormChartCategories Then
                        FormMain.DockMain.ActivateWindow(oWindow)
                        Exit Sub
                    End If
                End If
            Next

            If Not IsNothing(ChartTreeView.SelectedNode) Then
                Dim oNode As RadTreeNode = ChartTreeView.SelectedNode
                ' The categories editor always works on a series. A category node passes its
                ' parent node's Tag, so category nodes are expected to sit directly under their
                ' series node. Any other selection opens nothing.
                If TypeOf oNode.Tag Is ChartSeries Then
                    Dim Window As New HostWindow(New FormChartCategories(Me, oNode.Tag))
                    Window.DefaultFloatingSize = FormResize(Me, New Size(970, 400))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                ElseIf TypeOf oNode.Tag Is ChartCategory Then
                    Dim Window As New HostWindow(New FormChartCategories(Me, oNode.Parent.Tag))
                    Window.DefaultFloatingSize = FormResize(Me, New Size(970, 400))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Events"
    Private Sub CategoriesMenuItem_Click(sender As Object, e As System.EventArgs) Handles CategoriesMenuItem.Click
        EditCategories()
    End Sub

    Private Sub DataViewToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DataViewMenuItem.Click
        SetDisplayType(ChartDisplayType.Data)
    End Sub

    Private Sub AxisSettingsMenuItem_Click(sender As Object, e As System.EventArgs) Handles AxisSettingsMenuItem.Click
        EditAxis()
    End Sub

    Private Sub DisplayLegendsMenuItem_Click(sender As Object, e As System.EventArgs)
        SetLegends()
    End Sub


    Private Sub NoSplitMenuItem_Click(sender As Object, e As System.EventArgs) Handles NoSplitMenuItem.Click
        ' Split mode comes from the Chart.SplitSeriesType enum. The second argument is left as
        ' Nothing for every menu-driven split.
        SetSplit(Chart.SplitSeriesType.NoSplit, Nothing)
    End Sub

    Private Sub SplitInSeriesMenuItem_Click(sender As Object, e As System.EventArgs) Handles SplitInSeriesMenuItem.Click
        SetSplit(Chart.SplitSeriesType.SplitIntoSeries, Nothing)
    End Sub

    Private Sub SplitInAreasMenuItem_Click(sender As Object, e As System.EventArgs) Handles SplitInAreasMenuItem.Click
        SetSplit(Chart.SplitSeriesType.SplitIntoAreas, Nothing)
    End Sub

    Private Sub NormalDistributionMenuItem_Click(sender As Object, e As System.EventArgs) Handles NormalDistributionMenuItem.Click
        SetNormalDistribution()
    End Sub

    Private Sub LinearRegressionMenuItem_Click(sender As Object, e As System.EventArgs) Handles LinearRegressionMenuItem.Click
        SetRegressionLine()
    End Sub

    Private Sub MovingAverageMenuItem_Click(sender As Object, e As System.EventArgs) Handles MovingAverageMenuItem.Click
        SetMovingAverage()
    End Sub

    Private Sub ShowLabelsMenuItem_Click(sender As Object, e As System.EventArgs)
        SetLabels()
    End Sub

    Private Sub ZoomOutMenuItem_Click(sender As Object, e As System.EventArgs) Handles ZoomOutMenuItem.Click
        ZoomOut()
    End Sub

    Private Sub PreviousPageMenuItem_Click(sender As Object, e As System.EventArgs) Handles PreviousPageMenuItem.Click
        MoveUp()
    End Sub

    Private Sub NextPageMenuItem_Click(sender As Object, e As System.EventArgs) Handles NextPageMenuItem.Click
        MoveDown()
    End Sub

    ''' <summary>
    ''' Turns off all three statistics overlays at once for the selected series.
    ''' </summary>
    Private Sub NoStatisticsMenuItem_Click(sender As Object, e As System.EventArgs) Handles NoStatisticsMenuItem.Click
        Try
            If IsNothing(ChartTreeView.SelectedNode) Then Exit Sub
            Dim oNode As RadTreeNode = ChartTreeView.SelectedNode
            If TypeOf oNode.Tag Is ChartSeries Then
                Dim oSeries As ChartSeries = oNode.Tag
                oSeries.NormalDistribution = False
                oSeries.Regression = False
                oSeries.MovingAverage = False
                ' The row is updated before Save, so the cleared flags are what gets stored.
                oSeries.UpdateRow()
                oSeries.Save()
                ' The property grid is rebound to a new property store so it shows the cleared
                ' flags before the design view is redrawn.
                PropertyGrid.SelectedObject = ChartSeriesPropertyStore(oSeries)
                RefreshDesign()
            Else
                MsgBox("Select Chart Series Node")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub MaxIncrementMenuItem_Click(sender As Object, e As System.EventArgs) Handles MaxIncrementMenuItem.Click
        SetMaxIncrement()
    End Sub

    Private Sub SaveMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveMenuItem.Click
        Save()
    End Sub

    Private Sub DisplayDataMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisplayDataMenuItem.Click
        SetData()
    End Sub

    Private Sub DisplayLegendsMenuItem_Click_1(sender As Object, e As System.EventArgs) Handles DisplayLegendsMenuItem.Click
        SetLegends()
    End Sub

    Private Sub DisplayLabelsMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisplayLabelsMenuItem.Click
        SetLabels()
    End Sub

    Private Sub DisplayLimitsToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisplayLimitsMenuItem.Click
        SetLimits()
    End Sub

    Private Sub DisplayTitleToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisplayTitleMenuItem.Click
        SetTitle()
    End Sub

    Private Sub DisplayShapesToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisplayShapesMenuItem.Click
        SetShapes()
    End Sub

    Private Sub RadDock_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Docking.SelectedTabChangedEventArgs) Handles RadDock.SelectedTabChanged
        Try
            ' Tab changes are ignored while bLoading is set, so setting up the dock does not
            ' trigger a resize or a PDF build.
            If bLoading Then Exit Sub

            ' Selecting the chart tab sets bResize and starts the timer, so the resize is handled
            ' later instead of inside this event. Any other tab is renamed "PDFWindow" before
            ' PDF() is called, so the names checked here stay limited to these two.
            If e.NewWindow.Name = "ChartWindow" Then
                bResize = True
                If Not IsNothing(Timer) Then Timer.Start()
            Else
                e.NewWindow.Name = "PDFWindow"
                PDF()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub AddToCombi()
        Try

' Closing a window changes the DockWindows collection being enumerated. After each close, the GoTo
' restarts the scan from the beginning until no FormChartAdd window remains.
Loop1:
            For Each oWindow As DockWindow In FormMain.DockMain.DockWindows
                If oWindow.HasChildren Then
                    If TypeOf oWindow.Controls(0) Is FormChartAdd Then
                        oWindow.Close()
                        GoTo Loop1
                    End If
                End If
            Next

            If Not IsNothing(ChartTreeView.SelectedNode) Then
                Dim oNode As RadTreeNode = ChartTreeView.SelectedNode
                ' Only a series node opens the combination editor. Other selections just leave any
                ' earlier editor closed.
                If TypeOf oNode.Tag Is ChartSeries Then
                    Dim Window As New HostWindow(New FormChartAdd(Me, oNode.Tag))
                    ' Uses a 400 by 565 base size, adjusted by FormResize like the other editors.
                    Window.DefaultFloatingSize = FormResize(Me, New Size(400, 565))
                    cFormMain.DockMain.FloatWindow(Window)
                    Window.Select()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub FormChart_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key presses on this form go through the Public KeyHandler, which other callers can also
        ' use with their own key events.
        KeyHandler(e)
    End Sub

    Public Sub KeyHandler(ByVal e As System.Windows.Forms.KeyEventArgs)
        Try

            ' The Ctrl+C branch does nothing but stops the later shortcut tests from running.
            ' Ctrl+W closes the active page window, Ctrl+Y moves to the previous one and Ctrl+U to
            ' the next. Each acts only when FormPage exists.
            If e.Control And e.KeyCode = Keys.C Then
            ElseIf e.Control And e.KeyCode = Keys.W Then
                If Not IsNothing(FormPage) Then FormPage.CloseActiveWindow()
            ElseIf e.Control And e.KeyCode = Keys.Y Then
                If Not IsNothing(FormPage) Then FormPage.PreviousWindow()
            ElseIf e.Control And e.KeyCode = Keys.U Then
                If Not IsNothing(FormPage) Then FormPage.NextWindow()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
