' Keeps one chemical analysis record in sync with a row of the borehole's JupiterDataSet, with one
' typed property for each column. One constructor attaches to an existing DataRow; the other
' creates, fills and appends a new row. Both call Load, which copies the columns into the
' properties and gives nz or ngz a fallback for each: -999, an empty string, 1 January 1900 or
' Guid.Empty. UpdateRow pushes the properties back into that same row. JupiterObj builds a
' DBUtilities.PCJupiterXLProd.grwchemanalysis from the row, not from the properties, so UpdateRow
' must run first for edits to appear there. Two shared functions return predicates for searching
' lists of analyses.
Imports Utilities
Imports System.Data.SqlClient
Imports DBUtilities.PCJupiterXLProd

Partial Public Class GRWChemAnalysis
    Inherits JupiterObject

    ''' <summary>
    ''' Each public field backs the public property of the same name without the underscore. The
    ''' properties add no checks, so writing either form has the same effect. Neither touches the
    ''' DataRow until UpdateRow copies the values over.
    ''' </summary>
    Public _GUID_GRWCHEMSAMPLE As System.Guid
    Public _SAMPLEID As Long
    Public _GUID As System.Guid
    Public _COMPOUNDNO As Long
    Public _ANALYSISNO As Long
    Public _ANALYSISSITE As Long
    Public _FIELDFILTRATION As Long
    Public _ATTRIBUTE As String
    Public _AMOUNT As Double
    Public _UNIT As Long
    Public _REPORTEDCOMPOUNDNO As Long
    Public _REPORTEDUNIT As Long
    Public _REPORTEDAMOUNT As Double
    Public _LABORATORY As Long
    Public _LABORATORYREFNO As String
    Public _ANALYSISMETHOD As Long
    Public _QUALITYCONTROL As Long
    Public _REMARK As String
    Public _PREPROCESSING As Long
    Public _PRESERVATION As Long
    Public _PACKING As Long
    Public _DETECTIONLIMIT As Double
    Public _QUANTIFICATIONLIMIT As Double
    Public _ANALYSISID As Long
    Public _REPORTEDDETECTIONLIMIT As Double
    Public _REPORTEDQUANTIFICATIONLIMIT As Double
    Public _ANALYSISDATE As Date
    Public _LABORATORYRECEIVEDDATE As Date
    Public _ABSOLUTEEXPMEASUNCERTAINTY As Double
    Public _RELATIVEEXPMEASUNCERTAINTY As Double
    Public _ANALYSISRESPONSIBLE As Long
    Public _ACCREDITEDINDICATOR As String
    Public _FRACTIONATIONMETHOD As Long
    Public _SORTNO As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' Has no column of its own. UpdateRow does not write it, and assigning GUID afterwards leaves
    ''' it unchanged.
    ''' </summary>
    Public GUIDORG As System.Guid

    ''' <summary>
    ''' The two constructors that take a sample fill both references, copying Borehole from
    ''' GRWChemSample.Borehole. The parameterless constructor leaves both Nothing.
    ''' </summary>
    Public Borehole As Borehole
    Public GRWChemSample As GRWChemSample

    ''' <summary>
    ''' The properties below are plain pass-throughs to the underscored fields. Load, UpdateRow and
    ''' the finder predicates all go through them.
    ''' </summary>
    Public Property GUID_GRWCHEMSAMPLE As System.Guid
        Get
            Return _GUID_GRWCHEMSAMPLE
        End Get
        Set(value As System.Guid)
            _GUID_GRWCHEMSAMPLE = value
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
    Public Property GUID As System.Guid
        Get
            Return Me._GUID
        End Get
        Set(value As System.Guid)
            Me._GUID = value
        End Set
    End Property
    Public Property COMPOUNDNO As Long
        Get
            Return _COMPOUNDNO
        End Get
        Set(value As Long)
            _COMPOUNDNO = value
        End Set
    End Property
    Public Property ANALYSISNO As Long
        Get
            Return _ANALYSISNO
        End Get
        Set(value As Long)
            _ANALYSISNO = value
        End Set
    End Property
    Public Property ANALYSISSITE As Long
        Get
            Return _ANALYSISSITE
        End Get
        Set(value As Long)
            _ANALYSISSITE = value
        End Set
    End Property
    Public Property FIELDFILTRATION As Long
        Get
            Return _FIELDFILTRATION
        End Get
        Set(value As Long)
            _FIELDFILTRATION = value
        End Set
    End Property
    Public Property ATTRIBUTE As String
        Get
            Return _ATTRIBUTE
        End Get
        Set(value As String)
            _ATTRIBUTE = value
        End Set
    End Property
    Public Property AMOUNT As Double
        Get
            Return _AMOUNT
        End Get
        Set(value As Double)
            _AMOUNT = value
        End Set
    End Property
    Public Property UNIT As Long
        Get
            Return _UNIT
        End Get
        Set(value As Long)
            _UNIT = value
        End Set
    End Property
    Public Property REPORTEDCOMPOUNDNO As Long
        Get
            Return _REPORTEDCOMPOUNDNO
        End Get
        Set(value As Long)
            _REPORTEDCOMPOUNDNO = value
        End Set
    End Property
    Public Property REPORTEDUNIT As Long
        Get
            Return _REPORTEDUNIT
        End Get
        Set(value As Long)
            _REPORTEDUNIT = value
        End Set
    End Property
    Public Property REPORTEDAMOUNT As Double
        Get
            Return _REPORTEDAMOUNT
        End Get
        Set(value As Double)
            _REPORTEDAMOUNT = value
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
    Public Property LABORATORYREFNO As String
        Get
            Return _LABORATORYREFNO
        End Get
        Set(value As String)
            _LABORATORYREFNO = value
        End Set
    End Property
    Public Property ANALYSISMETHOD As Long
        Get
            Return _ANALYSISMETHOD
        End Get
        Set(value As Long)
            _ANALYSISMETHOD = value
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
    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property
    Public Property PREPROCESSING As Long
        Get
            Return _PREPROCESSING
        End Get
        Set(value As Long)
            _PREPROCESSING = value
        End Set
    End Property
    Public Property PRESERVATION As Long
        Get
            Return _PRESERVATION
        End Get
        Set(value As Long)
            _PRESERVATION = value
        End Set
    End Property
    Public Property PACKING As Long
        Get
            Return _PACKING
        End Get
        Set(value As Long)
            _PACKING = value
        End Set
    End Property
    Public Property DETECTIONLIMIT As Double
        Get
            Return _DETECTIONLIMIT
        End Get
        Set(value As Double)
            _DETECTIONLIMIT = value
        End Set
    End Property
    Public Property QUANTIFICATIONLIMIT As Double
        Get
            Return _QUANTIFICATIONLIMIT
        End Get
        Set(value As Double)
            _QUANTIFICATIONLIMIT = value
        End Set
    End Property
    Public Property ANALYSISID As Long
        Get
            Return _ANALYSISID
        End Get
        Set(value As Long)
            _ANALYSISID = value
        End Set
    End Property
    Public Property REPORTEDDETECTIONLIMIT As Double
        Get
            Return _REPORTEDDETECTIONLIMIT
        End Get
        Set(value As Double)
            _REPORTEDDETECTIONLIMIT = value
        End Set
    End Property
    Public Property REPORTEDQUANTIFICATIONLIMIT As Double
        Get
            Return _REPORTEDQUANTIFICATIONLIMIT
        End Get
        Set(value As Double)
            _REPORTEDQUANTIFICATIONLIMIT = value
        End Set
    End Property
    Public Property ANALYSISDATE As Date
        Get
            Return _ANALYSISDATE
        End Get
        Set(value As Date)
            _ANALYSISDATE = value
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
    Public Property ABSOLUTEEXPMEASUNCERTAINTY As Double
        Get
            Return _ABSOLUTEEXPMEASUNCERTAINTY
        End Get
        Set(value As Double)
            _ABSOLUTEEXPMEASUNCERTAINTY = value
        End Set
    End Property
    Public Property RELATIVEEXPMEASUNCERTAINTY As Double
        Get
            Return _RELATIVEEXPMEASUNCERTAINTY
        End Get
        Set(value As Double)
            _RELATIVEEXPMEASUNCERTAINTY = value
        End Set
    End Property
    Public Property ANALYSISRESPONSIBLE As Long
        Get
            Return _ANALYSISRESPONSIBLE
        End Get
        Set(value As Long)
            _ANALYSISRESPONSIBLE = value
        End Set
    End Property
    Public Property ACCREDITEDINDICATOR As String
        Get
            Return _ACCREDITEDINDICATOR
        End Get
        Set(value As String)
            _ACCREDITEDINDICATOR = value
        End Set
    End Property
    Public Property FRACTIONATIONMETHOD As Long
        Get
            Return _FRACTIONATIONMETHOD
        End Get
        Set(value As Long)
            _FRACTIONATIONMETHOD = value
        End Set
    End Property
    Public Property SORTNO As Long
        Get
            Return _SORTNO
        End Get
        Set(value As Long)
            _SORTNO = value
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

    ''' <summary>
    ''' Creates an analysis with no sample, borehole or row. UpdateRow and JupiterObj both work on
    ''' the object's DataRow, so one has to be assigned before either is called on an object built
    ''' this way.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Wraps an existing row: the sample and its borehole are stored first, then the row, then Load
    ''' copies its columns into the properties. The row itself is not changed here. A Nothing sample
    ''' throws at the Borehole lookup; the exception is shown in a message box and leaves the object
    ''' partly set up.
    ''' </summary>
    Public Sub New(ByVal GRWChemSample As GRWChemSample, ByVal DataRow As System.Data.DataRow)
        Try
            Me.GRWChemSample = GRWChemSample
            ' Assigning a Nothing Borehole raises no error at this point. The new-row constructor,
            ' by contrast, uses the borehole's dataset straight away.
            Me.Borehole = Me.GRWChemSample.Borehole
            Me.DataRow = DataRow
            Call Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new row under the sample with the caller's GUID, and the order matters. The row
    ''' must exist before Load runs. Load runs before the two GUIDs are set, so its fallbacks can't
    ''' overwrite them. UpdateRow then writes every property into the still-detached row, and only
    ''' then is the row added to GrwChemAnalysisDataTab.
    ''' </summary>
    Public Sub New(ByVal GRWChemSample As GRWChemSample, ByVal JupiterGuid As System.Guid)
        Try
            Me.GRWChemSample = GRWChemSample
            Me.Borehole = Me.GRWChemSample.Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwChemAnalysis")
            ' NewRow returns a detached row with the table's columns, each holding its default
            ' value or DBNull. Load below therefore fills the properties with those defaults or
            ' with its own fallbacks.
            Me.DataRow = Me.Borehole.JupiterDataSet.GrwChemAnalysisDataTab.NewRow
            Call Load(Me.DataRow)
            ' Links the analysis to its parent through the sample's GUID, replacing what Load read
            ' from the empty row. GUIDORG still holds the value Load read, not JupiterGuid.
            Me.GUID_GRWCHEMSAMPLE = Me.GRWChemSample.GUID
            Me.GUID = JupiterGuid
            Call UpdateRow()
            ' Adding the row last means it enters the table already filled by UpdateRow. An
            ' exception earlier in this block skips the Add, and the row stays detached.
            Me.Borehole.JupiterDataSet.GrwChemAnalysisDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each column of the given row into its property, passing a fallback to nz (ngz for the
    ''' two GUID columns): -999 for numbers, an empty string for text, 1 January 1900 for dates.
    ''' After loading, a stored value equal to its fallback can't be told apart from a null; a null
    ''' AMOUNT and a stored -999 both give AMOUNT = -999. Indexing a column the row lacks throws.
    ''' The message box shows the error, and the properties after that column keep their earlier
    ''' values.
    ''' </summary>
    Private Sub Load(ByVal DataRow As System.Data.DataRow)
        Dim Marker As String = ""
        Try
            ' The parent link is read from the row here. In the new-row constructor it is replaced
            ' right after Load by GRWChemSample.GUID.
            Me.GUID_GRWCHEMSAMPLE = Utilities.Strings.ngz(DataRow("GUID_GRWCHEMSAMPLE"), Guid.Empty)
            Me.SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            Me.GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' Snapshot of the GUID taken immediately after it is read. Later assignments to GUID
            ' do not change it, so the two can differ once the identifier is reassigned.
            Me.GUIDORG = GUID
            Me.COMPOUNDNO = Utilities.Strings.nz(DataRow("COMPOUNDNO"), -999)
            Me.ANALYSISNO = Utilities.Strings.nz(DataRow("ANALYSISNO"), -999)
            Me.ANALYSISSITE = Utilities.Strings.nz(DataRow("ANALYSISSITE"), -999)
            Me.FIELDFILTRATION = Utilities.Strings.nz(DataRow("FIELDFILTRATION"), -999)
            Me.ATTRIBUTE = Utilities.Strings.nz(DataRow("ATTRIBUTE"), "")
            Me.AMOUNT = Utilities.Strings.nz(DataRow("AMOUNT"), -999)
            Me.UNIT = Utilities.Strings.nz(DataRow("UNIT"), -999)
            Me.REPORTEDCOMPOUNDNO = Utilities.Strings.nz(DataRow("REPORTEDCOMPOUNDNO"), -999)
            Me.REPORTEDUNIT = Utilities.Strings.nz(DataRow("REPORTEDUNIT"), -999)
            Me.REPORTEDAMOUNT = Utilities.Strings.nz(DataRow("REPORTEDAMOUNT"), -999)
            Me.LABORATORY = Utilities.Strings.nz(DataRow("LABORATORY"), -999)
            Me.LABORATORYREFNO = Utilities.Strings.nz(DataRow("LABORATORYREFNO"), "")
            Me.ANALYSISMETHOD = Utilities.Strings.nz(DataRow("ANALYSISMETHOD"), -999)
            Me.QUALITYCONTROL = Utilities.Strings.nz(DataRow("QUALITYCONTROL"), -999)
            Me.REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            Me.PREPROCESSING = Utilities.Strings.nz(DataRow("PREPROCESSING"), -999)
            Me.PRESERVATION = Utilities.Strings.nz(DataRow("PRESERVATION"), -999)
            Me.PACKING = Utilities.Strings.nz(DataRow("PACKING"), -999)
            Me.DETECTIONLIMIT = Utilities.Strings.nz(DataRow("DETECTIONLIMIT"), -999)
            Me.QUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("QUANTIFICATIONLIMIT"), -999)
            Me.ANALYSISID = Utilities.Strings.nz(DataRow("ANALYSISID"), -999)
            Me.REPORTEDDETECTIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDDETECTIONLIMIT"), -999)
            Me.REPORTEDQUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDQUANTIFICATIONLIMIT"), -999)
            ' Dates fall back to 1 January 1900, the same date UpdateRow hands to nulv for these
            ' columns.
            Me.ANALYSISDATE = Utilities.Strings.nz(DataRow("ANALYSISDATE"), New Date(1900, 1, 1))
            Me.LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), New Date(1900, 1, 1))
            Me.ABSOLUTEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            Me.RELATIVEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("RELATIVEEXPMEASUNCERTAINTY"), -999)
            Me.ANALYSISRESPONSIBLE = Utilities.Strings.nz(DataRow("ANALYSISRESPONSIBLE"), -999)
            Me.ACCREDITEDINDICATOR = Utilities.Strings.nz(DataRow("ACCREDITEDINDICATOR"), "")
            Me.FRACTIONATIONMETHOD = Utilities.Strings.nz(DataRow("FRACTIONATIONMETHOD"), -999)
            Me.SORTNO = Utilities.Strings.nz(DataRow("SORTNO"), -999)
            Me.INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), New Date(1900, 1, 1))
            Me.UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), New Date(1900, 1, 1))
            Me.INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every property back into the object's DataRow, in Load's column order, each with the
    ''' fallback Load used for it. A value Load defaulted is thus handed to nulv with that same
    ''' fallback. Nothing stamps the current time or user; the row gets whatever the properties
    ''' hold. An exception, such as a missing column or a value the column type rejects, stops the
    ''' remaining writes and is shown in a message box. Columns written before it keep their new
    ''' values.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Marker As String = ""
        Try
            ' The parent link is written from the property, so the GUID set by the new-row
            ' constructor reaches the row here.
            Me.DataRow("GUID_GRWCHEMSAMPLE") = Utilities.Strings.nulv(Me.GUID_GRWCHEMSAMPLE, Guid.Empty)
            Me.DataRow("SAMPLEID") = Utilities.Strings.nulv(Me.SAMPLEID, -999)
            Me.DataRow("GUID") = Utilities.Strings.nulv(Me.GUID, Guid.Empty)
            Me.DataRow("COMPOUNDNO") = Utilities.Strings.nulv(Me.COMPOUNDNO, -999)
            Me.DataRow("ANALYSISNO") = Utilities.Strings.nulv(Me.ANALYSISNO, -999)
            Me.DataRow("ANALYSISSITE") = Utilities.Strings.nulv(Me.ANALYSISSITE, -999)
            Me.DataRow("FIELDFILTRATION") = Utilities.Strings.nulv(Me.FIELDFILTRATION, -999)
            Me.DataRow("ATTRIBUTE") = Utilities.Strings.nulv(Me.ATTRIBUTE, "")
            Me.DataRow("AMOUNT") = Utilities.Strings.nulv(Me.AMOUNT, -999)
            Me.DataRow("UNIT") = Utilities.Strings.nulv(Me.UNIT, -999)
            Me.DataRow("REPORTEDCOMPOUNDNO") = Utilities.Strings.nulv(Me.REPORTEDCOMPOUNDNO, -999)
            Me.DataRow("REPORTEDUNIT") = Utilities.Strings.nulv(Me.REPORTEDUNIT, -999)
            Me.DataRow("REPORTEDAMOUNT") = Utilities.Strings.nulv(Me.REPORTEDAMOUNT, -999)
            Me.DataRow("LABORATORY") = Utilities.Strings.nulv(Me.LABORATORY, -999)
            Me.DataRow("LABORATORYREFNO") = Utilities.Strings.nulv(Me.LABORATORYREFNO, "")
            Me.DataRow("ANALYSISMETHOD") = Utilities.Strings.nulv(Me.ANALYSISMETHOD, -999)
            Me.DataRow("QUALITYCONTROL") = Utilities.Strings.nulv(Me.QUALITYCONTROL, -999)
            Me.DataRow("REMARK") = Utilities.Strings.nulv(Me.REMARK, "")
            Me.DataRow("PREPROCESSING") = Utilities.Strings.nulv(Me.PREPROCESSING, -999)
            Me.DataRow("PRESERVATION") = Utilities.Strings.nulv(Me.PRESERVATION, -999)
            Me.DataRow("PACKING") = Utilities.Strings.nulv(Me.PACKING, -999)
            Me.DataRow("DETECTIONLIMIT") = Utilities.Strings.nulv(Me.DETECTIONLIMIT, -999)
            Me.DataRow("QUANTIFICATIONLIMIT") = Utilities.Strings.nulv(Me.QUANTIFICATIONLIMIT, -999)
            Me.DataRow("ANALYSISID") = Utilities.Strings.nulv(Me.ANALYSISID, -999)
            Me.DataRow("REPORTEDDETECTIONLIMIT") = Utilities.Strings.nulv(Me.REPORTEDDETECTIONLIMIT, -999)
            Me.DataRow("REPORTEDQUANTIFICATIONLIMIT") = Utilities.Strings.nulv(Me.REPORTEDQUANTIFICATIONLIMIT, -999)
            Me.DataRow("ANALYSISDATE") = Utilities.Strings.nulv(Me.ANALYSISDATE, New Date(1900, 1, 1))
            Me.DataRow("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(Me.LABORATORYRECEIVEDDATE, New Date(1900, 1, 1))
            Me.DataRow("ABSOLUTEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(Me.ABSOLUTEEXPMEASUNCERTAINTY, -999)
            Me.DataRow("RELATIVEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(Me.RELATIVEEXPMEASUNCERTAINTY, -999)
            Me.DataRow("ANALYSISRESPONSIBLE") = Utilities.Strings.nulv(Me.ANALYSISRESPONSIBLE, -999)
            Me.DataRow("ACCREDITEDINDICATOR") = Utilities.Strings.nulv(Me.ACCREDITEDINDICATOR, "")
            Me.DataRow("FRACTIONATIONMETHOD") = Utilities.Strings.nulv(Me.FRACTIONATIONMETHOD, -999)
            Me.DataRow("SORTNO") = Utilities.Strings.nulv(Me.SORTNO, -999)
            Me.DataRow("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, New Date(1900, 1, 1))
            Me.DataRow("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, New Date(1900, 1, 1))
            Me.DataRow("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
            Me.DataRow("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Builds a grwchemanalysis from the current contents of DataRow, not from the properties, so
    ''' property changes not yet copied by UpdateRow are left out. A column is used only when the
    ''' table has it and its value isn't DBNull; otherwise the target member keeps its default.
    ''' Whole-number columns are cast to Long and then to Integer, GUIDs become strings through
    ''' ToString, text is trimmed, and dates and doubles are cast directly.
    ''' </summary>
    Public Function JupiterObj() As DBUtilities.PCJupiterXLProd.grwchemanalysis
        Dim DataTable As System.Data.DataTable
        ' This line sits before the Try, so a Nothing DataRow raises its error to the caller
        ' instead of making the function return Nothing.
        DataTable = Me.DataRow.Table

        Dim JObj As New DBUtilities.PCJupiterXLProd.grwchemanalysis
        Try


            ' Each line is a nested single-line If. The column test handles schemas without that
            ' column, and the DBNull test skips nulls. Every statement after the colon belongs to
            ' the inner If, so a Specified flag is set True only when its value was assigned.
            ' SAMPLEID = 12 gives sampleid = 12 and sampleidSpecified = True, while a null
            ' SAMPLEID leaves both untouched.
            If DataTable.Columns.Contains("GUID_GRWCHEMSAMPLE") Then If Not IsDBNull(Me.DataRow("GUID_GRWCHEMSAMPLE")) Then JObj.guidGrwchemsample = Me.DataRow("GUID_GRWCHEMSAMPLE").ToString()
            If DataTable.Columns.Contains("SAMPLEID") Then If Not IsDBNull(Me.DataRow("SAMPLEID")) Then JObj.sampleid = CType(CType(Me.DataRow("SAMPLEID"), Long), Integer) : JObj.sampleidSpecified = True
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(Me.DataRow("GUID")) Then JObj.guid = Me.DataRow("GUID").ToString()
            If DataTable.Columns.Contains("COMPOUNDNO") Then If Not IsDBNull(Me.DataRow("COMPOUNDNO")) Then JObj.compoundno = CType(CType(Me.DataRow("COMPOUNDNO"), Long), Integer) : JObj.compoundnoSpecified = True
            ' Members assigned without a following Specified statement, like this one, receive
            ' only the value. Where the line has such a statement, it runs in the same inner If.
            If DataTable.Columns.Contains("ANALYSISNO") Then If Not IsDBNull(Me.DataRow("ANALYSISNO")) Then JObj.analysisno = CType(CType(Me.DataRow("ANALYSISNO"), Long), Integer)
            If DataTable.Columns.Contains("ANALYSISSITE") Then If Not IsDBNull(Me.DataRow("ANALYSISSITE")) Then JObj.analysissite = CType(CType(Me.DataRow("ANALYSISSITE"), Long), Integer)
            If DataTable.Columns.Contains("FIELDFILTRATION") Then If Not IsDBNull(Me.DataRow("FIELDFILTRATION")) Then JObj.fieldfiltration = CType(CType(Me.DataRow("FIELDFILTRATION"), Long), Integer) : JObj.fieldfiltrationSpecified = True
            ' Text columns are cast to String and trimmed, so leading and trailing spaces never
            ' reach the result.
            If DataTable.Columns.Contains("ATTRIBUTE") Then If Not IsDBNull(Me.DataRow("ATTRIBUTE")) Then JObj.attribute = Trim(CType(Me.DataRow("ATTRIBUTE"), String))
            If DataTable.Columns.Contains("AMOUNT") Then If Not IsDBNull(Me.DataRow("AMOUNT")) Then JObj.amount = CType(Me.DataRow("AMOUNT"), Double) : JObj.amountSpecified = True
            If DataTable.Columns.Contains("UNIT") Then If Not IsDBNull(Me.DataRow("UNIT")) Then JObj.unit = CType(CType(Me.DataRow("UNIT"), Long), Integer) : JObj.unitSpecified = True
            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then If Not IsDBNull(Me.DataRow("REPORTEDCOMPOUNDNO")) Then JObj.reportedcompoundno = CType(CType(Me.DataRow("REPORTEDCOMPOUNDNO"), Long), Integer)
            If DataTable.Columns.Contains("REPORTEDUNIT") Then If Not IsDBNull(Me.DataRow("REPORTEDUNIT")) Then JObj.reportedunit = CType(CType(Me.DataRow("REPORTEDUNIT"), Long), Integer)
            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then If Not IsDBNull(Me.DataRow("REPORTEDAMOUNT")) Then JObj.reportedamount = CType(Me.DataRow("REPORTEDAMOUNT"), Double)
            If DataTable.Columns.Contains("LABORATORY") Then If Not IsDBNull(Me.DataRow("LABORATORY")) Then JObj.laboratory = CType(CType(Me.DataRow("LABORATORY"), Long), Integer) : JObj.laboratorySpecified = True
            If DataTable.Columns.Contains("LABORATORYREFNO") Then If Not IsDBNull(Me.DataRow("LABORATORYREFNO")) Then JObj.laboratoryrefno = Trim(CType(Me.DataRow("LABORATORYREFNO"), String))
            If DataTable.Columns.Contains("ANALYSISMETHOD") Then If Not IsDBNull(Me.DataRow("ANALYSISMETHOD")) Then JObj.analysismethod = CType(CType(Me.DataRow("ANALYSISMETHOD"), Long), Integer) : JObj.analysismethodSpecified = True
            If DataTable.Columns.Contains("QUALITYCONTROL") Then If Not IsDBNull(Me.DataRow("QUALITYCONTROL")) Then JObj.qualitycontrol = CType(CType(Me.DataRow("QUALITYCONTROL"), Long), Integer) : JObj.qualitycontrolSpecified = True
            If DataTable.Columns.Contains("REMARK") Then If Not IsDBNull(Me.DataRow("REMARK")) Then JObj.remark = Trim(CType(Me.DataRow("REMARK"), String))
            If DataTable.Columns.Contains("PREPROCESSING") Then If Not IsDBNull(Me.DataRow("PREPROCESSING")) Then JObj.preprocessing = CType(CType(Me.DataRow("PREPROCESSING"), Long), Integer) : JObj.preprocessingSpecified = True
            If DataTable.Columns.Contains("PRESERVATION") Then If Not IsDBNull(Me.DataRow("PRESERVATION")) Then JObj.preservation = CType(CType(Me.DataRow("PRESERVATION"), Long), Integer) : JObj.preservationSpecified = True
            If DataTable.Columns.Contains("PACKING") Then If Not IsDBNull(Me.DataRow("PACKING")) Then JObj.packing = CType(CType(Me.DataRow("PACKING"), Long), Integer) : JObj.packingSpecified = True
            If DataTable.Columns.Contains("DETECTIONLIMIT") Then If Not IsDBNull(Me.DataRow("DETECTIONLIMIT")) Then JObj.detectionlimit = CType(Me.DataRow("DETECTIONLIMIT"), Double) : JObj.detectionlimitSpecified = True
            If DataTable.Columns.Contains("QUANTIFICATIONLIMIT") Then If Not IsDBNull(Me.DataRow("QUANTIFICATIONLIMIT")) Then JObj.quantificationlimit = CType(Me.DataRow("QUANTIFICATIONLIMIT"), Double) : JObj.quantificationlimitSpecified = True
            If DataTable.Columns.Contains("ANALYSISID") Then If Not IsDBNull(Me.DataRow("ANALYSISID")) Then JObj.analysisid = CType(CType(Me.DataRow("ANALYSISID"), Long), Integer)
            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then If Not IsDBNull(Me.DataRow("REPORTEDDETECTIONLIMIT")) Then JObj.reporteddetectionlimit = CType(Me.DataRow("REPORTEDDETECTIONLIMIT"), Double)
            If DataTable.Columns.Contains("REPORTEDQUANTIFICATIONLIMIT") Then If Not IsDBNull(Me.DataRow("REPORTEDQUANTIFICATIONLIMIT")) Then JObj.reportedquantificationlimit = CType(Me.DataRow("REPORTEDQUANTIFICATIONLIMIT"), Double) : JObj.reportedquantificationlimitSpecified = True
            If DataTable.Columns.Contains("ANALYSISDATE") Then If Not IsDBNull(Me.DataRow("ANALYSISDATE")) Then JObj.analysisdate = CType(Me.DataRow("ANALYSISDATE"), Date) : JObj.analysisdateSpecified = True
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then If Not IsDBNull(Me.DataRow("LABORATORYRECEIVEDDATE")) Then JObj.laboratoryreceiveddate = CType(Me.DataRow("LABORATORYRECEIVEDDATE"), Date) : JObj.laboratoryreceiveddateSpecified = True
            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then If Not IsDBNull(Me.DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) Then JObj.absoluteexpmeasuncertainty = CType(Me.DataRow("ABSOLUTEEXPMEASUNCERTAINTY"), Double) : JObj.absoluteexpmeasuncertaintySpecified = True
            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then If Not IsDBNull(Me.DataRow("RELATIVEEXPMEASUNCERTAINTY")) Then JObj.relativeexpmeasuncertainty = CType(Me.DataRow("RELATIVEEXPMEASUNCERTAINTY"), Double) : JObj.relativeexpmeasuncertaintySpecified = True
            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then If Not IsDBNull(Me.DataRow("ANALYSISRESPONSIBLE")) Then JObj.analysisresponsible = CType(CType(Me.DataRow("ANALYSISRESPONSIBLE"), Long), Integer) : JObj.analysisresponsibleSpecified = True
            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then If Not IsDBNull(Me.DataRow("ACCREDITEDINDICATOR")) Then JObj.accreditedindicator = Trim(CType(Me.DataRow("ACCREDITEDINDICATOR"), String))
            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") Then If Not IsDBNull(Me.DataRow("FRACTIONATIONMETHOD")) Then JObj.fractionationmethod = CType(CType(Me.DataRow("FRACTIONATIONMETHOD"), Long), Integer) : JObj.fractionationmethodSpecified = True
            ' ANALYSISRESULTIDENTIFIER has no property here, and Load and UpdateRow never touch
            ' it. It reaches the result only when the row's table carries the column and the value
            ' is not null.
            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then If Not IsDBNull(Me.DataRow("ANALYSISRESULTIDENTIFIER")) Then JObj.analysisresultidentifier = Me.DataRow("ANALYSISRESULTIDENTIFIER").ToString()
            If DataTable.Columns.Contains("SORTNO") Then If Not IsDBNull(Me.DataRow("SORTNO")) Then JObj.sortno = CType(CType(Me.DataRow("SORTNO"), Long), Integer) : JObj.sortnoSpecified = True
            If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(Me.DataRow("INSERTDATE")) Then JObj.insertdate = CType(Me.DataRow("INSERTDATE"), Date) : JObj.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(Me.DataRow("UPDATEDATE")) Then JObj.updatedate = CType(Me.DataRow("UPDATEDATE"), Date) : JObj.updatedateSpecified = True
            If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(Me.DataRow("INSERTUSER")) Then JObj.insertuser = Trim(CType(Me.DataRow("INSERTUSER"), String))
            If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(Me.DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(CType(Me.DataRow("UPDATEUSER"), String))


            Return JObj

        Catch ex As Exception
            ' Any exception inside the Try, such as a value that can't be cast, discards the
            ' partly filled object. The caller gets Nothing and no message box is shown, unlike in
            ' the other methods.
            Return Nothing
        End Try
    End Function


    Public Sub UpdateRow(JObj As DBUtilities.PCJupiterXLProd.grwchemanalysis)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List(Of GRWChemAnalysis).Find, FindAll and similar methods. It
    ''' compares the current GUID property, so an analysis whose GUID was reassigned is found by the
    ''' new value, not by GUIDORG.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GRWChemAnalysis)
        Return Function(GRWChemAnalysis2 As GRWChemAnalysis) GRWChemAnalysis2.GUID = Guid
    End Function
    ''' <summary>
    ''' CompoundNo is matched against REPORTEDCOMPOUNDNO, not COMPOUNDNO. All four conditions must
    ''' hold, and And evaluates every comparison instead of stopping at the first false one. The
    ''' Integer arguments widen to Long for the comparison. FindByCompoundNo(5, 2, 1, 10) matches an
    ''' analysis with REPORTEDCOMPOUNDNO 5, ANALYSISMETHOD 2, FIELDFILTRATION 1 and UNIT 10, but not
    ''' one whose UNIT is -999 because it was null when loaded.
    ''' </summary>
    Public Shared Function FindByCompoundNo(ByVal CompoundNo As Integer, ByVal ANALYSISMETHOD As Integer, ByVal FIELDFILTRATION As Integer, ByVal Unit As Integer) As Predicate(Of GRWChemAnalysis)
        ' Inside the lambda, bare ANALYSISMETHOD, FIELDFILTRATION and Unit name the function's
        ' parameters, while the GRWChemAnalysis2-qualified members name the properties. Renaming
        ' either side needs care to keep that distinction.
        Return Function(GRWChemAnalysis2 As GRWChemAnalysis) GRWChemAnalysis2.REPORTEDCOMPOUNDNO = CompoundNo And GRWChemAnalysis2.ANALYSISMETHOD = ANALYSISMETHOD And GRWChemAnalysis2.FIELDFILTRATION = FIELDFILTRATION And GRWChemAnalysis2.UNIT = Unit
    End Function

End Class
