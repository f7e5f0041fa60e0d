' Lets the user pick a database, a project and one of its areas, then edit the area's name,
' bounding coordinates, selection, coordinate type, drawing and flags, and save, delete, search or
' digitize it. The constructor fills the database and drawing lists, then starts a chain of
' handlers: DBList, then ProjectList, then AreaList. Each handler rebinds the next list and calls
' the next handler itself. The shared Loading flag keeps those handlers from running while a list
' is being rebound, so each rebind happens with Loading set and is followed by an explicit call.
' Project data comes from the open map window when it holds the project, otherwise from the
' database. Digitizing and the rectangle toggle need an open map and hand the area to it.
Option Compare Text
Imports DBUtilities
Imports Telerik.WinControls.UI.Docking
Public Class FormAddArea
    Private Sys As SystemUtilities2.sysDefinition
    Private DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Connection string of the database chosen in DBList, set only in DBList_SelectedValueChanged
    ''' and handed to the PointDataSet when a project is read from the database.
    ''' </summary>
    Private ConnectData As String
    ''' <summary>
    ''' True while lists are being filled or rebound; every list handler exits at once while it is
    ''' set, and is then called directly once the flag is cleared.
    ''' </summary>
    Private Loading As Boolean

    Private Project As PointUtilities.Project
    Private Area As PointUtilities.Area
    Private Selection As PointUtilities.Selection
    ''' <summary>
    ''' Assigned only when ProjectList_SelectedValueChanged has to read the project from the
    ''' database rather than from the map; CreateArea reuses it when the map has no project yet.
    ''' </summary>
    Private PointDataSet As PointUtilities.PointDataSet

    Private ProjectId As Guid
    Private Map As MapUtilities2.Map
    Private MapProject As MapUtilities2.MapProject
    ''' <summary>
    ''' Set only when the global map form exists and is not disposed; CreateArea and the map lookup
    ''' in ProjectList_SelectedValueChanged depend on it.
    ''' </summary>
    Private FormMap As FormMap

    Sub New(Sys As SystemUtilities2.sysDefinition)
        ' Set before InitializeComponent so any handler fired while the controls are created
        ' returns at once.
        Loading = True

        Dim Sql As String = ""  ' local definitions - replaces the one in FOrmMain to avoid confusion
        Dim Msg As String = ""
        Dim DBFormatDef As MetaDataUtilities2.DBFormat
        Dim DrTab As DataTable
        Dim MR As Object    'model rows

        Try
            InitializeComponent()
            Loading = True
            Me.Sys = Sys
            Language()

            'Relevant DBs
            DBFormatDef = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a CalraVan format the form returns with Loading still set, so none of the
            ' list handlers ever run.
            If IsNothing(DBFormatDef) Then Exit Sub
            ' Only active databases are listed, sorted by short name; DBShort is both value and
            ' text, which is why a database is preselected below by its short name.
            DBList.DataSource = DBFormatDef.DBList.Where(Function(DB) DB.DBActive).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            If Not IsNothing(GlobalSettings.cFormMap) AndAlso Not GlobalSettings.cFormMap.IsDisposed Then
                FormMap = GlobalSettings.cFormMap
                Map = FormMap.Map
            End If
            ' The database of the map's current project takes precedence, then the data form's
            ' database; if neither exists, nothing is preselected.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.MapProject) Then
                DB = FormMap.MapProject.DB
                DBList.SelectedValue = DB.DBShort
            ElseIf Not IsNothing(GlobalSettings.cFormData) Then
                DB = GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

            ' on off switches
            ProjectPointsOnly.Checked = True
            OpenDrawing.Checked = False

            ' Drawing List
            Sql = ""
            Sql += "SELECT drDrawing.*, drDrawingTypeDescriptions.DrawingType, drDrawingDescriptions.Title AS drTitle" & vbCrLf
            Sql += "FROM (drDrawingTypes INNER JOIN (drDrawing INNER JOIN drDrawingDescriptions ON drDrawing.DrawingId = drDrawingDescriptions.DrawingId) ON drDrawingTypes.DrawingTypeId = drDrawing.DrawingTypeId) INNER JOIN drDrawingTypeDescriptions ON drDrawingTypes.DrawingTypeId = drDrawingTypeDescriptions.DrawingTypeId" & vbCrLf
            ' Single quotes in Setup are doubled so the value stays inside its SQL string literal;
            ' both description tables are filtered to the same Setup, and only active drawings are
            ' kept.
            Sql += "WHERE drDrawing.DrawingTypeId = 60 AND drDrawing.Active <>0 AND drDrawingDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "' AND drDrawingTypeDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "'" & vbCrLf
            Sql += "ORDER BY drDrawing.DrawingTypeId, drDrawing.Sequence, drDrawing.Drawing"

            DrTab = New DBUtilities.dbTable(Sys.ConnectDraw, Sql, "drDrawing", True, False, Msg).DataTable
            DrTab.Columns.Add("Display")
            For Each MR In DrTab.Rows
                ' The list text is the sequence as three digits, three spaces, the drawing, and a
                ' title that falls back from drTitle to the drawing's own Title; sequence 7,
                ' drawing D1, no drTitle and Title T give "007   D1 - T".
                MR("Display") = Format(Utilities.Strings.nz(MR("sequence"), 0), "000") + "   " + MR("Drawing") + " - " + Utilities.Strings.nz(MR("drTitle"), Utilities.Strings.nz(MR("Title"), ""))
            Next
            DrawingList.DataSource = DrTab
            DrawingList.ValueMember = "DrawingId"
            DrawingList.DisplayMember = "Display"
            ' Default for a new area; AreaList_SelectedValueChanged later replaces it with the
            ' area's own DrawingId.
            DrawingList.SelectedValue = Guid.Parse("A1980AF6-ABD9-499D-889C-C569F3AE9ECD")  'area Id

            ' Set while Loading is still True, so Rectangular_ToggleStateChanged does not call
            ' CreateArea during construction.
            Rectangular.Checked = True

            Loading = False

            ' The database was preselected while Loading was True, so its handler did not run;
            ' calling it now loads the projects, which in turn loads the areas.
            DBList_SelectedValueChanged(Nothing, Nothing)
            ' If the handlers left no project selected, the data form's current row supplies
            ' ProjectId and, when present, AreaId; these assignments fire the list handlers
            ' because Loading is now False.
            If IsNothing(ProjectList.SelectedValue) Then
                If Not IsNothing(GlobalSettings.cFormData) Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                        If Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                            If Not IsDBNull(GlobalSettings.cFormData.DataRow("ProjectId")) Then
                                ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                                If GlobalSettings.cFormData.DTab.Columns.Contains("AreaId") Then
                                    If Not IsDBNull(GlobalSettings.cFormData.DataRow("AreaId")) Then
                                        AreaList.SelectedValue = GlobalSettings.cFormData.DataRow("AreaId")
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Language()

        ' Coordinate types offered in CoordinatesList; the Type value is what bUpdate_Click stores
        ' in Area.Coordinates.
        Dim Dt As New DataTable
        Dt.Columns.Add("Type", GetType(Integer))
        Dt.Columns.Add("Description", GetType(String))
        ' Setup "DK" gives Danish captions and any other value gives English ones; both branches
        ' add the same type codes 0, 1 and 5, so only the descriptions differ.
        If Sys.Setup = "DK" Then
            Text = "Opret Areal"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"
            lblArea.Text = "Areal - Liste:"
            LblAreaName.Text = "Areal:"
            LblXMin.Text = "X-Min.:"
            LblYMin.Text = "Y-Min.:"
            LblXMax.Text = "X-Max.:"
            LblYMax.Text = "Y-Max.:"
            LblSelectionList.Text = "Udvælgelse:"
            lblRectangular.Text = "Rektangel?"
            lblProjectPointsOnly.Text = "Medtag kun projekt punkter?"
            lblCoordinates.Text = "Koordinater?"

            lblOverWrite.Text = "Overskriv eksist. punkter?"
            lblDrawingId.Text = "Tegning:"
            lblOpenDrawing.Text = "Åben Tegning?"
            bNew.Text = "Nyt Areal"
            bDelete.Text = "Slet Areal"
            bUpdate.Text = "Opdater / Søg"
            bDisplay.Text = "Se Tegning"
            lblPointCount.Text = "Tilh. Punkter:"
            bDigitize.Text = "Digitaliser"
            bExit.Text = "Exit"
            dbMisc.AddDataRow(Dt, 0, "Primære Koordinater")
            dbMisc.AddDataRow(Dt, 1, "Sekundære Koordinater")
            dbMisc.AddDataRow(Dt, 5, "UTM32EUREF89")
        Else
            Text = "Add Area"
            lblDB.Text = "Database:"
            lblProject.Text = "Project:"
            lblArea.Text = "Area - List:"
            LblAreaName.Text = "Area:"
            LblXMin.Text = "X-Min.:"
            LblYMin.Text = "Y-Min.:"
            LblXMax.Text = "X-Max.:"
            LblYMax.Text = "Y-Max.:"
            LblSelectionList.Text = "Selection:"
            lblRectangular.Text = "Rectangle?"
            lblProjectPointsOnly.Text = "Project points only?"
            lblCoordinates.Text = "Coordinates?"
            lblOverWrite.Text = "Overwrite exist. points?"
            lblDrawingId.Text = "Drawing:"
            lblOpenDrawing.Text = "Open Drawing?"
            bNew.Text = "New Area"
            bDelete.Text = "Delete Area"
            bUpdate.Text = "Update / Search"
            bDisplay.Text = "View Drawing"
            lblPointCount.Text = "Att.Points:"
            bDigitize.Text = "Digitize"
            bExit.Text = "Exit"

            dbMisc.AddDataRow(Dt, 0, "Primary Coordinates")
            dbMisc.AddDataRow(Dt, 1, "Sekundære Koordinater")
            dbMisc.AddDataRow(Dt, 5, "UTM32EUREF89")
        End If
        CoordinatesList.DataSource = Dt
        CoordinatesList.ValueMember = "Type"
        CoordinatesList.DisplayMember = "Description"
    End Sub

