' A dialog that adds a database project to a map, along with the layer options for that project.
' The constructor fills the map and database lists while Loading holds back the selection
' handlers, then runs those handlers itself in a fixed order. The map handler builds Map. The
' database handler loads the project list. The project handler finds or creates a stored
' MapProject and shows its settings. Add opens or reuses the map window, writes the checkbox state
' back to MapProject, loads the project's point data, rebuilds the map tree and zooms to the
' project. Text comparisons in this file ignore case, which affects the "DK" setup check and the
' DataRowView text check.
Option Compare Text

Imports DBUtilities
Imports GISUtilities2
Imports LogUtilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading.Thread
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities
Imports SystemUtilities2

Public Class FormAddProject
    Private Sys As sysDefinition
    Private DB As DB
    ''' <summary>
    ''' Connection string of the chosen database, set only by the database handler and used by Add
    ''' to load point data.
    ''' </summary>
    Private ConnectData As String
    Private MapId As Guid
    ''' <summary>
    ''' Built by the map handler, then searched by the project handler and MapProjectSave, so it
    ''' must exist before a project is chosen.
    ''' </summary>
    Private Map As Map
    Private MapProject As MapUtilities2.MapProject
    Private FormMap As FormMap
    Private ProjectId As Guid
    ''' <summary>
    ''' While True, the SelectedValueChanged handlers return at once, because binding a data source
    ''' raises those events before the related data is ready.
    ''' </summary>
    Private Loading As Boolean

    Sub New(Sys As sysDefinition)
        Dim Errorstring As String = ""
        Try
            InitializeComponent()
            Loading = True
            Me.Sys = Sys

            Language()

            ' The database starts as the one cFormData uses, and the DBList selection below points
            ' back to it.
            DB = cFormData.DB

            ' Maps are read through Sys.ConnectMap, ordered by Sequence and then by name.
            Dim MapDTab As DataTable = New DBUtilities.dbTable(Sys.ConnectMap,
                                                               "SELECT * FROM Maps ORDER BY Sequence, MapName",
                                                               "Maps", False, False, Errorstring, Nothing).DataTable

            MapList.DataSource = MapDTab
            MapList.ValueMember = "MapId"
            MapList.DisplayMember = "MapName"
            ' Preselects the map already shown in the current map form, if there is one.
            If Not IsNothing(cFormMap) Then MapList.SelectedValue = cFormMap.Map.MapId


            ' DBShort is used both as the value and as the display text, so every database in the
            ' list is picked by its short name.
            DBList.DataSource = DB.DBFormat.DBList.OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            DBList.SelectedValue = DB.DBShort

            Loading = False

            IncludeProjectPhases.Checked = True
            IncludeAreas.Checked = True
            IncludeAlignments.Checked = True
            IncludePoints.Checked = True
            IncludeCircles.Checked = False
            ' Called directly because CheckStateChanged fires only on a change; if Checked was
            ' already False, the circle options would otherwise stay enabled.
            IncludeCircles_CheckStateChanged(Nothing, Nothing)

            IncludeSections.Checked = True


            CircleWidthList.DataSource = {1, 5, 10, 20, 25, 40, 50, 75, 100, 150, 200}
            CircleWidthList.SelectedValue = 10

            CircleScaleList.DataSource = {4, 8, 10, 20, 40, 80, 100, 200}
            CircleScaleList.SelectedValue = 10

            ' Runs in dependency order now that Loading is False: map first (builds Map), then
            ' database (loads projects), then project (needs both Map and DB).
            MapList_SelectedValueChanged(Nothing, Nothing)
            DBList_SelectedValueChanged(Nothing, Nothing)
            ProjectList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        ' Any Setup value other than "DK" (in any case) gets the English captions.
        If Sys.Setup = "DK" Then
            Text = "Tilføj Projekt til Kort"
            lblMap.Text = "Kort:"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"
            lblIncludeProjectPhases.Text = "- Inkluder Projektfaser?"
            lblIncludeAreas.Text = "- Inkluder Arealer"
            lblIncludeAlignments.Text = "- Inkluder Linieføringer?"
            lblIncludePoints.Text = "- Inkluder Punkter?"
            lblUsePrimaryCoordinates.Text = "- Benyt Primære Koordinater?"
            lblIncludeCircles.Text = "- Inkluder Cirkler?"
            lblCircleWidth.Text = "- Cirkel bredde:"
            lblCircleScale.Text = "- Cirkel Skala:"
            lblIncludeStrata.Text = "- Inkluder Strata?"
            lblIncludeAnalysisSamples.Text = "- Inkluder Analyseprøver?"
            lblIncludeIntakes.Text = "- Inkluder Indtag?"
            lblIncludeWaterLevels.Text = "- Inkluder Pejlinger?"
            lblAddSections.Text = "- Inkluder Snit?"
            bAdd.Text = "Tilføj"
            bExit.Text = "Exit"

        Else
            Text = "Add Project to Map"
            lblMap.Text = "Map:"
            lblDB.Text = "Database:"
            lblProject.Text = "Project:"
            lblIncludeProjectPhases.Text = "- Include Project Phases?"
            lblIncludeAreas.Text = "- Include Areas?"
            lblIncludeAlignments.Text = "- Include Alignments?"
            lblIncludePoints.Text = "- Include Points?"
            lblUsePrimaryCoordinates.Text = "- Use Primary Coordinates?"
            lblIncludeCircles.Text = "- Include Circles?"
            lblCircleWidth.Text = "- Circle Width:"
            lblCircleScale.Text = "- Circle Scale:"
            lblIncludeAnalysisSamples.Text = "- Include Analysis Samples?"
            lblIncludeStrata.Text = "- Include Strata?"
            lblIncludeIntakes.Text = "- Include Intakes?"
            lblIncludeWaterLevels.Text = "- Include WaterLevels?"
            lblAddSections.Text = "- Include Sections?"
            bAdd.Text = "Add"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Errorstring As String = ""
        Try
            If Loading Then Exit Sub

            ' The selected item's bound object is a DB entry from the list, and it replaces the
            ' field, so later DB.DBId and DB.DBFormat refer to this choice.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            Dim ProjectDTab As DataTable = New DBUtilities.dbTable(ConnectData, _
                                                               "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", _
                                                               "Projects", True, False, Errorstring, Nothing).DataTable
            ' If the query returns Nothing, the project list keeps whatever data source it already
            ' had.
            If Not IsNothing(ProjectDTab) Then
                ProjectDTab.Columns.Add("Display")
                For Each row In ProjectDTab.Rows
                    ' Builds the shown text as "ProjectNo - Title", with a null part becoming
                    ' empty; for example, project 1024 with no title shows as "1024 - ".
                    row("Display") = nz(row("ProjectNo"), "") + " - " + CStr(nz(row("Title"), ""))
                Next

                ProjectList.DataSource = ProjectDTab
                ProjectList.ValueMember = "ProjectId"
                ProjectList.DisplayMember = "Display"

                ' A project is preselected only when this is the database cFormData uses and its
                ' table has a ProjectId column, and then the current record's project is chosen.
                If cFormData.DB.DBShort = DB.DBShort Then
                    If cFormData.DTab.Columns.Contains("ProjectId") Then ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked inside a HostWindow, that host is closed instead, so the docked
        ' window goes away too.
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' The width, scale, strata, intake, water level and analysis sample options depend on circles.
    ''' Turning circles on enables and checks all four sub-options, and turning it off disables and
    ''' clears them.
    ''' </summary>
    Private Sub IncludeCircles_CheckStateChanged(sender As Object, e As EventArgs) Handles IncludeCircles.CheckStateChanged
        Try
            If IncludeCircles.Checked Then
                lblCircleWidth.Enabled = True
                CircleWidthList.Enabled = True
                lblCircleScale.Enabled = True
                CircleScaleList.Enabled = True

                lblIncludeStrata.Enabled = True
                IncludeStrata.Enabled = True
                IncludeStrata.Checked = True
                lblIncludeIntakes.Enabled = True
                IncludeIntakes.Enabled = True
                IncludeIntakes.Checked = True
                lblIncludeWaterLevels.Enabled = True
                IncludeWaterLevels.Enabled = True
                IncludeWaterLevels.Checked = True
                lblIncludeAnalysisSamples.Enabled = True
                IncludeAnalysisSamples.Enabled = True
                IncludeAnalysisSamples.Checked = True

            Else
                lblCircleWidth.Enabled = False
                CircleWidthList.Enabled = False
                lblCircleScale.Enabled = False
                CircleScaleList.Enabled = False

                lblIncludeStrata.Enabled = False
                IncludeStrata.Enabled = False
                IncludeStrata.Checked = False
                lblIncludeIntakes.Enabled = False
                IncludeIntakes.Enabled = False
                IncludeIntakes.Checked = False
                lblIncludeWaterLevels.Enabled = False
                IncludeWaterLevels.Enabled = False
                IncludeWaterLevels.Checked = False
                lblIncludeAnalysisSamples.Enabled = False
                IncludeAnalysisSamples.Enabled = False
                IncludeAnalysisSamples.Checked = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MapList_SelectedValueChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles MapList.SelectedValueChanged
        Try
            ' Exits while loading or when nothing of type Guid is selected, such as with an empty
            ' list.
            If Loading Or TypeOf MapList.SelectedValue Is Guid = False Then Exit Sub

            Dim MapId As Guid = CType(MapList.SelectedValue, Guid)

            ' A fresh Map is built for the chosen map on every change, so MapProjects reflects
            ' that map's stored entries.
            Map = New Map(Sys.ConnectMap, MapId, GlobalSettings.DBSettings.DBList, Sys)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try
            ' The text "System.Data.DataRowView" appears while the list is bound before
            ' DisplayMember is set, so that state is skipped.
            If Loading Or TypeOf ProjectList.SelectedValue Is Guid = False Or ProjectList.Text = "System.Data.DataRowView" Then Exit Sub

            ProjectId = ProjectList.SelectedValue

            MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))

            ' When the project is not yet on the map, an entry is created with default settings
            ' and saved at once. Merely selecting a project therefore stores it on the map, even
            ' if Add is never pressed.
            If IsNothing(MapProject) Then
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


                MapProject.Save()
                Map.MapProjects.Add(MapProject)
            End If

            IncludeProjectPhases.Checked = MapProject.IncludeProjectPhases
            IncludeAreas.Checked = MapProject.IncludeAreas
            IncludeAlignments.Checked = MapProject.IncludeAlignments
            IncludePoints.Checked = MapProject.IncludePoints
            UsePrimaryCoordinates.Checked = MapProject.UsePrimaryCoordinates
            ' Circles are set before the four sub-options, because the circle handler resets them.
            ' Assigning the stored values afterwards keeps what was saved.
            IncludeCircles.Checked = MapProject.IncludeCircles
            ' Set through Text, so a stored value that is not in the list is still shown.
            CircleWidthList.Text = MapProject.CircleWidth.ToString
            CircleScaleList.Text = MapProject.CircleScale.ToString
            IncludeStrata.Checked = MapProject.IncludeStrata
            IncludeIntakes.Checked = MapProject.IncludeIntakes
            IncludeWaterLevels.Checked = MapProject.IncludeWaterLevels
            IncludeAnalysisSamples.Checked = MapProject.IncludeAnalysisSamples
            IncludeSections.Checked = MapProject.IncludeSections
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub OpenMap()
        Try

            MapId = MapList.SelectedValue

            '  look for form
            Dim Found As Boolean
            ' Looks for a docked window whose first control is a FormMap already showing this map,
            ' and brings it forward if found.
            For Each Win As DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim Form As Object = Win.Controls(0)
                    If TypeOf Form Is FormMap Then
                        FormMap = CType(Form, FormMap)
                        If FormMap.Map.MapId = MapId Then
                            Found = True
                            GlobalSettings.cFormMain.DockMain.ActivateWindow(Win)
                            Win.Select()
                            Exit For
                        End If
                    End If
                End If
            Next

            ' When no window shows the map, a new FormMap is docked as a fill document, with a
            ' floating size derived from 800 by 600.
            If Not Found Then
                ' Map hasn't been loaded before. Must load it
                FormMap = New FormMap(Sys, MapId)
                Dim Win = GlobalSettings.cFormMain.DockMain.DockControl(FormMap, DockPosition.Fill, DockType.Document)
                Win.Margin = New Padding(0)
                Win.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
            End If

            ' The chosen or new map form becomes the global current map form.
            GlobalSettings.cFormMap = FormMap
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub MapProjectSave()
        Try

            ' The entry is looked up again by ProjectId instead of relying on the field. If it is
            ' missing, nothing is saved and the field is left as Nothing.
            MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))

            If IsNothing(MapProject) Then Exit Sub

            MapProject.DBId = DB.DBId
            MapProject.Title = ProjectList.Text
            MapProject.IncludeProjectPhases = IncludeProjectPhases.Checked
            MapProject.IncludeAreas = IncludeAreas.Checked
            MapProject.IncludeAlignments = IncludeAlignments.Checked
            MapProject.IncludePoints = IncludePoints.Checked
            MapProject.UsePrimaryCoordinates = UsePrimaryCoordinates.Checked
            MapProject.IncludeCircles = IncludeCircles.Checked
            MapProject.CircleWidth = CircleWidthList.Text
            MapProject.CircleScale = CircleScaleList.Text
            MapProject.IncludeStrata = IncludeStrata.Checked
            MapProject.IncludeIntakes = IncludeIntakes.Checked
            MapProject.IncludeWaterLevels = IncludeWaterLevels.Checked
            MapProject.IncludeAnalysisSamples = IncludeAnalysisSamples.Checked
            MapProject.IncludeSections = IncludeSections.Checked

            MapProject.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click
        Try

            ' Order matters: OpenMap sets FormMap, and MapProjectSave must store the settings
            ' before the map window loads its map object.
            OpenMap()
            MapProjectSave()
            FormMap.Map.LoadMapObject()

            Dim PointDataSet = New PointDataSet
            ' Point data comes from the chosen database's connection and metadata, filtered to the
            ' selected project.
            PointDataSet.ConnectData = ConnectData
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByProjectId2(ProjectId, False)

            ' Uses the MapProject field left by MapProjectSave. If that is Nothing, this line
            ' throws and the error is shown in a message box.
            MapProject.Project = New Project(PointDataSet, 0)
            ' The map form's Loading flag is True only while its tree is rebuilt and is cleared
            ' before the map is redrawn.
            FormMap.Loading = True
            FormMap.LoadMapTree()
            FormMap.Loading = False
            FormMap.RefreshMap()

            'activate Map window
            '  look for form
            For Each Win As DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If Win.HasChildren Then
                    Dim Form As Object = Win.Controls(0)
                    If TypeOf Form Is FormMap Then
                        GlobalSettings.cFormMain.DockMain.ActivateWindow(Win)
                        Win.Select()
                        Exit For
                    End If
                End If
            Next

            ' Zooms the map to the added project, then closes the dialog the same way Exit does.
            FormMap.ZoomProjectId(ProjectId)

            If IsNothing(Parent) Then
                Close()
            Else
                CType(Parent, HostWindow).Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
