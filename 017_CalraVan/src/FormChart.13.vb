' Drives the property grid that edits whatever object is selected in the chart tree. The Tag type
' of the selected tree node decides which properties get drop-down editors. Formatting shows
' numeric limits with up to six decimals, Guid ids as names from the chart's lookup lists, and
' markers as images. The selected property is mirrored into a side text box, and every committed
' change is saved. ColorNodes walks the tree recursively to gray out unchecked nodes. Option
' Compare Text makes every name comparison here, such as e.Item.Name = "TableId",
' case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

#Region "Properties"

#End Region

#Region "Property Grid"
    ''' <summary>
    ''' Only chooses the editor type, branching first on the selected node's Tag type and then on
    ''' the property name. A property not named in the matching branch keeps the grid's default
    ''' editor. The same name, such as TableId, is handled separately for series, limits and shapes,
    ''' so a new node type needs its own branch.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try
            Dim pd As RadPropertyStore = PropertyGrid.SelectedObject

            If TypeOf ChartTreeView.SelectedNode.Tag Is ChartUtilities2.Chart Then
                If e.Item.Name = "PageSizeId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                End If
            ElseIf TypeOf ChartTreeView.SelectedNode.Tag Is ChartUtilities2.ChartSeries Then
                If e.Item.Name = "TableId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "PrimaryColumn" Or e.Item.Name = "PrimaryColumn1" Or e.Item.Name = "PrimaryColumn2" Or e.Item.Name = "DependentColumn1" Or e.Item.Name = "DependentColumn2" Or
                       e.Item.Name = "LabelColumn" Or
                       e.Item.Name = "AttributeColumn" Or
                       e.Item.Name = "ActionColumn" Or
                       e.Item.Name = "BreakColumn" Or
                       e.Item.Name = "CategoryColumn" Or
                       e.Item.Name = "CategoryColorColumn" Or
                       e.Item.Name = "ColorColumn" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "Marker" Or e.Item.Name = "MovingAverageMarker" Or e.Item.Name = "MaxIncrementMarker" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "Palette" Or e.Item.Name = "PaletteId" Or e.Item.Name = "CategoryPaletteId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                End If

            ElseIf TypeOf ChartTreeView.SelectedNode.Tag Is ChartUtilities2.ChartLimit Then
                If e.Item.Name = "TableId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "LowerLimitColumn" Or e.Item.Name = "UpperLimitColumn" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "LowerLimitMarker" Or e.Item.Name = "UpperLimitMarker" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                End If

            ElseIf TypeOf ChartTreeView.SelectedNode.Tag Is ChartUtilities2.ChartShape Then
                If e.Item.Name = "TableId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                ElseIf e.Item.Name = "TextColumn" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)
                End If
            ElseIf e.Item.Name = "SQL" Then
            End If
        Catch ex As Exception
            ' Any exception, including one from reading the selected node, is shown in a message
            ' box rather than propagated, and the grid then uses its default editor.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enter and GotFocus both register this form in GlobalSettings.cFormChart, so code reading
    ''' that setting reaches the form whose grid was last entered.
    ''' </summary>
    Private Sub PropertyGrid_Enter(sender As Object, e As EventArgs) Handles PropertyGrid.Enter
        GlobalSettings.cFormChart = Me
    End Sub

    Private Sub PropertyGrid_GotFocus(sender As Object, e As EventArgs) Handles PropertyGrid.GotFocus
        GlobalSettings.cFormChart = Me
    End Sub

    ''' <summary>
    ''' Changes only the displayed text or image of a row; the underlying property value is left as
    ''' it is.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting
        Try
            ' The "0.######" format drops trailing zeros and rounds to six decimals, for example
            ' 12.50 shows as 12.5, 3 as 3 and 0.12345678 as 0.123457.
            If e.Item.Name = "XAxis.MinValue" Or e.Item.Name = "XAxis.MaxValue" Or e.Item.Name = "YAxis.MinValue" Or e.Item.Name = "YAxis.MaxValue" Then
                CType(e.VisualElement, PropertyGridItemElement).ValueElement.Text = Format(CType(e.Item, PropertyGridItem).Value, "0.######")

            ElseIf e.Item.Name = "FilterPrimaryValueMin" Or e.Item.Name = "FilterPrimaryValueMax" Or e.Item.Name = "FilterDependentValueMin" Or e.Item.Name = "FilterDependentValueMax" Then
                CType(e.VisualElement, PropertyGridItemElement).ValueElement.Text = Format(CType(e.Item, PropertyGridItem).Value, "0.######")

            ElseIf e.Item.Name = "TableId" Or e.Item.Name = "LimitTableId" Then
                Dim VisualElement As PropertyGridItemElement = e.VisualElement
                Dim GridItem As PropertyGridItem = e.Item

                ' The stored Guid is matched against Chart.ChartTables with the FindByTableId
                ' predicate; when no table matches, the cell is blanked instead of showing the raw
                ' Guid.
                Dim result As ChartUtilities2.ChartTable = Chart.ChartTables.Find(ChartUtilities2.ChartTable.FindByTableId(CType(GridItem.Value, Guid)))
                If (IsNothing(result)) Then
                    VisualElement.ValueElement.Text = ""
                Else
                    VisualElement.ValueElement.Text = result.Table
                End If

            ElseIf e.Item.Name = "PageSizeId" Then
                Dim VisualElement As PropertyGridItemElement = e.VisualElement
                Dim GridItem As PropertyGridItem = e.Item

                ' Page sizes follow the same lookup pattern against Chart.ChartPageSizes, showing
                ' the PageSize name or nothing.
                Dim result As ChartUtilities2.ChartPageSize = Chart.ChartPageSizes.Find(ChartUtilities2.ChartPageSize.FindByPageSizeId(CType(GridItem.Value, Guid)))
                If (IsNothing(result)) Then
                    VisualElement.ValueElement.Text = ""
                Else
                    VisualElement.ValueElement.Text = result.PageSize
                End If

            ElseIf e.Item.Name = "Palette" Or e.Item.Name = "PaletteId" Or e.Item.Name = "CategoryPaletteId" Then
                Dim VisualElement As PropertyGridItemElement = e.VisualElement
                Dim GridItem As PropertyGridItem = e.Item

                ' All three palette property names resolve against the same Chart.ChartPalettes
                ' list, so a series' main and category palettes both show palette names.
                Dim result As ChartUtilities2.ChartPalette = Chart.ChartPalettes.Find(ChartUtilities2.ChartPalette.FindByPaletteId(CType(GridItem.Value, Guid)))
                If (IsNothing(result)) Then
                    VisualElement.ValueElement.Text = ""
                Else
                    VisualElement.ValueElement.Text = result.Palette
                End If

            ElseIf e.Item.Name = "Marker" Then
                Dim VisualElement As PropertyGridItemElement = e.VisualElement
                Dim GridItem As PropertyGridItem = e.Item

                Dim index As Integer = 0

                ' The marker is found by its string value in MarkerList.List; when no marker
                ' matches, the row keeps its default text and no image is set.
                Dim result As MarkerUtilities.Marker =
                MarkerList.List.Find(MarkerUtilities.Marker.FindByMarker(CStr(GridItem.Value)))
                If (Not IsNothing(result)) Then
                    VisualElement.Image = result.Image
                    VisualElement.ImageAlignment = ContentAlignment.MiddleLeft
                    VisualElement.TextAlignment = ContentAlignment.MiddleLeft
                    VisualElement.TextImageRelation = TextImageRelation.ImageBeforeText

                    VisualElement.ValueElement.ImageAlignment = ContentAlignment.MiddleLeft
                    VisualElement.ValueElement.TextAlignment = ContentAlignment.MiddleLeft
                    VisualElement.ValueElement.TextImageRelation = TextImageRelation.ImageBeforeText
                    ' Text is cleared after the image is placed, so only the marker picture
                    ' appears in the value cell, aligned to the left.
                    VisualElement.ValueElement.Text = ""
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the side text box and saves on every committed change. When the Active property
    ''' changes, the whole tree is recolored by check state.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        Try
            Dim Node As RadTreeNode = ChartTreeView.SelectedNode
            FillTextEditor(e.Item)
            Save()

            If e.Item.Name = "Active" Then
                ColorNodes(ChartTreeView)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the text box while the value is still changing, so it follows the edit before the
    ''' change is committed.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanging(sender As Object, e As PropertyGridItemValueChangingEventArgs) Handles PropertyGrid.PropertyValueChanging
        FillTextEditor(e.Item)
    End Sub

    ''' <summary>
    ''' Decides whether the side text box can edit the property. Items whose runtime type is exactly
    ''' PropertyGridGroupItem or PropertyGridItem, and Boolean or Guid properties, disable and blank
    ''' it. Every other property enables it, keeps the store item in its Tag, and shows its value as
    ''' text.
    ''' </summary>
    Private Sub FillTextEditor(Item As Object)
        Try
            Dim pd As RadPropertyStore = PropertyGrid.SelectedObject

            If Item.GetType Is GetType(PropertyGridGroupItem) Or Item.GetType Is GetType(PropertyGridItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""

            ElseIf pd(Item.Name).PropertyType Is GetType(Boolean) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            ElseIf pd(Item.Name).PropertyType Is GetType(Guid) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                RadTextBox.Enabled = True
                RadTextBox.Tag = pd(Item.Name)
                If IsNothing(pd(Item.Name).Value) Then
                    RadTextBox.Text = ""
                Else
                    ' A property whose value is Nothing shows as empty; otherwise the value's
                    ' ToString goes through nz with an empty fallback.
                    RadTextBox.Text = Utilities.Strings.nz(pd(Item.Name).Value.ToString, "")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Splits the width between the name and value columns: below 400 pixels the value column gets
    ''' half, otherwise everything beyond 200. A 300-pixel grid gives 150, a 600-pixel grid gives
    ''' 400, and both rules give 200 at 400, so the width changes without a jump.
    ''' </summary>
    Private Sub PropertyGrid_Resize(sender As Object, e As EventArgs) Handles PropertyGrid.Resize

        If Me.PropertyGrid.Width < 400 Then
            Me.PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = CInt(Me.PropertyGrid.Width / 2)
        Else
            Me.PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = Me.PropertyGrid.Width - 200
        End If

    End Sub

    ''' <summary>
    ''' Applies the same text box rules as FillTextEditor when the selection moves, but returns
    ''' early when no item is selected.
    ''' </summary>
    Private Sub PropertyGrid_SelectedGridItemChanged(sender As Object, e As RadPropertyGridEventArgs) Handles PropertyGrid.SelectedGridItemChanged
        Try
            Dim pd As RadPropertyStore = PropertyGrid.SelectedObject
            If IsNothing(e.Item) Then Return

            If e.Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                ' When the selected name has no entry in the property store, the text box keeps
                ' its previous state and text.
                If IsNothing(pd(e.Item.Name)) Then
                ElseIf pd(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf pd(e.Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""

                Else
                    RadTextBox.Enabled = True
                    RadTextBox.Tag = pd(e.Item.Name)
                    If IsNothing(pd(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = Utilities.Strings.nz(pd(e.Item.Name).Value.ToString, "")
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Functions"

    ''' <summary>
    ''' Starts the recoloring at the tree's root nodes. Checked nodes become black and unchecked
    ''' ones gray. Nodes without a checkbox keep their color, but their children are still visited.
    ''' </summary>
    Public Sub ColorNodes(ByVal TreeView As Telerik.WinControls.UI.RadTreeView)
        ' evaluate child nodes
        For Each Node As Telerik.WinControls.UI.RadTreeNode In TreeView.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then

            ElseIf Node.Checked = True Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first recursion over child nodes, with the same coloring rule; it stops at nodes that
    ''' have no children.
    ''' </summary>
    Public Sub ColorNodes(ByVal TreeNode As Telerik.WinControls.UI.RadTreeNode)
        ' evaluate child nodes
        For Each Node As Telerik.WinControls.UI.RadTreeNode In TreeNode.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then

            ElseIf Node.Checked = True Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub


#End Region
End Class
