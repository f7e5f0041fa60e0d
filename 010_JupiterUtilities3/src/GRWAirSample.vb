' Holds one air sample record of a borehole on top of a DataRow: Load copies every column of the
' row into typed properties, UpdateRow copies them back, and JupiterObj builds a
' PCJupiterXLProd.grwairsample from the row's stored column values. The row and the owning
' Borehole are shared state set by the constructors, so Load, UpdateRow and JupiterObj all work
' against the same Me.DataRow. Child analyses and remarks are built from the row's data relations
' during Load. JupiterReportNo derives a report number from REFERENCENO or SAMPLEID, and the
' shared predicate factories match samples by GUID, laboratory, report number and sample day.
' Option Compare Text makes every string = comparison in this file case-insensitive, including the
' report-number match in the predicates.
Option Compare Text

''' <summary>
''' Inherits JupiterObject, which supplies the DataRow member used throughout; this class declares
''' no DataRow of its own.
''' </summary>
Public Class GRWAirSample
    Inherits JupiterObject

#Region " Properties"

    ''' <summary>
    ''' Each public underscore field backs the property of the same name below, and those accessors
    ''' only read and write the field, so assigning either form has the same effect. Load fills them
    ''' from the row with -999, empty string, Guid.Empty or 1 January 1900 as the fallback argument,
    ''' and UpdateRow writes them back with the same fallback per column.
    ''' </summary>
    Public _GUID_BOREHOLE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _GUID_INTAKE As Guid
    Public _INTAKEID As Long
    Public _INTAKENO As Long
    Public _GUID As Guid
    Public _SAMPLEID As Long
    Public _PROJECT As String
    Public _SAMPLETOP As Double
    Public _SAMPLEBOTTOM As Double
    Public _SAMPLEDATE As Date
    Public _SAMPLEDATEEND As Date
    Public _SAMPLELOCALITY As String
    Public _GUID_PROJECTPHASE As Guid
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
    Public _DATAOWNER As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Assigned only in Load, to the GUID read from the row, and left alone when the GUID property
    ''' changes later. In the new-record constructor it therefore holds what Load read from the
    ''' fresh row, not the JupiterGuid assigned afterwards.
    ''' </summary>
    Public GUIDORG As Guid

    ''' <summary>
    ''' Owning borehole; the new-record constructor takes its JupiterDataSet to create the row and
    ''' its GUID as GUID_BOREHOLE.
    ''' </summary>
    Public Borehole As Borehole
    ''' <summary>
    ''' Created empty at declaration, so both lists are never Nothing even when Load fails or is
    ''' never run; Load only appends, one item per related child row.
    ''' </summary>
    Public GRWAirAnalyses As List(Of GRWAirAnalysis) = New List(Of GRWAirAnalysis)
    Public GRWAirSampleRemarks As List(Of GRWAirSampleRemark) = New List(Of GRWAirSampleRemark)

    ''' <summary>
    ''' Plain pass-through to _GUID_BOREHOLE; all properties down to UPDATEUSER follow this pattern
    ''' with no validation, so any value, including the -999 and 1900 fallbacks, is accepted as is.
    ''' </summary>
    Public Property GUID_BOREHOLE As Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(value As Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property

    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property

    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property

    Public Property GUID_INTAKE As Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(value As Guid)
            _GUID_INTAKE = value
        End Set
    End Property

    Public Property INTAKEID As Long
        Get
            Return _INTAKEID
        End Get
        Set(value As Long)
            _INTAKEID = value
        End Set
    End Property

    Public Property INTAKENO As Long
        Get
            Return _INTAKENO
        End Get
        Set(value As Long)
            _INTAKENO = value
        End Set
    End Property

    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set
            Me._GUID = value
        End Set
    End Property

    Public Property SAMPLEID As Long
        Get
            Return _SAMPLEID
        End Get
        Set(value As Long)
            _SAMPLEID = value
        End Set
    End Property

    Public Property PROJECT As String
        Get
            Return _PROJECT
        End Get
        Set(value As String)
            _PROJECT = value
        End Set
    End Property

    Public Property SAMPLETOP As Double
        Get
            Return _SAMPLETOP
        End Get
        Set(value As Double)
            _SAMPLETOP = value
        End Set
    End Property

    Public Property SAMPLEBOTTOM As Double
        Get
            Return _SAMPLEBOTTOM
        End Get
        Set(value As Double)
            _SAMPLEBOTTOM = value
        End Set
    End Property

    Public Property SAMPLEDATE As Date
        Get
            Return _SAMPLEDATE
        End Get
        Set(value As Date)
            _SAMPLEDATE = value
        End Set
    End Property

    Public Property SAMPLEDATEEND As Date
        Get
            Return _SAMPLEDATEEND
        End Get
        Set(value As Date)
            _SAMPLEDATEEND = value
        End Set
    End Property

    Public Property SAMPLELOCALITY As String
        Get
            Return _SAMPLELOCALITY
        End Get
        Set(value As String)
            _SAMPLELOCALITY = value
        End Set
    End Property

    Public Property GUID_PROJECTPHASE As Guid
        Get
            Return _GUID_PROJECTPHASE
        End Get
        Set(value As Guid)
            _GUID_PROJECTPHASE = value
        End Set
    End Property

    Public Property PROJECTPHASE As Long
        Get
            Return _PROJECTPHASE
        End Get
        Set(value As Long)
            _PROJECTPHASE = value
        End Set
    End Property

    Public Property CLIENT As Long
        Get
            Return _CLIENT
        End Get
        Set(value As Long)
            _CLIENT = value
        End Set
    End Property

    Public Property CLIENTNAME As String
        Get
            Return _CLIENTNAME
        End Get
        Set(value As String)
            _CLIENTNAME = value
        End Set
    End Property

    Public Property LABORATORY As Long
        Get
            Return _LABORATORY
        End Get
        Set(value As Long)
            _LABORATORY = value
        End Set
    End Property

    Public Property LABORATORYRECEIVEDDATE As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(value As Date)
            _LABORATORYRECEIVEDDATE = value
        End Set
    End Property

    Public Property SAMPLEDBY As String
        Get
            Return _SAMPLEDBY
        End Get
        Set(value As String)
            _SAMPLEDBY = value
        End Set
    End Property

    Public Property SAMPLINGFIRM As Long
        Get
            Return _SAMPLINGFIRM
        End Get
        Set(value As Long)
            _SAMPLINGFIRM = value
        End Set
    End Property

    Public Property REFERENCENO As String
        Get
            Return _REFERENCENO
        End Get
        Set(value As String)
            _REFERENCENO = value
        End Set
    End Property

    Public Property REPORTDATE As Date
        Get
            Return _REPORTDATE
        End Get
        Set(value As Date)
            _REPORTDATE = value
        End Set
    End Property

    Public Property SAMPLINGEQUIPMENT As Long
        Get
            Return _SAMPLINGEQUIPMENT
        End Get
        Set(value As Long)
            _SAMPLINGEQUIPMENT = value
        End Set
    End Property

    Public Property SAMPLINGMETHOD As Long
        Get
            Return _SAMPLINGMETHOD
        End Get
        Set(value As Long)
            _SAMPLINGMETHOD = value
        End Set
    End Property

    Public Property VOLUME As Double
        Get
            Return _VOLUME
        End Get
        Set(value As Double)
            _VOLUME = value
        End Set
    End Property

    Public Property VOLUMEUNIT As Long
        Get
            Return _VOLUMEUNIT
        End Get
        Set(value As Long)
            _VOLUMEUNIT = value
        End Set
    End Property

    Public Property ROOMINDICATION As String
        Get
            Return _ROOMINDICATION
        End Get
        Set(value As String)
            _ROOMINDICATION = value
        End Set
    End Property

    Public Property ROOMVENTILATION As String
        Get
            Return _ROOMVENTILATION
        End Get
        Set(value As String)
            _ROOMVENTILATION = value
        End Set
    End Property

    Public Property AIRCHANGE As String
        Get
            Return _AIRCHANGE
        End Get
        Set(value As String)
            _AIRCHANGE = value
        End Set
    End Property

    Public Property TEMPERATUREOUTSIDE As Double
        Get
            Return _TEMPERATUREOUTSIDE
        End Get
        Set(value As Double)
            _TEMPERATUREOUTSIDE = value
        End Set
    End Property

    Public Property TEMPERATUREINSIDE As Double
        Get
            Return _TEMPERATUREINSIDE
        End Get
        Set(value As Double)
            _TEMPERATUREINSIDE = value
        End Set
    End Property

    Public Property COUNTERPRESSSTARTHPA As Double
        Get
            Return _COUNTERPRESSSTARTHPA
        End Get
        Set(value As Double)
            _COUNTERPRESSSTARTHPA = value
        End Set
    End Property

    Public Property COUNTERPRESSENDHPA As Double
        Get
            Return _COUNTERPRESSENDHPA
        End Get
        Set(value As Double)
            _COUNTERPRESSENDHPA = value
        End Set
    End Property

    Public Property ATMOSPRESSHPA As Double
        Get
            Return _ATMOSPRESSHPA
        End Get
        Set(value As Double)
            _ATMOSPRESSHPA = value
        End Set
    End Property

    Public Property ATMOSPRESSDEV As String
        Get
            Return _ATMOSPRESSDEV
        End Get
        Set(value As String)
            _ATMOSPRESSDEV = value
        End Set
    End Property

    Public Property WINDDIRECTION As String
        Get
            Return _WINDDIRECTION
        End Get
        Set(value As String)
            _WINDDIRECTION = value
        End Set
    End Property

    Public Property WINDSPEED As Double
        Get
            Return _WINDSPEED
        End Get
        Set(value As Double)
            _WINDSPEED = value
        End Set
    End Property

    Public Property PREPUMPTIME As Double
        Get
            Return _PREPUMPTIME
        End Get
        Set(value As Double)
            _PREPUMPTIME = value
        End Set
    End Property

    Public Property PREPUMPFLOWSTART As Double
        Get
            Return _PREPUMPFLOWSTART
        End Get
        Set(value As Double)
            _PREPUMPFLOWSTART = value
        End Set
    End Property

    Public Property PREPUMPFLOWEND As Double
        Get
            Return _PREPUMPFLOWEND
        End Get
        Set(value As Double)
            _PREPUMPFLOWEND = value
        End Set
    End Property

    Public Property SAMPLINGPUMPTIME As Double
        Get
            Return _SAMPLINGPUMPTIME
        End Get
        Set(value As Double)
            _SAMPLINGPUMPTIME = value
        End Set
    End Property

    Public Property SAMPLINGFLOWSTART As Double
        Get
            Return _SAMPLINGFLOWSTART
        End Get
        Set(value As Double)
            _SAMPLINGFLOWSTART = value
        End Set
    End Property

    Public Property SAMPLINGFLOWEND As Double
        Get
            Return _SAMPLINGFLOWEND
        End Get
        Set(value As Double)
            _SAMPLINGFLOWEND = value
        End Set
    End Property

    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property

    Public Property RESAMPLESTATUS As Long
        Get
            Return _RESAMPLESTATUS
        End Get
        Set(value As Long)
            _RESAMPLESTATUS = value
        End Set
    End Property

    Public Property PREVIOUSSAMPLE As Long
        Get
            Return _PREVIOUSSAMPLE
        End Get
        Set(value As Long)
            _PREVIOUSSAMPLE = value
        End Set
    End Property

    Public Property QUALITYCONTROL As Long
        Get
            Return _QUALITYCONTROL
        End Get
        Set(value As Long)
            _QUALITYCONTROL = value
        End Set
    End Property

    Public Property SAMPLESTATUS As Long
        Get
            Return _SAMPLESTATUS
        End Get
        Set(value As Long)
            _SAMPLESTATUS = value
        End Set
    End Property

    Public Property SAMPLEQUALITYMARK As Long
        Get
            Return _SAMPLEQUALITYMARK
        End Get
        Set(value As Long)
            _SAMPLEQUALITYMARK = value
        End Set
    End Property

    Public Property SAMPLESTATUSUSER As String
        Get
            Return _SAMPLESTATUSUSER
        End Get
        Set(value As String)
            _SAMPLESTATUSUSER = value
        End Set
    End Property

    Public Property SAMPLESTATUSDATE As Date
        Get
            Return _SAMPLESTATUSDATE
        End Get
        Set(value As Date)
            _SAMPLESTATUSDATE = value
        End Set
    End Property

    Public Property DATAOWNER As String
        Get
            Return _DATAOWNER
        End Get
        Set(value As String)
            _DATAOWNER = value
        End Set
    End Property

    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Does not assign Borehole or DataRow and does not call Load, so the fields keep CLR defaults
    ''' (0, Nothing, Guid.Empty, 1 January of year 1) rather than the fallbacks Load uses; UpdateRow
    ''' and JupiterObj need a DataRow from elsewhere before they can run.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "Constructors"

    ''' <summary>
    ''' Wraps an existing row: owner and row are stored first, then Load copies the columns and
    ''' builds the children, so UpdateRow and JupiterObj later write and read this same row.
    ''' </summary>
    Public Sub New(ByVal Borehole As Borehole, ByVal DataRow As DataRow)

        Try

            ' Stored before Load so it is already set when Load passes Me to the GRWAirAnalysis
            ' and GRWAirSampleRemark constructors.
            Me.Borehole = Borehole
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            ' The error is only shown in a message box and not rethrown, so the caller always
            ' receives an object and cannot tell from it that loading stopped part way.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new record: a row is made from the GrwAirSample table, read by Load so the fields
    ''' start from that row's initial values, given the borehole GUID and the supplied GUID, written
    ''' back, and only then added to the table.
    ''' </summary>
    Public Sub New(ByVal Borehole As Borehole, ByVal JupiterGuid As Guid)

        Try

            Me.Borehole = Borehole

            ' Runs before GrwAirSampleDataTab.NewRow so the data set has the table set up before a
            ' row is taken from it.
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwAirSample")

            ' NewRow returns a row with the table's columns that is not yet in the table (RowState
            ' Detached), so Load can read every column by name while no other code sees the row.
            DataRow = Me.Borehole.JupiterDataSet.GrwAirSampleDataTab.NewRow

            Load(DataRow)

            ' Assigned after Load, because Load overwrites every field, these two included, with
            ' whatever the new row holds.
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid

            ' Pushes all properties into the detached row, so the row enters the table already
            ' carrying the borehole GUID, the new GUID and the fallback values written by
            ' UpdateRow.
            UpdateRow()

            ' Added last; if any step above throws, the catch shows the error and the row is never
            ' added, while Me.DataRow still refers to the detached row.
            Me.Borehole.JupiterDataSet.GrwAirSampleDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Column names must exist exactly as written: a missing column makes DataRow.Item throw, the
    ''' catch shows the error, every field from that point on keeps its earlier value, and no child
    ''' objects are built.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Errmsg As String = ""

        Try

            ' Guid columns go through ngz and the rest through nz; the second argument is the
            ' per-type fallback and matches the one UpdateRow passes to nulv for the same column,
            ' keeping a load followed by UpdateRow consistent.
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow.Item("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow.Item("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow.Item("BOREHOLENO"), "")
            GUID_INTAKE = Utilities.Strings.ngz(DataRow.Item("GUID_INTAKE"), Guid.Empty)
            INTAKEID = Utilities.Strings.nz(DataRow.Item("INTAKEID"), -999)
            INTAKENO = Utilities.Strings.nz(DataRow.Item("INTAKENO"), -999)
            GUID = Utilities.Strings.ngz(DataRow.Item("GUID"), Guid.Empty)
            ' Snapshot of the GUID as loaded; changing GUID later does not touch it.
            GUIDORG = GUID
            SAMPLEID = Utilities.Strings.nz(DataRow.Item("SAMPLEID"), -999)
            PROJECT = Utilities.Strings.nz(DataRow.Item("PROJECT"), "")
            ' Double columns such as SAMPLETOP share the -999 fallback with the Long columns, so a
            ' stored -999 and a fallback -999 look the same once loaded.
            SAMPLETOP = Utilities.Strings.nz(DataRow.Item("SAMPLETOP"), -999)
            SAMPLEBOTTOM = Utilities.Strings.nz(DataRow.Item("SAMPLEBOTTOM"), -999)
            ' Dates fall back to 1 January 1900 at midnight; since the predicates compare
            ' SAMPLEDATE by day, a sample loaded with this fallback matches a search date on that
            ' day.
            SAMPLEDATE = Utilities.Strings.nz(DataRow.Item("SAMPLEDATE"), New Date(1900, 1, 1, 0, 0, 0))
            SAMPLEDATEEND = Utilities.Strings.nz(DataRow.Item("SAMPLEDATEEND"), New Date(1900, 1, 1, 0, 0, 0))
            SAMPLELOCALITY = Utilities.Strings.nz(DataRow.Item("SAMPLELOCALITY"), "")
            GUID_PROJECTPHASE = Utilities.Strings.ngz(DataRow.Item("GUID_PROJECTPHASE"), Guid.Empty)
            PROJECTPHASE = Utilities.Strings.nz(DataRow.Item("PROJECTPHASE"), -999)
            CLIENT = Utilities.Strings.nz(DataRow.Item("CLIENT"), -999)
            CLIENTNAME = Utilities.Strings.nz(DataRow.Item("CLIENTNAME"), "")
            LABORATORY = Utilities.Strings.nz(DataRow.Item("LABORATORY"), -999)
            LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow.Item("LABORATORYRECEIVEDDATE"), New Date(1900, 1, 1, 0, 0, 0))
            SAMPLEDBY = Utilities.Strings.nz(DataRow.Item("SAMPLEDBY"), "")
            SAMPLINGFIRM = Utilities.Strings.nz(DataRow.Item("SAMPLINGFIRM"), -999)
            REFERENCENO = Utilities.Strings.nz(DataRow.Item("REFERENCENO"), "")
            REPORTDATE = Utilities.Strings.nz(DataRow.Item("REPORTDATE"), New Date(1900, 1, 1, 0, 0, 0))
            SAMPLINGEQUIPMENT = Utilities.Strings.nz(DataRow.Item("SAMPLINGEQUIPMENT"), -999)
            SAMPLINGMETHOD = Utilities.Strings.nz(DataRow.Item("SAMPLINGMETHOD"), -999)
            VOLUME = Utilities.Strings.nz(DataRow.Item("VOLUME"), -999)
            VOLUMEUNIT = Utilities.Strings.nz(DataRow.Item("VOLUMEUNIT"), -999)
            ROOMINDICATION = Utilities.Strings.nz(DataRow.Item("ROOMINDICATION"), "")
            ROOMVENTILATION = Utilities.Strings.nz(DataRow.Item("ROOMVENTILATION"), "")
            AIRCHANGE = Utilities.Strings.nz(DataRow.Item("AIRCHANGE"), "")
            TEMPERATUREOUTSIDE = Utilities.Strings.nz(DataRow.Item("TEMPERATUREOUTSIDE"), -999)
            TEMPERATUREINSIDE = Utilities.Strings.nz(DataRow.Item("TEMPERATUREINSIDE"), -999)
            COUNTERPRESSSTARTHPA = Utilities.Strings.nz(DataRow.Item("COUNTERPRESSSTARTHPA"), -999)
            COUNTERPRESSENDHPA = Utilities.Strings.nz(DataRow.Item("COUNTERPRESSENDHPA"), -999)
            ATMOSPRESSHPA = Utilities.Strings.nz(DataRow.Item("ATMOSPRESSHPA"), -999)
            ATMOSPRESSDEV = Utilities.Strings.nz(DataRow.Item("ATMOSPRESSDEV"), "")
            WINDDIRECTION = Utilities.Strings.nz(DataRow.Item("WINDDIRECTION"), "")
            WINDSPEED = Utilities.Strings.nz(DataRow.Item("WINDSPEED"), -999)
            PREPUMPTIME = Utilities.Strings.nz(DataRow.Item("PREPUMPTIME"), -999)
            PREPUMPFLOWSTART = Utilities.Strings.nz(DataRow.Item("PREPUMPFLOWSTART"), -999)
            PREPUMPFLOWEND = Utilities.Strings.nz(DataRow.Item("PREPUMPFLOWEND"), -999)
            SAMPLINGPUMPTIME = Utilities.Strings.nz(DataRow.Item("SAMPLINGPUMPTIME"), -999)
            SAMPLINGFLOWSTART = Utilities.Strings.nz(DataRow.Item("SAMPLINGFLOWSTART"), -999)
            SAMPLINGFLOWEND = Utilities.Strings.nz(DataRow.Item("SAMPLINGFLOWEND"), -999)
            REMARK = Utilities.Strings.nz(DataRow.Item("REMARK"), "")
            RESAMPLESTATUS = Utilities.Strings.nz(DataRow.Item("RESAMPLESTATUS"), -999)
            PREVIOUSSAMPLE = Utilities.Strings.nz(DataRow.Item("PREVIOUSSAMPLE"), -999)
            QUALITYCONTROL = Utilities.Strings.nz(DataRow.Item("QUALITYCONTROL"), -999)
            SAMPLESTATUS = Utilities.Strings.nz(DataRow.Item("SAMPLESTATUS"), -999)
            SAMPLEQUALITYMARK = Utilities.Strings.nz(DataRow.Item("SAMPLEQUALITYMARK"), -999)
            SAMPLESTATUSUSER = Utilities.Strings.nz(DataRow.Item("SAMPLESTATUSUSER"), "")
            SAMPLESTATUSDATE = Utilities.Strings.nz(DataRow.Item("SAMPLESTATUSDATE"), New Date(1900, 1, 1, 0, 0, 0))
            DATAOWNER = Utilities.Strings.nz(DataRow.Item("DATAOWNER"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow.Item("INSERTDATE"), New Date(1900, 1, 1, 0, 0, 0))
            UPDATEDATE = Utilities.Strings.nz(DataRow.Item("UPDATEDATE"), New Date(1900, 1, 1, 0, 0, 0))
            INSERTUSER = Utilities.Strings.nz(DataRow.Item("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow.Item("UPDATEUSER"), "")

            ' The local name shadows the list field, hence the explicit Me. on Add. GetChildRows
            ' needs a DataRelation named GRWAirAnalyses in the row's data set; without one it
            ' throws, the catch shows it, and the remark list below stays unfilled as well.
            Dim GRWAirAnalyses = DataRow.GetChildRows("GRWAirAnalyses")
            For Each DataRowChild As DataRow In GRWAirAnalyses
                Me.GRWAirAnalyses.Add(New GRWAirAnalysis(Me, DataRowChild))
            Next

            ' Each related remark row becomes a GRWAirSampleRemark that receives Me as parent. The
            ' lists are never cleared, so a second Load on the same object would append
            ' duplicates; only the constructors call it.
            Dim GRWAirSampleRemarks = DataRow.GetChildRows("GRWAirSampleRemarks")
            For Each DataRowChild As DataRow In GRWAirSampleRemarks
                Me.GRWAirSampleRemarks.Add(New GRWAirSampleRemark(Me, DataRowChild))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "UpdateRow"

    ''' <summary>
    ''' Writes every property into Me.DataRow under the same 58 column names and fallbacks used by
    ''' Load, overwriting all of them, not only changed ones. JupiterObj reads the row rather than
    ''' the properties, so this must run first for property changes to reach the exported object. A
    ''' missing column or a value the column rejects stops the copy there, with earlier columns
    ''' already written and the error shown.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Errmsg As String = ""

        Try

            ' nulv receives the same fallback that Load passed to ngz for this column; the
            ' remaining lines pair each column with its Load fallback in the same way.
            Me.DataRow.Item("GUID_BOREHOLE") = Utilities.Strings.nulv(Me.GUID_BOREHOLE, Guid.Empty)
            Me.DataRow.Item("BOREHOLEID") = Utilities.Strings.nulv(Me.BOREHOLEID, -999)
            Me.DataRow.Item("BOREHOLENO") = Utilities.Strings.nulv(Me.BOREHOLENO, "")
            Me.DataRow.Item("GUID_INTAKE") = Utilities.Strings.nulv(Me.GUID_INTAKE, Guid.Empty)
            Me.DataRow.Item("INTAKEID") = Utilities.Strings.nulv(Me.INTAKEID, -999)
            Me.DataRow.Item("INTAKENO") = Utilities.Strings.nulv(Me.INTAKENO, -999)
            Me.DataRow.Item("GUID") = Utilities.Strings.nulv(Me.GUID, Guid.Empty)
            Me.DataRow.Item("SAMPLEID") = Utilities.Strings.nulv(Me.SAMPLEID, -999)
            Me.DataRow.Item("PROJECT") = Utilities.Strings.nulv(Me.PROJECT, "")
            Me.DataRow.Item("SAMPLETOP") = Utilities.Strings.nulv(Me.SAMPLETOP, -999)
            Me.DataRow.Item("SAMPLEBOTTOM") = Utilities.Strings.nulv(Me.SAMPLEBOTTOM, -999)
            Me.DataRow.Item("SAMPLEDATE") = Utilities.Strings.nulv(Me.SAMPLEDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("SAMPLEDATEEND") = Utilities.Strings.nulv(Me.SAMPLEDATEEND, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("SAMPLELOCALITY") = Utilities.Strings.nulv(Me.SAMPLELOCALITY, "")
            Me.DataRow.Item("GUID_PROJECTPHASE") = Utilities.Strings.nulv(Me.GUID_PROJECTPHASE, Guid.Empty)
            Me.DataRow.Item("PROJECTPHASE") = Utilities.Strings.nulv(Me.PROJECTPHASE, -999)
            Me.DataRow.Item("CLIENT") = Utilities.Strings.nulv(Me.CLIENT, -999)
            Me.DataRow.Item("CLIENTNAME") = Utilities.Strings.nulv(Me.CLIENTNAME, "")
            Me.DataRow.Item("LABORATORY") = Utilities.Strings.nulv(Me.LABORATORY, -999)
            Me.DataRow.Item("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(Me.LABORATORYRECEIVEDDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("SAMPLEDBY") = Utilities.Strings.nulv(Me.SAMPLEDBY, "")
            Me.DataRow.Item("SAMPLINGFIRM") = Utilities.Strings.nulv(Me.SAMPLINGFIRM, -999)
            Me.DataRow.Item("REFERENCENO") = Utilities.Strings.nulv(Me.REFERENCENO, "")
            Me.DataRow.Item("REPORTDATE") = Utilities.Strings.nulv(Me.REPORTDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("SAMPLINGEQUIPMENT") = Utilities.Strings.nulv(Me.SAMPLINGEQUIPMENT, -999)
            Me.DataRow.Item("SAMPLINGMETHOD") = Utilities.Strings.nulv(Me.SAMPLINGMETHOD, -999)
            Me.DataRow.Item("VOLUME") = Utilities.Strings.nulv(Me.VOLUME, -999)
            Me.DataRow.Item("VOLUMEUNIT") = Utilities.Strings.nulv(Me.VOLUMEUNIT, -999)
            Me.DataRow.Item("ROOMINDICATION") = Utilities.Strings.nulv(Me.ROOMINDICATION, "")
            Me.DataRow.Item("ROOMVENTILATION") = Utilities.Strings.nulv(Me.ROOMVENTILATION, "")
            Me.DataRow.Item("AIRCHANGE") = Utilities.Strings.nulv(Me.AIRCHANGE, "")
            Me.DataRow.Item("TEMPERATUREOUTSIDE") = Utilities.Strings.nulv(Me.TEMPERATUREOUTSIDE, -999)
            Me.DataRow.Item("TEMPERATUREINSIDE") = Utilities.Strings.nulv(Me.TEMPERATUREINSIDE, -999)
            Me.DataRow.Item("COUNTERPRESSSTARTHPA") = Utilities.Strings.nulv(Me.COUNTERPRESSSTARTHPA, -999)
            Me.DataRow.Item("COUNTERPRESSENDHPA") = Utilities.Strings.nulv(Me.COUNTERPRESSENDHPA, -999)
            Me.DataRow.Item("ATMOSPRESSHPA") = Utilities.Strings.nulv(Me.ATMOSPRESSHPA, -999)
            Me.DataRow.Item("ATMOSPRESSDEV") = Utilities.Strings.nulv(Me.ATMOSPRESSDEV, "")
            Me.DataRow.Item("WINDDIRECTION") = Utilities.Strings.nulv(Me.WINDDIRECTION, "")
            Me.DataRow.Item("WINDSPEED") = Utilities.Strings.nulv(Me.WINDSPEED, -999)
            Me.DataRow.Item("PREPUMPTIME") = Utilities.Strings.nulv(Me.PREPUMPTIME, -999)
            Me.DataRow.Item("PREPUMPFLOWSTART") = Utilities.Strings.nulv(Me.PREPUMPFLOWSTART, -999)
            Me.DataRow.Item("PREPUMPFLOWEND") = Utilities.Strings.nulv(Me.PREPUMPFLOWEND, -999)
            Me.DataRow.Item("SAMPLINGPUMPTIME") = Utilities.Strings.nulv(Me.SAMPLINGPUMPTIME, -999)
            Me.DataRow.Item("SAMPLINGFLOWSTART") = Utilities.Strings.nulv(Me.SAMPLINGFLOWSTART, -999)
            Me.DataRow.Item("SAMPLINGFLOWEND") = Utilities.Strings.nulv(Me.SAMPLINGFLOWEND, -999)
            Me.DataRow.Item("REMARK") = Utilities.Strings.nulv(Me.REMARK, "")
            Me.DataRow.Item("RESAMPLESTATUS") = Utilities.Strings.nulv(Me.RESAMPLESTATUS, -999)
            Me.DataRow.Item("PREVIOUSSAMPLE") = Utilities.Strings.nulv(Me.PREVIOUSSAMPLE, -999)
            Me.DataRow.Item("QUALITYCONTROL") = Utilities.Strings.nulv(Me.QUALITYCONTROL, -999)
            Me.DataRow.Item("SAMPLESTATUS") = Utilities.Strings.nulv(Me.SAMPLESTATUS, -999)
            Me.DataRow.Item("SAMPLEQUALITYMARK") = Utilities.Strings.nulv(Me.SAMPLEQUALITYMARK, -999)
            Me.DataRow.Item("SAMPLESTATUSUSER") = Utilities.Strings.nulv(Me.SAMPLESTATUSUSER, "")
            Me.DataRow.Item("SAMPLESTATUSDATE") = Utilities.Strings.nulv(Me.SAMPLESTATUSDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("DATAOWNER") = Utilities.Strings.nulv(Me.DATAOWNER, "")
            Me.DataRow.Item("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, New Date(1900, 1, 1, 0, 0, 0))
            Me.DataRow.Item("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
            Me.DataRow.Item("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")

        Catch ex As Exception
            ' The error is shown and swallowed, so the row may be left partly updated with no
            ' signal to the caller.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "JupiterObj"

    ''' <summary>
    ''' Builds the exported object from the row's stored values, not from the properties. Each
    ''' member is set only when the table has the column and the cell is not DBNull; otherwise the
    ''' member keeps the new object's default. Any conversion error discards the partial object and
    ''' returns Nothing without a message, unlike the other methods here.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwairsample
        Dim R As PCJupiterXLProd.grwairsample

        ' Me.DataRow.Table is evaluated before the Try, so a DataRow of Nothing raises
        ' NullReferenceException to the caller instead of producing Nothing.
        With Me.DataRow.Table
            Dim O As New PCJupiterXLProd.grwairsample
            Try
                ' Guid columns are exported as their string form via ToString, and most text
                ' columns pass through Trim, so leading and trailing spaces are dropped.
                If .Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow.Item("GUID_BOREHOLE")) Then O.guidBorehole = DataRow.Item("GUID_BOREHOLE").ToString
                ' Numeric members are converted with CLng or CDbl and get their Specified flag set
                ' to True, which marks the value as present; without it a value-type member could
                ' not be told apart from 0. A BOREHOLEID of 42 gives boreholeid 42 with
                ' boreholeidSpecified True, while a DBNull cell leaves both at their defaults.
                If .Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow.Item("BOREHOLEID")) Then O.boreholeid = CLng(DataRow.Item("BOREHOLEID")) : O.boreholeidSpecified = True
                If .Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow.Item("BOREHOLENO")) Then O.boreholeno = Trim(DataRow.Item("BOREHOLENO"))
                If .Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow.Item("GUID_INTAKE")) Then O.guidIntake = DataRow.Item("GUID_INTAKE").ToString
                If .Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow.Item("INTAKEID")) Then O.intakeid = CLng(DataRow.Item("INTAKEID")) : O.intakeidSpecified = True
                If .Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow.Item("INTAKENO")) Then O.intakeno = CLng(DataRow.Item("INTAKENO")) : O.intakenoSpecified = True
                If .Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow.Item("GUID")) Then O.guid = DataRow.Item("GUID").ToString
                If .Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow.Item("SAMPLEID")) Then O.sampleid = CLng(DataRow.Item("SAMPLEID")) : O.sampleidSpecified = True
                If .Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow.Item("PROJECT")) Then O.project = Trim(DataRow.Item("PROJECT"))
                If .Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow.Item("SAMPLETOP")) Then O.sampletop = CDbl(DataRow.Item("SAMPLETOP")) : O.sampletopSpecified = True
                If .Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow.Item("SAMPLEBOTTOM")) Then O.samplebottom = CDbl(DataRow.Item("SAMPLEBOTTOM")) : O.samplebottomSpecified = True
                ' The Object cell is converted implicitly to the member's type, which depends on
                ' Option Strict being Off; a cell that cannot convert throws and sends the method
                ' to the Catch.
                If .Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow.Item("SAMPLEDATE")) Then O.sampledate = DataRow.Item("SAMPLEDATE")
                If .Columns.Contains("SAMPLEDATEEND") AndAlso Not IsDBNull(DataRow.Item("SAMPLEDATEEND")) Then O.sampledateend = DataRow.Item("SAMPLEDATEEND") : O.sampledateendSpecified = True
                If .Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow.Item("SAMPLELOCALITY")) Then O.samplelocality = Trim(DataRow.Item("SAMPLELOCALITY"))
                If .Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow.Item("GUID_PROJECTPHASE")) Then O.guidProjectphase = DataRow.Item("GUID_PROJECTPHASE").ToString
                If .Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow.Item("PROJECTPHASE")) Then O.projectphase = CLng(DataRow.Item("PROJECTPHASE")) : O.projectphaseSpecified = True
                If .Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow.Item("CLIENT")) Then O.client = CLng(DataRow.Item("CLIENT")) : O.clientSpecified = True
                If .Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow.Item("CLIENTNAME")) Then O.clientname = Trim(DataRow.Item("CLIENTNAME"))
                If .Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow.Item("LABORATORY")) Then O.laboratory = CLng(DataRow.Item("LABORATORY")) : O.laboratorySpecified = True
                If .Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow.Item("LABORATORYRECEIVEDDATE")) Then O.laboratoryreceiveddate = DataRow.Item("LABORATORYRECEIVEDDATE") : O.laboratoryreceiveddateSpecified = True
                If .Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow.Item("SAMPLEDBY")) Then O.sampledby = Trim(DataRow.Item("SAMPLEDBY"))
                If .Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGFIRM")) Then O.samplingfirm = CLng(DataRow.Item("SAMPLINGFIRM")) : O.samplingfirmSpecified = True
                If .Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow.Item("REFERENCENO")) Then O.referenceno = Trim(DataRow.Item("REFERENCENO"))
                If .Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow.Item("REPORTDATE")) Then O.reportdate = DataRow.Item("REPORTDATE") : O.reportdateSpecified = True
                If .Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGEQUIPMENT")) Then O.samplingequipment = CLng(DataRow.Item("SAMPLINGEQUIPMENT")) : O.samplingequipmentSpecified = True
                If .Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGMETHOD")) Then O.samplingmethod = CLng(DataRow.Item("SAMPLINGMETHOD")) : O.samplingmethodSpecified = True
                If .Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow.Item("VOLUME")) Then O.volume = CDbl(DataRow.Item("VOLUME")) : O.volumeSpecified = True
                If .Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow.Item("VOLUMEUNIT")) Then O.volumeunit = CLng(DataRow.Item("VOLUMEUNIT")) : O.volumeunitSpecified = True
                ' These three text columns, like REMARK below, are copied without Trim, so leading
                ' or trailing spaces survive into the exported object.
                If .Columns.Contains("ROOMINDICATION") AndAlso Not IsDBNull(DataRow.Item("ROOMINDICATION")) Then O.roomindication = DataRow.Item("ROOMINDICATION")
                If .Columns.Contains("ROOMVENTILATION") AndAlso Not IsDBNull(DataRow.Item("ROOMVENTILATION")) Then O.roomventilation = DataRow.Item("ROOMVENTILATION")
                If .Columns.Contains("AIRCHANGE") AndAlso Not IsDBNull(DataRow.Item("AIRCHANGE")) Then O.airchange = DataRow.Item("AIRCHANGE")
                If .Columns.Contains("TEMPERATUREOUTSIDE") AndAlso Not IsDBNull(DataRow.Item("TEMPERATUREOUTSIDE")) Then O.temperatureoutside = CDbl(DataRow.Item("TEMPERATUREOUTSIDE")) : O.temperatureoutsideSpecified = True
                If .Columns.Contains("TEMPERATUREINSIDE") AndAlso Not IsDBNull(DataRow.Item("TEMPERATUREINSIDE")) Then O.temperatureinside = CDbl(DataRow.Item("TEMPERATUREINSIDE")) : O.temperatureinsideSpecified = True
                If .Columns.Contains("COUNTERPRESSSTARTHPA") AndAlso Not IsDBNull(DataRow.Item("COUNTERPRESSSTARTHPA")) Then O.counterpressstarthpa = CDbl(DataRow.Item("COUNTERPRESSSTARTHPA")) : O.counterpressstarthpaSpecified = True
                If .Columns.Contains("COUNTERPRESSENDHPA") AndAlso Not IsDBNull(DataRow.Item("COUNTERPRESSENDHPA")) Then O.counterpressendhpa = CDbl(DataRow.Item("COUNTERPRESSENDHPA")) : O.counterpressendhpaSpecified = True
                If .Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow.Item("ATMOSPRESSHPA")) Then O.atmospresshpa = CDbl(DataRow.Item("ATMOSPRESSHPA")) : O.atmospresshpaSpecified = True
                If .Columns.Contains("ATMOSPRESSDEV") AndAlso Not IsDBNull(DataRow.Item("ATMOSPRESSDEV")) Then O.atmospressdev = Trim(DataRow.Item("ATMOSPRESSDEV"))
                If .Columns.Contains("WINDDIRECTION") AndAlso Not IsDBNull(DataRow.Item("WINDDIRECTION")) Then O.winddirection = Trim(DataRow.Item("WINDDIRECTION"))
                If .Columns.Contains("WINDSPEED") AndAlso Not IsDBNull(DataRow.Item("WINDSPEED")) Then O.windspeed = CDbl(DataRow.Item("WINDSPEED")) : O.windspeedSpecified = True
                If .Columns.Contains("PREPUMPTIME") AndAlso Not IsDBNull(DataRow.Item("PREPUMPTIME")) Then O.prepumptime = CDbl(DataRow.Item("PREPUMPTIME")) : O.prepumptimeSpecified = True
                If .Columns.Contains("PREPUMPFLOWSTART") AndAlso Not IsDBNull(DataRow.Item("PREPUMPFLOWSTART")) Then O.prepumpflowstart = CDbl(DataRow.Item("PREPUMPFLOWSTART")) : O.prepumpflowstartSpecified = True
                If .Columns.Contains("PREPUMPFLOWEND") AndAlso Not IsDBNull(DataRow.Item("PREPUMPFLOWEND")) Then O.prepumpflowend = CDbl(DataRow.Item("PREPUMPFLOWEND")) : O.prepumpflowendSpecified = True
                If .Columns.Contains("SAMPLINGPUMPTIME") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGPUMPTIME")) Then O.samplingpumptime = CDbl(DataRow.Item("SAMPLINGPUMPTIME")) : O.samplingpumptimeSpecified = True
                If .Columns.Contains("SAMPLINGFLOWSTART") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGFLOWSTART")) Then O.samplingflowstart = CDbl(DataRow.Item("SAMPLINGFLOWSTART")) : O.samplingflowstartSpecified = True
                If .Columns.Contains("SAMPLINGFLOWEND") AndAlso Not IsDBNull(DataRow.Item("SAMPLINGFLOWEND")) Then O.samplingflowend = CDbl(DataRow.Item("SAMPLINGFLOWEND")) : O.samplingflowendSpecified = True
                If .Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow.Item("REMARK")) Then O.remark = DataRow.Item("REMARK")
                If .Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow.Item("RESAMPLESTATUS")) Then O.resamplestatus = CLng(DataRow.Item("RESAMPLESTATUS")) : O.resamplestatusSpecified = True
                If .Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow.Item("PREVIOUSSAMPLE")) Then O.previoussample = DataRow.Item("PREVIOUSSAMPLE") : O.previoussampleSpecified = True
                If .Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow.Item("QUALITYCONTROL")) Then O.qualitycontrol = CLng(DataRow.Item("QUALITYCONTROL")) : O.qualitycontrolSpecified = True
                If .Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow.Item("SAMPLESTATUS")) Then O.samplestatus = CLng(DataRow.Item("SAMPLESTATUS")) : O.samplestatusSpecified = True
                If .Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow.Item("SAMPLEQUALITYMARK")) Then O.samplequalitymark = CLng(DataRow.Item("SAMPLEQUALITYMARK")) : O.samplequalitymarkSpecified = True
                If .Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow.Item("SAMPLESTATUSUSER")) Then O.samplestatususer = Trim(DataRow.Item("SAMPLESTATUSUSER"))
                If .Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow.Item("SAMPLESTATUSDATE")) Then O.samplestatusdate = DataRow.Item("SAMPLESTATUSDATE") : O.samplestatusdateSpecified = True
                If .Columns.Contains("DATAOWNER") AndAlso Not IsDBNull(DataRow.Item("DATAOWNER")) Then O.dataowner = Trim(DataRow.Item("DATAOWNER"))
                If .Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow.Item("INSERTDATE")) Then O.insertdate = DataRow.Item("INSERTDATE") : O.insertdateSpecified = True
                If .Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow.Item("UPDATEDATE")) Then O.updatedate = DataRow.Item("UPDATEDATE") : O.updatedateSpecified = True
                If .Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow.Item("INSERTUSER")) Then O.insertuser = Trim(DataRow.Item("INSERTUSER"))
                If .Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow.Item("UPDATEUSER")) Then O.updateuser = Trim(DataRow.Item("UPDATEUSER"))
                ' Assigned only after every column has been copied, so R is either the complete
                ' object or, from the Catch, Nothing.
                R = O
            Catch
                R = Nothing
            End Try
        End With
        Return R
    End Function

#End Region

#Region "UpdateRow"

    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.grwairsample)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "ReportNo"

    ''' <summary>
    ''' Derives the report number that the FindByReportNo predicates compare: REFERENCENO, with
    ''' SAMPLEID as the nz fallback, cut after the first colon and trimmed. For "LAB:  4711 " InStr
    ''' gives 4, Mid from position 5 gives "  4711 ", and Trim returns "4711"; "A:B:C" returns "B:C"
    ''' because only the first colon counts. On an exception a message box appears and an empty
    ''' string is returned.
    ''' </summary>
    Public Function JupiterReportNo() As String

        Try
            ' SAMPLEID is the second argument to nz and, when used, is converted to String on
            ' assignment, so a SAMPLEID of 123 yields "123".
            Dim ReportNo As String = Utilities.Strings.nz(REFERENCENO, SAMPLEID)

            ' InStr is 1-based and returns 0 when no colon is found, hence the > 0 test and Mid
            ' starting at i + 1, the character just after the colon.
            Dim i As Integer = InStr(ReportNo, ":", CompareMethod.Text)
            If i > 0 Then
                ReportNo = Mid(ReportNo, i + 1)
            End If

            Return Trim(ReportNo)

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try

    End Function

#End Region

#Region "Predicates"

    ''' <summary>
    ''' Returns a Predicate for List(Of GRWAirSample).Find and similar methods; the lambda captures
    ''' the Guid argument and tests the current GUID property, not GUIDORG.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GRWAirSample)
        Return Function(GRWAirSample As GRWAirSample) _
                      GRWAirSample.GUID = Guid
    End Function

    ''' <summary>
    ''' Matches on laboratory, report number and sample day, with the Integer Laboratory widened to
    ''' Long for the comparison. AndAlso evaluates left to right, so JupiterReportNo, which can show
    ''' a message box, runs only for samples of that laboratory. DateDiff returns a whole number, so
    ''' Abs(...) &lt; 1 requires a day difference of exactly 0. Under Option Compare Text, "ab12"
    ''' matches "AB12".
    ''' </summary>
    Public Shared Function FindByReportNo(ByVal Laboratory As Integer,
                                          ByVal ReportNo As String,
                                          ByVal SampleDate As Date) As Predicate(Of GRWAirSample)
        Return Function(GRWAirSample As GRWAirSample) _
                      GRWAirSample.LABORATORY = Laboratory AndAlso GRWAirSample.JupiterReportNo = ReportNo AndAlso Math.Abs(DateDiff(DateInterval.Day, GRWAirSample.SAMPLEDATE, SampleDate)) < 1
    End Function

    ''' <summary>
    ''' Matches on report number alone, across every laboratory and date. JupiterReportNo cuts and
    ''' trims only the stored side; the ReportNo argument is compared as given, so it must already
    ''' be in that cut and trimmed form.
    ''' </summary>
    Public Shared Function FindByReportNo(ByVal ReportNo As String) As Predicate(Of GRWAirSample)
        Return Function(GRWAirSample As GRWAirSample) _
                      GRWAirSample.JupiterReportNo = ReportNo
    End Function

    ''' <summary>
    ''' Same laboratory and zero-day DateDiff test as the three-argument FindByReportNo, without the
    ''' report number, so several samples from one laboratory on the same day all match and Find
    ''' returns the first in list order.
    ''' </summary>
    Public Shared Function FindByDate(ByVal Laboratory As Integer,
                                      ByVal SampleDate As Date) As Predicate(Of GRWAirSample)
        Return Function(GRWAirSample As GRWAirSample) _
                      GRWAirSample.LABORATORY = Laboratory AndAlso Math.Abs(DateDiff(DateInterval.Day, GRWAirSample.SAMPLEDATE, SampleDate)) < 1
    End Function


#End Region

End Class
