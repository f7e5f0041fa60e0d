' Drives the form's property grid, data mapper, status grid and export actions. Selecting a
' property item stores its PropertyStoreItem in RadTextBox.Tag, and typing in RadTextBox converts
' the text and writes it back to that item, so an item must be selected before edits take effect.
' The data mapper and status grids hold ImportDefinition data: its table is normalised and saved,
' then the column list, grid formatting or tree node is refreshed. The export routines write
' RadGridInput or the import's datasets to files. Option Compare Text makes every string equality
' test here case-insensitive.
Option Compare Text

Imports DBUtilities
Imports SystemUtilities2
Imports ImportUtilities2
Imports GISUtilities2
Imports Utilities
Imports System.IO
Imports LicenseUtilities
Imports TelerikData
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports ReportUtilities2.Report
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

#Region "PropertyGrid"

    ''' <summary>
    ''' Fills the text editor.
    ''' </summary>
    Private Sub FillTextEditor(Item)
        ' Uses the same branching as PropertyGrid_SelectedGridItemChanged, but for an item passed
        ' in by the caller. Item is untyped, so its members are resolved at run time.
        Try
            ' DirectCast throws if SelectedObject is not a RadPropertyStore. The Catch below
            ' reports that error instead of passing it on.
            Dim RadPropertyStore As RadPropertyStore = DirectCast(PropertyGrid.SelectedObject, RadPropertyStore)
            If Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If RadPropertyStore(Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    If RadPropertyStore(Item.Name).PropertyType Is GetType(Guid) Then
                        RadTextBox.Enabled = False
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Enabled = True
                        RadTextBox.Tag = RadPropertyStore(Item.Name)
                        If IsNothing(RadPropertyStore(Item.Name).Value) Then
                            RadTextBox.Text = ""
                        Else
                            RadTextBox.Text = nz(RadPropertyStore(Item.Name).Value.ToString, "")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure, such as an item name that is not in the store, is shown to the user
            ' with its full stack text and is not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the PropertyGrid resize event.
    ''' </summary>
    Private Sub PropertyGrid_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyGrid.Resize
        ' Below 400 pixels the value column gets half the width; for example, 300 gives 150. From
        ' 400 up, 200 pixels are left for the name column; for example, 600 gives a value column
        ' of 400.
        If PropertyGrid.Width < 400 Then
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width / 2
        Else
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width - 200
        End If
    End Sub

    ''' <summary>
    ''' Handles the PropertyGrid selected grid item changed event.
    ''' </summary>
    Private Sub PropertyGrid_SelectedGridItemChanged(ByVal sender As Object, ByVal e As RadPropertyGridEventArgs) Handles PropertyGrid.SelectedGridItemChanged
        Try
            ' A cleared selection leaves the text box and its Tag as they were.
            If IsNothing(e.Item) Then Exit Sub
            Dim RadPropertyStore As RadPropertyStore = DirectCast(PropertyGrid.SelectedObject, RadPropertyStore)
            If e.Item.GetType Is GetType(PropertyGridGroupItem) Then
                ' Enabled is set to False before the text is cleared. The TextChanged event that
                ' clearing raises is then ignored, so the previously tagged item is not blanked.
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                ' Boolean and Guid properties are never edited through the text box.
                If RadPropertyStore(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf RadPropertyStore(e.Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    ' Tag is set before Text. The TextChanged event raised by loading the text
                    ' therefore writes to the newly selected item and not to the previous one.
                    RadTextBox.Tag = RadPropertyStore(e.Item.Name)
                    ' A null value is tested before ToString is called, which would otherwise
                    ' throw.
                    If IsNothing(RadPropertyStore(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = nz(RadPropertyStore(e.Item.Name).Value.ToString, "")
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the RadTextBox text changed event.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadTextBox.TextChanged
        ' The cast sits outside the Try. An empty Tag gives Nothing, but it is only used when the
        ' box is enabled, and the selection code in this file enables the box only after it has
        ' assigned Tag.
        Dim RadPropertyStoreItem As PropertyStoreItem = DirectCast(RadTextBox.Tag, PropertyStoreItem)
        Try
            If RadTextBox.Enabled Then
                If RadPropertyStoreItem.PropertyType Is GetType(String) Then
                    RadPropertyStoreItem.Value = RadTextBox.Text
                ElseIf RadPropertyStoreItem.PropertyType Is GetType(Integer) Then
                    ' Blank text, or text that IsNumeric rejects, leaves the stored value
                    ' unchanged, so partly typed input is ignored until it forms a number. CInt
                    ' rounds to even: "12.6" gives 13 and "2.5" gives 2. "99999999999" passes
                    ' IsNumeric, but CInt then overflows, and the error is caught and shown.
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        RadPropertyStoreItem.Value = CInt(RadTextBox.Text)
                    End If
                ElseIf RadPropertyStoreItem.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        ' Property types other than String, Integer, Single, Double and Guid are
                        ' never written back.
                        RadPropertyStoreItem.Value = CSng(RadTextBox.Text)
                    End If
                ElseIf RadPropertyStoreItem.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        RadPropertyStoreItem.Value = CDbl(RadTextBox.Text)
                    End If
                ElseIf RadPropertyStoreItem.PropertyType Is GetType(Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        RadPropertyStoreItem.Value = New Guid(RadTextBox.Text)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the PropertyGrid validate event. In case the textbox loses focus and text change has not been fired it calls the save method.
    ''' </summary>
    Private Sub PropertyGrid_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles PropertyGrid.Validated
        Save()
    End Sub

