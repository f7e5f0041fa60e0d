' Routes ribbon button clicks to whichever child form is currently held in fields such as
' cFormData, cFormImportExport, cFormSQLManager, cFormDraw and cFormPage, and checks before each
' call that the form exists and is not disposed. It also opens docked or floating windows for
' selection, drawing, metadata and SQL work, and it reloads or deletes metadata formats. A shared
' status-bar progress display is driven by ProgressBegin, ProgressIncrement and ProgressEnd, and
' the escape button sets Abort. Callers should pair ProgressBegin with ProgressEnd, because
' ProgressBegin does nothing while a run is already showing. Option Compare Text makes string
' equality and InStr case-insensitive, so DBFormat names match regardless of case.
Option Compare Text
Imports DBUtilities
Imports MetaDataUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports TelerikData
Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "New Menu"
    ''' <summary>
    ''' The window type depends on the DBFormat of the current data form's database: "CalraVan" gets
    ''' FormSelection and "JupiterXL" gets FormJupiterLocalities, and any other format does nothing.
    ''' Any exception is swallowed, including the one raised when cFormData is Nothing, so the click
    ''' then has no visible effect.
    ''' </summary>
    Private Sub NewSelectionButton_Click(sender As Object, e As EventArgs) Handles FormsNewSelectionButton.Click
        Try

            If GlobalSettings.cFormData.DB.DBFormat.DBFormat = "CalraVan" Then
                ' Scans existing dock windows and activates one that already hosts the form, which
                ' keeps a single instance open; only the first child control of each window is
                ' checked.
                For Each D As DockWindow In DockMain.DockWindows
                    If D.HasChildren Then
                        If TypeOf D.Controls.Item(0) Is FormSelection Then
                            DockMain.ActivateWindow(D)
                            Exit Sub
                        End If
                    End If
                Next
                Dim I As New HostWindow(New FormSelection(GlobalSettings.sys, True))
                I.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(600, 660))
                GlobalSettings.cFormMain.DockMain.FloatWindow(I)
                I.Select()
            ElseIf GlobalSettings.cFormData.DB.DBFormat.DBFormat = "JupiterXL" Then
                For Each D As DockWindow In DockMain.DockWindows
                    If D.HasChildren Then
                        If TypeOf D.Controls.Item(0) Is FormJupiterLocalities Then
                            DockMain.ActivateWindow(D)
                            Exit Sub
                        End If
                    End If
                Next
                Dim I As New HostWindow(New FormJupiterLocalities(GlobalSettings.sys, True))
                I.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(590, 660))
                GlobalSettings.cFormMain.DockMain.FloatWindow(I)
                I.Select()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switches to the drawing tab and expands the clicked node. A drawing opens only when the
    ''' selected node's Value is a Guid, which is treated as the drawing page id and mirrored into
    ''' FormsDrawingList. Exceptions are swallowed silently.
    ''' </summary>
    Private Sub DrawingList_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DrawingList.NodeMouseClick
        Try
            Dim DB As DB = Nothing
            Dim DBPageId As Guid
            DrawTab.IsSelected = True
            e.Node.Expand()

            If TypeOf DrawingList.SelectedNode.Value Is Guid Then
                Dim DrawPageId As Guid = DrawingList.SelectedNode.Value
                FormsDrawingList.SelectedValue = DrawPageId

                ' A data form must be open, because both the database and the data rows used for
                ' the drawing windows come from cFormData.
                If IsNothing(cFormData) Then
                    MsgBox("Select Database", MsgBoxStyle.Exclamation)
                    Exit Sub
                ElseIf IsNothing(cFormData) = False Then
                    DB = cFormData.DB
                    DBPageId = DB.DBPageId
                    ' Nothing opens unless the data form has a database whose DBPageId is not
                    ' Guid.Empty; only then is the drawing saved on the data form.
                    If IsNothing(DB) Or IsNothing(DBPageId) Or DBPageId = Guid.Empty Then
                        Exit Sub
                    Else
                        cFormData.SaveDrawing(DrawPageId)
                    End If
                End If

                Dim DWTS As HostWindow
                ' With no data rows, one FormDraw opens with a Nothing row; otherwise one FormDraw
                ' document opens per row, so three selected rows give three drawing tabs for the
                ' same page.
                If cFormData.DataRows.Count = 0 Then
                    Dim DWT As HostWindow = DockMain.DockControl(New FormDraw(GlobalSettings.sys, DB, DrawPageId, Nothing), DockPosition.Fill, DockType.Document)
                    DWT.Margin = New Padding(0)
                    DWT.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
                Else
                    For Each DR As DataRow In cFormData.DataRows
                        DWTS = DockMain.DockControl(New FormDraw(GlobalSettings.sys, DB, DrawPageId, DR), DockPosition.Fill, DockType.Document)
                        DWTS.Margin = New Padding(0)
                        DWTS.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
                    Next
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs ExecuteDrawing on the live data form; a missing or disposed form produces a message
    ''' instead.
    ''' </summary>
    Private Sub FormExecuteDrawingButton_Click(sender As Object, e As EventArgs) Handles FormsExecuteDrawingButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
            Else
                cFormData.ExecuteDrawing()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DrawingSaveButton_Click(sender As Object, e As EventArgs) Handles DrawingSaveButton.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub
        cFormDraw.Save()
    End Sub
#End Region

#Region "Import"
    ''' <summary>
    ''' Each import button below returns silently when no live import/export form exists, and
    ''' otherwise forwards the click to the matching method on cFormImportExport.
    ''' </summary>
    Private Sub ImportAddItemButton_Click(sender As Object, e As EventArgs) Handles ImportAddItemButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.AddItem()
    End Sub

    Private Sub ImportCopyItemButton_Click(sender As Object, e As EventArgs) Handles ImportCopyItemButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.CopyItem()
    End Sub

    Private Sub ImportWriteDataSetXMLButton_Click(sender As Object, e As EventArgs) Handles ImportWriteDataSetXMLButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.ExportInputDataSet()
    End Sub

    Private Sub ImportWriteDataSetExcelButton_Click(sender As Object, e As EventArgs) Handles ImportWriteDataSetExcelButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.ExportInputDataSetExcel()
    End Sub

    Private Sub ImportUpdateItemButton_Click(sender As Object, e As EventArgs) Handles ImportUpdateItemButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.Save()
    End Sub

    Private Sub ImportDeleteItemButton_Click(sender As Object, e As EventArgs) Handles ImportDeleteItemButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DeleteItem()
    End Sub

    ''' <summary>
    ''' Save runs before RefreshData, so the reload starts from the saved state of the data form.
    ''' </summary>
    Private Sub DataRefreshButton_Click(sender As Object, e As EventArgs) Handles FormsDataRefreshButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.Save()
            cFormData.RefreshData()
        End If
    End Sub

    ''' <summary>
    ''' Same order as the data refresh, but the layout is rebuilt through FormLoad(True) instead of
    ''' RefreshData.
    ''' </summary>
    Private Sub LayoutRefreshButton_Click(sender As Object, e As EventArgs) Handles FormsLayoutRefreshButton.Click
        If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormData.Save()
            cFormData.FormLoad(True)
        End If
    End Sub

    Private Sub ImportRefreshAllButton_Click(sender As Object, e As EventArgs) Handles ImportRefreshAllButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.RefreshAll()
    End Sub

    Private Sub ImportRefreshDefinitionButton_Click(sender As Object, e As EventArgs) Handles ImportRefreshDefinitionButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.RefreshDefinition()
    End Sub
