' Ribbon click handlers for the main form that pass each command to one of the child windows held
' in the fields cFormSQLManager, cFormDraw, cFormReport, cFormData, cFormPage and
' cFormImportExport. Most handlers first check that the target field is not Nothing and not
' disposed, then make a single call on it, so a button does nothing, or shows a message, when no
' such window is open. A few handlers do more work here. Some open new docked windows: the SQL
' manager from the database tree, a report from the report tree, and the logo window. Others copy
' or delete drawings through DrawDataSet and then rebuild the drawing list. Option Compare Text
' makes plain string comparisons in this file ignore case, so the format-name test below matches
' any casing.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2
Imports DrawUtilities2

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    ' ********************************************************
    ' Ribbon events
    ' ********************************************************
    Private Sub QueryOpenButton_Click(sender As Object, e As EventArgs) Handles QueryOpenButton.Click
        ' The selected node in DBList decides which database and which page the SQL manager opens
        ' against.
        Dim NodeData As Telerik.WinControls.UI.RadTreeNode
        Dim cDB As DB = Nothing
        ' A Guid is a value type, so this starts as Guid.Empty until one of the branches below
        ' sets it.
        Dim cDBPageId As Guid

        Try
            ' Nothing selected, or a node without a Tag, gives the user a warning instead of an
            ' error.
            NodeData = DBList.SelectedNode
            If IsNothing(NodeData) OrElse IsNothing(NodeData.Tag) Then
                MsgBox("Select Database", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' A database node carries the DB object itself and takes its page id from it. A child
            ' node carries only a page Guid, and its DB comes from the parent node's Tag.
            If TypeOf (NodeData.Tag) Is DB Then
                cDB = NodeData.Tag
                cDBPageId = CType(NodeData.Tag, DB).DBPageId
            ElseIf TypeOf (NodeData.Tag) Is Guid Then
                cDB = CType(NodeData.Parent.Tag, DB)
                cDBPageId = CType(NodeData.Tag, Guid)
            End If
            ' If the Tag was neither a DB nor a Guid, cDB stays Nothing and cDBPageId stays
            ' Guid.Empty, and both lead to a silent exit. Because cDBPageId is a Guid, IsNothing
            ' on it is never true, so the Empty test is the one that counts. Or evaluates every
            ' operand, which is harmless here because none of them can throw.
            If IsNothing(cDB) Or IsNothing(cDBPageId) Or cDBPageId = Guid.Empty Then Exit Sub

            ' A bare Access file path gets a Jet provider prefix. For example, "sales.mdb" becomes
            ' "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=sales.mdb". The result is written back
            ' into the shared DB object, so later opens see the prefix and are not prefixed a
            ' second time.
            If InStr(cDB.DBConnect, "Provider=", CompareMethod.Text) = 0 And InStr(cDB.DBConnect, ".mdb", CompareMethod.Text) > 0 Then
                cDB.DBConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & cDB.DBConnect
            End If

            If cDB.DBFormat.DBFormat = "JupiterXL12" Then
            End If
            ' The metaDB is built only the first time for this DBFormat and is then kept on it.
            ' Later opens that share the same DBFormat reuse it instead of reading the system
            ' connection again.
            If IsNothing(cDB.DBFormat.MetaDB) Then
                cDB.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, cDB.DBFormat.DBFormat)
            End If

            Dim newDockHostWindow As Telerik.WinControls.UI.Docking.HostWindow
            ' The SQL manager is created in Advanced display with "File" as its source and is
            ' docked as a fill document. DockControl returns the HostWindow that wraps it so the
            ' window can be adjusted below.
            newDockHostWindow = DockMain.DockControl(New FormSQLManager(sys, cDB, "File", Nothing, FormSQLManager.SQLManagerDisplayType.Advanced), Docking.DockPosition.Fill, Docking.DockType.Document)
            ' The floating size is set before the state change on the next line, so the window
            ' floats at the size FormResize derives from this form and 800x600.
            newDockHostWindow.DefaultFloatingSize = FormResize(Me, New Size(800, 600))
            newDockHostWindow.DockState = Docking.DockState.Floating
            ' Select brings the new window to the front so it becomes the active document.
            newDockHostWindow.Select()
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown rather than just the
            ' message.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub QuerySaveAsFileButton_Click(sender As Object, e As EventArgs) Handles QuerySaveSQLFileButton.Click
        ' The field can keep pointing at a SQL manager after it has been closed, so IsDisposed is
        ' checked as well as Nothing. When no live form exists, this and the other SQL manager
        ' buttons simply return without a message.
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SaveSQL()
    End Sub

    Private Sub QuerySaveInDatabaseButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub QuerySelectButton_Click(sender As Object, e As EventArgs) Handles QuerySelectButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        ' The select, append and update buttons only switch the query kind on the open SQL
        ' manager. Building the query is left to that form.
        cFormSQLManager.SetQueryType(metaDBQuery.QueryType.SelectQuery)
    End Sub

    Private Sub QueryAppendButton_Click(sender As Object, e As EventArgs) Handles QueryAppendButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SetQueryType(metaDBQuery.QueryType.AppendQuery)
    End Sub

    Private Sub QueryUpdateButton_Click(sender As Object, e As EventArgs) Handles QueryUpdateButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SetQueryType(metaDBQuery.QueryType.UpdateQuery)
    End Sub

    Private Sub QueryInsertRowButton_Click(sender As Object, e As EventArgs) Handles QueryInsertRowButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.InsertRow()
    End Sub

    Private Sub QueryDeleteRowButton_Click(sender As Object, e As EventArgs) Handles QueryDeleteRowButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.DeleteRow()
    End Sub

    Private Sub QueryAddParameterButton_Click(sender As Object, e As EventArgs) Handles QueryAddParameterButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.AddParameter()
    End Sub

    Private Sub DrawingViewDrawingButton_Click(sender As Object, e As EventArgs) Handles DrawingViewDrawingButton.Click
        ' The three view buttons switch the open drawing window between its simple, data and
        ' design displays.
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.SetDisplayType(FormDraw.DrawingDisplayType.Simple)
    End Sub

    Private Sub DrawingViewDataButton_Click(sender As Object, e As EventArgs) Handles DrawingViewDataButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.SetDisplayType(FormDraw.DrawingDisplayType.Data)
    End Sub

    Private Sub DrawingViewDesignButton_Click(sender As Object, e As EventArgs) Handles DrawingViewDesignButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.SetDisplayType(FormDraw.DrawingDisplayType.Design)
        ' Only the design view also moves the ribbon to its drawing design tab, so the design
        ' commands are in view.
        DrawDesignTab.IsSelected = True
    End Sub

    Private Sub DrawingCopyButton_Click(sender As Object, e As EventArgs) Handles DrawingCopyButton.Click
        Try
            ' The tree node's Value holds the drawing's Guid. With no node selected, this line
            ' throws, and the empty Catch turns the click into a no-op.
            Dim DrawId As Guid = DrawingList.SelectedNode.Value
            Dim cDraw As New DrawDataSet(sys.ConnectDraw, DrawId, Me)
            ' Copy returns the Guid of the new drawing.
            Dim newDrawId As Guid = cDraw.Copy
            ' The list must be reloaded before FindNode runs, otherwise the node for the new id
            ' would not exist yet to select.
            LoadDrawList()
            DrawingList.SelectedNode = FindNode(DrawingList, newDrawId)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DrawingDeleteButton_Click(sender As Object, e As EventArgs) Handles DrawingDeleteButton.Click
        Try
            ' The user confirms with the drawing's display text. The delete and list reload happen
            ' only on Yes, and any error in loading or deleting is dropped without a message.
            If MsgBox("Delete Drawing: " & DrawingList.SelectedNode.Text, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim DrawId As Guid = DrawingList.SelectedNode.Value
                Dim cDraw As New DrawDataSet(sys.ConnectDraw, DrawId, Me)
                cDraw.Delete()
                LoadDrawList()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DrawingAddItemButton_Click(sender As Object, e As EventArgs) Handles DrawingAddItemButton.Click
        ' The item commands act on whichever drawing window the cFormDraw field currently refers
        ' to.
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.AddItem()
    End Sub

    Private Sub DrawingCopyItemButton_Click(sender As Object, e As EventArgs) Handles DrawingCopyItemButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.CopyItem()
    End Sub

    Private Sub DrawingDeleteItemButton_Click(sender As Object, e As EventArgs) Handles DrawingDeleteItemButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.DeleteItem()
    End Sub

    Private Sub DrawingAddSection_Click(sender As Object, e As EventArgs)
        ' Same guard as the other drawing commands. AddSection is called only when a live drawing
        ' window exists.
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.AddSection()
    End Sub

    Private Sub DrawingAddPlanButton_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub DrawingSelectItemButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DrawingMoveItemButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DrawingResizeItemButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub DrawingViewStylesButton_Click(sender As Object, e As EventArgs) Handles DrawingViewStylesButton.Click
        ' The styles, symbol-definition and symbol-list buttons each open the matching view inside
        ' the current drawing window.
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.ViewStyles()
    End Sub

    Private Sub DrawingViewSymbolDefButton_Click(sender As Object, e As EventArgs) Handles DrawingViewSymbolDefButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.ViewSymbolDefs()
    End Sub

    Private Sub DrawingViewSymbolListButton_Click(sender As Object, e As EventArgs) Handles DrawingViewSymbolListButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.ViewSymbolList()
    End Sub


    Private Sub DrawingLogoButton_Click(sender As Object, e As EventArgs) Handles DrawingLogoButton.Click
        Try
            ' The logo form is wrapped in its own HostWindow and floated at a size derived from
            ' 400x300. This uses the DockMain of cFormMain, not of Me.
            Dim newDockHostWindow As New HostWindow(New FormLogo)
            newDockHostWindow.DefaultFloatingSize = FormResize(Me, New Size(400, 300))
            cFormMain.DockMain.FloatWindow(newDockHostWindow)
            newDockHostWindow.Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the open SQL manager, or does nothing when none is open.
    ''' </summary>
    Private Sub QueryClearButton_Click(sender As Object, e As EventArgs) Handles QueryClearButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.Clear()
    End Sub

    Private Sub CloseAllButton_Click(sender As Object, e As EventArgs) Handles FormsCloseAllButton.Click
        ' Commands on the database page form show a critical message when no page form is open,
        ' unlike the SQL manager buttons, which stay silent.
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormPage.CloseAll()
    End Sub

    Private Sub QueryPropertiesDisplayButton_Click(sender As Object, e As EventArgs) Handles QueryPropertiesDisplayButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SetPropertyDisplay()
    End Sub

    Private Sub EditViewButton_Click(sender As Object, e As EventArgs) Handles QueryEditViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.EditView()
    End Sub

    Private Sub ImportStandardDisplayButton_Click(sender As Object, e As EventArgs) Handles ImportStandardViewButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.SetStandardDisplay()
    End Sub

    Private Sub ImportDetailedDisplayButton_Click(sender As Object, e As EventArgs) Handles ImportDesignViewButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.SetDetailedDisplay()
    End Sub

    ''' <summary>
    ''' The move down and move up buttons pass straight to the open page form, which does the
    ''' reordering.
    ''' </summary>
    Private Sub FolderDesignMoveDown_Click(sender As Object, e As EventArgs) Handles FolderDesignMoveDown.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormPage.MoveDown()
    End Sub

    Private Sub FolderDesignMoveUp_Click(sender As Object, e As EventArgs) Handles FolderDesignMoveUp.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormPage.MoveUp()
    End Sub

    ''' <summary>
    ''' The reload buttons refresh the open SQL manager's table or view metadata, either for one
    ''' item or for all of them.
    ''' </summary>
    Private Sub ReloadTableButton_Click(sender As Object, e As EventArgs) Handles QueryReloadTableButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.ReloadDBTable()
    End Sub

    Private Sub ReloadAllTablesButton_Click(sender As Object, e As EventArgs) Handles QueryReloadAllTablesButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.ReloadDBTableAll()
    End Sub

    Private Sub ReloadViewButton_Click(sender As Object, e As EventArgs) Handles QueryReloadViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.ReloadDBView()
    End Sub

    Private Sub ReloadAllViewButton_Click(sender As Object, e As EventArgs) Handles QueryReloadAllViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.ReloadDBViewAll()
    End Sub

    Private Sub UpdateViewButton_Click(sender As Object, e As EventArgs) Handles QueryUpdateViewButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        ' The update-view button stores the view through SaveView on the open SQL manager.
        cFormSQLManager.SaveView()
    End Sub

    Private Sub LayoutRefresh2Button_Click(sender As Object, e As EventArgs) Handles LayoutRefresh2Button.Click
        ' Refreshing the layout needs an open data form and shows a message when there is none.
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.RefreshDesign()
    End Sub

    Private Sub FormDrawingsListButton_SelectedValueChanged(sender As Object, e As Telerik.WinControls.UI.Data.ValueChangedEventArgs) Handles FormsDrawingList.SelectedValueChanged
        ' Clearing the text selection stops the drop-down's text from staying highlighted after a
        ' pick. Then the drawing tree is moved to the node whose value matches the chosen item,
        ' which keeps the two lists in step.
        FormsDrawingList.SelectionLength = 0
        DrawingList.SelectedNode = FindNode(DrawingList, FormsDrawingList.SelectedValue)

    End Sub

    Private Sub QueryNoSortButton_Click(sender As Object, e As EventArgs) Handles QueryNoSortButton.Click
        ' The sort buttons only set the sort mode on the open SQL manager.
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.NoSort()
    End Sub

    Private Sub QuerySortAscendingButton_Click(sender As Object, e As EventArgs) Handles QuerySortAscendingButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SortAscending()
    End Sub

    Private Sub QuerySortDescendingButton_Click(sender As Object, e As EventArgs) Handles QuerySortDescendingButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SortDescending()
    End Sub

    ''' <summary>
    ''' The expression buttons act on the open import/export window, and each one returns early when
    ''' none is open.
    ''' </summary>
    Private Sub ImportExpressionSQLButton_Click(sender As Object, e As EventArgs) Handles ImportExpressionSQLButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.EditSQL()
    End Sub

    Private Sub ImportExpressionVBButton_Click(sender As Object, e As EventArgs) Handles ImportExpressionVBButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
    End Sub

    Private Sub ImportExpressionClearButton_Click(sender As Object, e As EventArgs) Handles ImportExpressionClearButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.ClearExpr()
    End Sub

    Private Sub FormsSearchAllButton_Click(sender As Object, e As EventArgs)
        ' Searching all records needs an open data form, just like the other data-form commands.
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.SearchAll()
    End Sub

    Private Sub ReportList_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles ReportList.NodeMouseClick
        Try
            ' A click in the report tree switches the ribbon to the Reports tab before anything
            ' else happens.
            ReportsTab.IsSelected = True

            ' Find noder med Guid
            Dim NodeData As Telerik.WinControls.UI.RadTreeNode = e.Node
            ' Grouping nodes have no Value or a String value, while report nodes hold a Guid. The
            ' loop walks down while there is exactly one child, expanding and selecting each step.
            ' For example, a folder holding one subfolder that holds one report reaches the report
            ' after two passes. A node with zero or several children stops here and leaves the
            ' choice to the user.
            Do While IsNothing(NodeData.Value) Or TypeOf (NodeData.Value) Is String
                NodeData.Expand()
                If NodeData.Nodes.Count = 1 Then
                    NodeData = NodeData.Nodes(0)
                    NodeData.Selected = True
                Else
                    Exit Sub
                End If
            Loop

            If TypeOf (NodeData.Value) Is Guid Then
                ' A report is opened against the current data form's database and current row, so
                ' one must be open first.
                If IsNothing(cFormData) Then
                    MsgBox("Select Database", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                Dim newDockHostWindow As Telerik.WinControls.UI.Docking.HostWindow
                ' The report is docked as a fill document. Its floating size only matters if the
                ' user later floats the window. Any error while opening is ignored without a
                ' message.
                newDockHostWindow = DockMain.DockControl(New FormReport(sys, cFormData.DB, NodeData.Value, cFormData.DataRow, True), Docking.DockPosition.Fill, Docking.DockType.Document)
                newDockHostWindow.DefaultFloatingSize = FormResize(Me, New Size(1000, 600))
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ReportAddItemButton_Click(sender As Object, e As EventArgs) Handles ReportAddItemButton.Click
        ' The report buttons below all act on the report window the cFormReport field refers to,
        ' and do nothing when it is missing or disposed.
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.AddItem()
    End Sub

    Private Sub ReportDeleteItemButton_Click(sender As Object, e As EventArgs) Handles ReportDeleteItemButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.DeleteItem()
    End Sub

    Private Sub ReportCopyItemButton_Click(sender As Object, e As EventArgs) Handles ReportCopyItemButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.CopyItem()
    End Sub

    Private Sub ReportSaveButton_Click(sender As Object, e As EventArgs) Handles ReportSaveButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.Save()
    End Sub

    Private Sub ReportEditSQLButton_Click(sender As Object, e As EventArgs) Handles ReportEditSQLButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.EditSQL()
    End Sub

    Private Sub ReportColumnEditSQLButton_Click(sender As Object, e As EventArgs) Handles ReportColumnEditSQLButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        ' The column SQL button edits the row source through EditRowsource, not the report's main
        ' SQL.
        cFormReport.EditRowsource()
    End Sub

    Private Sub ReportLoadColumnsButton_Click(sender As Object, e As EventArgs) Handles ReportLoadColumnsButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        ' Loading columns and deleting a column are passed to the open report window unchanged.
        cFormReport.LoadColumns()
    End Sub

    Private Sub ReportDeleteColumnButton_Click(sender As Object, e As EventArgs) Handles ReportDeleteColumnButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.ReportColumnDelete()
    End Sub

    Private Sub ReportUpdateColumnsButton_Click(sender As Object, e As EventArgs)
        ' This handler calls the same Save as the report save button.
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.Save()
    End Sub

    ''' <summary>
    ''' The two refresh buttons call RefreshAll or RefreshDefinition on the open report window.
    ''' </summary>
    Private Sub ReportRefreshAllButton_Click(sender As Object, e As EventArgs) Handles ReportRefreshAllButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.RefreshAll()
    End Sub

    Private Sub ReportRefreshDefinitionButton_Click(sender As Object, e As EventArgs) Handles ReportRefreshDefinitionButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.RefreshDefinition()
    End Sub

    Private Sub ReportExecuteButton_Click(sender As Object, e As EventArgs) Handles ReportExecuteButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        ' The execute button runs the report with the flag True. The Excel button takes its own
        ' ExecuteExcel path.
        cFormReport.Execute(True)
    End Sub

    Private Sub ReportExecuteExcelButton_Click(sender As Object, e As EventArgs) Handles ReportExecuteExcelButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.ExecuteExcel()
    End Sub

    Private Sub ReportAbortButton_Click(sender As Object, e As EventArgs) Handles ReportAbortButton.Click

    End Sub

    Private Sub ReportPrintPreview_Click(sender As Object, e As EventArgs) Handles ReportPrintPreview.Click
        ' Print preview, printing and page setup are passed to the open report window.
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.PrintPreview()
    End Sub

    Private Sub ReportPrint_Click(sender As Object, e As EventArgs) Handles ReportPrint.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.Print()
    End Sub

    Private Sub ReportPageSetup_Click(sender As Object, e As EventArgs) Handles ReportPageSetup.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then Exit Sub
        cFormReport.PageSetup()
    End Sub

    Private Sub FormsAddNewButton_Click(sender As Object, e As EventArgs) Handles FormsAddNewButton.Click
        ' New, save and delete work on the open data form's records and show a critical message
        ' when no data form is open.
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.NewRow()
    End Sub

    Private Sub FormsSaveButton_Click(sender As Object, e As EventArgs) Handles FormsSaveButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Save is called with an empty string as its only argument.
        cFormData.Save("")
    End Sub

    Private Sub FormsDeleteButton_Click(sender As Object, e As EventArgs) Handles FormsDeleteButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.Delete()
    End Sub

    Private Sub FormsToggleGroupingButton_Click(sender As Object, e As EventArgs) Handles FormsToggleRowGroupingButton.Click
        ' Toggles the grouping panel on the open data form.
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Exit Sub
        End If
        cFormData.ToggleGroupPanel()

    End Sub

End Class
