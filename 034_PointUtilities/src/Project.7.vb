' Rebuilds a project's yearly per-point planning records (AnalysisPlanningYear) from the monthly
' AnalysisPlanning entries held on each Point, then fills each yearly record's twelve month slots
' from those entries. One Try block runs four stages in order. It collects the years to handle
' (every year found on the points, or one given year) and removes yearly records that share year,
' point and intake. It then links or creates one monthly planning per month for every remaining
' yearly record, and finally saves the project. The Used flag on each monthly planning is shared
' between stages: the full run clears it on every planning, and the linking stage sets it again on
' each planning tied to a yearly record.
Option Compare Text

Imports System.Drawing.Text
Imports DBUtilities
Imports LogUtilities
Imports Utilities


Partial Public Class Project
    Inherits PointObject

#Region "Plannerede punkter"

    ''' <summary>
    ''' A negative Year handles every planning year found on the project's points and also creates
    ''' missing yearly records. Zero or a positive Year only refreshes the yearly records already
    ''' held for that year. For example, calling with 2022 leaves Used flags alone and adds no
    ''' AnalysisPlanningYear, but may still add monthly plannings for months that have none.
    ''' </summary>
    Public Sub UpdateAnalysisPlanningYears(ByVal Year As Integer)
        Dim PlanningYear As Integer = Year
        Dim AnalysisPlanning As AnalysisPlanning
        Dim PlanningIndex As Integer = 0
        ' Distinct years to handle. It is sorted before use and drives both the duplicate removal
        ' and the linking stage.
        Dim PlanningYears As New List(Of Integer)

        Try
            ' PlanningYear holds the argument only for this test. Inside the full-run branch it is
            ' reused as a scratch value, which does not matter because the branch has already been
            ' chosen.
            If PlanningYear < 0 Then
                'Update All
                For Each Point As Point In Points
                    For Each AnalysisPlanning In Point.AnalysisPlannings
                        ' Only plannings flagged as planned, or with a water sounding planned,
                        ' cause a yearly record to be created. Unplanned ones still get their year
                        ' and Used flag updated below.
                        If AnalysisPlanning.Planned Or AnalysisPlanning.WaterSoundingPlanned Then
                            Dim PlanningYear01 As AnalysisPlanningYear = Nothing
                            ' An intake number above zero is matched on point, intake and year.
                            ' Zero or less falls back to the lookup by point and year only.
                            If AnalysisPlanning.IntakeNo > 0 Then
                                PlanningYear01 = AnalysisPlanningYears.Find(AnalysisPlanningYear.FindByPointIdYear(AnalysisPlanning.PointId, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate.Year))
                            Else
                                PlanningYear01 = AnalysisPlanningYears.Find(AnalysisPlanningYear.FindByPointIdYear(AnalysisPlanning.PointId, AnalysisPlanning.PlannedDate.Year))
                            End If
                            ' Creating a record only when the lookup fails keeps this stage from
                            ' adding a second record for the same key. Duplicates already held are
                            ' dealt with in the next stage.
                            If IsNothing(PlanningYear01) Then
                                ' The new record takes the planning's own intake number, even when
                                ' the lookup above ignored it. It is added to the shared list so
                                ' later plannings of the same point, intake and year find it
                                ' instead of creating another.
                                PlanningYear01 = New AnalysisPlanningYear(Me, AnalysisPlanning.PointId, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate.Year)
                                AnalysisPlanningYears.Add(PlanningYear01)
                            End If
                        End If
                        ' Every planning is marked unused first. The linking stage below sets Used
                        ' back to True only on plannings tied to a yearly record's month slot.
                        AnalysisPlanning.Used = False
                        ' The planning year is kept equal to the planned date's year, and the row
                        ' is written only when the two differ, so unchanged rows are not touched.
                        ' Example: PlannedDate 2021-05-01 with PlanningYear 2020 becomes 2021 and
                        ' is written, and 2021 joins the year list once.
                        PlanningYear = AnalysisPlanning.PlannedDate.Year
                        If AnalysisPlanning.PlanningYear <> PlanningYear Then
                            AnalysisPlanning.PlanningYear = PlanningYear
                            AnalysisPlanning.UpdateRow()
                        End If
                        If Not PlanningYears.Contains(PlanningYear) Then
                            PlanningYears.Add(PlanningYear)
                        End If
                    Next
                Next
            Else
                'Update Year
                PlanningYears.Add(PlanningYear)
            End If

            ' Sorting makes the later stages run year by year in ascending order. It does not
            ' change which records are handled.
            PlanningYears.Sort()


            'Delete double planningyears
            For Each PlanningYear In PlanningYears
