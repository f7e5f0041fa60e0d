' Ribbon buttons on the main window are handled here, and most of them pass their command on to
' the child form that is currently open. That form is held in a field such as cFormData,
' cFormSQLManager, cFormDraw, cFormChart or cFormMap. Before each call the handler checks that the
' field is set and not disposed, because a closed child form leaves a disposed reference behind in
' the field. Other handlers open tool windows in the DockMain dock manager, with sizes passed
' through FormResize. The chart handlers change the Charts table, then rebuild ChartList and
' reselect the affected node by its Guid. The database handlers work on the node selected in
' DBList.
Imports DBUtilities
Imports MetaDataUtilities2
Imports SharpMap
Imports SharpMap.Data.Providers
Imports GeoAPI.Geometries
Imports GISUtilities2
Imports LicenseUtilities
Imports MapUtilities2
Imports DrawUtilities2
Imports ImportUtilities2
Imports LogUtilities
Imports MailUtilities3
Imports SystemUtilities2
Imports SharpMap.Layers
Imports SharpMap.Styles
Imports SharpMap.Data
Imports SharpMap.Geometries
Imports PivotUtilities
Imports SegYUtilities
Imports PointUtilities
Imports SharpMap.UI
Imports TelerikExport
Imports ChartUtilities2
Imports MarkerUtilities
Imports SQLUtilities
Imports Utilities
Imports Telerik.WinControls.UI.Docking
Imports System.Drawing
Imports ReportUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ''' <summary>
    ''' The data-form handlers share one guard. A missing or disposed cFormData shows a critical
    ''' message and returns, so the forwarded call only ever reaches a live form. The grouping state
    ''' is kept and saved by cFormData itself.
    ''' </summary>
    Private Sub FormsSaveGroupingButton_Click(sender As Object, e As EventArgs) Handles FormsSaveGroupingButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.SaveGrouping()
    End Sub

    Private Sub FormsExpandAllGroupsButton_Click(sender As Object, e As EventArgs) Handles FormsExpandAllGroupsButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.ExpandAllGroups()
    End Sub

    ''' <summary>
    ''' Expanding and collapsing the groups happens inside cFormData. This handler only forwards the
    ''' command after the same guard.
    ''' </summary>
    Private Sub FormsCloseAllGroupsButton_Click(sender As Object, e As EventArgs) Handles FormsCloseAllGroupsButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.CloseAllGroups()
    End Sub

    ''' <summary>
    ''' The selection-mode handlers use the same guard. The switch between whole-row and single-cell
    ''' selection is made by cFormData, not here.
    ''' </summary>
    Private Sub FormsSelectAll_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.SelectAll()
    End Sub

    Private Sub FormsRowSelectOption_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.RowSelect()
    End Sub

    Private Sub FormsCellSelectOption_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.CellSelect()
    End Sub

    ''' <summary>
    ''' The freeze commands are forwarded as they stand. cFormData decides which column or rows the
    ''' freeze applies to.
    ''' </summary>
    Private Sub FormsFreezeColumnButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.FreezeColumn()
    End Sub

    Private Sub FormsFreezeRowsButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.FreezeRows()
    End Sub

    ''' <summary>
    ''' Opens FormTester1 docked at the top as a tool window, then switches it to floating.
    ''' DefaultFloatingSize is set before DockState changes, so the size (600 by 400 before
    ''' FormResize) is already in place when the window starts to float.
    ''' </summary>
    Private Sub Tester1Button_Click(sender As Object, e As EventArgs) Handles Tester1Button.Click
        Try
            Dim cHost As HostWindow = DockMain.DockControl(New FormTester1, DockPosition.Top, DockType.ToolWindow)

            With cHost
                .DefaultFloatingSize = FormResize(Me, New Size(600, 400))
                .DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            End With

            ' Select brings the new host window forward and makes it the active dock window.
            Call cHost.Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same dock-then-float pattern as Tester1, but hosts FormTester4 with a base size
    ''' of 600 by 250.
    ''' </summary>
    Private Sub Tester2Button_Click(sender As Object, e As EventArgs) Handles Tester2Button.Click
        Try
            Dim cHost As HostWindow = DockMain.DockControl(New FormTester4, DockPosition.Top, DockType.ToolWindow)
            With cHost
                .DefaultFloatingSize = FormResize(Me, New Size(600, 250))
                .DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            End With

            Call cHost.Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern again, hosting FormToolManager with a base size of 650 by 500. A
    ''' new instance is created on every click.
    ''' </summary>
    Private Sub Tester3Button_Click(sender As Object, e As EventArgs) Handles Tester3Button.Click
        Try
            Dim cHost As HostWindow = DockMain.DockControl(New FormToolManager, DockPosition.Top, DockType.ToolWindow)
            With cHost
                .DefaultFloatingSize = FormResize(Me, New Size(650, 500))
                .DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            End With

            Call cHost.Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' The SQL script handlers return without any message when no live cFormSQLManager exists. The
    ''' data-form handlers, by contrast, show a critical message in that case.
    ''' </summary>
    Private Sub CreateItemScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryCreateItemScriptButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptCreate(False)
    End Sub

    Private Sub UpdateItemScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryUpdateItemScriptButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptUpdate(False)
    End Sub

    Private Sub DropItemScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryDropItemScriptButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptDrop(False)
    End Sub

    ''' <summary>
    ''' ScriptCreateTrigger takes two flags. This button passes True, False, and the Script2 button
    ''' passes True, True, so the two create-trigger buttons differ only in the second flag.
    ''' </summary>
    Private Sub QueryCreateTriggersScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryCreateTriggersScriptButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptCreateTrigger(True, False)
    End Sub

    ''' <summary>
    ''' The two drop-trigger buttons differ only in the single flag: False here, True for the
    ''' Script2 button.
    ''' </summary>
    Private Sub QueryDropTriggersScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryDropTriggersScriptButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptDropTrigger(False)
    End Sub

    Private Sub CreateTriggerScript2Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryCreateTriggersScript2Button.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptCreateTrigger(True, True)
    End Sub

    Private Sub QueryDropTriggers2ScriptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryDropTriggersScript2Button.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then
            Exit Sub
        End If
        Call cFormSQLManager.ScriptDropTrigger(True)
    End Sub

    ''' <summary>
    ''' Compacts the DB stored in the Tag of the selected DBList node, passing this form and the
    ''' global settings to Compact. If the Tag is not a DB, nothing happens. CheckDatabase, by
    ''' contrast, climbs to the parent node when the Tag is a Guid.
    ''' </summary>
    Private Sub CompactAndRepairButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseCompactAndRepairButton.Click
        Dim cDB As MetaDataUtilities2.DB = Nothing
        Dim cNode As Telerik.WinControls.UI.RadTreeNode

        Try
            If IsNothing(DBList.SelectedNode) Then Exit Sub

            cNode = DBList.SelectedNode
            If Not IsNothing(cNode.Tag) Then
                If TypeOf (cNode.Tag) Is DB Then
                    cDB = cNode.Tag
                    Call cDB.Compact(Me, GlobalSettings.sys)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creating and deleting views also returns silently when no live SQL manager is open.
    ''' </summary>
    Private Sub NewViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryNewViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.NewView()
    End Sub

    Private Sub DeleteViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueryDeleteViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.DeleteView()
    End Sub

    ''' <summary>
    ''' Printing is done by cFormDraw. Any exception is shown in full through ex.ToString.
    ''' </summary>
    Private Sub DrawingPrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawingPrintButton.Click
        Try
            If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
            cFormDraw.PrintWithDialog()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The preview uses the same guard and error display as printing. The drawing form builds the
    ''' preview itself.
    ''' </summary>
    Private Sub DrawingPrintPreviewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrawingPrintPreviewButton.Click
        Try
            If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
            cFormDraw.PrintPreview()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub DrawingPrintSettingsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
            cFormDraw.PrintWithDialog()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new chart whose ChartId is a fresh Guid. The Charts table is opened through dbTable
    ''' so that the new row can be appended to its DataTable and written back by Save.
    ''' </summary>
    Private Sub ChartsNewButton_Click(sender As Object, e As EventArgs) Handles ChartsNewButton.Click
        Dim cValue As Guid = Guid.NewGuid
        Dim cErrorMsg As String = ""

        Try
            Dim cTable = New dbTable(sys.ConnectChart, "SELECT Charts.* From Charts ORDER BY Charts.Sequence, Charts.Chart", "Charts", True, False, cErrorMsg, Nothing)
            Dim cDT = cTable.DataTable
            Dim cDR = cDT.NewRow
            cDR.Item("ChartId") = cValue
            ' The default name uses the first 8 characters of the Guid string. For example, a Guid
            ' starting "3f2a9c1e-" gives "New Chart (3f2a9c1e)".
            cDR.Item("Chart") = "New Chart (" & Mid(cValue.ToString, 1, 8) & ")"
            ' The chart is linked to the database of the current data form when cFormData is set.
            ' Otherwise DBId is left unset on the new row.
            If Not IsNothing(cFormData) Then cDR("DBId") = cFormData.DB.DBId
            cDT.Rows.Add(cDR)
            cTable.Save(cErrorMsg)

            ' The list has to be rebuilt before FindNode runs, because the new row has no tree
            ' node until LoadChartList1 adds one.
            LoadChartList1()
            ChartList.SelectedNode = FindNode(ChartList, cValue)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ChartDataSet loads the selected chart by its id, using both the system and the chart
    ''' connections. Copy returns the Guid of the duplicate, which is used to reselect it once the
    ''' list has been reloaded.
    ''' </summary>
    Private Sub ChartsCopyButton_Click(sender As Object, e As EventArgs) Handles ChartsCopyButton.Click
        Try
            If Not IsNothing(ChartList.SelectedNode) Then
                Dim cId As Guid = ChartList.SelectedNode.Value
                Dim cData = New ChartDataSet(sys.ConnectSystem, sys.ConnectChart, cId)
                Dim cNewId As Guid = cData.Copy()

                LoadChartList1()
                ChartList.SelectedNode = FindNode(ChartList, cNewId)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected chart after a Yes/No confirmation. It then reloads the list and closes
    ''' a FormChart window that was showing the deleted chart.
    ''' </summary>
    Private Sub ChartsDeleteButton_Click(sender As Object, e As EventArgs) Handles ChartsDeleteButton.Click
        Dim cId As Guid

        Dim cData As ChartDataSet

        Try
            If Not IsNothing(ChartList.SelectedNode) Then
                If MsgBox("Delete Chart: " & ChartList.SelectedNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    cId = ChartList.SelectedNode.Value
                    cData = New ChartDataSet(sys.ConnectSystem, sys.ConnectChart, cId)
                    Call cData.Delete()

                    LoadChartList1()

                    ' cWindow is declared As Object, so ChartId is read late-bound. Only the first
                    ' child control of each dock window is checked. Exit For stops at the first
                    ' match, so at most one window is closed.
                    Dim cWindow As Object
                    For Each cDockWindow As DockWindow In DockMain.DockWindows
                        If cDockWindow.HasChildren Then
                            cWindow = cDockWindow.Controls(0)
                            If TypeOf cWindow Is FormChart Then
                                If CType(cWindow.ChartId, Guid) = cId Then
                                    cDockWindow.Close()
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The chart editing commands act on the active cFormChart and return silently when no live
    ''' chart form is open.
    ''' </summary>
    Private Sub ChartsSaveButton_Click(sender As Object, e As EventArgs) Handles ChartsSaveButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.Save()
    End Sub

    Private Sub ChartsAddItemButton_Click(sender As Object, e As EventArgs) Handles ChartsAddItemButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.AddItem()
    End Sub

    Private Sub ChartsCopyItemButton_Click(sender As Object, e As EventArgs) Handles ChartsCopyItemButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.CopyItem()
    End Sub

    Private Sub ChartsDeleteItemButton_Click(sender As Object, e As EventArgs) Handles ChartsDeleteItemButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.DeleteItem()
    End Sub

    ''' <summary>
    ''' RefreshDesign and RefreshAll are both forwarded unchanged. What each one reloads is decided
    ''' by FormChart.
    ''' </summary>
    Private Sub ChartsRefreshDesignButton_Click(sender As Object, e As EventArgs) Handles ChartsRefreshDesignButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.RefreshDesign()
    End Sub

    Private Sub ChartsRefreshAllButton_Click(sender As Object, e As EventArgs) Handles ChartsRefreshAllButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.RefreshAll()
    End Sub

    ''' <summary>
    ''' The three view buttons switch the chart form between its Simple, Data and Design display
    ''' types.
    ''' </summary>
    Private Sub ChartsStandardViewButton_Click(sender As Object, e As EventArgs) Handles ChartsStandardViewButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.SetDisplayType(FormChart.ChartDisplayType.Simple)
    End Sub

    Private Sub ChartsDataViewButton_Click(sender As Object, e As EventArgs) Handles ChartsDataViewButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.SetDisplayType(FormChart.ChartDisplayType.Data)
    End Sub

    Private Sub ChartsDesignViewButton_Click(sender As Object, e As EventArgs) Handles ChartsDesignViewButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.SetDisplayType(FormChart.ChartDisplayType.Design)
    End Sub

    ''' <summary>
    ''' Keeps at most one settings window open. If the first child control of any dock window is a
    ''' FormSettings, that window is activated and the handler returns. Only when no such window
    ''' exists is a new one created.
    ''' </summary>
    Private Sub ManageSystemDatabases_Click(sender As Object, e As EventArgs) Handles ManageSystemDatabases.Click
        Dim cHost As HostWindow

        Try
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormSettings Then
                        DockMain.ActivateWindow(cWindow)
                        Exit Sub
                    End If
                End If
            Next

            ' The floating rectangle is measured from this form. X is Left plus the width of
            ' ToolTabStrip3 plus 65, and Y is Top plus 250, with a size of 720 by 400. For
            ' example, Left 100 and a strip width of 200 give x 365 before FormResize.
            cHost = New HostWindow(New FormSettings(sys))
            cFormMain.DockMain.FloatWindow(cHost, FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 720, 400)))

            cHost.Select()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The sort commands use the data-form guard. The column being sorted is chosen inside
    ''' cFormData.
    ''' </summary>
    Private Sub FormsSortAscendingButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.SortAsc()
    End Sub

    Private Sub FormsSortDescendingButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Return
        End If
        cFormData.SortDesc()
    End Sub

    ''' <summary>
    ''' Works out which DB to check from the selected DBList node. A DB Tag is used directly. A Guid
    ''' Tag means a child node, so the DB is taken from the parent node's Tag. Any other Tag shows a
    ''' message and leaves cDB as Nothing, which ends the handler at the next check.
    ''' </summary>
    Private Sub CheckDatabaseButton_Click(sender As Object, e As EventArgs) Handles DatabaseCheckButton.Click
        Dim cDB As MetaDataUtilities2.DB = Nothing

        Try
            Dim cNode = DBList.SelectedNode

            If IsNothing(cNode) OrElse IsNothing(cNode.Tag) Then
                MsgBox("Select Database", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                If TypeOf cNode.Tag Is DB Then
                    cDB = cNode.Tag
                ElseIf TypeOf cNode.Tag Is Guid Then
                    cDB = cNode.Parent.Tag
                Else
                    MsgBox("Select Database", MsgBoxStyle.Exclamation)
                End If

                If IsNothing(cDB) Then Exit Sub
                ' The format metadata is loaded only when it is missing. It is stored on DBFormat,
                ' so later calls for the same format reuse it instead of building a new metaDB.
                If IsNothing(cDB.DBFormat.MetaDB) Then cDB.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, cDB.DBFormat.DBFormat)
            End If

            ' An existing SQL manager is reused only if it is live and IsEquals matches it to the
            ' same DB. Otherwise a new one is created in Advanced display mode and docked at the
            ' top.
            If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed OrElse Not cFormSQLManager.DB.IsEquals(cDB) Then
                ' The window that was active beforehand is remembered and selected again just
                ' before the new host. This leaves the new SQL manager as the last window
                ' selected.
                Dim cActiveWindow As HostWindow = Nothing
                If TypeOf DockMain.ActiveWindow Is HostWindow Then
                    cActiveWindow = DockMain.ActiveWindow
                End If

                cFormSQLManager = New FormSQLManager(sys, cDB, Me, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced)
                Dim cHost = DockMain.DockControl(cFormSQLManager, DockPosition.Top, DockType.ToolWindow)
                With cHost
                    .DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                End With
                If Not IsNothing(cActiveWindow) Then cActiveWindow.Select()
                cHost.Select()
            End If

            ' CheckDatabase runs on whichever manager results, whether it was reused or just
            ' created.
            cFormSQLManager.CheckDatabase()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A new dbCache instance is created only to call Clear. Any error is reported in full.
    ''' </summary>
    Private Sub DatabaseClearCacheButton_Click(sender As Object, e As EventArgs) Handles DatabaseClearCacheButton.Click

        Try
            Dim cCache As New DBUtilities.dbCache()
            Call cCache.Clear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub MapList_NodeCheckedChanged(sender As Object, e As Telerik.WinControls.UI.TreeNodeCheckedEventArgs) Handles MapList.NodeCheckedChanged
    End Sub

    ''' <summary>
    ''' Clicking a map node first selects the Maps ribbon tab and then opens the map.
    ''' </summary>
    Private Sub MapList_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles MapList.NodeMouseClick
        MapsTab.IsSelected = True
        Call OpenMap()
    End Sub

    ''' <summary>
    ''' Pressing Enter opens the selected map as a click does, but it leaves the selected ribbon tab
    ''' unchanged.
    ''' </summary>
    Private Sub MapList_KeyDown(sender As Object, e As KeyEventArgs) Handles MapList.KeyDown
        If e.KeyCode = Keys.Enter Then OpenMap()
    End Sub

#Region "Map Tabs"
    ''' <summary>
    ''' The map tool handlers return silently when no live cFormMap exists. Each one forwards to the
    ''' matching zoom, pan or selection method on the map form.
    ''' </summary>
    Private Sub MapsZoomAreaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomAreaButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.ZoomArea()
    End Sub

    Private Sub MapsZoomInButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomInButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.ZoomIn()
    End Sub

    Private Sub MapsZoomOutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomOutButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.ZoomOut()
    End Sub

    Private Sub MapsZoomExtentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.ZoomExtent()
    End Sub

    ''' <summary>
    ''' Panning and the two selection modes are set on the map form. This handler keeps no tool
    ''' state of its own.
    ''' </summary>
    Private Sub MapsPanButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsPanButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.Pan()
    End Sub

    Private Sub MapsSelectPointButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsSelectPointButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.SelectPoint()
    End Sub

    Private Sub MapsSelectAreaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsSelectAreaButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then
            Exit Sub
        End If
        Call cFormMap.SelectArea()
    End Sub

#End Region

End Class
