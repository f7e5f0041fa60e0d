' Loads and runs one data form: FormLoad resolves the form's metadata and table, builds its SELECT
' and UPDATE statements, loads the data into the grid and then builds the tool buttons. Language
' sets Danish or English captions first. CheckConditions runs after the data is loaded, because it
' checks condition column names against the loaded DTab. LoadTools turns each active metaFormTool
' into a button; a click maps the button back to its tool and runs ToolExecute, which saves, calls
' Eval for the rows the tool's data type names, and may save again and refresh. With Option
' Compare Text, the string comparisons and InStr calls below ignore case, so "dk" matches "DK" and
' "SELECT " matches "Select ".
Option Compare Text

Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports DBUtilities
Imports SQLUtilities
Imports Utilities
Imports ProjectionUtilities
Imports TelerikExport
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports LogUtilities
Imports DrawUtilities2
Imports System.Web
Imports Newtonsoft.Json
Imports QuickImportUtilities
Imports SystemUtilities2
Imports ImportUtilities2
Imports PivotUtilities
Imports Telerik.Windows.Documents.Spreadsheet.Functions
Imports Telerik.WinControls.UI.Localization
Imports Telerik.WinControls.UI.Export
Imports SharpMap.Utilities

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' bCoordinate is passed through to SelectionChanged. The order matters: the metadata comes
    ''' first, then table and key names, then the SQL text, then LoadData, and only then the steps
    ''' that read DTab or the grid.
    ''' </summary>
    Public Sub FormLoad(Optional ByVal bCoordinate As Boolean = True)

        Try

            Cursor = Cursors.AppStarting

            DetailWindow.DockState = DockState.AutoHide

            ' The grid fills the dock window, minus the height of the binding navigator that
            ' shares the space.
            DGWindow.BorderStyle = BorderStyle.None
            RadGrid.Width = DGWindow.Width
            RadGrid.Height = DGWindow.Height - RadBindingNavigator1.Height

            Language()

            ' A form with no metaDB yet gets fresh, empty metadata objects. Otherwise the metadata
            ' comes from the database format and from the metaFormRelation that opened this form.
            If IsNothing(metaDB) Then
                metaDB = New metaDB()
                metaPage = New metaPage(metaDB, "")
                metaForm = New metaForm(metaDB)

                metaFormTools = metaForm.metaFormTools
                metaDBTable = metaForm.metaDBTable
            Else
                metaDB = DB.DBFormat.MetaDB
                metaPage = metaFormRelation.metaPage
                metaForm = metaFormRelation.metaForm
                metaFormTools = metaForm.metaFormTools
                metaDBTable = metaForm.metaDBTable
            End If

            If IsNothing(metaDBTable) And IsNothing(DTab) Then ' Table to display and update must be defined
                Exit Sub
            End If

            ' With no table metadata but a DTab, the metadata is built from DTab itself, so names
            ' and primary keys come from that DataTable.
            If IsNothing(metaDBTable) And Not IsNothing(DTab) Then ' MetaformRelation defined - use DTab
                metaDBTable = New metaDBTable(metaDB, DTab)
                TableName = metaDBTable.Table
                TableName2 = DTab.TableName
                KeyNames = metaDBTable.PrimaryKeys
            Else
                If Not IsNothing(metaDBTable) Then
                    DBTableName = metaDBTable.DBTable
                    TableName = metaDBTable.Table
                    If Not IsNothing(DTab) Then
                        TableName2 = DTab.TableName
                    End If
                    ' A CodeId column makes CodeId a key. It is added to the KeyNames already held
                    ' rather than replacing them, unlike the branch after LoadData below.
                    If Not IsNothing(DTab) AndAlso DTab.Columns.Contains("CodeId") Then
                        KeyNames.Add("CodeId")
                    Else
                        KeyNames = metaDBTable.PrimaryKeys
                    End If
                End If

            End If

            ' ReDim takes an upper bound, so KeyValues gets KeyNames.Count + 1 slots (0 to Count).
            ' It is sized from the key list as it stands here, before LoadData can reset KeyNames
            ' to CodeId.
            ReDim KeyValues(KeyNames.Count)

            ' A title containing "&" or "@" is not shown as it is; the window falls back to the
            ' form name.
            If InStr(metaForm.FormTitle, "&") = 0 And InStr(metaForm.FormTitle, "@") = 0 Then
                Text = metaForm.FormTitle
            Else
                Text = metaForm.FormName
            End If

            cFormMain.Msg.Text = "Loading Form: " & Text
            ' DoEvents lets the status text repaint before the slow SQL and data work that
            ' follows.
            Application.DoEvents()

            ' Variables not set from DTab:TableRelation - use values defined for Form -->

            If InStr(ConnectData, "Provider=") = 0 And InStr(ConnectData, ".mdb") > 0 Then
                ConnectData = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ConnectData
            End If
            SQLSelect = dbMisc.GetSQL(ConnectData, metaForm.SQLSelect)
            SQLSelectDetail = dbMisc.GetSQL(ConnectData, metaForm.SQLSelectDetail)

            FormReadOnly = metaForm.FormReadOnly

            ShowGroupHeaders = metaForm.GroupHeaders

            ' Read-only forms never get update statements, so SQLUpdate and SQLUpdate2 keep
            ' whatever values they had before.
            If Not FormReadOnly Then
                SQLUpdate = dbMisc.GetSQL(ConnectData, metaForm.SQLUpdate)
                SQLUpdate2 = dbMisc.GetSQL(ConnectData, metaForm.SQLUpdate2)
            End If
            ' <--

            If (InStr(FormWhere, "Select ") > 0 OrElse InStr(FormWhere, "Select" & vbCrLf) > 0) Then
                SQLSelect = FormWhere
            ElseIf FormWhere <> "" Then
                ' "-" is not empty, so it still takes the merge path, but with an empty detail
                ' statement. An empty FormWhere skips the merge and leaves SQLSelect untouched.
                If FormWhere = "-" Then FormWhere = "" ' Hack to void adding drillthrough in Workbook.BuildReport
                Dim mSQL As New SQLHandler(ConnectData, SQLSelect)
                Dim DetailSQL As New SQLHandler(ConnectData, FormWhere)
                ' Top, order and group clauses are combined from FormWhere and the form's SQL. The
                ' WHERE is built only from FormWhere's WHERE and HAVING parts, never from the
                ' form's own WHERE, and the form's HAVING is then cleared.
                mSQL.TopString = Strings.nz(DetailSQL.TopString, mSQL.TopString)
                mSQL.WhereString = Strings.nz(DetailSQL.WhereString, DetailSQL.HavingString)
                mSQL.OrderbyString = Strings.nz(DetailSQL.OrderbyString, mSQL.OrderbyString)
                mSQL.GroupbyString = Strings.nz(DetailSQL.GroupbyString, mSQL.GroupbyString)
                mSQL.HavingString = ""
                SQLSelect = mSQL.ToString
            End If

            ' The grid is unbound while the data loads, so it shows nothing until LoadGrid runs.
            RadGrid.DataSource = Nothing

            ' When LoadData returns False, the grid, the condition checks and grouping are
            ' skipped, but the meta grid and the tools below are still loaded.
            If LoadData() Then

                ' After the load, a CodeId column in the data makes it the only key, replacing
                ' every key set above.
                If DTab.Columns.Contains("CodeId") Then
                    KeyNames.Clear()
                    KeyNames.Add("CodeId")
                End If

                CheckConditions()   '  initialize forms row condition check

                RadGrid.Visible = True
                LoadGrid()

                ' Grouping is switched on only after the grid is loaded, so AddGrouping works on
                ' columns that already exist.
                SelectionChanged(bCoordinate)
                If metaForm.GroupRows Then
                    RadGrid.EnableGrouping = True
                    AddGrouping()
                End If

            End If
            LoadMetaGrid()
            LoadTools()

            If ToolTabStrip9.Controls.Count > 0 Then
                ToolTabStrip9.Controls.Item(0).Select()
            End If


            ' This form becomes the current data form and the main window's forms tab is selected
            ' before the cache date is set.
            cFormData = Me
            cFormMain.FormsTab.IsSelected = True
            ' The browser and PDF panes are docked only for forms whose metadata marks them
            ' URL-active; otherwise they are hidden.
            If metaForm.UrlActive Then
                WebWindow.DockState = DockState.Docked
                PDFWindow.DockState = DockState.Docked
            Else
                WebWindow.DockState = DockState.Hidden
                PDFWindow.DockState = DockState.Hidden
            End If

            SetActiveCacheDate() ' must be called after cFormData assigned above
            ' bLoading is cleared only when the whole load succeeds. After an exception the Catch
            ' skips this line, so the flag keeps its earlier value.
            bLoading = False

            cFormMain.Msg.Text = ""

        Catch ex As Exception
            ' Any failure is reported in a message box instead of being thrown to the caller. The
            ' Finally resets the cursor either way.
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sets the dock window captions, then the grid's menu captions, to Danish when Sys.Setup is
    ''' "DK" and to English otherwise. Both blocks set the same controls, so a new menu item needs a
    ''' caption in each.
    ''' </summary>
    Private Sub Language()
        Try
            If Sys.Setup = "DK" Then
                DetailWindow.Text = "Detaljer"
                EditorWindow.Text = "Editor"
                ColumnWindow.Text = "Kolonner"
                ToolWindow.Text = "Værktøjer"
                ImageWindow.Text = "Billed"
                WebWindow.Text = "Browser"
                PDFWindow.Text = "PDF"
            Else
                DetailWindow.Text = "Details"
                EditorWindow.Text = "Editor"
                ColumnWindow.Text = "Columns"
                ToolWindow.Text = "Tools"
                ImageWindow.Text = "Image"
                WebWindow.Text = "Browser"
                PDFWindow.Text = "PDF"
            End If

            If Sys.Setup = "DK" Then

                AddToolStripMenuItem.Text = "Tilføj"
                DeleteToolStripMenuItem.Text = "Slet"
                SaveToolStripMenuItem.Text = "Gem"
                CancelUpdatesToolStripMenuItem.Text = "Fortryd"
                CopyToolStripMenuItem.Text = "Kopier"

                CopyAppendToolStripMenuItem.Text = "Kopier og Tilføj"
                PasteAppendToolStripMenuItem.Text = "Tilføj Rækker"
                PasteAppendMatchColumnsToolStripMenuItem.Text = "Tilføj Rækker - Match Kolonner"
                PasteCoordinatesToolStripMenuItem.Text = "Indsæt Koordinater"

                SelectDataToolStripMenuItem.Text = "Vælg Data"
                SelectAllToolStripMenuItem.Text = "Vælg Alt"
                SelectRowsToolStripMenuItem.Text = "Vælg Rækkevis"
                SelectCellsToolStripMenuItem.Text = "Vælg Cellevis"

                FindAndReplaceToolStripMenuItem.Text = "Søg og Erstat"

                FillToolStripMenuItem.Text = "Udfyld"
                FillDownToolStripMenuItem.Text = "Udfyld Kolonne"
                FillDownReplaceToolStripMenuItem.Text = "Udfyld Kolonne - Overskriv"
                FillDownReplaceSelectedCellsToolStripMenuItem.Text = "Udfyld Kolonne - Overskriv valgte celler"
                ActivateToolStripMenuItem.Text = "Mærk som Aktive"
                DeActivateToolStripMenuItem.Text = "Mærk som InAktive"

                SearchToolStripMenuItem.Text = "SQL Søgning"
                FilterToolStripMenuItem.Text = "Filtrer"

                SelectionsToolStripMenuItem.Text = "Udvælgelser"
                SelectionToolStripMenuItem.Text = "Udvælgelser"
                NewSelectionToolStripMenuItem.Text = "Ny Udvælgelse"

                AddDocumentsToolStripMenuItem.Text = "Dokumenter"

                RefreshToolStripMenuItem.Text = "Opfrisk"
                RefreshDataToolStripMenuItem.Text = "Opfrisk Data"
                RefreshLayoutToolStripMenuItem.Text = "Opfrisk Udseende"

                CloseBelowToolStripMenuItem.Text = "Luk Underliggende Skærmbilleder"
                CloseAllToolStripMenuItem.Text = "Luk Alle Skærmbilleder"

                NavigateToolStripMenuItem.Text = "Navigering"
                UpLevelToolStripMenuItem.Text = "Op Niveau"
                DuplicateFormToolStripMenuItem.Text = "Dupliker Skærmbillede"
                DuplicateFormSelectedToolStripMenuItem.Text = "Dupliker Skærmbillede med udvalgte rækker"
                HistoryToolStripMenuItem.Text = "Historik"

                LayoutToolStripMenuItem.Text = "Layout"
                ToggleGroupHeadersToolStripMenuItem.Text = "Gruppeoverskrifter Til/Fra"

                FreezeRowsToolStripMenuItem.Text = "Frys Række"
                FreezeColumnsToolStripMenuItem.Text = "Frys Kolonne"
                UnFreezeAllColumnsToolStripMenuItem.Text = "Frigør Kolonner"

                GroupDataToolStripMenuItem.Text = "Gruppe Til/Fra"

                DrawToolStripMenuItem.Text = "Udtegning"

                GISToolStripMenuItem.Text = "GIS Eksport"
                AddLayerToolStripMenuItem.Text = "Tilføj Lag"
                AddProjectToolStripMenuItem.Text = "Tilføj Projekt"
                ExportLayerToolStripMenuItem.Text = "Eksporter Lag"
                CenterMapToolStripMenuItem.Text = "Centrer Kort"

                ExportToolStripMenuItem.Text = "Eksport"
                ExcelToolStripMenuItem.Text = "Excel"
                CSVToolStripMenuItem.Text = "CSV"
                PdfToolStripMenuItem.Text = "PDF"

                PrintToolStripMenuItem.Text = "Print"
                PrintToolStripMenuItem1.Text = "Print"
                PrintPreviewToolStripMenuItem.Text = "Print Preview"
                PrintSettingsToolStripMenuItem.Text = "Print Opsætning"

            Else

                AddToolStripMenuItem.Text = "Add"
                DeleteToolStripMenuItem.Text = "Delete"
                SaveToolStripMenuItem.Text = "Save"
                CancelUpdatesToolStripMenuItem.Text = "Cancel"
                CopyToolStripMenuItem.Text = "Copy"

                CopyAppendToolStripMenuItem.Text = "Copy and Append"
                PasteAppendToolStripMenuItem.Text = "Paste Append Rows"
                PasteAppendMatchColumnsToolStripMenuItem.Text = "Paste Append Rows - Match Columns"
                PasteCoordinatesToolStripMenuItem.Text = "Paste Coordinates"

                SelectDataToolStripMenuItem.Text = "Select Data"
                SelectAllToolStripMenuItem.Text = "Select All"
                SelectRowsToolStripMenuItem.Text = "Select by Rows"
                SelectCellsToolStripMenuItem.Text = "Select by Cells"

                FindAndReplaceToolStripMenuItem.Text = "Find and Replace"

                FillToolStripMenuItem.Text = "Fill"
                FillDownToolStripMenuItem.Text = "Fill Column"
                FillDownReplaceToolStripMenuItem.Text = "Fill Column - Replace"
                FillDownReplaceSelectedCellsToolStripMenuItem.Text = "Fill Column - Replace selected cells"
                ActivateToolStripMenuItem.Text = "Mark as Active"
                DeActivateToolStripMenuItem.Text = "Mark as InActive"

                SearchToolStripMenuItem.Text = "SQL Search"
                FilterToolStripMenuItem.Text = "Filter"

                SelectionsToolStripMenuItem.Text = "Selections"
                SelectionToolStripMenuItem.Text = "Selections"
                NewSelectionToolStripMenuItem.Text = "New Selection"

                AddDocumentsToolStripMenuItem.Text = "Documents"

                RefreshToolStripMenuItem.Text = "Refresh"
                RefreshDataToolStripMenuItem.Text = "Refresh Data"
                RefreshLayoutToolStripMenuItem.Text = "Refresh Layout"

                CloseBelowToolStripMenuItem.Text = "Close Forms Below"
                CloseAllToolStripMenuItem.Text = "Close All Forms"

                NavigateToolStripMenuItem.Text = "Navigate"
                UpLevelToolStripMenuItem.Text = "Up Level"
                DuplicateFormToolStripMenuItem.Text = "Duplicate Form"
                DuplicateFormSelectedToolStripMenuItem.Text = "Duplicate Form Using Selected Rows"
                HistoryToolStripMenuItem.Text = "History"

                LayoutToolStripMenuItem.Text = "Layout"
                ToggleGroupHeadersToolStripMenuItem.Text = "Group Headers On/Off"

                FreezeRowsToolStripMenuItem.Text = "Freeze Rows"
                FreezeColumnsToolStripMenuItem.Text = "Freeze Columns"
                UnFreezeAllColumnsToolStripMenuItem.Text = "UnFreeze All Columns"

                GroupDataToolStripMenuItem.Text = "Group On/Off"

                DrawToolStripMenuItem.Text = "Drawing"

                GISToolStripMenuItem.Text = "GIS Export"
                AddLayerToolStripMenuItem.Text = "Add Layer"
                AddProjectToolStripMenuItem.Text = "Add Project"
                ExportLayerToolStripMenuItem.Text = "Export Layer"
                CenterMapToolStripMenuItem.Text = "Center Map"

                ExportToolStripMenuItem.Text = "Export"
                ExcelToolStripMenuItem.Text = "Excel"
                CSVToolStripMenuItem.Text = "CSV"
                PdfToolStripMenuItem.Text = "PDF"

                ' Both print menu items get the same caption.
                PrintToolStripMenuItem.Text = "Print"
                PrintToolStripMenuItem1.Text = "Print"
                PrintPreviewToolStripMenuItem.Text = "Print Preview"
                PrintSettingsToolStripMenuItem.Text = "Print Settings"

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks each row condition whose referenced columns are not all present in DTab. HasError is
    ''' reset to False first, so a condition that was broken under an earlier table is cleared when
    ''' it now matches. A blank column name is not checked, and CellBackColorColumn may hold "Combo"
    ''' without that being a column. DTab must be loaded; if it is Nothing, the exception goes to
    ''' the message box.
    ''' </summary>
    Public Sub CheckConditions()

        Try

            ' Set up initial check for Bad column name in colors --> 
            For Each FC As metaFormCondition In metaForm.metaFormConditions
                FC.HasError = False
                If FC.TestColumn <> "" Then
                    If Not DTab.Columns.Contains(FC.TestColumn) Then
                        FC.HasError = True
                    End If
                End If
                If FC.TestValueColumn1 <> "" Then
                    If Not DTab.Columns.Contains(FC.TestValueColumn1) Then
                        FC.HasError = True
                    End If
                End If
                If FC.TestValueColumn2 <> "" Then
                    If Not DTab.Columns.Contains(FC.TestValueColumn2) Then
                        FC.HasError = True
                    End If
                End If
                If FC.CellForeColorColumn <> "" Then
                    If Not DTab.Columns.Contains(FC.CellForeColorColumn) Then
                        FC.HasError = True
                    End If
                End If
                If FC.RestrictColumn <> "" Then
                    If Not DTab.Columns.Contains(FC.RestrictColumn) Then
                        FC.HasError = True
                    End If
                End If
                If FC.CellBackColorColumn <> "" AndAlso FC.CellBackColorColumn <> "Combo" Then
                    If Not DTab.Columns.Contains(FC.CellBackColorColumn) Then
                        FC.HasError = True
                    End If
                End If
                If FC.RowForeColorColumn <> "" Then
                    If Not DTab.Columns.Contains(FC.RowForeColorColumn) Then
                        FC.HasError = True
                    End If
                End If
                If FC.RowBackColorColumn <> "" Then
                    If Not DTab.Columns.Contains(FC.RowBackColorColumn) Then
                        FC.HasError = True
                    End If
                End If
            Next
            ' <--

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the tool window from scratch, one button per active tool, ordered by Sequence. The
    ''' window is cleared before the early exits, so a form without metadata or tools ends up with
    ''' an empty tool pane.
    ''' </summary>
    Public Sub LoadTools()
        Dim x As Integer
        Try

            ToolWindow.Controls.Clear()

            If IsNothing(metaForm) Then
                Exit Sub
            End If

            If IsNothing(metaFormTools) Then
                Exit Sub
            End If

            x = 0
            ' x counts only active tools, so the F-numbers and positions have no gaps. For
            ' example, with sequences 1 (active), 2 (inactive) and 3 (active), the buttons are
            ' "F1" at top 0 and "F2" at top 30.
            For Each FormTool As metaFormTool In metaFormTools.OrderBy(Function(metaFormTool) metaFormTool.Sequence)
                If FormTool.Active Then
                    Dim RDB As New RadButton
                    RDB.Text = "F" & x + 1 & ": " & FormTool.Tool
                    RDB.TextAlignment = ContentAlignment.MiddleLeft
                    RDB.Anchor = CType(System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top, System.Windows.Forms.AnchorStyles)
                    RDB.Top = x * 30
                    RDB.Width = ToolWindow.DisplayRectangle.Size.Width
                    ' The button's Name holds the tool's ToolId as text. ToolButton_Click reads it
                    ' back to find the tool.
                    RDB.Name = FormTool.ToolId.ToString
                    ToolWindow.Controls.Add(RDB)
                    AddHandler RDB.Click, AddressOf ToolButton_Click
                    x = x + 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the clicked button's Name back into a Guid and looks up the tool with that ToolId. A
    ''' Name that is not a valid Guid makes the Guid constructor throw.
    ''' </summary>
    Private Sub ToolButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim id As Guid
        Dim Tool As metaFormTool
        id = New Guid(CType(CType(sender, RadButton).Name, String))
        Tool = metaFormTools.Find(metaFormTool.FindByToolId(id))
        ToolExecute(Tool)
    End Sub

    ''' <summary>
    ''' Sequence here is a 1-based position in the list ordered by Sequence, counting every tool,
    ''' active or not; it is not the Sequence value itself. For example, with sequences 10, 20 and
    ''' 30, ToolExecute(2) runs the tool with Sequence 20. A position past the end runs nothing.
    ''' </summary>
    Private Sub ToolExecute(Sequence As Integer)
        Dim x As Integer = 0
        For Each FormTool As metaFormTool In metaFormTools.OrderBy(Function(metaFormTool) metaFormTool.Sequence)
            x = x + 1
            If Sequence = x Then
                ToolExecute(FormTool)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs one tool. Pending edits are saved first so the tool sees stored data. The grid's
    ''' current row is copied into the DataRow field, and then Eval is called once or once per row,
    ''' depending on the tool's data type. After that the form may be saved again and refreshed, as
    ''' the tool's flags ask.
    ''' </summary>
    Private Sub ToolExecute(Tool As metaFormTool)
        Dim DR As DataRow
        Dim Results As Object = Nothing
        Dim Message As String = ""

        Try

            Application.UseWaitCursor = True

            cFormMain.Msg.Text = Tool.Tool

            Save("")
            Application.DoEvents()

            ' Get currently selected row from grid
            If Not IsNothing(RadGrid.CurrentRow) Then
                If Not IsNothing(RadGrid.CurrentRow.DataBoundItem) Then
                    DataRow = CType(RadGrid.CurrentRow.DataBoundItem, DataRowView).Row
                End If
            End If

            Tool.HasError = False

            ' Current-row and no-row tools make the same single call with the DataRow field. They
            ' differ only in what the tool does with it.
            If Tool.ToolDataType = metaForm.ToolDataType.OnCurrentRow Then

                Tool.Eval(Me, Results, DataRow, Message)

            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OnNoRow Then

                Tool.Eval(Me, Results, DataRow, Message)

            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OnSelectedRows Then

                ' Selected-row tools run once for each row in DataRows, with the progress bar
                ' advanced per row. DoEvents lets an abort request set cFormMain.Abort, which
                ' stops the loop before the next row. The same Results and Message variables are
                ' passed to every call.
                cFormMain.ProgressBegin("Executing Tool", 0, DataRows.Count)
                For Each DR In DataRows
                    cFormMain.ProgressIncrement(RowString(DR), 1)
                    Application.DoEvents()
                    If cFormMain.Abort Then Exit For
                    Tool.Eval(Me, Results, DR, Message)
                Next
                cFormMain.ProgressEnd()

            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OnAllRows Then

                ' All-row tools run the same loop over every row of DTab.
                cFormMain.ProgressBegin("Executing Tool", 0, DTab.Rows.Count)
                For Each DR In DTab.Rows
                    cFormMain.ProgressIncrement(RowString(DR), 1)
                    Application.DoEvents()
                    If cFormMain.Abort Then Exit For
                    Tool.Eval(Me, Results, DR, Message)
                Next
                cFormMain.ProgressEnd()

            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OpenPage Then
                ' Page tools take their first parameter as the Guid text of the page to open. Text
                ' that is not a valid Guid makes Guid.Parse throw, which is reported in the
                ' message box.
                PageOpen(Guid.Parse(CStr(Tool.Parameters(0).Value)))
            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OpenPageDetail Then
                PageOpenDetail(Guid.Parse(CStr(Tool.Parameters(0).Value)))

            ElseIf Tool.ToolDataType = metaForm.ToolDataType.OpenJupiterPage Then ' process jupiter files 
                JupiterPageOpen(Guid.Parse(CStr(Tool.Parameters(0).Value)))
            End If

            Application.DoEvents()
            ' FormSave saves changes the tool made, and FormRefresh then reloads the data, so a
            ' refresh shows rows that were already saved.
            If Tool.FormSave Then
                cFormMain.Msg.Text = "Saving ..."
                Save("")
            End If
            If Tool.FormRefresh Then
                RefreshData("", True)
            End If
            cFormMain.Msg.Text = "Finished ..."

        Catch ex As Exception
            ' After an exception the status line keeps the tool's name instead of showing
            ' "Finished". The wait cursor is still cleared in the Finally.
            MsgBox(ex.ToString)
        Finally
            Application.UseWaitCursor = False
        End Try

    End Sub

End Class
