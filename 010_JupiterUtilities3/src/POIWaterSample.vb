' Wraps one row of the POI water sample table. The properties mirror the row's columns. Load
' copies the row into them when an instance is built, UpdateRow writes them back, and JupiterObj
' turns the row into a PCJupiterXLProd.poiwatersample record. Building from an existing row also
' builds the sample's analyses and remarks from its child rows, and each child gets this sample as
' its parent. Building from a GUID instead adds a new row to the sample site's data set. The
' shared Find functions return predicates for searching lists of samples. Option Compare Text
' makes the = and InStr string comparisons in this file case-insensitive.
Option Compare Text

''' <summary>
''' One water sample taken at a sample site (Jupiter table POIWATERSAMPLE), with its analyses and
''' remarks, wrapped like POIAirSample.
''' </summary>
Partial Public Class POIWaterSample
    Inherits JupiterObject

    ''' <summary>
    ''' Each property matches the column of the same name. Load and UpdateRow give each one the same
    ''' fallback value: -999 for numbers, "" for text, #1/1/1900# for dates and Guid.Empty for
    ''' GUIDs.
    ''' </summary>
    Public Property GUID_SAMPLESITE As Guid
    Public Property SAMPLESITEID As Long
    Public Property GUID As Guid
    Public Property SAMPLEID As Long
    Public Property PROJECT As String
    Public Property SAMPLETOP As Double
    Public Property SAMPLEBOTTOM As Double
    Public Property SAMPLEDATE As Date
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
    Public Property PURPOSE As Long
    Public Property SAMPLINGEQUIPMENT As Long
    Public Property SAMPLINGMETHOD As Long
    Public Property TASTE As Long
    Public Property ODEUR As Long
    Public Property LOOK As Long
    Public Property COLOUR As Long
    Public Property EVALUATIONLABORATORY As Long
    Public Property EVALUATIONSITE As Long
    Public Property EVALUATIONREFERENCENO As String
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
    ''' GUIDORG is set only in Load, to the GUID just read from the row. Later assignments to GUID,
    ''' including the one in the GUID constructor, leave it unchanged.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' SampleSite owns the JupiterDataSet that holds the row. The GUID constructor dereferences it,
    ''' and POIWaterSampleRemark copies it from this sample.
    ''' </summary>
    Public SampleSite As SampleSite
    ''' <summary>
    ''' Both lists start empty and are filled here by Load, with one entry per child row of the
    ''' relations PoiWaterAnalyses and PoiWaterSampleRemarks.
    ''' </summary>
    Public POIWaterAnalyses As New List(Of POIWaterAnalysis)
    Public POIWaterSampleRemarks As New List(Of POIWaterSampleRemark)

    ''' <summary>
    ''' Leaves SampleSite and DataRow unset, so DataRow must be assigned before UpdateRow or
    ''' JupiterObj is called.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row. The row is stored so that later UpdateRow and JupiterObj calls work
    ''' on it, then Load copies the columns and builds the children. An exception is shown in a
    ''' message box and swallowed, so the caller may receive a partly filled object.
    ''' </summary>
    Public Sub New(SampleSite As SampleSite, DataRow As DataRow)
        Try
            Me.SampleSite = SampleSite
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new sample under SampleSite with the given GUID, and the order of steps matters.
    ''' Load runs first on the fresh row so that every property gets a value. The two GUIDs are set
    ''' afterwards so that Load cannot overwrite them. UpdateRow then writes all properties into the
    ''' row.
    ''' </summary>
    Public Sub New(SampleSite As SampleSite, JupiterGuid As Guid)
        Try
            Me.SampleSite = SampleSite
            Me.SampleSite.JupiterDataSet.LoadEmpty("PoiWaterSample")
            DataRow = Me.SampleSite.JupiterDataSet.PoiWaterSampleDataTab.NewRow
            ' GUIDORG is taken here from the new row, so it holds what that row contained, not
            ' JupiterGuid.
            Load(DataRow)
            GUID_SAMPLESITE = Me.SampleSite.GUID
            GUID = JupiterGuid
            UpdateRow()
            ' The row is added last, so UpdateRow writes into a detached row and the row enters
            ' PoiWaterSampleDataTab already filled, with RowState Added.
            Me.SampleSite.JupiterDataSet.PoiWaterSampleDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every column into its property, passing the fallback for its type to nz or ngz, then
    ''' builds one child object per related row. A column missing from the table throws at its
    ''' lookup; the catch shows the error and stops there, so later properties keep their defaults
    ''' and no children are built.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_SAMPLESITE = Utilities.Strings.ngz(DataRow("GUID_SAMPLESITE"), Guid.Empty)
            SAMPLESITEID = Utilities.Strings.nz(DataRow("SAMPLESITEID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            GUIDORG = GUID
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            PROJECT = Utilities.Strings.nz(DataRow("PROJECT"), "")
            SAMPLETOP = Utilities.Strings.nz(DataRow("SAMPLETOP"), -999)
            SAMPLEBOTTOM = Utilities.Strings.nz(DataRow("SAMPLEBOTTOM"), -999)
            SAMPLEDATE = Utilities.Strings.nz(DataRow("SAMPLEDATE"), #1/1/1900#)
            SAMPLELOCALITY = Utilities.Strings.nz(DataRow("SAMPLELOCALITY"), "")
            MEASURINGSITETYPE = Utilities.Strings.nz(DataRow("MEASURINGSITETYPE"), -999)
            GUID_PROJECTPHASE = Utilities.Strings.ngz(DataRow("GUID_PROJECTPHASE"), Guid.Empty)
            PROJECTPHASE = Utilities.Strings.nz(DataRow("PROJECTPHASE"), -999)
            CLIENT = Utilities.Strings.nz(DataRow("CLIENT"), -999)
            CLIENTNAME = Utilities.Strings.nz(DataRow("CLIENTNAME"), "")
            LABORATORY = Utilities.Strings.nz(DataRow("LABORATORY"), -999)
            LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            SAMPLEDBY = Utilities.Strings.nz(DataRow("SAMPLEDBY"), "")
            SAMPLINGFIRM = Utilities.Strings.nz(DataRow("SAMPLINGFIRM"), -999)
            REFERENCENO = Utilities.Strings.nz(DataRow("REFERENCENO"), "")
            REPORTDATE = Utilities.Strings.nz(DataRow("REPORTDATE"), #1/1/1900#)
            PURPOSE = Utilities.Strings.nz(DataRow("PURPOSE"), -999)
            SAMPLINGEQUIPMENT = Utilities.Strings.nz(DataRow("SAMPLINGEQUIPMENT"), -999)
            SAMPLINGMETHOD = Utilities.Strings.nz(DataRow("SAMPLINGMETHOD"), -999)
            TASTE = Utilities.Strings.nz(DataRow("TASTE"), -999)
            ODEUR = Utilities.Strings.nz(DataRow("ODEUR"), -999)
            LOOK = Utilities.Strings.nz(DataRow("LOOK"), -999)
            COLOUR = Utilities.Strings.nz(DataRow("COLOUR"), -999)
            EVALUATIONLABORATORY = Utilities.Strings.nz(DataRow("EVALUATIONLABORATORY"), -999)
            EVALUATIONSITE = Utilities.Strings.nz(DataRow("EVALUATIONSITE"), -999)
            EVALUATIONREFERENCENO = Utilities.Strings.nz(DataRow("EVALUATIONREFERENCENO"), "")
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            RESAMPLESTATUS = Utilities.Strings.nz(DataRow("RESAMPLESTATUS"), -999)
            PREVIOUSSAMPLE = Utilities.Strings.nz(DataRow("PREVIOUSSAMPLE"), -999)
            QUALITYCONTROL = Utilities.Strings.nz(DataRow("QUALITYCONTROL"), -999)
            SAMPLESTATUS = Utilities.Strings.nz(DataRow("SAMPLESTATUS"), -999)
            SAMPLEQUALITYMARK = Utilities.Strings.nz(DataRow("SAMPLEQUALITYMARK"), -999)
            SAMPLESTATUSUSER = Utilities.Strings.nz(DataRow("SAMPLESTATUSUSER"), "")
            SAMPLESTATUSDATE = Utilities.Strings.nz(DataRow("SAMPLESTATUSDATE"), #1/1/1900#)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
            ' GetChildRows looks the relation up by name and throws if the data set lacks it. Each
            ' child receives Me, so it can reach this sample and its SampleSite.
            For Each ChildRow As DataRow In DataRow.GetChildRows("PoiWaterAnalyses")
                POIWaterAnalyses.Add(New POIWaterAnalysis(Me, ChildRow))
            Next
            For Each ChildRow As DataRow In DataRow.GetChildRows("PoiWaterSampleRemarks")
                POIWaterSampleRemarks.Add(New POIWaterSampleRemark(Me, ChildRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into DataRow through nulv, with the same fallbacks Load used.
    ''' Call it after changing properties and before JupiterObj, which reads only the row. The
    ''' analyses and remarks are not written here; each has its own row.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_SAMPLESITE") = Utilities.Strings.nulv(GUID_SAMPLESITE, Guid.Empty)
            DataRow("SAMPLESITEID") = Utilities.Strings.nulv(SAMPLESITEID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("PROJECT") = Utilities.Strings.nulv(PROJECT, "")
            DataRow("SAMPLETOP") = Utilities.Strings.nulv(SAMPLETOP, -999)
            DataRow("SAMPLEBOTTOM") = Utilities.Strings.nulv(SAMPLEBOTTOM, -999)
            DataRow("SAMPLEDATE") = Utilities.Strings.nulv(SAMPLEDATE, #1/1/1900#)
            DataRow("SAMPLELOCALITY") = Utilities.Strings.nulv(SAMPLELOCALITY, "")
            DataRow("MEASURINGSITETYPE") = Utilities.Strings.nulv(MEASURINGSITETYPE, -999)
            DataRow("GUID_PROJECTPHASE") = Utilities.Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow("PROJECTPHASE") = Utilities.Strings.nulv(PROJECTPHASE, -999)
            DataRow("CLIENT") = Utilities.Strings.nulv(CLIENT, -999)
            DataRow("CLIENTNAME") = Utilities.Strings.nulv(CLIENTNAME, "")
            DataRow("LABORATORY") = Utilities.Strings.nulv(LABORATORY, -999)
            DataRow("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("SAMPLEDBY") = Utilities.Strings.nulv(SAMPLEDBY, "")
            DataRow("SAMPLINGFIRM") = Utilities.Strings.nulv(SAMPLINGFIRM, -999)
            DataRow("REFERENCENO") = Utilities.Strings.nulv(REFERENCENO, "")
            DataRow("REPORTDATE") = Utilities.Strings.nulv(REPORTDATE, #1/1/1900#)
            DataRow("PURPOSE") = Utilities.Strings.nulv(PURPOSE, -999)
            DataRow("SAMPLINGEQUIPMENT") = Utilities.Strings.nulv(SAMPLINGEQUIPMENT, -999)
            DataRow("SAMPLINGMETHOD") = Utilities.Strings.nulv(SAMPLINGMETHOD, -999)
            DataRow("TASTE") = Utilities.Strings.nulv(TASTE, -999)
            DataRow("ODEUR") = Utilities.Strings.nulv(ODEUR, -999)
            DataRow("LOOK") = Utilities.Strings.nulv(LOOK, -999)
            DataRow("COLOUR") = Utilities.Strings.nulv(COLOUR, -999)
            DataRow("EVALUATIONLABORATORY") = Utilities.Strings.nulv(EVALUATIONLABORATORY, -999)
            DataRow("EVALUATIONSITE") = Utilities.Strings.nulv(EVALUATIONSITE, -999)
            DataRow("EVALUATIONREFERENCENO") = Utilities.Strings.nulv(EVALUATIONREFERENCENO, "")
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("RESAMPLESTATUS") = Utilities.Strings.nulv(RESAMPLESTATUS, -999)
            DataRow("PREVIOUSSAMPLE") = Utilities.Strings.nulv(PREVIOUSSAMPLE, -999)
            DataRow("QUALITYCONTROL") = Utilities.Strings.nulv(QUALITYCONTROL, -999)
            DataRow("SAMPLESTATUS") = Utilities.Strings.nulv(SAMPLESTATUS, -999)
            DataRow("SAMPLEQUALITYMARK") = Utilities.Strings.nulv(SAMPLEQUALITYMARK, -999)
            DataRow("SAMPLESTATUSUSER") = Utilities.Strings.nulv(SAMPLESTATUSUSER, "")
            DataRow("SAMPLESTATUSDATE") = Utilities.Strings.nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the service record from the row, not from the properties. A column that is missing
    ''' or DBNull leaves its member unset; any failed conversion returns Nothing.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.poiwatersample
        ' Table is read outside the Try. If DataRow is Nothing, the exception reaches the caller
        ' instead of the method returning Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.poiwatersample
        Try
            ' Each line checks that the column exists first, because DataRow(name) throws on an
            ' unknown column. A numeric or date member that gets a value also gets its Specified
            ' flag set to mark it as present. GUIDs are sent as strings.
            If Table.Columns.Contains("GUID_SAMPLESITE") AndAlso Not IsDBNull(DataRow("GUID_SAMPLESITE")) Then JObj.guidSamplesite = DataRow("GUID_SAMPLESITE").ToString
            If Table.Columns.Contains("SAMPLESITEID") AndAlso Not IsDBNull(DataRow("SAMPLESITEID")) Then JObj.samplesiteid = CLng(DataRow("SAMPLESITEID")) : JObj.samplesiteidSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CLng(DataRow("SAMPLEID")) : JObj.sampleidSpecified = True
            ' Text columns are trimmed at both ends, so " P1 " is sent as "P1".
            If Table.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT")) Then JObj.project = Trim(DataRow("PROJECT"))
            If Table.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP")) Then JObj.sampletop = CDbl(DataRow("SAMPLETOP")) : JObj.sampletopSpecified = True
            If Table.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM")) Then JObj.samplebottom = CDbl(DataRow("SAMPLEBOTTOM")) : JObj.samplebottomSpecified = True
            ' CDate keeps the time of day of SAMPLEDATE, whereas FindByReportNo compares only
            ' calendar days.
            If Table.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE")) Then JObj.sampledate = CDate(DataRow("SAMPLEDATE"))
            If Table.Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow("SAMPLELOCALITY")) Then JObj.samplelocality = Trim(DataRow("SAMPLELOCALITY"))
            If Table.Columns.Contains("MEASURINGSITETYPE") AndAlso Not IsDBNull(DataRow("MEASURINGSITETYPE")) Then JObj.measuringsitetype = CLng(DataRow("MEASURINGSITETYPE")) : JObj.measuringsitetypeSpecified = True
            If Table.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE")) Then JObj.guidProjectphase = DataRow("GUID_PROJECTPHASE").ToString
            If Table.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE")) Then JObj.projectphase = CLng(DataRow("PROJECTPHASE")) : JObj.projectphaseSpecified = True
            If Table.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT")) Then JObj.client = CLng(DataRow("CLIENT")) : JObj.clientSpecified = True
            If Table.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME")) Then JObj.clientname = Trim(DataRow("CLIENTNAME"))
            If Table.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then JObj.laboratory = CLng(DataRow("LABORATORY"))
            If Table.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then JObj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE")) : JObj.laboratoryreceiveddateSpecified = True
            If Table.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY")) Then JObj.sampledby = Trim(DataRow("SAMPLEDBY"))
            If Table.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM")) Then JObj.samplingfirm = CLng(DataRow("SAMPLINGFIRM")) : JObj.samplingfirmSpecified = True
            If Table.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO")) Then JObj.referenceno = Trim(DataRow("REFERENCENO"))
            If Table.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE")) Then JObj.reportdate = CDate(DataRow("REPORTDATE")) : JObj.reportdateSpecified = True
            If Table.Columns.Contains("PURPOSE") AndAlso Not IsDBNull(DataRow("PURPOSE")) Then JObj.purpose = CLng(DataRow("PURPOSE")) : JObj.purposeSpecified = True
            If Table.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT")) Then JObj.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT")) : JObj.samplingequipmentSpecified = True
            If Table.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD")) Then JObj.samplingmethod = CLng(DataRow("SAMPLINGMETHOD")) : JObj.samplingmethodSpecified = True
            If Table.Columns.Contains("TASTE") AndAlso Not IsDBNull(DataRow("TASTE")) Then JObj.taste = CLng(DataRow("TASTE")) : JObj.tasteSpecified = True
            If Table.Columns.Contains("ODEUR") AndAlso Not IsDBNull(DataRow("ODEUR")) Then JObj.odeur = CLng(DataRow("ODEUR")) : JObj.odeurSpecified = True
            If Table.Columns.Contains("LOOK") AndAlso Not IsDBNull(DataRow("LOOK")) Then JObj.look = CLng(DataRow("LOOK")) : JObj.lookSpecified = True
            If Table.Columns.Contains("COLOUR") AndAlso Not IsDBNull(DataRow("COLOUR")) Then JObj.colour = CLng(DataRow("COLOUR")) : JObj.colourSpecified = True
            If Table.Columns.Contains("EVALUATIONLABORATORY") AndAlso Not IsDBNull(DataRow("EVALUATIONLABORATORY")) Then JObj.evaluationlaboratory = CLng(DataRow("EVALUATIONLABORATORY")) : JObj.evaluationlaboratorySpecified = True
            If Table.Columns.Contains("EVALUATIONSITE") AndAlso Not IsDBNull(DataRow("EVALUATIONSITE")) Then JObj.evaluationsite = CLng(DataRow("EVALUATIONSITE")) : JObj.evaluationsiteSpecified = True
            If Table.Columns.Contains("EVALUATIONREFERENCENO") AndAlso Not IsDBNull(DataRow("EVALUATIONREFERENCENO")) Then JObj.evaluationreferenceno = Trim(DataRow("EVALUATIONREFERENCENO"))
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS")) Then JObj.resamplestatus = CLng(DataRow("RESAMPLESTATUS")) : JObj.resamplestatusSpecified = True
            If Table.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE")) Then JObj.previoussample = CLng(DataRow("PREVIOUSSAMPLE")) : JObj.previoussampleSpecified = True
            If Table.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL")) Then JObj.qualitycontrol = CLng(DataRow("QUALITYCONTROL")) : JObj.qualitycontrolSpecified = True
            If Table.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS")) Then JObj.samplestatus = CLng(DataRow("SAMPLESTATUS")) : JObj.samplestatusSpecified = True
            If Table.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK")) Then JObj.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK")) : JObj.samplequalitymarkSpecified = True
            If Table.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER")) Then JObj.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER"))
            If Table.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE")) Then JObj.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE")) : JObj.samplestatusdateSpecified = True
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            ' One failed conversion, such as CLng on the text "abc", discards the whole record, so
            ' no partial record is returned.
            Return Nothing
        End Try
    End Function

    ' The report number is REFERENCENO (SAMPLEID when empty) without any prefix up to a colon, as GRWChemSample.JupiterReportNo.
    Function JupiterReportNo() As String
        Try
            ' Example: for REFERENCENO "LAB:4711 ", InStr gives 4, Mid from position 5 gives "4711
            ' " and Trim gives "4711". Only the first colon counts, so "A:B:C" gives "B:C".
            Dim ReportNo As String = Utilities.Strings.nz(REFERENCENO, SAMPLEID)
            ' InStr is 1-based and returns 0 when there is no colon. In that case the number is
            ' only trimmed.
            Dim Index As Integer = InStr(ReportNo, ":")
            ' Index + 1 starts just after the colon. A colon at the very end leaves an empty
            ' string.
            If Index > 0 Then ReportNo = Mid(ReportNo, Index + 1)
            Return Trim(ReportNo)
        Catch ex As Exception
            ' On error the message is shown and "" is returned. FindByReportNo then compares that
            ' "" like any other report number.
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of POIWaterSample)
        ' The returned lambda captures Guid and can be passed to List.Find, FindAll, Exists or
        ' RemoveAll.
        Return Function(POIWaterSample2 As POIWaterSample) POIWaterSample2.GUID = Guid
    End Function

    ' Laboratory and report number must match and the sample date fall on the same day, as GRWChemSample.FindByReportNo.
    Public Shared Function FindByReportNo(Laboratory As Integer, ReportNo As String, SampleDate As Date) As Predicate(Of POIWaterSample)
        ' DateDiff with DateInterval.Day counts calendar-day boundaries, not 24-hour spans. For
        ' example, 23:00 on one day against 01:00 the next gives 1 and fails, while 00:10 and
        ' 23:50 on the same day give 0 and match. The Integer Laboratory is compared with the Long
        ' LABORATORY. JupiterReportNo is recomputed for each sample tested, and under Option
        ' Compare Text the report numbers compare case-insensitively.
        Return Function(POIWaterSample2 As POIWaterSample) POIWaterSample2.LABORATORY = Laboratory AndAlso POIWaterSample2.JupiterReportNo = ReportNo AndAlso Math.Abs(DateDiff(DateInterval.Day, POIWaterSample2.SAMPLEDATE, SampleDate)) < 1
    End Function

End Class
