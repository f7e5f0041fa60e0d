' Each of the three methods here loads one project's rows into a fresh DataSet: it runs a series
' of dbTable queries filtered by the project's GUID and then calls BuildDataSet. They differ only
' in which tables they fill. LoadDataByProjectId4 reads projects, summaries, point types, CPT
' settings and criteria, points, samples, strata, lab and field tests, intakes and documents.
' LoadDataByProjectId5 reads project phases, aquifers, water-level and analysis tables.
' LoadDataByProjectId6 reads a similar water and analysis set, reports progress to ParentForm and
' can stop early when it asks to abort. All three write to DSet and to paired class fields, where
' each xxxDataTable holds the dbTable wrapper and each xxxDataTab holds its DataTable, and they
' rely on BuildDataSet being called last. Option Compare Text makes the string tests in this file,
' such as ErrorFound = "", compare without regard to case.
Option Compare Text

Imports System.Data.OleDb
Imports DBUtilities
Imports LogUtilities
Imports Utilities

Partial Public Class PointDataSet

#Region " Load By ProjectId "

    ''' <summary>
    ''' Loads the project and the tables tied to its points, samples, tests and documents, then
    ''' builds the DataSet. AddPrimaryKey is passed to BuildDataSet unchanged. Every query embeds
    ''' ProjectId.ToString inside braces; Guid.ToString gives the hyphenated form without braces, so
    ''' the braces are added here to make a GUID literal in the query text.
    ''' </summary>
    Public Sub LoadDataByProjectId4(ByVal ProjectId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        ' ErrorFound is reused for every query and is not cleared here between them, so whether a
        ' guarded assignment runs depends on what dbTable leaves in it after each call.
        Dim SQL As String = "", ErrorFound As String = ""

        Try

            ' A new DataSet replaces any earlier one before the queries run. BuildDataSet is
            ' called only after all of them have completed.
            DSet = New DataSet

            ProjectsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", , , ErrorFound)
            ' The DataTable is copied into the Tab field only when no error text came back.
            ' Otherwise the field keeps whatever value it held before this call.
            If ErrorFound = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            ProjectSummaryDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProjectSummary.* FROM qryProjectSummary WHERE qryProjectSummary.ProjectId = {" & ProjectId.ToString & "}", "ProjectSummary", , , ErrorFound)
            If ErrorFound = "" Then ProjectSummaryDataTab = ProjectSummaryDataTable.DataTable

            ' Point types are chosen by the project's Setup value: the join to Projects finds that
            ' Setup, and the result is every point type defined for it.
            PointTypesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup WHERE Projects.ProjectId = {" & ProjectId.ToString & "} ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", , , ErrorFound)
            If ErrorFound = "" Then PointTypesDataTab = PointTypesDataTable.DataTable

            CPTSettingsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT CPTSettings.* FROM CPTSettings WHERE CPTSettings.ProjectId = {" & ProjectId.ToString & "}", "CPTSettings", , , ErrorFound)
            ' Unlike the guarded loads, this assignment does not test ErrorFound, so the Tab field
            ' is always taken from the wrapper's DataTable.
            CPTSettingsDataTab = CPTSettingsDataTable.DataTable

            ' The global settings are not filtered by project. Top 1 keeps only the first row the
            ' engine returns, with no ORDER BY to choose which one.
            CPTGlobalSettingsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT Top 1 CPTGlobalSettings.* FROM CPTGlobalSettings", "CPTGlobalSettings", , , ErrorFound)
            CPTGlobalSettingsDataTab = CPTGlobalSettingsDataTable.DataTable

            ' Criteria rows are ordered by interpretation, then layer number, then the first
            ' station.
            CPTAcceptanceCriteriaDataTable = New DBUtilities.dbTable(ConnectData, "SELECT CPTAcceptanceCriteria.* FROM CPTAcceptanceCriteria WHERE CPTAcceptanceCriteria.ProjectId = {" & ProjectId.ToString & "} ORDER BY CPTacceptancecriteria.Interpretation, CPTacceptancecriteria.LayerNo, CPTacceptancecriteria.Station1", "CPTAcceptanceCriteria", , , ErrorFound)
            CPTAcceptanceCriteriaDataTab = CPTAcceptanceCriteriaDataTable.DataTable

            PointsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} Order By qryPoints.PointNo", "Points", , , ErrorFound)
            If ErrorFound = "" Then PointsDataTab = PointsDataTable.DataTable

            ' The samples query is built clause by clause with vbCrLf between the parts, which
            ' keeps the text readable when it is shown or logged.
            SQL = ""
            SQL &= "SELECT" & vbCrLf
            SQL &= " qrySamples.*," & vbCrLf
            ' A correlated subquery adds a GenericSampleType column. For each sample it looks up
            ' the SampleTypes row that matches both the project's Setup and the sample's
            ' SampleType, which is why Projects is joined in below.
            SQL &= " (SELECT SampleTypes.GenericSampleType FROM SampleTypes WHERE SampleTypes.Setup = Projects.Setup AND SampleTypes.SampleType = qrySamples.SampleType) As GenericSampleType" & vbCrLf
            SQL &= "FROM" & vbCrLf
            ' The join to Projects is here only to expose Projects.Setup to the subquery above.
            SQL &= " (qrySamples INNER JOIN Projects ON (Projects.ProjectId = qrySamples.ProjectId))" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " qrySamples.ProjectId = {" & ProjectId.ToString & "}" & vbCrLf
            SQL &= "ORDER BY" & vbCrLf
            ' Samples are ordered by point, then by top depth, then by length.
            SQL &= " qrySamples.PointNo, qrySamples.depth1, qrySamples.length"
            SamplesDataTable = New DBUtilities.dbTable(ConnectData, SQL, "Samples", , , ErrorFound)
            If ErrorFound = "" Then SamplesDataTab = SamplesDataTable.DataTable

            ' Strata are ordered by point, then by interpretation, then by top depth, so the
            ' layers of each interpretation come out together in depth order.
            StrataDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryStrata.* FROM qryStrata WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1", "Strata", , , ErrorFound)
            If ErrorFound = "" Then StrataDataTab = StrataDataTable.DataTable

            ClassificationTestsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryClassificationtests.* FROM qryClassificationtests WHERE qryClassificationtests.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryClassificationtests.PointNo, qryClassificationtests.Depth", "ClassificationTests", , , ErrorFound)
            If ErrorFound = "" Then ClassificationTestsDataTab = ClassificationTestsDataTable.DataTable

            GrainSizesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryGrainSizes.* FROM qryGrainSizes WHERE qryGrainSizes.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryGrainSizes.PointNo, qryGrainSizes.Depth1", "GrainSizes", , , ErrorFound)
            If ErrorFound = "" Then GrainSizesDataTab = GrainSizesDataTable.DataTable

            ProctorTestsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProctorTests.* FROM qryProctorTests WHERE qryProctorTests.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProctorTests.PointNo, qryProctorTests.Depth1", "ProctorTests", , , ErrorFound)
            If ErrorFound = "" Then ProctorTestsDataTab = ProctorTestsDataTable.DataTable

            InsituVaneTestsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryInsituVaneTests.* FROM qryInsituVaneTests WHERE qryInsituVaneTests.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryInsituVaneTests.PointNo, qryInsituVaneTests.Depth", "InsituVaneTests", , , ErrorFound)
            If ErrorFound = "" Then InsituVaneTestsDataTab = InsituVaneTestsDataTable.DataTable

            SPTDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qrySPTData.* FROM qrySPTData WHERE qrySPTData.ProjectId = {" & ProjectId.ToString & "} ORDER BY qrySPTData.PointNo, qrySPTData.Depth", "SPTData", , , ErrorFound)
            If ErrorFound = "" Then SPTDataTab = SPTDataTable.DataTable

            PenetrationTestsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryPenetrationTests.* FROM qryPenetrationTests WHERE qryPenetrationTests.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryPenetrationTests.PointNo, qryPenetrationTests.Depth", "PenetrationTests", , , ErrorFound)
            If ErrorFound = "" Then PenetrationTestsDataTab = PenetrationTestsDataTable.DataTable

            IntakesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryIntakes.* FROM qryIntakes WHERE qryIntakes.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryIntakes.PointNo, qryIntakes.IntakeNo", "Intakes", , , ErrorFound)
            If ErrorFound = "" Then IntakesDataTab = IntakesDataTable.DataTable

            ' Documents and the two tables after it are ordered first by project and point, then
            ' by document type and document, so rows for the same document sit together.
            DocumentsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryDocuments.* FROM qryDocuments WHERE qryDocuments.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryDocuments.ProjectNo, qryDocuments.PointNo, qryDocuments.DocumentType, qryDocuments.Document", "Documents", , , ErrorFound)
            If ErrorFound = "" Then DocumentsDataTab = DocumentsDataTable.DataTable

            DocumentItemsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryDocumentItems.* FROM qryDocumentItems WHERE qryDocumentItems.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryDocumentItems.ProjectNo, qryDocumentItems.PointNo, qryDocumentItems.DocumentType, qryDocumentItems.Document, qryDocumentItems.SampleNo", "DocumentItems", , , ErrorFound)
            If ErrorFound = "" Then DocumentItemsDataTab = DocumentItemsDataTable.DataTable

            DocumentRevisionsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryDocumentRevisions.* FROM qryDocumentRevisions WHERE qryDocumentRevisions.ProjectId = {" & ProjectId.ToString & "}  ORDER BY qryDocumentRevisions.ProjectNo, qryDocumentRevisions.PointNo, qryDocumentRevisions.DocumentType, qryDocumentRevisions.Document, qryDocumentRevisions.Revision", "DocumentRevisions", , , ErrorFound)
            If ErrorFound = "" Then DocumentRevisionsDataTab = DocumentRevisionsDataTable.DataTable

            ' Document types, like point types, are limited to the project's Setup through the
            ' join to Projects.
            DocumentTypesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT DocumentTypes.* FROM (DocumentTypes INNER JOIN Projects ON (DocumentTypes.Setup = Projects.Setup)) WHERE Projects.ProjectId = {" & ProjectId.ToString & "} ORDER BY DocumentTypes.DocumentType", "DocumentTypes", , , ErrorFound)
            If ErrorFound = "" Then DocumentTypesDataTab = DocumentTypesDataTable.DataTable

            ' This is reached only when no exception was thrown above. A query that fails without
            ' throwing still lets the build go ahead.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' The exception is shown, with its stack trace, in a message box and is not rethrown.
            ' The caller therefore returns normally, and when an exception occurs BuildDataSet is
            ' skipped.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the project together with its phases, point types, points, aquifers, intakes,
    ''' water-level tables and analysis tables, then builds the DataSet with the same AddPrimaryKey
    ''' flag.
    ''' </summary>
    Public Sub LoadDataByProjectId5(ByVal ProjectId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim SQL As String = "", ErrorFound As String = ""

        Try

            DSet = New DataSet

            ProjectsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", , , ErrorFound)
            If ErrorFound = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            ' Phases are the only project-level table here that is sorted by something other than
            ' ProjectNo; they come out in Phase order.
            ProjectPhasesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProjectPhases.* FROM qryProjectPhases WHERE qryProjectPhases.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjectPhases.Phase", "ProjectPhases", , , ErrorFound)
            If ErrorFound = "" Then ProjectPhasesDataTab = ProjectPhasesDataTable.DataTable

            PointTypesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup WHERE Projects.ProjectId = {" & ProjectId.ToString & "} ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", , , ErrorFound)
            If ErrorFound = "" Then PointTypesDataTab = PointTypesDataTable.DataTable

            PointsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} Order By qryPoints.PointNo", "Points", , , ErrorFound)
            If ErrorFound = "" Then PointsDataTab = PointsDataTable.DataTable

            AquifersDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAquifers.* FROM qryAquifers WHERE qryAquifers.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAquifers.AquiferNo, qryAquifers.Aquifer", "Aquifers", , , ErrorFound)
            If ErrorFound = "" Then AquifersDataTab = AquifersDataTable.DataTable

            IntakesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryIntakes.* From qryIntakes WHERE qryIntakes.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryIntakes.PointNo, qryIntakes.IntakeNo", "Intakes", , , ErrorFound)
            ' This assignment and the three analysis loads below do not test ErrorFound before
            ' taking the DataTable.
            IntakesDataTab = IntakesDataTable.DataTable

            ' Measuring-point and amber-value rows are ordered by point and intake, which matches
            ' the order of the intakes table.
            WaterLevelMPsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryWaterLevelMPs.* FROM qryWaterLevelMPs WHERE qryWaterLevelMPs.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryWaterLevelMPs.PointNo, qryWaterLevelMPs.IntakeNo", "WaterLevelMPs", , , ErrorFound)
            If ErrorFound = "" Then WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable

            WaterLevelAmberValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryWaterLevelAmberValues.* FROM qryWaterLevelAmberValues WHERE qryWaterLevelAmberValues.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryWaterLevelAmberValues.PointNo, qryWaterLevelAmberValues.IntakeNo", "WaterLevelAmberValues", , , ErrorFound)
            If ErrorFound = "" Then WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable

            ' Water-level rows whose QualityId is '0' are left out. The IS NULL test is needed
            ' because, in SQL, NULL <> '0' is not true, so without it rows with no QualityId would
            ' be dropped as well. Time DESC puts the newest reading first within each point and
            ' intake.
            WaterLevelsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryWaterLevels.* FROM qryWaterLevels WHERE qryWaterLevels.ProjectId = {" & ProjectId.ToString & "} AND (qryWaterlevels.QualityId <> '0' OR qryWaterlevels.QualityId IS NULL) ORDER BY qryWaterLevels.PointNo, qryWaterLevels.IntakeNo, qryWaterLevels.Time DESC", "WaterLevels", , , ErrorFound)
            If ErrorFound = "" Then WaterLevelsDataTab = WaterLevelsDataTable.DataTable

            IntakeAbandonGroutingDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryIntakeAbandonGrouting.* FROM qryIntakeAbandonGrouting WHERE qryIntakeAbandonGrouting.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryIntakeAbandonGrouting.PointNo, qryIntakeAbandonGrouting.IntakeNo, qryIntakeAbandonGrouting.Depth1", "IntakeAbandonGrouting", , , ErrorFound)
            IntakeAbandonGroutingDataTab = IntakeAbandonGroutingDataTable.DataTable

            ' Analysis samples are ordered by point, sample date and sample number. The values
            ' below use the same leading keys, so each sample's values follow the same order.
            AnalysisSamplesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisSamples.* From qryAnalysisSamples WHERE qryAnalysisSamples.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisSamples.PointNo, qryAnalysisSamples.SampleDate, qryAnalysisSamples.SampleNo", "AnalysisSamples", , , ErrorFound)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            ' The rows come from qryAnalysisValues2 but are stored under the table name
            ' AnalysisValues, so code using the DataSet sees the name AnalysisValues. Within each
            ' sample, values are ordered by Sequence and then ParameterId.
            AnalysisValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisValues2.* FROM qryAnalysisValues2 WHERE qryAnalysisValues2.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisValues2.PointNo, qryAnalysisValues2.SampleDate, qryAnalysisValues2.SampleNo, qryAnalysisValues2.Sequence, qryAnalysisValues2.ParameterId", "AnalysisValues", , , ErrorFound)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            ' As in the other loaders, this runs only when no exception was raised, and any
            ' exception is reported by the message box below.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a water and analysis set for the project, including amber values, requests and
    ''' remarks, and reports progress through ParentForm when one is set. The analysis codes are
    ''' loaded just before the DataSet is built.
    ''' </summary>
    Public Sub LoadDataByProjectId6(ByVal ProjectId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim SQL As String = "", ErrorFound As String = ""

        Try

            DSet = New DataSet

            ' ParentForm is optional, so progress is reported only when it is set. After each
            ' increment the Abort flag is checked, and Exit Sub leaves before BuildDataSet; DSet
            ' then stays the empty DataSet created above, while tables loaded so far remain in
            ' their fields.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Here the Projects and PointTypes loads keep the ErrorFound check, but the intake,
            ' water-level and analysis loads after them assign the DataTable without one.
            ProjectsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", , , ErrorFound)
            If ErrorFound = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            ' Point types are loaded under the Project progress step, so one progress step covers
            ' two queries.
            PointTypesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup WHERE Projects.ProjectId = {" & ProjectId.ToString & "} ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", , , ErrorFound)
            If ErrorFound = "" Then PointTypesDataTab = PointTypesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Points")
                If ParentForm.Abort Then Exit Sub
            End If
            PointsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} Order By qryPoints.PointNo", "Points", , , ErrorFound)
            If ErrorFound = "" Then PointsDataTab = PointsDataTable.DataTable

            ' Intakes, measuring points and amber values are loaded under the Points progress
            ' step, with no abort check between them.
            IntakesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryIntakes.* FROM qryIntakes WHERE qryIntakes.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryIntakes.PointNo, qryIntakes.IntakeNo", "Intakes", , , ErrorFound)
            IntakesDataTab = IntakesDataTable.DataTable

            WaterLevelMPsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryWaterLevelMPs.* FROM qryWaterLevelMPs WHERE qryWaterLevelMPs.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryWaterLevelMPs.PointNo, qryWaterLevelMPs.IntakeNo", "WaterLevelMPs", , , ErrorFound)
            WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable

            WaterLevelAmberValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryWaterLevelAmberValues.* FROM qryWaterLevelAmberValues WHERE qryWaterLevelAmberValues.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryWaterLevelAmberValues.PointNo, qryWaterLevelAmberValues.IntakeNo", "WaterLevelAmberValues", , , ErrorFound)
            WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisAmberValues")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Amber values are ordered by project, point, medium and parameter.
            AnalysisAmberValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisAmberValues.* FROM qryAnalysisAmberValues WHERE qryAnalysisAmberValues.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisAmberValues.ProjectNo, qryAnalysisAmberValues.PointNo, AnalysisAmberValues.MediumId, qryAnalysisAmberValues.ParameterId", "AnalysisAmberValues", , , ErrorFound)
            AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisSamples")
                If ParentForm.Abort Then Exit Sub
            End If
            AnalysisSamplesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisSamples.* FROM qryAnalysisSamples WHERE qryAnalysisSamples.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisSamples.PointNo, qryAnalysisSamples.SampleDate, qryAnalysisSamples.SampleNo", "AnalysisSamples", , , ErrorFound)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisRequests")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Requests are ordered by project, point, sample and request date.
            AnalysisRequestsDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisRequests.* FROM qryAnalysisRequests WHERE qryAnalysisRequests.ProjectId = {" & ProjectId.ToString & "} ORDER BY AnalysisRequests.ProjectNo, AnalysisRequests.PointNo, AnalysisRequests.SampleNo, AnalysisRequests.RequestDate", "AnalysisRequests", , , ErrorFound)
            AnalysisRequestsDataTab = AnalysisRequestsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisRemarks")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The square brackets around LineNo make the engine read it as a column name. Remarks
            ' come out per sample in line order.
            AnalysisRemarksDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisRemarks.* FROM qryAnalysisRemarks WHERE qryAnalysisRemarks.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisRemarks.ProjectNo, qryAnalysisRemarks.PointNo, qryAnalysisRemarks.SampleNo, qryAnalysisRemarks.[LineNo]", "AnalysisRemarks", , , ErrorFound)
            AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisValues")
                If ParentForm.Abort Then Exit Sub
            End If
            ' As in LoadDataByProjectId5, values from qryAnalysisValues2 are stored under the name
            ' AnalysisValues.
            AnalysisValuesDataTable = New DBUtilities.dbTable(ConnectData, "SELECT qryAnalysisValues2.* FROM qryAnalysisValues2 WHERE qryAnalysisValues2.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryAnalysisValues2.PointNo, qryAnalysisValues2.SampleDate, qryAnalysisValues2.SampleNo, qryAnalysisValues2.Sequence, qryAnalysisValues2.ParameterId", "AnalysisValues", , , ErrorFound)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Analysis Codes")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The analysis codes are loaded after all the queries above and before BuildDataSet,
            ' and they have their own progress step and abort check.
            LoadDataAnalysisCodes()

            ' BuildDataSet runs only if no abort was requested at any progress step and no
            ' exception was raised.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' Exceptions, including any raised inside LoadDataAnalysisCodes or BuildDataSet, are
            ' shown to the user and then swallowed here.
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
