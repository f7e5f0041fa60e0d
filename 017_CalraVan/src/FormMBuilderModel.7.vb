' Moves model and model block settings between objects and Telerik property stores, builds top and
' bottom surfaces from the project's layer series, copies models and surfaces from a fixed source
' project, searches the form's tree view, and generates model cells for the selected block.
' GetModelBlockPropertyStore reads back the same keys that ModelBlockPropertyStore writes, so a
' key renamed in one must be renamed in the other. Surface loading and form refresh both rebuild
' the tree, and FindNode is then used to find a node again by its value. Cell generation reads the
' form's Model, ModelBlock and Project, clears the block's cells, regenerates them and bulk-saves
' them. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports DBUtilities
Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm
    ''' <summary>
    ''' Copies each property-store value into Model by key name and then saves the model. A missing
    ''' key or a value that cannot be converted throws before Save is reached, so nothing is saved
    ''' and the error is shown in a message box.
    ''' </summary>
    Public Sub GetModelPropertyStore(ByVal ps As RadPropertyStore, ByVal Model As Model)
        Try
            Model.ProjectId = ps("ProjectId").Value
            Model.ModelId = ps("ModelId").Value
            Model.Model = ps("Model").Value
            Model.Type = ps("Type").Value
            Model.Description = ps("Description").Value
            Model.sModelId = ps("sModelId").Value
            Model.Projection = ps("Projection").Value
            Model.X1 = ps("X1").Value
            Model.Y1 = ps("Y1").Value
            Model.Z1 = ps("Z1").Value
            Model.X2 = ps("X2").Value
            Model.Y2 = ps("Y2").Value
            Model.Z2 = ps("Z2").Value
            Model.dX = ps("dX").Value
            Model.dY = ps("dY").Value
            Model.MaxPoints = ps("MaxPoints").Value
            Model.MaxLevels = ps("MaxLevels").Value
            Model.IgnoreBlocks = ps("IgnoreBlocks").Value
            Model.BlockdX = ps("BlockdX").Value
            Model.BlockdY = ps("BlockdY").Value
            Model.nBlocksX = ps("nBlocksX").Value
            Model.nBlocksY = ps("nBlocksY").Value
            Model.Interpretation = ps("Interpretation").Value
            Model.SeriesId = ps("SeriesId").Value
            Model.bLayerId = ps("bLayerId").Value
            Model.ExtendToBase = ps("ExtendToBase").Value
            ' The store key is "ModelDefinitionMode" but the model member is DefinitionMode, so a
            ' rename must keep this mapping.
            Model.DefinitionMode = ps("ModelDefinitionMode").Value
            Model.AreaId = ps("AreaId").Value
            Model.AlignmentId = ps("AlignmentId").Value
            Model.Station1 = ps("Station1").Value
            Model.Station2 = ps("Station2").Value
            Model.Distance = ps("Distance").Value
            Model.UseLOD = ps("UseLOD").Value
            Model.SelectionId = ps("SelectionId").Value
            Model.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the editable property store for one block, grouped by the numbered category strings
    ''' so the grid lists General, Inner Boundary, Outer Boundary and Statistics in that order.
    ''' Returns Nothing if building fails.
    ''' </summary>
    Private Function ModelBlockPropertyStore(ByVal ModelBlock As ModelBlock) As RadPropertyStore
        Try
            Dim ModelBlockProperties As New RadPropertyStore
            ' ModelId is taken from the form's current Model, not from the block, so the store
            ' always shows the block under the model being edited.
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Guid), "ModelId", Me.Model.ModelId, "", "01. General"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Guid), "BlockId", ModelBlock.BlockId, "", "01. General"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Long), "BlockNo", ModelBlock.BlockNo, "", "01. General"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(String), "Block", ModelBlock.Block, "", "01. General"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Boolean), "Active", ModelBlock.Active, "", "01. General"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "xi1", ModelBlock.xi1, "", "02. Inner Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "yi1", ModelBlock.yi1, "", "02. Inner Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "xi2", ModelBlock.xi2, "", "02. Inner Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "yi2", ModelBlock.yi2, "", "02. Inner Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "xo1", ModelBlock.xo1, "", "03. Outer Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "yo1", ModelBlock.yo1, "", "03. Outer Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "xo2", ModelBlock.xo2, "", "03. Outer Boundary"))
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Double), "yo2", ModelBlock.yo2, "", "03. Outer Boundary"))
            ' PointCount is shown for information only; GetModelBlockPropertyStore does not read
            ' it back.
            ModelBlockProperties.Add(New PropertyStoreItem(GetType(Long), "PointCount", ModelBlock.PointCount, "", "05. Statistics"))
            Return ModelBlockProperties
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the edited store values back into the block and saves it. Each key must match a key
    ''' added in ModelBlockPropertyStore, otherwise the lookup throws and Save is skipped.
    ''' </summary>
    Public Sub GetModelBlockPropertyStore(ByVal ps As RadPropertyStore, ByVal ModelBlock As ModelBlock)
        Try
            ModelBlock.ModelId = ps("ModelId").Value
            ModelBlock.BlockId = ps("BlockId").Value
            ModelBlock.Block = ps("Block").Value
            ModelBlock.BlockNo = ps("BlockNo").Value
            ModelBlock.Active = ps("Active").Value

            ModelBlock.xi1 = ps("xi1").Value
            ModelBlock.yi1 = ps("yi1").Value
            ModelBlock.xi2 = ps("xi2").Value
            ModelBlock.yi2 = ps("yi2").Value

            ModelBlock.xo1 = ps("xo1").Value
            ModelBlock.yo1 = ps("yo1").Value
            ModelBlock.xo2 = ps("xo2").Value
            ModelBlock.yo2 = ps("yo2").Value

            ModelBlock.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Makes sure every symbol layer in the project's layer series has a top ("T") and a bottom
    ''' ("B") surface, and that each surface lists the series layers that point to that symbol
    ''' layer. Running it again finds existing surfaces and surface layers instead of adding
    ''' duplicates.
    ''' </summary>
    Private Sub LoadSurfaces()
        Dim Surface As Surface
        Dim SurfaceLayer As SurfaceLayer
        Dim SurfaceNo As Integer
        Dim sSurface As String = ""
        Try
            Dim LayerSeries As LayerSeries = Project.LayerSeries
            ' New surfaces are numbered in order, two per symbol layer. With two symbol layers the
            ' first gets 1 (top) and 2 (bottom) and the second 3 and 4. An existing surface still
            ' uses up its number but keeps its own.
            SurfaceNo = 0
            For Each Layer As Layer In LayerSeries.Layers
                ' Only layers flagged as symbol layers get surfaces.
                If Layer.sLayer = True Then
                    'Layer är en symbollayer och läggs som Surface
                    SurfaceNo += 1
                    'Surface för Top
                    Surface = Project.Surfaces.Find(Surface.FindByLayerId(Layer.LayerId, "T"))
                    ' A new surface is created when none exists for this layer and side. An
                    ' existing surface with no colour, or a fully transparent one (alpha 0), takes
                    ' the layer's colour and its row is updated.
                    If IsNothing(Surface) Then
                        'Lägg till surface för överkanten
                        Surface = New Surface(Project, Layer, "T", SurfaceNo) : Project.Surfaces.Add(Surface)
                    ElseIf Surface.SColor = Nothing Or Surface.SColor.A = 0 Then
                        Surface.SColor = Layer.Color : Surface.UpdateRow()
                    End If
                    For Each SeriesLayer In LayerSeries.Layers
                        ' A series layer belongs to this surface when its sLayerId is this symbol
                        ' layer's LayerId. It is only added if the surface does not already hold
                        ' it.
                        If SeriesLayer.sLayerId = Layer.LayerId Then
                            SurfaceLayer = Surface.SurfaceLayers.Find(SurfaceLayer.FindByLayerId(SeriesLayer.LayerId))
                            If IsNothing(SurfaceLayer) Then
                                SurfaceLayer = New SurfaceLayer(Surface, SeriesLayer, "T")
                                Surface.SurfaceLayers.Add(SurfaceLayer)
                            End If
                        End If
                    Next
                    'Surface för Bottom
                    SurfaceNo += 1
                    Surface = Project.Surfaces.Find(Surface.FindByLayerId(Layer.LayerId, "B"))
                    If IsNothing(Surface) Then
                        'Lägg till surface för botten
                        Surface = New Surface(Project, Layer, "B", SurfaceNo) : Project.Surfaces.Add(Surface)
                    ElseIf Surface.SColor = Nothing Or Surface.SColor.A = 0 Then
                        Surface.SColor = Layer.Color : Surface.UpdateRow()
                    End If
                    For Each SeriesLayer In LayerSeries.Layers
                        If SeriesLayer.sLayerId = Layer.LayerId Then
                            SurfaceLayer = Surface.SurfaceLayers.Find(SurfaceLayer.FindByLayerId(SeriesLayer.LayerId))
                            If IsNothing(SurfaceLayer) Then
                                SurfaceLayer = New SurfaceLayer(Surface, SeriesLayer, "B")
                                Surface.SurfaceLayers.Add(SurfaceLayer)
                            End If
                        End If
                    Next
                End If
            Next
            ' Saves the project so the new surfaces and surface layers are stored before the tree
            ' is rebuilt from the project.
            Project.Save()
            LoadTree()
            ' After the rebuild, the node whose value is the string "Surfaces" is selected and
            ' expanded so the result is visible.
            Dim SurfacesNode As RadTreeNode = FindNode("Surfaces")
            If Not IsNothing(SurfacesNode) Then
                SurfacesNode.Selected = True
                SurfacesNode.Expand()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies all models, surfaces and surface layers of the fixed source project into the project
    ''' open in this form. Each copy gets a new id.
    ''' </summary>
    Private Sub bCopySettings_Click(sender As Object, e As EventArgs) Handles bCopySettings.Click
        Dim ProjectFromId As Guid = Guid.Parse("{6F3A3E25-EE2C-4EA0-B2AF-76942C7991C9}")

        ' The four tables are loaded with the source project's rows and then put into one DataSet,
        ' so relations can join them.
        Dim CopySet As New DataSet
        Dim sError As String = ""
        Try
            Dim dtProjects As DataTable
            Dim dspProjects As dbTable : With dspProjects
                dspProjects = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectFromId.ToString & "} " &
                                                       "ORDER BY qryProjects.ProjectNo", "Projects", True, False, sError, Nothing)
                dtProjects = dspProjects.DataTable
            End With
            Dim dtModels As DataTable
            Dim dspModels As dbTable : With dspModels
                dspModels = New dbTable(ConnectData, "SELECT qryModels.* FROM qryModels WHERE qryModels.ProjectId = {" & ProjectFromId.ToString & "} " &
                                                       "ORDER BY qryModels.Model", "Models", True, False, sError, Nothing)
                dtModels = dspModels.DataTable
            End With
            Dim dtSurfaces As DataTable
            Dim dspSurfaces As dbTable : With dspSurfaces
                dspSurfaces = New dbTable(ConnectData, "SELECT qrySurfaces.* FROM qrySurfaces WHERE qrySurfaces.ProjectId = {" & ProjectFromId.ToString & "} " &
                                                       "ORDER BY qrySurfaces.Surface", "Surfaces", True, False, sError, Nothing)
                dtSurfaces = dspSurfaces.DataTable
            End With

            Dim dtSurfaceLayers As DataTable
            Dim dspSurfaceLayers As dbTable : With dspSurfaceLayers
                dspSurfaceLayers = New dbTable(ConnectData, "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers WHERE qrySurfaceLayers.ProjectId = {" & ProjectFromId.ToString & "} " &
                                                       "ORDER BY qrySurfaceLayers.Sequence", "SurfaceLayers", True, False, sError, Nothing)
                dtSurfaceLayers = dspSurfaceLayers.DataTable
            End With

            CopySet.Tables.Add(dtProjects)
            CopySet.Tables.Add(dtModels)
            CopySet.Tables.Add(dtSurfaces)
            CopySet.Tables.Add(dtSurfaceLayers)

            ' The relations are created without constraints (last argument False), so the copied
            ' rows can be added to the same tables without key checks.
            CopySet.Relations.Add("Models", dtProjects.Columns("ProjectId"), dtModels.Columns("ProjectId"), False)
            CopySet.Relations.Add("Surfaces", dtProjects.Columns("ProjectId"), dtSurfaces.Columns("ProjectId"), False)
            CopySet.Relations.Add("SurfaceLayers", dtSurfaces.Columns("SurfaceId"), dtSurfaceLayers.Columns("SurfaceId"), False)

            ' Child rows are read into arrays before copying. The copies carry this form's
            ' ProjectId, or a new SurfaceId for surface layers, so they never become children of
            ' the source rows being read.
            For Each Project As DataRow In dtProjects.Rows
                Dim AddModels As DataRow() = Project.GetChildRows("Models")
                For Each Model As DataRow In AddModels
                    Dim NewRow As DataRow = dtModels.NewRow
                    ' The whole source row is copied first, and then only the owning project id
                    ' and the row's own id are replaced.
                    NewRow.ItemArray = Model.ItemArray
                    NewRow("ProjectId") = Me.ProjectId
                    NewRow("ModelId") = Guid.NewGuid
                    dtModels.Rows.Add(NewRow)
                Next
                Dim AddSurfaces As DataRow() = Project.GetChildRows("Surfaces")
                For Each Surface As DataRow In AddSurfaces
                    ' The new surface id is kept so that each copied surface layer can be pointed
                    ' at the copied surface instead of the source one.
                    Dim NewSurfaceId As Guid = Guid.NewGuid
                    Dim NewRow As DataRow = dtSurfaces.NewRow
                    NewRow.ItemArray = Surface.ItemArray
                    NewRow("ProjectId") = Me.ProjectId
                    NewRow("SurfaceId") = NewSurfaceId
                    dtSurfaces.Rows.Add(NewRow)
                    Dim AddSurfaceLayers As DataRow() = Surface.GetChildRows("SurfaceLayers")
                    For Each SurfaceLayer As DataRow In AddSurfaceLayers
                        Dim NewSubRow As DataRow = dtSurfaceLayers.NewRow
                        NewSubRow.ItemArray = SurfaceLayer.ItemArray
                        NewSubRow("SurfaceId") = NewSurfaceId
                        NewSubRow("SurfaceLayerId") = Guid.NewGuid
                        dtSurfaceLayers.Rows.Add(NewSubRow)
                    Next
                Next
            Next

            'Bulkladda tabellen
            dspModels.Save(sError)
            dspSurfaces.Save(sError)
            dspSurfaceLayers.Save(sError)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Depth-first search of the whole tree for the first node whose value equals NodeValue.
    ''' Top-level nodes are checked first and then searched through the overload below. Returns
    ''' Nothing when no node matches.
    ''' </summary>
    Public Function FindNode(ByVal NodeValue As Object) As RadTreeNode
        Try
            For Each RadTreeNode As RadTreeNode In TreeView.Nodes
                ' A match needs both values to be Guids or both to be Strings. Any other pairing
                ' is never compared, only searched below. Strings compare case-insensitively, so
                ' "surfaces" finds "Surfaces".
                If TypeOf RadTreeNode.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If RadTreeNode.Value = NodeValue Then Return RadTreeNode
                ElseIf TypeOf RadTreeNode.Value Is String And TypeOf NodeValue Is String Then
                    If RadTreeNode.Value = NodeValue Then Return RadTreeNode
                End If
                Dim ChildNode As RadTreeNode = FindNode(RadTreeNode, NodeValue)
                If Not IsNothing(ChildNode) Then Return ChildNode
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recursive part of FindNode. It checks each child of the given node in order and searches
    ''' that child's subtree before moving to the next sibling, so the first match in tree order is
    ''' returned.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As RadTreeNode, ByVal NodeValue As Object) As RadTreeNode
        Try
            For Each Node As RadTreeNode In RadTreeNode.Nodes
                If TypeOf Node.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Node.Value = NodeValue Then Return Node
                ElseIf TypeOf Node.Value Is String And TypeOf NodeValue Is String Then
                    If Node.Value = NodeValue Then Return Node
                End If
                Dim ChildNode As RadTreeNode = FindNode(Node, NodeValue)
                If Not IsNothing(ChildNode) Then Return ChildNode
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        DeleteItem()
    End Sub
    Private Sub bLoadSettings_Click(sender As Object, e As EventArgs) Handles bLoadSettings.Click
        LoadSurfaces()
    End Sub

    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click
        FormRefresh()
    End Sub
    ''' <summary>
    ''' Loading is set while LoadDB runs so handlers that check it can skip work during the reload.
    ''' The project and tree are then rebuilt from the reloaded data.
    ''' </summary>
    Private Sub FormRefresh()
        Me.Loading = True  'Markera att load pågår
        LoadDB()
        Me.Loading = False
        LoadProject()
        LoadTree()
        Me.Loading = False
    End Sub
    ''' <summary>
    ''' Regenerates the cells of the selected model block and saves them. Points come from the
    ''' block's outer boundary box, filtered by a selection or by the project.
    ''' </summary>
    Private Sub bGenerateCells_Click(sender As Object, e As EventArgs) Handles bGenerateCells.Click
        Dim CellsDs As New DataSet
        Dim CellsDt As DataTable
        Dim Sql As String = ""
        Dim AreaFilter As String = ""
        Dim sError As String = ""
        Try
            ' A block must be selected, since its boundary and selection drive everything below.
            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' The filter keeps points whose X1 and Y1 lie in the block's outer box, bounds
            ' included. For example, xo1 = 100, xo2 = 200 gives "X1 BETWEEN 100 AND 200".
            AreaFilter = "X1 BETWEEN " & ModelBlock.xo1.ToString & " AND " & ModelBlock.xo2.ToString & " AND " &
                         "Y1 BETWEEN " & ModelBlock.yo1.ToString & " AND " & ModelBlock.yo2.ToString 'Generate cells for points within box
            ' The block's own selection wins over the model's selection. If neither is set, all
            ' points of the current project inside the box are used.
            If ModelBlock.SelectionId <> Guid.Empty Then
                Sql = "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.PointId IN " &
                            "(SELECT Id FROM SelectionIds WHERE SelectionId = '{" & ModelBlock.SelectionId.ToString & "}') AND " & AreaFilter & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo"
            ElseIf Model.SelectionId <> Guid.Empty Then
                Sql = "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.PointId IN " &
                            "(SELECT Id FROM SelectionIds WHERE SelectionId = '{" & Model.SelectionId.ToString & "}') AND " & AreaFilter & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo"
            Else
                Sql = "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.ProjectId = '{" & ProjectId.ToString &
                      "}' AND " & AreaFilter & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo"
            End If
            'Läs punkter innanför fönstret
            Dim CellPoints As New List(Of PointUtilities.Point)
            ' Points are only read when the model uses LOD. Otherwise an empty list is passed to
            ' cell generation.
            If Sql <> "" AndAlso Me.Model.UseLOD = True Then
                CellsDt = New dbTable(ConnectData, Sql, "Points", True, False, sError, Nothing).DataTable
                For Each CellsRow As DataRow In CellsDt.Rows
                    Dim pPoint As New PointUtilities.Point(Project, CellsRow)
                    CellPoints.Add(pPoint)
                Next
            End If
            'Töm cellerna inför generering
            Me.FormMain.Msg.Text = "Clearing cells"
            ' DoEvents lets the status label repaint before each long step.
            Application.DoEvents()
            ' Existing cells are cleared first so the regenerated cells replace them instead of
            ' being added to them.
            ModelBlock.ClearCells()
            Me.FormMain.Msg.Text = "Generating cells"
            Application.DoEvents()
            'Generera cellerna
            If Model.DefinitionMode = Project.ModelDefinitionMode.Extent Then
                ModelBlock.GenerateCellsByExtent(CellPoints)
            ElseIf Model.DefinitionMode = Project.ModelDefinitionMode.Alignment2 Then
            ElseIf Model.DefinitionMode = Project.ModelDefinitionMode.Alignment Then
                Dim Alignment As Alignment = Project.Alignments.Find(Alignment.FindByAlignmentId(Model.AlignmentId))
                ' If the alignment is not among the project's loaded alignments, it is built from
                ' its id.
                If IsNothing(Alignment) Then Alignment = New Alignment(Project, Model.AlignmentId)
                ModelBlock.GenerateCellsByAlignment2(Alignment)
            End If
            ' Secondary coordinates are computed after generation, so they cover the new cells
            ' before they are saved.
            ModelBlock.UpdateSecondaryCoordinates(ConnectData, GlobalSettings.sys.Path)
            Me.FormMain.Msg.Text = "Saving cells"
            Application.DoEvents()
            ' The cells are bulk-saved from the project's point data set before the project itself
            ' is saved.
            Project.PointDataSet.ModelCellsDataTable.BulkSave(sError)
            Project.Save()
            Me.FormMain.Msg.Text = "Finished"
            Application.DoEvents()
        Catch ex As Exception
        Finally
            ' The cursor is reset in Finally, so it returns to normal even when a step throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
