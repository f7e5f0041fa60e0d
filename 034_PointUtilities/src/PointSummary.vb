' Keeps one depth-interval summary of a test point's cone-penetration readings and derived soil
' parameters, mirrored to a row of the point's summary table. The row is the persistent copy. Load
' pulls every column into the public fields, using -999, Guid.Empty, False or "" where a column
' holds no value. UpdateRow pushes the fields back. Calculate rebuilds the averages and design
' parameters from the CPTData list and then calls UpdateRow, so results reach the table only at
' the end of a run that does not throw. The constructors and Copy must run Load before changing
' keys, because Load overwrites every field from the row.
Imports DBUtilities.dbNulls
Imports System.Data.SqlClient
Imports DBUtilities
Partial Public Class PointSummary

    Inherits PointObject


    ''' <summary>
    ''' Backing fields are Public as well as wrapped by properties, so code elsewhere can write them
    ''' directly. Either way nothing reaches the DataRow until UpdateRow or UpdateRowKeys runs. -999
    ''' is the in-memory marker for "no value" throughout the class.
    ''' </summary>
    Public _PointId As Guid
    Public _SummaryId As Guid
    Public _Depth1 As Double
    Public _Depth2 As Double
    Public _LayerId As Guid
    Public _SoilTypeId As Integer
    ''' <summary>
    ''' BDen and UW are read from and written to the row but are never computed in this class.
    ''' </summary>
    Public _BDen As Single
    Public _UW As Single
    ''' <summary>
    ''' cfvA is never assigned by Calculate; it keeps the loaded value. When
    ''' UndrainedShearStrengthFormula is 1, Calculate multiplies it by the setting factors, and a
    ''' cfvA of -999 gives -999 results.
    ''' </summary>
    Public _cfvA As Single
    ''' <summary>
    ''' qcA through RfA are plain averages that Calculate recomputes on every run, even when
    ''' FreezeDesign is set, from CPTData entries whose value is above -999.
    ''' </summary>
    Public _qcA As Single
    Public _fsA As Single
    Public _u2A As Single
    Public _qtA As Single
    Public _qNETA As Single
    Public _ftA As Single
    Public _RfA As Single
    ''' <summary>
    ''' When True, Calculate still refreshes the averaged readings but leaves every design parameter
    ''' (relative density, friction angle, undrained shear strength, small strain shear modulus)
    ''' untouched.
    ''' </summary>
    Public _FreezeDesign As Boolean
    ''' <summary>
    ''' Each parameter has LB, BE and UB variants. Calculate recomputes only the BE variant of
    ''' relative density, so RelativeDensityLB and RelativeDensityUB keep whatever Load or a caller
    ''' put there.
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
    ''' <summary>
    ''' The EPS50 values are only loaded and saved here; Calculate never changes them.
    ''' </summary>
    Public _EPS50BE As Double
    Public _EPS50LB As Double
    Public _EPS50UB As Double
    ''' <summary>
    ''' The "2" variants hold the regression line evaluated at Depth2, while the plain variants are
    ''' evaluated at Depth1. When a parameter is averaged rather than regressed, Calculate sets the
    ''' "2" variant to -999.
    ''' </summary>
    Public _RelativeDensityLB2 As Double
    Public _RelativeDensityBE2 As Double
    Public _RelativeDensityUB2 As Double
    Public _FrictionAngleLB2 As Double
    Public _FrictionAngleBE2 As Double
    Public _FrictionAngleUB2 As Double
    Public _UndrainedShearStrengthLB2 As Double
    Public _UndrainedShearStrengthBE2 As Double
    Public _UndrainedShearStrengthUB2 As Double
    Public _SmallStrainShearModulusLB2 As Double
    Public _SmallStrainShearModulusBE2 As Double
    Public _SmallStrainShearModulusUB2 As Double
    Public _EPS50BE2 As Double
    Public _EPS50LB2 As Double
    Public _EPS50UB2 As Double
    ''' <summary>
    ''' Effective cohesion and Eoed are Single, unlike the Double design parameters above, and
    ''' Calculate does not compute them.
    ''' </summary>
    Public _EffectiveCohesionBE As Single
    Public _EffectiveCohesionLB As Single
    Public _EffectiveCohesionUB As Single
    Public _EoedBE As Single
    Public _EoedLB As Single
    Public _EoedUB As Single
    Public _Remark As String
    ''' <summary>
    ''' Calls to SetDataSource write this field and its row column together, so the row is current
    ''' without a full UpdateRow.
    ''' </summary>
    Public _DataSourceId As Guid

    ''' <summary>
    ''' Links to the owning objects. Project always comes from Point.Project in the constructors.
    ''' Layer is looked up in Load and selects the layer-specific CPTSetting clone in Calculate.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Layer As Layer
    ''' <summary>
    ''' Replaced with a fresh clone at the start of every Calculate, so edits made to it between
    ''' runs are lost.
    ''' </summary>
    Public CPTSetting As CPTSetting
    ''' <summary>
    ''' The readings Calculate summarises. The list is created here empty and filled by other code.
    ''' Entries whose values are -999 are skipped per quantity, not dropped as a whole.
    ''' </summary>
    Public CPTData As New List(Of CPTData)

    ''' <summary>
    ''' The properties below only pass values to and from the matching public fields, with no
    ''' validation and no change to the DataRow.
    ''' </summary>
    Public Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal Value As Guid)
            _PointId = Value
        End Set
    End Property

    Public Property SummaryId As Guid
        Get
            Return _SummaryId
        End Get
        Set(ByVal Value As Guid)
            _SummaryId = Value
        End Set
    End Property

    Public Property Depth1 As Double
        Get
            Return _Depth1
        End Get
        Set(ByVal Value As Double)
            _Depth1 = Value
        End Set
    End Property

    Public Property Depth2 As Double
        Get
            Return _Depth2
        End Get
        Set(ByVal Value As Double)
            _Depth2 = Value
        End Set
    End Property

    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(ByVal Value As Guid)
            _LayerId = Value
        End Set
    End Property

    Public Property SoilTypeId As Integer
        Get
            Return _SoilTypeId
        End Get
        Set(ByVal Value As Integer)
            _SoilTypeId = Value
        End Set
    End Property

    Public Property BDen As Single
        Get
            Return _BDen
        End Get
        Set(ByVal Value As Single)
            _BDen = Value
        End Set
    End Property

    Public Property UW As Single
        Get
            Return _UW
        End Get
        Set(ByVal Value As Single)
            _UW = Value
        End Set
    End Property

    Public Property cfvA As Single
        Get
            Return _cfvA
        End Get
        Set(ByVal Value As Single)
            _cfvA = Value
        End Set
    End Property

    Public Property qcA As Single
        Get
            Return _qcA
        End Get
        Set(ByVal Value As Single)
            _qcA = Value
        End Set
    End Property

    Public Property fsA As Single
        Get
            Return _fsA
        End Get
        Set(ByVal Value As Single)
            _fsA = Value
        End Set
    End Property

    Public Property u2A As Single
        Get
            Return _u2A
        End Get
        Set(ByVal Value As Single)
            _u2A = Value
        End Set
    End Property

    Public Property qtA As Single
        Get
            Return _qtA
        End Get
        Set(ByVal Value As Single)
            _qtA = Value
        End Set
    End Property

    Public Property qNETA As Single
        Get
            Return _qNETA
        End Get
        Set(ByVal Value As Single)
            _qNETA = Value
        End Set
    End Property

    Public Property ftA As Single
        Get
            Return _ftA
        End Get
        Set(ByVal Value As Single)
            _ftA = Value
        End Set
    End Property

    Public Property RfA As Single
        Get
            Return _RfA
        End Get
        Set(ByVal Value As Single)
            _RfA = Value
        End Set
    End Property

    Public Property FreezeDesign As Boolean
        Get
            Return _FreezeDesign
        End Get
        Set(ByVal Value As Boolean)
            _FreezeDesign = Value
        End Set
    End Property

    Public Property RelativeDensityLB As Double
        Get
            Return _RelativeDensityLB
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityLB = Value
        End Set
    End Property

    Public Property RelativeDensityBE As Double
        Get
            Return _RelativeDensityBE
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityBE = Value
        End Set
    End Property

    Public Property RelativeDensityUB As Double
        Get
            Return _RelativeDensityUB
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityUB = Value
        End Set
    End Property

    Public Property FrictionAngleLB As Double
        Get
            Return _FrictionAngleLB
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleLB = Value
        End Set
    End Property

    Public Property FrictionAngleBE As Double
        Get
            Return _FrictionAngleBE
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleBE = Value
        End Set
    End Property

    Public Property FrictionAngleUB As Double
        Get
            Return _FrictionAngleUB
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleUB = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthLB As Double
        Get
            Return _UndrainedShearStrengthLB
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthLB = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthBE As Double
        Get
            Return _UndrainedShearStrengthBE
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthBE = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthUB As Double
        Get
            Return _UndrainedShearStrengthUB
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthUB = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusLB As Double
        Get
            Return _SmallStrainShearModulusLB
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusLB = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusBE As Double
        Get
            Return _SmallStrainShearModulusBE
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusBE = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusUB As Double
        Get
            Return _SmallStrainShearModulusUB
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusUB = Value
        End Set
    End Property

    Public Property EPS50BE As Double
        Get
            Return _EPS50BE
        End Get
        Set(ByVal Value As Double)
            _EPS50BE = Value
        End Set
    End Property

    Public Property EPS50LB As Double
        Get
            Return _EPS50LB
        End Get
        Set(ByVal Value As Double)
            _EPS50LB = Value
        End Set
    End Property

    Public Property EPS50UB As Double
        Get
            Return _EPS50UB
        End Get
        Set(ByVal Value As Double)
            _EPS50UB = Value
        End Set
    End Property

    Public Property RelativeDensityLB2 As Double
        Get
            Return _RelativeDensityLB2
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityLB2 = Value
        End Set
    End Property

    Public Property RelativeDensityBE2 As Double
        Get
            Return _RelativeDensityBE2
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityBE2 = Value
        End Set
    End Property

    Public Property RelativeDensityUB2 As Double
        Get
            Return _RelativeDensityUB2
        End Get
        Set(ByVal Value As Double)
            _RelativeDensityUB2 = Value
        End Set
    End Property

    Public Property FrictionAngleLB2 As Double
        Get
            Return _FrictionAngleLB2
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleLB2 = Value
        End Set
    End Property

    Public Property FrictionAngleBE2 As Double
        Get
            Return _FrictionAngleBE2
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleBE2 = Value
        End Set
    End Property

    Public Property FrictionAngleUB2 As Double
        Get
            Return _FrictionAngleUB2
        End Get
        Set(ByVal Value As Double)
            _FrictionAngleUB2 = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthLB2 As Double
        Get
            Return _UndrainedShearStrengthLB2
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthLB2 = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthBE2 As Double
        Get
            Return _UndrainedShearStrengthBE2
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthBE2 = Value
        End Set
    End Property

    Public Property UndrainedShearStrengthUB2 As Double
        Get
            Return _UndrainedShearStrengthUB2
        End Get
        Set(ByVal Value As Double)
            _UndrainedShearStrengthUB2 = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusLB2 As Double
        Get
            Return _SmallStrainShearModulusLB2
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusLB2 = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusBE2 As Double
        Get
            Return _SmallStrainShearModulusBE2
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusBE2 = Value
        End Set
    End Property

    Public Property SmallStrainShearModulusUB2 As Double
        Get
            Return _SmallStrainShearModulusUB2
        End Get
        Set(ByVal Value As Double)
            _SmallStrainShearModulusUB2 = Value
        End Set
    End Property

    Public Property EPS50BE2 As Double
        Get
            Return _EPS50BE2
        End Get
        Set(ByVal Value As Double)
            _EPS50BE2 = Value
        End Set
    End Property

    Public Property EPS50LB2 As Double
        Get
            Return _EPS50LB2
        End Get
        Set(ByVal Value As Double)
            _EPS50LB2 = Value
        End Set
    End Property

    Public Property EPS50UB2 As Double
        Get
            Return _EPS50UB2
        End Get
        Set(ByVal Value As Double)
            _EPS50UB2 = Value
        End Set
    End Property

    Public Property EffectiveCohesionBE As Single
        Get
            Return _EffectiveCohesionBE
        End Get
        Set(ByVal Value As Single)
            _EffectiveCohesionBE = Value
        End Set
    End Property

    Public Property EffectiveCohesionLB As Single
        Get
            Return _EffectiveCohesionLB
        End Get
        Set(ByVal Value As Single)
            _EffectiveCohesionLB = Value
        End Set
    End Property

    Public Property EffectiveCohesionUB As Single
        Get
            Return _EffectiveCohesionUB
        End Get
        Set(ByVal Value As Single)
            _EffectiveCohesionUB = Value
        End Set
    End Property

    Public Property EoedBE As Single
        Get
            Return _EoedBE
        End Get
        Set(ByVal Value As Single)
            _EoedBE = Value
        End Set
    End Property

    Public Property EoedLB As Single
        Get
            Return _EoedLB
        End Get
        Set(ByVal Value As Single)
            _EoedLB = Value
        End Set
    End Property

    Public Property EoedUB As Single
        Get
            Return _EoedUB
        End Get
        Set(ByVal Value As Single)
            _EoedUB = Value
        End Set
    End Property

    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal Value As Guid)
            _DataSourceId = Value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row, such as one read from the database. Point must not be Nothing;
    ''' otherwise reading Point.Project throws, and the message box is the only sign the object was
    ''' left unloaded.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a brand-new summary row for Point and appends it to the point's PointSummaryDataTab.
    ''' </summary>
    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project
            ' NewRow returns a detached row carrying only the table's column defaults, so Load
            ' fills most fields with their -999, Guid.Empty, False or "" fallbacks.
            DataRow = Me.Point.PointDataSet.PointSummaryDataTab.NewRow
            ' Load must come before the key assignments because it overwrites PointId and
            ' SummaryId from the row; setting the keys first would lose them.
            Load(DataRow)
            PointId = Me.Point.PointId
            SummaryId = System.Guid.NewGuid
            ' Writing the fields into the row before Rows.Add means the row joins the table with
            ' its PointId and SummaryId already set.
            UpdateRow()
            Me.Point.PointDataSet.PointSummaryDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes over all values of another summary by copying its DataRow into this one, with
    ''' OverwriteIfNull passed through to dbMisc.CopyDataRow, and then reloads the fields from the
    ''' result. With KeepKey, this object's identifiers are restored afterwards, so it stays the
    ''' same record under the same point and only its data changes.
    ''' </summary>
    Public Sub Copy(PointSummary As PointSummary, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The keys are captured before the copy because Load replaces the fields with whatever
            ' the copied row now holds.
            Dim ThisPointId As Guid = PointId
            Dim ThisSummaryId As Guid = SummaryId
            dbMisc.CopyDataRow(PointSummary.DataRow, Me.DataRow, OverwriteIfNull)
            ' Re-reading the row refreshes every field, and also re-resolves Layer from the copied
            ' LayerId.
            Load(DataRow)
            If KeepKey = True Then
                PointId = ThisPointId
                SummaryId = ThisSummaryId
                ' Only the two key columns are rewritten, so the rest of the copied row is left
                ' exactly as CopyDataRow produced it.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the data source identifier in both the field and the row's DataSourceId column in one
    ''' step.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only the row is deleted; this object and its fields stay in memory and are not detached from
    ''' Point. A later UpdateRow on a row whose state is Deleted will fail and be reported by the
    ''' message box.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every column of DataRow into the fields and keeps the row as this object's backing
    ''' row. Each call passes the fallback used when the column is null, so fields never carry
    ''' DBNull. An exception, for example from a missing column, ends the load at that column, and
    ''' fields after it keep their earlier values.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            With Me
                Me.DataRow = DataRow
                ' Identifier columns fall back to Guid.Empty, and the numeric columns below fall
                ' back to -999, which matches the marker Calculate treats as "no value".
                PointId = Utilities.Strings.nz(DataRow("PointId"), System.Guid.Empty)
                SummaryId = Utilities.Strings.nz(DataRow("SummaryId"), System.Guid.Empty)
                Depth1 = Utilities.Strings.nz(DataRow("Depth1"), -999)
                Depth2 = Utilities.Strings.nz(DataRow("Depth2"), -999)
                LayerId = Utilities.Strings.nz(DataRow("LayerId"), System.Guid.Empty)
                ' SoilTypeId is an Integer, so -999 is also its missing marker even though it is
                ' not a measured quantity.
                SoilTypeId = Utilities.Strings.nz(DataRow("SoilTypeId"), -999)
                BDen = Utilities.Strings.nz(DataRow("BDen"), -999)
                UW = Utilities.Strings.nz(DataRow("UW"), -999)
                cfvA = Utilities.Strings.nz(DataRow("cfvA"), -999)
                qcA = Utilities.Strings.nz(DataRow("qcA"), -999)
                fsA = Utilities.Strings.nz(DataRow("fsA"), -999)
                u2A = Utilities.Strings.nz(DataRow("u2A"), -999)
                qtA = Utilities.Strings.nz(DataRow("qtA"), -999)
                qNETA = Utilities.Strings.nz(DataRow("qNETA"), -999)
                ftA = Utilities.Strings.nz(DataRow("ftA"), -999)
                RfA = Utilities.Strings.nz(DataRow("RfA"), -999)
                ' A null FreezeDesign reads as False, which lets Calculate recompute the design
                ' parameters.
                FreezeDesign = Utilities.Strings.nz(DataRow("FreezeDesign"), False)
                RelativeDensityLB = Utilities.Strings.nz(DataRow("RelativeDensityLB"), -999)
                RelativeDensityBE = Utilities.Strings.nz(DataRow("RelativeDensityBE"), -999)
                RelativeDensityUB = Utilities.Strings.nz(DataRow("RelativeDensityUB"), -999)
                RelativeDensityLB2 = Utilities.Strings.nz(DataRow("RelativeDensityLB2"), -999)
                RelativeDensityBE2 = Utilities.Strings.nz(DataRow("RelativeDensityBE2"), -999)
                RelativeDensityUB2 = Utilities.Strings.nz(DataRow("RelativeDensityUB2"), -999)
                FrictionAngleLB = Utilities.Strings.nz(DataRow("FrictionAngleLB"), -999)
                FrictionAngleBE = Utilities.Strings.nz(DataRow("FrictionAngleBE"), -999)
                FrictionAngleUB = Utilities.Strings.nz(DataRow("FrictionAngleUB"), -999)
                FrictionAngleLB2 = Utilities.Strings.nz(DataRow("FrictionAngleLB2"), -999)
                FrictionAngleBE2 = Utilities.Strings.nz(DataRow("FrictionAngleBE2"), -999)
                FrictionAngleUB2 = Utilities.Strings.nz(DataRow("FrictionAngleUB2"), -999)
                UndrainedShearStrengthLB = Utilities.Strings.nz(DataRow("UndrainedShearStrengthLB"), -999)
                UndrainedShearStrengthBE = Utilities.Strings.nz(DataRow("UndrainedShearStrengthBE"), -999)
                UndrainedShearStrengthUB = Utilities.Strings.nz(DataRow("UndrainedShearStrengthUB"), -999)
                UndrainedShearStrengthLB2 = Utilities.Strings.nz(DataRow("UndrainedShearStrengthLB2"), -999)
                UndrainedShearStrengthBE2 = Utilities.Strings.nz(DataRow("UndrainedShearStrengthBE2"), -999)
                UndrainedShearStrengthUB2 = Utilities.Strings.nz(DataRow("UndrainedShearStrengthUB2"), -999)
                SmallStrainShearModulusLB = Utilities.Strings.nz(DataRow("SmallStrainShearModulusLB"), -999)
                SmallStrainShearModulusBE = Utilities.Strings.nz(DataRow("SmallStrainShearModulusBE"), -999)
                SmallStrainShearModulusUB = Utilities.Strings.nz(DataRow("SmallStrainShearModulusUB"), -999)
                SmallStrainShearModulusLB2 = Utilities.Strings.nz(DataRow("SmallStrainShearModulusLB2"), -999)
                SmallStrainShearModulusBE2 = Utilities.Strings.nz(DataRow("SmallStrainShearModulusBE2"), -999)
                SmallStrainShearModulusUB2 = Utilities.Strings.nz(DataRow("SmallStrainShearModulusUB2"), -999)
                EPS50BE = Utilities.Strings.nz(DataRow("EPS50BE"), -999)
                EPS50LB = Utilities.Strings.nz(DataRow("EPS50LB"), -999)
                EPS50UB = Utilities.Strings.nz(DataRow("EPS50UB"), -999)
                EPS50BE2 = Utilities.Strings.nz(DataRow("EPS50BE2"), -999)
                EPS50LB2 = Utilities.Strings.nz(DataRow("EPS50LB2"), -999)
                EPS50UB2 = Utilities.Strings.nz(DataRow("EPS50UB2"), -999)
                EffectiveCohesionBE = Utilities.Strings.nz(DataRow("EffectiveCohesionBE"), -999)
                EffectiveCohesionLB = Utilities.Strings.nz(DataRow("EffectiveCohesionLB"), -999)
                EffectiveCohesionUB = Utilities.Strings.nz(DataRow("EffectiveCohesionUB"), -999)
                EoedBE = Utilities.Strings.nz(DataRow("EoedBE"), -999)
                EoedLB = Utilities.Strings.nz(DataRow("EoedLB"), -999)
                EoedUB = Utilities.Strings.nz(DataRow("EoedUB"), -999)
                ' A null Remark becomes an empty string rather than Nothing.
                Remark = Utilities.Strings.nz(DataRow("Remark"), "")
                DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), System.Guid.Empty)
                ' Comparing a Guid with Nothing tests it against Guid.Empty, so the lookup is
                ' skipped for rows with no layer. Layer then keeps whatever it held before this
                ' call.
                If Not Me.LayerId = Nothing Then
                    If Not IsNothing(Me.Project.LayerSeriesCalc) Then
                        ' List.Find returns Nothing when no layer matches, so Layer can end up
                        ' Nothing even with a non-empty LayerId. Calculate then uses the
                        ' project-wide setting clone.
                        Me.Layer = Me.Project.LayerSeriesCalc.Layers.Find(Layer.FindByLayerId(Me.LayerId))
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only PointId and SummaryId to the row, for callers such as Copy that must not disturb
    ''' the other columns.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            With Me
                DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
                DataRow("SummaryId") = Utilities.Strings.nulv(SummaryId, Guid.Empty)
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field back to the row, passing each value with the same fallback that Load
    ''' gives to nz for that column. Calculate and the new-row constructor both finish by calling
    ''' this method.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            With Me
                DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
                DataRow("SummaryId") = Utilities.Strings.nulv(SummaryId, Guid.Empty)
                DataRow("Depth1") = Utilities.Strings.nulv(Depth1, -999)
                DataRow("Depth2") = Utilities.Strings.nulv(Depth2, -999)
                DataRow("LayerId") = Utilities.Strings.nulv(LayerId, Guid.Empty)
                DataRow("SoilTypeId") = Utilities.Strings.nulv(SoilTypeId, -999)
                DataRow("BDen") = Utilities.Strings.nulv(BDen, -999)
                DataRow("UW") = Utilities.Strings.nulv(UW, -999)
                DataRow("cfvA") = Utilities.Strings.nulv(cfvA, -999)
                DataRow("qcA") = Utilities.Strings.nulv(qcA, -999)
                DataRow("fsA") = Utilities.Strings.nulv(fsA, -999)
                DataRow("u2A") = Utilities.Strings.nulv(u2A, -999)
                DataRow("qtA") = Utilities.Strings.nulv(qtA, -999)
                DataRow("qNETA") = Utilities.Strings.nulv(qNETA, -999)
                DataRow("ftA") = Utilities.Strings.nulv(ftA, -999)
                DataRow("RfA") = Utilities.Strings.nulv(RfA, -999)
                ' FreezeDesign is written as is, with no nulv wrapper, since a Boolean field has
                ' no missing marker.
                DataRow("FreezeDesign") = FreezeDesign
                DataRow("RelativeDensityLB") = Utilities.Strings.nulv(RelativeDensityLB, -999)
                DataRow("RelativeDensityBE") = Utilities.Strings.nulv(RelativeDensityBE, -999)
                DataRow("RelativeDensityUB") = Utilities.Strings.nulv(RelativeDensityUB, -999)
                DataRow("RelativeDensityLB2") = Utilities.Strings.nulv(RelativeDensityLB2, -999)
                DataRow("RelativeDensityBE2") = Utilities.Strings.nulv(RelativeDensityBE2, -999)
                DataRow("RelativeDensityUB2") = Utilities.Strings.nulv(RelativeDensityUB2, -999)
                DataRow("FrictionAngleLB") = Utilities.Strings.nulv(FrictionAngleLB, -999)
                DataRow("FrictionAngleBE") = Utilities.Strings.nulv(FrictionAngleBE, -999)
                DataRow("FrictionAngleUB") = Utilities.Strings.nulv(FrictionAngleUB, -999)
                DataRow("FrictionAngleLB2") = Utilities.Strings.nulv(FrictionAngleLB2, -999)
                DataRow("FrictionAngleBE2") = Utilities.Strings.nulv(FrictionAngleBE2, -999)
                DataRow("FrictionAngleUB2") = Utilities.Strings.nulv(FrictionAngleUB2, -999)
                DataRow("UndrainedShearStrengthLB") = Utilities.Strings.nulv(UndrainedShearStrengthLB, -999)
                DataRow("UndrainedShearStrengthBE") = Utilities.Strings.nulv(UndrainedShearStrengthBE, -999)
                DataRow("UndrainedShearStrengthUB") = Utilities.Strings.nulv(UndrainedShearStrengthUB, -999)
                DataRow("UndrainedShearStrengthLB2") = Utilities.Strings.nulv(UndrainedShearStrengthLB2, -999)
                DataRow("UndrainedShearStrengthBE2") = Utilities.Strings.nulv(UndrainedShearStrengthBE2, -999)
                DataRow("UndrainedShearStrengthUB2") = Utilities.Strings.nulv(UndrainedShearStrengthUB2, -999)
                DataRow("SmallStrainShearModulusLB") = Utilities.Strings.nulv(SmallStrainShearModulusLB, -999)
                DataRow("SmallStrainShearModulusBE") = Utilities.Strings.nulv(SmallStrainShearModulusBE, -999)
                DataRow("SmallStrainShearModulusUB") = Utilities.Strings.nulv(SmallStrainShearModulusUB, -999)
                DataRow("SmallStrainShearModulusLB2") = Utilities.Strings.nulv(SmallStrainShearModulusLB2, -999)
                DataRow("SmallStrainShearModulusBE2") = Utilities.Strings.nulv(SmallStrainShearModulusBE2, -999)
                DataRow("SmallStrainShearModulusUB2") = Utilities.Strings.nulv(SmallStrainShearModulusUB2, -999)
                DataRow("EPS50BE") = Utilities.Strings.nulv(EPS50BE, -999)
                DataRow("EPS50LB") = Utilities.Strings.nulv(EPS50LB, -999)
                DataRow("EPS50UB") = Utilities.Strings.nulv(EPS50UB, -999)
                DataRow("EPS50BE2") = Utilities.Strings.nulv(EPS50BE2, -999)
                DataRow("EPS50LB2") = Utilities.Strings.nulv(EPS50LB2, -999)
                DataRow("EPS50UB2") = Utilities.Strings.nulv(EPS50UB2, -999)
                DataRow("EffectiveCohesionBE") = Utilities.Strings.nulv(EffectiveCohesionBE, -999)
                DataRow("EffectiveCohesionLB") = Utilities.Strings.nulv(EffectiveCohesionLB, -999)
                DataRow("EffectiveCohesionUB") = Utilities.Strings.nulv(EffectiveCohesionUB, -999)
                DataRow("EoedBE") = Utilities.Strings.nulv(EoedBE, -999)
                DataRow("EoedLB") = Utilities.Strings.nulv(EoedLB, -999)
                DataRow("EoedUB") = Utilities.Strings.nulv(EoedUB, -999)
                DataRow("Remark") = Utilities.Strings.nulv(Remark, "")
                DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the summary from the CPTData list and writes the results to the row. It first
    ''' averages the raw readings. Then, unless FreezeDesign is set, it derives each design
    ''' parameter in one of two ways. The first is a depth regression over valid readings, evaluated
    ''' at Depth1 and Depth2. The second is a plain average, which fills only the Depth1 variant.
    ''' Which way is used depends on per-parameter switches in the settings. A parameter with too
    ''' few valid readings becomes -999.
    ''' </summary>
    Public Sub Calculate()
        ' These arrays are filled from index 1, so CPTData.Count + 2 slots always leave room for
        ' every reading. They are reused by every regression below without clearing, so only
        ' positions 1 to CountSub hold data for the current parameter.
        Dim DepthAr(CPTData.Count + 1) As Double
        Dim qcAr(CPTData.Count + 1) As Double
        Dim ValidArray(CPTData.Count + 1) As Boolean
        ' C_ and D_ receive the regression outputs used below. SIGP0_, N_ and CorArray are also
        ' filled by BCURLREG but are not read in this method.
        Dim C_ As Double
        Dim D_ As Double
        Dim SIGP0_ As Double
        Dim N_ As Double
        Dim CorArray As Double
        Try

            ' A new clone is taken from the project settings on each run. When the summary has a
            ' resolved Layer, the clone is made with that layer so layer-specific switches apply.
            CPTSetting = New CPTSetting
            If IsNothing(Layer) Then
                CPTSetting.CloneInert(Project.CPTSetting)
            Else
                CPTSetting.CloneInert(Project.CPTSetting, Layer)
            End If

            ' Each raw-reading average counts only values above -999. For qc readings of 2.0, -999
            ' and 4.0, CountSub is 2 and ValueSub is 6, so qcA becomes 3. With no valid readings,
            ' or an empty list, the average is -999 instead of a division by zero.
            Dim CountSub As Integer = 0
            Dim ValueSub As Double = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.qc > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.qc
                End If
            Next
            If CountSub > 0 Then
                qcA = ValueSub / CountSub
            Else
                qcA = -999
            End If

            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.fs > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.fs
                End If
            Next
            If CountSub > 0 Then
                fsA = ValueSub / CountSub
            Else
                fsA = -999
            End If

            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.u2 > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.u2
                End If
            Next
            If CountSub > 0 Then
                u2A = ValueSub / CountSub
            Else
                u2A = -999
            End If

            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.qt > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.qt
                End If
            Next
            If CountSub > 0 Then
                qtA = ValueSub / CountSub
            Else
                qtA = -999
            End If

            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.qNet > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.qNet
                End If
            Next
            If CountSub > 0 Then
                qNETA = ValueSub / CountSub
            Else
                qNETA = -999
            End If

            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.ft > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.ft
                End If
            Next
            If CountSub > 0 Then
                ftA = ValueSub / CountSub
            Else
                ftA = -999
            End If

            ' Rf gets the same averaging as the other readings; it is not derived from fsA and
            ' qtA.
            CountSub = 0
            ValueSub = 0
            For Each CPTData As CPTData In Me.CPTData
                If CPTData.Rf > -999 Then
                    CountSub += 1
                    ValueSub += CPTData.Rf
                End If
            Next
            If CountSub > 0 Then
                RfA = ValueSub / CountSub
            Else
                RfA = -999
            End If


            ' Everything inside this block is skipped for frozen summaries, so their stored design
            ' values survive recalculation. UpdateRow still runs below and saves the refreshed
            ' averages.
            If Not FreezeDesign Then


                ' Only RelativeDensityBE is derived here, either by regression or by averaging.
                ' The LB and UB variants of relative density are never touched by Calculate.
                If CPTSetting.RelativeDensityUseLR Then
                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.RelativeDensityBE > -999 Then
                            CountSub += 1
                            ' Each valid reading adds its DepthC and value at the next position,
                            ' starting at 1, so the arrays hold CountSub depth/value pairs for
                            ' BCURLREG.
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.RelativeDensityBE
                        End If
                    Next
                    ' At least two points are needed before the regression is called; with one or
                    ' none, both depth variants are set to -999.
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        ' The result is the fitted line evaluated at each end of the interval. If
                        ' BCURLREG returns C_ = 2 and D_ = 28, then Depth1 = 1.5 gives 31 and
                        ' Depth2 = 2.5 gives 33.
                        RelativeDensityBE = Depth1 * C_ + D_
                        RelativeDensityBE2 = Depth2 * C_ + D_
                    Else
                        RelativeDensityBE = -999
                        RelativeDensityBE2 = -999
                    End If
                Else
                    ' In averaging mode one reading is enough, and only the Depth1 variant gets a
                    ' value. The Depth2 variant is always set to -999 here.
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.RelativeDensityBE > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.RelativeDensityBE
                        End If
                    Next
                    If CountSub > 0 Then
                        RelativeDensityBE = ValueSub / CountSub
                        RelativeDensityBE2 = -999
                    Else
                        RelativeDensityBE = -999
                        RelativeDensityBE2 = -999
                    End If
                End If

                ' Friction angle runs three separate regressions, for BE, LB and UB, each over its
                ' own set of valid readings. The three variants can therefore rest on different
                ' numbers of points.
                If CPTSetting.FrictionAngleUseLR Then
                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleBE > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.FrictionAngleBE
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        FrictionAngleBE = Depth1 * C_ + D_
                        FrictionAngleBE2 = Depth2 * C_ + D_
                    Else
                        FrictionAngleBE = -999
                        FrictionAngleBE2 = -999
                    End If

                    ' The LB pass writes over the start of the same arrays used for BE. Anything
                    ' past the new CountSub is left over from the BE pass and is not part of this
                    ' regression, because only CountSub is passed.
                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleLB > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.FrictionAngleLB
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        FrictionAngleLB = Depth1 * C_ + D_
                        FrictionAngleLB2 = Depth2 * C_ + D_
                    Else
                        FrictionAngleLB = -999
                        FrictionAngleLB2 = -999
                    End If

                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleUB > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.FrictionAngleUB
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        FrictionAngleUB = Depth1 * C_ + D_
                        FrictionAngleUB2 = Depth2 * C_ + D_
                    Else
                        FrictionAngleUB = -999
                        FrictionAngleUB2 = -999
                    End If
                Else
                    ' Averaging counterpart for friction angle, which fills BE, LB and UB from
                    ' independent counts and sets all three "2" variants to -999.
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleBE > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.FrictionAngleBE
                        End If
                    Next
                    If CountSub > 0 Then
                        FrictionAngleBE = ValueSub / CountSub
                        FrictionAngleBE2 = -999
                    Else
                        FrictionAngleBE = -999
                        FrictionAngleBE2 = -999
                    End If
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleLB > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.FrictionAngleLB
                        End If
                    Next
                    If CountSub > 0 Then
                        FrictionAngleLB = ValueSub / CountSub
                        FrictionAngleLB2 = -999
                    Else
                        FrictionAngleLB = -999
                        FrictionAngleLB2 = -999
                    End If
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.FrictionAngleUB > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.FrictionAngleUB
                        End If
                    Next
                    If CountSub > 0 Then
                        FrictionAngleUB = ValueSub / CountSub
                        FrictionAngleUB2 = -999
                    Else
                        FrictionAngleUB = -999
                        FrictionAngleUB2 = -999
                    End If
                End If

                ' With formula 1, undrained shear strength is not taken from the readings at all.
                ' Each variant is the setting factor times cfvA, and the "2" variants are left as
                ' they were.
                If CPTSetting.UndrainedShearStrengthFormula = 1 Then 'Summary column = 1, Direct slider adjustment
                    ' Both operands must be valid. For example, MyLB = 0.8 with cfvA = 50 gives
                    ' 40, but either one at -999 gives -999 rather than a product.
                    If CPTSetting.MyLB > -999 AndAlso cfvA > -999 Then
                        UndrainedShearStrengthLB = CPTSetting.MyLB * cfvA
                    Else
                        UndrainedShearStrengthLB = -999
                    End If
                    If CPTSetting.MyBE > -999 AndAlso cfvA > -999 Then
                        UndrainedShearStrengthBE = CPTSetting.MyBE * cfvA
                    Else
                        UndrainedShearStrengthBE = -999
                    End If
                    If CPTSetting.MyUB > -999 AndAlso cfvA > -999 Then
                        UndrainedShearStrengthUB = CPTSetting.MyUB * cfvA
                    Else
                        UndrainedShearStrengthUB = -999
                    End If
                Else
                    ' This switch, and the small strain modulus switch below, is read from
                    ' Project.CPTSetting rather than from the layer-aware clone built at the start
                    ' of this method.
                    If Project.CPTSetting.UndrainedShearStrengthUseLR Then

                        CountSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthBE > -999 Then
                                CountSub += 1
                                DepthAr(CountSub) = CPTData.DepthC
                                qcAr(CountSub) = CPTData.UndrainedShearStrengthBE
                            End If
                        Next
                        If CountSub > 1 Then
                            CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                            UndrainedShearStrengthBE = Depth1 * C_ + D_
                            UndrainedShearStrengthBE2 = Depth2 * C_ + D_
                        Else
                            UndrainedShearStrengthBE = -999
                            UndrainedShearStrengthBE2 = -999
                        End If

                        ' Each bound repeats the regression independently, so a bound with fewer
                        ' than two valid readings becomes -999 while the others may still get
                        ' values.
                        CountSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthLB > -999 Then
                                CountSub += 1
                                DepthAr(CountSub) = CPTData.DepthC
                                qcAr(CountSub) = CPTData.UndrainedShearStrengthLB
                            End If
                        Next
                        If CountSub > 1 Then
                            CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                            UndrainedShearStrengthLB = Depth1 * C_ + D_
                            UndrainedShearStrengthLB2 = Depth2 * C_ + D_
                        Else
                            UndrainedShearStrengthLB = -999
                            UndrainedShearStrengthLB2 = -999
                        End If

                        CountSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthUB > -999 Then
                                CountSub += 1
                                DepthAr(CountSub) = CPTData.DepthC
                                qcAr(CountSub) = CPTData.UndrainedShearStrengthUB
                            End If
                        Next
                        If CountSub > 1 Then
                            CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                            UndrainedShearStrengthUB = Depth1 * C_ + D_
                            UndrainedShearStrengthUB2 = Depth2 * C_ + D_
                        Else
                            UndrainedShearStrengthUB = -999
                            UndrainedShearStrengthUB2 = -999
                        End If
                    Else
                        ' Averaging counterpart for undrained shear strength, run for any formula
                        ' other than 1 when regression is off, with the "2" variants set to -999.
                        CountSub = 0
                        ValueSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthBE > -999 Then
                                CountSub += 1
                                ValueSub += CPTData.UndrainedShearStrengthBE
                            End If
                        Next
                        If CountSub > 0 Then
                            UndrainedShearStrengthBE = ValueSub / CountSub
                            UndrainedShearStrengthBE2 = -999
                        Else
                            UndrainedShearStrengthBE = -999
                            UndrainedShearStrengthBE2 = -999
                        End If
                        CountSub = 0
                        ValueSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthLB > -999 Then
                                CountSub += 1
                                ValueSub += CPTData.UndrainedShearStrengthLB
                            End If
                        Next
                        If CountSub > 0 Then
                            UndrainedShearStrengthLB = ValueSub / CountSub
                            UndrainedShearStrengthLB2 = -999
                        Else
                            UndrainedShearStrengthLB = -999
                            UndrainedShearStrengthLB2 = -999
                        End If
                        CountSub = 0
                        ValueSub = 0
                        For Each CPTData As CPTData In Me.CPTData
                            If CPTData.UndrainedShearStrengthUB > -999 Then
                                CountSub += 1
                                ValueSub += CPTData.UndrainedShearStrengthUB
                            End If
                        Next
                        If CountSub > 0 Then
                            UndrainedShearStrengthUB = ValueSub / CountSub
                            UndrainedShearStrengthUB2 = -999
                        Else
                            UndrainedShearStrengthUB = -999
                            UndrainedShearStrengthUB2 = -999
                        End If
                    End If
                End If

                ' Small strain shear modulus follows the same regression-or-average pattern as
                ' friction angle, for all three bounds.
                If Project.CPTSetting.SmallStrainShearModulusUseLR Then

                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusBE > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.SmallStrainShearModulusBE
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        SmallStrainShearModulusBE = Depth1 * C_ + D_
                        SmallStrainShearModulusBE2 = Depth2 * C_ + D_
                    Else
                        SmallStrainShearModulusBE = -999
                        SmallStrainShearModulusBE2 = -999
                    End If

                    ' As with the other parameters, LB and UB reuse the shared arrays, and only
                    ' the first CountSub entries count for this fit.
                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusLB > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.SmallStrainShearModulusLB
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        SmallStrainShearModulusLB = Depth1 * C_ + D_
                        SmallStrainShearModulusLB2 = Depth2 * C_ + D_
                    Else
                        SmallStrainShearModulusLB = -999
                        SmallStrainShearModulusLB2 = -999
                    End If

                    CountSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusUB > -999 Then
                            CountSub += 1
                            DepthAr(CountSub) = CPTData.DepthC
                            qcAr(CountSub) = CPTData.SmallStrainShearModulusUB
                        End If
                    Next
                    If CountSub > 1 Then
                        CurveUtilities.BCURLREG(DepthAr, qcAr, CountSub, C_, D_, SIGP0_, N_, CorArray)
                        SmallStrainShearModulusUB = Depth1 * C_ + D_
                        SmallStrainShearModulusUB2 = Depth2 * C_ + D_
                    Else
                        SmallStrainShearModulusUB = -999
                        SmallStrainShearModulusUB2 = -999
                    End If
                Else
                    ' Averaging counterpart for small strain shear modulus, which fills BE, LB and
                    ' UB at Depth1 only.
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusBE > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.SmallStrainShearModulusBE
                        End If
                    Next
                    If CountSub > 0 Then
                        SmallStrainShearModulusBE = ValueSub / CountSub
                        SmallStrainShearModulusBE2 = -999
                    Else
                        SmallStrainShearModulusBE = -999
                        SmallStrainShearModulusBE2 = -999
                    End If
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusLB > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.SmallStrainShearModulusLB
                        End If
                    Next
                    If CountSub > 0 Then
                        SmallStrainShearModulusLB = ValueSub / CountSub
                        SmallStrainShearModulusLB2 = -999
                    Else
                        SmallStrainShearModulusLB = -999
                        SmallStrainShearModulusLB2 = -999
                    End If
                    CountSub = 0
                    ValueSub = 0
                    For Each CPTData As CPTData In Me.CPTData
                        If CPTData.SmallStrainShearModulusUB > -999 Then
                            CountSub += 1
                            ValueSub += CPTData.SmallStrainShearModulusUB
                        End If
                    Next
                    If CountSub > 0 Then
                        SmallStrainShearModulusUB = ValueSub / CountSub
                        SmallStrainShearModulusUB2 = -999
                    Else
                        SmallStrainShearModulusUB = -999
                        SmallStrainShearModulusUB2 = -999
                    End If

                End If

            End If

            ' Results reach the DataRow only here. An exception earlier in the method jumps to the
            ' message box, so the fields may be partly updated while the row still holds the
            ' previous values.
            UpdateRow()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or similar calls that matches a summary whose Depth1 lies
    ''' within 0.0001 of the given depth. The tolerance absorbs the Single-to-Double conversion:
    ''' 2.1F widens to about 2.0999999, which differs from a stored Depth1 of 2.1 by under 0.0000001
    ''' and still matches.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Depth1 As Single) As Predicate(Of PointSummary)
        ' Only Depth1 is compared. Two summaries that start at the same depth cannot be told
        ' apart, and Find returns the first one in list order.
        Return Function(PointSummary2 As PointSummary) Math.Abs(PointSummary2.Depth1 - Depth1) < 0.0001
    End Function

End Class
