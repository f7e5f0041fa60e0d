' Drives the report designer's property grid for the node selected in the report tree.
' EditorRequired picks a browse or drop-down editor by property name, EditorInitialized fills and
' sizes that editor, and ItemFormatting shows a page size's or style's name instead of its ID.
' Each committed change copies the value into a side text box, saves the node's object through
' Save and, for Active, recolors the tree. The text box is tied to one PropertyStoreItem through
' its Tag, so edits typed there flow back into the grid. Option Compare Text makes every = and
' InStr on property names ignore case, so "FileName" and "Filename" name the same item.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FormReport
    Inherits RadForm

    ''' <summary>
    ''' Runs after the grid has created the editor chosen in PropertyGrid_EditorRequired, so each
    ''' branch can cast e.Editor to the type picked there. The names tested here must stay matched
    ''' to that handler. Any exception is shown in a message box rather than raised.
    ''' </summary>
    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized
        Dim ErrorMessage As String = ""
        Try
            ' Matches the "FileName" tested in PropertyGrid_EditorRequired only because Option
            ' Compare Text ignores case.
            If e.Item.Name = "Filename" Then
                Dim Value As String = e.Editor.Value
                Dim PropertyGridBrowseEditor As PropertyGridBrowseEditor = e.Editor
                Dim BrowseEditorElement As RadBrowseEditorElement = PropertyGridBrowseEditor.EditorElement

                BrowseEditorElement.AutoSize = False
                BrowseEditorElement.DialogType = BrowseEditorDialogType.OpenFileDialog

                ' Lets the user choose a file name that does not exist yet, for example a new
                ' output file.
                CType(BrowseEditorElement.Dialog, System.Windows.Forms.OpenFileDialog).CheckFileExists = False

            ElseIf e.Item.Name = "Setup" Then

                Dim PropertyGridDropDownListEditor As PropertyGridDropDownListEditor = e.Editor

                Dim DropDownListEditorElement As BaseDropDownListEditorElement = PropertyGridDropDownListEditor.EditorElement

                ' With AutoSize off and the size taken from the parent, the editor fills the grid
                ' cell. The sizing mode lets the user drag the open drop-down taller and wider.
                DropDownListEditorElement.AutoSize = False
                DropDownListEditorElement.Size = DropDownListEditorElement.Parent.Size
                DropDownListEditorElement.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom

                ' Reads every row of sysSetups ordered by Setup. Each row's Setup is stored as the
                ' value and its Description is shown.
                Dim Setups As New DBUtilities.dbTable(Sys.ConnectSystem, "Select * From sysSetups Order by Setup", "sysSetups", True, False, ErrorMessage, Nothing)
                DropDownListEditorElement.DataSource = Setups.DataTable
                DropDownListEditorElement.ValueMember = "Setup"
                DropDownListEditorElement.DisplayMember = "Description"

                ' Brug værdi fra PropertyGrid, men ikke fra kilden selv (den skal gemmes i fanebladet)
                DropDownListEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "sTableId" Then

                Dim PropertyGridDropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListEditorElement As BaseDropDownListEditorElement = PropertyGridDropDownListEditor.EditorElement

                DropDownListEditorElement.AutoSize = False
                DropDownListEditorElement.Size = DropDownListEditorElement.Parent.Size
                DropDownListEditorElement.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom

                Dim dt As New DataTable
                Dim dr As DataRow
                dr = dt.NewRow
                dr("TableId") = Guid.Empty
                dt.Rows.InsertAt(dr, 0)

                DropDownListEditorElement.ValueMember = "TableId"
                DropDownListEditorElement.DisplayMember = "Name"
                DropDownListEditorElement.DataSource = dt

                ' Brug værdi fra PropertyGrid, men ikke fra kilden selv (den skal gemmes i fanebladet)
                DropDownListEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value


            ElseIf e.Item.Name = "PageSizeId" Then

                Dim PropertyGridDropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListEditorElement As BaseDropDownListEditorElement = PropertyGridDropDownListEditor.EditorElement

                DropDownListEditorElement.AutoSize = False
                DropDownListEditorElement.Size = DropDownListEditorElement.Parent.Size
                DropDownListEditorElement.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom

                DropDownListEditorElement.ValueMember = "PageSizeId"
                DropDownListEditorElement.DisplayMember = "PageSizeName"
                ' Bound after ValueMember and DisplayMember are set, so the list shows
                ' PageSizeName from the start. The grid's value is applied after binding so that
                ' it can match a loaded item.
                DropDownListEditorElement.DataSource = Report.ReportPageSizes

                ' Use value from PropertyGrid, but not from source
                DropDownListEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf InStr(e.Item.Name, "StyleId") > 0 Then

                ' Reached for any name containing StyleId, for example both "StyleId" and a longer
                ' name ending in it. The exact names above are tested first, and none of them
                ' contains StyleId.
                Dim PropertyGridDropDownListEditor As PropertyGridDropDownListEditor = e.Editor
                Dim DropDownListEditorElement As BaseDropDownListEditorElement = PropertyGridDropDownListEditor.EditorElement

                DropDownListEditorElement.AutoSize = False
                DropDownListEditorElement.Size = DropDownListEditorElement.Parent.Size
                DropDownListEditorElement.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom

                DropDownListEditorElement.ValueMember = "StyleId"
                DropDownListEditorElement.DisplayMember = "Style"
                ' Every StyleId property shares the one Report.ReportStyles list, keyed by StyleId
                ' and showing Style.
                DropDownListEditorElement.DataSource = Report.ReportStyles

                ' Use value from PropertyGrid, but not from source (they are saved on StyleId in PropertyStore)
                DropDownListEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks an editor type before the grid builds it, and names not listed keep the grid's default
    ''' editor for their type. PropertyGrid_EditorInitialized casts e.Editor to the type chosen
    ''' here, so both handlers must test the same names.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try
            If e.Item.Name = "FileName" Then
                e.EditorType = GetType(PropertyGridBrowseEditor)
            ElseIf e.Item.Name = "Setup" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "sTableId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "PageSizeId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            ElseIf InStr(e.Item.Name, "StyleId") > 0 Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the grid paints an item, replaces the raw ID in its value cell with a readable name,
    ''' since the stored values are IDs rather than text.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting
        Dim ErrorMessage As String = ""
        Try

            If e.Item.Name = "sTableId" Then

                Dim BaseIF As PropertyGridItemElement = e.VisualElement
                Dim PropertyGridItem As PropertyGridItem = e.Item

            ElseIf e.Item.Name = "PageSizeId" Then

                Dim BaseIF As PropertyGridItemElement = e.VisualElement
                Dim PropertyGridItem As PropertyGridItem = e.Item

                ' Looks up the page size whose PageSizeId equals the item value. An ID with no
                ' match shows an empty cell instead of the raw ID.
                Dim ReportPageSize As ReportUtilities2.ReportPageSize = Report.ReportPageSizes.Find(ReportUtilities2.ReportPageSize.FindByPageSizeId(PropertyGridItem.Value))

                If IsNothing(ReportPageSize) Then
                    BaseIF.ValueElement.Text = ""
                Else
                    BaseIF.ValueElement.Text = ReportPageSize.PageSizeName
                End If

            ElseIf InStr(e.Item.Name, "StyleId") > 0 Then

                Dim BaseIF As PropertyGridItemElement = e.VisualElement
                Dim PropertyGridItem As PropertyGridItem = e.Item

                ' Same lookup for styles: a matching StyleId shows its Style text, and an unknown
                ' or empty ID shows nothing.
                Dim ReportStyle As ReportUtilities2.ReportStyle = Report.ReportStyles.Find(ReportUtilities2.ReportStyle.FindByStyleId(PropertyGridItem.Value))

                If IsNothing(ReportStyle) Then
                    BaseIF.ValueElement.Text = ""
                Else
                    BaseIF.ValueElement.Text = ReportStyle.Style
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After a committed edit, refreshes the text box, writes the whole property store back into
    ''' the selected node's object and saves it. Only a change to Active recolors the tree, because
    ''' Save has just reset the node's Checked state from that value.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        FillTextEditor(e.Item)
        Save()
        If e.Item.Name = "Active" Then ColorNodes(ReportTreeView)

    End Sub

    ''' <summary>
    ''' Colors every node from the root level down, depth first. Checked nodes turn black and
    ''' unchecked ones gray, while nodes without a check box keep their color. Recursion still
    ''' continues into the children of those uncheckable nodes.
    ''' </summary>
    Public Sub ColorNodes(TreeView As RadTreeView)
        For Each TreeNode As RadTreeNode In TreeView.Nodes
            If TreeNode.CheckType = CheckType.None Then
            ElseIf TreeNode.Checked Then
                TreeNode.ForeColor = Color.Black
            Else
                TreeNode.ForeColor = Color.Gray
            End If
            ' Hands over to the node overload, which applies the same rule at every deeper level.
            ColorNodes(TreeNode)
        Next
    End Sub

    Public Sub ColorNodes(TreeNode As RadTreeNode)
        For Each SubTreeNode As RadTreeNode In TreeNode.Nodes
            If SubTreeNode.CheckType = CheckType.None Then
            ElseIf SubTreeNode.Checked Then
                SubTreeNode.ForeColor = Color.Black
            Else
                SubTreeNode.ForeColor = Color.Gray
            End If

            ColorNodes(SubTreeNode)
        Next
    End Sub

    ''' <summary>
    ''' Shows the current item's value in RadTextBox for free-text editing and stores the matching
    ''' PropertyStoreItem in its Tag for RadTextBox_TextChanged. Group rows and Boolean or Guid
    ''' properties disable the box, so they are edited in the grid only. A null item changes
    ''' nothing.
    ''' </summary>
    Private Sub FillTextEditor(Item As Object)
        Try
            If IsNothing(Item) Then Exit Sub
            ' Get from PropertyGridItem

            Dim ps As RadPropertyStore = PropertyGrid.SelectedObject


            ' A group row has no entry in the property store, so it is handled before ps.Item is
            ' looked up by name.
            If Item.GetType Is GetType(PropertyGridGroupItem) Then
                ' Disabling the box before clearing its text keeps RadTextBox_TextChanged from
                ' writing an empty string into the previously tagged item.
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If ps.Item(Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf ps.Item(Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    ' Enabled and Tag are set before Text, so the TextChanged raised by assigning
                    ' Text writes back to this item and not the previous one.
                    RadTextBox.Enabled = True
                    RadTextBox.Tag = ps.Item(Item.Name)
                    If IsNothing(ps.Item(Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = Utilities.Strings.nz(ps.Item(Item.Name).Value.ToString, "")
                    End If

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the grid's property store into the object held in the selected tree node's Tag,
    ''' chosen by that object's type, then saves it. Afterwards the node's text and check state are
    ''' refreshed from the saved object so they stay in step with the Tag. If no node is selected,
    ''' reading its Tag throws, and the handler shows the error in a message box.
    ''' </summary>
    Public Sub Save()
        Try
            Dim TreeNode As RadTreeNode = Me.ReportTreeView.SelectedNode

            If TypeOf TreeNode.Tag Is ReportUtilities2.Report Then

                Dim ReportObject As ReportUtilities2.Report = TreeNode.Tag
                GetReportPropertyStore(PropertyGrid.SelectedObject, ReportObject)
                ReportObject.Save()

                ' Any TreeNode updates after Save are done here. Remember, nodetext and tag should never be out of sync.
                TreeNode.Text = ReportObject.ReportName

                FormParameters.Refresh()

            ElseIf TypeOf TreeNode.Tag Is ReportUtilities2.ReportBlock Then

                Dim ReportObject As ReportUtilities2.ReportBlock = TreeNode.Tag
                GetReportBlockPropertyStore(PropertyGrid.SelectedObject, ReportObject)
                ReportObject.Save()

                ' Any TreeNode updates after Save are done here. Remember, nodetext and tag should never be out of sync.
                TreeNode.Text = ReportObject.BlockName
                ' Reads Active through the ReportBlockReference type, so the node's check box
                ' mirrors whether the block is active. ColorNodes later relies on that state.
                TreeNode.Checked = CType(CType(TreeNode.Tag, ReportUtilities2.ReportBlock), ReportUtilities2.ReportBlockReference).Active

            ElseIf TypeOf TreeNode.Tag Is ReportUtilities2.ReportTable Then

                Dim ReportObject As ReportUtilities2.ReportTable = TreeNode.Tag
                GetReportTablePropertyStore(PropertyGrid.SelectedObject, ReportObject)
                ReportObject.Save()

                ' Any TreeNode updates after Save are done here. Remember, nodetext and tag should never be out of sync.
                TreeNode.Text = ReportObject.TableName
                ' Same as for blocks: the check box follows the table's Active value read through
                ' ReportTableReference.
                TreeNode.Checked = CType(CType(TreeNode.Tag, ReportUtilities2.ReportTable), ReportUtilities2.ReportTableReference).Active

            ElseIf TypeOf TreeNode.Tag Is ReportUtilities2.ReportFooter Then

                Dim ReportObject As ReportUtilities2.ReportFooter = TreeNode.Tag
                GetReportFooterPropertyStore(PropertyGrid.SelectedObject, ReportObject)
                ReportObject.Save()

            ElseIf TypeOf TreeNode.Tag Is ReportUtilities2.ReportHeader Then

                Dim ReportObject As ReportUtilities2.ReportHeader = TreeNode.Tag
                GetReportHeaderPropertyStore(PropertyGrid.SelectedObject, ReportObject)
                ReportObject.Save()

            Else
                ' A node whose Tag is none of the listed types saves the report as a whole.
                Report.Save()
            End If

            ' Runs after every branch, so the grid's column formatting reflects the values just
            ' saved.
            RadGridColumnsFormat()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the text box in step while a value is still being edited, before it is committed.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanging(sender As Object, e As PropertyGridItemValueChangingEventArgs) Handles PropertyGrid.PropertyValueChanging
        FillTextEditor(e.Item)
    End Sub

    Private Sub PropertyGrid_SelectedGridItemChanged(sender As Object, e As RadPropertyGridEventArgs) Handles PropertyGrid.SelectedGridItemChanged
        FillTextEditor(e.Item)
    End Sub

    ''' <summary>
    ''' Copies text typed into RadTextBox into the PropertyStoreItem that FillTextEditor stored in
    ''' its Tag, converted to that item's type. Nothing is written while the box is disabled, or for
    ''' property types not listed here. For numbers, blank or non-numeric text leaves the old value,
    ''' so "12a" keeps it while "12" stores 12.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(sender As Object, e As EventArgs) Handles RadTextBox.TextChanged
        ' The value of textbox has changed, save value
        Dim ps As PropertyStoreItem = RadTextBox.Tag

        Try
            ' Paint the actual value in PropertyGrid
            If RadTextBox.Enabled Then
                If ps.PropertyType Is GetType(String) Then
                    ps.Value = RadTextBox.Text
                ElseIf ps.PropertyType Is GetType(Integer) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        ' CInt rounds rather than truncates, so "3.7" stores 4 and "2.5" stores 2
                        ' by banker's rounding.
                        ps.Value = CInt(RadTextBox.Text)
                    End If
                ElseIf ps.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        ps.Value = CSng(RadTextBox.Text)
                    End If
                ElseIf ps.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        ps.Value = CDbl(RadTextBox.Text)
                    End If
                ElseIf ps.PropertyType Is GetType(Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        ps.Value = New Guid(RadTextBox.Text)
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
