' Builds the map form's tree and the memory layers that draw surveying projects, and copies
' property grid edits back to map objects. The constructor loads the Map for MapId, then
' LoadMapTree lists the visible groups, layers and categories, then each project through
' LoadProject, then the shortcuts. Each project gets up to four layers in the map's hidden group,
' addressed by an id combined from the map, project and kind ids, so load, remove and clear calls
' find the same layer again. FillProjectLayer rebuilds a layer's features from its checked item
' nodes. With Option Compare Text, the = comparisons of strings here ignore case, including the
' "Sections" test.
Option Compare Text

Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    ' The fixed ids of a project's four layers; GuidCombined joins each with the map and project ids.
    Private ReadOnly PointsLayerId As Guid = Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}")
    Private ReadOnly AlignmentsLayerId As Guid = Guid.Parse("{5E455660-5BD8-49CC-99D5-A55026BE4BB1}")
    Private ReadOnly AreasLayerId As Guid = Guid.Parse("{7A120311-0342-4A90-9245-C87D11F7E7BE}")
    Private ReadOnly SectionsLayerId As Guid = Guid.Parse("{CEA6416A-5052-4E96-A24A-6DF2BDF097C1}")

    Public Sub New(Sys As SystemUtilities2.sysDefinition, MapId As Guid)
        Try
            InitializeComponent()

            ' Sys and MapId are stored before anything that reads them; the Map is built from the
            ' map connection, the map id and the shared database list.
            Me.Sys = Sys
            Me.MapId = MapId
            ConnectMap = Sys.ConnectMap
            MarkerList = New MarkerUtilities.MarkerList()

            Map = New MapUtilities2.Map(ConnectMap, MapId, DBSettings.DBList, Sys)
            ' The map's view and overview are bound to the two map boxes before the tree is
            ' loaded, because loading projects adds layers to this Map.
            Map.MapView = MapBox.Map
            Map.MapOverView = MapOverViewBox.Map
            DB = Map.DB
            ' A map without a data database leaves ConnectData unset.
            If Not IsNothing(DB) Then ConnectData = DB.Connect
            DisplayType = Map.DisplayType
            Me.Text = Map.MapName

            FormParameters = New FormParameters(ConnectMap, ParameterWindow, Map.Parameters, 120, 15, 233, 40, False)

            ' Loading is true only while the tree is rebuilt; RefreshMap and SetDisplayType run
            ' afterwards with it false.
            Loading = True
            LoadMapTree()
            Loading = False
            RefreshMap()
            SetDisplayType(DisplayType)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The first part of G1, the middle of G2 and the last part of G3, as the map uses for its hidden group.
    ''' </summary>
    Private Function GuidCombined(G1 As Guid, G2 As Guid, G3 As Guid) As Guid
        ' The Guid text has 36 characters. Mid takes characters 1 to 9 of G1, which are its first
        ' group and hyphen, then characters 10 to 19 of G2, which are its second and third groups,
        ' then characters 20 to 36 of G3, which are its last two groups. The three pieces make 9 +
        ' 10 + 17 = 36 characters, so the result parses as a Guid. The same three inputs always
        ' give the same id.
        Return Guid.Parse(Mid(G1.ToString, 1, 9) & Mid(G2.ToString, 10, 10) & Mid(G3.ToString, 20))
    End Function

    Public Sub LoadMapTree()
        Try
            ' BeginUpdate is paired with EndUpdate in Finally, so the tree is redrawn even when
            ' loading fails part way.
            MapTreeView.BeginUpdate()
            MapTreeView.Nodes.Clear()

            Dim MapNode As New RadTreeNode(Map.MapName)
            MapNode.Value = Map.MapId
            MapNode.Tag = Map
            MapTreeView.Nodes.Add(MapNode)

            ' Hidden groups, such as the one that holds the project layers, get no node; groups,
            ' layers and categories are each ordered by their Sequence.
            For Each MapGroup As MapGroup In (From MG As MapGroup In Map.MapGroups Where Not MG.Hidden Order By MG.Sequence)
                Dim GroupNode As New RadTreeNode(MapGroup.GroupName)
                GroupNode.Value = MapGroup.GroupId
                GroupNode.Tag = MapGroup
                GroupNode.Checked = MapGroup.Visible
                MapNode.Nodes.Add(GroupNode)
                For Each MapLayer As MapLayer In (From ML As MapLayer In MapGroup.MapLayers Order By ML.Sequence)
                    ' A layer whose DisplayName is empty is labelled with its LayerName.
                    Dim LayerNode As New RadTreeNode(If(MapLayer.DisplayName = "", MapLayer.LayerName, MapLayer.DisplayName))
                    LayerNode.Value = MapLayer.LayerId
                    LayerNode.Tag = MapLayer
                    LayerNode.Checked = MapLayer.Visible
                    GroupNode.Nodes.Add(LayerNode)
                    For Each MapCategory As MapCategory In (From MC As MapCategory In MapLayer.MapCategories Order By MC.Sequence)
                        Dim CategoryNode As New RadTreeNode(MapCategory.Category)
                        CategoryNode.Value = MapCategory.CategoryId
                        CategoryNode.Tag = MapCategory
                        CategoryNode.Checked = MapCategory.Visible
                        LayerNode.Nodes.Add(CategoryNode)
                    Next
                Next
            Next

            ' Projects come after the groups under the map node; each project's checkbox shows
            ' whether it is Active.
            For Each MapProject As MapProject In Map.MapProjects
                Dim ProjectNode As New RadTreeNode(MapProject.Title)
                ProjectNode.Value = MapProject.ProjectId
                ProjectNode.Tag = MapProject
                ProjectNode.Checked = MapProject.Active
                MapNode.Nodes.Add(ProjectNode)
                ' LoadProject adds the project's layer nodes below this project node.
                LoadProject(ProjectNode, MapProject)
            Next

            ' Shortcut nodes come last and have no checkbox state set.
            For Each MapShortcut As MapShortcut In Map.MapShortcuts
                Dim ShortcutNode As New RadTreeNode(MapShortcut.Shortcut)
                ShortcutNode.Value = MapShortcut.ShortcutId
                ShortcutNode.Tag = MapShortcut
                MapNode.Nodes.Add(ShortcutNode)
            Next

            MapNode.Expand()
            ColorNodes(MapTreeView)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            MapTreeView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the map project's project from its database when it is not loaded yet, and its four layers below Node.
    ''' </summary>
    Public Sub LoadProject(Node As RadTreeNode, MapProject As MapProject)
        Try
            If IsNothing(MapProject) Then Exit Sub
            ' The Project is read from its database only on first use, or after ClearProjectData
            ' has set it to Nothing; later calls reuse it.
            If IsNothing(MapProject.Project) Then
                Dim ProjectDB As DB = DBSettings.DBList.Find(MetaDataUtilities2.DB.FindByDBID(MapProject.DBId))
                ' If the project's database is not in the list, the project node stays without any
                ' layers.
                If IsNothing(ProjectDB) Then Exit Sub
                Dim PointDataSet As New PointDataSet
                PointDataSet.ConnectData = ProjectDB.Connect
                PointDataSet.MetaDB = ProjectDB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId2(MapProject.ProjectId, False)
                MapProject.Project = New Project(PointDataSet, 0)
            End If
            ' An empty title is replaced, on the node only, by the project number.
            If MapProject.Title = "" Then Node.Text = MapProject.Project.ProjectNo
            ' Each Include flag decides whether one of the four layers is built, and the layers
            ' are added in this order.
            If MapProject.IncludePoints Then LoadPoints(Node, MapProject)
            If MapProject.IncludeAlignments Then LoadAlignments(Node, MapProject)
            If MapProject.IncludeAreas Then LoadAreas(Node, MapProject)
            If MapProject.IncludeSections Then LoadSections(Node, MapProject)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the features and item nodes of all four layers; the layer nodes and the MapLayers
    ''' themselves stay in place.
    ''' </summary>
    Public Sub RemoveProject(Node As RadTreeNode, Project As Project)
        RemovePoints(Node, Project)
        RemoveAlignments(Node, Project)
        RemoveAreas(Node, Project)
        RemoveSections(Node, Project)
    End Sub

    Public Sub LoadPoints(Node As RadTreeNode, MapProject As MapProject)
        Dim Project As Project = MapProject.Project
        ' Points are sorted by point number; alignments, areas and sections keep the order of the
        ' project's lists.
        LoadProjectLayer(Node, MapProject, PointsLayerId, "Points", (From P As Point In Project.Points Order By P.PointNo Select CType(P, Object)).ToList)
    End Sub
    Public Sub RemovePoints(Node As RadTreeNode, Project As Project)
        RemoveProjectLayer(Node, Project, PointsLayerId)
    End Sub
    Public Sub LoadAlignments(Node As RadTreeNode, MapProject As MapProject)
        Dim Project As Project = MapProject.Project
        LoadProjectLayer(Node, MapProject, AlignmentsLayerId, "Alignments", (From A As Alignment In Project.Alignments Select CType(A, Object)).ToList)
    End Sub
    Public Sub RemoveAlignments(Node As RadTreeNode, Project As Project)
        RemoveProjectLayer(Node, Project, AlignmentsLayerId)
    End Sub
    Public Sub LoadAreas(Node As RadTreeNode, MapProject As MapProject)
        Dim Project As Project = MapProject.Project
        LoadProjectLayer(Node, MapProject, AreasLayerId, "Areas", (From A As Area In Project.Areas Select CType(A, Object)).ToList)
    End Sub
    Public Sub RemoveAreas(Node As RadTreeNode, Project As Project)
        RemoveProjectLayer(Node, Project, AreasLayerId)
    End Sub
    Public Sub LoadSections(Node As RadTreeNode, MapProject As MapProject)
        Dim Project As Project = MapProject.Project
        LoadProjectLayer(Node, MapProject, SectionsLayerId, "Sections", (From S As Section In Project.Sections Select CType(S, Object)).ToList)
    End Sub
    Public Sub RemoveSections(Node As RadTreeNode, Project As Project)
        RemoveProjectLayer(Node, Project, SectionsLayerId)
    End Sub

    ''' <summary>
    ''' One project layer: a memory layer in the map's hidden group (found again by its combined id) with a node
    ''' under the project node, and a node for each of the project's items below it.
    ''' </summary>
    Private Sub LoadProjectLayer(Node As RadTreeNode, MapProject As MapProject, KindId As Guid, LayerName As String, Items As List(Of Object))
        Try
            ' Recomputing the combined id lets a reload find the layer that an earlier load made,
            ' instead of adding a second one.
            Dim LayerId As Guid = GuidCombined(Map.MapId, MapProject.ProjectId, KindId)
            Dim MapLayer As MapLayer = Map.MapLayers.Find(MapUtilities2.MapLayer.FindByLayerId(LayerId))
            If IsNothing(MapLayer) Then
                ' A new layer goes into both the hidden group and the map's flat layer list, and
                ' takes the point projection of the map project.
                MapLayer = New MapLayer(Map.MapGroupHidden, LayerId, LayerName, Guid.Empty, MapProject.PointProjection())
                MapLayer.ProjectId = MapProject.ProjectId
                Map.MapGroupHidden.MapLayers.Add(MapLayer)
                Map.MapLayers.Add(MapLayer)
            End If
            ' The project keeps its own list of layers without duplicates; ClearProjectData
            ' empties the features through this list.
            If Not MapProject.MapLayers.Contains(MapLayer) Then MapProject.MapLayers.Add(MapLayer)

            Dim LayerNode As RadTreeNode = FindNode(Node, LayerId)
            If IsNothing(LayerNode) Then
                LayerNode = New RadTreeNode(LayerName)
                LayerNode.Value = LayerId
                LayerNode.Tag = MapLayer
                LayerNode.Checked = MapLayer.Visible
                Node.Nodes.Add(LayerNode)
            End If
            ' Item nodes are rebuilt on every load, so a repeated load does not duplicate them.
            ' Each item node's checkbox starts from the item's Active flag.
            LayerNode.Nodes.Clear()
            For Each Item As Object In Items
                Dim ItemNode As New RadTreeNode
                If TypeOf Item Is Point Then
                    ' Item is typed Object, so these members are late bound; each kind supplies
                    ' its own name and id members.
                    ItemNode.Text = Item.PointNo
                    ItemNode.Value = Item.PointId
                ElseIf TypeOf Item Is Alignment Then
                    ItemNode.Text = Item.Alignment
                    ItemNode.Value = Item.AlignmentId
                ElseIf TypeOf Item Is Area Then
                    ItemNode.Text = Item.Area
                    ItemNode.Value = Item.AreaId
                ElseIf TypeOf Item Is Section Then
                    ItemNode.Text = Item.Section
                    ItemNode.Value = Item.SectionId
                End If
                ItemNode.Tag = Item
                ItemNode.Checked = Item.Active
                LayerNode.Nodes.Add(ItemNode)
            Next
            ' The geometry is rebuilt right away from the new item nodes.
            FillProjectLayer(LayerNode, MapProject)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RemoveProjectLayer(Node As RadTreeNode, Project As Project, KindId As Guid)
        Try
            ' The layer node is found through the same combined id that LoadProjectLayer gave it;
            ' if there is none, nothing is removed.
            Dim LayerNode As RadTreeNode = FindNode(Node, GuidCombined(Map.MapId, Project.ProjectId, KindId))
            If IsNothing(LayerNode) Then Exit Sub
            CType(LayerNode.Tag, MapLayer).FeatureDataTable.Clear()
            LayerNode.Nodes.Clear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a project layer with the geometry of its checked items: points at their coordinates, sections as
    ''' lines between their end points, alignments and areas from their WKT.
    ''' </summary>
    Private Sub FillProjectLayer(LayerNode As RadTreeNode, MapProject As MapProject)
        Dim MapLayer As MapLayer = LayerNode.Tag
        ' A fresh table is built on every call. Columns that an item kind doesn't fill stay
        ' DBNull.
        Dim DataTable As New DataTable(MapLayer.DisplayName)
        DataTable.Columns.Add("Id", GetType(Guid))
        DataTable.Columns.Add("Name", GetType(String))
        DataTable.Columns.Add("Epsg", GetType(Integer))
        DataTable.Columns.Add("X", GetType(Double))
        DataTable.Columns.Add("Y", GetType(Double))
        DataTable.Columns.Add("X2", GetType(Double))
        DataTable.Columns.Add("Y2", GetType(Double))
        DataTable.Columns.Add("Distance", GetType(Double))
        DataTable.Columns.Add("WKT", GetType(String))
        For Each ItemNode As RadTreeNode In LayerNode.Nodes
            ' Only checked item nodes become features, so unchecking an item removes it at the
            ' next fill.
            If Not ItemNode.Checked Then Continue For
            Dim Item As Object = ItemNode.Tag
            Dim Row As DataRow = DataTable.NewRow
            Row("Id") = ItemNode.Value
            Row("Name") = ItemNode.Text
            If TypeOf Item Is Point Then
                ' The EPSG code follows the coordinate set chosen by UsePrimaryCoordinates. X and
                ' Y are read from the member that MapProject.PointX() and PointY() name, through
                ' CallByName.
                Row("Epsg") = If(MapProject.UsePrimaryCoordinates, Item.Projection1, Item.Projection2)
                Row("X") = CallByName(Item, MapProject.PointX(), CallType.Get)
                Row("Y") = CallByName(Item, MapProject.PointY(), CallType.Get)
            ElseIf TypeOf Item Is Section Then
                ' A section becomes one line from (x1, y1) to (x2, y2), and carries its distance
                ' along.
                Row("Epsg") = Item.Projection
                Row("X") = Item.x1
                Row("Y") = Item.y1
                Row("X2") = Item.x2
                Row("Y2") = Item.y2
                Row("Distance") = Item.Distance
            ElseIf TypeOf Item Is Area Then
                Row("Epsg") = Item.Projection
                Row("WKT") = Item.Wkt
            Else
                Row("Epsg") = Item.Projection
                Row("WKT") = Item.WKT
            End If
            DataTable.Rows.Add(Row)
        Next
        ' The layer's display name decides whether the table becomes line features or point/WKT
        ' features.
        If MapLayer.DisplayName = "Sections" Then
            MapLayer.CreateLineFeatureDataTable(DataTable, "", "X", "Y", "X2", "Y2", "Distance")
        Else
            MapLayer.CreatePointFeatureDataTable(DataTable, "", "Epsg", "X", "Y", "WKT")
        End If
        ' The layer is active exactly when its project is.
        MapLayer.Active = MapProject.Active
    End Sub

    ''' <summary>
    ''' After a check in a project's part of the tree: each layer of the project is shown while the project and the
    ''' layer are checked, and holds the checked items.
    ''' </summary>
    Private Sub CheckProjectLayers(Node As RadTreeNode)
        Try
            Dim ProjectNode As RadTreeNode = Node
            ' The walk climbs from the changed node to its project node; a change outside any
            ' project leaves the map unchanged.
            Do Until IsNothing(ProjectNode) OrElse TypeOf ProjectNode.Tag Is MapProject
                ProjectNode = ProjectNode.Parent
            Loop
            If IsNothing(ProjectNode) Then Exit Sub
            Dim MapProject As MapProject = ProjectNode.Tag
            For Each LayerNode As RadTreeNode In ProjectNode.Nodes
                If TypeOf LayerNode.Tag Is MapLayer Then
                    ' A layer is visible only while both the project node and the layer node are
                    ' checked; for example, unchecking the project hides all its layers but keeps
                    ' their own checks.
                    CType(LayerNode.Tag, MapLayer).Visible = ProjectNode.Checked And LayerNode.Checked
                    ' Every layer of the project is refilled, since item checks under any of them
                    ' may have changed.
                    FillProjectLayer(LayerNode, MapProject)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the loaded projects and their layers' features, so the next LoadMapTree loads them again.
    ''' </summary>
    Private Sub ClearProjectData()
        For Each MapProject As MapProject In Map.MapProjects
            For Each MapLayer As MapLayer In MapProject.MapLayers
                ' Features are cleared and the layers detached from the project. The layers stay
                ' in the map and in the hidden group, so LoadProjectLayer finds them again by
                ' their combined id.
                MapLayer.FeatureDataTable.Clear()
            Next
            MapProject.MapLayers.Clear()
            ' Setting Project to Nothing makes the next LoadProject read it from its database
            ' again.
            MapProject.Project = Nothing
        Next
    End Sub

#Region "Property stores"

    ''' <summary>
    ''' Copies each grid item back to the member of the same name; the parameter items to their parameter.
    ''' </summary>
    Private Sub PutPropertyStore(ps As RadPropertyStore, Item As Object, Parameters As List(Of metaParameter))
        For Each PropertyItem As PropertyStoreItem In ps
            Dim Name As String = PropertyItem.PropertyName
            ' The grid shows a Palette item, but the value is stored in PaletteId.
            If Name = "Palette" Then Name = "PaletteId"
            ' Every other item is written, by its name, to the member of that name, so grid item
            ' names must match the object's members. Items whose category starts with "Parameter "
            ' are handled below.
            If Not PropertyItem.Category.StartsWith("Parameter ") Then CallByName(Item, Name, CallType.Let, PropertyItem.Value)
        Next
        If Not IsNothing(Parameters) Then
            For Each Parameter As metaParameter In Parameters
                ' Each parameter's six fields are read from the items whose keys end with its
                ' ParameterId, such as "Caption" followed by the id.
                Parameter.Parameter = ps("Parameter" & Parameter.ParameterId.ToString).Value
                Parameter.Caption = ps("Caption" & Parameter.ParameterId.ToString).Value
                Parameter.DataType = ps("Datatype" & Parameter.ParameterId.ToString).Value
                Parameter.Value = ps("Value" & Parameter.ParameterId.ToString).Value
                Parameter.Description = ps("Description" & Parameter.ParameterId.ToString).Value
                Parameter.Combo = ps("Combo" & Parameter.ParameterId.ToString).Value
            Next
        End If
    End Sub

    Private Sub GetMapPropertyStore(ps As RadPropertyStore, Map As Map)
        Try
            ' The object is saved only after every grid value has been copied; a failure while
            ' copying shows the error and skips Save.
            PutPropertyStore(ps, Map, Map.Parameters)
            Map.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub GetMapGroupPropertyStore(ps As RadPropertyStore, MapGroup As MapGroup)
        Try
            PutPropertyStore(ps, MapGroup, MapGroup.Parameters)
            MapGroup.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub GetMapLayerPropertyStore(ps As RadPropertyStore, MapLayer As MapLayer)
        Try
            PutPropertyStore(ps, MapLayer, Nothing)
            MapLayer.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function MapProjectPropertyStore(MapProject As MapProject) As RadPropertyStore
        Try
            ' The function's own name holds the store it returns; if building it fails, the caller
            ' gets Nothing.
            MapProjectPropertyStore = New RadPropertyStore
            ' The item names match the MapProject members, so GetMapProjectPropertyStore can write
            ' them back by name, the three ids included. The number prefixes put the categories in
            ' order as text.
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "MapId", MapProject.MapId, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "ProjectId", MapProject.ProjectId, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "DBId", MapProject.DBId, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(String), "Title", MapProject.Title, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Active", MapProject.Active, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "UsePrimaryCoordinates", MapProject.UsePrimaryCoordinates, "", "01. General"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeProjectPhases", MapProject.IncludeProjectPhases, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludePoints", MapProject.IncludePoints, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeAreas", MapProject.IncludeAreas, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeAlignments", MapProject.IncludeAlignments, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeSections", MapProject.IncludeSections, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeStrata", MapProject.IncludeStrata, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeIntakes", MapProject.IncludeIntakes, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeWaterLevels", MapProject.IncludeWaterLevels, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeAnalysisSamples", MapProject.IncludeAnalysisSamples, "", "02. Include"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "IncludeCircles", MapProject.IncludeCircles, "", "03. Circles"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Single), "CircleWidth", MapProject.CircleWidth, "", "03. Circles"))
            MapProjectPropertyStore.Add(New PropertyStoreItem(GetType(Single), "CircleScale", MapProject.CircleScale, "", "03. Circles"))
            RadTextBox.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Private Sub GetMapProjectPropertyStore(ps As RadPropertyStore, MapProject As MapProject)
        Try
            ' A map project has no parameters, so only the named items are copied before Save.
            PutPropertyStore(ps, MapProject, Nothing)
            MapProject.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
