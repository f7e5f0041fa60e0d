' Holds one depth reading of a cone penetration push as fields that mirror a row of the point's
' CPTDataTab, and derives corrected and normalised values and soil parameters from the raw
' readings. Load copies the row's columns into the fields, using -999, Guid.Empty, an empty
' string, False or a fixed early date for a missing value, and UpdateRow writes the fields back
' with the same fallbacks. Calculate combines the raw readings with the linked push, cone, point
' and project CPTSetting, fills the derived fields and ends by calling UpdateRow; Clear resets
' derived fields to the sentinels. Each method catches its own exceptions and shows them in a
' message box rather than passing them to the caller.
Imports DBUtilities.dbMisc
Imports Utilities.Strings
Imports System.Math

Partial Public Class CPTData
    Inherits PointObject

    ''' <summary>
    ''' Public backing fields for the properties below. They can be written directly, bypassing the
    ''' property, but in either case the DataRow only changes when UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public _TestId As Guid
    Public _ValueId As Guid
    Public _Depth As Single
    Public _DepthC As Single
    Public _Timestamp As DateTime
    Public _Velocity As Single
    Public _Slope1 As Single
    Public _Slope2 As Single
    Public _qc As Single
    Public _fs As Single
    Public _fsa As Single
    Public _u1 As Single
    Public _u2 As Single
    Public _u3 As Single
    Public _Conductivity As Single
    Public _Temperature As Single
    Public _PH As Single
    Public _REDX As Single
    Public _MAGT As Single
    Public _MAGX As Single
    Public _MAGY As Single
    Public _MAGZ As Single
    Public _MC As Single
    Public _NG As Single
    Public _PID As Single
    Public _FID As Single
    Public _ECD As Single
    Public _EC As Single
    Public _XSD As Single
    Public _HPT As Single
    Public _HPTCorr As Single
    Public _Flow As Single
    Public _RFlow As Single
    Public _Rf As Single
    Public _qt As Single
    Public _ft As Single
    Public _qe As Single
    Public _CPO As Single
    Public _CPOD As Single
    Public _qNet As Single
    Public _Rfc As Single
    Public _qInc As Single
    Public _ExcessU As Single
    Public _BQ As Single
    Public _ISPP As Single
    Public _NQT As Single
    Public _NRf As Single
    Public _ISBT As Single
    Public _Ic As Single
    ''' <summary>
    ''' Remark and FilterText use an empty string as their missing value, and Active uses False,
    ''' both in Load and in UpdateRow.
    ''' </summary>
    Public _Remark As String
    Public _FilterText As String
    Public _Active As Boolean
    Public _LayerId As Guid
    Public _LayerId2 As Guid
    Public _LayerIdC As Guid
    Public _CPTLayerId As Guid
    Public _CPTLayerId2 As Guid
    ''' <summary>
    ''' The MovA, MovAStDev and MovASpike groups for qc, fs and u2 are loaded, saved and cleared
    ''' here, but Calculate never sets them. Only Clear with ClearAll resets them.
    ''' </summary>
    Public _qcMovA As Single
    Public _qcMovAStDev As Single
    Public _qcMovASpike As Boolean
    Public _fsMovA As Single
    Public _fsMovAStDev As Single
    Public _fsMovASpike As Boolean
    Public _u2MovA As Single
    Public _u2MovAStDev As Single
    Public _u2MovASpike As Boolean
    ''' <summary>
    ''' SoilTypeId picks the parameter branches in Calculate. Values 2 and 3 run the relative
    ''' density, friction angle and small strain modulus blocks, and 1 and 2 run the undrained shear
    ''' strength block. The Load fallback of -999 runs none of them.
    ''' </summary>
    Public _SoilTypeId As Integer
    Public _BDen As Single
    Public _UW As Single
    ''' <summary>
    ''' Each soil parameter is an LB, BE, UB triple stored as Double. Calculate fills only the BE
    ''' member of relative density, and it derives all three friction angle bounds from that single
    ''' BE value. The EPS50 triple is loaded, saved and cleared but never computed here.
    ''' </summary>
    Public _RelativeDensityLB As Double
    Public _RelativeDensityBE As Double
    Public _RelativeDensityUB As Double
    Public _FrictionAngleLB As Double
    Public _FrictionAngleBE As Double
    Public _FrictionAngleUB As Double
    Public _UndrainedShearStrengthLB As Double
    Public _UndrainedShearStrengthBE As Double
    Public _UndrainedShearStrengthUB As Double
    Public _SmallStrainShearModulusLB As Double
    Public _SmallStrainShearModulusBE As Double
    Public _SmallStrainShearModulusUB As Double
    Public _EPS50LB As Double
    Public _EPS50BE As Double
    Public _EPS50UB As Double

    ''' <summary>
    ''' Links to the owning objects, set in the constructors by walking from CPTPush to its cone and
    ''' point, then from the point to its project and that project's CPTSetting. Calculate reads
    ''' CPTCone again from CPTPush on every run, so a cone changed on the push is picked up.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public CPTPush As CPTPush
    Public CPTCone As CPTCone
    Public CPTSetting As CPTSetting

    ''' <summary>
    ''' The properties pass values straight through to the fields with no range check, so sentinels
    ''' such as -999 and Guid.Empty are stored exactly as given.
    ''' </summary>
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public Property Depth As Single
        Get
            Return _Depth
        End Get
        Set(value As Single)
            _Depth = value
        End Set
    End Property
    Public Property DepthC As Single
        Get
            Return _DepthC
        End Get
        Set(value As Single)
            _DepthC = value
        End Set
    End Property
    Public Property Timestamp As DateTime
        Get
            Return _Timestamp
        End Get
        Set(value As DateTime)
            _Timestamp = value
        End Set
    End Property
    Public Property Velocity As Single
        Get
            Return _Velocity
        End Get
        Set(value As Single)
            _Velocity = value
        End Set
    End Property
    Public Property Slope1 As Single
        Get
            Return _Slope1
        End Get
        Set(value As Single)
            _Slope1 = value
        End Set
    End Property
    Public Property Slope2 As Single
        Get
            Return _Slope2
        End Get
        Set(value As Single)
            _Slope2 = value
        End Set
    End Property
    Public Property qc As Single
        Get
            Return _qc
        End Get
        Set(value As Single)
            _qc = value
        End Set
    End Property
    Public Property fs As Single
        Get
            Return _fs
        End Get
        Set(value As Single)
            _fs = value
        End Set
    End Property
    Public Property fsa As Single
        Get
            Return _fsa
        End Get
        Set(value As Single)
            _fsa = value
        End Set
    End Property
    Public Property u1 As Single
        Get
            Return _u1
        End Get
        Set(value As Single)
            _u1 = value
        End Set
    End Property
    Public Property u2 As Single
        Get
            Return _u2
        End Get
        Set(value As Single)
            _u2 = value
        End Set
    End Property
    Public Property u3 As Single
        Get
            Return _u3
        End Get
        Set(value As Single)
            _u3 = value
        End Set
    End Property
    Public Property Conductivity As Single
        Get
            Return _Conductivity
        End Get
        Set(value As Single)
            _Conductivity = value
        End Set
    End Property
    Public Property Temperature As Single
        Get
            Return _Temperature
        End Get
        Set(value As Single)
            _Temperature = value
        End Set
    End Property
    Public Property PH As Single
        Get
            Return _PH
        End Get
        Set(value As Single)
            _PH = value
        End Set
    End Property
    Public Property REDX As Single
        Get
            Return _REDX
        End Get
        Set(value As Single)
            _REDX = value
        End Set
    End Property
    Public Property MAGT As Single
        Get
            Return _MAGT
        End Get
        Set(value As Single)
            _MAGT = value
        End Set
    End Property
    Public Property MAGX As Single
        Get
            Return _MAGX
        End Get
        Set(value As Single)
            _MAGX = value
        End Set
    End Property
    Public Property MAGY As Single
        Get
            Return _MAGY
        End Get
        Set(value As Single)
            _MAGY = value
        End Set
    End Property
    Public Property MAGZ As Single
        Get
            Return _MAGZ
        End Get
        Set(value As Single)
            _MAGZ = value
        End Set
    End Property
    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(value As Single)
            _MC = value
        End Set
    End Property
    Public Property NG As Single
        Get
            Return _NG
        End Get
        Set(value As Single)
            _NG = value
        End Set
    End Property
    Public Property PID As Single
        Get
            Return _PID
        End Get
        Set(value As Single)
            _PID = value
        End Set
    End Property
    Public Property FID As Single
        Get
            Return _FID
        End Get
        Set(value As Single)
            _FID = value
        End Set
    End Property
    Public Property ECD As Single
        Get
            Return _ECD
        End Get
        Set(value As Single)
            _ECD = value
        End Set
    End Property
    Public Property EC As Single
        Get
            Return _EC
        End Get
        Set(value As Single)
            _EC = value
        End Set
    End Property
    Public Property XSD As Single
        Get
            Return _XSD
        End Get
        Set(value As Single)
            _XSD = value
        End Set
    End Property
    Public Property HPT As Single
        Get
            Return _HPT
        End Get
        Set(value As Single)
            _HPT = value
        End Set
    End Property
    Public Property HPTCorr As Single
        Get
            Return _HPTCorr
        End Get
        Set(value As Single)
            _HPTCorr = value
        End Set
    End Property
    Public Property Flow As Single
        Get
            Return _Flow
        End Get
        Set(value As Single)
            _Flow = value
        End Set
    End Property
    Public Property RFlow As Single
        Get
            Return _RFlow
        End Get
        Set(value As Single)
            _RFlow = value
        End Set
    End Property
    Public Property Rf As Single
        Get
            Return _Rf
        End Get
        Set(value As Single)
            _Rf = value
        End Set
    End Property
    Public Property qt As Single
        Get
            Return _qt
        End Get
        Set(value As Single)
            _qt = value
        End Set
    End Property
    Public Property ft As Single
        Get
            Return _ft
        End Get
        Set(value As Single)
            _ft = value
        End Set
    End Property
    Public Property qe As Single
        Get
            Return _qe
        End Get
        Set(value As Single)
            _qe = value
        End Set
    End Property
    Public Property CPO As Single
        Get
            Return _CPO
        End Get
        Set(value As Single)
            _CPO = value
        End Set
    End Property
    Public Property CPOD As Single
        Get
            Return _CPOD
        End Get
        Set(value As Single)
            _CPOD = value
        End Set
    End Property
    Public Property qNet As Single
        Get
            Return _qNet
        End Get
        Set(value As Single)
            _qNet = value
        End Set
    End Property
    Public Property Rfc As Single
        Get
            Return _Rfc
        End Get
        Set(value As Single)
            _Rfc = value
        End Set
    End Property
    Public Property qInc As Single
        Get
            Return _qInc
        End Get
        Set(value As Single)
            _qInc = value
        End Set
    End Property
    Public Property ExcessU As Single
        Get
            Return _ExcessU
        End Get
        Set(value As Single)
            _ExcessU = value
        End Set
    End Property
    Public Property BQ As Single
        Get
            Return _BQ
        End Get
        Set(value As Single)
            _BQ = value
        End Set
    End Property
    Public Property ISPP As Single
        Get
            Return _ISPP
        End Get
        Set(value As Single)
            _ISPP = value
        End Set
    End Property
    Public Property NQT As Single
        Get
            Return _NQT
        End Get
        Set(value As Single)
            _NQT = value
        End Set
    End Property
    Public Property NRf As Single
        Get
            Return _NRf
        End Get
        Set(value As Single)
            _NRf = value
        End Set
    End Property
    Public Property ISBT As Single
        Get
            Return _ISBT
        End Get
        Set(value As Single)
            _ISBT = value
        End Set
    End Property
    Public Property Ic As Single
        Get
            Return _Ic
        End Get
        Set(value As Single)
            _Ic = value
        End Set
    End Property
    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Public Property FilterText As String
        Get
            Return _FilterText
        End Get
        Set(value As String)
            _FilterText = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property
    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property
    Public Property LayerId2 As Guid
        Get
            Return _LayerId2
        End Get
        Set(value As Guid)
            _LayerId2 = value
        End Set
    End Property
    Public Property LayerIdC As Guid
        Get
            Return _LayerIdC
        End Get
        Set(value As Guid)
            _LayerIdC = value
        End Set
    End Property
    Public Property CPTLayerId As Guid
        Get
            Return _CPTLayerId
        End Get
        Set(value As Guid)
            _CPTLayerId = value
        End Set
    End Property
    Public Property CPTLayerId2 As Guid
        Get
            Return _CPTLayerId2
        End Get
        Set(value As Guid)
            _CPTLayerId2 = value
        End Set
    End Property
    Public Property qcMovA As Single
        Get
            Return _qcMovA
        End Get
        Set(value As Single)
            _qcMovA = value
        End Set
    End Property
    Public Property qcMovAStDev As Single
        Get
            Return _qcMovAStDev
        End Get
        Set(value As Single)
            _qcMovAStDev = value
        End Set
    End Property
    Public Property qcMovASpike As Boolean
        Get
            Return _qcMovASpike
        End Get
        Set(value As Boolean)
            _qcMovASpike = value
        End Set
    End Property
    Public Property fsMovA As Single
        Get
            Return _fsMovA
        End Get
        Set(value As Single)
            _fsMovA = value
        End Set
    End Property
    Public Property fsMovAStDev As Single
        Get
            Return _fsMovAStDev
        End Get
        Set(value As Single)
            _fsMovAStDev = value
        End Set
    End Property
    Public Property fsMovASpike As Boolean
        Get
            Return _fsMovASpike
        End Get
        Set(value As Boolean)
            _fsMovASpike = value
        End Set
    End Property
    Public Property u2MovA As Single
        Get
            Return _u2MovA
        End Get
        Set(value As Single)
            _u2MovA = value
        End Set
    End Property
    Public Property u2MovAStDev As Single
        Get
            Return _u2MovAStDev
        End Get
        Set(value As Single)
            _u2MovAStDev = value
        End Set
    End Property
    Public Property u2MovASpike As Boolean
        Get
            Return _u2MovASpike
        End Get
        Set(value As Boolean)
            _u2MovASpike = value
        End Set
    End Property
    Public Property SoilTypeId As Integer
        Get
            Return _SoilTypeId
        End Get
        Set(value As Integer)
            _SoilTypeId = value
        End Set
    End Property
    Public Property BDen As Single
        Get
            Return _BDen
        End Get
        Set(value As Single)
            _BDen = value
        End Set
    End Property
    Public Property UW As Single
        Get
            Return _UW
        End Get
        Set(value As Single)
            _UW = value
        End Set
    End Property
    Public Property RelativeDensityLB As Double
        Get
            Return _RelativeDensityLB
        End Get
        Set(value As Double)
            _RelativeDensityLB = value
        End Set
    End Property
    Public Property RelativeDensityBE As Double
        Get
            Return _RelativeDensityBE
        End Get
        Set(value As Double)
            _RelativeDensityBE = value
        End Set
    End Property
    Public Property RelativeDensityUB As Double
        Get
            Return _RelativeDensityUB
        End Get
        Set(value As Double)
            _RelativeDensityUB = value
        End Set
    End Property
    Public Property FrictionAngleLB As Double
        Get
            Return _FrictionAngleLB
        End Get
        Set(value As Double)
            _FrictionAngleLB = value
        End Set
    End Property
    Public Property FrictionAngleBE As Double
        Get
            Return _FrictionAngleBE
        End Get
        Set(value As Double)
            _FrictionAngleBE = value
        End Set
    End Property
    Public Property FrictionAngleUB As Double
        Get
            Return _FrictionAngleUB
        End Get
        Set(value As Double)
            _FrictionAngleUB = value
        End Set
    End Property
    Public Property UndrainedShearStrengthLB As Double
        Get
            Return _UndrainedShearStrengthLB
        End Get
        Set(value As Double)
            _UndrainedShearStrengthLB = value
        End Set
    End Property
    Public Property UndrainedShearStrengthBE As Double
        Get
            Return _UndrainedShearStrengthBE
        End Get
        Set(value As Double)
            _UndrainedShearStrengthBE = value
        End Set
    End Property
    Public Property UndrainedShearStrengthUB As Double
        Get
            Return _UndrainedShearStrengthUB
        End Get
        Set(value As Double)
            _UndrainedShearStrengthUB = value
        End Set
    End Property
    Public Property SmallStrainShearModulusLB As Double
        Get
            Return _SmallStrainShearModulusLB
        End Get
        Set(value As Double)
            _SmallStrainShearModulusLB = value
        End Set
    End Property
    Public Property SmallStrainShearModulusBE As Double
        Get
            Return _SmallStrainShearModulusBE
        End Get
        Set(value As Double)
            _SmallStrainShearModulusBE = value
        End Set
    End Property
    Public Property SmallStrainShearModulusUB As Double
        Get
            Return _SmallStrainShearModulusUB
        End Get
        Set(value As Double)
            _SmallStrainShearModulusUB = value
        End Set
    End Property
    Public Property EPS50LB As Double
        Get
            Return _EPS50LB
        End Get
        Set(value As Double)
            _EPS50LB = value
        End Set
    End Property
    Public Property EPS50BE As Double
        Get
            Return _EPS50BE
        End Get
        Set(value As Double)
            _EPS50BE = value
        End Set
    End Property
    Public Property EPS50UB As Double
        Get
            Return _EPS50UB
        End Get
        Set(value As Double)
            _EPS50UB = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that already exists in the point's CPTDataTab. The links must be resolved before
    ''' Load, and if any link in the chain is Nothing the exception is shown in a message box and
    ''' the object is left partly initialised.
    ''' </summary>
    Sub New(CPTPush As CPTPush, ByVal DataRow As DataRow)
        'DataRow should be in Point.PointDataSet.CPTDataTab.Rows

        Try
            Me.CPTPush = CPTPush
            Me.CPTCone = Me.CPTPush.CPTCone
            Me.Point = Me.CPTPush.Point
            Me.Project = Me.Point.Project
            Me.CPTSetting = Me.Project.CPTSetting
            ' Storing the row before Load matters because every later UpdateRow, UpdateRowKeys and
            ' Delete call works on this same DataRow.
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Creates a new reading and its backing row. The row gets all its values through UpdateRow
    ''' before Rows.Add, so the table never holds the row in its blank state.
    ''' </summary>
    Sub New(CPTPush As CPTPush)
        'Creates a new DataRow and adds it to the table
        Try
            Me.CPTPush = CPTPush
            Me.CPTCone = Me.CPTPush.CPTCone
            Me.Point = Me.CPTPush.Point
            Me.Project = Me.Point.Project
            Me.CPTSetting = Me.Project.CPTSetting

            ' Load runs on the fresh NewRow so that every field starts at its fallback value
            ' before the keys are assigned.
            DataRow = Me.Point.PointDataSet.CPTDataTab.NewRow
            Load(DataRow)
            ' The keys are set after Load because Load would overwrite them with whatever the new
            ' row holds. TestId ties the reading to its push, and ValueId gets a fresh Guid for
            ' each new reading.
            TestId = Me.CPTPush.TestId
            ValueId = Guid.NewGuid

            UpdateRow()
            Me.Point.PointDataSet.CPTDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Overwrites this reading's row with the values of another reading's row and reloads the
    ''' fields from it. The OverwriteIfNull flag is passed through to CopyDataRow unchanged.
    ''' </summary>
    Sub Copy(CPTData As CPTData, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The current keys are saved before the copy, because the copy and the reload can
            ' replace them with the source reading's keys.
            Dim TestId As Guid = Me.TestId
            Dim ValueId As Guid = Me.ValueId

            CopyDataRow(CPTData.DataRow, DataRow, OverwriteIfNull)
            ' Reloading brings the fields back into line with the row that CopyDataRow just
            ' changed. Without it, a later UpdateRow would write the old field values back over
            ' the copied data.
            Load(DataRow)

            ' With KeepKey, only the two key columns are written back, so the reading keeps its
            ' own identity and the copied measurements stay in place. Without KeepKey, the keys
            ' are whatever CopyDataRow left in the row.
            If KeepKey Then
                Me.TestId = TestId
                Me.ValueId = ValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Calls DataRow.Delete. Under ADO.NET this removes a row that was only added, or marks an
    ''' existing row as Deleted until changes are accepted. The fields of this object are left as
    ''' they were.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every field from the given row, using nz with a fallback for each column: -999 for
    ''' numbers, Guid.Empty for keys, an empty string for text and False for flags. A missing column
    ''' raises an exception, which stops the loading at that column; fields before it are already
    ''' set.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            ' The keys load first, so a failure further down still leaves the reading
            ' identifiable.
            TestId = nz(DataRow("TestId"), Guid.Empty)
            ValueId = nz(DataRow("ValueId"), Guid.Empty)
            Depth = nz(DataRow("Depth"), -999)
            DepthC = nz(DataRow("DepthC"), -999)
            Timestamp = nz(DataRow("Timestamp"), New Date(1900, 1, 1))
            Velocity = nz(DataRow("Velocity"), -999)
            Slope1 = nz(DataRow("Slope1"), -999)
            Slope2 = nz(DataRow("Slope2"), -999)
            qc = nz(DataRow("qc"), -999)
            fs = nz(DataRow("fs"), -999)
            fsa = nz(DataRow("fsa"), -999)
            u1 = nz(DataRow("u1"), -999)
            u2 = nz(DataRow("u2"), -999)
            u3 = nz(DataRow("u3"), -999)
            Conductivity = nz(DataRow("Conductivity"), -999)
            Temperature = nz(DataRow("Temperature"), -999)
            PH = nz(DataRow("PH"), -999)
            REDX = nz(DataRow("REDX"), -999)
            MAGT = nz(DataRow("MAGT"), -999)
            MAGX = nz(DataRow("MAGX"), -999)
            MAGY = nz(DataRow("MAGY"), -999)
            MAGZ = nz(DataRow("MAGZ"), -999)
            MC = nz(DataRow("MC"), -999)
            NG = nz(DataRow("NG"), -999)
            PID = nz(DataRow("PID"), -999)
            FID = nz(DataRow("FID"), -999)
            ECD = nz(DataRow("ECD"), -999)
            EC = nz(DataRow("EC"), -999)
            XSD = nz(DataRow("XSD"), -999)
            HPT = nz(DataRow("HPT"), -999)
            HPTCorr = nz(DataRow("HPTCorr"), -999)
            Flow = nz(DataRow("Flow"), -999)
            RFlow = nz(DataRow("RFlow"), -999)
            Rf = nz(DataRow("Rf"), -999)
            ' These three columns are read as QT, FT and QE, and UpdateRow writes the same names.
            ' DataRow lookup by column name ignores case unless two columns differ only by case.
            qt = nz(DataRow("QT"), -999)
            ft = nz(DataRow("FT"), -999)
            qe = nz(DataRow("QE"), -999)
            CPO = nz(DataRow("CPO"), -999)
            CPOD = nz(DataRow("CPOD"), -999)
            qNet = nz(DataRow("qNet"), -999)
            Rfc = nz(DataRow("Rfc"), -999)
            qInc = nz(DataRow("qInc"), -999)
            ExcessU = nz(DataRow("ExcessU"), -999)
            BQ = nz(DataRow("BQ"), -999)
            ISPP = nz(DataRow("ISPP"), -999)
            NQT = nz(DataRow("NQT"), -999)
            NRf = nz(DataRow("NRf"), -999)
            ISBT = nz(DataRow("ISBT"), -999)
            Ic = nz(DataRow("Ic"), -999)
            Remark = nz(DataRow("Remark"), "")
            FilterText = nz(DataRow("FilterText"), "")
            Active = nz(DataRow("Active"), False)
            LayerId = nz(DataRow("LayerId"), Guid.Empty)
            LayerId2 = nz(DataRow("LayerId2"), Guid.Empty)
            LayerIdC = nz(DataRow("LayerIdC"), Guid.Empty)
            CPTLayerId = nz(DataRow("CPTLayerId"), Guid.Empty)
            CPTLayerId2 = nz(DataRow("CPTLayerId2"), Guid.Empty)
            qcMovA = nz(DataRow("qcMovA"), -999)
            qcMovAStDev = nz(DataRow("qcMovAStDev"), -999)
            qcMovASpike = nz(DataRow("qcMovASpike"), False)
            fsMovA = nz(DataRow("fsMovA"), -999)
            fsMovAStDev = nz(DataRow("fsMovAStDev"), -999)
            fsMovASpike = nz(DataRow("fsMovASpike"), False)
            u2MovA = nz(DataRow("u2MovA"), -999)
            u2MovAStDev = nz(DataRow("u2MovAStDev"), -999)
            u2MovASpike = nz(DataRow("u2MovASpike"), False)
            ' SoilTypeId is an Integer, and it falls back to -999 so that the soil type tests in
            ' Calculate skip all parameter blocks when no type is stored.
            SoilTypeId = nz(DataRow("SoilTypeId"), -999)
            BDen = nz(DataRow("BDen"), -999)
            UW = nz(DataRow("UW"), -999)
            ' The parameter triples fall back to -999 like the readings. Calculate only replaces
            ' them when its conditions hold, so a reloaded value survives any branch that does not
            ' run.
            RelativeDensityLB = nz(DataRow("RelativeDensityLB"), -999)
            RelativeDensityBE = nz(DataRow("RelativeDensityBE"), -999)
            RelativeDensityUB = nz(DataRow("RelativeDensityUB"), -999)
            FrictionAngleLB = nz(DataRow("FrictionAngleLB"), -999)
            FrictionAngleBE = nz(DataRow("FrictionAngleBE"), -999)
            FrictionAngleUB = nz(DataRow("FrictionAngleUB"), -999)
            UndrainedShearStrengthLB = nz(DataRow("UndrainedShearStrengthLB"), -999)
            UndrainedShearStrengthBE = nz(DataRow("UndrainedShearStrengthBE"), -999)
            UndrainedShearStrengthUB = nz(DataRow("UndrainedShearStrengthUB"), -999)
            SmallStrainShearModulusLB = nz(DataRow("SmallStrainShearModulusLB"), -999)
            SmallStrainShearModulusBE = nz(DataRow("SmallStrainShearModulusBE"), -999)
            SmallStrainShearModulusUB = nz(DataRow("SmallStrainShearModulusUB"), -999)
            EPS50LB = nz(DataRow("EPS50LB"), -999)
            EPS50BE = nz(DataRow("EPS50BE"), -999)
            EPS50UB = nz(DataRow("EPS50UB"), -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only TestId and ValueId, without nulv. Copy uses it to restore the keys without
    ''' touching the copied measurement columns.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow("TestId") = TestId
            DataRow("ValueId") = ValueId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field back to DataRow, column for column with Load, passing each value through
    ''' nulv with the same fallback Load uses. Calculate and Clear both end by calling this, so the
    ''' row reflects their results.
    ''' </summary>
    Sub UpdateRow()
        Try
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow("Depth") = nulv(Depth, -999)
            DataRow("DepthC") = nulv(DepthC, -999)
            DataRow("Timestamp") = nulv(Timestamp, New Date(1900, 1, 1))
            DataRow("Velocity") = nulv(Velocity, -999)
            DataRow("Slope1") = nulv(Slope1, -999)
            DataRow("Slope2") = nulv(Slope2, -999)
            DataRow("qc") = nulv(qc, -999)
            DataRow("fs") = nulv(fs, -999)
            DataRow("fsa") = nulv(fsa, -999)
            DataRow("u1") = nulv(u1, -999)
            DataRow("u2") = nulv(u2, -999)
            DataRow("u3") = nulv(u3, -999)
            DataRow("Conductivity") = nulv(Conductivity, -999)
            DataRow("Temperature") = nulv(Temperature, -999)
            DataRow("PH") = nulv(PH, -999)
            DataRow("REDX") = nulv(REDX, -999)
            DataRow("MAGT") = nulv(MAGT, -999)
            DataRow("MAGX") = nulv(MAGX, -999)
            DataRow("MAGY") = nulv(MAGY, -999)
            DataRow("MAGZ") = nulv(MAGZ, -999)
            DataRow("MC") = nulv(MC, -999)
            DataRow("NG") = nulv(NG, -999)
            DataRow("PID") = nulv(PID, -999)
            DataRow("FID") = nulv(FID, -999)
            DataRow("ECD") = nulv(ECD, -999)
            DataRow("EC") = nulv(EC, -999)
            DataRow("XSD") = nulv(XSD, -999)
            DataRow("HPT") = nulv(HPT, -999)
            DataRow("HPTCorr") = nulv(HPTCorr, -999)
            DataRow("Flow") = nulv(Flow, -999)
            DataRow("RFlow") = nulv(RFlow, -999)
            DataRow("Rf") = nulv(Rf, -999)
            DataRow("QT") = nulv(qt, -999)
            DataRow("FT") = nulv(ft, -999)
            DataRow("QE") = nulv(qe, -999)
            DataRow("CPO") = nulv(CPO, -999)
            DataRow("CPOD") = nulv(CPOD, -999)
            DataRow("qNet") = nulv(qNet, -999)
            DataRow("Rfc") = nulv(Rfc, -999)
            DataRow("qInc") = nulv(qInc, -999)
            DataRow("ExcessU") = nulv(ExcessU, -999)
            DataRow("BQ") = nulv(BQ, -999)
            DataRow("ISPP") = nulv(ISPP, -999)
            DataRow("NQT") = nulv(NQT, -999)
            DataRow("NRf") = nulv(NRf, -999)
            DataRow("ISBT") = nulv(ISBT, -999)
            DataRow("Ic") = nulv(Ic, -999)
            DataRow("Remark") = nulv(Remark, "")
            DataRow("FilterText") = nulv(FilterText, "")
            ' Active and the three spike flags are Boolean and are written directly rather than
            ' through nulv.
            DataRow("Active") = Active
            DataRow("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow("LayerId2") = nulv(LayerId2, Guid.Empty)
            DataRow("LayerIdC") = nulv(LayerIdC, Guid.Empty)
            DataRow("CPTLayerId") = nulv(CPTLayerId, Guid.Empty)
            DataRow("CPTLayerId2") = nulv(CPTLayerId2, Guid.Empty)
            DataRow("qcMovA") = nulv(qcMovA, -999)
            DataRow("qcMovAStDev") = nulv(qcMovAStDev, -999)
            DataRow("qcMovASpike") = qcMovASpike
            DataRow("fsMovA") = nulv(fsMovA, -999)
            DataRow("fsMovAStDev") = nulv(fsMovAStDev, -999)
            DataRow("fsMovASpike") = fsMovASpike
            DataRow("u2MovA") = nulv(u2MovA, -999)
            DataRow("u2MovAStDev") = nulv(u2MovAStDev, -999)
            DataRow("u2MovASpike") = u2MovASpike
            DataRow("SoilTypeId") = nulv(SoilTypeId, -999)
            DataRow("BDen") = nulv(BDen, -999)
            DataRow("UW") = nulv(UW, -999)
            DataRow("RelativeDensityLB") = nulv(RelativeDensityLB, -999)
            DataRow("RelativeDensityBE") = nulv(RelativeDensityBE, -999)
            DataRow("RelativeDensityUB") = nulv(RelativeDensityUB, -999)
            DataRow("FrictionAngleLB") = nulv(FrictionAngleLB, -999)
            DataRow("FrictionAngleBE") = nulv(FrictionAngleBE, -999)
            DataRow("FrictionAngleUB") = nulv(FrictionAngleUB, -999)
            DataRow("UndrainedShearStrengthLB") = nulv(UndrainedShearStrengthLB, -999)
            DataRow("UndrainedShearStrengthBE") = nulv(UndrainedShearStrengthBE, -999)
            DataRow("UndrainedShearStrengthUB") = nulv(UndrainedShearStrengthUB, -999)
            DataRow("SmallStrainShearModulusLB") = nulv(SmallStrainShearModulusLB, -999)
            DataRow("SmallStrainShearModulusBE") = nulv(SmallStrainShearModulusBE, -999)
            DataRow("SmallStrainShearModulusUB") = nulv(SmallStrainShearModulusUB, -999)
            DataRow("EPS50LB") = nulv(EPS50LB, -999)
            DataRow("EPS50BE") = nulv(EPS50BE, -999)
            DataRow("EPS50UB") = nulv(EPS50UB, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Derives the corrected values in a fixed order, because each step feeds the next: Rf and qt
    ''' come first, then qe, ft and Rfc, then ISPP, CPOD, qNet, NQT, NRf, ExcessU, BQ, Ic and ISBT,
    ''' and last the soil parameters, which depend on qNet and CPOD. Every derived value that fails
    ''' its guard becomes -999, and later steps test for that. The results are written to the row
    ''' with UpdateRow at the end.
    ''' </summary>
    Sub Calculate()
        Try
            'Set bad values to -999
            If qc < -999 Then qc = -999
            ' Readings below -999 are raised to the sentinel, so every later test of the form
            ' greater than -999 treats them as missing.
            If fs < -999 Then fs = -999
            If fsa < -999 Then fsa = -999
            If u2 < -999 Then u2 = -999

            'Needed for readability
            Dim qcValue As Single = qc
            ' These locals hold the readings after clamping and are used in most of the formulas
            ' below.
            Dim fsValue As Single = fs
            Dim fsaValue As Single = fsa
            Dim u2Value As Single = u2

            'Get cone
            CPTCone = CPTPush.CPTCone

            Dim ConeAreaRatio As Double

            ' Cone area ratio order of use: a positive ratio on the push wins, then the cone's
            ' ratio through nz with 0.75 as the fallback, and 0.75 when the push has no cone.
            If CPTPush.ConeAreaRatio > 0 Then
                ConeAreaRatio = CPTPush.ConeAreaRatio
            Else
                If IsNothing(CPTCone) Then
                    ConeAreaRatio = 0.75
                Else
                    ConeAreaRatio = nz(CPTCone.ConeAreaRatio, 0.75, -999)
                End If
            End If

            ' Rf uses fsa through nz, with fs as the fallback, over qc as a percentage. For
            ' example, a friction value of 0.1 and qc of 10 gives Rf = 0.1 / 10 * 100 = 1.0. The
            ' guard on both fs and qc keeps this away from a zero or negative divisor.
            If fsValue > 0.0000001 And qcValue > 0.0001 Then
                Rf = nz(fsaValue, fsValue, -999) / qcValue * 100
            Else
                Rf = -999
            End If

            ' Per the inline note, z is in kN/m^3, so a depth difference in metres times z gives
            ' kPa, and the later /1000 turns that into MPa.
            Dim z = CPTSetting.g ' Soil stress gradient [kN/m^3]

            If qcValue > -999 And u2Value > -999 Then
                ' Corrects qc for the pore pressure acting behind the cone. For example, qc 10, u2
                ' 0.2 and ratio 0.8 give qt = 10 + (1 - 0.8) * 0.2 = 10.04.
                qt = qcValue + (1 - ConeAreaRatio) * u2Value
                If CPTPush.DTH Then
                    If Me.Point.WaterDepth > -999 Then
                        If DepthC > Me.Point.WaterDepth Then
                            ' When the push has DTH set and the reading lies below a known water
                            ' depth, the water column above the reading is added. For example,
                            ' DepthC 15, water depth 5 and z 10 add (15 - 5) * 10 / 1000 = 0.1.
                            qt = qt + (DepthC - Me.Point.WaterDepth) * z / 1000
                        End If
                    End If
                End If
            Else
                qt = -999
            End If

            If qt > -999 And u2Value > -999 Then
                ' qe is qt less the measured u2, and it is -999 if either one is missing.
                qe = qt - u2Value
            Else
                qe = -999
            End If

            If IsNothing(CPTCone) Then
                ft = -999
            Else
                If u2Value > -999 _
                    And u3 > -999 _
                    And CPTCone.FrictionAreaBottom > -999 _
                    And CPTCone.FrictionAreaTop > -999 _
                    And CPTCone.FrictionAreaCasing > -999 _
                Then
                    ' ft takes fsa, with fs as the fallback, less the pressure on the bottom
                    ' friction area minus the pressure on the top area, spread over the casing
                    ' area. It needs u2, u3 and all three cone areas to be present.
                    ft = nz(fsaValue, fsValue, -999) - ((u2Value * CPTCone.FrictionAreaBottom - (u3 * CPTCone.FrictionAreaTop)) / CPTCone.FrictionAreaCasing)
                Else
                    ft = -999
                End If
            End If

            ' Rfc prefers ft over qt. It falls back to fsa or fs over qt when ft is not positive,
            ' and both forms are expressed as a percentage.
            If ft > 0.0000001 And qt > 0.0001 Then
                Rfc = ft / qt * 100
            ElseIf fsValue > 0.0000001 And qt > 0.0001 Then
                Rfc = nz(fsaValue, fsValue, -999) / qt * 100
            Else
                Rfc = -999
            End If

            ' With a known water depth, ISPP is the pressure of the water column above the
            ' reading, and it is -999 at or above the water level. For example, DepthC 15, water
            ' depth 5 and z 10 give ISPP = 0.1.
            If Me.Point.WaterDepth > -999 Then
                If DepthC > Me.Point.WaterDepth Then
                    ISPP = (DepthC - Me.Point.WaterDepth) * z / 1000
                Else
                    ISPP = -999
                End If
            Else
                ' Without a water depth, the depth below Point.Top is used instead, and no check
                ' is made that DepthC lies below Top.
                ISPP = (DepthC - Me.Point.Top) * z / 1000
            End If

            ' CPOD is recomputed only when CPO is positive. ISPP goes through nz with 0 as the
            ' fallback, and the *1000 puts it on the kPa scale of CPO. For example, CPO 200 and
            ' ISPP 0.1 give CPOD = 200 - 100 = 100. Otherwise CPOD keeps whatever value was
            ' loaded.
            If CPO > 0 Then
                CPOD = CPO - (nz(ISPP, 0, -999) * 1000)
            End If

            If qt > -999 And CPO > -999 Then
                ' CPO is divided by 1000 to match qt. Continuing the example, qNet = 10.04 - 0.2 =
                ' 9.84.
                qNet = qt - CPO / 1000
            Else
                qNet = -999
            End If

            If qt > -999 And CPOD > 0.0001 Then
                ' NQT is qNet over CPOD, both on the same scale. The example gives 9.84 / 0.1 =
                ' 98.4, and the CPOD guard prevents division by zero.
                NQT = (qt - (CPO / 1000)) / (CPOD / 1000)
            Else
                NQT = -999
            End If

            If fs > -999 And qt > -999 And CPO > -999 And qt - CPO / 1000 > 0.0001 Then
                ' NRf uses the raw fs, not fsa, over qNet. The example gives 0.1 / 9.84 * 100 ≈
                ' 1.016.
                NRf = fs / (qt - CPO / 1000) * 100
            Else
                NRf = -999
            End If

            If u2 > -999 And ISPP > -999 Then
                ' ExcessU is the measured u2 less ISPP. With u2 0.2 and ISPP 0.1 it is 0.1, and it
                ' is -999 above the water level, where ISPP is -999.
                ExcessU = u2 - ISPP
            Else
                ExcessU = -999
            End If

            If ExcessU > -999 And qNet > 0.0001 Then
                ' BQ is ExcessU over qNet. The example gives 0.1 / 9.84 ≈ 0.0102, and a
                ' non-positive qNet leaves it at -999.
                BQ = ExcessU / qNet
            Else
                BQ = -999
            End If

            If NQT > 0.0001 And NRf > 0.0001 Then
                ' Both logs need positive inputs, which the guard ensures. With NQT 98.4 and NRf
                ' 1.016: 3.47 - 1.993 = 1.477 and 0.0069 + 1.22 = 1.2269, so Ic = sqrt(2.182 +
                ' 1.505) ≈ 1.92.
                Ic = Sqrt((3.47 - Log10(NQT)) ^ 2 + (Log10(NRf) + 1.22) ^ 2)
            Else
                Ic = -999
            End If

            If qt > 0.0001 And Rfc > 0.0001 And False Then
                ISBT = Sqrt((3.47 - Log10(qt * 10)) ^ 2 + (Log10(Rfc) + 1.22) ^ 2)
            ElseIf qc > 0.0001 And Rf > 0.0001 Then
                ' This form uses qc * 10 and the uncorrected Rf. For qc 10 and Rf 1: 3.47 -
                ' log10(100) = 1.47 and log10(1) + 1.22 = 1.22, so ISBT = sqrt(2.161 + 1.488) ≈
                ' 1.91.
                ISBT = Sqrt((3.47 - Log10(qc * 10)) ^ 2 + (Log10(Rf) + 1.22) ^ 2)
            Else
                ISBT = -999
            End If


            'Calculate CPT parameters if soil type pressent
            '-------------------------------------------------------------

            If SoilTypeId = 2 OrElse SoilTypeId = 3 Then
                'Use clean sand or Gravelly sand if applicable

                'Calculate Relative density
                If qcValue > 0.0001 AndAlso CPOD > 0 Then
                    ' RelativeDensityFormula picks one of three forms, and any other value leaves
                    ' RelativeDensityBE untouched. Log here is the natural logarithm from
                    ' System.Math, and the final *100 gives a percentage. Forms 2 and 3 use qt
                    ' rather than qc, and they normalise by 98.1 as written. Only CPOD is guarded,
                    ' so a missing qt reaches Log as -999 and yields NaN.
                    If CPTSetting.RelativeDensityFormula = 1 Then
                        RelativeDensityBE = (1 / CPTSetting.C2BE) * Log((qcValue * 1000) / (CPTSetting.C0BE * CPOD ^ CPTSetting.C1BE)) * 100
                    ElseIf CPTSetting.RelativeDensityFormula = 2 Then
                        RelativeDensityBE = (CPTSetting.C1BE * (Log((qt * 1000) / 98.1 / Sqrt(CPOD / 98.1))) + CPTSetting.C2BE) * 100
                    ElseIf CPTSetting.RelativeDensityFormula = 3 Then
                        RelativeDensityBE = (1 / CPTSetting.C1BE) * Log((qt * 1000) / 98.1 / (CPTSetting.C2BE * (((CPOD / 98.1) ^ CPTSetting.C3BE)))) * 100
                    End If
                End If

                'Calculate friction angle
                If CPTSetting.FrictionAngleFormula = 1 Or CPTSetting.FrictionAngleFormula < 1 Then 'BE
                    ' Formula 1, or any value below 1, maps the BE relative density linearly to
                    ' each bound. A bound is only written when its A coefficient is positive, so a
                    ' zero coefficient keeps the bound's earlier value.
                    If RelativeDensityBE > -999 Then
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = RelativeDensityBE * CPTSetting.ALB + CPTSetting.BLB
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = RelativeDensityBE * CPTSetting.ABE + CPTSetting.BBE
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = RelativeDensityBE * CPTSetting.AUB + CPTSetting.BUB
                    End If
                ElseIf CPTSetting.FrictionAngleFormula = 2 Then 'Robertson and Campanella 1983
                    If qc > 0.001 Then
                        ' Math.Atan returns radians, so formulas 2 and 3 give angles in radians,
                        ' while formulas 1, 4 and 5 give whatever unit their linear coefficients
                        ' produce.
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = Atan(CPTSetting.ALB + CPTSetting.BLB * Log10(qc * 1000))
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = Atan(CPTSetting.ABE + CPTSetting.BBE * Log10(qc * 1000))
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = Atan(CPTSetting.AUB + CPTSetting.BUB * Log10(qc * 1000))
                    End If
                ElseIf CPTSetting.FrictionAngleFormula = 3 Then
                    If qt > 0.001 Then
                        ' Formula 3 prefers qt and falls back to qc, in both cases scaled by 1000
                        ' and divided by CPOD.
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = Atan(CPTSetting.ALB + CPTSetting.BLB * Log10(qt * 1000 / CPOD))
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = Atan(CPTSetting.ABE + CPTSetting.BBE * Log10(qt * 1000 / CPOD))
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = Atan(CPTSetting.AUB + CPTSetting.BUB * Log10(qt * 1000 / CPOD))
                    ElseIf qc > 0.001 Then
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = Atan(CPTSetting.ALB + CPTSetting.BLB * Log10(qc * 1000 / CPOD))
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = Atan(CPTSetting.ABE + CPTSetting.BBE * Log10(qc * 1000 / CPOD))
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = Atan(CPTSetting.AUB + CPTSetting.BUB * Log10(qc * 1000 / CPOD))
                    End If
                ElseIf CPTSetting.FrictionAngleFormula = 4 Then
                    If qt > 0.001 Then
                        ' Formula 4 applies a base-10 log to qt, or to qc when qt is not positive,
                        ' with no scaling.
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = CPTSetting.ALB + CPTSetting.BLB * Log10(qt)
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = CPTSetting.ABE + CPTSetting.BBE * Log10(qt)
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = CPTSetting.AUB + CPTSetting.BUB * Log10(qt)
                    ElseIf qc > 0.001 Then
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = CPTSetting.ALB + CPTSetting.BLB * Log10(qc)
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = CPTSetting.ABE + CPTSetting.BBE * Log10(qc)
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = CPTSetting.AUB + CPTSetting.BUB * Log10(qc)
                    End If
                ElseIf CPTSetting.FrictionAngleFormula = 5 Then
                    If qc > 0.001 Then
                        ' Formula 5 uses the natural log of qc only.
                        If CPTSetting.ALB > 0 Then FrictionAngleLB = CPTSetting.ALB + CPTSetting.BLB * Log(qc)
                        If CPTSetting.ABE > 0 Then FrictionAngleBE = CPTSetting.ABE + CPTSetting.BBE * Log(qc)
                        If CPTSetting.AUB > 0 Then FrictionAngleUB = CPTSetting.AUB + CPTSetting.BUB * Log(qc)
                    End If
                End If
            End If

            'If soil type is Cl (Clay) or CL-SiL (silty clay) and
            'Undrained shear strength(UndrainedShearStrengthFormula)=Nkt
            If (SoilTypeId = 1 OrElse SoilTypeId = 2) AndAlso CPTSetting.UndrainedShearStrengthFormula = 2 Then
                ' To use Nkt the Cone is needed
                If qNet > -900 Then
                    ' The Nkt factors divide qNet, and *1000 scales the result. For example, qNet
                    ' 0.5 with NktBE 15 gives 0.5 / 15 * 1000 ≈ 33.3. A factor of zero or less
                    ' leaves that bound unchanged.
                    If CPTSetting.NktLB > 0 Then UndrainedShearStrengthLB = (qNet / CPTSetting.NktLB * 1000)
                    If CPTSetting.NktBE > 0 Then UndrainedShearStrengthBE = (qNet / CPTSetting.NktBE * 1000)
                    If CPTSetting.NktUB > 0 Then UndrainedShearStrengthUB = (qNet / CPTSetting.NktUB * 1000)
                ElseIf qt > -900 Then
                    ' When qNet is missing, qt is used with the same Nkt factors. Because qNet is
                    ' derived from qt, this branch runs when qt is present but CPO is not.
                    If CPTSetting.NktLB > 0 Then UndrainedShearStrengthLB = qt / CPTSetting.NktLB * 1000
                    If CPTSetting.NktBE > 0 Then UndrainedShearStrengthBE = qt / CPTSetting.NktBE * 1000
                    If CPTSetting.NktUB > 0 Then UndrainedShearStrengthUB = qt / CPTSetting.NktUB * 1000
                ElseIf qcValue > -900 Then
                    ' As a last resort, qc is used with the separate Nk factors. The -900
                    ' threshold treats any value near the -999 sentinel as missing.
                    If CPTSetting.NkLB > 0 Then UndrainedShearStrengthLB = (qcValue / CPTSetting.NkLB * 1000)
                    If CPTSetting.NkBE > 0 Then UndrainedShearStrengthBE = (qcValue / CPTSetting.NkBE * 1000)
                    If CPTSetting.NkUB > 0 Then UndrainedShearStrengthUB = (qcValue / CPTSetting.NkUB * 1000)
                End If
            End If

            'Small Strain Shear Modulus for Clean Sand Only Formulas
            If SoilTypeId = 2 OrElse SoilTypeId = 3 Then
                If qNet > -900 Then
                    ' G0 = C1 * (qNet * 1000 / sqrt(CPOD)) ^ C2 * qNet, with qc in place of qNet
                    ' when qNet is missing. Coefficients at -900 or below skip that bound, and
                    ' CPOD is not guarded here.
                    If CPTSetting.G0C1LB > -900 AndAlso CPTSetting.G0C2LB > -900 Then SmallStrainShearModulusLB = (CPTSetting.G0C1LB * (qNet * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2LB) * qNet)
                    If CPTSetting.G0C1BE > -900 AndAlso CPTSetting.G0C2BE > -900 Then SmallStrainShearModulusBE = (CPTSetting.G0C1BE * (qNet * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2BE) * qNet)
                    If CPTSetting.G0C1UB > -900 AndAlso CPTSetting.G0C2UB > -900 Then SmallStrainShearModulusUB = (CPTSetting.G0C1UB * (qNet * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2UB) * qNet)
                ElseIf qc > -900 Then
                    If CPTSetting.G0C1LB > -900 AndAlso CPTSetting.G0C2LB > -900 Then SmallStrainShearModulusLB = (CPTSetting.G0C1LB * (qc * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2LB) * qc)
                    If CPTSetting.G0C1BE > -900 AndAlso CPTSetting.G0C2BE > -900 Then SmallStrainShearModulusBE = (CPTSetting.G0C1BE * (qc * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2BE) * qc)
                    If CPTSetting.G0C1UB > -900 AndAlso CPTSetting.G0C2UB > -900 Then SmallStrainShearModulusUB = (CPTSetting.G0C1UB * (qc * 1000 / Sqrt(CPOD)) ^ (CPTSetting.G0C2UB) * qc)
                End If
            End If

            ' Writing the row last means a failure in any step skips the write, so the DataRow
            ' keeps its previous values while some fields may already have changed.
            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets derived values to their sentinels and leaves the raw readings alone. ClearAll also
    ''' resets the MovA groups, BDen, UW and SoilTypeId. First pass checks whether anything differs
    ''' from the sentinel, so a reading that is already clear skips the assignments and the row
    ''' write.
    ''' </summary>
    Sub Clear(Optional ClearAll As Boolean = False)
        Dim Changed As Boolean = False
        Try
            If ClearAll Then
                If qcMovA <> -999 Then Changed = True
                If qcMovAStDev <> -999 Then Changed = True
                If qcMovASpike Then Changed = True
                If fsMovA <> -999 Then Changed = True
                If fsMovAStDev <> -999 Then Changed = True
                If fsMovASpike Then Changed = True
                If u2MovA <> -999 Then Changed = True
                If u2MovAStDev <> -999 Then Changed = True
                If u2MovASpike Then Changed = True
                If BDen <> -999 Then Changed = True
                If UW <> -999 Then Changed = True
                If SoilTypeId <> -999 Then Changed = True
            End If
            ' Any single field that is not at its sentinel is enough to set Changed, and then
            ' every field in the group is reset, not only the ones that differed.
            If Rf <> -999 Then Changed = True
            If qt <> -999 Then Changed = True
            If qe <> -999 Then Changed = True
            If ft <> -999 Then Changed = True
            If ISPP <> -999 Then Changed = True
            If CPO <> -999 Then Changed = True
            If CPOD <> -999 Then Changed = True
            If qNet <> -999 Then Changed = True
            If Rfc <> -999 Then Changed = True
            If NQT <> -999 Then Changed = True
            If NRf <> -999 Then Changed = True
            If ExcessU <> -999 Then Changed = True
            If BQ <> -999 Then Changed = True
            If Ic <> -999 Then Changed = True
            If ISBT <> -999 Then Changed = True
            If CPTLayerId <> Guid.Empty Then Changed = True
            If CPTLayerId2 <> Guid.Empty Then Changed = True
            If RelativeDensityBE <> -999 Then Changed = True
            If RelativeDensityLB <> -999 Then Changed = True
            If RelativeDensityUB <> -999 Then Changed = True
            If FrictionAngleBE <> -999 Then Changed = True
            If FrictionAngleLB <> -999 Then Changed = True
            If FrictionAngleUB <> -999 Then Changed = True
            If UndrainedShearStrengthBE <> -999 Then Changed = True
            If UndrainedShearStrengthLB <> -999 Then Changed = True
            If UndrainedShearStrengthUB <> -999 Then Changed = True
            If SmallStrainShearModulusBE <> -999 Then Changed = True
            If SmallStrainShearModulusLB <> -999 Then Changed = True
            If SmallStrainShearModulusUB <> -999 Then Changed = True
            If EPS50BE <> -999 Then Changed = True
            If EPS50LB <> -999 Then Changed = True
            If EPS50UB <> -999 Then Changed = True


            'Save some work if possible
            If Changed Then
                If ClearAll Then
                    qcMovA = -999
                    qcMovAStDev = -999
                    qcMovASpike = False
                    fsMovA = -999
                    fsMovAStDev = -999
                    fsMovASpike = False
                    u2MovA = -999
                    u2MovAStDev = -999
                    u2MovASpike = False
                    BDen = -999
                    UW = -999
                    SoilTypeId = -999
                End If
                Rf = -999
                qt = -999
                qe = -999
                ft = -999
                ISPP = -999
                ' CPO is reset here even though Calculate reads it as an input. After a Clear,
                ' Calculate leaves CPOD, qNet, NQT and NRf at -999 until CPO is set again.
                CPO = -999
                CPOD = -999
                qNet = -999
                Rfc = -999
                NQT = -999
                NRf = -999
                ExcessU = -999
                BQ = -999
                Ic = -999
                ISBT = -999
                ' The CPT layer keys are cleared, while LayerId, LayerId2 and LayerIdC are kept.
                CPTLayerId = Guid.Empty
                CPTLayerId2 = Guid.Empty
                RelativeDensityBE = -999
                RelativeDensityLB = -999
                RelativeDensityUB = -999
                FrictionAngleBE = -999
                FrictionAngleLB = -999
                FrictionAngleUB = -999
                UndrainedShearStrengthBE = -999
                UndrainedShearStrengthLB = -999
                UndrainedShearStrengthUB = -999
                SmallStrainShearModulusBE = -999
                SmallStrainShearModulusLB = -999
                SmallStrainShearModulusUB = -999
                EPS50BE = -999
                EPS50LB = -999
                EPS50UB = -999

                ' The row is written only when something was reset, so a Clear that finds nothing
                ' to change leaves the DataRow untouched.
                UpdateRow()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find-style lookups that matches a reading whose Depth lies
    ''' within 0.0001 of the given depth. The lambda captures the Depth argument, so each call
    ''' builds a new matcher; for example, 12.5 matches 12.50005 but not 12.5002.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Depth As Single) As Predicate(Of CPTData)
        Return Function(CPTData2 As CPTData) Math.Abs(CPTData2.Depth - Depth) < 0.0001
    End Function

End Class
