' Attaches the class's separate DataTable fields to the shared DataSet DSet as linked trees,
' rooted mainly at Projects and Points, after first passing the listed tables through
' MetaDB.RepairDataTable when MetaDB is set. BuildDataSet runs that repair pass over a flat list,
' then adds tables parent before child and links them with named DataRelations created without
' constraints, optionally giving the tables primary keys as they go. The table fields, MetaDB and
' DSet are class state that must be filled before the call, and a child table is considered only
' inside the branch that adds its parent in the same call. Any exception stops the build at that
' step and is reported in a message box, leaving earlier additions in DSet.
Partial Public Class PointDataSet

    ''' <summary>
    ''' Builds the relation trees in DSet from whichever table fields are set. Passing True for
    ''' AddPrimaryKey gives each table a primary key on its id column or columns before it is added.
    ''' With the default False the tables get no key, so Rows.Find on them raises
    ''' MissingPrimaryKeyException and nothing stops duplicate ids. A second call adds only
    ''' top-level tables whose names are not yet in DSet, and child tables only under parents that
    ''' are added in that same call.
    ''' </summary>
    Public Sub BuildDataSet(Optional AddPrimaryKey As Boolean = False)

        ' One handler covers both phases, so the first failure, whether in a repair, a key
        ' assignment, a table add or a relation add, ends the method at that point. Tables and
        ' relations added before the failure stay in DSet and nothing is rolled back, so a later
        ' call sees them as already present.
        Try

            ' The repair pass runs only when MetaDB is set. When MetaDB is Nothing the whole pass
            ' is skipped and the tables are attached to DSet as they are, without any repair call.
            If IsNothing(MetaDB) = False Then

                ' Each table field is tested on its own, so a Nothing field is simply passed over
                ' and the remaining ones are still repaired. The repairs run in this flat list
                ' order, which does not follow the parent-child order used by the add phase
                ' further down.
                If IsNothing(CompaniesDataTab) = False Then
                    ' RepairDataTable receives the same table object the field refers to, so any
                    ' change it makes to the table shows through the field and later through DSet
                    ' once the table is attached.
                    MetaDB.RepairDataTable(CompaniesDataTab, "")
                End If

                If IsNothing(MunicipalitiesDataTab) = False Then
                    MetaDB.RepairDataTable(MunicipalitiesDataTab, "")
                End If

                If IsNothing(ProjectsDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectsDataTab, "")
                End If

                If IsNothing(ProjectSummaryDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectSummaryDataTab, "")
                End If

                If IsNothing(ProjectConditionsDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectConditionsDataTab, "")
                End If

                If IsNothing(ProjectPermitsDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectPermitsDataTab, "")
                End If

                If IsNothing(ProjectDocumentsDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectDocumentsDataTab, "")
                End If

                If IsNothing(AquifersDataTab) = False Then
                    MetaDB.RepairDataTable(AquifersDataTab, "")
                End If

                If IsNothing(ProjectAnalysisAmberValuesDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectAnalysisAmberValuesDataTab, "")
                End If

                If IsNothing(ProjectPhasesDataTab) = False Then
                    MetaDB.RepairDataTable(ProjectPhasesDataTab, "")
                End If

                If IsNothing(AlignmentsDataTab) = False Then
                    MetaDB.RepairDataTable(AlignmentsDataTab, "")
                End If

                If IsNothing(AlignmentVerticesDataTab) = False Then
                    MetaDB.RepairDataTable(AlignmentVerticesDataTab, "")
                End If

                If IsNothing(AlignmentEventsDataTab) = False Then
                    MetaDB.RepairDataTable(AlignmentEventsDataTab, "")
                End If

                If IsNothing(AreasDataTab) = False Then
                    MetaDB.RepairDataTable(AreasDataTab, "")
                End If

                If IsNothing(AreaVerticesDataTab) = False Then
                    MetaDB.RepairDataTable(AreaVerticesDataTab, "")
                End If

                If IsNothing(SectionsDataTab) = False Then
                    MetaDB.RepairDataTable(SectionsDataTab, "")
                End If

                If IsNothing(SectionPointsDataTab) = False Then
                    MetaDB.RepairDataTable(SectionPointsDataTab, "")
                End If

                If IsNothing(SectionSurfaceValuesDataTab) = False Then
                    MetaDB.RepairDataTable(SectionSurfaceValuesDataTab, "")
                End If

                If IsNothing(SelectionsDataTab) = False Then
                    MetaDB.RepairDataTable(SelectionsDataTab, "")
                End If

                If IsNothing(SelectionIdsDataTab) = False Then
                    MetaDB.RepairDataTable(SelectionIdsDataTab, "")
                End If

                If IsNothing(ModelsDataTab) = False Then
                    MetaDB.RepairDataTable(ModelsDataTab, "")
                End If

                If IsNothing(ModelBlocksDataTab) = False Then
                    MetaDB.RepairDataTable(ModelBlocksDataTab, "")
                End If

                If IsNothing(ModelCellsDataTab) = False Then
                    MetaDB.RepairDataTable(ModelCellsDataTab, "")
                End If

                If IsNothing(ModelFilesDataTab) = False Then
                    MetaDB.RepairDataTable(ModelFilesDataTab, "")
                End If

                If IsNothing(SurfacesDataTab) = False Then
                    MetaDB.RepairDataTable(SurfacesDataTab, "")
                End If

                If IsNothing(SurfaceValuesDataTab) = False Then
                    MetaDB.RepairDataTable(SurfaceValuesDataTab, "")
                End If

                If IsNothing(SurfaceLayersDataTab) = False Then
                    MetaDB.RepairDataTable(SurfaceLayersDataTab, "")
                End If

                If IsNothing(SurfaceDataSourcesDataTab) = False Then
                    MetaDB.RepairDataTable(SurfaceDataSourcesDataTab, "")
                End If

                If IsNothing(ConstructionsDataTab) = False Then
                    MetaDB.RepairDataTable(ConstructionsDataTab, "")
                End If

                If IsNothing(ConstructionVerticesDataTab) = False Then
                    MetaDB.RepairDataTable(ConstructionVerticesDataTab, "")
                End If

                If IsNothing(ConstructionTypesDataTab) = False Then
                    MetaDB.RepairDataTable(ConstructionTypesDataTab, "")
                End If

                If IsNothing(ConstantsDataTab) = False Then
                    MetaDB.RepairDataTable(ConstantsDataTab, "")
                End If

                If IsNothing(PointTypesDataTab) = False Then
                    MetaDB.RepairDataTable(PointTypesDataTab, "")
                End If

                If IsNothing(PointPurposesDataTab) = False Then
                    MetaDB.RepairDataTable(PointPurposesDataTab, "")
                End If

                If IsNothing(PointMethodsDataTab) = False Then
                    MetaDB.RepairDataTable(PointMethodsDataTab, "")
                End If

                If IsNothing(PointUsesDataTab) = False Then
                    MetaDB.RepairDataTable(PointUsesDataTab, "")
                End If

                If IsNothing(VanesDataTab) = False Then
                    MetaDB.RepairDataTable(VanesDataTab, "")
                End If

                If IsNothing(VaneCodesDataTab) = False Then
                    MetaDB.RepairDataTable(VaneCodesDataTab, "")
                End If

                If IsNothing(HydrometersDataTab) = False Then
                    MetaDB.RepairDataTable(HydrometersDataTab, "")
                End If

                If IsNothing(VibrationFormsDataTab) = False Then
                    MetaDB.RepairDataTable(VibrationFormsDataTab, "")
                End If

                ' All repair calls finish before the first Tables.Add below, so each table reaches
                ' DSet only after MetaDB has processed it, whatever its place in this list
                ' relative to its parent or children.
                If IsNothing(PointsDataTab) = False Then
                    MetaDB.RepairDataTable(PointsDataTab, "")
                End If

                If IsNothing(SampleTypesDataTab) = False Then
                    MetaDB.RepairDataTable(SampleTypesDataTab, "")
                End If

                If IsNothing(SamplesDataTab) = False Then
                    MetaDB.RepairDataTable(SamplesDataTab, "")
                End If

                If IsNothing(RockClassificationsDataTab) = False Then
                    MetaDB.RepairDataTable(RockClassificationsDataTab, "")
                End If

                If IsNothing(InterpretationsDataTab) = False Then
                    MetaDB.RepairDataTable(InterpretationsDataTab, "")
                End If

                If IsNothing(LayerSeriesDataTab) = False Then
                    MetaDB.RepairDataTable(LayerSeriesDataTab, "")
                End If

                If IsNothing(LayersDataTab) = False Then
                    MetaDB.RepairDataTable(LayersDataTab, "")
                End If

                If IsNothing(StrataDataTab) = False Then
                    MetaDB.RepairDataTable(StrataDataTab, "")
                End If

                If IsNothing(FieldLogsDataTab) = False Then
                    MetaDB.RepairDataTable(FieldLogsDataTab, "")
                End If

                If IsNothing(InclinationsDataTab) = False Then
                    MetaDB.RepairDataTable(InclinationsDataTab, "")
                End If

                If IsNothing(CasingsDataTab) = False Then
                    MetaDB.RepairDataTable(CasingsDataTab, "")
                End If

                If IsNothing(HoleDiametersDataTab) = False Then
                    MetaDB.RepairDataTable(HoleDiametersDataTab, "")
                End If

                If IsNothing(DrillingObservationsDataTab) = False Then
                    MetaDB.RepairDataTable(DrillingObservationsDataTab, "")
                End If

                If IsNothing(CPTInterpretationsDataTab) = False Then
                    MetaDB.RepairDataTable(CPTInterpretationsDataTab, "")
                End If

                If IsNothing(CPTInterpretationLayersDataTab) = False Then
                    MetaDB.RepairDataTable(CPTInterpretationLayersDataTab, "")
                End If

                If IsNothing(CPTInterpretationValuesDataTab) = False Then
                    MetaDB.RepairDataTable(CPTInterpretationValuesDataTab, "")
                End If

                If IsNothing(CPTSettingsDataTab) = False Then
                    MetaDB.RepairDataTable(CPTSettingsDataTab, "")
                End If

                If IsNothing(CPTAcceptanceCriteriaDataTab) = False Then
                    MetaDB.RepairDataTable(CPTAcceptanceCriteriaDataTab, "")
                End If

                If IsNothing(CPTConesDataTab) = False Then
                    MetaDB.RepairDataTable(CPTConesDataTab, "")
                End If

                If IsNothing(CPTPushDataTab) = False Then
                    MetaDB.RepairDataTable(CPTPushDataTab, "")
                End If

                If IsNothing(CPTDataTab) = False Then
                    MetaDB.RepairDataTable(CPTDataTab, "")
                End If

                If IsNothing(DPTDataTab) = False Then
                    MetaDB.RepairDataTable(DPTDataTab, "")
                End If

                If IsNothing(GLogsDataTab) = False Then
                    MetaDB.RepairDataTable(GLogsDataTab, "")
                End If

                If IsNothing(GLogValuesDataTab) = False Then
                    MetaDB.RepairDataTable(GLogValuesDataTab, "")
                End If

                If IsNothing(GLogFeaturesDataTab) = False Then
                    MetaDB.RepairDataTable(GLogFeaturesDataTab, "")
                End If

                If IsNothing(PointSummaryDataTab) = False Then
                    MetaDB.RepairDataTable(PointSummaryDataTab, "")
                End If

                If IsNothing(SPTDataTab) = False Then
                    MetaDB.RepairDataTable(SPTDataTab, "")
                End If

                If IsNothing(PenetrationTestsDataTab) = False Then
                    MetaDB.RepairDataTable(PenetrationTestsDataTab, "")
                End If

                If IsNothing(InsituVaneTestsDataTab) = False Then
                    MetaDB.RepairDataTable(InsituVaneTestsDataTab, "")
                End If

                If IsNothing(ClassificationTestsDataTab) = False Then
                    MetaDB.RepairDataTable(ClassificationTestsDataTab, "")
                End If

                If IsNothing(PlasticityTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(PlasticityTestValuesDataTab, "")
                End If

                If IsNothing(EMMTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(EMMTestValuesDataTab, "")
                End If

                If IsNothing(LabVaneTestsDataTab) = False Then
                    MetaDB.RepairDataTable(LabVaneTestsDataTab, "")
                End If

                If IsNothing(PointLoadTestsDataTab) = False Then
                    MetaDB.RepairDataTable(PointLoadTestsDataTab, "")
                End If

                If IsNothing(DSSTestsDataTab) = False Then
                    MetaDB.RepairDataTable(DSSTestsDataTab, "")
                End If

                If IsNothing(DSSTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(DSSTestValuesDataTab, "")
                End If

                If IsNothing(UCTDataTab) = False Then
                    MetaDB.RepairDataTable(UCTDataTab, "")
                End If

                If IsNothing(UCTValuesDataTab) = False Then
                    MetaDB.RepairDataTable(UCTValuesDataTab, "")
                End If

                If IsNothing(ShearBoxTestsDataTab) = False Then
                    MetaDB.RepairDataTable(ShearBoxTestsDataTab, "")
                End If

                If IsNothing(ShearBoxTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(ShearBoxTestValuesDataTab, "")
                End If

                If IsNothing(AbrasionTestsDataTab) = False Then
                    MetaDB.RepairDataTable(AbrasionTestsDataTab, "")
                End If

                If IsNothing(BrazilianTestsDataTab) = False Then
                    MetaDB.RepairDataTable(BrazilianTestsDataTab, "")
                End If

                If IsNothing(SwellTestsDataTab) = False Then
                    MetaDB.RepairDataTable(SwellTestsDataTab, "")
                End If

                If IsNothing(TriaxialTestsDataTab) = False Then
                    MetaDB.RepairDataTable(TriaxialTestsDataTab, "")
                End If

                If IsNothing(TriaxialTestStagesDataTab) = False Then
                    MetaDB.RepairDataTable(TriaxialTestStagesDataTab, "")
                End If

                If IsNothing(TriaxialTestCurvesDataTab) = False Then
                    MetaDB.RepairDataTable(TriaxialTestCurvesDataTab, "")
                End If

                If IsNothing(ConsolidationTestsDataTab) = False Then
                    MetaDB.RepairDataTable(ConsolidationTestsDataTab, "")
                End If

                If IsNothing(ConsolidationTestCurvesDataTab) = False Then
                    MetaDB.RepairDataTable(ConsolidationTestCurvesDataTab, "")
                End If

                If IsNothing(FissuresDataTab) = False Then
                    MetaDB.RepairDataTable(FissuresDataTab, "")
                End If

                If IsNothing(IndurationsDataTab) = False Then
                    MetaDB.RepairDataTable(IndurationsDataTab, "")
                End If

                If IsNothing(GrainSizesDataTab) = False Then
                    MetaDB.RepairDataTable(GrainSizesDataTab, "")
                End If

                If IsNothing(GrainSizeTestsDataTab) = False Then
                    MetaDB.RepairDataTable(GrainSizeTestsDataTab, "")
                End If

                If IsNothing(GrainSizeValuesDataTab) = False Then
                    MetaDB.RepairDataTable(GrainSizeValuesDataTab, "")
                End If

                If IsNothing(ProctorTestsDataTab) = False Then
                    MetaDB.RepairDataTable(ProctorTestsDataTab, "")
                End If

                If IsNothing(ProctorTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(ProctorTestValuesDataTab, "")
                End If

                If IsNothing(VibrationTestsDataTab) = False Then
                    MetaDB.RepairDataTable(VibrationTestsDataTab, "")
                End If

                If IsNothing(VibrationTestValuesDataTab) = False Then
                    MetaDB.RepairDataTable(VibrationTestValuesDataTab, "")
                End If

                If IsNothing(IntakesDataTab) = False Then
                    MetaDB.RepairDataTable(IntakesDataTab, "")
                End If

                If IsNothing(BackFillMaterialDataTab) = False Then
                    MetaDB.RepairDataTable(BackFillMaterialDataTab, "")
                End If

                If IsNothing(BackFillDataTab) = False Then
                    MetaDB.RepairDataTable(BackFillDataTab, "")
                End If

                If IsNothing(WaterLevelsDataTab) = False Then
                    MetaDB.RepairDataTable(WaterLevelsDataTab, "")
                End If

                If IsNothing(WaterLevelMPsDataTab) = False Then
                    MetaDB.RepairDataTable(WaterLevelMPsDataTab, "")
                End If

                If IsNothing(WaterLevelAmberValuesDataTab) = False Then
                    MetaDB.RepairDataTable(WaterLevelAmberValuesDataTab, "")
                End If

                If IsNothing(WaterVolumesDataTab) = False Then
                    MetaDB.RepairDataTable(WaterVolumesDataTab, "")
                End If

                If IsNothing(PumpingTestsDataTab) = False Then
                    MetaDB.RepairDataTable(PumpingTestsDataTab, "")
                End If

                If IsNothing(IntakeAbandonGroutingDataTab) = False Then
                    MetaDB.RepairDataTable(IntakeAbandonGroutingDataTab, "")
                End If

                If IsNothing(PointPermitsDataTab) = False Then
                    MetaDB.RepairDataTable(PointPermitsDataTab, "")
                End If

                If IsNothing(AnalysisAttributesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisAttributesDataTab, "")
                End If

                If IsNothing(AnalysisColorsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisColorsDataTab, "")
                End If

                If IsNothing(AnalysisEquipmentsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisEquipmentsDataTab, "")
                End If

                If IsNothing(AnalysisFractionsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisFractionsDataTab, "")
                End If

                If IsNothing(AnalysisLaboratoriesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisLaboratoriesDataTab, "")
                End If

                If IsNothing(AnalysisLooksDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisLooksDataTab, "")
                End If

                If IsNothing(AnalysisMediaDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisMediaDataTab, "")
                End If

                If IsNothing(AnalysisMethodsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisMethodsDataTab, "")
                End If

                If IsNothing(AnalysisOdeursDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisOdeursDataTab, "")
                End If

                If IsNothing(AnalysisPackagingsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPackagingsDataTab, "")
                End If

                If IsNothing(AnalysisParametersDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisParametersDataTab, "")
                End If

                If IsNothing(AnalysisParameterUnitsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisParameterUnitsDataTab, "")
                End If

                If IsNothing(AnalysisAttachedParametersDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisAttachedParametersDataTab, "")
                End If

                If IsNothing(AnalysisPreparationsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPreparationsDataTab, "")
                End If

                If IsNothing(AnalysisPreservationsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPreservationsDataTab, "")
                End If

                If IsNothing(AnalysisPurposesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPurposesDataTab, "")
                End If

                If IsNothing(AnalysisScopesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisScopesDataTab, "")
                End If

                If IsNothing(AnalysisSitesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisSitesDataTab, "")
                End If

                If IsNothing(AnalysisTastesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisTastesDataTab, "")
                End If

                If IsNothing(AnalysisUnitsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisUnitsDataTab, "")
                End If

                If IsNothing(AnalysisUnitConversionsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisUnitConversionsDataTab, "")
                End If

                If IsNothing(AnalysisAmberValuesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisAmberValuesDataTab, "")
                End If

                If IsNothing(AnalysisSamplesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisSamplesDataTab, "")
                End If

                If IsNothing(AnalysisRequestsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisRequestsDataTab, "")
                End If

                If IsNothing(AnalysisValuesDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisValuesDataTab, "")
                End If

                If IsNothing(AnalysisRemarksDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisRemarksDataTab, "")
                End If

                If IsNothing(AnalysisGroupsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisGroupsDataTab, "")
                End If

                If IsNothing(AnalysisGroupParametersDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisGroupParametersDataTab, "")
                End If

                If IsNothing(AnalysisPlanningListDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPlanningListDataTab, "")
                End If

                If IsNothing(AnalysisPlanningYearsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPlanningYearsDataTab, "")
                End If

                If IsNothing(AnalysisPlanningDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPlanningDataTab, "")
                End If

                If IsNothing(AnalysisPlanningGroupsDataTab) = False Then
                    MetaDB.RepairDataTable(AnalysisPlanningGroupsDataTab, "")
                End If

                If IsNothing(DocumentsDataTab) = False Then
                    MetaDB.RepairDataTable(DocumentsDataTab, "")
                End If

                If IsNothing(DocumentItemsDataTab) = False Then
                    MetaDB.RepairDataTable(DocumentItemsDataTab, "")
                End If

                If IsNothing(DocumentRevisionsDataTab) = False Then
                    MetaDB.RepairDataTable(DocumentRevisionsDataTab, "")
                End If

                If IsNothing(PointEventsDataTab) = False Then
                    MetaDB.RepairDataTable(PointEventsDataTab, "")
                End If

                If IsNothing(MeasurementsDataTab) = False Then
                    MetaDB.RepairDataTable(MeasurementsDataTab, "")
                End If

                If IsNothing(MeasurementsDataTab) = False Then
                    MetaDB.RepairDataTable(MeasurementsDataTab, "")
                End If

                ' Last repair call. Because the repair pass sits inside the same Try, an exception
                ' from any RepairDataTable call skips every Tables.Add and Relations.Add below,
                ' leaving DSet exactly as it was before the method ran.
                If IsNothing(MeasurementAggregationsDataTab) = False Then
                    MetaDB.RepairDataTable(MeasurementAggregationsDataTab, "")
                End If

            End If

            ' LayerSeries and Layers form a small tree of their own with no link to Projects or
            ' Points. Layers is considered only inside the LayerSeries branch, so if LayerSeries
            ' is already in DSet from an earlier call, Layers is not added on this one even when
            ' its field is now set.
            If IsNothing(LayerSeriesDataTab) = False Then

                If DSet.Tables.Contains("LayerSeries") = False Then

                    If AddPrimaryKey = True Then

                        ' Setting PrimaryKey marks SeriesId as unique and not nullable on the
                        ' table itself. If the rows already loaded contain a repeated or null
                        ' SeriesId, the assignment throws and the build stops in the Catch before
                        ' the table is added.
                        LayerSeriesDataTab.PrimaryKey = {LayerSeriesDataTab.Columns("SeriesId")}

                    End If

                    ' DataSet.Tables.Add throws when DSet already holds a table of the same name
                    ' or when the table belongs to another DataSet. The Contains guard above
                    ' covers the name case by looking up a literal name, which has to equal the
                    ' table's TableName for the guard to have any effect.
                    DSet.Tables.Add(LayerSeriesDataTab)

                    If IsNothing(LayersDataTab) = False Then
                        If AddPrimaryKey = True Then
                            LayersDataTab.PrimaryKey = {LayersDataTab.Columns("LayerId")}
                        End If

                        ' Layers is added after LayerSeries and before the relation, since a
                        ' relation can be added only when both of its tables already belong to
                        ' DSet.
                        DSet.Tables.Add(LayersDataTab)

                        ' The final False tells the relation not to create a unique constraint on
                        ' the parent column or a foreign key on the child column. Layers rows
                        ' whose SeriesId matches no series are therefore accepted, and the
                        ' relation serves for navigation: GetChildRows("LayerSeriesLayers") on a
                        ' series with SeriesId 4 returns the layers whose SeriesId is 4.
                        DSet.Relations.Add("LayerSeriesLayers", LayerSeriesDataTab.Columns("SeriesId"), LayersDataTab.Columns("SeriesId"), False)

                    End If
                End If
            End If

            ' Projects is the root for most trees below and is added before any project-level
            ' child, because Relations.Add fails unless both the parent and the child table
            ' already belong to DSet.
            If IsNothing(ProjectsDataTab) = False Then

                If DSet.Tables.Contains("Projects") = False Then

                    If AddPrimaryKey = True Then

                        ' With keys on, ProjectId becomes unique per row, which is what lets
                        ' callers use Rows.Find with a ProjectId. The relations below do not
                        ' depend on the key, because they are built without constraints.
                        ProjectsDataTab.PrimaryKey = {ProjectsDataTab.Columns("ProjectId")}

                    End If

                    DSet.Tables.Add(ProjectsDataTab)

                End If
            End If

            If IsNothing(ProjectPhasesDataTab) = False Then

                If DSet.Tables.Contains("ProjectPhases") = False Then

                    ' A DataTable can belong to only one DataSet at a time. This extra test leaves
                    ' the phases table untouched when it is already owned by some other DataSet,
                    ' instead of letting Tables.Add throw. The same double test is used for
                    ' conditions, permits, documents, summaries and amber values in the blocks
                    ' that follow.
                    If IsNothing(ProjectPhasesDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ProjectPhasesDataTab.PrimaryKey = {ProjectPhasesDataTab.Columns("PhaseId")}

                        End If

                        ' Adding the table sets its DataSet to DSet, so on a repeat call both the
                        ' name test and the ownership test fail and the phases table is never
                        ' added twice.
                        DSet.Tables.Add(ProjectPhasesDataTab)

                        ' The relation needs Projects in DSet. When ProjectsDataTab is Nothing the
                        ' phases table is still added, just without a link to any project, and the
                        ' same holds for the other project-level tables guarded this way.
                        If IsNothing(ProjectsDataTab) = False Then

                            DSet.Relations.Add("ProjectPhases", ProjectsDataTab.Columns("ProjectId"), ProjectPhasesDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(ProjectConditionsDataTab) = False Then

                If DSet.Tables.Contains("ProjectConditions") = False Then

                    If IsNothing(ProjectConditionsDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ProjectConditionsDataTab.PrimaryKey = {ProjectConditionsDataTab.Columns("ConditionId")}

                        End If

                        DSet.Tables.Add(ProjectConditionsDataTab)

                        If IsNothing(ProjectsDataTab) = False Then

                            DSet.Relations.Add("ProjectConditions", ProjectsDataTab.Columns("ProjectId"), ProjectConditionsDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            ' Permits follow the phases pattern step by step: name check, ownership check,
            ' optional PermitId key, add, then a ProjectId relation only when Projects exists.
            If IsNothing(ProjectPermitsDataTab) = False Then

                If DSet.Tables.Contains("ProjectPermits") = False Then

                    If IsNothing(ProjectPermitsDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ProjectPermitsDataTab.PrimaryKey = {ProjectPermitsDataTab.Columns("PermitId")}

                        End If

                        DSet.Tables.Add(ProjectPermitsDataTab)

                        If IsNothing(ProjectsDataTab) = False Then

                            DSet.Relations.Add("ProjectPermits", ProjectsDataTab.Columns("ProjectId"), ProjectPermitsDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(ProjectDocumentsDataTab) = False Then

                If DSet.Tables.Contains("ProjectDocuments") = False Then

                    If IsNothing(ProjectDocumentsDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ProjectDocumentsDataTab.PrimaryKey = {ProjectDocumentsDataTab.Columns("DocumentId")}

                        End If

                        DSet.Tables.Add(ProjectDocumentsDataTab)

                        If IsNothing(ProjectsDataTab) = False Then

                            ' The relation name ProjectDocuments matches the table name. Tables
                            ' and relations are kept in separate collections of DSet, so the
                            ' shared name does not clash.
                            DSet.Relations.Add("ProjectDocuments", ProjectsDataTab.Columns("ProjectId"), ProjectDocumentsDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(AquifersDataTab) = False Then

                If DSet.Tables.Contains("Aquifers") = False Then

                    If AddPrimaryKey = True Then

                        AquifersDataTab.PrimaryKey = {AquifersDataTab.Columns("AquiferId")}

                    End If

                    DSet.Tables.Add(AquifersDataTab)

                    If IsNothing(AquifersDataTab) = False Then

                        DSet.Relations.Add("ProjectAquifers", ProjectsDataTab.Columns("ProjectId"), AquifersDataTab.Columns("ProjectId"), False)

                    End If
                End If
            End If

            If IsNothing(ProjectSummaryDataTab) = False Then

                If DSet.Tables.Contains("ProjectSummary") = False Then

                    If IsNothing(ProjectSummaryDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ProjectSummaryDataTab.PrimaryKey = {ProjectSummaryDataTab.Columns("SummaryId")}

                        End If

                        DSet.Tables.Add(ProjectSummaryDataTab)

                        If IsNothing(ProjectsDataTab) = False Then

                            ' Relation names are what callers pass to GetChildRows and
                            ' GetParentRow, so code navigating from a project to its summaries has
                            ' to use ProjectSummaries, with the plural, and not the table name
                            ' ProjectSummary.
                            DSet.Relations.Add("ProjectSummaries", ProjectsDataTab.Columns("ProjectId"), ProjectSummaryDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(ProjectAnalysisAmberValuesDataTab) = False Then

                If DSet.Tables.Contains("ProjectAnalysisAmberValues") = False Then

                    If IsNothing(ProjectAnalysisAmberValuesDataTab.DataSet) = True Then

                        If AddPrimaryKey = True Then

                            ' Amber values are keyed on ValueId; when keys are off, two rows can
                            ' share a ValueId without any error being raised here.
                            ProjectAnalysisAmberValuesDataTab.PrimaryKey = {ProjectAnalysisAmberValuesDataTab.Columns("ValueId")}

                        End If

                        DSet.Tables.Add(ProjectAnalysisAmberValuesDataTab)

                        If IsNothing(ProjectsDataTab) = False Then

                            DSet.Relations.Add("ProjectAnalysisAmberValues", ProjectsDataTab.Columns("ProjectId"), ProjectAnalysisAmberValuesDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                End If
            End If

            ' Points opens the largest tree. Every table from here to the end of this If is nested
            ' inside this branch, so all of them are attached only on a call that adds Points
            ' itself; once Points is in DSet, a later call skips the whole point subtree,
            ' including tables whose fields were Nothing the first time.
            If IsNothing(PointsDataTab) = False Then

                If DSet.Tables.Contains("Points") = False Then

                    If AddPrimaryKey = True Then

                        PointsDataTab.PrimaryKey = {PointsDataTab.Columns("PointId")}

                    End If

                    ' Points is added before its relation and before any point-level child, since
                    ' each Relations.Add below names PointsDataTab as the parent and needs it
                    ' already in DSet.
                    DSet.Tables.Add(PointsDataTab)

                    If IsNothing(ProjectsDataTab) = False Then

                        ' Each point is tied to its project by ProjectId. If ProjectsDataTab is
                        ' Nothing, Points is added on its own and the child tables below still
                        ' link to it.
                        DSet.Relations.Add("ProjectPoints", ProjectsDataTab.Columns("ProjectId"), PointsDataTab.Columns("ProjectId"), False)

                    End If

                    ' The point-level children that follow share one pattern: name guard, optional
                    ' key on their own id column, add, and a relation from Points.PointId to their
                    ' PointId column. Each child is independent, so a Nothing field for one does
                    ' not stop the others from being attached.
                    If IsNothing(StrataDataTab) = False Then

                        If DSet.Tables.Contains("Strata") = False Then

                            If AddPrimaryKey = True Then

                                StrataDataTab.PrimaryKey = {StrataDataTab.Columns("StratumId")}

                            End If

                            DSet.Tables.Add(StrataDataTab)

                            ' Example: a point with PointId 12 reaches its strata through
                            ' GetChildRows("PointStrata"), which returns the Strata rows with
                            ' PointId 12. A stratum whose PointId matches no point stays in the
                            ' table, because no foreign key is created.
                            DSet.Relations.Add("PointStrata", PointsDataTab.Columns("PointId"), StrataDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(FieldLogsDataTab) = False Then

                        If DSet.Tables.Contains("FieldLogs") = False Then

                            If AddPrimaryKey = True Then

                                ' FieldLogs is keyed on RemarkId, so with keys on each RemarkId
                                ' has to be unique across the rows of all points, not just within
                                ' one point.
                                FieldLogsDataTab.PrimaryKey = {FieldLogsDataTab.Columns("RemarkId")}

                            End If

                            DSet.Tables.Add(FieldLogsDataTab)

                            DSet.Relations.Add("PointFieldLogs", PointsDataTab.Columns("PointId"), FieldLogsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(InclinationsDataTab) = False Then

                        If DSet.Tables.Contains("Inclinations") = False Then

                            If AddPrimaryKey = True Then

                                ' Inclinations are keyed on ValueId. Keys are enforced per table,
                                ' so the same ValueId number may appear in other ValueId-keyed
                                ' tables such as CPTData or WaterLevels without conflict.
                                InclinationsDataTab.PrimaryKey = {InclinationsDataTab.Columns("ValueId")}

                            End If

                            DSet.Tables.Add(InclinationsDataTab)

                            DSet.Relations.Add("PointInclinations", PointsDataTab.Columns("PointId"), InclinationsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(HoleDiametersDataTab) = False Then

                        If DSet.Tables.Contains("HoleDiameters") = False Then

                            If AddPrimaryKey = True Then

                                HoleDiametersDataTab.PrimaryKey = {HoleDiametersDataTab.Columns("HoleDiameterId")}

                            End If

                            DSet.Tables.Add(HoleDiametersDataTab)

                            DSet.Relations.Add("PointHoleDiameters", PointsDataTab.Columns("PointId"), HoleDiametersDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(CasingsDataTab) = False Then

                        If DSet.Tables.Contains("Casings") = False Then

                            If AddPrimaryKey = True Then

                                CasingsDataTab.PrimaryKey = {CasingsDataTab.Columns("CasingId")}

                            End If

                            DSet.Tables.Add(CasingsDataTab)

                            DSet.Relations.Add("PointCasings", PointsDataTab.Columns("PointId"), CasingsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(DrillingObservationsDataTab) = False Then

                        If DSet.Tables.Contains("DrillingObservations") = False Then

                            If AddPrimaryKey = True Then

                                DrillingObservationsDataTab.PrimaryKey = {DrillingObservationsDataTab.Columns("TestId")}

                            End If

                            DSet.Tables.Add(DrillingObservationsDataTab)

                            DSet.Relations.Add("PointDrillingObservations", PointsDataTab.Columns("PointId"), DrillingObservationsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' Samples is the second level under Points. All laboratory test tables below
                    ' are nested in this branch and link to Samples by SampleId, so none of them
                    ' is attached unless Samples is added in the same call.
                    If IsNothing(SamplesDataTab) = False Then

                        If DSet.Tables.Contains("Samples") = False Then

                            If AddPrimaryKey = True Then

                                SamplesDataTab.PrimaryKey = {SamplesDataTab.Columns("SampleId")}

                            End If

                            DSet.Tables.Add(SamplesDataTab)

                            ' Samples link to their point by PointId; the sample-level relations
                            ' below then chain on from SampleId, giving paths such as point,
                            ' sample, test, values.
                            DSet.Relations.Add("PointSamples", PointsDataTab.Columns("PointId"), SamplesDataTab.Columns("PointId"), False)

                            If IsNothing(RockClassificationsDataTab) = False Then

                                If DSet.Tables.Contains("RockClassifications") = False Then

                                    If AddPrimaryKey = True Then

                                        RockClassificationsDataTab.PrimaryKey = {RockClassificationsDataTab.Columns("RockId")}

                                    End If

                                    DSet.Tables.Add(RockClassificationsDataTab)

                                    ' Rock classifications hang directly off a sample, one level
                                    ' below Samples, with no further child tables of their own.
                                    DSet.Relations.Add("SampleRockClassifications", SamplesDataTab.Columns("SampleId"), RockClassificationsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            ' ClassificationTests is the parent for two value tables, EMM and
                            ' plasticity. Both link to it by TestId and are considered only when
                            ' ClassificationTests itself is added in this branch.
                            If IsNothing(ClassificationTestsDataTab) = False Then

                                If DSet.Tables.Contains("ClassificationTests") = False Then

                                    If AddPrimaryKey = True Then

                                        ClassificationTestsDataTab.PrimaryKey = {ClassificationTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(ClassificationTestsDataTab)

                                    DSet.Relations.Add("SampleClassificationTests", SamplesDataTab.Columns("SampleId"), ClassificationTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(EMMTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("EMMTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                EMMTestValuesDataTab.PrimaryKey = {EMMTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(EMMTestValuesDataTab)

                                            ' Example path: point 12, sample 40, classification
                                            ' test 7.
                                            ' GetChildRows("ClassificationTestEMMTestValues") on
                                            ' test 7 returns the EMM rows whose TestId is 7. This
                                            ' relation matches TestId against ClassificationTests
                                            ' only, so it does not tie an EMM row to a DSS or UCT
                                            ' test with the same number.
                                            DSet.Relations.Add("ClassificationTestEMMTestValues", ClassificationTestsDataTab.Columns("TestId"), EMMTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                    If IsNothing(PlasticityTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("PlasticityTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                PlasticityTestValuesDataTab.PrimaryKey = {PlasticityTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(PlasticityTestValuesDataTab)

                                            ' Plasticity values share the TestId parent column
                                            ' with EMM values; the two relations differ only by
                                            ' name and child table, so one classification test can
                                            ' have rows in both.
                                            DSet.Relations.Add("ClassificationTestPlasticityTestValues", ClassificationTestsDataTab.Columns("TestId"), PlasticityTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                            If IsNothing(LabVaneTestsDataTab) = False Then

                                If DSet.Tables.Contains("LabVaneTests") = False Then

                                    If AddPrimaryKey = True Then

                                        LabVaneTestsDataTab.PrimaryKey = {LabVaneTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(LabVaneTestsDataTab)

                                    ' Lab vane tests have no value table of their own; each row
                                    ' links straight to a sample by SampleId.
                                    DSet.Relations.Add("SampleLabVaneTests", SamplesDataTab.Columns("SampleId"), LabVaneTestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(PointLoadTestsDataTab) = False Then

                                If DSet.Tables.Contains("PointLoadTests") = False Then

                                    If AddPrimaryKey = True Then

                                        PointLoadTestsDataTab.PrimaryKey = {PointLoadTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(PointLoadTestsDataTab)

                                    DSet.Relations.Add("SamplePointLoadTests", SamplesDataTab.Columns("SampleId"), PointLoadTestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(DSSTestsDataTab) = False Then

                                If DSet.Tables.Contains("DSSTests") = False Then

                                    If AddPrimaryKey = True Then

                                        DSSTestsDataTab.PrimaryKey = {DSSTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(DSSTestsDataTab)

                                    ' DSS tests link to samples, and their values link in turn to
                                    ' a DSS test by TestId, two levels below Samples.
                                    DSet.Relations.Add("SampleDSSTests", SamplesDataTab.Columns("SampleId"), DSSTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(DSSTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("DSSTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                DSSTestValuesDataTab.PrimaryKey = {DSSTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(DSSTestValuesDataTab)

                                            DSet.Relations.Add("DSSTestDSSTestValues", DSSTestsDataTab.Columns("TestId"), DSSTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                            If IsNothing(UCTDataTab) = False Then

                                If DSet.Tables.Contains("UCTData") = False Then

                                    If AddPrimaryKey = True Then

                                        UCTDataTab.PrimaryKey = {UCTDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(UCTDataTab)

                                    ' UCT results follow the test-plus-values layout: UCTData rows
                                    ' join a sample by SampleId, and their UCTValues rows join
                                    ' back to the test by TestId.
                                    DSet.Relations.Add("SampleUCTData", SamplesDataTab.Columns("SampleId"), UCTDataTab.Columns("SampleId"), False)

                                    If IsNothing(UCTValuesDataTab) = False Then

                                        If AddPrimaryKey = True Then

                                            UCTValuesDataTab.PrimaryKey = {UCTValuesDataTab.Columns("ValueId")}

                                        End If

                                        DSet.Tables.Add(UCTValuesDataTab)

                                        DSet.Relations.Add("UCTDataUCTValues", UCTDataTab.Columns("TestId"), UCTValuesDataTab.Columns("TestId"), False)

                                    End If
                                End If
                            End If

                            If IsNothing(ShearBoxTestsDataTab) = False Then

                                If DSet.Tables.Contains("ShearBoxTests") = False Then

                                    If AddPrimaryKey = True Then

                                        ShearBoxTestsDataTab.PrimaryKey = {ShearBoxTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(ShearBoxTestsDataTab)

                                    ' Shear box tests repeat the two-level layout used for DSS and
                                    ' UCT, with values keyed on ValueId and joined by TestId.
                                    DSet.Relations.Add("SampleShearBoxTests", SamplesDataTab.Columns("SampleId"), ShearBoxTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(ShearBoxTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("ShearBoxTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                ShearBoxTestValuesDataTab.PrimaryKey = {ShearBoxTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(ShearBoxTestValuesDataTab)

                                            DSet.Relations.Add("ShearBoxTestShearBoxTestValues", ShearBoxTestsDataTab.Columns("TestId"), ShearBoxTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                            ' Abrasion, Brazilian and swell tests are single-table tests: rows
                            ' join a sample by SampleId and have no child value table.
                            If IsNothing(AbrasionTestsDataTab) = False Then

                                If DSet.Tables.Contains("AbrasionTests") = False Then

                                    If AddPrimaryKey = True Then

                                        AbrasionTestsDataTab.PrimaryKey = {AbrasionTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(AbrasionTestsDataTab)

                                    DSet.Relations.Add("SampleAbrasionTests", SamplesDataTab.Columns("SampleId"), AbrasionTestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(BrazilianTestsDataTab) = False Then

                                If DSet.Tables.Contains("BrazilianTests") = False Then

                                    If AddPrimaryKey = True Then

                                        BrazilianTestsDataTab.PrimaryKey = {BrazilianTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(BrazilianTestsDataTab)

                                    DSet.Relations.Add("SampleBrazilianTests", SamplesDataTab.Columns("SampleId"), BrazilianTestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(SwellTestsDataTab) = False Then

                                If DSet.Tables.Contains("SwellTests") = False Then

                                    If AddPrimaryKey = True Then

                                        SwellTestsDataTab.PrimaryKey = {SwellTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(SwellTestsDataTab)

                                    DSet.Relations.Add("SampleSwellTests", SamplesDataTab.Columns("SampleId"), SwellTestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            ' Triaxial tests form the deepest chain in the method: point, sample,
                            ' test, stage, curve. Each level is considered only inside the branch
                            ' that added its parent in this call.
                            If IsNothing(TriaxialTestsDataTab) = False Then

                                If DSet.Tables.Contains("TriaxialTests") = False Then

                                    If AddPrimaryKey = True Then

                                        TriaxialTestsDataTab.PrimaryKey = {TriaxialTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(TriaxialTestsDataTab)

                                    DSet.Relations.Add("SampleTriaxialTests", SamplesDataTab.Columns("SampleId"), TriaxialTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(TriaxialTestStagesDataTab) = False Then

                                        If DSet.Tables.Contains("TriaxialTestStages") = False Then

                                            If AddPrimaryKey = True Then

                                                TriaxialTestStagesDataTab.PrimaryKey = {TriaxialTestStagesDataTab.Columns("StageId")}

                                            End If

                                            DSet.Tables.Add(TriaxialTestStagesDataTab)

                                            ' Stages join a test by TestId and carry their own
                                            ' StageId, which becomes the parent column for the
                                            ' curves.
                                            DSet.Relations.Add("TriaxialTestTriaxialTestStages", TriaxialTestsDataTab.Columns("TestId"), TriaxialTestStagesDataTab.Columns("TestId"), False)

                                            If IsNothing(TriaxialTestCurvesDataTab) = False Then

                                                If DSet.Tables.Contains("TriaxialTestCurves") = False Then

                                                    If AddPrimaryKey = True Then

                                                        TriaxialTestCurvesDataTab.PrimaryKey = {TriaxialTestCurvesDataTab.Columns("ValueId")}

                                                    End If

                                                    DSet.Tables.Add(TriaxialTestCurvesDataTab)

                                                    ' Curves attach to a stage by StageId rather than to
                                                    ' the test, so reaching the curves of a test takes
                                                    ' two hops: GetChildRows for its stages, then
                                                    ' GetChildRows on each stage.
                                                    DSet.Relations.Add("TriaxialTestStageTriaxialTestCurves", TriaxialTestStagesDataTab.Columns("StageId"), TriaxialTestCurvesDataTab.Columns("StageId"), False)

                                                End If
                                            End If

                                        End If
                                    End If

                                End If
                            End If

                            If IsNothing(ConsolidationTestsDataTab) = False Then

                                If DSet.Tables.Contains("ConsolidationTests") = False Then

                                    If AddPrimaryKey = True Then

                                        ConsolidationTestsDataTab.PrimaryKey = {ConsolidationTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(ConsolidationTestsDataTab)

                                    ' Consolidation curves have no stage level; they join the test
                                    ' directly by TestId.
                                    DSet.Relations.Add("SampleConsolidationTests", SamplesDataTab.Columns("SampleId"), ConsolidationTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(ConsolidationTestCurvesDataTab) = False Then

                                        If DSet.Tables.Contains("ConsolidationTestCurves") = False Then

                                            If AddPrimaryKey = True Then

                                                ConsolidationTestCurvesDataTab.PrimaryKey = {ConsolidationTestCurvesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(ConsolidationTestCurvesDataTab)

                                            DSet.Relations.Add("ConsolidationTestConsolidationTestCurves", ConsolidationTestsDataTab.Columns("TestId"), ConsolidationTestCurvesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                            ' Fissures and indurations are plain sample children, each keyed on
                            ' ValueId and joined by SampleId.
                            If IsNothing(FissuresDataTab) = False Then

                                If DSet.Tables.Contains("Fissures") = False Then

                                    If AddPrimaryKey = True Then

                                        FissuresDataTab.PrimaryKey = {FissuresDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(FissuresDataTab)

                                    DSet.Relations.Add("SampleFissures", SamplesDataTab.Columns("SampleId"), FissuresDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(IndurationsDataTab) = False Then

                                If DSet.Tables.Contains("Indurations") = False Then

                                    If AddPrimaryKey = True Then

                                        IndurationsDataTab.PrimaryKey = {IndurationsDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(IndurationsDataTab)

                                    DSet.Relations.Add("SampleIndurations", SamplesDataTab.Columns("SampleId"), IndurationsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            ' GrainSizes adds its own level between samples and tests: tests join
                            ' a grain size by GrainSizeId, and values join a test by TestId, so a
                            ' sample can carry several grain size records, each with several
                            ' tests.
                            If IsNothing(GrainSizesDataTab) = False Then

                                If DSet.Tables.Contains("GrainSizes") = False Then

                                    If AddPrimaryKey = True Then

                                        GrainSizesDataTab.PrimaryKey = {GrainSizesDataTab.Columns("GrainSizeId")}

                                    End If

                                    DSet.Tables.Add(GrainSizesDataTab)

                                    DSet.Relations.Add("SampleGrainSizes", SamplesDataTab.Columns("SampleId"), GrainSizesDataTab.Columns("SampleId"), False)

                                    If IsNothing(GrainSizeTestsDataTab) = False Then

                                        If DSet.Tables.Contains("GrainSizeTests") = False Then

                                            If AddPrimaryKey = True Then

                                                GrainSizeTestsDataTab.PrimaryKey = {GrainSizeTestsDataTab.Columns("TestId")}

                                            End If

                                            DSet.Tables.Add(GrainSizeTestsDataTab)

                                            DSet.Relations.Add("GrainSizeGrainSizeTests", GrainSizesDataTab.Columns("GrainSizeId"), GrainSizeTestsDataTab.Columns("GrainSizeId"), False)

                                            If IsNothing(GrainSizeValuesDataTab) = False Then

                                                If DSet.Tables.Contains("GrainSizeValues") = False Then

                                                    If AddPrimaryKey = True Then

                                                        GrainSizeValuesDataTab.PrimaryKey = {GrainSizeValuesDataTab.Columns("ValueId")}

                                                    End If

                                                    DSet.Tables.Add(GrainSizeValuesDataTab)

                                                    ' Example: sample 40, grain size 3, test 9. The
                                                    ' values for test 9 are the GrainSizeValues rows
                                                    ' with TestId 9, found through
                                                    ' GrainSizeTestGrainSizeValues.
                                                    DSet.Relations.Add("GrainSizeTestGrainSizeValues", GrainSizeTestsDataTab.Columns("TestId"), GrainSizeValuesDataTab.Columns("TestId"), False)

                                                End If
                                            End If

                                        End If
                                    End If

                                End If
                            End If

                            ' Proctor tests and the vibration tests after them use the same
                            ' test-plus-values layout as shear box tests, keyed on TestId and
                            ' ValueId.
                            If IsNothing(ProctorTestsDataTab) = False Then

                                If DSet.Tables.Contains("ProctorTests") = False Then

                                    If AddPrimaryKey = True Then

                                        ProctorTestsDataTab.PrimaryKey = {ProctorTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(ProctorTestsDataTab)

                                    DSet.Relations.Add("SampleProctorTests", SamplesDataTab.Columns("SampleId"), ProctorTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(ProctorTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("ProctorTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                ProctorTestValuesDataTab.PrimaryKey = {ProctorTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(ProctorTestValuesDataTab)

                                            DSet.Relations.Add("ProctorTestProctorTestValues", ProctorTestsDataTab.Columns("TestId"), ProctorTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                            If IsNothing(VibrationTestsDataTab) = False Then

                                If DSet.Tables.Contains("VibrationTests") = False Then

                                    If AddPrimaryKey = True Then

                                        VibrationTestsDataTab.PrimaryKey = {VibrationTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(VibrationTestsDataTab)

                                    DSet.Relations.Add("SampleVibrationTests", SamplesDataTab.Columns("SampleId"), VibrationTestsDataTab.Columns("SampleId"), False)

                                    If IsNothing(VibrationTestValuesDataTab) = False Then

                                        If DSet.Tables.Contains("VibrationTestValues") = False Then

                                            If AddPrimaryKey = True Then

                                                VibrationTestValuesDataTab.PrimaryKey = {VibrationTestValuesDataTab.Columns("ValueId")}

                                            End If

                                            DSet.Tables.Add(VibrationTestValuesDataTab)

                                            DSet.Relations.Add("VibrationTestVibrationTestValues", VibrationTestsDataTab.Columns("TestId"), VibrationTestValuesDataTab.Columns("TestId"), False)

                                        End If
                                    End If

                                End If
                            End If

                        End If
                    End If

                    ' The samples branch has closed here; the tables from this point on are again
                    ' direct children of Points or of another point-level table.
                    If IsNothing(InsituVaneTestsDataTab) = False Then

                        If DSet.Tables.Contains("InsituVaneTests") = False Then

                            If AddPrimaryKey = True Then

                                InsituVaneTestsDataTab.PrimaryKey = {InsituVaneTestsDataTab.Columns("TestId")}

                            End If

                            DSet.Tables.Add(InsituVaneTestsDataTab)

                            DSet.Relations.Add("PointInsituVaneTests", PointsDataTab.Columns("PointId"), InsituVaneTestsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(SPTDataTab) = False Then

                        If DSet.Tables.Contains("SPTData") = False Then

                            If AddPrimaryKey = True Then

                                SPTDataTab.PrimaryKey = {SPTDataTab.Columns("TestId")}

                            End If

                            DSet.Tables.Add(SPTDataTab)

                            ' SPT results link to the point itself rather than to a sample.
                            DSet.Relations.Add("PointSPTData", PointsDataTab.Columns("PointId"), SPTDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(PenetrationTestsDataTab) = False Then

                        If DSet.Tables.Contains("PenetrationTests") = False Then

                            If AddPrimaryKey = True Then

                                PenetrationTestsDataTab.PrimaryKey = {PenetrationTestsDataTab.Columns("SampleId")}

                            End If

                            DSet.Tables.Add(PenetrationTestsDataTab)

                            DSet.Relations.Add("PointPenetrationTests", PointsDataTab.Columns("PointId"), PenetrationTestsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' CPTPush is the parent for both CPTData and DPTData: each joins a push row by
                    ' TestId, so one push row can have rows in either table.
                    If IsNothing(CPTPushDataTab) = False Then

                        If DSet.Tables.Contains("CPTPush") = False Then

                            If AddPrimaryKey = True Then

                                CPTPushDataTab.PrimaryKey = {CPTPushDataTab.Columns("TestId")}

                            End If

                            DSet.Tables.Add(CPTPushDataTab)

                            DSet.Relations.Add("PointCPTPush", PointsDataTab.Columns("PointId"), CPTPushDataTab.Columns("PointId"), False)

                            If IsNothing(CPTDataTab) = False Then

                                If DSet.Tables.Contains("CPTData") = False Then

                                    If AddPrimaryKey = True Then

                                        ' CPTData and DPTData are both keyed on ValueId, and with
                                        ' keys on each table enforces uniqueness separately.
                                        CPTDataTab.PrimaryKey = {CPTDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(CPTDataTab)

                                    DSet.Relations.Add("CPTPushCPTData", CPTPushDataTab.Columns("TestId"), CPTDataTab.Columns("TestId"), False)

                                End If
                            End If

                            If IsNothing(DPTDataTab) = False Then

                                If DSet.Tables.Contains("DPTData") = False Then

                                    If AddPrimaryKey = True Then

                                        DPTDataTab.PrimaryKey = {DPTDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(DPTDataTab)

                                    DSet.Relations.Add("CPTPushDPTData", CPTPushDataTab.Columns("TestId"), DPTDataTab.Columns("TestId"), False)

                                End If
                            End If

                        End If
                    End If

                    ' CPTSettings and CPTAcceptanceCriteria sit in the Points branch but relate to
                    ' Projects by ProjectId, so they are attached only on a call that also adds
                    ' Points.
                    If IsNothing(CPTSettingsDataTab) = False Then

                        If DSet.Tables.Contains("CPTSettings") = False Then

                            If AddPrimaryKey = True Then

                                CPTSettingsDataTab.PrimaryKey = {CPTSettingsDataTab.Columns("CPTSettingsId")}

                            End If

                            DSet.Tables.Add(CPTSettingsDataTab)

                            DSet.Relations.Add("ProjectCPTSettings", ProjectsDataTab.Columns("ProjectId"), CPTSettingsDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                    If IsNothing(CPTAcceptanceCriteriaDataTab) = False Then

                        If DSet.Tables.Contains("CPTAcceptanceCriteria") = False Then

                            If AddPrimaryKey = True Then

                                CPTAcceptanceCriteriaDataTab.PrimaryKey = {CPTAcceptanceCriteriaDataTab.Columns("CriteriaId")}

                            End If

                            DSet.Tables.Add(CPTAcceptanceCriteriaDataTab)

                            DSet.Relations.Add("ProjectCPTAcceptanceCriteria", ProjectsDataTab.Columns("ProjectId"), CPTAcceptanceCriteriaDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                    ' GLogs has two child tables, values and features, both joined by LogId, so a
                    ' log's values and features are reached through separate relations.
                    If IsNothing(GLogsDataTab) = False Then

                        If DSet.Tables.Contains("GLogs") = False Then

                            If AddPrimaryKey = True Then

                                GLogsDataTab.PrimaryKey = {GLogsDataTab.Columns("LogId")}

                            End If

                            DSet.Tables.Add(GLogsDataTab)

                            DSet.Relations.Add("PointGLogs", PointsDataTab.Columns("PointId"), GLogsDataTab.Columns("PointId"), False)

                            If IsNothing(GLogValuesDataTab) = False Then

                                If DSet.Tables.Contains("GLogValues") = False Then

                                    If AddPrimaryKey = True Then

                                        GLogValuesDataTab.PrimaryKey = {GLogValuesDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(GLogValuesDataTab)

                                    DSet.Relations.Add("GLogGLogValues", GLogsDataTab.Columns("LogId"), GLogValuesDataTab.Columns("LogId"), False)

                                End If
                            End If

                            If IsNothing(GLogFeaturesDataTab) = False Then

                                If DSet.Tables.Contains("GLogFeatures") = False Then

                                    If AddPrimaryKey = True Then

                                        GLogFeaturesDataTab.PrimaryKey = {GLogFeaturesDataTab.Columns("FeatureId")}

                                    End If

                                    DSet.Tables.Add(GLogFeaturesDataTab)

                                    DSet.Relations.Add("GLogGLogFeatures", GLogsDataTab.Columns("logId"), GLogFeaturesDataTab.Columns("LogId"), False)

                                End If
                            End If

                        End If
                    End If

                    ' Point summaries are keyed on SummaryId, the same column name as in
                    ' ProjectSummary; keys are per table, so the two never collide.
                    If IsNothing(PointSummaryDataTab) = False Then

                        If DSet.Tables.Contains("PointSummary") = False Then

                            If AddPrimaryKey = True Then

                                PointSummaryDataTab.PrimaryKey = {PointSummaryDataTab.Columns("SummaryId")}

                            End If

                            DSet.Tables.Add(PointSummaryDataTab)

                            DSet.Relations.Add("PointSummaries", PointsDataTab.Columns("PointId"), PointSummaryDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' Intakes sits one level below Points and is the parent for WaterLevels,
                    ' WaterLevelMPs, WaterLevelAmberValues, PumpingTests and
                    ' IntakeAbandonGrouting, all joined by IntakeId.
                    If IsNothing(IntakesDataTab) = False Then

                        If DSet.Tables.Contains("Intakes") = False Then

                            If AddPrimaryKey = True Then

                                IntakesDataTab.PrimaryKey = {IntakesDataTab.Columns("IntakeId")}

                            End If

                            ' Intakes is added before any of its children, each of which names
                            ' IntakesDataTab as its parent in its relation.
                            DSet.Tables.Add(IntakesDataTab)

                            DSet.Relations.Add("PointIntakes", PointsDataTab.Columns("PointId"), IntakesDataTab.Columns("PointId"), False)

                            If IsNothing(WaterLevelsDataTab) = False Then

                                If DSet.Tables.Contains("WaterLevels") = False Then

                                    If AddPrimaryKey = True Then

                                        WaterLevelsDataTab.PrimaryKey = {WaterLevelsDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(WaterLevelsDataTab)

                                    ' Example: intake 5 of point 12. Its water levels are the
                                    ' WaterLevels rows with IntakeId 5, found through
                                    ' IntakeWaterLevels; no relation in DSet goes from Points
                                    ' straight to WaterLevels.
                                    DSet.Relations.Add("IntakeWaterLevels", IntakesDataTab.Columns("IntakeId"), WaterLevelsDataTab.Columns("IntakeId"), False)

                                End If
                            End If

                            If IsNothing(WaterLevelMPsDataTab) = False Then

                                If DSet.Tables.Contains("WaterLevelMPs") = False Then

                                    If AddPrimaryKey = True Then

                                        WaterLevelMPsDataTab.PrimaryKey = {WaterLevelMPsDataTab.Columns("MPId")}

                                    End If

                                    DSet.Tables.Add(WaterLevelMPsDataTab)

                                    DSet.Relations.Add("IntakeWaterLevelMPs", IntakesDataTab.Columns("IntakeId"), WaterLevelMPsDataTab.Columns("IntakeId"), False)

                                End If
                            End If

                            If IsNothing(WaterLevelAmberValuesDataTab) = False Then

                                If DSet.Tables.Contains("WaterLevelAmberValues") = False Then

                                    If AddPrimaryKey = True Then

                                        WaterLevelAmberValuesDataTab.PrimaryKey = {WaterLevelAmberValuesDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(WaterLevelAmberValuesDataTab)

                                    DSet.Relations.Add("IntakeWaterLevelAmberValues", IntakesDataTab.Columns("IntakeId"), WaterLevelAmberValuesDataTab.Columns("IntakeId"), False)

                                End If
                            End If

                            If IsNothing(PumpingTestsDataTab) = False Then

                                If DSet.Tables.Contains("PumpingTests") = False Then

                                    If AddPrimaryKey = True Then

                                        PumpingTestsDataTab.PrimaryKey = {PumpingTestsDataTab.Columns("TestId")}

                                    End If

                                    DSet.Tables.Add(PumpingTestsDataTab)

                                    DSet.Relations.Add("IntakePumpingTests", IntakesDataTab.Columns("IntakeId"), PumpingTestsDataTab.Columns("IntakeId"), False)

                                End If
                            End If

                            If IsNothing(IntakeAbandonGroutingDataTab) = False Then

                                If DSet.Tables.Contains("IntakeAbandonGrouting") = False Then

                                    If AddPrimaryKey = True Then

                                        IntakeAbandonGroutingDataTab.PrimaryKey = {IntakeAbandonGroutingDataTab.Columns("GroutId")}

                                    End If

                                    DSet.Tables.Add(IntakeAbandonGroutingDataTab)

                                    ' The relation name IntakeAbandonGrouting is the same as the
                                    ' table name; it lives in DSet.Relations, a separate
                                    ' collection from DSet.Tables.
                                    DSet.Relations.Add("IntakeAbandonGrouting", IntakesDataTab.Columns("IntakeId"), IntakeAbandonGroutingDataTab.Columns("IntakeId"), False)

                                End If
                            End If

                        End If
                    End If

                    If IsNothing(BackFillDataTab) = False Then

                        If DSet.Tables.Contains("BackFill") = False Then

                            If AddPrimaryKey = True Then

                                BackFillDataTab.PrimaryKey = {BackFillDataTab.Columns("BackFillId")}

                            End If

                            DSet.Tables.Add(BackFillDataTab)

                            ' Backfill rows join the point directly by PointId, not through an
                            ' intake.
                            DSet.Relations.Add("PointBackFill", PointsDataTab.Columns("PointId"), BackFillDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(WaterVolumesDataTab) = False Then

                        If DSet.Tables.Contains("WaterVolumes") = False Then

                            If AddPrimaryKey = True Then

                                WaterVolumesDataTab.PrimaryKey = {WaterVolumesDataTab.Columns("ValueId")}

                            End If

                            DSet.Tables.Add(WaterVolumesDataTab)

                            ' Water volumes also hang off the point rather than an intake.
                            DSet.Relations.Add("WaterVolumes", PointsDataTab.Columns("PointId"), WaterVolumesDataTab.Columns("PointId"), False)

                        End If
                    End If

                    If IsNothing(PointPermitsDataTab) = False Then

                        If DSet.Tables.Contains("PointPermits") = False Then

                            If AddPrimaryKey = True Then

                                PointPermitsDataTab.PrimaryKey = {PointPermitsDataTab.Columns("PermitId")}

                            End If

                            DSet.Tables.Add(PointPermitsDataTab)

                            ' PointPermits is a separate table from ProjectPermits; both are keyed
                            ' on PermitId, but each key is enforced only inside its own table.
                            DSet.Relations.Add("PointPermits", PointsDataTab.Columns("PointId"), PointPermitsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' AnalysisSamples is a separate tree from Samples: its own SampleId column is
                    ' the parent for requests, values and remarks, and none of the sample test
                    ' relations above point at it.
                    If IsNothing(AnalysisSamplesDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisSamples") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisSamplesDataTab.PrimaryKey = {AnalysisSamplesDataTab.Columns("SampleId")}

                            End If

                            DSet.Tables.Add(AnalysisSamplesDataTab)

                            DSet.Relations.Add("PointAnalysisSamples", PointsDataTab.Columns("PointId"), AnalysisSamplesDataTab.Columns("PointId"), False)

                            If IsNothing(AnalysisRequestsDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisRequests") = False Then

                                    If AddPrimaryKey = True Then

                                        AnalysisRequestsDataTab.PrimaryKey = {AnalysisRequestsDataTab.Columns("RequestId")}

                                    End If

                                    DSet.Tables.Add(AnalysisRequestsDataTab)

                                    ' Requests, values and remarks all join an analysis sample by
                                    ' SampleId, so an AnalysisSamples row with SampleId 40 and a
                                    ' Samples row with SampleId 40 are unrelated in DSet.
                                    DSet.Relations.Add("AnalysisSampleAnalysisRequests", AnalysisSamplesDataTab.Columns("SampleId"), AnalysisRequestsDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(AnalysisValuesDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisValues") = False Then

                                    If AddPrimaryKey = True Then

                                        ' Analysis values are keyed on AnalysisId rather than on a
                                        ' ValueId.
                                        AnalysisValuesDataTab.PrimaryKey = {AnalysisValuesDataTab.Columns("AnalysisId")}

                                    End If

                                    DSet.Tables.Add(AnalysisValuesDataTab)

                                    DSet.Relations.Add("AnalysisSampleAnalysisValues", AnalysisSamplesDataTab.Columns("SampleId"), AnalysisValuesDataTab.Columns("SampleId"), False)

                                End If
                            End If

                            If IsNothing(AnalysisRemarksDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisRemarks") = False Then

                                    If AddPrimaryKey = True Then

                                        AnalysisRemarksDataTab.PrimaryKey = {AnalysisRemarksDataTab.Columns("RemarkId")}

                                    End If

                                    DSet.Tables.Add(AnalysisRemarksDataTab)

                                    DSet.Relations.Add("AnalysisSampleAnalysisRemarks", AnalysisSamplesDataTab.Columns("SampleId"), AnalysisRemarksDataTab.Columns("SampleId"), False)

                                End If
                            End If

                        End If
                    End If

                    If IsNothing(AnalysisAmberValuesDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisAmberValues") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisAmberValuesDataTab.PrimaryKey = {AnalysisAmberValuesDataTab.Columns("ValueId")}

                            End If

                            DSet.Tables.Add(AnalysisAmberValuesDataTab)

                            ' Amber values join the point directly by PointId, not an analysis
                            ' sample.
                            DSet.Relations.Add("PointAnalysisAmberValues", PointsDataTab.Columns("PointId"), AnalysisAmberValuesDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' AnalysisUnits, AnalysisLimits, AnalysisParameters and AnalysisGroups are
                    ' placed in the Points branch but get no relation to Points. They are attached
                    ' only on a call that adds Points, and only their own child tables link to
                    ' them.
                    If IsNothing(AnalysisUnitsDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisUnits") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisUnitsDataTab.PrimaryKey = {AnalysisUnitsDataTab.Columns("UnitId")}

                            End If

                            DSet.Tables.Add(AnalysisUnitsDataTab)

                            If IsNothing(AnalysisUnitConversionsDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisUnitConversions") = False Then

                                    If AddPrimaryKey = True Then

                                        ' The key spans both unit columns, allowing one conversion
                                        ' per ordered pair: rows 1 to 2 and 1 to 3 can coexist, a
                                        ' second 1 to 2 row cannot, and 2 to 1 counts as a
                                        ' different pair.
                                        AnalysisUnitConversionsDataTab.PrimaryKey = {AnalysisUnitConversionsDataTab.Columns("FromUnitId"),
                                                                                     AnalysisUnitConversionsDataTab.Columns("ToUnitId")}

                                    End If

                                    DSet.Tables.Add(AnalysisUnitConversionsDataTab)

                                    ' Only FromUnitId takes part in the relation, so GetChildRows
                                    ' on unit 1 returns every conversion that starts at unit 1;
                                    ' ToUnitId is not linked back to AnalysisUnits.
                                    DSet.Relations.Add("AnalysisUnitConversions", AnalysisUnitsDataTab.Columns("UnitId"), AnalysisUnitConversionsDataTab.Columns("FromUnitId"), False)

                                End If
                            End If

                        End If
                    End If

                    ' This block has to run before the AnalysisParameters block below, because the
                    ' second parent relation for AnalysisLimitValues is added there only when that
                    ' table is already in DSet.
                    If IsNothing(AnalysisLimitsDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisLimits") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisLimitsDataTab.PrimaryKey = {AnalysisLimitsDataTab.Columns("LimitId")}

                            End If

                            DSet.Tables.Add(AnalysisLimitsDataTab)

                            If IsNothing(AnalysisLimitValuesDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisLimitValues") = False Then

                                    If AddPrimaryKey = True Then

                                        AnalysisLimitValuesDataTab.PrimaryKey = {AnalysisLimitValuesDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(AnalysisLimitValuesDataTab)

                                    ' Limit values join their limit by LimitId; this is the first
                                    ' of two parents the table gets in this method.
                                    DSet.Relations.Add("AnalysisLimitValues", AnalysisLimitsDataTab.Columns("LimitId"), AnalysisLimitValuesDataTab.Columns("LimitId"), False)

                                End If
                            End If

                        End If
                    End If

                    If IsNothing(AnalysisParametersDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisParameters") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisParametersDataTab.PrimaryKey = {AnalysisParametersDataTab.Columns("ParameterId")}

                            End If

                            DSet.Tables.Add(AnalysisParametersDataTab)

                            If IsNothing(AnalysisParameterUnitsDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisParameterUnits") = False Then

                                    If AddPrimaryKey = True Then

                                        ' The key spans ParameterId and MediumId, so a parameter
                                        ' can have one unit row per medium: parameter 8 with
                                        ' medium 1 and with medium 2 are two rows, while a second
                                        ' parameter 8, medium 1 row fails.
                                        AnalysisParameterUnitsDataTab.PrimaryKey = {AnalysisParameterUnitsDataTab.Columns("ParameterId"),
                                                                                    AnalysisParameterUnitsDataTab.Columns("MediumId")}

                                    End If

                                    DSet.Tables.Add(AnalysisParameterUnitsDataTab)

                                    ' Only ParameterId is related back to AnalysisParameters;
                                    ' MediumId is not linked to any table in DSet.
                                    DSet.Relations.Add("AnalysisParameterUnits", AnalysisParametersDataTab.Columns("ParameterId"), AnalysisParameterUnitsDataTab.Columns("ParameterId"), False)

                                End If
                            End If

                            If IsNothing(AnalysisAttachedParametersDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisAttachedParameters") = False Then

                                    If AddPrimaryKey = True Then

                                        AnalysisAttachedParametersDataTab.PrimaryKey = {AnalysisAttachedParametersDataTab.Columns("AttachedId")}

                                    End If

                                    DSet.Tables.Add(AnalysisAttachedParametersDataTab)

                                    ' Attached parameters are keyed on AttachedId and join their
                                    ' parameter by ParameterId.
                                    DSet.Relations.Add("AnalysisAttachedParameters", AnalysisParametersDataTab.Columns("ParameterId"), AnalysisAttachedParametersDataTab.Columns("ParameterId"), False)

                                End If
                            End If

                            If IsNothing(AnalysisLimitValuesDataTab) = False Then

                                ' Unlike the other blocks, this one requires the table to be
                                ' present already, since it does not add AnalysisLimitValues but
                                ' adds a second relation to it. When AnalysisLimitValues is not in
                                ' DSet at this point, no parameter relation is made.
                                If DSet.Tables.Contains("AnalysisLimitValues") = True Then

                                    If AddPrimaryKey = True Then

                                        AnalysisLimitValuesDataTab.PrimaryKey = {AnalysisLimitValuesDataTab.Columns("ValueId")}

                                    End If

                                    ' With this relation each limit value row has two parents, its
                                    ' limit by LimitId and its parameter by ParameterId, and
                                    ' GetParentRow can be called with either relation name.
                                    DSet.Relations.Add("AnalysisParametersAnalysisLimitValues", AnalysisParametersDataTab.Columns("ParameterId"),
                                                       AnalysisLimitValuesDataTab.Columns("ParameterId"), False)


                                End If
                            End If

                        End If
                    End If

                    If IsNothing(AnalysisGroupsDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisGroups") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisGroupsDataTab.PrimaryKey = {AnalysisGroupsDataTab.Columns("GroupId")}

                            End If

                            DSet.Tables.Add(AnalysisGroupsDataTab)

                            If IsNothing(AnalysisGroupParametersDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisGroupParameters") = False Then

                                    If AddPrimaryKey = True Then

                                        ' Group parameters are keyed on AnalysisId alone, so with
                                        ' keys on an AnalysisId can appear only once in the whole
                                        ' table, not once per group.
                                        AnalysisGroupParametersDataTab.PrimaryKey = {AnalysisGroupParametersDataTab.Columns("AnalysisId")}

                                    End If

                                    DSet.Tables.Add(AnalysisGroupParametersDataTab)

                                    DSet.Relations.Add("AnalysisGroupParameters", AnalysisGroupsDataTab.Columns("GroupId"), AnalysisGroupParametersDataTab.Columns("GroupId"), False)

                                End If
                            End If

                        End If
                    End If

                    If IsNothing(AnalysisPlanningListDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisListPlanning") = False Then

                            If AddPrimaryKey = True Then

                                ' With keys on, the planning list allows only one row per PointId.
                                AnalysisPlanningListDataTab.PrimaryKey = {AnalysisPlanningListDataTab.Columns("PointId")}

                            End If

                            DSet.Tables.Add(AnalysisPlanningListDataTab)

                            ' Although keyed by point, the planning list relates to Projects by
                            ' ProjectId rather than to Points.
                            DSet.Relations.Add("ProjectAnalysisPlanningList", ProjectsDataTab.Columns("ProjectId"), AnalysisPlanningListDataTab.Columns("ProjectId"), False)

                        End If
                    End If

                    If IsNothing(AnalysisPlanningDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisPlanning") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisPlanningDataTab.PrimaryKey = {AnalysisPlanningDataTab.Columns("PlannedId")}

                            End If

                            DSet.Tables.Add(AnalysisPlanningDataTab)

                            ' Planning rows link to a point and own planning group rows, which
                            ' join them by PlannedId.
                            DSet.Relations.Add("PointAnalysisPlanning", PointsDataTab.Columns("PointId"), AnalysisPlanningDataTab.Columns("PointId"), False)

                            If IsNothing(AnalysisPlanningGroupsDataTab) = False Then

                                If DSet.Tables.Contains("AnalysisPlanningGroups") = False Then

                                    If AddPrimaryKey = True Then

                                        AnalysisPlanningGroupsDataTab.PrimaryKey = {AnalysisPlanningGroupsDataTab.Columns("PlannedGroupId")}

                                    End If

                                    DSet.Tables.Add(AnalysisPlanningGroupsDataTab)

                                    DSet.Relations.Add("AnalysisPlanningGroups", AnalysisPlanningDataTab.Columns("PlannedId"), AnalysisPlanningGroupsDataTab.Columns("PlannedId"), False)

                                End If
                            End If

                        End If
                    End If

                    If IsNothing(AnalysisPlanningYearsDataTab) = False Then

                        If DSet.Tables.Contains("AnalysisPlanningYear") = False Then

                            If AddPrimaryKey = True Then

                                AnalysisPlanningYearsDataTab.PrimaryKey = {AnalysisPlanningYearsDataTab.Columns("PlanningYearId")}

                            End If

                            DSet.Tables.Add(AnalysisPlanningYearsDataTab)

                            ' Planning years get two parent relations, one to Projects by
                            ' ProjectId and one to Points by PointId, so a row can be reached from
                            ' either side.
                            DSet.Relations.Add("ProjectAnalysisPlanningYears", ProjectsDataTab.Columns("ProjectId"), AnalysisPlanningYearsDataTab.Columns("ProjectId"), False)

                            DSet.Relations.Add("PointAnalysisPlanningYears", PointsDataTab.Columns("PointId"), AnalysisPlanningYearsDataTab.Columns("PointId"), False)

                        End If
                    End If

                    ' These are point documents, separate from ProjectDocuments; items and
                    ' revisions join a document by DocumentId.
                    If IsNothing(DocumentsDataTab) = False Then

                        If DSet.Tables.Contains("Documents") = False Then


                            If AddPrimaryKey = True Then

                                DocumentsDataTab.PrimaryKey = {DocumentsDataTab.Columns("DocumentId")}

                            End If

                            DSet.Tables.Add(DocumentsDataTab)

                            DSet.Relations.Add("PointDocuments", PointsDataTab.Columns("PointId"), DocumentsDataTab.Columns("PointId"), False)

                            If IsNothing(DocumentItemsDataTab) = False Then

                                If DSet.Tables.Contains("DocumentItems") = False Then

                                    If AddPrimaryKey = True Then

                                        DocumentItemsDataTab.PrimaryKey = {DocumentItemsDataTab.Columns("ItemId")}

                                    End If

                                    DSet.Tables.Add(DocumentItemsDataTab)

                                    DSet.Relations.Add("DocumentItems", DocumentsDataTab.Columns("DocumentId"), DocumentItemsDataTab.Columns("DocumentId"), False)

                                End If
                            End If


                            If IsNothing(DocumentRevisionsDataTab) = False Then

                                If DSet.Tables.Contains("DocumentRevisions") = False Then

                                    If AddPrimaryKey = True Then

                                        DocumentRevisionsDataTab.PrimaryKey = {DocumentRevisionsDataTab.Columns("RevisionId")}

                                    End If

                                    DSet.Tables.Add(DocumentRevisionsDataTab)

                                    ' Revisions sit beside items as a second child of the same
                                    ' document, so one document can have rows in both tables.
                                    DSet.Relations.Add("DocumentRevisions", DocumentsDataTab.Columns("DocumentId"), DocumentRevisionsDataTab.Columns("DocumentId"), False)

                                End If
                            End If


                        End If
                    End If

                    ' Measurements join a point by PointId and own value rows, which join back by
                    ' MeasurementId.
                    If IsNothing(MeasurementsDataTab) = False Then

                        If DSet.Tables.Contains("Measurements") = False Then

                            If AddPrimaryKey = True Then

                                MeasurementsDataTab.PrimaryKey = {MeasurementsDataTab.Columns("MeasurementId")}

                            End If

                            DSet.Tables.Add(MeasurementsDataTab)

                            DSet.Relations.Add("PointMeasurements", PointsDataTab.Columns("PointId"), MeasurementsDataTab.Columns("PointId"), False)

                            If IsNothing(MeasurementValuesDataTab) = False Then

                                If DSet.Tables.Contains("MeasurementData") = False Then

                                    If AddPrimaryKey = True Then

                                        MeasurementValuesDataTab.PrimaryKey = {MeasurementValuesDataTab.Columns("ValueId")}

                                    End If

                                    DSet.Tables.Add(MeasurementValuesDataTab)

                                    DSet.Relations.Add("MeasurementValues", MeasurementsDataTab.Columns("MeasurementId"), MeasurementValuesDataTab.Columns("MeasurementId"), False)

                                End If
                            End If


                        End If
                    End If

                    If IsNothing(PointEventsDataTab) = False Then

                        If DSet.Tables.Contains("PointEvents") = False Then

                            If AddPrimaryKey = True Then

                                PointEventsDataTab.PrimaryKey = {PointEventsDataTab.Columns("EventId")}

                            End If

                            DSet.Tables.Add(PointEventsDataTab)

                            ' PointEvents is the last point-level child; after it the Points
                            ' branch closes.
                            DSet.Relations.Add("PointEvents", PointsDataTab.Columns("PointId"), PointEventsDataTab.Columns("PointId"), False)

                        End If
                    End If

                End If
            End If

            ' From here the blocks are top-level again and run whether or not Points was added on
            ' this call. Alignments, Areas, Sections, Surfaces, Constructions, Models and
            ' Selections each relate to Projects by ProjectId and own their child tables.
            If IsNothing(AlignmentsDataTab) = False Then

                If DSet.Tables.Contains("Alignments") = False Then

                    If AddPrimaryKey = True Then

                        AlignmentsDataTab.PrimaryKey = {AlignmentsDataTab.Columns("AlignmentId")}

                    End If

                    ' Alignments is added before its relation to Projects and before its vertices
                    ' and events, which name it as their parent.
                    DSet.Tables.Add(AlignmentsDataTab)

                    DSet.Relations.Add("ProjectAlignments", ProjectsDataTab.Columns("ProjectId"), AlignmentsDataTab.Columns("ProjectId"), False)

                    If IsNothing(AlignmentVerticesDataTab) = False Then

                        If DSet.Tables.Contains("AlignmentVertices") = False Then

                            If AddPrimaryKey = True Then

                                AlignmentVerticesDataTab.PrimaryKey = {AlignmentVerticesDataTab.Columns("VertexId")}

                            End If

                            DSet.Tables.Add(AlignmentVerticesDataTab)

                            ' Alignment vertices and events both join an alignment by AlignmentId.
                            DSet.Relations.Add("AlignmentVertices", AlignmentsDataTab.Columns("AlignmentId"), AlignmentVerticesDataTab.Columns("AlignmentId"), False)

                        End If
                    End If

                    If IsNothing(AlignmentEventsDataTab) = False Then

                        If DSet.Tables.Contains("AlignmentEvents") = False Then

                            If AddPrimaryKey = True Then

                                AlignmentEventsDataTab.PrimaryKey = {AlignmentEventsDataTab.Columns("EventId")}

                            End If

                            DSet.Tables.Add(AlignmentEventsDataTab)

                            DSet.Relations.Add("AlignmentEvents", AlignmentsDataTab.Columns("AlignmentId"), AlignmentEventsDataTab.Columns("AlignmentId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(AreasDataTab) = False Then

                If DSet.Tables.Contains("Areas") = False Then

                    If AddPrimaryKey = True Then

                        ' Areas carry vertex rows keyed on VertexId, the same column name used by
                        ' alignment and construction vertices; each key applies only inside its
                        ' own table.
                        AreasDataTab.PrimaryKey = {AreasDataTab.Columns("AreaId")}

                    End If

                    DSet.Tables.Add(AreasDataTab)

                    DSet.Relations.Add("ProjectAreas", ProjectsDataTab.Columns("ProjectId"), AreasDataTab.Columns("ProjectId"), False)

                    If IsNothing(AreaVerticesDataTab) = False Then

                        If DSet.Tables.Contains("AreaVertices") = False Then

                            If AddPrimaryKey = True Then

                                AreaVerticesDataTab.PrimaryKey = {AreaVerticesDataTab.Columns("VertexId")}

                            End If

                            DSet.Tables.Add(AreaVerticesDataTab)

                            DSet.Relations.Add("AreaVertices", AreasDataTab.Columns("AreaId"), AreaVerticesDataTab.Columns("AreaId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(SectionsDataTab) = False Then

                If DSet.Tables.Contains("Sections") = False Then

                    If AddPrimaryKey = True Then

                        SectionsDataTab.PrimaryKey = {SectionsDataTab.Columns("SectionId")}

                    End If

                    ' Section points and section surface values both join a section by SectionId.
                    DSet.Tables.Add(SectionsDataTab)

                    DSet.Relations.Add("ProjectSections", ProjectsDataTab.Columns("ProjectId"), SectionsDataTab.Columns("ProjectId"), False)

                    If IsNothing(SectionPointsDataTab) = False Then

                        If DSet.Tables.Contains("SectionPoints") = False Then

                            If AddPrimaryKey = True Then

                                SectionPointsDataTab.PrimaryKey = {SectionPointsDataTab.Columns("SectionPointId")}

                            End If

                            DSet.Tables.Add(SectionPointsDataTab)

                            DSet.Relations.Add("SectionPoints", SectionsDataTab.Columns("SectionId"), SectionPointsDataTab.Columns("SectionId"), False)

                        End If
                    End If

                    If IsNothing(SectionSurfaceValuesDataTab) = False Then

                        If DSet.Tables.Contains("SectionSurfaceValues") = False Then

                            If AddPrimaryKey = True Then

                                SectionSurfaceValuesDataTab.PrimaryKey = {SectionSurfaceValuesDataTab.Columns("ValueId")}

                            End If

                            DSet.Tables.Add(SectionSurfaceValuesDataTab)

                            DSet.Relations.Add("SectionSurfaceValues", SectionsDataTab.Columns("SectionId"), SectionSurfaceValuesDataTab.Columns("SectionId"), False)

                        End If
                    End If


                End If
            End If

            ' Surfaces own values, layers and data sources; all three join by SurfaceId, each
            ' independently of the others.
            If IsNothing(SurfacesDataTab) = False Then

                If DSet.Tables.Contains("Surfaces") = False Then

                    If AddPrimaryKey = True Then

                        SurfacesDataTab.PrimaryKey = {SurfacesDataTab.Columns("SurfaceId")}

                    End If

                    DSet.Tables.Add(SurfacesDataTab)

                    DSet.Relations.Add("ProjectSurfaces", ProjectsDataTab.Columns("ProjectId"), SurfacesDataTab.Columns("ProjectId"), False)

                    If IsNothing(SurfaceValuesDataTab) = False Then

                        If DSet.Tables.Contains("SurfaceValues") = False Then

                            If AddPrimaryKey = True Then

                                SurfaceValuesDataTab.PrimaryKey = {SurfaceValuesDataTab.Columns("ValueId")}

                            End If

                            DSet.Tables.Add(SurfaceValuesDataTab)

                            DSet.Relations.Add("SurfaceValues", SurfacesDataTab.Columns("SurfaceId"), SurfaceValuesDataTab.Columns("SurfaceId"), False)

                        End If
                    End If

                    If IsNothing(SurfaceLayersDataTab) = False Then

                        If DSet.Tables.Contains("SurfaceLayers") = False Then

                            If AddPrimaryKey = True Then

                                SurfaceLayersDataTab.PrimaryKey = {SurfaceLayersDataTab.Columns("SurfaceLayerId")}

                            End If

                            DSet.Tables.Add(SurfaceLayersDataTab)

                            DSet.Relations.Add("SurfaceLayers", SurfacesDataTab.Columns("SurfaceId"), SurfaceLayersDataTab.Columns("SurfaceId"), False)

                        End If
                    End If

                    If IsNothing(SurfaceDataSourcesDataTab) = False Then

                        If DSet.Tables.Contains("SurfaceDataSources") = False Then

                            If AddPrimaryKey = True Then

                                SurfaceDataSourcesDataTab.PrimaryKey = {SurfaceDataSourcesDataTab.Columns("DataSourceId")}

                            End If

                            DSet.Tables.Add(SurfaceDataSourcesDataTab)

                            DSet.Relations.Add("SurfaceDataSources", SurfacesDataTab.Columns("SurfaceId"), SurfaceDataSourcesDataTab.Columns("SurfaceId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(ConstructionsDataTab) = False Then

                If DSet.Tables.Contains("Constructions") = False Then

                    If AddPrimaryKey = True Then

                        ConstructionsDataTab.PrimaryKey = {ConstructionsDataTab.Columns("ConstructionId")}

                    End If

                    DSet.Tables.Add(ConstructionsDataTab)

                    DSet.Relations.Add("ProjectConstructions", ProjectsDataTab.Columns("ProjectId"), ConstructionsDataTab.Columns("ProjectId"), False)

                    If IsNothing(ConstructionVerticesDataTab) = False Then

                        If DSet.Tables.Contains("ConstructionVertices") = False Then

                            If AddPrimaryKey = True Then

                                ConstructionVerticesDataTab.PrimaryKey = {ConstructionVerticesDataTab.Columns("VertexId")}

                            End If

                            DSet.Tables.Add(ConstructionVerticesDataTab)

                            ' Construction vertices join a construction by ConstructionId.
                            DSet.Relations.Add("ConstructionVertices", ConstructionsDataTab.Columns("ConstructionId"), ConstructionVerticesDataTab.Columns("ConstructionId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(ModelsDataTab) = False Then

                If DSet.Tables.Contains("Models") = False Then

                    If AddPrimaryKey = True Then

                        ModelsDataTab.PrimaryKey = {ModelsDataTab.Columns("ModelId")}

                    End If

                    DSet.Tables.Add(ModelsDataTab)

                    ' Models own blocks and files directly by ModelId; cells and cell layers sit
                    ' further down the chain.
                    DSet.Relations.Add("ProjectModels", ProjectsDataTab.Columns("ProjectId"), ModelsDataTab.Columns("ProjectId"), False)

                    If IsNothing(ModelBlocksDataTab) = False Then

                        If DSet.Tables.Contains("ModelBlocks") = False Then

                            If AddPrimaryKey = True Then

                                ModelBlocksDataTab.PrimaryKey = {ModelBlocksDataTab.Columns("BlockId")}

                            End If

                            DSet.Tables.Add(ModelBlocksDataTab)

                            DSet.Relations.Add("ModelBlocks", ModelsDataTab.Columns("ModelId"), ModelBlocksDataTab.Columns("ModelId"), False)

                        End If
                    End If

                    If IsNothing(ModelCellsDataTab) = False Then

                        If DSet.Tables.Contains("ModelCells") = False Then

                            If AddPrimaryKey = True Then

                                ModelCellsDataTab.PrimaryKey = {ModelCellsDataTab.Columns("CellId")}

                            End If

                            DSet.Tables.Add(ModelCellsDataTab)

                            ' Cells join a block, not the model, so the chain is model, block,
                            ' cell, cell layer.
                            DSet.Relations.Add("ModelBlockCells", ModelBlocksDataTab.Columns("BlockId"), ModelCellsDataTab.Columns("BlockId"), False)

                            If IsNothing(ModelCellLayersDataTab) = False Then

                                If DSet.Tables.Contains("ModelCellLayers") = False Then

                                    If AddPrimaryKey = True Then

                                        ModelCellLayersDataTab.PrimaryKey = {ModelCellLayersDataTab.Columns("CellLayerId")}

                                    End If

                                    DSet.Tables.Add(ModelCellLayersDataTab)

                                    ' Cell layers are the fourth level of the model chain and join
                                    ' a cell by CellId.
                                    DSet.Relations.Add("ModelCellLayers", ModelCellsDataTab.Columns("CellId"), ModelCellLayersDataTab.Columns("CellId"), False)

                                End If
                            End If


                        End If
                    End If

                    If IsNothing(ModelFilesDataTab) = False Then

                        If DSet.Tables.Contains("ModelFiles") = False Then

                            If AddPrimaryKey = True Then

                                ModelFilesDataTab.PrimaryKey = {ModelFilesDataTab.Columns("FileId")}

                            End If

                            DSet.Tables.Add(ModelFilesDataTab)

                            ' Model files join the model directly by ModelId, beside the blocks.
                            DSet.Relations.Add("ModelFiles", ModelsDataTab.Columns("ModelId"), ModelFilesDataTab.Columns("ModelId"), False)

                        End If
                    End If

                End If
            End If

            If IsNothing(SelectionsDataTab) = False Then

                If DSet.Tables.Contains("Selections") = False Then

                    If AddPrimaryKey = True Then

                        SelectionsDataTab.PrimaryKey = {SelectionsDataTab.Columns("SelectionId")}

                    End If

                    DSet.Tables.Add(SelectionsDataTab)

                    ' Selections relate to Projects by ProjectId and own the selection id rows
                    ' below.
                    DSet.Relations.Add("ProjectSelections", ProjectsDataTab.Columns("ProjectId"), SelectionsDataTab.Columns("ProjectId"), False)

                    If IsNothing(SelectionIdsDataTab) = False Then

                        If DSet.Tables.Contains("SelectionIdsDataTab") = False Then

                            If AddPrimaryKey = True Then

                                ' The key spans SelectionId and Id, so one selection lists each Id
                                ' once: selection 3 may hold Ids 10 and 11, and selection 4 may
                                ' also hold 10, but a second row for selection 3 with Id 10 fails.
                                SelectionIdsDataTab.PrimaryKey = {SelectionIdsDataTab.Columns("SelectionId"),
                                                                  SelectionIdsDataTab.Columns("Id")}

                            End If

                            DSet.Tables.Add(SelectionIdsDataTab)

                            ' Only SelectionId is related to Selections; the Id column is not
                            ' linked to any table in DSet.
                            DSet.Relations.Add("SelectionIds", SelectionsDataTab.Columns("SelectionId"), SelectionIdsDataTab.Columns("SelectionId"), False)

                        End If
                    End If

                End If
            End If

        Catch ex As Exception
            ' The exception text, stack trace included, is shown in a modal message box, and the
            ' method then returns normally, so callers cannot tell from the call itself that the
            ' build stopped early.
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
