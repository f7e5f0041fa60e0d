' Rebuilds the form's project tree and runs strata operations on the points of model blocks.
' LoadTree turns the form's Project into a bold root node with category groups (areas, alignments,
' sections, selections, surfaces with their layers, models with their blocks). Each child node
' carries its object in Tag, its id in Value, and a checkbox mirroring Active. The strata buttons
' need a selected tree node plus a ModelBlock set elsewhere on the form, load point data for that
' block, change strata, and save a freshly loaded project. Status text, progress and the abort
' flag all go through GlobalSettings.cFormMain. Option Compare Text makes string tests such as
' Setup = "DK" and Block <> "" case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.FileDialog
Imports GeoAPI.Util, Utilities.LineUtils
Imports GeoAPI
Imports PointUtilities

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

#Region "Source"
#End Region

#Region "Declarations"

#End Region

    Private Sub LoadTree()
        Try
            ' Clearing first makes every call a full rebuild rather than an append, and a missing
            ' Project leaves the tree empty.
            TreeView.Nodes.Clear()

            If IsNothing(Project) Then Exit Sub

            Dim Node As RadTreeNode
            Dim NodeArea As RadTreeNode
            Dim NodeAlignment As RadTreeNode
            Dim NodeSection As RadTreeNode
            Dim NodeSelection As RadTreeNode
            Dim NodeSurface As RadTreeNode
            Dim NodeSurfaceLayer As RadTreeNode
            Dim NodeModel As RadTreeNode
            Dim NodeModelBlock As RadTreeNode

            ' The root is tagged with the form's Project, so the whole project is reachable from
            ' the top node.
            Node = New RadTreeNode(Project.ProjectNo & " - " & Project.Title)
            Node.ForeColor = Color.Black
            Node.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Tag = Project
            TreeView.Nodes.Add(Node)

            NodeArea = New RadTreeNode("Areas")
            ' Only the display text is localized. Value keeps the English key in both languages,
            ' so a category node can be identified without knowing the current language.
            If GlobalSettings.sys.Setup = "DK" Then
                NodeArea.Text = "Arealer"
            Else
                NodeArea.Text = "Areas"
            End If

            NodeArea.Value = "Areas"
            NodeArea.ForeColor = Color.DarkGreen
            NodeArea.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeArea)

            ' Areas are sorted by name. Each leaf gets the same pattern used for every category
            ' below: name as text, id as Value, object as Tag, and a checkbox set from Active.
            For Each AreaItem As PointUtilities.Area In Project.Areas.OrderBy(Function(Area) Area.Area)
                Dim N As New RadTreeNode(AreaItem.Area)
                N.Value = AreaItem.AreaId
                N.Tag = AreaItem
                N.CheckType = CheckType.CheckBox
                N.Checked = AreaItem.Active
                NodeArea.Nodes.Add(N)
            Next

            NodeAlignment = New RadTreeNode("Alignments")
            If GlobalSettings.sys.Setup = "DK" Then
                NodeAlignment.Text = "Linjeføringer"
            Else
                NodeAlignment.Text = "Alignments"
            End If
            NodeAlignment.Value = "Alignments"
            NodeAlignment.ForeColor = Color.DarkGreen
            NodeAlignment.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeAlignment)

            For Each AlignmentItem As PointUtilities.Alignment In Project.Alignments.OrderBy(Function(Alignment) Alignment.Alignment)
                Dim N As New RadTreeNode(AlignmentItem.Alignment)
                N.Value = AlignmentItem.AlignmentId
                N.Tag = AlignmentItem
                N.CheckType = CheckType.CheckBox
                N.Checked = AlignmentItem.Active
                NodeAlignment.Nodes.Add(N)
            Next

            NodeSection = New RadTreeNode("Sections")
            If GlobalSettings.sys.Setup = "DK" Then
                NodeSection.Text = "Snit"
            Else
                NodeSection.Text = "Sections"
            End If
            NodeSection.Value = "Sections"
            NodeSection.ForeColor = Color.DarkGreen
            NodeSection.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeSection)

            For Each Section In Project.Sections.OrderBy(Function(Section) Section.SectionName)
                Dim N As New RadTreeNode(Section.SectionName)
                N.Value = Section.SectionId
                N.Tag = Section
                N.CheckType = CheckType.CheckBox
                N.Checked = Section.Active
                NodeSection.Nodes.Add(N)
            Next

            NodeSelection = New RadTreeNode("Selections")
            If GlobalSettings.sys.Setup = "DK" Then
                NodeSelection.Text = "Udvælgelser"
            Else
                NodeSelection.Text = "Selections"
            End If
            NodeSelection.Value = "Selections"
            NodeSelection.ForeColor = Color.DarkGreen
            NodeSelection.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeSelection)

            For Each SelectionItem As PointUtilities.Selection In Project.Selections.OrderBy(Function(Selection) Selection.Selection)
                Dim N As New RadTreeNode(SelectionItem.Selection)
                N.Value = SelectionItem.SelectionId
                N.Tag = SelectionItem
                N.CheckType = CheckType.CheckBox
                N.Checked = SelectionItem.Active
                NodeSelection.Nodes.Add(N)
            Next

            NodeSurface = New RadTreeNode("Surfaces")
            If GlobalSettings.sys.Setup = "DK" Then
                NodeSurface.Text = "Flader"
            Else
                NodeSurface.Text = "Surfaces"
            End If
            NodeSurface.Value = "Surfaces"
            NodeSurface.ForeColor = Color.DarkGreen
            NodeSurface.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeSurface)

            ' Surfaces are ordered by Sequence, not by name. The text set on the next line
            ' replaces the constructor text with "bag - TB", and the node's background takes the
            ' surface's Color.
            For Each Surface In Project.Surfaces.OrderBy(Function(Surface) Surface.Sequence)
                NodeSurfaceLayer = New RadTreeNode(Surface.bag)
                NodeSurfaceLayer.Text = Surface.bag & " - " & Surface.TB
                NodeSurfaceLayer.Value = Surface.SurfaceId
                NodeSurfaceLayer.Tag = Surface
                NodeSurfaceLayer.CheckType = CheckType.CheckBox
                NodeSurfaceLayer.Checked = Surface.Active
                NodeSurfaceLayer.BackColor = Surface.Color
                NodeSurface.Nodes.Add(NodeSurfaceLayer)

                ' Layers are nested under their own surface node, also ordered by Sequence, and
                ' colored with the layer's own Color.
                For Each LayerItem As PointUtilities.SurfaceLayer In Surface.SurfaceLayers.OrderBy(Function(SurfaceLayer) SurfaceLayer.Sequence)
                    Dim N As New RadTreeNode(LayerItem.Layer)
                    N.Text = LayerItem.TB & " - " & LayerItem.Layer & " - " & LayerItem.Description
                    N.Value = LayerItem.SurfaceLayerId
                    N.Tag = LayerItem
                    N.CheckType = CheckType.CheckBox
                    N.Checked = LayerItem.Active
                    N.BackColor = LayerItem.Color
                    NodeSurfaceLayer.Nodes.Add(N)
                Next
            Next

            NodeModel = New RadTreeNode("Models")
            If GlobalSettings.sys.Setup = "DK" Then
                NodeModel.Text = "Modeller"
            Else
                NodeModel.Text = "Models"
            End If
            NodeModel.Value = "Models"
            NodeModel.ForeColor = Color.DarkGreen
            NodeModel.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
            Node.Nodes.Add(NodeModel)

            For Each Model In Project.Models.OrderBy(Function(Model) Model.Model)
                Dim N As New RadTreeNode(Model.Model)
                N.Value = Model.ModelId
                N.Tag = Model
                N.CheckType = CheckType.CheckBox
                N.Checked = Model.Active
                NodeModel.Nodes.Add(N)

                ' A separate Blocks group is created inside the loop, so every model node gets its
                ' own group holding only that model's blocks.
                NodeModelBlock = New RadTreeNode("ModelBlocks")
                If GlobalSettings.sys.Setup = "DK" Then
                    NodeModelBlock.Text = "Blokke"
                Else
                    NodeModelBlock.Text = "Blocks"
                End If
                NodeModelBlock.Value = "ModelBlocks"
                NodeModelBlock.ForeColor = Color.DarkViolet
                NodeModelBlock.Font = New Font("Segoe UI", 8.25!, FontStyle.Bold)
                N.Nodes.Add(NodeModelBlock)

                For Each BlockItem As PointUtilities.ModelBlock In Model.ModelBlocks.OrderBy(Function(ModelBlock) ModelBlock.BlockNo)
                    ' The block number is zero-padded to three digits. For example, block 7 named
                    ' "North" shows as "007 - North", and block 7 with an empty name shows as just
                    ' "007".
                    Dim T As String = Format(BlockItem.BlockNo, "000")
                    If BlockItem.Block <> "" Then
                        T = T & " - " & BlockItem.Block
                    End If
                    Dim NN As New RadTreeNode(T)
                    NN.Value = BlockItem.BlockId
                    NN.Tag = BlockItem
                    NN.CheckType = CheckType.CheckBox
                    NN.Checked = BlockItem.Active
                    NodeModelBlock.Nodes.Add(NN)
                Next

                ' Each pass adds one model node before this test, so the count is 1 only on the
                ' first pass. Only the first model in name order is expanded, together with its
                ' Blocks group.
                If NodeModel.Nodes.Count = 1 Then
                    NodeModel.Expand()
                    N.Expand()
                    NodeModelBlock.Expand()
                End If
            Next

            Node.Expand()
            ' Coloring runs once, after the whole tree exists, so it sees every node.
            ColorNodes(TreeView)

        Catch ex As Exception
            ' The full exception text is shown, and the tree keeps whatever nodes were added
            ' before the failure.
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    Private Sub bReadStrataFromPoints_Click(sender As Object, e As EventArgs) Handles bReadStrataFromPoints.Click
        Dim Node As RadTreeNode = TreeView.SelectedNode
        ' The selected node is only checked for presence. The block to process comes from the
        ' ModelBlock field, not from the node.
        If IsNothing(Node) Then Exit Sub

        ReadStrataFromPoints()
    End Sub

    Private Sub bReadStrataFromPointsAllBlocks_Click(sender As Object, e As EventArgs) Handles bReadStrataFromPointsAllBlocks.Click
        Dim Node As RadTreeNode = TreeView.SelectedNode
        If IsNothing(Node) Then Exit Sub

        ' The loop needs the current Model. Its blocks are processed whichever tree node is
        ' selected.
        If IsNothing(Model) Then
            MsgBox("Select Model", vbCritical)
            Exit Sub
        End If

        For Each ModelBlock In Model.ModelBlocks
            If ModelBlock.Active Then
                ' Each active block is written into the ModelBlock field because
                ' ReadStrataFromPoints reads it from there. After the loop the field holds the
                ' last active block.
                Me.ModelBlock = ModelBlock
                ' Exceptions and aborts inside ReadStrataFromPoints end only that call, so the
                ' loop goes on with the next active block.
                ReadStrataFromPoints()
            End If
        Next

    End Sub

    Private Sub ReadStrataFromPoints()
        Try
            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", vbCritical)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            Dim PointDataSet As PointUtilities.PointDataSet = New PointUtilities.PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            ' Model is reset to the block's own model, so the selection and interpretation used
            ' below always match the block being processed.
            Model = ModelBlock.Model
            GlobalSettings.cFormMain.Msg.Text = "Loading Data"
            ' DoEvents lets the status text paint before the blocking load starts.
            Application.DoEvents()

            ' The selection filter is chosen in order. The block's SelectionId wins, then the
            ' model's, and with neither set the points are loaded only by the block's
            ' xo1/yo1/xo2/yo2 coordinates.
            If ModelBlock.SelectionId <> Guid.Empty Then
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, ModelBlock.SelectionId, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, Utilities.Strings.nz(Model.Interpretation, Me.Project.Interpretation), False)
            ElseIf Model.SelectionId <> Guid.Empty Then
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, Model.SelectionId, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, Utilities.Strings.nz(Model.Interpretation, Me.Project.Interpretation), False)
            Else
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, Utilities.Strings.nz(Model.Interpretation, Me.Project.Interpretation), False)
            End If

            ' A new ProjectList is built from the loaded rows, and its first project is used. This
            ' local Project shadows the form's Project, so changes and the save go to this loaded
            ' copy rather than to the tree's object.
            Dim Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)

            GlobalSettings.cFormMain.Msg.Text = "Loading Strata"
            ' The progress range is the number of loaded point rows, and each point advances it by
            ' one.
            GlobalSettings.cFormMain.ProgressBegin("Loading Strata: ", 0, PointDataSet.PointsDataTab.Rows.Count)

            For Each R As DataRow In PointDataSet.PointsDataTab.Rows
                Dim Point = New PointUtilities.Point(Project, R)
                GlobalSettings.cFormMain.ProgressIncrement("Point: " & Point.PointNo, 1)
                ' An abort leaves straight away, skipping Project.Save. Strata already changed on
                ' earlier points stay unsaved, while Finally still resets the status, progress and
                ' cursor.
                If GlobalSettings.cFormMain.Abort Then Exit Sub

                '-- remove existing strata lines
                Point.SurfaceRemoveStrata()

                '-- add the min-max strata elevations up to the surfaces allowing such
                Point.SurfaceAddStrataMinMax()

            Next

            ' A single save covers all points after the loop has finished.
            Project.Save()

        Catch ex As Exception
            ' Errors are swallowed without a message, and the Finally block alone restores the UI.
            Exit Sub
        Finally
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub bClearStrata_Click(sender As Object, e As EventArgs) Handles bClearStrata.Click
        Try
            Dim Node As RadTreeNode = TreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub

            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", vbCritical)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            Dim PointDataSet As PointUtilities.PointDataSet = New PointUtilities.PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            Model = ModelBlock.Model
            GlobalSettings.cFormMain.Msg.Text = "Loading Data"
            Application.DoEvents()

            ' Clearing uses the block's xi1/yi1/xi2/yi2 coordinates and an empty interpretation.
            ' Only the model's SelectionId filters the points here; a block-level SelectionId is
            ' not consulted.
            If Model.SelectionId = Guid.Empty Then
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, ModelBlock.xi1, ModelBlock.yi1, ModelBlock.xi2, ModelBlock.yi2, "", False)
            Else
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, Model.SelectionId, ModelBlock.xi1, ModelBlock.yi1, ModelBlock.xi2, ModelBlock.yi2, "", False)
            End If

            ' As with reading, the project loaded from these rows is the one changed and saved,
            ' not the form's Project.
            Dim PL = New PointUtilities.ProjectList(PointDataSet)
            Dim Project As PointUtilities.Project = PL.Projects(0)

            GlobalSettings.cFormMain.Msg.Text = "Removing Strata"
            ' Progress here counts surfaces rather than points, because strata are cleared per
            ' surface.
            GlobalSettings.cFormMain.ProgressBegin("Removing Strata: ", 0, Project.Surfaces.Count)
            For Each SurfaceItem As PointUtilities.Surface In Project.Surfaces
                GlobalSettings.cFormMain.ProgressIncrement("Surface: " & SurfaceItem.bag, 1)
                ' An abort partway through skips the save, so surfaces cleared so far are not
                ' written back.
                If GlobalSettings.cFormMain.Abort Then Exit Sub
                SurfaceItem.ClearStrata()
            Next

            ' One save after every surface is cleared keeps the write to a single call.
            Project.Save()

        Catch ex As Exception
            ' Any failure ends silently. Status, progress and cursor are restored by Finally.
            Exit Sub
        Finally
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
