' Wraps one water-sample analysis row as a set of properties and converts it to the service's
' record type. A constructor either binds an existing row and copies its columns into the
' properties with Load, or makes a new row in the site's data set, fills it through UpdateRow and
' adds it to the table. The properties and the row are separate copies: property edits reach the
' row only through UpdateRow, and JupiterObj reads only the row, so UpdateRow must run before
' JupiterObj for edits to be sent. The shared finders build predicates for searching lists of
' analyses.
Option Compare Text

''' <summary>
''' One analysis result of a POIWaterSample (Jupiter table POIWATERANALYSIS), wrapped like GRWAirAnalysis.
''' </summary>
Partial Public Class POIWaterAnalysis
    Inherits JupiterObject

    ''' <summary>
    ''' Links this analysis to its parent sample; the JupiterGuid constructor fills it from the
    ''' parent's GUID.
    ''' </summary>
    Public Property GUID_POIWATERSAMPLE As Guid
    Public Property SAMPLEID As Long
    Public Property GUID As Guid
    Public Property ANALYSISID As Long
    Public Property COMPOUNDNO As Long
    Public Property ANALYSISNO As Long
    Public Property ANALYSISSITE As Long
    ''' <summary>
    ''' Amounts, limits and uncertainties are Double, while codes such as UNIT and ANALYSISMETHOD
    ''' are Long; JupiterObj converts them with CDbl and CLng to match.
    ''' </summary>
    Public Property AMOUNT As Double
    Public Property UNIT As Long
    Public Property DETECTIONLIMIT As Double
    Public Property QUANTIFICATIONLIMIT As Double
    Public Property ATTRIBUTE As String
    Public Property REPORTEDCOMPOUNDNO As Long
    Public Property REPORTEDAMOUNT As Double
    Public Property REPORTEDUNIT As Long
    Public Property REPORTEDDETECTIONLIMIT As Double
    Public Property REPORTEDQUANTIFICATIONLIMIT As Double
    Public Property ANALYSISDATE As Date
    Public Property LABORATORY As Long
    Public Property REFERENCENO As String
    Public Property LABORATORYRECEIVEDDATE As Date
    Public Property FILTRATION As Long
    Public Property ANALYSISMETHOD As Long
    Public Property ABSOLUTEEXPMEASUNCERTAINTY As Double
    Public Property RELATIVEEXPMEASUNCERTAINTY As Double
    Public Property ANALYSISRESPONSIBLE As Long
    Public Property REMARK As String
    Public Property ACCREDITEDINDICATOR As String
    Public Property PRESERVATION As Long
    Public Property FRACTIONATIONMETHOD As Long
    Public Property ANALYSISRESULTIDENTIFIER As String
    Public Property SORTNO As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' GUIDORG is set from GUID in Load only, so it keeps the value read from the row even after
    ''' GUID is reassigned. SampleSite comes from the parent sample and supplies the data set that
    ''' new rows go into.
    ''' </summary>
    Public GUIDORG As Guid
    Public SampleSite As SampleSite
    Public POIWaterSample As POIWaterSample

    ''' <summary>
    ''' Binds no row and leaves every member at its type default, so UpdateRow and JupiterObj have
    ''' no row to work on until one is assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Binds an existing row. The parent and site are set before Load. Any failure, such as a
    ''' Nothing sample, shows a message box and is swallowed, leaving the object partly initialised.
    ''' </summary>
    Public Sub New(POIWaterSample As POIWaterSample, DataRow As DataRow)
        Try
            Me.POIWaterSample = POIWaterSample
            Me.SampleSite = Me.POIWaterSample.SampleSite
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new analysis. NewRow gives a detached row with the table's columns. Load copies
    ''' its initial contents into the properties, and the parent GUID and JupiterGuid are then set.
    ''' UpdateRow writes every property back before Rows.Add attaches the row, so the row is added
    ''' already holding both GUIDs.
    ''' </summary>
    Public Sub New(POIWaterSample As POIWaterSample, JupiterGuid As Guid)
        Try
            Me.POIWaterSample = POIWaterSample
            Me.SampleSite = Me.POIWaterSample.SampleSite
            Me.SampleSite.JupiterDataSet.LoadEmpty("PoiWaterAnalysis")
            DataRow = Me.SampleSite.JupiterDataSet.PoiWaterAnalysisDataTab.NewRow
            Load(DataRow)
            GUID_POIWATERSAMPLE = Me.POIWaterSample.GUID
            GUID = JupiterGuid
            UpdateRow()
            ' From here the table holds the row, so later UpdateRow calls change a row that is
            ' already part of the data set.
            Me.SampleSite.JupiterDataSet.PoiWaterAnalysisDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are read by name, so a table missing any of them throws at that column. The message
    ''' box appears, and the properties from that column on keep their previous values.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_POIWATERSAMPLE = Utilities.Strings.ngz(DataRow("GUID_POIWATERSAMPLE"), Guid.Empty)
            ' The second argument follows the property type: -999 for Long and Double members, an
            ' empty string for text, Guid.Empty for GUIDs and 1/1/1900 for dates. UpdateRow passes
            ' the same value column by column, so a change here must be repeated there.
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            GUIDORG = GUID
            ANALYSISID = Utilities.Strings.nz(DataRow("ANALYSISID"), -999)
            COMPOUNDNO = Utilities.Strings.nz(DataRow("COMPOUNDNO"), -999)
            ANALYSISNO = Utilities.Strings.nz(DataRow("ANALYSISNO"), -999)
            ANALYSISSITE = Utilities.Strings.nz(DataRow("ANALYSISSITE"), -999)
            AMOUNT = Utilities.Strings.nz(DataRow("AMOUNT"), -999)
            UNIT = Utilities.Strings.nz(DataRow("UNIT"), -999)
            DETECTIONLIMIT = Utilities.Strings.nz(DataRow("DETECTIONLIMIT"), -999)
            QUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("QUANTIFICATIONLIMIT"), -999)
            ATTRIBUTE = Utilities.Strings.nz(DataRow("ATTRIBUTE"), "")
            REPORTEDCOMPOUNDNO = Utilities.Strings.nz(DataRow("REPORTEDCOMPOUNDNO"), -999)
            REPORTEDAMOUNT = Utilities.Strings.nz(DataRow("REPORTEDAMOUNT"), -999)
            REPORTEDUNIT = Utilities.Strings.nz(DataRow("REPORTEDUNIT"), -999)
            REPORTEDDETECTIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDDETECTIONLIMIT"), -999)
            REPORTEDQUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDQUANTIFICATIONLIMIT"), -999)
            ANALYSISDATE = Utilities.Strings.nz(DataRow("ANALYSISDATE"), #1/1/1900#)
            LABORATORY = Utilities.Strings.nz(DataRow("LABORATORY"), -999)
            REFERENCENO = Utilities.Strings.nz(DataRow("REFERENCENO"), "")
            LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            FILTRATION = Utilities.Strings.nz(DataRow("FILTRATION"), -999)
            ANALYSISMETHOD = Utilities.Strings.nz(DataRow("ANALYSISMETHOD"), -999)
            ABSOLUTEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            RELATIVEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("RELATIVEEXPMEASUNCERTAINTY"), -999)
            ANALYSISRESPONSIBLE = Utilities.Strings.nz(DataRow("ANALYSISRESPONSIBLE"), -999)
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            ACCREDITEDINDICATOR = Utilities.Strings.nz(DataRow("ACCREDITEDINDICATOR"), "")
            PRESERVATION = Utilities.Strings.nz(DataRow("PRESERVATION"), -999)
            FRACTIONATIONMETHOD = Utilities.Strings.nz(DataRow("FRACTIONATIONMETHOD"), -999)
            ANALYSISRESULTIDENTIFIER = Utilities.Strings.nz(DataRow("ANALYSISRESULTIDENTIFIER"), "")
            SORTNO = Utilities.Strings.nz(DataRow("SORTNO"), -999)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all 36 properties into DataRow, which must already be bound; with no row the first
    ''' assignment throws and the message box shows instead. Only the row changes here, and
    ''' accepting or saving the change is left to the caller.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_POIWATERSAMPLE") = Utilities.Strings.nulv(GUID_POIWATERSAMPLE, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("ANALYSISID") = Utilities.Strings.nulv(ANALYSISID, -999)
            DataRow("COMPOUNDNO") = Utilities.Strings.nulv(COMPOUNDNO, -999)
            DataRow("ANALYSISNO") = Utilities.Strings.nulv(ANALYSISNO, -999)
            DataRow("ANALYSISSITE") = Utilities.Strings.nulv(ANALYSISSITE, -999)
            DataRow("AMOUNT") = Utilities.Strings.nulv(AMOUNT, -999)
            DataRow("UNIT") = Utilities.Strings.nulv(UNIT, -999)
            DataRow("DETECTIONLIMIT") = Utilities.Strings.nulv(DETECTIONLIMIT, -999)
            DataRow("QUANTIFICATIONLIMIT") = Utilities.Strings.nulv(QUANTIFICATIONLIMIT, -999)
            DataRow("ATTRIBUTE") = Utilities.Strings.nulv(ATTRIBUTE, "")
            DataRow("REPORTEDCOMPOUNDNO") = Utilities.Strings.nulv(REPORTEDCOMPOUNDNO, -999)
            DataRow("REPORTEDAMOUNT") = Utilities.Strings.nulv(REPORTEDAMOUNT, -999)
            DataRow("REPORTEDUNIT") = Utilities.Strings.nulv(REPORTEDUNIT, -999)
            DataRow("REPORTEDDETECTIONLIMIT") = Utilities.Strings.nulv(REPORTEDDETECTIONLIMIT, -999)
            DataRow("REPORTEDQUANTIFICATIONLIMIT") = Utilities.Strings.nulv(REPORTEDQUANTIFICATIONLIMIT, -999)
            DataRow("ANALYSISDATE") = Utilities.Strings.nulv(ANALYSISDATE, #1/1/1900#)
            DataRow("LABORATORY") = Utilities.Strings.nulv(LABORATORY, -999)
            DataRow("REFERENCENO") = Utilities.Strings.nulv(REFERENCENO, "")
            DataRow("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("FILTRATION") = Utilities.Strings.nulv(FILTRATION, -999)
            DataRow("ANALYSISMETHOD") = Utilities.Strings.nulv(ANALYSISMETHOD, -999)
            DataRow("ABSOLUTEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(ABSOLUTEEXPMEASUNCERTAINTY, -999)
            DataRow("RELATIVEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(RELATIVEEXPMEASUNCERTAINTY, -999)
            DataRow("ANALYSISRESPONSIBLE") = Utilities.Strings.nulv(ANALYSISRESPONSIBLE, -999)
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("ACCREDITEDINDICATOR") = Utilities.Strings.nulv(ACCREDITEDINDICATOR, "")
            DataRow("PRESERVATION") = Utilities.Strings.nulv(PRESERVATION, -999)
            DataRow("FRACTIONATIONMETHOD") = Utilities.Strings.nulv(FRACTIONATIONMETHOD, -999)
            DataRow("ANALYSISRESULTIDENTIFIER") = Utilities.Strings.nulv(ANALYSISRESULTIDENTIFIER, "")
            DataRow("SORTNO") = Utilities.Strings.nulv(SORTNO, -999)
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
    Public Function JupiterObj() As PCJupiterXLProd.poiwateranalysis
        ' Table is read before the Try, so with no bound row the exception reaches the caller
        ' rather than producing Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.poiwateranalysis
        Try
            ' GUIDs are sent as strings through ToString, which gives the 36-character hyphenated
            ' form.
            If Table.Columns.Contains("GUID_POIWATERSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_POIWATERSAMPLE")) Then JObj.guidPoiwatersample = DataRow("GUID_POIWATERSAMPLE").ToString
            ' Value-type members are paired here with their Specified flag. In proxies generated
            ' for XML serialisation, such a member is written only when its flag is True, so a
            ' missing or DBNull column leaves the field out of the message.
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CLng(DataRow("SAMPLEID")) : JObj.sampleidSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("ANALYSISID") AndAlso Not IsDBNull(DataRow("ANALYSISID")) Then JObj.analysisid = CLng(DataRow("ANALYSISID")) : JObj.analysisidSpecified = True
            If Table.Columns.Contains("COMPOUNDNO") AndAlso Not IsDBNull(DataRow("COMPOUNDNO")) Then JObj.compoundno = CLng(DataRow("COMPOUNDNO")) : JObj.compoundnoSpecified = True
            If Table.Columns.Contains("ANALYSISNO") AndAlso Not IsDBNull(DataRow("ANALYSISNO")) Then JObj.analysisno = CLng(DataRow("ANALYSISNO")) : JObj.analysisnoSpecified = True
            If Table.Columns.Contains("ANALYSISSITE") AndAlso Not IsDBNull(DataRow("ANALYSISSITE")) Then JObj.analysissite = CLng(DataRow("ANALYSISSITE")) : JObj.analysissiteSpecified = True
            If Table.Columns.Contains("AMOUNT") AndAlso Not IsDBNull(DataRow("AMOUNT")) Then JObj.amount = CDbl(DataRow("AMOUNT")) : JObj.amountSpecified = True
            If Table.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT")) Then JObj.unit = CLng(DataRow("UNIT")) : JObj.unitSpecified = True
            If Table.Columns.Contains("DETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("DETECTIONLIMIT")) Then JObj.detectionlimit = CDbl(DataRow("DETECTIONLIMIT")) : JObj.detectionlimitSpecified = True
            ' Text columns pass through Trim, which removes leading and trailing spaces, and carry
            ' no Specified flag.
            If Table.Columns.Contains("ATTRIBUTE") AndAlso Not IsDBNull(DataRow("ATTRIBUTE")) Then JObj.attribute = Trim(DataRow("ATTRIBUTE"))
            If Table.Columns.Contains("REPORTEDCOMPOUNDNO") AndAlso Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO")) Then JObj.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO"))
            If Table.Columns.Contains("REPORTEDAMOUNT") AndAlso Not IsDBNull(DataRow("REPORTEDAMOUNT")) Then JObj.reportedamount = CDbl(DataRow("REPORTEDAMOUNT"))
            If Table.Columns.Contains("REPORTEDUNIT") AndAlso Not IsDBNull(DataRow("REPORTEDUNIT")) Then JObj.reportedunit = CLng(DataRow("REPORTEDUNIT"))
            If Table.Columns.Contains("REPORTEDDETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT")) Then JObj.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT"))
            If Table.Columns.Contains("ANALYSISDATE") AndAlso Not IsDBNull(DataRow("ANALYSISDATE")) Then JObj.analysisdate = CDate(DataRow("ANALYSISDATE")) : JObj.analysisdateSpecified = True
            If Table.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then JObj.laboratory = CLng(DataRow("LABORATORY")) : JObj.laboratorySpecified = True
            If Table.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO")) Then JObj.referenceno = Trim(DataRow("REFERENCENO"))
            If Table.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then JObj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE")) : JObj.laboratoryreceiveddateSpecified = True
            If Table.Columns.Contains("FILTRATION") AndAlso Not IsDBNull(DataRow("FILTRATION")) Then JObj.filtration = CLng(DataRow("FILTRATION")) : JObj.filtrationSpecified = True
            If Table.Columns.Contains("ANALYSISMETHOD") AndAlso Not IsDBNull(DataRow("ANALYSISMETHOD")) Then JObj.analysismethod = CLng(DataRow("ANALYSISMETHOD")) : JObj.analysismethodSpecified = True
            If Table.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) Then JObj.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) : JObj.absoluteexpmeasuncertaintySpecified = True
            If Table.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY")) Then JObj.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY")) : JObj.relativeexpmeasuncertaintySpecified = True
            If Table.Columns.Contains("ANALYSISRESPONSIBLE") AndAlso Not IsDBNull(DataRow("ANALYSISRESPONSIBLE")) Then JObj.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE")) : JObj.analysisresponsibleSpecified = True
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("ACCREDITEDINDICATOR") AndAlso Not IsDBNull(DataRow("ACCREDITEDINDICATOR")) Then JObj.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR"))
            If Table.Columns.Contains("PRESERVATION") AndAlso Not IsDBNull(DataRow("PRESERVATION")) Then JObj.preservation = CLng(DataRow("PRESERVATION")) : JObj.preservationSpecified = True
            If Table.Columns.Contains("FRACTIONATIONMETHOD") AndAlso Not IsDBNull(DataRow("FRACTIONATIONMETHOD")) Then JObj.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD")) : JObj.fractionationmethodSpecified = True
            If Table.Columns.Contains("ANALYSISRESULTIDENTIFIER") AndAlso Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER")) Then JObj.analysisresultidentifier = Trim(DataRow("ANALYSISRESULTIDENTIFIER"))
            If Table.Columns.Contains("SORTNO") AndAlso Not IsDBNull(DataRow("SORTNO")) Then JObj.sortno = CLng(DataRow("SORTNO")) : JObj.sortnoSpecified = True
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            ' Reached only when every conversion succeeded; on failure the partly filled JObj is
            ' discarded.
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of POIWaterAnalysis)
        ' Compares GUID only, so an analysis whose GUID was reassigned is found by the new value,
        ' not by GUIDORG.
        Return Function(POIWaterAnalysis2 As POIWaterAnalysis) POIWaterAnalysis2.GUID = Guid
    End Function

    ' Matches REPORTEDCOMPOUNDNO, ANALYSISMETHOD and UNIT, as GRWAirAnalysis.FindByCompoundNo.
    Public Shared Function FindByCompoundNo(ByVal CompoundNo As Integer, ANALYSISMETHOD As Integer, Unit As Integer) As Predicate(Of POIWaterAnalysis)
        ' Example: FindByCompoundNo(1176, 3, 20) matches an analysis with REPORTEDCOMPOUNDNO 1176,
        ' ANALYSISMETHOD 3 and UNIT 20. One whose COMPOUNDNO is 1176 but whose REPORTEDCOMPOUNDNO
        ' differs is not matched. The Integer arguments are widened to Long, so all three
        ' comparisons are numeric and Option Compare Text has no effect on them.
        Return Function(POIWaterAnalysis2 As POIWaterAnalysis) CompoundNo = POIWaterAnalysis2.REPORTEDCOMPOUNDNO AndAlso ANALYSISMETHOD = POIWaterAnalysis2.ANALYSISMETHOD AndAlso Unit = POIWaterAnalysis2.UNIT
    End Function

End Class
