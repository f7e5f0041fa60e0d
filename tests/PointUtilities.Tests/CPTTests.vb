' Builds one point with one active CPT push of eleven readings in in-memory tables, a project CPT
' setting and a two-zone chart in the database, then runs Point.CalculateCPT once and checks both
' the values on each reading and the strata it writes. Chart must run before CalculateCPT, because
' the setting only holds the chart's id in CPTInterpretationId1. The constructor's
' MessageBoxes.Watch resets the list of shown boxes, which must still be empty after the
' calculation.
Imports PointUtilities
Imports Xunit

''' <summary>
''' Point.CalculateCPT: the readings of a point's pushes are computed with the project's CPT
''' settings (qt, Rf, overburden CPO, qNet, undrained shear strength), each reading is placed in a
''' zone of the interpretation chart that the settings name (read by CPTInterpretation from the
''' DBServer stand-in), and the zones become strata of interpretation CPT1.
''' </summary>
Public Class CPTTests

    ''' <summary>
    ''' Column names, separated by spaces, of the in-memory push, reading and setting tables made
    ''' with AnalysisPlanningTests.Table.
    ''' </summary>
    Private Const PushColumns As String = "ADepth1 ADepth2 Active Cone ConeArea ConeAreaRatio ConeNo ConeSleeveOffset DTH DataSourceId Depth1 Depth2 Filename FrictionReducer Offset PointId Remark SleeveAreaRatio Start Termination Test TestId TestNo Velocity"
    Private Const DataColumns As String = "Active BDen BQ CPO CPOD CPTLayerId CPTLayerId2 Conductivity Depth DepthC EC ECD EPS50BE EPS50LB EPS50UB ExcessU FID FT FilterText Flow FrictionAngleBE FrictionAngleLB FrictionAngleUB HPT HPTCorr ISBT ISPP Ic LayerId LayerId2 LayerIdC MAGT MAGX MAGY MAGZ MC NG NQT NRf PH PID QE QT REDX RFlow RelativeDensityBE RelativeDensityLB RelativeDensityUB Remark Rf Rfc Slope1 Slope2 SmallStrainShearModulusBE SmallStrainShearModulusLB SmallStrainShearModulusUB SoilTypeId Temperature TestId Timestamp UW UndrainedShearStrengthBE UndrainedShearStrengthLB UndrainedShearStrengthUB ValueId Velocity XSD fs fsMovA fsMovASpike fsMovAStDev fsa qInc qNet qc qcMovA qcMovASpike qcMovAStDev u1 u2 u2MovA u2MovASpike u2MovAStDev u3"
    Private Const SettingColumns As String = "ABE ALB AUB BBE BDen BLB BUB C0BE C1BE C2BE C3BE CPTInterpretationId1 CPTInterpretationId2 CPTSettingsId CalculatefsMovA CalculateqcMovA Calculateu2MovA FrictionAngleFormula FrictionAngleUseLR G0C1BE G0C1LB G0C1UB G0C2BE G0C2LB G0C2UB Interpretation1 Interpretation2 MaxInterpolationLength MinInterpolationLength MyBE MyLB MyUB NkBE NkLB NkUB NktBE NktLB NktUB ProjectId RelativeDensityFormula RelativeDensityUseLR SkipBottom SkipMissingfs SkipMissingqc SkipMissingu2 SkipTop SmallStrainShearModulusUseLR SoilTypeId UW UndrainedShearStrengthFormula UndrainedShearStrengthUseLR fsMovAFactor fsMovAInterval g qcMax qcMaxInc qcMin qcMovAFactor qcMovAInterval u2MovAFactor u2MovAInterval"

    ''' <summary>
    ''' A fresh layer id per test instance, so a reading whose CPTLayerId equals it can only have
    ''' been placed by the chart this test wrote.
    ''' </summary>
    Private ReadOnly Clay As Guid = Guid.NewGuid
    Private ReadOnly Sand As Guid = Guid.NewGuid

    Public Sub New()
        MessageBoxes.Watch()
    End Sub

    ''' <summary>A chart on Rf (x) and qc (y), linear axes: clay Rf 2-10 / qc 0-3, sand Rf 0-2 / qc 3-50.</summary>
    Friend Shared Function Chart(Clay As Guid, Sand As Guid) As Guid
        TestDb.Ensure("CPTInterpretations", "CPTInterpretationId GUID PRIMARY KEY, CPTInterpretationNo INT, CPTInterpretation TEXT, Description TEXT, SeriesId GUID, ColumnExpr1 TEXT, Factor1 DOUBLE, Log1 BIT, ColumnExpr2 TEXT, Factor2 DOUBLE, Log2 BIT")
        TestDb.Ensure("CPTInterpretationLayers", "CPTInterpretationLayerId GUID PRIMARY KEY, CPTInterpretationId GUID, ZoneNo INT, CPTInterpretationLayer TEXT, Ic1 DOUBLE, Ic2 DOUBLE, ISBT1 DOUBLE, ISBT2 DOUBLE, LayerId GUID")
        TestDb.Ensure("CPTInterpretationValues", "ValueId GUID PRIMARY KEY, CPTInterpretationLayerId GUID, Sequence INT, Value1 DOUBLE, Value2 DOUBLE")
        Dim Id As Guid = Guid.NewGuid
        ' Axis 1 takes Rf and axis 2 takes qc, both with factor 1 and no log scale, so a reading
        ' is placed by its raw (Rf, qc) pair.
        TestDb.Insert("CPTInterpretations", "CPTInterpretationId", Id, "CPTInterpretation", "Rf-qc", "ColumnExpr1", "Rf", "Factor1", 1.0, "Log1", False, "ColumnExpr2", "qc", "Factor2", 1.0, "Log2", False)
        ' The zones meet only at Rf 2 and qc 3; the readings (Rf 5, qc 1) and (Rf 0.5, qc 10) lie
        ' well inside one zone each.
        Zone(Id, 1, Clay, 2, 10, 0, 3)
        Zone(Id, 2, Sand, 0, 2, 3, 50)
        Return Id
    End Function

    Private Shared Sub Zone(Id As Guid, ZoneNo As Integer, LayerId As Guid, X1 As Double, X2 As Double, Y1 As Double, Y2 As Double)
        Dim ZoneId As Guid = Guid.NewGuid
        TestDb.Insert("CPTInterpretationLayers", "CPTInterpretationLayerId", ZoneId, "CPTInterpretationId", Id, "ZoneNo", ZoneNo, "LayerId", LayerId)
        ' Corner pairs going round the rectangle: for the clay zone (2,0), (10,0), (10,3), (2,3),
        ' stored with Sequence 1 to 4 as Value1 and Value2.
        Dim Corners = {X1, Y1, X2, Y1, X2, Y2, X1, Y2}
        For i As Integer = 0 To 3
            TestDb.Insert("CPTInterpretationValues", "ValueId", Guid.NewGuid, "CPTInterpretationLayerId", ZoneId, "Sequence", i + 1, "Value1", Corners(2 * i), "Value2", Corners(2 * i + 1))
        Next
    End Sub

    <Fact>
    Public Sub PushesAreComputedAndInterpretedIntoStrata()
        Dim DS As New PointDataSet()
        DS.CPTPushDataTab = AnalysisPlanningTests.Table("CPTPushes", PushColumns)
        DS.CPTDataTab = AnalysisPlanningTests.Table("CPTData", DataColumns)
        DS.CPTSettingsDataTab = AnalysisPlanningTests.Table("CPTSettings", SettingColumns)
        DS.StrataDataTab = AnalysisPlanningTests.Table("Strata", PointDSetTests.StratumColumns)
        Dim Project As New Project()
        Project.ConnectData = TestDb.Connect
        Project.PointDataSet = DS
        Project.ProjectId = Guid.NewGuid
        Project.CPTSetting = New CPTSetting(Project)
        ' Unit weight 20 gives CPO = depth × 20: 20 at 1.0 m and 60 at 3.0 m, so the overburden
        ' checked here is not reduced for the water below 1 m.
        Project.CPTSetting.UW = 20
        Project.CPTSetting.SoilTypeId = 1
        Project.CPTSetting.UndrainedShearStrengthFormula = 2
        Project.CPTSetting.CPTInterpretationId1 = Chart(Clay, Sand)
        Dim P As New Point()
        P.Project = Project
        P.PointDataSet = DS
        P.ConnectData = TestDb.Connect
        P.PointId = Guid.NewGuid
        P.Top = 0
        P.WaterDepth = 1

        Dim Push As New CPTPush(P)
        Push.TestNo = 1
        Push.Active = True
        Push.ConeAreaRatio = 0.8
        Push.Offset = 0
        Push.UpdateRow()
        P.CPTPushes.Add(Push)
        ' Clay (qc 1, Rf 5) from 1.0 to 2.0 m, sand (qc 10, Rf 0.5) from 2.2 to 3.0 m.
        For i As Integer = 0 To 10
            Dim C As New CPTData(Push)
            ' Single arithmetic gives depths 1.0, 1.2 … 3.0; i 0 to 5 are clay (qc 1) and 6 to 10
            ' sand (qc 10), and with fs 0.05 Rf = 0.05 / qc × 100 is 5 and 0.5.
            C.Depth = 1 + i * 0.2F
            C.qc = If(i <= 5, 1, 10)
            C.fs = 0.05
            C.u2 = 0.1
            C.Active = True
            C.UpdateRow()
            Push.CPTData.Add(C)
        Next

        P.CalculateCPT()

        Assert.Empty(MessageBoxes.Shown)
        Dim Top As CPTData = Push.CPTData(0)
        Assert.Equal(5, Top.Rf, 3)
        ' Worked: 1 + 0.2 × 0.1 = 1.02; then qNet = 1.02 − 20 / 1000 = 1.0, and the strength is
        ' 1.0 × 1000 / 15 ≈ 66.67.
        Assert.Equal(1.02, Top.qt, 4)          ' qc + (1 - 0.8) * u2
        Assert.Equal(20, Top.CPO, 3)           ' 1.0 m * 20 kN/m3
        Assert.Equal(1.0, Top.qNet, 4)         ' qt - CPO / 1000
        Assert.Equal(1000 / 15, Top.UndrainedShearStrengthBE, 2) ' qNet / Nkt 15
        Assert.Equal(60, Push.CPTData(10).CPO, 3)
        ' The next asserts also check that the layer id reached the reading's DataRow, not only
        ' its property.
        Assert.Equal(Clay, Top.CPTLayerId)
        Assert.Equal(Sand, Push.CPTData(10).CPTLayerId)
        Assert.Equal(Sand, Push.CPTData(10).DataRow("CPTLayerId"))
        ' The push's depth range follows its first and last readings.
        Assert.Equal(1.0, Push.Depth1, 4)
        Assert.Equal(3.0, Push.Depth2, 4)

        Dim Strata = DS.StrataDataTab.Select("Interpretation = 'CPT1'", "Depth1")
        Assert.Equal(2, Strata.Length)
        Assert.Equal(Clay, Strata(0)("LayerId"))
        ' The clay stratum ends at 2.2, the depth of the first sand reading, not at 2.0, the last
        ' clay reading.
        Assert.Equal(1.0, CSng(Strata(0)("Depth1")), 4)
        Assert.Equal(2.2, CSng(Strata(0)("Depth2")), 4)
        Assert.Equal(Sand, Strata(1)("LayerId"))
        Assert.Equal(3.0, CSng(Strata(1)("Depth2")), 4)
    End Sub

End Class
