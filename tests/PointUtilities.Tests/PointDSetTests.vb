' Writes one point with a sample, a stratum and an analysis sample holding one value into
' in-memory tables, saves them to a temporary XML file, reads each table back on its own, and
' loads a new Point from the point row to compare. The write side and the read side share nothing
' but the file, so every value checked after loading has gone through WriteXML, dbTable's "DSet:"
' reading and BuildDataSet. The file name is unique per test instance and Dispose removes it.
Imports System.IO
Imports DBUtilities
Imports PointUtilities
Imports Xunit

''' <summary>
''' A point with its samples, strata and analysis samples written through its objects into a
''' "DSet:" XML file (dbSet.WriteXML), read back table by table through dbTable, joined by
''' PointDataSet.BuildDataSet and loaded by Point.Load.
''' </summary>
Public Class PointDSetTests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per instance keeps runs from reading each other's file.
    ''' </summary>
    Private ReadOnly FileName As String = Path.Combine(Path.GetTempPath(), "PointDSet_" & Guid.NewGuid().ToString("N") & ".xml")

    ''' <summary>
    ''' Friend so the CPT and syntax tests build their strata tables with the same StratumColumns.
    ''' </summary>
    Friend Const PointColumns As String = "AbandonCause AbandonContractorId AbandonDate AbandonMaterialId AccessRemark Active Address AlignmentId AngleX AngleY AngleZ Approach ApprovedBy ApprovedDate AreaId Bottom CheckedBy CheckedDate Contractor ContractorId ContractorInitials CoordinateMethod1 CoordinateMethod2 CoordinateQuality1 CoordinateQuality2 CoordinateSource1 CoordinateSource2 DataOwner DataSourceId DateClose DateEnd DateStart Description1 Description2 Description3 Description4 Description5 Diameter ElevationMethod1 ElevationMethod2 Enclosure ExecutedBy ExecutedDate FRef FRefBor FRefBor2 FRefCom FRefDB FRefJob GeoCompany GeoInitials ICSLink Installation JupiterDate JupiterGuid JupiterId Latitude LinkId LocatorInitials LockGeology Longitude Marking Method MunicipalityNo NAddress NMunicipalityNo NPostalcode Offset Owner PhaseId PlanEnclosure PointId PointNo PointType Postalcode ProjectId Projection1 Projection2 PublicNo Purpose Rig Sequence Station Status Synonym Top Town Use VerticalDate1 VerticalDate2 VerticalPrecision1 VerticalPrecision2 VerticalRefId1 VerticalRefId2 WaterDepth WaterSampling WaterSounding Wkt WorkingConditions X1 X2 XLocal XUTM32EUREF89 Y1 Y2 YLocal YUTM32EUREF89 Z1 Z2 ZDTM ZDVR90 ZLocal sPointId"
    Friend Const SampleColumns As String = "AbrasionValue Classification ClassificationId ClassificationRemark ColorId CompactnessId CoreLostFromTop CoreRun DataSourceId Depth1 Depth2 Description Description2 Diameter DocumentId EDepth1 EDepth2 FRef FissuredId GenericSampleType JupiterGuid JupiterId LabCompanyId LabSampleNo LayerId LayerId2 Length Liths MainSymbols MinorSymbols PointId RQD Recovery RecoverySolid RockMassRating SampleId SampleIdent SampleNo SampleRef SampleType StiffnessId Symbols TestList WaterAbsorption Weathering WeatheringId WetnessId"
    Friend Const StratumColumns As String = "BDen CriteriaId DS DataSourceId Depth1 Depth2 Description Description2 E FRef FRefZ Formation Frost Geology Geology2 Interpretation LayerId LayerName LayerNo Legend Liths MC MainSymbols MinorSymbols PointId Qac StratumId Symbols"

    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(FileName) Then File.Delete(FileName)
    End Sub

    ''' <summary>
    ''' The empty first argument stands where TestDb passes its connection string; the source string
    ''' names the file and the table instead. Any error text from dbTable fails the test at once.
    ''' </summary>
    Private Function Read(Table As String) As DataTable
        Dim ErrMessage As String = ""
        Dim DBT As New dbTable("", "DSet: Filename=" & FileName & " Tablename=" & Table, Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Return DBT.DataTable
    End Function

    <Fact>
    Public Sub PointWithSamplesAndStrataIsWrittenAndReadBack()
        ' Write: the objects add their rows to the point's tables.
        Dim Out As New PointDataSet()
        Out.PointsDataTab = AnalysisPlanningTests.Table("Points", PointColumns)
        Out.SamplesDataTab = AnalysisPlanningTests.Table("Samples", SampleColumns)
        Out.StrataDataTab = AnalysisPlanningTests.Table("Strata", StratumColumns)
        Out.AnalysisSamplesDataTab = AnalysisPlanningTests.Table("AnalysisSamples", AnalysisPlanningTests.AnalysisSampleColumns)
        Out.AnalysisValuesDataTab = AnalysisPlanningTests.Table("AnalysisValues", AnalysisPlanningTests.AnalysisValueColumns)
        Dim Project As New Project()
        Project.PointDataSet = Out
        Dim P As New Point()
        P.Project = Project
        P.PointDataSet = Out
        P.PointId = Guid.NewGuid
        ' The point row is added by hand with only PointId and PointNo; Loaded is later built from
        ' this row as read back.
        Dim PRow = Out.PointsDataTab.NewRow
        PRow("PointId") = P.PointId
        PRow("PointNo") = "B101"
        Out.PointsDataTab.Rows.Add(PRow)

        Dim S As New Sample(P)
        S.SampleNo = "1"
        S.Depth1 = 1.5
        S.Description = "LER, siltet"
        S.UpdateRow()
        ' No UpdateRow is called for the stratum; the single stratum read back shows its
        ' constructor already added the row.
        Dim St As New Stratum(P, "", 0.5, "FYLD, sand")
        Dim A As New AnalysisSample(P, "B101-1")
        A.SampleDate = New Date(2024, 5, 2)
        A.UpdateRow()
        Dim V As New AnalysisValue(A)
        V.ParameterId = 1001
        V.Value = 12.5
        V.UpdateRow()

        Dim DBS As New dbSet()
        ' DataSet.Tables.Add throws if a table already belongs to another DataSet, so Out's tables
        ' must not have been put into one before this.
        For Each T In {Out.PointsDataTab, Out.SamplesDataTab, Out.StrataDataTab, Out.AnalysisSamplesDataTab, Out.AnalysisValuesDataTab}
            DBS.DataSet.Tables.Add(T)
        Next
        DBS.WriteXML(FileName)

        ' Read back.
        Dim [In] As New PointDataSet()
        [In].PointsDataTab = Read("Points")
        [In].SamplesDataTab = Read("Samples")
        [In].StrataDataTab = Read("Strata")
        [In].AnalysisSamplesDataTab = Read("AnalysisSamples")
        [In].AnalysisValuesDataTab = Read("AnalysisValues")
        ' Runs only after all five tables are read, since the loading below relies on the tables
        ' being joined.
        [In].BuildDataSet()
        Dim Project2 As New Project()
        Project2.PointDataSet = [In]
        Dim Loaded As New Point(Project2, [In].PointsDataTab.Rows(0))

        Assert.Equal("B101", Loaded.PointNo)
        Assert.Equal(1, Loaded.Samples.Count)
        ' The id survives the round trip, so the loaded sample is the one written, not a new one.
        Assert.Equal(S.SampleId, Loaded.Samples(0).SampleId)
        ' Compared as Single; 1.5 and 0.5 are exact in binary, so exact equality holds.
        Assert.Equal(1.5F, Loaded.Samples(0).Depth1)
        Assert.Equal("LER, siltet", Loaded.Samples(0).Description)
        Assert.Equal(1, Loaded.Strata.Count)
        Assert.Equal("FYLD, sand", Loaded.Strata(0).Description)
        Assert.Equal(0.5F, Loaded.Strata(0).Depth1)
        Assert.Equal(1, Loaded.AnalysisSamples.Count)
        Assert.Equal("B101-1", Loaded.AnalysisSamples(0).SampleNo)
        ' The date and the Double value come back with their types as well as their values.
        Assert.Equal(New Date(2024, 5, 2), Loaded.AnalysisSamples(0).SampleDate)
        Assert.Equal(12.5, Loaded.AnalysisSamples(0).AnalysisValues.Single().Value)
    End Sub

End Class
