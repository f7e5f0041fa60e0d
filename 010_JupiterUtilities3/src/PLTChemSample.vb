' Carries one chemical sample row of a water plant as typed properties, links it to its DRWPlant
' parent, and builds wrappers for its analysis and remark child rows. The row constructor stores
' parent and row and runs Load; UpdateRow writes the properties back into that row, and JupiterObj
' turns the row into a PCJupiterXLProd.pltchemsample object. Because JupiterObj reads the row
' rather than the properties, edits to the properties reach its output only after UpdateRow has
' run. GUIDORG keeps the GUID as it was read, apart from later changes to GUID.
Option Compare Text

''' <summary>
''' One chemical sample taken at a water plant (Jupiter table PLTCHEMSAMPLE), with its analyses
''' and remarks, wrapped like PLTAirSample.
''' </summary>
Partial Public Class PLTChemSample
    Inherits JupiterObject

    ''' <summary>
    ''' GUID_DRWPLANT and PLANTID come from the row's columns, not from the DRWPlant field, so they
    ''' can differ from the parent object if either side is changed.
    ''' </summary>
    Public Property GUID_DRWPLANT As Guid
    Public Property PLANTID As Long
    Public Property GUID As Guid
    Public Property SAMPLEID As Long
    Public Property SAMPLEDBY As String
    Public Property GUID_MEASURINGSTATION As Guid
    Public Property MEASURINGSTATIONID As Long
    Public Property MEASURINGSITENO As Long
    Public Property CLIENT As Long
    Public Property CLIENTNAME As String
    Public Property PIPESITE As String
    Public Property PIPEADDRESS As String
    Public Property PIPEPOSTALCODE As Long
    Public Property QUALITYCONTROL As Long
    ''' <summary>
    ''' ESTIMATETEMP and VOLUME are the only Double properties; JupiterObj sends their row values
    ''' converted to Decimal.
    ''' </summary>
    Public Property ESTIMATETEMP As Double
    Public Property LABREFERENCENAME As String
    Public Property PROJECT As String
    Public Property VOLUME As Double
    Public Property VOLUMEUNIT As Long
    Public Property RESAMPLESTATUS As Long
    Public Property PREVIOUSSAMPLE As Long
    Public Property GUID_PROJECTPHASE As Guid
    Public Property PROJECTPHASE As Long
    ''' <summary>
    ''' Date properties use #1/1/1900# as second argument in both Load and UpdateRow.
    ''' </summary>
    Public Property LABORATORYRECEIVEDDATE As Date
    Public Property SAMPLINGFIRM As Long
    Public Property SAMPLESTATUS As Long
    Public Property SAMPLEQUALITYMARK As Long
    Public Property SAMPLESTATUSUSER As String
    Public Property SAMPLESTATUSDATE As Date
    Public Property SAMPLEDATE As Date
    Public Property SAMPLESITE As String
    Public Property REPORTDATE As Date
    Public Property JOURNALNO As String
    Public Property LABORATORY As Long
    Public Property DATASOURCE As String
    Public Property REMARK As String
    Public Property EXTENT As Long
    Public Property EXTENTOLD As String
    Public Property EVALUATIONLABORATORY As Long
    Public Property EVALUATIONSITE As Long
    Public Property EVALUATIONJOURNALNO As String
    Public Property PURPOSE As Long
    Public Property ODEUR As Long
    Public Property TASTE As Long
    Public Property LOOK As Long
    Public Property COLOUR As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Set by Load to the GUID read from the row and never written by UpdateRow, so it still holds
    ''' the loaded value after GUID is reassigned.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Parent passed to the row constructor; Nothing for instances from the parameterless
    ''' constructor.
    ''' </summary>
    Public DRWPlant As DRWPlant
    ''' <summary>
    ''' Filled by Load from the PltChemAnalyses and PltChemSampleRemarks relations; each child
    ''' wrapper is given this sample as its parent.
    ''' </summary>
    Public PLTChemAnalyses As New List(Of PLTChemAnalysis)
    Public PLTChemSampleRemarks As New List(Of PLTChemSampleRemark)

    ''' <summary>
    ''' Leaves DataRow unset, so UpdateRow and JupiterObj need a row assigned before they are used.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parent and row are stored before Load so the child wrappers built inside Load see a complete
    ''' parent, and so UpdateRow and JupiterObj later work on the same row.
    ''' </summary>
    Public Sub New(DRWPlant As DRWPlant, DataRow As DataRow)
        Try
            Me.DRWPlant = DRWPlant
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads columns with -999, "", Guid.Empty or #1/1/1900# as second argument by type, with the
    ''' same second values UpdateRow uses. Any exception is shown in a message box; properties after
    ''' the failing column keep their defaults and no children are loaded.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_DRWPLANT = Utilities.Strings.ngz(DataRow("GUID_DRWPLANT"), Guid.Empty)
            PLANTID = Utilities.Strings.nz(DataRow("PLANTID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' Copied right after GUID is read, before any other code can change GUID.
            GUIDORG = GUID
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            SAMPLEDBY = Utilities.Strings.nz(DataRow("SAMPLEDBY"), "")
            GUID_MEASURINGSTATION = Utilities.Strings.ngz(DataRow("GUID_MEASURINGSTATION"), Guid.Empty)
            MEASURINGSTATIONID = Utilities.Strings.nz(DataRow("MEASURINGSTATIONID"), -999)
            MEASURINGSITENO = Utilities.Strings.nz(DataRow("MEASURINGSITENO"), -999)
            CLIENT = Utilities.Strings.nz(DataRow("CLIENT"), -999)
            CLIENTNAME = Utilities.Strings.nz(DataRow("CLIENTNAME"), "")
            PIPESITE = Utilities.Strings.nz(DataRow("PIPESITE"), "")
            PIPEADDRESS = Utilities.Strings.nz(DataRow("PIPEADDRESS"), "")
            PIPEPOSTALCODE = Utilities.Strings.nz(DataRow("PIPEPOSTALCODE"), -999)
            QUALITYCONTROL = Utilities.Strings.nz(DataRow("QUALITYCONTROL"), -999)
            ESTIMATETEMP = Utilities.Strings.nz(DataRow("ESTIMATETEMP"), -999)
            LABREFERENCENAME = Utilities.Strings.nz(DataRow("LABREFERENCENAME"), "")
            PROJECT = Utilities.Strings.nz(DataRow("PROJECT"), "")
            VOLUME = Utilities.Strings.nz(DataRow("VOLUME"), -999)
            VOLUMEUNIT = Utilities.Strings.nz(DataRow("VOLUMEUNIT"), -999)
            RESAMPLESTATUS = Utilities.Strings.nz(DataRow("RESAMPLESTATUS"), -999)
            PREVIOUSSAMPLE = Utilities.Strings.nz(DataRow("PREVIOUSSAMPLE"), -999)
            GUID_PROJECTPHASE = Utilities.Strings.ngz(DataRow("GUID_PROJECTPHASE"), Guid.Empty)
            PROJECTPHASE = Utilities.Strings.nz(DataRow("PROJECTPHASE"), -999)
            LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            SAMPLINGFIRM = Utilities.Strings.nz(DataRow("SAMPLINGFIRM"), -999)
            SAMPLESTATUS = Utilities.Strings.nz(DataRow("SAMPLESTATUS"), -999)
            SAMPLEQUALITYMARK = Utilities.Strings.nz(DataRow("SAMPLEQUALITYMARK"), -999)
            SAMPLESTATUSUSER = Utilities.Strings.nz(DataRow("SAMPLESTATUSUSER"), "")
            SAMPLESTATUSDATE = Utilities.Strings.nz(DataRow("SAMPLESTATUSDATE"), #1/1/1900#)
            SAMPLEDATE = Utilities.Strings.nz(DataRow("SAMPLEDATE"), #1/1/1900#)
            SAMPLESITE = Utilities.Strings.nz(DataRow("SAMPLESITE"), "")
            REPORTDATE = Utilities.Strings.nz(DataRow("REPORTDATE"), #1/1/1900#)
            JOURNALNO = Utilities.Strings.nz(DataRow("JOURNALNO"), "")
            LABORATORY = Utilities.Strings.nz(DataRow("LABORATORY"), -999)
            DATASOURCE = Utilities.Strings.nz(DataRow("DATASOURCE"), "")
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            EXTENT = Utilities.Strings.nz(DataRow("EXTENT"), -999)
            EXTENTOLD = Utilities.Strings.nz(DataRow("EXTENTOLD"), "")
            EVALUATIONLABORATORY = Utilities.Strings.nz(DataRow("EVALUATIONLABORATORY"), -999)
            EVALUATIONSITE = Utilities.Strings.nz(DataRow("EVALUATIONSITE"), -999)
            EVALUATIONJOURNALNO = Utilities.Strings.nz(DataRow("EVALUATIONJOURNALNO"), "")
            PURPOSE = Utilities.Strings.nz(DataRow("PURPOSE"), -999)
            ODEUR = Utilities.Strings.nz(DataRow("ODEUR"), -999)
            TASTE = Utilities.Strings.nz(DataRow("TASTE"), -999)
            LOOK = Utilities.Strings.nz(DataRow("LOOK"), -999)
            COLOUR = Utilities.Strings.nz(DataRow("COLOUR"), -999)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
            ' Relation names are looked up on the row's table; a missing relation raises an
            ' exception that the Catch reports, leaving the child lists partly filled.
            For Each ChildRow As DataRow In DataRow.GetChildRows("PltChemAnalyses")
                PLTChemAnalyses.Add(New PLTChemAnalysis(Me, ChildRow))
            Next
            For Each ChildRow As DataRow In DataRow.GetChildRows("PltChemSampleRemarks")
                PLTChemSampleRemarks.Add(New PLTChemSampleRemark(Me, ChildRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property except GUIDORG into the stored row, so the row's GUID column takes the
    ''' current GUID property; the child lists are not written here.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_DRWPLANT") = Utilities.Strings.nulv(GUID_DRWPLANT, Guid.Empty)
            DataRow("PLANTID") = Utilities.Strings.nulv(PLANTID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("SAMPLEDBY") = Utilities.Strings.nulv(SAMPLEDBY, "")
            DataRow("GUID_MEASURINGSTATION") = Utilities.Strings.nulv(GUID_MEASURINGSTATION, Guid.Empty)
            DataRow("MEASURINGSTATIONID") = Utilities.Strings.nulv(MEASURINGSTATIONID, -999)
            DataRow("MEASURINGSITENO") = Utilities.Strings.nulv(MEASURINGSITENO, -999)
            DataRow("CLIENT") = Utilities.Strings.nulv(CLIENT, -999)
            DataRow("CLIENTNAME") = Utilities.Strings.nulv(CLIENTNAME, "")
            DataRow("PIPESITE") = Utilities.Strings.nulv(PIPESITE, "")
            DataRow("PIPEADDRESS") = Utilities.Strings.nulv(PIPEADDRESS, "")
            DataRow("PIPEPOSTALCODE") = Utilities.Strings.nulv(PIPEPOSTALCODE, -999)
            DataRow("QUALITYCONTROL") = Utilities.Strings.nulv(QUALITYCONTROL, -999)
            DataRow("ESTIMATETEMP") = Utilities.Strings.nulv(ESTIMATETEMP, -999)
            DataRow("LABREFERENCENAME") = Utilities.Strings.nulv(LABREFERENCENAME, "")
            DataRow("PROJECT") = Utilities.Strings.nulv(PROJECT, "")
            DataRow("VOLUME") = Utilities.Strings.nulv(VOLUME, -999)
            DataRow("VOLUMEUNIT") = Utilities.Strings.nulv(VOLUMEUNIT, -999)
            DataRow("RESAMPLESTATUS") = Utilities.Strings.nulv(RESAMPLESTATUS, -999)
            DataRow("PREVIOUSSAMPLE") = Utilities.Strings.nulv(PREVIOUSSAMPLE, -999)
            DataRow("GUID_PROJECTPHASE") = Utilities.Strings.nulv(GUID_PROJECTPHASE, Guid.Empty)
            DataRow("PROJECTPHASE") = Utilities.Strings.nulv(PROJECTPHASE, -999)
            DataRow("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow("SAMPLINGFIRM") = Utilities.Strings.nulv(SAMPLINGFIRM, -999)
            DataRow("SAMPLESTATUS") = Utilities.Strings.nulv(SAMPLESTATUS, -999)
            DataRow("SAMPLEQUALITYMARK") = Utilities.Strings.nulv(SAMPLEQUALITYMARK, -999)
            DataRow("SAMPLESTATUSUSER") = Utilities.Strings.nulv(SAMPLESTATUSUSER, "")
            DataRow("SAMPLESTATUSDATE") = Utilities.Strings.nulv(SAMPLESTATUSDATE, #1/1/1900#)
            DataRow("SAMPLEDATE") = Utilities.Strings.nulv(SAMPLEDATE, #1/1/1900#)
            DataRow("SAMPLESITE") = Utilities.Strings.nulv(SAMPLESITE, "")
            DataRow("REPORTDATE") = Utilities.Strings.nulv(REPORTDATE, #1/1/1900#)
            DataRow("JOURNALNO") = Utilities.Strings.nulv(JOURNALNO, "")
            DataRow("LABORATORY") = Utilities.Strings.nulv(LABORATORY, -999)
            DataRow("DATASOURCE") = Utilities.Strings.nulv(DATASOURCE, "")
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("EXTENT") = Utilities.Strings.nulv(EXTENT, -999)
            DataRow("EXTENTOLD") = Utilities.Strings.nulv(EXTENTOLD, "")
            DataRow("EVALUATIONLABORATORY") = Utilities.Strings.nulv(EVALUATIONLABORATORY, -999)
            DataRow("EVALUATIONSITE") = Utilities.Strings.nulv(EVALUATIONSITE, -999)
            DataRow("EVALUATIONJOURNALNO") = Utilities.Strings.nulv(EVALUATIONJOURNALNO, "")
            DataRow("PURPOSE") = Utilities.Strings.nulv(PURPOSE, -999)
            DataRow("ODEUR") = Utilities.Strings.nulv(ODEUR, -999)
            DataRow("TASTE") = Utilities.Strings.nulv(TASTE, -999)
            DataRow("LOOK") = Utilities.Strings.nulv(LOOK, -999)
            DataRow("COLOUR") = Utilities.Strings.nulv(COLOUR, -999)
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
    Public Function JupiterObj() As PCJupiterXLProd.pltchemsample
        ' The table is taken from the row only to test which columns exist; all conversions below
        ' run inside the Try.
        Dim Table As DataTable = DataRow.Table
        ' A new object is built on every call, so each result reflects the row's values at that
        ' moment.
        Dim JObj As New PCJupiterXLProd.pltchemsample
        Try
            ' Every member follows one pattern: Columns.Contains first, then IsDBNull; AndAlso
            ' stops after a missing column, so the row is never indexed by a name the table lacks.
            ' GUID columns are sent as text via ToString, which for a Guid value gives the
            ' hyphenated 36-character form.
            If Table.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT")) Then JObj.guidDrwplant = DataRow("GUID_DRWPLANT").ToString
            ' CInt converts to Int32, rounding halves to even (2.5 becomes 2, 3.5 becomes 4) and
            ' throwing above 2147483647, which sends the method to its Catch. Setting
            ' plantidSpecified to True marks the value as present for XmlSerializer; with DBNull
            ' both members keep their defaults and the element is left out.
            If Table.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID")) Then JObj.plantid = CInt(DataRow("PLANTID")) : JObj.plantidSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CInt(DataRow("SAMPLEID")) : JObj.sampleidSpecified = True
            ' Trim removes leading and trailing spaces, so a stored "  ABC " is sent as "ABC".
            ' Text members have no Specified flag; when skipped they stay Nothing.
            If Table.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY")) Then JObj.sampledby = Trim(DataRow("SAMPLEDBY"))
            If Table.Columns.Contains("GUID_MEASURINGSTATION") AndAlso Not IsDBNull(DataRow("GUID_MEASURINGSTATION")) Then JObj.guidMeasuringstation = DataRow("GUID_MEASURINGSTATION").ToString
            If Table.Columns.Contains("MEASURINGSTATIONID") AndAlso Not IsDBNull(DataRow("MEASURINGSTATIONID")) Then JObj.measuringstationid = CInt(DataRow("MEASURINGSTATIONID"))
            If Table.Columns.Contains("MEASURINGSITENO") AndAlso Not IsDBNull(DataRow("MEASURINGSITENO")) Then JObj.measuringsiteno = CInt(DataRow("MEASURINGSITENO")) : JObj.measuringsitenoSpecified = True
            If Table.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT")) Then JObj.client = CInt(DataRow("CLIENT")) : JObj.clientSpecified = True
            If Table.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME")) Then JObj.clientname = Trim(DataRow("CLIENTNAME"))
            If Table.Columns.Contains("PIPESITE") AndAlso Not IsDBNull(DataRow("PIPESITE")) Then JObj.pipesite = Trim(DataRow("PIPESITE"))
            If Table.Columns.Contains("PIPEADDRESS") AndAlso Not IsDBNull(DataRow("PIPEADDRESS")) Then JObj.pipeaddress = Trim(DataRow("PIPEADDRESS"))
            ' Same integer pattern: a stored 8000 becomes pipepostalcode 8000 with
            ' pipepostalcodeSpecified True.
            If Table.Columns.Contains("PIPEPOSTALCODE") AndAlso Not IsDBNull(DataRow("PIPEPOSTALCODE")) Then JObj.pipepostalcode = CInt(DataRow("PIPEPOSTALCODE")) : JObj.pipepostalcodeSpecified = True
            If Table.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL")) Then JObj.qualitycontrol = CInt(DataRow("QUALITYCONTROL")) : JObj.qualitycontrolSpecified = True
            ' CDec turns the Double value into Decimal; 8.5 stays 8.5, while a Double beyond
            ' Decimal's range throws and the method returns Nothing.
            If Table.Columns.Contains("ESTIMATETEMP") AndAlso Not IsDBNull(DataRow("ESTIMATETEMP")) Then JObj.estimatetemp = CDec(DataRow("ESTIMATETEMP")) : JObj.estimatetempSpecified = True
            If Table.Columns.Contains("LABREFERENCENAME") AndAlso Not IsDBNull(DataRow("LABREFERENCENAME")) Then JObj.labreferencename = Trim(DataRow("LABREFERENCENAME"))
            If Table.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT")) Then JObj.project = Trim(DataRow("PROJECT"))
            ' VOLUME and VOLUMEUNIT are checked independently, so the unit is sent only when its
            ' own column is present and non-null.
            If Table.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME")) Then JObj.volume = CDec(DataRow("VOLUME")) : JObj.volumeSpecified = True
            If Table.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT")) Then JObj.volumeunit = CInt(DataRow("VOLUMEUNIT")) : JObj.volumeunitSpecified = True
            If Table.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS")) Then JObj.resamplestatus = CInt(DataRow("RESAMPLESTATUS")) : JObj.resamplestatusSpecified = True
            ' PREVIOUSSAMPLE alone uses CLng, so a value such as 3000000000 converts here where
            ' CInt would overflow.
            If Table.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE")) Then JObj.previoussample = CLng(DataRow("PREVIOUSSAMPLE")) : JObj.previoussampleSpecified = True
            ' GUID_PROJECTPHASE and PROJECTPHASE are checked separately, so either can be sent
            ' without the other.
            If Table.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE")) Then JObj.guidProjectphase = DataRow("GUID_PROJECTPHASE").ToString
            If Table.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE")) Then JObj.projectphase = CInt(DataRow("PROJECTPHASE")) : JObj.projectphaseSpecified = True
            ' CDate takes a Date value directly; a string value is parsed with the current
            ' culture, and one that cannot be parsed throws into the Catch.
            If Table.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then JObj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE")) : JObj.laboratoryreceiveddateSpecified = True
            If Table.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM")) Then JObj.samplingfirm = CInt(DataRow("SAMPLINGFIRM")) : JObj.samplingfirmSpecified = True
            If Table.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS")) Then JObj.samplestatus = CInt(DataRow("SAMPLESTATUS")) : JObj.samplestatusSpecified = True
            If Table.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK")) Then JObj.samplequalitymark = CInt(DataRow("SAMPLEQUALITYMARK")) : JObj.samplequalitymarkSpecified = True
            If Table.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER")) Then JObj.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER"))
            If Table.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE")) Then JObj.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE")) : JObj.samplestatusdateSpecified = True
            If Table.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE")) Then JObj.sampledate = CDate(DataRow("SAMPLEDATE"))
            If Table.Columns.Contains("SAMPLESITE") AndAlso Not IsDBNull(DataRow("SAMPLESITE")) Then JObj.samplesite = Trim(DataRow("SAMPLESITE"))
            If Table.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE")) Then JObj.reportdate = CDate(DataRow("REPORTDATE")) : JObj.reportdateSpecified = True
            If Table.Columns.Contains("JOURNALNO") AndAlso Not IsDBNull(DataRow("JOURNALNO")) Then JObj.journalno = Trim(DataRow("JOURNALNO"))
            If Table.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then JObj.laboratory = CInt(DataRow("LABORATORY"))
            If Table.Columns.Contains("DATASOURCE") AndAlso Not IsDBNull(DataRow("DATASOURCE")) Then JObj.datasource = Trim(DataRow("DATASOURCE"))
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("EXTENT") AndAlso Not IsDBNull(DataRow("EXTENT")) Then JObj.extent = CInt(DataRow("EXTENT"))
            If Table.Columns.Contains("EXTENTOLD") AndAlso Not IsDBNull(DataRow("EXTENTOLD")) Then JObj.extentold = Trim(DataRow("EXTENTOLD"))
            If Table.Columns.Contains("EVALUATIONLABORATORY") AndAlso Not IsDBNull(DataRow("EVALUATIONLABORATORY")) Then JObj.evaluationlaboratory = CInt(DataRow("EVALUATIONLABORATORY")) : JObj.evaluationlaboratorySpecified = True
            If Table.Columns.Contains("EVALUATIONSITE") AndAlso Not IsDBNull(DataRow("EVALUATIONSITE")) Then JObj.evaluationsite = CInt(DataRow("EVALUATIONSITE")) : JObj.evaluationsiteSpecified = True
            If Table.Columns.Contains("EVALUATIONJOURNALNO") AndAlso Not IsDBNull(DataRow("EVALUATIONJOURNALNO")) Then JObj.evaluationjournalno = Trim(DataRow("EVALUATIONJOURNALNO"))
            If Table.Columns.Contains("PURPOSE") AndAlso Not IsDBNull(DataRow("PURPOSE")) Then JObj.purpose = CInt(DataRow("PURPOSE"))
            ' ODEUR, TASTE, LOOK and COLOUR each carry their own flag, so a DBNull in one does not
            ' affect the others.
            If Table.Columns.Contains("ODEUR") AndAlso Not IsDBNull(DataRow("ODEUR")) Then JObj.odeur = CInt(DataRow("ODEUR")) : JObj.odeurSpecified = True
            If Table.Columns.Contains("TASTE") AndAlso Not IsDBNull(DataRow("TASTE")) Then JObj.taste = CInt(DataRow("TASTE")) : JObj.tasteSpecified = True
            If Table.Columns.Contains("LOOK") AndAlso Not IsDBNull(DataRow("LOOK")) Then JObj.look = CInt(DataRow("LOOK")) : JObj.lookSpecified = True
            If Table.Columns.Contains("COLOUR") AndAlso Not IsDBNull(DataRow("COLOUR")) Then JObj.colour = CInt(DataRow("COLOUR")) : JObj.colourSpecified = True
            ' INSERTDATE, UPDATEDATE and the user columns are copied as stored; the method sets no
            ' timestamps or user names of its own.
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            ' Reached only if every line above succeeded; members for missing or DBNull columns
            ' keep the values of a freshly created pltchemsample.
            Return JObj
        Catch ex As Exception
            ' Any conversion or access error discards the partly filled object and the caller
            ' receives Nothing; unlike Load and UpdateRow, no message box reports the exception.
            Return Nothing
        End Try
    End Function

End Class
