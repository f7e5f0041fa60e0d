' Rewrites the keys of every project tree held in Projects1 so they match the records that
' describe the same data in Projects2. Records are paired by content fields such as project
' number, names, stations, depths, distances and sequence numbers, rather than by their own ids.
' AlignProjects walks from each project to its project-level collections, then through each point,
' its samples and their tests, down to the individual value rows. At every level a child first
' takes the target parent's id as its foreign key, then adopts the matched target child's own id
' if one is found; an unmatched child keeps its own id and its subtree is not visited. Projects1,
' Projects2 and ActivePointsOnly are form state read here, and assignments are made only to
' Projects1 objects.
Imports ChartUtilities
Imports devDept.Geometry
Imports DMPUtilities
Imports LogUtilities
Imports MapUtilities
Imports MarkerUtilities
Imports PointUtilities
Imports ReportUtilities
Imports SegYUtilities
Imports SQLUtilities
Imports System.Data.SqlClient
Imports SystemUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports SharpMap.Layers
Imports PivotUtilities
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports TelerikExport
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Model.Printing
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports SharpMap.UI
Imports SharpMap
Imports System.Web.HttpUtility
Imports DrawUtilities
Imports Newtonsoft.Json
Imports QuickImportUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Walks every project in Projects1 and rewrites its keys in place to the keys of the matching
    ''' records in Projects2. Pairing uses a record's own primary id only for areas and phases,
    ''' where the id is tried first, and for the point when TargetPointId is given. Everywhere else
    ''' it uses content fields. Nothing is returned: the result is the changed Projects1 objects, so
    ''' code that saves or compares Projects1 afterwards sees target ids wherever a match was found
    ''' and the old ids elsewhere.
    ''' </summary>
    Private Sub AlignProjects(Optional TargetPointId As Guid = Nothing)
        ' One handler covers the whole walk. An exception at any depth stops work on all remaining
        ' projects, and the assignments made before the failure are not undone here.
        Try
            ' Source (SA) projects are visited in list order, and each is paired with a target
            ' (SB) project by ProjectNo.
            For Each SA_Project As Project In Projects1.Projects
                Dim SB_Project As Project = Projects2.Projects.Find(Project.FindByProjectNo(SA_Project.ProjectNo))
                ' A source project with no counterpart is left entirely untouched, children
                ' included, because the skip comes before any key is written.
                If IsNothing(SB_Project) Then Continue For
                ' The project adopts the target id first, so every child loop below can copy
                ' SB_Project.ProjectId as its foreign key. Example: a source project with
                ' ProjectNo P-12 and id A, and a target P-12 with id B, leaves the source project
                ' and every processed child pointing at B.
                SA_Project.ProjectId = SB_Project.ProjectId
                SA_Project.UpdateRowKeys()

                ' Each alignment is re-parented to the target project before the lookup. An
                ' alignment with no match by its Alignment name therefore still ends up under the
                ' target project id while keeping its own AlignmentId.
                For Each SA_Alignment As Alignment In SA_Project.Alignments
                    SA_Alignment.ProjectId = SB_Project.ProjectId
                    SA_Alignment.UpdateRowKeys()
                    Dim SB_Alignment As Alignment = SB_Project.Alignments.Find(Alignment.FindByAlignment(SA_Alignment.Alignment))
                    ' Skipping here keeps the links consistent: the unmatched alignment kept its
                    ' own AlignmentId, and that is exactly the id its vertices and events already
                    ' reference.
                    If IsNothing(SB_Alignment) Then Continue For
                    SA_Alignment.AlignmentId = SB_Alignment.AlignmentId
                    SA_Alignment.UpdateRowKeys()
                    ' Vertices pair by Station. A vertex with no counterpart keeps its VertexId
                    ' but has already moved to the target AlignmentId set just before the lookup.
                    For Each SA_AlignmentVertex As AlignmentVertex In SA_Alignment.AlignmentVertices
                        SA_AlignmentVertex.AlignmentId = SB_Alignment.AlignmentId
                        SA_AlignmentVertex.UpdateRowKeys()
                        Dim SB_AlignmentVertex As AlignmentVertex = SB_Alignment.AlignmentVertices.Find(AlignmentVertex.FindByStation(SA_AlignmentVertex.Station))
                        If IsNothing(SB_AlignmentVertex) Then Continue For
                        SA_AlignmentVertex.VertexId = SB_AlignmentVertex.VertexId
                        SA_AlignmentVertex.UpdateRowKeys()
                    Next
                    ' Events pair on EventType together with Station1, so two events at the same
                    ' station but of different types are matched separately.
                    For Each SA_AlignmentEvent As AlignmentEvent In SA_Alignment.AlignmentEvents
                        SA_AlignmentEvent.AlignmentId = SB_Alignment.AlignmentId
                        SA_AlignmentEvent.UpdateRowKeys()
                        Dim SB_AlignmentEvent As AlignmentEvent = SB_Alignment.AlignmentEvents.Find(AlignmentEvent.FindByStation(SA_AlignmentEvent.EventType, SA_AlignmentEvent.Station1))
                        If IsNothing(SB_AlignmentEvent) Then Continue For
                        SA_AlignmentEvent.EventId = SB_AlignmentEvent.EventId
                        SA_AlignmentEvent.UpdateRowKeys()
                    Next
                Next

                ' Areas try the source AreaId first, which catches areas that already share ids
                ' with the target, and only then fall back to the Area name. Example: an area
                ' renamed on the target side but carrying the same id still matches on the first
                ' lookup.
                For Each SA_Area As Area In SA_Project.Areas
                    SA_Area.ProjectId = SB_Project.ProjectId
                    SA_Area.UpdateRowKeys()
                    Dim SB_Area As Area = SB_Project.Areas.Find(Area.FindByAreaId(SA_Area.AreaId))
                    If IsNothing(SB_Area) Then SB_Area = SB_Project.Areas.Find(Area.FindByArea(SA_Area.Area))
                    If IsNothing(SB_Area) Then Continue For
                    SA_Area.AreaId = SB_Area.AreaId
                    SA_Area.UpdateRowKeys()
                    ' Area vertices pair by their Sequence number within the matched area.
                    For Each SA_AreaVertex As AreaVertex In SA_Area.AreaVertices
                        SA_AreaVertex.AreaId = SB_Area.AreaId
                        SA_AreaVertex.UpdateRowKeys()
                        Dim SB_AreaVertex As AreaVertex = SB_Area.AreaVertices.Find(AreaVertex.FindBySequence(SA_AreaVertex.Sequence))
                        If IsNothing(SB_AreaVertex) Then Continue For
                        SA_AreaVertex.VertexId = SB_AreaVertex.VertexId
                        SA_AreaVertex.UpdateRowKeys()
                    Next
                Next

                ' Sections pair by SectionName, and no child collections of a section are walked
                ' here.
                For Each SA_Section As Section In SA_Project.Sections
                    SA_Section.ProjectId = SB_Project.ProjectId
                    SA_Section.UpdateRowKeys()
                    Dim SB_Section As Section = SB_Project.Sections.Find(Section.FindBySection(SA_Section.SectionName))
                    If IsNothing(SB_Section) Then Continue For
                    SA_Section.SectionId = SB_Section.SectionId
                    SA_Section.UpdateRowKeys()
                Next

                ' Phases try PhaseId first, as areas do. The fallback needs Phase, PhaseStart and
                ' PhaseEnd to all agree with a target phase.
                For Each SA_ProjectPhase As ProjectPhase In SA_Project.ProjectPhases
                    SA_ProjectPhase.ProjectId = SB_Project.ProjectId
                    SA_ProjectPhase.UpdateRowKeys()
                    Dim SB_ProjectPhase As ProjectPhase = SB_Project.ProjectPhases.Find(ProjectPhase.FindByPhaseId(SA_ProjectPhase.PhaseId))
                    If IsNothing(SB_ProjectPhase) Then SB_ProjectPhase = SB_Project.ProjectPhases.Find(ProjectPhase.FindByPhase(SA_ProjectPhase.Phase, SA_ProjectPhase.PhaseStart, SA_ProjectPhase.PhaseEnd))
                    If IsNothing(SB_ProjectPhase) Then Continue For
                    ' Before the phase adopts its new id, each point of the source project
                    ' (ActivePointsOnly does not apply here) and each analysis sample under those
                    ' points that still carries the old PhaseId is switched to the target phase.
                    ' The comparison reads SA_ProjectPhase.PhaseId, so this loop must run before
                    ' the phase's own assignment below. Reversing the order would compare against
                    ' the new id and leave points holding the old id unmoved.
                    For Each SA_Point As Point In SA_Project.Points
                        If SA_Point.PhaseId = SA_ProjectPhase.PhaseId Then
                            SA_Point.PhaseId = SB_ProjectPhase.PhaseId
                            SA_Point.UpdateRowKeys()
                        End If
                        For Each SA_AnalysisSample As AnalysisSample In SA_Point.AnalysisSamples
                            If SA_AnalysisSample.PhaseId = SA_ProjectPhase.PhaseId Then
                                SA_AnalysisSample.PhaseId = SB_ProjectPhase.PhaseId
                                SA_AnalysisSample.UpdateRowKeys()
                            End If
                        Next
                    Next
                    ' Only now does the phase itself take the target id. A phase skipped above as
                    ' unmatched keeps its id, and its points keep referencing that id.
                    SA_ProjectPhase.PhaseId = SB_ProjectPhase.PhaseId
                    SA_ProjectPhase.UpdateRowKeys()
                Next

                ' Project documents pair by the Document field alone.
                For Each SA_ProjectDocument As ProjectDocument In SA_Project.ProjectDocuments
                    SA_ProjectDocument.ProjectId = SB_Project.ProjectId
                    SA_ProjectDocument.UpdateRowKeys()
                    Dim SB_ProjectDocument As ProjectDocument = SB_Project.ProjectDocuments.Find(ProjectDocument.FindByDocument(SA_ProjectDocument.Document))
                    If IsNothing(SB_ProjectDocument) Then Continue For
                    SA_ProjectDocument.DocumentId = SB_ProjectDocument.DocumentId
                    SA_ProjectDocument.UpdateRowKeys()
                Next

                ' Aquifers pair by their Aquifer value. An unmatched aquifer stays under the
                ' target project with its own AquiferId.
                For Each SA_Aquifer As Aquifer In SA_Project.Aquifers
                    SA_Aquifer.ProjectId = SB_Project.ProjectId
                    SA_Aquifer.UpdateRowKeys()
                    Dim SB_Aquifer As Aquifer = SB_Project.Aquifers.Find(Aquifer.FindByAquifer(SA_Aquifer.Aquifer))
                    If IsNothing(SB_Aquifer) Then Continue For
                    SA_Aquifer.AquiferId = SB_Aquifer.AquiferId
                    SA_Aquifer.UpdateRowKeys()
                Next

                ' Conditions pair on the Condition value and copy ConditionId when found.
                For Each SA_ProjectCondition As ProjectCondition In SA_Project.ProjectConditions
                    SA_ProjectCondition.ProjectId = SB_Project.ProjectId
                    SA_ProjectCondition.UpdateRowKeys()
                    Dim SB_ProjectCondition As ProjectCondition = SB_Project.ProjectConditions.Find(ProjectCondition.FindByCondition(SA_ProjectCondition.Condition))
                    If IsNothing(SB_ProjectCondition) Then Continue For
                    SA_ProjectCondition.ConditionId = SB_ProjectCondition.ConditionId
                    SA_ProjectCondition.UpdateRowKeys()
                Next

                ' Project-level amber values pair on MediumId together with ParameterId, so the
                ' same parameter in two media stays two separate rows.
                For Each SA_ProjectAnalysisAmberValue As ProjectAnalysisAmberValue In SA_Project.ProjectAnalysisAmberValues
                    SA_ProjectAnalysisAmberValue.ProjectId = SB_Project.ProjectId
                    SA_ProjectAnalysisAmberValue.UpdateRowKeys()
                    Dim SB_ProjectAnalysisAmberValue As ProjectAnalysisAmberValue = SB_Project.ProjectAnalysisAmberValues.Find(ProjectAnalysisAmberValue.FindByParameterId(SA_ProjectAnalysisAmberValue.MediumId, SA_ProjectAnalysisAmberValue.ParameterId))
                    If IsNothing(SB_ProjectAnalysisAmberValue) Then Continue For
                    SA_ProjectAnalysisAmberValue.ValueId = SB_ProjectAnalysisAmberValue.ValueId
                    SA_ProjectAnalysisAmberValue.UpdateRowKeys()
                Next

                ' Project summaries pair by LayerId, and a match copies the target SummaryId.
                For Each SA_ProjectSummary As ProjectSummary In SA_Project.ProjectSummaries
                    SA_ProjectSummary.ProjectId = SB_Project.ProjectId
                    SA_ProjectSummary.UpdateRowKeys()
                    Dim SB_ProjectSummary As ProjectSummary = SB_Project.ProjectSummaries.Find(ProjectSummary.FindByLayerId(SA_ProjectSummary.LayerId))
                    If IsNothing(SB_ProjectSummary) Then Continue For
                    SA_ProjectSummary.SummaryId = SB_ProjectSummary.SummaryId
                    SA_ProjectSummary.UpdateRowKeys()
                Next

                ' CPTSetting is one optional object rather than a collection. It only receives the
                ' target ProjectId, with no id of its own matched, and is followed by UpdateRow
                ' rather than UpdateRowKeys.
                If Not IsNothing(SA_Project.CPTSetting) Then
                    SA_Project.CPTSetting.ProjectId = SB_Project.ProjectId
                    SA_Project.CPTSetting.UpdateRow()
                End If

                ' Points are handled last, after the phase loop has already rewritten their
                ' PhaseId values.
                For Each SA_Point As Point In SA_Project.Points
                    ' When ActivePointsOnly is set, inactive points are skipped before any key
                    ' changes. They and all their children keep the old ProjectId as well as their
                    ' old ids.
                    If ActivePointsOnly And Not SA_Point.Active Then Continue For

                    SA_Point.ProjectId = SB_Project.ProjectId
                    SA_Point.UpdateRowKeys()
                    Dim SB_Point As Point
                    ' With TargetPointId left at its default, points pair by PointNo. With a
                    ' TargetPointId given, each processed source point is paired with that one
                    ' target point, whatever its PointNo, so several source points would all take
                    ' the same PointId.
                    If TargetPointId = Nothing Then
                        SB_Point = SB_Project.Points.Find(PointUtilities.Point.FindByPointNo(SA_Point.PointNo))
                    Else
                        SB_Point = SB_Project.Points.Find(PointUtilities.Point.FindByPointId(TargetPointId))
                    End If

                    ' An unmatched point keeps its PointId but already carries the target
                    ' ProjectId from the lines above. Its strata, samples and other children are
                    ' not visited.
                    If IsNothing(SB_Point) Then Continue For
                    SA_Point.PointId = SB_Point.PointId
                    SA_Point.UpdateRowKeys()

                    ' Strata pair on Interpretation together with Depth1 and Depth2, so a layer
                    ' whose interpretation or bounds differ from every target layer is treated as
                    ' unmatched.
                    For Each SA_Stratum As Stratum In SA_Point.Strata
                        SA_Stratum.PointId = SB_Point.PointId
                        SA_Stratum.UpdateRowKeys()
                        Dim SB_Stratum As Stratum = SB_Point.Strata.Find(Stratum.FindByDepths(SA_Stratum.Interpretation, SA_Stratum.Depth1, SA_Stratum.Depth2))
                        If IsNothing(SB_Stratum) Then Continue For
                        SA_Stratum.StratumId = SB_Stratum.StratumId
                        SA_Stratum.UpdateRowKeys()
                    Next

                    ' Field logs pair on Type, LogDate and Depth1, and the key copied from the
                    ' match is RemarkId.
                    For Each SA_FieldLog As FieldLog In SA_Point.FieldLogs
                        SA_FieldLog.PointId = SB_Point.PointId
                        SA_FieldLog.UpdateRowKeys()
                        Dim SB_FieldLog As FieldLog = SB_Point.FieldLogs.Find(FieldLog.FindByDepth(SA_FieldLog.Type, SA_FieldLog.LogDate, SA_FieldLog.Depth1))
                        If IsNothing(SB_FieldLog) Then Continue For
                        SA_FieldLog.RemarkId = SB_FieldLog.RemarkId
                        SA_FieldLog.UpdateRowKeys()
                    Next

                    ' Hole diameters here, and casings below, pair on their number together with
                    ' Depth1, so two segments with the same number at different depths stay
                    ' distinct.
                    For Each SA_HoleDiameter As HoleDiameter In SA_Point.HoleDiameters
                        SA_HoleDiameter.PointId = SB_Point.PointId
                        SA_HoleDiameter.UpdateRowKeys()
                        Dim SB_HoleDiameter As HoleDiameter = SB_Point.HoleDiameters.Find(HoleDiameter.FindByDepth(SA_HoleDiameter.HoleDiameterNo, SA_HoleDiameter.Depth1))
                        If IsNothing(SB_HoleDiameter) Then Continue For
                        SA_HoleDiameter.HoleDiameterId = SB_HoleDiameter.HoleDiameterId
                        SA_HoleDiameter.UpdateRowKeys()
                    Next

                    For Each SA_Casing As Casing In SA_Point.Casings
                        SA_Casing.PointId = SB_Point.PointId
                        SA_Casing.UpdateRowKeys()
                        Dim SB_Casing As Casing = SB_Point.Casings.Find(Casing.FindByDepth(SA_Casing.CasingNo, SA_Casing.Depth1))
                        If IsNothing(SB_Casing) Then Continue For
                        SA_Casing.CasingId = SB_Casing.CasingId
                        SA_Casing.UpdateRowKeys()
                    Next

                    ' Drilling observations pair on Depth alone, and the matched key is named
                    ' TestId.
                    For Each SA_DrillingObservation As DrillingObservation In SA_Point.DrillingObservations
                        SA_DrillingObservation.PointId = SB_Point.PointId
                        SA_DrillingObservation.UpdateRowKeys()
                        Dim SB_DrillingObservation As DrillingObservation = SB_Point.DrillingObservations.Find(DrillingObservation.FindByDepth(SA_DrillingObservation.Depth))
                        If IsNothing(SB_DrillingObservation) Then Continue For
                        SA_DrillingObservation.TestId = SB_DrillingObservation.TestId
                        SA_DrillingObservation.UpdateRowKeys()
                    Next

                    ' Samples pair by SampleNo within the point. Every test collection below hangs
                    ' off a matched sample; an unmatched sample keeps its SampleId and its tests
                    ' are left as they were.
                    For Each SA_Sample As Sample In SA_Point.Samples
                        SA_Sample.PointId = SB_Point.PointId
                        SA_Sample.UpdateRowKeys()
                        Dim SB_Sample As Sample = SB_Point.Samples.Find(Sample.FindBySampleNo(SA_Sample.SampleNo))
                        If IsNothing(SB_Sample) Then Continue For
                        SA_Sample.SampleId = SB_Sample.SampleId
                        SA_Sample.UpdateRowKeys()

                        ' Rock classifications pair on Distance together with RockNo.
                        For Each SA_RockClassification As RockClassification In SA_Sample.RockClassifications
                            SA_RockClassification.SampleId = SB_Sample.SampleId
                            SA_RockClassification.UpdateRowKeys()
                            Dim SB_RockClassification As RockClassification = SB_Sample.RockClassifications.Find(RockClassification.FindByDistanceAndRockNo(SA_RockClassification.Distance, SA_RockClassification.RockNo))
                            If IsNothing(SB_RockClassification) Then Continue For
                            SA_RockClassification.RockId = SB_RockClassification.RockId
                            SA_RockClassification.UpdateRowKeys()
                        Next

                        ' Classification tests pair on Distance together with SpecRef, and only a
                        ' matched test has its plasticity and EMM values walked.
                        For Each SA_ClassificationTest As ClassificationTest In SA_Sample.ClassificationTests
                            SA_ClassificationTest.SampleId = SB_Sample.SampleId
                            SA_ClassificationTest.UpdateRowKeys()
                            Dim SB_ClassificationTest As ClassificationTest = SB_Sample.ClassificationTests.Find(ClassificationTest.FindByDistanceAndSpecRef(SA_ClassificationTest.Distance, SA_ClassificationTest.SpecRef))
                            If IsNothing(SB_ClassificationTest) Then Continue For
                            SA_ClassificationTest.TestId = SB_ClassificationTest.TestId
                            SA_ClassificationTest.UpdateRowKeys()
                            ' Plasticity values, and EMM values below, first take the matched
                            ' test's new TestId and then pair by ValueNo to copy the target
                            ' ValueId.
                            For Each SA_PlasticityTestValue As PlasticityTestValue In SA_ClassificationTest.PlasticityTestValues
                                SA_PlasticityTestValue.TestId = SB_ClassificationTest.TestId
                                SA_PlasticityTestValue.UpdateRowKeys()
                                Dim SB_PlasticityTestValue As PlasticityTestValue = SB_ClassificationTest.PlasticityTestValues.Find(PlasticityTestValue.FindByValueNo(SA_PlasticityTestValue.ValueNo))
                                If IsNothing(SB_PlasticityTestValue) Then Continue For
                                SA_PlasticityTestValue.ValueId = SB_PlasticityTestValue.ValueId
                                SA_PlasticityTestValue.UpdateRowKeys()
                            Next
                            For Each SA_EMMTestValue As EMMTestValue In SA_ClassificationTest.EMMTestValues
                                SA_EMMTestValue.TestId = SB_ClassificationTest.TestId
                                SA_EMMTestValue.UpdateRowKeys()
                                Dim SB_EMMTestValue As EMMTestValue = SB_ClassificationTest.EMMTestValues.Find(EMMTestValue.FindByValueNo(SA_EMMTestValue.ValueNo))
                                If IsNothing(SB_EMMTestValue) Then Continue For
                                SA_EMMTestValue.ValueId = SB_EMMTestValue.ValueId
                                SA_EMMTestValue.UpdateRowKeys()
                            Next
                        Next

                        ' Point load tests pair on Distance alone. So do the DSS, UCT, shear box,
                        ' Brazilian, swell, triaxial, consolidation, fissure, induration and grain
                        ' size records below, so for each of these kinds the distance in the
                        ' sample is all that decides the pairing.
                        For Each SA_PointLoadTest As PointLoadTest In SA_Sample.PointLoadTests
                            SA_PointLoadTest.SampleId = SB_Sample.SampleId
                            SA_PointLoadTest.UpdateRowKeys()
                            Dim SB_PointLoadTest As PointLoadTest = SB_Sample.PointLoadTests.Find(PointLoadTest.FindByDistance(SA_PointLoadTest.Distance))
                            If IsNothing(SB_PointLoadTest) Then Continue For
                            SA_PointLoadTest.TestId = SB_PointLoadTest.TestId
                            SA_PointLoadTest.UpdateRowKeys()
                        Next

                        For Each SA_DSSTest As DSSTest In SA_Sample.DSSTests
                            SA_DSSTest.SampleId = SB_Sample.SampleId
                            SA_DSSTest.UpdateRowKeys()
                            Dim SB_DSSTest As DSSTest = SB_Sample.DSSTests.Find(DSSTest.FindByDistance(SA_DSSTest.Distance))
                            If IsNothing(SB_DSSTest) Then Continue For
                            SA_DSSTest.TestId = SB_DSSTest.TestId
                            SA_DSSTest.UpdateRowKeys()
                            For Each SA_DSSTestValue As DSSTestValue In SA_DSSTest.DSSTestValues
                                SA_DSSTestValue.TestId = SB_DSSTest.TestId
                                SA_DSSTestValue.UpdateRowKeys()
                                ' DSS values pair by their TTime field within the matched DSS
                                ' test.
                                Dim SB_DSSTestValue As DSSTestValue = SB_DSSTest.DSSTestValues.Find(DSSTestValue.FindByTTime(SA_DSSTestValue.TTime))
                                If IsNothing(SB_DSSTestValue) Then Continue For
                                SA_DSSTestValue.ValueId = SB_DSSTestValue.ValueId
                                SA_DSSTestValue.UpdateRowKeys()
                            Next
                        Next

                        For Each SA_UCTData As UCTData In SA_Sample.UCTData
                            SA_UCTData.SampleId = SB_Sample.SampleId
                            SA_UCTData.UpdateRowKeys()
                            Dim SB_UCTData As UCTData = SB_Sample.UCTData.Find(UCTData.FindByDistance(SA_UCTData.Distance))
                            If IsNothing(SB_UCTData) Then Continue For
                            SA_UCTData.TestId = SB_UCTData.TestId
                            SA_UCTData.UpdateRowKeys()
                            For Each SA_UCTValue As UCTValue In SA_UCTData.UCTValues
                                SA_UCTValue.TestId = SB_UCTData.TestId
                                SA_UCTValue.UpdateRowKeys()
                                ' UCT values pair by Sequence within the matched UCT record.
                                Dim SB_UCTValue As UCTValue = SB_UCTData.UCTValues.Find(UCTValue.FindBySequence(SA_UCTValue.Sequence))
                                If IsNothing(SB_UCTValue) Then Continue For
                                SA_UCTValue.ValueId = SB_UCTValue.ValueId
                                SA_UCTValue.UpdateRowKeys()
                            Next
                        Next

                        For Each SA_ShearBoxTest As ShearBoxTest In SA_Sample.ShearBoxTests
                            SA_ShearBoxTest.SampleId = SB_Sample.SampleId
                            SA_ShearBoxTest.UpdateRowKeys()
                            Dim SB_ShearBoxTest As ShearBoxTest = SB_Sample.ShearBoxTests.Find(ShearBoxTest.FindByDistance(SA_ShearBoxTest.Distance))
                            If IsNothing(SB_ShearBoxTest) Then Continue For
                            SA_ShearBoxTest.TestId = SB_ShearBoxTest.TestId
                            SA_ShearBoxTest.UpdateRowKeys()
                            ' Shear box values pair by ValueNo after taking the matched test's
                            ' TestId.
                            For Each SA_ShearBoxTestValue As ShearBoxTestValue In SA_ShearBoxTest.ShearBoxTestValues
                                SA_ShearBoxTestValue.TestId = SB_ShearBoxTest.TestId
                                SA_ShearBoxTestValue.UpdateRowKeys()
                                Dim SB_ShearBoxTestValue As ShearBoxTestValue = SB_ShearBoxTest.ShearBoxTestValues.Find(ShearBoxTestValue.FindByValueNo(SA_ShearBoxTestValue.ValueNo))
                                If IsNothing(SB_ShearBoxTestValue) Then Continue For
                                SA_ShearBoxTestValue.ValueId = SB_ShearBoxTestValue.ValueId
                                SA_ShearBoxTestValue.UpdateRowKeys()
                            Next
                        Next

                        For Each SA_BrazilianTest As BrazilianTest In SA_Sample.BrazilianTests
                            SA_BrazilianTest.SampleId = SB_Sample.SampleId
                            SA_BrazilianTest.UpdateRowKeys()
                            Dim SB_BrazilianTest As BrazilianTest = SB_Sample.BrazilianTests.Find(BrazilianTest.FindByDistance(SA_BrazilianTest.Distance))
                            If IsNothing(SB_BrazilianTest) Then Continue For
                            SA_BrazilianTest.TestId = SB_BrazilianTest.TestId
                            SA_BrazilianTest.UpdateRowKeys()
                        Next

                        For Each SA_SwellTest As SwellTest In SA_Sample.SwellTests
                            SA_SwellTest.SampleId = SB_Sample.SampleId
                            SA_SwellTest.UpdateRowKeys()
                            Dim SB_SwellTest As SwellTest = SB_Sample.SwellTests.Find(SwellTest.FindByDistance(SA_SwellTest.Distance))
                            If IsNothing(SB_SwellTest) Then Continue For
                            SA_SwellTest.TestId = SB_SwellTest.TestId
                            SA_SwellTest.UpdateRowKeys()
                        Next

                        For Each SA_TriaxialTest As TriaxialTest In SA_Sample.TriaxialTests
                            SA_TriaxialTest.SampleId = SB_Sample.SampleId
                            SA_TriaxialTest.UpdateRowKeys()
                            Dim SB_TriaxialTest As TriaxialTest = SB_Sample.TriaxialTests.Find(TriaxialTest.FindByDistance(SA_TriaxialTest.Distance))
                            If IsNothing(SB_TriaxialTest) Then Continue For
                            SA_TriaxialTest.TestId = SB_TriaxialTest.TestId
                            SA_TriaxialTest.UpdateRowKeys()
                            ' Triaxial data goes three levels deep: test by Distance, stage by its
                            ' stage number, and curve value by SCNo. Each level first takes its
                            ' parent's new id, then its own matched id.
                            For Each SA_TriaxialTestStage As TriaxialTestStage In SA_TriaxialTest.TriaxialTestStages
                                SA_TriaxialTestStage.TestId = SB_TriaxialTest.TestId
                                SA_TriaxialTestStage.UpdateRowKeys()
                                Dim SB_TriaxialTestStage As TriaxialTestStage = SB_TriaxialTest.TriaxialTestStages.Find(TriaxialTestStage.FindByStage(SA_TriaxialTestStage.stage))
                                If IsNothing(SB_TriaxialTestStage) Then Continue For
                                SA_TriaxialTestStage.StageId = SB_TriaxialTestStage.StageId
                                SA_TriaxialTestStage.UpdateRowKeys()
                                For Each SA_TriaxialTestCurveValue As TriaxialTestCurveValue In SA_TriaxialTestStage.TriaxialTestCurveValues
                                    SA_TriaxialTestCurveValue.StageId = SB_TriaxialTestStage.StageId
                                    SA_TriaxialTestCurveValue.UpdateRowKeys()
                                    Dim SB_TriaxialTestCurveValue As TriaxialTestCurveValue = SB_TriaxialTestStage.TriaxialTestCurveValues.Find(TriaxialTestCurveValue.FindBySCNo(SA_TriaxialTestCurveValue.SCNo))
                                    If IsNothing(SB_TriaxialTestCurveValue) Then Continue For
                                    SA_TriaxialTestCurveValue.ValueId = SB_TriaxialTestCurveValue.ValueId
                                    SA_TriaxialTestCurveValue.UpdateRowKeys()
                                Next
                            Next
                        Next

                        For Each SA_ConsolidationTest As ConsolidationTest In SA_Sample.ConsolidationTests
                            SA_ConsolidationTest.SampleId = SB_Sample.SampleId
                            SA_ConsolidationTest.UpdateRowKeys()
                            Dim SB_ConsolidationTest As ConsolidationTest = SB_Sample.ConsolidationTests.Find(ConsolidationTest.FindByDistance(SA_ConsolidationTest.Distance))
                            If IsNothing(SB_ConsolidationTest) Then Continue For
                            SA_ConsolidationTest.TestId = SB_ConsolidationTest.TestId
                            SA_ConsolidationTest.UpdateRowKeys()
                            For Each SA_ConsolidationTestCurveValue As ConsolidationTestCurveValue In SA_ConsolidationTest.ConsolidationTestCurveValues
                                SA_ConsolidationTestCurveValue.TestId = SB_ConsolidationTest.TestId
                                SA_ConsolidationTestCurveValue.UpdateRowKeys()
                                ' Consolidation curve values pair by StepNo within the matched
                                ' test.
                                Dim SB_ConsolidationTestCurveValue As ConsolidationTestCurveValue = SB_ConsolidationTest.ConsolidationTestCurveValues.Find(ConsolidationTestCurveValue.FindByStepNo(SA_ConsolidationTestCurveValue.StepNo))
                                If IsNothing(SB_ConsolidationTestCurveValue) Then Continue For
                                SA_ConsolidationTestCurveValue.ValueId = SB_ConsolidationTestCurveValue.ValueId
                                SA_ConsolidationTestCurveValue.UpdateRowKeys()
                            Next
                        Next

                        For Each SA_Fissure As Fissure In SA_Sample.Fissures
                            SA_Fissure.SampleId = SB_Sample.SampleId
                            SA_Fissure.UpdateRowKeys()
                            Dim SB_Fissure As Fissure = SB_Sample.Fissures.Find(Fissure.FindByDistance(SA_Fissure.Distance))
                            If IsNothing(SB_Fissure) Then Continue For
                            ' For fissures, and for indurations below, the key copied from the
                            ' match is ValueId.
                            SA_Fissure.ValueId = SB_Fissure.ValueId
                            SA_Fissure.UpdateRowKeys()
                        Next

                        For Each SA_Induration As Induration In SA_Sample.Indurations
                            SA_Induration.SampleId = SB_Sample.SampleId
                            SA_Induration.UpdateRowKeys()
                            Dim SB_Induration As Induration = SB_Sample.Indurations.Find(Induration.FindByDistance(SA_Induration.Distance))
                            If IsNothing(SB_Induration) Then Continue For
                            SA_Induration.ValueId = SB_Induration.ValueId
                            SA_Induration.UpdateRowKeys()
                        Next

                        For Each SA_GrainSize As GrainSize In SA_Sample.GrainSizes
                            SA_GrainSize.SampleId = SB_Sample.SampleId
                            SA_GrainSize.UpdateRowKeys()
                            Dim SB_GrainSize As GrainSize = SB_Sample.GrainSizes.Find(GrainSize.FindByDistance(SA_GrainSize.Distance))
                            If IsNothing(SB_GrainSize) Then Continue For
                            SA_GrainSize.GrainSizeId = SB_GrainSize.GrainSizeId
                            SA_GrainSize.UpdateRowKeys()
                            ' Grain size tests pair by TestNo within the matched grain size
                            ' record. Nothing on a test changes when no match is found.
                            For Each SA_GrainSizeTest As GrainSizeTest In SA_GrainSize.GrainSizeTests
                                Dim SB_GrainSizeTest As GrainSizeTest = SB_GrainSize.GrainSizeTests.Find(GrainSizeTest.FindByTestNo(SA_GrainSizeTest.TestNo))
                                If IsNothing(SB_GrainSizeTest) Then Continue For
                                SA_GrainSizeTest.TestId = SB_GrainSizeTest.TestId
                                SA_GrainSizeTest.UpdateRowKeys()
                                For Each SA_GrainSizeValue As GrainSizeValue In SA_GrainSizeTest.GrainSizeValues
                                    SA_GrainSizeValue.TestId = SB_GrainSizeTest.TestId
                                    SA_GrainSizeValue.UpdateRowKeys()
                                    ' Grain size values pair by Diameter within the matched test.
                                    Dim SB_GrainSizeValue As GrainSizeValue = SB_GrainSizeTest.GrainSizeValues.Find(GrainSizeValue.FindByDiameter(SA_GrainSizeValue.Diameter))
                                    If IsNothing(SB_GrainSizeValue) Then Continue For
                                    SA_GrainSizeValue.TestId = SB_GrainSizeValue.TestId
                                    SA_GrainSizeValue.UpdateRowKeys()
                                Next
                            Next
                        Next
                        ' Proctor tests are not matched on any field. Each source proctor test
                        ' pairs with the first proctor test of the target sample, if the target
                        ' sample has any. Example: a source sample with two proctor tests and a
                        ' target sample with one gives both source tests the same TestId.
                        For Each SA_ProctorTest As ProctorTest In SA_Sample.ProctorTests
                            SA_ProctorTest.SampleId = SB_Sample.SampleId
                            SA_ProctorTest.UpdateRowKeys()
                            Dim SB_ProctorTest As ProctorTest = Nothing
                            If SB_Sample.ProctorTests.Count > 0 Then SB_ProctorTest = SB_Sample.ProctorTests(0)
                            If IsNothing(SB_ProctorTest) Then Continue For
                            SA_ProctorTest.TestId = SB_ProctorTest.TestId
                            SA_ProctorTest.UpdateRowKeys()
                            For Each SA_ProctorTestValue As ProctorTestValue In SA_ProctorTest.ProctorTestValues
                                SA_ProctorTestValue.TestId = SB_ProctorTest.TestId
                                SA_ProctorTestValue.UpdateRowKeys()
                                ' Proctor values pair by ValueNo inside that first target proctor
                                ' test.
                                Dim SB_ProctorTestValue As ProctorTestValue = SB_ProctorTest.ProctorTestValues.Find(ProctorTestValue.FindByValueNo(SA_ProctorTestValue.ValueNo))
                                If IsNothing(SB_ProctorTestValue) Then Continue For
                                SA_ProctorTestValue.TestId = SB_ProctorTestValue.TestId
                                SA_ProctorTestValue.UpdateRowKeys()
                            Next
                        Next
                    Next

                    ' In situ vane tests pair on Vane together with Depth, while the SPT and
                    ' penetration tests below pair on Depth alone.
                    For Each SA_InsituVaneTest As InsituVaneTest In SA_Point.InsituVaneTests
                        SA_InsituVaneTest.PointId = SB_Point.PointId
                        SA_InsituVaneTest.UpdateRowKeys()
                        Dim SB_InsituVaneTest As InsituVaneTest = SB_Point.InsituVaneTests.Find(InsituVaneTest.FindByDepth(SA_InsituVaneTest.Vane, SA_InsituVaneTest.Depth))
                        If IsNothing(SB_InsituVaneTest) Then Continue For
                        SA_InsituVaneTest.TestId = SB_InsituVaneTest.TestId
                        SA_InsituVaneTest.UpdateRowKeys()
                    Next

                    For Each SA_SPTData As SPTData In SA_Point.SPTTests
                        SA_SPTData.PointId = SB_Point.PointId
                        SA_SPTData.UpdateRowKeys()
                        Dim SB_SPTData As SPTData = SB_Point.SPTTests.Find(SPTData.FindByDepth(SA_SPTData.Depth))
                        If IsNothing(SB_SPTData) Then Continue For
                        SA_SPTData.TestId = SB_SPTData.TestId
                        SA_SPTData.UpdateRowKeys()
                    Next

                    For Each SA_PenetrationTest As PenetrationTest In SA_Point.PenetrationTests
                        SA_PenetrationTest.PointId = SB_Point.PointId
                        SA_PenetrationTest.UpdateRowKeys()
                        Dim SB_PenetrationTest As PenetrationTest = SB_Point.PenetrationTests.Find(PenetrationTest.FindByDepth(SA_PenetrationTest.Depth))
                        If IsNothing(SB_PenetrationTest) Then Continue For
                        SA_PenetrationTest.TestId = SB_PenetrationTest.TestId
                        SA_PenetrationTest.UpdateRowKeys()
                    Next

                    ' CPT pushes pair by TestNo. Their CPT rows, matched by Depth, and DPT rows,
                    ' matched by Depth together with Timestamp, are rewritten only when they
                    ' themselves match; no parent key is set on them before the lookup.
                    For Each SA_CPTPush As CPTPush In SA_Point.CPTPushes
                        SA_CPTPush.PointId = SB_Point.PointId
                        SA_CPTPush.UpdateRowKeys()
                        Dim SB_CPTPush As CPTPush = SB_Point.CPTPushes.Find(CPTPush.FindByTestNo(SA_CPTPush.TestNo))
                        If IsNothing(SB_CPTPush) Then Continue For
                        SA_CPTPush.TestId = SB_CPTPush.TestId
                        SA_CPTPush.UpdateRowKeys()
                        For Each SA_CPTData As CPTData In SA_CPTPush.CPTData
                            Dim SB_CPTData As CPTData = SB_CPTPush.CPTData.Find(CPTData.FindByDepth(SA_CPTData.Depth))
                            If IsNothing(SB_CPTData) Then Continue For
                            SA_CPTData.TestId = SB_CPTData.TestId
                            SA_CPTData.UpdateRowKeys()
                        Next
                        For Each SA_DPTData As DPTData In SA_CPTPush.DPTData
                            Dim SB_DPTData As DPTData = SB_CPTPush.DPTData.Find(DPTData.FindByTimestamp(SA_DPTData.Depth, SA_DPTData.Timestamp))
                            If IsNothing(SB_DPTData) Then Continue For
                            SA_DPTData.TestId = SB_DPTData.TestId
                            SA_DPTData.UpdateRowKeys()
                        Next
                    Next

                    ' Point summaries pair on Depth1 only.
                    For Each SA_PointSummary As PointSummary In SA_Point.PointSummaries
                        SA_PointSummary.PointId = SB_Point.PointId
                        SA_PointSummary.UpdateRowKeys()
                        Dim SB_PointSummary As PointSummary = SB_Point.PointSummaries.Find(PointSummary.FindByDepth(SA_PointSummary.Depth1))
                        If IsNothing(SB_PointSummary) Then Continue For
                        SA_PointSummary.SummaryId = SB_PointSummary.SummaryId
                        SA_PointSummary.UpdateRowKeys()
                    Next

                    ' Intakes pair by their Intake value. Measuring points, pumping tests and
                    ' water levels are walked only under a matched intake, each first taking the
                    ' new IntakeId.
                    For Each SA_Intake As Intake In SA_Point.Intakes
                        SA_Intake.PointId = SB_Point.PointId
                        SA_Intake.UpdateRowKeys()
                        Dim SB_Intake As Intake = SB_Point.Intakes.Find(Intake.FindByIntake(SA_Intake.Intake))
                        If IsNothing(SB_Intake) Then Continue For
                        SA_Intake.IntakeId = SB_Intake.IntakeId
                        SA_Intake.UpdateRowKeys()

                        For Each SA_WaterlevelMP As WaterLevelMP In SA_Intake.WaterLevelMPs
                            SA_WaterlevelMP.IntakeId = SB_Intake.IntakeId
                            SA_WaterlevelMP.UpdateRowKeys()
                            ' Measuring points pair by MPNo and copy MPId when found.
                            Dim SB_WaterLevelMP As WaterLevelMP = SB_Intake.WaterLevelMPs.Find(WaterLevelMP.FindByMPNo(SA_WaterlevelMP.MPNo))
                            If IsNothing(SB_WaterLevelMP) Then Continue For
                            SA_WaterlevelMP.MPId = SB_WaterLevelMP.MPId
                            SA_WaterlevelMP.UpdateRowKeys()
                        Next

                        For Each SA_PumpingTest As PumpingTest In SA_Intake.PumpingTests
                            SA_PumpingTest.IntakeId = SB_Intake.IntakeId
                            SA_PumpingTest.UpdateRowKeys()
                            ' Pumping tests pair by Startdate.
                            Dim SB_PumpingTest As PumpingTest = SB_Intake.PumpingTests.Find(PumpingTest.FindByStartdate(SA_PumpingTest.Startdate))
                            If IsNothing(SB_PumpingTest) Then Continue For
                            SA_PumpingTest.TestId = SB_PumpingTest.TestId
                            SA_PumpingTest.UpdateRowKeys()
                        Next

                        For Each SA_WaterLevel As WaterLevel In SA_Intake.WaterLevels
                            SA_WaterLevel.IntakeId = SB_Intake.IntakeId
                            SA_WaterLevel.UpdateRowKeys()
                            ' Water levels need both Time and SituationId to match, so readings at
                            ' the same time under two situations stay two rows.
                            Dim SB_WaterLevel As WaterLevel = SB_Intake.WaterLevels.Find(WaterLevel.FindByTime(SA_WaterLevel.Time, SA_WaterLevel.SituationId))
                            If IsNothing(SB_WaterLevel) Then Continue For
                            SA_WaterLevel.ValueId = SB_WaterLevel.ValueId
                            SA_WaterLevel.UpdateRowKeys()
                        Next
                    Next

                    ' Backfills pair on Depth1 together with MaterialId.
                    For Each SA_BackFill As BackFill In SA_Point.BackFills
                        SA_BackFill.PointId = SB_Point.PointId
                        SA_BackFill.UpdateRowKeys()
                        Dim SB_BackFill As BackFill = SB_Point.BackFills.Find(BackFill.FindByDepthAndMaterial(SA_BackFill.Depth1, SA_BackFill.MaterialId))
                        If IsNothing(SB_BackFill) Then Continue For
                        SA_BackFill.BackFillId = SB_BackFill.BackFillId
                        SA_BackFill.UpdateRowKeys()
                    Next

                    ' Point-level amber values add IntakeNo to the MediumId and ParameterId key
                    ' used at project level.
                    For Each SA_AnalysisAmberValue As AnalysisAmberValue In SA_Point.AnalysisAmberValues
                        SA_AnalysisAmberValue.PointId = SB_Point.PointId
                        SA_AnalysisAmberValue.UpdateRowKeys()
                        Dim SB_AnalysisAmberValue As AnalysisAmberValue = SB_Point.AnalysisAmberValues.Find(AnalysisAmberValue.FindByParameterId(SA_AnalysisAmberValue.IntakeNo, SA_AnalysisAmberValue.MediumId, SA_AnalysisAmberValue.ParameterId))
                        If IsNothing(SB_AnalysisAmberValue) Then Continue For
                        SA_AnalysisAmberValue.ValueId = SB_AnalysisAmberValue.ValueId
                        SA_AnalysisAmberValue.UpdateRowKeys()
                    Next

                    ' Analysis samples pair on MediumId together with SampleNo. Their PhaseId was
                    ' already rewritten by the phase loop, before this point's keys changed.
                    For Each SA_AnalysisSample As AnalysisSample In SA_Point.AnalysisSamples
                        SA_AnalysisSample.PointId = SB_Point.PointId
                        SA_AnalysisSample.UpdateRowKeys()
                        Dim SB_AnalysisSample As AnalysisSample = SB_Point.AnalysisSamples.Find(AnalysisSample.FindBySampleNo(SA_AnalysisSample.MediumId, SA_AnalysisSample.SampleNo))
                        If IsNothing(SB_AnalysisSample) Then Continue For
                        SA_AnalysisSample.SampleId = SB_AnalysisSample.SampleId
                        SA_AnalysisSample.UpdateRowKeys()
                        For Each SA_AnalysisValue As AnalysisValue In SA_AnalysisSample.AnalysisValues
                            SA_AnalysisValue.SampleId = SB_AnalysisSample.SampleId
                            SA_AnalysisValue.UpdateRowKeys()
                            ' Analysis values pair on Sequence, ParameterId and MethodId together,
                            ' and a match copies AnalysisId.
                            Dim SB_AnalysisValue As AnalysisValue = SB_AnalysisSample.AnalysisValues.Find(AnalysisValue.FindByParameter(SA_AnalysisValue.Sequence, SA_AnalysisValue.ParameterId, SA_AnalysisValue.MethodId))
                            If IsNothing(SB_AnalysisValue) Then Continue For
                            SA_AnalysisValue.AnalysisId = SB_AnalysisValue.AnalysisId
                            SA_AnalysisValue.UpdateRowKeys()
                        Next
                        For Each SA_AnalysisRemark As AnalysisRemark In SA_AnalysisSample.AnalysisRemarks
                            SA_AnalysisRemark.SampleId = SB_AnalysisSample.SampleId
                            SA_AnalysisRemark.UpdateRowKeys()
                            ' Analysis remarks pair by LineNo within the matched analysis sample.
                            Dim SB_AnalysisRemark As AnalysisRemark = SB_AnalysisSample.AnalysisRemarks.Find(AnalysisRemark.FindByLineNo(SA_AnalysisRemark.LineNo))
                            If IsNothing(SB_AnalysisRemark) Then Continue For
                            SA_AnalysisRemark.RemarkId = SB_AnalysisRemark.RemarkId
                            SA_AnalysisRemark.UpdateRowKeys()
                        Next
                    Next

                    For Each SA_Document As Document In SA_Point.Documents
                        SA_Document.PointId = SB_Point.PointId
                        SA_Document.UpdateRowKeys()
                        ' Point documents pair on DocumentType, Document and DocumentFile
                        ' together.
                        Dim SB_Document As Document = SB_Point.Documents.Find(Document.FindByDocument(SA_Document.DocumentType, SA_Document.Document, SA_Document.DocumentFile))
                        If IsNothing(SB_Document) Then Continue For
                        SA_Document.DocumentId = SB_Document.DocumentId
                        SA_Document.UpdateRowKeys()
                        For Each SA_DocumentItem As DocumentItem In SA_Document.DocumentItems
                            SA_DocumentItem.DocumentId = SB_Document.DocumentId
                            SA_DocumentItem.UpdateRowKeys()
                            ' Document items pair by SampleNo within the matched document.
                            Dim SB_DocumentItem As DocumentItem = SB_Document.DocumentItems.Find(DocumentItem.FindBySampleNo(SA_DocumentItem.SampleNo))
                            If IsNothing(SB_DocumentItem) Then Continue For
                            SA_DocumentItem.ItemId = SB_DocumentItem.ItemId
                            SA_DocumentItem.UpdateRowKeys()
                            ' SA_Sample here holds a lookup in the target point's samples by the
                            ' item's SampleNo. The item takes the SampleId of the matched target
                            ' item only when the target point has such a sample; otherwise its
                            ' SampleId stays as it was.
                            Dim SA_Sample As Sample = SB_Point.Samples.Find(Sample.FindBySampleNo(SA_DocumentItem.SampleNo))
                            If IsNothing(SA_Sample) Then Continue For
                            SA_DocumentItem.SampleId = SB_DocumentItem.SampleId
                            SA_DocumentItem.UpdateRowKeys()
                        Next
                        For Each SA_DocumentRevision As DocumentRevision In SA_Document.DocumentRevisions
                            SA_DocumentRevision.DocumentId = SB_Document.DocumentId
                            SA_DocumentRevision.UpdateRowKeys()
                            ' Revisions pair by the Revision value.
                            Dim SB_DocumentRevision As DocumentRevision = SB_Document.DocumentRevisions.Find(DocumentRevision.FindByRevision(SA_DocumentRevision.Revision))
                            If IsNothing(SB_DocumentRevision) Then Continue For
                            SA_DocumentRevision.RevisionId = SB_DocumentRevision.RevisionId
                            SA_DocumentRevision.UpdateRowKeys()
                        Next
                    Next

                    For Each SA_PointEvent As PointEvent In SA_Point.PointEvents
                        SA_PointEvent.PointId = SB_Point.PointId
                        SA_PointEvent.UpdateRowKeys()
                        ' Point events pair on Status together with EventDate.
                        Dim SB_PointEvent As PointEvent = SB_Point.PointEvents.Find(PointEvent.FindByStatus(SA_PointEvent.Status, SA_PointEvent.EventDate))
                        If IsNothing(SB_PointEvent) Then Continue For
                        SA_PointEvent.EventId = SB_PointEvent.EventId
                        SA_PointEvent.UpdateRowKeys()
                    Next
                Next
            Next
        Catch ex As Exception
            ' The full exception text is shown to the user, and the method then returns normally,
            ' so a caller cannot tell from the call alone whether the walk finished.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
