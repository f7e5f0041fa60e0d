' Option Compare Text makes every string comparison here case-insensitive, including the item-name
' checks and Select Case keys. The code switches the docked panel layout between display modes and
' turns property-grid edits into changes on the model object behind the selected tree node. It
' also points the SharpMap MapBox at zoom, pan, query and draw tools, and recenters the view.
' Edits flow from the grid through FillTextEditor into Save. Save writes the grid object back with
' a Get…PropertyStore call, rebuilds the tree and reselects the node by its Guid value. The
' methods share Map, MapTreeView.SelectedNode, the Loading flag, ActiveMapTool and DataTable.
Option Compare Text

#Region "Imports"

Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports SharpMap.Data
Imports SharpMap.Layers
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

#End Region

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declarations"
#End Region

#Region "Controls"
#End Region

    ''' <summary>
    ''' Both windows get their allowed dock states before any DockState assignment, so the Docked
    ''' and Hidden values set below are permitted. Simple clears the selection and leaves only the
    ''' map docked. Design and Vertical run identical steps here. Data matches them but hides the
    ''' Detail and Editor windows. Any other value changes no panels and only goes on to the
    ''' persistence check.
    ''' </summary>
    Public Sub SetDisplayType(DisplayType As MapDisplayType)
        Try
            Me.DisplayType = DisplayType
            Me.MapWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Hidden
            Me.DetailWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Hidden

            If DisplayType = MapDisplayType.Simple Then
                ' Simple mode shows no tree or list, so the selection is cleared rather than
                ' applied to a layer.
                ClearSelection()
                ToolTabStrip2.CaptionVisible = False
                MapListWindow.DockState = DockState.Hidden
                MapTreeWindow.DockState = DockState.Hidden
                MapOverviewWindow.DockState = DockState.Hidden
                LegendWindow.DockState = DockState.Hidden
                MapWindow.Show()
                MapWindow.DockState = DockState.Docked
                MapWindow.Select()
                DetailWindow.DockState = DockState.Hidden
                EditorWindow.DockState = DockState.Hidden
            ElseIf DisplayType = MapDisplayType.Design Then
                ' SelectLayer runs first, so the selected layer's features and the FormData filter
                ' are in place before the panels appear.
                SelectLayer()
                ToolTabStrip2.CaptionVisible = True
                MapTreeWindow.Show()
                MapTreeWindow.DockState = DockState.Docked
                MapListWindow.Show()
                MapListWindow.DockState = DockState.Docked
                LegendWindow.Show()
                LegendWindow.DockState = DockState.Docked
                MapOverviewWindow.Show()
                MapOverviewWindow.DockState = DockState.Docked
                EditorWindow.Show()
                EditorWindow.DockState = DockState.Docked
                DetailWindow.Show()
                DetailWindow.DockState = DockState.Docked
                DetailWindow.Select()
                MapWindow.Show()
                MapWindow.DockState = DockState.Docked
                MapWindow.Select()
                ' Activating the tree window and then the map window leaves the map as the active
                ' document.
                RadDock.ActivateWindow(MapTreeWindow)
                RadDock.ActivateWindow(MapWindow)
            ElseIf DisplayType = MapDisplayType.Vertical Then
                SelectLayer()
                ToolTabStrip2.CaptionVisible = True
                MapTreeWindow.Show()
                MapTreeWindow.DockState = DockState.Docked
                MapListWindow.Show()
                MapListWindow.DockState = DockState.Docked
                LegendWindow.Show()
                LegendWindow.DockState = DockState.Docked
                MapOverviewWindow.Show()
                MapOverviewWindow.DockState = DockState.Docked
                EditorWindow.Show()
                EditorWindow.DockState = DockState.Docked
                DetailWindow.Show()
                DetailWindow.DockState = DockState.Docked
                DetailWindow.Select()
                MapWindow.Show()
                MapWindow.DockState = DockState.Docked
                MapWindow.Select()
                RadDock.ActivateWindow(MapTreeWindow)
                RadDock.ActivateWindow(MapWindow)
            ElseIf DisplayType = MapDisplayType.Data Then
                SelectLayer()
                ToolTabStrip2.CaptionVisible = True
                MapTreeWindow.Show()
                MapTreeWindow.DockState = DockState.Docked
                MapListWindow.Show()
                MapListWindow.DockState = DockState.Docked
                LegendWindow.Show()
                LegendWindow.DockState = DockState.Docked
                MapOverviewWindow.Show()
                MapOverviewWindow.DockState = DockState.Docked
                MapWindow.Show()
                MapWindow.DockState = DockState.Docked
                MapWindow.Select()
                DetailWindow.DockState = DockState.Hidden
                EditorWindow.DockState = DockState.Hidden
                MapWindow.Select()
                RadDock.ActivateWindow(MapTreeWindow)
                RadDock.ActivateWindow(MapWindow)
            End If

            ' Map.Save runs only when the mode actually changes, so reapplying the current mode
            ' writes nothing.
            If Not Map.DisplayType = DisplayType Then
                Map.DisplayType = DisplayType
                Map.Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This swaps in custom item elements, chosen by the item name and the type of the selected
    ''' node's Tag. With no selected node, every item keeps its default element. Because of Option
    ''' Compare Text, "sql" or "combo3" would match the same branches.
    ''' </summary>
    Private Sub PropertyGrid_CreateItemElement(ByVal sender As Object, ByVal e As CreatePropertyGridItemElementEventArgs) Handles PropertyGrid.CreateItemElement
        Try

            If IsNothing(MapTreeView.SelectedNode) Then Exit Sub

            If e.Item.Name = "SQL" AndAlso TypeOf MapTreeView.SelectedNode.Tag Is MapLayer Then

                ' The SQL element gets the layer through Item.Tag, since the element has no other
                ' link to the tree selection.
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                e.Item.Tag = MapTreeView.SelectedNode.Tag

            ElseIf (e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" Or
                e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9") AndAlso TypeOf MapTreeView.SelectedNode.Tag Is MapGroup Then

                ' Combo1 through Combo9 use the SQL element only when a MapGroup is selected. For
                ' a layer, these names fall through to the generic branch below.
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                e.Item.Tag = MapTreeView.SelectedNode.Tag

            ElseIf (e.Item.Name = "LabelMask" Or e.Item.Name = "CategoryLegendMask") AndAlso TypeOf MapTreeView.SelectedNode.Tag Is MapLayer Then

                e.ItemElementType = GetType(PropertyGridItemElementMaskSelector)

                Dim MapLayer As MapLayer = MapTreeView.SelectedNode.Tag
                e.Item.Tag = MapLayer

            Else
                ' The exact type check leaves subclasses of PropertyGridItem with their default
                ' element. Boolean properties keep the default element, and every other property
                ' type gets StandardItem. For example, an Int32 property has Key "Int32" and gets
                ' StandardItem.
                If e.Item.GetType Is GetType(PropertyGridItem) Then
                    Dim Item As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                    Dim Key As String = Item.PropertyType.Name
                    Select Case Key
                        Case "Boolean"
                        Case Else
                            e.ItemElementType = GetType(StandardItem)
                    End Select
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Items whose Description is "CancelEdit" never open the built-in inline editor, because their
    ''' custom element handles input. Any other item edits normally.
    ''' </summary>
    Private Sub PropertyGrid_Editing(sender As Object, e As PropertyGridItemEditingEventArgs) Handles PropertyGrid.Editing
        Try
            If e.Item.Description = "CancelEdit" Then
                If e.Item.Name = "SQL" Then

                    ' For SQL, FormParameters.GetValues(999) runs before the edit is cancelled.
                    FormParameters.GetValues(999)
                    e.Cancel = True

                ElseIf (e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" Or
                    e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9") Then

                    e.Cancel = True

                ElseIf e.Item.Name = "LabelMask" Or e.Item.Name = "CategoryLegendMask" Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' FillTextEditor runs before the value is committed, and again in PropertyValueChanged after
    ''' the commit.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanging(ByVal sender As Object, ByVal e As PropertyGridItemValueChangingEventArgs) Handles PropertyGrid.PropertyValueChanging
        FillTextEditor(e.Item)
    End Sub
    Private Sub PropertyGrid_PropertyValueChanged(ByVal sender As Object, ByVal e As PropertyGridItemValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        Try
            ' Loading stays raised while Save rebuilds and reselects the tree, so handlers that
            ' check it, such as BrowseLayer, do nothing during the rebuild.
            Loading = True
            FillTextEditor(e.Item)
            Save()
            Loading = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This copies PropertyGrid.SelectedObject back into the object tagged on the selected node,
    ''' with the branch chosen by the Tag's type in the order written. The node must exist and its
    ''' Value must be a Guid. Otherwise the exception is caught and shown in a message box.
    ''' </summary>
    Public Sub Save()
        Try
            Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode = MapTreeView.SelectedNode
            ' The Guid is read before LoadMapTree replaces every node, so the same item can be
            ' found and reselected afterwards.
            Dim TreeValue As Guid = RadTreeNode.Value

            If TypeOf RadTreeNode.Tag Is Map Then

                Dim Map As Map = RadTreeNode.Tag
                GetMapPropertyStore(PropertyGrid.SelectedObject, Map)

            ElseIf TypeOf RadTreeNode.Tag Is MapGroup Then

                Dim MapGroup As MapGroup = RadTreeNode.Tag
                GetMapGroupPropertyStore(PropertyGrid.SelectedObject, MapGroup)
                ColorNodes(RadTreeNode)

            ElseIf TypeOf RadTreeNode.Tag Is MapCategory Then

                Dim MapCategory As MapCategory = RadTreeNode.Tag
                GetMapCategoryPropertyStore(PropertyGrid.SelectedObject, MapCategory)
                ColorNodes(RadTreeNode)

            ElseIf TypeOf RadTreeNode.Tag Is MapLayer Then

                Dim Layer As MapLayer = RadTreeNode.Tag
                GetMapLayerPropertyStore(PropertyGrid.SelectedObject, Layer)
                ' A non-empty DBId relinks the layer to the matching entry in Map.DBList, so a
                ' changed database takes effect right away. Guid.Empty leaves Layer.DB unchanged.
                If Not Layer.DBId = Guid.Empty AndAlso Not IsNothing(Map.DBList) Then Layer.DB = Map.DBList.Find(DB.FindByDBID(Layer.DBId))
                ColorNodes(RadTreeNode)

            ElseIf Not IsNothing(RadTreeNode.Parent) AndAlso TypeOf RadTreeNode.Parent.Tag Is MapLayer Then

                Dim Layer As MapLayer = RadTreeNode.Parent.Tag
                GetMapLayerPropertyStore(PropertyGrid.SelectedObject, Layer)
                ColorNodes(RadTreeNode)

            ElseIf TypeOf RadTreeNode.Tag Is MapProject Then

                Dim MapProject As MapProject = RadTreeNode.Tag
                GetMapProjectPropertyStore(PropertyGrid.SelectedObject, MapProject)
                ColorNodes(RadTreeNode)

            ElseIf TypeOf RadTreeNode.Tag Is MapShortcut Then

                Dim MapShortcut As MapShortcut = RadTreeNode.Tag
                GetMapShortcutPropertyStore(PropertyGrid.SelectedObject, MapShortcut)
                ColorNodes(RadTreeNode)

            End If
            ' If FindNode returns Nothing, setting Selected throws, and the catch reports it.
            LoadMapTree()
            Dim Node As Telerik.WinControls.UI.RadTreeNode = FindNode(TreeValue)
            Node.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The SharpMap Map instances of both boxes are handed to Map before LoadMap, so loading fills
    ''' those controls directly. Queries and selections are then cleared, both views redrawn, the
    ''' legend reloaded, and the main form's projection and scale labels updated. The cursor is
    ''' restored in Finally even after an error.
    ''' </summary>
    Public Sub RefreshMap()
        Try
            Me.Cursor = Cursors.WaitCursor
            Text = Map.MapName
            Map.MapView = MapBox.Map
            Map.MapOverView = MapOverViewBox.Map
            Map.LoadMap(Nothing)
            cFormMain.Epsg.Text = Map.MapProjection.Projection
            Map.ClearQueriedFeatures()
            Map.ClearSelectedFeatures()
            MapBox.Refresh()
            Map.MapOverViewUpdate()
            MapOverViewBox.Refresh()
            LoadLegend()
            MapWindow.Select()
            RadDock.ActivateWindow(MapWindow)
            ' The zoom is shown with two decimals. For example, a zoom of 1234.567 reads "1234.57
            ' [m]".
            cFormMain.Scale.Text = Format(Map.MapView.Zoom, "0.00") & " [m]"
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' This clears the layers and project data, rebuilds the tree, the main form's map list and the
    ''' map, then reselects the previous node by its captured Value.
    ''' </summary>
    Public Sub ReloadData()
        Dim Node As Telerik.WinControls.UI.RadTreeNode
        Dim TreeValue As Object = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not IsNothing(MapTreeView.SelectedNode) Then TreeValue = MapTreeView.SelectedNode.Value

            Map.ClearMapLayers()
            ClearProjectData()
            LoadMapTree()
            cFormMain.LoadMapList()
            RefreshMap()

            If Not IsNothing(TreeValue) Then
                Node = FindNode(TreeValue)
                ' Reselection is skipped when nothing was selected before or the item no longer
                ' exists.
                If Not IsNothing(Node) Then Node.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' This only activates the rectangle-zoom tool; the zoom itself happens on the user's next drag
    ''' in the MapBox.
    ''' </summary>
    Public Sub ZoomArea()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.ZoomWindow
    End Sub
    Public Sub ZoomIn()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.ZoomIn
    End Sub
    Public Sub ZoomOut()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.ZoomOut
    End Sub
    Public Sub SaveExtent()
        Map.SaveExtent()
    End Sub
    ''' <summary>
    ''' Map changes the view extent, and MapBox.Refresh redraws it.
    ''' </summary>
    Public Sub ZoomExtent()
        Map.ZoomExtent()
        MapBox.Refresh()
    End Sub
    Public Sub ZoomSelected()
        Map.ZoomSelected()
        MapBox.Refresh()
    End Sub
    ''' <summary>
    ''' This zooms to the project and selects its tree node. Any failure is swallowed silently,
    ''' including a missing node with that id, so neither the zoom nor the selection is guaranteed.
    ''' </summary>
    Public Sub ZoomProjectId(ProjectId As Guid)
        Try
            Map.ZoomProjectId(ProjectId)
            MapBox.Refresh()
            Dim Node As Telerik.WinControls.UI.RadTreeNode = FindNode(ProjectId)
            Node.Selected = True
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This recenters on a point given in the EPSG system passed in. Only the overview box is
    ''' redrawn explicitly here.
    ''' </summary>
    Public Sub Center(Epsg As Integer, X As Double, Y As Double)
        Try
            Map.Center(Epsg, X, Y)
            Map.MapOverViewUpdate()
            MapOverViewBox.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This overload centers on the area between two corner points in the given EPSG system.
    ''' </summary>
    Public Sub Center(Epsg As Integer, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        Try
            Map.Center(Epsg, X1, Y1, X2, Y2)
            Map.MapOverViewUpdate()
            MapOverViewBox.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Pan()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Pan
    End Sub

    ''' <summary>
    ''' SelectPoint and InfoPoint share SharpMap's QueryPoint tool, so ActiveMapTool is what tells
    ''' them apart.
    ''' </summary>
    Public Sub SelectPoint()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint
        ActiveMapTool = MapTool.SelectPoint
    End Sub
    Public Sub SelectArea()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Query
        ActiveMapTool = MapTool.SelectArea
    End Sub
    ''' <summary>
    ''' The polygon is drawn with DrawPolygon, but the recorded intent is SelectArea, the same as a
    ''' rectangle query.
    ''' </summary>
    Public Sub SelectPolygon()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.DrawPolygon
        ActiveMapTool = MapTool.SelectArea
    End Sub

    ''' <summary>
    ''' This records SelectLayer as the active tool and clears queried features. It resolves the
    ''' layer from the selected node or its parent and, for vector layers, sends the whole feature
    ''' table through the query handlers. It then filters FormData by the node's point or section
    ''' id.
    ''' </summary>
    Public Sub SelectLayer()
        Try
            ActiveMapTool = MapTool.SelectLayer
            Map.ClearQueriedFeatures()

            Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode = MapTreeView.SelectedNode
            If IsNothing(RadTreeNode) Then Exit Sub
            Dim MapLayer As MapLayer
            If TypeOf RadTreeNode.Tag Is MapLayer Then
                MapLayer = RadTreeNode.Tag
            ElseIf Not IsNothing(RadTreeNode.Parent) AndAlso TypeOf RadTreeNode.Parent.Tag Is MapLayer Then
                MapLayer = RadTreeNode.Parent.Tag
            Else
                MapLayer = Nothing
            End If

            If Not IsNothing(MapLayer) AndAlso TypeOf MapLayer.Layer Is VectorLayer Then

                ' The MapBox query handlers are called directly with Nothing, so the full layer
                ' table takes the same path as the result of a user query.
                MapBox_MapQueryStarted(Nothing, Nothing)
                DataTable = MapLayer.FeatureDataTable
                MapBox_MapQueried(DataTable)
            End If

            If TypeOf RadTreeNode.Tag Is PointUtilities.Point Then
                Dim Point As PointUtilities.Point = RadTreeNode.Tag
                FormData.Filter(Point.PointId.ToString)
            ElseIf TypeOf RadTreeNode.Tag Is PointUtilities.Section Then
                Dim Section As PointUtilities.Section = RadTreeNode.Tag
                FormData.Filter(Section.SectionId.ToString)
            Else
                ' Any other node clears the filter. Only this branch checks that FormData exists.
                If Not IsNothing(FormData) Then FormData.Filter("")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub InfoPoint()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint
        ActiveMapTool = MapTool.InfoPoint
    End Sub
    Public Sub InfoArea()
        MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Query
        ActiveMapTool = MapTool.InfoArea
    End Sub
    ''' <summary>
    ''' This opens a new FormData window on a vector layer's feature table. It does nothing while
    ''' Loading is set or for raster and other non-vector layers.
    ''' </summary>
    Public Sub BrowseLayer(MapLayer As MapLayer)
        Try

            If Loading Then Exit Sub
            If Not TypeOf MapLayer.Layer Is VectorLayer Then Exit Sub
            ' This local FormData hides the form's FormData member used in SelectLayer, so the new
            ' window is not tied to that filter.
            Dim FormData As New FormData(Sys)

            If Not IsNothing(MapLayer.FormRelationId) Then
                ' A relation with a form adds the database connection and metadata. Without one,
                ' the window opens with just the table.
                Dim FormRelation As metaFormRelation = MetaDB.metaFormRelations.Find(metaFormRelation.FindByFormRelationId(MapLayer.FormRelationId))
                If Not IsNothing(FormRelation) AndAlso Not IsNothing(FormRelation.metaForm) Then
                    FormData.DB = DB
                    FormData.ConnectData = DB.Connect()
                    FormData.metaDB = DB.DBFormat.MetaDB
                    FormData.metaFormRelation = FormRelation
                    FormData.metaForm = FormRelation.metaForm
                End If
            End If
            FormData.DTab = MapLayer.FeatureDataTable
            FormData.FormLoad(True)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
