' Holds one PointDataSet and turns its data tables into typed lists: code lists such as point
' types, water level and analysis codes, and CPT cones, plus one Project per project row. There
' are three ways to start. The empty constructor only creates a dataset. The dataset constructor
' stores a dataset and calls Load. The long constructor builds a dataset from a connection and
' search, then fills the lists itself. Load rebuilds the lists from whatever tables the dataset
' holds, and Merge folds another dataset's tables into this one and rebuilds Projects. Contains
' and Find scan Projects by ProjectId, and every public member shows exceptions in a message box
' instead of throwing them.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports DBUtilities
Imports Utilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports DMPUtilities
Imports SystemUtilities2
Imports JupiterUtilities3
Imports ProjectionUtilities

''' <summary>
''' Each list field holds objects built one per row of the matching table in PointDataSet, in row
''' order, and each object gets the same PointDataSet reference. The lists are plain public fields,
''' so callers may read or change them directly; nothing here keeps them in step with the tables
''' after loading.
''' </summary>
Public Class ProjectList

    ''' <summary>
    ''' The dataset that every list is read from. Only the constructors assign it. Merge changes its
    ''' tables in place, and Load reads it again, so the lists reflect it only as of the last
    ''' constructor, Load or Merge call.
    ''' </summary>
    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' One Project per row of PointDataSet.ProjectsDataTab. It is rebuilt by the long constructor,
    ''' by Load and by Merge, and Contains and Find search it.
    ''' </summary>
    Public Projects As List(Of Project) = New List(Of Project)
    ''' <summary>
    ''' All lists start empty at declaration, so even the empty constructor leaves every list
    ''' non-Nothing. A list whose table is Nothing stays empty, or keeps its earlier contents when
    ''' Load runs.
    ''' </summary>
    Public Companies As List(Of Company) = New List(Of Company)
    Public Municipalities As List(Of Municipality) = New List(Of Municipality)
    Public AlignmentEventTypes As List(Of AlignmentEventType) = New List(Of AlignmentEventType)
    Public ConstructionTypes As List(Of ConstructionType) = New List(Of ConstructionType)
    Public DocumentTypes As List(Of DocumentType) = New List(Of DocumentType)

    Public PointTypes As List(Of PointType) = New List(Of PointType)
    Public PointMethods As List(Of PointMethod) = New List(Of PointMethod)
    Public PointMaterials As List(Of PointMaterial) = New List(Of PointMaterial)
    Public PointPurposes As List(Of PointPurpose) = New List(Of PointPurpose)
    Public PointUses As List(Of PointUse) = New List(Of PointUse)
    Public PointAbandonCauses As List(Of PointAbandonCause) = New List(Of PointAbandonCause)
    Public PointStatuses As List(Of PointStatus) = New List(Of PointStatus)
    ''' <summary>
    ''' Filled only by the long constructor; Load does not touch this list, so after a Load it still
    ''' holds what the constructor put there.
    ''' </summary>
    Public PointCoordinateMethods As List(Of PointCoordinateMethod) = New List(Of PointCoordinateMethod)

    Public SampleTypes As List(Of SampleType) = New List(Of SampleType)
    Public BackFillMaterials As List(Of BackFillMaterial) = New List(Of BackFillMaterial)
    ''' <summary>
    ''' Like PointCoordinateMethods, this list and the four WaterLevel lists below are filled by the
    ''' long constructor and not by Load.
    ''' </summary>
    Public Hydrometers As List(Of Hydrometer) = New List(Of Hydrometer)
    Public VibrationForms As List(Of VibrationForm) = New List(Of VibrationForm)

    Public WaterLevelCategories As List(Of WaterLevelCategory) = New List(Of WaterLevelCategory)
    Public WaterLevelExtremes As List(Of WaterLevelExtreme) = New List(Of WaterLevelExtreme)
    Public WaterLevelMethods As List(Of WaterLevelMethod) = New List(Of WaterLevelMethod)
    Public WaterLevelSituations As List(Of WaterLevelSituation) = New List(Of WaterLevelSituation)

    Public Interpretations As List(Of Interpretation) = New List(Of Interpretation)

    ''' <summary>
    ''' The field has the same name as its element type, which is why the long constructor writes
    ''' PointUtilities.LayerSeries when it means the type and its shared FindBySeriesId member.
    ''' </summary>
    Public LayerSeries As List(Of LayerSeries) = New List(Of LayerSeries)

    'Analysis-related
    Public AnalysisParameters As List(Of AnalysisParameter) = New List(Of AnalysisParameter)
    ''' <summary>
    ''' A subset of AnalysisParameters holding the same object references: only the parameters whose
    ''' AnalysisAttachedParameters list is not empty. For example, three parameter rows where one
    ''' has two attached parameters give three entries in AnalysisParameters and one here.
    ''' </summary>
    Public AnalysisAggregatedParameters As List(Of AnalysisParameter) = New List(Of AnalysisParameter)
    Public AnalysisMethods As List(Of AnalysisMethod) = New List(Of AnalysisMethod)
    Public AnalysisAttributes As List(Of AnalysisAttribute) = New List(Of AnalysisAttribute)
    Public AnalysisColors As List(Of AnalysisColor) = New List(Of AnalysisColor)
    Public AnalysisEquipments As List(Of AnalysisEquipment) = New List(Of AnalysisEquipment)
    Public AnalysisFractions As List(Of AnalysisFraction) = New List(Of AnalysisFraction)
    Public AnalysisLaboratories As List(Of AnalysisLaboratory) = New List(Of AnalysisLaboratory)
    Public AnalysisLooks As List(Of AnalysisLook) = New List(Of AnalysisLook)
    ''' <summary>
    ''' Filled only by Load; the long constructor leaves it empty.
    ''' </summary>
    Public AnalysisMedia As List(Of AnalysisMedium) = New List(Of AnalysisMedium)
    Public AnalysisOdeurs As List(Of AnalysisOdeur) = New List(Of AnalysisOdeur)
    Public AnalysisLimits As List(Of AnalysisLimit) = New List(Of AnalysisLimit)
    Public AnalysisPackagings As List(Of AnalysisPackaging) = New List(Of AnalysisPackaging)
    Public AnalysisPreparations As List(Of AnalysisPreparation) = New List(Of AnalysisPreparation)
    Public AnalysisPreservations As List(Of AnalysisPreservation) = New List(Of AnalysisPreservation)
    Public AnalysisProjects As List(Of AnalysisProject) = New List(Of AnalysisProject)
    Public AnalysisPurposes As List(Of AnalysisPurpose) = New List(Of AnalysisPurpose)
    Public AnalysisQualities As List(Of AnalysisQuality) = New List(Of AnalysisQuality)
    Public AnalysisScopes As List(Of AnalysisScope) = New List(Of AnalysisScope)
    Public AnalysisSites As List(Of AnalysisSite) = New List(Of AnalysisSite)
    Public AnalysisTastes As List(Of AnalysisTaste) = New List(Of AnalysisTaste)
    Public AnalysisUnits As List(Of AnalysisUnit) = New List(Of AnalysisUnit)
    ''' <summary>
    ''' Filled only by Load; the long constructor leaves it empty.
    ''' </summary>
    Public AnalysisGroups As List(Of AnalysisGroup) = New List(Of AnalysisGroup)

    'CPT
    Public CPTCones As List(Of CPTCone) = New List(Of CPTCone)

    ''' <summary>
    ''' Creates a fresh, unloaded dataset and runs no Load, so every list stays empty until the
    ''' caller fills the dataset and calls Load.
    ''' </summary>
    Public Sub New()

        PointDataSet = New PointDataSet

    End Sub

    ''' <summary>
    ''' Wraps an existing, already filled dataset; the lists are built by Load right away.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)

        Try

            Me.PointDataSet = PointDataSet
            ' Load has its own Try block and shows its own errors, so a failure inside it returns
            ' here normally and the object is still constructed.
            Load()

        Catch ex As Exception

            ' A failure only produces a message; the constructor still completes, so callers get
            ' an object whose lists may be only partly filled.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the dataset from ConnectData and Search, then fills every list straight from its
    ''' tables. It does not call Load, and it loads a slightly different set of lists than Load
    ''' does. The optional flags and MetaDB are only forwarded to the PointDataSet and Project
    ''' constructors here.
    ''' </summary>
    Public Sub New(ByVal ConnectData As String, ByVal Search As String, ByRef MetaDB As metaDB, Optional ByVal ParentForm As Object = Nothing, Optional ByVal AllCodes As Boolean = True, Optional ByVal MasterPointDataSet As PointDataSet = Nothing, Optional ByVal ProjectsAndPointsOnly As Boolean = False, Optional ByVal AddPrimaryKey As Boolean = False)

        'Master Data

        Try

            ' Everything below reads from this new dataset. If its constructor throws, the catch
            ' at the end shows the error and all lists stay empty.
            PointDataSet = New PointDataSet(ConnectData, Search, MetaDB, ParentForm, AllCodes, MasterPointDataSet, ProjectsAndPointsOnly, AddPrimaryKey)

            'NEN Codes

            If Not IsNothing(PointDataSet.CompaniesDataTab) Then
                ' Each table is checked for Nothing before its rows are read, so a table that the
                ' dataset did not create simply leaves its list empty. This pattern repeats for
                ' every code table below.
                For Each Row As DataRow In PointDataSet.CompaniesDataTab.Rows
                    Companies.Add(New Company(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.MunicipalitiesDataTab) Then
                For Each Row As DataRow In PointDataSet.MunicipalitiesDataTab.Rows
                    Municipalities.Add(New Municipality(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AlignmentEventTypesDataTab) Then
                For Each Row As DataRow In PointDataSet.AlignmentEventTypesDataTab.Rows
                    AlignmentEventTypes.Add(New AlignmentEventType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.ConstructionTypesDataTab) Then
                For Each Row As DataRow In PointDataSet.ConstructionTypesDataTab.Rows
                    ConstructionTypes.Add(New ConstructionType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.DocumentTypesDataTab) Then
                For Each Row As DataRow In PointDataSet.DocumentTypesDataTab.Rows
                    DocumentTypes.Add(New DocumentType(PointDataSet, Row))
                Next
            End If

            ' Point code lists. Each one follows the same rule: one object per row, built with
            ' this dataset.
            If Not IsNothing(PointDataSet.PointTypesDataTab) Then
                For Each Row As DataRow In PointDataSet.PointTypesDataTab.Rows
                    PointTypes.Add(New PointType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointMethodsDataTab) Then
                For Each Row As DataRow In PointDataSet.PointMethodsDataTab.Rows
                    PointMethods.Add(New PointMethod(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointMaterialsDataTab) Then
                For Each Row As DataRow In PointDataSet.PointMaterialsDataTab.Rows
                    PointMaterials.Add(New PointMaterial(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointPurposesDataTab) Then
                For Each Row As DataRow In PointDataSet.PointPurposesDataTab.Rows
                    PointPurposes.Add(New PointPurpose(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointUsesDataTab) Then
                For Each Row As DataRow In PointDataSet.PointUsesDataTab.Rows
                    PointUses.Add(New PointUse(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointAbandonCausesDataTab) Then
                For Each Row As DataRow In PointDataSet.PointAbandonCausesDataTab.Rows
                    PointAbandonCauses.Add(New PointAbandonCause(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointStatusDataTab) Then
                For Each Row As DataRow In PointDataSet.PointStatusDataTab.Rows
                    PointStatuses.Add(New PointStatus(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointCoordinateMethodsDataTab) Then
                For Each Row As DataRow In PointDataSet.PointCoordinateMethodsDataTab.Rows
                    PointCoordinateMethods.Add(New PointCoordinateMethod(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.SampleTypesDataTab) Then
                For Each Row As DataRow In PointDataSet.SampleTypesDataTab.Rows
                    SampleTypes.Add(New SampleType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.InterpretationsDataTab) Then
                For Each Row As DataRow In PointDataSet.InterpretationsDataTab.Rows
                    Interpretations.Add(New Interpretation(PointDataSet, Row))
                Next
            End If

            ' LayerSeries must be filled before the project loop at the end, because each project
            ' is matched against this list by series id.
            If Not IsNothing(PointDataSet.LayerSeriesDataTab) Then
                For Each Row As DataRow In PointDataSet.LayerSeriesDataTab.Rows
                    LayerSeries.Add(New LayerSeries(PointDataSet, Row))
                Next
            End If

            'Non-NEN Codes

            If Not IsNothing(PointDataSet.BackFillMaterialDataTab) Then
                ' The table property is named BackFillMaterialDataTab, in the singular, unlike the
                ' plural list it fills.
                For Each Row As DataRow In PointDataSet.BackFillMaterialDataTab.Rows
                    BackFillMaterials.Add(New BackFillMaterial(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.HydrometersDataTab) Then
                For Each Row As DataRow In PointDataSet.HydrometersDataTab.Rows
                    Hydrometers.Add(New Hydrometer(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.VibrationFormsDataTab) Then
                For Each Row As DataRow In PointDataSet.VibrationFormsDataTab.Rows
                    VibrationForms.Add(New VibrationForm(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.WaterLevelCategoriesDataTab) Then
                For Each Row As DataRow In PointDataSet.WaterLevelCategoriesDataTab.Rows
                    WaterLevelCategories.Add(New WaterLevelCategory(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.WaterLevelExtremesDataTab) Then
                For Each Row As DataRow In PointDataSet.WaterLevelExtremesDataTab.Rows
                    WaterLevelExtremes.Add(New WaterLevelExtreme(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.WaterLevelMethodsDataTab) Then
                For Each Row As DataRow In PointDataSet.WaterLevelMethodsDataTab.Rows
                    WaterLevelMethods.Add(New WaterLevelMethod(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.WaterLevelSituationsDataTab) Then
                For Each Row As DataRow In PointDataSet.WaterLevelSituationsDataTab.Rows
                    WaterLevelSituations.Add(New WaterLevelSituation(PointDataSet, Row))
                Next
            End If

            'Analysis-related
            If Not IsNothing(PointDataSet.AnalysisAttributesDataTab) Then
                ' Analysis code tables. Units, parameters and methods come after the simpler code
                ' lists; no object here is linked to another list by this code.
                For Each Row As DataRow In PointDataSet.AnalysisAttributesDataTab.Rows
                    AnalysisAttributes.Add(New AnalysisAttribute(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisColorsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisColorsDataTab.Rows
                    AnalysisColors.Add(New AnalysisColor(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisEquipmentsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisEquipmentsDataTab.Rows
                    AnalysisEquipments.Add(New AnalysisEquipment(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisFractionsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisFractionsDataTab.Rows
                    AnalysisFractions.Add(New AnalysisFraction(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisLaboratoriesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisLaboratoriesDataTab.Rows
                    AnalysisLaboratories.Add(New AnalysisLaboratory(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisLooksDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisLooksDataTab.Rows
                    AnalysisLooks.Add(New AnalysisLook(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisOdeursDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisOdeursDataTab.Rows
                    AnalysisOdeurs.Add(New AnalysisOdeur(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPackagingsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisPackagingsDataTab.Rows
                    AnalysisPackagings.Add(New AnalysisPackaging(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPreparationsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisPreparationsDataTab.Rows
                    AnalysisPreparations.Add(New AnalysisPreparation(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPreservationsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisPreservationsDataTab.Rows
                    AnalysisPreservations.Add(New AnalysisPreservation(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisProjectsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisProjectsDataTab.Rows
                    AnalysisProjects.Add(New AnalysisProject(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPurposesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisPurposesDataTab.Rows
                    AnalysisPurposes.Add(New AnalysisPurpose(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisQualitiesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisQualitiesDataTab.Rows
                    AnalysisQualities.Add(New AnalysisQuality(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisScopesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisScopesDataTab.Rows
                    AnalysisScopes.Add(New AnalysisScope(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisSitesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisSitesDataTab.Rows
                    AnalysisSites.Add(New AnalysisSite(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisTastesDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisTastesDataTab.Rows
                    AnalysisTastes.Add(New AnalysisTaste(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisUnitsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisUnitsDataTab.Rows
                    ' Same effect as the one-line Add used elsewhere; the unit is created first
                    ' and then added.
                    Dim AnalysisUnit As AnalysisUnit
                    AnalysisUnit = New AnalysisUnit(PointDataSet, Row)
                    AnalysisUnits.Add(AnalysisUnit)
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisParametersDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisParametersDataTab.Rows

                    Dim AnalysisParameter As AnalysisParameter =
                        New AnalysisParameter(PointDataSet, Row)

                    AnalysisParameters.Add(AnalysisParameter)

                    ' A parameter goes into the aggregated list only when its constructor found
                    ' attached parameters; Count > 0 excludes both none and an empty list.
                    If AnalysisParameter.AnalysisAttachedParameters.Count > 0 Then
                        AnalysisAggregatedParameters.Add(AnalysisParameter)
                    End If

                Next

            End If

            ' Methods are loaded after parameters and units in this constructor; in Load the same
            ' order is kept.
            If Not IsNothing(PointDataSet.AnalysisMethodsDataTab) Then
                For Each Row As DataRow In PointDataSet.AnalysisMethodsDataTab.Rows
                    AnalysisMethods.Add(New AnalysisMethod(PointDataSet, Row))
                Next
            End If

            'CPT
            If Not IsNothing(PointDataSet.CPTConesDataTab) Then
                ' CPT cone codes are loaded unconditionally of the ProjectsAndPointsOnly flag
                ' here; whether the table exists depends on the dataset constructor.
                For Each Row As DataRow In PointDataSet.CPTConesDataTab.Rows
                    CPTCones.Add(New CPTCone(PointDataSet, Row))
                Next
            End If

            ' Projects come last, so every code list, including LayerSeries, is already filled
            ' when each Project is built and linked.
            If Not IsNothing(PointDataSet.ProjectsDataTab) Then
                For Each Row As DataRow In PointDataSet.ProjectsDataTab.Rows
                    ' Each project receives the MetaDB passed in and this ProjectList as owner, so
                    ' anything it reads from the lists sees them fully loaded.
                    Dim Project As New Project(PointDataSet, Row, MetaDB, Me)
                    ' List.Find returns the first LayerSeries that matches the predicate built
                    ' from the project's SeriesId, or Nothing when none matches or the list is
                    ' empty.
                    Project.LayerSeries = LayerSeries.Find(PointUtilities.LayerSeries.FindBySeriesId(Project.SeriesId))
                    ' The same lookup for the project's second series id; the two ids are matched
                    ' independently and may resolve to the same object.
                    Project.LayerSeries2 = LayerSeries.Find(PointUtilities.LayerSeries.FindBySeriesId(Project.SeriesId2))
                    Projects.Add(Project)
                Next
            End If

        Catch ex As Exception

            ' Any failure stops loading at that point. Lists filled before the failing table keep
            ' their rows, and the lists after it stay empty.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the lists from the current PointDataSet. A list is cleared only when its table is
    ''' present, so a table that is Nothing leaves the old list untouched instead of emptying it.
    ''' </summary>
    Public Sub Load()

        Try

            'NEN Codes

            If Not IsNothing(PointDataSet.CompaniesDataTab) Then
                ' Clearing inside the Nothing check is what keeps old contents. For example, if
                ' CompaniesDataTab is Nothing on this call but held five rows earlier, Companies
                ' keeps those five objects.
                Companies.Clear()
                For Each Row As DataRow In PointDataSet.CompaniesDataTab.Rows
                    Companies.Add(New Company(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.MunicipalitiesDataTab) Then
                Municipalities.Clear()
                For Each Row As DataRow In PointDataSet.MunicipalitiesDataTab.Rows
                    Municipalities.Add(New Municipality(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AlignmentEventTypesDataTab) Then
                AlignmentEventTypes.Clear()
                For Each Row As DataRow In PointDataSet.AlignmentEventTypesDataTab.Rows
                    AlignmentEventTypes.Add(New AlignmentEventType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.ConstructionTypesDataTab) Then
                ConstructionTypes.Clear()
                For Each Row As DataRow In PointDataSet.ConstructionTypesDataTab.Rows
                    ConstructionTypes.Add(New ConstructionType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.DocumentTypesDataTab) Then
                DocumentTypes.Clear()
                For Each Row As DataRow In PointDataSet.DocumentTypesDataTab.Rows
                    DocumentTypes.Add(New DocumentType(PointDataSet, Row))
                Next
            End If

            ' Point code lists are rebuilt one by one. A failure in one of them leaves the lists
            ' before it rebuilt and the lists after it as they were.
            If Not IsNothing(PointDataSet.PointTypesDataTab) Then
                PointTypes.Clear()
                For Each Row As DataRow In PointDataSet.PointTypesDataTab.Rows
                    PointTypes.Add(New PointType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointMethodsDataTab) Then
                PointMethods.Clear()
                For Each Row As DataRow In PointDataSet.PointMethodsDataTab.Rows
                    PointMethods.Add(New PointMethod(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointMaterialsDataTab) Then
                PointMaterials.Clear()
                For Each Row As DataRow In PointDataSet.PointMaterialsDataTab.Rows
                    PointMaterials.Add(New PointMaterial(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointPurposesDataTab) Then
                PointPurposes.Clear()
                For Each Row As DataRow In PointDataSet.PointPurposesDataTab.Rows
                    PointPurposes.Add(New PointPurpose(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointUsesDataTab) Then
                PointUses.Clear()
                For Each Row As DataRow In PointDataSet.PointUsesDataTab.Rows
                    PointUses.Add(New PointUse(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointAbandonCausesDataTab) Then
                PointAbandonCauses.Clear()
                For Each Row As DataRow In PointDataSet.PointAbandonCausesDataTab.Rows
                    PointAbandonCauses.Add(New PointAbandonCause(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.PointStatusDataTab) Then
                PointStatuses.Clear()
                For Each Row As DataRow In PointDataSet.PointStatusDataTab.Rows
                    PointStatuses.Add(New PointStatus(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.SampleTypesDataTab) Then
                SampleTypes.Clear()
                For Each Row As DataRow In PointDataSet.SampleTypesDataTab.Rows
                    SampleTypes.Add(New SampleType(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.InterpretationsDataTab) Then
                Interpretations.Clear()
                For Each Row As DataRow In PointDataSet.InterpretationsDataTab.Rows
                    Interpretations.Add(New Interpretation(PointDataSet, Row))
                Next
            End If

            ' LayerSeries is rebuilt here, but the project loop below does not link projects to
            ' it; only the long constructor sets LayerSeries and LayerSeries2 on a project.
            If Not IsNothing(PointDataSet.LayerSeriesDataTab) Then
                LayerSeries.Clear()
                For Each Row As DataRow In PointDataSet.LayerSeriesDataTab.Rows
                    LayerSeries.Add(New LayerSeries(PointDataSet, Row))
                Next
            End If

            'Non-NEN codes

            'Additional NEN codes
            If Not IsNothing(PointDataSet.BackFillMaterialDataTab) Then
                ' Load reloads backfill materials and vibration forms from this group but not
                ' hydrometers or water level codes.
                BackFillMaterials.Clear()
                For Each Row As DataRow In PointDataSet.BackFillMaterialDataTab.Rows
                    BackFillMaterials.Add(New BackFillMaterial(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.VibrationFormsDataTab) Then
                VibrationForms.Clear()
                For Each Row As DataRow In PointDataSet.VibrationFormsDataTab.Rows
                    VibrationForms.Add(New VibrationForm(PointDataSet, Row))
                Next
            End If

            'CPT
            If Not IsNothing(PointDataSet.CPTConesDataTab) Then
                ' CPT cones are reloaded before the analysis tables here, unlike the order used in
                ' the long constructor; no list depends on another in this stretch.
                CPTCones.Clear()
                For Each Row As DataRow In PointDataSet.CPTConesDataTab.Rows
                    CPTCones.Add(New CPTCone(PointDataSet, Row))
                Next
            End If

            'Analysis-related
            If Not IsNothing(PointDataSet.AnalysisMediaDataTab) Then
                ' AnalysisMedia is filled only here, so a ProjectList built by the long
                ' constructor gets media only after Load is called.
                AnalysisMedia.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisMediaDataTab.Rows
                    AnalysisMedia.Add(New AnalysisMedium(PointDataSet, Row))
                Next
            End If

            ' Each analysis code list follows the same clear-and-refill rule, keyed on its own
            ' table being present.
            If Not IsNothing(PointDataSet.AnalysisAttributesDataTab) Then
                AnalysisAttributes.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisAttributesDataTab.Rows
                    AnalysisAttributes.Add(New AnalysisAttribute(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisColorsDataTab) Then
                AnalysisColors.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisColorsDataTab.Rows
                    AnalysisColors.Add(New AnalysisColor(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisEquipmentsDataTab) Then
                AnalysisEquipments.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisEquipmentsDataTab.Rows
                    AnalysisEquipments.Add(New AnalysisEquipment(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisFractionsDataTab) Then
                AnalysisFractions.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisFractionsDataTab.Rows
                    AnalysisFractions.Add(New AnalysisFraction(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisLaboratoriesDataTab) Then
                AnalysisLaboratories.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisLaboratoriesDataTab.Rows
                    AnalysisLaboratories.Add(New AnalysisLaboratory(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisLooksDataTab) Then
                AnalysisLooks.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisLooksDataTab.Rows
                    AnalysisLooks.Add(New AnalysisLook(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisOdeursDataTab) Then
                AnalysisOdeurs.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisOdeursDataTab.Rows
                    AnalysisOdeurs.Add(New AnalysisOdeur(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPackagingsDataTab) Then
                AnalysisPackagings.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisPackagingsDataTab.Rows
                    AnalysisPackagings.Add(New AnalysisPackaging(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPreparationsDataTab) Then
                AnalysisPreparations.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisPreparationsDataTab.Rows
                    AnalysisPreparations.Add(New AnalysisPreparation(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPreservationsDataTab) Then
                AnalysisPreservations.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisPreservationsDataTab.Rows
                    AnalysisPreservations.Add(New AnalysisPreservation(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisProjectsDataTab) Then
                AnalysisProjects.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisProjectsDataTab.Rows
                    AnalysisProjects.Add(New AnalysisProject(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisPurposesDataTab) Then
                AnalysisPurposes.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisPurposesDataTab.Rows
                    AnalysisPurposes.Add(New AnalysisPurpose(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisQualitiesDataTab) Then
                AnalysisQualities.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisQualitiesDataTab.Rows
                    AnalysisQualities.Add(New AnalysisQuality(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisScopesDataTab) Then
                AnalysisScopes.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisScopesDataTab.Rows
                    AnalysisScopes.Add(New AnalysisScope(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisSitesDataTab) Then
                AnalysisSites.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisSitesDataTab.Rows
                    AnalysisSites.Add(New AnalysisSite(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisTastesDataTab) Then
                AnalysisTastes.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisTastesDataTab.Rows
                    AnalysisTastes.Add(New AnalysisTaste(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisUnitsDataTab) Then
                AnalysisUnits.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisUnitsDataTab.Rows
                    AnalysisUnits.Add(New AnalysisUnit(PointDataSet, Row))
                Next
            End If

            If Not IsNothing(PointDataSet.AnalysisParametersDataTab) Then

                ' Both parameter lists are cleared together, so the aggregated list stays a subset
                ' of the freshly built parameter list and never keeps objects from an earlier
                ' load.
                AnalysisParameters.Clear()
                AnalysisAggregatedParameters.Clear()

                For Each Row As DataRow In PointDataSet.AnalysisParametersDataTab.Rows

                    Dim AnalysisParameter As AnalysisParameter =
                        New AnalysisParameter(PointDataSet, Row)

                    AnalysisParameters.Add(AnalysisParameter)

                    ' Same selection as the constructor: only parameters with at least one
                    ' attached parameter are added to the aggregated list as well.
                    If AnalysisParameter.AnalysisAttachedParameters.Count > 0 Then
                        AnalysisAggregatedParameters.Add(AnalysisParameter)
                    End If

                Next

            End If

            If Not IsNothing(PointDataSet.AnalysisMethodsDataTab) Then
                AnalysisMethods.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisMethodsDataTab.Rows
                    AnalysisMethods.Add(New AnalysisMethod(PointDataSet, Row))
                Next
            End If

            ' AnalysisGroups is filled only by Load.
            If Not IsNothing(PointDataSet.AnalysisGroupsDataTab) Then
                AnalysisGroups.Clear()
                For Each Row As DataRow In PointDataSet.AnalysisGroupsDataTab.Rows
                    AnalysisGroups.Add(New AnalysisGroup(PointDataSet, Row))
                Next
            End If

            'Projects
            Projects.Clear()
            ' Unlike every other table, ProjectsDataTab is read without a Nothing check, so it
            ' must exist before Load runs; otherwise the catch below reports the error after
            ' Projects has been cleared, leaving it empty.
            For Each Row As DataRow In PointDataSet.ProjectsDataTab.Rows
                ' Projects built here get Nothing for MetaDB but still get this ProjectList as
                ' owner, and their layer series are not looked up.
                Projects.Add(New Project(PointDataSet, Row, Nothing, Me))
            Next

        Catch ex As Exception

            ' A failure here leaves the lists in a mixed state: the ones already processed are
            ' rebuilt and the rest keep their earlier contents.
            MsgBox(ex.ToString)

        End Try

    End Sub

    'Merge
    Public Sub Merge(PointDataSet As PointDataSet)

        ' Folds the tables of another dataset into this object's dataset, table by table, then
        ' rebuilds Projects from the merged project table. The code lists are not rebuilt; call
        ' Load afterwards if they must reflect the merged dataset.
        Try

            ' Inside this method the plain name PointDataSet means the parameter, which hides the
            ' field, so the two locals name the field's dataset and the incoming dataset
            ' explicitly.
            Dim CurrentPointDataSet As PointDataSet = Me.PointDataSet
            Dim NewPointDataSet As PointDataSet = PointDataSet

            ' Three cases. If both tables exist, DataTable.Merge adds the new rows into the
            ' current table. If only the new table exists, the current dataset gets a copy of it.
            ' If the new table is Nothing, nothing changes. And evaluates both sides, which is
            ' harmless here because IsNothing has no side effects.
            If Not IsNothing(CurrentPointDataSet.ProjectsDataTab) And Not IsNothing(NewPointDataSet.ProjectsDataTab) Then
                ' DataTable.Merge matches rows by primary key when the tables have one and updates
                ' the matching rows; without a key, every incoming row is appended, so merging the
                ' same set twice would duplicate rows.
                CurrentPointDataSet.ProjectsDataTab.Merge(NewPointDataSet.ProjectsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.ProjectsDataTab) And Not IsNothing(NewPointDataSet.ProjectsDataTab) Then
                ' Copy gives a separate table with the same schema and rows, so later changes to
                ' the incoming dataset do not reach this one.
                CurrentPointDataSet.ProjectsDataTab = NewPointDataSet.ProjectsDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.ProjectPhasesDataTab) And Not IsNothing(NewPointDataSet.ProjectPhasesDataTab) Then
                CurrentPointDataSet.ProjectPhasesDataTab.Merge(NewPointDataSet.ProjectPhasesDataTab)
            ElseIf IsNothing(CurrentPointDataSet.ProjectPhasesDataTab) And Not IsNothing(NewPointDataSet.ProjectPhasesDataTab) Then
                CurrentPointDataSet.ProjectPhasesDataTab = NewPointDataSet.ProjectPhasesDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.ProjectConditionsDataTab) And Not IsNothing(NewPointDataSet.ProjectConditionsDataTab) Then
                CurrentPointDataSet.ProjectConditionsDataTab.Merge(NewPointDataSet.ProjectConditionsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.ProjectConditionsDataTab) And Not IsNothing(NewPointDataSet.ProjectConditionsDataTab) Then
                CurrentPointDataSet.ProjectConditionsDataTab = NewPointDataSet.ProjectConditionsDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.ProjectSummaryDataTab) And Not IsNothing(NewPointDataSet.ProjectSummaryDataTab) Then
                CurrentPointDataSet.ProjectSummaryDataTab.Merge(NewPointDataSet.ProjectSummaryDataTab)
            ElseIf IsNothing(CurrentPointDataSet.ProjectSummaryDataTab) And Not IsNothing(NewPointDataSet.ProjectSummaryDataTab) Then
                CurrentPointDataSet.ProjectSummaryDataTab = NewPointDataSet.ProjectSummaryDataTab.Copy
            End If

            ' Points, strata, hole diameters and casings are merged whenever the incoming table
            ' exists, independent of each other.
            If Not IsNothing(CurrentPointDataSet.PointsDataTab) And Not IsNothing(NewPointDataSet.PointsDataTab) Then
                CurrentPointDataSet.PointsDataTab.Merge(NewPointDataSet.PointsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.PointsDataTab) And Not IsNothing(NewPointDataSet.PointsDataTab) Then
                CurrentPointDataSet.PointsDataTab = NewPointDataSet.PointsDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.StrataDataTab) And Not IsNothing(NewPointDataSet.StrataDataTab) Then
                CurrentPointDataSet.StrataDataTab.Merge(NewPointDataSet.StrataDataTab)
            ElseIf IsNothing(CurrentPointDataSet.StrataDataTab) And Not IsNothing(NewPointDataSet.StrataDataTab) Then
                CurrentPointDataSet.StrataDataTab = NewPointDataSet.StrataDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.HoleDiametersDataTab) And Not IsNothing(NewPointDataSet.HoleDiametersDataTab) Then
                CurrentPointDataSet.HoleDiametersDataTab.Merge(NewPointDataSet.HoleDiametersDataTab)
            ElseIf IsNothing(CurrentPointDataSet.HoleDiametersDataTab) And Not IsNothing(NewPointDataSet.HoleDiametersDataTab) Then
                CurrentPointDataSet.HoleDiametersDataTab = NewPointDataSet.HoleDiametersDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.CasingsDataTab) And Not IsNothing(NewPointDataSet.CasingsDataTab) Then
                CurrentPointDataSet.CasingsDataTab.Merge(NewPointDataSet.CasingsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.CasingsDataTab) And Not IsNothing(NewPointDataSet.CasingsDataTab) Then
                CurrentPointDataSet.CasingsDataTab = NewPointDataSet.CasingsDataTab.Copy
            End If

            'Samples
            If Not IsNothing(NewPointDataSet.SamplesDataTab) Then

                ' Sample tables and their test tables are merged only when the incoming dataset
                ' has a samples table; the inner checks repeat that test for the samples table
                ' itself.
                If Not IsNothing(CurrentPointDataSet.SamplesDataTab) And Not IsNothing(NewPointDataSet.SamplesDataTab) Then
                    CurrentPointDataSet.SamplesDataTab.Merge(NewPointDataSet.SamplesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.SamplesDataTab) And Not IsNothing(NewPointDataSet.SamplesDataTab) Then
                    CurrentPointDataSet.SamplesDataTab = NewPointDataSet.SamplesDataTab.Copy
                End If

                'Classifications
                If Not IsNothing(NewPointDataSet.ClassificationTestsDataTab) Then

                    ' Classification test values, EMM and plasticity, are merged only when the
                    ' incoming set has a classification tests table. For example, an incoming set
                    ' with EMM values but no classification tests table merges no EMM values.
                    If Not IsNothing(CurrentPointDataSet.ClassificationTestsDataTab) And Not IsNothing(NewPointDataSet.ClassificationTestsDataTab) Then
                        CurrentPointDataSet.ClassificationTestsDataTab.Merge(NewPointDataSet.ClassificationTestsDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.ClassificationTestsDataTab) And Not IsNothing(NewPointDataSet.ClassificationTestsDataTab) Then
                        CurrentPointDataSet.ClassificationTestsDataTab = NewPointDataSet.ClassificationTestsDataTab.Copy
                    End If

                    If Not IsNothing(CurrentPointDataSet.EMMTestValuesDataTab) And Not IsNothing(NewPointDataSet.EMMTestValuesDataTab) Then
                        CurrentPointDataSet.EMMTestValuesDataTab.Merge(NewPointDataSet.EMMTestValuesDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.EMMTestValuesDataTab) And Not IsNothing(NewPointDataSet.EMMTestValuesDataTab) Then
                        CurrentPointDataSet.EMMTestValuesDataTab = NewPointDataSet.EMMTestValuesDataTab.Copy
                    End If

                    If Not IsNothing(CurrentPointDataSet.PlasticityTestValuesDataTab) And Not IsNothing(NewPointDataSet.PlasticityTestValuesDataTab) Then
                        CurrentPointDataSet.PlasticityTestValuesDataTab.Merge(NewPointDataSet.PlasticityTestValuesDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.PlasticityTestValuesDataTab) And Not IsNothing(NewPointDataSet.PlasticityTestValuesDataTab) Then
                        CurrentPointDataSet.PlasticityTestValuesDataTab = NewPointDataSet.PlasticityTestValuesDataTab.Copy
                    End If

                End If

                ' Grain sizes are gated by the incoming grain sizes table. Their tests and values
                ' are gated one level further, by the incoming grain size tests table.
                If Not IsNothing(NewPointDataSet.GrainSizesDataTab) Then

                    If Not IsNothing(CurrentPointDataSet.GrainSizesDataTab) And Not IsNothing(NewPointDataSet.GrainSizesDataTab) Then
                        CurrentPointDataSet.GrainSizesDataTab.Merge(NewPointDataSet.GrainSizesDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.GrainSizesDataTab) And Not IsNothing(NewPointDataSet.GrainSizesDataTab) Then
                        CurrentPointDataSet.GrainSizesDataTab = NewPointDataSet.GrainSizesDataTab.Copy
                    End If

                    If Not IsNothing(NewPointDataSet.GrainSizeTestsDataTab) Then

                        ' Grain size values are merged only inside this block, so an incoming set
                        ' with values but no tests table contributes none of its values.
                        If Not IsNothing(CurrentPointDataSet.GrainSizeTestsDataTab) And Not IsNothing(NewPointDataSet.GrainSizeTestsDataTab) Then
                            CurrentPointDataSet.GrainSizeTestsDataTab.Merge(NewPointDataSet.GrainSizeTestsDataTab)
                        ElseIf IsNothing(CurrentPointDataSet.GrainSizeTestsDataTab) And Not IsNothing(NewPointDataSet.GrainSizeTestsDataTab) Then
                            CurrentPointDataSet.GrainSizeTestsDataTab = NewPointDataSet.GrainSizeTestsDataTab.Copy
                        End If

                        If Not IsNothing(CurrentPointDataSet.GrainSizeValuesDataTab) And Not IsNothing(NewPointDataSet.GrainSizeValuesDataTab) Then
                            CurrentPointDataSet.GrainSizeValuesDataTab.Merge(NewPointDataSet.GrainSizeValuesDataTab)
                        ElseIf IsNothing(CurrentPointDataSet.GrainSizeValuesDataTab) And Not IsNothing(NewPointDataSet.GrainSizeValuesDataTab) Then
                            CurrentPointDataSet.GrainSizeValuesDataTab = NewPointDataSet.GrainSizeValuesDataTab.Copy
                        End If

                    End If

                End If

                'Proctor
                If Not IsNothing(NewPointDataSet.ProctorTestsDataTab) Then

                    ' Proctor tests and values are merged only when the incoming set has both a
                    ' samples table and a Proctor tests table.
                    If Not IsNothing(CurrentPointDataSet.ProctorTestsDataTab) And Not IsNothing(NewPointDataSet.ProctorTestsDataTab) Then
                        CurrentPointDataSet.ProctorTestsDataTab.Merge(NewPointDataSet.ProctorTestsDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.ProctorTestsDataTab) And Not IsNothing(NewPointDataSet.ProctorTestsDataTab) Then
                        CurrentPointDataSet.ProctorTestsDataTab = NewPointDataSet.ProctorTestsDataTab.Copy
                    End If

                    If Not IsNothing(CurrentPointDataSet.ProctorTestValuesDataTab) And Not IsNothing(NewPointDataSet.ProctorTestValuesDataTab) Then
                        CurrentPointDataSet.ProctorTestValuesDataTab.Merge(NewPointDataSet.ProctorTestValuesDataTab)
                    ElseIf IsNothing(CurrentPointDataSet.ProctorTestValuesDataTab) And Not IsNothing(NewPointDataSet.ProctorTestValuesDataTab) Then
                        CurrentPointDataSet.ProctorTestValuesDataTab = NewPointDataSet.ProctorTestValuesDataTab.Copy
                    End If

                End If

            End If

            ' Vane, SPT and penetration tables sit outside the samples block, so they merge even
            ' when the incoming set has no samples.
            If Not IsNothing(CurrentPointDataSet.InsituVaneTestsDataTab) And Not IsNothing(NewPointDataSet.InsituVaneTestsDataTab) Then
                CurrentPointDataSet.InsituVaneTestsDataTab.Merge(NewPointDataSet.InsituVaneTestsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.InsituVaneTestsDataTab) And Not IsNothing(NewPointDataSet.InsituVaneTestsDataTab) Then
                CurrentPointDataSet.InsituVaneTestsDataTab = NewPointDataSet.InsituVaneTestsDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.SPTDataTab) And Not IsNothing(NewPointDataSet.SPTDataTab) Then
                CurrentPointDataSet.SPTDataTab.Merge(NewPointDataSet.SPTDataTab)
            ElseIf IsNothing(CurrentPointDataSet.SPTDataTab) And Not IsNothing(NewPointDataSet.SPTDataTab) Then
                CurrentPointDataSet.SPTDataTab = NewPointDataSet.SPTDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.PenetrationTestsDataTab) And Not IsNothing(NewPointDataSet.PenetrationTestsDataTab) Then
                CurrentPointDataSet.PenetrationTestsDataTab.Merge(NewPointDataSet.PenetrationTestsDataTab)
            ElseIf IsNothing(CurrentPointDataSet.PenetrationTestsDataTab) And Not IsNothing(NewPointDataSet.PenetrationTestsDataTab) Then
                CurrentPointDataSet.PenetrationTestsDataTab = NewPointDataSet.PenetrationTestsDataTab.Copy
            End If

            If Not IsNothing(CurrentPointDataSet.ProctorTestValuesDataTab) And Not IsNothing(NewPointDataSet.ProctorTestValuesDataTab) Then
                CurrentPointDataSet.ProctorTestValuesDataTab.Merge(NewPointDataSet.ProctorTestValuesDataTab)
            ElseIf IsNothing(CurrentPointDataSet.ProctorTestValuesDataTab) And Not IsNothing(NewPointDataSet.ProctorTestValuesDataTab) Then
                CurrentPointDataSet.ProctorTestValuesDataTab = NewPointDataSet.ProctorTestValuesDataTab.Copy
            End If

            'CPT
            If Not IsNothing(NewPointDataSet.CPTPushDataTab) Then

                ' CPT data is merged only when the incoming set has a push table, since the outer
                ' check gates both CPT tables.
                If Not IsNothing(CurrentPointDataSet.CPTPushDataTab) And Not IsNothing(NewPointDataSet.CPTPushDataTab) Then
                    CurrentPointDataSet.CPTPushDataTab.Merge(NewPointDataSet.CPTPushDataTab)
                ElseIf IsNothing(CurrentPointDataSet.CPTPushDataTab) And Not IsNothing(NewPointDataSet.CPTPushDataTab) Then
                    CurrentPointDataSet.CPTPushDataTab = NewPointDataSet.CPTPushDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.CPTDataTab) And Not IsNothing(NewPointDataSet.CPTDataTab) Then
                    CurrentPointDataSet.CPTDataTab.Merge(NewPointDataSet.CPTDataTab)
                ElseIf IsNothing(CurrentPointDataSet.CPTDataTab) And Not IsNothing(NewPointDataSet.CPTDataTab) Then
                    CurrentPointDataSet.CPTDataTab = NewPointDataSet.CPTDataTab.Copy
                End If

            End If

            ' Water levels and their measuring point table are merged only when the incoming set
            ' has an intakes table.
            If Not IsNothing(NewPointDataSet.IntakesDataTab) Then

                If Not IsNothing(CurrentPointDataSet.IntakesDataTab) And Not IsNothing(NewPointDataSet.IntakesDataTab) Then
                    CurrentPointDataSet.IntakesDataTab.Merge(NewPointDataSet.IntakesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.IntakesDataTab) And Not IsNothing(NewPointDataSet.IntakesDataTab) Then
                    CurrentPointDataSet.IntakesDataTab = NewPointDataSet.IntakesDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.WaterLevelsDataTab) And Not IsNothing(NewPointDataSet.WaterLevelsDataTab) Then
                    CurrentPointDataSet.WaterLevelsDataTab.Merge(NewPointDataSet.WaterLevelsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.WaterLevelsDataTab) And Not IsNothing(NewPointDataSet.WaterLevelsDataTab) Then
                    CurrentPointDataSet.WaterLevelsDataTab = NewPointDataSet.WaterLevelsDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.WaterLevelMPsDataTab) And Not IsNothing(NewPointDataSet.WaterLevelMPsDataTab) Then
                    CurrentPointDataSet.WaterLevelMPsDataTab.Merge(NewPointDataSet.WaterLevelMPsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.WaterLevelMPsDataTab) And Not IsNothing(NewPointDataSet.WaterLevelMPsDataTab) Then
                    CurrentPointDataSet.WaterLevelMPsDataTab = NewPointDataSet.WaterLevelMPsDataTab.Copy
                End If

            End If

            ' Backfill is not gated by any parent table.
            If Not IsNothing(CurrentPointDataSet.BackFillDataTab) And Not IsNothing(NewPointDataSet.BackFillDataTab) Then
                CurrentPointDataSet.BackFillDataTab.Merge(NewPointDataSet.BackFillDataTab)
            ElseIf IsNothing(CurrentPointDataSet.BackFillDataTab) And Not IsNothing(NewPointDataSet.BackFillDataTab) Then
                CurrentPointDataSet.BackFillDataTab = NewPointDataSet.BackFillDataTab.Copy
            End If

            'Analysis
            If Not IsNothing(NewPointDataSet.AnalysisSamplesDataTab) Then

                ' Analysis values are merged only when the incoming set has an analysis samples
                ' table.
                If Not IsNothing(CurrentPointDataSet.AnalysisSamplesDataTab) And Not IsNothing(NewPointDataSet.AnalysisSamplesDataTab) Then
                    CurrentPointDataSet.AnalysisSamplesDataTab.Merge(NewPointDataSet.AnalysisSamplesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AnalysisSamplesDataTab) And Not IsNothing(NewPointDataSet.AnalysisSamplesDataTab) Then
                    CurrentPointDataSet.AnalysisSamplesDataTab = NewPointDataSet.AnalysisSamplesDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.AnalysisValuesDataTab) And Not IsNothing(NewPointDataSet.AnalysisValuesDataTab) Then
                    CurrentPointDataSet.AnalysisValuesDataTab.Merge(NewPointDataSet.AnalysisValuesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AnalysisValuesDataTab) And Not IsNothing(NewPointDataSet.AnalysisValuesDataTab) Then
                    CurrentPointDataSet.AnalysisValuesDataTab = NewPointDataSet.AnalysisValuesDataTab.Copy
                End If

            End If

            ' Alignment vertices and events are merged only when the incoming set has an
            ' alignments table; the same parent gating applies to areas and sections below.
            If Not IsNothing(NewPointDataSet.AlignmentsDataTab) Then

                If Not IsNothing(CurrentPointDataSet.AlignmentsDataTab) And Not IsNothing(NewPointDataSet.AlignmentsDataTab) Then
                    CurrentPointDataSet.AlignmentsDataTab.Merge(NewPointDataSet.AlignmentsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AlignmentsDataTab) And Not IsNothing(NewPointDataSet.AlignmentsDataTab) Then
                    CurrentPointDataSet.AlignmentsDataTab = NewPointDataSet.AlignmentsDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.AlignmentVerticesDataTab) And Not IsNothing(NewPointDataSet.AlignmentVerticesDataTab) Then
                    CurrentPointDataSet.AlignmentVerticesDataTab.Merge(NewPointDataSet.AlignmentVerticesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AlignmentVerticesDataTab) And Not IsNothing(NewPointDataSet.AlignmentVerticesDataTab) Then
                    CurrentPointDataSet.AlignmentVerticesDataTab = NewPointDataSet.AlignmentVerticesDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.AlignmentEventsDataTab) And Not IsNothing(NewPointDataSet.AlignmentEventsDataTab) Then
                    CurrentPointDataSet.AlignmentEventsDataTab.Merge(NewPointDataSet.AlignmentEventsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AlignmentEventsDataTab) And Not IsNothing(NewPointDataSet.AlignmentEventsDataTab) Then
                    CurrentPointDataSet.AlignmentEventsDataTab = NewPointDataSet.AlignmentEventsDataTab.Copy
                End If

            End If

            ' Area vertices are merged only when the incoming set has an areas table.
            If Not IsNothing(NewPointDataSet.AreasDataTab) Then

                If Not IsNothing(CurrentPointDataSet.AreasDataTab) And Not IsNothing(NewPointDataSet.AreasDataTab) Then
                    CurrentPointDataSet.AreasDataTab.Merge(NewPointDataSet.AreasDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AreasDataTab) And Not IsNothing(NewPointDataSet.AreasDataTab) Then
                    CurrentPointDataSet.AreasDataTab = NewPointDataSet.AreasDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.AreaVerticesDataTab) And Not IsNothing(NewPointDataSet.AreaVerticesDataTab) Then
                    CurrentPointDataSet.AreaVerticesDataTab.Merge(NewPointDataSet.AreaVerticesDataTab)
                ElseIf IsNothing(CurrentPointDataSet.AreaVerticesDataTab) And Not IsNothing(NewPointDataSet.AreaVerticesDataTab) Then
                    CurrentPointDataSet.AreaVerticesDataTab = NewPointDataSet.AreaVerticesDataTab.Copy
                End If

            End If

            ' Section points are merged only when the incoming set has a sections table.
            If Not IsNothing(NewPointDataSet.SectionsDataTab) Then

                If Not IsNothing(CurrentPointDataSet.SectionsDataTab) And Not IsNothing(NewPointDataSet.SectionsDataTab) Then
                    CurrentPointDataSet.SectionsDataTab.Merge(NewPointDataSet.SectionsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.SectionsDataTab) And Not IsNothing(NewPointDataSet.SectionsDataTab) Then
                    CurrentPointDataSet.SectionsDataTab = NewPointDataSet.SectionsDataTab.Copy
                End If

                If Not IsNothing(CurrentPointDataSet.SectionPointsDataTab) And Not IsNothing(NewPointDataSet.SectionPointsDataTab) Then
                    CurrentPointDataSet.SectionPointsDataTab.Merge(NewPointDataSet.SectionPointsDataTab)
                ElseIf IsNothing(CurrentPointDataSet.SectionPointsDataTab) And Not IsNothing(NewPointDataSet.SectionPointsDataTab) Then
                    CurrentPointDataSet.SectionPointsDataTab = NewPointDataSet.SectionPointsDataTab.Copy
                End If

            End If

            'Projects
            Projects.Clear()
            ' TrimExcess after Clear releases the list's old capacity before the merged project
            ' rows are added again.
            Projects.TrimExcess()
            ' Rows come from the merged ProjectsDataTab of this object's dataset. If neither
            ' dataset had a project table, the property is Nothing here, the catch shows the
            ' error, and Projects stays empty.
            For Each Row As DataRow In Me.PointDataSet.ProjectsDataTab.Rows
                ' Projects rebuilt by Merge get Nothing for both MetaDB and the owning
                ' ProjectList, and no layer series lookup is made.
                Projects.Add(New Project(PointDataSet, Row, Nothing, Nothing))
            Next

        Catch ex As Exception

            ' An exception can stop Merge between tables. Tables merged before it stay merged, and
            ' Projects may be empty if the failure came during the rebuild.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns True if any project in the list has the given ProjectId. The list is scanned in
    ''' order, so the cost grows with the number of projects, and an empty list gives False.
    ''' </summary>
    Public Function Contains(ProjectId As Guid) As Boolean

        Try

            For Each Project As Project In Projects
                ' Guid values are compared by value with =, so a Guid parsed elsewhere still
                ' matches a project with the same id.
                If Project.ProjectId = ProjectId Then Return True
            Next
            Return False

        Catch ex As Exception

            MsgBox(ex.ToString)

            ' On error the failure is shown and False is returned, so callers cannot tell an error
            ' from a missing project.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns the first project in list order whose ProjectId equals the given id, or Nothing when
    ''' none matches or the list is empty.
    ''' </summary>
    Public Function Find(ProjectId As Guid) As Project

        Try

            For Each Project As Project In Projects
                ' If the same id appears more than once, for example after merging rows without
                ' primary keys, only the first project in Projects is returned.
                If Project.ProjectId = ProjectId Then Return Project
            Next
            Return Nothing

        Catch ex As Exception

            MsgBox(ex.ToString)

            ' Errors are shown and Nothing is returned, the same result as for an id that is not
            ' found.
            Return Nothing

        End Try

    End Function

End Class
