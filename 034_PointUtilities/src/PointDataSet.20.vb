' Duplicates records inside the in-memory data set: a point with its whole tree of child data, an
' analysis sample, an alignment or a section. Each copy follows the same pattern. It creates a row
' with NewRow, copies every column through ItemArray, gives the primary key a fresh Guid and
' points the foreign key at the new parent's key, then adds the row to its table. Children are
' found through the named DataRelations of the source row, and each parent's new key is held in a
' local so that grandchildren attach to the copied parent rather than the original. Errors are
' shown in a message box and not rethrown, and Option Compare Text makes the string comparisons
' here case-insensitive.
Option Compare Text

Imports System.Data.SqlClient

Partial Public Class PointDataSet

#Region "Copy Selections"

    ''' <summary>
    ''' Copies one point row and its entire subtree. When PointId2 is Guid.Empty, which is also what
    ''' an omitted Guid parameter holds, a new point row is made and the children go under it. When
    ''' a non-empty PointId2 is passed, no point row is created and the copied children are attached
    ''' to that existing point, so the caller must already have that point in the table. ProjectId2
    ''' moves the new point to another project, and a non-empty PointNo sets its number.
    ''' </summary>
    Public Sub CopyPoint(DataRow As DataRow, Optional ProjectId2 As Guid = Nothing, Optional PointId2 As Guid = Nothing, Optional PointNo As String = "")

        Try

            If IsNothing(ProjectId2) Then ProjectId2 = Guid.Empty

            If IsNothing(PointId2) OrElse PointId2 = Guid.Empty Then
                ' The fresh id is written back into PointId2 so that every child loop below uses
                ' it as the foreign key.
                PointId2 = Guid.NewGuid
                Dim PRow As DataRow = PointsDataTab.NewRow
                ' ItemArray copies all column values, including the source's ProjectId, PointId
                ' and PointNo, which the next lines overwrite as needed.
                PRow.ItemArray = DataRow.ItemArray
                If ProjectId2 <> Guid.Empty Then PRow("ProjectId") = ProjectId2
                PRow("PointId") = PointId2
                ' With no target project the copy stays in the source project, so " Copy" is
                ' appended to tell the two apart, e.g. B12 becomes B12 Copy. Copying B12 into
                ' another project without a PointNo keeps B12, and an explicit PointNo wins in
                ' both cases.
                If ProjectId2 = Guid.Empty Then PRow("PointNo") = DataRow("PointNo") + " Copy"
                If PointNo <> "" Then PRow("PointNo") = PointNo
                ' Phase and link columns are cleared, so the new point does not carry the source's
                ' values for them.
                PRow("PhaseId") = DBNull.Value
                PRow("JupiterId") = DBNull.Value
                PRow("JupiterGuid") = DBNull.Value
                ' The point is added before any child so that, if the relations enforce foreign
                ' keys, each child row finds its parent already present.
                PointsDataTab.Rows.Add(PRow)
            End If

            'point strata
            For Each SRow As DataRow In DataRow.GetChildRows("PointStrata")
                ' GetChildRows returns an array snapshot, so rows added to these tables during the
                ' loop are not visited. The copies carry the new PointId, so they are not children
                ' of the source row anyway.
                Dim PSRow As DataRow = StrataDataTab.NewRow
                PSRow.ItemArray = SRow.ItemArray
                PSRow("PointId") = PointId2
                ' A new StratumId keeps the copy's primary key distinct from the row it was cloned
                ' from.
                PSRow("StratumId") = Guid.NewGuid()
                StrataDataTab.Rows.Add(PSRow)
            Next

            'field logs
            For Each SRow As DataRow In DataRow.GetChildRows("PointFieldLogs")
                ' Field logs, hole diameters and casings follow the strata pattern and also clear
                ' JupiterId and JupiterGuid, just as the point row does.
                Dim FLRow As DataRow = FieldLogsDataTab.NewRow
                FLRow.ItemArray = SRow.ItemArray
                FLRow("PointId") = PointId2
                FLRow("RemarkId") = Guid.NewGuid()
                FLRow("JupiterId") = DBNull.Value
                FLRow("JupiterGuid") = DBNull.Value
                FieldLogsDataTab.Rows.Add(FLRow)
            Next

            'hole diameters
            For Each SRow As DataRow In DataRow.GetChildRows("PointHoleDiameters")
                Dim HDRow As DataRow = HoleDiametersDataTab.NewRow
                HDRow.ItemArray = SRow.ItemArray
                HDRow("PointId") = PointId2
                HDRow("HoleDiameterId") = Guid.NewGuid()
                HDRow("JupiterId") = DBNull.Value
                HDRow("JupiterGuid") = DBNull.Value
                HoleDiametersDataTab.Rows.Add(HDRow)
            Next

            'casings
            For Each SRow As DataRow In DataRow.GetChildRows("PointCasings")
                Dim CRow As DataRow = CasingsDataTab.NewRow
                CRow.ItemArray = SRow.ItemArray
                CRow("PointId") = PointId2
                CRow("CasingId") = Guid.NewGuid()
                CRow("JupiterId") = DBNull.Value
                CRow("JupiterGuid") = DBNull.Value
                CasingsDataTab.Rows.Add(CRow)
            Next

            'drilling observations
            For Each SRow As DataRow In DataRow.GetChildRows("PointDrillingObservations")
                Dim DORow As DataRow = DrillingObservationsDataTab.NewRow
                DORow.ItemArray = SRow.ItemArray
                DORow("PointId") = PointId2
                DORow("CasingId") = Guid.NewGuid()
                DrillingObservationsDataTab.Rows.Add(DORow)
            Next

            'samples and tests
            For Each SRow As DataRow In DataRow.GetChildRows("PointSamples")
                ' SampleId is fixed before the sample row is added so the nested loops can attach
                ' classification tests, fissures, indurations, grain sizes and Proctor tests to
                ' the new sample.
                Dim SampleId As Guid = Guid.NewGuid()
                Dim SamRow As DataRow = SamplesDataTab.NewRow
                SamRow.ItemArray = SRow.ItemArray
                SamRow("PointId") = PointId2
                SamRow("SampleId") = SampleId
                SamRow("JupiterId") = DBNull.Value
                SamRow("JupiterGuid") = DBNull.Value
                SamplesDataTab.Rows.Add(SamRow)

                'sample classification tests
                For Each TRow As DataRow In SRow.GetChildRows("SampleClassificationTests")
                    ' Each test gets its own new TestId, and both the EMM and the plasticity value
                    ' loops use it, so values stay under the copy of the test they came from.
                    Dim TestId As Guid = Guid.NewGuid()
                    Dim ClassificationTestRow As DataRow = ClassificationTestsDataTab.NewRow
                    ClassificationTestRow.ItemArray = TRow.ItemArray
                    ClassificationTestRow("SampleId") = SampleId
                    ClassificationTestRow("TestId") = TestId
                    ClassificationTestsDataTab.Rows.Add(ClassificationTestRow)

                    'classification test emm test values
                    For Each VRow As DataRow In TRow.GetChildRows("ClassificationTestEMMTestValues")
                        Dim TVRow As DataRow = EMMTestValuesDataTab.NewRow
                        TVRow.ItemArray = VRow.ItemArray
                        TVRow("TestId") = TestId
                        TVRow("ValueId") = Guid.NewGuid()
                        EMMTestValuesDataTab.Rows.Add(TVRow)
                    Next

                    'classification test plasticity test values
                    For Each VRow As DataRow In TRow.GetChildRows("ClassificationTestPlasticityTestValues")
                        Dim TVRow As DataRow = PlasticityTestValuesDataTab.NewRow
                        TVRow.ItemArray = VRow.ItemArray
                        TVRow("TestId") = TestId
                        TVRow("ValueId") = Guid.NewGuid()
                        PlasticityTestValuesDataTab.Rows.Add(TVRow)
                    Next
                Next

                'sample fissures
                For Each FRow As DataRow In SRow.GetChildRows("SampleFissures")
                    ' Fissures and indurations sit directly under the sample, so they need only
                    ' the new SampleId and a fresh ValueId.
                    Dim FissureRow As DataRow = FissuresDataTab.NewRow
                    FissureRow.ItemArray = FRow.ItemArray
                    FissureRow("SampleId") = SampleId
                    FissureRow("ValueId") = Guid.NewGuid()
                    FissuresDataTab.Rows.Add(FissureRow)
                Next

                'sample indurations
                For Each IRow As DataRow In SRow.GetChildRows("SampleIndurations")
                    Dim IndurationRow As DataRow = IndurationsDataTab.NewRow
                    IndurationRow.ItemArray = IRow.ItemArray
                    IndurationRow("SampleId") = SampleId
                    IndurationRow("ValueId") = Guid.NewGuid()
                    IndurationsDataTab.Rows.Add(IndurationRow)
                Next

                'sample grain sizes
                For Each GSRow As DataRow In SRow.GetChildRows("SampleGrainSizes")
                    ' Grain sizes go two levels deeper, from grain size to test to value, and each
                    ' level keeps its new key in a local (GrainSizeId, then TestId) for the level
                    ' below.
                    Dim GrainSizeId As Guid = Guid.NewGuid()
                    Dim GSTRow As DataRow = GrainSizesDataTab.NewRow
                    GSTRow.ItemArray = GSRow.ItemArray
                    GSTRow("SampleId") = SampleId
                    GSTRow("GrainSizeId") = GrainSizeId
                    GrainSizesDataTab.Rows.Add(GSTRow)

                    'grain size grain size tests
                    For Each TRow As DataRow In GSRow.GetChildRows("GrainSizeGrainSizeTests")
                        Dim TestId As Guid = Guid.NewGuid()
                        Dim TRow2 As DataRow = GrainSizeTestsDataTab.NewRow
                        TRow2.ItemArray = TRow.ItemArray
                        TRow2("GrainSizeId") = GrainSizeId
                        TRow2("TestId") = TestId
                        GrainSizeTestsDataTab.Rows.Add(TRow2)

                        'grain size test grain size values
                        For Each VRow As DataRow In TRow.GetChildRows("GrainSizeTestGrainSizeValues")
                            Dim TVRow As DataRow = GrainSizeValuesDataTab.NewRow
                            TVRow.ItemArray = VRow.ItemArray
                            TVRow("TestId") = TestId
                            TVRow("ValueId") = Guid.NewGuid()
                            GrainSizeValuesDataTab.Rows.Add(TVRow)
                        Next
                    Next
                Next

                'sample proctor tests
                For Each PTRow As DataRow In SRow.GetChildRows("SampleProctorTests")
                    ' Proctor tests use the same two-level pattern: a new TestId for the test,
                    ' which then serves as the foreign key of each of its values.
                    Dim TestId As Guid = Guid.NewGuid()
                    Dim PTRow2 As DataRow = ProctorTestsDataTab.NewRow
                    PTRow2.ItemArray = PTRow.ItemArray
                    PTRow2("SampleId") = SampleId
                    PTRow2("TestId") = TestId
                    ProctorTestsDataTab.Rows.Add(PTRow2)

                    'sample proctor test proctor test values
                    For Each VRow As DataRow In PTRow.GetChildRows("ProctorTestProctorTestValues")
                        Dim PTTVRow As DataRow = ProctorTestValuesDataTab.NewRow
                        PTTVRow.ItemArray = VRow.ItemArray
                        PTTVRow("TestId") = TestId
                        PTTVRow("ValueId") = Guid.NewGuid()
                        ProctorTestValuesDataTab.Rows.Add(PTTVRow)
                    Next
                Next
            Next

            'insitu vane tests
            For Each TRow As DataRow In DataRow.GetChildRows("PointInsituVaneTests")
                ' Vane, SPT and penetration tests hang directly off the point, so each needs only
                ' the new PointId and a new TestId.
                Dim VTRow As DataRow = InsituVaneTestsDataTab.NewRow
                VTRow.ItemArray = TRow.ItemArray
                VTRow("PointId") = PointId2
                VTRow("TestId") = Guid.NewGuid()
                InsituVaneTestsDataTab.Rows.Add(VTRow)
            Next

            'SPT data
            For Each TRow As DataRow In DataRow.GetChildRows("PointSPTData")
                Dim STRow As DataRow = SPTDataTab.NewRow
                STRow.ItemArray = TRow.ItemArray
                STRow("PointId") = PointId2
                STRow("TestId") = Guid.NewGuid()
                SPTDataTab.Rows.Add(STRow)
            Next

            'point penetration tests
            For Each TRow As DataRow In DataRow.GetChildRows("PointPenetrationTests")
                Dim PTRow As DataRow = PenetrationTestsDataTab.NewRow
                PTRow.ItemArray = TRow.ItemArray
                PTRow("PointId") = PointId2
                PTRow("TestId") = Guid.NewGuid()
                PenetrationTestsDataTab.Rows.Add(PTRow)
            Next

            'point cpt push
            For Each SRow As DataRow In DataRow.GetChildRows("PointCPTPush")
                ' The push's new key is stored in the TestId column and is shared by both its CPT
                ' and DPT value rows.
                Dim UniqueId2 As Guid = Guid.NewGuid()
                Dim CRow As DataRow = CPTPushDataTab.NewRow
                CRow.ItemArray = SRow.ItemArray
                CRow("PointId") = PointId2
                CRow("TestId") = UniqueId2
                CPTPushDataTab.Rows.Add(CRow)

                'cpt data
                For Each VRow As DataRow In SRow.GetChildRows("CPTPushCPTData")
                    Dim TVRow As DataRow = CPTDataTab.NewRow
                    TVRow.ItemArray = VRow.ItemArray
                    TVRow("TestId") = UniqueId2
                    TVRow("ValueId") = Guid.NewGuid()
                    CPTDataTab.Rows.Add(TVRow)
                Next

                'cpt push dpt data
                For Each VRow As DataRow In SRow.GetChildRows("CPTPushDPTData")
                    Dim TVRow As DataRow = DPTDataTab.NewRow
                    TVRow.ItemArray = VRow.ItemArray
                    TVRow("TestId") = UniqueId2
                    TVRow("ValueId") = Guid.NewGuid()
                    DPTDataTab.Rows.Add(TVRow)
                Next
            Next

            'glogs
            For Each SRow As DataRow In DataRow.GetChildRows("PointGLogs")
                ' LogId links the copied log to both its values and its features.
                Dim LogId As Guid = Guid.NewGuid()
                Dim GLRow As DataRow = GLogsDataTab.NewRow
                GLRow.ItemArray = SRow.ItemArray
                GLRow("PointId") = PointId2
                GLRow("LogId") = LogId
                GLogsDataTab.Rows.Add(GLRow)

                'glog values
                For Each TRow As DataRow In SRow.GetChildRows("GLogGLogValues")
                    Dim TVRow As DataRow = GLogValuesDataTab.NewRow
                    TVRow.ItemArray = TRow.ItemArray
                    TVRow("LogId") = LogId
                    TVRow("ValueId") = Guid.NewGuid()
                    GLogValuesDataTab.Rows.Add(TVRow)
                Next

                'glog features
                For Each TRow As DataRow In SRow.GetChildRows("GLogGLogFeatures")
                    Dim TVRow As DataRow = GLogFeaturesDataTab.NewRow
                    TVRow.ItemArray = TRow.ItemArray
                    TVRow("LogId") = LogId
                    TVRow("ValueId") = Guid.NewGuid()
                    GLogFeaturesDataTab.Rows.Add(TVRow)
                Next
            Next

            'summaries
            For Each SRow As DataRow In DataRow.GetChildRows("PointSummaries")
                ' Summaries keep every copied column except PointId and SummaryId.
                Dim PSRow As DataRow = PointSummaryDataTab.NewRow
                PSRow.ItemArray = SRow.ItemArray
                PSRow("PointId") = PointId2
                PSRow("SummaryId") = Guid.NewGuid()
                PointSummaryDataTab.Rows.Add(PSRow)
            Next


            'intakes
            For Each SRow As DataRow In DataRow.GetChildRows("PointIntakes")
                ' IntakeId is reused as the foreign key in the IntakeWaterLevels and
                ' IntakeWaterLevelMPs loops. Besides the usual link columns, intake rows also
                ' clear JupiterScreenGuid.
                Dim IntakeId As Guid = Guid.NewGuid()
                Dim PSRow As DataRow = IntakesDataTab.NewRow
                PSRow.ItemArray = SRow.ItemArray
                PSRow("PointId") = PointId2
                PSRow("IntakeId") = IntakeId
                PSRow("JupiterId") = DBNull.Value
                PSRow("JupiterScreenGuid") = DBNull.Value
                PSRow("JupiterGuid") = DBNull.Value
                IntakesDataTab.Rows.Add(PSRow)

                For Each WRow As DataRow In SRow.GetChildRows("IntakeWaterLevels")
                    Dim PWRow As DataRow = WaterLevelsDataTab.NewRow
                    PWRow.ItemArray = WRow.ItemArray
                    PWRow("IntakeId") = IntakeId
                    PWRow("ValueId") = Guid.NewGuid()
                    ' Water levels also drop their PhaseId, like the point row itself.
                    PWRow("PhaseId") = DBNull.Value
                    PWRow("JupiterId") = DBNull.Value
                    PWRow("JupiterGuid") = DBNull.Value
                    WaterLevelsDataTab.Rows.Add(PWRow)
                Next

                For Each WRow As DataRow In SRow.GetChildRows("IntakeWaterLevelMPs")
                    Dim PWRow As DataRow = WaterLevelMPsDataTab.NewRow
                    PWRow.ItemArray = WRow.ItemArray
                    PWRow("IntakeId") = IntakeId
                    PWRow("MPId") = Guid.NewGuid()
                    PWRow("JupiterId") = DBNull.Value
                    PWRow("JupiterGuid") = DBNull.Value
                    WaterLevelMPsDataTab.Rows.Add(PWRow)
                Next
            Next


            'point backfill
            For Each SRow As DataRow In DataRow.GetChildRows("PointBackFill")
                ' Backfill rows get a new BackFillId and clear JupiterId and JupiterGuid.
                Dim PSRow As DataRow = BackFillDataTab.NewRow
                PSRow.ItemArray = SRow.ItemArray
                PSRow("PointId") = PointId2
                PSRow("BackFillId") = Guid.NewGuid()
                PSRow("JupiterId") = DBNull.Value
                PSRow("JupiterGuid") = DBNull.Value
                BackFillDataTab.Rows.Add(PSRow)
            Next

            'analysis samples
            For Each SRow As DataRow In DataRow.GetChildRows("PointAnalysisSamples")
                ' Analysis samples clear PhaseId and their link columns. Their values then clear
                ' JupiterId and JupiterId2, while their remarks clear JupiterId and JupiterGuid.
                Dim SampleId As Guid = Guid.NewGuid()
                Dim SamRow As DataRow = AnalysisSamplesDataTab.NewRow
                SamRow.ItemArray = SRow.ItemArray
                SamRow("PointId") = PointId2
                SamRow("SampleId") = SampleId
                SamRow("PhaseId") = DBNull.Value
                SamRow("JupiterId") = DBNull.Value
                SamRow("JupiterGuid") = DBNull.Value
                AnalysisSamplesDataTab.Rows.Add(SamRow)

                'analysis values
                For Each TRow As DataRow In SRow.GetChildRows("AnalysisSampleAnalysisValues")
                    Dim ARow As DataRow = AnalysisValuesDataTab.NewRow
                    ARow.ItemArray = TRow.ItemArray
                    ARow("SampleId") = SampleId
                    ARow("AnalysisId") = Guid.NewGuid()
                    ARow("JupiterId") = DBNull.Value
                    ARow("JupiterId2") = DBNull.Value
                    AnalysisValuesDataTab.Rows.Add(ARow)
                Next

                'analysis remarks
                For Each TRow As DataRow In SRow.GetChildRows("AnalysisSampleAnalysisRemarks")
                    Dim ARow As DataRow = AnalysisRemarksDataTab.NewRow
                    ARow.ItemArray = TRow.ItemArray
                    ARow("SampleId") = SampleId
                    ARow("RemarkId") = Guid.NewGuid()
                    ARow("JupiterId") = DBNull.Value
                    ARow("JupiterGuid") = DBNull.Value
                    AnalysisRemarksDataTab.Rows.Add(ARow)
                Next
            Next

            'documents
            For Each SRow As DataRow In DataRow.GetChildRows("PointDocuments")
                ' DocId links the copied document's items and revisions.
                Dim DocId As Guid = Guid.NewGuid()
                Dim DRow As DataRow = DocumentsDataTab.NewRow
                DRow.ItemArray = SRow.ItemArray
                DRow("PointId") = PointId2
                DRow("DocumentId") = DocId
                DocumentsDataTab.Rows.Add(DRow)

                'document items
                For Each TRow As DataRow In SRow.GetChildRows("DocumentItems")
                    Dim TRow2 As DataRow = DocumentItemsDataTab.NewRow
                    TRow2.ItemArray = TRow.ItemArray
                    TRow2("DocumentId") = DocId
                    TRow2("ItemId") = Guid.NewGuid()
                    DocumentItemsDataTab.Rows.Add(TRow2)
                Next

                'document revisions
                For Each TRow As DataRow In SRow.GetChildRows("DocumentRevisions")
                    Dim TRow2 As DataRow = DocumentRevisionsDataTab.NewRow
                    TRow2.ItemArray = TRow.ItemArray
                    TRow2("DocumentId") = DocId
                    TRow2("RevisionId") = Guid.NewGuid()
                    DocumentRevisionsDataTab.Rows.Add(TRow2)
                Next
            Next

            'events
            For Each RowE As DataRow In DataRow.GetChildRows("PointEvents")
                ' Events are the last level copied, and EventId is used only for this row.
                Dim EventId As Guid = Guid.NewGuid()
                Dim RowEN As DataRow = PointEventsDataTab.NewRow
                RowEN.ItemArray = RowE.ItemArray
                RowEN("PointId") = PointId2
                RowEN("EventId") = EventId
                PointEventsDataTab.Rows.Add(RowEN)
            Next

        Catch ex As Exception
            ' Any exception ends the copy where it occurred. Rows already added stay in their
            ' tables, the full exception text is shown, and the caller gets no signal.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Duplicates an analysis sample with its values and remarks inside the same point, since
    ''' PointId comes over unchanged through ItemArray. SampleNo gets " Copy" appended (S1 becomes
    ''' S1 Copy) and PhaseId is cleared. Unlike the sample copy inside CopyPoint, the Jupiter
    ''' columns are kept as copied.
    ''' </summary>
    Public Sub CopyAnalysisSample(SRow As DataRow)

        Try

            Dim SampleId As Guid = Guid.NewGuid()
            Dim SamRow As DataRow = AnalysisSamplesDataTab.NewRow
            SamRow.ItemArray = SRow.ItemArray
            SamRow("SampleId") = SampleId
            SamRow("SampleNo") += " Copy"
            SamRow("PhaseId") = DBNull.Value
            ' The sample is added before its values and remarks so that those rows find their
            ' parent.
            AnalysisSamplesDataTab.Rows.Add(SamRow)

            'analysis values
            For Each TRow As DataRow In SRow.GetChildRows("AnalysisSampleAnalysisValues")
                Dim ARow As DataRow = AnalysisValuesDataTab.NewRow
                ARow.ItemArray = TRow.ItemArray
                ARow("SampleId") = SampleId
                ARow("AnalysisId") = Guid.NewGuid()
                AnalysisValuesDataTab.Rows.Add(ARow)
            Next

            'analysis remarks
            For Each TRow As DataRow In SRow.GetChildRows("AnalysisSampleAnalysisRemarks")
                Dim ARow As DataRow = AnalysisRemarksDataTab.NewRow
                ARow.ItemArray = TRow.ItemArray
                ARow("SampleId") = SampleId
                ARow("RemarkId") = Guid.NewGuid()
                AnalysisRemarksDataTab.Rows.Add(ARow)
            Next

        Catch ex As Exception
            ' As in CopyPoint, a failure leaves already added rows in place and only shows a
            ' message.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Makes a new AlignmentId and hands it to the overload below, which does the copying.
    ''' </summary>
    Public Sub CopyAlignment(ARow As DataRow)

        Try
            Dim AlignmentId2 As Guid = Guid.NewGuid()
            ' The called overload has its own Try, so errors raised while copying are shown by
            ' that handler rather than this one.
            CopyAlignment(ARow, AlignmentId2)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies an alignment with its vertices and events under the AlignmentId2 the caller chooses.
    ''' The alignment name gets " Copy" appended, e.g. Main becomes Main Copy.
    ''' </summary>
    Public Sub CopyAlignment(ARow As DataRow, ByRef AlignmentId2 As Guid)

        Try
            Dim ARow2 As DataRow = AlignmentsDataTab.NewRow
            ARow2.ItemArray = ARow.ItemArray
            ARow2("AlignmentId") = AlignmentId2
            ARow2("Alignment") += " Copy"
            ' The alignment row is added first so that its vertices and events have their parent
            ' present.
            AlignmentsDataTab.Rows.Add(ARow2)

            'alignment vertices
            For Each SRow As DataRow In ARow.GetChildRows("AlignmentVertices")
                ' Vertices keep all copied columns except AlignmentId and a new VertexId, so their
                ' order and position values come over unchanged.
                Dim PSRow As DataRow = AlignmentVerticesDataTab.NewRow
                PSRow.ItemArray = SRow.ItemArray
                PSRow("AlignmentId") = AlignmentId2
                PSRow("VertexId") = Guid.NewGuid()
                AlignmentVerticesDataTab.Rows.Add(PSRow)
            Next

            'alignment events
            For Each RowE As DataRow In ARow.GetChildRows("AlignmentEvents")
                ' Events are attached to the new alignment with fresh EventIds, in the same way as
                ' the vertices.
                Dim RowEN As DataRow = AlignmentEventsDataTab.NewRow
                RowEN.ItemArray = RowE.ItemArray
                RowEN("AlignmentId") = AlignmentId2
                RowEN("EventId") = Guid.NewGuid()
                AlignmentEventsDataTab.Rows.Add(RowEN)
            Next

        Catch ex As Exception
            ' An error leaves the alignment and any children added so far in the tables.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Duplicates a section with its section points and surface values. The name gets " Copy"
    ''' appended, and every child gets a new key tied to the new SectionId.
    ''' </summary>
    Public Sub CopySection(SRow As DataRow)

        Try

            Dim SectionId As Guid = Guid.NewGuid()
            Dim SamRow As DataRow = SectionsDataTab.NewRow
            SamRow.ItemArray = SRow.ItemArray
            SamRow("SectionId") = SectionId
            SamRow("Section") += " Copy"
            SectionsDataTab.Rows.Add(SamRow)

            'section points
            For Each TRow As DataRow In SRow.GetChildRows("SectionPoints")
                Dim ARow As DataRow = SectionPointsDataTab.NewRow
                ARow.ItemArray = TRow.ItemArray
                ARow("SectionId") = SectionId
                ' Only SectionId and SectionPointId change, and every other column keeps the
                ' source's value.
                ARow("SectionPointId") = Guid.NewGuid()
                SectionPointsDataTab.Rows.Add(ARow)
            Next

            'section surface values
            For Each TRow As DataRow In SRow.GetChildRows("SectionSurfaceValues")
                ' Surface values are copied the same way, each with a new ValueId under the new
                ' SectionId.
                Dim ARow As DataRow = SectionSurfaceValuesDataTab.NewRow
                ARow.ItemArray = TRow.ItemArray
                ARow("SectionId") = SectionId
                ARow("ValueId") = Guid.NewGuid()
                SectionSurfaceValuesDataTab.Rows.Add(ARow)
            Next

        Catch ex As Exception
            ' As with the other copies, a failure leaves already added rows in place and shows the
            ' exception text.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

    Private Sub CheckTables()

    End Sub

#Region "Sample Group Reference"


#End Region

End Class
