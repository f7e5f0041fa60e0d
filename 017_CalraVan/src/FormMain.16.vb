' These ribbon click handlers on the main form send map, report, chart, drawing and data-form
' commands to the child form held in the fields cFormMap, cFormData, cFormReport, cFormChart,
' cFormDraw and cFormPage. Each handler checks its field first, so a child that was never opened
' or has been closed is skipped. The map list buttons create, copy and delete map records through
' dbTable and MapDataSet, then reload the map tree and reselect the affected node. The tool-window
' buttons reuse a docked window already hosting the same form type, or float a new one sized
' against the main form. The shortcut buttons keep the DB and DBFormat shortcut collections in
' step, save the settings and rebuild the shortcut tree.
Option Compare Text
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports System.Data.OleDb
Imports Telerik.WinControls
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Http
Imports MapUtilities2
Imports MetaDataUtilities2
Imports DBUtilities
Imports System.Web.UI
Imports devDept.Eyeshot.Translators
Imports devDept.Eyeshot.Entities
Imports Point = devDept.Geometry.Point3D
Imports System.Windows.Forms.AxHost

Partial Public Class FormMain
    Inherits RadRibbonForm

#Region " Page Menu Events "
    ''' <summary>
    ''' The field is Nothing until a map form has been opened and is disposed once its window
    ''' closes. Either case ends the click without calling into the form. Every map, report, chart
    ''' and drawing handler below uses this same guard.
    ''' </summary>
    Private Sub MapsSelectLayerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsSelectLayerButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.SelectLayer()
    End Sub
    Private Sub MapsInfoPointButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsInfoPointButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.InfoPoint()
    End Sub

    Private Sub MapsInfoAreaButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsInfoAreaButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.InfoArea()
    End Sub
    Public Sub MapsStandardViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsStandardViewButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.SetDisplayType(FormMap.MapDisplayType.Simple)
    End Sub
    Private Sub MapsDesignViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsDesignViewButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.SetDisplayType(FormMap.MapDisplayType.Design)
    End Sub
    Private Sub MapsDataViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsDataViewButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.SetDisplayType(FormMap.MapDisplayType.Data)
    End Sub
    ''' <summary>
    ''' Creates a map record with a fresh Guid and the default name, writes it, then shows it
    ''' selected in the map list.
    ''' </summary>
    Private Sub MapsNewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsNewButton.Click

        Dim MapId As Guid = Guid.NewGuid
        Dim ErrorString As String = ""

        Try
            ' The WHERE clause matches the Guid that was just generated, so the query is expected
            ' to return no rows. The table still carries the Maps column layout, which the new row
            ' is built on.
            Dim dbTable As New dbTable(GlobalSettings.sys.ConnectMap, "SELECT Maps.* FROM Maps " & _
                                       "WHERE MapId = {" & MapId.ToString & "}", "Maps", True, False, ErrorString, Nothing)
            Dim dt As DataTable = dbTable.DataTable
            Dim newRow As DataRow = dt.NewRow
            newRow("MapId") = MapId
            newRow("MapName") = "New Map"
            dt.Rows.Add(newRow)
            ' The row must be saved before LoadMapList runs, because the list is rebuilt from the
            ' stored Maps data. After the reload, FindNode finds the new entry by its MapId.
            dbTable.Save(ErrorString)

            LoadMapList()

            MapList.SelectedNode = FindNode(MapList, MapId)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The selected node's Value holds the map's Guid. If no node is selected, reading
    ''' SelectedNode.Value throws, and the empty Catch ends the click quietly.
    ''' </summary>
    Private Sub MapsCopyButton_Click(sender As Object, e As EventArgs) Handles MapsCopyButton.Click
        Try
            Dim MapRowId As Guid = MapList.SelectedNode.Value
            Dim mapds As New MapDataSet(GlobalSettings.sys.ConnectMap, MapRowId, GlobalSettings.sys.Setup)
            ' Copy returns the Guid of the duplicate. That Guid, not the original MapRowId, is
            ' used to reselect after the reload.
            Dim copyMapRowId As Guid = mapds.Copy
            LoadMapList()
            MapList.SelectedNode = FindNode(MapList, copyMapRowId)
            ' The copy is made the selected node before OpenMap is called, so the new map is the
            ' one selected when it opens.
            OpenMap()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub MapsDeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsDeleteButton.Click
        Try
            ' The user confirms using the node's display text. Deletion goes through a MapDataSet
            ' loaded for that map id. No node is reselected afterwards, because the deleted entry
            ' is gone from the rebuilt list.
            If MsgBox("Delete Map: " & MapList.SelectedNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim MapId As Guid = MapList.SelectedNode.Value
                Dim mapds As New MapDataSet(GlobalSettings.sys.ConnectMap, MapId, GlobalSettings.sys.Setup)
                mapds.Delete()
                LoadMapList()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Despite its name, this handler is attached to the design refresh button and calls
    ''' RefreshMap. The data refresh button below calls ReloadData instead.
    ''' </summary>
    Private Sub MapsRefreshButton_Click(sender As Object, e As EventArgs) Handles MapsRefreshDesignButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.RefreshMap()
    End Sub
    Private Sub MapRefreshDataButton_Click(sender As Object, e As EventArgs) Handles MapsRefreshDataButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ReloadData()
    End Sub
    Private Sub MapsClearButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsClearButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ClearItems()
    End Sub
    Private Sub MapsAddItemButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsAddItemButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.AddItem()
    End Sub
    Private Sub MapsCopyItemButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsCopyItemButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.CopyItem()
    End Sub
    Private Sub MapsDeleteItemButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsDeleteItemButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.DeleteItem()
    End Sub
    Private Sub MapsZoomExtentButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomExtentButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ZoomExtent()
    End Sub
    Private Sub MapsSaveExtentButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsSaveExtentButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.SaveExtent()
    End Sub
    Private Sub MapsZoomSelectedButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomSelectedButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ZoomSelected()
    End Sub
    Private Sub MapsZoomLayerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapsZoomLayerButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ZoomLayerExtent()
    End Sub
    ''' <summary>
    ''' Keeps at most one docked Add Section window. Each dock window's first child control is
    ''' type-checked; on a match that window is activated and cFormAddSection is pointed at the
    ''' existing instance, so later calls through the field reach the visible form.
    ''' </summary>
    Private Sub MapsAddSectionButton_Click(sender As Object, e As EventArgs) Handles MapsAddSectionButton.Click
        Try
            For Each Win As DockWindow In Me.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim ctrl As Object = Win.Controls(0)
                    If TypeOf ctrl Is FormAddSection Then
                        Me.DockMain.ActivateWindow(Win)
                        cFormAddSection = ctrl
                        Win.Select()
                        Exit Sub
                    End If
                End If
            Next
            ' When no window was found, a new form is hosted and floated. FormResize derives the
            ' floating size from the 450 by 750 base size and the main form.
            cFormAddSection = New FormAddSection(GlobalSettings.sys)
            Dim window As New HostWindow(cFormAddSection)
            window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 750))
            cFormMain.DockMain.FloatWindow(window)
            window.Select()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the section and area handlers, this one needs an open map. It also keeps no field
    ''' reference to the FormAddAlignment it creates, so only the dock window holds it.
    ''' </summary>
    Private Sub MapsAddAlignmentButton_Click(sender As Object, e As EventArgs) Handles MapsAddAlignmentButton.Click
        Try
            If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
            For Each Win As DockWindow In Me.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim ctrl As Object = Win.Controls(0)
                    If TypeOf ctrl Is FormAddAlignment Then
                        Me.DockMain.ActivateWindow(Win)
                        Win.Select()
                        Exit Sub
                    End If
                End If
            Next
            Dim window As New HostWindow(New FormAddAlignment(GlobalSettings.sys))
            window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 200))
            cFormMain.DockMain.FloatWindow(window)
            window.Select()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Follows the same reuse-or-create pattern as Add Section. cFormAddArea ends up referencing
    ''' whichever FormAddArea is showing, and a new float uses a 520 by 460 base size.
    ''' </summary>
    Private Sub MapsAddAreaButton_Click(sender As Object, e As EventArgs) Handles MapsAddAreaButton.Click
        Try
            For Each Win As DockWindow In Me.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim ctrl As Object = Win.Controls(0)
                    If TypeOf ctrl Is FormAddArea Then
                        cFormAddArea = ctrl
                        Me.DockMain.ActivateWindow(Win)
                        Win.Select()
                        Exit Sub
                    End If
                End If
            Next
            cFormAddArea = New FormAddArea(GlobalSettings.sys)
            Dim window As New HostWindow(cFormAddArea)
            window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(520, 460))
            cFormMain.DockMain.FloatWindow(window)
            window.Select()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Requires an open map, like the alignment handler. cFormAddPoint is set either to the docked
    ''' instance found by the scan or to the new one, with a 510 by 590 base floating size.
    ''' </summary>
    Private Sub MapsAddPointsButton_Click(sender As Object, e As EventArgs) Handles MapsAddPointsButton.Click
        Try
            If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
            For Each Win As DockWindow In Me.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim ctrl As Object = Win.Controls(0)
                    If TypeOf ctrl Is FormAddPoint Then
                        cFormAddPoint = ctrl
                        Me.DockMain.ActivateWindow(Win)
                        Win.Select()
                        Exit Sub
                    End If
                End If
            Next
            cFormAddPoint = New FormAddPoint(GlobalSettings.sys)
            Dim window As New HostWindow(cFormAddPoint)
            window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(510, 590))
            cFormMain.DockMain.FloatWindow(window)
            window.Select()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub MapsClearSelectionButton_Click(sender As Object, e As EventArgs) Handles MapsClearSelectionButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.ClearAllSelections()
    End Sub