#Region "Dropdown Lists"

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim Msg As String = ""
        Dim Dt As DataTable

        Try

            If Loading Then Exit Sub

            ' Rebinding ProjectList below would otherwise re-enter
            ' ProjectList_SelectedValueChanged for each intermediate value.
            Loading = True

            ' The bound item is the DB object itself, so the connection and DBShort come straight
            ' from the list entry.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect()
            ' Area fields belonging to the previous database are blanked before the new project
            ' list is bound.
            ClearArea()

            ' Project List
            ' Project List
            Dt = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Msg).DataTable
            Dt.Columns.Add("Display")
            For Each R In Dt.Rows
                ' Display text is "ProjectNo - Title", with a null part shown as empty; for
                ' example, project 1234 with no title shows "1234 - ".
                R("Display") = Utilities.Strings.nz(R("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(R("Title"), ""))
            Next
            ProjectList.DataSource = Dt
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' Preselection order is the map's MapProject, then the map's Project, then the data
            ' form's row if that form uses the same database; otherwise the list keeps its
            ' default.
            If Not IsNothing(GlobalSettings.cFormMap) AndAlso Not IsNothing(GlobalSettings.cFormMap.MapProject) Then
                ProjectList.SelectedValue = GlobalSettings.cFormMap.MapProject.ProjectId
            ElseIf Not IsNothing(GlobalSettings.cFormMap) AndAlso Not IsNothing(GlobalSettings.cFormMap.Project) Then
                ProjectList.SelectedValue = GlobalSettings.cFormMap.Project.ProjectId
            ElseIf Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                    ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                End If
            End If

            Loading = False

            ' Called directly because the preselection above happened while Loading was True.
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When docked, the form sits inside a Telerik HostWindow, which is closed instead of the
        ' form.
        If IsNothing(Parent) Then Me.Close() Else DirectCast(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim Sql As String = ""

        Try

            If Loading Then Exit Sub
            Loading = True

            ' Area fields are cleared before the new project is resolved, so the previous
            ' project's area never stays on screen.
            ClearArea()
            If IsNothing(ProjectList.SelectedValue) Then Exit Sub

            ProjectId = ProjectList.SelectedValue
            Project = Nothing

            ' With a map open, the project comes from the map's already loaded MapProject for this
            ' ProjectId, and the map adopts it as its current project if it has none.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.Map.MapProjects) Then
                MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
                If IsNothing(FormMap.MapProject) Then FormMap.MapProject = MapProject
                Project = MapProject.Project
            End If
            ' When no map copy is available, the project is read from the database through a new
            ' PointDataSet.
            If IsNothing(Project) Then
                ' Metadata is loaded once per DB format and kept on DBFormat, so later project
                ' switches skip this step; DoEvents lets the status text and cursor show before
                ' the load blocks.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Cursor = Cursors.Default
                End If
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                ' Only the selected project is loaded, so the first entry of the resulting
                ' ProjectList is that project.
                PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            End If

            ' Area Combo Box
            AreaList.DataSource = Project.Areas.OrderBy(Function(Area) Area.Area)
            AreaList.ValueMember = "AreaId"
            AreaList.DisplayMember = "Area"

            ' Selection Combo Box
            SelectionList.DataSource = Project.Selections.OrderBy(Function(Selection) Selection.Selection)
            SelectionList.ValueMember = "SelectionId"
            SelectionList.DisplayMember = "Selection"

            Loading = False

            ' AreaList was rebound while Loading was True, so its handler is called here to fill
            ' the fields for the area now selected.
            AreaList_SelectedValueChanged(sender, e)


        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Areas"

    ' Added direcly
    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bDigitize.Click

        CreateArea()

    End Sub

    ' This one creates the rectangle upon closing the form
    Private Sub CreateArea()

        Try

            ' Digitizing draws on the map window, so without an open map the user is told and
            ' nothing is changed.
            If IsNothing(FormMap) OrElse FormMap.IsDisposed Then
                MsgBox("This function requires an open map", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Project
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

                MapProject.Save()
                Map.MapProjects.Add(MapProject)
            End If

            ' Gives the map a Project built from the PointDataSet loaded in
            ' ProjectList_SelectedValueChanged when the map has none.
            If IsNothing(FormMap.Project) Then
                Project = New PointUtilities.Project(PointDataSet, 0)
                FormMap.Project = Project
            End If

            ' Area must already be set by AreaList_SelectedValueChanged; the form fields are
            ' copied into it, and blank or non-numeric coordinates become -999 through GetVal.
            Area.Area = AreaName.Text
            Area.XMin = GetVal(XMin.Text)
            Area.YMin = GetVal(YMin.Text)
            Area.XMax = GetVal(XMax.Text)
            Area.YMax = GetVal(YMax.Text)
            Area.SelectionId = SelectionList.SelectedValue
            ' The chosen selection is renamed to the area name and saved, so selection and area
            ' keep the same name.
            If Not IsNothing(SelectionList.SelectedItem) Then
                Area.Selection = SelectionList.SelectedItem.DataBoundItem
                Area.Selection.Selection = Area.Area
                Area.Selection.Save()
                SelectionList.Text = Area.Area
            End If
            ' Coordinates is fixed to 1 here, whereas bUpdate_Click takes it from CoordinatesList.
            Area.Coordinates = 1
            Area.ProjectPointsOnly = ProjectPointsOnly.Checked
            Area.Overwrite = Overwrite.Checked
            Area.DrawingId = DrawingList.SelectedValue
            Area.OpenDrawing = OpenDrawing.Checked
            Area.Save()

            ' The saved area is passed to the map together with the current Rectangular state.
            FormMap.AddArea(DB, Area, Rectangular.Checked)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click

        Try

            ' The new area is added to the project and saved before AreaList is rebound, so the
            ' list can select it by AreaId.
            Dim NewArea = New PointUtilities.Area(Project)
            Project.Areas.Add(NewArea)
            NewArea.Save()

            AreaList.DataSource = Project.Areas.OrderBy(Function(Area) Area.Area)
            AreaList.ValueMember = "AreaId"
            AreaList.DisplayMember = "Area"
            AreaList.SelectedValue = NewArea.AreaId
            ' Called explicitly so the fields and the area's selection are set up before
            ' CreateArea copies them back. A selection is created if the new area has none.
            AreaList_SelectedValueChanged(sender, e)

            CreateArea()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click

        Try

            ' The area is deleted and the project's point data set saved before the object is
            ' removed from the in-memory list used to rebind AreaList.
            Area.Delete()
            Area.Project.PointDataSet.Save()
            Project.Areas.Remove(Area)

            AreaList.Text = ""
            AreaList.DataSource = Project.Areas.OrderBy(Function(Area) Area.Area)
            AreaList.ValueMember = "AreaId"
            AreaList.DisplayMember = "Area"
            ' Refreshes the fields for whichever area the rebound list now selects.
            AreaList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub AreaList_SelectedValueChanged(sender As Object, e As EventArgs) Handles AreaList.SelectedValueChanged

        Try

            If Loading Then Exit Sub

            ' Each field is blanked first, so a failure while reading the selected area leaves no
            ' values from the previous area.
            AreaName.Text = ""
            XMin.Text = ""
            YMin.Text = ""
            XMax.Text = ""
            YMax.Text = ""
            Area = AreaList.SelectedItem.DataBoundItem
            AreaName.Text = Area.Area
            ' -999 marks an unset coordinate, which GetVal returns for blank input, so only larger
            ' values are shown, rounded to two decimals: 123.456 shows as 123.46 and -999 shows as
            ' blank.
            If Area.XMin > -999 Then XMin.Text = Math.Round(Area.XMin, 2) Else XMin.Text = ""
            If Area.YMin > -999 Then YMin.Text = Math.Round(Area.YMin, 2) Else YMin.Text = ""
            If Area.XMax > -999 Then XMax.Text = Math.Round(Area.XMax, 2) Else XMax.Text = ""
            If Area.YMax > -999 Then YMax.Text = Math.Round(Area.YMax, 2) Else YMax.Text = ""

            ' Each area is tied to a selection. When its SelectionId matches none in the project,
            ' a selection named after the area is created, linked to it and saved with the
            ' project, and the selection list is rebound to include it.
            Selection = Project.Selections.Find(PointUtilities.Selection.FindBySelectionId(Area.SelectionId))
            If IsNothing(Selection) Then
                Selection = New PointUtilities.Selection(Project, Area.Area)
                Project.Selections.Add(Selection)
                Area.SelectionId = Selection.SelectionId
                Area.UpdateRow()
                Project.Save()
                ' DataSource is cleared first so the list rebinds to the new sorted sequence.
                SelectionList.DataSource = Nothing
                SelectionList.DataSource = Project.Selections.OrderBy(Function(Selection) Selection.Selection)
                SelectionList.ValueMember = "SelectionId"
                SelectionList.DisplayMember = "Selection"
            End If
            SelectionList.SelectedValue = Area.SelectionId
            Area.Selection = Selection
            ' The point count is the number of ids held by the area's selection.
            PointCount.Text = Area.Selection.SelectionIds.Count
            ProjectPointsOnly.Checked = Area.ProjectPointsOnly
            CoordinatesList.SelectedValue = Area.Coordinates
            Overwrite.Checked = Area.Overwrite
            DrawingList.SelectedValue = Area.DrawingId


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point that reloads the fields from the item currently selected in AreaList.
    ''' </summary>
    Public Sub RefreshArea()

        AreaList_SelectedValueChanged(Nothing, Nothing)

    End Sub

    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click

        Try

            ' The id is kept because rebinding AreaList below runs AreaList_SelectedValueChanged
            ' and can switch Area; reselecting by id restores it before Search.
            Dim AreaId As Guid = Area.AreaId

            Area.Area = AreaName.Text
            Area.XMin = GetVal(XMin.Text)
            Area.YMin = GetVal(YMin.Text)
            Area.XMax = GetVal(XMax.Text)
            Area.YMax = GetVal(YMax.Text)
            Area.SelectionId = SelectionList.SelectedValue
            If Not IsNothing(SelectionList.SelectedItem) Then
                Area.Selection = SelectionList.SelectedItem.DataBoundItem
                Area.Selection.Selection = Area.Area
                Area.Selection.Save()
                SelectionList.Text = Area.Area
            End If

            Area.Coordinates = CoordinatesList.SelectedValue
            Area.ProjectPointsOnly = ProjectPointsOnly.Checked
            Area.Overwrite = Overwrite.Checked
            Area.DrawingId = DrawingList.SelectedValue
            Area.Save()

            AreaList.Text = ""
            AreaList.DataSource = Project.Areas.OrderBy(Function(Area) Area.Area)
            AreaList.ValueMember = "AreaId"
            AreaList.DisplayMember = "Area"
            AreaList.SelectedValue = AreaId
            ' Search runs only after the area is saved and reselected, and the point count is read
            ' again afterwards to show its result.
            Area.Search(GlobalSettings.cFormMain)

            PointCount.Text = Area.Selection.SelectionIds.Count

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Resets fields to defaults for a new database or project: project points only, secondary
    ''' coordinates and overwrite on. AreaList is cleared by text only, and its items stay until it
    ''' is rebound.
    ''' </summary>
    Private Sub ClearArea()

        Try

            AreaList.Text = ""
            AreaName.Text = ""
            XMin.Text = ""
            XMax.Text = ""
            YMin.Text = ""
            YMax.Text = ""
            ProjectPointsOnly.Checked = True
            CoordinatesList.SelectedValue = PointUtilities.Project.CoordinatesType.Secondary
            Overwrite.Checked = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns text-box input into a coordinate, with -999 meaning unset: " 12.5 " gives 12.5, while
    ''' "", "abc" or any exception give -999.
    ''' </summary>
    Private Function GetVal(ByVal s As String) As Double

        Try
            s = Trim(s)
            If s = "" Then
                GetVal = -999
            ElseIf IsNumeric(s) Then
                ' IsNumeric judges the text by the current culture, whereas Val reads only a
                ' period as the decimal separator and stops at the first character it cannot read.
                Utilities.Strings.change(s, ",", ".")
                GetVal = Val(s)
            Else
                GetVal = -999
            End If
        Catch ex As Exception
            GetVal = -999
        End Try

    End Function

    Private Sub Rectangular_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles Rectangular.ToggleStateChanged
        ' Toggling between rectangle and free shape hands the area to the map again; this is
        ' skipped while Loading, so construction does not trigger it.
        If Not Loading Then CreateArea()
    End Sub

    Private Sub bDisplay_Click(sender As Object, e As EventArgs) Handles bDisplay.Click

        Try
            ' Opens the selected drawing for the current area in a new FormDraw, docked as a
            ' filling document in the main form, with a floating size derived by FormResize from
            ' 800 by 600.
            Dim DrawingId As Guid = DrawingList.SelectedValue
            Dim HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormDraw(Sys, DB, DrawingId, Area.DataRow), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
