' Wraps one row of an air-sample table as a typed object and exposes each column as a property,
' together with a link to the owning DRWPlant and lists of analysis and remark child objects. The
' DataRow constructor keeps the row and calls Load, which copies every column into the backing
' fields and then builds the child objects from the row's related child rows. UpdateRow later
' writes the same columns back into that stored row, so it only works on instances made through
' that constructor. JupiterReportNo derives a display number from REFERENCENO or SAMPLEID. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports Utilities

Partial Public Class PLTAirSample
    Inherits JupiterObject
    ''' <summary>
    ''' The backing fields are Public, so other code can read or write them directly and skip the
    ''' properties. The properties add no checks or side effects, so both routes give the same
    ''' result. Each field has one column of the same name that Load reads and UpdateRow writes.
    ''' </summary>
    Public _GUID_DRWPLANT As System.Guid
    Public _PLANTID As Long
    Public _GUID As System.Guid
    Public _SAMPLEID As Long
    Public _PROJECT As String
    Public _SAMPLEDATE As Date
    Public _SAMPLEDATEEND As Date
    Public _PIPESITE As String
    Public _PIPEADDRESS As String
    Public _PIPEPOSTALCODE As Long
    Public _GUID_MEASURINGSTATION As System.Guid
    Public _MEASURINGSITENO As Long
    Public _MEASURINGSTATIONID As Long
    Public _SAMPLELOCALITY As String
    Public _GUID_PROJECTPHASE As System.Guid
    Public _PROJECTPHASE As Long
    Public _CLIENT As Long
    Public _CLIENTNAME As String
    Public _LABORATORY As Long
    Public _LABORATORYRECEIVEDDATE As Date
    Public _SAMPLEDBY As String
    Public _SAMPLINGFIRM As Long
    Public _REFERENCENO As String
    Public _REPORTDATE As Date
    Public _SAMPLINGEQUIPMENT As Long
    Public _SAMPLINGMETHOD As Long
    ''' <summary>
    ''' VOLUME and the other Double fields take -999 from Load as their numeric placeholder. That is
    ''' the same value the Long fields get.
    ''' </summary>
    Public _VOLUME As Double
    Public _VOLUMEUNIT As Long
    Public _ROOMINDICATION As String
    Public _ROOMVENTILATION As String
    Public _AIRCHANGE As String
    Public _TEMPERATUREOUTSIDE As Double
    Public _TEMPERATUREINSIDE As Double
    Public _COUNTERPRESSSTARTHPA As Double
    Public _COUNTERPRESSENDHPA As Double
    Public _ATMOSPRESSHPA As Double
    Public _ATMOSPRESSDEV As String
    Public _WINDDIRECTION As String
    Public _WINDSPEED As Double
    Public _PREPUMPTIME As Double
    Public _PREPUMPFLOWSTART As Double
    Public _PREPUMPFLOWEND As Double
    Public _SAMPLINGPUMPTIME As Double
    Public _SAMPLINGFLOWSTART As Double
    Public _SAMPLINGFLOWEND As Double
    Public _REMARK As String
    Public _RESAMPLESTATUS As Long
    Public _PREVIOUSSAMPLE As Long
    Public _QUALITYCONTROL As Long
    Public _SAMPLESTATUS As Long
    Public _SAMPLEQUALITYMARK As Long
    Public _SAMPLESTATUSUSER As String
    Public _SAMPLESTATUSDATE As Date
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Each property is a plain get/set over its underscore field. Changing one only updates the
    ''' object in memory; the DataRow changes only when UpdateRow runs.
    ''' </summary>
    Property GUID_DRWPLANT() As System.Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(ByVal Value As System.Guid)
            _GUID_DRWPLANT = Value
        End Set
    End Property
    Property PLANTID() As Long
        Get
            Return _PLANTID
        End Get
        Set(ByVal Value As Long)
            _PLANTID = Value
        End Set
    End Property

    Property GUID() As System.Guid
        Get
            Return _GUID
        End Get
        Set(ByVal Value As System.Guid)
            _GUID = Value
        End Set
    End Property
    ''' <summary>
    ''' GUIDORG is set once in Load to the GUID as first read. Later assignments to GUID do not
    ''' change it, and UpdateRow never writes it back, so it keeps the key the row was loaded with.
    ''' </summary>
    Public GUIDORG As System.Guid
    Property SAMPLEID() As Long
        Get
            Return _SAMPLEID
        End Get
        Set(ByVal Value As Long)
            _SAMPLEID = Value
        End Set
    End Property
    Property PROJECT() As String
        Get
            Return _PROJECT
        End Get
        Set(ByVal Value As String)
            _PROJECT = Value
        End Set
    End Property
    ''' <summary>
    ''' Dates use 1 January 1900 as their placeholder in both Load and UpdateRow. A maintainer
    ''' comparing a date to "no value" must test against that date, not against Date.MinValue.
    ''' </summary>
    Property SAMPLEDATE() As Date
        Get
            Return _SAMPLEDATE
        End Get
        Set(ByVal Value As Date)
            _SAMPLEDATE = Value
        End Set
    End Property
    Property SAMPLEDATEEND() As Date
        Get
            Return _SAMPLEDATEEND
        End Get
        Set(ByVal Value As Date)
            _SAMPLEDATEEND = Value
        End Set
    End Property
    Property PIPESITE() As String
        Get
            Return _PIPESITE
        End Get
        Set(ByVal Value As String)
            _PIPESITE = Value
        End Set
    End Property
    Property PIPEADDRESS() As String
        Get
            Return _PIPEADDRESS
        End Get
        Set(ByVal Value As String)
            _PIPEADDRESS = Value
        End Set
    End Property
    ''' <summary>
    ''' PIPEPOSTALCODE is a Long. In Load, a column value that cannot be converted to a number makes
    ''' CType throw, which stops the rest of Load.
    ''' </summary>
    Property PIPEPOSTALCODE() As Long
        Get
            Return _PIPEPOSTALCODE
        End Get
        Set(ByVal Value As Long)
            _PIPEPOSTALCODE = Value
        End Set
    End Property

    Property GUID_MEASURINGSTATION() As System.Guid
        Get
            Return _GUID_MEASURINGSTATION
        End Get
        Set(ByVal Value As System.Guid)
            _GUID_MEASURINGSTATION = Value
        End Set
    End Property
    Property MEASURINGSITENO() As Long
        Get
            Return _MEASURINGSITENO
        End Get
        Set(ByVal Value As Long)
            _MEASURINGSITENO = Value
        End Set
    End Property
    Property MEASURINGSTATIONID() As Long
        Get
            Return _MEASURINGSTATIONID
        End Get
        Set(ByVal Value As Long)
            _MEASURINGSTATIONID = Value
        End Set
    End Property
    Property SAMPLELOCALITY() As String
        Get
            Return _SAMPLELOCALITY
        End Get
        Set(ByVal Value As String)
            _SAMPLELOCALITY = Value
        End Set
    End Property

    Property GUID_PROJECTPHASE() As System.Guid
        Get
            Return _GUID_PROJECTPHASE
        End Get
        Set(ByVal Value As System.Guid)
            _GUID_PROJECTPHASE = Value
        End Set
    End Property
    Property PROJECTPHASE() As Long
        Get
            Return _PROJECTPHASE
        End Get
        Set(ByVal Value As Long)
            _PROJECTPHASE = Value
        End Set
    End Property
    Property CLIENT() As Long
        Get
            Return _CLIENT
        End Get
        Set(ByVal Value As Long)
            _CLIENT = Value
        End Set
    End Property
    Property CLIENTNAME() As String
        Get
            Return _CLIENTNAME
        End Get
        Set(ByVal Value As String)
            _CLIENTNAME = Value
        End Set
    End Property
    Property LABORATORY() As Long
        Get
            Return _LABORATORY
        End Get
        Set(ByVal Value As Long)
            _LABORATORY = Value
        End Set
    End Property
    Property LABORATORYRECEIVEDDATE() As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(ByVal Value As Date)
            _LABORATORYRECEIVEDDATE = Value
        End Set
    End Property
    Property SAMPLEDBY() As String
        Get
            Return _SAMPLEDBY
        End Get
        Set(ByVal Value As String)
            _SAMPLEDBY = Value
        End Set
    End Property
    Property SAMPLINGFIRM() As Long
        Get
            Return _SAMPLINGFIRM
        End Get
        Set(ByVal Value As Long)
            _SAMPLINGFIRM = Value
        End Set
    End Property
    Property REFERENCENO() As String
        Get
            Return _REFERENCENO
        End Get
        Set(ByVal Value As String)
            _REFERENCENO = Value
        End Set
    End Property
    Property REPORTDATE() As Date
        Get
            Return _REPORTDATE
        End Get
        Set(ByVal Value As Date)
            _REPORTDATE = Value
        End Set
    End Property
    Property SAMPLINGEQUIPMENT() As Long
        Get
            Return _SAMPLINGEQUIPMENT
        End Get
        Set(ByVal Value As Long)
            _SAMPLINGEQUIPMENT = Value
        End Set
    End Property
    Property SAMPLINGMETHOD() As Long
        Get
            Return _SAMPLINGMETHOD
        End Get
        Set(ByVal Value As Long)
            _SAMPLINGMETHOD = Value
        End Set
    End Property
    Property VOLUME() As Double
        Get
            Return _VOLUME
        End Get
        Set(ByVal Value As Double)
            _VOLUME = Value
        End Set
    End Property
    Property VOLUMEUNIT() As Long
        Get
            Return _VOLUMEUNIT
        End Get
        Set(ByVal Value As Long)
            _VOLUMEUNIT = Value
        End Set
    End Property
    Property ROOMINDICATION() As String
        Get
            Return _ROOMINDICATION
        End Get
        Set(ByVal Value As String)
            _ROOMINDICATION = Value
        End Set
    End Property
    Property ROOMVENTILATION() As String
        Get
            Return _ROOMVENTILATION
        End Get
        Set(ByVal Value As String)
            _ROOMVENTILATION = Value
        End Set
    End Property
    Property AIRCHANGE() As String
        Get
            Return _AIRCHANGE
        End Get
        Set(ByVal Value As String)
            _AIRCHANGE = Value
        End Set
    End Property
    Property TEMPERATUREOUTSIDE() As Double
        Get
            Return _TEMPERATUREOUTSIDE
        End Get
        Set(ByVal Value As Double)
            _TEMPERATUREOUTSIDE = Value
        End Set
    End Property
    Property TEMPERATUREINSIDE() As Double
        Get
            Return _TEMPERATUREINSIDE
        End Get
        Set(ByVal Value As Double)
            _TEMPERATUREINSIDE = Value
        End Set
    End Property
    Property COUNTERPRESSSTARTHPA() As Double
        Get
            Return _COUNTERPRESSSTARTHPA
        End Get
        Set(ByVal Value As Double)
            _COUNTERPRESSSTARTHPA = Value
        End Set
    End Property
    Property COUNTERPRESSENDHPA() As Double
        Get
            Return _COUNTERPRESSENDHPA
        End Get
        Set(ByVal Value As Double)
            _COUNTERPRESSENDHPA = Value
        End Set
    End Property
    Property ATMOSPRESSHPA() As Double
        Get
            Return _ATMOSPRESSHPA
        End Get
        Set(ByVal Value As Double)
            _ATMOSPRESSHPA = Value
        End Set
    End Property
    Property ATMOSPRESSDEV() As String
        Get
            Return _ATMOSPRESSDEV
        End Get
        Set(ByVal Value As String)
            _ATMOSPRESSDEV = Value
        End Set
    End Property
    Property WINDDIRECTION() As String
        Get
            Return _WINDDIRECTION
        End Get
        Set(ByVal Value As String)
            _WINDDIRECTION = Value
        End Set
    End Property
    Property WINDSPEED() As Double
        Get
            Return _WINDSPEED
        End Get
        Set(ByVal Value As Double)
            _WINDSPEED = Value
        End Set
    End Property
    Property PREPUMPTIME() As Double
        Get
            Return _PREPUMPTIME
        End Get
        Set(ByVal Value As Double)
            _PREPUMPTIME = Value
        End Set
    End Property
    Property PREPUMPFLOWSTART() As Double
        Get
            Return _PREPUMPFLOWSTART
        End Get
        Set(ByVal Value As Double)
            _PREPUMPFLOWSTART = Value
        End Set
    End Property
    Property PREPUMPFLOWEND() As Double
        Get
            Return _PREPUMPFLOWEND
        End Get
        Set(ByVal Value As Double)
            _PREPUMPFLOWEND = Value
        End Set
    End Property
    Property SAMPLINGPUMPTIME() As Double
        Get
            Return _SAMPLINGPUMPTIME
        End Get
        Set(ByVal Value As Double)
            _SAMPLINGPUMPTIME = Value
        End Set
    End Property
    Property SAMPLINGFLOWSTART() As Double
        Get
            Return _SAMPLINGFLOWSTART
        End Get
        Set(ByVal Value As Double)
            _SAMPLINGFLOWSTART = Value
        End Set
    End Property
    Property SAMPLINGFLOWEND() As Double
        Get
            Return _SAMPLINGFLOWEND
        End Get
        Set(ByVal Value As Double)
            _SAMPLINGFLOWEND = Value
        End Set
    End Property
    Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(ByVal Value As String)
            _REMARK = Value
        End Set
    End Property
    ''' <summary>
    ''' RESAMPLESTATUS, PREVIOUSSAMPLE, QUALITYCONTROL, SAMPLESTATUS and SAMPLEQUALITYMARK are plain
    ''' Longs. Nothing in this class checks them against a set of allowed values.
    ''' </summary>
    Property RESAMPLESTATUS() As Long
        Get
            Return _RESAMPLESTATUS
        End Get
        Set(ByVal Value As Long)
            _RESAMPLESTATUS = Value
        End Set
    End Property
    Property PREVIOUSSAMPLE() As Long
        Get
            Return _PREVIOUSSAMPLE
        End Get
        Set(ByVal Value As Long)
            _PREVIOUSSAMPLE = Value
        End Set
    End Property

    Property QUALITYCONTROL() As Long
        Get
            Return _QUALITYCONTROL
        End Get
        Set(ByVal Value As Long)
            _QUALITYCONTROL = Value
        End Set
    End Property

    Property SAMPLESTATUS() As Long
        Get
            Return _SAMPLESTATUS
        End Get
        Set(ByVal Value As Long)
            _SAMPLESTATUS = Value
        End Set
    End Property

    Property SAMPLEQUALITYMARK() As Long
        Get
            Return _SAMPLEQUALITYMARK
        End Get
        Set(ByVal Value As Long)
            _SAMPLEQUALITYMARK = Value
        End Set
    End Property
    Property SAMPLESTATUSUSER() As String
        Get
            Return _SAMPLESTATUSUSER
        End Get
        Set(ByVal Value As String)
            _SAMPLESTATUSUSER = Value
        End Set
    End Property
    Property SAMPLESTATUSDATE() As Date
        Get
            Return _SAMPLESTATUSDATE
        End Get
        Set(ByVal Value As Date)
            _SAMPLESTATUSDATE = Value
        End Set
    End Property

    ''' <summary>
    ''' The insert and update audit fields are only copied to and from the row here. This class
    ''' never stamps them, so any caller that needs them current must set them before UpdateRow.
    ''' </summary>
    Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal Value As Date)
            _INSERTDATE = Value
        End Set
    End Property
    Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal Value As Date)
            _UPDATEDATE = Value
        End Set
    End Property

    Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal Value As String)
            _INSERTUSER = Value
        End Set
    End Property
    Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal Value As String)
            _UPDATEUSER = Value
        End Set
    End Property
    ''' <summary>
    ''' DRWPlant is the owning plant, passed in by the DataRow constructor. It stays Nothing when
    ''' the parameterless constructor is used.
    ''' </summary>
    Public DRWPlant As DRWPlant
    ''' <summary>
    ''' The child lists are created when declared, so they are empty rather than Nothing even for
    ''' objects made with the parameterless constructor. Load only appends to them and never clears
    ''' them.
    ''' </summary>
    Public PLTAirAnalyses As New List(Of PLTAirAnalysis)
    Public PLTAirSampleRemarks As New List(Of PLTAirSampleRemark)

    ''' <summary>
    ''' Leaves every field at its type default (0, Nothing or an all-zero Guid) rather than the
    ''' -999, empty-string and 1900 placeholders Load uses. It also sets no DataRow, so UpdateRow
    ''' has no row to write to.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' Stores the parent and the row before calling Load, because Load and UpdateRow both work
    ''' through the stored row. If anything throws, the message box is shown and the object is still
    ''' returned, holding whatever was set before the error.
    ''' </summary>
    Sub New(ByVal DRWPlant As DRWPlant, ByVal DataRow As DataRow)
        Try
            Me.DRWPlant = DRWPlant
            ' Keeping this row is what lets UpdateRow write edited values back to the same record
            ' in its DataTable, rather than to a new one.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column into the typed properties in a fixed order, then builds the child
    ''' objects. Each Strings.nz or Strings.ngz call is given a type-specific second argument: -999
    ''' for numbers, an empty string for text, Guid.Empty for GUIDs and 1 January 1900 for dates. A
    ''' column missing from the table, or a value that cannot be converted, throws. Everything after
    ''' the failing column, including all child loading, is then skipped, and the message box is
    ''' shown.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim strproc As String = ""
        Try
            ' GUID columns use Strings.ngz with Guid.Empty, while the other types use Strings.nz.
            ' The CType to System.Guid requires the helper to return a Guid.
            GUID_DRWPLANT = CType(Strings.ngz(DataRow.Item("GUID_DRWPLANT"), Guid.Empty), System.Guid)
            PLANTID = CType(Strings.nz(DataRow.Item("PLANTID"), -999), Long)
            GUID = CType(Strings.ngz(DataRow.Item("GUID"), Guid.Empty), System.Guid)
            ' This must run after GUID is assigned on the line above. Otherwise GUIDORG would
            ' capture the empty Guid instead of the loaded key.
            GUIDORG = GUID
            SAMPLEID = CType(Strings.nz(DataRow.Item("SAMPLEID"), -999), Long)
            PROJECT = CType(Strings.nz(DataRow.Item("PROJECT"), ""), String)
            ' The literal #1/1/1900# is month/day/year in Visual Basic, so it is always 1 January
            ' 1900 whatever the machine's locale.
            SAMPLEDATE = CType(Strings.nz(DataRow.Item("SAMPLEDATE"), #1/1/1900#), Date)
            SAMPLEDATEEND = CType(Strings.nz(DataRow.Item("SAMPLEDATEEND"), #1/1/1900#), Date)
            PIPESITE = CType(Strings.nz(DataRow.Item("PIPESITE"), ""), String)
            PIPEADDRESS = CType(Strings.nz(DataRow.Item("PIPEADDRESS"), ""), String)
            PIPEPOSTALCODE = CType(Strings.nz(DataRow.Item("PIPEPOSTALCODE"), -999), Long)
            GUID_MEASURINGSTATION = CType(Strings.ngz(DataRow.Item("GUID_MEASURINGSTATION"), Guid.Empty), System.Guid)
            MEASURINGSITENO = CType(Strings.nz(DataRow.Item("MEASURINGSITENO"), -999), Long)
            MEASURINGSTATIONID = CType(Strings.nz(DataRow.Item("MEASURINGSTATIONID"), -999), Long)
            SAMPLELOCALITY = CType(Strings.nz(DataRow.Item("SAMPLELOCALITY"), ""), String)
            GUID_PROJECTPHASE = CType(Strings.ngz(DataRow.Item("GUID_PROJECTPHASE"), Guid.Empty), System.Guid)
            PROJECTPHASE = CType(Strings.nz(DataRow.Item("PROJECTPHASE"), -999), Long)
            CLIENT = CType(Strings.nz(DataRow.Item("CLIENT"), -999), Long)
            CLIENTNAME = CType(Strings.nz(DataRow.Item("CLIENTNAME"), ""), String)
            LABORATORY = CType(Strings.nz(DataRow.Item("LABORATORY"), -999), Long)
            LABORATORYRECEIVEDDATE = CType(Strings.nz(DataRow.Item("LABORATORYRECEIVEDDATE"), #1/1/1900#), Date)
            SAMPLEDBY = CType(Strings.nz(DataRow.Item("SAMPLEDBY"), ""), String)
            SAMPLINGFIRM = CType(Strings.nz(DataRow.Item("SAMPLINGFIRM"), -999), Long)
            REFERENCENO = CType(Strings.nz(DataRow.Item("REFERENCENO"), ""), String)
            REPORTDATE = CType(Strings.nz(DataRow.Item("REPORTDATE"), #1/1/1900#), Date)
            SAMPLINGEQUIPMENT = CType(Strings.nz(DataRow.Item("SAMPLINGEQUIPMENT"), -999), Long)
            SAMPLINGMETHOD = CType(Strings.nz(DataRow.Item("SAMPLINGMETHOD"), -999), Long)
            ' The Long -999 argument is converted to Double by CType, so a placeholder volume
            ' reads back as -999.0.
            VOLUME = CType(Strings.nz(DataRow.Item("VOLUME"), -999), Double)
            VOLUMEUNIT = CType(Strings.nz(DataRow.Item("VOLUMEUNIT"), -999), Long)
            ROOMINDICATION = CType(Strings.nz(DataRow.Item("ROOMINDICATION"), ""), String)
            ROOMVENTILATION = CType(Strings.nz(DataRow.Item("ROOMVENTILATION"), ""), String)
            AIRCHANGE = CType(Strings.nz(DataRow.Item("AIRCHANGE"), ""), String)
            TEMPERATUREOUTSIDE = CType(Strings.nz(DataRow.Item("TEMPERATUREOUTSIDE"), -999), Double)
            TEMPERATUREINSIDE = CType(Strings.nz(DataRow.Item("TEMPERATUREINSIDE"), -999), Double)
            COUNTERPRESSSTARTHPA = CType(Strings.nz(DataRow.Item("COUNTERPRESSSTARTHPA"), -999), Double)
            COUNTERPRESSENDHPA = CType(Strings.nz(DataRow.Item("COUNTERPRESSENDHPA"), -999), Double)
            ATMOSPRESSHPA = CType(Strings.nz(DataRow.Item("ATMOSPRESSHPA"), -999), Double)
            ATMOSPRESSDEV = CType(Strings.nz(DataRow.Item("ATMOSPRESSDEV"), ""), String)
            WINDDIRECTION = CType(Strings.nz(DataRow.Item("WINDDIRECTION"), ""), String)
            WINDSPEED = CType(Strings.nz(DataRow.Item("WINDSPEED"), -999), Double)
            PREPUMPTIME = CType(Strings.nz(DataRow.Item("PREPUMPTIME"), -999), Double)
            PREPUMPFLOWSTART = CType(Strings.nz(DataRow.Item("PREPUMPFLOWSTART"), -999), Double)
            PREPUMPFLOWEND = CType(Strings.nz(DataRow.Item("PREPUMPFLOWEND"), -999), Double)
            SAMPLINGPUMPTIME = CType(Strings.nz(DataRow.Item("SAMPLINGPUMPTIME"), -999), Double)
            SAMPLINGFLOWSTART = CType(Strings.nz(DataRow.Item("SAMPLINGFLOWSTART"), -999), Double)
            SAMPLINGFLOWEND = CType(Strings.nz(DataRow.Item("SAMPLINGFLOWEND"), -999), Double)
            REMARK = CType(Strings.nz(DataRow.Item("REMARK"), ""), String)
            RESAMPLESTATUS = CType(Strings.nz(DataRow.Item("RESAMPLESTATUS"), -999), Long)
            PREVIOUSSAMPLE = CType(Strings.nz(DataRow.Item("PREVIOUSSAMPLE"), -999), Long)
            QUALITYCONTROL = CType(Strings.nz(DataRow.Item("QUALITYCONTROL"), -999), Long)
            SAMPLESTATUS = CType(Strings.nz(DataRow.Item("SAMPLESTATUS"), -999), Long)
            SAMPLEQUALITYMARK = CType(Strings.nz(DataRow.Item("SAMPLEQUALITYMARK"), -999), Long)
            SAMPLESTATUSUSER = CType(Strings.nz(DataRow.Item("SAMPLESTATUSUSER"), ""), String)
            SAMPLESTATUSDATE = CType(Strings.nz(DataRow.Item("SAMPLESTATUSDATE"), #1/1/1900#), Date)
            INSERTDATE = CType(Strings.nz(DataRow.Item("INSERTDATE"), #1/1/1900#), Date)
            UPDATEDATE = CType(Strings.nz(DataRow.Item("UPDATEDATE"), #1/1/1900#), Date)
            INSERTUSER = CType(Strings.nz(DataRow.Item("INSERTUSER"), ""), String)
            UPDATEUSER = CType(Strings.nz(DataRow.Item("UPDATEUSER"), ""), String)
            ' GetChildRows looks up a DataRelation by the name "PLTAirAnalyses" in the row's
            ' DataSet. If no relation has that name, ADO.NET throws, and the remark children below
            ' are not loaded either.
            Dim DataRowChilds() As DataRow = DataRow.GetChildRows("PLTAirAnalyses")
            For Each ChildRow As DataRow In DataRowChilds
                ' Each analysis gets Me as its parent, so the child objects point back to this
                ' sample. Their order follows the order GetChildRows returns.
                PLTAirAnalyses.Add(New PLTAirAnalysis(Me, ChildRow))
            Next
            ' Remarks are loaded only after all analyses succeed. A failure while building any
            ' PLTAirAnalysis leaves PLTAirSampleRemarks empty.
            Dim DataRowChilds1() As DataRow = DataRow.GetChildRows("PLTAirSampleRemarks")
            For Each ChildRow As DataRow In DataRowChilds1
                ' Each remark object is built from its own child row and gets this sample as its
                ' parent.
                PLTAirSampleRemarks.Add(New PLTAirSampleRemark(Me, ChildRow))
            Next
        Catch ex As Exception
            ' Errors are shown to the user and not rethrown. Callers cannot tell from the return
            ' that loading stopped part way.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back into the stored DataRow, column by column, in the same order Load
    ''' read them. It passes Strings.nulv the same placeholders Load used, so the two methods stay
    ''' symmetric when columns are added. It writes only this row. Child analyses and remarks,
    ''' DRWPlant and GUIDORG are not touched, and it requires the DataRow constructor to have run.
    ''' </summary>
    Sub UpdateRow()
        Dim strproc As String = ""
        Try
            ' Assigning to DataRow.Item changes the row's current version in its DataTable. The
            ' changes reach a database only when a caller saves the table.
            DataRow.Item("GUID_DRWPLANT") = Strings.nulv(GUID_DRWPLANT, Guid.Empty)
            DataRow.Item("PLANTID") = Strings.nulv(PLANTID, -999)
            DataRow.Item("GUID") = Strings.nulv(GUID, Guid.Empty)
            DataRow.Item("SAMPLEID") = Strings.nulv(SAMPLEID, -999)
            DataRow.Item("PROJECT") = Strings.nulv(PROJECT, "")
            DataRow.Item("SAMPLEDATE") = Strings.nulv(SAMPLEDATE, #1/1/1900#)
            DataRow.Item("SAMPLEDATEEND") = Strings.nulv(SAMPLEDATEEND, #1/1/1900#)
            DataRow.Item("PIPESITE") = Strings.nulv(PIPESITE, "")
            DataRow.Item("PIPEADDRESS") = Strings.nulv(PIPEADDRESS, "")
            DataRow.Item("PIPEPOSTALCODE") = Strings.nulv(PIPEPOSTALCODE, -999)
            DataRow.Item("GUID_MEASURINGSTATION") = Strings.nulv(GUID_MEASURINGSTATION, Guid.Empty)
            DataRow.Item("MEASURINGSITENO") = Strings.nulv(MEASURINGSITENO, -999)
            DataRow.Item("MEASURINGSTATIONID") = Strings.nulv(MEASURINGSTATIONID, -999)
            DataRow.Item("SAMPLELOCALITY") = Strings.nulv(SAMPLELOCALITY, "")
            DataRow.Item("GUID_PROJECTPHASE") = Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow.Item("PROJECTPHASE") = Strings.nulv(PROJECTPHASE, -999)
            DataRow.Item("CLIENT") = Strings.nulv(CLIENT, -999)
            DataRow.Item("CLIENTNAME") = Strings.nulv(CLIENTNAME, "")
            DataRow.Item("LABORATORY") = Strings.nulv(LABORATORY, -999)
            DataRow.Item("LABORATORYRECEIVEDDATE") = Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow.Item("SAMPLEDBY") = Strings.nulv(SAMPLEDBY, "")
            DataRow.Item("SAMPLINGFIRM") = Strings.nulv(SAMPLINGFIRM, -999)
            DataRow.Item("REFERENCENO") = Strings.nulv(REFERENCENO, "")
            DataRow.Item("REPORTDATE") = Strings.nulv(REPORTDATE, #1/1/1900#)
            DataRow.Item("SAMPLINGEQUIPMENT") = Strings.nulv(SAMPLINGEQUIPMENT, -999)
            DataRow.Item("SAMPLINGMETHOD") = Strings.nulv(SAMPLINGMETHOD, -999)
            ' VOLUME is written with the Long placeholder -999, matching the -999 Load assigned
            ' when it read the column.
            DataRow.Item("VOLUME") = Strings.nulv(VOLUME, -999)
            DataRow.Item("VOLUMEUNIT") = Strings.nulv(VOLUMEUNIT, -999)
            DataRow.Item("ROOMINDICATION") = Strings.nulv(ROOMINDICATION, "")
            DataRow.Item("ROOMVENTILATION") = Strings.nulv(ROOMVENTILATION, "")
            DataRow.Item("AIRCHANGE") = Strings.nulv(AIRCHANGE, "")
            DataRow.Item("TEMPERATUREOUTSIDE") = Strings.nulv(TEMPERATUREOUTSIDE, -999)
            DataRow.Item("TEMPERATUREINSIDE") = Strings.nulv(TEMPERATUREINSIDE, -999)
            DataRow.Item("COUNTERPRESSSTARTHPA") = Strings.nulv(COUNTERPRESSSTARTHPA, -999)
            DataRow.Item("COUNTERPRESSENDHPA") = Strings.nulv(COUNTERPRESSENDHPA, -999)
            DataRow.Item("ATMOSPRESSHPA") = Strings.nulv(ATMOSPRESSHPA, -999)
            DataRow.Item("ATMOSPRESSDEV") = Strings.nulv(ATMOSPRESSDEV, "")
            DataRow.Item("WINDDIRECTION") = Strings.nulv(WINDDIRECTION, "")
            DataRow.Item("WINDSPEED") = Strings.nulv(WINDSPEED, -999)
            DataRow.Item("PREPUMPTIME") = Strings.nulv(PREPUMPTIME, -999)
            DataRow.Item("PREPUMPFLOWSTART") = Strings.nulv(PREPUMPFLOWSTART, -999)
            DataRow.Item("PREPUMPFLOWEND") = Strings.nulv(PREPUMPFLOWEND, -999)
            DataRow.Item("SAMPLINGPUMPTIME") = Strings.nulv(SAMPLINGPUMPTIME, -999)
            DataRow.Item("SAMPLINGFLOWSTART") = Strings.nulv(SAMPLINGFLOWSTART, -999)
            DataRow.Item("SAMPLINGFLOWEND") = Strings.nulv(SAMPLINGFLOWEND, -999)
            DataRow.Item("REMARK") = Strings.nulv(REMARK, "")
            DataRow.Item("RESAMPLESTATUS") = Strings.nulv(RESAMPLESTATUS, -999)
            DataRow.Item("PREVIOUSSAMPLE") = Strings.nulv(PREVIOUSSAMPLE, -999)
            DataRow.Item("QUALITYCONTROL") = Strings.nulv(QUALITYCONTROL, -999)
            DataRow.Item("SAMPLESTATUS") = Strings.nulv(SAMPLESTATUS, -999)
            DataRow.Item("SAMPLEQUALITYMARK") = Strings.nulv(SAMPLEQUALITYMARK, -999)
            DataRow.Item("SAMPLESTATUSUSER") = Strings.nulv(SAMPLESTATUSUSER, "")
            DataRow.Item("SAMPLESTATUSDATE") = Strings.nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow.Item("INSERTDATE") = Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = Strings.nulv(INSERTUSER, "")
            ' If any single assignment throws, for example when a column does not exist, the
            ' columns after it keep their old values. Only the message box reports this.
            DataRow.Item("UPDATEUSER") = Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            ' Exceptions are swallowed here as in Load, so a caller that goes on to save the table
            ' may save a row that was only partly updated.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a report number from REFERENCENO, with SAMPLEID passed to Strings.nz as the
    ''' alternative. It keeps only the text after the first colon, if there is one, then trims
    ''' spaces. Example: "ABC: 123 " has its colon at position 4, so Mid from 5 gives " 123 ", which
    ''' trims to "123". With "A:B:C", only the first colon counts, giving "B:C". With no colon, the
    ''' whole trimmed string is returned. On any error it shows the message and returns an empty
    ''' string.
    ''' </summary>
    Public Function JupiterReportNo() As String
        Try
            ' SAMPLEID is a Long while REFERENCENO is a String. Assigning the helper's result to a
            ' String relies on Visual Basic converting a number to its text form, such as 42 to
            ' "42".
            Dim ReportNo As String = Strings.nz(REFERENCENO, SAMPLEID)
            ' InStr is 1-based and returns 0 when no colon is found, which is why the test below
            ' is "> 0".
            Dim Position As Integer = InStr(ReportNo, ":")
            If Position > 0 Then
                ' Mid starts one character past the colon. A colon at the very end, as in "X:",
                ' gives an empty string.
                ReportNo = Mid(ReportNo, Position + 1)
            End If
            ' Trim removes only leading and trailing spaces, so spaces inside the number, such as
            ' "12 34", are kept.
            JupiterReportNo = Trim(ReportNo)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Setting the return value in the handler means callers get an empty string rather
            ' than Nothing after a failure.
            JupiterReportNo = ""
        End Try
    End Function

End Class
