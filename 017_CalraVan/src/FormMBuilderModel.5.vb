' Writes stratum depths onto boreholes by sampling model surfaces at each point's position, and
' keeps a tree view and property grid in step with the selected model object. Option Compare Text
' makes string comparisons ignore case, so a Surface.TB of "t" also counts as a top. Both import
' handlers read form-level fields (ModelBlock, Model, Selection, ProjectId) that
' TreeView_SelectedNodeChanged sets when a node is picked. A user must therefore select a block or
' selection in the tree before running an import. Checkbox changes in the tree are saved straight
' to the tagged object and then re-shown through the property grid.
Option Compare Text

Imports Telerik.WinControls.UI
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.ComponentModel

Imports System.Net.Http
Imports System.Collections.Generic
Imports System.Security.Cryptography

Imports MetaDataUtilities2
Imports PointUtilities
Imports SystemUtilities2
Imports ChartUtilities2
Imports SegYUtilities
Imports DBUtilities
Imports ProjectionUtilities
Imports LogUtilities
Imports MailUtilities3
Partial Public Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

#Region "Import"
    ''' <summary>
    ''' Loads the points inside the selected block's rectangle (xi1, yi1 to xi2, yi2) and samples
    ''' every surface at each point in Sequence order. Each sample becomes a depth below the point's
    ''' Z1, which then creates, updates or removes the stratum for the chosen interpretation and
    ''' layer. Strata whose bottoms are still unset are then closed against the next stratum or the
    ''' point bottom.
    ''' </summary>
    Private Sub bWriteStrataToPointsUsingModelBlock_Click(sender As Object, e As EventArgs) Handles bWriteStrataToPointsUsingModelBlock.Click
        Try
            Dim Node As RadTreeNode = TreeView.SelectedNode
            If IsNothing(Node) Then Exit Sub
            Dim Interpretation As String = InterpretationList.SelectedValue

            ' ModelBlock is only filled when a ModelBlock node has been selected in the tree.
            If IsNothing(ModelBlock) Then
                MsgBox("Select Block", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor

            Dim PointDataSet = New PointUtilities.PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            ' Model is taken from the block so that SelectionId below belongs to the block's own
            ' model, not to whatever model was last picked.
            Model = ModelBlock.Model

            cFormMain.Msg.Text = "Loading Data"
            Application.DoEvents()
            ' An empty SelectionId means the model has no selection, so the overload without a
            ' selection id loads by rectangle alone.
            If Model.SelectionId = Guid.Empty Then
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, ModelBlock.xi1, ModelBlock.yi1, ModelBlock.xi2, ModelBlock.yi2, "", False)
            Else
                PointDataSet.LoadDataByProjectId8c(ProjectList.SelectedValue, Model.SelectionId, ModelBlock.xi1, ModelBlock.yi1, ModelBlock.xi2, ModelBlock.yi2, "", False)
            End If
            ' Only the first project built from the loaded data is processed.
            Dim Project As Project = New ProjectList(PointDataSet).Projects(0)
            Project.LayerSeries = New layerSeries(ConnectData, Project.SeriesId, DB.DBFormat.MetaDB)

            cFormMain.Msg.Text = "Loading Strata"
            cFormMain.ProgressBegin("Loading Strata: ", 1, PointDataSet.PointsDataTab.Rows.Count)
            ' Each surface's layer is resolved once before the point loop; Find yields Nothing
            ' when no layer has that id, which is why the debug output below checks for it.
            For Each surface As Surface In Project.Surfaces.OrderBy(Function(s) s.Sequence)
                surface.Layer = Project.LayerSeries.Layers.Find(Layer.FindByLayerId(surface.LayerId))
            Next

            For Each DataRow As DataRow In PointDataSet.PointsDataTab.Rows
                Dim Point As Point = New Point(Project, DataRow)
                cFormMain.ProgressIncrement("Point: " & Point.PointNo, 1)
                ' Aborting exits the Sub, so Project.Save is skipped, while the Finally block
                ' still resets the message, progress bar and cursor.
                If cFormMain.Abort Then Exit Sub

                For Each Surface As Surface In Project.Surfaces.OrderBy(Function(s) s.Sequence)
                    If Not IsNothing(Surface.Layer) Then
                        Debug.WriteLine(Point.PointNo & " " & Surface.Sequence.ToString & " " & Surface.Layer.Layer & " " & Surface.TB)
                    Else
                        Debug.WriteLine(Point.PointNo & " " & Surface.Sequence.ToString & " " & Surface.bag & " " & Surface.TB)

                    End If

                    Dim FRef As Single
                    Dim FRefZ As Single
                    ' GetValue fails when the surface has no value near the point within
                    ' Surface.Distance, and the surface is then skipped for this point. FRef is
                    ' the surface elevation; for example, Z1 = 12.5 and FRef = 9.237 give Depth =
                    ' 3.263, stored as 3.26.
                    If Surface.GetValue(Point.X1, Point.Y1, Surface.Distance, FRef, FRefZ) Then
                        Dim Depth As Single = Math.Round(Point.Z1 - FRef, 2)

                        Dim Stratum As Stratum = Point.Strata.Find(Stratum.FindByInterpretationAndLayer(Interpretation, Surface.LayerId))

                        ' A top surface lying deeper than the point's bottom means the borehole
                        ' never reaches that layer. For example, with Bottom = 10 and Depth =
                        ' 11.4, any existing stratum for it is deleted and dropped from the list.
                        If Surface.TB = "T" AndAlso Depth > Point.Bottom Then
                            If Not IsNothing(Stratum) Then
                                Stratum.Delete()
                                Point.Strata.Remove(Stratum)
                            End If
                        Else
                            ' Bottom surfaces only adjust a stratum a top surface already made or
                            ' loaded; they never create one.
                            If Surface.TB = "B" AndAlso IsNothing(Stratum) Then
                                Continue For
                            End If
                            If IsNothing(Stratum) Then
                                ' -999 marks a depth as unset; the gap filling below treats
                                ' anything under -10 as unset.
                                Stratum = New Stratum(Point, Interpretation, -999, -999, Surface.LayerId, 1)
                                Point.Strata.Add(Stratum)
                            End If

                            ' A top resets the bottom to unset, so a bottom surface later in
                            ' Sequence order or the gap filling must supply it. The Sequence
                            ' ordering is needed so that a B surface comes after its T.
                            If Surface.TB = "T" Then
                                Stratum.Depth1 = Depth
                                Stratum.Depth2 = -999
                            Else
                                Stratum.Depth2 = Depth
                            End If
                            Stratum.UpdateRow()
                        End If
                    End If
                Next

                ' Walks strata with Sequence >= 0 in order of top depth and gives each unset
                ' bottom the next stratum's top. For example, tops 0, 2.5 and 6 with no bottoms
                ' become 0–2.5, 2.5–6, and 6 down to Point.Bottom.
                Dim LastStratum As Stratum = Nothing
                For Each Stratum As Stratum In Point.Strata.Where(Function(s As Stratum) s.Sequence >= 0).OrderBy(Function(s) s.Depth1)
                    If Not IsNothing(LastStratum) Then
                        ' The next stratum's top must itself be set (not -999) before it is used
                        ' as a bottom.
                        If Stratum.Depth1 >= -10 AndAlso LastStratum.Depth2 < -10 Then
                            LastStratum.Depth2 = Stratum.Depth1
                            LastStratum.UpdateRow()
                        End If
                    End If
                    LastStratum = Stratum
                Next
                If Not IsNothing(LastStratum) AndAlso LastStratum.Depth2 < -10 Then
                    LastStratum.Depth2 = Point.Bottom
                    LastStratum.UpdateRow()
                End If
            Next
            ' All point changes are saved together once every point has been processed.
            Project.Save()
        Catch ex As Exception
        Finally
            cFormMain.Msg.Text = "Finished ..."
            cFormMain.ProgressEnd()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' For each point listed in the selected selection, loads that point from its own project in a
    ''' small window around it. It also loads the surfaces of the project chosen in ProjectList over
    ''' the same window, then writes one stratum per sampled surface. Here strata are matched by
    ''' layer number (the surface Sequence) rather than layer id. Bottoms may create strata, and
    ''' there is no deletion below the point bottom and no gap filling.
    ''' </summary>
    Private Sub bWriteStrataToPointsUsingSelection_Click(sender As Object, e As EventArgs) Handles bWriteStrataToPointsUsingSelection.Click
        Try
            Dim Interpretation As String = InterpretationList.SelectedValue
            ProjectId = ProjectList.SelectedValue
            If IsNothing(Selection) Then
                MsgBox("Select Selection", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Cursor = Cursors.WaitCursor
            cFormMain.Msg.Text = "Loading Data"
            Application.DoEvents()

            Dim Err As String = ""
            ' Lists qryPoints rows whose PointId appears in SelectionIds under the selection's id,
            ' written in braced Guid form.
            Dim DataTable = New dbTable(ConnectData,
                    "SELECT " & "qryPoints" & ".* FROM " & "qryPoints" & " WHERE " & "qryPoints" & ".PointId IN (" &
                    "SELECT " & "Id" & " FROM " & "SelectionIds" & " WHERE " & "SelectionId" & " = '{" &
                    Selection.SelectionId.ToString & "}')", "Points", True, False, Err, Nothing).DataTable

            cFormMain.Msg.Text = "Loading Strata"
            cFormMain.ProgressBegin("Loading Strata: ", 1, DataTable.Rows.Count)
            For Each DataRow As DataRow In DataTable.Rows
                Dim PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                ' The window is ±2 around the point, for example x1 = 1000 gives 998 to 1002, so
                ' the point itself and any close neighbours are loaded.
                PointDataSet.LoadDataByProjectId8f(DataRow("ProjectId"), DataRow("PointId"), DataRow.Item("x1") - 2, DataRow.Item("y1") - 2, DataRow.Item("x1") + 2, DataRow.Item("y1") + 2, "", False)

                Dim Project As Project = New ProjectList(PointDataSet).Projects(0)

                Dim PointDataSet2 = New PointUtilities.PointDataSet
                PointDataSet2.ConnectData = ConnectData
                PointDataSet2.MetaDB = DB.DBFormat.MetaDB
                ' This load uses the form's ProjectId, so the surfaces come from the chosen
                ' project while the points in Project may belong to another one.
                PointDataSet2.LoadDataByProjectId8f(ProjectId, DataRow("PointId"), DataRow.Item("x1") - 2, DataRow.Item("y1") - 2, DataRow.Item("x1") + 2, DataRow.Item("y1") + 2, "", False)
                Dim Project2 As Project = New ProjectList(PointDataSet2).Projects(0)
                ' Count is reset per selection row and shared by all points loaded for that row.
                Dim Count As Integer = 0

                For Each Point As Point In Project.Points
                    cFormMain.ProgressIncrement("Point: " & Point.PointNo, 1)
                    If cFormMain.Abort Then Exit Sub
                    For Each Surface As Surface In Project2.Surfaces.OrderBy(Function(s) s.Sequence)
                        Debug.WriteLine(Project.ProjectNo & " " & Point.PointNo & " " & Surface.Sequence.ToString & " " & Surface.bag & " " & Surface.SurfaceValues.Count.ToString)
                        Dim FRef As Single
                        Dim FRefZ As Single
                        If Surface.GetValue(Point.X1, Point.Y1, Surface.Distance, FRef, FRefZ) Then
                            Dim Depth As Single = Math.Round(Point.Z1 - FRef, 2)
                            Dim Stratum As Stratum = Point.Strata.Find(Stratum.FindByInterpretationAndLayerNo(Interpretation, Surface.Sequence))
                            If IsNothing(Stratum) Then
                                Stratum = New Stratum(Point, Interpretation, -999, -999, Surface.Sequence, Surface.bag, "")
                                Point.Strata.Add(Stratum)
                            End If

                            If Surface.TB = "T" Then
                                Stratum.Depth1 = Depth
                                Stratum.Depth2 = -999
                            Else
                                Stratum.Depth2 = Depth
                            End If
                            ' Keeps the sampled surface elevation and the surface's bag text on
                            ' the stratum alongside the depth.
                            Stratum.FRefZ = FRef
                            Stratum.Description = Surface.bag

                            Stratum.UpdateRow()
                            Count += 1
                        End If
                    Next

                    If Count = 0 Then
                        Debug.WriteLine(Point.Project.ProjectNo & " " & Point.PointNo & " - No values found")
                    End If
                Next
                ' Each selection row's project is saved before the next row is loaded.
                Project.Save()
            Next
        Catch ex As Exception
        Finally
            cFormMain.Msg.Text = "Finished ..."
            cFormMain.ProgressEnd()
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "TreeView, PropertyGrid"
    ''' <summary>
    ''' Copies a checkbox state to the Active flag of the object tagged on the tree's selected node
    ''' and saves it, then recolours the tree and refreshes the property grid.
    ''' </summary>
    Private Sub TreeView_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles TreeView.NodeCheckedChanged
        Try
            Dim Node As RadTreeNode = TreeView.SelectedNode
            If TypeOf Node.Tag Is Model Then
                Dim Section As Model = Node.Tag
                Section.Active = Node.Checked
                Section.Save()
            ElseIf TypeOf Node.Tag Is ModelBlock Then
                Dim ModelBlock As ModelBlock = Node.Tag
                ModelBlock.Active = Node.Checked
                ModelBlock.Save()

            ElseIf TypeOf Node.Tag Is Alignment Then
                Dim Alignment As Alignment = Node.Tag
                Alignment.Active = Node.Checked
                Alignment.Save()
            ElseIf TypeOf Node.Tag Is Area Then
                Dim Area As Area = Node.Tag
                Area.Active = Node.Checked
                Area.Save()
            ElseIf TypeOf Node.Tag Is Section Then
                Dim Section As Section = Node.Tag
                Section.Active = Node.Checked
                Section.Save()
            ElseIf TypeOf Node.Tag Is Surface Then
                Dim Surface As Surface = Node.Tag
                Surface.Active = Node.Checked
                Surface.Save()
            ElseIf TypeOf Node.Tag Is SurfaceLayer Then
                Dim SurfaceLayer As SurfaceLayer = Node.Tag
                SurfaceLayer.Active = Node.Checked
                SurfaceLayer.Save()
            End If
            ColorNodes(TreeView)
            ' The selection handler is re-run with these event args so the grid shows the changed
            ' Active value.
            TreeView_SelectedNodeChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the recursive recolouring at the root nodes. Nodes without a checkbox keep their
    ''' colour, checked nodes turn black and unchecked ones gray; the overload below walks each
    ''' node's children depth first.
    ''' </summary>
    Sub ColorNodes(ByVal TreeView As RadTreeView)

        For Each Node As RadTreeNode In TreeView.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then
            ElseIf Node.Checked Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub

    Sub ColorNodes(ByVal TreeNode As RadTreeNode)

        For Each Node As RadTreeNode In TreeNode.Nodes
            If Node.CheckType = CheckType.NoCheckBox Then
            ElseIf Node.Checked Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub

    ''' <summary>
    ''' Fixes the grid's appearance, then builds a property store for the tagged object's type. The
    ''' object is stored in the matching form field, which the import handlers later read, and the
    ''' matching drop-down list is synced where one exists.
    ''' </summary>
    Private Sub TreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles TreeView.SelectedNodeChanged
        Dim SelectedGridItem As String = ""
        Try
            Dim Node As RadTreeNode = e.Node
            If IsNothing(Node) Then Exit Sub
            Node.Expand()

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

            ' The name of the currently selected grid row is remembered so the same property stays
            ' selected after the grid is rebuilt for another object.
            If Not IsNothing(PropertyGrid.SelectedGridItem) Then SelectedGridItem = PropertyGrid.SelectedGridItem.Name

            If TypeOf e.Node.Tag Is Project Then
                PropertyGrid.SelectedObject = Nothing
            ElseIf TypeOf e.Node.Tag Is Alignment Then
                Alignment = e.Node.Tag
                AlignmentList.SelectedValue = Alignment.AlignmentId
                PropertyGrid.SelectedObject = AlignmentPropertyStore(Alignment)

            ElseIf TypeOf e.Node.Tag Is Area Then
                Area = e.Node.Tag
                PropertyGrid.SelectedObject = AreaPropertyStore(Area)

            ElseIf TypeOf e.Node.Tag Is Section Then
                Section = e.Node.Tag
                SectionList.SelectedValue = Section.SectionId
                PropertyGrid.SelectedObject = SectionPropertyStore(Section)
            ElseIf TypeOf e.Node.Tag Is Selection Then
                Selection = e.Node.Tag
                SelectionList.SelectedValue = Selection.SelectionId
                PropertyGrid.SelectedObject = SelectionPropertyStore(Selection)
            ElseIf TypeOf e.Node.Tag Is Surface Then
                Surface = e.Node.Tag
                PropertyGrid.SelectedObject = SurfacePropertyStore(Surface)

            ElseIf TypeOf e.Node.Tag Is SurfaceLayer Then
                SurfaceLayer = e.Node.Tag
                PropertyGrid.SelectedObject = SurfaceLayerPropertyStore(SurfaceLayer)
            ElseIf TypeOf e.Node.Tag Is Model Then
                Model = e.Node.Tag
                ModelList.SelectedValue = Model.ModelId
                PropertyGrid.SelectedObject = ModelPropertyStore(Model)

            ElseIf TypeOf e.Node.Tag Is ModelBlock Then
                ModelBlock = e.Node.Tag
                ' Selecting a block also makes its owning model current, so both lists point at
                ' the same model.
                Model = ModelBlock.Model
                ModelList.SelectedValue = Model.ModelId
                ModelBlockList.SelectedValue = ModelBlock.BlockId
                PropertyGrid.SelectedObject = ModelBlockPropertyStore(ModelBlock)
            Else
                PropertyGrid.SelectedObject = Nothing
            End If
            ' Keeps the source object with the grid whatever its type, including untyped nodes
            ' that show no properties.
            PropertyGrid.Tag = e.Node.Tag
            ' The remembered row is reselected only if the new object has a property of that name.
            If SelectedGridItem <> "" Then
                For Each PropertyGridItem As PropertyGridItem In PropertyGrid.Items
                    If PropertyGridItem.Name = SelectedGridItem Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items.Item(SelectedGridItem)
                        Exit For
                    End If
                Next
            End If
            ' Categorized sorting is switched on only after the items exist, grouping them under
            ' their category strings such as "01. Data".
            PropertyGrid.PropertySort = PropertySort.Categorized

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Exposes the alignment's fields as editable grid items in one category; on any error the grid
    ''' gets Nothing and shows no properties.
    ''' </summary>
    Private Function AlignmentPropertyStore(Alignment As Alignment) As RadPropertyStore
        Try
            Dim PropertyStore As New RadPropertyStore
            PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "ProjectId", Alignment.ProjectId, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "AlignmentId", Alignment.AlignmentId, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Alignment", Alignment.Alignment, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", Alignment.Description, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(Double), "Station1", Alignment.Station1, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(Double), "Station2", Alignment.Station2, "", "01. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Active", Alignment.Active, "", "01. Data"))

            Return PropertyStore

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the edited values back by the same names AlignmentPropertyStore used, so both methods
    ''' must keep their item names in step; the alignment is saved only after every field has been
    ''' copied.
    ''' </summary>
    Public Sub GetAlignmentPropertyStore(ps As Telerik.WinControls.UI.RadPropertyStore, Alignment As Alignment)
        Try
            Alignment.ProjectId = ps("ProjectId").Value
            Alignment.AlignmentId = ps("AlignmentId").Value
            Alignment.Alignment = ps("Alignment").Value
            Alignment.Description = ps("Description").Value
            Alignment.Station1 = ps("Station1").Value
            Alignment.Station2 = ps("Station2").Value
            Alignment.Active = ps("Active").Value
            Alignment.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
