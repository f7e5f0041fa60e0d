' Maps one air-sample analysis record between a DataRow and typed properties. The two-argument
' constructor keeps the owning PLTAirSample and the row, then Load copies every column into the
' matching property. UpdateRow later copies the properties back into that same row, using the same
' column names. For each type, Load and UpdateRow pass the same second argument: -999 for numbers,
' an empty string for text, 1/1/1900 for dates and Guid.Empty for GUIDs. Errors in either
' direction are caught and shown in a message box instead of reaching the caller.
Imports DBUtilities
Imports Utilities
Partial Public Class PLTAirAnalysis
    Inherits JupiterObject

    ''' <summary>
    ''' Key of the parent sample, read from and written to the GUID_PLTAIRSAMPLE column; nothing
    ''' here checks that it agrees with the PLTAirSample object reference.
    ''' </summary>
    Public Property GUID_PLTAIRSAMPLE As System.Guid
    Public Property SAMPLEID As Long
    Private _GUID As System.Guid
    ''' <summary>
    ''' Row identifier. Load copies it into GUIDORG right after reading it, so later assignments
    ''' change GUID but not GUIDORG.
    ''' </summary>
    Public Property [GUID] As System.Guid
        Get
            Return _GUID
        End Get
        Set(value As System.Guid)
            _GUID = value
        End Set
    End Property
    Public Property ANALYSISID As Long
    Public Property COMPOUNDNO As Long
    Public Property ANALYSISNO As Long
    Public Property ANALYSISSITE As Long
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
    Public Property SORTNO As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String
    ''' <summary>
    ''' Set only in Load, and UpdateRow never writes it, so it keeps the GUID read from the row;
    ''' after the parameterless constructor it stays Guid.Empty.
    ''' </summary>
    Public GUIDORG As System.Guid

    ''' <summary>
    ''' Owning sample, set only by the two-argument constructor.
    ''' </summary>
    Public PLTAirSample As PLTAirSample


    ''' <summary>
    ''' Sets neither DataRow nor PLTAirSample, and every property keeps its type default, such as 0,
    ''' Nothing or Guid.Empty.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(PLTAirSample As PLTAirSample, ByVal DataRow As DataRow)
        Try

            ' The row is stored before Load runs, so UpdateRow later writes back to the same
            ' DataRow instance that supplied the values.
            Me.PLTAirSample = PLTAirSample
            Me.DataRow = DataRow
            Call Load(DataRow)

        Catch ex As Exception
            ' Load catches its own exceptions, so a bad row does not make this constructor throw
            ' and the object is still created.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads by column name, so the row must have every listed column. A missing column throws
    ''' inside the Try: fields before it are already set and fields after it keep their type
    ''' defaults. Example: if REMARK is absent, everything up to ANALYSISRESPONSIBLE is loaded,
    ''' while ACCREDITEDINDICATOR, SORTNO, the dates and the user names stay unset.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim strMessage As String = ""
        Try

            GUID_PLTAIRSAMPLE = ngz(DataRow.Item("GUID_PLTAIRSAMPLE"), System.Guid.Empty)
            SAMPLEID = nz(DataRow.Item("SAMPLEID"), -999)
            GUID = ngz(DataRow.Item("GUID"), System.Guid.Empty)
            ' Taken after GUID is read, so it copies the row's value rather than Guid.Empty.
            GUIDORG = Me.GUID
            ANALYSISID = nz(DataRow.Item("ANALYSISID"), -999)
            COMPOUNDNO = nz(DataRow.Item("COMPOUNDNO"), -999)
            ANALYSISNO = nz(DataRow.Item("ANALYSISNO"), -999)
            ANALYSISSITE = nz(DataRow.Item("ANALYSISSITE"), -999)
            AMOUNT = nz(DataRow.Item("AMOUNT"), -999)
            UNIT = nz(DataRow.Item("UNIT"), -999)
            DETECTIONLIMIT = nz(DataRow.Item("DETECTIONLIMIT"), -999)
            QUANTIFICATIONLIMIT = nz(DataRow.Item("QUANTIFICATIONLIMIT"), -999)
            ATTRIBUTE = nz(DataRow.Item("ATTRIBUTE"), "")
            REPORTEDCOMPOUNDNO = nz(DataRow.Item("REPORTEDCOMPOUNDNO"), -999)
            REPORTEDAMOUNT = nz(DataRow.Item("REPORTEDAMOUNT"), -999)
            REPORTEDUNIT = nz(DataRow.Item("REPORTEDUNIT"), -999)
            REPORTEDDETECTIONLIMIT = nz(DataRow.Item("REPORTEDDETECTIONLIMIT"), -999)
            REPORTEDQUANTIFICATIONLIMIT = nz(DataRow.Item("REPORTEDQUANTIFICATIONLIMIT"), -999)
            ' Dates get 1/1/1900 as the second argument, the same value UpdateRow passes for these
            ' columns.
            ANALYSISDATE = nz(DataRow.Item("ANALYSISDATE"), #1/1/1900#)
            LABORATORY = nz(DataRow.Item("LABORATORY"), -999)
            REFERENCENO = nz(DataRow.Item("REFERENCENO"), "")
            LABORATORYRECEIVEDDATE = nz(DataRow.Item("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            FILTRATION = nz(DataRow.Item("FILTRATION"), -999)
            ANALYSISMETHOD = nz(DataRow.Item("ANALYSISMETHOD"), -999)
            ABSOLUTEEXPMEASUNCERTAINTY = nz(DataRow.Item("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            RELATIVEEXPMEASUNCERTAINTY = nz(DataRow.Item("RELATIVEEXPMEASUNCERTAINTY"), -999)
            ANALYSISRESPONSIBLE = nz(DataRow.Item("ANALYSISRESPONSIBLE"), -999)
            REMARK = nz(DataRow.Item("REMARK"), "")
            ACCREDITEDINDICATOR = nz(DataRow.Item("ACCREDITEDINDICATOR"), "")
            SORTNO = nz(DataRow.Item("SORTNO"), -999)
            INSERTDATE = nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow.Item("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow.Item("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property except GUIDORG back into the row held in DataRow, column by column, in
    ''' the same order as Load. It changes the row in memory only and does not save it anywhere. If
    ''' DataRow is Nothing, the first assignment raises an exception that is caught below.
    ''' </summary>
    Public Sub UpdateRow()
        Dim strMessage As String = ""
        Try

            DataRow.Item("GUID_PLTAIRSAMPLE") = nulv(GUID_PLTAIRSAMPLE, System.Guid.Empty)
            DataRow.Item("SAMPLEID") = nulv(SAMPLEID, -999)
            DataRow.Item("GUID") = nulv(GUID, System.Guid.Empty)
            DataRow.Item("ANALYSISID") = nulv(ANALYSISID, -999)
            DataRow.Item("COMPOUNDNO") = nulv(COMPOUNDNO, -999)
            DataRow.Item("ANALYSISNO") = nulv(ANALYSISNO, -999)
            DataRow.Item("ANALYSISSITE") = nulv(ANALYSISSITE, -999)
            DataRow.Item("AMOUNT") = nulv(AMOUNT, -999)
            DataRow.Item("UNIT") = nulv(UNIT, -999)
            DataRow.Item("DETECTIONLIMIT") = nulv(DETECTIONLIMIT, -999)
            DataRow.Item("QUANTIFICATIONLIMIT") = nulv(QUANTIFICATIONLIMIT, -999)
            DataRow.Item("ATTRIBUTE") = nulv(ATTRIBUTE, "")
            DataRow.Item("REPORTEDCOMPOUNDNO") = nulv(REPORTEDCOMPOUNDNO, -999)
            DataRow.Item("REPORTEDAMOUNT") = nulv(REPORTEDAMOUNT, -999)
            DataRow.Item("REPORTEDUNIT") = nulv(REPORTEDUNIT, -999)
            DataRow.Item("REPORTEDDETECTIONLIMIT") = nulv(REPORTEDDETECTIONLIMIT, -999)
            DataRow.Item("REPORTEDQUANTIFICATIONLIMIT") = nulv(REPORTEDQUANTIFICATIONLIMIT, -999)
            DataRow.Item("ANALYSISDATE") = nulv(ANALYSISDATE, #1/1/1900#)
            DataRow.Item("LABORATORY") = nulv(LABORATORY, -999)
            DataRow.Item("REFERENCENO") = nulv(REFERENCENO, "")
            DataRow.Item("LABORATORYRECEIVEDDATE") = nulv(LABORATORYRECEIVEDDATE, #1/1/1900#)
            DataRow.Item("FILTRATION") = nulv(FILTRATION, -999)
            DataRow.Item("ANALYSISMETHOD") = nulv(ANALYSISMETHOD, -999)
            DataRow.Item("ABSOLUTEEXPMEASUNCERTAINTY") = nulv(ABSOLUTEEXPMEASUNCERTAINTY, -999)
            DataRow.Item("RELATIVEEXPMEASUNCERTAINTY") = nulv(RELATIVEEXPMEASUNCERTAINTY, -999)
            DataRow.Item("ANALYSISRESPONSIBLE") = nulv(ANALYSISRESPONSIBLE, -999)
            DataRow.Item("REMARK") = nulv(REMARK, "")
            DataRow.Item("ACCREDITEDINDICATOR") = nulv(ACCREDITEDINDICATOR, "")
            DataRow.Item("SORTNO") = nulv(SORTNO, -999)
            DataRow.Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow.Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow.Item("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow.Item("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            ' A failure stops the copy partway: columns before the failing one are already updated
            ' in the row, and later ones keep their old values.
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
