' Holds the state of a PointDataSet: a connection string, one System.Data.DataSet, and for each
' kind of record a dbTable field paired with a System.Data.DataTable field, plus String code lists
' for many of the lookup kinds. The constructors store the connection data, the MetaDB value and
' an optional parent form, and only then call LoadDataByPointId or LoadDataByProjectNo, so those
' values are in place before loading starts. The search-based constructor can take its code lists
' from an already built master PointDataSet instead of starting them empty. Each loading
' constructor shows any exception in a message box and returns a possibly half-filled object
' rather than throwing.
Imports ProjectionUtilities
Imports LogUtilities
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports DMPUtilities
Imports JupiterUtilities3

Partial Public Class PointDataSet

    ''' <summary>
    ''' Connection data passed to every loading constructor; it is assigned before any load call, so
    ''' a load method reading it sees the caller's value rather than Nothing.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Created by its field initializer, which runs before any constructor body, so even the
    ''' parameterless constructor yields an instance with a non-null, empty DataSet.
    ''' </summary>
    Public DSet As New System.Data.DataSet
    ''' <summary>
    ''' Has no dbTable or DataTable pair of its own here, but it is the first value the search
    ''' constructor copies from a master PointDataSet.
    ''' </summary>
    Public SetupsList As String
    ''' <summary>
    ''' Naming rule for the pairs below: a field ending in "DataTable" is typed dbTable, while the
    ''' matching field ending in "DataTab" is a System.Data.DataTable, so the names do not follow
    ''' the types; check the declared type before using one of them.
    ''' </summary>
    Public CompaniesDataTable As dbTable
    Public CompaniesDataTab As DataTable
    ''' <summary>
    ''' String code lists like this one are the values the search constructor copies from a master
    ''' set when AllCodes is True and a master is supplied; otherwise they start as Nothing until
    ''' something assigns them.
    ''' </summary>
    Public CompaniesList As String
    Public ProjectsDataTable As dbTable
    Public ProjectsDataTab As DataTable
    Public ProjectPhasesDataTable As dbTable
    Public ProjectPhasesDataTab As DataTable
    Public ProjectConditionsDataTable As dbTable
    Public ProjectConditionsDataTab As DataTable
    Public ProjectDocumentsDataTable As dbTable
    Public ProjectDocumentsDataTab As DataTable
    Public AlignmentsDataTable As dbTable
    Public AlignmentsDataTab As DataTable
    Public AlignmentVerticesDataTable As dbTable
    Public AlignmentVerticesDataTab As DataTable
    Public AlignmentEventsDataTable As dbTable
    Public AlignmentEventsDataTab As DataTable
    Public AlignmentEventTypesDataTable As dbTable
    Public AlignmentEventTypesDataTab As DataTable
    Public AlignmentEventTypesList As String
    Public AreasDataTable As dbTable
    Public AreasDataTab As DataTable
    Public AreaVerticesDataTable As dbTable
    Public AreaVerticesDataTab As DataTable
    Public SectionsDataTable As dbTable
    Public SectionsDataTab As DataTable
    Public SectionPointsDataTable As dbTable
    Public SectionPointsDataTab As DataTable
    Public SectionSurfaceValuesDataTable As dbTable
    Public SectionSurfaceValuesDataTab As DataTable
    Public SelectionsDataTable As dbTable
    Public SelectionsDataTab As DataTable
    Public SelectionIdsDataTable As dbTable
    Public SelectionIdsDataTab As DataTable
    Public ConstructionsDataTable As dbTable
    Public ConstructionsDataTab As DataTable
    Public ConstructionVerticesDataTable As dbTable
    Public ConstructionVerticesDataTab As DataTable
    Public ConstructionTypesDataTable As dbTable
    Public ConstructionTypesDataTab As DataTable
    ''' <summary>
    ''' ConstructionTypesList is not among the lists copied from a master set, so after the copy
    ''' block it is still Nothing even when a master was given.
    ''' </summary>
    Public ConstructionTypesList As String
    Public SurfacesDataTable As dbTable
    Public SurfacesDataTab As DataTable
    Public SurfaceValuesDataTable As dbTable
    Public SurfaceValuesDataTab As DataTable
    Public SurfaceLayersDataTable As dbTable
    Public SurfaceLayersDataTab As DataTable
    Public SurfaceDataSourcesDataTable As dbTable
    Public SurfaceDataSourcesDataTab As DataTable
    Public ModelsDataTable As dbTable
    Public ModelsDataTab As DataTable
    Public ModelBlocksDataTable As dbTable
    Public ModelBlocksDataTab As DataTable
    Public ModelCellsDataTable As dbTable
    Public ModelCellsDataTab As DataTable
    Public ModelCellLayersDataTable As dbTable
    Public ModelCellLayersDataTab As DataTable
    Public ModelFilesDataTable As dbTable
    Public ModelFilesDataTab As DataTable
    Public ProjectPermitsDataTable As dbTable
    Public ProjectPermitsDataTab As DataTable
    Public PointTypesDataTable As dbTable
    Public PointTypesDataTab As DataTable
    ''' <summary>
    ''' PointTypesList through PointStatusList are copied from a master set, except
    ''' PointAbandonCausesList and PointCoordinateMethodsList below, which the copy block does not
    ''' touch.
    ''' </summary>
    Public PointTypesList As String
    Public PointMethodsDataTable As dbTable
    Public PointMethodsDataTab As DataTable
    Public PointMethodsList As String
    Public PointMaterialsDataTable As dbTable
    Public PointMaterialsDataTab As DataTable
    Public PointMaterialsList As String
    Public PointPurposesDataTable As dbTable
    Public PointPurposesDataTab As DataTable
    Public PointPurposesList As String
    Public PointUsesDataTable As dbTable
    Public PointUsesDataTab As DataTable
    Public PointUsesList As String
    Public PointAbandonCausesDataTable As dbTable
    Public PointAbandonCausesDataTab As DataTable
    ''' <summary>
    ''' Not copied from a master set by the search constructor.
    ''' </summary>
    Public PointAbandonCausesList As String
    Public PointStatusDataTable As dbTable
    Public PointStatusDataTab As DataTable
    Public PointStatusList As String
    Public PointCoordinateMethodsDataTable As dbTable
    Public PointCoordinateMethodsDataTab As DataTable
    ''' <summary>
    ''' Not copied from a master set by the search constructor.
    ''' </summary>
    Public PointCoordinateMethodsList As String
    Public MunicipalitiesDataTable As dbTable
    Public MunicipalitiesDataTab As DataTable
    ''' <summary>
    ''' Copied from a master set right after CompaniesList, ahead of the point lists, in the search
    ''' constructor.
    ''' </summary>
    Public MunicipalitiesList As String
    Public ConstantsDataTable As dbTable
    Public ConstantsDataTab As DataTable
    Public VanesDataTable As dbTable
    Public VanesDataTab As DataTable
    Public VaneCodesDataTable As dbTable
    Public VaneCodesDataTab As DataTable
    Public HydrometersDataTable As dbTable
    Public HydrometersDataTab As DataTable
    ''' <summary>
    ''' Not copied from a master set by the search constructor.
    ''' </summary>
    Public HydrometersList As String
    Public TareDataTable As dbTable
    Public TareDataTab As DataTable
    Public VibrationFormsDataTable As dbTable
    Public VibrationFormsDataTab As DataTable
    ''' <summary>
    ''' Not copied from a master set by the search constructor.
    ''' </summary>
    Public VibrationFormsList As String
    Public PointsDataTable As dbTable
    Public PointsDataTab As DataTable
    Public SamplesDataTable As dbTable
    Public SamplesDataTab As DataTable
    Public SampleTypesDataTable As dbTable
    Public SampleTypesDataTab As DataTable
    Public SampleTypesList As String
    Public InterpretationsDataTable As dbTable
    Public InterpretationsDataTab As DataTable
    Public InterpretationsList As String
    Public LayerSeriesDataTable As dbTable
    Public LayerSeriesDataTab As DataTable
    Public LayerSeriesList As String
    Public LayersDataTable As dbTable
    Public LayersDataTab As DataTable
    Public LayersList As String
    Public StrataDataTable As dbTable
    Public StrataDataTab As DataTable
    Public FieldLogsDataTable As dbTable
    Public FieldLogsDataTab As DataTable
    Public CasingsDataTable As dbTable
    Public CasingsDataTab As DataTable
    Public HoleDiametersDataTable As dbTable
    Public HoleDiametersDataTab As DataTable
    Public InclinationsDataTable As dbTable
    Public InclinationsDataTab As DataTable
    Public DrillingObservationsDataTable As dbTable
    Public DrillingObservationsDataTab As DataTable
    Public CPTInterpretationsDataTable As dbTable
    Public CPTInterpretationsDataTab As DataTable
    Public CPTInterpretationLayersDataTable As dbTable
    Public CPTInterpretationLayersDataTab As DataTable
    Public CPTInterpretationValuesDataTable As dbTable
    Public CPTInterpretationValuesDataTab As DataTable
    Public CPTSettingsDataTable As dbTable
    Public CPTSettingsDataTab As DataTable
    Public CPTGlobalSettingsDataTable As dbTable
    Public CPTGlobalSettingsDataTab As DataTable
    Public CPTAcceptanceCriteriaDataTable As dbTable
    Public CPTAcceptanceCriteriaDataTab As DataTable
    Public CPTConesDataTable As dbTable
    Public CPTConesDataTab As DataTable
    Public CPTPushDataTable As dbTable
    Public CPTPushDataTab As DataTable
    Public CPTDataTable As dbTable
    Public CPTDataTab As DataTable
    Public DPTDataTable As dbTable
    Public DPTDataTab As DataTable
    Public CPTSummariesDataTable As dbTable
    Public CPTSummariesDataTab As DataTable
    Public SPTDataTable As dbTable
    Public SPTDataTab As DataTable
    Public PenetrationTestsDataTable As dbTable
    Public PenetrationTestsDataTab As DataTable
    Public InsituVaneTestsDataTable As dbTable
    Public InsituVaneTestsDataTab As DataTable
    Public PumpingTestsDataTable As dbTable
    Public PumpingTestsDataTab As DataTable
    Public GLogsDataTable As dbTable
    Public GLogsDataTab As DataTable
    Public GLogValuesDataTable As dbTable
    Public GLogValuesDataTab As DataTable
    Public GLogFeaturesDataTable As dbTable
    Public GLogFeaturesDataTab As DataTable
    Public ClassificationTestsDataTable As dbTable
    Public ClassificationTestsDataTab As DataTable
    Public PlasticityTestValuesDataTable As dbTable
    Public PlasticityTestValuesDataTab As DataTable
    Public EMMTestValuesDataTable As dbTable
    Public EMMTestValuesDataTab As DataTable
    Public LabVaneTestsDataTable As dbTable
    Public LabVaneTestsDataTab As DataTable
    Public PointLoadTestsDataTable As dbTable
    Public PointLoadTestsDataTab As DataTable
    Public DSSTestsDataTable As dbTable
    Public DSSTestsDataTab As DataTable
    Public DSSTestValuesDataTable As dbTable
    Public DSSTestValuesDataTab As DataTable
    Public UCTDataTable As dbTable
    Public UCTDataTab As DataTable
    Public UCTValuesDataTable As dbTable
    Public UCTValuesDataTab As DataTable
    Public ShearBoxTestsDataTable As dbTable
    Public ShearBoxTestsDataTab As DataTable
    Public ShearBoxTestValuesDataTable As dbTable
    Public ShearBoxTestValuesDataTab As DataTable
    Public AbrasionTestsDataTable As dbTable
    Public AbrasionTestsDataTab As DataTable
    Public BrazilianTestsDataTable As dbTable
    Public BrazilianTestsDataTab As DataTable
    Public SwellTestsDataTable As dbTable
    Public SwellTestsDataTab As DataTable
    Public TriaxialTestsDataTable As dbTable
    Public TriaxialTestsDataTab As DataTable
    Public TriaxialTestStagesDataTable As dbTable
    Public TriaxialTestStagesDataTab As DataTable
    Public TriaxialTestCurvesDataTable As dbTable
    Public TriaxialTestCurvesDataTab As DataTable
    Public ConsolidationTestsDataTable As dbTable
    Public ConsolidationTestsDataTab As DataTable
    Public ConsolidationTestCurvesDataTable As dbTable
    Public ConsolidationTestCurvesDataTab As DataTable
    Public RockClassificationsDataTable As dbTable
    Public RockClassificationsDataTab As DataTable
    Public FissuresDataTable As dbTable
    Public FissuresDataTab As DataTable
    Public IndurationsDataTable As dbTable
    Public IndurationsDataTab As DataTable
    Public GrainSizesDataTable As dbTable
    Public GrainSizesDataTab As DataTable
    Public GrainSizeTestsDataTable As dbTable
    Public GrainSizeTestsDataTab As DataTable
    Public GrainSizeValuesDataTable As dbTable
    Public GrainSizeValuesDataTab As DataTable
    Public GrainSizeClassificationsDataTable As dbTable
    Public GrainSizeClassificationsDataTab As DataTable
    Public GrainSizeClassificationValuesDataTable As dbTable
    Public GrainSizeClassificationValuesDataTab As DataTable
    Public ProctorTestsDataTable As dbTable
    Public ProctorTestsDataTab As DataTable
    Public ProctorTestValuesDataTable As dbTable
    Public ProctorTestValuesDataTab As DataTable
    Public VibrationTestsDataTable As dbTable
    Public VibrationTestsDataTab As DataTable
    Public VibrationTestValuesDataTable As dbTable
    Public VibrationTestValuesDataTab As DataTable
    Public AquifersDataTable As dbTable
    Public AquifersDataTab As DataTable
    Public IntakesDataTable As dbTable
    Public IntakesDataTab As DataTable
    Public BackFillMaterialDataTable As dbTable
    Public BackFillMaterialDataTab As DataTable
    ''' <summary>
    ''' Copied from a master set together with the four water level lists that follow it in the copy
    ''' block.
    ''' </summary>
    Public BackFillMaterialList As String
    Public BackFillDataTable As dbTable
    Public BackFillDataTab As DataTable
    Public WaterLevelsDataTable As dbTable
    Public WaterLevelsDataTab As DataTable
    Public IntakeAbandonGroutingDataTable As dbTable
    Public IntakeAbandonGroutingDataTab As DataTable
    Public WaterLevelMPsDataTable As dbTable
    Public WaterLevelMPsDataTab As DataTable
    Public WaterLevelAmberValuesDataTable As dbTable
    Public WaterLevelAmberValuesDataTab As DataTable
    Public PointPermitsDataTable As dbTable
    Public PointPermitsDataTab As DataTable
    Public WaterVolumesDataTable As dbTable
    Public WaterVolumesDataTab As DataTable
    Public WaterLevelCategoriesDataTable As dbTable
    Public WaterLevelCategoriesDataTab As DataTable
    Public WaterLevelCategoriesList As String
    Public WaterLevelExtremesDataTable As dbTable
    Public WaterLevelExtremesDataTab As DataTable
    Public WaterLevelExtremesList As String
    Public WaterLevelMethodsDataTable As dbTable
    Public WaterLevelMethodsDataTab As DataTable
    Public WaterLevelMethodsList As String
    Public WaterLevelSituationsDataTable As dbTable
    Public WaterLevelSituationsDataTab As DataTable
    Public WaterLevelSituationsList As String
    Public ProjectSummaryDataTable As dbTable
    Public ProjectSummaryDataTab As DataTable
    Public PointSummaryDataTable As dbTable
    Public PointSummaryDataTab As DataTable
    Public AnalysisParametersDataTable As dbTable
    Public AnalysisParametersDataTab As DataTable
    ''' <summary>
    ''' Every Analysis...List field declared from here down is among the values the search
    ''' constructor copies from a master set.
    ''' </summary>
    Public AnalysisParametersList As String
    Public AnalysisParameterUnitsDataTable As dbTable
    Public AnalysisParameterUnitsDataTab As DataTable
    Public AnalysisAttachedParametersDataTable As dbTable
    Public AnalysisAttachedParametersDataTab As DataTable
    Public AnalysisAttributesDataTable As dbTable
    Public AnalysisAttributesDataTab As DataTable
    Public AnalysisAttributesList As String
    Public AnalysisColorsDataTable As dbTable
    Public AnalysisColorsDataTab As DataTable
    Public AnalysisColorsList As String
    Public AnalysisEquipmentsDataTable As dbTable
    Public AnalysisEquipmentsDataTab As DataTable
    Public AnalysisEquipmentsList As String
    Public AnalysisFractionsDataTable As dbTable
    Public AnalysisFractionsDataTab As DataTable
    Public AnalysisFractionsList As String
    Public AnalysisLaboratoriesDataTable As dbTable
    Public AnalysisLaboratoriesDataTab As DataTable
    Public AnalysisLaboratoriesList As String
    Public AnalysisLooksDataTable As dbTable
    Public AnalysisLooksDataTab As DataTable
    Public AnalysisLooksList As String
    Public AnalysisMediaDataTable As dbTable
    Public AnalysisMediaDataTab As DataTable
    Public AnalysisMediaList As String
    Public AnalysisLimitsDataTable As dbTable
    Public AnalysisLimitsDataTab As DataTable
    Public AnalysisLimitValuesDataTable As dbTable
    Public AnalysisLimitValuesDataTab As DataTable
    Public AnalysisMethodsDataTable As dbTable
    Public AnalysisMethodsDataTab As DataTable
    Public AnalysisMethodsList As String
    Public AnalysisOdeursDataTable As dbTable
    Public AnalysisOdeursDataTab As DataTable
    Public AnalysisOdeursList As String
    Public AnalysisProjectsDataTable As dbTable
    Public AnalysisProjectsDataTab As DataTable
    Public AnalysisProjectsList As String
    Public AnalysisPackagingsDataTable As dbTable
    Public AnalysisPackagingsDataTab As DataTable
    Public AnalysisPackagingsList As String
    Public AnalysisPreparationsDataTable As dbTable
    Public AnalysisPreparationsDataTab As DataTable
    Public AnalysisPreparationsList As String
    Public AnalysisPreservationsDataTable As dbTable
    Public AnalysisPreservationsDataTab As DataTable
    Public AnalysisPreservationsList As String
    Public AnalysisPurposesDataTable As dbTable
    Public AnalysisPurposesDataTab As DataTable
    Public AnalysisPurposesList As String
    Public AnalysisQualitiesDataTable As dbTable
    Public AnalysisQualitiesDataTab As DataTable
    Public AnalysisQualitiesList As String
    Public AnalysisScopesDataTable As dbTable
    Public AnalysisScopesDataTab As DataTable
    Public AnalysisScopesList As String
    Public AnalysisSitesDataTable As dbTable
    Public AnalysisSitesDataTab As DataTable
    Public AnalysisSitesList As String
    Public AnalysisTastesDataTable As dbTable
    Public AnalysisTastesDataTab As DataTable
    Public AnalysisTastesList As String
    Public AnalysisUnitsDataTable As dbTable
    Public AnalysisUnitsDataTab As DataTable
    Public AnalysisUnitsList As String
    Public AnalysisUnitConversionsDataTable As dbTable
    Public AnalysisUnitConversionsDataTab As DataTable
    Public AnalysisAmberValuesDataTable As dbTable
    Public AnalysisAmberValuesDataTab As DataTable
    Public AnalysisSamplesDataTable As dbTable
    Public AnalysisSamplesDataTab As DataTable
    Public AnalysisRequestsDataTable As dbTable
    Public AnalysisRequestsDataTab As DataTable
    Public AnalysisValuesDataTable As dbTable
    Public AnalysisValuesDataTab As DataTable
    Public AnalysisRemarksDataTable As dbTable
    Public AnalysisRemarksDataTab As DataTable
    Public ProjectAnalysisAmberValuesDataTable As dbTable
    Public ProjectAnalysisAmberValuesDataTab As DataTable
    Public AnalysisGroupsDataTable As dbTable
    Public AnalysisGroupsDataTab As DataTable
    Public AnalysisGroupParametersDataTable As dbTable
    Public AnalysisGroupParametersDataTab As DataTable
    Public AnalysisPlanningListDataTable As dbTable
    Public AnalysisPlanningListDataTab As DataTable
    Public AnalysisPlanningDataTable As dbTable
    Public AnalysisPlanningDataTab As DataTable
    Public AnalysisPlanningGroupsDataTable As dbTable
    Public AnalysisPlanningGroupsDataTab As DataTable
    Public AnalysisPlanningYearsDataTable As dbTable
    Public AnalysisPlanningYearsDataTab As DataTable
    Public DocumentsDataTable As dbTable
    Public DocumentsDataTab As DataTable
    Public DocumentItemsDataTable As dbTable
    Public DocumentItemsDataTab As DataTable
    Public DocumentRevisionsDataTable As dbTable
    Public DocumentRevisionsDataTab As DataTable
    Public DocumentTypesDataTable As dbTable
    Public DocumentTypesDataTab As DataTable
    Public MeasurementsDataTable As dbTable
    Public MeasurementsDataTab As DataTable
    Public MeasurementValuesDataTable As dbTable
    Public MeasurementValuesDataTab As DataTable
    Public MeasurementAggregationsDataTable As dbTable
    Public MeasurementAggregationsDataTab As DataTable
    Public PointEventsDataTable As dbTable
    Public PointEventsDataTab As DataTable
    ''' <summary>
    ''' Holds whatever the constructors were given for their ByRef MetaDB argument; the constructors
    ''' only assign this field and never write back to the caller's variable.
    ''' </summary>
    Public MetaDB As metaDB
    ''' <summary>
    ''' Optional owner object; the point and search constructors store the argument (Nothing by
    ''' default), and the ConnectData-plus-MetaDB constructor sets it to Nothing explicitly.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' A Boolean field that starts as False; none of the constructors here assign it, even when
    ''' they catch an exception.
    ''' </summary>
    Public HasError As Boolean

#Region "Constructors"

    ''' <summary>
    ''' Leaves every field at its default value except DSet; no connection data is stored and
    ''' nothing is loaded, so the caller must fill the fields before using them.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads the data for a single point; unlike the search constructor it copies no code lists
    ''' from a master, so every List field is Nothing when LoadDataByPointId starts.
    ''' </summary>
    Public Sub New(ConnectData As String, PointId As Guid, ByRef MetaDB As metaDB, Optional ParentForm As Object = Nothing)
        ' Everything, including the field assignments, is inside the Try, so a failure anywhere
        ' leaves the object with whatever had been set up to that point.
        Try
            ' The three assignments come before the load call so that the connection data, parent
            ' form and MetaDB are already on the instance when LoadDataByPointId runs.
            Me.ConnectData = ConnectData
            Me.ParentForm = ParentForm
            Me.MetaDB = MetaDB
            ' Passes the point id with False as the second argument; the value is fixed and cannot
            ' be changed through this constructor.
            LoadDataByPointId(PointId, False)
        Catch ex As Exception
            ' The exception's full text, stack trace included, goes to a modal message box; the
            ' constructor then completes normally, so the caller gets an instance and no exception
            ' to react to.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With all optional arguments left at their defaults (AllCodes True, no master,
    ''' ProjectsAndPointsOnly False, AddPrimaryKey False), the copy block is skipped because the
    ''' master is Nothing, and LoadDataByProjectNo runs with AllCodes True.
    ''' </summary>
    Public Sub New(ConnectData As String, SearchString As String,
                   ByRef MetaDB As metaDB, Optional ParentForm As Object = Nothing,
                   Optional AllCodes As Boolean = True, Optional MasterPointDataSet As PointDataSet = Nothing,
                   Optional ProjectsAndPointsOnly As Boolean = False, Optional AddPrimaryKey As Boolean = False)
        ' As in the point constructor, field assignment and loading share one Try, so a failed
        ' copy or load leaves a partly filled instance.
        Try
            Me.ConnectData = ConnectData
            Me.ParentForm = ParentForm
            Me.MetaDB = MetaDB
            ' Copies only when both conditions hold. For example, AllCodes True with a master set
            ' copies 39 list values; AllCodes True with no master copies nothing; AllCodes False
            ' copies nothing even if a master is passed, and the master is not read at all.
            If AllCodes AndAlso Not IsNothing(MasterPointDataSet) Then
                ' Each assignment copies a String reference. Strings are immutable, so if the
                ' master later reassigns one of its lists, this instance keeps the old value.
                Me.SetupsList = MasterPointDataSet.SetupsList
                Me.CompaniesList = MasterPointDataSet.CompaniesList
                Me.MunicipalitiesList = MasterPointDataSet.MunicipalitiesList
                Me.AlignmentEventTypesList = MasterPointDataSet.AlignmentEventTypesList
                Me.PointTypesList = MasterPointDataSet.PointTypesList
                Me.PointMethodsList = MasterPointDataSet.PointMethodsList
                Me.PointMaterialsList = MasterPointDataSet.PointMaterialsList
                Me.PointPurposesList = MasterPointDataSet.PointPurposesList
                Me.PointUsesList = MasterPointDataSet.PointUsesList
                Me.PointStatusList = MasterPointDataSet.PointStatusList
                Me.InterpretationsList = MasterPointDataSet.InterpretationsList
                Me.LayerSeriesList = MasterPointDataSet.LayerSeriesList
                Me.LayersList = MasterPointDataSet.LayersList
                Me.SampleTypesList = MasterPointDataSet.SampleTypesList
                Me.BackFillMaterialList = MasterPointDataSet.BackFillMaterialList
                Me.WaterLevelCategoriesList = MasterPointDataSet.WaterLevelCategoriesList
                Me.WaterLevelExtremesList = MasterPointDataSet.WaterLevelExtremesList
                Me.WaterLevelMethodsList = MasterPointDataSet.WaterLevelMethodsList
                Me.WaterLevelSituationsList = MasterPointDataSet.WaterLevelSituationsList
                Me.AnalysisMediaList = MasterPointDataSet.AnalysisMediaList
                Me.AnalysisPurposesList = MasterPointDataSet.AnalysisPurposesList
                Me.AnalysisQualitiesList = MasterPointDataSet.AnalysisQualitiesList
                Me.AnalysisScopesList = MasterPointDataSet.AnalysisScopesList
                Me.AnalysisEquipmentsList = MasterPointDataSet.AnalysisEquipmentsList
                Me.AnalysisOdeursList = MasterPointDataSet.AnalysisOdeursList
                Me.AnalysisProjectsList = MasterPointDataSet.AnalysisProjectsList
                Me.AnalysisTastesList = MasterPointDataSet.AnalysisTastesList
                Me.AnalysisLooksList = MasterPointDataSet.AnalysisLooksList
                Me.AnalysisColorsList = MasterPointDataSet.AnalysisColorsList
                Me.AnalysisParametersList = MasterPointDataSet.AnalysisParametersList
                Me.AnalysisMethodsList = MasterPointDataSet.AnalysisMethodsList
                Me.AnalysisAttributesList = MasterPointDataSet.AnalysisAttributesList
                Me.AnalysisUnitsList = MasterPointDataSet.AnalysisUnitsList
                Me.AnalysisSitesList = MasterPointDataSet.AnalysisSitesList
                Me.AnalysisLaboratoriesList = MasterPointDataSet.AnalysisLaboratoriesList
                Me.AnalysisPreparationsList = MasterPointDataSet.AnalysisPreparationsList
                Me.AnalysisPreservationsList = MasterPointDataSet.AnalysisPreservationsList
                Me.AnalysisPackagingsList = MasterPointDataSet.AnalysisPackagingsList
                Me.AnalysisFractionsList = MasterPointDataSet.AnalysisFractionsList
            End If
            ' The arguments are reordered: the constructor takes ProjectsAndPointsOnly before
            ' AddPrimaryKey, but LoadDataByProjectNo gets AddPrimaryKey third and
            ' ProjectsAndPointsOnly fourth, so keep this mapping when changing either signature.
            LoadDataByProjectNo(SearchString, AllCodes, AddPrimaryKey, ProjectsAndPointsOnly)
        Catch ex As Exception
            ' Handled the same way as in the point constructor: the message box shows the error,
            ' and the caller gets the instance back without an exception.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A short form of the search constructor with no parent form, no master set and no
    ''' caller-chosen flags; the search string and all three flags are fixed in the load call.
    ''' </summary>
    Public Sub New(ConnectData As String, ByRef MetaDB As metaDB)
        ' The whole setup is inside the Try, so a failure shows a message box and returns the
        ' instance as it stands at that point.
        Try
            Me.ConnectData = ConnectData
            ' Setting the field to Nothing matches its default value, but it also makes clear that
            ' this constructor never has an owner object.
            Me.ParentForm = Nothing
            Me.MetaDB = MetaDB
            ' Passes the fixed search string "X?" with AllCodes, AddPrimaryKey and
            ' ProjectsAndPointsOnly all False, in the same argument order as the search
            ' constructor's call; no code lists are copied beforehand.
            LoadDataByProjectNo("X?", False, False, False)
        Catch ex As Exception
            ' Shows the full exception text and then lets construction finish, as the other
            ' loading constructors do.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


End Class
