' Links the form's metadata grids (table list, view list, columns, constraints, roles) to the tree
' view, to the metadata objects they display and to the table and view menus. Moving the current
' row in a grid selects the matching tree node; in the table list it also rebinds the column and
' constraint grids and recolors their key cells. Any edit to a bound column, relation or role row
' is saved through that object at once. Row backgrounds show each item's verification status. Menu
' items hand off to the class's script, reload and edit routines, and the IsLoading and
' IsNodeClicking flags stop grid-to-tree syncing while they are set.
Imports SystemUtilities2.SystemUtilities
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports MetaDataUtilities2.MetaDataUtilities
Imports MarkerUtilities.MarkerUtilities
Imports ReportUtilities2.ReportUtilities

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

#Region "Grids and controls"
#End Region

#Region "Database items"
    'fields
#End Region

#Region "Database grid form events"
    ''' <summary>
    ''' Drives the detail view: the chosen table's tree node is selected, and the column and
    ''' constraint grids are rebound to that table's metadata.
    ''' </summary>
    Private Sub TableListGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles TableListGrid.CurrentRowChanged
        Try
            ' Leaves while either flag is set, so row moves made during loading or by tree
            ' selection don't select nodes again.
            If IsLoading Then Exit Sub
            If IsNodeClicking Then Exit Sub
            If IsNothing(e.CurrentRow) Then Exit Sub
            ' OldRow is Nothing on the first selection, so the same-index check runs only when
            ' there was a previous row; an unchanged index means there is nothing to rebind.
            If Not IsNothing(e.OldRow) Then
                If e.CurrentRow.Index = e.OldRow.Index Then Exit Sub
            End If
            If IsNothing(e.CurrentRow.DataBoundItem) Then Exit Sub
            ' CType throws if the bound item is not a metaDBTable; the Catch below reports it.
            Dim metaDBTable As metaDBTable = CType(e.CurrentRow.DataBoundItem, metaDBTable)
            Dim TableNode As RadTreeNode = FindTableNode(metaDBTable.DBTable)
            ' With no matching node, the detail grids keep showing the previous table's data.
            If Not IsNothing(TableNode) Then
                TableNode.Selected = True
                ' Clearing DataSource first drops the old binding, so the grid rebuilds its rows
                ' from the new query.
                TableGrid.DataSource = Nothing
                ' Internal columns are hidden, and the rest are listed by Sequence; the query is
                ' enumerated when the grid binds it.
                TableGrid.DataSource = (From metaDBColumn In metaDBTable.MetaDBColumns Where Not metaDBColumn.Internal Order By metaDBColumn.Sequence)
                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = (From metaDBRelation In metaDBTable.MetaDBRelations Order By metaDBRelation.Type)
                ' The highlight is stored on each new row's cell styles, so it has to be reapplied
                ' after every rebind.
                TableGridFormat()
                ConstraintsGridFormat()
            End If
        Catch ex As Exception
            ' Errors are not rethrown; the full exception text is shown in a message box and the
            ' handler ends.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the table handler but only selects the tree node, looking the view up by
    ''' its DBView name through FindTableNode.
    ''' </summary>
    Private Sub ViewListGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles ViewListGrid.CurrentRowChanged
        Try
            If IsLoading Then Exit Sub
            If IsNodeClicking Then Exit Sub
            If IsNothing(e.CurrentRow) Then Exit Sub
            If Not IsNothing(e.OldRow) Then
                If e.CurrentRow.Index = e.OldRow.Index Then Exit Sub
            End If
            If IsNothing(e.CurrentRow.DataBoundItem) Then Exit Sub
            Dim metaDBView As metaDBView = CType(e.CurrentRow.DataBoundItem, metaDBView)
            Dim TableNode As RadTreeNode = FindTableNode(metaDBView.DBView)
            If Not IsNothing(TableNode) Then TableNode.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No IsLoading check here, only IsNodeClicking; the column node is located through the
    ''' column's parent table name plus its own Column name.
    ''' </summary>
    Private Sub TableGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles TableGrid.CurrentRowChanged
        Try
            If IsNodeClicking Then Exit Sub
            If IsNothing(e.CurrentRow) Then Exit Sub
            If Not IsNothing(e.OldRow) Then
                If e.CurrentRow.Index = e.OldRow.Index Then Exit Sub
            End If
            If IsNothing(e.CurrentRow.DataBoundItem) Then Exit Sub
            Dim metaDBColumn As metaDBColumn = CType(e.CurrentRow.DataBoundItem, metaDBColumn)
            Dim ColumnNode As RadTreeNode = FindColumnNode(metaDBColumn.metaDBTable.DBTable, metaDBColumn.Column)
            If Not IsNothing(ColumnNode) Then ColumnNode.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Tunes the editor as a constraint cell enters edit mode: drop-downs become pick-only lists
    ''' that size to their content, and text editors become multiline boxes that keep Enter and Tab.
    ''' </summary>
    Private Sub ConstraintsGrid_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles ConstraintsGrid.CellBeginEdit
        Try
            If TypeOf ConstraintsGrid.ActiveEditor Is RadDropDownListEditor Then
                Dim RadDropDownListEditor As RadDropDownListEditor = TryCast(ConstraintsGrid.ActiveEditor, RadDropDownListEditor)
                If RadDropDownListEditor IsNot Nothing Then
                    RadDropDownListEditor.EditorElement.StretchVertically = True
                    RadDropDownListEditor.EditorElement.AutoSize = True
                    RadDropDownListEditor.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                    RadDropDownListEditor.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
                    RadDropDownListEditor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                End If
            ElseIf TypeOf ConstraintsGrid.ActiveEditor Is RadTextBoxEditor Then
                Dim RadTextBoxEditor As RadTextBoxEditor = TryCast(ConstraintsGrid.ActiveEditor, RadTextBoxEditor)
                ' The TypeOf test above guarantees the TryCast succeeds, so no Nothing check is
                ' made here.
                RadTextBoxEditor.Multiline = True
                RadTextBoxEditor.AcceptsReturn = True
                RadTextBoxEditor.AcceptsTab = True
                RadTextBoxEditor.EditorElement.StretchVertically = False
                ' AutoSize is off so the editor takes the fixed size of the current cell set below
                ' instead of growing with its text.
                RadTextBoxEditor.EditorElement.AutoSize = False
                RadTextBoxEditor.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                RadTextBoxEditor.EditorElement.Size = ConstraintsGrid.CurrentCell.Size
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' ItemChanged is raised after a bound row's value changes; the edited relation is taken from
    ''' the current row and saved immediately, so there is no separate save step.
    ''' </summary>
    Private Sub ConstraintsGrid_RowsChanged(sender As Object, e As Telerik.WinControls.UI.GridViewCollectionChangedEventArgs) Handles ConstraintsGrid.RowsChanged
        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then
                Dim metaDBRelation As metaDBRelation = CType(ConstraintsGrid.CurrentRow.DataBoundItem, metaDBRelation)
                metaDBRelation.Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves role changes the same way, through SaveRole on the current row's metaDBTableRole.
    ''' </summary>
    Private Sub RoleListGrid_RowsChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles RoleListGrid.RowsChanged
        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then
                Dim metaDBTableRole As metaDBTableRole = CType(RoleListGrid.CurrentRow.DataBoundItem, metaDBTableRole)
                metaDBTableRole.SaveRole()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves column edits immediately through the current row's metaDBColumn.
    ''' </summary>
    Private Sub TableGrid_RowsChanged(sender As Object, e As Telerik.WinControls.UI.GridViewCollectionChangedEventArgs) Handles TableGrid.RowsChanged
        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then
                Dim metaDBColumn As metaDBColumn = CType(TableGrid.CurrentRow.DataBoundItem, metaDBColumn)
                metaDBColumn.Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Database grid formating"

    ''' <summary>
    ''' Marks the Table and DBTable cells pale yellow in every row; CustomizeFill and DrawFill must
    ''' both be True for BackColor to be painted, and an empty grid skips the loop.
    ''' </summary>
    Private Sub TableListGridFormat()
        Try
            Dim i As Integer
            For i = 0 To TableListGrid.RowCount - 1
                TableListGrid.Rows(i).Cells("Table").Style.CustomizeFill = True
                TableListGrid.Rows(i).Cells("Table").Style.DrawFill = True
                TableListGrid.Rows(i).Cells("Table").Style.BackColor = Color.FromArgb(255, 255, 150)
                TableListGrid.Rows(i).Cells("DBTable").Style.CustomizeFill = True
                TableListGrid.Rows(i).Cells("DBTable").Style.DrawFill = True
                TableListGrid.Rows(i).Cells("DBTable").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Colors each column row by Status: None gives white, Table_Verified gives light green, and
    ''' any other value gives light red.
    ''' </summary>
    Private Sub TableGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles TableGrid.RowFormatting
        Try
            If IsNothing(e.RowElement.RowInfo.DataBoundItem) Then Exit Sub
            Dim metaDBColumn As metaDBColumn = CType(e.RowElement.RowInfo.DataBoundItem, metaDBColumn)
            ' Every branch sets a color, so a row element Telerik reuses for another row never
            ' keeps the previous row's background.
            If metaDBColumn.Status = metaDB.Status.None Then
                e.RowElement.BackColor = Color.White
                e.RowElement.DrawFill = True
            ElseIf metaDBColumn.Status = metaDB.Status.Table_Verified Then
                e.RowElement.BackColor = Color.LightGreen
                e.RowElement.DrawFill = True
            Else
                e.RowElement.BackColor = Color.FromArgb(255, 120, 120)
                e.RowElement.DrawFill = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same scheme as the column grid, except that green means Relation_Verified; any status other
    ''' than None or Relation_Verified is red.
    ''' </summary>
    Private Sub ConstraintsGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles ConstraintsGrid.RowFormatting
        Try
            If IsNothing(e.RowElement.RowInfo.DataBoundItem) Then Exit Sub
            Dim metaDBRelation As metaDBRelation = CType(e.RowElement.RowInfo.DataBoundItem, metaDBRelation)
            If metaDBRelation.Status = metaDB.Status.None Then
                e.RowElement.BackColor = Color.White
                e.RowElement.DrawFill = True
            ElseIf metaDBRelation.Status = metaDB.Status.Relation_Verified Then
                e.RowElement.BackColor = Color.LightGreen
                e.RowElement.DrawFill = True
            Else
                e.RowElement.BackColor = Color.FromArgb(255, 120, 120)
                e.RowElement.DrawFill = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the View and DBView cells in every view-list row, with the same fill settings as
    ''' the table list.
    ''' </summary>
    Private Sub ViewListGridFormat()
        Try
            Dim i As Integer
            For i = 0 To ViewListGrid.RowCount - 1
                ViewListGrid.Rows(i).Cells("View").Style.CustomizeFill = True
                ViewListGrid.Rows(i).Cells("View").Style.DrawFill = True
                ViewListGrid.Rows(i).Cells("View").Style.BackColor = Color.FromArgb(255, 255, 150)
                ViewListGrid.Rows(i).Cells("DBView").Style.CustomizeFill = True
                ViewListGrid.Rows(i).Cells("DBView").Style.DrawFill = True
                ViewListGrid.Rows(i).Cells("DBView").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the Sequence and Column cells; TableListGrid_CurrentRowChanged calls this after
    ''' each rebind.
    ''' </summary>
    Private Sub TableGridFormat()
        Try
            Dim i As Integer
            For i = 0 To TableGrid.RowCount - 1
                TableGrid.Rows(i).Cells("Sequence").Style.CustomizeFill = True
                TableGrid.Rows(i).Cells("Sequence").Style.DrawFill = True
                TableGrid.Rows(i).Cells("Sequence").Style.BackColor = Color.FromArgb(255, 255, 150)
                TableGrid.Rows(i).Cells("Column").Style.CustomizeFill = True
                TableGrid.Rows(i).Cells("Column").Style.DrawFill = True
                TableGrid.Rows(i).Cells("Column").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Highlights the Relation and Type cells of the constraint rows, also after each rebind.
    ''' </summary>
    Private Sub ConstraintsGridFormat()
        Try
            Dim i As Integer
            For i = 0 To ConstraintsGrid.RowCount - 1
                ConstraintsGrid.Rows(i).Cells("Relation").Style.CustomizeFill = True
                ConstraintsGrid.Rows(i).Cells("Relation").Style.DrawFill = True
                ConstraintsGrid.Rows(i).Cells("Relation").Style.BackColor = Color.FromArgb(255, 255, 150)
                ConstraintsGrid.Rows(i).Cells("Type").Style.CustomizeFill = True
                ConstraintsGrid.Rows(i).Cells("Type").Style.DrawFill = True
                ConstraintsGrid.Rows(i).Cells("Type").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "View grid handlers"
    ''' <summary>
    ''' Reloads the view's metadata through ReloadDBView.
    ''' </summary>
    Private Sub ReloadViewMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadViewItem.Click
        Call ReloadDBView()
    End Sub

    ''' <summary>
    ''' The view CREATE, ALTER and DROP items call the same ScriptCreate, ScriptUpdate and
    ''' ScriptDrop routines as the table menu, all passing False.
    ''' </summary>
    Private Sub CreateViewMenuItem_Click(sender As Object, e As EventArgs) Handles CREATEVIEWItem.Click
        Call ScriptCreate(False)
    End Sub

    Private Sub AlterViewMenuItem_Click(sender As Object, e As EventArgs) Handles ALTERVIEWItem.Click
        Call ScriptUpdate(False)
    End Sub

    ''' <summary>
    ''' Index reorganize is scripted by ScriptReorganize, which takes no arguments.
    ''' </summary>
    Private Sub REORGANIZEIndexItem_Click(sender As Object, e As EventArgs) Handles REORGANIZEIndexItem.Click
        Call ScriptReorganize()
    End Sub

    Private Sub DropViewMenuItem_Click(sender As Object, e As EventArgs) Handles DROPVIEWItem.Click
        Call ScriptDrop(False)
    End Sub

    Private Sub NewViewMenuItem_Click(sender As Object, e As EventArgs) Handles NewViewItem.Click
    End Sub

    ''' <summary>
    ''' Editing, saving and deleting a view go through EditView, SaveView and DeleteView.
    ''' </summary>
    Private Sub EditViewMenuItem_Click(sender As Object, e As EventArgs) Handles EditViewItem.Click
        Call EditView()
    End Sub

    Private Sub UpdateViewMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateViewItem.Click
        Call SaveView()
    End Sub

    Private Sub DeleteViewMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteViewItem.Click
        Call DeleteView()
    End Sub
