' Builds the chart editor's tree view from the in-memory Chart object graph, so the same Chart can
' be rebuilt into the tree on each call. A bold root node holds a Blocks group, and each active
' block gets Areas, Shapes and Texts, and Tables groups. Under those sit areas, their series and
' each series' limits, and a second root lists page sizes. Group nodes carry a fixed marker string
' in both Tag and Value, while data nodes carry the model object in Tag and its id in Value, so
' handlers can tell them apart by Tag type. Group labels are Danish when Sys.Setup is "DK" and
' English otherwise, and Option Compare Text makes that check and the empty-table test
' case-insensitive.
Option Compare Text

Imports ChartUtilities2
Imports DrawUtilities2
Imports Telerik.WinControls.UI
Imports ProjectionUtilities
Imports GeoAPI
Imports Telerik.WinControls.Data
Imports DBUtilities

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

#Region "ChartTree"
    ''' <summary>
    ''' Rebuilds the whole tree and then selects a starting node. That node is the last visible
    ''' series marked FocusOnLoad, or else the first visible series in a visible area, or else the
    ''' chart root. Any exception ends the build silently, leaving whatever nodes were added before
    ''' it.
    ''' </summary>
    Sub LoadChartTree()
        ' Holds the series node chosen for initial selection while the nested loops run; it stays
        ' Nothing if no area and series are both visible.
        Dim ChartSeriesNodeActive As RadTreeNode = Nothing
        Try
            ' Clearing first makes repeated calls replace the tree instead of appending a second
            ' copy beneath the old one.
            ChartTreeView.Nodes.Clear()
            ChartTreeView.AllowDragDrop = True
            'Root
            Dim ChartNode As New RadTreeNode()
            ChartNode.Text = Chart.dd
            ChartNode.CheckType = CheckType.None
            ChartNode.Tag = Chart
            ChartNode.Value = Chart.ChartId
            ChartNode.ForeColor = Drawing.Color.DarkBlue
            ChartNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            ' The chart root refuses drops, while block, area, series, limit, shape and table
            ' nodes accept them, which limits where dragged nodes can land.
            ChartNode.AllowDrop = False
            ChartTreeView.Nodes.Add(ChartNode)
            Dim ChartBlocksNode As New RadTreeNode()
            If Sys.Setup = "DK" Then
                ChartBlocksNode.Text = "Blokke"
            Else
                ChartBlocksNode.Text = "Blocks"
            End If

            ChartBlocksNode.Value = "ChartBlocks"
            ChartBlocksNode.Tag = "ChartBlocks"
            ChartBlocksNode.AllowDrop = False
            ChartBlocksNode.CheckType = CheckType.None
            ChartBlocksNode.ForeColor = Drawing.Color.DarkBlue
            ChartBlocksNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            ChartNode.Nodes.Add(ChartBlocksNode)
            ' Blocks sort by Sequence, and ties are broken by BlockName, so two blocks with
            ' Sequence 1 appear alphabetically.
            For Each ChartBlock In Chart.ChartBlocks.OrderBy(Function(cb) cb.Sequence) _
                                                                .ThenBy(Function(cb) cb.BlockName)
                Dim ChartBlockNode As New RadTreeNode()
                ChartBlockNode.Text = ChartBlock.BlockName
                ChartBlockNode.Value = ChartBlock.BlockId
                ChartBlockNode.AllowDrop = True
                ChartBlockNode.CheckType = CheckType.CheckBox
                ' The block checkbox mirrors ChartBlock.Active, and the same flag decides below
                ' whether the block gets any child groups.
                ChartBlockNode.Checked = ChartBlock.Active
                ChartBlockNode.Tag = ChartBlock
                ChartBlockNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                ChartBlockNode.ForeColor = Drawing.Color.Black
                ChartBlocksNode.Nodes.Add(ChartBlockNode)
                ' Inactive blocks appear only as unchecked leaves, with no areas, shapes or tables
                ' beneath them.
                If ChartBlock.Active Then
                    Dim ChartAreasNode As New RadTreeNode()
                    If Sys.Setup = "DK" Then
                        ChartAreasNode.Text = "Arealer"
                    Else
                        ChartAreasNode.Text = "Areas"
                    End If
                    ChartAreasNode.CheckType = CheckType.None
                    ChartAreasNode.Value = "ChartAreas"
                    ChartAreasNode.Tag = "ChartAreas"
                    ChartAreasNode.ForeColor = Drawing.Color.DarkGreen
                    ChartAreasNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    ChartAreasNode.AllowDrop = True
                    ChartBlockNode.Nodes.Add(ChartAreasNode)
                    ' Areas are ordered by Sequence alone, so areas with equal Sequence keep the
                    ' order the collection gives them.
                    For Each ChartArea In ChartBlock.ChartAreas.OrderBy(Function(ChartAreas) ChartAreas.Sequence)
                        Dim ChartAreaNode As New RadTreeNode()
                        ChartAreaNode.Text = ChartArea.Area
                        ChartAreaNode.CheckType = CheckType.CheckBox
                        ChartAreaNode.Tag = ChartArea
                        ChartAreaNode.Value = ChartArea.AreaId
                        ChartAreaNode.Checked = ChartArea.Visible
                        ChartAreaNode.AllowDrop = True
                        ChartAreaNode.Image = My.Resources.ChartArea
                        ChartAreaNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                        ChartAreaNode.ForeColor = Drawing.Color.Black
                        ChartAreasNode.Nodes.Add(ChartAreaNode)
                        ' Sub-areas appear as area nodes but get no series or limit children, so
                        ' they can never supply the initially selected series.
                        If Not ChartArea.SubArea Then
                            For Each ChartSeries In ChartArea.ChartSeries.OrderBy(Function(cs) cs.Sequence)
                                Dim ChartSeriesNode As New RadTreeNode()
                                ChartSeriesNode.Text = ChartSeries.Series
                                ChartSeriesNode.CheckType = CheckType.CheckBox
                                ChartSeriesNode.Tag = ChartSeries
                                ChartSeriesNode.Value = ChartSeries.SeriesId
                                ChartSeriesNode.Checked = ChartSeries.Visible
                                ChartSeriesNode.AllowDrop = True
                                ChartSeriesNode.Image = My.Resources.Chart
                                ChartSeriesNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                                ChartSeriesNode.ForeColor = Drawing.Color.Black
                                ChartAreaNode.Nodes.Add(ChartSeriesNode)
                                ' Only the first series that is visible in a visible area is taken
                                ' here, because once ChartSeriesNodeActive is set this test fails
                                ' for every later series.
                                If ChartArea.Visible And ChartSeries.Visible And
                                   IsNothing(ChartSeriesNodeActive) Then
                                    ChartSeriesNodeActive = ChartSeriesNode
                                End If
                                ' A visible FocusOnLoad series overrides that default
                                ' unconditionally, so among several such series the last one in
                                ' traversal order wins. For example, with visible series A, then B
                                ' with FocusOnLoad, then C with FocusOnLoad, A is picked first and
                                ' then replaced by B and then by C.
                                If ChartArea.Visible And ChartSeries.Visible And
                                   ChartSeries.FocusOnLoad Then
                                    ChartSeriesNodeActive = ChartSeriesNode
                                End If
                                Dim ChartLimitsNode As New RadTreeNode()
                                If Sys.Setup = "DK" Then
                                    ChartLimitsNode.Text = "Grænseværdier"
                                Else
                                    ChartLimitsNode.Text = "Limits"
                                End If
                                ChartLimitsNode.CheckType = CheckType.None
                                ChartLimitsNode.Value = "ChartLimits"
                                ChartLimitsNode.Tag = "ChartLimits"
                                ChartLimitsNode.ForeColor = Drawing.Color.DarkGreen
                                ChartLimitsNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                ChartLimitsNode.AllowDrop = True
                                ' Every series node gets a Limits group even when the series has
                                ' no limits, so the group can still act as a drop target.
                                ChartSeriesNode.Nodes.Add(ChartLimitsNode)
                                For Each ChartLimit In ChartSeries.ChartLimits.OrderBy(Function(cl) cl.Sequence)
                                    Dim ChartLimitNode As New RadTreeNode()
                                    ChartLimitNode.Text = ChartLimit.Limit
                                    ChartLimitNode.CheckType = CheckType.CheckBox
                                    ChartLimitNode.Tag = ChartLimit
                                    ChartLimitNode.Value = ChartLimit.LimitId
                                    ' The limit checkbox reflects ChartLimit.Active rather than a
                                    ' Visible flag as series and areas use.
                                    ChartLimitNode.Checked = ChartLimit.Active
                                    ChartLimitNode.AllowDrop = True
                                    ChartLimitNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                                    ChartLimitNode.ForeColor = Drawing.Color.Black
                                    ChartLimitsNode.Nodes.Add(ChartLimitNode)
                                Next
                                ' Series start collapsed so their limit lists stay hidden until
                                ' the user opens them.
                                ChartSeriesNode.Expanded = False
                            Next
                        End If
                    Next
                    Dim ChartShapesNode As New RadTreeNode()
                    If Sys.Setup = "DK" Then
                        ChartShapesNode.Text = "Figurer og Tekster"
                    Else
                        ChartShapesNode.Text = "Shapes and Texts"
                    End If
                    ChartShapesNode.CheckType = CheckType.None
                    ChartShapesNode.Value = "ChartShapes"
                    ChartShapesNode.Tag = "ChartShapes"
                    ChartShapesNode.ForeColor = Drawing.Color.DarkGreen
                    ChartShapesNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    ' The Shapes and Texts group itself refuses drops, although the individual
                    ' shape nodes under it accept them.
                    ChartShapesNode.AllowDrop = False
                    ChartBlockNode.Nodes.Add(ChartShapesNode)
                    ' Shapes sort by Sequence and then ShapeName, matching the ordering used for
                    ' blocks.
                    For Each ChartShape In ChartBlock.ChartShapes.OrderBy(Function(shp) _
                        shp.Sequence).ThenBy(Function(shp) shp.ShapeName)
                        Dim ChartShapeNode As New RadTreeNode()
                        ChartShapeNode.Text = ChartShape.ShapeName
                        ChartShapeNode.CheckType = CheckType.CheckBox
                        ChartShapeNode.Tag = ChartShape
                        ChartShapeNode.Value = ChartShape.ShapeId
                        ChartShapeNode.Checked = ChartShape.Active
                        ChartShapeNode.AllowDrop = True
                        ChartShapeNode.Image = My.Resources.Square
                        ChartShapeNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                        ChartShapeNode.ForeColor = Drawing.Color.Black
                        ChartShapesNode.Nodes.Add(ChartShapeNode)
                    Next
                    Dim ChartTablesNode As New RadTreeNode()
                    If Sys.Setup = "DK" Then
                        ChartTablesNode.Text = "Tabeller"
                    Else
                        ChartTablesNode.Text = "Tables"
                    End If
                    ChartTablesNode.CheckType = CheckType.None
                    ChartTablesNode.Value = "ChartTables"
                    ChartTablesNode.Tag = "ChartTables"
                    ChartTablesNode.ForeColor = Drawing.Color.DarkGreen
                    ChartTablesNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    ChartTablesNode.AllowDrop = False
                    ChartBlockNode.Nodes.Add(ChartTablesNode)
                    For Each ChartTable In ChartBlock.ChartTables.OrderBy(Function(tbl) _
                        tbl.Sequence).ThenBy(Function(tbl) tbl.Table)
                        ' Tables with an empty name are left out of the tree. VB string equality
                        ' treats Nothing as "", so tables with no name at all are skipped too.
                        If ChartTable.Table <> "" Then
                            Dim ChartTableNode As New RadTreeNode()
                            ChartTableNode.Text = ChartTable.Table
                            ChartTableNode.CheckType = CheckType.CheckBox
                            ChartTableNode.Tag = ChartTable
                            ChartTableNode.Value = ChartTable.TableId
                            ChartTableNode.Checked = ChartTable.Active
                            ChartTableNode.AllowDrop = True
                            ChartTableNode.Image = My.Resources.Form
                            ChartTableNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                            ChartTableNode.ForeColor = Drawing.Color.Black
                            ChartTablesNode.Nodes.Add(ChartTableNode)
                        End If
                    Next
                End If
            Next
            ' Page sizes form a second top-level node beside the chart root rather than a child of
            ' it, and it is not expanded here.
            Dim PageSizesNode As New RadTreeNode()
            PageSizesNode.Text = "Page Sizes"
            If Sys.Setup = "DK" Then
                PageSizesNode.Text = "Papir Størrelser"
            Else
                PageSizesNode.Text = "Page Sizes"
            End If
            PageSizesNode.CheckType = CheckType.None
            PageSizesNode.Value = "PageSizes"
            PageSizesNode.Tag = "PageSizes"
            PageSizesNode.ForeColor = Drawing.Color.DarkGreen
            PageSizesNode.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
            PageSizesNode.AllowDrop = False
            ChartTreeView.Nodes.Add(PageSizesNode)
            ' Page sizes sort only by their PageSize text, using the default string ordering.
            ' Their nodes have no checkbox and refuse drops, so this branch is display-only.
            For Each ChartPageSize In Chart.ChartPageSizes.OrderBy(Function(ps) ps.PageSize)
                Dim ChartPageSizeNode As New RadTreeNode()
                ChartPageSizeNode.Text = ChartPageSize.PageSize
                ChartPageSizeNode.CheckType = CheckType.None
                ChartPageSizeNode.Tag = ChartPageSize
                ChartPageSizeNode.Value = ChartPageSize.PageSizeId
                ChartPageSizeNode.AllowDrop = False
                ChartPageSizeNode.Image = My.Resources.Square
                ChartPageSizeNode.Font = New Font("Segoe UI", 8.25, FontStyle.Regular)
                ChartPageSizeNode.ForeColor = Drawing.Color.Black
                PageSizesNode.Nodes.Add(ChartPageSizeNode)
            Next
            ' Only the chart root is expanded explicitly; nodes below keep their default expansion
            ' apart from series, which were collapsed above.
            ChartNode.Expand()
            ' Selecting a series node lets handlers tied to selection work on that series right
            ' away; with no visible series the chart root is selected instead.
            If Not IsNothing(ChartSeriesNodeActive) Then
                ChartSeriesNodeActive.Selected = True
            Else
                ChartNode.Selected = True
            End If
            ' ColorNodes runs after the whole tree, including page sizes, has been built, so it
            ' sees every node.
            ColorNodes(Me.ChartTreeView)
            ' Invalidating, refreshing and updating in turn forces the rebuilt tree to repaint
            ' immediately instead of waiting for the next paint message.
            Me.ChartTreeView.Invalidate()
            Me.ChartTreeView.Refresh()
            Me.ChartTreeView.Update()
        Catch ex As Exception
        End Try

    End Sub



#End Region

End Class
