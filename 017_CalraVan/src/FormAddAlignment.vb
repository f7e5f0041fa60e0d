' Lets the user pick a database and project, lists that project's alignments, and creates,
' renames, deletes or digitizes alignments on the open map form. The constructor fills the
' database list and preselects a database from the map form or the data form. It then runs the
' database handler, which loads the projects and runs the project handler, which fills the
' alignment list. The Loading flag blocks the project handler while lists are being rebound.
' Option Compare Text makes string comparisons such as Sys.Setup = "DK" case-insensitive. Every
' handler swallows its exceptions.
Option Compare Text

Imports System.Windows.Forms
Imports SystemUtilities2
Imports MetaDataUtilities2, PointUtilities
Imports System.ComponentModel
Imports System.Collections.Generic

Public Class FormAddAlignment
    Private Sys As sysDefinition
    Private DB As DB
    Private ConnectData As String
    ''' <summary>
    ''' While True, ProjectList_SelectedValueChanged returns at once, so rebinding the project list
    ''' does not load a project for each intermediate selection.
    ''' </summary>
    Private Loading As Boolean
    Private Project As Project
    Private Alignment As Alignment
    ''' <summary>
    ''' Set only when the project is loaded from the database; CreateAlignment builds the map's
    ''' Project from it.
    ''' </summary>
    Private PointDataSet As PointDataSet
    Private ProjectId As Guid
    Private Map As MapUtilities2.Map
    Private MapProject As MapUtilities2.MapProject
    Private FormMap As FormMap

    Public Sub New(ByVal Sys As sysDefinition)
        Dim Msg As String = ""
        Dim SelText As String = ""

        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.Sys = Sys
            Language()

            ' Without a CalraVan format, the form opens with empty lists.
            Dim CurDBFormat As DBFormat = DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Exiting here leaves Loading True, so the project handler stays inert and all lists
            ' stay empty.
            If IsNothing(CurDBFormat) Then Exit Sub
            ' Only active databases, sorted by short name; the short name is both value and
            ' display, so DBList.SelectedValue = DB.DBShort below selects the matching entry.
            DBList.DataSource = (From DB In CurDBFormat.DBList Where DB.DBActive Order By DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' The map form's project database takes precedence; the data form's database is used
            ' only when no map project exists.
            FormMap = cFormMap
            If Not IsNothing(FormMap) Then Map = FormMap.Map
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.MapProject) Then
                DB = FormMap.MapProject.DB
                DBList.SelectedValue = DB.DBShort
            ElseIf Not IsNothing(cFormData) Then
                DB = cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If
            Loading = False
            ' Called explicitly so the projects load for the preselected database, or the first
            ' one, even when no change event fires after Loading is cleared.
            DBList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Language()
        If Sys.Setup = "DK" Then
            Me.Text = "Opret Linieføring"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"
            lblAlignment.Text = "Linieføring - Liste:"
            lblAlignmentName.Text = "Linieføring:"

            bNew.Text = "Ny Linief."
            bDelete.Text = "Slet Linef."
            bUpdate.Text = "Opdater"
            bDigitize.Text = "Digitaliser"
            bExit.Text = "Exit"
        Else
            Me.Text = "Add Alignment"
            lblDB.Text = "Database:"
            lblProject.Text = "Project:"
            lblAlignment.Text = "Alignment - List:"
            lblAlignmentName.Text = "Alignment:"

            bNew.Text = "New Alignm."
            bDelete.Text = "Delete Alignm."
            bUpdate.Text = "Update"
            bDigitize.Text = "Digitize"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Msg As String = ""

        Try
            Loading = True
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect()

            Dim DTab As DataTable = New DBUtilities.dbTable(ConnectData,
                                                           "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo",
                                                           "Projects", True, False, Msg, Nothing).DataTable
            ' Builds the display text from the number and title, e.g. "P12" and "Harbour" give
            ' "P12 - Harbour"; nz turns a null title into "", giving "P12 - ".
            DTab.Columns.Add("Display")
            For Each DRow In DTab.Rows
                DRow("Display") = Utilities.Strings.nz(DRow("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(DRow("Title"), ""))
            Next

            ProjectList.DataSource = DTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            ' Cleared before preselecting, so a selection change can itself run the project
            ' handler; the explicit call below covers an unchanged or missing selection.
            Loading = False

            ' Preselection order: map project, then the map's project, then the data form's row,
            ' but only when it uses the same database and has a ProjectId column.
            If Not IsNothing(cFormMap) AndAlso Not IsNothing(cFormMap.MapProject) Then
                ProjectList.SelectedValue = cFormMap.MapProject.ProjectId
            ElseIf Not IsNothing(cFormMap) AndAlso Not IsNothing(cFormMap.Project) Then
                ProjectList.SelectedValue = cFormMap.Project.ProjectId
            ElseIf Not IsNothing(cFormData) AndAlso cFormData.DB.DBShort = DB.DBShort AndAlso cFormData.DTab.Columns.Contains("ProjectId") Then
                ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
            End If
            ProjectList_SelectedValueChanged(sender, e)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When docked, the form sits inside a host window, which is closed instead of the form.
        If IsNothing(Parent) Then
            Me.Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim Msg As String = ""

        Try
            If Loading Then Exit Sub
            If IsNothing(ProjectList.SelectedValue) Then Exit Sub
            ProjectId = ProjectList.SelectedValue
            Project = Nothing

            ' Prefers the project already loaded in the map's matching map project, and gives that
            ' map project to the map form if it has none.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.Map.MapProjects) Then
                MapProject = Map.MapProjects.Find(MapProject.FindByProjectId(ProjectId))
                If IsNothing(FormMap.MapProject) Then FormMap.MapProject = MapProject
                If Not IsNothing(MapProject) Then Project = MapProject.Project
            End If
            If IsNothing(Project) Then
                ' Metadata is loaded once per database format and cached on it; DoEvents lets the
                ' status text and cursor repaint before the blocking load.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If
                PointDataSet = New PointDataSet()
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)
                ' The dataset was loaded for one project id, so the first project in the list is
                ' taken.
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            End If
            AlignmentList.DataSource = (From Alignment In Project.Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            ' A negative projection counts as missing; this only warns, and the alignment list is
            ' still filled.
            If Project.Projection1 < 0 Then
                MsgBox("Projection is missing on project: " + Project.ProjectNo + " - " + Project.Title, MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Bound to the Digitize button.
    ''' </summary>
    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bDigitize.Click
        CreateAlignment()
    End Sub

    Private Sub CreateAlignment()
        Try
            If IsNothing(FormMap) OrElse FormMap.IsDisposed Then
                MsgBox("This function requires an open map", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Reuses the map's project entry for this project id; otherwise it creates one with
            ' phases, areas, alignments, points and sections shown, and circles, strata, intakes
            ' and water levels hidden. It saves the entry before adding it to the map.
            MapProject = Map.MapProjects.Find(MapProject.FindByProjectId(ProjectId))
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
            ' The map's project is set only when it has none, built from the loaded dataset at
            ' index 0.
            If IsNothing(FormMap.Project) Then
                Project = New PointUtilities.Project(PointDataSet, 0)
                FormMap.Project = Project
            End If

            ' Digitizes into the alignment last chosen in the alignment list.
            FormMap.AddAlignment(DB, Alignment)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Parses a number from text, returning -999 for empty, non-numeric or failing input; Val reads
    ''' only a period as the decimal point, e.g. " 12.5 " gives 12.5.
    ''' </summary>
    Private Function GetVal(s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then Return -999
            If IsNumeric(s) Then Utilities.Strings.change(s, ",", ".") : Return Val(s)
            Return -999
        Catch ex As Exception
            Return -999
        End Try
    End Function

    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Try
            ' The new alignment is added to the project, saved, shown in the rebuilt list and
            ' selected. Digitizing then starts at once.
            Dim NewAlignment As New Alignment(Project)
            Project.Alignments.Add(NewAlignment)
            NewAlignment.Save()

            AlignmentList.DataSource = (From Alignment In Project.Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            ' Selecting it runs AlignmentList_SelectedValueChanged, which sets the Alignment field
            ' that CreateAlignment passes to the map.
            AlignmentList.SelectedValue = NewAlignment.AlignmentId

            CreateAlignment()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Try
            ' Deletion is persisted by saving the alignment's point dataset before it is removed
            ' from the in-memory list. The list is then cleared and rebound.
            Alignment.Delete()
            Alignment.Project.PointDataSet.Save(Nothing, Nothing)
            Project.Alignments.Remove(Alignment)

            AlignmentList.Text = ""
            AlignmentList.DataSource = (From Alignment In Project.Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AlignmentList_SelectedValueChanged(sender As Object, e As EventArgs) Handles AlignmentList.SelectedValueChanged
        Try
            ' Keeps the Alignment field and the name box in step with the list selection, which
            ' bUpdate and bDelete act on.
            Alignment = AlignmentList.SelectedItem.DataBoundItem
            AlignmentName.Text = Alignment.Alignment
        Catch ex As Exception
        End Try

    End Sub

    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Try
            ' Renames from the text box and saves; the list is not rebound here.
            Alignment.Alignment = AlignmentName.Text
            Alignment.Save()
        Catch ex As Exception
        End Try
    End Sub

End Class
