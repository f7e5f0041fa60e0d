' Wraps one air-sample row of a Jupiter dataset as a typed object and moves values between that
' row, the object's properties and an export object of type PCJupiterXLProd.poiairsample. A row
' arrives in one of two ways: an existing row is passed in, or an empty row is created in the
' parent site's dataset. Load then copies each column into a property and builds child analysis
' and remark objects from related rows. UpdateRow writes the properties back into the row, and
' JupiterObj builds the export object from the row, so edits must go through UpdateRow before
' JupiterObj sees them. The shared Find functions return predicates for searching lists of
' samples, and Option Compare Text makes every string comparison in this file case-insensitive.
Option Compare Text
Imports DBUtilities.PCJupiterXLProd
Imports Utilities
Partial Public Class POIAirSample
    Inherits JupiterObject
    ''' <summary>
    ''' Each property mirrors the DataRow column of the same name. Load reads each column through nz
    ''' with a default of its type, and UpdateRow writes it back through nulv with the same default:
    ''' -999 for numbers, empty text for strings, a fixed date literal for dates and Guid.Empty for
    ''' GUID columns.
    ''' </summary>
    Public Property GUID_SAMPLESITE As Guid
    Public Property SAMPLESITEID As Long
    Public Property GUID As Guid
    Public Property SAMPLEID As Long
    Public Property PROJECT As String
    Public Property SAMPLETOP As Double
    Public Property SAMPLEBOTTOM As Double
    Public Property SAMPLEDATE As Date
    Public Property SAMPLEDATEEND As Date
    Public Property SAMPLELOCALITY As String
    Public Property MEASURINGSITETYPE As Long
    Public Property GUID_PROJECTPHASE As Guid
    Public Property PROJECTPHASE As Long
    Public Property CLIENT As Long
    Public Property CLIENTNAME As String
    Public Property LABORATORY As Long
    Public Property LABORATORYRECEIVEDDATE As Date
    Public Property SAMPLEDBY As String
    Public Property SAMPLINGFIRM As Long
    Public Property REFERENCENO As String
    Public Property REPORTDATE As Date
    Public Property SAMPLINGEQUIPMENT As Long
    Public Property SAMPLINGMETHOD As Long
    Public Property VOLUME As Double
    Public Property VOLUMEUNIT As Long
    Public Property ROOMINDICATION As String
    Public Property ROOMVENTILATION As String
    Public Property AIRCHANGE As String
    Public Property TEMPERATUREOUTSIDE As Double
    Public Property TEMPERATUREINSIDE As Double
    Public Property COUNTERPRESSSTARTHPA As Double
    Public Property COUNTERPRESSENDHPA As Double
    Public Property ATMOSPRESSHPA As Double
    Public Property ATMOSPRESSDEV As String
    Public Property WINDDIRECTION As String
    Public Property WINDSPEED As Double
    Public Property PREPUMPTIME As Double
    Public Property PREPUMPFLOWSTART As Double
    Public Property PREPUMPFLOWEND As Double
    Public Property SAMPLINGPUMPTIME As Double
    Public Property SAMPLINGFLOWSTART As Double
    Public Property SAMPLINGFLOWEND As Double
    Public Property REMARK As String
    Public Property RESAMPLESTATUS As Long
    Public Property PREVIOUSSAMPLE As Long
    Public Property QUALITYCONTROL As Long
    Public Property SAMPLESTATUS As Long
    Public Property SAMPLEQUALITYMARK As Long
    Public Property SAMPLESTATUSUSER As String
    Public Property SAMPLESTATUSDATE As Date
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String
    ''' <summary>
    ''' Holds the GUID exactly as Load read it from the row. The new-row constructor assigns GUID
    ''' only after Load has run, so there GUIDORG keeps the row's own value while GUID takes the one
    ''' passed in.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Parent site. The new-row constructor takes its JupiterDataSet to create the row and its GUID
    ''' as GUID_SAMPLESITE, so it must not be Nothing there.
    ''' </summary>
    Public SampleSite As SampleSite
    ''' <summary>
    ''' Filled by Load from child rows of the POIAirAnalyses relation, and each child is constructed
    ''' with this sample as its parent. UpdateRow does not write these children back.
    ''' </summary>
    Public POIAirAnalyses As New List(Of POIAirAnalysis)
    ''' <summary>
    ''' Filled by Load from the POIAirSampleRemarks relation, after all analyses have been added.
    ''' </summary>
    Public POIAirSampleRemarks As New List(Of POIAirSampleRemark)

    ''' <summary>
    ''' Leaves DataRow and SampleSite unset. UpdateRow and JupiterObj both read DataRow, so a row
    ''' must be assigned before either is called.
    ''' </summary>
    Sub New()
    End Sub
    ''' <summary>
    ''' Wraps an existing row. The row reference is stored before Load so that later UpdateRow calls
    ''' write into that same row. Any exception is shown in a message box, and the object then stays
    ''' only partly loaded.
    ''' </summary>
    Sub New(SampleSite As SampleSite, DataRow As DataRow)
        Try
            Me.SampleSite = SampleSite
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row in the parent's dataset for the given GUID. Order matters here: Load runs
    ''' on the fresh row first and overwrites every property, so GUID_SAMPLESITE and GUID must be
    ''' set after it. UpdateRow then copies all properties, defaults included, into the row before
    ''' Rows.Add places it in the table.
    ''' </summary>
    Sub New(SampleSite As SampleSite, JupiterGuid As Guid)
        Try
            Me.SampleSite = SampleSite
            ' Prepares the PoiAirSample table through the dataset before PoiAirSampleDataTab is
            ' asked for a new row.
            Me.SampleSite.JupiterDataSet.LoadEmpty("PoiAirSample")
            DataRow = Me.SampleSite.JupiterDataSet.PoiAirSampleDataTab.NewRow
            Load(DataRow)
            GUID_SAMPLESITE = Me.SampleSite.GUID
            GUID = JupiterGuid
            ' Without this call the row would be added to the table carrying none of the GUIDs
            ' just assigned.
            UpdateRow()
            Me.SampleSite.JupiterDataSet.PoiAirSampleDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every column of the row into its property, then builds the child objects. A failure
    ''' on any column jumps straight to the Catch. Properties after that column keep whatever they
    ''' held before, and no children are loaded.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim Log As String = ""
        Try
            ' GUID columns go through Strings.ngz rather than nz, the same split UpdateRow makes
            ' with Strings.nulv.
            GUID_SAMPLESITE = Strings.ngz(DataRow("GUID_SAMPLESITE"), Guid.Empty)
            SAMPLESITEID = nz(DataRow("SAMPLESITEID"), -999)
            GUID = Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' Taken right after GUID is read, so it records the stored value before any caller
            ' changes GUID.
            GUIDORG = GUID
            SAMPLEID = nz(DataRow("SAMPLEID"), -999)
            PROJECT = nz(DataRow("PROJECT"), "")
            SAMPLETOP = nz(DataRow("SAMPLETOP"), -999)
            SAMPLEBOTTOM = nz(DataRow("SAMPLEBOTTOM"), -999)
            SAMPLEDATE = nz(DataRow("SAMPLEDATE"), #1/1/1900#)
            SAMPLEDATEEND = nz(DataRow("SAMPLEDATEEND"), #1/1/1900#)
            SAMPLELOCALITY = nz(DataRow("SAMPLELOCALITY"), "")
            MEASURINGSITETYPE = nz(DataRow("MEASURINGSITETYPE"), -999)
            GUID_PROJECTPHASE = Strings.ngz(DataRow("GUID_PROJECTPHASE"), Guid.Empty)
            PROJECTPHASE = nz(DataRow("PROJECTPHASE"), -999)
            CLIENT = nz(DataRow("CLIENT"), -999)
            CLIENTNAME = nz(DataRow("CLIENTNAME"), "")
            LABORATORY = nz(DataRow("LABORATORY"), -999)
            LABORATORYRECEIVEDDATE = nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            SAMPLEDBY = nz(DataRow("SAMPLEDBY"), "")
            SAMPLINGFIRM = nz(DataRow("SAMPLINGFIRM"), -999)
            REFERENCENO = nz(DataRow("REFERENCENO"), "")
            REPORTDATE = nz(DataRow("REPORTDATE"), #1/1/1900#)
            SAMPLINGEQUIPMENT = nz(DataRow("SAMPLINGEQUIPMENT"), -999)
            SAMPLINGMETHOD = nz(DataRow("SAMPLINGMETHOD"), -999)
            VOLUME = nz(DataRow("VOLUME"), -999)
            VOLUMEUNIT = nz(DataRow("VOLUMEUNIT"), -999)
            ROOMINDICATION = nz(DataRow("ROOMINDICATION"), "")
            ROOMVENTILATION = nz(DataRow("ROOMVENTILATION"), "")
            AIRCHANGE = nz(DataRow("AIRCHANGE"), "")
            TEMPERATUREOUTSIDE = nz(DataRow("TEMPERATUREOUTSIDE"), -999)
            TEMPERATUREINSIDE = nz(DataRow("TEMPERATUREINSIDE"), -999)
            COUNTERPRESSSTARTHPA = nz(DataRow("COUNTERPRESSSTARTHPA"), -999)
            COUNTERPRESSENDHPA = nz(DataRow("COUNTERPRESSENDHPA"), -999)
            ATMOSPRESSHPA = nz(DataRow("ATMOSPRESSHPA"), -999)
            ATMOSPRESSDEV = nz(DataRow("ATMOSPRESSDEV"), "")
            WINDDIRECTION = nz(DataRow("WINDDIRECTION"), "")
            WINDSPEED = nz(DataRow("WINDSPEED"), -999)
            PREPUMPTIME = nz(DataRow("PREPUMPTIME"), -999)
            PREPUMPFLOWSTART = nz(DataRow("PREPUMPFLOWSTART"), -999)
            PREPUMPFLOWEND = nz(DataRow("PREPUMPFLOWEND"), -999)
            SAMPLINGPUMPTIME = nz(DataRow("SAMPLINGPUMPTIME"), -999)
            SAMPLINGFLOWSTART = nz(DataRow("SAMPLINGFLOWSTART"), -999)
            SAMPLINGFLOWEND = nz(DataRow("SAMPLINGFLOWEND"), -999)
            REMARK = nz(DataRow("REMARK"), "")
            RESAMPLESTATUS = nz(DataRow("RESAMPLESTATUS"), -999)
            PREVIOUSSAMPLE = nz(DataRow("PREVIOUSSAMPLE"), -999)
            QUALITYCONTROL = nz(DataRow("QUALITYCONTROL"), -999)
            SAMPLESTATUS = nz(DataRow("SAMPLESTATUS"), -999)
            SAMPLEQUALITYMARK = nz(DataRow("SAMPLEQUALITYMARK"), -999)
            SAMPLESTATUSUSER = nz(DataRow("SAMPLESTATUSUSER"), "")
            SAMPLESTATUSDATE = nz(DataRow("SAMPLESTATUSDATE"), #1/1/1900#)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

            'LOAD CHILDROW RELATIONSHIPS
            For Each POIAirAnalysisDataRow In DataRow.GetChildRows("POIAirAnalyses")
                ' GetChildRows needs a relation named POIAirAnalyses on the row's table. Each
                ' child receives Me so that it can reach this sample. Entries are appended to the
                ' list, which is not cleared first.
                POIAirAnalyses.Add(New POIAirAnalysis(Me, POIAirAnalysisDataRow))
            Next
            ' Same pattern for remarks, using the POIAirSampleRemarks relation.
            For Each POIAirSampleRemarkDataRow In DataRow.GetChildRows("POIAirSampleRemarks")
                POIAirSampleRemarks.Add(New POIAirSampleRemark(Me, POIAirSampleRemarkDataRow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back into DataRow column by column, each paired with the same default
    ''' Load used. Call it after editing properties and before JupiterObj, which reads the row, not
    ''' the properties. Only this row is touched; the child lists are not written. An error stops
    ''' the copy at the failing column and shows a message box.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Log As String = ""
        Try
            DataRow("GUID_SAMPLESITE") = Strings.nulv(GUID_SAMPLESITE, Guid.Empty)
            DataRow("SAMPLESITEID") = nulv(SAMPLESITEID, -999)
            DataRow("GUID") = Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = nulv(SAMPLEID, -999)
            DataRow("PROJECT") = nulv(PROJECT, "")
            DataRow("SAMPLETOP") = nulv(SAMPLETOP, -999)
            DataRow("SAMPLEBOTTOM") = nulv(SAMPLEBOTTOM, -999)
            DataRow("SAMPLEDATE") = nulv(SAMPLEDATE, #1/1/1900#)
            DataRow("SAMPLEDATEEND") = nulv(SAMPLEDATEEND, #1/1/1900#)
            DataRow("SAMPLELOCALITY") = nulv(SAMPLELOCALITY, "")
            DataRow("MEASURINGSITETYPE") = nulv(MEASURINGSITETYPE, -999)
            DataRow("GUID_PROJECTPHASE") = Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow("PROJECTPHASE") = nulv(PROJECTPHASE, -999)
            DataRow("CLIENT") = nulv(CLIENT, -999)
            DataRow("CLIENTNAME") = nulv(CLIENTNAME, "")
            DataRow("LABORATORY") = nulv(LABORATORY, -999)
            DataRow("LABORATORYRECEIVEDDATE") = nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("SAMPLEDBY") = nulv(SAMPLEDBY, "")
            DataRow("SAMPLINGFIRM") = nulv(SAMPLINGFIRM, -999)
            DataRow("REFERENCENO") = nulv(REFERENCENO, "")
            DataRow("REPORTDATE") = nulv(REPORTDATE, #1/1/1900#)
            DataRow("SAMPLINGEQUIPMENT") = nulv(SAMPLINGEQUIPMENT, -999)
            DataRow("SAMPLINGMETHOD") = nulv(SAMPLINGMETHOD, -999)
            DataRow("VOLUME") = nulv(VOLUME, -999)
            DataRow("VOLUMEUNIT") = nulv(VOLUMEUNIT, -999)
            DataRow("ROOMINDICATION") = nulv(ROOMINDICATION, "")
            DataRow("ROOMVENTILATION") = nulv(ROOMVENTILATION, "")
            DataRow("AIRCHANGE") = nulv(AIRCHANGE, "")
            DataRow("TEMPERATUREOUTSIDE") = nulv(TEMPERATUREOUTSIDE, -999)
            DataRow("TEMPERATUREINSIDE") = nulv(TEMPERATUREINSIDE, -999)
            DataRow("COUNTERPRESSSTARTHPA") = nulv(COUNTERPRESSSTARTHPA, -999)
            DataRow("COUNTERPRESSENDHPA") = nulv(COUNTERPRESSENDHPA, -999)
            DataRow("ATMOSPRESSHPA") = nulv(ATMOSPRESSHPA, -999)
            DataRow("ATMOSPRESSDEV") = nulv(ATMOSPRESSDEV, "")
            DataRow("WINDDIRECTION") = nulv(WINDDIRECTION, "")
            DataRow("WINDSPEED") = nulv(WINDSPEED, -999)
            DataRow("PREPUMPTIME") = nulv(PREPUMPTIME, -999)
            DataRow("PREPUMPFLOWSTART") = nulv(PREPUMPFLOWSTART, -999)
            DataRow("PREPUMPFLOWEND") = nulv(PREPUMPFLOWEND, -999)
            DataRow("SAMPLINGPUMPTIME") = nulv(SAMPLINGPUMPTIME, -999)
            DataRow("SAMPLINGFLOWSTART") = nulv(SAMPLINGFLOWSTART, -999)
            DataRow("SAMPLINGFLOWEND") = nulv(SAMPLINGFLOWEND, -999)
            DataRow("REMARK") = nulv(REMARK, "")
            DataRow("RESAMPLESTATUS") = nulv(RESAMPLESTATUS, -999)
            DataRow("PREVIOUSSAMPLE") = nulv(PREVIOUSSAMPLE, -999)
            DataRow("QUALITYCONTROL") = nulv(QUALITYCONTROL, -999)
            DataRow("SAMPLESTATUS") = nulv(SAMPLESTATUS, -999)
            DataRow("SAMPLEQUALITYMARK") = nulv(SAMPLEQUALITYMARK, -999)
            DataRow("SAMPLESTATUSUSER") = nulv(SAMPLESTATUSUSER, "")
            DataRow("SAMPLESTATUSDATE") = nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the export object from DataRow rather than from the properties, so property edits not
    ''' yet pushed by UpdateRow are left out. A column is copied only when the table has it and the
    ''' cell is not DBNull; otherwise the field keeps whatever a new poiairsample holds. An
    ''' exception returns Nothing with no message, so callers must test the result. The Table lookup
    ''' sits outside the Try, so a missing DataRow throws to the caller instead.
    ''' </summary>
    Function JupiterObj() As PCJupiterXLProd.poiairsample
        Dim Table As DataTable = DataRow.Table

        Dim JObj As New PCJupiterXLProd.poiairsample
        Try

            ' GUID columns are exported as their string form.
            If Table.Columns.Contains("GUID_SAMPLESITE") AndAlso Not IsDBNull(DataRow("GUID_SAMPLESITE")) Then JObj.guidSamplesite = DataRow("GUID_SAMPLESITE").ToString
            ' For value-type fields the matching Specified flag is set next to the value to mark
            ' it present. A DBNull cell leaves both the value and the flag at their initial state.
            If Table.Columns.Contains("SAMPLESITEID") AndAlso Not IsDBNull(DataRow("SAMPLESITEID")) Then JObj.samplesiteid = DataRow("SAMPLESITEID") : JObj.samplesiteidSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = DataRow("SAMPLEID") : JObj.sampleidSpecified = True
            ' Text columns such as PROJECT pass through Trim, so leading and trailing spaces
            ' stored in the row do not reach the export object.
            If Table.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT")) Then JObj.project = Trim(DataRow("PROJECT"))
            If Table.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP")) Then JObj.sampletop = DataRow("SAMPLETOP") : JObj.sampletopSpecified = True
            If Table.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM")) Then JObj.samplebottom = DataRow("SAMPLEBOTTOM") : JObj.samplebottomSpecified = True
            If Table.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE")) Then JObj.sampledate = DataRow("SAMPLEDATE")
            If Table.Columns.Contains("SAMPLEDATEEND") AndAlso Not IsDBNull(DataRow("SAMPLEDATEEND")) Then JObj.sampledateend = DataRow("SAMPLEDATEEND") : JObj.sampledateendSpecified = True
            If Table.Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow("SAMPLELOCALITY")) Then JObj.samplelocality = Trim(DataRow("SAMPLELOCALITY"))
            If Table.Columns.Contains("MEASURINGSITETYPE") AndAlso Not IsDBNull(DataRow("MEASURINGSITETYPE")) Then JObj.measuringsitetype = DataRow("MEASURINGSITETYPE") : JObj.measuringsitetypeSpecified = True
            If Table.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE")) Then JObj.guidProjectphase = DataRow("GUID_PROJECTPHASE").ToString
            If Table.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE")) Then JObj.projectphase = DataRow("PROJECTPHASE") : JObj.projectphaseSpecified = True
            If Table.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT")) Then JObj.client = DataRow("CLIENT") : JObj.clientSpecified = True
            If Table.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME")) Then JObj.clientname = Trim(DataRow("CLIENTNAME"))
            If Table.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then JObj.laboratory = DataRow("LABORATORY")
            If Table.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then JObj.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE") : JObj.laboratoryreceiveddateSpecified = True
            If Table.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY")) Then JObj.sampledby = Trim(DataRow("SAMPLEDBY"))
            If Table.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM")) Then JObj.samplingfirm = DataRow("SAMPLINGFIRM") : JObj.samplingfirmSpecified = True
            If Table.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO")) Then JObj.referenceno = Trim(DataRow("REFERENCENO"))
            If Table.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE")) Then JObj.reportdate = DataRow("REPORTDATE") : JObj.reportdateSpecified = True
            If Table.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT")) Then JObj.samplingequipment = DataRow("SAMPLINGEQUIPMENT") : JObj.samplingequipmentSpecified = True
            If Table.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD")) Then JObj.samplingmethod = DataRow("SAMPLINGMETHOD") : JObj.samplingmethodSpecified = True
            If Table.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME")) Then JObj.volume = DataRow("VOLUME") : JObj.volumeSpecified = True
            If Table.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT")) Then JObj.volumeunit = DataRow("VOLUMEUNIT") : JObj.volumeunitSpecified = True
            If Table.Columns.Contains("ROOMINDICATION") AndAlso Not IsDBNull(DataRow("ROOMINDICATION")) Then JObj.roomindication = DataRow("ROOMINDICATION")
            If Table.Columns.Contains("ROOMVENTILATION") AndAlso Not IsDBNull(DataRow("ROOMVENTILATION")) Then JObj.roomventilation = DataRow("ROOMVENTILATION")
            If Table.Columns.Contains("AIRCHANGE") AndAlso Not IsDBNull(DataRow("AIRCHANGE")) Then JObj.airchange = DataRow("AIRCHANGE")
            If Table.Columns.Contains("TEMPERATUREOUTSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREOUTSIDE")) Then JObj.temperatureoutside = DataRow("TEMPERATUREOUTSIDE") : JObj.temperatureoutsideSpecified = True
            If Table.Columns.Contains("TEMPERATUREINSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREINSIDE")) Then JObj.temperatureinside = DataRow("TEMPERATUREINSIDE") : JObj.temperatureinsideSpecified = True
            If Table.Columns.Contains("COUNTERPRESSSTARTHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSSTARTHPA")) Then JObj.counterpressstarthpa = DataRow("COUNTERPRESSSTARTHPA") : JObj.counterpressstarthpaSpecified = True
            If Table.Columns.Contains("COUNTERPRESSENDHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSENDHPA")) Then JObj.counterpressendhpa = DataRow("COUNTERPRESSENDHPA") : JObj.counterpressendhpaSpecified = True
            If Table.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow("ATMOSPRESSHPA")) Then JObj.atmospresshpa = DataRow("ATMOSPRESSHPA") : JObj.atmospresshpaSpecified = True
            If Table.Columns.Contains("ATMOSPRESSDEV") AndAlso Not IsDBNull(DataRow("ATMOSPRESSDEV")) Then JObj.atmospressdev = Trim(DataRow("ATMOSPRESSDEV"))
            If Table.Columns.Contains("WINDDIRECTION") AndAlso Not IsDBNull(DataRow("WINDDIRECTION")) Then JObj.winddirection = Trim(DataRow("WINDDIRECTION"))
            If Table.Columns.Contains("WINDSPEED") AndAlso Not IsDBNull(DataRow("WINDSPEED")) Then JObj.windspeed = DataRow("WINDSPEED") : JObj.windspeedSpecified = True
            If Table.Columns.Contains("PREPUMPTIME") AndAlso Not IsDBNull(DataRow("PREPUMPTIME")) Then JObj.prepumptime = DataRow("PREPUMPTIME") : JObj.prepumptimeSpecified = True
            If Table.Columns.Contains("PREPUMPFLOWSTART") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWSTART")) Then JObj.prepumpflowstart = DataRow("PREPUMPFLOWSTART") : JObj.prepumpflowstartSpecified = True
            If Table.Columns.Contains("PREPUMPFLOWEND") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWEND")) Then JObj.prepumpflowend = DataRow("PREPUMPFLOWEND") : JObj.prepumpflowendSpecified = True
            If Table.Columns.Contains("SAMPLINGPUMPTIME") AndAlso Not IsDBNull(DataRow("SAMPLINGPUMPTIME")) Then JObj.samplingpumptime = DataRow("SAMPLINGPUMPTIME") : JObj.samplingpumptimeSpecified = True
            If Table.Columns.Contains("SAMPLINGFLOWSTART") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWSTART")) Then JObj.samplingflowstart = DataRow("SAMPLINGFLOWSTART") : JObj.samplingflowstartSpecified = True
            If Table.Columns.Contains("SAMPLINGFLOWEND") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWEND")) Then JObj.samplingflowend = DataRow("SAMPLINGFLOWEND") : JObj.samplingflowendSpecified = True
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = DataRow("REMARK")
            If Table.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS")) Then JObj.resamplestatus = DataRow("RESAMPLESTATUS") : JObj.resamplestatusSpecified = True
            If Table.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE")) Then JObj.previoussample = DataRow("PREVIOUSSAMPLE") : JObj.previoussampleSpecified = True
            If Table.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL")) Then JObj.qualitycontrol = DataRow("QUALITYCONTROL") : JObj.qualitycontrolSpecified = True
            If Table.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS")) Then JObj.samplestatus = DataRow("SAMPLESTATUS") : JObj.samplestatusSpecified = True
            If Table.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK")) Then JObj.samplequalitymark = DataRow("SAMPLEQUALITYMARK") : JObj.samplequalitymarkSpecified = True
            If Table.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER")) Then JObj.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER"))
            If Table.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE")) Then JObj.samplestatusdate = DataRow("SAMPLESTATUSDATE") : JObj.samplestatusdateSpecified = True
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = DataRow("INSERTDATE") : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = DataRow("UPDATEDATE") : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))

            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub UpdateRow(JObj As PCJupiterXLProd.poiairsample)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Derives the report number that the FindByReportNo predicates compare. It starts from
    ''' REFERENCENO, with SAMPLEID given to nz as the alternative, and drops everything up to and
    ''' including the first colon before trimming. On error it shows a message and returns empty
    ''' text.
    ''' </summary>
    Function JupiterReportNo() As String
        Try
            Dim ReportNo As String = nz(REFERENCENO, SAMPLEID)
            ' InStr returns the 1-based position of the first colon, or 0 when there is none. For
            ' example, in "LAB: 4711 " the colon is at position 4.
            Dim Index As Integer = InStr(ReportNo, ":")
            ' Mid from position 5 of "LAB: 4711 " yields " 4711 ", which Trim turns into "4711".
            ' With two colons, as in "A:B:C", only the part before the first is cut, leaving
            ' "B:C". Text without a colon is only trimmed.
            If Index > 0 Then ReportNo = Mid(ReportNo, Index + 1)
            Return Trim(ReportNo)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns a predicate for List(Of POIAirSample).Find or FindAll that matches on GUID equality.
    ''' The Guid parameter shadows the type name inside this method, so the lambda compares against
    ''' the argument.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of POIAirSample)
        Return Function(POIAirSample2 As POIAirSample) POIAirSample2.GUID = Guid
    End Function
    ''' <summary>
    ''' Matches only when laboratory, report number and sample date all agree. JupiterReportNo is
    ''' recomputed for every candidate tested, and the report-number test ignores case because of
    ''' Option Compare Text. The date test requires DateDiff in days between the stored SAMPLEDATE
    ''' and the given date to be zero. Math.Abs makes the order of the two dates irrelevant. The
    ''' Integer laboratory is widened to compare with the Long LABORATORY.
    ''' </summary>
    Public Shared Function FindByReportNo(ByVal Laboratory As Integer, ByVal ReportNo As String, ByVal SampleDate As Date) As Predicate(Of POIAirSample)
        Return Function(POIAirSample2 As POIAirSample) POIAirSample2.LABORATORY = Laboratory AndAlso POIAirSample2.JupiterReportNo = ReportNo AndAlso Math.Abs(DateDiff(DateInterval.Day, POIAirSample2.SAMPLEDATE, SampleDate)) < 1
    End Function
    ''' <summary>
    ''' Same report-number test without the laboratory or date checks, so it can match samples from
    ''' different laboratories whose numbers coincide.
    ''' </summary>
    Public Shared Function FindByReportNo(ByVal ReportNo As String) As Predicate(Of POIAirSample)
        Return Function(POIAirSample2 As POIAirSample) POIAirSample2.JupiterReportNo = ReportNo
    End Function
    ''' <summary>
    ''' Matches any sample, of any laboratory, whose SAMPLEDATE gives a DateDiff of zero days
    ''' against the given date.
    ''' </summary>
    Public Shared Function FindByDate(ByVal SampleDate As Date) As Predicate(Of POIAirSample)
        Return Function(POIAirSample2 As POIAirSample) Math.Abs(DateDiff(DateInterval.Day, POIAirSample2.SAMPLEDATE, SampleDate)) < 1
    End Function
    ''' <summary>
    ''' Adds a laboratory check to the date test. The Integer argument is compared with the Long
    ''' LABORATORY after widening.
    ''' </summary>
    Public Shared Function FindByDate(ByVal Laboratory As Integer, ByVal SampleDate As Date) As Predicate(Of POIAirSample)
        Return Function(POIAirSample2 As POIAirSample) POIAirSample2.LABORATORY = Laboratory AndAlso Math.Abs(DateDiff(DateInterval.Day, POIAirSample2.SAMPLEDATE, SampleDate)) < 1
    End Function
End Class
