' Fills a project's yearly analysis calendar for the year chosen in YearList, and keeps the form's
' ProjectId in step with ProjectList. The copy handler finds the nearest earlier year that has
' calendar rows and copies them, together with that year's dated planning rows and their group
' rows, into the target year with new keys and shifted dates. It then writes each new dated row's
' key into the matching month of the new calendar rows. The import handler adds one empty calendar
' row per intake of each active point in a selection. Both append rows to dbTable DataTables, call
' Save, and then refresh the form through cFormData.RefreshData and YearList_SelectedValueChanged.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports PointUtilities
Imports LogUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub bCopyFromPreviousYear_Click(sender As Object, e As EventArgs) Handles bCopyFromPreviousYear.Click
        Dim DataSet As New DataSet
        Dim ErrorString As String = ""

        Try
            ' Answering No here returns before the cursor changes or anything is read, so the
            ' database is untouched.
            If MsgBox("Kopier seneste års kalender?", MsgBoxStyle.YesNo, "Kopier") = vbNo Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' With no project selected the cast throws; the Catch below shows the exception and
            ' nothing is saved.
            Dim ProjectId As Guid = CType(ProjectList.SelectedValue, Guid)
            Dim PlanningYear As Integer = YearList.SelectedValue
            ' DummyYear walks back from the target year, one year per try, to find the nearest
            ' earlier year with calendar rows.
            Dim DummyYear As Integer = PlanningYear
            Dim Tries As Integer = 0
            Dim PreviousYearTable As dbTable
            Dim PreviousYearDataTable As DataTable
            ' At most six earlier years are tried, since the loop stops once Tries passes 5. For
            ' target year Y, if Y-1 is empty and Y-2 has rows, DummyYear ends at Y-2 after two
            ' tries. If all six are empty, DummyYear ends at Y-6 with an empty table, and the copy
            ' adds no calendar rows.
            Do
                DummyYear -= 1
                PreviousYearTable = New dbTable(ConnectData, "SELECT AnalysisPlanningYear.* FROM AnalysisPlanningYear" _
                                                & " WHERE AnalysisPlanningYear.ProjectId = {" & ProjectId.ToString & "}" _
                                                 & " AND  AnalysisPlanningYear.PlanningYear = " & DummyYear.ToString _
                                                & " ORDER BY AnalysisPlanningYear.PointId, AnalysisPlanningYear.IntakeNo", "AnalysisPlanningYear", True, False, ErrorString, Nothing)
                PreviousYearDataTable = PreviousYearTable.DataTable
                Tries += 1
            Loop Until Tries > 5 OrElse PreviousYearDataTable.Rows.Count > 0

            ' The second prompt names the year actually found, so the user can stop before
            ' anything is written.
            If MsgBox("Kopier data fra " & DummyYear.ToString & "?", MsgBoxStyle.YesNo) = vbNo Then Exit Sub
            ' Builds Access-style #month-day-year# bounds from 31 Dec of the year before to 31 Dec
            ' of the source year. BETWEEN includes both ends, so a row dated 31 Dec of the
            ' preceding year is also picked up.
            Dim FromDateString As String = "#12-31-" & (DummyYear - 1).ToString & "# AND #12-31-" & DummyYear.ToString & "#"
            ' These are the dated planning rows of the source year for the project's points. Their
            ' order is by point, then intake, then date, which decides which row ends up linked
            ' into a month further down.
            Dim PreviousPlanningTable As dbTable = New dbTable(ConnectData, "SELECT Analysisplanning.* FROM (Analysisplanning INNER JOIN Points ON (Analysisplanning.PointId = Points.PointId))" _
                                                        & " WHERE Points.ProjectId = {" & ProjectId.ToString & "}" _
                                                        & " AND AnalysisPlanning.PlannedDate BETWEEN " & FromDateString _
                                                        & " ORDER BY AnalysisPlanning.PointId, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate", "AnalysisPlanning", True, False, ErrorString, Nothing)
            Dim PreviousPlanningDataTable As DataTable = PreviousPlanningTable.DataTable
            ' Loads the group rows whose parent planning row falls in the same date range, so
            ' every dated row copied below can take its groups along.
            Dim PreviousPlanningGroupsTable As dbTable = New dbTable(ConnectData, "SELECT Analysisplanninggroups.* FROM (Analysisplanninggroups INNER JOIN (Points INNER JOIN Analysisplanning ON (Analysisplanning.PointId = Points.PointId)) ON (Analysisplanninggroups.PlannedId = Analysisplanning.PlannedId))" _
                                                            & " WHERE Points.ProjectId = {" & ProjectId.ToString & "} " _
                                                            & " AND AnalysisPlanning.PlannedDate BETWEEN " & FromDateString, "AnalysisPlanningGroups", True, False, ErrorString, Nothing)
            Dim PreviousPlanningGroupsDatatable As DataTable = PreviousPlanningGroupsTable.DataTable
            ' Loads the target year's calendar rows that already exist. New rows are appended
            ' beside them, so running the copy twice leaves two sets.
            Dim PlanningTable As dbTable = New dbTable(ConnectData, "SELECT AnalysisPlanningYear.* FROM AnalysisPlanningYear" _
                                                & " WHERE AnalysisPlanningYear.ProjectId = {" & ProjectId.ToString & "}" _
                                                 & " AND  AnalysisPlanningYear.PlanningYear = " & PlanningYear.ToString _
                                                & " ORDER BY AnalysisPlanningYear.PointId, AnalysisPlanningYear.IntakeNo", "AnalysisPlanningYear", True, False, ErrorString, Nothing)
            Dim PlanningDataTable As DataTable = PlanningTable.DataTable

            ' Uses the same date bounds shifted to the target year. The resulting tables provide
            ' the schema for the new dated and group rows, and their Save writes those rows.
            Dim ToFromDateString As String = "#12-31-" & (PlanningYear - 1).ToString & "# AND #12-31-" & PlanningYear.ToString & "#"
            Dim Planning2Table As dbTable = New dbTable(ConnectData, "SELECT Analysisplanning.* FROM (Analysisplanning INNER JOIN Points ON (Analysisplanning.PointId = Points.PointId))" _
                                                        & " WHERE Points.ProjectId = {" & ProjectId.ToString & "}" _
                                                        & " AND AnalysisPlanning.PlannedDate BETWEEN " & ToFromDateString _
                                                        & " ORDER BY AnalysisPlanning.PointId, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate", "AnalysisPlanning", True, False, ErrorString, Nothing)
            Dim Planning2DataTable As DataTable = Planning2Table.DataTable
            Dim PlanningGroups2Table As dbTable = New dbTable(ConnectData, "SELECT Analysisplanninggroups.* FROM (Analysisplanninggroups INNER JOIN (Points INNER JOIN Analysisplanning ON (Analysisplanning.PointId = Points.PointId)) ON (Analysisplanninggroups.PlannedId = Analysisplanning.PlannedId))" _
                                                            & " WHERE Points.ProjectId = {" & ProjectId.ToString & "} " _
                                                            & " AND AnalysisPlanning.PlannedDate BETWEEN " & ToFromDateString, "AnalysisPlanningGroups", True, False, ErrorString, Nothing)
            Dim PlanningGroups2Datatable As DataTable = PlanningGroups2Table.DataTable

            ' The relation can only be created once both tables belong to one DataSet. Passing
            ' False for constraints means group rows without a loaded parent raise no error.
            ' GetChildRows below depends on this relation.
            DataSet.Tables.Add(PreviousPlanningDataTable)
            DataSet.Tables.Add(PreviousPlanningGroupsDatatable)
            DataSet.Relations.Add("PlanningGroups", PreviousPlanningDataTable.Columns.Item("PlannedId"), PreviousPlanningGroupsDatatable.Columns.Item("PlannedId"), False)

            ' Each source calendar row is copied with a fresh PlanningYearId and the target year.
            ' The twelve month flags, group settings and water-sounding settings are copied as
            ' they are; the PlannedIdNN links are filled in by the next loop.
            For Each DataRow As DataRow In PreviousYearDataTable.Rows
                Dim NewRow As DataRow = PlanningDataTable.NewRow
                NewRow.Item("ProjectId") = DataRow.Item("ProjectId")
                NewRow.Item("PlanningYearId") = Guid.NewGuid
                NewRow.Item("PlanningYear") = PlanningYear
                NewRow.Item("PointId") = DataRow.Item("PointId")
                NewRow.Item("IntakeNo") = DataRow.Item("IntakeNo")
                NewRow.Item("PlannedSamples") = DataRow.Item("PlannedSamples")

                NewRow.Item("Planned01") = DataRow.Item("Planned01")
                NewRow.Item("PlannedGroups01") = DataRow.Item("PlannedGroups01")
                NewRow.Item("WaterSoundingPlanned01") = DataRow.Item("WaterSoundingPlanned01")

                NewRow.Item("Planned02") = DataRow.Item("Planned02")
                NewRow.Item("PlannedGroups02") = DataRow.Item("PlannedGroups02")
                NewRow.Item("WaterSoundingPlanned02") = DataRow.Item("WaterSoundingPlanned02")

                NewRow.Item("Planned03") = DataRow.Item("Planned03")
                NewRow.Item("PlannedGroups03") = DataRow.Item("PlannedGroups03")
                NewRow.Item("WaterSoundingPlanned03") = DataRow.Item("WaterSoundingPlanned03")

                NewRow.Item("Planned04") = DataRow.Item("Planned04")
                NewRow.Item("PlannedGroups04") = DataRow.Item("PlannedGroups04")
                NewRow.Item("WaterSoundingPlanned04") = DataRow.Item("WaterSoundingPlanned04")

                NewRow.Item("Planned05") = DataRow.Item("Planned05")
                NewRow.Item("PlannedGroups05") = DataRow.Item("PlannedGroups05")
                NewRow.Item("WaterSoundingPlanned05") = DataRow.Item("WaterSoundingPlanned05")

                NewRow.Item("Planned06") = DataRow.Item("Planned06")
                NewRow.Item("PlannedGroups06") = DataRow.Item("PlannedGroups06")
                NewRow.Item("WaterSoundingPlanned06") = DataRow.Item("WaterSoundingPlanned06")

                NewRow.Item("Planned07") = DataRow.Item("Planned07")
                NewRow.Item("PlannedGroups07") = DataRow.Item("PlannedGroups07")
                NewRow.Item("WaterSoundingPlanned07") = DataRow.Item("WaterSoundingPlanned07")

                NewRow.Item("Planned08") = DataRow.Item("Planned08")
                NewRow.Item("PlannedGroups08") = DataRow.Item("PlannedGroups08")
                NewRow.Item("WaterSoundingPlanned08") = DataRow.Item("WaterSoundingPlanned08")

                NewRow.Item("Planned09") = DataRow.Item("Planned09")
                NewRow.Item("PlannedGroups09") = DataRow.Item("PlannedGroups09")
                NewRow.Item("WaterSoundingPlanned09") = DataRow.Item("WaterSoundingPlanned09")

                NewRow.Item("Planned10") = DataRow.Item("Planned10")
                NewRow.Item("PlannedGroups10") = DataRow.Item("PlannedGroups10")
                NewRow.Item("WaterSoundingPlanned10") = DataRow.Item("WaterSoundingPlanned10")

                NewRow.Item("Planned11") = DataRow.Item("Planned11")
                NewRow.Item("PlannedGroups11") = DataRow.Item("PlannedGroups11")
                NewRow.Item("WaterSoundingPlanned11") = DataRow.Item("WaterSoundingPlanned11")

                NewRow.Item("Planned12") = DataRow.Item("Planned12")
                NewRow.Item("PlannedGroups12") = DataRow.Item("PlannedGroups12")
                NewRow.Item("WaterSoundingPlanned12") = DataRow.Item("WaterSoundingPlanned12")

                PlanningDataTable.Rows.Add(NewRow)
            Next

            ' Each source dated row is copied under a new PlannedId, and that new key is passed to
            ' its group rows and to the calendar rows.
            For Each DataRow As DataRow In PreviousPlanningDataTable.Rows
                Dim NewRow As DataRow = Planning2DataTable.NewRow
                Dim NewId As Guid = Guid.NewGuid

                NewRow.Item("PointId") = DataRow.Item("PointId")
                NewRow.Item("PlannedId") = NewId
                NewRow.Item("IntakeNo") = DataRow.Item("IntakeNo")
                ' A null PlannedDate stays null. Otherwise DateSerial keeps the month and day but
                ' uses the target year, and a 29 Feb source date rolls over to 1 Mar in a non-leap
                ' target year.
                If Not IsDBNull(DataRow.Item("PlannedDate")) Then
                    NewRow.Item("PlannedDate") = DateSerial(PlanningYear, CType(DataRow.Item("PlannedDate"), Date).Month, CType(DataRow.Item("PlannedDate"), Date).Day)
                End If
                NewRow.Item("PlanningYear") = PlanningYear
                NewRow.Item("Planned") = DataRow.Item("Planned")
                NewRow.Item("WaterSoundingPlanned") = DataRow.Item("WaterSoundingPlanned")
                Planning2DataTable.Rows.Add(NewRow)

                ' The group rows of the source dated row are re-parented to NewId and get new
                ' PlannedGroupIds, while Sequence, GroupId and ParameterId are kept.
                For Each DataRow2 As DataRow In DataRow.GetChildRows("PlanningGroups")
                    Dim NewRow2 As DataRow = PlanningGroups2Datatable.NewRow
                    NewRow2.Item("PlannedId") = NewId
                    NewRow2.Item("PlannedGroupId") = Guid.NewGuid
                    NewRow2.Item("Sequence") = DataRow2.Item("Sequence")
                    NewRow2.Item("GroupId") = DataRow2.Item("GroupId")
                    NewRow2.Item("ParameterId") = DataRow2.Item("ParameterId")
                    PlanningGroups2Datatable.Rows.Add(NewRow2)
                Next

                ' Finds the new calendar row for the same point and intake. IntakeNo is compared
                ' through Nz with -1, so a null intake matches a null intake. That row's
                ' PlannedIdNN for the date's month is then set, but only when the month's flag is
                ' true.
                For Each DataRow3 As Object In PlanningDataTable.Rows
                    If DataRow3.Item("PointId") = NewRow.Item("PointId") _
                        AndAlso Nz(DataRow3.Item("IntakeNo"), -1) = Nz(NewRow.Item("IntakeNo"), -1) Then
                        ' If several dated rows of one point and intake fall in the same month,
                        ' each overwrites the link in turn. Because of the date ordering, the
                        ' latest date in that month wins. A true flag paired with a null
                        ' PlannedDate makes the Date conversion throw, which ends in the Catch
                        ' before any Save.
                        If CBool(DataRow3.Item("Planned01")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 1 Then
                            DataRow3.Item("PlannedId01") = NewId
                        ElseIf CBool(DataRow3.Item("Planned02")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 2 Then
                            DataRow3.Item("PlannedId02") = NewId
                        ElseIf CBool(DataRow3.Item("Planned03")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 3 Then
                            DataRow3.Item("PlannedId03") = NewId
                        ElseIf CBool(DataRow3.Item("Planned04")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 4 Then
                            DataRow3.Item("PlannedId04") = NewId
                        ElseIf CBool(DataRow3.Item("Planned05")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 5 Then
                            DataRow3.Item("PlannedId05") = NewId
                        ElseIf CBool(DataRow3.Item("Planned06")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 6 Then
                            DataRow3.Item("PlannedId06") = NewId
                        ElseIf CBool(DataRow3.Item("Planned07")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 7 Then
                            DataRow3.Item("PlannedId07") = NewId
                        ElseIf CBool(DataRow3.Item("Planned08")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 8 Then
                            DataRow3.Item("PlannedId08") = NewId
                        ElseIf CBool(DataRow3.Item("Planned09")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 9 Then
                            DataRow3.Item("PlannedId09") = NewId
                        ElseIf CBool(DataRow3.Item("Planned10")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 10 Then
                            DataRow3.Item("PlannedId10") = NewId
                        ElseIf CBool(DataRow3.Item("Planned11")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 11 Then
                            DataRow3.Item("PlannedId11") = NewId
                        ElseIf CBool(DataRow3.Item("Planned12")) AndAlso CType(NewRow.Item("PlannedDate"), Date).Month = 12 Then
                            DataRow3.Item("PlannedId12") = NewId
                        End If
                    End If
                Next
            Next

            ' Saving happens only after every row is built, so an exception earlier leaves the
            ' database unchanged. Group rows are saved after the dated rows whose PlannedId they
            ' carry.
            PlanningTable.Save(ErrorString)
            Planning2Table.Save(ErrorString)
            PlanningGroups2Table.Save(ErrorString)

            ' Reloads the form data and re-runs the year handler so the grid shows the copied
            ' calendar.
            cFormData.RefreshData("", False)
            YearList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            ' Any failure is shown to the user as the full exception text instead of propagating.
            MsgBox(ex.ToString)
        Finally
            ' This also runs on the Exit Sub after the second prompt, so the wait cursor is never
            ' left on.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bImportFromSelection_Click(sender As Object, e As EventArgs) Handles bImportFromSelection.Click
        Dim DataSet As New DataSet
        Dim SqlString As String = ""
        Dim ErrorString As String = ""

        Try
            ' Declining returns before any query, leaving the cursor and data as they were.
            If MsgBox("Importer punkter og indtag fra udvælgelse?", MsgBoxStyle.YesNo, "Importer") = vbNo Then Exit Sub
            Cursor = Cursors.WaitCursor
            Dim ProjectId As Guid = CType(ProjectList.SelectedValue, Guid)
            Dim SelectionId As Guid = CType(SelectionList.SelectedValue, Guid)
            Dim PlanningYear As Integer = YearList.SelectedValue
            ' This subquery of distinct point ids in the chosen selection is embedded in both IN
            ' clauses below, so points and intakes come from the same set.
            SqlString = "SELECT DISTINCT Id FROM SelectionIds WHERE SelectionIds.SelectionId = {" & SelectionId.ToString & "}"

            Dim UnitPointTable As dbTable = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints" _
                                                         & " WHERE qryPoints.PointId IN (" & SqlString & ") Order By qryPoints.PointNo", "Points", True, False, ErrorString, Nothing)
            Dim UnitPointDataTable As DataTable = UnitPointTable.DataTable
            Dim UnitIntakeTable As dbTable = New dbTable(ConnectData, "SELECT qryIntakes.* From qryIntakes" _
                                                         & " WHERE qryIntakes.PointId IN (" & SqlString & ") ORDER BY qryIntakes.PointNo, qryIntakes.IntakeNo", "Intakes", True, False, ErrorString, Nothing)
            Dim UnitIntakeDataTable As DataTable = UnitIntakeTable.DataTable
            DataSet.Tables.Add(UnitPointDataTable)
            DataSet.Tables.Add(UnitIntakeDataTable)
            ' The relation lets each point row list its intakes through GetChildRows. Constraints
            ' are off, so an intake without a loaded point raises no error.
            DataSet.Relations.Add("PointIntakes", UnitPointDataTable.Columns.Item("PointId"), UnitIntakeDataTable.Columns.Item("PointId"), False)
            ' Loads the target year's existing calendar rows. New rows are appended without
            ' checking them, so importing a point already in the calendar adds another row for it.
            Dim PlanningTable As dbTable = New dbTable(ConnectData, "SELECT AnalysisPlanningYear.* FROM AnalysisPlanningYear" _
                                                & " WHERE AnalysisPlanningYear.ProjectId = {" & ProjectId.ToString & "}" _
                                                 & " AND  AnalysisPlanningYear.PlanningYear = " & PlanningYear.ToString _
                                                & " ORDER BY AnalysisPlanningYear.PointId, AnalysisPlanningYear.IntakeNo", "AnalysisPlanningYear", True, False, ErrorString, Nothing)
            Dim PlanningDataTable As DataTable = PlanningTable.DataTable

            ' Inactive points are skipped entirely.
            For Each DataRow As DataRow In UnitPointDataTable.Rows
                If DataRow.Item("Active") Then
                    Dim ChildRowCount As Integer = 0
                    ' One calendar row is added per intake, carrying the selected project and
                    ' target year. All monthly planning columns are left unset for the user to
                    ' fill in.
                    For Each DataRow2 As DataRow In DataRow.GetChildRows("PointIntakes")
                        ChildRowCount += 1
                        Dim NewRow As DataRow = PlanningDataTable.NewRow
                        NewRow.Item("ProjectId") = ProjectId
                        NewRow.Item("PlanningYearId") = Guid.NewGuid
                        NewRow.Item("PlanningYear") = PlanningYear
                        NewRow.Item("PointId") = DataRow.Item("PointId")
                        NewRow.Item("IntakeNo") = DataRow2.Item("IntakeNo")
                        PlanningDataTable.Rows.Add(NewRow)
                    Next

                    ' A point with no intakes still gets one calendar row, with IntakeNo left
                    ' unset.
                    If ChildRowCount = 0 Then
                        Dim NewRow As DataRow = PlanningDataTable.NewRow
                        NewRow.Item("ProjectId") = ProjectId
                        NewRow.Item("PlanningYearId") = Guid.NewGuid
                        NewRow.Item("PlanningYear") = PlanningYear
                        NewRow.Item("PointId") = DataRow.Item("PointId")
                        PlanningDataTable.Rows.Add(NewRow)
                    End If
                End If
            Next

            ' The save happens after all rows are built, so an exception while building leaves
            ' nothing written.
            PlanningTable.Save(ErrorString)
            YearList_SelectedValueChanged(Nothing, Nothing)
            cFormData.RefreshData("", False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try
            ' Changes raised while the form is still loading are ignored, so ProjectId is not set
            ' from a half-filled list.
            If bLoading Then Exit Sub
            ' Sets the form-level ProjectId; the handlers above read the list directly into their
            ' own local ProjectId.
            ProjectId = CType(ProjectList.SelectedValue, Guid)
        Catch ex As Exception
            ' If SelectedValue is not a Guid the cast fails and ProjectId silently keeps its
            ' previous value.
            Exit Sub
        End Try
    End Sub

End Class
