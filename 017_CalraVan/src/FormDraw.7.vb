' Handles edits made in the design tree and writes them back to the drawing objects each node
' carries in its Tag. A drag that ends moves an element under a new owner and, for a drop beside a
' node of the same type, gives it a new Sequence; ticking or clearing a check box switches the
' element's Active flag. Each change calls Save on the object, then the tree is recoloured and the
' selection refreshed. Category nodes hold a String in Value, such as "Areas" or "Curves", and
' their Parent.Tag holds the owner. Option Compare Text makes those string tests ignore case.
Option Compare Text

Imports DrawUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports GISUtilities2
Imports SystemUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs before the tree commits a drop. It first rejects drops that must not happen by setting
    ''' e.Cancel. It then picks one branch from the pair (type of the dragged node's Tag, what the
    ''' target is). The target can be a category node, a node holding the owner, or a sibling of the
    ''' same type. That branch sets the element's owner and possibly its Sequence, then saves it.
    ''' </summary>
    Private Sub DesignTreeView_DragEnding(sender As Object, e As RadTreeViewDragCancelEventArgs) Handles DesignTreeView.DragEnding
        Try

            ' When both nodes carry Guid ids and they are equal, the item is being dropped on
            ' itself, so the drop is cancelled before any object is changed.
            If TypeOf e.Node.Value Is Guid And TypeOf e.TargetNode.Value Is Guid AndAlso e.Node.Value = e.TargetNode.Value Then
                e.Cancel = True
                Exit Sub
            End If

            ' A node whose AllowDrop is False may not be moved. It is rejected here, before any
            ' branch below can reassign or save it.
            If Not e.Node.AllowDrop Then
                e.Cancel = True
                Exit Sub
            End If
            ' A drop with no position has no place to land. Cancelling keeps the branches below
            ' from reading a target that is not there.
            If e.DropPosition = DropPosition.None Then
                e.Cancel = True
                Exit Sub
            End If


            ' An area dropped on an "Areas" category node. The category's parent holds the
            ' DrawBlock. DrawingId, the DrawBlock reference and BlockId are all copied from it so
            ' the three stay consistent. Sequence is left unchanged.
            If TypeOf e.Node.Tag Is DrawArea And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Areas" Then
                Dim DrawAreaReference As DrawArea = e.Node.Tag
                Dim DrawBlock As DrawBlock = e.TargetNode.Parent.Tag
                DrawAreaReference.DrawingId = DrawBlock.Draw.DrawingId
                DrawAreaReference.DrawBlock = DrawBlock
                DrawAreaReference.BlockId = DrawBlock.BlockId

                DrawAreaReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawArea And TypeOf e.TargetNode.Tag Is DrawArea Then

                Dim DrawAreaReference As DrawArea = e.Node.Tag
                ' An area dropped on another area takes that area's block, and through it the
                ' drawing id. The target area must already have its DrawBlock set.
                Dim DrawBlock As DrawBlock = CType(e.TargetNode.Tag, DrawArea).DrawBlock
                DrawAreaReference.DrawingId = DrawBlock.Draw.DrawingId
                DrawAreaReference.DrawBlock = DrawBlock
                DrawAreaReference.BlockId = DrawBlock.BlockId

                ' The new Sequence is taken from the target. For a target Sequence of 4, AfterNode
                ' gives 5, BeforeNode gives 3 and AsChildNode also gives 5, so a child drop counts
                ' as "after". Only the dragged item is renumbered; its siblings keep their values.
                If e.DropPosition = DropPosition.AfterNode Then
                    DrawAreaReference.Sequence = CType(e.TargetNode.Tag, DrawArea).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawAreaReference.Sequence = CType(e.TargetNode.Tag, DrawArea).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawAreaReference.Sequence = CType(e.TargetNode.Tag, DrawArea).Sequence + 1
                End If
                ' Save runs only after the owner and Sequence are set, so the saved record holds
                ' the new placement.
                DrawAreaReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawCurve And TypeOf e.TargetNode.Tag Is DrawArea Then

                ' A curve dropped straight onto an area node. The target's Tag is the new owning
                ' area, and Sequence is kept.
                Dim DrawCurveReference As DrawCurve = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Tag
                DrawCurveReference.DrawArea = DrawArea
                DrawCurveReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawCurve And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Curves" Then

                ' A curve dropped on a "Curves" category node. The owning area is the Tag of the
                ' category's parent.
                Dim DrawCurveReference As DrawCurve = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag
                DrawCurveReference.DrawArea = DrawArea
                DrawCurveReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawCurve And TypeOf e.TargetNode.Tag Is DrawCurve Then

                Dim DrawCurveReference As DrawCurve = e.Node.Tag
                ' A curve dropped on another curve joins that curve's area. Its Sequence is then
                ' set from the target's Sequence by the same After, Before and AsChild rule used
                ' for areas.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawCurve).DrawArea
                DrawCurveReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawCurveReference.Sequence = CType(e.TargetNode.Tag, DrawCurve).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawCurveReference.Sequence = CType(e.TargetNode.Tag, DrawCurve).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawCurveReference.Sequence = CType(e.TargetNode.Tag, DrawCurve).Sequence + 1
                End If
                DrawCurveReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawCircle And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "DrawCircle" Then

                ' The circle category node is matched by the Value "DrawCircle" and not by a
                ' plural such as "Circles". A tree built with any other string for this category
                ' will never reach this branch.
                Dim DrawCircleReference As DrawCircle = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag
                DrawCircleReference.DrawArea = DrawArea
                DrawCircleReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawCircle And TypeOf e.TargetNode.Tag Is DrawCircle Then

                Dim DrawCircleReference As DrawCircle = e.Node.Tag
                ' A circle dropped beside another circle joins that circle's area and is given an
                ' adjacent Sequence.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawCircle).DrawArea
                DrawCircleReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawCircleReference.Sequence = CType(e.TargetNode.Tag, DrawCircle).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawCircleReference.Sequence = CType(e.TargetNode.Tag, DrawCircle).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawCircleReference.Sequence = CType(e.TargetNode.Tag, DrawCircle).Sequence + 1
                End If
                DrawCircleReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawGLog And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "GLogs" Then

                ' A GLog dropped on a "GLogs" category node is moved to the area that owns that
                ' category.
                Dim DrawGLogReference As DrawGLog = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawGLogReference.DrawArea = DrawArea
                DrawGLogReference.Save()


            ElseIf TypeOf e.Node.Tag Is DrawGLog And TypeOf e.TargetNode.Tag Is DrawGLog Then

                Dim DrawGLogReference As DrawGLog = e.Node.Tag
                ' A GLog dropped on a GLog takes the target's area, and its Sequence becomes the
                ' target's Sequence plus or minus 1.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawGLog).DrawArea
                DrawGLogReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawGLogReference.Sequence = CType(e.TargetNode.Tag, DrawGLog).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawGLogReference.Sequence = CType(e.TargetNode.Tag, DrawGLog).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawGLogReference.Sequence = CType(e.TargetNode.Tag, DrawGLog).Sequence + 1
                End If

                DrawGLogReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawSymbol And TypeOf e.TargetNode.Value Is DrawArea Then

                ' This branch is taken when the target node's Value holds a DrawArea. The area
                ' assigned to the symbol is read from the target's Tag.
                Dim DrawSymbolReference As DrawSymbol = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Tag

                DrawSymbolReference.DrawArea = DrawArea
                DrawSymbolReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawSymbol And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Symbols" Then

                ' A symbol dropped on a "Symbols" category node goes to the category's parent
                ' area.
                Dim DrawSymbolReference As DrawSymbol = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawSymbolReference.DrawArea = DrawArea
                DrawSymbolReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawSymbol And TypeOf e.TargetNode.Tag Is DrawSymbol Then

                Dim DrawSymbolReference As DrawSymbol = e.Node.Tag
                ' A symbol dropped beside another symbol shares its area. The Sequence follows the
                ' same plus or minus 1 rule.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawSymbol).DrawArea
                DrawSymbolReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawSymbolReference.Sequence = CType(e.TargetNode.Tag, DrawSymbol).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawSymbolReference.Sequence = CType(e.TargetNode.Tag, DrawSymbol).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawSymbolReference.Sequence = CType(e.TargetNode.Tag, DrawSymbol).Sequence + 1
                End If

                DrawSymbolReference.Save()


            ElseIf TypeOf e.Node.Tag Is DrawText And TypeOf e.TargetNode.Value Is DrawArea Then

                ' Like the symbol case, this branch tests the target's Value for a DrawArea and
                ' reads the area from its Tag.
                Dim DrawTextReference As DrawText = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Tag

                DrawTextReference.DrawArea = DrawArea
                DrawTextReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawText And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Texts" Then

                ' A text dropped on a "Texts" category node is moved to the category's parent
                ' area.
                Dim DrawTextReference As DrawText = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawTextReference.DrawArea = DrawArea
                DrawTextReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawText And TypeOf e.TargetNode.Tag Is DrawText Then
                Dim DrawTextReference As DrawText = e.Node.Tag
                ' A text dropped on a text joins the target's area and is placed beside it by
                ' Sequence.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawText).DrawArea

                DrawTextReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawTextReference.Sequence = CType(e.TargetNode.Tag, DrawText).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawTextReference.Sequence = CType(e.TargetNode.Tag, DrawText).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawTextReference.Sequence = CType(e.TargetNode.Tag, DrawText).Sequence + 1
                End If

                DrawTextReference.Save()
            ElseIf TypeOf e.Node.Tag Is DrawSection And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Sections" Then
                ' A section dropped on a "Sections" category node is moved to the area above that
                ' category.
                Dim DrawSectionReference As DrawSection = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawSectionReference.DrawArea = DrawArea
                DrawSectionReference.Save()
            ElseIf TypeOf e.Node.Tag Is DrawSection And TypeOf e.TargetNode.Tag Is DrawSection Then
                Dim DrawSectionReference As DrawSection = e.Node.Tag
                ' A section dropped on a section takes that section's area and an adjacent
                ' Sequence.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawSection).DrawArea
                DrawSectionReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawSectionReference.Sequence = CType(e.TargetNode.Tag, DrawSection).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawSectionReference.Sequence = CType(e.TargetNode.Tag, DrawSection).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawSectionReference.Sequence = CType(e.TargetNode.Tag, DrawSection).Sequence + 1
                End If
                DrawSectionReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawMap And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Maps" Then

                ' A map dropped on a "Maps" category node is moved to the category's parent area.
                Dim DrawMapReference As DrawMap = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawMapReference.DrawArea = DrawArea
                DrawMapReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawMap And TypeOf e.TargetNode.Tag Is DrawMap Then

                Dim DrawMapReference As DrawMap = e.Node.Tag
                ' A map dropped on a map joins the target's area and is ordered beside it.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawMap).DrawArea
                DrawMapReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawMapReference.Sequence = CType(e.TargetNode.Tag, DrawMap).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawMapReference.Sequence = CType(e.TargetNode.Tag, DrawMap).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawMapReference.Sequence = CType(e.TargetNode.Tag, DrawMap).Sequence + 1
                End If
                DrawMapReference.Save()
                'Shape
            ElseIf TypeOf e.Node.Tag Is DrawShape And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Shapes" Then

                ' A shape dropped on a "Shapes" category node is moved to the category's parent
                ' area.
                Dim DrawShapeReference As DrawShape = e.Node.Tag
                Dim DrawArea As DrawArea = e.TargetNode.Parent.Tag

                DrawShapeReference.DrawArea = DrawArea
                DrawShapeReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawShape And TypeOf e.TargetNode.Tag Is DrawShape Then

                Dim DrawShapeReference As DrawShape = e.Node.Tag
                ' A shape dropped on a shape takes that shape's area and an adjacent Sequence.
                Dim DrawArea As DrawArea = CType(e.TargetNode.Tag, DrawShape).DrawArea
                DrawShapeReference.DrawArea = DrawArea

                If e.DropPosition = DropPosition.AfterNode Then
                    DrawShapeReference.Sequence = CType(e.TargetNode.Tag, DrawShape).Sequence + 1
                ElseIf e.DropPosition = DropPosition.BeforeNode Then
                    DrawShapeReference.Sequence = CType(e.TargetNode.Tag, DrawShape).Sequence - 1
                ElseIf e.DropPosition = DropPosition.AsChildNode Then
                    DrawShapeReference.Sequence = CType(e.TargetNode.Tag, DrawShape).Sequence + 1
                End If
                DrawShapeReference.Save()

                'Table
            ElseIf TypeOf e.Node.Tag Is DrawTable And TypeOf e.TargetNode.Value Is String AndAlso e.TargetNode.Value = "Tables" Then

                ' Tables belong to a block, not to an area, so the Tag of the "Tables" category's
                ' parent is read as a DrawBlock.
                Dim DrawTableReference As DrawTable = e.Node.Tag
                Dim DrawBlock As DrawBlock = e.TargetNode.Parent.Tag

                DrawTableReference.DrawBlock = DrawBlock
                DrawTableReference.Save()

            ElseIf TypeOf e.Node.Tag Is DrawTable And TypeOf e.TargetNode.Tag Is DrawTable Then

                Dim DrawTableReference As DrawTable = e.Node.Tag
                ' A table dropped on another table only changes its block. No Sequence is set for
                ' tables.
                Dim DrawBlock As DrawBlock = CType(e.TargetNode.Tag, DrawTable).DrawBlock
                DrawTableReference.DrawBlock = DrawBlock

                DrawTableReference.Save()

            End If
        Catch ex As Exception
            ' Any exception, such as a failed cast or a failed Save, is shown in full in a message
            ' box. The drop is not cancelled here. A pair of node types that matches no branch
            ' saves nothing.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Reads the tree's SelectedNode, not the event's node, and copies its Checked state into the
    ''' element's Active flag, then saves. Nodes holding Draw, DrawFrame or DrawAxis are matched but
    ''' left unchanged. Recolouring and refreshing the selection still run for every node type.
    ''' </summary>
    Private Sub DesignTreeView_NodeCheckedChanged(sender As Object, e As RadTreeViewEventArgs) Handles DesignTreeView.NodeCheckedChanged
        Try


            Dim TreeNode As RadTreeNode = DesignTreeView.SelectedNode
            If TypeOf TreeNode.Tag Is Draw Then


            ElseIf TypeOf TreeNode.Tag Is DrawBlock Then


                Dim DrawBlock As DrawBlock = TreeNode.Tag
                DrawBlock.Active = TreeNode.Checked
                DrawBlock.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawFrame Then


            ElseIf TypeOf TreeNode.Tag Is DrawFooter Then


                Dim DrawFooter As DrawFooter = TreeNode.Tag
                DrawFooter.Active = TreeNode.Checked
                DrawFooter.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawHeader Then

                Dim DrawHeader As DrawHeader = TreeNode.Tag
                DrawHeader.Active = TreeNode.Checked
                DrawHeader.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawArea Then


                Dim DrawAreaReference As DrawArea = TreeNode.Tag
                DrawAreaReference.Active = TreeNode.Checked

                ' Checking an area also sets Visible to True. Unchecking clears only Active and
                ' leaves Visible as it was.
                If DrawAreaReference.Active Then DrawAreaReference.Visible = True

                DrawAreaReference.Save()


            ElseIf TypeOf TreeNode.Tag Is DrawCurve Then

                Dim DrawCurveReference As DrawCurve = TreeNode.Tag
                DrawCurveReference.Active = TreeNode.Checked

                DrawCurveReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawCircle Then

                Dim DrawCircleReference As DrawCircle = TreeNode.Tag
                DrawCircleReference.Active = TreeNode.Checked

                DrawCircleReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawGLog Then

                Dim DrawGLogReference As DrawGLog = TreeNode.Tag
                DrawGLogReference.Active = TreeNode.Checked

                DrawGLogReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawSymbol Then

                Dim DrawSymbolReference As DrawSymbol = TreeNode.Tag
                DrawSymbolReference.Active = TreeNode.Checked

                DrawSymbolReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawText Then

                Dim DrawTextReference As DrawText = TreeNode.Tag
                DrawTextReference.Active = TreeNode.Checked

                DrawTextReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawSection Then

                Dim DrawSectionReference As DrawSection = TreeNode.Tag
                DrawSectionReference.Active = TreeNode.Checked

                DrawSectionReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawMap Then

                Dim DrawMapReference As DrawMap = TreeNode.Tag
                DrawMapReference.Active = TreeNode.Checked

                DrawMapReference.Save()
                'Shape
            ElseIf TypeOf TreeNode.Tag Is DrawShape Then

                Dim DrawMapReference As DrawShape = TreeNode.Tag
                DrawMapReference.Active = TreeNode.Checked

                DrawMapReference.Save()

            ElseIf TypeOf TreeNode.Tag Is DrawAxis Then


            ElseIf TypeOf TreeNode.Tag Is DrawTable Then


                Dim DrawTable As DrawTable = TreeNode.Tag
                DrawTable.Active = TreeNode.Checked
                DrawTable.Save()

            Else
            End If
            ' The nodes are recoloured from the saved state. The selection handler is then run
            ' again so the detail views match the new Active values.
            ColorNodes(DesignTreeView)
            DesignTreeView_SelectedNodeChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' A click on a node brings the design view forward, makes this form the current drawing form
    ''' and then refreshes the selection details.
    ''' </summary>
    Private Sub DesignTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles DesignTreeView.NodeMouseClick
        ' When the detail window is hidden or set to auto-hide and the form is already in Design
        ' mode, Design mode is applied again. Other display types are left as they are.
        If DetailWindow.DockState = DockState.Hidden Or DetailWindow.DockState = DockState.AutoHide Then
            If DisplayType = DrawingDisplayType.Design Then SetDisplayType(DrawingDisplayType.Design)
        End If
        ' Selects the design tab on the main form. This form is then stored as
        ' GlobalSettings.cFormDraw, the current drawing form held in global settings.
        GlobalSettings.cFormMain.DrawDesignTab.IsSelected = True
        GlobalSettings.cFormDraw = Me


        ' The property grid groups are expanded before the selection handler fills in the clicked
        ' node's details.
        SetPropertyGridGroupsExpanded()

        DesignTreeView_SelectedNodeChanged(sender, e)


    End Sub

    Private Sub DesignTreeView_NodesNeeded(sender As Object, e As NodesNeededEventArgs) Handles DesignTreeView.NodesNeeded

    End Sub
End Class
