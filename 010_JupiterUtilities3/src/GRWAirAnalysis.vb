' Wraps one row of the GrwAirAnalysis table as typed fields, and moves values between that
' DataRow, the fields and a PCJupiterXLProd.grwairanalysis object. One constructor wraps an
' existing row. The other creates a new row, fills it and adds it to the borehole's GrwAirAnalysis
' table. Both fill the fields through Load. Property setters change only the fields, so UpdateRow
' must run before anything reads the row again, including JupiterObj, which builds its object from
' DataRow rather than from the fields. Errors in the constructors, Load and UpdateRow appear in a
' message box instead of being raised, and two shared helpers build search predicates.
Imports System.Data
Imports DBUtilities.PCJupiterXLProd
Imports JupiterUtilities3.JupiterDB
Imports System.Linq
Imports Utilities
Imports JupiterUtilities3.CodeTablesDB.DB
Imports JupiterUtilities3.JupiterClasses
Imports DBConnection
Partial Public Class GRWAirAnalysis
    Inherits JupiterObject
    ''' <summary>
    ''' The underscore fields are public and each property below only passes through to its field,
    ''' so writing either form changes the same value. Neither form touches DataRow until UpdateRow
    ''' copies the fields into it.
    ''' </summary>
    Public _GUID_GRWAIRSAMPLE As Guid
    Public _SAMPLEID As Long
    Public _GUID As Guid
    Public _ANALYSISID As Long
    Public _COMPOUNDNO As Long
    Public _ANALYSISNO As Long
    Public _ANALYSISSITE As Long
    Public _AMOUNT As Double
    Public _UNIT As Long
    Public _DETECTIONLIMIT As Double
    Public _QUANTIFICATIONLIMIT As Double
    Public _ATTRIBUTE As String
    Public _REPORTEDCOMPOUNDNO As Long
    Public _REPORTEDAMOUNT As Double
    Public _REPORTEDUNIT As Long
    Public _REPORTEDDETECTIONLIMIT As Double
    Public _REPORTEDQUANTIFICATIONLIMIT As Double
    Public _ANALYSISDATE As Date
    Public _LABORATORY As Long
    Public _REFERENCENO As String
    Public _LABORATORYRECEIVEDDATE As Date
    Public _FILTRATION As Long
    Public _ANALYSISMETHOD As Long
    Public _ABSOLUTEEXPMEASUNCERTAINTY As Double
    Public _RELATIVEEXPMEASUNCERTAINTY As Double
    Public _ANALYSISRESPONSIBLE As Long
    Public _REMARK As String
    Public _ACCREDITEDINDICATOR As String
    Public _SORTNO As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' Taken from the owning sample in both row-based constructors; its JupiterDataSet supplies the
    ''' table that new rows are added to.
    ''' </summary>
    Public Borehole As Borehole
    ''' <summary>
    ''' The owning sample; its GUID becomes GUID_GRWAIRSAMPLE when a new analysis is created.
    ''' </summary>
    Public GRWAirSample As GRWAirSample
    ''' <summary>
    ''' Copy of GUID taken inside Load and never written again here, so comparing it with GUID shows
    ''' whether the key was reassigned after loading.
    ''' </summary>
    Public GUIDORG As Guid

    Public Property GUID_GRWAIRSAMPLE As Guid
        Set(value As Guid)
            _GUID_GRWAIRSAMPLE = value
        End Set
        Get
            Return _GUID_GRWAIRSAMPLE
        End Get
    End Property

    Public Property SAMPLEID As Long
        Set(value As Long)
            _SAMPLEID = value
        End Set
        Get
            Return _SAMPLEID
        End Get
    End Property

    Public Property GUID As Guid
        Set(value As Guid)
            Me._GUID = value
        End Set
        Get
            Return Me._GUID
        End Get
    End Property

    Public Property ANALYSISID As Long
        Set(value As Long)
            _ANALYSISID = value
        End Set
        Get
            Return _ANALYSISID
        End Get
    End Property

    Public Property COMPOUNDNO As Long
        Set(value As Long)
            _COMPOUNDNO = value
        End Set
        Get
            Return _COMPOUNDNO
        End Get
    End Property

    Public Property ANALYSISNO As Long
        Set(value As Long)
            _ANALYSISNO = value
        End Set
        Get
            Return _ANALYSISNO
        End Get
    End Property

    Public Property ANALYSISSITE As Long
        Set(value As Long)
            _ANALYSISSITE = value
        End Set
        Get
            Return _ANALYSISSITE
        End Get
    End Property

    Public Property AMOUNT As Double
        Set(value As Double)
            _AMOUNT = value
        End Set
        Get
            Return _AMOUNT
        End Get
    End Property

    Public Property UNIT As Long
        Set(value As Long)
            _UNIT = value
        End Set
        Get
            Return _UNIT
        End Get
    End Property

    Public Property DETECTIONLIMIT As Double
        Set(value As Double)
            _DETECTIONLIMIT = value
        End Set
        Get
            Return _DETECTIONLIMIT
        End Get
    End Property

    Public Property QUANTIFICATIONLIMIT As Double
        Set(value As Double)
            _QUANTIFICATIONLIMIT = value
        End Set
        Get
            Return _QUANTIFICATIONLIMIT
        End Get
    End Property

    Public Property ATTRIBUTE As String
        Set(value As String)
            _ATTRIBUTE = value
        End Set
        Get
            Return _ATTRIBUTE
        End Get
    End Property

    Public Property REPORTEDCOMPOUNDNO As Long
        Set(value As Long)
            _REPORTEDCOMPOUNDNO = value
        End Set
        Get
            Return _REPORTEDCOMPOUNDNO
        End Get
    End Property

    Public Property REPORTEDAMOUNT As Double
        Set(value As Double)
            _REPORTEDAMOUNT = value
        End Set
        Get
            Return _REPORTEDAMOUNT
        End Get
    End Property

    Public Property REPORTEDUNIT As Long
        Set(value As Long)
            _REPORTEDUNIT = value
        End Set
        Get
            Return _REPORTEDUNIT
        End Get
    End Property

    Public Property REPORTEDDETECTIONLIMIT As Double
        Set(value As Double)
            _REPORTEDDETECTIONLIMIT = value
        End Set
        Get
            Return _REPORTEDDETECTIONLIMIT
        End Get
    End Property

    Public Property REPORTEDQUANTIFICATIONLIMIT As Double
        Set(value As Double)
            _REPORTEDQUANTIFICATIONLIMIT = value
        End Set
        Get
            Return _REPORTEDQUANTIFICATIONLIMIT
        End Get
    End Property

    Public Property ANALYSISDATE As Date
        Set(value As Date)
            _ANALYSISDATE = value
        End Set
        Get
            Return _ANALYSISDATE
        End Get
    End Property

    Public Property LABORATORY As Long
        Set(value As Long)
            _LABORATORY = value
        End Set
        Get
            Return _LABORATORY
        End Get
    End Property

    Public Property REFERENCENO As String
        Set(value As String)
            _REFERENCENO = value
        End Set
        Get
            Return _REFERENCENO
        End Get
    End Property

    Public Property LABORATORYRECEIVEDDATE As Date
        Set(value As Date)
            _LABORATORYRECEIVEDDATE = value
        End Set
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
    End Property

    Public Property FILTRATION As Long
        Set(value As Long)
            _FILTRATION = value
        End Set
        Get
            Return _FILTRATION
        End Get
    End Property

    Public Property ANALYSISMETHOD As Long
        Set(value As Long)
            _ANALYSISMETHOD = value
        End Set
        Get
            Return _ANALYSISMETHOD
        End Get
    End Property

    Public Property ABSOLUTEEXPMEASUNCERTAINTY As Double
        Set(value As Double)
            _ABSOLUTEEXPMEASUNCERTAINTY = value
        End Set
        Get
            Return _ABSOLUTEEXPMEASUNCERTAINTY
        End Get
    End Property

    Public Property RELATIVEEXPMEASUNCERTAINTY As Double
        Set(value As Double)
            _RELATIVEEXPMEASUNCERTAINTY = value
        End Set
        Get
            Return _RELATIVEEXPMEASUNCERTAINTY
        End Get
    End Property

    Public Property ANALYSISRESPONSIBLE As Long
        Set(value As Long)
            _ANALYSISRESPONSIBLE = value
        End Set
        Get
            Return _ANALYSISRESPONSIBLE
        End Get
    End Property

    Public Property REMARK As String
        Set(value As String)
            _REMARK = value
        End Set
        Get
            Return _REMARK
        End Get
    End Property

    Public Property ACCREDITEDINDICATOR As String
        Set(value As String)
            _ACCREDITEDINDICATOR = value
        End Set
        Get
            Return _ACCREDITEDINDICATOR
        End Get
    End Property

    Public Property SORTNO As Long
        Set(value As Long)
            _SORTNO = value
        End Set
        Get
            Return _SORTNO
        End Get
    End Property

    Public Property INSERTDATE As Date
        Set(value As Date)
            _INSERTDATE = value
        End Set
        Get
            Return _INSERTDATE
        End Get
    End Property

    Public Property UPDATEDATE As Date
        Set(value As Date)
            _UPDATEDATE = value
        End Set
        Get
            Return _UPDATEDATE
        End Get
    End Property

    Public Property INSERTUSER As String
        Set(value As String)
            _INSERTUSER = value
        End Set
        Get
            Return _INSERTUSER
        End Get
    End Property

    Public Property UPDATEUSER As String
        Set(value As String)
            _UPDATEUSER = value
        End Set
        Get
            Return _UPDATEUSER
        End Get
    End Property



    ''' <summary>
    ''' Leaves DataRow and Borehole unset and the fields at their type defaults, so UpdateRow and
    ''' JupiterObj fail until a row is attached elsewhere.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Binds this object to a row that already exists and copies its columns into the fields; the
    ''' row is neither copied nor added to any table.
    ''' </summary>
    Public Sub New(GRWAirSample As GRWAirSample, DataRow As DataRow)
        Try
            Me.GRWAirSample = GRWAirSample
            ' Reading Borehole through GRWAirSample means a Nothing sample throws here; the Catch
            ' reports it and the object stays mostly empty.
            Me.Borehole = Me.GRWAirSample.Borehole
            Me.DataRow = DataRow
            ' If Load stops partway, the fields read before the failing column keep their values
            ' and the rest stay at defaults.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a brand new analysis row under the given sample with JupiterGuid as its key, and
    ''' appends that row to the borehole's GrwAirAnalysis table.
    ''' </summary>
    Public Sub New(GRWAirSample As GRWAirSample, JupiterGuid As Guid)
        Try
            Me.GRWAirSample = GRWAirSample
            Me.Borehole = Me.GRWAirSample.Borehole
            ' Called before the table is used, so GrwAirAnalysisDataTab is ready to produce a row
            ' with the right columns.
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwAirAnalysis")
            DataRow = Me.Borehole.JupiterDataSet.GrwAirAnalysisDataTab.NewRow()
            ' Load on the fresh row sets every field to its fallback value, except for columns
            ' that have a table default, and it also sets GUIDORG from that empty row rather than
            ' from JupiterGuid.
            Load(DataRow)
            ' VB names are case-insensitive, so GUID_GRWAirSample is the GUID_GRWAIRSAMPLE
            ' property declared above. This link to the parent is set after Load, so Load's
            ' fallback does not overwrite it.
            GUID_GRWAirSample = Me.GRWAirSample.GUID
            GUID = JupiterGuid
            ' Writes the fields, including both GUIDs, into the row before Rows.Add. The table
            ' then receives a complete row when it checks constraints on Add.
            UpdateRow()
            Me.Borehole.JupiterDataSet.GrwAirAnalysisDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column of the row into its field through Strings.nz. The fallback argument is
    ''' -999 for numbers, an empty string for text, Guid.Empty for GUIDs and a fixed early date for
    ''' dates.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ErrorMessage As String = ""
        Try

            ' A column missing from the row throws on this first access and ends the whole Try, so
            ' the column set must match every name read below.
            _GUID_GRWAIRSAMPLE = Strings.ngz(DataRow("GUID_GRWAIRSAMPLE"), System.Guid.Empty)
            _SAMPLEID = Strings.nz(DataRow("SAMPLEID"), -999)
            _GUID = Strings.ngz(DataRow("GUID"), System.Guid.Empty)
            ' Recorded right after _GUID so the loaded key is kept even if GUID is set later.
            Me.GUIDORG = _GUID
            _ANALYSISID = Strings.nz(DataRow("ANALYSISID"), -999)
            _COMPOUNDNO = Strings.nz(DataRow("COMPOUNDNO"), -999)
            _ANALYSISNO = Strings.nz(DataRow("ANALYSISNO"), -999)
            _ANALYSISSITE = Strings.nz(DataRow("ANALYSISSITE"), -999)
            ' The Double fields receive the same -999 fallback as the Long fields, stored as
            ' -999.0.
            _AMOUNT = Strings.nz(DataRow("AMOUNT"), -999)
            _UNIT = Strings.nz(DataRow("UNIT"), -999)
            _DETECTIONLIMIT = Strings.nz(DataRow("DETECTIONLIMIT"), -999)
            _QUANTIFICATIONLIMIT = Strings.nz(DataRow("QUANTIFICATIONLIMIT"), -999)
            _ATTRIBUTE = Strings.nz(DataRow("ATTRIBUTE"), "")
            _REPORTEDCOMPOUNDNO = Strings.nz(DataRow("REPORTEDCOMPOUNDNO"), -999)
            _REPORTEDAMOUNT = Strings.nz(DataRow("REPORTEDAMOUNT"), -999)
            _REPORTEDUNIT = Strings.nz(DataRow("REPORTEDUNIT"), -999)
            _REPORTEDDETECTIONLIMIT = Strings.nz(DataRow("REPORTEDDETECTIONLIMIT"), -999)
            _REPORTEDQUANTIFICATIONLIMIT = Strings.nz(DataRow("REPORTEDQUANTIFICATIONLIMIT"), -999)
            _ANALYSISDATE = Strings.nz(DataRow("ANALYSISDATE"), New Date(1900, 1, 1))
            _LABORATORY = Strings.nz(DataRow("LABORATORY"), -999)
            _REFERENCENO = Strings.nz(DataRow("REFERENCENO"), "")
            _LABORATORYRECEIVEDDATE = Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), New Date(1900, 1, 1))
            _FILTRATION = Strings.nz(DataRow("FILTRATION"), -999)
            _ANALYSISMETHOD = Strings.nz(DataRow("ANALYSISMETHOD"), -999)
            _ABSOLUTEEXPMEASUNCERTAINTY = Strings.nz(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            _RELATIVEEXPMEASUNCERTAINTY = Strings.nz(DataRow("RELATIVEEXPMEASUNCERTAINTY"), -999)
            _ANALYSISRESPONSIBLE = Strings.nz(DataRow("ANALYSISRESPONSIBLE"), -999)
            _REMARK = Strings.nz(DataRow("REMARK"), "")
            _ACCREDITEDINDICATOR = Strings.nz(DataRow("ACCREDITEDINDICATOR"), "")
            _SORTNO = Strings.nz(DataRow("SORTNO"), -999)
            _INSERTDATE = Strings.nz(DataRow("INSERTDATE"), New Date(1900, 1, 1))
            _UPDATEDATE = Strings.nz(DataRow("UPDATEDATE"), New Date(1900, 1, 1))
            _INSERTUSER = Strings.nz(DataRow("INSERTUSER"), "")
            _UPDATEUSER = Strings.nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            ' Errors only go to a message box, so the caller cannot tell a partial load from a
            ' full one.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of Load: writes every field into DataRow through Strings.nulv, with the same
    ''' fallback values Load uses, so Load followed by UpdateRow keeps the row's contents. Call it
    ''' after changing properties and before JupiterObj or any save, because those read the row, not
    ''' the fields.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrorMessage As String = ""
        Try
            ' With no DataRow attached, as after the default constructor, this first assignment
            ' throws and no column is written.
            DataRow("GUID_GRWAIRSAMPLE") = Strings.nulv(_GUID_GRWAIRSAMPLE, System.Guid.Empty)
            DataRow("SAMPLEID") = Strings.nulv(_SAMPLEID, -999)
            DataRow("GUID") = Strings.nulv(_GUID, System.Guid.Empty)
            DataRow("ANALYSISID") = Strings.nulv(_ANALYSISID, -999)
            DataRow("COMPOUNDNO") = Strings.nulv(_COMPOUNDNO, -999)
            DataRow("ANALYSISNO") = Strings.nulv(_ANALYSISNO, -999)
            DataRow("ANALYSISSITE") = Strings.nulv(_ANALYSISSITE, -999)
            DataRow("AMOUNT") = Strings.nulv(_AMOUNT, -999)
            DataRow("UNIT") = Strings.nulv(_UNIT, -999)
            DataRow("DETECTIONLIMIT") = Strings.nulv(_DETECTIONLIMIT, -999)
            DataRow("QUANTIFICATIONLIMIT") = Strings.nulv(_QUANTIFICATIONLIMIT, -999)
            DataRow("ATTRIBUTE") = Strings.nulv(_ATTRIBUTE, "")
            DataRow("REPORTEDCOMPOUNDNO") = Strings.nulv(_REPORTEDCOMPOUNDNO, -999)
            DataRow("REPORTEDAMOUNT") = Strings.nulv(_REPORTEDAMOUNT, -999)
            DataRow("REPORTEDUNIT") = Strings.nulv(_REPORTEDUNIT, -999)
            DataRow("REPORTEDDETECTIONLIMIT") = Strings.nulv(_REPORTEDDETECTIONLIMIT, -999)
            DataRow("REPORTEDQUANTIFICATIONLIMIT") = Strings.nulv(_REPORTEDQUANTIFICATIONLIMIT, -999)
            DataRow("ANALYSISDATE") = Strings.nulv(_ANALYSISDATE, New Date(1900, 1, 1))
            DataRow("LABORATORY") = Strings.nulv(_LABORATORY, -999)
            DataRow("REFERENCENO") = Strings.nulv(_REFERENCENO, "")
            DataRow("LABORATORYRECEIVEDDATE") = Strings.nulv(_LABORATORYRECEIVEDDATE, New Date(1900, 1, 1))
            DataRow("FILTRATION") = Strings.nulv(_FILTRATION, -999)
            DataRow("ANALYSISMETHOD") = Strings.nulv(_ANALYSISMETHOD, -999)
            DataRow("ABSOLUTEEXPMEASUNCERTAINTY") = Strings.nulv(_ABSOLUTEEXPMEASUNCERTAINTY, -999)
            DataRow("RELATIVEEXPMEASUNCERTAINTY") = Strings.nulv(_RELATIVEEXPMEASUNCERTAINTY, -999)
            DataRow("ANALYSISRESPONSIBLE") = Strings.nulv(_ANALYSISRESPONSIBLE, -999)
            DataRow("REMARK") = Strings.nulv(_REMARK, "")
            DataRow("ACCREDITEDINDICATOR") = Strings.nulv(_ACCREDITEDINDICATOR, "")
            DataRow("SORTNO") = Strings.nulv(_SORTNO, -999)
            DataRow("INSERTDATE") = Strings.nulv(_INSERTDATE, New Date(1900, 1, 1))
            DataRow("UPDATEDATE") = Strings.nulv(_UPDATEDATE, New Date(1900, 1, 1))
            DataRow("INSERTUSER") = Strings.nulv(_INSERTUSER, "")
            DataRow("UPDATEUSER") = Strings.nulv(_UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the export object from DataRow's current contents, skipping any column the table
    ''' lacks or that holds DBNull, so unset members stay at their defaults.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwairanalysis
        ' This line sits outside the Try, so a missing DataRow raises an exception to the caller
        ' instead of returning Nothing.
        Dim DT As DataTable = DataRow.Table
        Dim JO As New PCJupiterXLProd.grwairanalysis
        Try

            ' GUID columns are sent as text through ToString.
            If DT.Columns.Contains("GUID_GRWAIRSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_GRWAIRSAMPLE")) Then JO.guidGrwairsample = DataRow("GUID_GRWAIRSAMPLE").ToString
            If DT.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then
                ' CLng first converts the stored value, rounding halves to even (12.5 becomes 12,
                ' 13.5 becomes 14). CInt then throws OverflowException above 2147483647, which
                ' falls into the Catch and makes the whole method return Nothing.
                JO.sampleid = CInt(CLng(DataRow("SAMPLEID")))
                ' The matching Specified flag marks the value as present, following the
                ' XmlSerializer convention for value-type members.
                JO.sampleidSpecified = True
            End If
            If DT.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JO.guid = DataRow("GUID").ToString
            If DT.Columns.Contains("ANALYSISID") AndAlso Not IsDBNull(DataRow("ANALYSISID")) Then
                JO.analysisid = CInt(CLng(DataRow("ANALYSISID")))
                JO.analysisidSpecified = True
            End If
            If DT.Columns.Contains("COMPOUNDNO") AndAlso Not IsDBNull(DataRow("COMPOUNDNO")) Then
                JO.compoundno = CInt(CLng(DataRow("COMPOUNDNO")))
                JO.compoundnoSpecified = True
            End If
            If DT.Columns.Contains("ANALYSISNO") AndAlso Not IsDBNull(DataRow("ANALYSISNO")) Then JO.analysisno = CInt(CLng(DataRow("ANALYSISNO")))
            If DT.Columns.Contains("ANALYSISSITE") AndAlso Not IsDBNull(DataRow("ANALYSISSITE")) Then
                JO.analysissite = CInt(CLng(DataRow("ANALYSISSITE")))
                JO.analysissiteSpecified = True
            End If
            If DT.Columns.Contains("AMOUNT") AndAlso Not IsDBNull(DataRow("AMOUNT")) Then
                ' Amounts pass through CDbl unchanged, so a -999 written by UpdateRow arrives here
                ' as -999.0 and is flagged as specified like any real value.
                JO.amount = CDbl(DataRow("AMOUNT"))
                JO.amountSpecified = True
            End If
            If DT.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT")) Then
                JO.unit = CInt(CLng(DataRow("UNIT")))
                JO.unitSpecified = True
            End If
            If DT.Columns.Contains("DETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("DETECTIONLIMIT")) Then
                JO.detectionlimit = CDbl(DataRow("DETECTIONLIMIT"))
                JO.detectionlimitSpecified = True
            End If
            If DT.Columns.Contains("QUANTIFICATIONLIMIT") AndAlso Not IsDBNull(DataRow("QUANTIFICATIONLIMIT")) Then
                JO.quantificationlimit = CDbl(DataRow("QUANTIFICATIONLIMIT"))
                JO.quantificationlimitSpecified = True
            End If
            ' Trim drops padding from text columns, so "ABC  " is sent as "ABC".
            If DT.Columns.Contains("ATTRIBUTE") AndAlso Not IsDBNull(DataRow("ATTRIBUTE")) Then JO.attribute = Trim(CStr(DataRow("ATTRIBUTE")))
            If DT.Columns.Contains("REPORTEDCOMPOUNDNO") AndAlso Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO")) Then JO.reportedcompoundno = CInt(CLng(DataRow("REPORTEDCOMPOUNDNO")))
            If DT.Columns.Contains("REPORTEDAMOUNT") AndAlso Not IsDBNull(DataRow("REPORTEDAMOUNT")) Then JO.reportedamount = CDbl(DataRow("REPORTEDAMOUNT"))
            If DT.Columns.Contains("REPORTEDUNIT") AndAlso Not IsDBNull(DataRow("REPORTEDUNIT")) Then JO.reportedunit = CInt(CLng(DataRow("REPORTEDUNIT")))
            If DT.Columns.Contains("REPORTEDDETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT")) Then JO.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT"))
            If DT.Columns.Contains("REPORTEDQUANTIFICATIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDQUANTIFICATIONLIMIT")) Then
                JO.reportedquantificationlimit = CDbl(DataRow("REPORTEDQUANTIFICATIONLIMIT"))
                JO.reportedquantificationlimitSpecified = True
            End If
            If DT.Columns.Contains("ANALYSISDATE") AndAlso Not IsDBNull(DataRow("ANALYSISDATE")) Then
                JO.analysisdate = CDate(DataRow("ANALYSISDATE"))
                JO.analysisdateSpecified = True
            End If
            If DT.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then
                JO.laboratory = CInt(CLng(DataRow("LABORATORY")))
                JO.laboratorySpecified = True
            End If
            If DT.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO")) Then JO.referenceno = Trim(CStr(DataRow("REFERENCENO")))
            If DT.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then
                JO.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE"))
                JO.laboratoryreceiveddateSpecified = True
            End If
            If DT.Columns.Contains("FILTRATION") AndAlso Not IsDBNull(DataRow("FILTRATION")) Then
                JO.filtration = CInt(CLng(DataRow("FILTRATION")))
                JO.filtrationSpecified = True
            End If
            If DT.Columns.Contains("ANALYSISMETHOD") AndAlso Not IsDBNull(DataRow("ANALYSISMETHOD")) Then
                JO.analysismethod = CInt(CLng(DataRow("ANALYSISMETHOD")))
                JO.analysismethodSpecified = True
            End If
            If DT.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) Then
                JO.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"))
                JO.absoluteexpmeasuncertaintySpecified = True
            End If
            If DT.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY")) Then
                JO.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY"))
                JO.relativeexpmeasuncertaintySpecified = True
            End If
            If DT.Columns.Contains("ANALYSISRESPONSIBLE") AndAlso Not IsDBNull(DataRow("ANALYSISRESPONSIBLE")) Then
                JO.analysisresponsible = CInt(CLng(DataRow("ANALYSISRESPONSIBLE")))
                JO.analysisresponsibleSpecified = True
            End If
            ' REMARK is copied without Trim, so its leading and trailing spaces are kept.
            If DT.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JO.remark = CStr(DataRow("REMARK"))
            If DT.Columns.Contains("ACCREDITEDINDICATOR") AndAlso Not IsDBNull(DataRow("ACCREDITEDINDICATOR")) Then JO.accreditedindicator = Trim(CStr(DataRow("ACCREDITEDINDICATOR")))
            ' This column has no field in this class, so its value comes only from the row and
            ' passes through unchanged.
            If DT.Columns.Contains("ANALYSISRESULTIDENTIFIER") AndAlso Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER")) Then JO.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER").ToString
            If DT.Columns.Contains("SORTNO") AndAlso Not IsDBNull(DataRow("SORTNO")) Then
                JO.sortno = CInt(CLng(DataRow("SORTNO")))
                JO.sortnoSpecified = True
            End If
            If DT.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                JO.insertdate = CDate(DataRow("INSERTDATE"))
                JO.insertdateSpecified = True
            End If
            If DT.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                JO.updatedate = CDate(DataRow("UPDATEDATE"))
                JO.updatedateSpecified = True
            End If
            If DT.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JO.insertuser = Trim(CStr(DataRow("INSERTUSER")))
            If DT.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JO.updateuser = Trim(CStr(DataRow("UPDATEUSER")))
            ' The object is returned only if every conversion above succeeded.
            Return JO
        Catch ex As Exception
            ' Unlike the other methods, a failure here shows no message, so callers must check for
            ' Nothing.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.grwairanalysis)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of GRWAirAnalysis).Find and similar methods that matches the
    ''' GUID property.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GRWAirAnalysis)
        Return Function(GRWAirAnalysis2 As GRWAirAnalysis)
                   Return GRWAirAnalysis2.GUID = Guid
               End Function
    End Function

    ''' <summary>
    ''' Returns a predicate that matches REPORTEDCOMPOUNDNO, not COMPOUNDNO, together with
    ''' ANALYSISMETHOD and UNIT. For example, arguments 5, 2 and 10 match an analysis whose reported
    ''' compound is 5, method is 2 and unit is 10, but not one whose unit is 11.
    ''' </summary>
    Public Shared Function FindByCompoundNo(ByVal CompoundNo As Integer, ANALYSISMETHOD As Integer, Unit As Integer) As Predicate(Of GRWAirAnalysis)
        Return Function(GRWAirAnalysis2 As GRWAirAnalysis)
                   ' The Integer arguments widen to Long for each comparison. Because And does not
                   ' short-circuit, all three tests are evaluated every time.
                   Return CompoundNo = GRWAirAnalysis2.REPORTEDCOMPOUNDNO And
                       ANALYSISMETHOD = GRWAirAnalysis2.ANALYSISMETHOD And
                       Unit = GRWAirAnalysis2.UNIT
               End Function
    End Function

End Class
