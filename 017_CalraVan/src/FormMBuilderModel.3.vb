' Handlers for a model-building form's command panel. They compute a model's grid extent and cell
' size from the points behind the selected tree node, save the model, and generate or clear cell
' layers for model blocks. The methods share form-level fields (Model, ModelBlock, Section,
' Selection, Project, ConnectData), and some of them overwrite these fields as they run.
' Generation and clearing load a block's points into a PointDataSet, wrap it as a project, and
' then call each block of the loaded models. Option Compare Text makes string comparisons
' case-insensitive.
Option Compare Text

Imports DBUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Utilities.Strings

Partial Public Class FormMBuilderModel

    Inherits Telerik.WinControls.UI.RadForm

#Region "CommandPanel"

    Private Sub bGetExtent_Click(sender As Object, e As EventArgs) Handles bGetExtent.Click
        Dim DSet As New DataSet
        Dim DTab As DataTable
        Dim MsgStr As String = ""
        Dim SNode As RadTreeNode
        Dim SectionId As Guid
        Dim X1 As Double
        Dim X2 As Double
        Dim Y1 As Double
        Dim Y2 As Double
        Dim Z1 As Double
        Dim Z2 As Double
        Dim Node As RadTreeNode

        Try

            SNode = Me.TreeView.SelectedNode
            If IsNothing(SNode) Then Exit Sub

            SectionId = Guid.Empty
            ' The lower bounds start very high and the upper bounds very low, so the first valid
            ' point replaces both.
            X1 = 9000000000.0
            X2 = -9000000000.0
            Y1 = 9000000000.0
            Y2 = -9000000000.0
            Z1 = 9000000000.0
            Z2 = -9000000000.0

            Me.Cursor = Cursors.WaitCursor

            ' Picks the point set by the node's tag. A Section uses its SectionPoints. A Selection
            ' uses its SelectionIds. A Model uses its selection if it has one and the whole
            ' project if not. Any other node uses the whole project.
            If TypeOf SNode.Tag Is Section Then

                Section = SNode.Tag
                SectionId = Section.SectionId

                DTab = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints " _
                & " WHERE qryPoints.PointId IN (SELECT PointId FROM SectionPoints WHERE SectionId = '{" & Section.SectionId.ToString & "}')" _
                & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, MsgStr).DataTable

            ElseIf TypeOf SNode.Tag Is Selection Then
                Selection = SNode.Tag

                SectionId = Selection.SelectionId

                DTab = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints " _
                & " WHERE qryPoints.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & Selection.SelectionId.ToString & "}')" _
                & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, MsgStr).DataTable

            ElseIf TypeOf SNode.Tag Is Model Then
                Model = SNode.Tag

                SectionId = Model.ModelId

                If Model.SelectionId = Guid.Empty Then

                    DTab = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints " _
                    & " WHERE qryPoints.ProjectId = '{" & ProjectId.ToString & "}'" _
                    & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, MsgStr).DataTable

                Else

                    DTab = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints " _
                    & " WHERE qryPoints.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & Model.SelectionId.ToString & "}')" _
                    & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, MsgStr).DataTable

                End If
            Else

                DTab = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints " _
                & " WHERE qryPoints.ProjectId = '{" & ProjectId.ToString & "}'" _
                & " ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, MsgStr).DataTable

            End If

            ' Kept because LoadProject and LoadTree below rebuild the tree, which leaves the
            ' selected node stale. Model must already be set, because the Section and Selection
            ' branches don't assign it.
            Dim ModelIdSave As Guid = Model.ModelId

            For Each DRow As DataRow In DTab.Rows

                Dim Point As New Point(Project, DRow)
                If Point.Active Then

                    ' -999 marks a missing coordinate, the same value GetVal returns. Z1 tracks
                    ' the lowest Z1 - Bottom and Z2 the highest Z1 - Top, so a point at Z1=10 with
                    ' Top=1 and Bottom=4 spans 6 to 9.
                    If Point.X1 <> -999.0 AndAlso Point.Y1 <> -999.0 Then
                        If X1 > Point.X1 Then X1 = Point.X1
                        If X2 < Point.X1 Then X2 = Point.X1
                        If Y1 > Point.Y1 Then Y1 = Point.Y1
                        If Y2 < Point.Y1 Then Y2 = Point.Y1
                        If Z1 > Point.Z1 - Point.Bottom Then Z1 = Point.Z1 - Point.Bottom
                        If Z2 < Point.Z1 - Point.Top Then Z2 = Point.Z1 - Point.Top
                    End If
                End If

            Next

            ' A cell size below 0.1 counts as unset, and it is then chosen from the extent. For a
            ' span of 400 x 250, the first test fails because 400 >= 150 and the second fails
            ' because 400 >= 300. The third test passes, so dX = dY = 20.
            If Model.dX < 0.1 Or Model.dY < 0.1 Then 'No dX and dY for this Model
                If X2 - X1 < 150.0 AndAlso Y2 - Y1 < 150.0 Then
                    Model.dX = 5
                    Model.dY = 5
                ElseIf X2 - X1 < 300.0 AndAlso Y2 - Y1 < 300.0 Then
                    Model.dX = 10
                    Model.dY = 10
                ElseIf X2 - X1 < 600.0 AndAlso Y2 - Y1 < 600.0 Then
                    Model.dX = 20
                    Model.dY = 20
                ElseIf X2 - X1 < 750.0 AndAlso Y2 - Y1 < 750.0 Then
                    Model.dX = 25
                    Model.dY = 25
                ElseIf X2 - X1 < 1000.0 AndAlso Y2 - Y1 < 1000.0 Then
                    Model.dX = 40
                    Model.dY = 40
                Else
                    Model.dX = 50
                    Model.dY = 50
                End If
            End If

            'X,Y
            Model.X1 = X1 - Model.dX / 2
            ' The extent is padded by half a cell and snapped outward to whole cells. For X1=1003
            ' and dX=20: 993, then Int(49.65)=49, giving 980. For X2=1207: 1217, then
            ' Int(60.85+1)=61, giving 1220.
            Model.X1 = Int(Model.X1 / Model.dX) * Model.dX
            Model.Y1 = Y1 - Model.dY / 2
            Model.Y1 = Int(Model.Y1 / Model.dY) * Model.dY

            Model.X2 = X2 + Model.dX / 2
            Model.X2 = Int(Model.X2 / Model.dX + 1.0) * Model.dX
            Model.Y2 = Y2 + Model.dY / 2
            Model.Y2 = Int(Model.Y2 / Model.dY + 1.0) * Model.dY

            'Z
            Model.Z1 = Int((Z2 / 5.0) + 1.0) * 5.0
            ' The names are swapped. Model.Z1 takes the upper value Z2 rounded up to a multiple of
            ' 5, for example 12.3 gives 15. Model.Z2 takes the lower value rounded down, because
            ' Int floors toward negative infinity: -7.2 gives Int(-1.44)=-2, which is -10.
            Model.Z2 = Int(Z1 / 5.0) * 5.0

            ' Uses the same UpdateRow-then-Save pair as bUpdate_Click.
            Model.UpdateRow()
            Model.Save()

            LoadProject()
            LoadTree()

            ' Nodes are rebuilt, so the model node is found again by its saved id and reselected.
            Node = FindNode(ModelIdSave)
            If Not IsNothing(Node) Then Node.Selected = True

        Catch ex As Exception
        Finally
            ' Runs even after an exception, so the wait cursor never stays on.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Stores the current Model as it stands. Any failure is swallowed without a message.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Try
            Model.UpdateRow()
            Model.Save()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns -999 for blank text, non-numeric text or any exception, so callers can test for the
    ''' sentinel. Val reads only a period as the decimal separator, so commas are replaced first:
    ''' "3,5" becomes 3.5.
    ''' </summary>
    Private Function GetVal(s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then Return -999.0
            If IsNumeric(s) Then
                Call change(s, ",", ".")
                Return Val(s)
            End If
            Return -999.0

        Catch ex As Exception
            Return -999.0
        End Try

    End Function

    ''' <summary>
    ''' Works on whatever ModelBlock the form currently holds. The selected node is only checked for
    ''' presence.
    ''' </summary>
    Private Sub bGenerate_Click(sender As Object, e As EventArgs) Handles bGenerateCellLayers.Click
        Dim Node As RadTreeNode = Me.TreeView.SelectedNode
        If IsNothing(Node) Then Exit Sub
        GenerateCellLayers()
    End Sub

    ''' <summary>
    ''' GenerateCellLayers reads Me.ModelBlock, so the field is set before each call. It also
    ''' reassigns Model, but the block collection enumerated here is fixed when the loop starts, so
    ''' the blocks visited don't change.
    ''' </summary>
    Private Sub bGenerateCellLayersAllBlocks_Click(sender As Object, e As EventArgs) Handles bGenerateCellLayersAllBlocks.Click
        Dim Node As RadTreeNode = TreeView.SelectedNode
        If IsNothing(Node) Then Exit Sub

        If IsNothing(Model) Then
            MsgBox("Select Model", MsgBoxStyle.Critical)
            Exit Sub
        End If

        For Each ModelBlock In Model.ModelBlocks
            If ModelBlock.Active Then
                Me.ModelBlock = ModelBlock
                GenerateCellLayers()
            End If
        Next

    End Sub

    Private Sub GenerateCellLayers()
        Dim MsgStr As String = ""

        Try

            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim PointDataSet As New PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            Model = ModelBlock.Model
            ' Chooses the points in priority order: the block's own selection, then the model's
            ' selection, then all project points. Each load is bounded by the block's
            ' xo1/yo1/xo2/yo2 window.
            If ModelBlock.SelectionId <> Guid.Empty Then
                PointDataSet.LoadDataByProjectId8g(ProjectList.SelectedValue, ModelBlock.SelectionId, Model.ModelId, ModelBlock.BlockId, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, nz(Model.Interpretation, Project.Interpretation), False)
            ElseIf Model.SelectionId <> Guid.Empty Then
                PointDataSet.LoadDataByProjectId8g(ProjectList.SelectedValue, Model.SelectionId, Model.ModelId, ModelBlock.BlockId, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, nz(Model.Interpretation, Project.Interpretation), False)
            Else
                PointDataSet.LoadDataByProjectId8g(ProjectList.SelectedValue, Model.ModelId, ModelBlock.BlockId, ModelBlock.xo1, ModelBlock.yo1, ModelBlock.xo2, ModelBlock.yo2, nz(Model.Interpretation, Project.Interpretation), False)
            End If

            ' The loaded data is wrapped in a ProjectList, and only its first project is used. The
            ' layer series comes from the model when nz finds one there, otherwise from that
            ' project.
            Dim Proj As Project = (New ProjectList(PointDataSet)).Projects(0)
            Proj.LayerSeries = New LayerSeries(ConnectData, nz(Model.SeriesId, Proj.SeriesId, Guid.Empty), DB.DBFormat.MetaDB)

            ' Points are rebuilt from the loaded rows. The abort flag is checked after each row,
            ' and Exit Sub still runs the Finally block below.
            Proj.Points.Clear()

            For Each dRow As DataRow In PointDataSet.PointsDataTab.Rows
                Dim Point As New Point(Proj, dRow)
                Proj.Points.Add(Point)
                If GlobalSettings.cFormMain.Abort Then Exit Sub
            Next

            ' Model and ModelBlock here are the form's fields, not new locals. After the loop they
            ' hold the last model and block of the loaded project. Every block of every loaded
            ' model gets Generate.
            For Each Model In Proj.Models
                For Each ModelBlock In Model.ModelBlocks
                    ModelBlock.Generate(GlobalSettings.cFormMain)
                Next
            Next
            DSet = Nothing

        Catch ex As Exception

        Finally
            ' Always posts "Finished ..." and ends the progress display, even after an abort or an
            ' error.
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same load-and-wrap steps as GenerateCellLayers, but without selection or window
    ''' bounds. It calls ClearCellLayers on each loaded block.
    ''' </summary>
    Private Sub ClearCellLayers()
        Dim MsgStr As String = ""

        Try

            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            Dim PointDataSet As New PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB

            Model = ModelBlock.Model

            PointDataSet.LoadDataByProjectId8g(ProjectList.SelectedValue, Model.ModelId, ModelBlock.BlockId, False)

            Dim Project As Project = (New ProjectList(PointDataSet)).Projects(0)
            ' As in GenerateCellLayers, these loops reassign the form's Model and ModelBlock
            ' fields. They also read the local Project, which hides the form-level one.
            For Each Model In Project.Models

                For Each ModelBlock In Model.ModelBlocks
                    ModelBlock.ClearCellLayers()

                Next
            Next
            DSet = Nothing

        Catch ex As Exception

        Finally
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            GlobalSettings.cFormMain.ProgressEnd()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

End Class
