' Plans analyses for one project and year. It loads the project's points and year rows and lets
' the user tick planned months, analysis groups and water soundings per month for the shown point,
' then writes them back to the year row and to the point's month plannings. bLoading keeps control
' events from marking the plan changed while the form fills its controls, and IsDirty records
' unsaved edits so Exit and the update buttons save first. Edits go through bSavePoint_Click and
' GetAnalysisGroups and end in Project.Save, and actions that add or remove rows then reload the
' year through YearList_SelectedValueChanged.
Imports PointUtilities
Imports DBUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

#Region "Year"

    ''' <summary>
    ''' Loads the selected project's planning for the selected year and lists its points; the plan
    ''' shown is cleared until a point is chosen.
    ''' </summary>
    Private Sub YearList_SelectedValueChanged(sender As Object, e As EventArgs) Handles YearList.SelectedValueChanged
        Try
            ' Calls made while loading are ignored, and a year also needs a project Guid, so an
            ' empty project list stops here.
            If bLoading Then Exit Sub
            If IsNothing(YearList.SelectedValue) OrElse Not TypeOf ProjectList.SelectedValue Is Guid Then Exit Sub
            Cursor = Cursors.WaitCursor
            PlanningYear = YearList.SelectedValue
            ProjectId = CType(ProjectList.SelectedValue, Guid)

            ' A fresh data set is read for each change of year or project, so Project and its
            ' points always match the two lists; the old objects are dropped.
            PointDataSet = New PointUtilities.PointDataSet With {
                .ConnectData = ConnectData,
                .MetaDB = DB.DBFormat.MetaDB
            }
            PointDataSet.LoadDataByProjectId9(ProjectId, PlanningYear)
            PL = New PointUtilities.ProjectList(PointDataSet)
            Project = Nothing
            ' A project with no data for the year leaves Project as Nothing, which the buttons
            ' below test before doing anything.
            If PL.Projects.Count > 0 Then Project = PL.Projects(0)

            ' bLoading is set before the point list is rebound, so the events that rebinding and
            ' clearing fire do not mark the plan as changed.
            bLoading = True
            AnalysisPlanningYear = Nothing
            Point = Nothing
            ClearAnalysisPlanningYear()
            If IsNothing(Project) Then
                PointList.DataSource = Nothing
            Else
                PointList.DataSource = Project.Points
                PointList.ValueMember = "PointId"
                PointList.DisplayMember = "PointNo"
                ' Index -1 leaves no point chosen, so no plan is shown until the user picks one.
                PointList.SelectedIndex = -1
            End If
            IsDirty = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Finally clears bLoading and the cursor even when loading fails.
            bLoading = False
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Planned"

    ''' <summary>
    ''' A month's tick goes straight into the shown plan and flags the point as changed.
    ''' </summary>
    Private Sub Planned_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles Planned01.ToggleStateChanged, Planned02.ToggleStateChanged, Planned03.ToggleStateChanged, Planned04.ToggleStateChanged, Planned05.ToggleStateChanged, Planned06.ToggleStateChanged, Planned07.ToggleStateChanged, Planned08.ToggleStateChanged, Planned09.ToggleStateChanged, Planned10.ToggleStateChanged, Planned11.ToggleStateChanged, Planned12.ToggleStateChanged
        Try
            ' Nothing is written while loading or while no year row is shown.
            If bLoading OrElse IsNothing(AnalysisPlanningYear) Then Exit Sub
            Dim Box As RadCheckBox = CType(sender, RadCheckBox)
            ' CallByName sets the property named like the check box, so the boxes must be named
            ' like the year row's properties; e.g. ticking Planned03 sets
            ' AnalysisPlanningYear.Planned03 to True.
            CallByName(AnalysisPlanningYear, Box.Name, CallType.Let, Box.Checked)
            AnalysisPlanningYear.UpdateRow()
            IsDirty = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The group lists and water-sounding boxes only flag the plan as changed; their values are
    ''' read back when the point is saved.
    ''' </summary>
    Private Sub PlannedGroups01_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups01.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups02_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups02.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups03_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups03.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups04_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups04.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups05_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups05.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups06_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups06.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups07_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups07.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups08_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups08.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups09_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups09.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding01_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding01.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding02_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding02.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding03_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding03.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding04_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding04.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding05_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding05.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding06_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding06.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding07_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding07.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding08_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding08.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

#End Region

#Region "Save"

    ''' <summary>
    ''' Writes the shown plan back: the planned samples and months on the year row, and for each
    ''' month the ticked analysis groups and the water sounding on the point's planning of that
    ''' month (made when something is planned, emptied when nothing is).
    ''' </summary>
    Private Sub bSavePoint_Click(sender As Object, e As EventArgs) Handles bSavePoint.Click
        Try
            ' A plan, a point and a project must all be shown, or nothing is saved.
            If IsNothing(AnalysisPlanningYear) OrElse IsNothing(Point) OrElse IsNothing(Project) Then Exit Sub
            ' PlannedSamples is taken only when the list holds an Integer, so an empty choice
            ' keeps the stored count.
            If TypeOf PlannedSamples.SelectedValue Is Integer Then AnalysisPlanningYear.PlannedSamples = PlannedSamples.SelectedValue
            AnalysisPlanningYear.Planned01 = Planned01.Checked
            AnalysisPlanningYear.Planned02 = Planned02.Checked
            AnalysisPlanningYear.Planned03 = Planned03.Checked
            AnalysisPlanningYear.Planned04 = Planned04.Checked
            AnalysisPlanningYear.Planned05 = Planned05.Checked
            AnalysisPlanningYear.Planned06 = Planned06.Checked
            AnalysisPlanningYear.Planned07 = Planned07.Checked
            AnalysisPlanningYear.Planned08 = Planned08.Checked
            AnalysisPlanningYear.Planned09 = Planned09.Checked
            AnalysisPlanningYear.Planned10 = Planned10.Checked
            AnalysisPlanningYear.Planned11 = Planned11.Checked
            AnalysisPlanningYear.Planned12 = Planned12.Checked
            AnalysisPlanningYear.UpdateRow()

            ' Each month is keyed by the first day of that month in the planning year (month 3
            ' gives 1 March of PlanningYear); PutAnalysisGroups matches on the same date, so both
            ' sides find the same planning.
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 1, 1), PlannedGroups01.Items, WaterSounding01.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 2, 1), PlannedGroups02.Items, WaterSounding02.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 3, 1), PlannedGroups03.Items, WaterSounding03.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 4, 1), PlannedGroups04.Items, WaterSounding04.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 5, 1), PlannedGroups05.Items, WaterSounding05.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 6, 1), PlannedGroups06.Items, WaterSounding06.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 7, 1), PlannedGroups07.Items, WaterSounding07.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 8, 1), PlannedGroups08.Items, WaterSounding08.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 9, 1), PlannedGroups09.Items, WaterSounding09.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 10, 1), PlannedGroups10.Items, WaterSounding10.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 11, 1), PlannedGroups11.Items, WaterSounding11.Checked)
            GetAnalysisGroups(Point, AnalysisPlanningYear.IntakeNo, DateSerial(PlanningYear, 12, 1), PlannedGroups12.Items, WaterSounding12.Checked)

            ' One Project.Save writes the year row and every planning and group change, and
            ' IsDirty is cleared only if it raises no error.
            Project.Save()
            IsDirty = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The opposite of PutAnalysisGroups: the point's planning for one intake and month gets the
    ''' ticked groups and the water sounding.
    ''' </summary>
    Private Sub GetAnalysisGroups(Point As PointUtilities.Point, IntakeNo As Integer, PlannedDate As Date, Items As IEnumerable, WaterSounding As Boolean)
        ' The ticked items are gathered once, so the deletions and additions below compare against
        ' the same set.
        Dim Checked As New List(Of RadCheckedListDataItem)
        For Each Item As RadCheckedListDataItem In Items
            If Item.Checked Then Checked.Add(Item)
        Next
        Dim AnalysisPlanning As AnalysisPlanning = Point.AnalysisPlannings.Find(Function(AP) AP.IntakeNo = IntakeNo AndAlso AP.PlannedDate = PlannedDate)
        If IsNothing(AnalysisPlanning) Then
            ' A month with nothing ticked and no water sounding gets no new planning row; an
            ' existing row is kept and emptied instead.
            If Checked.Count = 0 AndAlso Not WaterSounding Then Exit Sub
            AnalysisPlanning = New AnalysisPlanning(Point, IntakeNo, PlannedDate)
            Point.AnalysisPlannings.Add(AnalysisPlanning)
        End If
        ' ToList iterates a copy, so groups can be removed from the real list inside the loop.
        For Each Group As AnalysisPlanningGroup In AnalysisPlanning.AnalysisPlanningGroups.ToList
            If Not Checked.Exists(Function(Item) Group.GroupId.Equals(Item.Value)) Then
                Group.Delete()
                AnalysisPlanning.AnalysisPlanningGroups.Remove(Group)
            End If
        Next
        For Each Item As RadCheckedListDataItem In Checked
            If Not AnalysisPlanning.AnalysisPlanningGroups.Exists(Function(G) G.GroupId.Equals(Item.Value)) Then
                Dim Group As New AnalysisPlanningGroup(AnalysisPlanning)
                Group.GroupId = CType(Item.Value, Guid)
                Group.GroupName = Item.Text
                ' New groups are numbered after the ones already there; e.g. with two groups kept,
                ' the next new group gets Sequence 3.
                Group.Sequence = AnalysisPlanning.AnalysisPlanningGroups.Count + 1
                Group.UpdateRow()
                AnalysisPlanning.AnalysisPlanningGroups.Add(Group)
            End If
        Next
        ' Planned follows only the groups, so a month with just a water sounding has Planned False
        ' and WaterSoundingPlanned True.
        AnalysisPlanning.Planned = Checked.Count > 0
        AnalysisPlanning.WaterSoundingPlanned = WaterSounding
        AnalysisPlanning.UpdateRow()
    End Sub

