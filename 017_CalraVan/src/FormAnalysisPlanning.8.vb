' Sets up the analysis-planning window's texts and lists. Language writes the labels in Danish or
' English and takes the month names from the matching culture. FormLoad fills the project list,
' the year list, the sample counts and twelve monthly lists of analysis groups from the connection
' in ConnectData, and it sets bLoading. FormActivate takes over a data form's database. Only when
' the connection differs does it rerun FormLoad, clear bLoading and call the year handler
' directly.
Imports Telerik.WinControls.UI

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Texts in the setup's language (DK, else English).
    ''' </summary>
    Private Sub Language()
        ' The labels sit in calendar order, so index i matches month i + 1.
        Dim Months() As RadLabel = {LblJanuary, LblFebruary, LblMarch, LblApril, LblMay, LblJune, LblJuly, LblAugust, LblSeptember, LblOctober, LblNovember, LblDecember}
        Dim Culture As New Globalization.CultureInfo(If(Sys.Setup = "DK", "da-DK", "en-GB"))
        For i As Integer = 0 To 11
            ' GetMonthName counts from 1, so i = 0 gives "January" under en-GB and "januar" under
            ' da-DK.
            Months(i).Text = Culture.DateTimeFormat.GetMonthName(i + 1)
        Next
        If Sys.Setup = "DK" Then
            Me.Text = "Analyseplanlægning"
            LblProject.Text = "Projekt:"
            LblSelection.Text = "Udvælgelse:"
            LblYear.Text = "År:"
            LblPoints.Text = "Punkter:"
            LblIntakes.Text = "Indtag:"
            LblPlannedSamples.Text = "Planlagte prøver:"
            bImportFromProject.Text = "Hent fra projekt"
            bImportFromSelection.Text = "Hent fra udvælgelse"
            bSavePoint.Text = "Gem punkt"
            bUpdateAnalysisPlanning.Text = "Opdater planlægning"
        Else
            Me.Text = "Analysis planning"
            LblProject.Text = "Project:"
            LblSelection.Text = "Selection:"
            LblYear.Text = "Year:"
            LblPoints.Text = "Points:"
            LblIntakes.Text = "Intakes:"
            LblPlannedSamples.Text = "Planned samples:"
            bImportFromProject.Text = "Import from project"
            bImportFromSelection.Text = "Import from selection"
            bSavePoint.Text = "Save point"
            bUpdateAnalysisPlanning.Text = "Update planning"
        End If
        ' The exit button keeps the same text in both languages.
        bExit.Text = "Exit"
    End Sub

    ''' <summary>
    ''' Fills the project and year lists and every month's list of analysis groups from the data
    ''' form's database.
    ''' </summary>
    Private Sub FormLoad()
        Dim ErrMessage As String = ""
        bLoading = True

        Dim Projects As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, ErrMessage).DataTable
        Projects.Columns.Add("Display")
        For Each DR As DataRow In Projects.Rows
            ' nz turns a null into an empty string, so a project "P1" with no title shows as "P1 -
            ' ".
            DR("Display") = Utilities.Strings.nz(DR("ProjectNo"), "") & " - " & Utilities.Strings.nz(DR("Title"), "")
        Next
        ProjectList.DataSource = Projects
        ProjectList.ValueMember = "ProjectId"
        ProjectList.DisplayMember = "Display"

        Dim Years As New List(Of Integer)
        ' The list spans five years either side of the current year Y, from Y-5 to Y+5, which
        ' makes eleven entries.
        For Y As Integer = Now.Year - 5 To Now.Year + 5
            Years.Add(Y)
        Next
        YearList.DataSource = Years
        YearList.SelectedValue = Now.Year
        ' The planned-sample choices are the counts 0 to 12.
        PlannedSamples.DataSource = Enumerable.Range(0, 13).ToList

        Dim Groups As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM AnalysisGroups ORDER BY GroupName", "AnalysisGroups", True, False, ErrMessage).DataTable
        ' Each month's list is cleared and refilled, so a reload leaves no groups from the
        ' previous database.
        For Each List As RadCheckedDropDownList In {PlannedGroups01, PlannedGroups02, PlannedGroups03, PlannedGroups04, PlannedGroups05, PlannedGroups06, PlannedGroups07, PlannedGroups08, PlannedGroups09, PlannedGroups10, PlannedGroups11, PlannedGroups12}
            List.Items.Clear()
            ' With no groups table, the month lists stay empty.
            If Not IsNothing(Groups) Then
                For Each DR As DataRow In Groups.Rows
                    ' Each item shows the group name, starts unchecked and carries GroupId as its
                    ' value.
                    List.Items.Add(New RadCheckedListDataItem(Utilities.Strings.nz(DR("GroupName"), ""), False) With {.Value = DR("GroupId")})
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands the window the current data form: a form on another database reloads the lists.
    ''' </summary>
    Public Sub FormActivate(FormData As FormData)
        If IsNothing(FormData) Then Exit Sub
        ' The connections are compared before ConnectData is overwritten. Object.Equals also
        ' treats two Nothing values as equal.
        Dim Reload As Boolean = Not Object.Equals(FormData.ConnectData, ConnectData)
        Me.FormData = FormData
        DB = FormData.DB
        ConnectData = FormData.ConnectData
        If Reload Then
            FormLoad()
            ' FormLoad leaves bLoading set. It is cleared here before the year handler is called,
            ' with Nothing for both arguments.
            bLoading = False
            YearList_SelectedValueChanged(Nothing, Nothing)
        End If
    End Sub

End Class