#End Region

#Region "Metadata"
    ''' <summary>
    ''' Resolves the database from the selected tree node: a node tagged with a DB gives it
    ''' directly, and a node tagged with a Guid gives its parent's DB. No selection, or any other
    ''' tag, passes Nothing. The format argument comes from DBFormatList.SelectedValue and its Text
    ''' through Utilities.Strings.nz, and the window is made floating. Errors are shown in full in a
    ''' message box.
    ''' </summary>
    Private Sub DatabaseLoadButton_Click(sender As Object, e As EventArgs) Handles MetaDBLoadButton.Click
        Dim DB As DB = Nothing
        Try
            Dim N As RadTreeNode = DBList.SelectedNode
            If IsNothing(N) Then
                DB = Nothing
            ElseIf TypeOf N.Tag Is DB Then
                DB = DirectCast(N.Tag, DB)
            ElseIf TypeOf N.Tag Is Guid Then
                DB = DirectCast(N.Parent.Tag, DB)
            End If
            Dim I As HostWindow = DockMain.DockControl(New FormMetaDB(GlobalSettings.sys, DB, Utilities.Strings.nz(DBFormatList.SelectedValue, DBFormatList.Text)), DockPosition.Fill, DockType.Document)
            I.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(480, 230))
            I.DockState = DockState.Floating
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on the DBFormat whose name matches the format list (case-insensitive under Option
    ''' Compare Text). It counts open windows of the listed form types, offers to close them, and
    ''' then replaces that format's MetaDB with a fresh metaDB built from the system connection.
    ''' </summary>
    Private Sub MetaDBReloadButton_Click(sender As Object, e As EventArgs) Handles MetaDBReloadButton.Click
        Dim iOpen As Integer = 0
        Try

            For Each MDB As DBFormat In DBFormats
                If MDB.DBFormat = Utilities.Strings.nz(DBFormatList.SelectedValue, DBFormatList.Text) Then
                    GlobalSettings.cFormMain.Msg.Text = "Working ..."
                    ' DoEvents lets the "Working ..." text paint before the slower window scan and
                    ' metadata load.
                    System.Windows.Forms.Application.DoEvents()

                    For Each DW As DockWindow In DockMain.DockWindows
                        If DW.HasChildren Then
                            Dim F = DW.Controls.Item(0)
                            If TypeOf F Is FormPage3 OrElse TypeOf F Is FormReport OrElse TypeOf F Is FormSQLManager OrElse TypeOf F Is FormMBuilder OrElse TypeOf F Is FormMap OrElse TypeOf F Is FormChart OrElse TypeOf F Is FormDraw OrElse TypeOf F Is FormPDFCreate OrElse TypeOf F Is FormDefinition Then
                                iOpen += 1
                            End If
                        End If
                    Next

                    If iOpen > 0 Then
                        If (MsgBox("This function requires all open forms to be closed. Do you want to proceed?", MsgBoxStyle.OkCancel)) = MsgBoxResult.Ok Then
