' Holds one project's CPT interpretation settings as typed properties mirrored onto a DataRow of
' the PointDataSet's CPTSettings table. Load fills the properties from the row, and UpdateRow
' writes them back in the same column order; -999, Guid.Empty, "" or False stand for an empty
' column. Save runs UpdateRow before saving the data set, so property edits reach storage only
' through that pair. A new project gets a row built from SetDefaults. CloneInert copies the values
' into a rowless object, optionally overlaid with a layer's soil values, and InitializeExpressions
' then fills in g before a calculation reads it.
Option Compare Text

Imports Utilities.Strings

''' <summary>
''' The CPT interpretation settings of a project, one row of CPTSettings (child of the project
''' through ProjectCPTSettings): cone factors, correlation constants with their lower, best and
''' upper estimates, filters and the interpretations the strata are written to. A copy made with
''' CloneInert has no row and is used for one reading at a time.
''' </summary>
Public Class CPTSetting
    Inherits PointObject

    ''' <summary>
    ''' Public field, not a property. Save and the adding constructor reach the data set through it,
    ''' so it must be set before Save is called; CloneInert copies the reference, so a clone shares
    ''' the same Project object.
    ''' </summary>
    Public Project As Project
    ''' <summary>
    ''' Key of the row; CloneInert copies it, so a clone carries the same id as its source.
    ''' </summary>
    Public Property CPTSettingsId As Guid
    Public Property ProjectId As Guid
    ''' <summary>
    ''' Every numeric setting from here to UW uses -999 for "no value": SetDefaults starts from it,
    ''' Load falls back to it and UpdateRow hands it to nulv.
    ''' </summary>
    Public Property ABE As Double
    Public Property ALB As Double
    Public Property AUB As Double
    Public Property BBE As Double
    Public Property BLB As Double
    Public Property BUB As Double
    Public Property C0BE As Double
    Public Property C1BE As Double
    Public Property C2BE As Double
    Public Property C3BE As Double
    Public Property G0C1BE As Double
    Public Property G0C1LB As Double
    Public Property G0C1UB As Double
    Public Property G0C2BE As Double
    Public Property G0C2LB As Double
    Public Property G0C2UB As Double
    Public Property MyBE As Double
    Public Property MyLB As Double
    Public Property MyUB As Double
    Public Property NkBE As Double
    Public Property NkLB As Double
    Public Property NkUB As Double
    Public Property NktBE As Double
    Public Property NktLB As Double
    Public Property NktUB As Double
    Public Property SkipTop As Double
    Public Property SkipBottom As Double
    Public Property qcMin As Double
    Public Property qcMax As Double
    Public Property qcMaxInc As Double
    Public Property qcMovAInterval As Double
    Public Property qcMovAFactor As Double
    Public Property fsMovAInterval As Double
    Public Property fsMovAFactor As Double
    Public Property u2MovAInterval As Double
    Public Property u2MovAFactor As Double
    Public Property MinInterpolationLength As Double
    Public Property MaxInterpolationLength As Double
    Public Property g As Double
    ''' <summary>
    ''' BDen and UW are Single, the same type as the Layer properties CloneInert takes them from.
    ''' </summary>
    Public Property BDen As Single
    Public Property UW As Single
    ''' <summary>
    ''' SoilTypeId and the three formula selectors are Integers; -999 marks them as unset, and
    ''' SetDefaults picks formula 1 for each selector.
    ''' </summary>
    Public Property SoilTypeId As Integer
    Public Property FrictionAngleFormula As Integer
    Public Property RelativeDensityFormula As Integer
    Public Property UndrainedShearStrengthFormula As Integer
    Public Property CalculateqcMovA As Boolean
    Public Property CalculatefsMovA As Boolean
    Public Property Calculateu2MovA As Boolean
    Public Property SkipMissingqc As Boolean
    Public Property SkipMissingfs As Boolean
    Public Property SkipMissingu2 As Boolean
    Public Property FrictionAngleUseLR As Boolean
    Public Property RelativeDensityUseLR As Boolean
    Public Property UndrainedShearStrengthUseLR As Boolean
    Public Property SmallStrainShearModulusUseLR As Boolean
    Public Property CPTInterpretationId1 As Guid
    Public Property CPTInterpretationId2 As Guid
    Public Property Interpretation1 As String
    Public Property Interpretation2 As String
    ''' <summary>
    ''' DataSourceId is not among the columns Load, UpdateRow or CloneInert handle; only
    ''' SetDataSource writes it, both here and in the row, so a freshly loaded object holds
    ''' Guid.Empty here.
    ''' </summary>
    Public Property DataSourceId As Guid

    ''' <summary>
    ''' Leaves Project and DataRow unset; used as the target of CloneInert. UpdateRow, Save, Copy,
    ''' SetDataSource and Delete all need a DataRow, which this constructor does not provide.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row: the row is kept so UpdateRow writes back into it, and Load reads
    ''' every column. Load catches its own errors, so the handler here covers only the two
    ''' assignments.
    ''' </summary>
    Public Sub New(Project As Project, DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a settings row for the project with the default values below.
    ''' </summary>
    Public Sub New(Project As Project)
        ' Order matters: ProjectId and the defaults are set before UpdateRow copies them into the
        ' new row, and the row is filled before Rows.Add so it enters the table complete. This
        ' constructor adds the row in memory only and does not call Save.
        Try
            Me.Project = Project
            CPTSettingsId = Guid.NewGuid
            ProjectId = Project.ProjectId
            SetDefaults()
            DataRow = Project.PointDataSet.CPTSettingsDataTab.NewRow
            UpdateRow()
            Project.PointDataSet.CPTSettingsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Common textbook values: Nkt 10-20 (best 15), Nk 15, no filters, interpretations CPT1 and
    ''' CPT2, g (the pressure gradient of the pore water) 9.81 kN/m3.
    ''' </summary>
    Private Sub SetDefaults()
        ' Blanks every setting first; the real starting values follow at the end of the method.
        ABE = -999
        ALB = -999
        AUB = -999
        BBE = -999
        BLB = -999
        BUB = -999
        C0BE = -999
        C1BE = -999
        C2BE = -999
        C3BE = -999
        G0C1BE = -999
        G0C1LB = -999
        G0C1UB = -999
        G0C2BE = -999
        G0C2LB = -999
        G0C2UB = -999
        MyBE = -999
        MyLB = -999
        MyUB = -999
        NkBE = -999
        NkLB = -999
        NkUB = -999
        NktBE = -999
        NktLB = -999
        NktUB = -999
        SkipTop = -999
        SkipBottom = -999
        qcMin = -999
        qcMax = -999
        qcMaxInc = -999
        qcMovAInterval = -999
        qcMovAFactor = -999
        fsMovAInterval = -999
        fsMovAFactor = -999
        u2MovAInterval = -999
        u2MovAFactor = -999
        MinInterpolationLength = -999
        MaxInterpolationLength = -999
        g = -999
        BDen = -999
        UW = -999
        SoilTypeId = -999
        FrictionAngleFormula = -999
        RelativeDensityFormula = -999
        UndrainedShearStrengthFormula = -999
        CalculateqcMovA = False
        CalculatefsMovA = False
        Calculateu2MovA = False
        SkipMissingqc = False
        SkipMissingfs = False
        SkipMissingu2 = False
        FrictionAngleUseLR = False
        RelativeDensityUseLR = False
        UndrainedShearStrengthUseLR = False
        SmallStrainShearModulusUseLR = False
        CPTInterpretationId1 = Guid.Empty
        CPTInterpretationId2 = Guid.Empty
        Interpretation1 = ""
        Interpretation2 = ""
        ' Only the settings assigned from here on get real starting values. The A, B, C, G0 and My
        ' constants, the moving-average intervals and factors, BDen, UW and SoilTypeId stay -999,
        ' and every filter and UseLR switch stays False.
        NktLB = 10 : NktBE = 15 : NktUB = 20
        ' Nk gets the same 10 / 15 / 20 lower, best and upper triple as Nkt.
        NkLB = 10 : NkBE = 15 : NkUB = 20
        SkipTop = 0 : SkipBottom = 0
        ' qc limits start at 0 and 100, with qcMaxInc 0.
        qcMin = 0 : qcMax = 100 : qcMaxInc = 0
        ' Interpolation lengths run from 0.1 to 1, with the lower limit below the upper.
        MinInterpolationLength = 0.1 : MaxInterpolationLength = 1
        FrictionAngleFormula = 1 : RelativeDensityFormula = 1 : UndrainedShearStrengthFormula = 1
        Interpretation1 = "CPT1" : Interpretation2 = "CPT2"
        ' g is set here as well, so a new settings row already holds 9.81 and
        ' InitializeExpressions leaves it as it is.
        g = 9.81
    End Sub

    ''' <summary>
    ''' Reads the columns by name. A column missing from the table throws, and the handler then
    ''' leaves every field after it with its earlier value. Each nz call is given the same empty
    ''' value SetDefaults starts from, so an empty column becomes -999, Guid.Empty, "" or False.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            CPTSettingsId = nz(DataRow.Item("CPTSettingsId"), Guid.Empty)
            ProjectId = nz(DataRow.Item("ProjectId"), Guid.Empty)
            ABE = nz(DataRow.Item("ABE"), -999)
            ALB = nz(DataRow.Item("ALB"), -999)
            AUB = nz(DataRow.Item("AUB"), -999)
            BBE = nz(DataRow.Item("BBE"), -999)
            BLB = nz(DataRow.Item("BLB"), -999)
            BUB = nz(DataRow.Item("BUB"), -999)
            C0BE = nz(DataRow.Item("C0BE"), -999)
            C1BE = nz(DataRow.Item("C1BE"), -999)
            C2BE = nz(DataRow.Item("C2BE"), -999)
            C3BE = nz(DataRow.Item("C3BE"), -999)
            G0C1BE = nz(DataRow.Item("G0C1BE"), -999)
            G0C1LB = nz(DataRow.Item("G0C1LB"), -999)
            G0C1UB = nz(DataRow.Item("G0C1UB"), -999)
            G0C2BE = nz(DataRow.Item("G0C2BE"), -999)
            G0C2LB = nz(DataRow.Item("G0C2LB"), -999)
            G0C2UB = nz(DataRow.Item("G0C2UB"), -999)
            MyBE = nz(DataRow.Item("MyBE"), -999)
            MyLB = nz(DataRow.Item("MyLB"), -999)
            MyUB = nz(DataRow.Item("MyUB"), -999)
            NkBE = nz(DataRow.Item("NkBE"), -999)
            NkLB = nz(DataRow.Item("NkLB"), -999)
            NkUB = nz(DataRow.Item("NkUB"), -999)
            NktBE = nz(DataRow.Item("NktBE"), -999)
            NktLB = nz(DataRow.Item("NktLB"), -999)
            NktUB = nz(DataRow.Item("NktUB"), -999)
            SkipTop = nz(DataRow.Item("SkipTop"), -999)
            SkipBottom = nz(DataRow.Item("SkipBottom"), -999)
            qcMin = nz(DataRow.Item("qcMin"), -999)
            qcMax = nz(DataRow.Item("qcMax"), -999)
            qcMaxInc = nz(DataRow.Item("qcMaxInc"), -999)
            qcMovAInterval = nz(DataRow.Item("qcMovAInterval"), -999)
            qcMovAFactor = nz(DataRow.Item("qcMovAFactor"), -999)
            fsMovAInterval = nz(DataRow.Item("fsMovAInterval"), -999)
            fsMovAFactor = nz(DataRow.Item("fsMovAFactor"), -999)
            u2MovAInterval = nz(DataRow.Item("u2MovAInterval"), -999)
            u2MovAFactor = nz(DataRow.Item("u2MovAFactor"), -999)
            MinInterpolationLength = nz(DataRow.Item("MinInterpolationLength"), -999)
            MaxInterpolationLength = nz(DataRow.Item("MaxInterpolationLength"), -999)
            ' An empty g column loads as -999; InitializeExpressions turns that into 9.81 before
            ' calculation.
            g = nz(DataRow.Item("g"), -999)
            BDen = nz(DataRow.Item("BDen"), -999)
            UW = nz(DataRow.Item("UW"), -999)
            SoilTypeId = nz(DataRow.Item("SoilTypeId"), -999)
            FrictionAngleFormula = nz(DataRow.Item("FrictionAngleFormula"), -999)
            RelativeDensityFormula = nz(DataRow.Item("RelativeDensityFormula"), -999)
            UndrainedShearStrengthFormula = nz(DataRow.Item("UndrainedShearStrengthFormula"), -999)
            CalculateqcMovA = nz(DataRow.Item("CalculateqcMovA"), False)
            CalculatefsMovA = nz(DataRow.Item("CalculatefsMovA"), False)
            Calculateu2MovA = nz(DataRow.Item("Calculateu2MovA"), False)
            SkipMissingqc = nz(DataRow.Item("SkipMissingqc"), False)
            SkipMissingfs = nz(DataRow.Item("SkipMissingfs"), False)
            SkipMissingu2 = nz(DataRow.Item("SkipMissingu2"), False)
            FrictionAngleUseLR = nz(DataRow.Item("FrictionAngleUseLR"), False)
            RelativeDensityUseLR = nz(DataRow.Item("RelativeDensityUseLR"), False)
            UndrainedShearStrengthUseLR = nz(DataRow.Item("UndrainedShearStrengthUseLR"), False)
            SmallStrainShearModulusUseLR = nz(DataRow.Item("SmallStrainShearModulusUseLR"), False)
            CPTInterpretationId1 = nz(DataRow.Item("CPTInterpretationId1"), Guid.Empty)
            CPTInterpretationId2 = nz(DataRow.Item("CPTInterpretationId2"), Guid.Empty)
            Interpretation1 = nz(DataRow.Item("Interpretation1"), "")
            Interpretation2 = nz(DataRow.Item("Interpretation2"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Load: writes every column Load reads, in the same order, passing nulv the same
    ''' empty value Load falls back to. Requires DataRow to be set.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("CPTSettingsId") = nulv(CPTSettingsId, Guid.Empty)
            DataRow.Item("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow.Item("ABE") = nulv(ABE, -999)
            DataRow.Item("ALB") = nulv(ALB, -999)
            DataRow.Item("AUB") = nulv(AUB, -999)
            DataRow.Item("BBE") = nulv(BBE, -999)
            DataRow.Item("BLB") = nulv(BLB, -999)
            DataRow.Item("BUB") = nulv(BUB, -999)
            DataRow.Item("C0BE") = nulv(C0BE, -999)
            DataRow.Item("C1BE") = nulv(C1BE, -999)
            DataRow.Item("C2BE") = nulv(C2BE, -999)
            DataRow.Item("C3BE") = nulv(C3BE, -999)
            DataRow.Item("G0C1BE") = nulv(G0C1BE, -999)
            DataRow.Item("G0C1LB") = nulv(G0C1LB, -999)
            DataRow.Item("G0C1UB") = nulv(G0C1UB, -999)
            DataRow.Item("G0C2BE") = nulv(G0C2BE, -999)
            DataRow.Item("G0C2LB") = nulv(G0C2LB, -999)
            DataRow.Item("G0C2UB") = nulv(G0C2UB, -999)
            DataRow.Item("MyBE") = nulv(MyBE, -999)
            DataRow.Item("MyLB") = nulv(MyLB, -999)
            DataRow.Item("MyUB") = nulv(MyUB, -999)
            DataRow.Item("NkBE") = nulv(NkBE, -999)
            DataRow.Item("NkLB") = nulv(NkLB, -999)
            DataRow.Item("NkUB") = nulv(NkUB, -999)
            DataRow.Item("NktBE") = nulv(NktBE, -999)
            DataRow.Item("NktLB") = nulv(NktLB, -999)
            DataRow.Item("NktUB") = nulv(NktUB, -999)
            DataRow.Item("SkipTop") = nulv(SkipTop, -999)
            DataRow.Item("SkipBottom") = nulv(SkipBottom, -999)
            DataRow.Item("qcMin") = nulv(qcMin, -999)
            DataRow.Item("qcMax") = nulv(qcMax, -999)
            DataRow.Item("qcMaxInc") = nulv(qcMaxInc, -999)
            DataRow.Item("qcMovAInterval") = nulv(qcMovAInterval, -999)
            DataRow.Item("qcMovAFactor") = nulv(qcMovAFactor, -999)
            DataRow.Item("fsMovAInterval") = nulv(fsMovAInterval, -999)
            DataRow.Item("fsMovAFactor") = nulv(fsMovAFactor, -999)
            DataRow.Item("u2MovAInterval") = nulv(u2MovAInterval, -999)
            DataRow.Item("u2MovAFactor") = nulv(u2MovAFactor, -999)
            DataRow.Item("MinInterpolationLength") = nulv(MinInterpolationLength, -999)
            DataRow.Item("MaxInterpolationLength") = nulv(MaxInterpolationLength, -999)
            DataRow.Item("g") = nulv(g, -999)
            DataRow.Item("BDen") = nulv(BDen, -999)
            DataRow.Item("UW") = nulv(UW, -999)
            DataRow.Item("SoilTypeId") = nulv(SoilTypeId, -999)
            DataRow.Item("FrictionAngleFormula") = nulv(FrictionAngleFormula, -999)
            DataRow.Item("RelativeDensityFormula") = nulv(RelativeDensityFormula, -999)
            DataRow.Item("UndrainedShearStrengthFormula") = nulv(UndrainedShearStrengthFormula, -999)
            ' The switches are assigned directly without nulv, so these columns are written as
            ' True or False and are never left empty.
            DataRow.Item("CalculateqcMovA") = CalculateqcMovA
            DataRow.Item("CalculatefsMovA") = CalculatefsMovA
            DataRow.Item("Calculateu2MovA") = Calculateu2MovA
            DataRow.Item("SkipMissingqc") = SkipMissingqc
            DataRow.Item("SkipMissingfs") = SkipMissingfs
            DataRow.Item("SkipMissingu2") = SkipMissingu2
            DataRow.Item("FrictionAngleUseLR") = FrictionAngleUseLR
            DataRow.Item("RelativeDensityUseLR") = RelativeDensityUseLR
            DataRow.Item("UndrainedShearStrengthUseLR") = UndrainedShearStrengthUseLR
            DataRow.Item("SmallStrainShearModulusUseLR") = SmallStrainShearModulusUseLR
            DataRow.Item("CPTInterpretationId1") = nulv(CPTInterpretationId1, Guid.Empty)
            DataRow.Item("CPTInterpretationId2") = nulv(CPTInterpretationId2, Guid.Empty)
            DataRow.Item("Interpretation1") = nulv(Interpretation1, "")
            DataRow.Item("Interpretation2") = nulv(Interpretation2, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow must run first, because properties edited since the last Load live only on this
    ''' object until it copies them into the row. Save has no handler of its own, unlike the other
    ''' methods, so a failure reaches the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Copies the other project's settings row into this one and reloads.
    ''' </summary>
    Public Sub Copy(CPTSetting As CPTSetting, Optional OverwriteIfNull As Boolean = False)
        Try
            ' The source row is copied into this object's row, with OverwriteIfNull passed on
            ' unchanged. Load then refreshes every property from that row, which discards property
            ' edits not yet written by UpdateRow.
            DBUtilities.dbMisc.CopyDataRow(CPTSetting.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Written straight into the row because UpdateRow does not include the DataSourceId
            ' column.
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' Only the row is affected, as DataRow.Delete handles it in its table; the object's
            ' properties keep their values.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes every setting of CPTSetting without its row, so changes stay on this copy. With a
    ''' layer, the layer's soil type, bulk density and unit weight replace the project's where the
    ''' layer has them.
    ''' </summary>
    Public Sub CloneInert(CPTSetting As CPTSetting, Optional Layer As Layer = Nothing)
        ' Every property is copied one by one and DataRow is not, so the copy can be changed
        ' without editing the source row. Project becomes the same object as the source's, and
        ' DataSourceId is not copied.
        Try
            Project = CPTSetting.Project
            CPTSettingsId = CPTSetting.CPTSettingsId
            ProjectId = CPTSetting.ProjectId
            ABE = CPTSetting.ABE
            ALB = CPTSetting.ALB
            AUB = CPTSetting.AUB
            BBE = CPTSetting.BBE
            BLB = CPTSetting.BLB
            BUB = CPTSetting.BUB
            C0BE = CPTSetting.C0BE
            C1BE = CPTSetting.C1BE
            C2BE = CPTSetting.C2BE
            C3BE = CPTSetting.C3BE
            G0C1BE = CPTSetting.G0C1BE
            G0C1LB = CPTSetting.G0C1LB
            G0C1UB = CPTSetting.G0C1UB
            G0C2BE = CPTSetting.G0C2BE
            G0C2LB = CPTSetting.G0C2LB
            G0C2UB = CPTSetting.G0C2UB
            MyBE = CPTSetting.MyBE
            MyLB = CPTSetting.MyLB
            MyUB = CPTSetting.MyUB
            NkBE = CPTSetting.NkBE
            NkLB = CPTSetting.NkLB
            NkUB = CPTSetting.NkUB
            NktBE = CPTSetting.NktBE
            NktLB = CPTSetting.NktLB
            NktUB = CPTSetting.NktUB
            SkipTop = CPTSetting.SkipTop
            SkipBottom = CPTSetting.SkipBottom
            qcMin = CPTSetting.qcMin
            qcMax = CPTSetting.qcMax
            qcMaxInc = CPTSetting.qcMaxInc
            qcMovAInterval = CPTSetting.qcMovAInterval
            qcMovAFactor = CPTSetting.qcMovAFactor
            fsMovAInterval = CPTSetting.fsMovAInterval
            fsMovAFactor = CPTSetting.fsMovAFactor
            u2MovAInterval = CPTSetting.u2MovAInterval
            u2MovAFactor = CPTSetting.u2MovAFactor
            MinInterpolationLength = CPTSetting.MinInterpolationLength
            MaxInterpolationLength = CPTSetting.MaxInterpolationLength
            g = CPTSetting.g
            BDen = CPTSetting.BDen
            UW = CPTSetting.UW
            SoilTypeId = CPTSetting.SoilTypeId
            FrictionAngleFormula = CPTSetting.FrictionAngleFormula
            RelativeDensityFormula = CPTSetting.RelativeDensityFormula
            UndrainedShearStrengthFormula = CPTSetting.UndrainedShearStrengthFormula
            CalculateqcMovA = CPTSetting.CalculateqcMovA
            CalculatefsMovA = CPTSetting.CalculatefsMovA
            Calculateu2MovA = CPTSetting.Calculateu2MovA
            SkipMissingqc = CPTSetting.SkipMissingqc
            SkipMissingfs = CPTSetting.SkipMissingfs
            SkipMissingu2 = CPTSetting.SkipMissingu2
            FrictionAngleUseLR = CPTSetting.FrictionAngleUseLR
            RelativeDensityUseLR = CPTSetting.RelativeDensityUseLR
            UndrainedShearStrengthUseLR = CPTSetting.UndrainedShearStrengthUseLR
            SmallStrainShearModulusUseLR = CPTSetting.SmallStrainShearModulusUseLR
            CPTInterpretationId1 = CPTSetting.CPTInterpretationId1
            CPTInterpretationId2 = CPTSetting.CPTInterpretationId2
            Interpretation1 = CPTSetting.Interpretation1
            Interpretation2 = CPTSetting.Interpretation2
            ' Each nz call is given the layer's value, the project value copied just above, and
            ' -999, the value Layer.Load stores for an empty column.
            If Not IsNothing(Layer) Then
                SoilTypeId = nz(Layer.SoilTypeId, SoilTypeId, -999)
                BDen = nz(Layer.BDen, BDen, -999)
                UW = nz(Layer.UW, UW, -999)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Readies the values the calculation reads: a missing g becomes 9.81 kN/m3 (water).
    ''' </summary>
    Public Sub InitializeExpressions()
        ' Example: a row with an empty g column loads as -999, which is <= 0 and so becomes 9.81.
        ' A value of 0 is replaced as well, while any positive value, however small, is kept. Call
        ' this after CloneInert and before the calculation reads g.
        If g <= 0 Then g = 9.81
    End Sub

End Class