#End Region

#Region "DataMapper"

    ''' <summary>
    ''' Saves the current definitions and loads the columns for the selected definition.
    ''' </summary>
    Public Sub DataMapperLoadColumns()
        ' Saving comes first so that edits to the current definition are not lost when LoadNode
        ' reloads the selected tree node. Test then runs against the freshly loaded state.
        Save()
        LoadNode(ImportTreeView.SelectedNode)
        Test()
    End Sub

    ''' <summary>
    ''' Prepares the delete of a column.
    ''' </summary>
    Public Sub DataMapperDeleteColumn()
        Try
            ' Exit For stops after the first selected row, so each call deletes at most one row.
            ' Exceptions are swallowed, so nothing visible happens when the call fails.
            For Each GridViewRowInfo As GridViewRowInfo In RadGridDataMapper.SelectedRows
                GridViewRowInfo.Delete()
                Exit For
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the data mapper changes to the database.
    ''' </summary>
    Public Sub DataMapperSave()
        Dim NoOfDeletedRows As Integer = 0
        Dim DeleteRows As Boolean
        Dim CurrentRowNo As Integer = 0
        Dim ErrorMessage As String = ""
        Try
            If Not IsNothing(RadGridDataMapper.CurrentRow) Then
                ' The current row index is remembered before saving so the Finally block can make
                ' that row current again after reformatting.
                CurrentRowNo = RadGridDataMapper.CurrentRow.Index
            End If
            ' EndEdit commits the cell being edited into the bound table, so GetChanges below can
            ' see it.
            RadGridDataMapper.EndEdit()
            If IsNothing(RadGridDataMapper.Tag) Then Exit Sub
            Dim ImportDefinition As ImportDefinition = RadGridDataMapper.Tag
            Dim Table As dbTable = ImportDefinition.CTable
            If IsNothing(Table) Then Exit Sub
            ' With nothing pending, the sub exits early. The Finally block still runs and
            ' re-enables and formats the grid.
            If IsNothing(Table.DataTable.GetChanges) Then Exit Sub
            ' The grid stays disabled while the save runs. Finally re-enables it on success, early
            ' exit or error.
            RadGridDataMapper.Enabled = False
            With Table.DataTable
                ' .Rows still contains deleted rows, and their RowState can be read, which is how
                ' they are counted here.
                For Each DataRow As DataRow In .Rows
                    If DataRow.RowState = DataRowState.Deleted Then
                        NoOfDeletedRows = NoOfDeletedRows + 1
                    ElseIf DataRow.RowState = DataRowState.Added Or DataRow.RowState = DataRowState.Modified Then
                        For ColumnNo As Integer = 0 To .Columns.Count - 1
                            ' In added or modified rows, empty strings become DBNull and null
                            ' Booleans become False. For example, a text cell holding "" is stored
                            ' as NULL and an unset checkbox as False.
                            If .Columns(ColumnNo).DataType.Name = "String" Then
                                If IsDBNull(DataRow(ColumnNo)) Then
                                ElseIf DataRow(ColumnNo) = "" Then
                                    DataRow(ColumnNo) = DBNull.Value
                                End If
                            ElseIf .Columns(ColumnNo).DataType.Name = "Boolean" Then
                                If IsDBNull(DataRow(ColumnNo)) Then
                                    DataRow(ColumnNo) = False
                                End If
                            End If
                        Next
                    End If
                Next
                ' A single Yes/No prompt covers all pending changes whenever at least one row is
                ' deleted.
                If NoOfDeletedRows > 0 Then
                    DeleteRows = MessageBox.Show("Delete Rows?", "", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes
                End If
                ' Answering No rejects every pending change in the table, including added and
                ' modified rows, not only the deletions.
                If NoOfDeletedRows > 0 And DeleteRows = False Then
                    If Not Table.DataTable Is Nothing Then Table.DataTable.RejectChanges()
                    Exit Sub
                End If
                Table.Save(ErrorMessage)
                ' ImportColumns is rebuilt from the saved table rows so that the in-memory
                ' definition matches what was written.
                ImportDefinition.ImportColumns.Clear()
                For Each DataRow As DataRow In .Rows
                    ImportDefinition.ImportColumns.Add(New ImportColumn(ImportDefinition, DataRow))
                Next
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            RadGridDataMapper.Enabled = True
            RadGridDataMapperFormat()
            ' The remembered row is made current again only when its index is above 1 and the grid
            ' has rows.
            If RadGridDataMapper.Rows.Count > 0 AndAlso CurrentRowNo > 1 AndAlso Not IsNothing(RadGridDataMapper.Rows(CurrentRowNo)) Then
                RadGridDataMapper.Rows(CurrentRowNo).IsCurrent = True
            End If
        End Try

    End Sub

#End Region

#Region "Status"

    ''' <summary>
    ''' Saves the grid changes to the underlaying database.
    ''' </summary>
    Public Sub StatusSave()
        Dim ErrorMessage As String = ""
        Try
            Dim ImportDefinition As ImportDefinition
            ' Only modified rows are saved, each through its own ImportDefinition. The grid is
            ' disabled while each save runs.
            For Each GridViewRowInfo As GridViewRowInfo In RadGridStatus.Rows
                If GridViewRowInfo.IsModified Then
                    RadGridStatus.Enabled = False
                    ImportDefinition = DirectCast(GridViewRowInfo.DataBoundItem, ImportDefinition)
                    ImportDefinition.Save()
                    RadGridStatus.Enabled = True
                End If
            Next
            ' RefreshDefinition runs once, after all the rows have been saved.
            RefreshDefinition()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Catches the rowschanged in the status grid to save changes and update the treeview
    ''' </summary>
    Private Sub RadGridStatus_RowsChanged(ByVal sender As Object, ByVal e As GridViewCollectionChangedEventArgs) Handles RadGridStatus.RowsChanged
        ' Rows-changed events are ignored when the grid is bound to a DataTable. The handler acts
        ' only when the rows are ImportDefinition objects.
        If TypeOf RadGridStatus.DataSource Is DataTable Then Exit Sub
        ' Only item edits are saved here; added or removed rows are not.
        If e.Action = Telerik.WinControls.Data.NotifyCollectionChangedAction.ItemChanged Then
            For Each newItem In e.NewItems
                ' Each changed definition is saved at once. The grid and the selected tree node
                ' are then reformatted to show the new status.
                DirectCast(newItem.DataBoundItem, ImportDefinition).Save()
            Next
            RadGridStatusFormat()
            FormatNode(ImportTreeView.SelectedNode)
        End If
    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Transfers double clicked column name to the datamapper when an input is clicked in the status window.
    ''' </summary>
    Private Sub RadGridDataMapper_CellDoubleClick(ByVal sender As Object, ByVal e As GridViewCellEventArgs) Handles RadGridDataMapper.CellDoubleClick
        ' The expression uses the current column of RadGridInput, not the clicked cell. For
        ' example, Table1 "Orders" with field "Amount" writes "Orders.Amount" into the DataExpr
        ' cell of the double-clicked mapper row. The selected tree node's Tag must be an
        ' ImportDefinition.
        If Not IsNothing(RadGridInput.CurrentColumn) Then
            Dim ImportDefinition As ImportDefinition = ImportTreeView.SelectedNode.Tag
            Dim Expression As String = ImportDefinition.Table1 & "." & RadGridInput.CurrentColumn.FieldName
            e.Row.Cells("DataExpr").Value = Expression
        End If
    End Sub

    ''' <summary>
    ''' Handles the closing of a dock window.
    ''' </summary>
    Private Sub RadDock_DockWindowClosing(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Docking.DockWindowCancelEventArgs) Handles RadDock.DockWindowClosing
    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Export of the current data in the radgridview in the format of the passed FileFormat.
    ''' </summary>
    ''' <param name="FileFormat">File format in which the data should be exported.</param>
    Public Sub BasicExport(ByVal FileFormat As Import.FileFormat, Optional ByVal Filename As String = "", Optional ByVal OpenExportFile As Boolean = True)
        Try
            ' The save dialog opens only when no file name is passed in. Its filter is chosen by
            ' format, and both Excel formats use the .xls filter.
            If Filename = "" Then
                If FileFormat = Import.FileFormat.ExcelFile Then
                    Me.SaveFileDialog.Filter = "Excel (*.xls)|*.xls"
                ElseIf FileFormat = Import.FileFormat.ExcelMLFile Then
                    Me.SaveFileDialog.Filter = "Excel (*.xls)|*.xls"
                ElseIf FileFormat = Import.FileFormat.CSVFile Then
                    Me.SaveFileDialog.Filter = "CSV (*.csv)|*.csv"
                ElseIf FileFormat = Import.FileFormat.PdfFile Then
                    Me.SaveFileDialog.Filter = "PDF (*.pdf)|*.pdf"
                End If
                ' Cancelling the dialog ends the export without writing anything.
                If Me.SaveFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                If Me.SaveFileDialog.FileName.Equals(String.Empty) Then
                    MsgBox("Please enter a file name.")
                    Exit Sub
                End If
                Filename = Me.SaveFileDialog.FileName
            End If

            Select Case FileFormat
                Case Import.FileFormat.ExcelFile

                Case Import.FileFormat.ExcelMLFile
                    'Instantiate the exporter.
                    Dim exporter As ExportToExcelML
                    ' Visual styling is kept, hidden columns are skipped and only bottom summaries
                    ' are written. The sheet takes the text of the selected tree node as its name.
                    exporter = New ExportToExcelML(Me.RadGridInput)
                    exporter.ExportVisualSettings = True
                    exporter.HiddenColumnOption = Export.HiddenOption.DoNotExport
                    exporter.SummariesExportOption = SummariesOption.ExportOnlyBottom
                    exporter.SheetName = Me.ImportTreeView.SelectedNode.Text
                    exporter.RunExport(Filename)
                Case Import.FileFormat.CSVFile
                    Dim exportToCSV1 As New ExportToCSV(Me.RadGridInput)
                    ' Columns are separated by semicolons, hidden columns are skipped and
                    ' summaries are left out.
                    exportToCSV1.ColumnDelimiter = ";"
                    exportToCSV1.HiddenColumnOption = Export.HiddenOption.DoNotExport
                    exportToCSV1.SummariesExportOption = SummariesOption.DoNotExport
                    exportToCSV1.RunExport(Filename)
                Case Import.FileFormat.PdfFile
                    Dim exportToPDF1 As New ExportToPDF(Me.RadGridInput)
                    exportToPDF1.HiddenColumnOption = Export.HiddenOption.DoNotExport
                    exportToPDF1.SummariesExportOption = SummariesOption.ExportOnlyBottom
                    exportToPDF1.RunExport(Filename)
            End Select


            If OpenExportFile Then
                Try
                    ' Process.Start with a file path opens the file in the program associated with
                    ' its type. A failure there is reported on its own, and the export already
                    ' written stays in place.
                    Process.Start(Filename)
                Catch ex As Exception
                    Dim message As String = String.Format("The file cannot be opened on your system." & vbLf & "Error message: {0}", ex.Message)
                    RadMessageBox.Show(message, "Open File", MessageBoxButtons.OK, RadMessageIcon.Error)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the input dataset in xml format to the working directory.
    ''' </summary>
    Public Sub ExportInputDataSet()
        Try
            Dim Filename As String
            ' For example, a working path of "C:\Work" and an import named "Sales" give
            ' "C:\Work\Sales.xml". WriteSchema stores the schema inside the file, so column types
            ' survive a reload. Any error is swallowed without a message.
            Filename = Sys.WrkPath & "\" & Import.Import & ".xml"
            Import.DSet1.WriteXml(Filename, XmlWriteMode.WriteSchema)
            MsgBox("Data written to: " & Filename)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Carries out the export of the input dataset of the import to an Excel file with the same name in the working directory overwriting an existing file with the same filename.
    ''' </summary>
    Public Sub ExportInputDataSetExcel()
        ' Delegates to ExportDataSetExcel with the input dataset DSet1. ExportOutputDataSetExcel
        ' differs only in passing DSet2.
        ExportDataSetExcel(Import.DSet1)
    End Sub

    ''' <summary>
    ''' Carries out the export of the output dataset of the import to an Excel file with the same name in the working directory overwriting an existing file with the same filename.
    ''' </summary>
    Public Sub ExportOutputDataSetExcel()
        ExportDataSetExcel(Import.DSet2)
    End Sub

#End Region

End Class
