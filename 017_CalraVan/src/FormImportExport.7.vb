' Event handlers and helpers for the import/export form, tying together the import tree, the
' input, output, mapper and status grids, and the property grid. FindNode looks up tree nodes by
' value, and the status grid uses a similar match to select the tree node for its current row.
' Mapper edits repaint the mapped columns in the input and output grids, and leaving the mapper
' grid saves and reformats it. Property-grid items named SQL or Combo1 to Combo9 get a custom
' element and skip inline editing. Option Compare Text makes every string "=" in this file
' case-insensitive, including node values and column names.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Utilities


Partial Public Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Depth-first, pre-order search from the root nodes that returns the first node whose value
    ''' matches; a value is compared only when both sides are Guids or both are Strings, and any
    ''' other type pairing just continues into the children. Errors show a message box and return
    ''' Nothing, so callers see the same result as "not found".
    ''' </summary>
    Public Function FindNode(ByVal RadTreeView As RadTreeView, NodeValue As Object) As RadTreeNode
        Try
            For Each RadTreeNode As RadTreeNode In RadTreeView.Nodes
                If TypeOf (RadTreeNode.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then
                    If RadTreeNode.Value = NodeValue Then
                        Return RadTreeNode
                    End If
                Else
                    If TypeOf (RadTreeNode.Value) Is String And TypeOf (NodeValue) Is String Then
                        If RadTreeNode.Value = NodeValue Then
                            Return RadTreeNode
                        End If
                    End If
                End If

                Dim FoundNode = FindNode(RadTreeNode, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Recursive overload used by the one above; it applies the same Guid/String matching to each
    ''' child before descending into that child's own subtree.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As RadTreeNode, NodeValue As Object) As RadTreeNode
        Try
            For Each ChildNode In RadTreeNode.Nodes
                If TypeOf (ChildNode.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then
                    If ChildNode.Value = NodeValue Then
                        Return ChildNode
                    End If
                Else
                    If TypeOf (ChildNode.Value) Is String And TypeOf (NodeValue) Is String Then
                        If ChildNode.Value = NodeValue Then
                            Return ChildNode
                        End If
                    End If
                End If
                Dim FoundNode = FindNode(ChildNode, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Skips reloading when the row index has not changed, so the property grid is refreshed only
    ''' on a real move to another row.
    ''' </summary>
    Private Sub RadGridInput_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles RadGridInput.CurrentRowChanged
        Try

            If Not IsNothing(e.CurrentRow) Then
                If Not IsNothing(e.OldRow) Then
                    If e.CurrentRow.Index = e.OldRow.Index Then
                        Exit Sub
                    End If
                End If
                SetPropertyGridValues(RadGridInput, e.CurrentRow.Index)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridDataMapper_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RadGridDataMapper.CellBeginEdit
        Try
            If TypeOf RadGridDataMapper.ActiveEditor Is RadDropDownListEditor Then
                Dim selectItem As RadDropDownListEditor = TryCast(RadGridDataMapper.ActiveEditor, RadDropDownListEditor)
                If Not selectItem Is Nothing Then
                    selectItem.EditorElement.StretchVertically = True
                    selectItem.EditorElement.AutoSize = True
                    selectItem.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                    selectItem.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
                    selectItem.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
                End If
                ' Assumes the mapper grid is bound to a DataView. SetModified may only be called
                ' on an Unchanged row, which the state check guarantees, and it marks the row as
                ' changed as soon as a drop-down edit begins.
                Dim MyRow As System.Data.DataRow = TryCast(e.Row.DataBoundItem, System.Data.DataRowView).Row
                If MyRow.RowState = DataRowState.Unchanged Then
                    MyRow.SetModified()
                End If

            ElseIf TypeOf RadGridDataMapper.ActiveEditor Is RadTextBoxEditor Then
                ' Text cells get a multiline editor that keeps Enter and Tab as text and is held
                ' at the current cell's size instead of auto-sizing.
                Dim EditorElement As RadTextBoxEditor = TryCast(RadGridDataMapper.ActiveEditor, RadTextBoxEditor)
                EditorElement.Multiline = True
                EditorElement.AcceptsReturn = True
                EditorElement.AcceptsTab = True
                EditorElement.EditorElement.StretchVertically = False
                EditorElement.EditorElement.AutoSize = False
                EditorElement.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                EditorElement.EditorElement.Size = RadGridDataMapper.CurrentCell.Size

            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub RadGridInput_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles RadGridInput.RowFormatting
        Try
            Dim row = e.RowElement
            ' Rows with error text are shaded. Row elements are reused while scrolling, so clean
            ' rows must reset their local font, colour and fill, or a reused element would keep
            ' the highlight.
            If row.RowInfo.ErrorText <> "" Then
                row.BackColor = Color.LightGoldenrodYellow
                row.DrawFill = True
            Else
                row.ResetValue(VisualElement.FontProperty, ValueResetFlags.Local)
                row.ResetValue(VisualElement.BackColorProperty, ValueResetFlags.Local)
                row.ResetValue(LightVisualElement.DrawFillProperty, ValueResetFlags.Local)

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub RadGridDataMapper_CellValueChanged(sender As Object, e As GridViewCellEventArgs) Handles RadGridDataMapper.CellValueChanged
        Try

            ' Any of the three expression columns names an input column, and the row's "Column"
            ' cell names the output column, so both grids are repainted for that pair.
            If e.Column.Name = "DataExpr" Or e.Column.Name = "DataExpr2" Or e.Column.Name = "DataExpr3" Then
                Dim Column1 As String = nz(e.Value, "")
                Dim Column2 As String = nz(e.Row.Cells("Column").Value, "")
                RadGridInputFormat(Column1, Column2)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridStatus_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles RadGridStatus.CellFormatting
        Try
            ' Every branch sets a colour, including black for other columns, because cell elements
            ' are reused and would otherwise keep a colour from an earlier column. Errors here are
            ' ignored.
            If e.Column.Name = "RowCount1" Then
                e.CellElement.ForeColor = Color.Blue
            ElseIf e.Column.Name = "RowCount2" Then
                e.CellElement.ForeColor = Color.Green
            ElseIf e.Column.Name = "ExclRows" Then
                e.CellElement.ForeColor = Color.Red
            Else
                e.CellElement.ForeColor = Color.Black
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub RadGridStatus_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles RadGridStatus.CurrentRowChanged
        Try
            ' Only the direct children of root nodes are checked, unlike FindNode's full
            ' recursion. A child matches when its Guid value equals the TableId of the
            ' ImportDefinition bound to the current status row. The first match is selected and
            ' formatted, and any exception, including when there is no current row, is ignored.
            For Each RadTreeNode As RadTreeNode In ImportTreeView.Nodes
                For Each ChildNode As RadTreeNode In RadTreeNode.Nodes
                    If ChildNode.Value.GetType Is GetType(Guid) Then
                        If e.CurrentRow.DataBoundItem.GetType Is GetType(ImportUtilities2.ImportDefinition) Then
                            Dim mChildNode As Guid = ChildNode.Value
                            Dim mModuleId = CType(e.CurrentRow.DataBoundItem, ImportUtilities2.ImportDefinition).TableId
                            If mChildNode = mModuleId Then
                                ChildNode.Selected = True
                                FormatNode(ChildNode)
                                Exit Sub

                            End If
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
        End Try

    End Sub

    Private Sub RadGridStatus_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles RadGridStatus.RowFormatting

    End Sub

    Private Sub RadGridDataMapper_RowValidated(sender As Object, e As RowValidatedEventArgs) Handles RadGridDataMapper.RowValidated

    End Sub

    Private Sub RadGridDataMapper_Validated(sender As Object, e As EventArgs) Handles RadGridDataMapper.Validated
        ' Saving happens before reformatting so the colours reflect the saved mappings.
        DataMapperSave()
        RadGridDataMapperFormat()

    End Sub

    Public Sub RadGridInputFormat(Column1 As String, Column2 As String)
        Try
            Dim i As Integer
            ' Drops everything up to the first dot, for example "Src.Name": InStr gives 4 and Mid
            ' from 5 leaves "Name". Column2 is used unchanged.
            i = InStr(Column1, ".")
            If i > 0 Then
                Column1 = Mid(Column1, i + 1)
            End If

            ' Each row's cell in the named column gets its own style. Light green marks a column
            ' used by a mapping and light gray marks one with an empty expression.
            If Not IsNothing(RadGridInput.Columns(Column1)) Then
                If Column1 = "" Then
                    For i = 0 To RadGridInput.Rows.Count - 1
                        RadGridInput.Rows(i).Cells(Column1).Style.CustomizeFill = True
                        RadGridInput.Rows(i).Cells(Column1).Style.DrawFill = True
                        RadGridInput.Rows(i).Cells(Column1).Style.BackColor = Color.LightGray
                    Next
                Else
                    For i = 0 To RadGridInput.Rows.Count - 1
                        RadGridInput.Rows(i).Cells(Column1).Style.CustomizeFill = True
                        RadGridInput.Rows(i).Cells(Column1).Style.DrawFill = True
                        RadGridInput.Rows(i).Cells(Column1).Style.BackColor = Color.LightGreen
                    Next
                End If
            End If


            ' The output column's shade depends on whether the input expression is empty, not on
            ' Column2 itself.
            If Not IsNothing(RadGridOutput.Columns(Column2)) Then
                If Column1 = "" Then
                    For i = 0 To RadGridOutput.Rows.Count - 1
                        RadGridOutput.Rows(i).Cells(Column2).Style.CustomizeFill = True
                        RadGridOutput.Rows(i).Cells(Column2).Style.DrawFill = True
                        RadGridOutput.Rows(i).Cells(Column2).Style.BackColor = Color.LightGray
                    Next
                Else
                    For i = 0 To RadGridOutput.Rows.Count - 1
                        RadGridOutput.Rows(i).Cells(Column2).Style.CustomizeFill = True
                        RadGridOutput.Rows(i).Cells(Column2).Style.DrawFill = True
                        RadGridOutput.Rows(i).Cells(Column2).Style.BackColor = Color.LightGreen
                    Next
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PropertyGrid_CreateItemElement(sender As Object, e As CreatePropertyGridItemElementEventArgs) Handles PropertyGrid.CreateItemElement
        ' With no selected tree node, every item keeps its default element.
        If IsNothing(ImportTreeView.SelectedNode) Then
            Exit Sub
        End If


        ' The SQL item of an ImportDefinition, and the Combo items of an Import, use the custom
        ' SQL element. The item's Tag is set to the selected node's Tag so that element can reach
        ' the object being edited.
        If e.Item.Name = "SQL" AndAlso TypeOf ImportTreeView.SelectedNode.Tag Is ImportUtilities2.ImportDefinition Then
            e.ItemElementType = GetType(PropertyGridItemElementSQL)
            e.Item.Tag = ImportTreeView.SelectedNode.Tag

        ElseIf (e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" _
            Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9") _
            AndAlso TypeOf ImportTreeView.SelectedNode.Tag Is ImportUtilities2.Import Then
            e.ItemElementType = GetType(PropertyGridItemElementSQL)
            e.Item.Tag = ImportTreeView.SelectedNode.Tag

        Else
            ' The exact-type check excludes subclasses of PropertyGridItem. Boolean properties
            ' keep the default element, and every other type gets StandardItem.
            If e.Item.GetType Is GetType(PropertyGridItem) Then
                Dim currentItem = TryCast(e.Item, PropertyGridItem)
                Dim TypeItem As String = currentItem.PropertyType.Name
                Select Case TypeItem
                    Case "Boolean"
                    Case Else
                        e.ItemElementType = GetType(StandardItem)
                End Select
            End If

        End If

    End Sub

    Private Sub PropertyGrid_Editing(sender As Object, e As PropertyGridItemEditingEventArgs) Handles PropertyGrid.Editing
        ' Only items whose Description is "CancelEdit" are handled. For SQL,
        ' FormParameters.GetValues is called with 999 and inline editing is then cancelled, while
        ' the Combo items are simply cancelled.
        If e.Item.Description = "CancelEdit" Then
            If e.Item.Name = "SQL" Then
                FormParameters.GetValues(999)
                e.Cancel = True
            ElseIf e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" _
                Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9" Then
                e.Cancel = True
            End If
        End If

    End Sub


End Class
