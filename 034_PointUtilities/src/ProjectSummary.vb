' Wraps one row of the project's ProjectSummaryDataTab table as a typed object, holding its keys
' and a set of numeric parameters in public fields mirrored by properties. Data crosses between
' object and row in separate steps: Load copies every column of the bound DataRow into the fields,
' and UpdateRow copies every field back into the column of the same name. Changing a property
' alone therefore leaves the row untouched until UpdateRow runs. The constructors either bind an
' existing row, or create a new row, give it fresh keys, write it and add it to the table. Every
' method catches its own exceptions, shows them in a message box and returns normally, so callers
' receive no failure signal.
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities

Public Class ProjectSummary
    Inherits PointObject

#Region "Classes"
#End Region 'Classes

#Region "Fields"

    ''' <summary>
    ''' Key columns: ProjectId ties the row to its owning project, and SummaryId is generated per
    ''' new row in the constructors. LayerId is what FindByLayerId matches on.
    ''' </summary>
    Public _ProjectId As Guid
    Public _SummaryId As Guid
    Public _LayerId As Guid

    ''' <summary>
    ''' Load and UpdateRow pass -999 to Strings.nz and Strings.nulv for this column and for every
    ''' numeric column below. Those two methods hold the same column-to-field pairs, so a column
    ''' added to one must also be added to the other.
    ''' </summary>
    Public _SoilTypeId As Integer

    ''' <summary>
    ''' Most quantities come as an LB, BE and UB triple of fields, each mapped to the column of the
    ''' same name without the leading underscore. The triples mix Single and Double types, and these
    ''' declared types are what each column value is converted to by Load.
    ''' </summary>
    Public _MCLB As Single
    Public _MCBE As Single
    Public _MCUB As Single

    Public _BDenLB As Single
    Public _BDenBE As Single
    Public _BDenUB As Single

    Public _UWLB As Single
    Public _UWBE As Single
    Public _UWUB As Single

    Public _DS As Single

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

    Public _EPS50BE As Double
    Public _EPS50LB As Double
    Public _EPS50UB As Double

    ''' <summary>
    ''' Only BE variants exist for the C0 to C2 group, while the A and B pair exists for each of LB,
    ''' BE and UB.
    ''' </summary>
    Public _C0BE As Single
    Public _C1BE As Single
    Public _C2BE As Single

    Public _ALB As Single
    Public _BLB As Single

    Public _ABE As Single
    Public _BBE As Single

    Public _AUB As Single
    Public _BUB As Single

    Public _NkLB As Single
    Public _NkBE As Single
    Public _NkUB As Single

    ''' <summary>
    ''' Besides Load and UpdateRow, this column is also written on its own by SetDataSource.
    ''' </summary>
    Public _DataSourceId As Guid

    ''' <summary>
    ''' The owning project, which supplies both the PointDataSet holding the summary table and the
    ''' ProjectId stamped onto new rows.
    ''' </summary>
    Public Project As Project

#End Region 'Fields

#Region "Properties"

    ''' <summary>
    ''' All properties are plain pass-throughs to the public fields above, with no validation and no
    ''' write to DataRow. Setting a field directly is equivalent to setting its property.
    ''' </summary>
    Public Property ProjectId As Guid
        Get
            Return _ProjectId
        End Get
        Set(value As Guid)
            _ProjectId = value
        End Set
    End Property

    Public Property SummaryId As Guid
        Get
            Return _SummaryId
        End Get
        Set(value As Guid)
            _SummaryId = value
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

    Public Property SoilTypeId As Integer
        Get
            Return _SoilTypeId
        End Get
        Set(value As Integer)
            _SoilTypeId = value
        End Set
    End Property

    Public Property MCLB As Single
        Get
            Return _MCLB
        End Get
        Set(value As Single)
            _MCLB = value
        End Set
    End Property

    Public Property MCBE As Single
        Get
            Return _MCBE
        End Get
        Set(value As Single)
            _MCBE = value
        End Set
    End Property

    Public Property MCUB As Single
        Get
            Return _MCUB
        End Get
        Set(value As Single)
            _MCUB = value
        End Set
    End Property

    Public Property BDenLB As Single
        Get
            Return _BDenLB
        End Get
        Set(value As Single)
            _BDenLB = value
        End Set
    End Property

    Public Property BDenBE As Single
        Get
            Return _BDenBE
        End Get
        Set(value As Single)
            _BDenBE = value
        End Set
    End Property

    Public Property BDenUB As Single
        Get
            Return _BDenUB
        End Get
        Set(value As Single)
            _BDenUB = value
        End Set
    End Property

    Public Property UWLB As Single
        Get
            Return _UWLB
        End Get
        Set(value As Single)
            _UWLB = value
        End Set
    End Property

    Public Property UWBE As Single
        Get
            Return _UWBE
        End Get
        Set(value As Single)
            _UWBE = value
        End Set
    End Property

    Public Property UWUB As Single
        Get
            Return _UWUB
        End Get
        Set(value As Single)
            _UWUB = value
        End Set
    End Property

    Public Property DS As Single
        Get
            Return _DS
        End Get
        Set(value As Single)
            _DS = value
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

    Public Property EPS50BE As Double
        Get
            Return _EPS50BE
        End Get
        Set(value As Double)
            _EPS50BE = value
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

    Public Property EPS50UB As Double
        Get
            Return _EPS50UB
        End Get
        Set(value As Double)
            _EPS50UB = value
        End Set
    End Property

    Public Property C0BE As Single
        Get
            Return _C0BE
        End Get
        Set(value As Single)
            _C0BE = value
        End Set
    End Property

    Public Property C1BE As Single
        Get
            Return _C1BE
        End Get
        Set(value As Single)
            _C1BE = value
        End Set
    End Property

    Public Property C2BE As Single
        Get
            Return _C2BE
        End Get
        Set(value As Single)
            _C2BE = value
        End Set
    End Property

    Public Property ALB As Single
        Get
            Return _ALB
        End Get
        Set(value As Single)
            _ALB = value
        End Set
    End Property

    Public Property BLB As Single
        Get
            Return _BLB
        End Get
        Set(value As Single)
            _BLB = value
        End Set
    End Property

    Public Property ABE As Single
        Get
            Return _ABE
        End Get
        Set(value As Single)
            _ABE = value
        End Set
    End Property

    Public Property BBE As Single
        Get
            Return _BBE
        End Get
        Set(value As Single)
            _BBE = value
        End Set
    End Property

    Public Property AUB As Single
        Get
            Return _AUB
        End Get
        Set(value As Single)
            _AUB = value
        End Set
    End Property

    Public Property BUB As Single
        Get
            Return _BUB
        End Get
        Set(value As Single)
            _BUB = value
        End Set
    End Property

    Public Property NkLB As Single
        Get
            Return _NkLB
        End Get
        Set(value As Single)
            _NkLB = value
        End Set
    End Property

    Public Property NkBE As Single
        Get
            Return _NkBE
        End Get
        Set(value As Single)
            _NkBE = value
        End Set
    End Property

    Public Property NkUB As Single
        Get
            Return _NkUB
        End Get
        Set(value As Single)
            _NkUB = value
        End Set
    End Property

    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

#End Region 'Properties

#Region "Constructors"

    ''' <summary>
    ''' Binds an existing row without changing it. Load fills every field from the row, and nothing
    ''' is written back or added to any table.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)

        Try

            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new summary in the project's table. NewRow gives a detached row, and Load reads
    ''' its initial column values into the fields. The key fields are then overwritten and pushed
    ''' back with UpdateRow before the row is added. Because of this order, the row enters the table
    ''' already carrying its ProjectId and a fresh SummaryId. An exception at any step is shown and
    ''' swallowed, which can leave an object whose row was never added.
    ''' </summary>
    Public Sub New(ByVal Project As Project)

        Try

            Me.Project = Project
            Me.DataRow = Me.Project.PointDataSet.ProjectSummaryDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            SummaryId = Guid.NewGuid
            UpdateRow()
            Me.Project.PointDataSet.ProjectSummaryDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as the single-argument constructor, except that LayerId is also set before
    ''' UpdateRow. The new row is therefore added already linked to that layer and can be found
    ''' through FindByLayerId.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal LayerId As Guid)

        Try

            Me.Project = Project
            Me.DataRow = Me.Project.PointDataSet.ProjectSummaryDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            SummaryId = Guid.NewGuid
            Me.LayerId = LayerId
            UpdateRow()
            Me.Project.PointDataSet.ProjectSummaryDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'Constructors

#Region "Methods"

    ''' <summary>
    ''' Builds a predicate for List(Of ProjectSummary) searches such as Find or FindAll, using it as
    ''' project.List.Find(ProjectSummary.FindByLayerId(id)). The lambda captures LayerId and
    ''' compares it with each candidate's LayerId property, so it reads the current field value, not
    ''' the row.
    ''' </summary>
    Shared Function FindByLayerId(ByVal LayerId As Guid) As Predicate(Of ProjectSummary)

        Return Function(ByVal ProjectSummary2 As ProjectSummary)
                   Return ProjectSummary2.LayerId = LayerId
               End Function

    End Function

#Region "CopyDataRow"

    ''' <summary>
    ''' Replaces this summary's row contents with those of another summary's row, then reloads the
    ''' fields from the result. OverwriteIfNull is forwarded unchanged to dbMisc.CopyDataRow.
    ''' </summary>
    Public Sub Copy(ByVal ProjectSummary As ProjectSummary, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' SummaryId is saved before the copy because the reload afterwards replaces the field
            ' with whatever the copied row now holds.
            Dim SummaryIdT As Guid = SummaryId

            dbMisc.CopyDataRow(ProjectSummary.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            ' With KeepKey, only SummaryId is restored. ProjectId keeps the value loaded after the
            ' copy, and UpdateRowKeys writes both of these keys back to the row. Without KeepKey,
            ' this object and the source end up with the same SummaryId.
            If KeepKey Then
                SummaryId = SummaryIdT
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'CopyDataRow

#Region "SetDataSource"

    ''' <summary>
    ''' Sets the data source on both the field and the row in one step. It writes the single column
    ''' directly instead of calling UpdateRow, so other fields not yet pushed to the row stay
    ''' unwritten.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)

        Try

            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'SetDataSource

#Region "Delete"

    ''' <summary>
    ''' Calls DataRow.Delete, which under ADO.NET removes a row still in the Added state and
    ''' otherwise marks it Deleted. The object keeps its field values and its reference to the row.
    ''' Further reads or writes through that row can then throw, and those exceptions are shown as
    ''' message boxes.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'Delete