' After each Close the loop jumps back here, because closing a window changes DockWindows while
' For Each is enumerating it. Restarting the scan avoids that, and the loop ends once no window of
' the listed types remains.
Start:
                            For Each DW As DockWindow In DockMain.DockWindows
                                If DW.HasChildren Then
                                    Dim F = DW.Controls.Item(0)
                                    If TypeOf F Is FormPage3 OrElse TypeOf F Is FormReport OrElse TypeOf F Is FormSQLManager OrElse TypeOf F Is FormMBuilder OrElse TypeOf F Is FormMap OrElse TypeOf F Is FormChart OrElse TypeOf F Is FormDraw OrElse TypeOf F Is FormPDFCreate OrElse TypeOf F Is FormDefinition Then
                                        DW.Close()
                                        GoTo Start
                                    End If
                                End If
                            Next
                        End If
                    End If
                    MDB.MetaDB = New metaDB(GlobalSettings.sys.ConnectSystem, MDB.DBFormat)
                    Msg.Text = "MetaDB reloaded."
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the metadata for the format named in DBFormatList.Text, removes
    ''' the matching entry from DBFormats, and rebuilds the menu and database list so the deleted
    ''' format no longer appears.
    ''' </summary>
    Private Sub MetaDBDelete_Click(sender As Object, e As EventArgs)
        Try
            Dim NewTable As String = DBFormatList.Text
            If MsgBox("Delete Meta Database Format: " & NewTable & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim MetaTable As New metaDB(GlobalSettings.sys.ConnectSystem, NewTable)
                MetaTable.Delete(Me)
                For Each M As DBFormat In DBFormats
                    If M.DBFormat = NewTable Then
                        ' Exit For immediately follows Remove, because continuing to enumerate
                        ' DBFormats after removing from it would fail; only the first matching
                        ' entry is removed.
                        DBFormats.Remove(M)
                        Exit For
                    End If
                Next
                LoadMenu()
                LoadDbList(False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Import"

    ''' <summary>
    ''' These handlers use the same guard as the other import buttons. DataMapperUpdateButton calls
    ''' the same Save as ImportUpdateItemButton.
    ''' </summary>
    Private Sub ImportExecuteButton_Click(sender As Object, e As EventArgs) Handles ImportExecuteButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.Execute()
    End Sub

    Private Sub ImportExecuteOnRowsButton_Click(sender As Object, e As EventArgs) Handles ImportExecuteOnRowsButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.ExecuteOnRows()
    End Sub

    Private Sub DataMapperLoadColumns_Click(sender As Object, e As EventArgs) Handles ImportDataMapperLoadColumnsButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DataMapperLoadColumns()
    End Sub

    Private Sub DataMapperDeleteColumn_Click(sender As Object, e As EventArgs) Handles ImportDataMapperDeleteColumnButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DataMapperDeleteColumn()
    End Sub

    Private Sub DataMapperUpdateButton_Click(sender As Object, e As EventArgs) Handles ImportDataMapperUpdateButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.Save()
    End Sub

    Private Sub DataMapperTestButton_Click(sender As Object, e As EventArgs) Handles ImportDataMapperTestButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.Test()
    End Sub

    Private Sub ImportDataMapperToggleDropDownButton_Click(sender As Object, e As EventArgs) Handles ImportDataMapperToggleDropDownButton.Click
        If IsNothing(cFormImportExport) OrElse cFormImportExport.IsDisposed Then Exit Sub
        cFormImportExport.DataMapperToggleDropDown()
    End Sub

#End Region

    ''' <summary>
    ''' Needs a selected node with a Tag, either a DB or a page Guid whose parent node holds the DB,
    ''' and opens an advanced FormSQLManager for that database as a document.
    ''' </summary>
    Private Sub DatabaseCreateQueryDB_Click(sender As Object, e As EventArgs) Handles DatabaseSQLManager.Click
        Try
            Dim N As RadTreeNode = DBList.SelectedNode
            Dim DB As DB = Nothing
            Dim DBPageId As Guid

            If IsNothing(N) OrElse IsNothing(N.Tag) Then
                MsgBox("Select Database", MsgBoxStyle.Exclamation)
                Exit Sub
            Else
                If TypeOf N.Tag Is DB Then
                    DB = DirectCast(N.Tag, DB)
                    DBPageId = DB.DBPageId
                ElseIf TypeOf N.Tag Is Guid Then
                    DB = DirectCast(N.Parent.Tag, DB)
                    DBPageId = DirectCast(N.Tag, Guid)
                Else
                    MsgBox("Select Database", MsgBoxStyle.Exclamation)
                End If

                ' An unrecognised tag leaves DB as Nothing after its message, and this line ends
                ' the method there.
                If IsNothing(DB) Then Exit Sub

                ' A bare Access file path is turned into a Jet OLEDB connection string; for
                ' example "data.mdb" becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data
                ' Source=data.mdb". The change is written back to the DB object itself.
                If InStr(DB.DBConnect, "Provider=") = 0 And InStr(DB.DBConnect, ".mdb") > 0 Then
                    DB.DBConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DB.DBConnect
                End If

                ' Metadata for the format is loaded on first use and kept on the DBFormat for
                ' later windows.
                If IsNothing(DB.DBFormat.MetaDB) Then DB.DBFormat.MetaDB = New metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)

                Dim CW As HostWindow = Nothing
                ' The previously active host window is captured before docking and selected again
                ' just before the new window, so the new SQL manager ends up active.
                If TypeOf DockMain.ActiveWindow Is HostWindow Then CW = DirectCast(DockMain.ActiveWindow, HostWindow)

                Dim W As HostWindow = DockMain.DockControl(New FormSQLManager(GlobalSettings.sys, DB, Me, Nothing, FormSQLManager.SQLManagerDisplayType.Advanced), DockPosition.Fill, DockType.Document)
                W.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
                If Not IsNothing(CW) Then CW.Select()
                W.Select()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents repaints the status text immediately, so messages show during long-running work on
    ''' the UI thread.
    ''' </summary>
    Public Sub Message(Optional Message As String = "")
        Msg.Text = Message
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sets the shared Abort flag; ProgressBegin and ProgressEnd both reset it to False.
    ''' </summary>
    Private Sub bEscape_Click(sender As Object, e As EventArgs) Handles bEscape.Click
        Abort = True
    End Sub

    ''' <summary>
    ''' A visible progress label means a run is already in progress, so a nested call returns early.
    ''' The outer label, range and Abort state stay unchanged.
    ''' </summary>
    Public Sub ProgressBegin(Label As String, Optional Minimum As Integer = 0, Optional Maximum As Integer = 100)
        Try
            If ProgressLabel.Visibility = ElementVisibility.Visible Then Exit Sub
            Abort = False

            bEscape.Visibility = ElementVisibility.Visible
            bEscape.Enabled = True
            DirectCast(bEscape, VisualElement).ForeColor = Drawing.Color.Red

            ProgressLabel.Visibility = ElementVisibility.Visible
            ProgressLabel.Text = "   " & Label & ":  "

            ProgressBar.Visibility = ElementVisibility.Visible
            ProgressBar.Value1 = Minimum
            ProgressBar.Minimum = Minimum
            ProgressBar.Maximum = Maximum
            ProgressBar.Text = ""

            ProgressCounter.Visibility = ElementVisibility.Visible
            ProgressCounter.Text = ""

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hides the progress controls and restores the default range of 0 to 100, which is what makes
    ''' the next ProgressBegin take effect.
    ''' </summary>
    Public Sub ProgressEnd()
        Try
            Abort = False

            bEscape.Enabled = False
            bEscape.Visibility = ElementVisibility.Hidden

            ProgressLabel.Visibility = ElementVisibility.Hidden
            ProgressLabel.Text = ""

            ProgressBar.Visibility = ElementVisibility.Hidden
            ProgressBar.Value1 = 0
            ProgressBar.Minimum = 0
            ProgressBar.Maximum = 100
            ProgressBar.Text = ""

            ProgressCounter.Visibility = ElementVisibility.Hidden
            ProgressCounter.Text = ""

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception

        End Try
    End Sub

    Public Sub ProgressIncrement(CounterLabel As String, Optional Increment As Integer = 1)
        Try

            ' The value advances only when the result stays within Maximum, so increments past the
            ' end leave the bar at its last value rather than overshooting.
            If Not ProgressBar.Value1 + Increment > ProgressBar.Maximum Then
                ProgressBar.Value1 += Increment
            End If

            ' The percentage is measured from Minimum; for example, Minimum 0, Maximum 200 and
            ' Value1 50 give "25 %". An empty or negative range shows no text, which avoids
            ' dividing by zero.
            If (ProgressBar.Maximum - ProgressBar.Minimum) > 0 Then
                ProgressBar.Text = CStr(CInt(((ProgressBar.Value1 - ProgressBar.Minimum) / (ProgressBar.Maximum - ProgressBar.Minimum)) * 100)) & " %"
            Else
                ProgressBar.Text = ""
            End If

            ProgressCounter.Text = CounterLabel

            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

