Option Compare Text

Imports MetaDataUtilities2
Imports Utilities.Strings
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

#Region "Form"

    Private Sub FormData_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        SetActiveWindow()
    End Sub

    ''' <summary>
    ''' Opens the parent form of this form's relation on a page of its own, on the parent rows
    ''' that the current row refers to (the parent table's keys read from the current row).
    ''' </summary>
    Private Sub UpLevelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpLevelToolStripMenuItem.Click
        Try
            If IsNothing(metaFormRelation) OrElse IsNothing(DataRow) Then Exit Sub
            Dim Parent As metaFormRelation = metaFormRelation.ParentMetaFormRelation
            If IsNothing(Parent) OrElse IsNothing(Parent.metaForm) OrElse IsNothing(Parent.metaForm.metaDBTable) Then Exit Sub
            Dim Keys As New List(Of String)
            For Each Key As String In Parent.metaForm.metaDBTable.PrimaryKeys
                If Not DataRow.Table.Columns.Contains(Key) OrElse IsDBNull(DataRow(Key)) Then Continue For
                If TypeOf DataRow(Key) Is Guid Then
                    Keys.Add("[" & Key & "] = '{" & DataRow(Key).ToString & "}'")
                ElseIf TypeOf DataRow(Key) Is String Then
                    Keys.Add("[" & Key & "] = '" & Replace(DataRow(Key), "'", "''") & "'")
                Else
                    Keys.Add("[" & Key & "] = " & Str(DataRow(Key)).Trim)
                End If
            Next
            If Keys.Count = 0 Then Exit Sub
            Dim Where As String = "Select * From [" & Parent.metaForm.metaDBTable.DBTable & "] Where " & Join(Keys.ToArray, " AND ")
            Dim HostWindow As HostWindow = cFormMain.DockMain.DockControl(New FormPage3(Sys, FormPage.DB, FormPage.PageId, Parent.FormRelationId, Where, True), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
            HostWindow.Select()
            cFormMain.DockMain.ActivateWindow(HostWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "RadGrid"

    ''' <summary>
    ''' Text cells are edited in a multiline memo editor the size of the cell, as in the column grid.
    ''' </summary>
    Private Sub RadGrid_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RadGrid.CellBeginEdit
        If TypeOf (RadGrid.ActiveEditor) Is Telerik.WinControls.UI.RadTextBoxEditor Then
            Dim Ed As Telerik.WinControls.UI.RadTextBoxEditor = TryCast(RadGrid.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
            Ed.Multiline = True
            Ed.AcceptsReturn = True
            Ed.AcceptsTab = True
            Ed.EditorElement.StretchVertically = False
            Ed.EditorElement.AutoSize = False
            Ed.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
            Ed.EditorElement.Size = RadGrid.CurrentCell.Size
        End If
    End Sub

    ''' <summary>
    ''' A click in the grid makes this the active data form.
    ''' </summary>
    Private Sub RadGrid_CellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGrid.CellClick
        SetActiveWindow()
    End Sub

    ''' <summary>
    ''' Numeric cells are typed, not stepped: the spin editor's buttons are hidden.
    ''' </summary>
    Private Sub RadGrid_CellEditorInitialized(sender As Object, e As GridViewCellEventArgs) Handles RadGrid.CellEditorInitialized
        Dim spinEditor As GridSpinEditor = TryCast(RadGrid.ActiveEditor, GridSpinEditor)
        If spinEditor IsNot Nothing Then
            Dim editorElement As RadSpinEditorElement = DirectCast(spinEditor.EditorElement, RadSpinEditorElement)
            editorElement.ShowUpDownButtons = False
        End If
    End Sub

    ''' <summary>
    ''' With a filter text set, only rows with a cell that contains it stay visible.
    ''' </summary>
    Private Sub RadGrid_CustomFiltering(sender As Object, e As GridViewCustomFilteringEventArgs) Handles RadGrid.CustomFiltering
        If FilterText = "" OrElse Not TypeOf e.Row.DataBoundItem Is DataRowView Then
            e.Handled = False
            Exit Sub
        End If
        Dim Row As DataRow = CType(e.Row.DataBoundItem, DataRowView).Row
        e.Visible = False
        For Each Value As Object In Row.ItemArray
            If InStr(nz(Value, "").ToString, Replace(FilterText, "*", ""), CompareMethod.Text) > 0 Then
                e.Visible = True
                Exit For
            End If
        Next
        e.Handled = True
    End Sub

    Private Sub RadGrid_Resize(sender As Object, e As EventArgs) Handles RadGrid.Resize
        If bLoading Then Exit Sub
        RadGridResize()
    End Sub

    ''' <summary>
    ''' Analysis planning rows (a PlanningYear and twelve month groups) get the planning colours.
    ''' </summary>
    Private Sub RadGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles RadGrid.RowFormatting
        Try
            Dim RowInfo As GridViewDataRowInfo = TryCast(e.RowElement.RowInfo, GridViewDataRowInfo)
            If IsNothing(RowInfo) OrElse IsNothing(DTab) Then Exit Sub
            If Not (DTab.Columns.Contains("PlanningYear") AndAlso DTab.Columns.Contains("Planned01") AndAlso RadGrid.Columns.Contains("Planned01")) Then Exit Sub
            Dim y As Integer = nz(RowInfo.Cells("PlanningYear").Value, Year(Now))
            For m As Integer = 1 To 12
                AddPlanningStyle(RowInfo, y, m)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RadGrid_SelectionChanged(sender As Object, e As EventArgs) Handles RadGrid.SelectionChanged
        If bLoading Then Exit Sub
        SelectionChanged(True)
    End Sub

#End Region

#Region "PropertyGridValues"

    ''' <summary>
    ''' Columns with a pick list (a table of the column's name in DSet) are edited with a drop-down.
    ''' </summary>
    Private Sub PropertyGridValues_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGridValues.EditorRequired
        Try
            If Not IsNothing(DSet) AndAlso DSet.DataSet.Tables.Contains(e.Item.Name) Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PropertyGridValues_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGridValues.EditorInitialized
        Try
            If IsNothing(DSet) OrElse Not DSet.DataSet.Tables.Contains(e.Item.Name) Then Exit Sub
            Dim LEditor As PropertyGridDropDownListEditor = TryCast(e.Editor, PropertyGridDropDownListEditor)
            If IsNothing(LEditor) Then Exit Sub
            Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
            LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
            LEditorElement.ValueMember = "Value"
            LEditorElement.DisplayMember = "Display"
            LEditorElement.DataSource = DSet.DataSet.Tables(e.Item.Name)
            LEditorElement.SelectedValue = PropertyGridValues.Items(e.Item.Name).Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pick-list values show their display text; locked columns are grey.
    ''' </summary>
    Private Sub PropertyGridValues_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGridValues.ItemFormatting
        Try
            Dim ItemElement As PropertyGridItemElement = TryCast(e.VisualElement, PropertyGridItemElement)
            Dim Item As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
            If IsNothing(ItemElement) OrElse IsNothing(Item) Then Exit Sub
            If Item.ReadOnly Then ItemElement.ValueElement.ForeColor = Color.Gray
            If Not IsNothing(DSet) AndAlso DSet.DataSet.Tables.Contains(Item.Name) AndAlso Not IsNothing(Item.Value) Then
                For Each DRow As DataRow In DSet.DataSet.Tables(Item.Name).Rows
                    If DRow("Value").Equals(Item.Value) Then
                        ItemElement.ValueElement.Text = nz(DRow("Display"), "").ToString
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A value edited in the detail window goes into the current row (empty as null) and the cell
    ''' is marked as changed.
    ''' </summary>
    Private Sub PropertyGridValues_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGridValues.PropertyValueChanged
        Try
            If IsNothing(DataRow) OrElse Not DataRow.Table.Columns.Contains(e.Item.Name) Then Exit Sub
            Dim Value As Object = PropertyGridValues.Items(e.Item.Name).Value
            If IsNothing(Value) OrElse (TypeOf Value Is String AndAlso Value = "" AndAlso DataRow.Table.Columns(e.Item.Name).DataType IsNot GetType(String)) Then
                DataRow(e.Item.Name) = DBNull.Value
            Else
                DataRow(e.Item.Name) = Value
            End If
            If Not IsNothing(RadGrid.CurrentRow) AndAlso RadGrid.Columns.Contains(e.Item.Name) Then DirtyStateChanged(RadGrid.CurrentRow.Cells(e.Item.Name))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the detail text box in step with the item it shows when the grid changes its value.
    ''' </summary>
    Private Sub PropertyGridValues_ValueChanged(sender As Object, e As EventArgs) Handles PropertyGridValues.ValueChanged
        Try
            Dim Item As PropertyStoreItem = TryCast(RadTextBox.Tag, PropertyStoreItem)
            If IsNothing(Item) OrElse Not RadTextBox.Enabled Then Exit Sub
            Dim Text As String = If(IsNothing(Item.Value), "", Item.Value.ToString)
            If RadTextBox.Text <> Text Then RadTextBox.Text = Text
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
