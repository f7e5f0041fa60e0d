' Maps one chemical-analysis row of a DataRow onto typed members and writes those members back to
' the same row. The two-argument constructor stores the parent PLTChemSample and the row, then
' calls Load, which copies each column into its property. Callers change properties and then call
' UpdateRow to push every value back into that row. Load and UpdateRow both catch their own
' exceptions and show them in a MsgBox rather than passing them to the caller.
Imports Jupiter
Imports Utilities
Imports DBUtilities


Partial Public Class PLTChemAnalysis
    Inherits JupiterObject
    ''' <summary>
    ''' Each column is held as a public field and a pass-through property with no extra logic, so
    ''' code that writes the field directly gets the same result as using the property.
    ''' </summary>
    Public _GUID_PLTCHEMSAMPLE As Guid
    Public Property GUID_PLTCHEMSAMPLE As Guid
        Get
            Return _GUID_PLTCHEMSAMPLE
        End Get
        Set(ByVal Value As Guid)
            _GUID_PLTCHEMSAMPLE = Value
        End Set
    End Property
    Public _SAMPLEID As Long
    Public Property SAMPLEID As Long
        Get
            Return _SAMPLEID
        End Get
        Set(ByVal Value As Long)
            _SAMPLEID = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter changes only _GUID; GUIDORG keeps the value that Load read, so the two differ
    ''' once a caller assigns a new GUID.
    ''' </summary>
    Public _GUID As Guid
    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set(ByVal Value As Guid)
            Me._GUID = Value
        End Set
    End Property
    Public _ANALYSISID As Long
    Public Property ANALYSISID As Long
        Get
            Return _ANALYSISID
        End Get
        Set(ByVal Value As Long)
            _ANALYSISID = Value
        End Set
    End Property
    Public _COMPOUNDNO As Long
    Public Property COMPOUNDNO As Long
        Get
            Return _COMPOUNDNO
        End Get
        Set(ByVal Value As Long)
            _COMPOUNDNO = Value
        End Set
    End Property
    Public _ANALYSISNO As Long
    Public Property ANALYSISNO As Long
        Get
            Return _ANALYSISNO
        End Get
        Set(ByVal Value As Long)
            _ANALYSISNO = Value
        End Set
    End Property
    Public _QUALITYCONTROL As Long
    Public Property QUALITYCONTROL As Long
        Get
            Return _QUALITYCONTROL
        End Get
        Set(ByVal Value As Long)
            _QUALITYCONTROL = Value
        End Set
    End Property
    ''' <summary>
    ''' No code here derives AMOUNT from AMOUNTREPORTED, or UNIT and COMPOUNDNO from their reported
    ''' counterparts; each is read from and written to its own column.
    ''' </summary>
    Public _AMOUNTREPORTED As Double
    Public Property AMOUNTREPORTED As Double
        Get
            Return _AMOUNTREPORTED
        End Get
        Set(ByVal Value As Double)
            _AMOUNTREPORTED = Value
        End Set
    End Property
    Public _UNITREPORTED As Long
    Public Property UNITREPORTED As Long
        Get
            Return _UNITREPORTED
        End Get
        Set(ByVal Value As Long)
            _UNITREPORTED = Value
        End Set
    End Property
    Public _COMPOUNDREPORTED As Long
    Public Property COMPOUNDREPORTED As Long
        Get
            Return _COMPOUNDREPORTED
        End Get
        Set(ByVal Value As Long)
            _COMPOUNDREPORTED = Value
        End Set
    End Property
    Public _AMOUNT As Double
    Public Property AMOUNT As Double
        Get
            Return _AMOUNT
        End Get
        Set(ByVal Value As Double)
            _AMOUNT = Value
        End Set
    End Property
    Public _UNIT As Long
    Public Property UNIT As Long
        Get
            Return _UNIT
        End Get
        Set(ByVal Value As Long)
            _UNIT = Value
        End Set
    End Property
    ''' <summary>
    ''' String columns are paired with an empty string in both Load and UpdateRow, while numeric
    ''' columns are paired with -999.
    ''' </summary>
    Public _ATTRIBUTE As String
    Public Property ATTRIBUTE As String
        Get
            Return _ATTRIBUTE
        End Get
        Set(ByVal Value As String)
            _ATTRIBUTE = Value
        End Set
    End Property
    Public _DETECTIONLIMIT As Double
    Public Property DETECTIONLIMIT As Double
        Get
            Return _DETECTIONLIMIT
        End Get
        Set(ByVal Value As Double)
            _DETECTIONLIMIT = Value
        End Set
    End Property
    Public _QUANTIFICATIONLIMIT As Double
    Public Property QUANTIFICATIONLIMIT As Double
        Get
            Return _QUANTIFICATIONLIMIT
        End Get
        Set(ByVal Value As Double)
            _QUANTIFICATIONLIMIT = Value
        End Set
    End Property
    Public _FILTERING As Long
    Public Property FILTERING As Long
        Get
            Return _FILTERING
        End Get
        Set(ByVal Value As Long)
            _FILTERING = Value
        End Set
    End Property
    Public _ANALYSISSITE As Long
    Public Property ANALYSISSITE As Long
        Get
            Return _ANALYSISSITE
        End Get
        Set(ByVal Value As Long)
            _ANALYSISSITE = Value
        End Set
    End Property
    Public _METHOD As Long
    Public Property METHOD As Long
        Get
            Return _METHOD
        End Get
        Set(ByVal Value As Long)
            _METHOD = Value
        End Set
    End Property
    Public _LABORATORY As Long
    Public Property LABORATORY As Long
        Get
            Return _LABORATORY
        End Get
        Set(ByVal Value As Long)
            _LABORATORY = Value
        End Set
    End Property
    Public _REMARK As String
    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(ByVal Value As String)
            _REMARK = Value
        End Set
    End Property
    Public _JOURNALNO As String
    Public Property JOURNALNO As String
        Get
            Return _JOURNALNO
        End Get
        Set(ByVal Value As String)
            _JOURNALNO = Value
        End Set
    End Property
    Public _PREPARATION As Long
    Public Property PREPARATION As Long
        Get
            Return _PREPARATION
        End Get
        Set(ByVal Value As Long)
            _PREPARATION = Value
        End Set
    End Property
    Public _PACKAGING As Long
    Public Property PACKAGING As Long
        Get
            Return _PACKAGING
        End Get
        Set(ByVal Value As Long)
            _PACKAGING = Value
        End Set
    End Property
    Public _PRESERVATION As Long
    Public Property PRESERVATION As Long
        Get
            Return _PRESERVATION
        End Get
        Set(ByVal Value As Long)
            _PRESERVATION = Value
        End Set
    End Property
    ''' <summary>
    ''' The reported limits are separate columns from DETECTIONLIMIT and QUANTIFICATIONLIMIT;
    ''' nothing in this class copies or compares them.
    ''' </summary>
    Public _REPORTEDDETECTIONLIMIT As Double
    Public Property REPORTEDDETECTIONLIMIT As Double
        Get
            Return _REPORTEDDETECTIONLIMIT
        End Get
        Set(ByVal Value As Double)
            _REPORTEDDETECTIONLIMIT = Value
        End Set
    End Property
    Public _REPORTEDQUANTIFICATIONLIMIT As Double
    Public Property REPORTEDQUANTIFICATIONLIMIT As Double
        Get
            Return _REPORTEDQUANTIFICATIONLIMIT
        End Get
        Set(ByVal Value As Double)
            _REPORTEDQUANTIFICATIONLIMIT = Value
        End Set
    End Property
    ''' <summary>
    ''' Date columns are paired with the same date literal in Load and UpdateRow.
    ''' </summary>
    Public _ANALYSISDATE As Date
    Public Property ANALYSISDATE As Date
        Get
            Return _ANALYSISDATE
        End Get
        Set(ByVal Value As Date)
            _ANALYSISDATE = Value
        End Set
    End Property
    Public _LABORATORYRECEIVEDDATE As Date
    Public Property LABORATORYRECEIVEDDATE As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(ByVal Value As Date)
            _LABORATORYRECEIVEDDATE = Value
        End Set
    End Property
    Public _ABSOLUTEEXPMEASUNCERTAINTY As Double
    Public Property ABSOLUTEEXPMEASUNCERTAINTY As Double
        Get
            Return _ABSOLUTEEXPMEASUNCERTAINTY
        End Get
        Set(ByVal Value As Double)
            _ABSOLUTEEXPMEASUNCERTAINTY = Value
        End Set
    End Property
    Public _RELATIVEEXPMEASUNCERTAINTY As Double
    Public Property RELATIVEEXPMEASUNCERTAINTY As Double
        Get
            Return _RELATIVEEXPMEASUNCERTAINTY
        End Get
        Set(ByVal Value As Double)
            _RELATIVEEXPMEASUNCERTAINTY = Value
        End Set
    End Property
    Public _ANALYSISRESPONSIBLE As Long
    Public Property ANALYSISRESPONSIBLE As Long
        Get
            Return _ANALYSISRESPONSIBLE
        End Get
        Set(ByVal Value As Long)
            _ANALYSISRESPONSIBLE = Value
        End Set
    End Property
    Public _ACCREDITEDINDICATOR As String
    Public Property ACCREDITEDINDICATOR As String
        Get
            Return _ACCREDITEDINDICATOR
        End Get
        Set(ByVal Value As String)
            _ACCREDITEDINDICATOR = Value
        End Set
    End Property
    Public _FRACTIONATIONMETHOD As Long
    Public Property FRACTIONATIONMETHOD As Long
        Get
            Return _FRACTIONATIONMETHOD
        End Get
        Set(ByVal Value As Long)
            _FRACTIONATIONMETHOD = Value
        End Set
    End Property
    Public _SORTNO As Long
    Public Property SORTNO As Long
        Get
            Return _SORTNO
        End Get
        Set(ByVal Value As Long)
            _SORTNO = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class stamps the insert and update dates or users; UpdateRow writes whatever
    ''' values these properties hold.
    ''' </summary>
    Public _INSERTDATE As Date
    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal Value As Date)
            _INSERTDATE = Value
        End Set
    End Property
    Public _UPDATEDATE As Date
    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal Value As Date)
            _UPDATEDATE = Value
        End Set
    End Property
    Public _INSERTUSER As String
    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal Value As String)
            _INSERTUSER = Value
        End Set
    End Property
    Public _UPDATEUSER As String
    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal Value As String)
            _UPDATEUSER = Value
        End Set
    End Property

    ''' <summary>
    ''' Set only by Load, from the GUID it has just read, and never written to the row, so it keeps
    ''' the loaded identity after GUID is reassigned.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Set by the two-argument constructor; no method in this class reads it.
    ''' </summary>
    Public PLTChemSample As PLTChemSample

    ''' <summary>
    ''' Leaves every member at its type default and sets no row, so UpdateRow works only after
    ''' DataRow has been assigned some other way.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parent and the row are stored before Load runs, so they are in place even if loading
    ''' fails partway.
    ''' </summary>
    Public Sub New(ByVal PLTChemSample As PLTChemSample, ByVal DataRow As DataRow)
        Try
            Me.PLTChemSample = PLTChemSample
            Me.DataRow = DataRow
            ' Load has its own Try block and shows its errors there, so this outer handler only
            ' sees failures in the two assignments above.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the columns in a fixed order with one assignment each. If DataRow.Item throws, for
    ''' example because the table has no REMARK column, the properties up to LABORATORY are already
    ''' set, while REMARK and everything after keep their type defaults (Nothing, zero, Guid.Empty
    ''' or the Date type's default) rather than the values paired with them here.
    ''' </summary>
    Private Sub Load(ByVal DataRow As Data.DataRow)
        Dim ErrPlace As String = ""
        Try
            ' The two Guid columns go through ngz with Guid.Empty as the second argument; every
            ' other column goes through nz.
            GUID_PLTCHEMSAMPLE = ngz(DataRow.Item("GUID_PLTCHEMSAMPLE"), System.Guid.Empty)
            SAMPLEID = nz(DataRow.Item("SAMPLEID"), -999)
            GUID = ngz(DataRow.Item("GUID"), System.Guid.Empty)
            ' Must follow the GUID assignment, otherwise GUIDORG would capture the value GUID held
            ' before loading.
            GUIDORG = Me.GUID
            ANALYSISID = nz(DataRow.Item("ANALYSISID"), -999)
            COMPOUNDNO = nz(DataRow.Item("COMPOUNDNO"), -999)
            ANALYSISNO = nz(DataRow.Item("ANALYSISNO"), -999)
            QUALITYCONTROL = nz(DataRow.Item("QUALITYCONTROL"), -999)
            ' nz's result is assigned to typed properties (Double, Long, String or Date), so any
            ' conversion happens at assignment, and a failed conversion stops the rest of Load.
            AMOUNTREPORTED = nz(DataRow.Item("AMOUNTREPORTED"), -999)
            UNITREPORTED = nz(DataRow.Item("UNITREPORTED"), -999)
            COMPOUNDREPORTED = nz(DataRow.Item("COMPOUNDREPORTED"), -999)
            AMOUNT = nz(DataRow.Item("AMOUNT"), -999)
            UNIT = nz(DataRow.Item("UNIT"), -999)
            ATTRIBUTE = nz(DataRow.Item("ATTRIBUTE"), "")
            DETECTIONLIMIT = nz(DataRow.Item("DETECTIONLIMIT"), -999)
            QUANTIFICATIONLIMIT = nz(DataRow.Item("QUANTIFICATIONLIMIT"), -999)
            FILTERING = nz(DataRow.Item("FILTERING"), -999)
            ANALYSISSITE = nz(DataRow.Item("ANALYSISSITE"), -999)
            METHOD = nz(DataRow.Item("METHOD"), -999)
            LABORATORY = nz(DataRow.Item("LABORATORY"), -999)
            REMARK = nz(DataRow.Item("REMARK"), "")
            JOURNALNO = nz(DataRow.Item("JOURNALNO"), "")
            PREPARATION = nz(DataRow.Item("PREPARATION"), -999)
            PACKAGING = nz(DataRow.Item("PACKAGING"), -999)
            PRESERVATION = nz(DataRow.Item("PRESERVATION"), -999)
            REPORTEDDETECTIONLIMIT = nz(DataRow.Item("REPORTEDDETECTIONLIMIT"), -999)
            REPORTEDQUANTIFICATIONLIMIT = nz(DataRow.Item("REPORTEDQUANTIFICATIONLIMIT"), -999)
            ' The same date literal appears here and in UpdateRow for each of the four date
            ' columns.
            ANALYSISDATE = nz(DataRow.Item("ANALYSISDATE"), #1/1/1900#)
            LABORATORYRECEIVEDDATE = nz(DataRow.Item("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            ABSOLUTEEXPMEASUNCERTAINTY = nz(DataRow.Item("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            RELATIVEEXPMEASUNCERTAINTY = nz(DataRow.Item("RELATIVEEXPMEASUNCERTAINTY"), -999)
            ANALYSISRESPONSIBLE = nz(DataRow.Item("ANALYSISRESPONSIBLE"), -999)
            ACCREDITEDINDICATOR = nz(DataRow.Item("ACCREDITEDINDICATOR"), "")
            FRACTIONATIONMETHOD = nz(DataRow.Item("FRACTIONATIONMETHOD"), -999)
            SORTNO = nz(DataRow.Item("SORTNO"), -999)
            INSERTDATE = nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow.Item("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow.Item("UPDATEUSER"), "")

        Catch ex As Exception
            ' Only a message box results; the constructor still completes and returns an object
            ' that may be partly loaded.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back to the row set by the constructor, using the same second argument
    ''' per column as Load. A column added to the class therefore needs a line in Load and a line
    ''' here with matching values. It changes only the in-memory DataRow; nothing here sends the row
    ''' anywhere else.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrPlace As String = ""
        Try
            ' Writes run in the same column order as Load. If one throws, for instance because the
            ' row has been deleted, the columns before it are already changed and the rest are
            ' not.
            DataRow.Item("GUID_PLTCHEMSAMPLE") = nulv(GUID_PLTCHEMSAMPLE, System.Guid.Empty)
            DataRow.Item("SAMPLEID") = nulv(SAMPLEID, -999)
            ' GUID is written back but GUIDORG is not, so the row takes any new GUID while GUIDORG
            ' still holds the loaded one.
            DataRow.Item("GUID") = nulv(GUID, System.Guid.Empty)
            DataRow.Item("ANALYSISID") = nulv(ANALYSISID, -999)
            DataRow.Item("COMPOUNDNO") = nulv(COMPOUNDNO, -999)
            DataRow.Item("ANALYSISNO") = nulv(ANALYSISNO, -999)
            DataRow.Item("QUALITYCONTROL") = nulv(QUALITYCONTROL, -999)
            DataRow.Item("AMOUNTREPORTED") = nulv(AMOUNTREPORTED, -999)
            DataRow.Item("UNITREPORTED") = nulv(UNITREPORTED, -999)
            DataRow.Item("COMPOUNDREPORTED") = nulv(COMPOUNDREPORTED, -999)
            DataRow.Item("AMOUNT") = nulv(AMOUNT, -999)
            DataRow.Item("UNIT") = nulv(UNIT, -999)
            DataRow.Item("ATTRIBUTE") = nulv(ATTRIBUTE, "")
            DataRow.Item("DETECTIONLIMIT") = nulv(DETECTIONLIMIT, -999)
            DataRow.Item("QUANTIFICATIONLIMIT") = nulv(QUANTIFICATIONLIMIT, -999)
            DataRow.Item("FILTERING") = nulv(FILTERING, -999)
            DataRow.Item("ANALYSISSITE") = nulv(ANALYSISSITE, -999)
            DataRow.Item("METHOD") = nulv(METHOD, -999)
            DataRow.Item("LABORATORY") = nulv(LABORATORY, -999)
            DataRow.Item("REMARK") = nulv(REMARK, "")
            DataRow.Item("JOURNALNO") = nulv(JOURNALNO, "")
            DataRow.Item("PREPARATION") = nulv(PREPARATION, -999)
            DataRow.Item("PACKAGING") = nulv(PACKAGING, -999)
            DataRow.Item("PRESERVATION") = nulv(PRESERVATION, -999)
            DataRow.Item("REPORTEDDETECTIONLIMIT") = nulv(REPORTEDDETECTIONLIMIT, -999)
            DataRow.Item("REPORTEDQUANTIFICATIONLIMIT") = nulv(REPORTEDQUANTIFICATIONLIMIT, -999)
            ' Date properties never read from a row hold the Date type's default here, not the
            ' literal, unless nulv maps that default itself.
            DataRow.Item("ANALYSISDATE") = nulv(ANALYSISDATE, #1/1/1900#)
            DataRow.Item("LABORATORYRECEIVEDDATE") = nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow.Item("ABSOLUTEEXPMEASUNCERTAINTY") = nulv(ABSOLUTEEXPMEASUNCERTAINTY, -999)
            DataRow.Item("RELATIVEEXPMEASUNCERTAINTY") = nulv(RELATIVEEXPMEASUNCERTAINTY, -999)
            DataRow.Item("ANALYSISRESPONSIBLE") = nulv(ANALYSISRESPONSIBLE, -999)
            DataRow.Item("ACCREDITEDINDICATOR") = nulv(ACCREDITEDINDICATOR, "")
            DataRow.Item("FRACTIONATIONMETHOD") = nulv(FRACTIONATIONMETHOD, -999)
            DataRow.Item("SORTNO") = nulv(SORTNO, -999)
            DataRow.Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow.Item("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            ' Errors are shown and swallowed, so a caller cannot tell from the return whether the
            ' row was fully updated.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
