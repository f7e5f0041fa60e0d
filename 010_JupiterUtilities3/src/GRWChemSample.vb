' Holds one groundwater chemistry sample row from the JUPITER data set as typed properties, linked
' to a parent Borehole and to lists of child analyses and sample remarks. The constructors bind
' the object to a DataRow, either an existing one or a new one they create and add to the sample
' table. Load copies each column into its property, passing -999, an empty string, Guid.Empty or
' 1/1/1900 as the fallback argument to the Strings helpers, and then builds the children from the
' row's child relations. UpdateRow writes the properties back into the same DataRow, and
' JupiterObj copies the row into a PCJupiterXLProd export object. The shared Find functions return
' predicates that match samples by GUID, laboratory, report number and sample day, and Option
' Compare Text makes every string comparison in this file ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports JupiterUtilities3.JupiterMdbDataSet
Imports JupiterUtilities3.WebReportMdbDataSet
Imports Utilities
Imports JupiterUtilities3.WebReportTable
''' <summary>
''' Represents a Ground Water Chemistry sample inside JUPITER.
''' </summary>
Partial Public Class GRWChemSample
    Inherits JupiterObject

#Region "Fields and properties of a GRWChemSample exactly like in the JUPITER database"
    ''' <summary>
    ''' Each column has a public backing field beside a property whose accessors only get and set
    ''' that field, so other code may write either one with the same effect. Load and UpdateRow go
    ''' through the properties.
    ''' </summary>
    Public _GUID_BOREHOLE As System.Guid
    Public Property GUID_BOREHOLE() As System.Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As System.Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property
    ''' <summary>
    ''' Load reads numeric columns like this one with -999 as the fallback argument, and UpdateRow
    ''' writes them with the same -999. Anyone adding a column should keep the two methods' fallback
    ''' values in step.
    ''' </summary>
    Public _BOREHOLEID As Long
    Public Property BOREHOLEID() As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    Public _BOREHOLENO As String
    Public Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property
    ''' <summary>
    ''' GUID columns go through Strings.ngz in Load and Strings.nulv in UpdateRow, with Guid.Empty
    ''' as the fallback in both.
    ''' </summary>
    Public _GUID_INTAKE As System.Guid
    Public Property GUID_INTAKE() As System.Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(value As System.Guid)
            _GUID_INTAKE = value
        End Set
    End Property
    Public _INTAKEID As Long
    Public Property INTAKEID() As Long
        Get
            Return _INTAKEID
        End Get
        Set(value As Long)
            _INTAKEID = value
        End Set
    End Property
    Public _INTAKENO As Long
    Public Property INTAKENO() As Long
        Get
            Return _INTAKENO
        End Get
        Set(value As Long)
            _INTAKENO = value
        End Set
    End Property
    Public _GUID_OUTTAKE As System.Guid
    Public Property GUID_OUTTAKE() As System.Guid
        Get
            Return _GUID_OUTTAKE
        End Get
        Set(value As System.Guid)
            _GUID_OUTTAKE = value
        End Set
    End Property
    Public _OUTTAKEID As Long
    Public Property OUTTAKEID() As Long
        Get
            Return _OUTTAKEID
        End Get
        Set(value As Long)
            _OUTTAKEID = value
        End Set
    End Property
    Public _OUTTAKENO As Long
    Public Property OUTTAKENO() As Long
        Get
            Return _OUTTAKENO
        End Get
        Set(value As Long)
            _OUTTAKENO = value
        End Set
    End Property
    ''' <summary>
    ''' Unique key of the sample. FindByGuid matches on it, the Guid constructor sets it from its
    ''' argument after Load, and Load also copies the row's value into GUIDORG.
    ''' </summary>
    Public _GUID As System.Guid
    Public Property GUID() As System.Guid
        Get
            Return Me._GUID
        End Get
        Set(value As System.Guid)
            Me._GUID = value
        End Set
    End Property
    ''' <summary>
    ''' JupiterReportNo passes this value as the fallback argument when it reads the laboratory
    ''' reference text.
    ''' </summary>
    Public _SAMPLEID As Long
    Public Property SAMPLEID() As Long
        Get
            Return _SAMPLEID
        End Get
        Set(value As Long)
            _SAMPLEID = value
        End Set
    End Property
    Public _TOP As Double
    Public Property [TOP]() As Double
        Get
            Return _TOP
        End Get
        Set(value As Double)
            _TOP = value
        End Set
    End Property
    Public _BOTTOM As Double
    Public Property [BOTTOM]() As Double
        Get
            Return _BOTTOM
        End Get
        Set(value As Double)
            _BOTTOM = value
        End Set
    End Property
    ''' <summary>
    ''' FindByReportNo and FindByDate compare this at day resolution. Load and UpdateRow pass
    ''' 1/1/1900 as its fallback, as they do for every Date column.
    ''' </summary>
    Public _SAMPLEDATE As Date
    Public Property SAMPLEDATE() As Date
        Get
            Return _SAMPLEDATE
        End Get
        Set(value As Date)
            _SAMPLEDATE = value
        End Set
    End Property
    Public _PROJECT As String
    Public Property PROJECT() As String
        Get
            Return _PROJECT
        End Get
        Set(value As String)
            _PROJECT = value
        End Set
    End Property
    ''' <summary>
    ''' Laboratory code that FindByReportNo and FindByDate compare against their Integer argument.
    ''' </summary>
    Public _LABORATORY As Long
    Public Property LABORATORY() As Long
        Get
            Return _LABORATORY
        End Get
        Set(value As Long)
            _LABORATORY = value
        End Set
    End Property
    ''' <summary>
    ''' Laboratory reference text from which JupiterReportNo derives the report number, using the
    ''' part after the first colon.
    ''' </summary>
    Public _LABORATORIYREFNO As String
    Public Property LABORATORIYREFNO() As String
        Get
            Return _LABORATORIYREFNO
        End Get
        Set(value As String)
            _LABORATORIYREFNO = value
        End Set
    End Property
    Public _PURPOSE As Long
    Public Property PURPOSE() As Long
        Get
            Return _PURPOSE
        End Get
        Set(value As Long)
            _PURPOSE = value
        End Set
    End Property
    Public _EXTENT As Long
    Public Property EXTENT() As Long
        Get
            Return _EXTENT
        End Get
        Set(value As Long)
            _EXTENT = value
        End Set
    End Property
    Public _CAUSE As String
    Public Property CAUSE() As String
        Get
            Return _CAUSE
        End Get
        Set(value As String)
            _CAUSE = value
        End Set
    End Property
    Public _SOURCETYPE As Long
    Public Property SOURCETYPE() As Long
        Get
            Return _SOURCETYPE
        End Get
        Set(value As Long)
            _SOURCETYPE = value
        End Set
    End Property
    Public _WATERTYPE As Long
    Public Property WATERTYPE() As Long
        Get
            Return _WATERTYPE
        End Get
        Set(value As Long)
            _WATERTYPE = value
        End Set
    End Property
    Public _REMARK As String
    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property
    Public _SAMPLELOCALITY As String
    Public Property SAMPLELOCALITY() As String
        Get
            Return _SAMPLELOCALITY
        End Get
        Set(value As String)
            _SAMPLELOCALITY = value
        End Set
    End Property
    Public _SUMCATIONSCALCULATED As Double
    Public Property SUMCATIONSCALCULATED() As Double
        Get
            Return _SUMCATIONSCALCULATED
        End Get
        Set(value As Double)
            _SUMCATIONSCALCULATED = value
        End Set
    End Property
    ''' <summary>
    ''' The column name strings used in Load, UpdateRow and JupiterObj must match this name exactly
    ''' as the table spells it, or the lookups fail.
    ''' </summary>
    Public _SUMANOINSCALCULATED As Double
    Public Property SUMANOINSCALCULATED() As Double
        Get
            Return _SUMANOINSCALCULATED
        End Get
        Set(value As Double)
            _SUMANOINSCALCULATED = value
        End Set
    End Property
    Public _PREPROCESSING As Long
    Public Property PREPROCESSING() As Long
        Get
            Return _PREPROCESSING
        End Get
        Set(value As Long)
            _PREPROCESSING = value
        End Set
    End Property
    Public _SAMPLEDBY As String
    Public Property SAMPLEDBY() As String
        Get
            Return _SAMPLEDBY
        End Get
        Set(value As String)
            _SAMPLEDBY = value
        End Set
    End Property
    Public _CLIENT As Long
    Public Property CLIENT() As Long
        Get
            Return _CLIENT
        End Get
        Set(value As Long)
            _CLIENT = value
        End Set
    End Property
    Public _CLIENTNAME As String
    Public Property CLIENTNAME() As String
        Get
            Return _CLIENTNAME
        End Get
        Set(value As String)
            _CLIENTNAME = value
        End Set
    End Property
    Public _SAMPLEREPORTDATE As Date
    Public Property SAMPLEREPORTDATE() As Date
        Get
            Return _SAMPLEREPORTDATE
        End Get
        Set(value As Date)
            _SAMPLEREPORTDATE = value
        End Set
    End Property
    Public _VALIDATEDBY As String
    Public Property VALIDATEDBY() As String
        Get
            Return _VALIDATEDBY
        End Get
        Set(value As String)
            _VALIDATEDBY = value
        End Set
    End Property
    Public _CLEANINGSTART As Date
    Public Property CLEANINGSTART() As Date
        Get
            Return _CLEANINGSTART
        End Get
        Set(value As Date)
            _CLEANINGSTART = value
        End Set
    End Property
    Public _CLEANINGEND As Date
    Public Property CLEANINGEND() As Date
        Get
            Return _CLEANINGEND
        End Get
        Set(value As Date)
            _CLEANINGEND = value
        End Set
    End Property
    Public _CLEANINGYIELD As Double
    Public Property CLEANINGYIELD() As Double
        Get
            Return _CLEANINGYIELD
        End Get
        Set(value As Double)
            _CLEANINGYIELD = value
        End Set
    End Property
    Public _PARTOFSAMPLEID As Long
    Public Property PARTOFSAMPLEID() As Long
        Get
            Return _PARTOFSAMPLEID
        End Get
        Set(value As Long)
            _PARTOFSAMPLEID = value
        End Set
    End Property
    Public _AMOUNT As Double
    Public Property AMOUNT() As Double
        Get
            Return _AMOUNT
        End Get
        Set(value As Double)
            _AMOUNT = value
        End Set
    End Property
    Public _RESAMPLESTATUS As Long
    Public Property RESAMPLESTATUS() As Long
        Get
            Return _RESAMPLESTATUS
        End Get
        Set(value As Long)
            _RESAMPLESTATUS = value
        End Set
    End Property
    Public _UNIT As Long
    Public Property UNIT() As Long
        Get
            Return _UNIT
        End Get
        Set(value As Long)
            _UNIT = value
        End Set
    End Property
    Public _PREVIOUSSAMPLEID As Long
    Public Property PREVIOUSSAMPLEID() As Long
        Get
            Return _PREVIOUSSAMPLEID
        End Get
        Set(value As Long)
            _PREVIOUSSAMPLEID = value
        End Set
    End Property
    Public _QUALITYCONTROL As Long
    Public Property QUALITYCONTROL() As Long
        Get
            Return _QUALITYCONTROL
        End Get
        Set(value As Long)
            _QUALITYCONTROL = value
        End Set
    End Property
    Public _LABREFERENCENAME As String
    Public Property LABREFERENCENAME() As String
        Get
            Return _LABREFERENCENAME
        End Get
        Set(value As String)
            _LABREFERENCENAME = value
        End Set
    End Property

    Public _GUID_PROJECTPHASE As System.Guid
    Public Property GUID_PROJECTPHASE() As System.Guid
        Get
            Return _GUID_PROJECTPHASE
        End Get
        Set(value As System.Guid)
            _GUID_PROJECTPHASE = value
        End Set
    End Property
    Public _PROJECTPHASE As Long
    Public Property PROJECTPHASE() As Long
        Get
            Return _PROJECTPHASE
        End Get
        Set(value As Long)
            _PROJECTPHASE = value
        End Set
    End Property
    Public _LABORATORYRECEIVEDDATE As Date
    Public Property LABORATORYRECEIVEDDATE() As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(value As Date)
            _LABORATORYRECEIVEDDATE = value
        End Set
    End Property
    Public _SAMPLINGFIRM As Long
    Public Property SAMPLINGFIRM() As Long
        Get
            Return _SAMPLINGFIRM
        End Get
        Set(value As Long)
            _SAMPLINGFIRM = value
        End Set
    End Property
    Public _SAMPLINGEQUIPMENT As Long
    Public Property SAMPLINGEQUIPMENT() As Long
        Get
            Return _SAMPLINGEQUIPMENT
        End Get
        Set(value As Long)
            _SAMPLINGEQUIPMENT = value
        End Set
    End Property
    Public _SAMPLESTATUS As Long
    Public Property SAMPLESTATUS() As Long
        Get
            Return _SAMPLESTATUS
        End Get
        Set(value As Long)
            _SAMPLESTATUS = value
        End Set
    End Property
    Public _SAMPLEQUALITYMARK As Long
    Public Property SAMPLEQUALITYMARK() As Long
        Get
            Return _SAMPLEQUALITYMARK
        End Get
        Set(value As Long)
            _SAMPLEQUALITYMARK = value
        End Set
    End Property
    Public _SAMPLESTATUSUSER As String
    Public Property SAMPLESTATUSUSER() As String
        Get
            Return _SAMPLESTATUSUSER
        End Get
        Set(value As String)
            _SAMPLESTATUSUSER = value
        End Set
    End Property
    Public _SAMPLESTATUSDATE As Date
    Public Property SAMPLESTATUSDATE() As Date
        Get
            Return _SAMPLESTATUSDATE
        End Get
        Set(value As Date)
            _SAMPLESTATUSDATE = value
        End Set
    End Property
    Public _DATAOWNER As String
    Public Property DATAOWNER() As String
        Get
            Return _DATAOWNER
        End Get
        Set(value As String)
            _DATAOWNER = value
        End Set
    End Property
    ''' <summary>
    ''' Like every Date property, this is loaded and written with 1/1/1900 as the fallback. Nothing
    ''' in this file stamps INSERTDATE, UPDATEDATE or the user columns; callers set them.
    ''' </summary>
    Public _INSERTDATE As Date
    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public _UPDATEDATE As Date
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Public _INSERTUSER As String
    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public _UPDATEUSER As String
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property
#End Region
    'Parent Borehole
    Public Borehole As Borehole
    'Child references
    Public GRWChemAnalyses As New List(Of GRWChemAnalysis)
    ''' <summary>
    ''' Both child lists start empty and only Load fills them, with one entry per child row of the
    ''' matching relation. Nothing in this file removes entries or writes them back to rows.
    ''' </summary>
    Public GRWSampleRemarks As New List(Of GRWSampleRemark)

    ''' <summary>
    ''' Assigned only in Load, so it keeps the GUID read from the row even after GUID is changed. In
    ''' the Guid constructor it therefore holds the value Load read from the new row, not
    ''' JupiterGuid.
    ''' </summary>
    Public GUIDORG As Guid 'Needed for storing EDT


#Region "Constructors"
    ''' <summary>
    ''' Creates a sample with no Borehole and no DataRow. Load, UpdateRow and JupiterObj all read
    ''' DataRow, so a caller must assign one before using them.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Converts a JUPITER DataRow to a GRWChemSample object.
    ''' </summary>
    ''' <param name="DataRow">JUPITER DataRow to be converted.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Borehole As Borehole, ByVal DataRow As DataRow)
        ' Exceptions here are shown in a message box and swallowed, so the caller still gets an
        ' object, which may be only partly filled.
        Try
            Me.Borehole = Borehole
            ' DataRow must be set before Load runs. The object keeps this same row, so later
            ' UpdateRow calls write straight into it.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Makes an empty GRWChemSample object to a JUPITER row.
    ''' </summary>
    ''' <param name="Borehole">JUPITER borehole on which GRWChemSample is measured.</param>
    ''' <param name="JupiterGuid">Unique JUPITER key for this GRWChemSample</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Borehole As Borehole, ByVal JupiterGuid As System.Guid)
        ' The steps run in a fixed order. The constructor calls LoadEmpty for the sample table,
        ' creates a detached row from its schema and calls Load, which sets the properties from
        ' that new row. It then sets the two keys, pushes all properties back with UpdateRow, and
        ' only then adds the row to the table, so the row enters the table already holding its
        ' keys.
        Try
            Me.Borehole = Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwChemSample")
            Me.DataRow = Me.Borehole.JupiterDataSet.GrwChemSampleDataTab.NewRow
            Load(DataRow)
            ' The row is linked to its parent through the parent's GUID. Both keys are set after
            ' Load, which would otherwise overwrite them with the values it derives from the new
            ' row.
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid

            ' UpdateRow copies every property, including the two keys just set, into the
            ' still-detached row before Rows.Add attaches it to the table.
            UpdateRow()
            Me.Borehole.JupiterDataSet.GrwChemSampleDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads every column of DataRow into its property, then builds the child objects. A missing
    ''' column name throws inside the Try, which shows the error and skips the remaining assignments
    ''' and the children, so later properties keep their defaults.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Log As String = ""
        Try
            ' GUID columns go through Strings.ngz with Guid.Empty. All other columns go through
            ' Strings.nz with -999, an empty string or 1/1/1900 as the fallback, chosen by the
            ' property type.
            GUID_BOREHOLE = Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Strings.nz(DataRow("BOREHOLENO"), "")

            GUID_INTAKE = Strings.ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            INTAKEID = Strings.nz(DataRow("INTAKEID"), -999)
            INTAKENO = Strings.nz(DataRow("INTAKENO"), -999)

            GUID_OUTTAKE = Strings.ngz(DataRow("GUID_OUTTAKE"), Guid.Empty)
            OUTTAKEID = Strings.nz(DataRow("OUTTAKEID"), -999)
            OUTTAKENO = Strings.nz(DataRow("OUTTAKENO"), -999)

            GUID = Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' Records the loaded GUID before any caller can change GUID. UpdateRow and JupiterObj
            ' never use GUIDORG.
            GUIDORG = GUID
            SAMPLEID = Strings.nz(DataRow("SAMPLEID"), -999)
            ' TOP and BOTTOM are Double but get the same -999 fallback as the Long columns, so
            ' -999 can appear in depth values too.
            [TOP] = Strings.nz(DataRow("TOP"), -999)
            [BOTTOM] = Strings.nz(DataRow("BOTTOM"), -999)
            SAMPLEDATE = Strings.nz(DataRow("SAMPLEDATE"), #1/1/1900#)
            PROJECT = Strings.nz(DataRow("PROJECT"), "")
            LABORATORY = Strings.nz(DataRow("LABORATORY"), -999)
            LABORATORIYREFNO = Strings.nz(DataRow("LABORATORIYREFNO"), "")
            PURPOSE = Strings.nz(DataRow("PURPOSE"), -999)
            EXTENT = Strings.nz(DataRow("EXTENT"), -999)
            CAUSE = Strings.nz(DataRow("CAUSE"), "")
            SOURCETYPE = Strings.nz(DataRow("SOURCETYPE"), -999)
            WATERTYPE = Strings.nz(DataRow("WATERTYPE"), -999)
            REMARK = Strings.nz(DataRow("REMARK"), "")
            SAMPLELOCALITY = Strings.nz(DataRow("SAMPLELOCALITY"), "")
            SUMCATIONSCALCULATED = Strings.nz(DataRow("SUMCATIONSCALCULATED"), -999)
            SUMANOINSCALCULATED = Strings.nz(DataRow("SUMANOINSCALCULATED"), -999)
            PREPROCESSING = Strings.nz(DataRow("PREPROCESSING"), -999)
            SAMPLEDBY = Strings.nz(DataRow("SAMPLEDBY"), "")
            CLIENT = Strings.nz(DataRow("CLIENT"), -999)
            CLIENTNAME = Strings.nz(DataRow("CLIENTNAME"), "")
            SAMPLEREPORTDATE = Strings.nz(DataRow("SAMPLEREPORTDATE"), #1/1/1900#)
            VALIDATEDBY = Strings.nz(DataRow("VALIDATEDBY"), "")
            CLEANINGSTART = Strings.nz(DataRow("CLEANINGSTART"), #1/1/1900#)
            CLEANINGEND = Strings.nz(DataRow("CLEANINGEND"), #1/1/1900#)
            CLEANINGYIELD = Strings.nz(DataRow("CLEANINGYIELD"), -999)
            PARTOFSAMPLEID = Strings.nz(DataRow("PARTOFSAMPLEID"), -999)
            AMOUNT = Strings.nz(DataRow("AMOUNT"), -999)
            RESAMPLESTATUS = Strings.nz(DataRow("RESAMPLESTATUS"), -999)
            UNIT = Strings.nz(DataRow("UNIT"), -999)
            PREVIOUSSAMPLEID = Strings.nz(DataRow("PREVIOUSSAMPLEID"), -999)
            QUALITYCONTROL = Strings.nz(DataRow("QUALITYCONTROL"), -999)
            LABREFERENCENAME = Strings.nz(DataRow("LABREFERENCENAME"), "")

            GUID_PROJECTPHASE = Strings.ngz(DataRow("GUID_PROJECTPHASE"), Guid.Empty)
            PROJECTPHASE = Strings.nz(DataRow("PROJECTPHASE"), -999)

            LABORATORYRECEIVEDDATE = Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            SAMPLINGFIRM = Strings.nz(DataRow("SAMPLINGFIRM"), -999)
            SAMPLINGEQUIPMENT = Strings.nz(DataRow("SAMPLINGEQUIPMENT"), -999)
            SAMPLESTATUS = Strings.nz(DataRow("SAMPLESTATUS"), -999)
            SAMPLEQUALITYMARK = Strings.nz(DataRow("SAMPLEQUALITYMARK"), -999)
            SAMPLESTATUSUSER = Strings.nz(DataRow("SAMPLESTATUSUSER"), "")
            SAMPLESTATUSDATE = Strings.nz(DataRow("SAMPLESTATUSDATE"), #1/1/1900#)
            DATAOWNER = Strings.nz(DataRow("DATAOWNER"), "")
            INSERTDATE = Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Strings.nz(DataRow("UPDATEUSER"), "")
            'Fill children
            For Each ChildRow As DataRow In DataRow.GetChildRows("GRWChemAnalyses")
                ' Each child row under the GRWChemAnalyses relation becomes one analysis object
                ' constructed with this sample as parent. The list is appended to, not cleared, so
                ' Load runs once per object, from a constructor.
                GRWChemAnalyses.Add(New GRWChemAnalysis(Me, ChildRow))
            Next
            ' Remarks follow the same pattern through the GRWSampleRemarks relation.
            For Each ChildRow As DataRow In DataRow.GetChildRows("GRWSampleRemarks")
                GRWSampleRemarks.Add(New GRWSampleRemark(Me, ChildRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Update row in JUPITER"
    ''' <summary>
    ''' Writes every property back into DataRow, column by column, with the same fallback value Load
    ''' passes for that column, so Load and UpdateRow apply one rule per column. It touches only
    ''' this row: the child lists and GUIDORG are not written. A failure, such as a missing column
    ''' or a value the column type rejects, shows a message box and leaves every later column
    ''' unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Log As String = ""
        Try
            DataRow("GUID_BOREHOLE") = Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Strings.nulv(BOREHOLENO, "")
            DataRow("GUID_INTAKE") = Strings.nulv(GUID_INTAKE, Guid.Empty)
            DataRow("INTAKEID") = Strings.nulv(INTAKEID, -999)
            DataRow("INTAKENO") = Strings.nulv(INTAKENO, -999)

            DataRow("GUID_OUTTAKE") = Strings.nulv(GUID_OUTTAKE, Guid.Empty)
            DataRow("OUTTAKEID") = Strings.nulv(OUTTAKEID, -999)
            DataRow("OUTTAKENO") = Strings.nulv(OUTTAKENO, -999)

            ' GUID is written like any other column, so changing the property and calling
            ' UpdateRow changes the row's key while GUIDORG still holds the loaded one.
            DataRow("GUID") = Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = Strings.nulv(SAMPLEID, -999)
            DataRow("TOP") = Strings.nulv([TOP], -999)
            DataRow("BOTTOM") = Strings.nulv([BOTTOM], -999)
            DataRow("SAMPLEDATE") = Strings.nulv(SAMPLEDATE, #1/1/1900#)
            DataRow("PROJECT") = Strings.nulv(PROJECT, "")
            DataRow("LABORATORY") = Strings.nulv(LABORATORY, -999)
            DataRow("LABORATORIYREFNO") = Strings.nulv(LABORATORIYREFNO, "")
            DataRow("PURPOSE") = Strings.nulv(PURPOSE, -999)
            DataRow("EXTENT") = Strings.nulv(EXTENT, -999)
            DataRow("CAUSE") = Strings.nulv(CAUSE, "")
            DataRow("SOURCETYPE") = Strings.nulv(SOURCETYPE, -999)
            DataRow("WATERTYPE") = Strings.nulv(WATERTYPE, -999)
            DataRow("REMARK") = Strings.nulv(REMARK, "")
            DataRow("SAMPLELOCALITY") = Strings.nulv(SAMPLELOCALITY, "")
            DataRow("SUMCATIONSCALCULATED") = Strings.nulv(SUMCATIONSCALCULATED, -999)
            DataRow("SUMANOINSCALCULATED") = Strings.nulv(SUMANOINSCALCULATED, -999)
            DataRow("PREPROCESSING") = Strings.nulv(PREPROCESSING, -999)
            DataRow("SAMPLEDBY") = Strings.nulv(SAMPLEDBY, "")
            DataRow("CLIENT") = Strings.nulv(CLIENT, -999)
            DataRow("CLIENTNAME") = Strings.nulv(CLIENTNAME, "")
            DataRow("SAMPLEREPORTDATE") = Strings.nulv(SAMPLEREPORTDATE, #1/1/1900#)
            DataRow("VALIDATEDBY") = Strings.nulv(VALIDATEDBY, "")

            DataRow("CLEANINGSTART") = Strings.nulv(CLEANINGSTART, #1/1/1900#)
            DataRow("CLEANINGEND") = Strings.nulv(CLEANINGEND, #1/1/1900#)
            DataRow("CLEANINGYIELD") = Strings.nulv(CLEANINGYIELD, -999)
            DataRow("PARTOFSAMPLEID") = Strings.nulv(PARTOFSAMPLEID, -999)
            DataRow("AMOUNT") = Strings.nulv(AMOUNT, -999)
            DataRow("RESAMPLESTATUS") = Strings.nulv(RESAMPLESTATUS, -999)
            DataRow("UNIT") = Strings.nulv(UNIT, -999)
            DataRow("PREVIOUSSAMPLEID") = Strings.nulv(PREVIOUSSAMPLEID, -999)
            DataRow("QUALITYCONTROL") = Strings.nulv(QUALITYCONTROL, -999)
            DataRow("LABREFERENCENAME") = Strings.nulv(LABREFERENCENAME, "")

            DataRow("GUID_PROJECTPHASE") = Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow("PROJECTPHASE") = Strings.nulv(PROJECTPHASE, -999)

            DataRow("LABORATORYRECEIVEDDATE") = Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("SAMPLINGFIRM") = Strings.nulv(SAMPLINGFIRM, -999)
            DataRow("SAMPLINGEQUIPMENT") = Strings.nulv(SAMPLINGEQUIPMENT, -999)
            DataRow("SAMPLESTATUS") = Strings.nulv(SAMPLESTATUS, -999)
            DataRow("SAMPLEQUALITYMARK") = Strings.nulv(SAMPLEQUALITYMARK, -999)
            DataRow("SAMPLESTATUSUSER") = Strings.nulv(SAMPLESTATUSUSER, "")
            DataRow("SAMPLESTATUSDATE") = Strings.nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow("DATAOWNER") = Strings.nulv(DATAOWNER, "")
            DataRow("INSERTDATE") = Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region


#Region "Update to JUPITER XML class"
    ''' <summary>
    ''' Builds the export object straight from DataRow, not from the properties, so property changes
    ''' appear only after UpdateRow has copied them into the row. A column is copied only when the
    ''' table has it and its value is not DBNull; otherwise the export field keeps its default.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwchemsample
        ' DT is read from DataRow before the Try, so a sample without a DataRow raises its
        ' exception here instead of returning Nothing.
        Dim DT As DataTable = DataRow.Table
        Dim RowObj As New PCJupiterXLProd.grwchemsample
        Try
            'Fill the new object with data from the row
            With RowObj
                ' In each single-line If, the statements joined by a colon belong to the innermost
                ' Then, so a value and its Specified flag are set together, and only when the
                ' column exists and holds a value. GUID columns are exported as their ToString
                ' text.
                If DT.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow("GUID_BOREHOLE")) Then .guidBorehole = DataRow("GUID_BOREHOLE").ToString
                ' Numeric values go through CLng or CDbl. A value that does not convert throws,
                ' and the whole call then returns Nothing.
                If DT.Columns.Contains("BOREHOLEID") Then If Not IsDBNull(DataRow("BOREHOLEID")) Then .boreholeid = CLng(DataRow("BOREHOLEID")) : .boreholeidSpecified = True
                ' Text columns are trimmed with Trim on the way out; REMARK is the one text column
                ' copied without Trim.
                If DT.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO")) Then .boreholeno = Trim(DataRow("BOREHOLENO"))
                If DT.Columns.Contains("GUID_INTAKE") Then If Not IsDBNull(DataRow("GUID_INTAKE")) Then .guidIntake = DataRow("GUID_INTAKE").ToString
                If DT.Columns.Contains("INTAKEID") Then If Not IsDBNull(DataRow("INTAKEID")) Then .intakeid = CLng(DataRow("INTAKEID")) : .intakeidSpecified = True
                If DT.Columns.Contains("INTAKENO") Then If Not IsDBNull(DataRow("INTAKENO")) Then .intakeno = CLng(DataRow("INTAKENO")) : .intakenoSpecified = True
                If DT.Columns.Contains("GUID_OUTTAKE") Then If Not IsDBNull(DataRow("GUID_OUTTAKE")) Then .guidOuttake = DataRow("GUID_OUTTAKE").ToString
                If DT.Columns.Contains("OUTTAKEID") Then If Not IsDBNull(DataRow("OUTTAKEID")) Then .outtakeid = CLng(DataRow("OUTTAKEID")) : .outtakeidSpecified = True
                If DT.Columns.Contains("OUTTAKENO") Then If Not IsDBNull(DataRow("OUTTAKENO")) Then .outtakeno = CLng(DataRow("OUTTAKENO")) : .outtakenoSpecified = True
                ' The exported key is the row's current GUID column, not GUIDORG.
                If DT.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID")) Then .guid = DataRow("GUID").ToString
                If DT.Columns.Contains("SAMPLEID") Then If Not IsDBNull(DataRow("SAMPLEID")) Then .sampleid = CLng(DataRow("SAMPLEID")) : .sampleidSpecified = True
                If DT.Columns.Contains("TOP") Then If Not IsDBNull(DataRow("TOP")) Then .top = CDbl(DataRow("TOP")) : .topSpecified = True
                If DT.Columns.Contains("BOTTOM") Then If Not IsDBNull(DataRow("BOTTOM")) Then .bottom = CDbl(DataRow("BOTTOM")) : .bottomSpecified = True
                If DT.Columns.Contains("SAMPLEDATE") Then If Not IsDBNull(DataRow("SAMPLEDATE")) Then .sampledate = CDate(DataRow("SAMPLEDATE"))
                If DT.Columns.Contains("PROJECT") Then If Not IsDBNull(DataRow("PROJECT")) Then .project = Trim(DataRow("PROJECT"))
                If DT.Columns.Contains("LABORATORY") Then If Not IsDBNull(DataRow("LABORATORY")) Then .laboratory = CLng(DataRow("LABORATORY")) : .laboratorySpecified = True
                If DT.Columns.Contains("LABORATORIYREFNO") Then If Not IsDBNull(DataRow("LABORATORIYREFNO")) Then .laboratoriyrefno = Trim(DataRow("LABORATORIYREFNO"))
                If DT.Columns.Contains("PURPOSE") Then If Not IsDBNull(DataRow("PURPOSE")) Then .purpose = CLng(DataRow("PURPOSE")) : .purposeSpecified = True
                If DT.Columns.Contains("EXTENT") Then If Not IsDBNull(DataRow("EXTENT")) Then .extent = CLng(DataRow("EXTENT")) : .extentSpecified = True
                If DT.Columns.Contains("CAUSE") Then If Not IsDBNull(DataRow("CAUSE")) Then .cause = Trim(DataRow("CAUSE"))
                If DT.Columns.Contains("SOURCETYPE") Then If Not IsDBNull(DataRow("SOURCETYPE")) Then .sourcetype = CLng(DataRow("SOURCETYPE")) : .sourcetypeSpecified = True
                If DT.Columns.Contains("WATERTYPE") Then If Not IsDBNull(DataRow("WATERTYPE")) Then .watertype = CLng(DataRow("WATERTYPE")) : .watertypeSpecified = True
                If DT.Columns.Contains("REMARK") Then If Not IsDBNull(DataRow("REMARK")) Then .remark = DataRow("REMARK")
                If DT.Columns.Contains("SAMPLELOCALITY") Then If Not IsDBNull(DataRow("SAMPLELOCALITY")) Then .samplelocality = Trim(DataRow("SAMPLELOCALITY"))
                If DT.Columns.Contains("SUMCATIONSCALCULATED") Then If Not IsDBNull(DataRow("SUMCATIONSCALCULATED")) Then .sumcationscalculated = CDbl(DataRow("SUMCATIONSCALCULATED")) : .sumcationscalculatedSpecified = True
                If DT.Columns.Contains("SUMANOINSCALCULATED") Then If Not IsDBNull(DataRow("SUMANOINSCALCULATED")) Then .sumanoinscalculated = CDbl(DataRow("SUMANOINSCALCULATED")) : .sumanoinscalculatedSpecified = True
                If DT.Columns.Contains("PREPROCESSING") Then If Not IsDBNull(DataRow("PREPROCESSING")) Then .preprocessing = CLng(DataRow("PREPROCESSING")) : .preprocessingSpecified = True
                If DT.Columns.Contains("SAMPLEDBY") Then If Not IsDBNull(DataRow("SAMPLEDBY")) Then .sampledby = Trim(DataRow("SAMPLEDBY"))
                If DT.Columns.Contains("CLIENT") Then If Not IsDBNull(DataRow("CLIENT")) Then .client = CLng(DataRow("CLIENT")) : .clientSpecified = True
                If DT.Columns.Contains("CLIENTNAME") Then If Not IsDBNull(DataRow("CLIENTNAME")) Then .clientname = Trim(DataRow("CLIENTNAME"))
                If DT.Columns.Contains("SAMPLEREPORTDATE") Then If Not IsDBNull(DataRow("SAMPLEREPORTDATE")) Then .samplereportdate = CDate(DataRow("SAMPLEREPORTDATE")) : .samplereportdateSpecified = True
                If DT.Columns.Contains("VALIDATEDBY") Then If Not IsDBNull(DataRow("VALIDATEDBY")) Then .validatedby = Trim(DataRow("VALIDATEDBY"))
                If DT.Columns.Contains("CLEANINGSTART") Then If Not IsDBNull(DataRow("CLEANINGSTART")) Then .cleaningstart = CDate(DataRow("CLEANINGSTART")) : .cleaningstartSpecified = True
                If DT.Columns.Contains("CLEANINGEND") Then If Not IsDBNull(DataRow("CLEANINGEND")) Then .cleaningend = CDate(DataRow("CLEANINGEND")) : .cleaningendSpecified = True
                If DT.Columns.Contains("CLEANINGYIELD") Then If Not IsDBNull(DataRow("CLEANINGYIELD")) Then .cleaningyield = CDbl(DataRow("CLEANINGYIELD")) : .cleaningyieldSpecified = True
                If DT.Columns.Contains("PARTOFSAMPLEID") Then If Not IsDBNull(DataRow("PARTOFSAMPLEID")) Then .partofsampleid = CLng(DataRow("PARTOFSAMPLEID")) : .partofsampleidSpecified = True
                If DT.Columns.Contains("AMOUNT") Then If Not IsDBNull(DataRow("AMOUNT")) Then .amount = CDbl(DataRow("AMOUNT")) : .amountSpecified = True
                If DT.Columns.Contains("RESAMPLESTATUS") Then If Not IsDBNull(DataRow("RESAMPLESTATUS")) Then .resamplestatus = CLng(DataRow("RESAMPLESTATUS")) : .resamplestatusSpecified = True
                If DT.Columns.Contains("UNIT") Then If Not IsDBNull(DataRow("UNIT")) Then .unit = CLng(DataRow("UNIT")) : .unitSpecified = True
                If DT.Columns.Contains("PREVIOUSSAMPLEID") Then If Not IsDBNull(DataRow("PREVIOUSSAMPLEID")) Then .previoussampleid = CLng(DataRow("PREVIOUSSAMPLEID")) : .previoussampleidSpecified = True
                If DT.Columns.Contains("QUALITYCONTROL") Then If Not IsDBNull(DataRow("QUALITYCONTROL")) Then .qualitycontrol = CLng(DataRow("QUALITYCONTROL")) : .qualitycontrolSpecified = True
                If DT.Columns.Contains("LABREFERENCENAME") Then If Not IsDBNull(DataRow("LABREFERENCENAME")) Then .labreferencename = Trim(DataRow("LABREFERENCENAME"))
                If DT.Columns.Contains("GUID_PROJECTPHASE") Then If Not IsDBNull(DataRow("GUID_PROJECTPHASE")) Then .guidProjectphase = DataRow("GUID_PROJECTPHASE").ToString
                If DT.Columns.Contains("PROJECTPHASE") Then If Not IsDBNull(DataRow("PROJECTPHASE")) Then .projectphase = CLng(DataRow("PROJECTPHASE")) : .projectphaseSpecified = True
                If DT.Columns.Contains("LABORATORYRECEIVEDDATE") Then If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then .laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE")) : .laboratoryreceiveddateSpecified = True
                If DT.Columns.Contains("SAMPLINGFIRM") Then If Not IsDBNull(DataRow("SAMPLINGFIRM")) Then .samplingfirm = CLng(DataRow("SAMPLINGFIRM")) : .samplingfirmSpecified = True
                If DT.Columns.Contains("SAMPLINGEQUIPMENT") Then If Not IsDBNull(DataRow("SAMPLINGEQUIPMENT")) Then .samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT")) : .samplingequipmentSpecified = True
                If DT.Columns.Contains("SAMPLESTATUS") Then If Not IsDBNull(DataRow("SAMPLESTATUS")) Then .samplestatus = CLng(DataRow("SAMPLESTATUS")) : .samplestatusSpecified = True
                If DT.Columns.Contains("SAMPLEQUALITYMARK") Then If Not IsDBNull(DataRow("SAMPLEQUALITYMARK")) Then .samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK")) : .samplequalitymarkSpecified = True
                If DT.Columns.Contains("SAMPLESTATUSUSER") Then If Not IsDBNull(DataRow("SAMPLESTATUSUSER")) Then .samplestatususer = Trim(DataRow("SAMPLESTATUSUSER"))
                If DT.Columns.Contains("SAMPLESTATUSDATE") Then If Not IsDBNull(DataRow("SAMPLESTATUSDATE")) Then .samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE")) : .samplestatusdateSpecified = True
                If DT.Columns.Contains("DATAOWNER") Then If Not IsDBNull(DataRow("DATAOWNER")) Then .dataowner = Trim(DataRow("DATAOWNER"))
                If DT.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE")) Then .insertdate = CDate(DataRow("INSERTDATE")) : .insertdateSpecified = True
                If DT.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE")) Then .updatedate = CDate(DataRow("UPDATEDATE")) : .updatedateSpecified = True
                If DT.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER")) Then .insertuser = Trim(DataRow("INSERTUSER"))
                If DT.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER")) Then .updateuser = Trim(DataRow("UPDATEUSER"))
            End With
            'Return filled XML class
            Return RowObj
        Catch ex As Exception
            ' Any failure returns Nothing without a message box, unlike the other methods here, so
            ' callers must check for Nothing.
            Return Nothing
        End Try
    End Function
#End Region
#Region "Update row from JUPITER"
    'Not implemented as for now
    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.grwchemsample) 'Update XML JupiterProject to datarow in dataset
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Derives a report number from the laboratory reference text, with SAMPLEID as the fallback
    ''' argument to Strings.nz. The text is cut after its first colon and trimmed. For "LAB:12345 ",
    ''' InStr returns 4, Mid from position 5 gives "12345 ", and Trim gives "12345"; text with no
    ''' colon is only trimmed.
    ''' </summary>
    Public Function JupiterReportNo() As String
        Dim Ret As String
        Try
            Ret = Strings.nz(LABORATORIYREFNO, SAMPLEID)
            'Find first "Colon" = ":", and cut the text to the right of it 
            Dim Index As Integer = InStr(Ret, ":")
            ' InStr is 1-based and returns 0 when there is no colon, so Index > 0 means a colon
            ' was found and Mid starts just after it. A colon at the very end leaves an empty
            ' string.
            If Index > 0 Then
                Ret = Mid(Ret, Index + 1)
            End If
            Return Trim(Ret)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' A failure shows a message box and returns an empty string, which the report number
            ' finders then compare like any other value.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns a predicate for List(Of GRWChemSample).Find, FindAll and similar methods. It matches
    ''' the sample whose GUID equals the captured argument.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of GRWChemSample)
        Return Function(GRWChemSample2 As GRWChemSample) GRWChemSample2.GUID = Guid
    End Function

    ''' <summary>
    ''' Matches on three things: the laboratory code, JupiterReportNo compared without regard to
    ''' case under Option Compare Text, and a sample date whose day DateDiff from SampleDate is 0.
    ''' AndAlso short-circuits, so JupiterReportNo is computed only for samples from the right
    ''' laboratory. Example: samples with the same laboratory and report number whose dates are
    ''' exactly one day apart give a DateDiff of 1, which fails the &lt; 1 test.
    ''' </summary>
    Public Shared Function FindByReportNo(Laboratory As Integer, ReportNo As String, SampleDate As Date) As Predicate(Of GRWChemSample)

        Return Function(GRWChemSample2 As GRWChemSample) _
                   GRWChemSample2.LABORATORY = Laboratory _
               AndAlso GRWChemSample2.JupiterReportNo() = ReportNo _
               AndAlso Math.Abs(DateDiff(DateInterval.Day, GRWChemSample2.SAMPLEDATE, SampleDate)) < 1
    End Function
    ''' <summary>
    ''' Matches on report number alone, ignoring case, so samples from different laboratories or
    ''' dates that share a number all match. JupiterReportNo is recomputed for every sample tested.
    ''' </summary>
    Public Shared Function FindByReportNo(ReportNo As String) As Predicate(Of GRWChemSample)

        Return Function(GRWChemSample2 As GRWChemSample) _
                    GRWChemSample2.JupiterReportNo() = ReportNo
    End Function
    ''' <summary>
    ''' Uses the same laboratory and day test as FindByReportNo but without the report number, so
    ''' every sample from that laboratory on that day matches.
    ''' </summary>
    Public Shared Function FindByDate(Laboratory As Integer, SampleDate As Date) As Predicate(Of GRWChemSample)

        Return Function(GRWChemSample2 As GRWChemSample) _
                   GRWChemSample2.LABORATORY = Laboratory _
               AndAlso Math.Abs(DateDiff(DateInterval.Day, GRWChemSample2.SAMPLEDATE, SampleDate)) < 1
    End Function


End Class
