' Converts a chosen database from Standat codes to StanCodes by driving a
' PointUtilities.StanCodeConverter. The constructor fills the database list with the CalraVan
' format's active databases. Picking a database sets DB and ConnectData and lists the projects not
' yet marked as StanCode. Each action button builds a new converter with its own HTML log file,
' the current connection and this form as parent, then runs its steps, closes the log and shows it
' in the embedded browser. The button captions number the steps 1 to 4, but the code does not
' enforce that order.
Imports LogUtilities
Imports Utilities
Public Class FormStanCodeConverter

    Private FormData As FormData
    Private Sys As SystemUtilities2.sysDefinition
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private StanCodeConverter As PointUtilities.StanCodeConverter
    ''' <summary>
    ''' Projects whose ACodes is not 'StanCode' in the selected database, used for the list and for
    ''' the all-projects run; it is reloaded only when the database selection changes, so projects
    ''' converted since then remain in it.
    ''' </summary>
    Private ProjectsTab As DataTable
    Private Loading As Boolean

    Sub New(FormData As FormData)

        Dim ProjectNo As String = ""
        Dim B As String = ""

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.FormData = FormData
            Sys = FormData.Sys


            ' Find returns Nothing when no format is named "CalraVan", which the next check
            ' handles.
            Dim CurrentFormat = Global.CalraVan.GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a CalraVan format the list stays empty and Language is skipped, so the
            ' designer texts remain.
            If IsNothing(CurrentFormat) Then Exit Sub

            ' Only active databases are offered, sorted by DBShort, which serves as both the value
            ' and the display text.
            DBList.DataSource = CurrentFormat.DBList.Where(Function(DB) DB.DBActive = True).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            ' When global form data exists, its database is preselected and its connection string
            ' is taken, so the buttons work without a manual choice.
            If Not IsNothing(Global.CalraVan.GlobalSettings.cFormData) Then
                DB = Global.CalraVan.GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
                ConnectData = DB.Connect()
            End If

            ' Language runs last because it needs Sys; any earlier exception is swallowed by the
            ' empty Catch, leaving the designer captions.
            Language()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Language()

        Dim DT As New DataTable
        DT.Columns.Add("TransformationId", GetType(Integer))
        DT.Columns.Add("Transformation", GetType(String))


        ' A Setup of "DK" gives Danish captions; any other value gives English.
        If Sys.Setup = "DK" Then
            Text = "DB Konvertering: Standat til StanCodes"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"

            bUpdateCodes.Text = " 1. Opdater Koder"
            bUpdateGroups.Text = " 2. Opdater A. Grupper"
            bUpdateAllProjects.Text = " 3. Opdater Alle Projekter"
            bUpdateDBStatus.Text = " 4. Opdater Database Status"
            bUpdateProject.Text = "Opdater Valgt Projekt"
            bExit.Text = "Exit"

        Else
            Text = "DB Conversion: Standat to StanCodes"
            lblDB.Text = "Database:"
            lblProject.Text = "Project:"

            bUpdateCodes.Text = " 1. Update Codes"
            bUpdateGroups.Text = " 2. Update A. Groups"
            bUpdateAllProjects.Text = " 3. Update All Projects"

            bUpdateDBStatus.Text = " 4. Update Database Status"
            bUpdateProject.Text = "Update Selected Project"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub DBList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles DBList.SelectedIndexChanged
        Dim RefNo As String = ""
        Try
            Loading = True
            ' The bound item is the database entry itself, and the ConnectData taken from it is
            ' what every later button passes to the converter.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            ' ACodes is null or differs from 'StanCode' for projects not yet converted, and the
            ' rows are ordered by ProjectNo.
            ProjectsTab = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects WHERE ACodes IS NULL OR ACodes <> 'StanCode' ORDER BY ProjectNo", "Projects", True, False, RefNo, Nothing).DataTable
            ProjectsTab.Columns.Add("Display")
            For Each R In ProjectsTab.Rows
                ' nz replaces nulls, so ProjectNo "1001" with a null Title displays as "1001 - ".
                R("Display") = nz(R("ProjectNo"), "") + " - " + CStr(nz(R("Title"), ""))
            Next
            ProjectList.DataSource = ProjectsTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            Loading = False

            ' The calling form's project is reselected only when it uses the same database and its
            ' table has a ProjectId column.
            If FormData.DB.DBShort = DB.DBShort AndAlso
                FormData.DTab.Columns.Contains("ProjectId") Then ProjectList.SelectedValue = FormData.DataRow("ProjectId")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Creates a converter and loads the analysis codes only, with no log file and no dropping or
    ''' re-adding of relations.
    ''' </summary>
    Private Sub bLoadCodes_Click(sender As Object, e As EventArgs)
        StanCodeConverter = New PointUtilities.StanCodeConverter
        StanCodeConverter.ConnectData = ConnectData
        StanCodeConverter.LoadAnalysisCodes()
    End Sub

    Private Sub bUpdateCodes_Click(sender As Object, e As EventArgs) Handles bUpdateCodes.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            StanCodeConverter = New PointUtilities.StanCodeConverter
            ' The log name is
            ' <WrkPath>\CalraVan_StanCodeConverter_Codes_<DBShort>_{yyyyMMdd-HHmm}_Log.htm; the
            ' stamp has minute resolution, so two runs in the same minute get the same name.
            StanCodeConverter.LogFile = New LogFile(Sys.WrkPath + "\CalraVan_StanCodeConverter_Codes_" + DB.DBShort + "_{" & Format(Now(), "yyyyMMdd-HHmm") & "}_Log.htm", Sys.WrkPath)

            StanCodeConverter.ConnectData = ConnectData
            StanCodeConverter.ParentForm = Me
            ' Relations are dropped before converting and added back afterwards; if ConvertCodes
            ' throws, AddRelations is skipped and the Catch only shows the error.
            StanCodeConverter.DropRelations()
            StanCodeConverter.ConvertCodes()
            StanCodeConverter.AddRelations()
            StanCodeConverter.LogFile.Close()
            ' The log is closed before Navigate, so the browser opens the finished file.
            WebBrowser.Navigate(StanCodeConverter.LogFile.Name)
            Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bUpdateGroups_Click(sender As Object, e As EventArgs) Handles bUpdateGroups.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            StanCodeConverter = New PointUtilities.StanCodeConverter

            StanCodeConverter.LogFile = New LogFile(Sys.WrkPath + "\CalraVan_StanCodeConverter_Groups_" + DB.DBShort + "_{" & Format(Now(), "yyyyMMdd-HHmm") & "}_Log.htm", Sys.WrkPath)

            StanCodeConverter.ConnectData = ConnectData
            StanCodeConverter.ParentForm = Me

            StanCodeConverter.DropRelations()
            ' Analysis codes are loaded into this new converter before ConvertGroups, as in the
            ' project conversions, whereas the code update runs without this step.
            StanCodeConverter.LoadAnalysisCodes()
            StanCodeConverter.ConvertGroups()
            StanCodeConverter.AddRelations()
            StanCodeConverter.LogFile.Close()
            WebBrowser.Navigate(StanCodeConverter.LogFile.Name)
            Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bUpdateProject_Click(sender As Object, e As EventArgs) Handles bUpdateProject.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' If no project is selected, the cast to Guid throws, and the Catch reports it with
            ' MsgBox before any converter work starts.
            Dim ProjectId = CType(ProjectList.SelectedValue, Guid)

            StanCodeConverter = New PointUtilities.StanCodeConverter
            StanCodeConverter.LogFile = New LogFile(Sys.WrkPath + "\CalraVan_StanCodeConverter_Project_" + DB.DBShort + "_{" & Format(Now(), "yyyyMMdd-HHmm") & "}_Log.htm", Sys.WrkPath)

            StanCodeConverter.ConnectData = ConnectData
            StanCodeConverter.ParentForm = Me
            StanCodeConverter.DropRelations()
            StanCodeConverter.LoadAnalysisCodes()
            StanCodeConverter.ConvertProject(ProjectId)
            StanCodeConverter.AddRelations()
            StanCodeConverter.LogFile.Close()
            WebBrowser.Navigate(StanCodeConverter.LogFile.Name)

            Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' With no parent the form closes itself; otherwise its parent is cast to a docking
        ' HostWindow and closed, and any other parent type throws InvalidCastException.
        If IsNothing(Me.Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bUpdateAllProjects_Click(sender As Object, e As EventArgs) Handles bUpdateAllProjects.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            StanCodeConverter = New PointUtilities.StanCodeConverter

            StanCodeConverter.LogFile = New LogFile(Sys.WrkPath + "\CalraVan_StanCodeConverter_AllProjects_" + DB.DBShort + "_{" & Format(Now(), "yyyyMMdd-HHmm") & "}_Log.htm", Sys.WrkPath)

            StanCodeConverter.ConnectData = ConnectData
            StanCodeConverter.ParentForm = Me
            StanCodeConverter.DropRelations()
            StanCodeConverter.LoadAnalysisCodes()
            ' All projects share one converter and one log; an exception stops the remaining
            ' projects and also skips AddRelations.
            For Each R As DataRow In ProjectsTab.Rows
                StanCodeConverter.ConvertProject(CType(R("ProjectId"), Guid))
            Next
            StanCodeConverter.AddRelations()
            StanCodeConverter.LogFile.Close()
            WebBrowser.Navigate(StanCodeConverter.LogFile.Name)
            Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bUpdateDBStatus_Click(sender As Object, e As EventArgs) Handles bUpdateDBStatus.Click
        Try

            Me.Cursor = Cursors.WaitCursor

            StanCodeConverter = New PointUtilities.StanCodeConverter
            StanCodeConverter.LogFile = New LogFile(Sys.WrkPath + "\CalraVan_StanCodeConverter_DBStatus_" + DB.DBShort + "_{" & Format(Now(), "yyyyMMdd-HHmm") & "}_Log.htm", Sys.WrkPath)
            StanCodeConverter.ConnectData = ConnectData
            StanCodeConverter.ParentForm = Me
            ' The status update receives the application version and runs without dropping or
            ' re-adding relations.
            StanCodeConverter.UpdateDBStatus(Sys.Version)
            StanCodeConverter.LogFile.Close()
            WebBrowser.Navigate(StanCodeConverter.LogFile.Name)
            Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