#Region " Shortcut "
    ''' <summary>
    ''' Sends the shortcut commands in this region to the open map form, using the same disposal
    ''' guard as the other map commands.
    ''' </summary>
    Private Sub MapsAddShortcutButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.AddShortcut()
    End Sub
    Private Sub MapsRemoveShortcutButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.RemoveShortcut()
    End Sub
    Private Sub MapsEditShortcutButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.EditShortcut()
    End Sub
    Private Sub MapsCopyToClipboardButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub
        cFormMap.CopyToClipboard()
    End Sub
#End Region

#End Region

#Region " Form Menu Events "

    Private Sub DrawingPageLayoutCheckBox_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Unlike the map commands, the data-form commands tell the user with a critical message when
    ''' no database form is open, instead of silently doing nothing.
    ''' </summary>
    Private Sub FormsCopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormsCopyButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.Copy()
        End If
    End Sub
    Private Sub FormsCopyAppendButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormsCopyAppendButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.CopyAndPasteAppend()
        End If
    End Sub
    Private Sub FormsPasteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormsPasteButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.PasteAppend()
        End If
    End Sub
    Private Sub FormsFillButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.Fill()
        End If
    End Sub

#End Region

#Region " Shortcut Menu Events "
    ''' <summary>
    ''' Switches the open report between its simple and design display modes through SetDisplayType,
    ''' mirroring the map view buttons.
    ''' </summary>
    Private Sub ReportStandardViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportStandardViewButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.SetDisplayType(FormReport.ReportDisplayType.Simple)
    End Sub
    Private Sub ReportDesignViewButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportDesignViewButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.SetDisplayType(FormReport.ReportDisplayType.Design)
    End Sub

    ''' <summary>
    ''' Opens a points document for the project of the record shown in the current data form.
    ''' </summary>
    Private Sub PointsButton_Click(sender As Object, e As EventArgs) Handles PointsButton.Click
        Dim DB As DB = Nothing
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            DB = cFormData.DB
            ' The format's metadata is created on first use from the system connection and the
            ' format name. Later clicks on the same format reuse it rather than rebuilding it.
            If IsNothing(DB.DBFormat.MetaDB) Then
                DB.DBFormat.MetaDB = New metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)
            End If
            ' ProjectId is read from the data form's current row. A value that cannot convert to a
            ' Guid throws and is swallowed by the Catch, so no window opens.
            Dim ProjectRowId As Guid = cFormData.DataRow("ProjectId")
            ' The ribbon is collapsed and the seven side windows are set to auto-hide to give the
            ' document area the most room. DoEvents lets that layout change be processed before
            ' the new form is docked.
            Me.RadRibbonBar.Expanded = False
            Me.DBWindow.DockState = DockState.AutoHide
            Me.ShortcutWindow.DockState = DockState.AutoHide
            Me.MapWindow.DockState = DockState.AutoHide
            Me.ImportWindow.DockState = DockState.AutoHide
            Me.ReportWindow.DockState = DockState.AutoHide
            Me.DrawingWindow.DockState = DockState.AutoHide
            Me.ChartWindow.DockState = DockState.AutoHide
            Application.DoEvents()
            ' Each click docks a new FormPoints as a Fill document without looking for an existing
            ' one. DefaultFloatingSize applies only if the window is later floated.
            Dim window As HostWindow = DockMain.DockControl(New FormPoints(GlobalSettings.sys, DB, ProjectRowId, Me), DockPosition.Fill, DockType.Document)
            window.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(600, 400))
            window.Select()
        Catch ex As Exception

        End Try
    End Sub

#Region " Chart Menu Events "
    ''' <summary>
    ''' Sends print and print preview to the open chart form; nothing happens when no chart form
    ''' exists.
    ''' </summary>
    Private Sub ChartPrintButton_Click(sender As Object, e As EventArgs) Handles ChartsPrintButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.Print()
    End Sub
    Private Sub ChartPrintPreview_Click(sender As Object, e As EventArgs) Handles ChartsPrintPreviewButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.PrintPreview()
    End Sub
    Private Sub ChartPrintSettingsButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.PrintSettings()
    End Sub
#End Region

#Region " Drawing Menu Events "
    ''' <summary>
    ''' Asks the open drawing form to reload its data.
    ''' </summary>
    Private Sub DrawingRefreshDataButton_Click(sender As Object, e As EventArgs) Handles DrawingRefreshDataButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.ReloadData()
    End Sub
