' Aligns the keys of the project set in Projects1 with the matching projects in Projects2, so that
' source records that correspond to existing target records carry the target's ids. Option Compare
' Text makes every string comparison written in this file case-insensitive, including the
' code-system check and the setup check. The one function walks each matched source project from
' the top down: the project, its project-level collections, then its points and their strata,
' samples, tests, intakes and documents. At each level a child is first pointed at the target
' parent's id and then looked up among the target parent's children; on a hit it takes the target
' child's id.
Option Compare Text

Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI

Imports PointUtilities

Partial Public Class FormSynchronize2
    Inherits RadForm

#Region "Shared Functions"

    ''' <summary>
    ''' Rewrites ids inside the Projects1 object graph and leaves most of Projects2 unchanged; the
    ''' exception is project phases, which it deactivates on the target. TargetPointId defaults to
    ''' Nothing, which for a Guid is Guid.Empty. That default means points are matched by point
    ''' number. A non-empty value sends every eligible source point to the one target point with
    ''' that id. The function returns False at once when a matched pair of projects uses different
    ''' code systems.
    ''' </summary>
    Private Function AlignProjects(Optional ByVal TargetPointId As Guid = Nothing) As Boolean
        ' Any exception thrown anywhere in the walk is caught below and shown as a message box.
        ' Keys already rewritten before the failure stay rewritten, because nothing here undoes
        ' them.
        Try
            'Get the administrative data
            For Each Project1 As PointUtilities.Project In Projects1.Projects
                ' Projects are paired by ProjectNo only. A source project with no target
                ' counterpart gets no Project2, so its whole tree is skipped and keeps its own
                ' ids.
                Dim Project2 = Projects2.Projects.Find(PointUtilities.Project.FindByProjectNo(Project1.ProjectNo))
                If Not IsNothing(Project2) Then
                    ' ACodes is compared as text, so with Option Compare Text values that differ
                    ' only in letter case count as equal. Any other difference stops the whole
                    ' alignment.
                    If Project1.ACodes <> Project2.ACodes Then
                        ' The message language depends on the setup value. Because of Option
                        ' Compare Text, "dk" in any letter case selects the Danish text.
                        If sys.Setup = "DK" Then
                            MsgBox("Projekt: " & Project1.ProjectNo & " kan ikke synkroniseres, da fra og til projekt benytter forskellige kodesystemer")
                        Else
                            MsgBox("Projekt: " & Project1.ProjectNo & " cannot be importet, because from and to project uses different code systems")
                        End If
                        ' This leaves the loop part way through. Projects handled in earlier
                        ' iterations have already had their keys rewritten, and later projects are
                        ' not visited at all.
                        Return False
                    End If

                    ' The project takes the target's id before any child is touched. Every
                    ' collection below copies Project2.ProjectId into its items, so they all point
                    ' at the target project.
                    Project1.ProjectId = Project2.ProjectId
                    Project1.UpdateRowKeys()

                    'Alignments
                    For Each Alignment1 As PointUtilities.Alignment In Project1.Alignments
                        ' This two-step pattern repeats at every level. The child first takes the
                        ' target parent's id and its keys are updated. Only then is it matched. A
                        ' child with no match keeps its own id but already refers to the target
                        ' parent.
                        Alignment1.ProjectId = Project2.ProjectId
                        Alignment1.UpdateRowKeys()
                        ' Alignments are matched by their Alignment value. The first hit returned
                        ' by Find is used, so when the target holds several alignments with that
                        ' value, the one chosen depends on collection order.
                        Dim Alignment2 = Project2.Alignments.Find(PointUtilities.Alignment.FindByAlignment(Alignment1.Alignment))
                        ' When no target alignment matches, its vertices and events are not
                        ' visited. They keep pointing at the source alignment's id, which is also
                        ' left unchanged here.
                        If Not IsNothing(Alignment2) Then
                            Alignment1.AlignmentId = Alignment2.AlignmentId
                            Alignment1.UpdateRowKeys()

                            'Alignment vertices
                            For Each AlignmentVertex1 As PointUtilities.AlignmentVertex In Alignment1.AlignmentVertices
                                ' Each vertex is moved under the matched target alignment before
                                ' the lookup. Unmatched vertices therefore end up under that
                                ' alignment with their own VertexId.
                                AlignmentVertex1.AlignmentId = Alignment2.AlignmentId
                                AlignmentVertex1.UpdateRowKeys()
                                ' Vertices are matched by Station alone. For example, a source
                                ' vertex at station 120 takes the VertexId of the target vertex at
                                ' station 120, whatever its other values are.
                                Dim AlignmentVertex2 = Alignment2.AlignmentVertices.Find(PointUtilities.AlignmentVertex.FindByStation(AlignmentVertex1.Station))
                                If Not IsNothing(AlignmentVertex2) Then
                                    AlignmentVertex1.VertexId = AlignmentVertex2.VertexId
                                    AlignmentVertex1.UpdateRowKeys()

                                End If
                            Next

                            'Alignment events
                            For Each AlignmentEvent1 As PointUtilities.AlignmentEvent In Alignment1.AlignmentEvents
                                AlignmentEvent1.AlignmentId = Alignment2.AlignmentId
                                AlignmentEvent1.UpdateRowKeys()
                                ' An event matches only when both its EventType and its first
                                ' station (Station1) agree with a target event. Two events of
                                ' different types at the same station stay distinct.
                                Dim AlignmentEvent2 = Alignment2.AlignmentEvents.Find(PointUtilities.AlignmentEvent.FindByStation(AlignmentEvent1.EventType, AlignmentEvent1.Station1))
                                If Not IsNothing(AlignmentEvent2) Then
                                    AlignmentEvent1.EventId = AlignmentEvent2.EventId
                                    AlignmentEvent1.UpdateRowKeys()

                                End If
                            Next

                        End If
                    Next

                    'Areas

                    For Each Area1 As PointUtilities.Area In Project1.Areas
                        Area1.ProjectId = Project2.ProjectId
                        Area1.UpdateRowKeys()
                        ' The Area is matched by id first, so a record that already carries the
                        ' target's AreaId keeps it. If the id is not found, the lookup falls back
                        ' to the area name below.
                        Dim Area2 = Project2.Areas.Find(PointUtilities.Area.FindByAreaId(Area1.AreaId))
                        ' The name fallback runs only when the id lookup came back empty. An area
                        ' created separately on both sides with the same name is still paired this
                        ' way.
                        If IsNothing(Area2) Then Area2 = Project2.Areas.Find(PointUtilities.Area.FindByArea(Area1.Area))
                        If Not IsNothing(Area2) Then
                            Area1.AreaId = Area2.AreaId
                            Area1.UpdateRowKeys()

                            'Area polygons
                            For Each AreaVertex1 As PointUtilities.AreaVertex In Area1.AreaVertices
                                AreaVertex1.AreaId = Area2.AreaId
                                AreaVertex1.UpdateRowKeys()
                                ' Area vertices are matched by Sequence. A vertex with Sequence 3
                                ' takes the VertexId of the target's third-sequence vertex under
                                ' the matched area.
                                Dim AreaVertex2 = Area2.AreaVertices.Find(PointUtilities.AreaVertex.FindBySequence(AreaVertex1.Sequence))
                                If Not IsNothing(AreaVertex2) Then
                                    AreaVertex1.VertexId = AreaVertex2.VertexId
                                    AreaVertex1.UpdateRowKeys()

                                End If
                            Next

                        End If
                    Next

                    'Constructions
                    For Each Construction1 As PointUtilities.Construction In Project1.Constructions
                        Construction1.ProjectId = Project2.ProjectId
                        Construction1.UpdateRowKeys()
                        ' Constructions use the same id-then-name order as areas. The id lookup
                        ' wins whenever the target already holds that ConstructionId.
                        Dim Construction2 = Project2.Constructions.Find(PointUtilities.Construction.FindByConstructionId(Construction1.ConstructionId))
                        If IsNothing(Construction2) Then Construction2 = Project2.Constructions.Find(PointUtilities.Construction.FindByConstruction(Construction1.Construction))
                        If Not IsNothing(Construction2) Then
                            Construction1.ConstructionId = Construction2.ConstructionId
                            Construction1.UpdateRowKeys()

                            'Construction polygons
                            For Each ConstructionVertex1 As PointUtilities.ConstructionVertex In Construction1.ConstructionVertices
                                ConstructionVertex1.ConstructionId = Construction2.ConstructionId
                                ConstructionVertex1.UpdateRowKeys()
                                ' Construction vertices follow the area-vertex rule: they are
                                ' matched by Sequence inside the matched construction only.
                                Dim ConstructionVertex2 = Construction2.ConstructionVertices.Find(PointUtilities.ConstructionVertex.FindBySequence(ConstructionVertex1.Sequence))
                                If Not IsNothing(ConstructionVertex2) Then
                                    ConstructionVertex1.VertexId = ConstructionVertex2.VertexId
                                    ConstructionVertex1.UpdateRowKeys()

                                End If
                            Next

                        End If
                    Next

                    'Sections
                    For Each Section1 As PointUtilities.Section In Project1.Sections
                        Section1.ProjectId = Project2.ProjectId
                        Section1.UpdateRowKeys()
                        ' Sections are matched by SectionName only. There is no id lookup first,
                        ' unlike areas and constructions.
                        Dim Section2 = Project2.Sections.Find(PointUtilities.Section.FindBySection(Section1.SectionName))
                        If Not IsNothing(Section2) Then
                            Section1.SectionId = Section2.SectionId
                            Section1.UpdateRowKeys()

                        End If
                    Next

                    'Project phases
                    If Project1.ProjectPhases.Count > 0 AndAlso Project2.ProjectPhases.Count > 0 Then
                        For Each Phase2 In Project2.ProjectPhases
                            Phase2.Active = False
                            Phase2.UpdateRow()
                        Next
                    End If

                    ' This loop must run before the Points loop further down. It rewrites PhaseId
                    ' on points and analysis samples while those points still carry their source
                    ' ids.
                    For Each Phase1 In Project1.ProjectPhases
                        Phase1.ProjectId = Project2.ProjectId
                        Phase1.UpdateRowKeys()
                        ' The Phase is matched by PhaseId first. Failing that, it is matched by
                        ' name, start and end together, so a phase with the same name but a
                        ' different date range stays unmatched.
                        Dim Phase2 = Project2.ProjectPhases.Find(PointUtilities.ProjectPhase.FindByPhaseId(Phase1.PhaseId))
                        If IsNothing(Phase2) Then Phase2 = Project2.ProjectPhases.Find(PointUtilities.ProjectPhase.FindByPhase(Phase1.Phase, Phase1.PhaseStart, Phase1.PhaseEnd))
                        If Not IsNothing(Phase2) Then

                            'Update foreign keys in all points and analysis samples
                            For Each Point1 In Project1.Points
                                ' The comparison uses Phase1's old PhaseId, so Phase1 itself must
                                ' be rewritten only after this loop. For example, with source
                                ' phase A matched to target phase B, a point on A moves to B and a
                                ' point on C is left alone.
                                If Point1.PhaseId = Phase1.PhaseId Then
                                    Point1.PhaseId = Phase2.PhaseId
                                    Point1.UpdateRowKeys()
                                End If
                                'Analysis Samples
                                For Each AnalysisSample1 In Point1.AnalysisSamples
                                    If AnalysisSample1.PhaseId = Phase1.PhaseId Then
                                        AnalysisSample1.PhaseId = Phase2.PhaseId
                                        AnalysisSample1.UpdateRowKeys()
                                    End If
                                Next
                            Next

                            ' The phase takes the target's id only now. Doing it earlier would
                            ' make the comparisons above test against the new id and miss every
                            ' point still on the old one.
                            Phase1.PhaseId = Phase2.PhaseId
                            Phase1.UpdateRowKeys()
                        End If
                    Next

                    'Documents
                    For Each Document1 As PointUtilities.ProjectDocument In Project1.ProjectDocuments
                        Document1.ProjectId = Project2.ProjectId
                        Document1.UpdateRowKeys()
                        ' Project documents are matched by their Document value alone, with no id
                        ' lookup first.
                        Dim Document2 = Project2.ProjectDocuments.Find(PointUtilities.ProjectDocument.FindByDocument(Document1.Document))

                        If Not IsNothing(Document2) Then
                            Document1.DocumentId = Document2.DocumentId
                            Document1.UpdateRowKeys()

                        End If
                    Next

                    'Aquifers
                    For Each Aquifer1 As PointUtilities.Aquifer In Project1.Aquifers
                        Aquifer1.ProjectId = Project2.ProjectId
                        Aquifer1.UpdateRowKeys()
                        ' Aquifers are matched by their Aquifer value. An unmatched aquifer keeps
                        ' its own AquiferId under the target project.
                        Dim Aquifer2 = Project2.Aquifers.Find(PointUtilities.Aquifer.FindByAquifer(Aquifer1.Aquifer))
                        If Not IsNothing(Aquifer2) Then
                            Aquifer1.AquiferId = Aquifer2.AquiferId
                            Aquifer1.UpdateRowKeys()

                        End If
                    Next

                    'Conditions
                    For Each Condition1 As PointUtilities.ProjectCondition In Project1.ProjectConditions
                        Condition1.ProjectId = Project2.ProjectId
                        Condition1.UpdateRowKeys()
                        ' Conditions are matched by their Condition value in the same way as
                        ' aquifers.
                        Dim Condition2 = Project2.ProjectConditions.Find(PointUtilities.ProjectCondition.FindByCondition(Condition1.Condition))
                        If Not IsNothing(Condition2) Then
                            Condition1.ConditionId = Condition2.ConditionId
                            Condition1.UpdateRowKeys()

                        End If
                    Next

                    'Analysis amber values
                    For Each AnalysisAmberValue1 As PointUtilities.ProjectAnalysisAmberValue In Project1.ProjectAnalysisAmberValues
                        AnalysisAmberValue1.ProjectId = Project2.ProjectId
                        AnalysisAmberValue1.UpdateRowKeys()
                        ' A project amber value matches only when both MediumId and ParameterId
                        ' agree. The same parameter under a different medium is treated as a
                        ' separate value.
                        Dim AnalysisAmberValue2 = Project2.ProjectAnalysisAmberValues.Find(PointUtilities.ProjectAnalysisAmberValue.FindByParameterId(AnalysisAmberValue1.MediumId, AnalysisAmberValue1.ParameterId))
                        If Not IsNothing(AnalysisAmberValue2) Then
                            AnalysisAmberValue1.ValueId = AnalysisAmberValue2.ValueId
                            AnalysisAmberValue1.UpdateRowKeys()

                        End If
                    Next

                    'Project summaries
                    For Each ProjectSummary1 As PointUtilities.ProjectSummary In Project1.ProjectSummaries
                        ProjectSummary1.ProjectId = Project2.ProjectId
                        ProjectSummary1.UpdateRowKeys()
                        ' Project summaries are paired by LayerId. Each summary takes the
                        ' SummaryId of the target summary for the same layer.
                        Dim ProjectSummary2 = Project2.ProjectSummaries.Find(PointUtilities.ProjectSummary.FindByLayerId(ProjectSummary1.LayerId))
                        If Not IsNothing(ProjectSummary2) Then
                            ProjectSummary1.SummaryId = ProjectSummary2.SummaryId
                            ProjectSummary1.UpdateRowKeys()

                        End If
                    Next

                    'CPT settings
                    If Not IsNothing(Project1.CPTSetting) Then
                        Project1.CPTSetting.ProjectId = Project2.ProjectId
                        ' This uses UpdateRow rather than UpdateRowKeys, unlike the other
                        ' re-parenting steps in this function.
                        Project1.CPTSetting.UpdateRow()
                    End If

                    'CPT acceptance criterias
                    For Each AcceptanceCriteria1 As PointUtilities.CPTAcceptanceCriterion In Project1.CPTAcceptanceCriteria
                        AcceptanceCriteria1.ProjectId = Project2.ProjectId
                        AcceptanceCriteria1.UpdateRowKeys()
                        ' Acceptance criteria are matched only by CriteriaId, with no natural-key
                        ' fallback. A criterion whose id is unknown on the target keeps its own
                        ' id.
                        Dim AcceptanceCriteria2 = Project2.CPTAcceptanceCriteria.Find(PointUtilities.CPTAcceptanceCriterion.FindByCriteriaId(AcceptanceCriteria1.CriteriaId))
                        If Not IsNothing(AcceptanceCriteria2) Then
                            AcceptanceCriteria1.CriteriaId = AcceptanceCriteria2.CriteriaId
                            AcceptanceCriteria1.UpdateRowKeys()

                        End If
                    Next

                    'Points
                    For Each Point1 In Project1.Points
                        ' With ActivePointsOnly set, inactive source points are skipped entirely:
                        ' their ProjectId, PointId and children stay as they were. The phase step
                        ' above has still changed their PhaseId.
                        If ActivePointsOnly And Not Point1.Active Then
                            'Ingoring none active points in the push
                        Else
                            Point1.ProjectId = Project2.ProjectId
                            Point1.UpdateRowKeys()
                            Dim Point2 As PointUtilities.Point
                            ' With no target id given, points pair by PointNo. For example, source
                            ' point "B12" takes the PointId of the target point "B12".
                            If TargetPointId = Guid.Empty Then
                                Point2 = Project2.Points.Find(PointUtilities.Point.FindByPointNo(Point1.PointNo))
                            Else
                                ' With a target id given, every eligible source point looks up the
                                ' same target point. All of them would adopt that one PointId, so
                                ' the caller is expected to pass a project set holding one
                                ' relevant point.
                                Point2 = Project2.Points.Find(PointUtilities.Point.FindByPointId(TargetPointId))
                            End If
                            ' Everything below hangs off a matched point. An unmatched point has
                            ' already been moved under the target project but keeps its own
                            ' PointId, and its children are not visited.
                            If Not IsNothing(Point2) Then
                                Point1.PointId = Point2.PointId
                                Point1.UpdateRowKeys()

                                'Strata
                                For Each Stratum1 In Point1.Strata
                                    Stratum1.PointId = Point2.PointId
                                    Stratum1.UpdateRowKeys()
                                    ' A stratum matches only when its Interpretation and both
                                    ' depths agree. A layer from 1.0 to 2.5 does not match a
                                    ' target layer from 1.0 to 2.4.
                                    Dim Stratum2 = Point2.Strata.Find(Stratum.FindByDepths(Stratum1.Interpretation, Stratum1.Depth1, Stratum1.Depth2))
                                    If Not IsNothing(Stratum2) Then



                                        Stratum1.StratumId = Stratum2.StratumId
                                        Stratum1.UpdateRowKeys()

                                    End If
                                Next

                                'Remarks
                                For Each FieldLog1 As PointUtilities.FieldLog In Point1.FieldLogs
                                    FieldLog1.PointId = Point2.PointId
                                    FieldLog1.UpdateRowKeys()
                                    ' Field logs are matched by Type, LogDate and Depth1 together.
                                    ' The matched row's RemarkId becomes the log's id.
                                    Dim FieldLog2 = Point2.FieldLogs.Find(PointUtilities.FieldLog.FindByDepth(FieldLog1.Type, FieldLog1.LogDate, FieldLog1.Depth1))
                                    If Not IsNothing(FieldLog2) Then
                                        FieldLog1.RemarkId = FieldLog2.RemarkId
                                        FieldLog1.UpdateRowKeys()

                                    End If
                                Next

                                'Hole diameters
                                For Each HoleDiameter1 In Point1.HoleDiameters
                                    HoleDiameter1.PointId = Point2.PointId
                                    HoleDiameter1.UpdateRowKeys()
                                    ' Hole diameters try the id first, so one already aligned by
                                    ' an earlier run keeps its target id.
                                    Dim HoleDiameter2 = Point2.HoleDiameters.Find(HoleDiameter.FindByHoleDiameterId(HoleDiameter1.HoleDiameterId))
                                    ' The fallback pairs on HoleDiameterNo and Depth1. For
                                    ' example, a diameter numbered 2 starting at 3.5 m takes the
                                    ' id of the target's diameter 2 at 3.5 m.
                                    If IsNothing(HoleDiameter2) Then HoleDiameter2 = Point2.HoleDiameters.Find(HoleDiameter.FindByDepth(HoleDiameter1.HoleDiameterNo, HoleDiameter1.Depth1))

                                    If Not IsNothing(HoleDiameter2) Then
                                        HoleDiameter1.HoleDiameterId = HoleDiameter2.HoleDiameterId
                                        HoleDiameter1.UpdateRowKeys()

                                    End If
                                Next

                                'Casings
                                For Each Casing1 In Point1.Casings
                                    Casing1.PointId = Point2.PointId
                                    Casing1.UpdateRowKeys()
                                    ' Casings follow the same rule as hole diameters: id first,
                                    ' then CasingNo with Depth1 as the fallback.
                                    Dim Casing2 = Point2.Casings.Find(Casing.FindByCasingId(Casing1.CasingId))
                                    If IsNothing(Casing2) Then Casing2 = Point2.Casings.Find(Casing.FindByDepth(Casing1.CasingNo, Casing1.Depth1))
                                    If Not IsNothing(Casing2) Then
                                        Casing1.CasingId = Casing2.CasingId
                                        Casing1.UpdateRowKeys()

                                    End If
                                Next


                                'Drilling obserations
                                For Each DillingdObservation1 In Point1.DrillingObservations
                                    DillingdObservation1.PointId = Point2.PointId
                                    DillingdObservation1.UpdateRowKeys()
                                    ' Drilling observations are matched by Depth alone. Two
                                    ' observations at the same depth on the target make the choice
                                    ' depend on which one Find returns first.
                                    Dim DrillingObservation2 = Point2.DrillingObservations.Find(PointUtilities.DrillingObservation.FindByDepth(DillingdObservation1.Depth))
                                    If Not IsNothing(DrillingObservation2) Then
                                        DillingdObservation1.TestId = DrillingObservation2.TestId
                                        DillingdObservation1.UpdateRowKeys()

                                    End If
                                Next

                                'Samples
                                For Each Sample1 In Point1.Samples
                                    Sample1.PointId = Point2.PointId
                                    Sample1.UpdateRowKeys()
                                    ' A sample is matched by SampleId first. The fallback below
                                    ' needs both SampleNo and Depth1 to agree.
                                    Dim Sample2 = Point2.Samples.Find(PointUtilities.Sample.FindBySampleId(Sample1.SampleId))
                                    If IsNothing(Sample2) Then Sample2 = Point2.Samples.Find(PointUtilities.Sample.FindBySampleNo(Sample1.SampleNo, Sample1.Depth1))
                                    ' All the sample's tests below are visited only for a matched
                                    ' sample. Tests of an unmatched sample keep pointing at the
                                    ' sample's unchanged source id.
                                    If Not IsNothing(Sample2) Then
                                        Sample1.SampleId = Sample2.SampleId
                                        Sample1.UpdateRowKeys()

                                        'Rock classifications
                                        For Each RockClassification1 In Sample1.RockClassifications
                                            RockClassification1.SampleId = Sample2.SampleId
                                            RockClassification1.UpdateRowKeys()
                                            ' Rock classifications need both Distance and RockNo
                                            ' to agree. The same distance with a different rock
                                            ' number stays unmatched.
                                            Dim RockClassification2 = Sample2.RockClassifications.Find(PointUtilities.RockClassification.FindByDistanceAndRockNo(RockClassification1.Distance, RockClassification1.RockNo))
                                            If Not IsNothing(RockClassification2) Then
                                                RockClassification1.RockId = RockClassification2.RockId
                                                RockClassification1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Classification tests
                                        For Each ClassificationTest1 In Sample1.ClassificationTests
                                            ClassificationTest1.SampleId = Sample2.SampleId
                                            ClassificationTest1.UpdateRowKeys()
                                            ' Classification tests try TestId first, then Distance
                                            ' together with SpecRef.
                                            Dim ClassificationTest2 = Sample2.ClassificationTests.Find(Classificationtest.FindByTestId(ClassificationTest1.TestId))
                                            If IsNothing(ClassificationTest2) Then ClassificationTest2 = Sample2.ClassificationTests.Find(PointUtilities.ClassificationTest.FindByDistanceAndSpecRef(ClassificationTest1.Distance, ClassificationTest1.SpecRef))
                                            ' The plasticity and EMM values beneath are aligned
                                            ' only when their classification test was matched.
                                            If Not IsNothing(ClassificationTest2) Then
                                                ClassificationTest1.TestId = ClassificationTest2.TestId
                                                ClassificationTest1.UpdateRowKeys()

                                                'Plasticity values
                                                For Each PlasticityTestValue1 In ClassificationTest1.PlasticityTestValues
                                                    PlasticityTestValue1.TestId = ClassificationTest2.TestId
                                                    PlasticityTestValue1.UpdateRowKeys()
                                                    ' Plasticity values are matched by ValueNo inside
                                                    ' the matched test only.
                                                    Dim PlasticityTestValue2 = ClassificationTest2.PlasticityTestValues.Find(PlasticityTestValue.FindByValueNo(PlasticityTestValue1.ValueNo))
                                                    If Not IsNothing(PlasticityTestValue2) Then
                                                        PlasticityTestValue1.ValueId = PlasticityTestValue2.ValueId
                                                        PlasticityTestValue1.UpdateRowKeys()

                                                    End If
                                                Next

                                                'EMMTestValues
                                                For Each EMMTestValue1 In ClassificationTest1.EMMTestValues
                                                    EMMTestValue1.TestId = ClassificationTest2.TestId
                                                    EMMTestValue1.UpdateRowKeys()
                                                    ' EMM values use the same ValueNo rule as plasticity
                                                    ' values.
                                                    Dim EMMTestValue2 = ClassificationTest2.EMMTestValues.Find(EMMTestValue.FindByValueNo(EMMTestValue1.ValueNo))
                                                    If Not IsNothing(EMMTestValue2) Then
                                                        EMMTestValue1.ValueId = EMMTestValue2.ValueId
                                                        EMMTestValue1.UpdateRowKeys()

                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Lab vane tests
                                        For Each LabVaneTest1 In Sample1.LabVaneTests
                                            LabVaneTest1.SampleId = Sample2.SampleId
                                            LabVaneTest1.UpdateRowKeys()
                                            ' Lab vane, point load, abrasion, Brazilian, swell,
                                            ' triaxial, consolidation, fissure, induration and
                                            ' grain size records are all paired by Distance inside
                                            ' the matched sample. Each of them takes the target
                                            ' row's id on a hit.
                                            Dim LabVaneTest2 = Sample2.LabVaneTests.Find(PointUtilities.LabVaneTest.FindByDistance(LabVaneTest1.Distance))
                                            If Not IsNothing(LabVaneTest2) Then
                                                LabVaneTest1.TestId = LabVaneTest2.TestId
                                                LabVaneTest1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Point load tests
                                        For Each PointLoadTest1 In Sample1.PointLoadTests
                                            PointLoadTest1.SampleId = Sample2.SampleId
                                            PointLoadTest1.UpdateRowKeys()
                                            Dim PointLoadTest2 = Sample2.PointLoadTests.Find(PointUtilities.PointLoadTest.FindByDistance(PointLoadTest1.Distance))
                                            If Not IsNothing(PointLoadTest2) Then
                                                PointLoadTest1.TestId = PointLoadTest2.TestId
                                                PointLoadTest1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Direct Shear Tests
                                        For Each DSSTest1 In Sample1.DSSTests
                                            DSSTest1.SampleId = Sample2.SampleId
                                            DSSTest1.UpdateRowKeys()
                                            ' Direct shear tests are matched by Distance. Only a
                                            ' matched test has its values visited.
                                            Dim DSSTest2 = Sample2.DSSTests.Find(PointUtilities.DSSTest.FindByDistance(DSSTest1.Distance))
                                            If Not IsNothing(DSSTest2) Then
                                                DSSTest1.TestId = DSSTest2.TestId
                                                DSSTest1.UpdateRowKeys()

                                                'DSS Test values
                                                For Each DSSTestValue1 In DSSTest1.DSSTestValues
                                                    DSSTestValue1.TestId = DSSTest2.TestId
                                                    DSSTestValue1.UpdateRowKeys()
                                                    ' DSS values are matched by TTime, so each reading
                                                    ' lines up with the target reading taken at the same
                                                    ' time.
                                                    Dim DSSTestValue2 = DSSTest2.DSSTestValues.Find(PointUtilities.DSSTestValue.FindByTTime(DSSTestValue1.TTime))
                                                    If Not IsNothing(DSSTestValue2) Then
                                                        DSSTestValue1.ValueId = DSSTestValue2.ValueId
                                                        DSSTestValue1.UpdateRowKeys()
                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Unconfined Compression Tests
                                        For Each UCTData1 In Sample1.UCTData
                                            UCTData1.SampleId = Sample2.SampleId
                                            UCTData1.UpdateRowKeys()
                                            ' UCT data is matched by Distance. Its values are then
                                            ' paired by Sequence.
                                            Dim UCTData2 = Sample2.UCTData.Find(PointUtilities.UCTData.FindByDistance(UCTData1.Distance))
                                            If Not IsNothing(UCTData2) Then
                                                UCTData1.TestId = UCTData2.TestId
                                                UCTData1.UpdateRowKeys()

                                                'UCT values
                                                For Each UCTValue1 In UCTData1.UCTValues
                                                    UCTValue1.TestId = UCTData2.TestId
                                                    UCTValue1.UpdateRowKeys()
                                                    ' UCT values are matched by Sequence within the
                                                    ' matched test. For example, reading 5 takes the
                                                    ' ValueId of the target's reading 5.
                                                    Dim UCTValue2 = UCTData2.UCTValues.Find(PointUtilities.UCTValue.FindBySequence(UCTValue1.Sequence))
                                                    If Not IsNothing(UCTValue2) Then
                                                        UCTValue1.ValueId = UCTValue2.ValueId
                                                        UCTValue1.UpdateRowKeys()
                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Shear Box Tests
                                        For Each ShearBoxTest1 In Sample1.ShearBoxTests
                                            ShearBoxTest1.SampleId = Sample2.SampleId
                                            ShearBoxTest1.UpdateRowKeys()
                                            ' Shear box tests are matched by Distance, and their
                                            ' values by ValueNo underneath.
                                            Dim ShearBoxTest2 = Sample2.ShearBoxTests.Find(PointUtilities.ShearBoxTest.FindByDistance(ShearBoxTest1.Distance))
                                            If Not IsNothing(ShearBoxTest2) Then
                                                ShearBoxTest1.TestId = ShearBoxTest2.TestId
                                                ShearBoxTest1.UpdateRowKeys()

                                                'Shear box Test values
                                                For Each ShearBoxTestValue1 In ShearBoxTest1.ShearBoxTestValues
                                                    ShearBoxTestValue1.TestId = ShearBoxTest2.TestId
                                                    ShearBoxTestValue1.UpdateRowKeys()
                                                    Dim ShearBoxTestValue2 = ShearBoxTest2.ShearBoxTestValues.Find(PointUtilities.ShearBoxTestValue.FindByValueNo(ShearBoxTestValue1.ValueNo))
                                                    If Not IsNothing(ShearBoxTestValue2) Then
                                                        ShearBoxTestValue1.ValueId = ShearBoxTestValue2.ValueId
                                                        ShearBoxTestValue1.UpdateRowKeys()
                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Abrasion Tests
                                        For Each AbrasionTest1 In Sample1.AbrasionTests
                                            AbrasionTest1.SampleId = Sample2.SampleId
                                            AbrasionTest1.UpdateRowKeys()
                                            Dim AbrasionTest2 = Sample2.AbrasionTests.Find(PointUtilities.AbrasionTest.FindByDistance(AbrasionTest1.Distance))
                                            If Not IsNothing(AbrasionTest2) Then
                                                AbrasionTest1.TestId = AbrasionTest2.TestId
                                                AbrasionTest1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Brazilian Tests
                                        For Each BrazilianTest1 In Sample1.BrazilianTests
                                            BrazilianTest1.SampleId = Sample2.SampleId
                                            BrazilianTest1.UpdateRowKeys()
                                            Dim BrazilianTest2 = Sample2.BrazilianTests.Find(PointUtilities.BrazilianTest.FindByDistance(BrazilianTest1.Distance))
                                            If Not IsNothing(BrazilianTest2) Then
                                                BrazilianTest1.TestId = BrazilianTest2.TestId
                                                BrazilianTest1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Swell tests
                                        For Each SwellTest1 In Sample1.SwellTests
                                            SwellTest1.SampleId = Sample2.SampleId
                                            SwellTest1.UpdateRowKeys()
                                            Dim SwellTest2 = Sample2.SwellTests.Find(PointUtilities.SwellTest.FindByDistance(SwellTest1.Distance))
                                            If Not IsNothing(SwellTest2) Then
                                                SwellTest1.TestId = SwellTest2.TestId
                                                SwellTest1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Triaxial tests
                                        For Each TriaxialTest1 In Sample1.TriaxialTests
                                            TriaxialTest1.SampleId = Sample2.SampleId
                                            TriaxialTest1.UpdateRowKeys()
                                            ' Triaxial alignment runs three levels deep: test by
                                            ' Distance, stage by Stage number, and curve value by
                                            ' SCNo inside the matched stage.
                                            Dim TriaxialTest2 = Sample2.TriaxialTests.Find(PointUtilities.TriaxialTest.FindByDistance(TriaxialTest1.Distance))
                                            If Not IsNothing(TriaxialTest2) Then
                                                TriaxialTest1.TestId = TriaxialTest2.TestId
                                                TriaxialTest1.UpdateRowKeys()

                                                'Triaxialtestcurves
                                                For Each TriaxialTestStage1 In TriaxialTest1.TriaxialTestStages
                                                    TriaxialTestStage1.TestId = TriaxialTest2.TestId
                                                    TriaxialTestStage1.UpdateRowKeys()
                                                    ' A stage that finds no match leaves its curve
                                                    ' values unvisited. Those values keep their own
                                                    ' StageId.
                                                    Dim TriaxialTestStage2 = TriaxialTest2.TriaxialTestStages.Find(PointUtilities.TriaxialTestStage.FindByStage(TriaxialTestStage1.Stage))
                                                    If Not IsNothing(TriaxialTestStage2) Then
                                                        TriaxialTestStage1.StageId = TriaxialTestStage2.StageId
                                                        TriaxialTestStage1.UpdateRowKeys()

                                                        'triaxial test curve values
                                                        For Each TriaxialTestCurveValue1 In TriaxialTestStage1.TriaxialTestCurveValues
                                                            TriaxialTestCurveValue1.StageId = TriaxialTestStage2.StageId
                                                            TriaxialTestCurveValue1.UpdateRowKeys()
                                                            ' Curve values are matched by SCNo only within the
                                                            ' matched stage, so the same SCNo in another stage
                                                            ' is never considered.
                                                            Dim TriaxialTestCurveValue2 = TriaxialTestStage2.TriaxialTestCurveValues.Find(PointUtilities.TriaxialTestCurveValue.FindBySCNo(TriaxialTestCurveValue1.SCNo))
                                                            If Not IsNothing(TriaxialTestCurveValue2) Then
                                                                TriaxialTestCurveValue1.ValueId = TriaxialTestCurveValue2.ValueId
                                                                TriaxialTestCurveValue1.UpdateRowKeys()

                                                            End If
                                                        Next

                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Consolidation tests
                                        For Each ConsolidationTest1 In Sample1.ConsolidationTests
                                            ConsolidationTest1.SampleId = Sample2.SampleId
                                            ConsolidationTest1.UpdateRowKeys()
                                            ' Consolidation tests are matched by Distance. Their
                                            ' curve values are then paired by StepNo.
                                            Dim ConsolidationTest2 = Sample2.ConsolidationTests.Find(PointUtilities.ConsolidationTest.FindByDistance(ConsolidationTest1.Distance))
                                            If Not IsNothing(ConsolidationTest2) Then
                                                ConsolidationTest1.TestId = ConsolidationTest2.TestId
                                                ConsolidationTest1.UpdateRowKeys()

                                                'consolidation test curve values
                                                For Each ConsolidationTestCurveValue1 In ConsolidationTest1.ConsolidationTestCurveValues
                                                    ConsolidationTestCurveValue1.TestId = ConsolidationTest2.TestId
                                                    ConsolidationTestCurveValue1.UpdateRowKeys()
                                                    Dim ConsolidationTestCurveValue2 = ConsolidationTest2.ConsolidationTestCurveValues.Find(PointUtilities.ConsolidationTestCurveValue.FindByStepNo(ConsolidationTestCurveValue1.StepNo))
                                                    If Not IsNothing(ConsolidationTestCurveValue2) Then
                                                        ConsolidationTestCurveValue1.ValueId = ConsolidationTestCurveValue2.ValueId
                                                        ConsolidationTestCurveValue1.UpdateRowKeys()

                                                    End If
                                                Next

                                            End If
                                        Next

                                        'Fissures
                                        For Each Fissure1 In Sample1.Fissures
                                            Fissure1.SampleId = Sample2.SampleId
                                            Fissure1.UpdateRowKeys()
                                            Dim Fissure2 = Sample2.Fissures.Find(PointUtilities.Fissure.FindByDistance(Fissure1.Distance))
                                            If Not IsNothing(Fissure2) Then
                                                ' For fissures and indurations the matched id is
                                                ' stored in ValueId, not TestId.
                                                Fissure1.ValueId = Fissure2.ValueId
                                                Fissure1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Indurations
                                        For Each Induration1 In Sample1.Indurations
                                            Induration1.SampleId = Sample2.SampleId
                                            Induration1.UpdateRowKeys()
                                            Dim Induration2 = Sample2.Indurations.Find(PointUtilities.Induration.FindByDistance(Induration1.Distance))
                                            If Not IsNothing(Induration2) Then
                                                Induration1.ValueId = Induration2.ValueId
                                                Induration1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Grain Sizes
                                        For Each GrainSize1 In Sample1.GrainSizes
                                            GrainSize1.SampleId = Sample2.SampleId
                                            GrainSize1.UpdateRowKeys()
                                            ' Grain sizes are matched by Distance, then grain size
                                            ' tests by TestNo, then values by Diameter.
                                            Dim GrainSize2 = Sample2.GrainSizes.Find(PointUtilities.GrainSize.FindByDistance(GrainSize1.Distance))
                                            If Not IsNothing(GrainSize2) Then
                                                GrainSize1.GrainSizeId = GrainSize2.GrainSizeId
                                                GrainSize1.UpdateRowKeys()

                                                'Grainsize tests and values
                                                For Each GrainSizeTest1 In GrainSize1.GrainSizeTests
                                                    ' Unlike the other child loops, the grain size test
                                                    ' is not first given the parent's GrainSizeId. It is
                                                    ' only updated when a target test with the same
                                                    ' TestNo exists.
                                                    Dim GrainSizeTest2 = GrainSize2.GrainSizeTests.Find(PointUtilities.GrainSizeTest.FindByTestNo(GrainSizeTest1.TestNo))
                                                    If Not IsNothing(GrainSizeTest2) Then
                                                        GrainSizeTest1.TestId = GrainSizeTest2.TestId
                                                        GrainSizeTest1.UpdateRowKeys()

                                                        'Grainsize values
                                                        For Each GrainSizeValue1 In GrainSizeTest1.GrainSizeValues
                                                            GrainSizeValue1.TestId = GrainSizeTest2.TestId
                                                            GrainSizeValue1.UpdateRowKeys()
                                                            ' Grain size values are matched by Diameter. On a
                                                            ' hit, the target value's TestId is copied onto the
                                                            ' source value rather than a value id.
                                                            Dim GrainSizeValue2 = GrainSizeTest2.GrainSizeValues.Find(PointUtilities.GrainSizeValue.FindByDiameter(GrainSizeValue1.Diameter))
                                                            If Not IsNothing(GrainSizeValue2) Then
                                                                GrainSizeValue1.TestId = GrainSizeValue2.TestId
                                                                GrainSizeValue1.UpdateRowKeys()

                                                            End If
                                                        Next

                                                    End If
                                                Next
                                            End If
                                        Next

                                        'Proctor tests
                                        For Each ProctorTest1 In Sample1.ProctorTests
                                            ProctorTest1.SampleId = Sample2.SampleId
                                            ProctorTest1.UpdateRowKeys()
                                            ' Proctor tests are not matched by any key. Every
                                            ' source Proctor test of this sample is aligned with
                                            ' the first Proctor test of the target sample, if the
                                            ' target sample has any.
                                            Dim ProcterTest2 As PointUtilities.ProctorTest = Nothing
                                            ' The Count check guards the index. A target sample
                                            ' without Proctor tests leaves ProcterTest2 as
                                            ' Nothing, so the test keeps its own TestId.
                                            If Sample2.ProctorTests.Count > 0 Then ProcterTest2 = Sample2.ProctorTests(0)

                                            If Not IsNothing(ProcterTest2) Then
                                                ProctorTest1.TestId = ProcterTest2.TestId
                                                ProctorTest1.UpdateRowKeys()

                                                'Values
                                                For Each ProctorTestValue1 In ProctorTest1.ProctorTestValues
                                                    ProctorTestValue1.TestId = ProcterTest2.TestId
                                                    ProctorTestValue1.UpdateRowKeys()
                                                    ' Proctor values are paired by ValueNo. A hit copies
                                                    ' the target value's TestId onto the source value.
                                                    Dim ProctorTestValue2 = ProcterTest2.ProctorTestValues.Find(PointUtilities.ProctorTestValue.FindByValueNo(ProctorTestValue1.ValueNo))
                                                    If Not IsNothing(ProctorTestValue2) Then
                                                        ProctorTestValue1.TestId = ProctorTestValue2.TestId
                                                        ProctorTestValue1.UpdateRowKeys()

                                                    End If
                                                Next
                                            End If


                                        Next

                                        'Vibration tests
                                        For Each VibrationTest1 In Sample1.VibrationTests
                                            VibrationTest1.SampleId = Sample2.SampleId
                                            VibrationTest1.UpdateRowKeys()
                                            ' Vibration tests follow the Proctor rule: each source
                                            ' vibration test is aligned with the target sample's
                                            ' first vibration test, when one exists.
                                            Dim VibrationTest2 As PointUtilities.VibrationTest = Nothing
                                            If Sample2.VibrationTests.Count > 0 Then VibrationTest2 = Sample2.VibrationTests(0)

                                            If Not IsNothing(VibrationTest2) Then
                                                VibrationTest1.TestId = VibrationTest2.TestId
                                                VibrationTest1.UpdateRowKeys()

                                                'Values
                                                For Each VibrationTestValue1 In VibrationTest1.VibrationTestValues
                                                    VibrationTestValue1.TestId = VibrationTest2.TestId
                                                    VibrationTestValue1.UpdateRowKeys()
                                                    ' Vibration values are matched by ValueNo. On a hit
                                                    ' they take the target value's TestId.
                                                    Dim VibrationTestValue2 = VibrationTest2.VibrationTestValues.Find(PointUtilities.VibrationTestValue.FindByValueNo(VibrationTestValue1.ValueNo))
                                                    If Not IsNothing(VibrationTestValue2) Then
                                                        VibrationTestValue1.TestId = VibrationTestValue2.TestId
                                                        VibrationTestValue1.UpdateRowKeys()

                                                    End If
                                                Next
                                            End If


                                        Next

                                    End If


                                Next

                                'Insitu Vane Tests
                                For Each InsituVaneTest1 In Point1.InsituVaneTests
                                    InsituVaneTest1.PointId = Point2.PointId
                                    InsituVaneTest1.UpdateRowKeys()
                                    ' In-situ vane tests need both the Vane value and the Depth to
                                    ' agree.
                                    Dim InsituVaneTest2 = Point2.InsituVaneTests.Find(PointUtilities.InsituVaneTest.FindByDepth(InsituVaneTest1.Vane, InsituVaneTest1.Depth))
                                    If Not IsNothing(InsituVaneTest2) Then
                                        InsituVaneTest1.TestId = InsituVaneTest2.TestId
                                        InsituVaneTest1.UpdateRowKeys()

                                    End If
                                Next

                                'SPT data
                                For Each SPTData1 In Point1.SPTTests
                                    SPTData1.PointId = Point2.PointId
                                    SPTData1.UpdateRowKeys()
                                    ' SPT tests are matched by Depth alone within the matched
                                    ' point.
                                    Dim SPTData2 = Point2.SPTTests.Find(PointUtilities.SPTData.FindByDepth(SPTData1.Depth))
                                    If Not IsNothing(SPTData2) Then
                                        SPTData1.TestId = SPTData2.TestId
                                        SPTData1.UpdateRowKeys()

                                    End If
                                Next


                                'Hand penetration tests
                                For Each PenetrationTest1 In Point1.PenetrationTests
                                    PenetrationTest1.PointId = Point2.PointId
                                    PenetrationTest1.UpdateRowKeys()
                                    ' Hand penetration tests are matched by Depth alone, like SPT
                                    ' tests.
                                    Dim PenetrationTest2 = Point2.PenetrationTests.Find(PointUtilities.PenetrationTest.FindByDepth(PenetrationTest1.Depth))
                                    If Not IsNothing(PenetrationTest2) Then
                                        PenetrationTest1.TestId = PenetrationTest2.TestId
                                        PenetrationTest1.UpdateRowKeys()

                                    End If
                                Next

                                'CPT pushes
                                For Each CPTPush1 In Point1.CPTPushes
                                    CPTPush1.PointId = Point2.PointId
                                    CPTPush1.UpdateRowKeys()
                                    ' CPT pushes are matched by TestNo. Their CPT and DPT rows are
                                    ' visited only for a matched push.
                                    Dim CPTPush2 = Point2.CPTPushes.Find(PointUtilities.CPTPush.FindByTestNo(CPTPush1.TestNo))
                                    If Not IsNothing(CPTPush2) Then
                                        CPTPush1.TestId = CPTPush2.TestId
                                        CPTPush1.UpdateRowKeys()

                                        'CPT Data
                                        For Each CPTData1 In CPTPush1.CPTData
                                            ' CPT rows are not re-parented before the lookup. An
                                            ' unmatched row keeps its own TestId, and a row
                                            ' matched by Depth takes the target row's TestId.
                                            Dim CPTData2 = CPTPush2.CPTData.Find(PointUtilities.CPTData.FindByDepth(CPTData1.Depth))
                                            If Not IsNothing(CPTData2) Then
                                                CPTData1.TestId = CPTData2.TestId
                                                CPTData1.UpdateRowKeys()

                                            End If
                                        Next

                                        'DPT Data
                                        For Each DPTData1 In CPTPush1.DPTData
                                            ' DPT rows need both Depth and Timestamp to agree,
                                            ' because several readings can share a depth.
                                            Dim DPTData2 = CPTPush2.DPTData.Find(PointUtilities.DPTData.FindByTimestamp(DPTData1.Depth, DPTData1.Timestamp))
                                            If Not IsNothing(DPTData2) Then
                                                DPTData1.TestId = DPTData2.TestId
                                                DPTData1.UpdateRowKeys()

                                            End If
                                        Next

                                    End If
                                Next

                                'Point summaries
                                For Each Summaryitem1 In Point1.PointSummaries
                                    Summaryitem1.PointId = Point2.PointId
                                    Summaryitem1.UpdateRowKeys()
                                    ' Point summaries are matched by Depth1. The matched SummaryId
                                    ' replaces the source one.
                                    Dim Summaryitem2 = Point2.PointSummaries.Find(PointUtilities.PointSummary.FindByDepth(Summaryitem1.Depth1))
                                    If Not IsNothing(Summaryitem2) Then
                                        Summaryitem1.SummaryId = Summaryitem2.SummaryId
                                        Summaryitem1.UpdateRowKeys()

                                    End If
                                Next

                                'Intakes and values
                                For Each Intake1 In Point1.Intakes
                                    Intake1.PointId = Point2.PointId
                                    Intake1.UpdateRowKeys()
                                    ' Intakes are looked up in up to three steps, each tried only
                                    ' if the previous one found nothing: by IntakeId, then by the
                                    ' Intake name, then by string, intake and screen numbers
                                    ' together.
                                    Dim Intake2 As PointUtilities.Intake = Nothing
                                    'Look for the right intake, either by Intake, by String, IntakeNo og ScreenNo
                                    Intake2 = Point2.Intakes.Find(PointUtilities.Intake.FindByIntakeId(Intake1.IntakeId))
                                    ' The name lookup is skipped for an intake with no name.
                                    ' Unnamed intakes therefore go straight to the number-based
                                    ' lookup.
                                    If IsNothing(Intake2) AndAlso Intake1.Intake <> "" Then Intake2 = Point2.Intakes.Find(PointUtilities.Intake.FindByIntake(Intake1.Intake))
                                    If IsNothing(Intake2) Then
                                        ' This last lookup needs StringNo, IntakeNo and ScreenNo
                                        ' all to agree. For example, string 1, intake 2, screen 1
                                        ' matches only the target intake with those same three
                                        ' numbers.
                                        Intake2 = Point2.Intakes.Find(PointUtilities.Intake.FindByStringIntakeScreenNo(Intake1.StringNo, Intake1.IntakeNo, Intake1.ScreenNo))
                                    End If

                                    ' Water level MPs, amber values, pumping tests and water
                                    ' levels below are aligned only under a matched intake.
                                    If Not IsNothing(Intake2) Then
                                        Intake1.IntakeId = Intake2.IntakeId
                                        Intake1.UpdateRowKeys()

                                        'Water level MPs
                                        For Each WaterLevelMP1 In Intake1.WaterLevelMPs
                                            WaterLevelMP1.IntakeId = Intake2.IntakeId
                                            WaterLevelMP1.UpdateRowKeys()
                                            ' MPs try MPId first, then MPNo, so an MP renumbered
                                            ' on one side can still pair by id.
                                            Dim WaterLevelMP2 = Intake2.WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByMPId(WaterLevelMP1.MPId))
                                            If IsNothing(WaterLevelMP2) Then WaterLevelMP2 = Intake2.WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByMPNo(WaterLevelMP1.MPNo))
                                            If Not IsNothing(WaterLevelMP2) Then
                                                WaterLevelMP1.MPId = WaterLevelMP2.MPId
                                                WaterLevelMP1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Water Level Amber Values
                                        For Each WaterLevelAmberValue1 In Intake1.WaterLevelAmberValues
                                            WaterLevelAmberValue1.IntakeId = Intake2.IntakeId
                                            WaterLevelAmberValue1.UpdateRowKeys()
                                            ' Water level amber values are matched by ValueId
                                            ' first, falling back to Sequence.
                                            Dim WaterLevelAmberValue2 = Intake2.WaterLevelAmberValues.Find(PointUtilities.WaterLevelAmberValue.FindByValueId(WaterLevelAmberValue1.ValueId))
                                            If IsNothing(WaterLevelAmberValue2) Then WaterLevelAmberValue2 = Intake2.WaterLevelAmberValues.Find(PointUtilities.WaterLevelAmberValue.FindBySequence(WaterLevelAmberValue1.Sequence))
                                            If Not IsNothing(WaterLevelAmberValue2) Then
                                                WaterLevelAmberValue1.ValueId = WaterLevelAmberValue2.ValueId
                                                WaterLevelAmberValue1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Pumping tests
                                        For Each PumpingTest1 In Intake1.PumpingTests
                                            PumpingTest1.IntakeId = Intake2.IntakeId
                                            PumpingTest1.UpdateRowKeys()
                                            ' Pumping tests are matched by Startdate only. Two
                                            ' tests starting at the same moment cannot be told
                                            ' apart.
                                            Dim PumpingTest2 = Intake2.PumpingTests.Find(PointUtilities.PumpingTest.FindByStartdate(PumpingTest1.Startdate))
                                            If Not IsNothing(PumpingTest2) Then
                                                PumpingTest1.TestId = PumpingTest2.TestId
                                                PumpingTest1.UpdateRowKeys()

                                            End If
                                        Next


                                        'Water levels
                                        For Each WaterLevel1 In Intake1.WaterLevels
                                            WaterLevel1.IntakeId = Intake2.IntakeId
                                            WaterLevel1.UpdateRowKeys()
                                            ' Water levels try ValueId, then Time together with
                                            ' SituationId. A reading at the same time under a
                                            ' different situation stays separate.
                                            Dim WaterLevel2 = Intake2.WaterLevels.Find(WaterLevel.FindByValueId(WaterLevel1.ValueId))
                                            If IsNothing(WaterLevel2) Then WaterLevel2 = Intake2.WaterLevels.Find(PointUtilities.WaterLevel.FindByTime(WaterLevel1.Time, WaterLevel1.SituationId))
                                            If Not IsNothing(WaterLevel2) Then
                                                WaterLevel1.ValueId = WaterLevel2.ValueId
                                                WaterLevel1.UpdateRowKeys()

                                            End If
                                        Next

                                    End If
                                Next

                                'Backfill
                                For Each Backfill1 In Point1.BackFills
                                    Backfill1.PointId = Point2.PointId
                                    Backfill1.UpdateRowKeys()
                                    ' Backfills try BackFillId first. The fallback needs both
                                    ' Depth1 and MaterialId to agree.
                                    Dim Backfill2 = Point2.BackFills.Find(PointUtilities.BackFill.FindByBackFillId(Backfill1.BackFillId))
                                    If IsNothing(Backfill2) Then Backfill2 = Point2.BackFills.Find(PointUtilities.BackFill.FindByDepthAndMaterial(Backfill1.Depth1, Backfill1.MaterialId))
                                    If Not IsNothing(Backfill2) Then
                                        Backfill1.BackFillId = Backfill2.BackFillId
                                        Backfill1.UpdateRowKeys()

                                    End If
                                Next

                                'Analysis senters and values
                                For Each AnalysisAmberValue1 In Point1.AnalysisAmberValues
                                    AnalysisAmberValue1.PointId = Point2.PointId
                                    AnalysisAmberValue1.UpdateRowKeys()
                                    ' Point amber values need IntakeNo, MediumId and ParameterId
                                    ' all to agree. This keeps limits for different intakes apart.
                                    Dim AnalysisAmberValue2 = Point2.AnalysisAmberValues.Find(PointUtilities.AnalysisAmberValue.FindByParameterId(AnalysisAmberValue1.IntakeNo, AnalysisAmberValue1.MediumId, AnalysisAmberValue1.ParameterId))
                                    If Not IsNothing(AnalysisAmberValue2) Then
                                        AnalysisAmberValue1.ValueId = AnalysisAmberValue2.ValueId
                                        AnalysisAmberValue1.UpdateRowKeys()

                                    End If
                                Next
                                For Each AnalysisSample1 In Point1.AnalysisSamples
                                    AnalysisSample1.PointId = Point2.PointId
                                    AnalysisSample1.UpdateRowKeys()
                                    ' Analysis samples try SampleId first, then MediumId together
                                    ' with SampleNo. Their values and remarks are aligned only on
                                    ' a match.
                                    Dim AnalysisSample2 = Point2.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySampleId(AnalysisSample1.SampleId))
                                    If IsNothing(AnalysisSample2) Then AnalysisSample2 = Point2.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySampleNo(AnalysisSample1.MediumId, AnalysisSample1.SampleNo))
                                    If Not IsNothing(AnalysisSample2) Then
                                        AnalysisSample1.SampleId = AnalysisSample2.SampleId
                                        AnalysisSample1.UpdateRowKeys()

                                        'Analysis vaues
                                        For Each AnalysisValue1 In AnalysisSample1.AnalysisValues
                                            AnalysisValue1.SampleId = AnalysisSample2.SampleId
                                            AnalysisValue1.UpdateRowKeys()
                                            ' Analysis values try AnalysisId, then Sequence,
                                            ' ParameterId and MethodId together. The same
                                            ' parameter measured by another method therefore stays
                                            ' unmatched.
                                            Dim AnalysisValue2 = AnalysisSample2.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByAnalysisId(AnalysisValue1.AnalysisId))
                                            If IsNothing(AnalysisValue2) Then AnalysisValue2 = AnalysisSample2.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByParameter(AnalysisValue1.Sequence, AnalysisValue1.ParameterId, AnalysisValue1.MethodId))
                                            If Not IsNothing(AnalysisValue2) Then
                                                AnalysisValue1.AnalysisId = AnalysisValue2.AnalysisId
                                                AnalysisValue1.UpdateRowKeys()

                                            End If
                                        Next

                                        'Analysis remarks
                                        For Each AnalysisRemark1 In AnalysisSample1.AnalysisRemarks
                                            AnalysisRemark1.SampleId = AnalysisSample2.SampleId
                                            AnalysisRemark1.UpdateRowKeys()
                                            ' Analysis remarks try RemarkId first, then LineNo.
                                            Dim AnalysisRemark2 = AnalysisSample2.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByRemarkId(AnalysisRemark1.RemarkId))
                                            If IsNothing(AnalysisRemark2) Then AnalysisRemark2 = AnalysisSample2.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByLineNo(AnalysisRemark1.LineNo))
                                            If Not IsNothing(AnalysisRemark2) Then
                                                AnalysisRemark1.RemarkId = AnalysisRemark2.RemarkId
                                                AnalysisRemark1.UpdateRowKeys()

                                            End If
                                        Next

                                    End If
                                Next

                                'Documents
                                For Each PointDocument1 In Point1.Documents
                                    PointDocument1.PointId = Point2.PointId
                                    PointDocument1.UpdateRowKeys()
                                    ' Point documents need DocumentType, Document and DocumentFile
                                    ' all to agree before their items and revisions are visited.
                                    Dim PointDocument2 = Point2.Documents.Find(PointUtilities.Document.FindByDocument(PointDocument1.DocumentType, PointDocument1.Document, PointDocument1.DocumentFile))
                                    If Not IsNothing(PointDocument2) Then
                                        PointDocument1.DocumentId = PointDocument2.DocumentId
                                        PointDocument1.UpdateRowKeys()

                                        'Document items
                                        For Each DocumentItem1 In PointDocument1.DocumentItems
                                            DocumentItem1.DocumentId = PointDocument2.DocumentId
                                            DocumentItem1.UpdateRowKeys()
                                            ' Document items are paired by SampleNo within the
                                            ' matched document.
                                            Dim DocumentItem2 = PointDocument2.DocumentItems.Find(PointUtilities.DocumentItem.FindBySampleNo(DocumentItem1.SampleNo))
                                            If Not IsNothing(DocumentItem2) Then
                                                DocumentItem1.ItemId = DocumentItem2.ItemId
                                                DocumentItem1.UpdateRowKeys()
                                                ' The target point's samples are searched by this
                                                ' SampleNo alone. Only when such a sample exists
                                                ' does the item take the target item's SampleId.
                                                Dim Sample2 = Point2.Samples.Find(sample.FindBySampleNo(DocumentItem1.SampleNo))
                                                If Not IsNothing(Sample2) Then
                                                    DocumentItem1.SampleId = DocumentItem2.SampleId
                                                    DocumentItem1.UpdateRowKeys()

                                                End If

                                            End If
                                        Next

                                        'Documentrevisions
                                        For Each DocumentRevision1 In PointDocument1.DocumentRevisions
                                            DocumentRevision1.DocumentId = PointDocument2.DocumentId
                                            DocumentRevision1.UpdateRowKeys()
                                            ' Revisions are matched by their Revision value within
                                            ' the matched document.
                                            Dim DocumentRevision2 = PointDocument2.DocumentRevisions.Find(PointUtilities.DocumentRevision.FindByRevision(DocumentRevision1.Revision))
                                            If Not IsNothing(DocumentRevision2) Then
                                                DocumentRevision1.RevisionId = DocumentRevision2.RevisionId
                                                DocumentRevision1.UpdateRowKeys()

                                            End If
                                        Next

                                    End If
                                Next

                                'Point events
                                For Each PointEvent1 In Point1.PointEvents
                                    PointEvent1.PointId = Point2.PointId
                                    PointEvent1.UpdateRowKeys()
                                    ' Point events need both Status and EventDate to agree. The
                                    ' same status on another date stays a separate event.
                                    Dim PointEvent2 = Point2.PointEvents.Find(PointUtilities.PointEvent.FindByStatus(PointEvent1.Status, PointEvent1.EventDate))
                                    If Not IsNothing(PointEvent2) Then
                                        PointEvent1.EventId = PointEvent2.EventId
                                        PointEvent1.UpdateRowKeys()

                                    End If
                                Next

                            End If
                        End If

                    Next

                End If

            Next

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user. The
            ' function then ends without rethrowing, so the caller sees only the returned Boolean.
            MsgBox(ex.ToString)
        End Try

    End Function

#End Region

End Class