#Region "Load"

    ''' <summary>
    ''' Rebinds this object to the given row first, so later UpdateRow, UpdateRowKeys, SetDataSource
    ''' and Delete calls act on it. It then reads every column through Strings.nz, with Guid.Empty
    ''' as the second argument for the id columns and -999 for the numeric ones. If a column is
    ''' missing, the exception stops the reads at that point. The fields before it are updated, and
    ''' the fields after it keep their old values.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            Me.DataRow = DataRow

            ProjectId = Strings.nz(DataRow("ProjectId"), Guid.Empty)
            SummaryId = Strings.nz(DataRow("SummaryId"), Guid.Empty)
            LayerId = Strings.nz(DataRow("LayerId"), Guid.Empty)

            SoilTypeId = Strings.nz(DataRow("SoilTypeId"), -999)

            MCLB = Strings.nz(DataRow("MCLB"), -999)
            MCBE = Strings.nz(DataRow("MCBE"), -999)
            MCUB = Strings.nz(DataRow("MCUB"), -999)

            BDenLB = Strings.nz(DataRow("BDenLB"), -999)
            BDenBE = Strings.nz(DataRow("BDenBE"), -999)
            BDenUB = Strings.nz(DataRow("BDenUB"), -999)

            UWLB = Strings.nz(DataRow("UWLB"), -999)
            UWBE = Strings.nz(DataRow("UWBE"), -999)
            UWUB = Strings.nz(DataRow("UWUB"), -999)

            DS = Strings.nz(DataRow("DS"), -999)

            RelativeDensityLB = Strings.nz(DataRow("RelativeDensityLB"), -999)
            RelativeDensityBE = Strings.nz(DataRow("RelativeDensityBE"), -999)
            RelativeDensityUB = Strings.nz(DataRow("RelativeDensityUB"), -999)

            FrictionAngleLB = Strings.nz(DataRow("FrictionAngleLB"), -999)
            FrictionAngleBE = Strings.nz(DataRow("FrictionAngleBE"), -999)
            FrictionAngleUB = Strings.nz(DataRow("FrictionAngleUB"), -999)

            UndrainedShearStrengthLB = Strings.nz(DataRow("UndrainedShearStrengthLB"), -999)
            UndrainedShearStrengthBE = Strings.nz(DataRow("UndrainedShearStrengthBE"), -999)
            UndrainedShearStrengthUB = Strings.nz(DataRow("UndrainedShearStrengthUB"), -999)

            SmallStrainShearModulusLB = Strings.nz(DataRow("SmallStrainShearModulusLB"), -999)
            SmallStrainShearModulusBE = Strings.nz(DataRow("SmallStrainShearModulusBE"), -999)
            SmallStrainShearModulusUB = Strings.nz(DataRow("SmallStrainShearModulusUB"), -999)

            EPS50BE = Strings.nz(DataRow("EPS50BE"), -999)
            EPS50LB = Strings.nz(DataRow("EPS50LB"), -999)
            EPS50UB = Strings.nz(DataRow("EPS50UB"), -999)

            C0BE = Strings.nz(DataRow("C0BE"), -999)
            C1BE = Strings.nz(DataRow("C1BE"), -999)
            C2BE = Strings.nz(DataRow("C2BE"), -999)

            ALB = Strings.nz(DataRow("ALB"), -999)
            BLB = Strings.nz(DataRow("BLB"), -999)
            ABE = Strings.nz(DataRow("ABE"), -999)
            BBE = Strings.nz(DataRow("BBE"), -999)
            AUB = Strings.nz(DataRow("AUB"), -999)
            BUB = Strings.nz(DataRow("BUB"), -999)

            NkLB = Strings.nz(DataRow("NkLB"), -999)
            NkBE = Strings.nz(DataRow("NkBE"), -999)
            NkUB = Strings.nz(DataRow("NkUB"), -999)

            DataSourceId = Strings.nz(DataRow("DataSourceId"), Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'Load

#Region "UpdateRow"

    ''' <summary>
    ''' Writes only the ProjectId and SummaryId columns, leaving every other column as it is. Copy
    ''' uses it to restore the saved key without overwriting the freshly copied values.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            DataRow("ProjectId") = Strings.nulv(ProjectId, Guid.Empty)
            DataRow("SummaryId") = Strings.nulv(SummaryId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Pushes every field into its column, mirroring Load column for column with the same second
    ''' arguments. The constructors call it before adding a new row. Other callers must call it
    ''' after changing properties, or the row, and anything saved from the dataset, will not see the
    ''' changes. An exception on any column stops the writes there, so the columns before it are
    ''' written and the later ones are not.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("ProjectId") = Strings.nulv(ProjectId, Guid.Empty)
            DataRow("SummaryId") = Strings.nulv(SummaryId, Guid.Empty)
            DataRow("LayerId") = Strings.nulv(LayerId, Guid.Empty)

            DataRow("SoilTypeId") = Strings.nulv(SoilTypeId, -999)

            DataRow("MCLB") = Strings.nulv(MCLB, -999)
            DataRow("MCBE") = Strings.nulv(MCBE, -999)
            DataRow("MCUB") = Strings.nulv(MCUB, -999)

            DataRow("BDenLB") = Strings.nulv(BDenLB, -999)
            DataRow("BDenBE") = Strings.nulv(BDenBE, -999)
            DataRow("BDenUB") = Strings.nulv(BDenUB, -999)

            DataRow("UWLB") = Strings.nulv(UWLB, -999)
            DataRow("UWBE") = Strings.nulv(UWBE, -999)
            DataRow("UWUB") = Strings.nulv(UWUB, -999)

            DataRow("DS") = Strings.nulv(DS, -999)

            DataRow("RelativeDensityLB") = Strings.nulv(RelativeDensityLB, -999)
            DataRow("RelativeDensityBE") = Strings.nulv(RelativeDensityBE, -999)
            DataRow("RelativeDensityUB") = Strings.nulv(RelativeDensityUB, -999)

            DataRow("FrictionAngleLB") = Strings.nulv(FrictionAngleLB, -999)
            DataRow("FrictionAngleBE") = Strings.nulv(FrictionAngleBE, -999)
            DataRow("FrictionAngleUB") = Strings.nulv(FrictionAngleUB, -999)

            DataRow("UndrainedShearStrengthLB") = Strings.nulv(UndrainedShearStrengthLB, -999)
            DataRow("UndrainedShearStrengthBE") = Strings.nulv(UndrainedShearStrengthBE, -999)
            DataRow("UndrainedShearStrengthUB") = Strings.nulv(UndrainedShearStrengthUB, -999)

            DataRow("SmallStrainShearModulusLB") = Strings.nulv(SmallStrainShearModulusLB, -999)
            DataRow("SmallStrainShearModulusBE") = Strings.nulv(SmallStrainShearModulusBE, -999)
            DataRow("SmallStrainShearModulusUB") = Strings.nulv(SmallStrainShearModulusUB, -999)

            DataRow("EPS50BE") = Strings.nulv(EPS50BE, -999)
            DataRow("EPS50LB") = Strings.nulv(EPS50LB, -999)
            DataRow("EPS50UB") = Strings.nulv(EPS50UB, -999)

            DataRow("C0BE") = Strings.nulv(C0BE, -999)
            DataRow("C1BE") = Strings.nulv(C1BE, -999)
            DataRow("C2BE") = Strings.nulv(C2BE, -999)

            DataRow("ALB") = Strings.nulv(ALB, -999)
            DataRow("BLB") = Strings.nulv(BLB, -999)
            DataRow("ABE") = Strings.nulv(ABE, -999)
            DataRow("BBE") = Strings.nulv(BBE, -999)
            DataRow("AUB") = Strings.nulv(AUB, -999)
            DataRow("BUB") = Strings.nulv(BUB, -999)

            DataRow("NkLB") = Strings.nulv(NkLB, -999)
            DataRow("NkBE") = Strings.nulv(NkBE, -999)
            DataRow("NkUB") = Strings.nulv(NkUB, -999)

            DataRow("DataSourceId") = Strings.nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region 'UpdateRow

#End Region 'Methods

End Class
