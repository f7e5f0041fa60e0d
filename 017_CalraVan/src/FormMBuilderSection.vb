' Lets the user pick a database, a project and one of its sections, then edit, create, delete,
' view or digitize that section against the FormMBuilder 3D viewport. Selection cascades top-down:
' the constructor binds the database list, each database change loads the projects, each project
' change loads its point data, sections and alignments, and each section change fills the
' coordinate and station fields. The shared Loading flag stops bound lists from re-entering these
' handlers while they are rebound, so each handler calls the next one itself once it has cleared
' the flag. Option Compare Text makes string comparisons such as sys.Setup = "DK"
' case-insensitive.
Option Compare Text

Imports DBUtilities
Imports MetaDataUtilities2

Public Class FormMBuilderSection
    Public FormMBuilder As FormMBuilder
    Public MBuilder As MBuilderUtilities.mBuilder
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    ''' <summary>
    ''' Starts True so that selection events raised while the constructor binds lists are ignored.
    ''' Each handler sets it True while it rebinds and False when it finishes. A handler that throws
    ''' after setting it True leaves it True, because none of the catch blocks reset it.
    ''' </summary>
    Public Loading As Boolean = True
    ''' <summary>
    ''' Project, Section and PointDataSet hold the current selection, which the button handlers act
    ''' on.
    ''' </summary>
    Private Project As PointUtilities.Project
    Private Section As PointUtilities.Section
    Private PointDataSet As PointUtilities.PointDataSet

    Private ProjectId As Guid
    Private SectionId As Guid

    Public Sub New(FormMBuilder As FormMBuilder)

        Dim ProcName As String = ""
        Dim ErrorText As String = ""

        Try
            InitializeComponent()

            Me.FormMBuilder = FormMBuilder
            MBuilder = FormMBuilder.MBuilder
            ' Called again after Loading is cleared, and each call gives PointSearchMethodList a
            ' newly built table.
            Language()

            ' If no format is named CalraVan, the sub exits with Loading still True, so none of
            ' the selection handlers will ever run.
            Dim SelectedFormat As DBFormat = DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(SelectedFormat) Then Exit Sub

            ' Only active databases are shown, sorted by DBShort. Because both value and display
            ' use DBShort, a DB object can be selected by setting SelectedValue to its DBShort.
            DBList.DataSource = SelectedFormat.DBList.Where(Function(DB) (DB.DBActive)).OrderBy(Function(DB) (DB.DBShort))
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            ' The viewer's own database takes priority. The database of cFormData is the fallback.
            ' If neither exists, the list keeps whatever selection binding gave it.
            If Not IsNothing(Me.FormMBuilder) AndAlso Not IsNothing(Me.FormMBuilder.DB) Then
                Me.DB = Me.FormMBuilder.DB
                DBList.SelectedValue = Me.DB.DBShort
            ElseIf Not IsNothing(cFormData) Then
                Me.DB = cFormData.DB
                DBList.SelectedValue = Me.DB.DBShort
            End If

            ' Candidate search distances, with 50 preselected. New sections are nevertheless
            ' created with a distance of 100.
            SearchDistanceList.DataSource = New Integer() {1, 5, 10, 20, 25, 50, 75, 100, 200, 250, 500}
            SearchDistanceList.SelectedValue = 50

            Loading = False
            Language()
            ' Started by hand because any event raised during binding was skipped while Loading
            ' was True.
            DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
        End Try

    End Sub

    '*********************************************
    'Language
    '*********************************************
    Private Sub Language()
        Dim ProcName As String = "Language()"

        Try
            ' Rebuilt on every call. MethodId values 1 to 4 are the Section.SearchMode codes that
            ' DigitizeSection branches on.
            Dim PointSearchMethod As New DataTable
            PointSearchMethod.Columns.Add("MethodId", GetType(Integer))
            PointSearchMethod.Columns.Add("Method", GetType(String))

            If sys.Setup = "DK" Then

                Text = "Tilføj Snit"
                lblDB.Text = "Database:"
                lblProject.Text = "Projekt:"
                lblSection.Text = "Snit:"
                lblPointSearchMethod.Text = "Søgemetode for punkter:"

                lblAlignment.Text = "Linieføring:"
                lblSearchDistance.Text = "Søgeafstand [m]:"
                bNew.Text = "Nyt Snit"
                bDelete.Text = "Slet Snit"
                bDisplay.Text = "Se Snit"
                bSearch.Text = "Søg"
                bExit.Text = "Exit"

                ' Both language branches use the same ids, so a selected method keeps its value
                ' when the captions change.
                dbMisc.AddDataRow(PointSearchMethod, 1, "2 klik")
                dbMisc.AddDataRow(PointSearchMethod, 2, "Kontinuert linie")
                dbMisc.AddDataRow(PointSearchMethod, 3, "2 punkter og afstand")
                dbMisc.AddDataRow(PointSearchMethod, 4, "Linieføring")

            Else
                Text = "Add Section"
                lblDB.Text = "Database:"
                lblProject.Text = "Project:"
                lblSection.Text = "Section:"
                lblPointSearchMethod.Text = "Search method for points:"

                lblAlignment.Text = "Alignment:"
                lblSearchDistance.Text = "Search distance:"
                bNew.Text = "New Section"
                bDelete.Text = "Delete Section"
                bDisplay.Text = "View"
                bSearch.Text = "Search"
                bExit.Text = "Exit"

                dbMisc.AddDataRow(PointSearchMethod, 1, "2 click")
                dbMisc.AddDataRow(PointSearchMethod, 2, "Continuous line")
                dbMisc.AddDataRow(PointSearchMethod, 3, "2 points and distance")
                dbMisc.AddDataRow(PointSearchMethod, 4, "Alignment")

            End If

            PointSearchMethodList.DataSource = PointSearchMethod
            PointSearchMethodList.ValueMember = "MethodId"
            PointSearchMethodList.DisplayMember = "Method"

        Catch ex As Exception

        End Try
    End Sub

    '******************************************************************************************************************
    'DB
    '******************************************************************************************************************
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim ErrorText As String = ""

        Try
            If Loading Then Exit Sub
            Loading = True
            ' DataBoundItem is the DB object from the filtered list. The connection string it
            ' returns is reused by the project query and the point dataset.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect()

            ' ErrorText is passed in to collect any error text from the query.
            Dim dtab As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, ErrorText, Nothing).DataTable
            dtab.Columns.Add("Display")
            ' Builds the label "ProjectNo - Title", with nulls turned into empty strings. For
            ' example, P12 with a null title shows as "P12 - ".
            For Each row In dtab.Rows
                row("Display") = Utilities.Strings.nz(row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(row("Title"), ""))
            Next
            ProjectList.DataSource = dtab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' Tries to preselect the project the viewer already has. A failure is swallowed so the
            ' list stays usable with its default selection.
            Try
                ProjectList.SelectedValue = FormMBuilder.ProjectId
            Catch ex As Exception
            End Try

            Loading = False
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        End Try
    End Sub

    '***********************************
    'Project
    '***********************************
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim ErrorText As String = ""

        Try
            If Loading Then Exit Sub
            Loading = True

            If IsNothing(ProjectList.SelectedValue) Then
                Loading = False
                Exit Sub
            End If

            ProjectId = CType(ProjectList.SelectedValue, Guid)
            ' Project is cleared first, so the block below always runs and the project is reloaded
            ' on every selection change.
            Project = Nothing

            If IsNothing(Project) Then
                ' Metadata is loaded once per database format and cached on DBFormat, so every
                ' database of that format shares it. DoEvents lets the status text and cursor
                ' appear before the blocking load.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    cFormMain.Msg.Text = "Loading metadata ..."
                    Cursor = Cursors.AppStarting
                    Application.DoEvents()

                    DB.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB.DBFormat.DBFormat)

                    cFormMain.Msg.Text = ""
                    Cursor = Cursors.Default
                End If

                ' A new dataset is built for each selected project and filled by its id. The
                ' project object is taken from the first entry of the ProjectList built over it.
                PointDataSet = New PointUtilities.PointDataSet()
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId2(CType(ProjectList.SelectedValue, Guid), False)

                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
            End If

            SectionList.Text = ""
            ' Sections are shown in name order and keyed by SectionId, which lets later code
            ' select one by id.
            SectionList.DataSource = Project.Sections.OrderBy(Function(Section) (Section.SectionName))
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "Section"

            AlignmentList.Text = ""
            AlignmentList.DataSource = Project.Alignments.OrderBy(Function(Alignment) (Alignment.Alignment))
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            ' When cFormData points at the same database, its current row's SectionId preselects
            ' the section, provided its table has that column.
            If Not IsNothing(cFormData) AndAlso cFormData.DB.DBShort = DB.DBShort Then
                If cFormData.DTab.Columns.Contains("SectionId") Then
                    SectionList.SelectedValue = cFormData.DataRow("SectionId")
                End If
            End If

            Loading = False
            SectionList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SectionList.SelectedValueChanged

        Try
            If Loading Then Exit Sub
            ' With no section selected, the fields keep the values of the previous section.
            If IsNothing(SectionList.SelectedItem) Then Exit Sub

            Loading = True

            Section = SectionList.SelectedItem.DataBoundItem
            PointSearchMethodList.SelectedValue = Section.SearchMode
            AlignmentList.SelectedValue = Section.AlignmentId
            ' Stations and coordinates show two decimals, for example 1234.5 becomes "1234.50".
            ' The distance is rounded to a whole number, for example 49.6 becomes "50".
            Station1.Text = Format(Section.Station1, "0.00")
            Station2.Text = Format(Section.Station2, "0.00")
            X1.Text = Format(Section.x1, "0.00")
            Y1.Text = Format(Section.y1, "0.00")
            X2.Text = Format(Section.x2, "0.00")
            Y2.Text = Format(Section.y2, "0.00")
            SearchDistanceList.Text = Format(Section.Distance, "0")

            Loading = False

        Catch ex As Exception
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' Returns the viewport to its normal action, ending any section-cut action that
        ' DigitizeSection started.
        FormMBuilder.ViewportLayout1.ActionInitialize(MBuilderUtilities.mBuilder.ActionType.Normal)

        ' When docked, the form sits inside a Telerik HostWindow, and that host must be closed
        ' instead of the form.
        If IsNothing(Me.Parent) Then
            Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click

        Try
            Loading = True
            ' A negative Projection1 means the projection is missing. This only warns, and the
            ' section is still created.
            If Project.Projection1 < 0 Then MsgBox("Projection is missing on project: " + Project.ProjectNo + " - " + Project.Title, vbCritical)

            ' Default values for a new section: search distance 100, SearchMode 1 (the first
            ' method in the list), overwrite on, and no DTM heights added.
            Dim NewSection As New PointUtilities.Section(Project)

            NewSection.Distance = 100
            NewSection.ProjectPointsOnly = False
            NewSection.Overwrite = True
            NewSection.AddZDTM = False
            NewSection.SearchMode = 1

            Project.Sections.Add(NewSection)
            ' The new section is saved at once, then the list is rebound from Project.Sections so
            ' it appears in name order.
            NewSection.Save()

            SectionList.DataSource = Project.Sections.OrderBy(Function(Section) (Section.SectionName))
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "Section"

            ' Selected while Loading is True, then the handler is run by hand to fill the fields
            ' from the new section.
            SectionList.SelectedValue = NewSection.SectionId
            Loading = False
            SectionList_SelectedValueChanged(sender, e)

            AlignmentList.SelectedValue = Nothing

            ' The new section has SearchMode 1, so this starts the SectionCutLocalLine action. The
            ' handler then runs again to re-read the section's fields.
            DigitizeSection()
            Loading = False
            SectionList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try
    End Sub

    ' ***************************************************************************************************************
    '
    ' Search
    '
    ' ***************************************************************************************************************
    Private Sub bSearch_Click(sender As Object, e As EventArgs) Handles bSearch.Click

        DigitizeSection()

    End Sub

    ''' <summary>
    ''' Returns -999 for input that is blank, non-numeric or raises an error. Numeric text is parsed
    ''' with Val, which reads only a dot as the decimal separator.
    ''' </summary>
    Private Function GetVal(s As String) As Double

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

    '******************************************************************************************************************
    '
    '******************************************************************************************************************
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click

        Try
            ' The section is deleted first and the whole point dataset saved, so the save includes
            ' the deletion. Only then is it removed from the in-memory list, and the list rebound.
            Me.Section.Delete()
            Me.Section.Project.PointDataSet.Save(Nothing, Nothing)
            Project.Sections.Remove(Me.Section)

            SectionList.Text = ""
            SectionList.DataSource = Project.Sections.OrderBy(Function(Section) (Section.SectionName))
            SectionList.ValueMember = "SectionId"
            SectionList.DisplayMember = "Section"

        Catch ex As Exception
        End Try

    End Sub

    '************************************************************************************************
    'bView
    '************************************************************************************************
    Private Sub bDisplay_Click(sender As Object, e As EventArgs) Handles bDisplay.Click

        Try
            ' Section coordinates are shifted by the viewer origin X0/Y0 into viewport space, for
            ' example x1 = 500100 with X0 = 500000 gives 100. Heights come from the builder's
            ' Z1/Z2.
            FormMBuilder.cMSection = New MBuilderUtilities.mSection(MBuilder, Section.SectionId, Section.SectionName, Section.x1 - MBuilder.X0, Section.y1 - MBuilder.Y0, MBuilder.Z1, Section.x2 - MBuilder.X0, Section.y2 - MBuilder.Y0, MBuilder.Z2, Section.Distance, True)
            FormMBuilder.cMSection.ZoomToSection(FormMBuilder.ViewportLayout1)

        Catch ex As Exception
        End Try
    End Sub

    '******************************************************************************************************************
    '
    '******************************************************************************************************************
    Private Sub Save()

        Try
            Section.SectionName = SectionList.Text
            Section.SearchMode = CInt(PointSearchMethodList.SelectedValue)
            Section.AlignmentId = CType(AlignmentList.SelectedValue, Guid)
            Section.Station1 = GetVal(Station1.Text)
            Section.Station2 = GetVal(Station2.Text)
            Section.x1 = GetVal(X1.Text)
            Section.y1 = GetVal(Y1.Text)
            Section.x2 = GetVal(X2.Text)
            Section.y2 = GetVal(Y2.Text)
            Section.Distance = GetVal(SearchDistanceList.Text)
            Section.UpdateRow()

        Catch ex As Exception

        End Try
    End Sub

    '******************************************************************************************************************
    '
    '******************************************************************************************************************
    Private Sub DigitizeSection()

        Try
            'Locate profile
            FormMBuilder.MBuilder.Project = Project
            FormMBuilder.MBuilder.Section = Section
            FormMBuilder.Parallel()
            FormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Top)

            ' Only mode 1 (SectionCutLocalLine) and mode 2 (SectionCutTwoPoints) start an action.
            ' Modes 3, 4, 6, 10 and 20 leave the viewport as it is.
            If Section.SearchMode = 3 Then
            ElseIf Section.SearchMode = 1 Then
                FormMBuilder.ViewportLayout1.ActionInitialize(MBuilderUtilities.mBuilder.ActionType.SectionCutLocalLine)
            ElseIf Section.SearchMode = 4 Then
            ElseIf Section.SearchMode = 6 Then
            ElseIf Section.SearchMode = 2 Then
                FormMBuilder.ViewportLayout1.ActionInitialize(MBuilderUtilities.mBuilder.ActionType.SectionCutTwoPoints)
            ElseIf Section.SearchMode = 10 Then
            ElseIf Section.SearchMode = 20 Then
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
