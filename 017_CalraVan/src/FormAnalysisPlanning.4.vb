' Shows the monthly analysis plan for one point, or one intake of a point, in the year chosen in
' YearList. Picking a point or an intake looks up the matching AnalysisPlanningYear in
' Project.AnalysisPlanningYears, and creates and adds one when none exists.
' PutAnalysisPlanningYear then copies that record into the twelve month controls and fills each
' month's group list through PutAnalysisGroups. ClearAnalysisPlanningYear empties and disables the
' same controls when no record is current. The handlers share form-level state (Point, PointId,
' Intake, IntakeNo, AnalysisPlanningYear, bLoading, IsDirty), so a point must be selected before
' an intake, and every method swallows exceptions in an empty Catch.
Imports PointUtilities
Imports DBUtilities
Imports DrawUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    '------------------------------------------------------------------------------------------------------------
    'Form-level events
    '------------------------------------------------------------------------------------------------------------

    Private Sub FormAnalysisPlanning_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' FormLoad runs first, then bLoading is cleared, and only after that is the year handler
        ' called directly with Nothing arguments to fill the form for the year already selected; a
        ' failure at any step is swallowed and leaves the form partly filled with no message.
        Try

            FormLoad()

            bLoading = False

            YearList_SelectedValueChanged(Nothing, Nothing)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs when the user picks a point, and shows the record kept for the point as a whole before
    ''' rebinding the intake list to that point's intakes.
    ''' </summary>
    Private Sub PointList_SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs) Handles PointList.SelectedIndexChanged

        Try

            IsDirty = False


            ' With no selected row, SelectedItem is Nothing, so this line throws and the empty
            ' Catch ends the handler silently.
            Point = PointList.SelectedItem.DataBoundItem
            PointId = Point.PointId

            AnalysisPlanningYear = Nothing

            ' The search matches on PointId only, ignores the year and has no Exit For, so if the
            ' point has several records (for example one per intake), the last one in the list is
            ' used.
            For Each PlanningYearItem As AnalysisPlanningYear In Project.AnalysisPlanningYears
                If PlanningYearItem.PointId = PointId Then
                    AnalysisPlanningYear = PlanningYearItem
                End If
            Next

            ' When nothing matches, a new record with IntakeNo -999 is created and added to the
            ' project, so the next selection of this point finds it instead of creating another.
            If IsNothing(AnalysisPlanningYear) Then
                AnalysisPlanningYear = New AnalysisPlanningYear(Project, PointId, -999, PlanningYear)
                Project.AnalysisPlanningYears.Add(AnalysisPlanningYear)
            End If

            PutAnalysisPlanningYear()


            ' The intake list is rebound only after the record is shown; IntakeNo is set to -999,
            ' the same value used for a point-level record, until an intake is picked.
            IntakeList.Text = ""

            IntakeList.DataSource = Point.Intakes
            IntakeList.ValueMember = "IntakeNo"
            IntakeList.DisplayMember = "IntakeNo"
            IntakeNo = -999


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs when the user picks an intake of the current point, and shows the record kept for that
    ''' point and intake pair.
    ''' </summary>
    Private Sub IntakeList_SelectedIndexChanged(sender As Object, e As Data.PositionChangedEventArgs) Handles IntakeList.SelectedIndexChanged

        Try

            IsDirty = False

            Intake = IntakeList.SelectedItem.DataBoundItem
            ' An empty bound item ends the handler and leaves the state from the point selection
            ' unchanged.
            If IsNothing(Intake) Then Exit Sub

            AnalysisPlanningYear = Nothing

            IntakeNo = Intake.IntakeNo

            ' Unlike the point search, both PointId and IntakeNo must match, and the loop stops at
            ' the first hit.
            For Each PlanningYearItem As AnalysisPlanningYear In Project.AnalysisPlanningYears
                If PlanningYearItem.PointId = Point.PointId AndAlso PlanningYearItem.IntakeNo = IntakeNo Then
                    AnalysisPlanningYear = PlanningYearItem
                    Exit For
                End If
            Next

            ' A missing pair gets a new record for the current PlanningYear, which is appended so
            ' it is reused on later selections.
            If IsNothing(AnalysisPlanningYear) Then
                AnalysisPlanningYear = New AnalysisPlanningYear(Project, PointId, IntakeNo, PlanningYear)
                Project.AnalysisPlanningYears.Add(AnalysisPlanningYear)
            End If

            PutAnalysisPlanningYear()


        Catch ex As Exception

        End Try

    End Sub

    '------------------------------------------------------------------------------------------------------------
    'Put AnalysisPlanningYear
    '------------------------------------------------------------------------------------------------------------

    Private Sub PutAnalysisPlanningYear()

        ' bLoading stays True while the controls are filled, and IsDirty is reset because freshly
        ' loaded values hold no unsaved edits.
        Try

            bLoading = True
            IsDirty = False

            ' With no current record the form is cleared, and this also blanks the point and
            ' intake texts.
            If IsNothing(AnalysisPlanningYear) Then
                ClearAnalysisPlanningYear()
            Else

                Planned01.Enabled = True
                Planned02.Enabled = True
                Planned03.Enabled = True
                Planned04.Enabled = True
                Planned05.Enabled = True
                Planned06.Enabled = True
                Planned07.Enabled = True
                Planned08.Enabled = True
                Planned09.Enabled = True
                Planned10.Enabled = True
                Planned11.Enabled = True
                Planned12.Enabled = True

                LblJanuary.Enabled = True
                LblFebruary.Enabled = True
                LblMarch.Enabled = True
                LblApril.Enabled = True
                LblMay.Enabled = True
                LblJune.Enabled = True
                LblJuly.Enabled = True
                LblAugust.Enabled = True
                LblSeptember.Enabled = True
                LblOctober.Enabled = True
                LblNovember.Enabled = True
                LblDecember.Enabled = True

                ' The samples choice is selected by value from the record.
                PlannedSamples.SelectedValue = AnalysisPlanningYear.PlannedSamples

                '------------------------------------------------------------------------------------------------------------
                'Planned Groups
                '------------------------------------------------------------------------------------------------------------

                PlannedGroups01.Text = ""
                PlannedGroups02.Text = ""
                PlannedGroups03.Text = ""
                PlannedGroups04.Text = ""
                PlannedGroups05.Text = ""
                PlannedGroups06.Text = ""
                PlannedGroups07.Text = ""
                PlannedGroups08.Text = ""
                PlannedGroups09.Text = ""
                PlannedGroups10.Text = ""
                PlannedGroups11.Text = ""
                PlannedGroups12.Text = ""

                '------------------------------------------------------------------------------------------------------------
                'Planned
                '------------------------------------------------------------------------------------------------------------

                Planned01.Checked = AnalysisPlanningYear.Planned01
                Planned02.Checked = AnalysisPlanningYear.Planned02
                Planned03.Checked = AnalysisPlanningYear.Planned03
                Planned04.Checked = AnalysisPlanningYear.Planned04
                Planned05.Checked = AnalysisPlanningYear.Planned05
                Planned06.Checked = AnalysisPlanningYear.Planned06
                Planned07.Checked = AnalysisPlanningYear.Planned07
                Planned08.Checked = AnalysisPlanningYear.Planned08
                Planned09.Checked = AnalysisPlanningYear.Planned09
                Planned10.Checked = AnalysisPlanningYear.Planned10
                Planned11.Checked = AnalysisPlanningYear.Planned11
                Planned12.Checked = AnalysisPlanningYear.Planned12

                ' Each month passes the first day of that month in the YearList year; with 2023
                ' selected, month 3 gives DateSerial(2023, 3, 1), which is 1 March 2023. The call
                ' also gets that month's group items, whose text was blanked above, and that
                ' month's water-sounding state.
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 1, 1), PlannedGroups01.Items, WaterSounding01.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 2, 1), PlannedGroups02.Items, WaterSounding02.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 3, 1), PlannedGroups03.Items, WaterSounding03.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 4, 1), PlannedGroups04.Items, WaterSounding04.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 5, 1), PlannedGroups05.Items, WaterSounding05.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 6, 1), PlannedGroups06.Items, WaterSounding06.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 7, 1), PlannedGroups07.Items, WaterSounding07.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 8, 1), PlannedGroups08.Items, WaterSounding08.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 9, 1), PlannedGroups09.Items, WaterSounding09.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 10, 1), PlannedGroups10.Items, WaterSounding10.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 11, 1), PlannedGroups11.Items, WaterSounding11.Checked)
                PutAnalysisGroups(Point, IntakeNo, DateSerial(YearList.SelectedValue, 12, 1), PlannedGroups12.Items, WaterSounding12.Checked)

            End If

            ' bLoading is reset only on this normal path, after every month has been filled.
            bLoading = False

        Catch ex As Exception

        End Try

    End Sub

    '------------------------------------------------------------------------------------------------------------
    'Clear AnalysisPlanningYear
    '------------------------------------------------------------------------------------------------------------

    Private Sub ClearAnalysisPlanningYear()

        ' Empties and disables every month control, and leaves bLoading alone; when it is called
        ' from PutAnalysisPlanningYear, the flag is already True.
        Try

            ' The point and intake texts are blanked as well, not only the month controls.
            PointList.Text = ""
            IntakeList.Text = ""

            PlannedSamples.Text = ""

            Planned01.Enabled = False
            Planned02.Enabled = False
            Planned03.Enabled = False
            Planned04.Enabled = False
            Planned05.Enabled = False
            Planned06.Enabled = False
            Planned07.Enabled = False
            Planned08.Enabled = False
            Planned09.Enabled = False
            Planned10.Enabled = False
            Planned11.Enabled = False
            Planned12.Enabled = False

            LblJanuary.Enabled = False
            LblFebruary.Enabled = False
            LblMarch.Enabled = False
            LblApril.Enabled = False
            LblMay.Enabled = False
            LblJune.Enabled = False
            LblJuly.Enabled = False
            LblAugust.Enabled = False
            LblSeptember.Enabled = False
            LblOctober.Enabled = False
            LblNovember.Enabled = False
            LblDecember.Enabled = False

            '------------------------------------------------------------------------------------------------------------
            'Planned
            '------------------------------------------------------------------------------------------------------------

            Planned01.Checked = False
            Planned02.Checked = False
            Planned03.Checked = False
            Planned04.Checked = False
            Planned05.Checked = False
            Planned06.Checked = False
            Planned07.Checked = False
            Planned08.Checked = False
            Planned09.Checked = False
            Planned10.Checked = False
            Planned11.Checked = False
            Planned12.Checked = False

            '------------------------------------------------------------------------------------------------------------
            'Planned Groups
            '------------------------------------------------------------------------------------------------------------

            PlannedGroups01.Text = ""
            PlannedGroups02.Text = ""
            PlannedGroups03.Text = ""
            PlannedGroups04.Text = ""
            PlannedGroups05.Text = ""
            PlannedGroups06.Text = ""
            PlannedGroups07.Text = ""
            PlannedGroups08.Text = ""
            PlannedGroups09.Text = ""
            PlannedGroups10.Text = ""
            PlannedGroups11.Text = ""
            PlannedGroups12.Text = ""

            ' Water-sounding boxes are reset only here; PutAnalysisPlanningYear reads their state
            ' and passes it on but does not set them.
            WaterSounding01.Checked = False
            WaterSounding02.Checked = False
            WaterSounding03.Checked = False
            WaterSounding04.Checked = False
            WaterSounding05.Checked = False
            WaterSounding06.Checked = False
            WaterSounding07.Checked = False
            WaterSounding08.Checked = False
            WaterSounding09.Checked = False
            WaterSounding10.Checked = False
            WaterSounding11.Checked = False
            WaterSounding12.Checked = False

        Catch ex As Exception

        End Try

    End Sub


End Class