' Restart point for the current year after a duplicate is removed. Jumping here also resets
' lastPlanningYear, so the scan starts clean.
RestartYear:
                Dim lastPlanningYear As AnalysisPlanningYear = Nothing
                ' Ordering by point and then intake puts records with the same pair next to each
                ' other, so comparing each record with the one before it is enough to find
                ' duplicates. LINQ ordering is stable, so the first record in list order survives.
                ' Example: (17,1), (17,2), (17,2) loses the second (17,2).
                For Each PlanningYear01 As AnalysisPlanningYear In AnalysisPlanningYears.Where(Function(p) p.PlanningYear = PlanningYear).OrderBy(Function(p) (p.PointId)).ThenBy(Function(p) p.IntakeNo)
                    If Not IsNothing(lastPlanningYear) Then
                        If lastPlanningYear.PointId = PlanningYear01.PointId AndAlso lastPlanningYear.IntakeNo = PlanningYear01.IntakeNo Then
                            ' The row is deleted and the object is dropped from the list, keeping
                            ' the data table and the in-memory list in step.
                            PlanningYear01.DataRow.Delete()
                            AnalysisPlanningYears.Remove(PlanningYear01)
                            ' Enumeration stops here because the collection behind the query has
                            ' just changed. Restarting runs the query again on the shorter
                            ' collection, and this repeats until a full pass finds no adjacent
                            ' pair.
                            GoTo RestartYear
                        End If
                    End If
                    lastPlanningYear = PlanningYear01
                Next
            Next

            ' For each remaining yearly record of each year, month slots 01 to 12 are each linked
            ' to one monthly planning, and that planning's values are copied into the record.
            For Each PlanningYear In PlanningYears
                For Each PlanningYear01 As AnalysisPlanningYear In AnalysisPlanningYears.Where(Function(p) p.PlanningYear = PlanningYear)
                    ' The yearly record holds only a PointId, so its Point is looked up in the
                    ' project's point list.
                    Dim Point As Point = Points.Find(Point.FindByPointId(PlanningYear01.PointId))
                    If IsNothing(Point) Then
                        Debug.WriteLine(ProjectNo & " - " & Title & " >> Wrong reference to PointId = " & PlanningYear01.PointId.ToString)
                        ' A yearly record whose point is not in this project is written to the
                        ' debug output and skipped entirely: no month slot is filled and its row
                        ' is not updated.
                        GoTo NextPlanningYear
                    Else
                        Debug.WriteLine(Point.PointNo)
                    End If
                    ' Month 1: first try the planning whose id is stored in PlannedId01. If that
                    ' is missing, look for a planning of this point and intake dated the first of
                    ' January of the year.
                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId01))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 1, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        ' When neither lookup finds one, a new planning dated the first of the
                        ' month is created and added to the point. Its id is stored in the slot so
                        ' the next run finds it by id directly.
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 1, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId01 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned01 = AnalysisPlanning.Planned
                    ' The water sounding flag is copied only when the planning itself is planned.
                    ' A water sounding planned on an unplanned entry shows as False in the yearly
                    ' record.
                    PlanningYear01.WaterSoundingPlanned01 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups01 = AnalysisPlanning.GroupList
                    ' These two calls take the yearly record's month-01 sample and water-level
                    ' fields. Both share ErrorText01, so their order matters for that field.
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate01, PlanningYear01.ExceedsLimits01, PlanningYear01.ExceedsAmberValues01, PlanningYear01.ErrorText01, PlanningYear01.Remark01, PlanningYear01.Action01)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding01, PlanningYear01.ErrorText01)
                    ' Marks the planning as tied to a yearly record, which undoes the reset done
                    ' in the full run.
                    AnalysisPlanning.Used = True

                    ' Months 02 to 12 repeat the same steps, each with its own numbered fields and
                    ' the first day of its month. A change to one month's handling has to be made
                    ' in all twelve blocks.
                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId02))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 2, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        ' Example: for year 2021 and intake 2 with no planning on 2021-02-01, a
                        ' planning dated 2021-02-01 is created and its id is stored in
                        ' PlannedId02.
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 2, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId02 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned02 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned02 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups02 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate02, PlanningYear01.ExceedsLimits02, PlanningYear01.ExceedsAmberValues02, PlanningYear01.ErrorText02, PlanningYear01.Remark02, PlanningYear01.Action02)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding02, PlanningYear01.ErrorText02)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId03))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 3, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 3, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId03 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned03 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned03 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups03 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate03, PlanningYear01.ExceedsLimits03, PlanningYear01.ExceedsAmberValues03, PlanningYear01.ErrorText03, PlanningYear01.Remark03, PlanningYear01.Action03)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding03, PlanningYear01.ErrorText03)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId04))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 4, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 4, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId04 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned04 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned04 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups04 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate04, PlanningYear01.ExceedsLimits04, PlanningYear01.ExceedsAmberValues04, PlanningYear01.ErrorText04, PlanningYear01.Remark04, PlanningYear01.Action04)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding04, PlanningYear01.ErrorText04)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId05))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 5, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 5, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId05 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned05 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned05 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups05 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate05, PlanningYear01.ExceedsLimits05, PlanningYear01.ExceedsAmberValues05, PlanningYear01.ErrorText05, PlanningYear01.Remark05, PlanningYear01.Action05)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding05, PlanningYear01.ErrorText05)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId06))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 6, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 6, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId06 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned06 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned06 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups06 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate06, PlanningYear01.ExceedsLimits06, PlanningYear01.ExceedsAmberValues06, PlanningYear01.ErrorText06, PlanningYear01.Remark06, PlanningYear01.Action06)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding06, PlanningYear01.ErrorText06)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId07))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 7, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 7, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId07 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned07 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned07 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups07 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate07, PlanningYear01.ExceedsLimits07, PlanningYear01.ExceedsAmberValues07, PlanningYear01.ErrorText07, PlanningYear01.Remark07, PlanningYear01.Action07)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding07, PlanningYear01.ErrorText07)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId08))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 8, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 8, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId08 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned08 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned08 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups08 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate08, PlanningYear01.ExceedsLimits08, PlanningYear01.ExceedsAmberValues08, PlanningYear01.ErrorText08, PlanningYear01.Remark08, PlanningYear01.Action08)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding08, PlanningYear01.ErrorText08)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId09))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 9, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 9, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId09 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned09 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned09 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups09 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate09, PlanningYear01.ExceedsLimits09, PlanningYear01.ExceedsAmberValues09, PlanningYear01.ErrorText09, PlanningYear01.Remark09, PlanningYear01.Action09)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding09, PlanningYear01.ErrorText09)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId10))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 10, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 10, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId10 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned10 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned10 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups10 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate10, PlanningYear01.ExceedsLimits10, PlanningYear01.ExceedsAmberValues10, PlanningYear01.ErrorText10, PlanningYear01.Remark10, PlanningYear01.Action10)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding10, PlanningYear01.ErrorText10)
                    AnalysisPlanning.Used = True

                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId11))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 11, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 11, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId11 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned11 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned11 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups11 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate11, PlanningYear01.ExceedsLimits11, PlanningYear01.ExceedsAmberValues11, PlanningYear01.ErrorText11, PlanningYear01.Remark11, PlanningYear01.Action11)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding11, PlanningYear01.ErrorText11)
                    AnalysisPlanning.Used = True

                    ' December is the last slot. Like every month, a planning found by id keeps
                    ' its own date, even if that date is not in this month.
                    AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPlannedId(PlanningYear01.PlannedId12))
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = Point.AnalysisPlannings.Find(AnalysisPlanning.FindByPointIdAndIntakeNoAndDate(Point.PointId, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 12, 1)))
                    End If
                    If IsNothing(AnalysisPlanning) Then
                        AnalysisPlanning = New AnalysisPlanning(Point, PlanningYear01.IntakeNo, DateSerial(PlanningYear, 12, 1))
                        Point.AnalysisPlannings.Add(AnalysisPlanning)
                        PlanningYear01.PlannedId12 = AnalysisPlanning.PlannedId
                    End If
                    PlanningYear01.Planned12 = AnalysisPlanning.Planned
                    PlanningYear01.WaterSoundingPlanned12 = AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned
                    PlanningYear01.PlannedGroups12 = AnalysisPlanning.GroupList
                    AnalysisPlanning.UpdateSampleInfo(PlanningYear01.SampleDate12, PlanningYear01.ExceedsLimits12, PlanningYear01.ExceedsAmberValues12, PlanningYear01.ErrorText12, PlanningYear01.Remark12, PlanningYear01.Action12)
                    AnalysisPlanning.UpdateWaterLevelInfo(PlanningYear01.WaterSounding12, PlanningYear01.ErrorText12)
                    AnalysisPlanning.Used = True

                    ' The yearly record's row is written once, after all twelve months are set,
                    ' rather than once per month.
                    PlanningYear01.UpdateRow()
' Target of the skip above. Landing just before Next moves on to the next yearly record of the
' same year.
NextPlanningYear:
                Next
            Next


            ' Saving happens only after every year has been handled. A failure earlier jumps to
            ' the Catch and skips the save.
            Me.Save()

        Catch ex As Exception
            ' Errors are shown to the user with the full exception text and are not rethrown, so
            ' the caller cannot tell the run failed.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