#End Region
#End Region

#Region " Shortcut Ribbon Menu Events "
    ''' <summary>
    ''' Takes the shortcut built by the open page form and registers it. A page that yields no
    ''' shortcut ends the click with no change.
    ''' </summary>
    Private Sub ShortcutAddButton_Click(sender As Object, e As EventArgs) Handles ShortcutAddButton.Click
        Dim DBShortcut As DBShortcut
        Try
            If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            DBShortcut = cFormPage.DBShortcut
            If IsNothing(DBShortcut) Then
                Exit Sub
            End If
            ' The shortcut is added both to its DB's list and to that DB format's list, and the
            ' two are kept in step here. Settings are saved before the tree is rebuilt, and the
            ' shortcut window is then brought forward with the new node selected.
            DBShortcut.DB.DBShortcuts.Add(DBShortcut)
            DBShortcut.DB.DBFormat.DBShortcuts.Add(DBShortcut)
            GlobalSettings.DBSettings.Save(GlobalSettings.sys)
            LoadDBShortcutList()
            DBShortcutList.SelectedNode = FindNode(DBShortcutList, DBShortcut.ShortcutId)
            ShortcutWindow.Select()
            Me.DockMain.ActivateWindow(ShortcutWindow)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only a node tagged with a DBShortcut can be copied; format and root nodes are ignored.
    ''' Unlike the map handlers, an error such as having no selected node is shown to the user in
    ''' full.
    ''' </summary>
    Private Sub ShortcutCopyButton_Click(sender As Object, e As EventArgs) Handles ShortcutCopyButton.Click
        Try
            Dim ListNode As RadTreeNode = DBShortcutList.SelectedNode
            If TypeOf ListNode.Tag Is DBShortcut Then
                Dim DBShortcut As DBShortcut = ListNode.Tag
                ' The copy is registered with the same DB and format as the source shortcut, then
                ' saved, and its node is selected by the new ShortcutId.
                Dim NewDBShortcut As DBShortcut = DBShortcut.Copy
                DBShortcut.DB.DBShortcuts.Add(NewDBShortcut)
                DBShortcut.DB.DBFormat.DBShortcuts.Add(NewDBShortcut)
                GlobalSettings.DBSettings.Save(GlobalSettings.sys)
                LoadDBShortcutList()
                DBShortcutList.SelectedNode = FindNode(DBShortcutList, NewDBShortcut.ShortcutId)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The delete scope depends on the selected node: a shortcut node removes one shortcut, a
    ''' format node removes all of that format's shortcuts, and the root node removes every
    ''' shortcut.
    ''' </summary>
    Private Sub ShortcutDeleteButton_Click(sender As Object, e As EventArgs) Handles ShortcutDeleteButton.Click
        Try
            Dim ListNode As RadTreeNode = DBShortcutList.SelectedNode
            If TypeOf ListNode.Tag Is DBShortcut Then
                If MsgBox("Delete shortcut: " & ListNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim DBShortcut As DBShortcut = ListNode.Tag
                    DBShortcut.DB.DBShortcuts.Remove(DBShortcut)
                    DBShortcut.DB.DBFormat.DBShortcuts.Remove(DBShortcut)
                    GlobalSettings.DBSettings.Save(GlobalSettings.sys)
                    LoadDBShortcutList()
                    ' After removal, the shortcut still references its DB. Its format name is used
                    ' to select the parent format node in the rebuilt tree.
                    DBShortcutList.SelectedNode = FindNode(DBShortcutList, DBShortcut.DB.DBFormat.DBFormat)
                End If
            ElseIf TypeOf ListNode.Tag Is DBFormat Then
                If MsgBox("Delete shortcuts belonging to " & DirectCast(ListNode.Tag, DBFormat).DBFormat, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The loop runs over tree nodes, not over the shortcut collections being
                    ' changed, so removing items does not disturb the enumeration. The tree is
                    ' rebuilt only after everything is removed and saved.
                    For Each ChildNode As RadTreeNode In ListNode.Nodes
                        Dim DBShortcut As DBShortcut = ChildNode.Tag
                        DBShortcut.DB.DBShortcuts.Remove(DBShortcut)
                        DBShortcut.DB.DBFormat.DBShortcuts.Remove(DBShortcut)
                    Next
                    GlobalSettings.DBSettings.Save(GlobalSettings.sys)
                    LoadDBShortcutList()
                End If
            ElseIf ListNode.Value = "Shortcuts" Then
                If MsgBox("Delete all shortcuts", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' The root node's children are format nodes, and their children are shortcut
                    ' nodes. Each shortcut is removed from both its DB list and its format list,
                    ' as in the single-shortcut case.
                    For Each FormatNode As RadTreeNode In ListNode.Nodes
                        For Each ChildNode As RadTreeNode In FormatNode.Nodes
                            Dim DBShortcut As DBShortcut = ChildNode.Tag
                            DBShortcut.DB.DBShortcuts.Remove(DBShortcut)
                            DBShortcut.DB.DBFormat.DBShortcuts.Remove(DBShortcut)
                        Next
                    Next
                    GlobalSettings.DBSettings.Save(GlobalSettings.sys)
                    LoadDBShortcutList()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region " Main Dock Ribbon Elements "

#End Region


End Class
