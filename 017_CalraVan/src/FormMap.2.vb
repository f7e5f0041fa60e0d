' Handles the map tree view and the property grid beside it. Checking a node writes a visibility
' or Active flag to the object in the node's Tag and saves it. It then recolours the tree and
' reloads the grid, and some branches also redraw the map. Selecting a node shows that object's
' property store in the grid and records the current map project, project and project item in form
' fields. The grid's group expansion is saved before each reload and restored after it, using the
' form fields GridGroupsExpanded and GridGroupsExpandedCount. Option Compare Text makes all string
' equality here case-insensitive, including the ConnectionType checks and the grid item name
' match.
Option Compare Text

Imports MapUtilities2
Imports MarkerUtilities
Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies each named property-store entry back onto the category, then saves it. A missing key
    ''' or a value that cannot convert throws and shows a message box, so Save is skipped. Any
    ''' fields assigned before the failing line stay changed on the object.
    ''' </summary>
    Private Sub GetMapCategoryPropertyStore(ps As RadPropertyStore, MapCategory As MapCategory)
        Try
            With MapCategory
                .LayerId = ps("LayerId").Value
                .CategoryId = ps("CategoryId").Value
                .Sequence = ps("Sequence").Value
                .Category = ps("Category").Value
                .Description = ps("Description").Value
                .v = ps("v").Value
                .v1 = ps("v1").Value
                .v2 = ps("v2").Value
                .MinScale = ps("MinScale").Value
                .MaxScale = ps("MaxScale").Value
                .Marker = ps("Marker").Value
                .PointColor = ps("PointColor").Value
                .PointSize = ps("PointSize").Value
                .LineColor = ps("LineColor").Value
                .LineWidth = ps("LineWidth").Value
                .FillColor = ps("FillColor").Value
                .EnableOutline = ps("EnableOutline").Value
                .OutlineColor = ps("OutlineColor").Value
                .OutlineWidth = ps("OutlineWidth").Value
                .Count = ps("Count").Value
                .Active = ps("Active").Value
                .Visible = ps("Visible").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the shortcut's map id, name, EPSG code and extent (MinX, MinY, MaxX, MaxY) from the
    ''' property store, then saves it. Errors behave as in GetMapCategoryPropertyStore.
    ''' </summary>
    Private Sub GetMapShortcutPropertyStore(ps As RadPropertyStore, MapShortcut As MapShortcut)
        Try
            With MapShortcut
                .MapId = ps("MapId").Value
                .ShortcutId = ps("ShortcutId").Value
                .Shortcut = ps("Shortcut").Value
                .Description = ps("Description").Value
                .Epsg = ps("Epsg").Value
                .MinX = ps("MinX").Value
                .MinY = ps("MinY").Value
                .MaxX = ps("MaxX").Value
                .MaxY = ps("MaxY").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


#Region "Map TreeView"
    ''' <summary>
    ''' Persists the check state of the tagged object, branching on the Tag's type. It then
    ''' recolours the whole tree and reloads the property grid.
    ''' </summary>
    Private Sub MapTreeView_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles MapTreeView.NodeCheckedChanged
        Try
            ' Check changes raised while the tree is being filled are ignored, so nothing is saved
            ' or redrawn then.
            If Loading Then Exit Sub
            ' Works on the selected node rather than e.Node. With no selection the change is not
            ' saved at all.
            If IsNothing(MapTreeView.SelectedNode) Then Exit Sub
            Dim Node As RadTreeNode = MapTreeView.SelectedNode
            ' A value of -1 means no projection change is needed. It is replaced only by the EPSG
            ' code of a visible tile or raster layer in a visible background group.
            Dim epsg As Integer = -1
            ' Map nodes persist nothing, but ColorNodes and the grid reload below still run.
            If TypeOf Node.Tag Is Map Then
            ElseIf TypeOf Node.Tag Is MapGroup Then
                Dim MapGroup As MapGroup = Node.Tag
                MapGroup.Visible = Node.Checked
                MapGroup.Save()

                'If the group is a background -> uncheck the other backgrounds.
                If MapGroup.Background Then
                    ' Background groups exclude each other. Showing one hides and unchecks every
                    ' other background group under the same parent, and saves each of them. Every
                    ' sibling node must be tagged with a MapGroup for this cast to work.
                    If MapGroup.Visible Then
                        For Each GroupNode As RadTreeNode In Node.Parent.Nodes
                            Dim MapGroup2 As MapGroup = GroupNode.Tag
                            If MapGroup2.Background And MapGroup2.GroupId <> MapGroup.GroupId Then
                                GroupNode.Checked = False
                                MapGroup2.Visible = False
                                MapGroup2.Save()
                            End If
                        Next
                    End If
                    ' The last matching layer wins. For example, a visible OSM layer with Epsg
                    ' 3857 followed by a visible WMS layer with Epsg 4326 leaves epsg = 4326.
                    For Each LayerNode As RadTreeNode In Node.Nodes
                        Dim MapLayer As MapLayer = LayerNode.Tag
                        If MapGroup.Visible And MapLayer.Visible Then
                            ' Only these tile, image-service and raster types drive the map
                            ' projection. Vector layers in the group never change it.
                            If MapLayer.ConnectionType = "OSM" Or
                                    MapLayer.ConnectionType = "GoogleMap" Or
                                    MapLayer.ConnectionType = "GoogleSatellite" Or
                                    MapLayer.ConnectionType = "Bing" Or
                                    MapLayer.ConnectionType = "BingRoads" Or
                                    MapLayer.ConnectionType = "BingHybrid" Or
                                    MapLayer.ConnectionType = "WMTS" Or
                                    MapLayer.ConnectionType = "WMS" Or
                                    MapLayer.ConnectionType = "Raster" Then
                                epsg = MapLayer.Epsg
                            End If
                        End If
                    Next
                End If
                ' Layer nodes are enabled by the group's visibility. Category nodes need both the
                ' group and their own layer to be visible.
                For Each LayerNode As RadTreeNode In Node.Nodes
                    Dim Maplayer As MapLayer = LayerNode.Tag
                    LayerNode.Enabled = MapGroup.Visible
                    For Each CategoryNode As RadTreeNode In LayerNode.Nodes
                        CategoryNode.Enabled = MapGroup.Visible And Maplayer.Visible
                    Next
                Next
                ' The map is reprojected only when a candidate was found and its code differs from
                ' the current map EPSG.
                If epsg > -1 Then
                    If epsg <> Map.Epsg Then Map.UpdateEpsg(epsg)
                End If
                RefreshMap()
            ElseIf TypeOf Node.Tag Is MapLayer Then
                Dim MapLayer As MapLayer = Node.Tag
                Dim MapGroup As MapGroup = MapLayer.MapGroup
                ' In a background group, every layer is first hidden with UpdateRow, then the
                ' checked layer takes the node's state and is saved. This leaves at most this one
                ' layer visible, but the other layers' tree checkboxes are not changed here.
                If MapGroup.Background Then
                    For Each MapLayer2 As MapLayer In MapGroup.MapLayers
                        MapLayer2.Visible = False
                        MapLayer2.UpdateRow()
                    Next
                End If
                MapLayer.Visible = Node.Checked
                MapLayer.Save()
                For Each CategoryNode As RadTreeNode In Node.Nodes
                    CategoryNode.Enabled = MapGroup.Visible And MapLayer.Visible
                Next
                ' CheckProjectLayers runs only for layers bound to a project, meaning those with a
                ' non-empty ProjectId.
                If MapLayer.ProjectId <> Guid.Empty Then
                    CheckProjectLayers(Node)
                End If
                RefreshMap()
            ElseIf TypeOf Node.Tag Is MapCategory Then
                Dim MapCategory As MapCategory = Node.Tag
                MapCategory.Visible = Node.Checked
                MapCategory.Save()
                RefreshMap()
            ElseIf TypeOf Node.Tag Is MapProject Then
                Dim MapProjectCurrent As MapProject = Node.Tag
                MapProjectCurrent.Active = Node.Checked
                MapProjectCurrent.Save()
                CheckProjectLayers(Node)
                RefreshMap()
            ElseIf TypeOf Node.Tag Is Project Then
                Dim Project As Project = Node.Tag
                Project.Active = Node.Checked
                Project.Save()
                CheckProjectLayers(Node)
                RefreshMap()
            ElseIf TypeOf Node.Tag Is ProjectPhase Then
                Dim ProjectPhase As ProjectPhase = Node.Tag
                ProjectPhase.Active = Node.Checked
                ProjectPhase.Save()
                CheckProjectLayers(Node)
            ElseIf TypeOf Node.Tag Is Alignment Then
                Dim Alignment As Alignment = Node.Tag
                Alignment.Active = Node.Checked
                Alignment.Save()
                CheckProjectLayers(Node)
            ElseIf TypeOf Node.Tag Is Area Then
                Dim Area As Area = Node.Tag
                Area.Active = Node.Checked
                Area.Save()
                CheckProjectLayers(Node)
            ElseIf TypeOf Node.Tag Is Point Then
                Dim Point As Point = Node.Tag
                Point.Active = Node.Checked
                Point.Save()
                CheckProjectLayers(Node)
            ElseIf TypeOf Node.Tag Is Section Then
                Dim Section As Section = Node.Tag
                Section.Active = Node.Checked
                Section.Save()
                CheckProjectLayers(Node)
            Else
            End If
            ' Calling the selection handler reloads the grid for e.Node, which is the node whose
            ' check changed. This way the grid shows the freshly saved values.
            ColorNodes(MapTreeView)
            MapTreeView_SelectedNodeChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a node's icon with a marker drawn from the layer's or category's point style, so
    ''' the tree shows how features are drawn.
    ''' </summary>
    Private Sub MapTreeView_NodeFormatting(sender As Object, e As TreeNodeFormattingEventArgs) Handles MapTreeView.NodeFormatting
        Try
            Dim Node As RadTreeNode = e.Node
            If TypeOf Node.Tag Is MapLayer Then
                Dim MapLayer As MapLayer = Node.Tag
                ' Layers listed under a map project keep their default icon.
                If Not IsNothing(Node.Parent) Then
                    If TypeOf Node.Parent.Tag Is MapProject Then
                        Exit Sub
                    End If
                End If
                ' Hidden layers, tile and raster layers, and layers styled per category get no
                ' marker. For category-styled layers, each category node carries its own marker
                ' instead.
                If Not MapLayer.Visible Then Exit Sub
                If MapLayer.ConnectionType = "WMS" Then Exit Sub
                If MapLayer.ConnectionType = "OSM" Then Exit Sub
                If MapLayer.ConnectionType = "GoogleMap" Then Exit Sub
                If MapLayer.ConnectionType = "GoogleSatellite" Then Exit Sub
                If MapLayer.ConnectionType = "Bing" Then Exit Sub
                If MapLayer.ConnectionType = "BingRoads" Then Exit Sub
                If MapLayer.ConnectionType = "BingHybrid" Then Exit Sub
                If MapLayer.ConnectionType = "WMS" Then Exit Sub
                If MapLayer.ConnectionType = "RASTER" Then Exit Sub
                If MapLayer.CategoryActive Then Exit Sub
                ' A PointSize of 0 means the layer draws no points, so the icon is left unchanged.
                If MapLayer.PointSize > 0 Then
                    CType(e.NodeElement.ImageElement, LightVisualElement).Image =
                        New Marker(MapLayer.Marker, MapLayer.PointColor,
                                    MapLayer.PointSize, MapLayer.FillColor,
                                    MapLayer.EnableOutline, MapLayer.OutlineColor,
                                    MapLayer.OutlineWidth).Image
                End If
            ElseIf TypeOf Node.Tag Is MapCategory Then
                Dim MapCategory As MapCategory = Node.Tag
                ' Hidden categories, or categories with PointSize 0, keep their existing icon.
                If MapCategory.Visible And MapCategory.PointSize > 0 Then
                    CType(e.NodeElement.ImageElement, LightVisualElement).Image =
                        New Marker(MapCategory.Marker, MapCategory.PointColor,
                                    MapCategory.PointSize, MapCategory.FillColor,
                                    MapCategory.EnableOutline, MapCategory.OutlineColor,
                                    MapCategory.OutlineWidth).Image
                End If
            Else
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapTreeView_NodeMouseDoubleClick(sender As Object, e As RadTreeViewEventArgs) Handles MapTreeView.NodeMouseDoubleClick
        Try
            ' Double-clicking a node zooms the map to its extent by reusing the layer zoom menu
            ' handler.
            LayerZoomExtentMenuItem_Click(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapTreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles MapTreeView.SelectedNodeChanged
        Try
            If Loading Then Exit Sub
            ' LoadNode is skipped while the tree is loading, just as the check handler is.
            LoadNode(e.Node)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapTreeView_KeyDown(sender As Object, e As KeyEventArgs) Handles MapTreeView.KeyDown
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapTreeView_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MapTreeView.KeyPress
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles MapTreeView.NodeMouseClick
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the node's object in the property grid and updates the form's current MapProject,
    ''' Project and project-item fields. The grid's selected row and group expansion survive the
    ''' swap.
    ''' </summary>
    Public Sub LoadNode(Node As RadTreeNode)
        Dim SelectedGridItemText As String = ""
        Try
            If IsNothing(Node) Then Exit Sub
            Node.Expand()

            ' Expansion must be read before SelectedObject changes, because the new object
            ' rebuilds the grid's groups.
            GetPropertyGridGroupsExpanded()
            PropertyGrid.ToolbarVisible = False

            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False
            PropertyGrid.EnableTheming = True
            PropertyGrid.PropertySort = PropertySort.NoSort
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True
            PropertyGrid.PropertyGridElement.Margin = New Padding(0)

            ' Remembers the selected row's name so the same property can be reselected on the new
            ' object.
            If Not IsNothing(PropertyGrid.SelectedGridItem) Then
                SelectedGridItemText = PropertyGrid.SelectedGridItem.Name
            End If
            If TypeOf Node.Tag Is Map Then
                PropertyGrid.SelectedObject = MapPropertyStore(Node.Tag)
            ElseIf TypeOf Node.Tag Is MapGroup Then
                PropertyGrid.SelectedObject = MapGroupPropertyStore(Node.Tag)
            ElseIf TypeOf Node.Tag Is MapCategory Then
                PropertyGrid.SelectedObject = MapCategoryPropertyStore(Node.Tag)
            ElseIf TypeOf Node.Tag Is MapLayer Then
                Dim MapLayer As MapLayer = Node.Tag
                PropertyGrid.SelectedObject = MapLayerPropertyStore(MapLayer)
                ' A layer node is expected to have a parent here. When that parent is a map
                ' project, it becomes the current MapProject.
                If TypeOf Node.Parent.Tag Is MapProject Then
                    MapProject = Node.Parent.Tag
                End If
            ElseIf Not IsNothing(Node.Parent) AndAlso TypeOf Node.Parent.Tag Is MapLayer Then
                PropertyGrid.SelectedObject = MapLayerPropertyStore(Node.Parent.Tag)
                If TypeOf Node.Parent.Parent.Tag Is MapProject Then
                    MapProject = Node.Parent.Parent.Tag
                End If
            ElseIf TypeOf Node.Tag Is MapProject Then
                MapProject = Node.Tag
                PropertyGrid.SelectedObject = MapProjectPropertyStore(Node.Tag)
            ElseIf TypeOf Node.Tag Is MapShortcut Then

                ' Selecting a shortcut also zooms to its extent. The main map and the overview are
                ' redrawn at once, and DoEvents lets the pending repaints run before the method
                ' continues.
                Dim MapShortcut As MapShortcut = Node.Tag
                PropertyGrid.SelectedObject = MapShortcutPropertyStore(Node.Tag)
                MapShortcut.Zoom()
                MapBox.Refresh()
                Map.MapOverViewUpdate()
                MapOverViewBox.Refresh()
                Application.DoEvents()
            Else
                PropertyGrid.SelectedObject = Nothing
            End If
            ' This is a separate chain from the grid chain above. Each project item becomes
            ' current, and Project is set from that item's owner, so Project always matches the
            ' selected item.
            If TypeOf Node.Tag Is Project Then
                Project = Node.Tag
            ElseIf TypeOf Node.Tag Is ProjectPhase Then
                ProjectPhase = Node.Tag
                Project = ProjectPhase.Project
            ElseIf TypeOf Node.Tag Is Alignment Then
                Alignment = Node.Tag
                Project = Alignment.Project
            ElseIf TypeOf Node.Tag Is Area Then
                Area = Node.Tag
                Project = Area.Project
            ElseIf TypeOf Node.Tag Is Point Then
                Point = Node.Tag
                Project = Point.Project
            ElseIf TypeOf Node.Tag Is Section Then
                Section = Node.Tag
                Project = Section.Project
            End If
            ' The name is matched case-insensitively, and only if the new object has a row with
            ' that name.
            If SelectedGridItemText <> "" Then
                For Each Item As PropertyGridItem In PropertyGrid.Items
                    If Item.Name = SelectedGridItemText Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items(SelectedGridItemText)
                        Exit For
                    End If
                Next
            End If
            ' Categorized sorting is turned on only after the object is assigned. The saved group
            ' expansion is then reapplied to the new groups.
            PropertyGrid.PropertySort = PropertySort.Categorized
            SetPropertyGridGroupsExpanded()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecked nodes are grey, checked nodes are black, and checked queryable layers are dark
    ''' green. Nodes without a checkbox keep their colour, but their children are still visited.
    ''' Recursion continues through the RadTreeNode overload.
    ''' </summary>
    Public Sub ColorNodes(TreeView As RadTreeView)
        For Each Node As RadTreeNode In TreeView.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then
            ElseIf Node.Checked Then
                If TypeOf Node.Tag Is MapLayer Then
                    Dim MapLayer As MapLayer = Node.Tag
                    If MapLayer.Queryable Then
                        Node.ForeColor = Color.DarkGreen
                    Else
                        Node.ForeColor = Color.Black
                    End If
                Else
                    Node.ForeColor = Color.Black
                End If
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub

    ''' <summary>
    ''' Applies the same colour rule as the tree-level overload to every descendant, depth first.
    ''' </summary>
    Public Sub ColorNodes(TreeNode As RadTreeNode)
        For Each Node As RadTreeNode In TreeNode.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then
            ElseIf Node.Checked Then
                If TypeOf Node.Tag Is MapLayer Then
                    Dim MapLayer As MapLayer = Node.Tag
                    If MapLayer.Queryable Then
                        Node.ForeColor = Color.DarkGreen
                    Else
                        Node.ForeColor = Color.Black
                    End If
                Else
                    Node.ForeColor = Color.Black
                End If
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub

    ''' <summary>
    ''' Stores the expansion state by group position. GridGroupsExpanded must have at least as many
    ''' slots as the grid has groups. Slots beyond the current count keep values from earlier grids.
    ''' </summary>
    Public Sub GetPropertyGridGroupsExpanded()
        GridGroupsExpandedCount = 0
        For i As Integer = 0 To PropertyGrid.Groups.Count - 1
            GridGroupsExpanded(i) = PropertyGrid.Groups(i).Expanded
            If GridGroupsExpanded(i) Then
                GridGroupsExpandedCount += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Restores expansion by position, so group 0 of the old object maps to group 0 of the new one.
    ''' </summary>
    Public Sub SetPropertyGridGroupsExpanded()
        For i As Integer = 0 To PropertyGrid.Groups.Count - 1
            PropertyGrid.Groups(i).Expanded = GridGroupsExpanded(i)
        Next
        ' If nothing was expanded before, the first two groups are opened. For example, a previous
        ' grid with three collapsed groups gives a count of 0, so groups 0 and 1 are expanded. The
        ' same happens when the previous grid had no groups.
        If PropertyGrid.Groups.Count > 0 And GridGroupsExpandedCount = 0 Then
            PropertyGrid.Groups(0).Expanded = True
        End If
        If PropertyGrid.Groups.Count > 1 And GridGroupsExpandedCount = 0 Then
            PropertyGrid.Groups(1).Expanded = True
        End If
    End Sub


#End Region


End Class
