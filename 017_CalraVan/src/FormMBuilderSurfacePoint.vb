' Lets the user pick a CalraVan database, a project in it, a section and a surface, then hands the
' chosen surface to the owning FormMBuilder and puts its viewport into a crosshair, no-action
' state. Control flows as a chain: the constructor fills the database list and calls the database
' handler, which loads projects and calls the project handler, which loads point data and fills
' the section and surface lists. The shared Loading flag silences the SelectedValueChanged events
' that rebinding a list raises. Option Compare Text makes string comparisons case-insensitive, so
' a format stored as "calravan" still matches "CalraVan".
Option Compare Text

Imports LogUtilities
Imports ImportUtilities2
Imports MapUtilities2
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports DBUtilities
Imports Utilities
Imports devDept.Eyeshot.Entities

Public Class FormMBuilderSurfacePoint

    Public FormMBuilder As FormMBuilder

    Public MBuilder As mBuilder
    Public DB As DB
    Public ConnectData As String
    Public ConnectDraw As String

    ''' <summary>
    ''' True while lists are being bound. Each handler exits at once if it is set, and sets it
    ''' itself before rebinding so its own list changes don't re-enter.
    ''' </summary>
    Public Loading As Boolean

    Private Project As Project

    Private Section As Section
    Private Surface As Surface

    Private PointDataSet As PointDataSet

    Private ProjectId As Guid
    Private SectionId As Guid
    Private SurfaceId As Guid
    Public DSet As DataSet

    Public Sub New(ByVal FormMBuilder As FormMBuilder)

        ' Set before InitializeComponent and before DBList is bound, so the binding's selection
        ' events are ignored.
        Loading = True

        Dim Message As String = ""
        Dim Warning As String = ""

        Try

            InitializeComponent()

            Me.FormMBuilder = FormMBuilder

            MBuilder = FormMBuilder.MBuilder

            ConnectDraw = GlobalSettings.sys.ConnectDraw

            ' Only active databases of the CalraVan format are listed. If that format is absent,
            ' Loading stays True and the lists never fill.
            Dim SelectedFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(SelectedFormat) Then Exit Sub

            DBList.DataSource = SelectedFormat.DBList.Where(Function(DB) DB.DBActive).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' The database comes from the owning FormMBuilder first, then from the data form. If
            ' neither has one, DB stays Nothing and the list keeps the item that binding selected.
            If Not IsNothing(Me.FormMBuilder) AndAlso Not IsNothing(Me.FormMBuilder.DB) Then
                Me.DB = Me.FormMBuilder.DB
                DBList.SelectedValue = DB.DBShort
            ElseIf Not IsNothing(GlobalSettings.cFormData) Then
                Me.DB = GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

            Loading = False

            ' Needed because the selection events were suppressed while binding. The handler reads
            ' DBList.SelectedItem, not the DB field.
            DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' A docked form has a Telerik HostWindow as its parent, and that window is closed instead
        ' of the form.
        If IsNothing(Me.Parent) Then

            Me.Close()

        Else

            DirectCast(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()

        End If

    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim Message As String = ""

        Try

            If Loading Then Exit Sub

            Loading = True

            DB = DBList.SelectedItem.DataBoundItem

            ConnectData = DB.Connect

            Dim ProjectTable As New dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Message, Nothing)

            Dim Projects = ProjectTable.DataTable
            ' Builds the list text as "ProjectNo - Title", with nulls turned into "". For example,
            ' ProjectNo "P12" with no title shows "P12 - ".
            Projects.Columns.Add("Display")

            For Each ProjectRow As Object In Projects.Rows
                ProjectRow("Display") = nz(ProjectRow("ProjectNo"), "") + " - " + CStr(nz(ProjectRow("Title"), ""))
            Next ProjectRow

            ProjectList.DataSource = Projects
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' A failure to preselect the builder's project is ignored, and the list keeps whatever
            ' row binding selected.
            Try
                ProjectList.SelectedValue = Me.FormMBuilder.ProjectId
            Catch ex As Exception
            End Try

            Loading = False

            ' Loading is already False here, so the project handler runs and fills the section and
            ' surface lists.
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim Message As String = ""

        Try

            If Loading Then Exit Sub

            Loading = True

            If IsNothing(ProjectList.SelectedValue) Then Exit Sub

            ProjectId = ProjectList.SelectedValue

            ' Clearing Project makes the block below run on every project change, reloading point
            ' data for the new selection.
            Project = Nothing

            If IsNothing(Project) Then

                ' Metadata is loaded once and cached on the DBFormat object, so later projects
                ' reuse it. DoEvents lets the status text and cursor repaint before the blocking
                ' load.
                If IsNothing(DB.DBFormat.MetaDB) Then

                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = System.Windows.Forms.Cursors.AppStarting
                    Application.DoEvents()

                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)

                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = System.Windows.Forms.Cursors.Default

                End If

                PointDataSet = New PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB

                PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)

                ' Index 0 is taken as the one project loaded by id. An empty result throws here
                ' and the outer Catch ends the handler.
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)

            End If

            '  Sections/Surfaces - List

            SectionList.Text = ""

            SectionList.DataSource = Project.Sections.OrderBy(Function(Section) Section.SectionName)
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "Section"
            ' Preselects the section the builder is currently working on.
            SectionList.SelectedValue = FormMBuilder.SectionId


            '  Surfaces  

            SurfaceList.Text = ""

            SurfaceList.DataSource = Project.Surfaces.OrderBy(Function(Surface) Surface.bag)
            SurfaceList.ValueMember = "SurfaceId"
            SurfaceList.DisplayMember = "Surface"

            ' A surface is preselected from the data form's current row only when that form shows
            ' the same database and its table has a SurfaceId column.
            If Not IsNothing(GlobalSettings.cFormData) Then

                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then

                    If GlobalSettings.cFormData.DTab.Columns.Contains("SurfaceId") Then
                        SurfaceList.SelectedValue = GlobalSettings.cFormData.DataRow("SurfaceId")
                    End If

                End If

            End If

            Loading = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SectionList.SelectedValueChanged

    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click

        Dim Message As String = ""

        Try

            If Not IsNothing(SectionList.SelectedItem) Then

                Dim Section As Section = SectionList.SelectedItem.DataBoundItem

                ' Looks up the Strings row whose StringId equals the section id, written as a
                ' braced GUID literal.
                Dim StringTable As dbTable = New dbTable(Project.ConnectData, "SELECT Top 1 Strings.* FROM Strings WHERE StringId = '{" + Section.SectionId.ToString + "}'", "Strings", True, False,
                    Message, Nothing)

                Dim DTab As DataTable = StringTable.DataTable

                ' A row is inserted only when none exists, so repeated clicks don't duplicate the
                ' section's Strings entry.
                If DTab.Rows.Count = 0 Then
                    Dim DRow As DataRow

                    DRow = DTab.NewRow
                    DRow("ProjectId") = Project.ProjectId
                    DRow("StringId") = Section.SectionId
                    DRow("String") = Section.SectionName

                    DTab.Rows.Add(DRow)

                    StringTable.Save(Message)
                End If

            End If

            ' Throws when no surface is selected, and the Catch below shows the exception text.
            FormMBuilder.cSurface = SurfaceList.SelectedItem.DataBoundItem

            ' With no action mode the viewport's mouse is not bound to a built-in Eyeshot action,
            ' and the cross cursor marks this state. bStop reverses both.
            FormMBuilder.ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
            FormMBuilder.ViewportLayout1.Cursor = Windows.Forms.Cursors.Cross

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bRemove_Click(sender As Object, e As EventArgs) Handles bRemove.Click

    End Sub

    Private Sub bStop_Click(sender As Object, e As EventArgs) Handles bStop.Click

        FormMBuilder.ViewportLayout1.ActionMode = devDept.Eyeshot.actionType.None
        FormMBuilder.ViewportLayout1.Cursor = Windows.Forms.Cursors.Default

    End Sub
End Class
