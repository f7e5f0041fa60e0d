' Loads every record tied to one point into the class's paired table fields, then hands the result
' to BuildDataSet. Each query filters by the point's Guid and runs as a dbTable over ConnectData,
' and that table's DataTable is stored in a matching field ending in DataTab. Loading follows a
' tree: the point row gates everything, Samples gates the laboratory tests, and most test header
' tables gate their value, stage or curve tables, so those child queries run only when their
' parent returned rows. The ORDER BY clauses keep child rows grouped in their parents' order,
' mostly by depth, sample number or distance. An exception is shown in a message box and ends the
' load before BuildDataSet runs.
Imports DBUtilities
Imports LogUtilities

Partial Public Class PointDataSet

	''' <summary>
	''' Fills the table fields for the given point. AddPrimaryKey is not read here and is only
	''' forwarded to BuildDataSet at the end. This method does not assign the fields of a table
	''' whose gating query returns no rows. After a second call for a different point, those fields
	''' still hold whatever an earlier call left in them.
	''' </summary>
	Public Sub LoadDataByPointId(PointId As Guid, Optional AddPrimaryKey As Boolean = False)

		' The same variable is passed to every dbTable constructor below and is never read in this
		' method, so nothing here inspects its contents after the load.
		Dim ErrString As String = ""
		' Only used to assemble the multi-line Samples query; every other query is built inline in
		' its constructor call.
		Dim SQLQuery As String

		' BuildDataSet is also inside the Try, so an exception midway leaves the tables loaded so
		' far assigned, skips the remaining loads and skips BuildDataSet too.
		Try

			'Load Point
			PointsDataTable = New dbTable(ConnectData, ("SELECT * From Points WHERE PointId = {" & PointId.ToString & "}"), "Points", True, False, ErrString, Nothing)
			' Each query embeds PointId.ToString, the hyphenated Guid text, wrapped in braces as a
			' Guid literal. Each DataTab field is read from the dbTable built just before it, so
			' every pair of fields refers to the same query result.
			PointsDataTab = PointsDataTable.DataTable

			' When no point row matches, no child table is queried and BuildDataSet still runs,
			' with only the Points table refreshed by this call.
			If PointsDataTable.RowCount > 0 Then

				'Load Strata
				StrataDataTable = New dbTable(ConnectData, "SELECT * From Strata WHERE PointId = {" & PointId.ToString & "} ORDER BY Interpretation, Depth1", "Strata", True, False, ErrString, Nothing)
				' Strata sort by Interpretation before Depth1, so the layers of one interpretation
				' stay together and run down the hole in depth order.
				StrataDataTab = StrataDataTable.DataTable

				'Load FieldLogs
				FieldLogsDataTable = New dbTable(ConnectData, "SELECT * From FieldLogs WHERE PointId = {" & PointId.ToString & "} ORDER BY FieldLogs.depth1", "FieldLogs", True, False, ErrString, Nothing)
				' FieldLogs, Inclinations, HoleDiameters and DrillingObservations carry PointId
				' themselves. They need no join and load whenever the point exists, each sorted by
				' its own depth column.
				FieldLogsDataTab = FieldLogsDataTable.DataTable

				'Load Inclinations
				InclinationsDataTable = New dbTable(ConnectData, "SELECT * From Inclinations WHERE PointId = {" & PointId.ToString & "} ORDER BY Inclinations.depth", "Inclinations", True, False, ErrString, Nothing)
				InclinationsDataTab = InclinationsDataTable.DataTable

				'Load HoleDiameters
				HoleDiametersDataTable = New dbTable(ConnectData, "SELECT * From HoleDiameters WHERE PointId = {" & PointId.ToString & "} ORDER BY HoleDiameters.depth1", "HoleDiameters", True, False, ErrString, Nothing)
				HoleDiametersDataTab = HoleDiametersDataTable.DataTable

				'Load Casings
				CasingsDataTable = New dbTable(ConnectData, "SELECT * From Casings WHERE PointId = {" & PointId.ToString & "} ORDER BY DateStart, Casings.depth1", "Casings", True, False, ErrString, Nothing)
				' Casings sort by DateStart before depth. A casing started later therefore comes
				' after an earlier one even when it sits shallower.
				CasingsDataTab = CasingsDataTable.DataTable

				'Load DrillingObservations
				DrillingObservationsDataTable = New dbTable(ConnectData, "SELECT * From DrillingObservations WHERE PointId = {" & PointId.ToString & "} ORDER BY DrillingObservations.depth", "DrillingObservations", True, False, ErrString, Nothing)
				DrillingObservationsDataTab = DrillingObservationsDataTable.DataTable

				'Load Samples
				SQLQuery = ""
				' Each clause goes on its own line for readability. The vbCrLf breaks only act as
				' whitespace between the SQL keywords.
				SQLQuery &= "SELECT" & vbCrLf
				SQLQuery &= " Samples.*," & vbCrLf
				' For each sample, this correlated subquery looks up GenericSampleType in
				' SampleTypes by both the project's Setup and the sample's SampleType. A sample
				' whose type has no row under that setup still comes back, with a NULL
				' GenericSampleType.
				SQLQuery &= " (SELECT SampleTypes.GenericSampleType FROM SampleTypes WHERE SampleTypes.Setup = Projects.Setup AND SampleTypes.SampleType = Samples.SampleType) As GenericSampleType" & vbCrLf
				SQLQuery &= "FROM" & vbCrLf
				' Samples reach Projects through Points, which supplies the Setup for the
				' subquery. Because these are inner joins, a sample whose point has no matching
				' project row is left out.
				SQLQuery &= " (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Samples ON Points.PointId = Samples.PointId" & vbCrLf
				SQLQuery &= "WHERE" & vbCrLf
				SQLQuery &= " Samples.PointId = {" & PointId.ToString & "}" & vbCrLf
				SQLQuery &= "ORDER BY" & vbCrLf
				' Sorting by depth1 and then length puts samples that start at the same depth
				' shortest first.
				SQLQuery &= " Samples.depth1, Samples.length"

				SamplesDataTable = New dbTable(ConnectData, SQLQuery, "Samples", True, False, ErrString, Nothing)
				SamplesDataTab = SamplesDataTable.DataTable

				' Every table in this block reaches the point through Samples, so without samples
				' they would all come back empty. They are skipped instead.
				If SamplesDataTable.RowCount > 0 Then

					'Load ClassificationTests
					ClassificationTestsDataTable = New dbTable(ConnectData, "SELECT Classificationtests.*, Samples.depth1 + classificationtests.distance AS [Depth] FROM (Classificationtests INNER JOIN Samples ON (Classificationtests.Sampleid = Samples.Sampleid)) WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.depth1 + Classificationtests.Distance", "ClassificationTests", True, False, ErrString, Nothing)
					' Depth is computed as the sample's start depth plus the test's distance into
					' the sample. A sample at depth1 3.0 with a test at distance 0.25 gives Depth
					' 3.25, and the rows are sorted by that same sum.
					ClassificationTestsDataTab = ClassificationTestsDataTable.DataTable

					'Load ClassificationTestValues
					If ClassificationTestsDataTable.RowCount > 0 Then

						'Load EMMTestValues
						EMMTestValuesDataTable = New dbTable(ConnectData, "SELECT EMMTestValues.* FROM Samples INNER JOIN (ClassificationTests INNER JOIN EMMTestValues ON ClassificationTests.TestId = EMMTestValues.TestId) ON Samples.SampleId = ClassificationTests.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.depth1 + Classificationtests.Distance", "EMMTestValues", True, False, ErrString, Nothing)
						' EMMTestValues reaches the point through ClassificationTests and Samples.
						' It uses the parent tests' depth1 + Distance order, so value rows come
						' back in the same sequence as their tests.
						EMMTestValuesDataTab = EMMTestValuesDataTable.DataTable

						'Load PlasticityTestValues
						PlasticityTestValuesDataTable = New dbTable(ConnectData, "SELECT PlasticityTestValues.* FROM (Samples INNER JOIN ClassificationTests ON Samples.SampleId = ClassificationTests.SampleId) INNER JOIN PlasticityTestValues ON ClassificationTests.TestId = PlasticityTestValues.TestId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.depth1 + Classificationtests.Distance", "PlasticityTestValues", True, False, ErrString, Nothing)
						' PlasticityTestValues uses the same join path and ordering. Both value
						' loads are skipped when the point has no classification tests.
						PlasticityTestValuesDataTab = PlasticityTestValuesDataTable.DataTable

					End If

					'Load LabVaneTests
					LabVaneTestsDataTable = New dbTable(ConnectData, "SELECT LabVaneTests.* FROM (LabVaneTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (LabVaneTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, LabVaneTests.Distance", "LabVaneTests", True, False, ErrString, Nothing)
					' Only one point is selected, so Points.PointNo is the same on every row. The
					' effective order is SampleNo, then the test's Distance within the sample.
					LabVaneTestsDataTab = LabVaneTestsDataTable.DataTable

					'Load PointLoadTests
					PointLoadTestsDataTable = New dbTable(ConnectData, "SELECT Pointloadtests.* FROM (Pointloadtests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (Pointloadtests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, Pointloadtests.Distance", "Pointloadtests", True, False, ErrString, Nothing)
					' Point load tests follow the same Points and Samples join and the same
					' ordering as the lab vane tests.
					PointLoadTestsDataTab = PointLoadTestsDataTable.DataTable

					'Load DSSTests
					DSSTestsDataTable = New dbTable(ConnectData, "SELECT Dsstests.* FROM (Dsstests INNER JOIN Samples ON (Dsstests.SampleId = Samples.SampleId)) WHERE (Samples.PointId = {" & PointId.ToString & "}) ORDER BY Samples.SampleNo, Dsstests.Distance", "DSSTests", True, False, ErrString, Nothing)
					' DSSTests joins Samples directly and filters on Samples.PointId without going
					' through Points, ordering by SampleNo then Distance.
					DSSTestsDataTab = DSSTestsDataTable.DataTable

					' The DSS value rows are only requested when at least one DSS test exists for
					' this point.
					If DSSTestsDataTable.RowCount > 0 Then

						'Load DSSTestValues
						DSSTestValuesDataTable = New dbTable(ConnectData, "SELECT DsstestValues.* FROM (DsstestValues INNER JOIN (Samples INNER JOIN Dsstests ON (Dsstests.SampleId = Samples.SampleId)) ON (DsstestValues.TestId = Dsstests.TestId)) WHERE (Samples.PointId = {" & PointId.ToString & "}) ORDER BY Samples.SampleNo, Dsstests.Distance, DsstestValues.Ttime", "DSSTestValues", True, False, ErrString, Nothing)
						' Values sort by sample, by the test's distance, and then by Ttime, so
						' each test's readings come back in time order after its parent.
						DSSTestValuesDataTab = DSSTestValuesDataTable.DataTable

					End If

					'Load ShearBoxTests
					ShearBoxTestsDataTable = New dbTable(ConnectData, "SELECT ShearBoxTests.* FROM (ShearBoxTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, ShearBoxTests.Distance", "ShearBoxTests", True, False, ErrString, Nothing)
					' The shear box headers gate their values below; their value rows link to them
					' by TestId.
					ShearBoxTestsDataTab = ShearBoxTestsDataTable.DataTable

					'Load ShearBoxTestValues
					If ShearBoxTestsDataTable.RowCount > 0 Then
						' Within each test, values are ordered by ValueNo after the same sample
						' and distance keys as the parent tests.
						ShearBoxTestValuesDataTable = New dbTable(ConnectData, "SELECT ShearboxtestValues.* FROM ((Shearboxtests INNER JOIN ShearboxtestValues ON (ShearboxtestValues.TestId = Shearboxtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, Shearboxtests.Distance, ShearboxtestValues.ValueNo", "ShearBoxTestValues", True, False, ErrString, Nothing)
						ShearBoxTestValuesDataTab = ShearBoxTestValuesDataTable.DataTable
					End If

					'Load SwellTests
					SwellTestsDataTable = New dbTable(ConnectData, "SELECT SwellTests.* FROM (SwellTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (SwellTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, SwellTests.Distance", "SwellTests", True, False, ErrString, Nothing)
					' Swell, abrasion and Brazilian tests each join through Points and Samples by
					' SampleId. None of them has a child table loaded here.
					SwellTestsDataTab = SwellTestsDataTable.DataTable

					'Load AbrasionTests
					AbrasionTestsDataTable = New dbTable(ConnectData, "SELECT AbrasionTests.* FROM (AbrasionTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (AbrasionTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, AbrasionTests.Distance", "AbrasionTests", True, False, ErrString, Nothing)
					AbrasionTestsDataTab = AbrasionTestsDataTable.DataTable

					'Load Braziliantests
					BrazilianTestsDataTable = New dbTable(ConnectData, "SELECT Braziliantests.* FROM (Braziliantests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (BrazilianTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, Braziliantests.Distance", "BrazilianTests", True, False, ErrString, Nothing)
					BrazilianTestsDataTab = BrazilianTestsDataTable.DataTable

					'Load UCTData
					UCTDataTable = New dbTable(ConnectData, "SELECT UCTData.* FROM (UCTData INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, UCTData.Distance", "UCTData", True, False, ErrString, Nothing)
					' UCTData holds the UCT test rows, and its TestId is the key that UctValues
					' joins on below.
					UCTDataTab = UCTDataTable.DataTable

					'Load UCTValues
					If UCTDataTable.RowCount > 0 Then
						UCTValuesDataTable = New dbTable(ConnectData, "SELECT UctValues.* FROM ((UctData INNER JOIN UctValues ON (UctValues.TestId = UctData.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, UctData.Distance, UctValues.[Sequence]", "UCTValues", True, False, ErrString, Nothing)
						' UCT values are ordered by Sequence within each test, after the sample
						' and test distance.
						UCTValuesDataTab = UCTValuesDataTable.DataTable
					End If

					'Load TriaxialTests
					TriaxialTestsDataTable = New dbTable(ConnectData, "SELECT TriaxialTests.* FROM (TriaxialTests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, TriaxialTests.Distance", "TriaxialTests", True, False, ErrString, Nothing)
					' Triaxial loading nests three levels: tests, then stages by TestId, then
					' curves by StageId. Each level is only queried when the one above returned
					' rows.
					TriaxialTestsDataTab = TriaxialTestsDataTable.DataTable

					'Load TriaxialTestStages
					If TriaxialTestsDataTable.RowCount > 0 Then
						TriaxialTestStagesDataTable = New dbTable(ConnectData, "SELECT Triaxialteststages.* FROM ((Triaxialtests INNER JOIN Triaxialteststages ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage", "TriaxialTestStages", True, False, ErrString, Nothing)
						' Stages are ordered by Stage within each test, so a test's stages appear
						' in sequence.
						TriaxialTestStagesDataTab = TriaxialTestStagesDataTable.DataTable

						'Load TriaxialTestCurves
						If TriaxialTestStagesDataTable.RowCount > 0 Then
							' Curves join through stages to tests and on to the sample. Ordering
							' by Stage and then ScNo keeps each stage's curve points together and
							' in sequence.
							TriaxialTestCurvesDataTable = New dbTable(ConnectData, "SELECT TriaxialtestCurves.* FROM ((Triaxialtests INNER JOIN (Triaxialteststages INNER JOIN TriaxialtestCurves ON (TriaxialtestCurves.StageId = Triaxialteststages.StageId)) ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage, TriaxialtestCurves.ScNo", "TriaxialTestCurves", True, False, ErrString, Nothing)
							TriaxialTestCurvesDataTab = TriaxialTestCurvesDataTable.DataTable
						End If
					End If

					'Load ConsolidationTests
					ConsolidationTestsDataTable = New dbTable(ConnectData, "SELECT Consolidationtests.* FROM (Consolidationtests INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance", "ConsolidationTests", True, False, ErrString, Nothing)
					' Consolidation tests gate their curves below, following the same sample and
					' distance ordering as the other sample tests.
					ConsolidationTestsDataTab = ConsolidationTestsDataTable.DataTable

					'Load ConsolidationTestCurves
					If ConsolidationTestsDataTable.RowCount > 0 Then
						ConsolidationTestCurvesDataTable = New dbTable(ConnectData, "SELECT ConsolidationtestCurves.* FROM ((Consolidationtests INNER JOIN ConsolidationtestCurves ON (ConsolidationtestCurves.TestId = Consolidationtests.TestId)) INNER JOIN (Points INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE (Points.PointId = {" & PointId.ToString & "}) ORDER BY Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance, ConsolIdationtestCurves.Step", "ConsolidationTestCurves", True, False, ErrString, Nothing)
						' Curve rows are ordered by Step within each test, so each test's load
						' steps come back in sequence.
						ConsolidationTestCurvesDataTab = ConsolidationTestCurvesDataTable.DataTable
					End If

					'Load Description Characteristics
					FissuresDataTable = New dbTable(ConnectData, "SELECT Fissures.* FROM Samples INNER JOIN Fissures ON Samples.SampleId = Fissures.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.Depth1, Fissures.Distance", "Fissures", True, False, ErrString, Nothing)
					' Fissures and Indurations sort by the sample's Depth1 and then Distance.
					' Their entries follow down-hole order rather than sample number.
					FissuresDataTab = FissuresDataTable.DataTable

					IndurationsDataTable = New dbTable(ConnectData, "SELECT Indurations.* FROM Samples INNER JOIN Indurations ON Samples.SampleId = Indurations.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.Depth1, Indurations.Distance", "Indurations", True, False, ErrString, Nothing)
					' Indurations use the same join and ordering as Fissures and have no dependent
					' table.
					IndurationsDataTab = IndurationsDataTable.DataTable


					'Load GrainSizes
					GrainSizesDataTable = New dbTable(ConnectData, "SELECT GrainSizes.* FROM Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.depth1", "GrainSizes", True, False, ErrString, Nothing)
					GrainSizesDataTab = GrainSizesDataTable.DataTable

					GrainSizesDataTable = New dbTable(ConnectData, "SELECT GrainSizes.* FROM Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.depth1", "GrainSizes", True, False, ErrString, Nothing)
					' The GrainSizesDataTable assigned here is the one whose RowCount decides
					' whether grain size tests are loaded.
					GrainSizesDataTab = GrainSizesDataTable.DataTable

					'Load GrainSizeTests
					If GrainSizesDataTable.RowCount > 0 Then
						GrainSizeTestsDataTable = New dbTable(ConnectData, "SELECT GrainSizeTests.* FROM (Samples INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId) INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo, GrainSizeTests.TestNo ", "GrainSizeTests", True, False, ErrString, Nothing)
						' GrainSizeTests link to samples only through GrainSizes by GrainSizeId.
						' Both joins are needed to filter the tests by point.
						GrainSizeTestsDataTab = GrainSizeTestsDataTable.DataTable

						'Load GrainSizeValues
						If GrainSizeTestsDataTable.RowCount > 0 Then
							GrainSizeValuesDataTable = New dbTable(ConnectData, "SELECT GrainSizeValues.* FROM (Samples INNER JOIN (GrainSizes INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId) ON Samples.SampleId = GrainSizes.SampleId) INNER JOIN GrainSizeValues ON GrainSizeTests.TestId = GrainSizeValues.TestId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo, GrainSizeTests.TestNo, GrainSizeValues.Diameter", "GrainSizeValues", True, False, ErrString, Nothing)
							' Values are ordered by Diameter within each test, so each test's
							' distribution comes back in diameter order after its TestNo.
							GrainSizeValuesDataTab = GrainSizeValuesDataTable.DataTable
						End If
					End If

					'Load ProctorTests
					ProctorTestsDataTable = New dbTable(ConnectData, "SELECT ProctorTests.* FROM Samples INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo", "ProctorTests", True, False, ErrString, Nothing)
					' Proctor tests are ordered by sample number only and gate their value rows.
					ProctorTestsDataTab = ProctorTestsDataTable.DataTable

					'Load ProctorTestValues
					If ProctorTestsDataTable.RowCount > 0 Then
						ProctorTestValuesDataTable = New dbTable(ConnectData, "SELECT ProctorTestValues.*, Samples.PointId FROM (Samples INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId) INNER JOIN ProctorTestValues ON ProctorTests.TestId = ProctorTestValues.TestId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo, ProctorTestValues.ValueNo", "ProctorTestValues", True, False, ErrString, Nothing)
						' Proctor value rows also carry Samples.PointId as an extra column next to
						' their own fields, ordered by ValueNo within each sample.
						ProctorTestValuesDataTab = ProctorTestValuesDataTable.DataTable
					End If

					'Load VibrationTests
					VibrationTestsDataTable = New dbTable(ConnectData, "SELECT VibrationTests.* FROM Samples INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo", "VibrationTests", True, False, ErrString, Nothing)
					' Vibration tests follow the same pattern as Proctor tests: sample order, with
					' values gated on at least one test.
					VibrationTestsDataTab = VibrationTestsDataTable.DataTable

					'Load VibrationTestValues
					If VibrationTestsDataTable.RowCount > 0 Then
						VibrationTestValuesDataTable = New dbTable(ConnectData, "SELECT VibrationTestValues.*, Samples.PointId FROM (Samples INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId) INNER JOIN VibrationTestValues ON VibrationTests.TestId = VibrationTestValues.TestId WHERE Samples.PointId = {" & PointId.ToString & "} ORDER BY Samples.SampleNo, VibrationTestValues.ValueNo", "VibrationTestValues", True, False, ErrString, Nothing)
						' As with Proctor values, Samples.PointId is added as an extra column and
						' rows are ordered by ValueNo.
						VibrationTestValuesDataTab = VibrationTestValuesDataTable.DataTable
					End If

				End If

				'Load InsituVaneTests
				InsituVaneTestsDataTable = New dbTable(ConnectData, "SELECT InsituVaneTests.* From InsituVaneTests Where InsituVaneTests.PointId = {" & PointId.ToString & "} ORDER BY InsituVaneTests.Depth", "InsituVaneTests", True, False, ErrString, Nothing)
				' InsituVaneTests, SPTData and PenetrationTests carry PointId directly. They load
				' outside the Samples block, so a point with no samples still gets them.
				InsituVaneTestsDataTab = InsituVaneTestsDataTable.DataTable

				'Load SPTData
				SPTDataTable = New dbTable(ConnectData, "SELECT SPTData.* From SPTData WHERE SPTData.PointId = {" & PointId.ToString & "} ORDER BY SPTData.Depth", "SPTData", True, False, ErrString, Nothing)
				SPTDataTab = SPTDataTable.DataTable

				'Load PenetrationTests
				PenetrationTestsDataTable = New dbTable(ConnectData, "SELECT PenetrationTests.* From PenetrationTests WHERE PenetrationTests.PointId = {" & PointId.ToString & "} ORDER BY PenetrationTests.Depth", "PenetrationTests", True, False, ErrString, Nothing)
				PenetrationTestsDataTab = PenetrationTestsDataTable.DataTable

				'Load CPTPush
				CPTPushDataTable = New dbTable(ConnectData, "SELECT CPTPush.* From CPTPush WHERE CPTPush.PointId = {" & PointId.ToString & "} ORDER BY CPTPush.TestNo", "CPTPush", True, False, ErrString, Nothing)
				' CPTPush rows are ordered by TestNo and gate the CPT and DPT readings below.
				CPTPushDataTab = CPTPushDataTable.DataTable

				If CPTPushDataTable.RowCount > 0 Then

					'Load CPTData
					CPTDataTable = New dbTable(ConnectData, "SELECT CPTData.* FROM CPTPush INNER JOIN CPTData ON CPTPush.TestId = CPTData.TestId WHERE CPTPush.PointId = {" & PointId.ToString & "} ORDER BY CPTData.Depth", "CPTData", True, False, ErrString, Nothing)
					' CPTData and DPTData both hang off CPTPush by TestId. DPTData rows at the
					' same depth are further ordered by TimeStamp.
					CPTDataTab = CPTDataTable.DataTable

					'Load DPTData
					DPTDataTable = New dbTable(ConnectData, "SELECT DPTData.* FROM CPTPush INNER JOIN DPTData ON CPTPush.TestId = DPTData.TestId WHERE CPTPush.PointId = {" & PointId.ToString & "} ORDER BY DPTData.Depth, DPTData.TimeStamp", "DPTData", True, False, ErrString, Nothing)
					DPTDataTab = DPTDataTable.DataTable

				End If

				'Load General Logs
				GLogsDataTable = New dbTable(ConnectData, "SELECT GLogs.* From GLogs WHERE GLogs.PointId = {" & PointId.ToString & "} ORDER BY GLogs.LogGroup,GLogs.Log", "GLogs", True, False, ErrString, Nothing)
				GLogsDataTab = GLogsDataTable.DataTable

				' GLogValues and GLogFeatures reach the point only through GLogs by LogId, so both
				' are skipped when the point has no logs.
				If GLogsDataTable.RowCount > 0 Then

					'Load GLogValues
					GLogValuesDataTable = New dbTable(ConnectData, "SELECT GLogValues.* FROM GLogs INNER JOIN GLogValues ON GLogs.LogId = GLogValues.LogId WHERE GLogs.PointId = {" & PointId.ToString & "} ORDER BY GLogValues.Depth", "GLogValues", True, False, ErrString, Nothing)
					' Values from all logs of the point are merged into one table ordered by Depth
					' alone, not grouped by log.
					GLogValuesDataTab = GLogValuesDataTable.DataTable

					'Load GLogFeatures
					GLogFeaturesDataTable = New dbTable(ConnectData, "SELECT GLogFeatures.* FROM GLogs INNER JOIN GLogFeatures ON GLogs.LogId = GLogFeatures.LogId WHERE GLogs.PointId = {" & PointId.ToString & "} ORDER BY GLogFeatures.Depth", "GLogFeatures", True, False, ErrString, Nothing)
					GLogFeaturesDataTab = GLogFeaturesDataTable.DataTable

				End If

				'Load Point Summaries
				PointSummaryDataTable = New dbTable(ConnectData, "SELECT PointSummary.* From PointSummary WHERE PointSummary.PointId = {" & PointId.ToString & "} ORDER BY PointSummary.Depth1", "PointSummary", True, False, ErrString, Nothing)
				' Point summaries carry PointId directly and are ordered by Depth1.
				PointSummaryDataTab = PointSummaryDataTable.DataTable

				'Load Intakes
				IntakesDataTable = New dbTable(ConnectData, "SELECT Intakes.* From Intakes WHERE Intakes.PointId = {" & PointId.ToString & "} ORDER BY Intakes.IntakeNo", "Intakes", True, False, ErrString, Nothing)
				IntakesDataTab = IntakesDataTable.DataTable

				' Every table in this block reaches the point through Intakes by IntakeId, so none
				' is queried when the point has no intakes.
				If IntakesDataTable.RowCount > 0 Then

					'Load WaterLevels
					WaterLevelsDataTable = New dbTable(ConnectData, "SELECT WaterLevels.* FROM Intakes INNER JOIN WaterLevels ON Intakes.IntakeId = WaterLevels.IntakeId WHERE Intakes.PointId = {" & PointId.ToString & "} AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL) ORDER BY Intakes.Intake, WaterLevels.Time", "WaterLevels", True, False, ErrString, Nothing)
					' Rows with QualityId '0' are excluded, and the IS NULL branch keeps rows with
					' no quality set, because a NULL compared with <> does not count as true. A
					' reading with QualityId NULL is kept, while one with '0' is dropped.
					WaterLevelsDataTab = WaterLevelsDataTable.DataTable

					'Load WaterLevelMPs
					WaterLevelMPsDataTable = New dbTable(ConnectData, "SELECT WaterLevelMPs.* FROM Intakes INNER JOIN WaterLevelMPs ON Intakes.IntakeId = WaterLevelMPs.IntakeId WHERE Intakes.PointId = {" & PointId.ToString & "} Order By Intakes.Intake, WaterLevelMPs.MPNo", "WaterLevelMPs", True, False, ErrString, Nothing)
					' Measuring points are ordered by Intake and then MPNo.
					WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable

					'Load WaterLevelAmberValues
					WaterLevelAmberValuesDataTable = New dbTable(ConnectData, "SELECT WaterLevelAmberValues.* FROM Intakes INNER JOIN WaterLevelAmberValues ON Intakes.IntakeId = WaterLevelAmberValues.IntakeId WHERE Intakes.PointId = {" & PointId.ToString & "} Order By Intakes.Intake, WaterLevelAmberValues.Sequence", "WaterLevelAmberValues", True, False, ErrString, Nothing)
					' Amber values are ordered by Intake and then Sequence.
					WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable

					'Load PumpingTests
					PumpingTestsDataTable = New dbTable(ConnectData, "SELECT Pumpingtests.* FROM (Pumpingtests INNER JOIN Intakes ON (Pumpingtests.IntakeId = Intakes.IntakeId)) WHERE Intakes.PointId = {" & PointId.ToString & "} ORDER BY Intakes.IntakeNo, Pumpingtests.StartDate", "Pumpingtests", True, False, ErrString, Nothing)
					' Pumping tests are ordered by IntakeNo and then StartDate.
					PumpingTestsDataTab = PumpingTestsDataTable.DataTable

					'Load IntakeAbandonGrouting
					IntakeAbandonGroutingDataTable = New dbTable(ConnectData, "SELECT IntakeAbandonGrouting.* FROM (IntakeAbandonGrouting INNER JOIN Intakes ON (IntakeAbandonGrouting.IntakeId = Intakes.IntakeId)) WHERE Intakes.PointId = {" & PointId.ToString & "} ORDER BY Intakes.IntakeNo, IntakeAbandonGrouting.Depth1", "IntakeAbandonGrouting", True, False, ErrString, Nothing)
					' Abandonment grouting rows are ordered by IntakeNo and then Depth1.
					IntakeAbandonGroutingDataTab = IntakeAbandonGroutingDataTable.DataTable

				End If

				'Load Point Permits 
				PointPermitsDataTable = New dbTable(ConnectData, "SELECT PointPermits.* From PointPermits WHERE PointPermits.PointId = {" & PointId.ToString & "} ORDER BY PointPermits.DateStart", "PointPermita", True, False, ErrString, Nothing)
				' Permits carry PointId directly and are ordered by DateStart.
				PointPermitsDataTab = PointPermitsDataTable.DataTable

				'Load Water Volumes
				WaterVolumesDataTable = New dbTable(ConnectData, "SELECT WaterVolumes.* From WaterVolumes WHERE WaterVolumes.PointId = {" & PointId.ToString & "} ORDER BY WaterVolumes.DateStart", "WaterVolumes", True, False, ErrString, Nothing)
				' Water volumes are likewise keyed by PointId and ordered by DateStart.
				WaterVolumesDataTab = WaterVolumesDataTable.DataTable

				'Load backfill summary
				BackFillDataTable = New dbTable(ConnectData, "SELECT BackFill.* From BackFill WHERE BackFill.PointId = {" & PointId.ToString & "} Order By BackFill.Depth1", "BackFill", True, False, ErrString, Nothing)
				' Backfill rows are keyed by PointId and ordered by Depth1.
				BackFillDataTab = BackFillDataTable.DataTable

				'Load AnalysisAmberValues
				AnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisAmberValues.* From AnalysisAmberValues WHERE AnalysisAmberValues.PointId = {" & PointId.ToString & "} ORDER BY AnalysisAmberValues.ParameterId", "AnalysisAmberValues", True, False, ErrString, Nothing)
				AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

				'Load AnalysisSamples
				AnalysisSamplesDataTable = New dbTable(ConnectData, "SELECT AnalysisSamples.* From AnalysisSamples WHERE AnalysisSamples.PointId = {" & PointId.ToString & "} ORDER BY AnalysisSamples.SampleDate, AnalysisSamples.SampleNo", "AnalysisSamples", True, False, ErrString, Nothing)
				' AnalysisSamples carry PointId themselves and are separate from the geotechnical
				' Samples loaded earlier. They are ordered by SampleDate, then SampleNo.
				AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

				'Load AnalysisRequests
				AnalysisRequestsDataTable = New dbTable(ConnectData, "SELECT AnalysisRequests.* FROM AnalysisSamples INNER JOIN AnalysisRequests ON AnalysisSamples.SampleId = AnalysisRequests.SampleId WHERE AnalysisSamples.PointId = {" & PointId.ToString & "} ORDER BY AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisRequests.RequestDate", "AnalysisRequests", True, False, ErrString, Nothing)
				' The analysis child tables are not gated on a row count. They always run and come
				' back empty when the point has no analysis samples.
				AnalysisRequestsDataTab = AnalysisRequestsDataTable.DataTable

				'Load AnalysisValues
				AnalysisValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisValues.* FROM AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId WHERE AnalysisSamples.PointId = {" & PointId.ToString & "} ORDER BY AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.Sequence, AnalysisValues.ParameterId", "AnalysisValues", True, False, ErrString, Nothing)
				' Values follow their sample's date and number, then Sequence and ParameterId.
				AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

				'Load AnalysisRemarks
				AnalysisRemarksDataTable = New dbTable(ConnectData, "SELECT AnalysisRemarks.* FROM AnalysisSamples INNER JOIN AnalysisRemarks ON AnalysisSamples.SampleId = AnalysisRemarks.SampleId WHERE AnalysisSamples.PointId = {" & PointId.ToString & "} ORDER BY AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisRemarks.[LineNo]", "AnalysisRemarks", True, False, ErrString, Nothing)
				' Remark lines follow their sample's order and then [LineNo].
				AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

				'Load Documents 
				DocumentsDataTable = New dbTable(ConnectData, "SELECT Documents.* From Documents WHERE Documents.PointId = {" & PointId.ToString & "} ORDER BY Documents.DocumentType, Documents.Document", "Documents", True, False, ErrString, Nothing)
				DocumentsDataTab = DocumentsDataTable.DataTable

				' Items and revisions reach the point only through Documents by DocumentId, so
				' they are only loaded when the point has documents.
				If DocumentsDataTable.RowCount > 0 Then

					'Load DocumentItems 
					DocumentItemsDataTable = New dbTable(ConnectData, "SELECT DocumentItems.* FROM Documents INNER JOIN DocumentItems ON Documents.DocumentId = DocumentItems.DocumentId WHERE Documents.PointId = {" & PointId.ToString & "} ORDER BY Documents.DocumentType, Documents.Document, DocumentItems.ItemId", "DocumentItems", True, False, ErrString, Nothing)
					DocumentItemsDataTab = DocumentItemsDataTable.DataTable

					'Load DocumentRevisions 
					DocumentRevisionsDataTable = New dbTable(ConnectData, "SELECT DocumentRevisions.* FROM Documents INNER JOIN DocumentRevisions ON Documents.DocumentId = DocumentRevisions.DocumentId WHERE Documents.PointId = {" & PointId.ToString & "} ORDER BY Documents.DocumentType, Documents.Document, DocumentRevisions.Revision", "DocumentRevisions", True, False, ErrString, Nothing)
					' Revisions keep the documents' type and name order, then sort by Revision.
					DocumentRevisionsDataTab = DocumentRevisionsDataTable.DataTable

				End If

				'Load Point Events
				PointEventsDataTable = New dbTable(ConnectData, "SELECT PointEvents.* From PointEvents WHERE PointEvents.PointId = {" & PointId.ToString & "} ORDER BY PointEvents.EventDate", "PointEvents", True, False, ErrString, Nothing)
				' Events are keyed by PointId and ordered by EventDate.
				PointEventsDataTab = PointEventsDataTable.DataTable

			End If

			' Runs whether or not the point was found, with AddPrimaryKey passed through
			' unchanged.
			BuildDataSet(AddPrimaryKey)

		Catch ex As Exception
			' Shows the full exception text, including the stack trace. The exception is not
			' rethrown, so the caller gets no sign from this method that the load failed.
			MsgBox(ex.ToString)
		End Try

	End Sub

End Class