#Region "Folders"
    ''' <summary>
    ''' Both folder buttons act on the current page form and show a message when it is missing or
    ''' disposed.
    ''' </summary>
    Private Sub FoldersStandardViewButton_Click(sender As Object, e As EventArgs) Handles FoldersStandardViewButton.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormPage.StandardFolders()
        End If
    End Sub

    Private Sub FoldersDesignViewButton_Click(sender As Object, e As EventArgs) Handles FoldersDesignViewButton.Click
        If IsNothing(cFormPage) OrElse cFormPage.IsDisposed Then
            MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
        Else
            cFormPage.DesignFolders()
        End If
    End Sub
#End Region

#Region "Query Builder"

    ''' <summary>
    ''' Parses the SQL in the active SQL manager; the click is ignored when no live manager is open.
    ''' </summary>
    Private Sub QueryParseButton_Click(sender As Object, e As EventArgs) Handles QueryParseButton.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.SQLParse()
    End Sub

#End Region

#Region "Application"

    ''' <summary>
    ''' Reloading reruns the form's own Load handler with the menu item's sender and arguments.
    ''' </summary>
    Private Sub ApplicationReloadMenuItem_Click(sender As Object, e As EventArgs) Handles ApplicationReloadMenuItem.Click
        FormMain_Load(sender, e)
    End Sub

#End Region

#Region "QueryGrid"
    ''' <summary>
    ''' The move buttons reorder entries in the active SQL manager's query grid and do nothing
    ''' without a live manager.
    ''' </summary>
    Private Sub QueryGridMoveUp_Click(sender As Object, e As EventArgs) Handles QueryGridMoveUp.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.MoveUp()
    End Sub

    Private Sub QueryGridMoveDown_Click(sender As Object, e As EventArgs) Handles QueryGridMoveDown.Click
        If IsNothing(cFormSQLManager) OrElse cFormSQLManager.IsDisposed Then Exit Sub
        cFormSQLManager.MoveDown()
    End Sub
#End Region
End Class
