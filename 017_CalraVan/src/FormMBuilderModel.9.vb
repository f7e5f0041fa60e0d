' Option Compare Text makes the name tests below case-insensitive, so "areaid" also matches
' "AreaId". The form's code turns id values in the property grid into readable names and closes
' the form or its docking host. It also rebuilds a model's blocks from points loaded by project or
' by selection. Finally, it samples each surface along section alignments and stores the values as
' a chain of per-vertex records. The long jobs report through the main form's status label and
' progress bar, stop early when its Abort flag is set, and restore the cursor in Finally blocks.
Option Compare Text

Imports System.Data.SqlClient
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports CalraVan.GlobalSettings
Imports Telerik.WinControls.Data
Imports Telerik.Data.Expressions
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports DBUtilities
Imports Utilities

Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Replaces the displayed text of id-valued rows with the name of the matching object, leaving
    ''' the stored value untouched; an id with no match shows as empty text, and any exception is
    ''' shown in a message box.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting
        Dim sqlW = ""

        Try
            ' Skipped when the grid is showing an Area itself, so an Area's own id keeps its raw
            ' value; the Alignment and Selection branches use the same guard.
            If e.Item.Name = "AreaId" AndAlso Not TypeOf PropertyGrid.Tag Is Area Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                Dim Area = Project.Areas.Find(PointUtilities.Area.FindByAreaId(PropertyGridItem.Value))
                If IsNothing(Area) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Area.Area
                End If
            ElseIf e.Item.Name = "AlignmentId" AndAlso Not TypeOf PropertyGrid.Tag Is Alignment Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                Dim Alignment = Project.Alignments.Find(PointUtilities.Alignment.FindByAlignmentId(PropertyGridItem.Value))
                If IsNothing(Alignment) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Alignment.Alignment
                End If
            ElseIf e.Item.Name = "sModelId" Then
                ' Unlike the Area, Alignment and Selection branches, this one has no Tag guard, so
                ' a model id is always shown as the model's name.
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                Dim Model = Project.Models.Find(PointUtilities.Model.FindByModelId(PropertyGridItem.Value))
                If IsNothing(Model) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Model.Model
                End If
            ElseIf e.Item.Name = "SelectionId" AndAlso Not TypeOf PropertyGrid.Tag Is Selection Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                Dim Selection = Project.Selections.Find(PointUtilities.Selection.FindBySelectionId(PropertyGridItem.Value))
                If IsNothing(Selection) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Selection.Selection
                End If
            ElseIf e.Item.Name = "SeriesId" Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                ' Series are looked up in the form-level LayerSeriesList, not in the Project
                ' collections used by the other branches.
                Dim LayerSeries = LayerSeriesList.Find(PointUtilities.LayerSeries.FindBySeriesId(PropertyGridItem.Value))
                If IsNothing(LayerSeries) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = LayerSeries.Series
                End If
            ElseIf e.Item.Name = "LayerId" OrElse e.Item.Name = "bLayerId" Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                Dim Layer = Project.LayerSeries.Layers.Find(PointUtilities.Layer.FindByLayerId(PropertyGridItem.Value))
                If IsNothing(Layer) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Layer.Layer
                End If
            ElseIf e.Item.Name = "Projection" Then
                Dim ValueElement = DirectCast(e.VisualElement, PropertyGridItemElement)
                Dim PropertyGridItem = DirectCast(e.Item, PropertyGridItem)
                ' The value holds an EPSG code; a value that CInt cannot convert raises an
                ' exception that the Catch reports.
                Dim Projection As Projection = Projections.Find(ProjectionUtilities.Projection.FindByEpsg(CInt(PropertyGridItem.Value)))
                If IsNothing(Projection) Then
                    ValueElement.ValueElement.Text = ""
                Else
                    ValueElement.ValueElement.Text = Projection.Projection
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked, its Parent is the docking HostWindow, and closing that window
    ''' removes the docked page; a standalone form simply closes itself.
    ''' </summary>
    Private Sub BExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Me.Close()
        Else
            Dim HostWindow As Docking.HostWindow = Parent
            HostWindow.Close()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the current model's points from the database, regenerates its blocks, saves the
    ''' blocks table and refreshes the form; a model must be selected first.
    ''' </summary>
    Private Sub BGenerateBlocks_Click(sender As Object, e As EventArgs) Handles bGenerateBlocks.Click
        Dim DS As New DataSet
        Dim DT As DataTable
        Dim Message As String = ""

        Try
            If IsNothing(Model) Then
                MsgBox("Select Model", vbCritical)
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            ' An empty SelectionId means the model uses every point in its project; otherwise only
            ' points listed in SelectionIds for that selection are used. Both queries sort by
            ' ProjectNo then PointNo, so the points always arrive in the same order.
            If Model.SelectionId = System.Guid.Empty Then
                DT = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.ProjectId = '{" & Model.ProjectId.ToString & "}' ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, Message, Nothing).DataTable
            Else
                DT = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & Model.SelectionId.ToString & "}') ORDER By qryPoints.ProjectNo, qryPoints.PointNo", "Points", True, False, Message, Nothing).DataTable
            End If
            DS.Tables.Add(DT)

            cFormMain.Msg.Text = "Loading Points"
            ' Cleared before refilling so that running the generation again does not duplicate
            ' points.
            Model.Points.Clear()
            For Each Row As DataRow In DT.Rows
                Dim Point As New PointUtilities.Point(Project, Row)
                Model.Points.Add(Point)
                ' Abort leaves the whole sub with Points only partly filled and no blocks
                ' generated; Finally still restores the cursor.
                If cFormMain.Abort Then Exit Sub
            Next

            FormMain.Msg.Text = "Generating blocks"
            ' DoEvents lets the status label repaint before the long GenerateBlocks call blocks
            ' the UI thread.
            Application.DoEvents()
            Model.GenerateBlocks()
            FormMain.Msg.Text = "Saving Blocks"
            Application.DoEvents()
            ' Blocks are saved through the project's ModelBlocksDataTable rather than through the
            ' Model object.
            Project.PointDataSet.ModelBlocksDataTable.Save(Message)
            FormMain.Msg.Text = "Finished"
            Application.DoEvents()
            FormRefresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Writes surface values for the form's current Section only; nothing happens unless a tree
    ''' node is selected, and a section must also be chosen.
    ''' </summary>
    Private Sub bWriteValuesToSection_Click(sender As Object, e As EventArgs) Handles bWriteValuesToSection.Click

        Try
            Dim Node As RadTreeNode = TreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub

            If IsNothing(Section) Then
                MsgBox("Select Section", vbCritical)
                Exit Sub
            End If
            WriteValuesToSection(Section.ProjectId, Section.SectionId, Section.AlignmentId, Section.Station1, Section.Station2)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Ends the progress bar that WriteValuesToSection begins, even when that call fails.
            cFormMain.ProgressEnd()
            cFormMain.Msg.Text = "Finished ..."
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Walks the active sections in name order; the progress maximum counts all sections, so the
    ''' bar stops short when some sections are inactive.
    ''' </summary>
    Private Sub bWriteValuesToActiveSections_Click(sender As Object, e As EventArgs) Handles bWriteValuesToActiveSections.Click

        Try
            cFormMain.ProgressBegin("Processing Sections", 0, Project.Sections.Count)

            For Each Section In (From Section In Project.Sections Where Section.Active Order By Section.SectionName)
                cFormMain.ProgressIncrement(Me.Section.SectionName, 1)
                If cFormMain.Abort Then Exit For
                ' Values are written only when the name contains "Cross", compared without regard
                ' to case, so "cross section 3" qualifies.
                If InStr(Me.Section.SectionName, "Cross", vbTextCompare) > 0 Then
                    WriteValuesToSection(Me.Section.ProjectId, Me.Section.SectionId, Me.Section.AlignmentId, Me.Section.Station1, Me.Section.Station2)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            cFormMain.Msg.Text = "Finished ..."
            cFormMain.ProgressEnd()
        End Try
    End Sub
    ''' <summary>
    ''' Loads a fresh PointDataSet limited to the project, section, alignment and station range. It
    ''' then builds a local Project from that data, which hides the form's Project. For each section
    ''' it samples every surface at every alignment vertex, records the hits, and saves the project
    ''' at the end.
    ''' </summary>
    Private Sub WriteValuesToSection(ProjectId As Guid, SectionId As Guid, AlignmentId As Guid, Station1 As Double, Station2 As Double)
        Dim PointDataSet As PointDataSet
        Dim Project As Project
        Dim Section As Section
        Dim Alignment As Alignment
        Dim SectionSurfaceValue As SectionSurfaceValue
        Dim OldSectionValue As SectionSurfaceValue
        Dim Value As Single
        Dim Order As Integer
        Dim AValue As Single
        Dim bValue As Single
        Dim NoOrder As Boolean
        Try
            Cursor = Cursors.WaitCursor
            PointDataSet = New PointDataSet With {
                .ConnectData = ConnectData,
                .MetaDB = DB.DBFormat.MetaDB
            }
            cFormMain.Msg.Text = "Loading Data"
            Application.DoEvents()
            ' Clears the stored surface values on the form's current Section before they are
            ' rebuilt.
            Me.Section.ClearSurfaceValues()
            PointDataSet.LoadDataByProjectId8s(ProjectId, SectionId, AlignmentId, Station1, Station2)
            ' Only the first project is used, since the load is filtered to a single ProjectId.
            Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            cFormMain.Msg.Text = "Loading Surfaces"

            ' The maximum is the surface count, but the bar advances once per surface for every
            ' section, so several sections push it past that maximum.
            cFormMain.ProgressBegin("Loading Surfaces: ", 1, Project.Surfaces.Count)
            NoOrder = False
            For Each Section In Project.Sections
                ' Builds the alignment whose vertices are sampled below, with the spacing derived
                ' from Section.Interval through nz.
                Section.AddAlignment(nz(Section.Interval, 100, -999))
                Alignment = Section.Alignment
                ' Surfaces are processed in Sequence order, and OldSectionValue is reset for each
                ' one so that a run never continues across surfaces.
                For Each Surface In (From Surface In Project.Surfaces Order By Surface.Sequence)
                    OldSectionValue = Nothing
                    cFormMain.ProgressIncrement(Surface.bag, 1)
                    ' Loads only this surface's values that lie near this section and alignment; a
                    ' surface with none is skipped.
                    PointDataSet.LoadDataByProjectId8s(Surface, Section, Alignment)
                    If Not Surface.NoOrder Then
                        NoOrder = True
                    End If
                    If Surface.SurfaceValues.Count > 0 Then
                        For Each AlignmentVertex In Alignment.AlignmentVertices
                            ' GetValue reports whether a value was found within the search
                            ' distance of the vertex, and AValue receives that value.
                            If Surface.GetValue(AlignmentVertex.X, AlignmentVertex.Y, nz(Surface.Distance, 50, -999), AValue, bValue) Then
                                ' Order 0 marks the first vertex of a contiguous run of hits and 1
                                ' marks a continuation. For example, hits at vertices 1 and 2, a
                                ' miss at 3 and a hit at 4 give orders 0, 1, then 0 again.
                                If IsNothing(OldSectionValue) Then
                                    Order = 0
                                Else
                                    Order = 1
                                End If
                                SectionSurfaceValue = New SectionSurfaceValue(Section, Surface, AlignmentVertex, AValue, Order)
                                Section.SectionSurfaceValues.Add(SectionSurfaceValue)
                                OldSectionValue = SectionSurfaceValue
                            Else
                                If IsNothing(OldSectionValue) Then
                                Else
                                    ' A miss closes the run: the last recorded value gets TP 2 and
                                    ' its row is updated at once, and the reset makes the next hit
                                    ' start a new run. A run that reaches the final vertex keeps
                                    ' its TP unchanged.
                                    OldSectionValue.TP = 2
                                    OldSectionValue.UpdateRow()
                                    OldSectionValue = Nothing
                                End If
                            End If
                        Next
                    End If
                Next
            Next
            ' Saving the locally built project persists the section surface values added above.
            Project.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            cFormMain.Msg.Text = "Finished ..."
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
