' Keeps a tree of project objects and a property grid in step, with string comparisons such as the
' checks on e.Item.Name and Block made case-insensitive by Option Compare Text. Save copies the
' grid's RadPropertyStore back into the object held in the selected node's Tag and refreshes that
' node's text and checkbox. PropertyValueChanged calls Save after every edit, so there is no
' separate commit step. EditorRequired chooses a dropdown editor for id-like properties, and
' EditorInitialized then casts that editor and binds it to the matching project list, so the two
' handlers must use the same names and Tag conditions.
Option Compare Text

Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormMBuilderModel
	Inherits Telerik.WinControls.UI.RadForm

#Region "Attributes"

#End Region

    ''' <summary>
    ''' Save works on the selected node; if none is selected, LNode is Nothing, reading its Tag
    ''' throws, and the Catch reports it. The Tag's type decides which Get…PropertyStore call copies
    ''' the grid values into the object. The text and check state are read only after that copy, so
    ''' the node shows the values just edited.
    ''' </summary>
    Sub Save()
        Try
            Dim LNode As RadTreeNode = TreeView.SelectedNode

            If TypeOf LNode.Tag Is Alignment Then
                GetAlignmentPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Alignment).Alignment
                LNode.Checked = CType(LNode.Tag, Alignment).Active

            ElseIf TypeOf LNode.Tag Is Area Then
                GetAreaPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Area).Area
                LNode.Checked = CType(LNode.Tag, Area).Active

            ElseIf TypeOf LNode.Tag Is Section Then
                GetSectionPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Section).SectionName
                LNode.Checked = CType(LNode.Tag, Section).Active

            ElseIf TypeOf LNode.Tag Is Selection Then
                GetSelectionPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Selection).Selection
                LNode.Checked = CType(LNode.Tag, Selection).Active

            ElseIf TypeOf LNode.Tag Is Surface Then
                GetSurfacePropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Surface).bag
                LNode.Checked = CType(LNode.Tag, Surface).Active

            ElseIf TypeOf LNode.Tag Is SurfaceLayer Then
                GetSurfaceLayerPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, SurfaceLayer).Layer
                LNode.Checked = CType(LNode.Tag, SurfaceLayer).Active

            ElseIf TypeOf LNode.Tag Is Model Then
                GetModelPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                LNode.Text = CType(LNode.Tag, Model).Model
                LNode.Checked = CType(LNode.Tag, Model).Active

            ElseIf TypeOf LNode.Tag Is ModelBlock Then
                With CType(LNode.Tag, ModelBlock)
                    GetModelBlockPropertyStore(PropertyGrid.SelectedObject, LNode.Tag)
                    ' The block number is padded to three digits and the block name is appended
                    ' when present. For example, BlockNo 7 with Block "Kerb" gives "007 - Kerb",
                    ' and with an empty Block it gives "007".
                    Dim NodeText As String = Format(.BlockNo, "000")
                    If .Block <> "" Then
                        NodeText += " - " + .Block
                    End If
                    LNode.Text = NodeText
                    LNode.Checked = .Active
                End With

            Else
            End If
        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, rather than just the
            ' message.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each value the user commits in the grid. Save writes it to the tagged object at
    ''' once. The tree is recoloured only when the changed property is Active, because that is the
    ''' only edit here tied to node colour.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanged(sender As Object, e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        Try
            Save()

            If e.Item.Name = "Active" Then
                ColorNodes(TreeView)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized
        Dim LValue As String = ""
        Try
            ' Assumes the grid is showing a RadPropertyStore. If it is not, this cast throws, the
            ' empty Catch swallows it, and the editor keeps its default setup.
            Dim LPropertyStore As RadPropertyStore = PropertyGrid.SelectedObject

            Dim LText As String = Utilities.nz(LPropertyStore.Item(e.Item.Name).Value, "").ToString

            ' PropertyGrid.Tag holds the object being edited. When that object is itself an Area,
            ' its own AreaId keeps the default editor, matching the same condition in
            ' EditorRequired.
            If e.Item.Name = "AreaId" AndAlso Not TypeOf PropertyGrid.Tag Is Area Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement

                ' Turning AutoSize off and copying the parent's size makes the dropdown fill the
                ' grid cell. ValueMember is the id written back to the property, and DisplayMember
                ' is the text shown. SelectedValue is set after DataSource so the current id can
                ' be matched against the bound list.
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "AreaId"
                LEditorElement.DisplayMember = "Area"
                LEditorElement.DataSource = Project.Areas
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "AlignmentId" AndAlso Not TypeOf PropertyGrid.Tag Is Alignment Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "AlignmentId"
                LEditorElement.DisplayMember = "Alignment"
                LEditorElement.DataSource = Project.Alignments
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "sModelId" Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "ModelId"
                LEditorElement.DisplayMember = "Model"
                LEditorElement.DataSource = Project.Models
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "SelectionId" AndAlso Not TypeOf PropertyGrid.Tag Is Selection Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "SelectionId"
                LEditorElement.DisplayMember = "Selection"
                LEditorElement.DataSource = Project.Selections
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "SeriesId" Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "SeriesId"
                LEditorElement.DisplayMember = "Series"
                LEditorElement.DataSource = Project.LayerSeries
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "LayerId" Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                LEditorElement.ValueMember = "LayerId"
                LEditorElement.DisplayMember = "Layer"
                LEditorElement.DataSource = Project.LayerSeries.Layers
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "Projection" Then
                Dim LEditor As PropertyGridDropDownListEditor = e.Editor
                Dim LEditorElement As BaseDropDownListEditorElement = LEditor.EditorElement
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size
                LEditorElement.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                ' The property stores the Epsg code while the list shows the projection name,
                ' taken from the form-level Projections collection.
                LEditorElement.ValueMember = "Epsg"
                LEditorElement.DisplayMember = "Projection"
                LEditorElement.DataSource = Projections
                LEditorElement.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf TypeOf e.Editor Is PropertyGridDropDownListEditor Then
                Dim LEditorElement As BaseDropDownListEditorElement = CType(e.Editor, PropertyGridDropDownListEditor).EditorElement
                If IsNothing(LEditorElement.Parent) Then Exit Sub
                LEditorElement.AutoSize = False
                LEditorElement.Size = LEditorElement.Parent.Size

            ElseIf TypeOf e.Editor Is PropertyGridSpinEditor Then
                ' Every numeric spin editor shows five decimal places, so 1.5 appears as 1.50000.
                Dim LEditorElement As BaseSpinEditorElement = CType(e.Editor, PropertyGridSpinEditor).EditorElement
                LEditorElement.DecimalPlaces = 5

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs before an editor is created and sets EditorType only for the id-like names. Any other
    ''' name keeps the grid's default editor. Guid values are converted with ToString before the nz
    ''' call, and all other values after it.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try

            Dim LText As String
            Dim LPropertyStore As RadPropertyStore = PropertyGrid.SelectedObject

            If TypeOf LPropertyStore.Item(e.Item.Name).Value Is Guid Then
                LText = CStr(Utilities.nz(LPropertyStore.Item(e.Item.Name).Value.ToString, ""))
            Else
                LText = Utilities.nz(LPropertyStore.Item(e.Item.Name).Value, "").ToString
            End If

            ' These Tag conditions must match EditorInitialized. If this handler does not pick a
            ' dropdown for a name that EditorInitialized treats as one, the cast to
            ' PropertyGridDropDownListEditor there fails silently and the editor is left unbound.
            If e.Item.Name = "SelectionId" AndAlso Not TypeOf PropertyGrid.Tag Is Selection Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "AreaId" AndAlso Not TypeOf PropertyGrid.Tag Is Area Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "AlignmentId" AndAlso Not TypeOf PropertyGrid.Tag Is Alignment Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "sModelId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "Projection" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "SeriesId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "bLayerId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "LayerId" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "Projection" Then
                e.EditorType = GetType(PropertyGridDropDownListEditor)

            End If

        Catch ex As Exception
            ' Errors here are shown to the user, whereas the same kind of failure in
            ' EditorInitialized is ignored.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
