Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MBuilderUtilities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities

Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

#Region "Trees"

    ''' <summary>
    ''' Builds the design tree from the model definition: the builder node, its blocks with their
    ''' "Features", "Tables", "Materials" and "Files" labels, the features' categories and tiles,
    ''' then the builder's "Scenes" (with "Lights") and "Grids". Item nodes carry the object in Tag
    ''' and its id in Value, labels carry their text in Value; AddItem, DeleteItem and FindNode rely
    ''' on that layout.
    ''' </summary>
    Public Sub LoadDesignTree()
        Try
            DesignTreeView.Nodes.Clear()
            If IsNothing(MBuilder) Then Exit Sub

            bLoading = True
            DesignTreeView.BeginUpdate()

            Dim BuilderNode As RadTreeNode = NewDesignNode(MBuilder.MBuilder, MBuilder.MBuilderId, MBuilder, False, False)
            DesignTreeView.Nodes.Add(BuilderNode)

            Dim BlocksNode As RadTreeNode = NewDesignNode("Blocks", "Blocks", Nothing, False, False)
            BuilderNode.Nodes.Add(BlocksNode)
            For Each Block As mBlock In MBuilder.MBlocks
                Dim BlockNode As RadTreeNode = NewDesignNode(Block.BlockName, Block.BlockId, Block, True, Block.Active)
                BlocksNode.Nodes.Add(BlockNode)

                Dim FeaturesNode As RadTreeNode = NewDesignNode("Features", "Features", Nothing, False, False)
                BlockNode.Nodes.Add(FeaturesNode)
                For Each Feature As mFeature In Block.MFeatures
                    Dim FeatureNode As RadTreeNode = NewDesignNode(Feature.Feature, Feature.FeatureId, Feature, True, Feature.Active)
                    FeaturesNode.Nodes.Add(FeatureNode)
                    For Each Category As mCategory In Feature.MCategories
                        FeatureNode.Nodes.Add(NewDesignNode(Category.Category, Category.CategoryId, Category, True, Category.Active))
                    Next
                    For Each Tile As mTile In Feature.MTiles
                        FeatureNode.Nodes.Add(NewDesignNode(Tile.Tile, Tile.TileId, Tile, False, False))
                    Next
                Next

                Dim TablesNode As RadTreeNode = NewDesignNode("Tables", "Tables", Nothing, False, False)
                BlockNode.Nodes.Add(TablesNode)
                For Each Table As mTable In Block.MTables
                    TablesNode.Nodes.Add(NewDesignNode(Table.Table, Table.TableId, Table, True, Table.Active))
                Next

                Dim MaterialsNode As RadTreeNode = NewDesignNode("Materials", "Materials", Nothing, False, False)
                BlockNode.Nodes.Add(MaterialsNode)
                For Each Material As mMaterial In Block.MMaterials
                    MaterialsNode.Nodes.Add(NewDesignNode(Material.Material, Material.MaterialId, Material, False, False))
                Next

                Dim FilesNode As RadTreeNode = NewDesignNode("Files", "Files", Nothing, False, False)
                BlockNode.Nodes.Add(FilesNode)
                For Each File As mFile In Block.MFiles
                    FilesNode.Nodes.Add(NewDesignNode(File.File, File.FileId, File, True, File.Active))
                Next
            Next

            Dim ScenesNode As RadTreeNode = NewDesignNode("Scenes", "Scenes", Nothing, False, False)
            BuilderNode.Nodes.Add(ScenesNode)
            For Each Scene As mScene In MBuilder.MScenes
                Dim SceneNode As RadTreeNode = NewDesignNode(Scene.Scene, Scene.SceneId, Scene, True, Scene.Active)
                ScenesNode.Nodes.Add(SceneNode)
                Dim LightsNode As RadTreeNode = NewDesignNode("Lights", "Lights", Nothing, False, False)
                SceneNode.Nodes.Add(LightsNode)
                For Each Light As mLight In Scene.MLights
                    LightsNode.Nodes.Add(NewDesignNode(CStr(Light.LightNo) & " - " & Light.Light, Light.LightId, Light, True, Light.Active))
                Next
            Next

            Dim GridsNode As RadTreeNode = NewDesignNode("Grids", "Grids", Nothing, False, False)
            BuilderNode.Nodes.Add(GridsNode)
            For Each Grid As mGrid In MBuilder.MGrids
                GridsNode.Nodes.Add(NewDesignNode(CType(Grid.Title, String), Grid.GridId, Grid, True, Grid.Active))
            Next

            BuilderNode.Expand()
            BlocksNode.Expand()
            ColorNodes(DesignTreeView)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            DesignTreeView.EndUpdate()
            bLoading = False
        End Try
    End Sub

    Private Function NewDesignNode(Text As String, Value As Object, Tag As Object, CheckBox As Boolean, Checked As Boolean) As RadTreeNode
        Dim Node As New RadTreeNode(Text)
        Node.Value = Value
        Node.Tag = Tag
        If CheckBox Then
            Node.CheckType = CheckType.CheckBox
            Node.Checked = Checked
        End If
        Return Node
    End Function

    ''' <summary>
    ''' Reads the model definition again from the database and rebuilds the design tree. The node
    ''' whose value is Id (a feature id, a label text) is selected afterwards when given.
    ''' </summary>
    Public Sub ReLoadDesign(Id As Object)
        Try
            If MBuilderId = Guid.Empty Then Exit Sub
            MBuilder = New mBuilder(Sys, GlobalSettings.DBList, DB, Project, MBuilderId, FormMain)
            MBuilder.LoadParameters(DRow)
            ViewportLayout1.MBuilder = MBuilder

            LoadDesignTree()

            If Not IsNothing(Id) Then
                Dim Node As RadTreeNode = FindNode(DesignTreeView, Id)
                If Not IsNothing(Node) Then Node.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' One node per viewport layer (Tag the Layer, Value its name, checked when visible), with the
    ''' block references drawn on it below (Tag the entity), so ClearLayer, Info and the selection
    ''' follow the model.
    ''' </summary>
    Public Sub LoadLayers()
        Try
            bLoading = True
            LayerTreeView.BeginUpdate()
            LayerTreeView.Nodes.Clear()
            For Each Layer As Layer In ViewportLayout1.Layers
                Dim LayerNode As RadTreeNode = NewDesignNode(Layer.Name, Layer.Name, Layer, True, Layer.Visible)
                LayerTreeView.Nodes.Add(LayerNode)
                For Each Entity As Entity In ViewportLayout1.Entities
                    If TypeOf Entity Is BlockReference AndAlso Entity.LayerName = Layer.Name Then
                        Dim Text As String = CType(Entity, BlockReference).BlockName
                        If TypeOf Entity.EntityData Is mBuilder.CustomData Then Text = CType(Entity.EntityData, mBuilder.CustomData).Title
                        LayerNode.Nodes.Add(NewDesignNode(Text, Nothing, Entity, False, False))
                    End If
                Next
            Next
            ColorNodes(LayerTreeView)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            LayerTreeView.EndUpdate()
            bLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Checking a layer node shows or hides that layer in the viewport.
    ''' </summary>
    Private Sub LayerTreeView_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles LayerTreeView.NodeCheckedChanged
        Try
            If bLoading Then Exit Sub
            If TypeOf e.Node.Tag Is Layer Then
                CType(e.Node.Tag, Layer).Visible = e.Node.Checked
                ColorNodes(LayerTreeView)
                ViewportLayout1.Invalidate()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Filters of the two trees, read as in the other designers: empty keeps every node, "-" keeps
    ''' only checked nodes, other text is comma-separated terms that a checkbox node's text must
    ''' contain. Nodes without a checkbox always stay.
    ''' </summary>
    Private Function FilterNodeDesign(Node As RadTreeNode) As Boolean
        Return FilterNode(Node, CStr(DesignTreeView.Filter))
    End Function

    Private Function FilterNodeLayer(Node As RadTreeNode) As Boolean
        Return FilterNode(Node, CStr(LayerTreeView.Filter))
    End Function

    Private Function FilterNode(Node As RadTreeNode, Filter As String) As Boolean
        If Filter = "" Then Return True
        If Node.CheckType <> CheckType.CheckBox Then Return True
        If Filter = "-" Then Return Node.Checked
        For Each sTest As String In Filter.Split(",")
            If sTest <> "" AndAlso InStr(Node.Text, sTest, CompareMethod.Text) > 0 Then Return True
        Next
        Return False
    End Function