#End Region

#Region "Table grid handlers"
    ''' <summary>
    ''' Reload and remove act on the table through ReloadDBTable and RemoveDBTable.
    ''' </summary>
    Private Sub ReloadTableMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadTableItem.Click
        Call ReloadDBTable()
    End Sub

    Private Sub RemoveTableMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveTableItem.Click
        Call RemoveDBTable()
    End Sub

    ''' <summary>
    ''' Shares ScriptCreate(False) with the view menu's CREATE item.
    ''' </summary>
    Private Sub CREATETABLEMenuItem_Click(sender As Object, e As EventArgs) Handles CREATETableItem.Click
        Call ScriptCreate(False)
    End Sub

    Private Sub ALTERTABLEMenuItem_Click(sender As Object, e As EventArgs) Handles ALTERTableItem.Click
        Call ScriptUpdate(False)
    End Sub

    Private Sub DROPTABLEMenuItem_Click(sender As Object, e As EventArgs) Handles DROPTableItem.Click
        Call ScriptDrop(False)
    End Sub

    ''' <summary>
    ''' The only menu call that passes True as its first argument.
    ''' </summary>
    Private Sub CREATETriggerItem_Click(sender As Object, e As EventArgs) Handles CREATETriggerItem.Click
        Call ScriptCreateTrigger(True, False)
    End Sub

    ''' <summary>
    ''' Generates a class script for the table through ScriptClass.
    ''' </summary>
    Private Sub ScriptTableClassItem_Click(sender As Object, e As EventArgs) Handles ScriptTableClassItem.Click
        Call ScriptClass()
    End Sub
#End Region

End Class
