' Shows a dialog where the user picks a value from a grid, and writes the chosen text back into
' the control that opened it. Each constructor fills DataTable, binds it to RadGrid, sizes the
' columns, preselects the row that matches the control's current value, and sets the captions.
' DataTable comes either from SQL through dbTable or from a given table; for column and mask
' selectors, the given table is turned into a sorted list of its column names. Moving the current
' row builds the text in the Value box, and bSelect_Click copies that text to Control before
' closing. Typing in Filter calls DoFilter, whose refresh makes RadGrid_CustomFiltering decide
' which rows are visible. Option Compare Text makes = and <> on strings ignore case, which affects
' both the value matching and the check for a changed filter.
Option Compare Text
Imports DBUtilities
Imports MetaDataUtilities2
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports Utilities

Public Class FormSelector

    Public DB As MetaDataUtilities2.DB
    Public SQLSelect As String
    Public DataTable As DataTable
    Public DataRow As DataRow
    ''' <summary>
    ''' Target whose current value seeds the selection and which receives Value.Text on Select; only
    ''' RadTextBox, PropertyGridItem and GridDataCellElement are read or written, and any other type
    ''' is treated as empty.
    ''' </summary>
    Public Control As Object
    ''' <summary>
    ''' ValueSelector replaces the picked text with each new row; the other two types append a
    ''' column reference instead.
    ''' </summary>
    Public Type As SelectorType
    ''' <summary>
    ''' Last filter actually applied, stored trimmed; DoFilter compares new input against it so that
    ''' an unchanged filter does not refresh the grid.
    ''' </summary>
    Public FilterText As String = ""
    ''' <summary>
    ''' When True, RadGrid_CustomFiltering shows only rows whose Active cell is true and ignores
    ''' FilterText.
    ''' </summary>
    Public ActiveFilterOn As Boolean = False
    Dim bLoading As Boolean = True
    Enum SelectorType
        ValueSelector = 1
        ColumnSelector = 2
        MaskSelector = 3
    End Enum

    Public Sub New(ByVal DB As DB, ByVal SQLSelect As String, ByRef Control As Object, ByVal Type As SelectorType)
        Dim Message As String = ""
        Try
            Me.InitializeComponent()
            Me.DB = DB
            Me.SQLSelect = SQLSelect
            Me.Control = Control
            Me.Type = Type
            Dim dBTable As DBUtilities.dbTable = New dbTable(DB.Connect, Me.SQLSelect, "", True, False, Message, Nothing)
            Me.DataTable = dBTable.DataTable
            Me.RadGridInit()
            Me.RadGrid.DataSource = Me.DataTable
            Me.RadGridResize()
            Me.SelectValue()
            Me.Language()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For ColumnSelector and MaskSelector the grid lists the column names of DTab, not its rows.
    ''' </summary>
    Public Sub New(ByVal DB As DB, ByVal DTab As DataTable, ByVal Control As Object, ByVal Type As SelectorType)
        Try
            InitializeComponent()
            Me.DB = DB
            Me.Control = Control
            Me.Type = Type
            If Me.Type = SelectorType.ValueSelector Then
                Me.DataTable = DTab
            Else
                Me.DataTable = GetColumns(DTab)
            End If
            Me.RadGridInit()
            Me.RadGrid.DataSource = Me.DataTable
            Me.RadGridResize()
            Me.SelectValue()
            Me.Language()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridInit()
        Try
            With Me.RadGrid

                ' Clearing the data source and the columns before rebinding lets
                ' AutoGenerateColumns build fresh columns from the new DataTable.
                Me.RadGrid.DataSource = Nothing

                Me.RadGrid.EnableHotTracking = True

                'BorderLine instellinger
                .GridViewElement.BorderColor = Color.LightGray
                .GridViewElement.BorderWidth = 1
                .GridViewElement.DrawBorder = True
                .GridViewElement.TableElement.DrawBorder = False
                .GridViewElement.GroupPanelElement.DrawBorder = False

                .ShowColumnHeaders = False
                .TableElement.GroupHeaderHeight = 25
                .TableElement.TableHeaderHeight = 25
                .TableElement.RowHeight = 20
                .TableElement.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
                .TableElement.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
                .AutoSizeRows = False
                .AllowRowReorder = False
                .AllowDeleteRow = False
                .AllowEditRow = False
                .AllowAddNewRow = False
                .ShowFilteringRow = False
                ' Filtering stays enabled while the filter row is hidden, so the rows can still be
                ' filtered from the separate Filter box through the custom filtering event.
                .EnableFiltering = True
                .ShowGroupPanel = False
                .EnableGrouping = False
                .GroupDescriptors.Clear()
                .AutoGenerateColumns = True
                .MasterView.TableAddNewRow.PinPosition = PinnedRowPosition.Bottom
                .Columns.Clear()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Language()
        Try
            ' With Option Compare Text this also matches "dk"; any other setup value gets the
            ' English captions.
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Vælger"
                Me.bClear.Text = "Ryd"
                Me.bActiveOnOff.Text = "Aktiv Ja/Nej?"
                Me.bSelect.Text = "Vælg"
                Me.bCancel.Text = "Fortryd"
            Else
                Me.Text = "Selector"
                Me.bClear.Text = "Clear"
                Me.bActiveOnOff.Text = "Active On/Off?"
                Me.bSelect.Text = "Select"
                Me.bCancel.Text = "Cancel"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridResize()

        Dim nColumns As Integer = Me.RadGrid.Columns.Count
        If nColumns = 0 Then Exit Sub
        For Each Col As Telerik.WinControls.UI.GridViewDataColumn In Me.RadGrid.Columns
            ' The best-fit modes are combined so that BestFitColumns measures all cells, the
            ' displayed cells and the headers.
            Col.AutoSizeMode = BestFitColumnMode.AllCells Or BestFitColumnMode.DisplayedCells Or BestFitColumnMode.HeaderCells
        Next
        Me.RadGrid.BestFitColumns()
        'Set the column width of last column to fit the grid width
        Dim iTotalColWidth As Integer = 0
        ' Sums every column except the last; the last column then takes up the remaining width.
        For i As Integer = 0 To nColumns - 2
            iTotalColWidth += Me.RadGrid.Columns.Item(i).Width
        Next
        If iTotalColWidth < Me.RadGrid.Width - Me.RadGrid.TableElement.RowHeaderColumnWidth Then
            ' Example: grid width 400, row header 20 and other columns totalling 200 give the last
            ' column 400 - 20 - 200 - 20 = 160; if the other columns already fill the grid, the
            ' last column keeps its best-fit width.
            Me.RadGrid.Columns.Item(nColumns - 1).Width = Me.RadGrid.Width - Me.RadGrid.TableElement.RowHeaderColumnWidth - iTotalColWidth - 20
        End If

    End Sub
    Private Sub SelectValue()
        Dim Value As Object
        Try
            If TypeOf Control Is Telerik.WinControls.UI.RadTextBox Then
                Value = CType(Control, Telerik.WinControls.UI.RadTextBox).Text
            ElseIf TypeOf Control Is Telerik.WinControls.UI.PropertyGridItem Then
                Value = CType(Control, Telerik.WinControls.UI.PropertyGridItem).Value
            ElseIf TypeOf Control Is Telerik.WinControls.UI.GridDataCellElement Then
                Value = CType(Control, Telerik.WinControls.UI.GridDataCellElement).Value
            Else
                Value = ""
            End If
            ' A null control value leaves both the text box and the selection untouched. An
            ' unrecognised control yields "", which still goes on to the matching loop.
            If IsDBNull(Value) Or IsNothing(Value) Then Exit Sub

            Me.Value.Text = Value.ToString

            For Each Row As Telerik.WinControls.UI.GridViewRowInfo In Me.RadGrid.Rows
                ' Compares the first cell with the value, ignoring case because of Option Compare
                ' Text. Every matching row is selected, and the current row ends on the last
                ' match. In a column list, an empty value matches the blank entry that GetColumns
                ' adds.
                If Utilities.Strings.nz(Row.Cells(0).Value, "") = Value.ToString Then
                    Row.IsSelected = True
                    Me.RadGrid.CurrentRow = Row
                    Row.EnsureVisible()
                Else
                    Row.IsSelected = False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGrid_CurrentRowChanged(sender As Object, e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles RadGrid.CurrentRowChanged
        If IsNothing(Me.RadGrid.CurrentRow) OrElse IsNothing(Me.RadGrid.CurrentRow.Cells(0)) Then Exit Sub
        ' ValueSelector replaces the text with the first cell. The other types append "&[name]"
        ' separated by a space, so picking Id and then Name gives "&[Id] &[Name]"; bClear resets
        ' the accumulated text.
        If Not IsDBNull(Me.RadGrid.CurrentRow.Cells(0).Value) And Not IsNothing(Me.RadGrid.CurrentRow.Cells(0).Value) Then
            If Type = SelectorType.ValueSelector Then
                Me.Value.Text = ""
                Me.Value.Text = Me.RadGrid.CurrentRow.Cells(0).Value
            Else
                If Me.Value.Text <> "" Then Me.Value.Text += " "
                Me.Value.Text = Me.Value.Text + "&[" + Me.RadGrid.CurrentRow.Cells(0).Value + "]"
            End If
        End If
    End Sub
    Private Sub RadGrid_Resize(sender As Object, e As EventArgs) Handles RadGrid.Resize
        RadGridResize()
    End Sub

    Private Sub RadGrid_RowFormatting(sender As Object, e As Telerik.WinControls.UI.RowFormattingEventArgs) Handles RadGrid.RowFormatting
        Try
            Dim Row As Telerik.WinControls.UI.GridViewRowInfo = e.RowElement.RowInfo
            ' Rows are greyed only when the table has an Active column and that row's value is
            ' true; a null Active value counts as False.
            If DataTable.Columns.Contains("Active") Then
                Dim bActive As Boolean = CBool(Utilities.Strings.nz(Row.Cells("Active").Value, False))
                If bActive Then
                    Dim i As Integer
                    For i = 0 To Me.RadGrid.Columns.Count - 1
                        Row.Cells(i).Style.CustomizeFill = True
                        Row.Cells(i).Style.DrawFill = True
                        Row.Cells(i).Style.BackColor = Color.LightGray
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        'Select close method based on form type.
        If IsNothing(Me.Parent) Then Me.Close() Else CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()

    End Sub
    Private Function GetColumns(DTab As DataTable) As DataTable
        Try
            If IsNothing(DTab) Then Return Nothing
            ' The array gets one slot more than the column count, because a VB upper bound is
            ' inclusive, and slot 0 holds a blank entry.
            Dim ColumnList(DTab.Columns.Count) As String
            Dim i As Integer = 1
            ColumnList(0) = "" ' Add empty entry
            'Add all columns to list
            For Each Column As DataColumn In DTab.Columns
                ColumnList(i) = Column.ColumnName
                i = i + 1
            Next
            'Sort column names
            Array.Sort(ColumnList)
            'Create and build table
            Dim ColumnsTable As DataTable = New DataTable()
            ColumnsTable.Columns.Add("Column")
            For i = 0 To ColumnList.Length - 1
                ' Each entry, including the blank one, goes to dbMisc.AddDataRow as the value for
                ' the table's single Column.
                dbMisc.AddDataRow(ColumnsTable, ColumnList(i), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Next
            Return ColumnsTable
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Private Sub bSelect_Click(sender As Object, e As EventArgs) Handles bSelect.Click
        'Transfer value to control and close the form
        Try
            If TypeOf Control Is Telerik.WinControls.UI.RadTextBox Then
                CType(Control, Telerik.WinControls.UI.RadTextBox).Text = Me.Value.Text
            ElseIf TypeOf Control Is Telerik.WinControls.UI.PropertyGridItem Then
                CType(Control, Telerik.WinControls.UI.PropertyGridItem).Value = Me.Value.Text
            ElseIf TypeOf Control Is Telerik.WinControls.UI.GridDataCellElement Then
                CType(Control, Telerik.WinControls.UI.GridDataCellElement).Value = Me.Value.Text
            End If
            'Select close method based on form type.
            If IsNothing(Me.Parent) Then Me.Close() Else CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bClear_Click(sender As Object, e As EventArgs) Handles bClear.Click
        Try
            Me.Value.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub DoFilter(ByVal FindText As String)
        Try
            Utilities.Strings.change(FindText, Chr(34), "")
            Utilities.Strings.change(FindText, "'", "")
            ' The check uses Option Compare Text, so input that differs only in case from the
            ' current filter, such as "ABC" after "abc", causes no refresh.
            If Me.FilterText = Trim(FindText) Then 'ignore
            Else
                Me.bLoading = True  'Do not refresh grid
                Me.FilterText = Trim(FindText)
                ' Turning custom filtering on and refreshing the template makes
                ' RadGrid_CustomFiltering run for every row against the new FilterText.
                Me.RadGrid.EnableCustomFiltering = True
                Me.RadGrid.MasterTemplate.Refresh()
                Application.DoEvents()
                If FindText = "" Then
                    ' With an empty filter, custom filtering is switched off again after the
                    ' refresh that showed every row.
                    Me.RadGrid.EnableCustomFiltering = False
                End If
                ' The selection is cleared after filtering, and only the current row, if it is
                ' still set, is reselected.
                Me.RadGrid.ClearSelection()
                If Not IsNothing(Me.RadGrid.CurrentRow) Then
                    Me.RadGrid.CurrentRow.IsSelected = True
                End If
                Application.DoEvents()
                Me.bLoading = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ToggleActiveFilter()
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub RadGrid_CustomFiltering(sender As Object, e As GridViewCustomFilteringEventArgs) Handles RadGrid.CustomFiltering
        Try
            If ActiveFilterOn Then
                ' This path reads the Active cell, so it needs a column named Active. Any
                ' exception is swallowed by the empty Catch.
                If CBool(e.Row.Cells("Active").Value) Then
                    e.Visible = True
                Else
                    e.Visible = False
                End If
                e.Row.InvalidateRow()
            Else
                If String.IsNullOrEmpty(FilterText) Then
                    e.Visible = True
                    e.Row.InvalidateRow()
                Else
                    Dim SearchText As String
                    Dim sValue As String
                    Dim words() As String
                    ' A semicolon takes priority as the separator, so "ab;cd" gives the words ab
                    ' and cd, while "a, b" gives "a" and " b" with its space kept, because the
                    ' words are not trimmed. Empty words from doubled separators are skipped.
                    If FilterText.Contains(";") Then
                        words = FilterText.Split(New Char() {";"c})
                    Else
                        words = FilterText.Split(New Char() {","c})
                    End If

                    e.Visible = False
                    ' A row is visible when any cell contains any word anywhere, ignoring case.
                    ' For example, "cd" matches a cell holding "xCDy". Exit For leaves only the
                    ' word loop, but e.Visible stays True for the rest of the columns.
                    For i As Integer = 0 To RadGrid.ColumnCount - 1
                        SearchText = e.Row.Cells(i).Value.ToString
                        For Each sValue In words
                            If sValue <> "" Then
                                If SearchText.IndexOf(sValue, 0, StringComparison.InvariantCultureIgnoreCase) >= 0 Then
                                    e.Visible = True
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                    e.Row.InvalidateRow()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Filter_DoubleClick(sender As Object, e As EventArgs) Handles Filter.DoubleClick
        DoFilter(Me.Filter.Text)
    End Sub

    Private Sub Filter_KeyDown(sender As Object, e As KeyEventArgs) Handles Filter.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                ' Clearing the text raises TextChanged, which applies an empty filter and shows
                ' all rows again.
                Me.Filter.Text = ""
            ElseIf e.KeyCode = Keys.Enter Then
                ' TextChanged has usually applied the same text already, so Enter is mostly
                ' ignored by the unchanged-filter check in DoFilter.
                DoFilter(Trim(Me.Filter.Text))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub FormsFindList_TextChanged(sender As Object, e As EventArgs) Handles Filter.TextChanged
        ' The filter is applied on every keystroke, so each change refreshes the grid unless the
        ' trimmed text is unchanged.
        DoFilter(Trim(Me.Filter.Text))
    End Sub
End Class
