' A form for picking a CalraVan database and project, editing project and point records, creating
' or deleting points and placing them on the open map window. Choosing a database loads the
' Projects table; choosing a project loads its Project object, either from the map's MapProject or
' from the database through a PointDataSet, and fills lookup lists filtered by the project's
' Setup; choosing a point copies its values into the edit fields. The Loading flag is shared by
' these handlers: while lists are rebound it makes cascading selection events return early, and
' the outer method then calls the next handler once itself. Map actions create or reuse a
' MapProject on GlobalSettings.cFormMap and ask that form to add, reload or redraw. Option Compare
' Text makes every string comparison here case-insensitive, including the "CalraVan" and "DK"
' checks.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2
Imports SystemUtilities2
Public Class FormAddPoint
    Private Sys As sysDefinition
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    ''' <summary>
    ''' True while lists are being rebound; ProjectList_SelectedValueChanged and
    ''' PointTypeList_SelectedIndexChanged return at once while it is set.
    ''' </summary>
    Private Loading As Boolean
    ''' <summary>
    ''' The project being edited. It is either the map's in-memory MapProject.Project or one freshly
    ''' loaded from the database.
    ''' </summary>
    Private Project As PointUtilities.Project
    Private Point As PointUtilities.Point
    ''' <summary>
    ''' Set only when the project is loaded from the database, so after a map-sourced project it
    ''' still holds the previously loaded data set.
    ''' </summary>
    Private PointDataSet As PointUtilities.PointDataSet
    Private ProjectId As Guid
    Private Map As MapUtilities2.Map
    Private MapProject As MapUtilities2.MapProject
    Private FormMap As CalraVan.FormMap
    ''' <summary>
    ''' ProjectsTable keeps the loaded query so new rows can be saved back; ProjectsTab is its
    ''' DataTable with an added Display column that is bound to ProjectList.
    ''' </summary>
    Private ProjectsTable As DBUtilities.dbTable
    Private ProjectsTab As DataTable

    Public Sub New(Sys As sysDefinition)
        Dim se As String = ""
        Dim s As String = ""
        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.Sys = Sys
            Call Language()

            ' Only active databases of the CalraVan format are offered. Without that format the
            ' form stays empty and DB remains unset.
            Dim DBFormatFound As MetaDataUtilities2.DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(DBFormatFound) Then Exit Sub
            DBList.DataSource = (From DB As MetaDataUtilities2.DB In DBFormatFound.DBList _
            Where DB.DBActive Order By DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' The map window is optional; without it Map stays Nothing and only database editing
            ' is available.
            FormMap = GlobalSettings.cFormMap
            If Not IsNothing(FormMap) Then
                Map = FormMap.Map
            End If
            ' The database preselection prefers the map's current project database, then the
            ' database of the open data form, and otherwise leaves the list unselected.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.MapProject) Then
                DB = FormMap.MapProject.DB
                DBList.SelectedValue = DB.DBShort
            ElseIf Not IsNothing(GlobalSettings.cFormData) Then
                DB = GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If
            Loading = False
            ' Called explicitly so the project list is filled once, even when no preselection
            ' changed the value and no event was raised.
            Call DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sys.Setup "DK" (any letter case) selects Danish captions. Any other value selects English,
    ''' and the project buttons then keep their designer captions.
    ''' </summary>
    Private Sub Language()
        If Sys.Setup = "DK" Then
            Text = "Opret Punkt"
            lblDB.Text = "Database:"
            lblProjectData.Text = "Projekt Data:"
            lblProjectList.Text = "Projekt - Liste:"
            lblProjectNo.Text = "Projektnr:"
            lblTitle.Text = "Titel:"
            bNewProject.Text = "Nyt Projekt"
            bUpdateProject.Text = "Opdater"
            bDigitizeProject.Text = "Digitaliser"
            lblPointList.Text = "Punkt - Liste:"
            LblPointNo.Text = "Punkt:"
            LblPointTypeList.Text = "Punkttype:"
            LblPointStatusList.Text = "Punktstatus:"
            LblCoordinateMethodList.Text = "Koordinatmetode:"
            bNewPoint.Text = "Nyt Punkt"
            bDeletePoint.Text = "Slet Punkt"
            bUpdatePoint.Text = "Opdater"
            bDigitizePoint.Text = "Digitaliser"
            bExit.Text = "Exit"
        Else
            Text = "Add Point"
            lblDB.Text = "Database:"
            lblProjectData.Text = "Project Data:"
            lblProjectList.Text = "Project - List:"
            lblProjectNo.Text = "Projekt No.:"
            lblTitle.Text = "Title:"
            lblPointList.Text = "Point:"
            LblPointNo.Text = "Point No.:"
            LblPointTypeList.Text = "Point Type:"
            LblPointStatusList.Text = "Point Status:"
            LblCoordinateMethodList.Text = "Coordinate Method:"
            bNewPoint.Text = "New Point"
            bDeletePoint.Text = "Delete Point"
            bUpdatePoint.Text = "Opdater"
            bDigitizePoint.Text = "Digitize"
            bExit.Text = "Exit"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the project list for the selected database and preselects a project. The database's
    ''' connection string is kept in ConnectData, which every later query on this form uses.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim s As String = ""
        Dim Row As Object
        Try
            Loading = True
            ' The list is bound to MetaDataUtilities2.DB objects, so the bound item is the DB
            ' itself.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            Call ClearPoint()
            ProjectsTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Projects ORDER BY ProjectNo", "Projects", True, False, s, Nothing)
            ProjectsTab = ProjectsTable.DataTable
            ProjectsTab.Columns.Add("Display")
            For Each Row In ProjectsTab.Rows
                ' Builds the shown text "ProjectNo - Title"; for example ProjectNo 1234 with an
                ' empty title gives "1234 - ".
                Row("Display") = Utilities.Strings.nz(Row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(Row("Title"), ""))
            Next
            ProjectList.DataSource = ProjectsTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            ' Project preselection order: the map's MapProject, then the map's Project, then the
            ' current row of the data form if that form uses the same database and its table has a
            ' ProjectId column.
            If Not IsNothing(GlobalSettings.cFormMap) AndAlso Not IsNothing(GlobalSettings.cFormMap.MapProject) Then
                ProjectList.SelectedValue = GlobalSettings.cFormMap.MapProject.ProjectId
            ElseIf Not IsNothing(GlobalSettings.cFormMap) AndAlso Not IsNothing(GlobalSettings.cFormMap.Project) Then
                ProjectList.SelectedValue = GlobalSettings.cFormMap.Project.ProjectId
            ElseIf Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DB.DBShort = DB.DBShort AndAlso GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
            End If
            ' Loading is cleared only after binding and preselection, so the project handler runs
            ' exactly once, through the explicit call below.
            Loading = False
            Call Me.ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try
    End Sub


    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Me.Close()
        Else
            Dim HostWindow As HostWindow = Me.Parent
            HostWindow.Close()
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected project, fills the project fields, the point list and the three lookup
    ''' lists, and then shows the first selected point. ClearPoint runs first so that fields from
    ''' the previous project never remain when the selection is empty.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim s As String = ""
        Dim PointTypeTab, ResultPhaseTable, CoordinateMethodsTab As DataTable
        Dim TaskRow, StatusRow, CoordinateMethodRow As DataRow

        Try
            If Loading Then
                Exit Sub
            End If

            Call ClearPoint()
            If IsNothing(ProjectList.SelectedValue) Then
                Exit Sub
            End If
            ProjectId = ProjectList.SelectedValue
            Project = Nothing
            ' A project already shown on the map is reused, so edits here act on the same Project
            ' object the map draws, and the map's current MapProject switches to it.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.Map.MapProjects) Then
                MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
                If Not IsNothing(MapProject) Then
                    FormMap.MapProject = MapProject
                    Project = MapProject.Project
                End If
            End If
            If IsNothing(Project) Then
                ' Metadata is loaded once per database format and cached on DB.DBFormat, so every
                ' database of that format shares it. DoEvents lets the status text and cursor
                ' paint before the slow load.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)
                ' The data set is loaded for this single ProjectId, so the first entry of the
                ' ProjectList is taken as the project.
                Project = (New PointUtilities.ProjectList(PointDataSet)).Projects(0)
            End If
            ProjectNo.Text = Project.ProjectNo
            Title.Text = Project.Title
            ProjectX1.Text = Project.X1
            ProjectY1.Text = Project.Y1
            PointList.DataSource = (From Point As PointUtilities.Point In Project.Points Order By Point.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"

            ' Loading is set again so that binding the lookup lists does not run the point type
            ' handler until all three lists are ready.
            Loading = True
            ' Guid.ToString gives the plain hyphenated form, so braces are added around it inside
            ' the SQL text. The join limits point types to those sharing the project's Setup.
            PointTypeTab = New DBUtilities.dbTable(ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup WHERE Projects.ProjectId = {" + ProjectId.ToString + "} Order By PointTypes.PointType", "PointTypes", True, False, s, Nothing).DataTable
            PointTypeTab.Columns.Add("Display")
            For Each TaskRow In PointTypeTab.Rows
                TaskRow("Display") = Utilities.Strings.nz(TaskRow("PointType"), "") + " - " + Utilities.Strings.nz(TaskRow("Description"), "")
            Next

            PointTypeList.DataSource = PointTypeTab
            PointTypeList.ValueMember = "PointType"
            PointTypeList.DisplayMember = "Display"
            ' Each default selection sits in its own Try so that a failure setting one default
            ' does not abort loading the remaining lists.
            Try
                PointTypeList.SelectedValue = "B"
            Catch exx As Exception
            End Try

            ResultPhaseTable = New DBUtilities.dbTable(ConnectData, "SELECT PointStatus.* FROM Projects INNER JOIN PointStatus ON Projects.Setup = PointStatus.Setup WHERE Projects.ProjectId = {" + ProjectId.ToString + "} Order By PointStatus.Status", "PointStatus", True, False, s, Nothing).DataTable
            ResultPhaseTable.Columns.Add("Display")
            For Each StatusRow In ResultPhaseTable.Rows
                StatusRow("Display") = Utilities.Strings.nz(StatusRow("Status"), "").ToString + " - " + Utilities.Strings.nz(StatusRow("Description"), "")
            Next

            PointStatusList.DataSource = ResultPhaseTable
            PointStatusList.ValueMember = "Status"
            PointStatusList.DisplayMember = "Display"
            Try
                PointStatusList.SelectedValue = 10
            Catch exx As Exception
            End Try

            CoordinateMethodsTab = New DBUtilities.dbTable(ConnectData, "SELECT PointCoordinateMethods.* FROM Projects INNER JOIN PointCoordinateMethods ON Projects.Setup = PointCoordinateMethods.Setup WHERE Projects.ProjectId = {" + ProjectId.ToString + "} Order By PointCoordinateMethods.CoordinateMethod", "PointCoordinateMethods", True, False, s, Nothing).DataTable
            CoordinateMethodsTab.Columns.Add("Display")
            For Each CoordinateMethodRow In CoordinateMethodsTab.Rows
                CoordinateMethodRow("Display") = Utilities.Strings.nz(CoordinateMethodRow("CoordinateMethod"), "").ToString + " - " + Utilities.Strings.nz(CoordinateMethodRow("Description"), "")
            Next

            CoordinateMethodList.DataSource = CoordinateMethodsTab
            CoordinateMethodList.ValueMember = "CoordinateMethod"
            CoordinateMethodList.DisplayMember = "Display"
            Try
                CoordinateMethodList.SelectedValue = "F"
            Catch ex As Exception

            End Try

            Loading = False
            ' The point handler runs first and overwrites the lookup defaults with the selected
            ' point's values, if there is one. The point type handler then derives Prefix from the
            ' type that ends up selected.
            Call PointList_SelectedValueChanged(sender, e)
            Call PointTypeList_SelectedIndexChanged(sender, Nothing)
            ' A negative Projection1 is treated as an unset projection and only produces a
            ' warning; the form stays usable.
            If Project.Projection1 < 0 Then MsgBox("Projection is missing on project: " + Project.ProjectNo + " - " + Project.Title, MsgBoxStyle.Critical)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub PointList_SelectedValueChanged(sender As Object, e As EventArgs) Handles PointList.SelectedValueChanged

        Call RefreshPoint()

    End Sub

    ''' <summary>
    ''' Copies the selected point into the edit fields and sets the Point field, which the update,
    ''' delete and digitize actions act on. With nothing selected, SelectedItem is Nothing, the
    ''' exception is caught, and the fields keep whatever ClearPoint left.
    ''' </summary>
    Public Sub RefreshPoint()
        Try
            Point = PointList.SelectedItem.DataBoundItem
            PointNo.Text = Point.PointNo
            PointTypeList.SelectedValue = Point.PointType
            PointStatusList.SelectedValue = Point.Status
            CoordinateMethodList.SelectedValue = Point.CoordinateMethod1
            X1.Text = Point.X1
            Y1.Text = Point.Y1
            Z1.Text = Point.Z1
        Catch ex As Exception

        End Try

    End Sub
    Private Sub bDigitizeProject_Click(sender As Object, e As EventArgs) Handles bDigitizeProject.Click
        Call CreateProject()
    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bDigitizePoint.Click
        CreatePoint()
    End Sub
    ''' <summary>
    ''' Needs an open map window. It makes sure the map holds a MapProject for ProjectId and that
    ''' the map has a current Project, then hands the selected Point to FormMap.AddPoint. The
    ''' MapProject defaults here match those in CreateProject and bAdd2Map_Click, so a change to one
    ''' should be made in all three.
    ''' </summary>
    Private Sub CreatePoint()
        Try
            If IsNothing(FormMap) OrElse FormMap.IsDisposed Then
                MsgBox("This function requires an open map", MsgBoxStyle.Critical)
                Exit Sub
            End If
            MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
            If IsNothing(MapProject) Then
                ' A new MapProject gets fixed layer choices (points, areas, alignments, phases and
                ' sections on; circles, strata, intakes and water levels off) and is saved before
                ' being added to the map's list.
                MapProject = New MapUtilities2.MapProject(Map, ProjectId)
                MapProject.DBId = DB.DBId
                MapProject.Title = ProjectList.Text
                MapProject.IncludeProjectPhases = True
                MapProject.IncludeAreas = True
                MapProject.IncludeAlignments = True
                MapProject.IncludePoints = True
                MapProject.IncludeCircles = False
                MapProject.CircleWidth = 10
                MapProject.CircleScale = 20
                MapProject.IncludeStrata = False
                MapProject.IncludeIntakes = False
                MapProject.IncludeWaterLevels = False
                MapProject.IncludeSections = True
                MapProject.UsePrimaryCoordinates = True
                MapProject.Save()
                Map.MapProjects.Add(MapProject)
            End If
            If IsNothing(FormMap.Project) Then
                ' Only when the map has no current project is one built from the current
                ' PointDataSet at index 0 and assigned to the map.
                Project = New PointUtilities.Project(PointDataSet, 0)
                FormMap.Project = Project
            End If

            FormMap.AddPoint(DB, Point)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Same preparation as CreatePoint, but it ends with FormMap.AddProject for the whole Project
    ''' instead of a single point.
    ''' </summary>
    Private Sub CreateProject()
        Try
            If IsNothing(FormMap) OrElse FormMap.IsDisposed Then
                MsgBox("This function requires an open map", MsgBoxStyle.Critical)
                Exit Sub
            End If
            MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
            If IsNothing(MapProject) Then
                MapProject = New MapUtilities2.MapProject(Map, ProjectId)
                MapProject.DBId = DB.DBId
                MapProject.Title = ProjectList.Text
                MapProject.IncludeProjectPhases = True
                MapProject.IncludeAreas = True
                MapProject.IncludeAlignments = True
                MapProject.IncludePoints = True
                MapProject.IncludeCircles = False
                MapProject.CircleWidth = 10
                MapProject.CircleScale = 20
                MapProject.IncludeStrata = False
                MapProject.IncludeIntakes = False
                MapProject.IncludeWaterLevels = False
                MapProject.IncludeSections = True
                MapProject.UsePrimaryCoordinates = True
                MapProject.Save()
                Map.MapProjects.Add(MapProject)
            End If
            If IsNothing(FormMap.Project) Then
                Project = New PointUtilities.Project(PointDataSet, 0)
                FormMap.Project = Project
            End If

            FormMap.AddProject(DB, Project)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Reloads the Projects table after a change so the Display texts are current, then reselects
    ''' ProjectId. Because Loading is already False when SelectedValue is set, a change of selection
    ''' runs the project handler. Afterwards Project is reloaded directly from the database.
    ''' </summary>
    Public Sub RefreshProject()
        Dim s As String = ""
        Dim Row As Object

        Try
            ProjectsTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Projects ORDER BY ProjectNo", "Projects", True, False, s, Nothing)
            ProjectsTab = ProjectsTable.DataTable
            ProjectsTab.Columns.Add("Display")
            For Each Row In ProjectsTab.Rows
                Row("Display") = Utilities.Strings.nz(Row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(Row("Title"), ""))
            Next
            Loading = True
            ProjectList.DataSource = ProjectsTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            Loading = False
            ProjectList.SelectedValue = ProjectId
            PointDataSet = New PointUtilities.PointDataSet
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)
            Project = (New PointUtilities.ProjectList(PointDataSet)).Projects(0)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Converts a coordinate text to a Double, with -999 meaning empty or not numeric. For example
    ''' " 7 " gives 7 and "abc" gives -999. Val always reads "." as the decimal separator and stops
    ''' at the first character it cannot use, so "12.5" gives 12.5.
    ''' </summary>
    Private Function GetVal(ByVal s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then
                GetVal = -999
            ElseIf IsNumeric(s) Then
                Utilities.Strings.change(s, ",", ".")
                GetVal = Val(s)
            Else
                GetVal = -999
            End If
        Catch ex As Exception
            GetVal = -999
        End Try

    End Function
    ''' <summary>
    ''' Inserts and saves a new Projects row with a fresh ProjectId and then registers it on the map
    ''' through CreateProject. It depends on FormMap: if no map is open, the exception occurs before
    ''' the row is added, and nothing is saved.
    ''' </summary>
    Private Sub bNewProject_Click(sender As Object, e As EventArgs) Handles bNewProject.Click
        Dim s As String = ""

        Try
            Dim Row As DataRow = ProjectsTab.NewRow
            ProjectId = Guid.NewGuid
            Row("ProjectId") = ProjectId
            Row("ProjectNo") = "New Project"
            Row("Display") = "New Project"
            Row("Projection1") = FormMap.Map.MapProjection.Epsg
            ' Start coordinates are the map centre rounded to whole units; for example a centre X
            ' of 512345.6 is stored as 512346.
            Row("X1") = Math.Round(FormMap.MapBox.Map.Center.X, 0)
            Row("Y1") = Math.Round(FormMap.MapBox.Map.Center.Y, 0)
            Row("DateStart") = Now()
            Row("DateEnd") = Now()
            ' Fixed syntax and series ids and fixed strata settings are written into every new
            ' project.
            Row("SyntaxId") = Guid.Parse("{F6596E54-5A33-496D-9100-07D50927DA1D}")
            Row("Interpretation") = "T"
            Row("SeriesId") = Guid.Parse("{10816912-38AD-4375-8EAB-6A516E711302}")
            Row("AutoGenerateStrata") = True
            Row("AutoGenerateStrataAtSamples") = True
            Row("AutoGenerateStrataIgnoreNoMatch") = True
            Row("MaxInterpolationLength") = 2

            Row("Setup") = "DK"
            Row("Active") = True

            ProjectsTab.Rows.Add(Row)

            ' The row is saved before Rebind, so the list shows the stored row and the new
            ' ProjectId can be selected immediately.
            ProjectsTable.Save(s)

            ProjectList.Rebind()
            ProjectList.SelectedValue = ProjectId
            Call CreateProject()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Creates a point numbered from the Prefix text (nz supplies "B" as the fallback), takes type,
    ''' status and coordinate method from the lists, and saves it. Selecting the new PointId runs
    ''' RefreshPoint, which sets the Point field to the new point before CreatePoint uses that
    ''' field. The local Point declared here only shadows the field.
    ''' </summary>
    Private Sub bNewPoint_Click(sender As Object, e As EventArgs) Handles bNewPoint.Click

        Try
            Dim PointNo As String = Utilities.Strings.nz(Prefix.Text, "B")
            Dim Point As New PointUtilities.Point(Project, PointNo, Nothing)
            Point.Projection1 = Project.Projection1
            Point.PointType = PointTypeList.SelectedValue
            Point.Status = PointStatusList.SelectedValue
            Point.CoordinateMethod1 = CoordinateMethodList.SelectedValue
            ' The point is added to Project.Points before it is saved, so the rebound list below
            ' already contains it.
            Project.Points.Add(Point)
            Point.Save()
            PointList.DataSource = (From Point1 As PointUtilities.Point In Project.Points Order By Point1.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"
            PointList.SelectedValue = Point.PointId
            Call CreatePoint()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Deletes the current project and persists the deletion through the project's PointDataSet. It
    ''' then rebinds the point list and rebuilds the project's node in the map tree the same way
    ''' bDeletePoint_Click does.
    ''' </summary>
    Private Sub bDeleteProject_Click(sender As Object, e As EventArgs)
        Try
            Project.Delete()
            Project.PointDataSet.Save(Nothing, Nothing)
            Project.Points.Remove(Point)
            PointList.Text = ""
            PointList.DataSource = (From Point1 As PointUtilities.Point In Project.Points Order By Point1.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"
            Dim Node As Telerik.WinControls.UI.RadTreeNode = Me.FormMap.FindNode(Project.ProjectId)
            If Not IsNothing(Node) Then
                Call Me.FormMap.RemovePoints(Node, Project)
                Dim MapProject As MapUtilities2.MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(Project.ProjectId))
                Call Me.FormMap.LoadPoints(Node, MapProject)
            End If
            Me.FormMap.RefreshMap()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected point, saves the data set, removes the point from the in-memory list
    ''' and rebinds the list. If the project has a node in the map tree, its points are removed and
    ''' reloaded from the project's MapProject, and finally the map is redrawn.
    ''' </summary>
    Private Sub bDeletePoint_Click(sender As Object, e As EventArgs) Handles bDeletePoint.Click
        Try
            Point.Delete()
            Point.Project.PointDataSet.Save(Nothing, Nothing)
            Project.Points.Remove(Point)
            PointList.Text = ""
            PointList.DataSource = (From Point1 As PointUtilities.Point In Project.Points Order By Point1.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"
            Dim Node As Telerik.WinControls.UI.RadTreeNode = Me.FormMap.FindNode(Project.ProjectId)
            If Not IsNothing(Node) Then
                Call Me.FormMap.RemovePoints(Node, Project)
                Dim MapProject As MapUtilities2.MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(Project.ProjectId))
                Call Me.FormMap.LoadPoints(Node, MapProject)
            End If
            Me.FormMap.RefreshMap()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Blanks the point fields and resets the point type to "B". Status and coordinate method keep
    ''' their current selection.
    ''' </summary>
    Private Sub ClearPoint()
        Try
            PointList.Text = ""
            PointNo.Text = ""
            X1.Text = ""
            Y1.Text = ""
            Z1.Text = ""
            PointTypeList.SelectedValue = "B"

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes number and title to both the Project and its MapProject and saves each one.
    ''' RefreshProject then rebuilds the list so the new "ProjectNo - Title" text is shown.
    ''' </summary>
    Private Sub bUpdateProject_Click(sender As Object, e As EventArgs) Handles bUpdateProject.Click
        Dim s As String = ""
        Try
            Project.ProjectNo = ProjectNo.Text
            Project.Title = Title.Text
            Project.Save()
            MapProject.Title = Title.Text
            MapProject.Save()
            Call RefreshProject()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the edit fields into the selected Point; through GetVal, a blank or non-numeric
    ''' coordinate is stored as -999.
    ''' </summary>
    Private Sub bUpdatePoint_Click(sender As Object, e As EventArgs) Handles bUpdatePoint.Click
        Try
            Point.PointNo = PointNo.Text
            Point.PointType = PointTypeList.SelectedValue
            Point.Status = PointStatusList.SelectedValue
            Point.CoordinateMethod1 = CoordinateMethodList.SelectedValue
            Point.X1 = GetVal(X1.Text)
            Point.Y1 = GetVal(Y1.Text)
            Point.Z1 = GetVal(Z1.Text)
            Point.Save()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the prefix for new point numbers from the selected point type. It uses the Prefix
    ''' column when the table has one and it holds a value; otherwise it uses the first character of
    ''' PointType, so type "BH" gives "B".
    ''' </summary>
    Private Sub PointTypeList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles PointTypeList.SelectedIndexChanged
        Try
            If Loading Then Exit Sub
            Dim Row As DataRow = DirectCast(PointTypeList.SelectedItem.DataBoundItem, DataRowView).Row()
            If Row.Table.Columns.Contains("Prefix") Then
                Prefix.Text = Utilities.Strings.nz(Row("Prefix"), Mid(Row("PointType"), 1, 1))
            Else
                Prefix.Text = Mid(Row("PointType"), 1, 1)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reuses or creates the map's MapProject for ProjectId (this path also turns analysis samples
    ''' off) and rebuilds the map tree. FormMap.Loading is held True during LoadMapTree, then the
    ''' map is redrawn and zoomed to the project.
    ''' </summary>
    Private Sub bAdd2Map_Click(sender As Object, e As EventArgs) Handles bAdd2Map.Click
        Try
            MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
            If Not IsNothing(MapProject) Then
                FormMap.MapProject = MapProject
                Project = MapProject.Project
            Else
                MapProject = New MapUtilities2.MapProject(Map, ProjectId)
                MapProject.DBId = DB.DBId
                MapProject.Title = ProjectList.Text
                MapProject.IncludeProjectPhases = True
                MapProject.IncludeAreas = True
                MapProject.IncludeAlignments = True
                MapProject.IncludePoints = True
                MapProject.UsePrimaryCoordinates = True
                MapProject.IncludeCircles = False
                MapProject.CircleWidth = 10
                MapProject.CircleScale = 20
                MapProject.IncludeStrata = False
                MapProject.IncludeIntakes = False
                MapProject.IncludeWaterLevels = False
                MapProject.IncludeAnalysisSamples = False
                MapProject.IncludeSections = True
                MapProject.UsePrimaryCoordinates = True
                MapProject.Save()
                Map.MapProjects.Add(MapProject)
            End If
            Me.FormMap.Loading = True
            Call Me.FormMap.LoadMapTree()
            Me.FormMap.Loading = False
            Call Me.FormMap.RefreshMap()
            Call Me.FormMap.ZoomProjectId(ProjectId)
        Catch ex As Exception

        End Try
    End Sub
End Class
