' Loads the chosen project's point data into a new PointDataSet and takes the first project from
' it. The surface, alignment, section, area and model lists are then bound to that project's
' collections. The Loading flag makes this handler return at once while a load is in progress. It
' is cleared before the surface handler is called directly, and also in the catch, so a failed
' load does not block every later project choice.
Imports PointUtilities

Partial Public Class FormMBuilderImportSurface

    ''' <summary>
    ''' Loads the chosen project (alignments, areas, sections, models, surfaces and their data
    ''' sources) and fills the lists the import reads from it.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            If IsNothing(ProjectList.SelectedValue) Then Exit Sub
            Loading = True
            ProjectId = ProjectList.SelectedValue
            ' The metadata database is built only once and stored on DB.DBFormat, so later project
            ' loads reuse it.
            If IsNothing(DB.DBFormat.MetaDB) Then
                DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)
            End If
            PointDataSet = New PointUtilities.PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByProjectId8a(ProjectId)
            ' Projects(0) needs the load by ProjectId to give at least one project; an empty
            ' result throws and is reported by the catch.
            Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            SurfaceList.Text = ""
            ' Surfaces with the same Sequence are ordered by bag.
            SurfaceList.DataSource = Project.Surfaces.OrderBy(Function(Surface) Surface.Sequence).ThenBy(Function(Surface) Surface.bag)
            SurfaceList.ValueMember = "SurfaceId"
            SurfaceList.DisplayMember = "Display"
            AlignmentList.DataSource = Project.Alignments.OrderBy(Function(Alignment) Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"
            SectionList.DataSource = Project.Sections.OrderBy(Function(S) S.SectionName).ToList
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "SectionName"
            AreaList.DataSource = Project.Areas.OrderBy(Function(Area) Area.Area)
            AreaList.ValueMember = "AreaId"
            AreaList.DisplayMember = "Area"
            ModelList.DataSource = Project.Models.OrderBy(Function(Model) Model.Model)
            ModelList.ValueMember = "ModelId"
            ModelList.DisplayMember = "Model"
            Loading = False
            ' Called by hand after Loading is cleared, so the surface-dependent state follows the
            ' new surface list.
            SurfaceList_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            Loading = False
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
