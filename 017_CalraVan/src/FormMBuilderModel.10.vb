' Event handlers for a model-building form that keep a block's point selection, the form's current
' project objects and the tree view in step, and that write surface values onto model cells. The
' list handlers store the chosen Model, Alignment, Section, Selection or ModelBlock in form state
' and highlight its tree node by id. Choosing a model rebinds the block list, so a model and then
' a block must be chosen before the update-selection button has a block to work on. The
' update-selection button turns the block's X/Y extent into SelectionIds rows. The layer button
' reloads the project from the database and adds one layer per cell for each surface that gives a
' value there.
Option Compare Text

Imports MBuilderUtilities
Imports PointUtilities
Imports DBUtilities
Imports LogUtilities
Imports Utilities.Strings
Imports Utilities.Files
Imports SystemUtilities2

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Builds or refreshes the membership of the block's selection: the model, the block itself,
    ''' every active non-collated surface, and the points inside the block extent, then stores the
    ''' point count on the block.
    ''' </summary>
    Private Sub bUpdateSelection_Click(sender As Object, e As EventArgs) Handles bUpdateSelection.Click
        Dim rs As New DataSet
        Dim Sql As String = ""
        Dim Zql As String = ""
        Dim ErrorMessage As String = ""
        Dim dbTable As dbTable
        Dim dbTable2 As dbTable
        Dim DataTable As DataTable
        Dim DataTable2 As DataTable
        Dim DataRow As DataRow
        Dim DataRows() As DataRow
        Dim DataRow1 As DataRow
        Dim Row As DataRow

        Try

            If IsNothing(ModelBlock) Then MsgBox("Select Block", vbCritical) : Exit Sub

            Cursor = Cursors.WaitCursor

            ' When the block's SelectionId matches no Selections row, the block gets a new Guid
            ' and a matching row is saved at once. The SelectionIds query below then runs against
            ' that new id and starts empty.
            dbTable = New dbTable(ConnectData, "SELECT * FROM Selections WHERE SelectionId = '{" + ModelBlock.SelectionId.ToString + "}'", "Selections", True, False, ErrorMessage, Nothing)
            DataTable = dbTable.DataTable
            If dbTable.RowCount = 0 Then
                ModelBlock.SelectionId = Guid.NewGuid
                DataRow = DataTable.NewRow
                DataRow("ProjectId") = ModelBlock.Project.ProjectId
                DataRow("SelectionId") = ModelBlock.SelectionId
                DataRow("Selection") = ModelBlock.Block
                DataTable.Rows.Add(DataRow)
                dbTable.Save(ErrorMessage)
            End If

            dbTable2 = New dbTable(ConnectData, "SELECT * FROM SelectionIds WHERE SelectionId = '{" + ModelBlock.SelectionId.ToString + "}'", "SelectionIds", True, False, ErrorMessage, Nothing)
            DataTable2 = dbTable2.DataTable

            ' Each Select on Id checks the rows already loaded, so pressing the button again adds
            ' no duplicate members.
            DataRows = DataTable2.Select("Id='" + Model.ModelId.ToString + "'")
            If DataRows.Length = 0 Then
                DataRow1 = DataTable2.NewRow
                DataRow1("SelectionId") = ModelBlock.SelectionId
                DataRow1("Id") = Model.ModelId
                DataTable2.Rows.Add(DataRow1)
            End If

            DataRows = DataTable2.Select("Id='" + ModelBlock.BlockId.ToString + "'")
            If DataRows.Length = 0 Then
                DataRow1 = DataTable2.NewRow
                DataRow1("SelectionId") = ModelBlock.SelectionId
                DataRow1("Id") = ModelBlock.BlockId
                DataTable2.Rows.Add(DataRow1)
            End If

            ' Reads the form-level Project, so surfaces follow the project loaded by LoadProject,
            ' not anything loaded by the layer button.
            For Each Surface In Project.Surfaces.Where(Function(Surface) Surface.Active = True AndAlso Surface.Collate = False)
                DataRows = DataTable2.Select("Id='" + Surface.SurfaceId.ToString + "'")
                If DataRows.Length = 0 Then
                    DataRow1 = DataTable2.NewRow
                    DataRow1("SelectionId") = ModelBlock.SelectionId
                    DataRow1("Id") = Surface.SurfaceId
                    DataTable2.Rows.Add(DataRow1)
                End If
            Next

            ' BETWEEN includes both ends. For xo1=100, xo2=200, yo1=50 and yo2=80 the filter is
            ' "X1 BETWEEN 100 AND 200 AND Y1 BETWEEN 50 AND 80", so a point at X1=200 is still
            ' selected.
            Sql = "X1 BETWEEN " + ModelBlock.xo1.ToString + " AND " + ModelBlock.xo2.ToString +
               " AND Y1 BETWEEN " + ModelBlock.yo1.ToString + " AND " + ModelBlock.yo2.ToString

            Zql = "SELECT qryPoints.* FROM qryPoints WHERE " + Sql + " ORDER By qryPoints.ProjectNo, qryPoints.PointNo"

            DataTable = New dbTable(ConnectData, Zql, "Points", True, False, ErrorMessage, Nothing).DataTable
            ' There are four cases per point. An unlisted active point is added and a listed
            ' inactive one has its first match deleted. A listed active point and an unlisted
            ' inactive point are left unchanged.
            For Each Row In DataTable.Rows
                DataRows = DataTable2.Select("Id='" + Row("PointId").ToString + "'")
                If DataRows.Length = 0 Then
                    If bz(Row("Active"), False) Then
                        DataRow1 = DataTable2.NewRow
                        DataRow1("SelectionId") = ModelBlock.SelectionId
                        DataRow1("Id") = Row("PointId")
                        DataTable2.Rows.Add(DataRow1)
                    End If
                Else
                    If bz(Row("Active"), False) = False Then
                        DataRow1 = DataRows(0)
                        DataRow1.Delete()
                    End If
                End If

            Next
            ' All additions and deletions on the SelectionIds table are written in this one Save,
            ' after the loop.
            dbTable2.Save(ErrorMessage)

            ' The count is every point found in the extent, inactive ones included, not just the
            ' rows kept in SelectionIds.
            ModelBlock.PointCount = DataTable.Rows.Count
            ModelBlock.UpdateRow()
            ModelBlock.Save()

            FormMain.Msg.Text = "Finished"
            ' Lets the status text repaint before control returns to the message loop.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' LoadProject runs before the Loading check, so the project is loaded even during form setup.
    ''' Rebinding the four lists and rebuilding the tree only happen outside loading.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        LoadProject()

        If Loading Then Exit Sub

        Me.AlignmentList.DataSource = Project.Alignments
        Me.AlignmentList.ValueMember = "AlignmentId"
        Me.AlignmentList.DisplayMember = "Alignment"

        Me.SectionList.DataSource = Project.Sections
        Me.SectionList.ValueMember = "SectionId"
        Me.SectionList.DisplayMember = "Section"

        Me.SelectionList.DataSource = Project.Selections
        Me.SelectionList.ValueMember = "SelectionId"
        Me.SelectionList.DisplayMember = "Selection"

        Me.ModelList.DataSource = Project.Models
        Me.ModelList.ValueMember = "ModelId"
        Me.ModelList.DisplayMember = "Model"

        LoadTree()

    End Sub

    ''' <summary>
    ''' Skipped while Loading. Otherwise it sets the form's Model, selects its tree node, and
    ''' rebinds the block list to that model's blocks. This sets the block choices the other buttons
    ''' rely on.
    ''' </summary>
    Private Sub ModelList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ModelList.SelectedValueChanged
        Dim Node As Telerik.WinControls.UI.RadTreeNode

        Try

            If Loading Then Exit Sub

            ' Any exception here or below, for example when no item is bound or Model is Nothing
            ' at the rebinding, is discarded by the empty Catch.
            Model = CType(Me.ModelList.SelectedItem.DataBoundItem, PointUtilities.Model)

            If Not IsNothing(Model) Then
                Node = FindNode(Model.ModelId)
                If Not IsNothing(Node) Then Node.Selected = True
            End If

            Me.ModelBlockList.DataSource = Model.ModelBlocks
            Me.ModelBlockList.ValueMember = "BlockId"
            Me.ModelBlockList.DisplayMember = "Block"

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the form's current Alignment and highlights its tree node. Failures are discarded
    ''' silently.
    ''' </summary>
    Private Sub AlignmentList_SelectedValueChanged(sender As Object, e As EventArgs) Handles AlignmentList.SelectedValueChanged
        Dim Node As Telerik.WinControls.UI.RadTreeNode

        Try
            Alignment = CType(Me.AlignmentList.SelectedItem.DataBoundItem, PointUtilities.Alignment)

            If Not IsNothing(Alignment) Then
                Node = FindNode(Alignment.AlignmentId)
                If Not IsNothing(Node) Then Node.Selected = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the form's current Section, which the layer button requires, and highlights its node.
    ''' </summary>
    Private Sub SectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SectionList.SelectedValueChanged
        Dim Node As Telerik.WinControls.UI.RadTreeNode

        Try
            Section = CType(Me.SectionList.SelectedItem.DataBoundItem, PointUtilities.Section)

            If Not IsNothing(Section) Then
                Node = FindNode(Section.SectionId)
                If Not IsNothing(Node) Then Node.Selected = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the form's current Selection and highlights its node. Errors are swallowed as in the
    ''' other list handlers.
    ''' </summary>
    Private Sub SelecctionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SelectionList.SelectedValueChanged
        Dim Node As Telerik.WinControls.UI.RadTreeNode

        Try
            Selection = CType(Me.SelectionList.SelectedItem.DataBoundItem, PointUtilities.Selection)

            If Not IsNothing(Selection) Then
                Node = FindNode(Selection.SelectionId)
                If Not IsNothing(Node) Then Node.Selected = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets the form's ModelBlock, which the update-selection and layer buttons use, and highlights
    ''' its node.
    ''' </summary>
    Private Sub ModelBlockList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ModelBlockList.SelectedValueChanged
        Dim Node As Telerik.WinControls.UI.RadTreeNode

        Try

            ModelBlock = CType(Me.ModelBlockList.SelectedItem.DataBoundItem, PointUtilities.ModelBlock)

            If Not IsNothing(ModelBlock) Then
                Node = FindNode(ModelBlock.BlockId)
                If Not IsNothing(Node) Then Node.Selected = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reloads the selected project, model and block into a fresh PointDataSet, samples every
    ''' surface at every model cell, and saves the new cell layers. It needs a tree node and a
    ''' Section chosen first.
    ''' </summary>
    Private Sub bWriteValuesToModelLayers_Click(sender As Object, e As EventArgs) Handles bWriteValuesToModelLayers.Click
        Dim PointDataSet As PointDataSet
        ' This local Project hides the form-level one, so the rest of the method works only on the
        ' freshly loaded copy.
        Dim Project As PointUtilities.Project
        Dim Surface As Surface
        Dim ModelCellLayer As ModelCellLayer
        Dim TreeNode As Telerik.WinControls.UI.RadTreeNode
        Dim Z2 As Single

        Try

            TreeNode = TreeView.SelectedNode
            If IsNothing(TreeNode) Then Exit Sub

            If IsNothing(Section) Then MsgBox("Select Section", vbCritical) : Exit Sub

            Cursor = Cursors.WaitCursor

            PointDataSet = New PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            GlobalSettings.cFormMain.Msg.Text = "Loading Data"
            System.Windows.Forms.Application.DoEvents()
            ' Model and ModelBlock here are still the form's current selections; the loop
            ' variables of the same names below exist only inside the loops.
            PointDataSet.LoadDataByProjectId8ms(Me.ProjectList.SelectedValue, Model.ModelId, ModelBlock.BlockId, False)

            ' Takes the first project built from the dataset, which assumes the load returned at
            ' least one.
            Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            GlobalSettings.cFormMain.Msg.Text = "Loading Surfaces"

            GlobalSettings.cFormMain.ProgressBegin("Loading Surfaces: ", 1, Project.Surfaces.Count)
            For Each Model As PointUtilities.Model In Project.Models
                For Each ModelBlock As PointUtilities.ModelBlock In Model.ModelBlocks
                    For Each Surface In Project.Surfaces
                        For Each ModelCell In ModelBlock.ModelCells
                            ' A layer is added only when GetAvgValue returns True, and Z2 then
                            ' holds the sampled value. Cells where a surface gives nothing get no
                            ' layer for that surface.
                            If Surface.GetAvgValue(ModelCell.X, ModelCell.Y, nz(Surface.Distance, 4, -999), Z2) Then
                                ModelCellLayer = New ModelCellLayer(ModelCell)
                                ModelCellLayer.D1 = 0
                                ModelCellLayer.D2 = 0
                                ' Z1 keeps the cell's own Z and Z2 the surface value, with D1 and
                                ' D2 set to zero.
                                ModelCellLayer.Z1 = ModelCell.Z
                                ModelCellLayer.Z2 = Z2
                                ModelCellLayer.SurfaceId = Surface.SurfaceId
                                ModelCellLayer.Surface = Surface
                                ModelCellLayer.LayerId = Surface.LayerId
                                ModelCellLayer.Layer = Surface.Layer
                                ModelCellLayer.UpdateRow()
                                ModelCell.ModelCellLayers.Add(ModelCellLayer)
                            End If
                        Next
                    Next
                Next
            Next
            ' Saves the locally loaded project, including the layers added to its cells.
            Project.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs after success or failure, so the status, progress display and cursor are always
            ' reset.
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Delegates entirely to ClearCellLayers.
    ''' </summary>
    Private Sub bClearCellLayers_Click(sender As Object, e As EventArgs) Handles bClearCellLayers.Click

        ClearCellLayers()

    End Sub

End Class
