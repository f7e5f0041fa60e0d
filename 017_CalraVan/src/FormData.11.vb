Option Compare Text

Imports MetaDataUtilities2
Imports Utilities.Strings
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.Export

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

#Region "Grid"

    ''' <summary>
    ''' Binds DTab to the grid through BindingSource, with one column for each meta column that is
    ''' not skipped, in the order ReOrder gives (AddColumns), then styles the cells. Read-only forms allow no edits.
    ''' </summary>
    Public Sub LoadGrid()
        Try
            BindingSource = New BindingSource(DTab, Nothing)
            RadGrid.AutoGenerateColumns = False
            RadGrid.DataSource = Nothing
            If IsNothing(metaDBTable) Then
                RadGrid.AutoGenerateColumns = True
            Else
                metaDBTable.ReOrder(DTab)
                AddColumns()
            End If
            RadGrid.DataSource = BindingSource
            RadGrid.ReadOnly = FormReadOnly
            RadGrid.AllowAddNewRow = Not FormReadOnly
            RadGrid.ShowGroupPanel = metaForm.GroupRows
            AddColumnStyles()
            If IsNothing(RadGrid.CurrentRow) AndAlso RadGrid.Rows.Count > 0 Then RadGrid.CurrentRow = RadGrid.Rows(0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the grid column for one meta column: a combo box for a column with a pick list (the
    ''' table of its name that FormDataRowSource loaded), a check box for Booleans, a date for
    ''' dates, a number for numbers and text otherwise. Locked columns get a grey style.
    ''' </summary>
    Public Sub AddColumn(ByVal Grid As RadGridView, ByVal MetaDBColumn As metaDBColumn, ByRef Style As ColumnStyleType)
        Dim Column As GridViewDataColumn
        Dim DCol As DataColumn = DTab.Columns(MetaDBColumn.Column)
        If DSet.DataSet.Tables.Contains(MetaDBColumn.Column) Then
            Dim Combo As New GridViewComboBoxColumn
            Combo.DataSource = DSet.DataSet.Tables(MetaDBColumn.Column)
            Combo.ValueMember = "Value"
            Combo.DisplayMember = "Display"
            Column = Combo
        ElseIf IsNothing(DCol) Then
            Column = New GridViewTextBoxColumn
        ElseIf DCol.DataType Is GetType(Boolean) Then
            Column = New GridViewCheckBoxColumn
        ElseIf DCol.DataType Is GetType(DateTime) Then
            Column = New GridViewDateTimeColumn
        ElseIf DCol.DataType Is GetType(Integer) OrElse DCol.DataType Is GetType(Short) OrElse DCol.DataType Is GetType(Long) OrElse DCol.DataType Is GetType(Byte) _
            OrElse DCol.DataType Is GetType(Single) OrElse DCol.DataType Is GetType(Double) OrElse DCol.DataType Is GetType(Decimal) Then
            Column = New GridViewDecimalColumn
        Else
            Column = New GridViewTextBoxColumn
        End If
        Column.Name = MetaDBColumn.Column
        Column.FieldName = MetaDBColumn.Column
        Column.HeaderText = MetaDBColumn.Caption
        If MetaDBColumn.Unit <> "" And InStr(MetaDBColumn.Caption, "[") = 0 Then Column.HeaderText += " " + MetaDBColumn.Unit
        If MetaDBColumn.Format <> "" Then Column.FormatString = "{0:" + MetaDBColumn.Format + "}"
        If MetaDBColumn.Width > 0 Then Column.Width = MetaDBColumn.Width
        Column.IsVisible = MetaDBColumn.Visible
        Column.ReadOnly = MetaDBColumn.Locked Or FormReadOnly
        Grid.Columns.Add(Column)

        Style.MetaDBColumn = MetaDBColumn
        If MetaDBColumn.Locked Then
            Style.bBackColor = True
            Style.BackColor = Color.FromArgb(230, 230, 230)
        End If
        Style.CustomStyle = Style.bForeColor Or Style.bBackColor
    End Sub

    ''' <summary>
    ''' Gives every cell its column's colours, which also clears the marks DirtyStateChanged set on
    ''' edited cells.
    ''' </summary>
    Public Sub AddColumnStyles()
        Try
            For Each Row As GridViewRowInfo In RadGrid.Rows
                For i As Integer = 0 To RadGrid.Columns.Count - 1
                    With Row.Cells(i).Style
                        .CustomizeFill = True
                        .DrawFill = True
                        .BackColor = If(ColumnStyle(i).bBackColor, ColumnStyle(i).BackColor, Color.White)
                        .ForeColor = If(ColumnStyle(i).bForeColor, ColumnStyle(i).ForeColor, Color.Black)
                    End With
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridResize()
        Dim nColumns As Integer = Me.RadGrid.Columns.Count
        If nColumns = 0 Then Exit Sub
        For Each Col As Telerik.WinControls.UI.GridViewDataColumn In Me.RadGrid.Columns
            Col.AutoSizeMode = BestFitColumnMode.AllCells Or BestFitColumnMode.DisplayedCells Or BestFitColumnMode.HeaderCells
        Next
        Me.RadGrid.BestFitColumns()
        'Set the column width of last column to fit the grid width
        Dim iTotalColWidth As Integer = 0
        For i As Integer = 0 To nColumns - 2
            iTotalColWidth += Me.RadGrid.Columns.Item(i).Width
        Next
        If iTotalColWidth < Me.RadGrid.Width - Me.RadGrid.TableElement.RowHeaderColumnWidth Then
            Me.RadGrid.Columns.Item(nColumns - 1).Width = Me.RadGrid.Width - Me.RadGrid.TableElement.RowHeaderColumnWidth - iTotalColWidth - 20
        End If
    End Sub

    ''' <summary>
    ''' Shows the values of DataRow in the detail window's property grid (the items AddColumns
    ''' made). Null Booleans show False and other nulls show empty.
    ''' </summary>
    Public Sub SetPropertyGridValues(ByVal DataRow As DataRow)
        Try
            Dim PropertyStore As RadPropertyStore = TryCast(PropertyGridValues.SelectedObject, RadPropertyStore)
            If IsNothing(PropertyStore) OrElse IsNothing(DataRow) Then Exit Sub
            For Each Item As PropertyStoreItem In PropertyStore
                If DataRow.Table.Columns.Contains(Item.PropertyName) Then
                    If IsDBNull(DataRow(Item.PropertyName)) Then
                        Item.Value = If(Item.PropertyType Is GetType(Boolean), CObj(False), CObj(""))
                    Else
                        Item.Value = DataRow(Item.PropertyName)
                    End If
                End If
            Next
            PropertyGridValues.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the current row as DataRow (its keys as KeyValues) and the selected rows as DataRows, shows the current row in
    ''' the detail window and, with bCoordinate, has the page load the child forms for them.
    ''' </summary>
    Public Sub SelectionChanged(Optional ByVal bCoordinate As Boolean = True)
        Try
            DataRows.Clear()
            For Each Row As GridViewRowInfo In RadGrid.SelectedRows
                If TypeOf Row.DataBoundItem Is DataRowView Then DataRows.Add(CType(Row.DataBoundItem, DataRowView).Row)
            Next
            If Not IsNothing(RadGrid.CurrentRow) AndAlso TypeOf RadGrid.CurrentRow.DataBoundItem Is DataRowView Then
                DataRow = CType(RadGrid.CurrentRow.DataBoundItem, DataRowView).Row
                If DataRows.Count = 0 Then DataRows.Add(DataRow)
                If Not IsNothing(KeyNames) AndAlso Not IsNothing(KeyValues) Then
                    For i As Integer = 0 To Math.Min(KeyNames.Count, KeyValues.Length) - 1
                        If DataRow.Table.Columns.Contains(KeyNames(i)) Then KeyValues(i) = DataRow(KeyNames(i))
                    Next
                End If
                DetailWindow.Enabled = True
                SetPropertyGridValues(DataRow)
            Else
                DataRow = Nothing
                DetailWindow.Enabled = False
            End If
            If bCoordinate AndAlso Not IsNothing(FormPage) AndAlso Not IsNothing(metaFormRelation) Then
                FormPage.FormCoordinateChildren(metaFormRelation, DTab, DataRow, DataRows)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles RadGrid.CurrentRowChanged
        If bLoading Then Exit Sub
        SelectionChanged(True)
    End Sub

    ''' <summary>
    ''' Groups the grid by the form's GroupColumns, a comma-separated list of column names.
    ''' </summary>
    Public Sub AddGrouping()
        Try
            RadGrid.GroupDescriptors.Clear()
            For Each Name As String In Split(nz(metaForm.GroupColumns, ""), ",")
                If Trim(Name) <> "" AndAlso DTab.Columns.Contains(Trim(Name)) Then
                    RadGrid.GroupDescriptors.Add(New GroupDescriptor(Trim(Name)))
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The column window lists the table's column groups (one row per metaDBTableGroup), and
    ''' beneath each group the cells that RadGridMeta_RowSourceNeeded fills for its columns.
    ''' </summary>
    Public Sub LoadMetaGrid()
        Try
            If IsNothing(metaDBTable) Then Exit Sub
            If RadGridMeta.Columns.Count = 0 Then
                RadGridMeta.Columns.Add(New GridViewCheckBoxColumn("GroupVisible"))
                RadGridMeta.Columns.Add(New GridViewDecimalColumn("Group"))
                RadGridMeta.Columns.Add(New GridViewTextBoxColumn("Description"))
                Dim Template As New GridViewTemplate
                For Each Name As String In Split("Group,Sequence,Column,Caption,Unit,Visible,Key,Mandatory,Required,Autonumber,Internal,Enabled,Locked,Combo,RowSource,SQLManagerRowSource,Check,CheckSource,SQLManagerCheckSource,Fill,Skip,DefaultValue,Format,DataType,Size,ColumnType,PTable", ",")
                    If InStr("Visible-Key-Mandatory-Required-Autonumber-Internal-Enabled-Locked-Combo-Check-Skip-Fill", Name, CompareMethod.Binary) > 0 Then
                        Template.Columns.Add(New GridViewCheckBoxColumn(Name))
                    ElseIf Name.StartsWith("SQLManager") Then
                        Template.Columns.Add(New GridViewCommandColumn(Name))
                    Else
                        Template.Columns.Add(New GridViewTextBoxColumn(Name))
                    End If
                Next
                Template.HierarchyDataProvider = New GridViewEventRowSourceProvider(Template)
                RadGridMeta.MasterTemplate.Templates.Add(Template)
            End If
            RadGridMeta.DataSource = metaDBTable.MetaDBTableGroups
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows in the status bar when the form's data were read.
    ''' </summary>
    Public Sub SetActiveCacheDate()
        cFormMain.Msg.Text = ""
        If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DTab) Then cFormMain.Msg.Text = Text & ": " & Now.ToString("yyyy-MM-dd HH:mm")
    End Sub

    Public Sub SetActiveWindow()
        ' The page's SetActiveWindow calls this after taking the window, so this only takes the form
        ' (calling back into the page would recurse without end).
        cFormData = Me
        SetActiveCacheDate()
    End Sub

#End Region

#Region "Commands"

    ''' <summary>
    ''' Reloads the data with FormWhere as the new filter (kept when empty); with SaveFirst the
    ''' changes are saved first, otherwise they are lost.
    ''' </summary>
    Public Sub RefreshData(Optional ByVal FormWhere As String = "", Optional ByVal SaveFirst As Boolean = False)
        Try
            If SaveFirst Then Save("")
            If FormWhere <> "" Then Me.FormWhere = FormWhere
            If Not IsNothing(DTab) AndAlso ConnectData <> "" Then DTab = Nothing
            FormLoad(False)
            SelectionChanged(True)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the columns and styles from the metadata without reading the data again.
    ''' </summary>
    Public Sub RefreshDesign()
        Try
            If IsNothing(DTab) Then Exit Sub
            LoadGrid()
            LoadMetaGrid()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save(Optional ByRef ErrorString As String = "")
        RadGrid.EndEdit()
        If Not IsNothing(BindingSource) Then BindingSource.EndEdit()
        SaveRadGrid()
    End Sub

    Public Sub Cancel()
        RadGrid.CancelEdit()
        RejectChanges()
    End Sub

    ''' <summary>Changes are saved before a drawing, report or model is made from the rows.</summary>
    Public Sub SaveDrawing(ByVal DrawingId As Guid)
        Save("")
    End Sub

    Public Sub SaveReport(ByVal ReportId As Guid)
        Save("")
    End Sub

    Public Sub SaveMBuilder(ByVal ItemId As Guid)
        Save("")
    End Sub

    Public Sub NewRow()
        If FormReadOnly Then Exit Sub
        Dim Row As DataRow = DTab.NewRow
        DTab.Rows.Add(Row)
        RadGrid.CurrentRow = RadGrid.Rows(RadGrid.Rows.Count - 1)
    End Sub

    Public Sub Delete()
        If FormReadOnly Then Exit Sub
        For Each Row As DataRow In New List(Of DataRow)(DataRows)
            If Row.RowState <> DataRowState.Deleted AndAlso Row.RowState <> DataRowState.Detached Then Row.Delete()
        Next
        Save("")
    End Sub

    ''' <summary>
    ''' Copies the selected cells (or the selected rows) to the clipboard as tab-separated text.
    ''' </summary>
    Public Sub Copy()
        Try
            Dim Data As DataObject = RadGrid.GetClipboardContent()
            If Not IsNothing(Data) Then Clipboard.SetDataObject(Data)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a copy of each selected row, leaving out the key columns.
    ''' </summary>
    Public Sub CopyAndPasteAppend()
        If FormReadOnly Then Exit Sub
        For Each Row As DataRow In New List(Of DataRow)(DataRows)
            Dim NewRow As DataRow = DTab.NewRow
            For Each Col As DataColumn In DTab.Columns
                If Not KeyNames.Contains(Col.ColumnName) AndAlso Not Col.AutoIncrement Then NewRow(Col) = Row(Col)
            Next
            DTab.Rows.Add(NewRow)
        Next
    End Sub

    ''' <summary>
    ''' Pastes tab-separated rows from the clipboard into the current row and the rows below it,
    ''' column by column from the current column.
    ''' </summary>
    Public Sub Paste()
        If FormReadOnly Then Exit Sub
        PasteRows(False, False)
    End Sub

    Public Sub PasteAppend()
        If FormReadOnly Then Exit Sub
        PasteRows(True, False)
    End Sub

    ''' <summary>
    ''' As PasteAppend, with the first clipboard line naming the columns (by column name or caption).
    ''' </summary>
    Public Sub PasteAppendMatch()
        If FormReadOnly Then Exit Sub
        PasteRows(True, True)
    End Sub

    Private Sub PasteRows(ByVal Append As Boolean, ByVal MatchColumns As Boolean)
        Try
            Dim Lines() As String = Split(Replace(Clipboard.GetText(), vbCrLf, vbLf), vbLf)
            Dim Columns As New List(Of String)
            Dim First As Integer = 0
            If MatchColumns Then
                For Each Name As String In Split(Lines(0), vbTab)
                    Dim Found As String = ""
                    For Each Col As GridViewDataColumn In RadGrid.Columns
                        If Col.Name = Trim(Name) Or Col.HeaderText = Trim(Name) Then Found = Col.FieldName
                    Next
                    Columns.Add(Found)
                Next
                First = 1
            Else
                Dim Start As Integer = If(IsNothing(RadGrid.CurrentColumn), 0, RadGrid.Columns.IndexOf(RadGrid.CurrentColumn))
                For i As Integer = Start To RadGrid.Columns.Count - 1
                    Columns.Add(RadGrid.Columns(i).FieldName)
                Next
            End If
            Dim RowIndex As Integer = If(Append Or IsNothing(RadGrid.CurrentRow), -1, RadGrid.Rows.IndexOf(RadGrid.CurrentRow))
            For l As Integer = First To Lines.Length - 1
                If Lines(l) = "" Then Continue For
                Dim Row As DataRow
                If RowIndex >= 0 AndAlso RowIndex < RadGrid.Rows.Count AndAlso TypeOf RadGrid.Rows(RowIndex).DataBoundItem Is DataRowView Then
                    Row = CType(RadGrid.Rows(RowIndex).DataBoundItem, DataRowView).Row
                    RowIndex += 1
                Else
                    Row = DTab.NewRow
                    DTab.Rows.Add(Row)
                End If
                Dim Values() As String = Split(Lines(l), vbTab)
                For c As Integer = 0 To Math.Min(Values.Length, Columns.Count) - 1
                    If Columns(c) <> "" AndAlso DTab.Columns.Contains(Columns(c)) AndAlso Not DTab.Columns(Columns(c)).ReadOnly Then
                        Row(Columns(c)) = If(Values(c) = "", DBNull.Value, CObj(Values(c)))
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the current column of the rows below the current row with its value; Fill leaves set
    ''' cells, FillReplace overwrites them and FillSelectedCellsReplace overwrites the selected
    ''' cells only.
    ''' </summary>
    Public Sub Fill()
        FillDown(False)
    End Sub

    Public Sub FillReplace()
        FillDown(True)
    End Sub

    Private Sub FillDown(ByVal Replace As Boolean)
        If FormReadOnly OrElse IsNothing(RadGrid.CurrentRow) OrElse IsNothing(RadGrid.CurrentColumn) Then Exit Sub
        Dim Name As String = RadGrid.CurrentColumn.FieldName
        Dim Value As Object = RadGrid.CurrentRow.Cells(Name).Value
        For i As Integer = RadGrid.Rows.IndexOf(RadGrid.CurrentRow) + 1 To RadGrid.Rows.Count - 1
            If Replace OrElse IsNothing(RadGrid.Rows(i).Cells(Name).Value) OrElse IsDBNull(RadGrid.Rows(i).Cells(Name).Value) Then
                RadGrid.Rows(i).Cells(Name).Value = Value
            End If
        Next
    End Sub

    Public Sub FillSelectedCellsReplace()
        If FormReadOnly OrElse IsNothing(RadGrid.CurrentCell) Then Exit Sub
        Dim Value As Object = RadGrid.CurrentCell.Value
        For Each Cell As DataGridViewCell In RadGrid.SelectedCells
            If Not Cell.ReadOnly Then Cell.Value = Value
        Next
    End Sub

    Public Sub ClearSelectedCells()
        If FormReadOnly Then Exit Sub
        For Each Cell As DataGridViewCell In RadGrid.SelectedCells
            If Not Cell.ReadOnly Then Cell.Value = DBNull.Value
        Next
    End Sub

    Public Sub LowerCase()
        ChangeCase(VbStrConv.Lowercase)
    End Sub

    Public Sub UpperCase()
        ChangeCase(VbStrConv.Uppercase)
    End Sub

    Public Sub TitleCase()
        ChangeCase(VbStrConv.ProperCase)
    End Sub

    Private Sub ChangeCase(ByVal Conversion As VbStrConv)
        If FormReadOnly Then Exit Sub
        For Each Cell As DataGridViewCell In RadGrid.SelectedCells
            If Not Cell.ReadOnly AndAlso TypeOf Cell.Value Is String Then Cell.Value = StrConv(Cell.Value, Conversion)
        Next
    End Sub

    Public Sub FindAndReplace()
        Dim cFormFindReplace As New FormFindReplace(Me)
        cFormFindReplace.Show()
    End Sub

    ''' <summary>
    ''' Shows only the rows where some column holds FilterText (any case); an empty text shows all.
    ''' </summary>
    Public Sub Filter(ByVal FilterText As String)
        Try
            ' The rows are filtered through RadGrid_CustomFiltering, which reads FilterText.
            Me.FilterText = FilterText
            RadGrid.EnableCustomFiltering = (FilterText <> "")
            RadGrid.MasterTemplate.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With a column "Active", shows only the active rows, or all rows again.
    ''' </summary>
    Public Sub ToggleActiveFilter()
        If IsNothing(BindingSource) OrElse Not DTab.Columns.Contains("Active") Then Exit Sub
        ActiveFilterOn = Not ActiveFilterOn
        BindingSource.Filter = If(ActiveFilterOn, "Active = True", Nothing)
    End Sub

    Public Sub Search()
        Dim cFormSearch As New FormSearch(Me)
        cFormMain.DockMain.FloatWindow(New HostWindow(cFormSearch))
    End Sub

    Public Sub SearchAll()
        RefreshData("-", False)
    End Sub

    Public Sub SortAsc()
        Sort(ListSortDirection.Ascending)
    End Sub

    Public Sub SortDesc()
        Sort(ListSortDirection.Descending)
    End Sub

    Private Sub Sort(ByVal Direction As ListSortDirection)
        If IsNothing(RadGrid.CurrentColumn) Then Exit Sub
        RadGrid.SortDescriptors.Clear()
        RadGrid.SortDescriptors.Add(New SortDescriptor(RadGrid.CurrentColumn.FieldName, Direction))
    End Sub

    Public Sub RemoveSort()
        RadGrid.SortDescriptors.Clear()
    End Sub

    Public Sub Group()
        RadGrid.EnableGrouping = Not RadGrid.EnableGrouping
        If RadGrid.EnableGrouping Then AddGrouping() Else RadGrid.GroupDescriptors.Clear()
    End Sub

    Public Sub ToggleGroupPanel()
        RadGrid.ShowGroupPanel = Not RadGrid.ShowGroupPanel
    End Sub

    Public Sub ExpandAllGroups()
        For Each Row As GridViewRowInfo In RadGrid.ChildRows
            Row.IsExpanded = True
        Next
    End Sub

    Public Sub CloseAllGroups()
        For Each Row As GridViewRowInfo In RadGrid.ChildRows
            Row.IsExpanded = False
        Next
    End Sub

    ''' <summary>
    ''' Keeps the grouping columns as the form's GroupColumns and saves the form.
    ''' </summary>
    Public Sub SaveGrouping()
        Dim Names As New List(Of String)
        For Each GD As GroupDescriptor In RadGrid.GroupDescriptors
            For Each GP In GD.GroupNames
                Names.Add(GP.PropertyName)
            Next
        Next
        metaForm.GroupColumns = Join(Names.ToArray, ",")
        metaForm.GroupRows = Names.Count > 0
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Keeps the grid's column widths and visibility in the metadata and saves the form's table.
    ''' </summary>
    Public Sub SaveSettings()
        Try
            If IsNothing(metaDBTable) Then Exit Sub
            For Each Col As GridViewDataColumn In RadGrid.Columns
                For Each MetaDBColumn As metaDBColumn In metaDBTable.MetaDBColumns
                    If MetaDBColumn.Column = Col.FieldName Then
                        MetaDBColumn.Width = Col.Width
                        MetaDBColumn.Visible = Col.IsVisible
                    End If
                Next
            Next
            metaDBTable.Save()
            metaForm.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub FitColumns()
        RadGridResize()
    End Sub

    Public Sub FitRows()
        RadGrid.AutoSizeRows = Not RadGrid.AutoSizeRows
    End Sub

    Public Sub SelectAll()
        RadGrid.SelectAll()
    End Sub

    Public Sub RowSelect()
        RadGrid.SelectionMode = GridViewSelectionMode.FullRowSelect
    End Sub

    Public Sub CellSelect()
        RadGrid.SelectionMode = GridViewSelectionMode.CellSelect
    End Sub

    ''' <summary>
    ''' Shows or hides the image window.
    ''' </summary>
    Public Sub DisplayImage(ByVal Hide As Boolean)
        ImageWindow.DockState = If(Hide, DockState.Hidden, DockState.Docked)
    End Sub

    ''' <summary>
    ''' Exports the grid's rows as Excel, CSV or PDF to FileName (asked for when empty) and opens
    ''' the file when OpenFile.
    ''' </summary>
    Public Sub Export(ByVal Format As SpreadExportFormat, ByVal FileName As String, ByVal OpenFile As Boolean)
        Try
            Dim Extension As String = If(Format = SpreadExportFormat.Csv, "csv", If(Format = SpreadExportFormat.Pdf, "pdf", "xlsx"))
            If FileName = "" Then
                Dim Dialog As New SaveFileDialog
                Dialog.InitialDirectory = Sys.WrkPath
                Dialog.FileName = metaForm.FormName & "." & Extension
                Dialog.Filter = UCase(Extension) & " (*." & Extension & ")|*." & Extension
                If Dialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                FileName = Dialog.FileName
            End If
            Dim SpreadExport As New GridViewSpreadExport(RadGrid)
            SpreadExport.ExportFormat = Format
            SpreadExport.SheetName = metaForm.FormName
            SpreadExport.HiddenColumnOption = HiddenOption.DoNotExport
            SpreadExport.RunExport(FileName, New SpreadExportRenderer())
            If OpenFile Then System.Diagnostics.Process.Start(FileName)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the data set (the form's table and its pick lists) as XML to FileName (asked for
    ''' when empty).
    ''' </summary>
    Public Sub ExportDS(ByVal FileName As String)
        Try
            If FileName = "" Then
                Dim Dialog As New SaveFileDialog
                Dialog.InitialDirectory = Sys.WrkPath
                Dialog.FileName = metaForm.FormName & ".xml"
                Dialog.Filter = "XML (*.xml)|*.xml"
                If Dialog.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
                FileName = Dialog.FileName
            End If
            DSet.DataSet.WriteXml(FileName, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function GridPrintDocument() As RadPrintDocument
        Dim Document As New RadPrintDocument
        Document.AssociatedObject = RadGrid
        Document.MiddleHeader = Text
        Return Document
    End Function

    Public Sub Print()
        Try
            Dim Dialog As New PrintDialog
            Dialog.Document = GridPrintDocument()
            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then Dialog.Document.Print()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PrintPreview()
        Try
            PrintPreviewDialog = New RadPrintPreviewDialog()
            PrintPreviewDialog.Document = GridPrintDocument()
            PrintPreviewDialog.StartPosition = FormStartPosition.CenterScreen
            PrintPreviewDialog.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PrintSettings()
        Try
            GridViewPrintSettingsDialog = New GridViewPrintSettingsDialog()
            GridViewPrintSettingsDialog.ShowPreviewButton = False
            GridViewPrintSettingsDialog.PrintDocument = GridPrintDocument()
            GridViewPrintSettingsDialog.StartPosition = FormStartPosition.CenterScreen
            If GridViewPrintSettingsDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then PrintPreview()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The FormWhere that selects the given rows (the selected rows when Nothing) by their keys.
    ''' </summary>
    Public Function FormWhereSelection(ByVal Rows As List(Of DataRow)) As String
        If IsNothing(Rows) Then Rows = DataRows
        Dim Wheres As New List(Of String)
        For Each Row As DataRow In Rows
            Dim Keys As New List(Of String)
            For Each Key As String In KeyNames
                If TypeOf Row(Key) Is Guid Then
                    Keys.Add("[" & Key & "] = '{" & Row(Key).ToString & "}'")
                ElseIf TypeOf Row(Key) Is String Then
                    Keys.Add("[" & Key & "] = '" & Replace(Row(Key), "'", "''") & "'")
                Else
                    Keys.Add("[" & Key & "] = " & Str(Row(Key)).Trim)
                End If
            Next
            If Keys.Count > 0 Then Wheres.Add("(" & Join(Keys.ToArray, " AND ") & ")")
        Next
        If Wheres.Count = 0 Then Return ""
        Return "Select * From [" & DBTableName & "] Where " & Join(Wheres.ToArray, " OR ")
    End Function

    ''' <summary>
    ''' A tool's page: opened on the current row (PageOpen), on the selected rows (PageOpenDetail)
    ''' or on the current row's Jupiter database (JupiterPageOpen).
    ''' </summary>
    Public Sub PageOpen(ByVal PageId As Guid)
        OpenToolPage(DB, PageId, FormWhereSelection(New List(Of DataRow) From {DataRow}))
    End Sub

    Public Sub PageOpenDetail(ByVal PageId As Guid)
        OpenToolPage(DB, PageId, FormWhereSelection(Nothing))
    End Sub

    Public Sub JupiterPageOpen(ByVal PageId As Guid)
        Dim JupiterDB As DB = DB.DBFormat.DBList.Find(Function(d) d.DBType = DB.DatabaseType.JupiterWebService)
        OpenToolPage(If(JupiterDB, DB), PageId, FormWhereSelection(New List(Of DataRow) From {DataRow}))
    End Sub

    Private Sub OpenToolPage(ByVal PageDB As DB, ByVal PageId As Guid, ByVal Where As String)
        If IsNothing(DataRow) Then Exit Sub
        cFormMain.DockMain.DockControl(New FormPage3(Sys, PageDB, PageId, Guid.Empty, Where, False), DockPosition.Fill, DockType.Document)
    End Sub

#End Region

End Class
