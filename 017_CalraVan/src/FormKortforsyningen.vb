' Lets the user pick a database, a project and one of ten work topics, then fills in coordinates,
' addresses or levels through a web-service reader and saves the changed objects. The work can
' target the project, its points, a section, an alignment or a surface grid. The constructor binds
' the database list with the Loading flag raised, clears the flag and calls the database handler
' by hand. That handler loads the projects and chains into the project handler, which loads the
' project and fills the point, section, alignment, model and surface lists before the caller's
' shared form data preselects a specific object and topic. The topic handler enables only the
' inputs a topic uses, and the execute handler switches on the same topic ids to choose the reader
' call, storing level-lookup credentials in the current user's registry with the password
' encrypted per Windows user. Option Compare Text makes every string equality test in this file
' ignore case.
Option Compare Text

Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports System.IO
Imports Telerik.WinControls.Data
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The selected database, project and objects are held in fields so the selection handlers and the
''' execute handler share them, and Loading acts as a re-entrancy guard between the cascading list
''' handlers.
''' </summary>
Public Class FormKortforsyningen

    ''' <summary>
    ''' Caller's context: it supplies the system definition and the starting database, and it is
    ''' asked to refresh its data after each run.
    ''' </summary>
    Dim FormData As FormData
    Dim Sys As SystemUtilities2.sysDefinition
    Dim DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Connection string of the selected database, set by the database handler and reused for
    ''' project loading and projection lookups.
    ''' </summary>
    Dim ConnectData As String

    ''' <summary>
    ''' While True, the database, project, section, model and block handlers return at once, so list
    ''' changes made by code don't cascade; handlers that raise it clear it before chaining to the
    ''' next handler by hand.
    ''' </summary>
    Dim Loading As Boolean

    ''' <summary>
    ''' Objects of the loaded project: Project is replaced on each project change, while Section,
    ''' Alignment, Model, Block and Surface follow list selections or the execute handler.
    ''' </summary>
    Dim Project As PointUtilities.Project
    Dim Section As PointUtilities.Section
    Dim Alignment As PointUtilities.Alignment
    Dim Model As PointUtilities.Model
    Dim Block As PointUtilities.ModelBlock
    Dim Surface As PointUtilities.Surface
    Dim PointDataSet As PointUtilities.PointDataSet
    ''' <summary>
    ''' Guid of the selected project, taken from ProjectList.SelectedValue.
    ''' </summary>
    Dim ProjectId As Guid

    ''' <summary>
    ''' Id/text table behind TopicList, filled once by Language; its ids are the values the topic
    ''' and execute handlers switch on.
    ''' </summary>
    Dim TopicTab As DataTable = New DataTable
    ''' <summary>
    ''' Last topic read from TopicList; it is read again on every topic change and on every execute
    ''' click.
    ''' </summary>
    Dim TopicId As Integer

    ''' <summary>
    ''' The constructor keeps a fixed order. Texts and the topic table come first, then the database
    ''' list while Loading is True, then one explicit database-handler call. Only after that is the
    ''' caller's row applied, so the lists it selects in are already filled.
    ''' </summary>
    Public Sub New(FormData As FormData)

        ' This call is required by the designer.
        Dim a1 As String = ""
        Dim b1 As String = ""
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.FormData = FormData
            Sys = FormData.Sys
            Language()

            ' Looks up the database format by name; under Option Compare Text the match ignores
            ' case.
            Dim dbf1 As MetaDataUtilities2.DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a CalraVan format the form stays empty and Loading stays True, so the
            ' guarded handlers do nothing.
            If IsNothing(dbf1) Then Return
            ' Only active databases are offered, sorted by short name, and the short name serves
            ' as both key and visible text.
            DBList.DataSource = dbf1.DBList.Where(Function(DB) DB.DBActive = True).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' With caller data, its database is preselected; Loading is still True here, so this
            ' selection does not yet load anything.
            If Not IsNothing(FormData) Then
                Me.DB = FormData.DB
                DBList.SelectedValue = Me.DB.DBShort
            End If
            ' Default topic and cleared checkboxes; the topic may be replaced further down when
            ' the caller's row names a specific object.
            TopicList.SelectedValue = 3
            OverWrite.Checked = False
            DisplayPassword.Checked = False

            ' Spacing choices used by the section, alignment and surface topics, with 5 as the
            ' default.
            DistanceList.DataSource = New Integer() {1, 2, 5, 10, 20, 25, 50, 75, 100, 200, 250, 500, 750, 1000, 2000, 2500, 5000}
            DistanceList.SelectedValue = 5

            ' Loading is cleared before the explicit call below because the database handler
            ' returns at once while it is True.
            Loading = False

            ' The database handler is run by hand because its selection change above was
            ' suppressed; it loads the projects and, through the project handler, the selected
            ' project's lists.
            DBList_SelectedValueChanged(Nothing, Nothing)

            ' Picks the most specific object in the caller's row: the first non-null id in the
            ' order point, section, alignment, model (with an optional block) and surface, else
            ' the project, and sets the matching topic. Example: a row with a null PointId and a
            ' SectionId selects that section and topic 31.
            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("PointId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("PointId")) Then
                        PointList.SelectedValue = GlobalSettings.cFormData.DataRow("PointId")
                        TopicList.SelectedValue = 11
                    ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("SectionId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("SectionId")) Then
                        SectionList.SelectedValue = GlobalSettings.cFormData.DataRow("SectionId")
                        TopicList.SelectedValue = 31
                    ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("AlignmentId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("AlignmentId")) Then
                        AlignmentList.SelectedValue = GlobalSettings.cFormData.DataRow("AlignmentId")
                        TopicList.SelectedValue = 41
                    ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("ModelId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("ModelId")) Then
                        ModelList.SelectedValue = GlobalSettings.cFormData.DataRow("ModelId")
                        TopicList.SelectedValue = 51
                        ' A block is preselected only together with a model; selecting the model
                        ' has already let the model handler bind the block list.
                        If GlobalSettings.cFormData.DTab.Columns.Contains("BlockId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("BlockId")) Then
                            BlockList.SelectedValue = GlobalSettings.cFormData.DataRow("BlockId")
                        End If
                    ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("SurfaceId") AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("SurfaceId")) Then
                        SurfaceList.SelectedValue = GlobalSettings.cFormData.DataRow("SurfaceId")
                        TopicList.SelectedValue = 61
                    ElseIf Not IsNothing(GlobalSettings.cFormData.DataRow) AndAlso Not IsDBNull(GlobalSettings.cFormData.DataRow("ProjectId")) Then
                        ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                        TopicList.SelectedValue = 2
                    End If
                End If
            End If

            ' Stored credentials are read back from the current user's registry; when nothing is
            ' stored, UnprotectPassword returns empty text.
            DFUsername.Text = CStr(Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", ""))
            DFPassword.Text = UnprotectPassword(CStr(Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", "")))

            Loading = False

        Catch ex As Exception
            ' Any exception ends construction quietly; only its message is read into a local.
            Dim S As String = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Creates the two topic columns and fills labels and topic rows in Danish or English. Both
    ''' branches add the same ten ids (1, 2, 11, 12, 21, 22, 31, 41, 51, 61), so only the visible
    ''' text depends on the setup.
    ''' </summary>
    Private Sub Language()
        Try
            TopicTab.Columns.Add("TopicId", GetType(Integer))
            TopicTab.Columns.Add("Topic", GetType(String))

            ' Under Option Compare Text this test ignores case, so "dk" also selects the Danish
            ' texts.
            If Sys.Setup = "DK" Then
                lblDB.Text = "Database:"
                lblTransformation.Text = "Emne:"
                lblProject.Text = "Projekt:"
                lblPointList.Text = "Punkt:"
                lblSection.Text = "Snit:"
                lblAlignment.Text = "Linjeføring:"
                lblStation1.Text = "Station 1:"
                lblStation2.Text = "Station 2:"
                LblSurface.Text = "Flade:"
                lblDistance.Text = "Afstand:"
                LblModel.Text = "Model:"
                LbOverwrite.Text = "Overskriv?"
                bExecute.Text = "Udfør"
                bExit.Text = "Exit"

                DBUtilities.dbMisc.AddDataRow(TopicTab, 1, "Projekt - Koordinater fra adresse")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 2, "Projekt - Adresse fra koordinater")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 11, "Projekt Punkter - Koter fra koordinater")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 12, "Projekt Punkter - Adresse fra koordinater")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 21, "Enkelt Punkt - Koter fra koordinater")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 22, "Enkelt Punkt - Adresse fra koordinater")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 31, "Snit - Koter fra koordinater")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 41, "Linieføring - Koter fra koordinater")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 51, "Model - Koter fra koordinater")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 61, "Flader - Koter fra koordinater")
            Else
                lblDB.Text = "Database:"
                lblTransformation.Text = "Topic:"
                lblProject.Text = "Project:"
                lblPointList.Text = "Point:"
                lblSection.Text = "Section:"
                lblAlignment.Text = "Alignment:"
                lblStation1.Text = "Station 1:"
                lblStation2.Text = "Station 2:"
                LblSurface.Text = "Flade:"
                lblDistance.Text = "Distance:"
                LblModel.Text = "Model:"
                LbOverwrite.Text = "Overwrite?"
                bExecute.Text = "Udfør"
                bExit.Text = "Exit"

                DBUtilities.dbMisc.AddDataRow(TopicTab, 1, "Project - Coordinates from address")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 2, "Project - Address from coordinates")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 11, "Project Points - Levels from coordinates")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 12, "Project Points - Address from coordinates")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 21, "Single Point - Level from coordinates")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 22, "Single Point - Address from coordinates")

                DBUtilities.dbMisc.AddDataRow(TopicTab, 31, "Section - Levels from coordinates")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 41, "Alignment - Levels from coordinates")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 51, "Model - Levels from coordinates")
                DBUtilities.dbMisc.AddDataRow(TopicTab, 61, "Surface - Levels from coordinates")
            End If
            ' The list is bound after all rows exist; TopicId is the value and Topic the shown
            ' text.
            TopicList.DataSource = TopicTab
            TopicList.ValueMember = "TopicId"
            TopicList.DisplayMember = "Topic"


        Catch ex As Exception
            ' Errors are swallowed here, leaving any labels or rows set so far in place.
            Dim s As String = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Switches to the chosen database: connects, loads its projects into ProjectList, preselects
    ''' the caller's project when the caller uses the same database, then hands over to the project
    ''' handler.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim a As String = ""

        Try
            If Loading Then Return
            Loading = True

            ' The bound item is the database definition itself, and its Connect result is the
            ' connection string used by every later query in this form.
            DB = CType(DBList.SelectedItem.DataBoundItem, MetaDataUtilities2.DB)
            ConnectData = DB.Connect()


            Dim Projects As DataTable

            ' Projects are read ordered by project number.
            Dim qd As New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, a, Nothing)
            Projects = qd.DataTable
            ' An extra Display column joins number and title, with null parts turned into empty
            ' text; for example, number 17 with no title shows as "17 - ".
            Projects.Columns.Add("Display")
            For Each dataRow In Projects.Rows
                dataRow("Display") = Utilities.Strings.nz(dataRow("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(dataRow("Title"), ""))
            Next

            ' ProjectList is bound while Loading is True, so its own handler does not fire during
            ' binding.
            ProjectList.DataSource = Projects
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' The caller's project is selected only when the caller works in the same database,
            ' comparing short names without regard to case.
            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                        ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                    End If
                End If
            End If
            ' Loading is cleared first because the project handler would otherwise return straight
            ' away.
            Loading = False
            ProjectList_SelectedValueChanged(sender, e)
        Catch ex As Exception
            Dim S As String = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Loads the chosen project and fills the point, section, alignment, model, block and surface
    ''' selectors. For each of them the caller's selection is reapplied when the caller comes from
    ''' the same database.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Dim a As String = ""
        Try
            If Loading Then Return
            Loading = True

            If IsNothing(ProjectList.SelectedValue) Then Return
            ProjectId = CType(ProjectList.SelectedValue, Guid)

            ' Project is cleared so the block below always loads a fresh copy of the selected
            ' project from the database.
            Project = Nothing
            If IsNothing(Project) Then
                ' Metadata is loaded only when the database's format object has none yet and is
                ' then stored on it, so later project changes with that format skip this wait; the
                ' status text, busy cursor and DoEvents make the wait visible.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If

                ' A new data set is filled for this project id, and the project used from here on
                ' is the first entry of the project list built from it.
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId8a(CType(ProjectList.SelectedValue, Guid), False)
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            End If

            ' The text is cleared before rebinding so no stale entry shows while the new data
            ' source is applied.
            PointList.Text = ""
            ' Points are listed by point number, with PointId as the value used for preselection
            ' and PointNo as the text.
            PointList.DataSource = Project.Points.OrderBy(Function(Point) Point.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"

            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("PointId") Then
                        PointList.SelectedValue = GlobalSettings.cFormData.DataRow("PointId")
                    End If
                End If
            End If

            ' Loading is cleared at this point, so the section, alignment, model and block
            ' handlers can run as their lists are bound or preselected below; a model selection
            ' fills the block list and the coordinate boxes.
            Loading = False

            SectionList.Text = ""
            ' Sections are sorted by SectionName but shown through the Section member.
            SectionList.DataSource = Project.Sections.OrderBy(Function(Section) Section.SectionName)
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "Section"

            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("SectionId") Then
                        SectionList.SelectedValue = GlobalSettings.cFormData.DataRow("SectionId")
                    End If
                End If
            End If

            AlignmentList.Text = ""
            AlignmentList.DataSource = Project.Alignments.OrderBy(Function(Alignment) Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("AlignmentId") Then
                        AlignmentList.SelectedValue = GlobalSettings.cFormData.DataRow("AlignmentId")
                    End If
                End If
            End If

            ModelList.Text = ""
            ModelList.DataSource = Project.Models.OrderBy(Function(Model) Model.Model)
            ModelList.ValueMember = "ModelId"
            ModelList.DisplayMember = "Model"

            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("ModelId") Then
                        ModelList.SelectedValue = GlobalSettings.cFormData.DataRow("ModelId")
                    End If
                End If
            End If

            ' The block is set after the model so the block list has already been bound from the
            ' selected model.
            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("BlockId") Then
                        BlockList.SelectedValue = GlobalSettings.cFormData.DataRow("BlockId")
                    End If
                End If
            End If

            SurfaceList.Text = ""
            ' Only active surfaces with Collate False are offered, ordered by Sequence and then by
            ' bag.
            SurfaceList.DataSource = Project.Surfaces.Where(Function(Surface) Surface.Active = True AndAlso Surface.Collate = False).OrderBy(Function(Surface) Surface.Sequence).ThenBy(Function(Surface) Surface.bag)
            SurfaceList.ValueMember = "SurfaceId"
            SurfaceList.DisplayMember = "Display"

            If Not IsNothing(GlobalSettings.cFormData) Then
                If GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("SurfaceId") Then
                        SurfaceList.SelectedValue = GlobalSettings.cFormData.DataRow("SurfaceId")
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are swallowed; lists filled before the failure keep their new content.
            Dim S As String = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' When a section is picked, selects its alignment and shows its start and end stations rounded
    ''' to two decimals, e.g. 123.456 becomes 123.46.
    ''' </summary>
    Private Sub SectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SectionList.SelectedValueChanged
        Try
            If Loading Then Return
            If Not IsNothing(SectionList.SelectedItem) Then
                ' Loading is raised so the guarded handlers ignore the changes made here; the
                ' alignment handler has no such check.
                Loading = True

                Section = CType(SectionList.SelectedItem.DataBoundItem, PointUtilities.Section)
                ' The alignment is selected before the station boxes are written, so the section's
                ' rounded stations are what remain after the alignment handler writes its own
                ' values.
                AlignmentList.SelectedValue = Section.AlignmentId
                Station1.Text = CStr(Math.Round(Section.Station1, 2))
                Station2.Text = CStr(Math.Round(Section.Station2, 2))

                Loading = False
            End If

        Catch ex As Exception
            Dim S As String = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Enables only the inputs the chosen topic uses, with no Loading check. Topics 1, 2, 11 and 12
    ''' work on the whole project and disable every selector. 21 and 22 enable the point list, 31
    ''' the section, stations and distance, 41 the alignment, stations and distance, and 51 model
    ''' and block. 61 enables distance, model, block, corner coordinates and surface. The width
    ''' boxes stay disabled and Overwrite stays enabled for every topic.
    ''' </summary>
    Private Sub TopicList_SelectedValueChanged(sender As Object, e As EventArgs) Handles TopicList.SelectedValueChanged
        Try
            ' A value outside the ten ids matches no branch and leaves every enabled state as it
            ' was.
            TopicId = CInt(TopicList.SelectedValue)
            If TopicId = 1 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 2 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 11 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 12 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
                ' Punkter
            ElseIf TopicId = 21 Then
                lblPointList.Enabled = True
                PointList.Enabled = True
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 22 Then
                lblPointList.Enabled = True
                PointList.Enabled = True
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 31 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = True
                SectionList.Enabled = True
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True

                lblDistance.Enabled = True
                DistanceList.Enabled = True

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 41 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = True
                AlignmentList.Enabled = True

                lblStation1.Enabled = True
                Station1.Enabled = True
                lblStation2.Enabled = True
                Station2.Enabled = True

                lblDistance.Enabled = True
                DistanceList.Enabled = True

                LblModel.Enabled = False
                ModelList.Enabled = False
                LblBlock.Enabled = False
                BlockList.Enabled = False

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 51 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                lblDistance.Enabled = False
                DistanceList.Enabled = False

                LblModel.Enabled = True
                ModelList.Enabled = True
                LblBlock.Enabled = True
                BlockList.Enabled = True

                lblX1X2.Enabled = False
                X1.Enabled = False
                Y1.Enabled = False
                XWidth.Enabled = False

                lblY1Y2.Enabled = False
                X2.Enabled = False
                Y2.Enabled = False
                YWidth.Enabled = False

                LblSurface.Enabled = False
                SurfaceList.Enabled = False

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            ElseIf TopicId = 61 Then
                lblPointList.Enabled = False
                PointList.Enabled = False
                lblSection.Enabled = False
                SectionList.Enabled = False
                lblAlignment.Enabled = False
                AlignmentList.Enabled = False

                lblStation1.Enabled = False
                Station1.Enabled = False
                lblStation2.Enabled = False
                Station2.Enabled = False

                ' The surface topic uses the distance list as grid spacing.
                lblDistance.Enabled = True
                DistanceList.Enabled = True

                LblModel.Enabled = True
                ModelList.Enabled = True
                LblBlock.Enabled = True
                BlockList.Enabled = True

                ' Corner coordinates are editable only for surfaces; the width boxes are computed
                ' by the model and block handlers.
                lblX1X2.Enabled = True
                X1.Enabled = True
                Y1.Enabled = True
                XWidth.Enabled = False

                lblY1Y2.Enabled = True
                X2.Enabled = True
                Y2.Enabled = True
                YWidth.Enabled = False

                LblSurface.Enabled = True
                SurfaceList.Enabled = True

                LbOverwrite.Enabled = True
                OverWrite.Enabled = True
            End If
        Catch ex As Exception
            Dim s As String = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Runs the chosen topic. It builds a fresh web-service reader, calls the read method that fits
    ''' the topic, and saves the changed object only when the reader reports no error message.
    ''' Afterwards the caller's data is refreshed.
    ''' </summary>
    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click

        Try
            ' The wait cursor is reset in the Finally block, also after a swallowed exception.
            Cursor = Cursors.WaitCursor
            GlobalSettings.cFormMain.Message("Kontakter Web Service ...")
            ' The topic is read again so the branch follows the current list value.
            TopicId = CInt(TopicList.SelectedValue)
            ' Load Web data
            Dim dHMReader As New KortforsyningenUtilities.DHMReader
            ' A new reader is made per click and given the main form before any call, so no reader
            ' state carries over between runs.
            dHMReader.FormMain = GlobalSettings.cFormMain

            ' Topics 1 and 2 pass the whole project, with the Overwrite box passed as the reader's
            ' overwrite flag.
            If TopicId = 1 Then
                dHMReader.ReadCoordinatesFromAddress(Project, OverWrite.Checked)
                If dHMReader.ErrMessage <> "" Then
                    MsgBox(dHMReader.ErrMessage)
                Else
                    Project.Save()
                End If
            ElseIf TopicId = 2 Then
                dHMReader.ReadAddressFromCoordinate(Project, OverWrite.Checked)
                If dHMReader.ErrMessage <> "" Then
                    MsgBox(dHMReader.ErrMessage)
                Else
                    Project.Save()
                End If
            ElseIf TopicId = 11 Then
                ' Level topics (11, 21, 31, 41, 61) need login data. The trimmed name and password
                ' go to the reader and are written to the registry before the request, so they are
                ' kept even if the request fails. The password is stored encrypted.
                dHMReader.Login = Trim(DFUsername.Text)
                dHMReader.Password = Trim(DFPassword.Text)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", dHMReader.Login)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", ProtectPassword(dHMReader.Password))

                ' All project points are passed in one call, and the whole project is saved on
                ' success.
                dHMReader.ReadLevelsFromCoordinates(Project.Points, OverWrite.Checked)
                If dHMReader.ErrMessage <> "" Then
                    MsgBox(dHMReader.ErrMessage)
                Else
                    Project.Save()
                End If
            ElseIf TopicId = 12 Then
                ' Address only
                dHMReader.ReadAddressFromCoordinate(Project, False)
                ' The project address is read first with overwrite off, then each point's address
                ' with the user's setting; the error message is checked once, after the loop.
                For Each Point In Project.Points
                    dHMReader.ReadAddressFromCoordinate(Point, OverWrite.Checked)
                Next
                If dHMReader.ErrMessage <> "" Then
                    MsgBox(dHMReader.ErrMessage)
                Else
                    Project.Save()
                End If
                ' Punkter
            ElseIf TopicId = 21 Then
                dHMReader.Login = Trim(DFUsername.Text)
                dHMReader.Password = Trim(DFPassword.Text)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", dHMReader.Login)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", ProtectPassword(dHMReader.Password))
                ' With no point selected, nothing is read or saved, but the credentials have still
                ' been stored.
                If Not IsNothing(PointList.SelectedItem) Then
                    Dim Point As PointUtilities.Point = CType(PointList.SelectedItem.DataBoundItem, PointUtilities.Point)
                    dHMReader.ReadLevelFromCoordinates(Point, OverWrite.Checked)
                    If dHMReader.ErrMessage <> "" Then
                        MsgBox(dHMReader.ErrMessage)
                    Else
                        Point.Save()
                    End If
                End If
                ' Single Point Address
            ElseIf TopicId = 22 Then
                If Not IsNothing(PointList.SelectedItem) Then
                    Dim Point As PointUtilities.Point = CType(PointList.SelectedItem.DataBoundItem, PointUtilities.Point)
                    dHMReader.ReadAddressFromCoordinate(Point, OverWrite.Checked)
                    If dHMReader.ErrMessage <> "" Then
                        MsgBox(dHMReader.ErrMessage)
                    Else
                        Point.Save()
                    End If
                End If
            ElseIf TopicId = 31 Then
                dHMReader.Login = Trim(DFUsername.Text)
                dHMReader.Password = Trim(DFPassword.Text)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", dHMReader.Login)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", ProtectPassword(dHMReader.Password))
                If Not IsNothing(SectionList.SelectedItem) Then
                    Dim Section As PointUtilities.Section = CType(SectionList.SelectedItem.DataBoundItem, PointUtilities.Section)
                    ' AddAlignment gets the chosen spacing as a Single; levels are then read for
                    ' the vertices of the section's alignment, and the section is saved.
                    Section.AddAlignment(CType(DistanceList.SelectedValue, Single))
                    dHMReader.ReadLevelsFromCoordinates(Section.Alignment.AlignmentVertices, OverWrite.Checked)
                    If dHMReader.ErrMessage <> "" Then
                        MsgBox(dHMReader.ErrMessage)
                    Else
                        Section.Save()
                    End If
                End If
            ElseIf TopicId = 41 Then
                dHMReader.Login = Trim(DFUsername.Text)
                dHMReader.Password = Trim(DFPassword.Text)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", dHMReader.Login)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", ProtectPassword(dHMReader.Password))
                If Not IsNothing(AlignmentList.SelectedItem) Then
                    ' Levels are read for the vertices of the alignment picked in the list, which
                    ' is then saved.
                    Dim Alignment As PointUtilities.Alignment = CType(AlignmentList.SelectedItem.DataBoundItem, PointUtilities.Alignment)
                    Me.Alignment.AddStations(CDbl(DistanceList.SelectedValue))
                    dHMReader.ReadLevelsFromCoordinates(Alignment.AlignmentVertices, OverWrite.Checked)
                    If dHMReader.ErrMessage <> "" Then
                        MsgBox(dHMReader.ErrMessage)
                    Else
                        Alignment.Save()
                    End If
                End If
            ElseIf TopicId = 51 Then
            ElseIf TopicId = 61 Then
                dHMReader.Login = Trim(DFUsername.Text)
                dHMReader.Password = Trim(DFPassword.Text)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", dHMReader.Login)
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", ProtectPassword(dHMReader.Password))
                If Not IsNothing(SurfaceList.SelectedItem) Then
                    ' The surface is kept in the field; grid corners come from the coordinate
                    ' boxes, where a blank or non-numeric entry becomes -999.
                    Surface = CType(SurfaceList.SelectedItem.DataBoundItem, PointUtilities.Surface)
                    Dim xStart As Double = GetVal(X1.Text)
                    Dim yStart As Double = GetVal(Y1.Text)
                    Dim xEnd As Double = GetVal(X2.Text)
                    Dim yEnd As Double = GetVal(Y2.Text)
                    ' The chosen distance is used as spacing in both X and Y.
                    Dim xy As Double = CType(DistanceList.SelectedValue, Double)
                    Dim Transformation As ProjectionUtilities.Transformation
                    Dim ProjectionList As New ProjectionUtilities.ProjectionList(ConnectData)
                    ' GenerateValues fills SurfaceValues from the corners and spacing, and must
                    ' run before the loop below that walks those values.
                    Surface.GenerateValues(xStart, yStart, xEnd, yEnd, xy, xy, False)
                    ' Only for projection code 25833 are lat/lon filled, by transforming each grid
                    ' value to target 4326; a value whose Transform call returns False keeps its
                    ' previous lat/lon. Other projections skip this step.
                    If Surface.Project.Projection1 = 25833 Then
                        Transformation = New ProjectionUtilities.Transformation(ProjectionList, 4326, Sys.Path)
                        Dim lon As Double, lat As Double, z As Double
                        For Each SurfaceValue As PointUtilities.SurfaceValue In Surface.SurfaceValues
                            Dim ErrMsg As String = ""
                            If Transformation.Transform(25833, SurfaceValue.X, SurfaceValue.Y, SurfaceValue.Z, lon, lat, z, ErrMsg) Then
                                SurfaceValue.lat = lat
                                SurfaceValue.lon = lon
                            End If
                        Next
                    End If

                    ' All grid values go to the level reader in one call, and the surface is saved
                    ' only if no error message was set.
                    dHMReader.ReadLevelsFromCoordinates(Surface.SurfaceValues, OverWrite.Checked)
                    If dHMReader.ErrMessage <> "" Then
                        MsgBox(dHMReader.ErrMessage)
                    Else
                        Surface.Save()
                    End If
                End If
            End If

            ' After the branch, a non-empty reader error message is shown with an exclamation
            ' icon.
            If dHMReader.ErrMessage <> "" Then
                MsgBox(dHMReader.ErrMessage, MsgBoxStyle.Exclamation)
            End If

            ' The caller refreshes its data so saved changes appear there.
            If Not IsNothing(Me.FormData) Then Me.FormData.RefreshData("", False)

            GlobalSettings.cFormMain.Message("Finished ...")

        Catch ex As Exception
            Dim S As String = ex.Message
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Turns a coordinate box's text into a number, with -999 standing for blank, non-numeric or
    ''' failing input. Example: " 250 " is trimmed and returns 250, while "abc" returns -999. Val
    ''' reads with '.' as the decimal point and stops at the first character it can't parse.
    ''' </summary>
    Private Function GetVal(ByVal s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then Return -999
            If IsNumeric(s) Then
                Utilities.Strings.change(s, ",", ".")
                Return Val(s)
            Else
                Return -999
            End If
        Catch ex As Exception
            Return -999
        End Try
    End Function
    ''' <summary>
    ''' Encrypts the password with Windows data protection for the current user and returns Base64
    ''' text for the registry. Only the same Windows user can decrypt the result, and a null or
    ''' empty password is stored as empty text.
    ''' </summary>
    Private Shared Function ProtectPassword(ByVal p As String) As String
        If String.IsNullOrEmpty(p) Then Return ""
        Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(p), Nothing, DataProtectionScope.CurrentUser))
    End Function
    ''' <summary>
    ''' Reverses ProtectPassword. Empty or null input returns empty text, and a value that is not
    ''' Base64 or can't be decrypted for this user is returned as stored, so it shows unchanged in
    ''' the password box.
    ''' </summary>
    Private Shared Function UnprotectPassword(ByVal s As String) As String
        If String.IsNullOrEmpty(s) Then Return ""
        Try
            Return Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(s), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As FormatException
            Return s
        Catch ex As CryptographicException
            Return s
        End Try
    End Function
    ''' <summary>
    ''' A form standing alone closes itself; when hosted, its parent is cast to a docking window and
    ''' that window is closed instead.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.DockWindow).Close()
        End If

    End Sub

    ''' <summary>
    ''' A PasswordChar of ChrW(0) shows the text in clear, and '*' masks it again.
    ''' </summary>
    Private Sub DisplayPassword_ToggleStateChanged(ByVal sender As System.Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles DisplayPassword.ToggleStateChanged
        If DisplayPassword.Checked Then
            DFPassword.PasswordChar = ChrW(0)
        Else
            DFPassword.PasswordChar = "*"c
        End If
    End Sub

    ''' <summary>
    ''' Tracks the picked alignment in the Alignment field and shows its stations unrounded. It has
    ''' no Loading check, so it also runs when code changes the selection, such as from the section
    ''' handler.
    ''' </summary>
    Private Sub AlignmentList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles AlignmentList.SelectedIndexChanged
        Try
            If Not IsNothing(AlignmentList.SelectedItem) Then
                Alignment = CType(AlignmentList.SelectedItem.DataBoundItem, PointUtilities.Alignment)
                Station1.Text = CStr(Alignment.Station1)
                Station2.Text = CStr(Alignment.Station2)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the model, shows its extent and widths, and binds its blocks. It then shows the
    ''' current block's extent, which replaces the model's values when a block is selected. Example:
    ''' X1 1000 and X2 1250 give an X width of 250.
    ''' </summary>
    Private Sub ModelList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ModelList.SelectedIndexChanged
        Try
            If Loading Then Return
            If Not IsNothing(ModelList.SelectedItem) Then
                Model = CType(ModelList.SelectedItem.DataBoundItem, PointUtilities.Model)
                X1.Text = CStr(Model.X1)
                X2.Text = CStr(Model.X2)
                XWidth.Text = CStr(Model.X2 - Model.X1)
                Y1.Text = CStr(Model.Y1)
                Y2.Text = CStr(Model.Y2)
                YWidth.Text = CStr(Model.Y2 - Model.Y1)

                ' Blocks are sorted by BlockNo and shown by Title, with BlockId as the value.
                BlockList.DataSource = Model.ModelBlocks.OrderBy(Function(ModelBlock) ModelBlock.BlockNo)
                BlockList.ValueMember = "BlockId"
                BlockList.DisplayMember = "Title"

                ' The block handler is called by hand so the coordinate boxes follow the block
                ' that is current after rebinding.
                BlockList_SelectedIndexChanged(sender, e)

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the chosen block's extent in the coordinate boxes, with each width computed as end
    ''' minus start, e.g. yi1 500 and yi2 800 give 300.
    ''' </summary>
    Private Sub BlockList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles BlockList.SelectedIndexChanged
        Try
            If Loading Then Return
            If Not IsNothing(BlockList.SelectedItem) Then
                Block = CType(BlockList.SelectedItem.DataBoundItem, PointUtilities.ModelBlock)
                X1.Text = CStr(Block.xi1)
                X2.Text = CStr(Block.xi2)
                XWidth.Text = CStr(Block.xi2 - Block.xi1)
                Y1.Text = CStr(Block.yi1)
                Y2.Text = CStr(Block.yi2)
                YWidth.Text = CStr(Block.yi2 - Block.yi1)

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
