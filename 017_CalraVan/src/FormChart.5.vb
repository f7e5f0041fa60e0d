' Handles the chart designer's tree view: it decides which drags between nodes may be dropped,
' moves chart areas, shapes, tables and series between their parent collections when a drop ends,
' writes check-box changes back to the objects, and shows the selected node's object in the
' property grid. Each node's Tag holds either the object it stands for (Chart, ChartBlock,
' ChartArea, ChartSeries, ChartLimit, ChartShape, ChartTable, ChartPageSize) or a folder string
' such as "ChartAreas", and every handler branches on that Tag's type. DragOverNode filters drop
' positions while the cursor hovers, and DragEnding applies the move and calls Save on the moved
' object. The check and click handlers end by re-running SelectedNodeChanged, which updates
' CurrentChartArea, CurrentChartSeries, CurrentObject and the property grid. Option Compare Text
' makes every string comparison here case-insensitive, including the folder tags and the grid item
' names.
Option Compare Text

Imports Telerik.WinControls.UI

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    ' Values

#Region "Events"

    ''' <summary>
    ''' Runs when a drop completes. The first four tests cancel it in four cases: the target node
    ''' has the same Value, the dragged node has AllowDrop off, the dragged node is not the tree's
    ''' selected node, or the drop has no position. Otherwise the pair of Tag types picks a branch.
    ''' Each branch removes the object from its current parent's list, re-parents it by copying the
    ''' target's BlockId or AreaId, and calls Save. Any exception shows its full text in a message
    ''' box and leaves Cancel as it was.
    ''' </summary>
    Private Sub ChartTreeView_DragEnding(sender As Object, e As RadTreeViewDragCancelEventArgs) Handles ChartTreeView.DragEnding
        Try
            ' Same node
            If e.Node.Value.ToString = e.TargetNode.Value.ToString Then
                e.Cancel = True
                ' Drop not allwoed
            ElseIf Not e.Node.AllowDrop Then
                e.Cancel = True
                ' Different drag and drop
            ElseIf e.Node.Value <> ChartTreeView.SelectedNode.Value Then
                e.Cancel = True
                ' ChartArea not releases position
            ElseIf e.DropPosition = DropPosition.None Then
                e.Cancel = True
            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartArea AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartArea to ChartBloc

                Dim xChartArea As ChartUtilities2.ChartArea = e.Node.Tag
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Tag
                ' The area is taken out of its old block's list before the position is checked.
                ' DragOverNode lets this pair through only as a child drop, so the area then joins
                ' the new block's list with Sequence 0.
                xChartArea.ChartBlock.ChartAreas.Remove(xChartArea)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartArea.BlockId = xChartBlock.BlockId
                    xChartArea.Sequence = 0
                    xChartBlock.ChartAreas.Add(xChartArea)
                End If
                xChartArea.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartArea AndAlso TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartAreas" Then ' ChartArea to ChartAreas

                Dim xChartArea As ChartUtilities2.ChartArea = e.Node.Tag
                ' Here the target is a "ChartAreas" folder node, so the owning block comes from
                ' the folder's parent node. The rest matches the ChartBlock branch.
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Parent.Tag
                xChartArea.ChartBlock.ChartAreas.Remove(xChartArea)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartArea.BlockId = xChartBlock.BlockId
                    xChartArea.Sequence = 0
                    xChartBlock.ChartAreas.Add(xChartArea)
                End If
                xChartArea.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartArea AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartArea Then ' ChartArea to ChartArea

                Dim xChartArea0 As ChartUtilities2.ChartArea = e.Node.Tag
                Dim xChartArea1 As ChartUtilities2.ChartArea = e.TargetNode.Tag
                xChartArea0.ChartBlock.ChartAreas.Remove(xChartArea0)
                ' The dragged area joins the target's block and takes a Sequence one below or one
                ' above the target's. For a target with Sequence 4 that gives 3 for BeforeNode and
                ' 5 for AfterNode. The other areas keep their own Sequence values.
                xChartArea0.BlockId = xChartArea1.ChartBlock.BlockId
                xChartArea1.ChartBlock.ChartAreas.Add(xChartArea0)
                If e.DropPosition = DropPosition.BeforeNode Then
                    xChartArea0.Sequence = xChartArea1.Sequence - 1
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    xChartArea0.Sequence = xChartArea1.Sequence + 1
                End If
                xChartArea0.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartShape AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartShape to ChartBloc

                Dim xChartShape As ChartUtilities2.ChartShape = e.Node.Tag
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Tag
                ' Shapes carry no Sequence in these branches, so a move only changes the block
                ' link and list membership.
                xChartShape.ChartBlock.ChartShapes.Remove(xChartShape)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartShape.BlockId = xChartBlock.BlockId
                    xChartBlock.ChartShapes.Add(xChartShape)
                End If
                xChartShape.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartShape AndAlso TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartShapes" Then ' ChartShape to ChartShapes

                Dim xChartShape As ChartUtilities2.ChartShape = e.Node.Tag
                ' The "ChartShapes" folder's parent node supplies the block, as with the areas
                ' folder.
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Parent.Tag
                xChartShape.ChartBlock.ChartShapes.Remove(xChartShape)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartShape.BlockId = xChartBlock.BlockId
                    xChartBlock.ChartShapes.Add(xChartShape)
                End If
                xChartShape.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartShape AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartShape Then ' ChartShape to ChartShape

                Dim xChartShape0 As ChartUtilities2.ChartShape = e.Node.Tag
                Dim xChartShape1 As ChartUtilities2.ChartShape = e.TargetNode.Tag
                xChartShape0.ChartBlock.ChartShapes.Remove(xChartShape0)
                ' Dropping a shape before or after another shape only moves it into that shape's
                ' block. The drop position changes no ordering field.
                xChartShape0.BlockId = xChartShape1.ChartBlock.BlockId
                xChartShape1.ChartBlock.ChartShapes.Add(xChartShape0)
                xChartShape0.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartTable AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartTable to ChartBloc

                Dim xChartTable As ChartUtilities2.ChartTable = e.Node.Tag
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Tag
                ' Tables follow the same pattern as shapes: detach, then attach to the block only
                ' on a child drop, then save.
                xChartTable.ChartBlock.ChartTables.Remove(xChartTable)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartTable.BlockId = xChartBlock.BlockId
                    xChartBlock.ChartTables.Add(xChartTable)
                End If
                xChartTable.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartTable AndAlso TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartTables" Then ' ChartTable to ChartTables

                Dim xChartTable As ChartUtilities2.ChartTable = e.Node.Tag
                ' The "ChartTables" folder's parent node supplies the block.
                Dim xChartBlock As ChartUtilities2.ChartBlock = e.TargetNode.Parent.Tag
                xChartTable.ChartBlock.ChartTables.Remove(xChartTable)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartTable.BlockId = xChartBlock.BlockId
                    xChartBlock.ChartTables.Add(xChartTable)
                End If
                xChartTable.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartTable AndAlso TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartTable Then ' ChartTable to ChartTable

                Dim xChartTable0 As ChartUtilities2.ChartTable = e.Node.Tag
                Dim xChartTable1 As ChartUtilities2.ChartTable = e.TargetNode.Tag
                xChartTable0.ChartBlock.ChartTables.Remove(xChartTable0)
                ' As with shapes, a before or after drop on another table only changes the owning
                ' block.
                xChartTable0.BlockId = xChartTable1.ChartBlock.BlockId
                xChartTable1.ChartBlock.ChartTables.Add(xChartTable0)
                xChartTable0.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartSeries And TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartArea Then ' ChartSeries to ChartArea

                Dim xChartSeries0 As ChartUtilities2.ChartSeries = e.Node.Tag
                ' The series' current area is read from its ChartArea property rather than from
                ' the tree. The series is detached from that area before the child-drop check,
                ' then takes the new area's AreaId with Sequence reset to 0.
                Dim xChartArea0 As ChartUtilities2.ChartArea = xChartSeries0.ChartArea
                Dim xChartArea1 As ChartUtilities2.ChartArea = e.TargetNode.Tag
                xChartArea0.ChartSeries.Remove(xChartSeries0)
                If e.DropPosition = DropPosition.AsChildNode Then
                    xChartSeries0.AreaId = xChartArea1.AreaId
                    xChartSeries0.Sequence = 0
                    xChartArea1.ChartSeries.Add(xChartSeries0)
                End If
                xChartSeries0.Save()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartSeries And TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartSeries Then ' ChartSeries to ChartSeries

                Dim xChartSeries0 As ChartUtilities2.ChartSeries = e.Node.Tag
                Dim xChartArea0 As ChartUtilities2.ChartArea = xChartSeries0.ChartArea
                Dim xChartSeries1 As ChartUtilities2.ChartSeries = e.TargetNode.Tag
                ' The target area is the target series node's parent, so series nodes must sit
                ' directly under their area node for this cast to succeed.
                Dim xChartArea1 As ChartUtilities2.ChartArea = e.TargetNode.Parent.Tag

                If e.DropPosition = DropPosition.BeforeNode Then
                    xChartSeries0.AreaId = xChartArea1.AreaId
                    ' Every series in the target area is renumbered to the odd values 1, 3, 5, …
                    ' and saved before the target's Sequence is read. The target ± 1 is then an
                    ' even slot between the target and its neighbour. With three series renumbered
                    ' to 1, 3, 5, a drop before the second gets 2 and a drop after it gets 4.
                    ' Reading the target's Sequence before this loop would use its old number.
                    For i As Integer = 0 To xChartArea1.ChartSeries.Count - 1
                        xChartArea1.ChartSeries.Item(i).Sequence = i * 2 + 1
                        xChartArea1.ChartSeries.Item(i).Save()
                    Next
                    xChartSeries0.Sequence = xChartSeries1.Sequence - 1
                    xChartArea1.ChartSeries.Add(xChartSeries0)
                    xChartSeries0.Save()
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    xChartSeries0.AreaId = xChartArea1.AreaId
                    ' This is the same renumbering as above, after which the series takes the even
                    ' slot just after the target.
                    For i As Integer = 0 To xChartArea1.ChartSeries.Count - 1
                        xChartArea1.ChartSeries.Item(i).Sequence = i * 2 + 1
                        xChartArea1.ChartSeries.Item(i).Save()
                    Next
                    xChartSeries0.Sequence = xChartSeries1.Sequence + 1
                    xChartArea1.ChartSeries.Add(xChartSeries0)
                    xChartSeries0.Save()
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs while the cursor hovers and allows or forbids the drop position under it. Areas, shapes
    ''' and tables may go into a block or into their own folder node only as a child, and beside an
    ''' object of the same type only before or after it. Series may go into an area only as a child,
    ''' and beside another series only before or after it. Each type's block returns after setting
    ''' Cancel. For a dragged node whose Tag is none of these four types, Cancel is left as the
    ''' event supplied it.
    ''' </summary>
    Private Sub ChartTreeView_DragOverNode(sender As Object, e As RadTreeViewDragCancelEventArgs) Handles ChartTreeView.DragOverNode
        If TypeOf (e.Node.Tag) Is ChartUtilities2.ChartArea Then
            If TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartArea to ChartBlock
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartAreas" Then ' ChartArea to ChartAreas
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartArea Then ' ChartArea to ChartArea
                If e.DropPosition = DropPosition.BeforeNode Then
                    e.Cancel = False
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                ' Any other target for an area, such as a shape, series or other folder, is
                ' refused.
                e.Cancel = True
            End If
            Return
        End If


        If TypeOf (e.Node.Tag) Is ChartUtilities2.ChartShape Then
            If TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartShape to ChartBlock 
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartShapes" Then ' ChartShape to ChartShapes
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartShape Then ' ChartShape to ChartShape
                If e.DropPosition = DropPosition.BeforeNode Then
                    e.Cancel = False
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
            Return
        End If


        If TypeOf (e.Node.Tag) Is ChartUtilities2.ChartTable Then
            If TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartBlock Then ' ChartTable to ChartBlock
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is String AndAlso e.TargetNode.Tag = "ChartTables" Then ' ChartTable to ChartTables
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartTable Then ' Chartable to ChartTable
                If e.DropPosition = DropPosition.BeforeNode Then
                    e.Cancel = False
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
            Return
        End If

        ' Series have no block or folder target; only area and series nodes accept them.
        If TypeOf (e.Node.Tag) Is ChartUtilities2.ChartSeries Then
            If TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartArea Then ' ChartSeries to ChartArea
                If e.DropPosition = DropPosition.AsChildNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            ElseIf TypeOf (e.TargetNode.Tag) Is ChartUtilities2.ChartSeries Then ' ChartSeries to ChartSeries
                If e.DropPosition = DropPosition.BeforeNode Then
                    e.Cancel = False
                ElseIf e.DropPosition = DropPosition.AfterNode Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            Else
                e.Cancel = True
            End If
            Return
        End If

    End Sub

    ''' <summary>
    ''' Applies a check-box change to the object of the tree's selected node, not e.Node, so the
    ''' toggled node is expected to be the selected one. With no selected node, reading its Tag
    ''' throws and the error shows in a message box. Blocks, limits, shapes and tables store the
    ''' state in Active, areas and series in Visible, and each object is saved at once. Areas,
    ''' series and limits also call Chart.AssignData before RefreshDesign. Shapes and tables only
    ''' call RefreshDesign, blocks call neither, and a Chart node changes nothing.
    ''' </summary>
    Private Sub ChartTreeView_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles ChartTreeView.NodeCheckedChanged
        Try
            Dim xNode As RadTreeNode = ChartTreeView.SelectedNode

            If TypeOf (xNode.Tag) Is ChartUtilities2.Chart Then
            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartBlock Then
                Dim xChartBlock As ChartUtilities2.ChartBlock = xNode.Tag
                xChartBlock.Active = xNode.Checked
                xChartBlock.Save()

                ' After the block is saved, the node that FindNode returns for this node's Value
                ' is selected, when one is found.
                Dim xNode2 As RadTreeNode = FindNode(xNode.Value)
                If Not IsNothing(xNode2) Then
                    xNode2.Selected = True
                End If

            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartArea Then
                Dim xChartArea As ChartUtilities2.ChartArea = xNode.Tag
                xChartArea.Visible = xNode.Checked
                xChartArea.Save()
                Chart.AssignData()
                RefreshDesign()

            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartSeries Then
                Dim xChartSeries As ChartUtilities2.ChartSeries = xNode.Tag
                xChartSeries.Visible = xNode.Checked
                xChartSeries.Save()
                Chart.AssignData()
                RefreshDesign()

            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartLimit Then
                Dim xChartLimit As ChartUtilities2.ChartLimit = xNode.Tag
                xChartLimit.Active = xNode.Checked
                xChartLimit.Save()
                Chart.AssignData()
                RefreshDesign()

            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartShape Then
                Dim xChartShape As ChartUtilities2.ChartShape = xNode.Tag
                xChartShape.Active = xNode.Checked
                xChartShape.Save()
                RefreshDesign()

            ElseIf TypeOf (xNode.Tag) Is ChartUtilities2.ChartTable Then
                Dim xChartTable As ChartUtilities2.ChartTable = xNode.Tag
                xChartTable.Active = xNode.Checked
                xChartTable.Save()
                RefreshDesign()

            Else

            End If

            ' Node colours are refreshed for the new check state, and the selection handler is
            ' re-run with the same event args so the grid reflects the saved object.
            ColorNodes(ChartTreeView)
            ChartTreeView_SelectedNodeChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A click on any node brings the main form's charts tab forward, records this form in
    ''' cFormChart, and re-runs the selection handler. The grid therefore reloads even when the
    ''' clicked node was already selected. Any exception is swallowed without a message.
    ''' </summary>
    Private Sub ChartTreeView_NodeMouseClick(ByVal sender As Object, ByVal e As RadTreeViewEventArgs) Handles ChartTreeView.NodeMouseClick
        Try
            cFormMain.ChartsTab.IsSelected = True
            cFormChart = Me
            ChartTreeView_SelectedNodeChanged(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected node's object into the property grid, wrapped by the property-store
    ''' function that matches its Tag type, and updates CurrentChartArea, CurrentChartSeries and
    ''' CurrentObject. The grid's view survives the switch: expanded groups are captured before the
    ''' load and restored after it, and the previously selected row is reselected by name.
    ''' </summary>
    Private Sub ChartTreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles ChartTreeView.SelectedNodeChanged

        ' Holds the name of the grid item selected before the switch; an empty value means there
        ' is nothing to reselect.
        Dim xSelected As String = ""

        Try

            ' Node
            Dim xNode As RadTreeNode = e.Node
            ' A cleared selection leaves the grid and the current fields unchanged.
            If IsNothing(xNode) Then
                Exit Sub
            End If
            xNode.Expand()

            ' Show Property Grid
            GetPropertyGridGroupsExpanded()
            ' Group expansion is captured before the grid is reloaded and put back by
            ' SetPropertyGridGroupsExpanded, after Categorized sorting is switched back on.
            If Not IsNothing(PropertyGrid.SelectedGridItem) Then
                xSelected = PropertyGrid.SelectedGridItem.Name
            End If
            PropertyGrid.ToolbarVisible = False
            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False
            PropertyGrid.EnableTheming = False
            PropertyGrid.PropertySort = PropertySort.NoSort ' Categorized is much slower in big parameter list
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True
            PropertyGrid.PropertyGridElement.Margin = New Padding(0)

            ' Selected Object
            If TypeOf (e.Node.Tag) Is ChartUtilities2.Chart Then ' Chart
                PropertyGrid.SelectedObject = ChartPropertyStore(e.Node.Tag)
                ' A Chart node moves focus to the chart window; a table node below moves it to the
                ' data window.
                ChartWindow.Select()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartBlock Then ' ChartBloc
                PropertyGrid.SelectedObject = ChartBlockPropertyStore(e.Node.Tag)

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartArea Then ' ChartArea

                CurrentChartArea = e.Node.Tag
                ' For an area, the current series becomes the first series with Visible set. If
                ' none is visible, CurrentChartSeries keeps its previous value, which may belong
                ' to another area.
                If CurrentChartArea.ChartSeries.Count > 0 Then
                    For Each xSerie As ChartUtilities2.ChartSeries In CurrentChartArea.ChartSeries
                        If xSerie.Visible Then
                            CurrentChartSeries = xSerie
                            Exit For
                        End If
                    Next
                End If
                PropertyGrid.SelectedObject = ChartAreaPropertyStore(e.Node.Tag)

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartSeries Then ' ChartSeries
                CurrentChartSeries = e.Node.Tag
                CurrentChartArea = CurrentChartSeries.ChartArea
                PropertyGrid.SelectedObject = ChartSeriesPropertyStore(CurrentChartSeries)
                ' The data window is filled from the DataSet table whose name is the series'
                ' TableId as a string, so a TableId of 7 reads the table named "7".
                FillDataWindow(Chart.DSet.Tables(CurrentChartSeries.TableId.ToString))

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartLimit Then ' ChartLimit
                ' A limit has no area of its own. The current series comes from its ChartSeries,
                ' read late bound through Tag, and the area comes from that series.
                CurrentChartSeries = e.Node.Tag.ChartSeries
                CurrentChartArea = CurrentChartSeries.ChartArea
                PropertyGrid.SelectedObject = ChartLimitPropertyStore(e.Node.Tag)

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartShape Then ' ChartShape
                PropertyGrid.SelectedObject = ChartShapePropertyStore(e.Node.Tag)

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartTable Then ' ChartTable
                PropertyGrid.SelectedObject = ChartTablePropertyStore(e.Node.Tag)
                Dim xTable As ChartUtilities2.ChartTable = e.Node.Tag
                ' Tables use the same TableId-to-table-name lookup as series.
                FillDataWindow(Chart.DSet.Tables(xTable.TableId.ToString))
                DataWindow.Select()

            ElseIf TypeOf (e.Node.Tag) Is ChartUtilities2.ChartPageSize Then ' ChartPageSize
                PropertyGrid.SelectedObject = ChartPageSizePropertyStore(e.Node.Tag)

            Else
                PropertyGrid.SelectedObject = Nothing
            End If

            ' The old row is reselected only if the new object has an item with the same name;
            ' names match case-insensitively under Option Compare Text.
            If Not xSelected = "" Then
                For Each xItem As Telerik.WinControls.UI.PropertyGridItem In PropertyGrid.Items
                    If xItem.Name = xSelected Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items(xSelected)
                        Exit For
                    End If
                Next
            End If
            ' Categorized grouping is applied once, after the object and the reselected row are
            ' set.
            PropertyGrid.PropertySort = PropertySort.Categorized

            SetPropertyGridGroupsExpanded()
            ' The menu is refreshed, and the node's Tag is then kept as CurrentObject, including a
            ' folder node's string Tag.
            SetMenu()

            ' Last Selected Node
            CurrentObject = e.Node.Tag

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
