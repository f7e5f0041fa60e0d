' Creates a point in a chosen project by copying a point from the project numbered "Template".
' Choosing a database loads its project list and the template points, then calls the project
' handler, which loads the chosen project's points. Add copies the chosen template point either
' onto the selected point or as a new point named by the typed text, saves it and refreshes the
' calling form. The shared Loading flag makes the selection handlers exit while lists are rebound,
' so each handler clears it before calling the next. Option Compare Text makes string comparisons
' here, such as the "DK" and "CalraVan" checks, case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports MetaDataUtilities2
Imports PointUtilities
Imports DBUtilities
Imports SystemUtilities2.Legend
Imports Utilities

Public Class FormAddTemplate

    ''' <summary>
    ''' The caller's state: its DB, DTab and DataRow are used to preselect database, project and
    ''' point, and its RefreshData is called after a point is added.
    ''' </summary>
    Private FormData As FormData
    Private Sys As SystemUtilities2.sysDefinition
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    ''' <summary>
    ''' True while lists are being rebound, so the SelectedValueChanged handlers fired by those
    ''' changes return at once.
    ''' </summary>
    Private Loading As Boolean

    ''' <summary>
    ''' Data for the project chosen in ProjectList; ProjectId is the project a new point is created
    ''' in when no existing point is selected.
    ''' </summary>
    Private PointDataSet As PointDataSet
    Private Project As Project
    Private Point As Point
    Private ProjectId As Guid

    ''' <summary>
    ''' Data for the "Template" project, whose points fill TemplateList.
    ''' </summary>
    Private TPointDataSet As PointDataSet
    Private TProject As Project
    Private TPoint As Point
    Private ProjectsTable As dbTable
    Private ProjectsTab As DataTable


    Public Sub New(FormData As FormData)

        Dim DBErrorString As String = ""
        Dim ErrorString As String = ""

        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.FormData = FormData
            Sys = FormData.Sys
            Call Language()
            Dim GISFormat As DBFormat = DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' If no CalraVan format is found, Loading stays True, so the list handlers and
            ' Refresh do nothing for the life of the form.
            If IsNothing(GISFormat) Then Exit Sub
            DBList.DataSource = (From DB In GISFormat.DBList
                                 Where DB.DBActive = True
                                 Order By DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            ' Loading is still True here, so this selection does not run the database handler yet.
            DBList.SelectedValue = Me.FormData.DB.DBShort
            Loading = False
            ' Loading is cleared first so that this explicit call loads the projects and templates
            ' exactly once.
            Call DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try



    End Sub

    Private Sub Language()
        ' Any Setup value other than "DK" gets the English texts.
        If Sys.Setup = "DK" Then
            Me.Text = "Opret punkt vha. template"
            LblDB.Text = "Database:"
            LblProjectList.Text = "Projekt - Liste:"
            LblPointList.Text = "Punkt - Liste:"
            LblTemplateList.Text = "Template - Liste:"
            bAdd.Text = "Tilføj"
            bExit.Text = "Exit"
        Else
            Me.Text = "Add point using template"
            LblDB.Text = "Database:"
            LblProjectList.Text = "Project - List:"
            LblPointList.Text = "Point - List:"
            LblTemplateList.Text = "Template - List:"
            bAdd.Text = "Add"
            bExit.Text = "Exit"
        End If
    End Sub


    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim ErrorString As String = ""

        Try

            If Loading = True Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' Set before any list is rebound, so replacing ProjectList.DataSource does not trigger
            ' a project load halfway through.
            Loading = True

            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect
            ProjectsTable = New dbTable(ConnectData, "SELECT * FROM Projects ORDER BY ProjectNo", "Projects", True, False, ErrorString, Nothing)
            ProjectsTab = ProjectsTable.DataTable
            ' The Display column exists only in this in-memory table and is filled below.
            ProjectsTab.Columns.Add("Display")

            For Each DataRow In ProjectsTab.Rows
                ' Null values become empty text, e.g. ProjectNo "P12" with no Title gives "P12 -
                ' ".
                DataRow("Display") = Strings.nz(DataRow("ProjectNo"), "") + " - " + CStr(Strings.nz(DataRow("Title"), ""))
            Next

            ProjectList.DataSource = ProjectsTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' The caller's project is preselected only when the chosen database is the caller's
            ' own and the caller's table has a ProjectId column.
            If FormData.DB.DBShort = DB.DBShort AndAlso FormData.DTab.Columns.Contains("ProjectId") Then
                ProjectList.SelectedValue = FormData.DataRow("ProjectId")
            End If

            TPointDataSet = New PointDataSet
            TPointDataSet.ConnectData = ConnectData
            TPointDataSet.MetaDB = DB.DBFormat.MetaDB
            ' The template source is the project whose number is "Template"; if several are
            ' returned, only the first is used.
            TPointDataSet.LoadDataByProjectNo("Template", True, False, False)
            Dim TProjectList As New ProjectList(TPointDataSet)
            If TProjectList.Projects.Count = 0 Then
                MsgBox("No template project defined", 48)
            Else
                TProject = TProjectList.Projects(0)
                TemplateList.DataSource = (From Point In TProject.Points Order By Point.PointNo)
                TemplateList.ValueMember = "PointId"
                TemplateList.DisplayMember = "PointNo"
            End If

            Loading = False

            ' With Loading cleared, this loads the points of whichever project is now selected.
            Call ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked its parent is a HostWindow, and closing that window removes the
        ' form.
        If IsNothing(Parent) Then
            Me.Close()
        Else
            CType(Parent, HostWindow).Close()
        End If
    End Sub


    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim ErrorString As String = ""

        Try

            If Loading = True Then Exit Sub
            If IsNothing(ProjectList.SelectedValue) Then Exit Sub

            Cursor = Cursors.WaitCursor
            ProjectId = ProjectList.SelectedValue
            ' Clearing Project means the block below runs on every call, so the points are
            ' reloaded fresh each time.
            Project = Nothing
            If IsNothing(Project) Then
                ' Metadata is built once per DBFormat and kept on it, so later loads for the same
                ' format reuse it; DoEvents lets the status text paint first.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    cFormMain.Msg.Text = "Loading metadata ..."
                    Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    cFormMain.Msg.Text = ""
                    Cursor = Cursors.Default
                End If

                PointDataSet = New PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId0(ProjectList.SelectedValue)

                Dim PProjectList As New ProjectList(PointDataSet)
                ' If the project returns no rows this index throws, and the Catch shows the
                ' exception.
                Project = PProjectList.Projects(0)
            End If

            PointList.DataSource = (From Point In Project.Points Order By Point.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"

            ' Preselects the caller's point under the same same-database and column check used for
            ' the project.
            If FormData.DB.DBShort = DB.DBShort AndAlso FormData.DTab.Columns.Contains("PointId") Then
                PointList.SelectedValue = FormData.DataRow("PointId")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click

        Try


            If IsNothing(TemplateList.SelectedItem) Then Exit Sub
            Cursor = Cursors.WaitCursor
            TPoint = TemplateList.SelectedItem.DataBoundItem
            ' With no list item selected, the typed text is the new point's number, e.g. typing
            ' "X5" copies the template as point "X5" in ProjectId's project; empty text becomes
            ' "??".
            If IsNothing(PointList.SelectedItem) Then
                Dim PointNo As String = Strings.nz(PointList.Text, "??")
                TPoint.CopyMe(ProjectId, PointNo)
            Else
                ' Otherwise the template is copied onto the point whose PointId is selected.
                TPoint.CopyMe(PointList.SelectedValue)
            End If
            TPoint.Save()
            ' Refreshes the caller's data so the added or changed point appears there.
            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try



    End Sub


    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click

        Dim ErrorString As String = ""

        Try


            If Loading = True Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' Only the template list is rebuilt here; the project list is kept, and the call below
            ' reloads the current project's points.
            Loading = True

            TPointDataSet = New PointDataSet
            TPointDataSet.ConnectData = ConnectData
            TPointDataSet.MetaDB = DB.DBFormat.MetaDB
            TPointDataSet.LoadDataByProjectNo("Template", True, False, False)
            Dim TProjectList As New ProjectList(TPointDataSet)
            If TProjectList.Projects.Count = 0 Then
                MsgBox("No template project defined", 48)
            Else
                TProject = TProjectList.Projects(0)
                TemplateList.DataSource = (From Point In TProject.Points Order By Point.PointNo)
                TemplateList.ValueMember = "PointId"
                TemplateList.DisplayMember = "PointNo"
            End If

            Loading = False

            Call ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