#End Region

#Region "Items"

    ''' <summary>
    ''' Empties the shown plan (months, groups, water soundings); Save writes it.
    ''' </summary>
    Private Sub bClearItem_Click(sender As Object, e As EventArgs) Handles bClearItem.Click
        ' bLoading is not set, so unticking each month box also fires Planned_ToggleStateChanged,
        ' which writes False straight into the year row.
        If IsNothing(AnalysisPlanningYear) Then Exit Sub
        Planned01.Checked = False : WaterSounding01.Checked = False
        Planned02.Checked = False : WaterSounding02.Checked = False
        Planned03.Checked = False : WaterSounding03.Checked = False
        Planned04.Checked = False : WaterSounding04.Checked = False
        Planned05.Checked = False : WaterSounding05.Checked = False
        Planned06.Checked = False : WaterSounding06.Checked = False
        Planned07.Checked = False : WaterSounding07.Checked = False
        Planned08.Checked = False : WaterSounding08.Checked = False
        Planned09.Checked = False : WaterSounding09.Checked = False
        Planned10.Checked = False : WaterSounding10.Checked = False
        Planned11.Checked = False : WaterSounding11.Checked = False
        Planned12.Checked = False : WaterSounding12.Checked = False
        For Each Item As RadCheckedListDataItem In PlannedGroups01.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups02.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups03.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups04.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups05.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups06.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups07.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups08.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups09.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups10.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups11.Items : Item.Checked = False : Next
        For Each Item As RadCheckedListDataItem In PlannedGroups12.Items : Item.Checked = False : Next
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Gives every plan of the year the shown point's plan: planned samples, months, groups and
    ''' water soundings.
    ''' </summary>
    Private Sub bCopyPointToAll_Click(sender As Object, e As EventArgs) Handles bCopyPointToAll.Click
        Try
            If IsNothing(AnalysisPlanningYear) OrElse IsNothing(Project) Then Exit Sub
            ' Asks for confirmation before overwriting every other plan of the year.
            If MsgBox("Kopier punktets plan til alle punkter?", MsgBoxStyle.YesNo, "Kopier") = vbNo Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' The shown point is saved first, so the year row copied below holds the current
            ' control values.
            bSavePoint_Click(Nothing, Nothing)
            For Each PlanningYearItem As AnalysisPlanningYear In Project.AnalysisPlanningYears
                ' The shown plan itself and rows of other years are skipped.
                If PlanningYearItem Is AnalysisPlanningYear OrElse PlanningYearItem.PlanningYear <> PlanningYear Then Continue For
                ' A row whose point is not among the project's loaded points is skipped, because
                ' its plannings cannot be reached.
                Dim ItemPoint As PointUtilities.Point = Project.Points.Find(Function(P) P.PointId = PlanningYearItem.PointId)
                If IsNothing(ItemPoint) Then Continue For
                PlanningYearItem.PlannedSamples = AnalysisPlanningYear.PlannedSamples
                PlanningYearItem.Planned01 = AnalysisPlanningYear.Planned01
                PlanningYearItem.Planned02 = AnalysisPlanningYear.Planned02
                PlanningYearItem.Planned03 = AnalysisPlanningYear.Planned03
                PlanningYearItem.Planned04 = AnalysisPlanningYear.Planned04
                PlanningYearItem.Planned05 = AnalysisPlanningYear.Planned05
                PlanningYearItem.Planned06 = AnalysisPlanningYear.Planned06
                PlanningYearItem.Planned07 = AnalysisPlanningYear.Planned07
                PlanningYearItem.Planned08 = AnalysisPlanningYear.Planned08
                PlanningYearItem.Planned09 = AnalysisPlanningYear.Planned09
                PlanningYearItem.Planned10 = AnalysisPlanningYear.Planned10
                PlanningYearItem.Planned11 = AnalysisPlanningYear.Planned11
                PlanningYearItem.Planned12 = AnalysisPlanningYear.Planned12
                PlanningYearItem.UpdateRow()
                ' Groups and water soundings come from the controls, not from the source
                ' plannings, and each target keeps its own intake number.
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 1, 1), PlannedGroups01.Items, WaterSounding01.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 2, 1), PlannedGroups02.Items, WaterSounding02.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 3, 1), PlannedGroups03.Items, WaterSounding03.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 4, 1), PlannedGroups04.Items, WaterSounding04.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 5, 1), PlannedGroups05.Items, WaterSounding05.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 6, 1), PlannedGroups06.Items, WaterSounding06.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 7, 1), PlannedGroups07.Items, WaterSounding07.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 8, 1), PlannedGroups08.Items, WaterSounding08.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 9, 1), PlannedGroups09.Items, WaterSounding09.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 10, 1), PlannedGroups10.Items, WaterSounding10.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 11, 1), PlannedGroups11.Items, WaterSounding11.Checked)
                GetAnalysisGroups(ItemPoint, PlanningYearItem.IntakeNo, DateSerial(PlanningYear, 12, 1), PlannedGroups12.Items, WaterSounding12.Checked)
            Next
            Project.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bDeleteItem_Click(sender As Object, e As EventArgs) Handles bDeleteItem.Click
        Try
            If IsNothing(AnalysisPlanningYear) OrElse IsNothing(Project) Then Exit Sub
            If MsgBox("Slet punktets plan?", MsgBoxStyle.YesNo, "Slet") = vbNo Then Exit Sub
            ' The year row is deleted, removed from the project and saved; PutAnalysisPlanningYear
            ' then runs with no year row chosen.
            AnalysisPlanningYear.Delete()
            Project.AnalysisPlanningYears.Remove(AnalysisPlanningYear)
            Project.Save()
            AnalysisPlanningYear = Nothing
            IsDirty = False
            PutAnalysisPlanningYear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bDeleteAllItems_Click(sender As Object, e As EventArgs) Handles bDeleteAllItems.Click
        Try
            If IsNothing(Project) Then Exit Sub
            If MsgBox("Slet alle planer for " & PlanningYear.ToString & "?", MsgBoxStyle.YesNo, "Slet") = vbNo Then Exit Sub
            ' ToList iterates a copy, so rows can be removed while looping; only rows of the shown
            ' year are deleted before the year is reloaded.
            For Each PlanningYearItem As AnalysisPlanningYear In Project.AnalysisPlanningYears.ToList
                If PlanningYearItem.PlanningYear = PlanningYear Then
                    PlanningYearItem.Delete()
                    Project.AnalysisPlanningYears.Remove(PlanningYearItem)
                End If
            Next
            Project.Save()
            IsDirty = False
            YearList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' Unsaved edits are saved without asking before the form closes.
        If IsDirty Then bSavePoint_Click(Nothing, Nothing)
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

#End Region

#Region "Import"

    ''' <summary>
    ''' Adds a year row for each intake of the point (one without an intake number when it has
    ''' none), unless the year already has one.
    ''' </summary>
    Private Sub AddPlanningYears(ItemPoint As PointUtilities.Point)
        Dim IntakeNos As New List(Of Integer)
        For Each ItemIntake As Intake In ItemPoint.Intakes
            IntakeNos.Add(ItemIntake.IntakeNo)
        Next
        ' A point without intakes still gets one row, with -999 as its intake number.
        If IntakeNos.Count = 0 Then IntakeNos.Add(-999)
        For Each No As Integer In IntakeNos
            ' The test on point, intake and year keeps repeated imports from adding duplicate
            ' rows.
            If Not Project.AnalysisPlanningYears.Exists(Function(APY) APY.PointId = ItemPoint.PointId AndAlso APY.IntakeNo = No AndAlso APY.PlanningYear = PlanningYear) Then
                Project.AnalysisPlanningYears.Add(New AnalysisPlanningYear(Project, ItemPoint.PointId, No, PlanningYear))
            End If
        Next
    End Sub

    Private Sub bImportFromPoint_Click(sender As Object, e As EventArgs) Handles bImportFromPoint.Click
        Try
            If IsNothing(Project) OrElse IsNothing(Point) Then Exit Sub
            AddPlanningYears(Point)
            Project.Save()
            ' Runs the point handler again so the new rows are shown.
            PointList_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bImportFromProject_Click(sender As Object, e As EventArgs) Handles bImportFromProject.Click
        Try
            If IsNothing(Project) Then Exit Sub
            If MsgBox("Importer punkter og indtag fra projekt?", MsgBoxStyle.YesNo, "Importer") = vbNo Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' The import reads the project's points into a separate data set and adds rows for the
            ' active ones to the shown Project, which is then saved and the year reloaded.
            Dim ProjectDataSet As New PointUtilities.PointDataSet With {.ConnectData = ConnectData, .MetaDB = DB.DBFormat.MetaDB}
            ProjectDataSet.LoadDataByProjectId5(ProjectId)
            For Each ItemPoint As PointUtilities.Point In New PointUtilities.ProjectList(ProjectDataSet).Projects(0).Points
                If ItemPoint.Active Then AddPlanningYears(ItemPoint)
            Next
            Project.Save()
            YearList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each point takes the project's amber values that it lacks.
    ''' </summary>
    Private Sub bImportAmberValues_Click(sender As Object, e As EventArgs) Handles bImportAmberValues.Click
        Try
            If IsNothing(Project) Then Exit Sub
            For Each ItemPoint As PointUtilities.Point In Project.Points
                ' ImportAmberValues is called for every point whether or not it is active, and a
                ' single save follows the loop.
                ItemPoint.ImportAmberValues()
            Next
            Project.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The project gets an amber value entry for each medium and parameter its points' samples
    ''' hold.
    ''' </summary>
    Private Sub bInitializeAmberValues_Click(sender As Object, e As EventArgs) Handles bInitializeAmberValues.Click
        Try
            If IsNothing(Project) Then Exit Sub
            For Each ItemPoint As PointUtilities.Point In Project.Points
                ItemPoint.InitializeAmberValues()
            Next
            Project.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Update"

    ''' <summary>
    ''' Rebuilds the year rows from the plannings, for the selected year (bUpdateAnalysisPlanning)
    ''' or for every year (bUpdateAll), and shows them again.
    ''' </summary>
    Private Sub bUpdateAnalysisPlanning_Click(sender As Object, e As EventArgs) Handles bUpdateAnalysisPlanning.Click
        ' Passes the selected year; bUpdateAll passes -1 instead.
        UpdatePlanningYears(PlanningYear)
    End Sub

    Private Sub bUpdateAll_Click(sender As Object, e As EventArgs) Handles bUpdateAll.Click
        UpdatePlanningYears(-1)
    End Sub

    Private Sub UpdatePlanningYears(Year As Integer)
        Try
            If IsNothing(Project) Then Exit Sub
            ' Unsaved edits are saved first, so the rebuild starts from the current plan.
            If IsDirty Then bSavePoint_Click(Nothing, Nothing)
            Cursor = Cursors.WaitCursor
            Project.UpdateAnalysisPlanningYears(Year)
            ' An open data form is refreshed so it shows the rebuilt rows.
            If Not IsNothing(FormData) AndAlso Not FormData.IsDisposed Then FormData.RefreshData("", False)
            ' Reloading the year replaces Project with a freshly read copy, so the shown plan
            ' reflects the rebuilt rows.
            YearList_SelectedValueChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
