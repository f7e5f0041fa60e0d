' Fills the class's table fields for one set of projects, points and analysis samples by running
' one SELECT per table against ConnectData. Each result is wrapped in a dbTable, and that
' wrapper's DataTable is kept in a matching field. The three id lists are pasted verbatim into IN
' (...) clauses, so each must already be a comma-separated list of SQL literals. Loading walks the
' schema from the top down: projects and their permits first, then points, then the point-level
' tables only if points were found. Child tables such as values, stages and curves are queried
' only when their parent query returned rows. Once every query has run, BuildDataSet is called
' with the AddPrimaryKey flag, and any exception is shown in a message box instead of being
' raised.
Imports System.Data.SqlClient
Imports LogUtilities.LogFile
Imports DBUtilities

Partial Public Class PointDataSet

    ''' <summary>
    ''' Loads the data currently in the database by Guid Key 
    ''' </summary>
    ''' <param name="ProjectIdList"></param>
    ''' <param name="PointIdList"></param>
    ''' <param name="AnalysisSampleIdList"></param>
    ''' <param name="AddPrimaryKey">Values are: [False] No action(default), or [True] Add new into db column</param>
    ''' <remarks></remarks>
    Public Sub LoadDataByGuids(ByVal ProjectIdList As String, ByVal PointIdList As String, ByVal AnalysisSampleIdList As String, Optional ByVal AddPrimaryKey As Boolean = False)
        ' Holds the text for the Samples query, which is the only query built up over several
        ' lines rather than written inline in the dbTable call.
        Dim SQL As String
        ' One string variable is handed to every dbTable constructor call below, rather than a
        ' separate one for each table.
        Dim ErrorMessage As String = ""
        ' The Try covers the queries and the BuildDataSet call alike. If a query throws,
        ' BuildDataSet is skipped. Fields assigned before the failing query hold their new tables,
        ' while fields after it keep whatever they held before this call.
        Try

            ' Projects and ProjectPermits are filtered by ProjectIdList alone and are loaded even
            ' when no point matches. If the list holds two quoted ids, the clause reads IN (first,
            ' second). An empty list would give IN (), so callers need to pass at least one id.
            ProjectsDataTable = New dbTable(ConnectData, "SELECT * From Projects WHERE ProjectId IN (" & ProjectIdList & ")", "Projects", True, False, ErrorMessage, Nothing)
            ProjectsDataTab = ProjectsDataTable.DataTable

            ' Permits are sorted by DateStart, so each project's permits come out earliest first.
            ' Rows of all listed projects are mixed in one date order.
            ProjectPermitsDataTable = New dbTable(ConnectData, "SELECT ProjectPermits.* From ProjectPermits WHERE ProjectPermits.ProjectId IN (" & ProjectIdList & ") ORDER BY ProjectPermits.DateStart", "ProjectPermits", True, False, ErrorMessage, Nothing)
            ProjectPermitsDataTab = ProjectPermitsDataTable.DataTable

            ' Every point-level query below reuses this same PointIdList text, so the format the
            ' caller chose for the ids must suit every PointId column it is compared against.
            PointsDataTable = New dbTable(ConnectData, "SELECT * From Points WHERE PointId IN (" & PointIdList & ")", "Points", True, False, ErrorMessage, Nothing)
            PointsDataTab = PointsDataTable.DataTable

            ' Points is the gate for everything down to the matching End If. When it returns no
            ' rows, none of the sample, test, log, water-level, analysis or document tables is
            ' queried, and their fields keep whatever an earlier call left in them.
            If PointsDataTable.RowCount > 0 Then

                ' Strata are sorted by Interpretation before Depth1. Each interpretation's layers
                ' therefore come out as one run in depth order, rather than interleaved with other
                ' interpretations by depth.
                StrataDataTable = New dbTable(ConnectData, "SELECT * From Strata WHERE PointId IN (" & PointIdList & ") ORDER BY Interpretation, Depth1", "Strata", True, False, ErrorMessage, Nothing)
                StrataDataTab = StrataDataTable.DataTable

                ' Field logs, inclinations, hole diameters and drilling observations are each
                ' sorted by depth only. When several points are listed, rows from different points
                ' are interleaved by depth.
                FieldLogsDataTable = New dbTable(ConnectData, "SELECT * From FieldLogs WHERE PointId IN (" & PointIdList & ") ORDER BY FieldLogs.depth1", "FieldLogs", True, False, ErrorMessage, Nothing)
                FieldLogsDataTab = FieldLogsDataTable.DataTable

                InclinationsDataTable = New dbTable(ConnectData, "SELECT * From Inclinations WHERE PointId IN (" & PointIdList & ") ORDER BY Inclinations.depth", "Inclinations", True, False, ErrorMessage, Nothing)
                InclinationsDataTab = InclinationsDataTable.DataTable

                HoleDiametersDataTable = New dbTable(ConnectData, "SELECT * From HoleDiameters WHERE PointId IN (" & PointIdList & ") ORDER BY HoleDiameters.depth1", "HoleDiameters", True, False, ErrorMessage, Nothing)
                HoleDiametersDataTab = HoleDiametersDataTable.DataTable

                ' Casings are sorted by DateStart first and only then by depth1, so casings from a
                ' later stage follow earlier ones even when they sit shallower.
                CasingsDataTable = New dbTable(ConnectData, "SELECT * From Casings WHERE PointId IN (" & PointIdList & ") ORDER BY DateStart, Casings.depth1", "Casings", True, False, ErrorMessage, Nothing)
                CasingsDataTab = CasingsDataTable.DataTable

                DrillingObservationsDataTable = New dbTable(ConnectData, "SELECT * From DrillingObservations WHERE PointId IN (" & PointIdList & ") ORDER BY DrillingObservations.depth", "DrillingObservations", True, False, ErrorMessage, Nothing)
                DrillingObservationsDataTab = DrillingObservationsDataTable.DataTable

                ' Samples are joined through Points to Projects only so that the subquery can read
                ' Projects.Setup. Because the joins are INNER, a sample whose point or project row
                ' is missing is left out of the result.
                SQL = ""
                SQL = SQL & "SELECT" & ControlChars.NewLine
                SQL = SQL & " Samples.*," & ControlChars.NewLine
                ' GenericSampleType is looked up for each sample by matching both the project's
                ' Setup and the sample's SampleType. No match yields NULL, and more than one match
                ' makes SQL Server reject the scalar subquery when it runs.
                SQL = SQL & " (SELECT SampleTypes.GenericSampleType FROM SampleTypes WHERE SampleTypes.Setup = Projects.Setup AND SampleTypes.SampleType = Samples.SampleType) As GenericSampleType" & ControlChars.NewLine
                SQL = SQL & "FROM" & ControlChars.NewLine
                SQL = SQL & " (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Samples ON Points.PointId = Samples.PointId" & ControlChars.NewLine
                SQL = SQL & "WHERE" & ControlChars.NewLine
                SQL = SQL & " Samples.PointId IN (" & PointIdList & ")" & ControlChars.NewLine
                SQL = SQL & "ORDER BY" & ControlChars.NewLine
                ' Sorting on depth1 and then length puts the samples of all listed points into a
                ' single depth sequence, not grouped by point.
                SQL = SQL & " Samples.depth1, Samples.length"

                ' Only the Samples table is loaded from the SQL variable. Every test table that
                ' depends on samples re-joins Samples itself rather than reading this result.
                SamplesDataTable = New dbTable(ConnectData, SQL, "Samples", True, False, ErrorMessage, Nothing)
                SamplesDataTab = SamplesDataTable.DataTable

                ' Every sample-based table down to the matching End If is reached through
                ' Samples.SampleId. When the listed points have no samples, none of them is
                ' queried.
                If SamplesDataTable.RowCount > 0 Then

                    ' Depth is the sample's top depth plus the test's distance inside the sample.
                    ' For example, depth1 2.5 with distance 0.3 gives a Depth of 2.8, and rows are
                    ' sorted on that same sum. PointIDList is the same parameter as PointIdList
                    ' because Visual Basic names are case-insensitive.
                    ClassificationTestsDataTable = New dbTable(ConnectData, "SELECT Classificationtests.*, Samples.depth1 + classificationtests.distance AS [Depth] FROM (Classificationtests INNER JOIN Samples ON (Classificationtests.Sampleid = Samples.Sampleid)) WHERE Samples.PointId IN (" & PointIDList & ") ORDER BY Samples.depth1 + Classificationtests.Distance", "ClassificationTests", True, False, ErrorMessage, Nothing)
                    ClassificationTestsDataTab = ClassificationTestsDataTable.DataTable

                    ' EMM and plasticity values are fetched only when classification tests exist.
                    ' Both sort on the same depth sum as their parent, so value rows follow the
                    ' ClassificationTests order even though the sum is not returned as a column.
                    If ClassificationTestsDataTable.RowCount > 0 Then

                        EMMTestValuesDataTable = New dbTable(ConnectData, "SELECT EMMTestValues.* FROM Samples INNER JOIN (ClassificationTests INNER JOIN EMMTestValues ON ClassificationTests.TestId = EMMTestValues.TestId) ON Samples.SampleId = ClassificationTests.SampleId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.depth1 + Classificationtests.Distance", "EMMTestValues", True, False, ErrorMessage, Nothing)
                        EMMTestValuesDataTab = EMMTestValuesDataTable.DataTable

                        PlasticityTestValuesDataTable = New dbTable(ConnectData, "SELECT PlasticityTestValues.* FROM (Samples INNER JOIN ClassificationTests ON Samples.SampleId = ClassificationTests.SampleId) INNER JOIN PlasticityTestValues ON ClassificationTests.TestId = PlasticityTestValues.TestId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.depth1 + Classificationtests.Distance", "PlasticityTestValues", True, False, ErrorMessage, Nothing)
                        PlasticityTestValuesDataTab = PlasticityTestValuesDataTable.DataTable

                    End If


                    ' The lab vane, point load, shear box, swell, abrasion, Brazilian, UCT,
                    ' triaxial and consolidation queries all join Samples to Points. They sort by
                    ' PointNo, then SampleNo, then Distance, which keeps each point's rows
                    ' together when several points are listed.
                    LabVaneTestsDataTable = New dbTable(ConnectData, "SELECT LabVaneTests.* FROM (LabVaneTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (LabVaneTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, LabVaneTests.Distance", "LabVaneTests", True, False, ErrorMessage, Nothing)
                    LabVaneTestsDataTab = LabVaneTestsDataTable.DataTable

                    PointLoadTestsDataTable = New dbTable(ConnectData, "SELECT Pointloadtests.* FROM (Pointloadtests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (Pointloadtests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, Pointloadtests.Distance", "Pointloadtests", True, False, ErrorMessage, Nothing)
                    PointLoadTestsDataTab = PointLoadTestsDataTable.DataTable

                    ' DSS tests join only Samples, so their order is SampleNo then Distance
                    ' without PointNo. With several points listed, rows from different points that
                    ' share a SampleNo end up next to each other.
                    DSSTestsDataTable = New dbTable(ConnectData, "SELECT Dsstests.* FROM (Dsstests INNER JOIN Samples ON (Dsstests.SampleId = Samples.SampleId)) WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, Dsstests.Distance", "DSSTests", True, False, ErrorMessage, Nothing)
                    DSSTestsDataTab = DSSTestsDataTable.DataTable

                    If DSSTestsDataTable.RowCount > 0 Then

                        ' DSS values are reached through their test and sample. They are sorted by
                        ' Ttime last, so each test's readings come out in time order after the
                        ' same SampleNo and Distance keys as the tests.
                        DSSTestValuesDataTable = New dbTable(ConnectData, "SELECT DsstestValues.* FROM (DsstestValues INNER JOIN (Samples INNER JOIN Dsstests ON (Dsstests.SampleId = Samples.SampleId)) ON (DsstestValues.TestId = Dsstests.TestId)) WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, Dsstests.Distance, DsstestValues.Ttime", "DSSTestValues", True, False, ErrorMessage, Nothing)
                        DSSTestValuesDataTab = DSSTestValuesDataTable.DataTable

                    End If

                    ShearBoxTestsDataTable = New dbTable(ConnectData, "SELECT ShearBoxTests.* FROM (ShearBoxTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, ShearBoxTests.Distance", "ShearBoxTests", True, False, ErrorMessage, Nothing)
                    ShearBoxTestsDataTab = ShearBoxTestsDataTable.DataTable

                    ' Shear box values are loaded only when at least one shear box test was found
                    ' for the listed points.
                    If ShearBoxTestsDataTable.RowCount > 0 Then

                        ' Values join back to their test, and on to Samples and Points, only to
                        ' filter by point and to sort. ValueNo is the last sort key, so each
                        ' test's values stay in sequence.
                        ShearBoxTestValuesDataTable = New dbTable(ConnectData, "SELECT ShearboxtestValues.* FROM ((Shearboxtests INNER JOIN ShearboxtestValues ON (ShearboxtestValues.TestId = Shearboxtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, Shearboxtests.Distance, ShearboxtestValues.ValueNo", "ShearBoxTestValues", True, False, ErrorMessage, Nothing)
                        ShearBoxTestValuesDataTab = ShearBoxTestValuesDataTable.DataTable

                    End If

                    SwellTestsDataTable = New dbTable(ConnectData, "SELECT SwellTests.* FROM (SwellTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (SwellTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, SwellTests.Distance", "SwellTests", True, False, ErrorMessage, Nothing)
                    SwellTestsDataTab = SwellTestsDataTable.DataTable

                    AbrasionTestsDataTable = New dbTable(ConnectData, "SELECT AbrasionTests.* FROM (AbrasionTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (AbrasionTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, AbrasionTests.Distance", "AbrasionTests", True, False, ErrorMessage, Nothing)
                    AbrasionTestsDataTab = AbrasionTestsDataTable.DataTable

                    BrazilianTestsDataTable = New dbTable(ConnectData, "SELECT Braziliantests.* FROM (Braziliantests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (BrazilianTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, Braziliantests.Distance", "BrazilianTests", True, False, ErrorMessage, Nothing)
                    BrazilianTestsDataTab = BrazilianTestsDataTable.DataTable

                    UCTDataTable = New dbTable(ConnectData, "SELECT UCTData.* FROM (UCTData INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, UCTData.Distance", "UCTData", True, False, ErrorMessage, Nothing)
                    UCTDataTab = UCTDataTable.DataTable

                    ' UCT values are loaded only if UCTData returned rows. They sort on the same
                    ' keys as the tests plus Sequence, so each test's values follow their parent
                    ' row.
                    If UCTDataTable.RowCount > 0 Then
                        UCTValuesDataTable = New dbTable(ConnectData, "SELECT UctValues.* FROM ((UctData INNER JOIN UctValues ON (UctValues.TestId = UctData.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, UctData.Distance, UctValues.[Sequence]", "UCTValues", True, False, ErrorMessage, Nothing)
                        UCTValuesDataTab = UCTValuesDataTable.DataTable
                    End If

                    TriaxialTestsDataTable = New dbTable(ConnectData, "SELECT TriaxialTests.* FROM (TriaxialTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, TriaxialTests.Distance", "TriaxialTests", True, False, ErrorMessage, Nothing)
                    TriaxialTestsDataTab = TriaxialTestsDataTable.DataTable

                    ' Stages are fetched only when triaxial tests exist, and curves only when
                    ' stages exist. This saves the two deeper joins when the level above is empty.
                    If TriaxialTestsDataTable.RowCount > 0 Then
                        TriaxialTestStagesDataTable = New dbTable(ConnectData, "SELECT Triaxialteststages.* FROM ((Triaxialtests INNER JOIN Triaxialteststages ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage", "TriaxialTestStages", True, False, ErrorMessage, Nothing)
                        TriaxialTestStagesDataTab = TriaxialTestStagesDataTable.DataTable

                        If TriaxialTestStagesDataTable.RowCount > 0 Then
                            ' Curves reach Points through their stage, test and sample. They sort
                            ' by the test's keys, then Stage, then ScNo, so each stage's curve
                            ' points stay together and in order.
                            TriaxialTestCurvesDataTable = New dbTable(ConnectData, "SELECT TriaxialtestCurves.* FROM ((Triaxialtests INNER JOIN (Triaxialteststages INNER JOIN TriaxialtestCurves ON (TriaxialtestCurves.StageId = Triaxialteststages.StageId)) ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage, TriaxialtestCurves.ScNo", "TriaxialTestCurves", True, False, ErrorMessage, Nothing)
                            TriaxialTestCurvesDataTab = TriaxialTestCurvesDataTable.DataTable
                        End If
                    End If

                    ConsolidationTestsDataTable = New dbTable(ConnectData, "SELECT Consolidationtests.* FROM (Consolidationtests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance", "ConsolidationTests", True, False, ErrorMessage, Nothing)
                    ConsolidationTestsDataTab = ConsolidationTestsDataTable.DataTable

                    ' Consolidation curves are loaded only when consolidation tests exist. They
                    ' are sorted by Step within each test, after the same PointNo, SampleNo and
                    ' Distance keys as the tests.
                    If ConsolidationTestsDataTable.RowCount > 0 Then
                        ConsolidationTestCurvesDataTable = New dbTable(ConnectData, "SELECT ConsolidationtestCurves.* FROM ((Consolidationtests INNER JOIN ConsolidationtestCurves ON (ConsolidationtestCurves.TestId = Consolidationtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE Points.PointId IN (" & PointIdList & ") ORDER BY Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance, ConsolIdationtestCurves.Step", "ConsolidationTestCurves", True, False, ErrorMessage, Nothing)
                        ConsolidationTestCurvesDataTab = ConsolidationTestCurvesDataTable.DataTable
                    End If

                    ' Fissures and indurations are sorted by the sample's top depth and then by
                    ' distance inside the sample, giving depth order across all listed points.
                    FissuresDataTable = New dbTable(ConnectData, "SELECT Fissures.* FROM Samples INNER JOIN Fissures ON Samples.SampleId = Fissures.SampleId WHERE Samples.PointId IN (" & PointIDList & ") ORDER BY Samples.Depth1, Fissures.Distance", "Fissures", True, False, ErrorMessage, Nothing)
                    FissuresDataTab = FissuresDataTable.DataTable

                    IndurationsDataTable = New dbTable(ConnectData, "SELECT Indurations.* FROM Samples INNER JOIN Indurations ON Samples.SampleId = Indurations.SampleId WHERE Samples.PointId IN (" & PointIDList & ") ORDER BY Samples.Depth1, Indurations.Distance", "Indurations", True, False, ErrorMessage, Nothing)
                    IndurationsDataTab = IndurationsDataTable.DataTable

                    GrainSizesDataTable = New dbTable(ConnectData, "SELECT GrainSizes.* FROM Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId WHERE Samples.PointId IN (" & PointIDList & ") ORDER BY Samples.depth1", "GrainSizes", True, False, ErrorMessage, Nothing)
                    GrainSizesDataTab = GrainSizesDataTable.DataTable

                    GrainSizesDataTable = New dbTable(ConnectData, "SELECT GrainSizes.* FROM Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.depth1", "GrainSizes", True, False, ErrorMessage, Nothing)
                    GrainSizesDataTab = GrainSizesDataTable.DataTable

                    ' Grain size tests are loaded only when GrainSizes has rows, and grain size
                    ' values only when tests exist. Values sort by Diameter within each TestNo.
                    If GrainSizesDataTable.RowCount > 0 Then

                        GrainSizeTestsDataTable = New dbTable(ConnectData, "SELECT GrainSizeTests.* FROM (Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId) INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, GrainSizeTests.TestNo ", "GrainSizeTests", True, False, ErrorMessage, Nothing)
                        GrainSizeTestsDataTab = GrainSizeTestsDataTable.DataTable

                        If GrainSizeTestsDataTable.RowCount > 0 Then

                            GrainSizeValuesDataTable = New dbTable(ConnectData, "SELECT GrainSizeValues.* FROM (Samples INNER JOIN (GrainSizes INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId) ON Samples.SampleId = GrainSizes.SampleId) INNER JOIN GrainSizeValues ON GrainSizeTests.TestId = GrainSizeValues.TestId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, GrainSizeTests.TestNo, GrainSizeValues.Diameter", "GrainSizeValues", True, False, ErrorMessage, Nothing)
                            GrainSizeValuesDataTab = GrainSizeValuesDataTable.DataTable

                        End If

                    End If

                    ' Proctor and vibration tests sort by SampleNo alone, so tests from different
                    ' points that share a SampleNo are adjacent.
                    ProctorTestsDataTable = New dbTable(ConnectData, "SELECT ProctorTests.* FROM Samples INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo", "ProctorTests", True, False, ErrorMessage, Nothing)
                    ProctorTestsDataTab = ProctorTestsDataTable.DataTable

                    If ProctorTestsDataTable.RowCount > 0 Then

                        ' Unlike the other value tables, Proctor values, and the vibration values
                        ' below, also return Samples.PointId. Each value row therefore carries its
                        ' point without a lookup through its test and sample.
                        ProctorTestValuesDataTable = New dbTable(ConnectData, "SELECT ProctorTestValues.*, Samples.PointId FROM (Samples INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId) INNER JOIN ProctorTestValues ON ProctorTests.TestId = ProctorTestValues.TestId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, ProctorTestValues.ValueNo", "ProctorTestValues", True, False, ErrorMessage, Nothing)
                        ProctorTestValuesDataTab = ProctorTestValuesDataTable.DataTable
                    End If

                    VibrationTestsDataTable = New dbTable(ConnectData, "SELECT VibrationTests.* FROM Samples INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo", "VibrationTests", True, False, ErrorMessage, Nothing)
                    VibrationTestsDataTab = VibrationTestsDataTable.DataTable

                    If VibrationTestsDataTable.RowCount > 0 Then

                        VibrationTestValuesDataTable = New dbTable(ConnectData, "SELECT VibrationTestValues.*, Samples.PointId FROM (Samples INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId) INNER JOIN VibrationTestValues ON VibrationTests.TestId = VibrationTestValues.TestId WHERE Samples.PointId IN (" & PointIdList & ") ORDER BY Samples.SampleNo, VibrationTestValues.ValueNo", "VibrationTestValues", True, False, ErrorMessage, Nothing)
                        VibrationTestValuesDataTab = VibrationTestValuesDataTable.DataTable

                    End If

                End If

                ' From here to the end of the Points gate, tables are keyed by PointId or by the
                ' analysis sample list. They load whether or not any samples were found.
                InsituVaneTestsDataTable = New dbTable(ConnectData, "SELECT InsituVaneTests.* From InsituVaneTests Where InsituVaneTests.PointId IN (" & PointIdList & ") ORDER BY InsituVaneTests.Depth", "InsituVaneTests", True, False, ErrorMessage, Nothing)
                InsituVaneTestsDataTab = InsituVaneTestsDataTable.DataTable

                ' SPT data and penetration tests are read directly by PointId and sorted by depth,
                ' with no parent row needed.
                SPTDataTable = New dbTable(ConnectData, "SELECT SPTData.* From SPTData WHERE SPTData.PointId IN (" & PointIdList & ") ORDER BY SPTData.Depth", "SPTData", True, False, ErrorMessage, Nothing)
                SPTDataTab = SPTDataTable.DataTable

                PenetrationTestsDataTable = New dbTable(ConnectData, "SELECT PenetrationTests.* From PenetrationTests WHERE PenetrationTests.PointId IN (" & PointIdList & ") ORDER BY PenetrationTests.Depth", "PenetrationTests", True, False, ErrorMessage, Nothing)
                PenetrationTestsDataTab = PenetrationTestsDataTable.DataTable

                ' CPT pushes are sorted by TestNo. They act as the parent for both CPTData and
                ' DPTData through TestId.
                CPTPushDataTable = New dbTable(ConnectData, "SELECT CPTPush.* From CPTPush WHERE CPTPush.PointId IN (" & PointIdList & ") ORDER BY CPTPush.TestNo", "CPTPush", True, False, ErrorMessage, Nothing)
                CPTPushDataTab = CPTPushDataTable.DataTable

                ' CPTData and DPTData are skipped together when no push exists. DPT rows at the
                ' same depth are ordered by TimeStamp.
                If CPTPushDataTable.RowCount > 0 Then
                    CPTDataTable = New dbTable(ConnectData, "SELECT CPTData.* FROM CPTPush INNER JOIN CPTData ON CPTPush.TestId = CPTData.TestId WHERE CPTPush.PointId IN (" & PointIdList & ") ORDER BY CPTData.Depth", "CPTData", True, False, ErrorMessage, Nothing)
                    CPTDataTab = CPTDataTable.DataTable

                    DPTDataTable = New dbTable(ConnectData, "SELECT DPTData.* FROM CPTPush INNER JOIN DPTData ON CPTPush.TestId = DPTData.TestId WHERE CPTPush.PointId IN (" & PointIdList & ") ORDER BY DPTData.Depth, DPTData.TimeStamp", "DPTData", True, False, ErrorMessage, Nothing)
                    DPTDataTab = DPTDataTable.DataTable
                End If

                ' GLogs are sorted by LogGroup and then Log, so the logs of one group sit
                ' together.
                GLogsDataTable = New dbTable(ConnectData, "SELECT GLogs.* From GLogs WHERE GLogs.PointId IN (" & PointIdList & ") ORDER BY GLogs.LogGroup,GLogs.Log", "GLogs", True, False, ErrorMessage, Nothing)
                GLogsDataTab = GLogsDataTable.DataTable

                ' GLog values and features are fetched only when logs exist. Each is sorted by
                ' Depth alone across all logs of the listed points, not log by log.
                If GLogsDataTable.RowCount > 0 Then
                    GLogValuesDataTable = New dbTable(ConnectData, "SELECT GLogValues.* FROM GLogs INNER JOIN GLogValues ON GLogs.LogId = GLogValues.LogId WHERE GLogs.PointId IN (" & PointIdList & ") ORDER BY GLogValues.Depth", "GLogValues", True, False, ErrorMessage, Nothing)
                    GLogValuesDataTab = GLogValuesDataTable.DataTable

                    GLogFeaturesDataTable = New dbTable(ConnectData, "SELECT GLogFeatures.* FROM GLogs INNER JOIN GLogFeatures ON GLogs.LogId = GLogFeatures.LogId WHERE GLogs.PointId IN (" & PointIdList & ") ORDER BY GLogFeatures.Depth", "GLogFeatures", True, False, ErrorMessage, Nothing)
                    GLogFeaturesDataTab = GLogFeaturesDataTable.DataTable
                End If

                PointSummaryDataTable = New dbTable(ConnectData, "SELECT PointSummary.* From PointSummary WHERE PointSummary.PointId IN (" & PointIdList & ") ORDER BY PointSummary.Depth1", "PointSummary", True, False, ErrorMessage, Nothing)
                PointSummaryDataTab = PointSummaryDataTable.DataTable

                ' Intakes act as the gate for the water levels, measuring points, amber values,
                ' pumping tests and abandonment grouting below. All of these join on IntakeId and
                ' filter on the intake's PointId.
                IntakesDataTable = New dbTable(ConnectData, "SELECT Intakes.* From Intakes WHERE Intakes.PointId IN (" & PointIdList & ") ORDER BY Intakes.IntakeNo", "Intakes", True, False, ErrorMessage, Nothing)
                IntakesDataTab = IntakesDataTable.DataTable

                If IntakesDataTable.RowCount > 0 Then

                    ' Rows whose QualityId is '0' are dropped, but rows with a NULL QualityId are
                    ' kept. The IS NULL test is needed because a comparison with NULL is never
                    ' true in SQL, so <> alone would also drop those rows.
                    WaterLevelsDataTable = New dbTable(ConnectData, "SELECT WaterLevels.* FROM Intakes INNER JOIN WaterLevels ON Intakes.IntakeId = WaterLevels.IntakeId WHERE Intakes.PointId IN (" & PointIdList & ") AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL) ORDER BY Intakes.Intake, WaterLevels.Time", "WaterLevels", True, False, ErrorMessage, Nothing)
                    WaterLevelsDataTab = WaterLevelsDataTable.DataTable

                    ' Measuring points and amber values are sorted by Intakes.Intake, whereas
                    ' pumping tests and grouting are sorted by Intakes.IntakeNo. Each group
                    ' therefore follows a different intake column.
                    WaterLevelMPsDataTable = New dbTable(ConnectData, "SELECT WaterLevelMPs.* FROM Intakes INNER JOIN WaterLevelMPs ON Intakes.IntakeId = WaterLevelMPs.IntakeId WHERE Intakes.PointId IN (" & PointIdList & ") Order By Intakes.Intake, WaterLevelMPs.MPNo", "WaterLevelMPs", True, False, ErrorMessage, Nothing)
                    WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable

                    WaterLevelAmberValuesDataTable = New dbTable(ConnectData, "SELECT WaterLevelAmberValues.* FROM Intakes INNER JOIN WaterLevelAmberValues ON Intakes.IntakeId = WaterLevelAmberValues.IntakeId WHERE Intakes.PointId IN (" & PointIdList & ") Order By Intakes.Intake, WaterLevelAmberValues.Sequence", "WaterLevelAmberValues", True, False, ErrorMessage, Nothing)
                    WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable

                    PumpingTestsDataTable = New dbTable(ConnectData, "SELECT Pumpingtests.* FROM (Pumpingtests INNER JOIN Intakes ON (Pumpingtests.IntakeId = Intakes.IntakeId)) WHERE Intakes.PointId IN (" & PointIdList & ") ORDER BY Intakes.IntakeNo, Pumpingtests.StartDate", "Pumpingtests", True, False, ErrorMessage, Nothing)
                    PumpingTestsDataTab = PumpingTestsDataTable.DataTable

                    IntakeAbandonGroutingDataTable = New dbTable(ConnectData, "SELECT IntakeAbandonGrouting.* FROM (IntakeAbandonGrouting INNER JOIN Intakes ON (IntakeAbandonGrouting.IntakeId = Intakes.IntakeId)) WHERE Intakes.PointId IN (" & PointIdList & ") ORDER BY Intakes.IntakeNo, IntakeAbandonGrouting.Depth1", "IntakeAbandonGrouting", True, False, ErrorMessage, Nothing)
                    IntakeAbandonGroutingDataTab = IntakeAbandonGroutingDataTable.DataTable

                End If

                ' Point permits and water volumes are sorted by DateStart, and backfill by Depth1,
                ' each across all listed points.
                PointPermitsDataTable = New dbTable(ConnectData, "SELECT PointPermits.* From PointPermits WHERE PointPermits.PointId IN (" & PointIdList & ") ORDER BY PointPermits.DateStart", "PointPermits", True, False, ErrorMessage, Nothing)
                PointPermitsDataTab = PointPermitsDataTable.DataTable

                WaterVolumesDataTable = New dbTable(ConnectData, "SELECT WaterVolumes.* From WaterVolumes WHERE WaterVolumes.PointId IN (" & PointIdList & ") ORDER BY WaterVolumes.DateStart", "WaterVolumes", True, False, ErrorMessage, Nothing)
                WaterVolumesDataTab = WaterVolumesDataTable.DataTable

                BackFillDataTable = New dbTable(ConnectData, "SELECT BackFill.* From BackFill WHERE BackFill.PointId IN (" & PointIdList & ") Order By BackFill.Depth1", "BackFill", True, False, ErrorMessage, Nothing)
                BackFillDataTab = BackFillDataTable.DataTable

                ' Amber analysis values are filtered by PointId, unlike the four analysis tables
                ' after them.
                AnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisAmberValues.* From AnalysisAmberValues WHERE AnalysisAmberValues.PointId IN (" & PointIdList & ") ORDER BY AnalysisAmberValues.ParameterId", "AnalysisAmberValues", True, False, ErrorMessage, Nothing)
                AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

                ' AnalysisSamples, AnalysisRequests, AnalysisValues and AnalysisRemarks are
                ' filtered by AnalysisSampleIdList rather than by point ids. They are still loaded
                ' only when the Points query returned rows.
                AnalysisSamplesDataTable = New dbTable(ConnectData, "SELECT AnalysisSamples.* From AnalysisSamples WHERE AnalysisSamples.SampleId IN (" & AnalysisSampleIdList & ") ORDER BY AnalysisSamples.SampleDate, AnalysisSamples.SampleNo", "AnalysisSamples", True, False, ErrorMessage, Nothing)
                AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

                AnalysisRequestsDataTable = New dbTable(ConnectData, "SELECT AnalysisRequests.* FROM AnalysisRequests WHERE AnalysisRequests.SampleId IN (" & AnalysisSampleIdList & ") ORDER BY AnalysisRequests.RequestDate", "AnalysisRequests", True, False, ErrorMessage, Nothing)
                AnalysisRequestsDataTab = AnalysisRequestsDataTable.DataTable

                ' Analysis values are sorted by Sequence before ParameterId, so the parameter
                ' order within a sample follows the stored sequence.
                AnalysisValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisValues.* FROM AnalysisValues WHERE AnalysisValues.SampleId IN (" & AnalysisSampleIdList & ") ORDER BY AnalysisValues.Sequence, AnalysisValues.ParameterId", "AnalysisValues", True, False, ErrorMessage, Nothing)
                AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

                ' LineNo is bracketed because LINENO is a reserved word in SQL Server and would
                ' otherwise not parse as a column name.
                AnalysisRemarksDataTable = New dbTable(ConnectData, "SELECT AnalysisRemarks.* FROM AnalysisRemarks WHERE AnalysisRemarks.SampleId IN (" & AnalysisSampleIdList & ") ORDER BY AnalysisRemarks.[LineNo]", "AnalysisRemarks", True, False, ErrorMessage, Nothing)
                AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

                ' Documents are sorted by DocumentType and then Document. Document items and
                ' revisions are fetched only when at least one document exists.
                DocumentsDataTable = New dbTable(ConnectData, "SELECT Documents.* From Documents WHERE Documents.PointId IN (" & PointIdList & ") ORDER BY Documents.DocumentType, Documents.Document", "Documents", True, False, ErrorMessage, Nothing)
                DocumentsDataTab = DocumentsDataTable.DataTable

                If DocumentsDataTable.RowCount > 0 Then

                    ' Items and revisions sort first by their parent's DocumentType and Document,
                    ' and then by ItemId or Revision. Their rows line up with the Documents order.
                    DocumentItemsDataTable = New dbTable(ConnectData, "SELECT DocumentItems.* FROM Documents INNER JOIN DocumentItems ON Documents.DocumentId = DocumentItems.DocumentId WHERE Documents.PointId IN (" & PointIdList & ") ORDER BY Documents.DocumentType, Documents.Document, DocumentItems.ItemId", "DocumentItems", True, False, ErrorMessage, Nothing)
                    DocumentItemsDataTab = DocumentItemsDataTable.DataTable

                    DocumentRevisionsDataTable = New dbTable(ConnectData, "SELECT DocumentRevisions.* FROM Documents INNER JOIN DocumentRevisions ON Documents.DocumentId = DocumentRevisions.DocumentId WHERE Documents.PointId IN (" & PointIdList & ") ORDER BY Documents.DocumentType, Documents.Document, DocumentRevisions.Revision", "DocumentRevisions", True, False, ErrorMessage, Nothing)
                    DocumentRevisionsDataTab = DocumentRevisionsDataTable.DataTable

                End If

                ' Point events are sorted by EventDate across all listed points.
                PointEventsDataTable = New dbTable(ConnectData, "SELECT PointEvents.* From PointEvents WHERE PointEvents.PointId IN (" & PointIdList & ") ORDER BY PointEvents.EventDate", "PointEvents", True, False, ErrorMessage, Nothing)
                PointEventsDataTab = PointEventsDataTable.DataTable

            End If

            ' Reached only when no query above threw, and after every table field for this call
            ' has been assigned. AddPrimaryKey is passed through unchanged.
            BuildDataSet(AddPrimaryKey)

        Catch EXCEP As Exception
            ' The exception text is shown to the user and not rethrown. The caller gets no sign
            ' that loading stopped part way, and BuildDataSet has not run.
            MsgBox(EXCEP.ToString)
        End Try

    End Sub

End Class