#End Region

#Region "Property stores"

    ''' <summary>
    ''' Reads the builder's settings back from the store by the names of its columns, then saves.
    ''' </summary>
    Public Sub GetMBuilderPropertyStore(ps As RadPropertyStore, MBuilder As mBuilder)
        Try
            With MBuilder
                .MBuilder = ps("MBuilder").Value
                .Description = ps("Description").Value
                .Sequence = ps("Sequence").Value
                .HorzScale = ps("HorzScale").Value
                .HorzTranslate = ps("HorzTranslate").Value
                .VertScaleMode = ps("VertScaleMode").Value
                .VertScale = ps("VertScale").Value
                .ValueScale = ps("ValueScale").Value
                .RelativeScale = ps("RelativeScale").Value
                .Projection = ps("Projection").Value
                .DataTable = ps("DataTable").Value
                .PExpr = ps("PExpr").Value
                .X0Expr = ps("X0Expr").Value
                .Y0Expr = ps("Y0Expr").Value
                .D0Expr = ps("D0Expr").Value
                .Z0Expr = ps("Z0Expr").Value
                .X1Expr = ps("X1Expr").Value
                .Y1Expr = ps("Y1Expr").Value
                .D1Expr = ps("D1Expr").Value
                .Z1Expr = ps("Z1Expr").Value
                .X2Expr = ps("X2Expr").Value
                .Y2Expr = ps("Y2Expr").Value
                .D2Expr = ps("D2Expr").Value
                .Z2Expr = ps("Z2Expr").Value
                .DistanceExpr = ps("DistanceExpr").Value
                .DisplayMode = ps("DisplayMode").Value
                .ProjectionMode = ps("ProjectionMode").Value
                .IncludeBBox = ps("IncludeBBox").Value
                .BBoxColor = ps("BBoxColor").Value
                .BBoxVisible = ps("BBoxVisible").Value
                .VertPlanesColor = ps("VertPlanesColor").Value
                .VertPlanesInterval = ps("VertPlanesInterval").Value
                .VertPlanesVisible = ps("VertPlanesVisible").Value
                .ClearData = ps("ClearData").Value
                .SeedFile = ps("SeedFile").Value
                .FileMask = ps("FileMask").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub GetMBlockPropertyStore(ps As RadPropertyStore, MBlock As mBlock)
        Try
            With MBlock
                .Sequence = ps("Sequence").Value
                .BlockName = ps("BlockName").Value
                .Description = ps("Description").Value
                .DBId = ps("DBId").Value
                .Connect = ps("Connect").Value
                .FeaturesActive = ps("FeaturesActive").Value
                .TablesActive = ps("TablesActive").Value
                .MaterialsActive = ps("MaterialsActive").Value
                .FilesActive = ps("FilesActive").Value
                .Active = ps("Active").Value
                .Save()
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A contour set's keys are its Prefix plus the column name, as the set reads its row
    ''' ("MajorContoursInterval"), so both sets share one store.
    ''' </summary>
    Public Sub PropertyStoreGetMContours(ps As RadPropertyStore, MContours As mContours)
        With MContours
            .Active = ps(.Prefix & "Active").Value
            .Interval = ps(.Prefix & "Interval").Value
            .Color = ps(.Prefix & "Color").Value
            .LineType = ps(.Prefix & "LineType").Value
            .LineWeight = ps(.Prefix & "LineWeight").Value
            .DisplayZ = ps(.Prefix & "DisplayZ").Value
        End With
    End Sub

    ''' <summary>
    ''' A text's keys are its Prefix ("Text1") for the text and Prefix plus the column name for the
    ''' rest; the settings whose b flag is off are not in the store and are left alone.
    ''' </summary>
    Public Sub PropertyStoreGetMText(ps As RadPropertyStore, MText As mText)
        With MText
            .Text = ps(.Prefix).Value
            If .bAlign Then .Align = ps(.Prefix & "Align").Value
            If .bAngleX Then .AngleX = ps(.Prefix & "AngleX").Value
            If .bAngleY Then .AngleY = ps(.Prefix & "AngleY").Value
            If .bAngleZ Then .AngleZ = ps(.Prefix & "AngleZ").Value
            If .bHeight Then .Height = ps(.Prefix & "Height").Value
            If .bColor Then .Color = ps(.Prefix & "Color").Value
            If .bLine Then .Line = ps(.Prefix & "Line").Value
            If .bMask Then .Mask = ps(.Prefix & "Mask").Value
            If .bNullText Then .NullText = ps(.Prefix & "NullText").Value
        End With
    End Sub

#End Region

#Region "Commands"

    ''' <summary>
    ''' Simple shows the model with its parameters, Data adds the design tree and data list, Design
    ''' shows every pane.
    ''' </summary>
    Public Sub SetDisplayType(DisplayType As MBuilderDisplayType)
        Try
            Me.DisplayType = DisplayType
            If DisplayType = MBuilderDisplayType.Simple Then
                DesignTreeWindow.DockState = DockState.AutoHide
                LayerWindow.DockState = DockState.AutoHide
                DataListWindow.DockState = DockState.AutoHide
                DetailWindow.DockState = DockState.AutoHide
                EditorWindow.DockState = DockState.AutoHide
                ParameterWindow.DockState = DockState.Docked
            ElseIf DisplayType = MBuilderDisplayType.Data Then
                DesignTreeWindow.DockState = DockState.Docked
                LayerWindow.DockState = DockState.Docked
                DataListWindow.DockState = DockState.Docked
                ParameterWindow.DockState = DockState.Docked
                DetailWindow.DockState = DockState.AutoHide
                EditorWindow.DockState = DockState.AutoHide
            Else
                DesignTreeWindow.DockState = DockState.Docked
                LayerWindow.DockState = DockState.Docked
                DataListWindow.DockState = DockState.Docked
                ParameterWindow.DockState = DockState.Docked
                DetailWindow.DockState = DockState.Docked
                EditorWindow.DockState = DockState.Docked
                RadDock.ActivateWindow(DesignTreeWindow)
            End If
            ModelWindow.DockState = DockState.Docked
            RadDock.ActivateWindow(ModelWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function AskFile(Filename As String) As String
        If Filename <> "" Then Return Filename
        OpenFileDialog.Filter = "Autocad (*.dwg)|*.dwg|Autocad (*.dxf)|*.dxf|Wavefront (*.obj)|*.obj|STEP (*.stp)|*.stp|STL (*.stl)|*.stl|LAS (*.las;*.laz)|*.las;*.laz|Ascii Grid (*.asc)|*.asc|All (*.*)|*.*"
        OpenFileDialog.Multiselect = False
        OpenFileDialog.CheckFileExists = True
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then Return OpenFileDialog.FileName
        Return ""
    End Function

    ''' <summary>
    ''' Opens a CAD or point file as the model: the viewport is cleared, the file read into it and
    ''' its name kept for Export. An empty name asks for the file.
    ''' </summary>
    Public Sub OpenFile(Filename As String)
        Try
            Filename = AskFile(Filename)
            If Filename = "" Then Exit Sub
            Cursor = Cursors.WaitCursor
            Me.Filename = Filename
            Me.Text = Utilities.Strings.FindName(Filename)
            If Not IsNothing(Parent) Then Parent.Text = Me.Text
            ViewportLayout1.Clear()
            mUtilities.OpenFile(ViewportLayout1, Filename)
            ViewportLayout1.Entities.UpdateBoundingBox()
            LoadLayers()
            ZoomFit()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Adds a file's entities, with their own layers, to the current model.
    ''' </summary>
    Public Sub Import(Filename As String)
        Try
            Filename = AskFile(Filename)
            If Filename = "" Then Exit Sub
            Cursor = Cursors.WaitCursor
            mUtilities.OpenFile(ViewportLayout1, Filename)
            ViewportLayout1.Entities.UpdateBoundingBox()
            LoadLayers()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Draws the item of the selected design node into the model: the whole builder, a block, a
    ''' feature or a category, each with the data it has loaded (LoadData).
    ''' </summary>
    Public Sub LoadItem()
        Try
            Dim Node As RadTreeNode = DesignTreeView.SelectedNode
            If IsNothing(Node) Then
                MsgBox("Select MBuilder, Block, Feature or Category")
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            If TypeOf Node.Tag Is mBuilder Then
                CType(Node.Tag, mBuilder).Add(ViewportLayout1, True)
            ElseIf TypeOf Node.Tag Is mBlock Then
                CType(Node.Tag, mBlock).Add(ViewportLayout1)
            ElseIf TypeOf Node.Tag Is mFeature Then
                CType(Node.Tag, mFeature).Add(ViewportLayout1)
            ElseIf TypeOf Node.Tag Is mCategory Then
                CType(Node.Tag, mCategory).Add(ViewportLayout1)
            Else
                MsgBox("Select MBuilder, Block, Feature or Category")
                Exit Sub
            End If
            ViewportLayout1.Entities.UpdateBoundingBox()
            LoadLayers()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the whole model: all data loaded with the current parameters, then every block drawn.
    ''' </summary>
    Public Sub Execute()
        Try
            If IsNothing(MBuilder) Then Exit Sub
            Cursor = Cursors.WaitCursor
            If Not IsNothing(FormParameters) Then
                FormParameters.GetValues(999)
                MBuilder.Parameters = FormParameters.Parameters
            End If
            MBuilder.LoadAllData(False, GlobalSettings.cFormMain)
            MBuilder.Add(ViewportLayout1, True)
            ViewportLayout1.Entities.UpdateBoundingBox()
            LoadLayers()
            ZoomFit()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file loader (files into a feature's categories) for the selected feature.
    ''' </summary>
    Public Sub ImportFiles()
        Try
            Dim Node As RadTreeNode = DesignTreeView.SelectedNode
            Dim Feature As mFeature = Nothing
            If Not IsNothing(Node) Then
                If TypeOf Node.Tag Is mFeature Then
                    Feature = Node.Tag
                ElseIf TypeOf Node.Tag Is mCategory Then
                    Feature = CType(Node.Tag, mCategory).MFeature
                End If
            End If
            If IsNothing(Feature) Then
                MsgBox("Select Feature")
                Exit Sub
            End If
            Dim Window As New HostWindow(New FormMBuilderLoad(Me, Feature))
            RadDock.FloatWindow(Window, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 450, 285)))
            Window.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the categories of the selected feature in the design tree for editing in the property
    ''' grid; the first category is selected.
    ''' </summary>
    Public Sub EditCategories()
        Try
            Dim Node As RadTreeNode = DesignTreeView.SelectedNode
            If IsNothing(Node) OrElse Not TypeOf Node.Tag Is mFeature Then
                MsgBox("Select Feature")
                Exit Sub
            End If
            SetDisplayType(MBuilderDisplayType.Design)
            Node.Expand()
            For Each Child As RadTreeNode In Node.Nodes
                If TypeOf Child.Tag Is mCategory Then
                    Child.Selected = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the builder's demo scene.
    ''' </summary>
    Public Sub Test()
        Try
            Dim M As mBuilder = MBuilder
            If IsNothing(M) Then M = New mBuilder
            M.Test(ViewportLayout1)
            LoadLayers()
            ZoomFit()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the viewport's selection mode; the menus pass the Eyeshot action by number.
    ''' </summary>
    Public Sub Selection(ActionType As actionType)
        Try
            RadDock.ActivateWindow(ModelWindow)
            ViewportLayout1.ActionMode = ActionType
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
