' Empties the point data set's table collection after first making sure each table field of
' PointDataSet points at the matching DataTable. ClearDataSet works through a fixed list of table
' names. For every field that is still Nothing and whose name exists in DSet, it stores that table
' from DSet, and then it removes all tables from DSet with a single Clear call. The order matters:
' the fields must be filled before the Clear, because afterwards DSet holds no table to look up.
' Fields that were already set are left as they are, and any exception ends the work and is shown
' to the user in a message box instead of being passed to the caller.
Option Strict Off
Option Explicit On

Imports DBUtilities
Imports LogUtilities
Imports ProjectionUtilities
Imports SystemUtilities2
Imports Utilities

Partial Public Class PointDataSet

#Region " Methods "

#Region " Data Set "

    ''' <summary>
    ''' Takes no input and returns nothing; its whole effect is on DSet and on the table fields of
    ''' the class. On a set with no tables, every Contains check is False, no field changes and the
    ''' Clear does nothing. If DSet itself is Nothing, the first DSet.Tables access throws, the
    ''' message box appears and nothing is cleared. Because errors are only shown, a caller cannot
    ''' tell from the call whether the set was emptied.
    ''' </summary>
    Public Sub ClearDataSet()

        'Purpose: Delete all data from a dataset

        Try
            'ensure that table pointers are set for real datatables
            If IsNothing(CompaniesDataTab) And DSet.Tables.Contains("Companies") Then CompaniesDataTab = DSet.Tables("Companies")
            ' Every line here follows one pattern. The And operator evaluates both sides, so
            ' DSet.Tables.Contains runs even when the field is already set, but the assignment
            ' happens only when the field is Nothing and the name exists. For example, with
            ' MunicipalitiesDataTab = Nothing and a table named Municipalities in DSet, the field
            ' gets that table. If the field already holds a table, it keeps that table even when
            ' DSet contains a different one with the same name.
            If IsNothing(MunicipalitiesDataTab) And DSet.Tables.Contains("Municipalities") Then MunicipalitiesDataTab = DSet.Tables("Municipalities")
            ' The lines are independent of one another: each reads DSet and writes only its own
            ' field, so their order can change without effect. A name that is absent from DSet
            ' leaves its field as Nothing instead of raising an error.
            If IsNothing(ProjectsDataTab) And DSet.Tables.Contains("Projects") Then ProjectsDataTab = DSet.Tables("Projects")
            ' Tables are matched only by the string literal. If a table in DSet is renamed without
            ' changing the literal here, the field stays unfilled and the table is still removed
            ' by the Clear.
            If IsNothing(ProjectSummaryDataTab) And DSet.Tables.Contains("ProjectSummary") Then ProjectSummaryDataTab = DSet.Tables("ProjectSummary")
            If IsNothing(ProjectConditionsDataTab) And DSet.Tables.Contains("ProjectConditions") Then ProjectConditionsDataTab = DSet.Tables("ProjectConditions")
            If IsNothing(ProjectPhasesDataTab) And DSet.Tables.Contains("ProjectPhases") Then ProjectPhasesDataTab = DSet.Tables("ProjectPhases")
            If IsNothing(ProjectDocumentsDataTab) And DSet.Tables.Contains("ProjectDocuments") Then ProjectDocumentsDataTab = DSet.Tables("ProjectDocuments")
            If IsNothing(AquifersDataTab) And DSet.Tables.Contains("Aquifers") Then AquifersDataTab = DSet.Tables("Aquifers")
            ' Parent and child tables, such as Alignments and AlignmentVertices, are handled
            ' alike. No relation between them is read or needed here, because no rows are touched,
            ' only table references.
            If IsNothing(AlignmentsDataTab) And DSet.Tables.Contains("Alignments") Then AlignmentsDataTab = DSet.Tables("Alignments")
            If IsNothing(AlignmentVerticesDataTab) And DSet.Tables.Contains("AlignmentVertices") Then AlignmentVerticesDataTab = DSet.Tables("AlignmentVertices")
            If IsNothing(AlignmentEventsDataTab) And DSet.Tables.Contains("AlignmentEvents") Then AlignmentEventsDataTab = DSet.Tables("AlignmentEvents")
            If IsNothing(AreasDataTab) And DSet.Tables.Contains("Areas") Then AreasDataTab = DSet.Tables("Areas")
            If IsNothing(AreaVerticesDataTab) And DSet.Tables.Contains("AreaVertices") Then AreaVerticesDataTab = DSet.Tables("AreaVertices")
            ' IsNothing is True only when the field holds no reference at all. A field that points
            ' at an empty table is not Nothing, so it is not refreshed from DSet.
            If IsNothing(SectionsDataTab) And DSet.Tables.Contains("Sections") Then SectionsDataTab = DSet.Tables("Sections")
            If IsNothing(SectionPointsDataTab) And DSet.Tables.Contains("SectionPoints") Then SectionPointsDataTab = DSet.Tables("SectionPoints")
            If IsNothing(SectionSurfaceValuesDataTab) And DSet.Tables.Contains("SectionSurfaceValues") Then SectionSurfaceValuesDataTab = DSet.Tables("SectionSurfaceValues")
            If IsNothing(SelectionsDataTab) And DSet.Tables.Contains("Selections") Then SelectionsDataTab = DSet.Tables("Selections")
            If IsNothing(SelectionIdsDataTab) And DSet.Tables.Contains("SelectionIds") Then SelectionIdsDataTab = DSet.Tables("SelectionIds")
            If IsNothing(SurfacesDataTab) And DSet.Tables.Contains("Surfaces") Then SurfacesDataTab = DSet.Tables("Surfaces")
            ' The work done here grows with the number of listed names, since each line costs at
            ' most one name lookup and one indexer call. Row counts play no part.
            If IsNothing(ConstantsDataTab) And DSet.Tables.Contains("Constants") Then ConstantsDataTab = DSet.Tables("Constants")
            ' The indexer DSet.Tables(name) is reached only after Contains has found the name, so
            ' no lookup of a missing name is attempted.
            If IsNothing(PointTypesDataTab) And DSet.Tables.Contains("PointTypes") Then PointTypesDataTab = DSet.Tables("PointTypes")
            If IsNothing(PointPurposesDataTab) And DSet.Tables.Contains("PointPurposes") Then PointPurposesDataTab = DSet.Tables("PointPurposes")
            If IsNothing(PointMethodsDataTab) And DSet.Tables.Contains("PointMethods") Then PointMethodsDataTab = DSet.Tables("PointMethods")
            If IsNothing(PointUsesDataTab) And DSet.Tables.Contains("PointUses") Then PointUsesDataTab = DSet.Tables("PointUses")
            If IsNothing(VanesDataTab) And DSet.Tables.Contains("Vanes") Then VanesDataTab = DSet.Tables("Vanes")
            If IsNothing(VaneCodesDataTab) And DSet.Tables.Contains("VaneCodes") Then VaneCodesDataTab = DSet.Tables("VaneCodes")
            If IsNothing(HydrometersDataTab) And DSet.Tables.Contains("Hydrometers") Then HydrometersDataTab = DSet.Tables("Hydrometers")
            If IsNothing(VibrationFormsDataTab) And DSet.Tables.Contains("VibrationForms") Then VibrationFormsDataTab = DSet.Tables("VibrationForms")
            ' The fields are members of the class, so values written here outlast the call and are
            ' what the other methods of PointDataSet see as the current tables.
            If IsNothing(PointsDataTab) And DSet.Tables.Contains("Points") Then PointsDataTab = DSet.Tables("Points")
            If IsNothing(SampleTypesDataTab) And DSet.Tables.Contains("SampleTypes") Then SampleTypesDataTab = DSet.Tables("SampleTypes")
            If IsNothing(SamplesDataTab) And DSet.Tables.Contains("Samples") Then SamplesDataTab = DSet.Tables("Samples")
            If IsNothing(InterpretationsDataTab) And DSet.Tables.Contains("Interpretations") Then InterpretationsDataTab = DSet.Tables("Interpretations")
            If IsNothing(LayerSeriesDataTab) And DSet.Tables.Contains("LayerSeries") Then LayerSeriesDataTab = DSet.Tables("LayerSeries")
            If IsNothing(LayersDataTab) And DSet.Tables.Contains("Layers") Then LayersDataTab = DSet.Tables("Layers")
            If IsNothing(StrataDataTab) And DSet.Tables.Contains("Strata") Then StrataDataTab = DSet.Tables("Strata")
            If IsNothing(FieldLogsDataTab) And DSet.Tables.Contains("FieldLogs") Then FieldLogsDataTab = DSet.Tables("FieldLogs")
            If IsNothing(CasingsDataTab) And DSet.Tables.Contains("Casings") Then CasingsDataTab = DSet.Tables("Casings")
            If IsNothing(HoleDiametersDataTab) And DSet.Tables.Contains("HoleDiameters") Then HoleDiametersDataTab = DSet.Tables("HoleDiameters")
            If IsNothing(DrillingObservationsDataTab) And DSet.Tables.Contains("DrillingObservations") Then DrillingObservationsDataTab = DSet.Tables("DrillingObservations")
            If IsNothing(CPTInterpretationsDataTab) And DSet.Tables.Contains("CPTInterpretations") Then CPTInterpretationsDataTab = DSet.Tables("CPTInterpretations")
            If IsNothing(CPTInterpretationLayersDataTab) And DSet.Tables.Contains("CPTInterpretationLayers") Then CPTInterpretationLayersDataTab = DSet.Tables("CPTInterpretationLayers")
            If IsNothing(CPTInterpretationValuesDataTab) And DSet.Tables.Contains("CPTInterpretationValues") Then CPTInterpretationValuesDataTab = DSet.Tables("CPTInterpretationValues")
            If IsNothing(CPTSettingsDataTab) And DSet.Tables.Contains("CPTSettings") Then CPTSettingsDataTab = DSet.Tables("CPTSettings")
            If IsNothing(CPTConesDataTab) And DSet.Tables.Contains("CPTCones") Then CPTConesDataTab = DSet.Tables("CPTCones")
            If IsNothing(CPTPushDataTab) And DSet.Tables.Contains("CPTPush") Then CPTPushDataTab = DSet.Tables("CPTPush")
            If IsNothing(CPTDataTab) And DSet.Tables.Contains("CPTData") Then CPTDataTab = DSet.Tables("CPTData")
            If IsNothing(DPTDataTab) And DSet.Tables.Contains("DPTData") Then DPTDataTab = DSet.Tables("DPTData")
            If IsNothing(GLogsDataTab) And DSet.Tables.Contains("GLogs") Then GLogsDataTab = DSet.Tables("GLogs")
            If IsNothing(GLogValuesDataTab) And DSet.Tables.Contains("GLogValues") Then GLogValuesDataTab = DSet.Tables("GLogValues")
            If IsNothing(GLogFeaturesDataTab) And DSet.Tables.Contains("GLogFeatures") Then GLogFeaturesDataTab = DSet.Tables("GLogFeatures")
            If IsNothing(ProjectSummaryDataTab) And DSet.Tables.Contains("ProjectSummary") Then ProjectSummaryDataTab = DSet.Tables("ProjectSummary")
            If IsNothing(PointSummaryDataTab) And DSet.Tables.Contains("PointSummary") Then PointSummaryDataTab = DSet.Tables("PointSummary")
            ' A table in DSet whose name is not in this list is still removed by the Clear below,
            ' but no field keeps a pointer to it afterwards.
            If IsNothing(SPTDataTab) And DSet.Tables.Contains("SPTData") Then SPTDataTab = DSet.Tables("SPTData")
            If IsNothing(PenetrationTestsDataTab) And DSet.Tables.Contains("PenetrationTests") Then PenetrationTestsDataTab = DSet.Tables("PenetrationTests")
            If IsNothing(InsituVaneTestsDataTab) And DSet.Tables.Contains("InsituVaneTests") Then InsituVaneTestsDataTab = DSet.Tables("InsituVaneTests")
            If IsNothing(ClassificationTestsDataTab) And DSet.Tables.Contains("ClassificationTests") Then ClassificationTestsDataTab = DSet.Tables("ClassificationTests")
            If IsNothing(PlasticityTestValuesDataTab) And DSet.Tables.Contains("PlasticityTestValues") Then PlasticityTestValuesDataTab = DSet.Tables("PlasticityTestValues")
            If IsNothing(EMMTestValuesDataTab) And DSet.Tables.Contains("EMMTestValues") Then EMMTestValuesDataTab = DSet.Tables("EMMTestValues")
            If IsNothing(LabVaneTestsDataTab) And DSet.Tables.Contains("LabVaneTests") Then LabVaneTestsDataTab = DSet.Tables("LabVaneTests")
            If IsNothing(PointLoadTestsDataTab) And DSet.Tables.Contains("PointLoadTests") Then PointLoadTestsDataTab = DSet.Tables("PointLoadTests")
            If IsNothing(DSSTestsDataTab) And DSet.Tables.Contains("DSSTests") Then DSSTestsDataTab = DSet.Tables("DSSTests")
            If IsNothing(DSSTestValuesDataTab) And DSet.Tables.Contains("DSSTestValues") Then DSSTestValuesDataTab = DSet.Tables("DSSTestValues")
            If IsNothing(UCTDataTab) And DSet.Tables.Contains("UCTData") Then UCTDataTab = DSet.Tables("UCTData")
            If IsNothing(UCTValuesDataTab) And DSet.Tables.Contains("UCTValues") Then UCTValuesDataTab = DSet.Tables("UCTValues")
            If IsNothing(ShearBoxTestsDataTab) And DSet.Tables.Contains("ShearBoxTests") Then ShearBoxTestsDataTab = DSet.Tables("ShearBoxTests")
            If IsNothing(ShearBoxTestValuesDataTab) And DSet.Tables.Contains("ShearBoxTestValues") Then ShearBoxTestValuesDataTab = DSet.Tables("ShearBoxTestValues")
            If IsNothing(AbrasionTestsDataTab) And DSet.Tables.Contains("AbrasionTests") Then AbrasionTestsDataTab = DSet.Tables("AbrasionTests")
            If IsNothing(BrazilianTestsDataTab) And DSet.Tables.Contains("BrazilianTests") Then BrazilianTestsDataTab = DSet.Tables("BrazilianTests")
            If IsNothing(SwellTestsDataTab) And DSet.Tables.Contains("SwellTests") Then SwellTestsDataTab = DSet.Tables("SwellTests")
            If IsNothing(TriaxialTestsDataTab) And DSet.Tables.Contains("TriaxialTests") Then TriaxialTestsDataTab = DSet.Tables("TriaxialTests")
            If IsNothing(TriaxialTestStagesDataTab) And DSet.Tables.Contains("TriaxialTestStages") Then TriaxialTestStagesDataTab = DSet.Tables("TriaxialTestStages")
            If IsNothing(TriaxialTestCurvesDataTab) And DSet.Tables.Contains("TriaxialTestCurves") Then TriaxialTestCurvesDataTab = DSet.Tables("TriaxialTestCurves")
            If IsNothing(ConsolidationTestsDataTab) And DSet.Tables.Contains("ConsolidationTests") Then ConsolidationTestsDataTab = DSet.Tables("ConsolidationTests")
            If IsNothing(ConsolidationTestCurvesDataTab) And DSet.Tables.Contains("ConsolidationTestCurves") Then ConsolidationTestCurvesDataTab = DSet.Tables("ConsolidationTestCurves")
            If IsNothing(FissuresDataTab) And DSet.Tables.Contains("Fissures") Then FissuresDataTab = DSet.Tables("Fissures")
            If IsNothing(IndurationsDataTab) And DSet.Tables.Contains("Indurations") Then IndurationsDataTab = DSet.Tables("Indurations")
            If IsNothing(GrainSizesDataTab) And DSet.Tables.Contains("GrainSizes") Then GrainSizesDataTab = DSet.Tables("GrainSizes")
            If IsNothing(GrainSizeTestsDataTab) And DSet.Tables.Contains("GrainSizeTests") Then GrainSizeTestsDataTab = DSet.Tables("GrainSizeTests")
            If IsNothing(GrainSizeValuesDataTab) And DSet.Tables.Contains("GrainSizeValues") Then GrainSizeValuesDataTab = DSet.Tables("GrainSizeValues")
            If IsNothing(ProctorTestsDataTab) And DSet.Tables.Contains("ProctorTests") Then ProctorTestsDataTab = DSet.Tables("ProctorTests")
            If IsNothing(ProctorTestValuesDataTab) And DSet.Tables.Contains("ProctorTestValues") Then ProctorTestValuesDataTab = DSet.Tables("ProctorTestValues")
            If IsNothing(VibrationTestsDataTab) And DSet.Tables.Contains("VibrationTests") Then VibrationTestsDataTab = DSet.Tables("VibrationTests")
            If IsNothing(VibrationTestValuesDataTab) And DSet.Tables.Contains("VibrationTestValues") Then VibrationTestValuesDataTab = DSet.Tables("VibrationTestValues")
            If IsNothing(IntakesDataTab) And DSet.Tables.Contains("Intakes") Then IntakesDataTab = DSet.Tables("Intakes")
            If IsNothing(BackFillMaterialDataTab) And DSet.Tables.Contains("BackFillMaterial") Then BackFillMaterialDataTab = DSet.Tables("BackFillMaterial")
            If IsNothing(BackFillDataTab) And DSet.Tables.Contains("BackFill") Then BackFillDataTab = DSet.Tables("BackFill")
            ' After the method returns, a field set here refers to a table that is no longer in
            ' DSet. A later call to ClearDataSet skips any field that is not Nothing, so the field
            ' keeps the table captured now even if DSet has since been given a new table with the
            ' same name.
            If IsNothing(WaterLevelsDataTab) And DSet.Tables.Contains("WaterLevels") Then WaterLevelsDataTab = DSet.Tables("WaterLevels")
            If IsNothing(WaterLevelMPsDataTab) And DSet.Tables.Contains("WaterLevelMPs") Then WaterLevelMPsDataTab = DSet.Tables("WaterLevelMPs")
            If IsNothing(WaterVolumesDataTab) And DSet.Tables.Contains("WaterVolumes") Then WaterVolumesDataTab = DSet.Tables("WaterVolumes")
            If IsNothing(PumpingTestsDataTab) And DSet.Tables.Contains("PumpingTests") Then PumpingTestsDataTab = DSet.Tables("PumpingTests")
            If IsNothing(AnalysisAttributesDataTab) And DSet.Tables.Contains("AnalysisAttributes") Then AnalysisAttributesDataTab = DSet.Tables("AnalysisAttributes")
            If IsNothing(AnalysisColorsDataTab) And DSet.Tables.Contains("AnalysisColors") Then AnalysisColorsDataTab = DSet.Tables("AnalysisColors")
            If IsNothing(AnalysisEquipmentsDataTab) And DSet.Tables.Contains("AnalysisEquipments") Then AnalysisEquipmentsDataTab = DSet.Tables("AnalysisEquipments")
            If IsNothing(AnalysisFractionsDataTab) And DSet.Tables.Contains("AnalysisFractions") Then AnalysisFractionsDataTab = DSet.Tables("AnalysisFractions")
            If IsNothing(AnalysisLaboratoriesDataTab) And DSet.Tables.Contains("AnalysisLaboratories") Then AnalysisLaboratoriesDataTab = DSet.Tables("AnalysisLaboratories")
            If IsNothing(AnalysisLooksDataTab) And DSet.Tables.Contains("AnalysisLooks") Then AnalysisLooksDataTab = DSet.Tables("AnalysisLooks")
            If IsNothing(AnalysisMediaDataTab) And DSet.Tables.Contains("AnalysisMedia") Then AnalysisMediaDataTab = DSet.Tables("AnalysisMedia")
            If IsNothing(AnalysisMethodsDataTab) And DSet.Tables.Contains("AnalysisMethods") Then AnalysisMethodsDataTab = DSet.Tables("AnalysisMethods")
            If IsNothing(AnalysisOdeursDataTab) And DSet.Tables.Contains("AnalysisOdeurs") Then AnalysisOdeursDataTab = DSet.Tables("AnalysisOdeurs")
            If IsNothing(AnalysisPackagingsDataTab) And DSet.Tables.Contains("AnalysisPackagings") Then AnalysisPackagingsDataTab = DSet.Tables("AnalysisPackagings")
            If IsNothing(AnalysisParametersDataTab) And DSet.Tables.Contains("AnalysisParameters") Then AnalysisParametersDataTab = DSet.Tables("AnalysisParameters")
            If IsNothing(AnalysisAttachedParametersDataTab) And DSet.Tables.Contains("AnalysisAttachedParameters") Then AnalysisAttachedParametersDataTab = DSet.Tables("AnalysisAttachedParameters")
            If IsNothing(AnalysisPreparationsDataTab) And DSet.Tables.Contains("AnalysisPreparations") Then AnalysisPreparationsDataTab = DSet.Tables("AnalysisPreparations")
            If IsNothing(AnalysisPreservationsDataTab) And DSet.Tables.Contains("AnalysisPreservations") Then AnalysisPreservationsDataTab = DSet.Tables("AnalysisPreservations")
            If IsNothing(AnalysisPurposesDataTab) And DSet.Tables.Contains("AnalysisPurposes") Then AnalysisPurposesDataTab = DSet.Tables("AnalysisPurposes")
            If IsNothing(AnalysisScopesDataTab) And DSet.Tables.Contains("AnalysisScopes") Then AnalysisScopesDataTab = DSet.Tables("AnalysisScopes")
            If IsNothing(AnalysisSitesDataTab) And DSet.Tables.Contains("AnalysisSites") Then AnalysisSitesDataTab = DSet.Tables("AnalysisSites")
            If IsNothing(AnalysisTastesDataTab) And DSet.Tables.Contains("AnalysisTastes") Then AnalysisTastesDataTab = DSet.Tables("AnalysisTastes")
            If IsNothing(AnalysisUnitsDataTab) And DSet.Tables.Contains("AnalysisUnits") Then AnalysisUnitsDataTab = DSet.Tables("AnalysisUnits")
            If IsNothing(AnalysisUnitConversionsDataTab) And DSet.Tables.Contains("AnalysisUnitConversions") Then AnalysisUnitConversionsDataTab = DSet.Tables("AnalysisUnitConversions")
            If IsNothing(AnalysisAmberValuesDataTab) And DSet.Tables.Contains("AnalysisAmberValues") Then AnalysisAmberValuesDataTab = DSet.Tables("AnalysisAmberValues")
            If IsNothing(AnalysisSamplesDataTab) And DSet.Tables.Contains("AnalysisSamples") Then AnalysisSamplesDataTab = DSet.Tables("AnalysisSamples")
            If IsNothing(AnalysisValuesDataTab) And DSet.Tables.Contains("AnalysisValues") Then AnalysisValuesDataTab = DSet.Tables("AnalysisValues")
            If IsNothing(AnalysisRemarksDataTab) And DSet.Tables.Contains("AnalysisRemarks") Then AnalysisRemarksDataTab = DSet.Tables("AnalysisRemarks")
            ' Running the method again straight after a first call finds no tables in DSet. Every
            ' Contains then returns False, no field changes and the Clear removes nothing.
            If IsNothing(ProjectAnalysisAmberValuesDataTab) And DSet.Tables.Contains("ProjectAnalysisAmberValues") Then ProjectAnalysisAmberValuesDataTab = DSet.Tables("ProjectAnalysisAmberValues")
            If IsNothing(AnalysisPlanningListDataTab) And DSet.Tables.Contains("AnalysisPlanningList") Then AnalysisPlanningListDataTab = DSet.Tables("AnalysisPlanningList")
            If IsNothing(AnalysisPlanningYearsDataTab) And DSet.Tables.Contains("AnalysisPlanningYears") Then AnalysisPlanningYearsDataTab = DSet.Tables("AnalysisPlanningYears")
            If IsNothing(AnalysisPlanningDataTab) And DSet.Tables.Contains("AnalysisPlanning") Then AnalysisPlanningDataTab = DSet.Tables("AnalysisPlanning")
            If IsNothing(AnalysisPlanningGroupsDataTab) And DSet.Tables.Contains("AnalysisPlanningGroups") Then AnalysisPlanningGroupsDataTab = DSet.Tables("AnalysisPlanningGroups")
            If IsNothing(AnalysisGroupsDataTab) And DSet.Tables.Contains("AnalysisGroups") Then AnalysisGroupsDataTab = DSet.Tables("AnalysisGroups")
            If IsNothing(AnalysisGroupParametersDataTab) And DSet.Tables.Contains("AnalysisGroupParameters") Then AnalysisGroupParametersDataTab = DSet.Tables("AnalysisGroupParameters")
            If IsNothing(DocumentsDataTab) And DSet.Tables.Contains("Documents") Then DocumentsDataTab = DSet.Tables("Documents")
            If IsNothing(DocumentItemsDataTab) And DSet.Tables.Contains("DocumentItems") Then DocumentItemsDataTab = DSet.Tables("DocumentItems")
            If IsNothing(DocumentRevisionsDataTab) And DSet.Tables.Contains("DocumentRevisions") Then DocumentRevisionsDataTab = DSet.Tables("DocumentRevisions")
            If IsNothing(MeasurementsDataTab) And DSet.Tables.Contains("Measurements") Then MeasurementsDataTab = DSet.Tables("Measurements")
            ' Here the field name and the table name differ: MeasurementValuesDataTab is filled
            ' from the table named MeasurementData. A change to either name must keep this
            ' pairing, or the field stays Nothing.
            If IsNothing(MeasurementValuesDataTab) And DSet.Tables.Contains("MeasurementData") Then MeasurementValuesDataTab = DSet.Tables("MeasurementData")
            If IsNothing(PointEventsDataTab) And DSet.Tables.Contains("PointEvents") Then PointEventsDataTab = DSet.Tables("PointEvents")
            If IsNothing(ModelsDataTab) And DSet.Tables.Contains("Models") Then ModelsDataTab = DSet.Tables("Models")
            If IsNothing(ModelBlocksDataTab) And DSet.Tables.Contains("ModelBlocks") Then ModelBlocksDataTab = DSet.Tables("ModelBlocks")
            If IsNothing(ModelCellsDataTab) And DSet.Tables.Contains("ModelCells") Then ModelCellsDataTab = DSet.Tables("ModelCells")
            ' This is the last pointer captured before the Clear. Clear removes every table from
            ' DSet's collection, but the DataTable objects and their rows stay reachable through
            ' the fields filled above.
            If IsNothing(ModelCellLayersDataTab) And DSet.Tables.Contains("ModelCellLayers") Then ModelCellLayersDataTab = DSet.Tables("ModelCellLayers")

            'clear the set
            DSet.Tables.Clear()
        Catch ex As Exception
            ' ex.ToString carries the exception type, message and stack trace, so the user sees
            ' full detail. The method then ends without rethrowing. Fields filled before the
            ' failure keep their new values, and if the failure came before the Clear, DSet still
            ' holds all its tables.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#End Region

End Class
