' Wraps one row of a soil-analysis data table as an object whose properties mirror the row's
' columns, and moves values between that row, the properties and an export object. Both loading
' constructors fill the properties from a DataRow through Load. The Guid constructor also creates
' a new row in the sample site's data set, stamps it with the parent sample's Guid and the given
' Guid, writes it back with UpdateRow and adds it to the table. Property changes need UpdateRow
' before JupiterObj, because JupiterObj reads the DataRow and not the properties. The shared Find
' functions return predicates for searching lists of these objects.
Partial Public Class POISoilAnalysis
    Inherits JupiterObject

    ''' <summary>
    ''' Each public underscore field is the storage behind the property of the same name, so code
    ''' that writes the field directly and code that uses the property see the same value.
    ''' </summary>
    Public _GUID_POISOILSAMPLE As Guid
    Public _SAMPLEID As Long
    Public _GUID As Guid
    Public _ANALYSISID As Long
    Public _COMPOUNDNO As Long
    Public _ANALYSISNO As Long
    Public _SORTNO As Long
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
    Public _PRESERVATION As Long
    Public _FRACTIONATIONMETHOD As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' Copy of GUID taken in Load and not updated when the GUID property changes later, so it keeps
    ''' the identifier the row held when it was read. In the Guid constructor it is taken before
    ''' JupiterGuid is assigned, so there it holds the blank row's GUID as read by Load, not the new
    ''' identifier.
    ''' </summary>
    Public GUIDORG As Guid

    ''' <summary>
    ''' Each property is a plain get/set over its field with no validation or change tracking;
    ''' nothing reaches the DataRow until UpdateRow is called.
    ''' </summary>
    Public Property GUID_POISOILSAMPLE As Guid
        Get
            Return _GUID_POISOILSAMPLE
        End Get
        Set(value As Guid)
            _GUID_POISOILSAMPLE = value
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

    Public Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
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

    Public Property SORTNO As Long
        Get
            Return _SORTNO
        End Get
        Set(value As Long)
            _SORTNO = value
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

    Public Property ATTRIBUTE As String
        Get
            Return _ATTRIBUTE
        End Get
        Set(value As String)
            _ATTRIBUTE = value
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

    Public Property REPORTEDAMOUNT As Double
        Get
            Return _REPORTEDAMOUNT
        End Get
        Set(value As Double)
            _REPORTEDAMOUNT = value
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

    Public Property LABORATORY As Long
        Get
            Return _LABORATORY
        End Get
        Set(value As Long)
            _LABORATORY = value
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

    Public Property LABORATORYRECEIVEDDATE As Date
        Get
            Return _LABORATORYRECEIVEDDATE
        End Get
        Set(value As Date)
            _LABORATORYRECEIVEDDATE = value
        End Set
    End Property

    Public Property FILTRATION As Long
        Get
            Return _FILTRATION
        End Get
        Set(value As Long)
            _FILTRATION = value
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

    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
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

    Public Property PRESERVATION As Long
        Get
            Return _PRESERVATION
        End Get
        Set(value As Long)
            _PRESERVATION = value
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
    ''' Parent links. The Guid constructor sets both. The DataRow constructor sets only
    ''' POISoilSample and leaves SampleSite unassigned.
    ''' </summary>
    Public SampleSite As SampleSite
    Public POISoilSample As POISoilSample

    ''' <summary>
    ''' Attaches no row and loads nothing; every property keeps its type default until set.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row. The row is stored before Load so that later UpdateRow and JupiterObj
    ''' calls act on this same row.
    ''' </summary>
    Sub New(POISoilSample As POISoilSample, DataRow As DataRow)
        Try
            Me.POISoilSample = POISoilSample
            Me.DataRow = DataRow
            ' Any exception from here is shown in a message box and swallowed, so the caller gets
            ' a partly filled object rather than an error.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new analysis for POISoilSample, backed by a new row in the site's PoiSoilAnalysis
    ''' table. The steps run in a fixed order: create the row, load defaults from it, set the keys,
    ''' write back, then add.
    ''' </summary>
    Sub New(POISoilSample As POISoilSample, JupiterGuid As Guid)
        Try
            Me.POISoilSample = POISoilSample
            ' SampleSite comes from the parent sample, so the parent must already have its
            ' SampleSite set; otherwise the next line throws and the constructor stops at the
            ' message box with no row added.
            SampleSite = Me.POISoilSample.SampleSite
            ' The table is prepared through LoadEmpty with its name before its NewRow is used on
            ' the next line.
            SampleSite.JupiterDataSet.LoadEmpty("PoiSoilAnalysis")
            ' NewRow gives a detached row with the table's columns. Load then reads that blank
            ' row, so every property starts from the same fallback values a loaded record with
            ' empty columns would get.
            DataRow = SampleSite.JupiterDataSet.PoiSoilAnalysisDataTab.NewRow
            Load(DataRow)
            ' The parent Guid and the given Guid are set after Load; set earlier, Load would
            ' overwrite them with the blank row's values.
            GUID_POISOILSAMPLE = Me.POISoilSample.GUID
            GUID = JupiterGuid
            ' Copies all properties, including the two keys just set, into the still-detached row
            ' so it already carries them when added.
            UpdateRow()
            ' Until this Add the row is detached. If any earlier step throws, no row is added but
            ' the object still exists.
            SampleSite.JupiterDataSet.PoiSoilAnalysisDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column of DataRow into the matching property. Each column is read through
    ''' Utilities.Strings.nz, or ngz for the Guid columns, with a fallback argument chosen by type:
    ''' -999 for numeric columns, an empty string for text, a fixed date literal for dates and
    ''' Guid.Empty for Guids. Columns are read in order. If one is missing from the table or fails
    ''' to convert, the Catch shows a message, and every property after it keeps its earlier value.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ExecStr As String = ""
        Try
            GUID_POISOILSAMPLE = Utilities.Strings.ngz(DataRow("GUID_POISOILSAMPLE"), Guid.Empty)
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' Snapshot taken immediately after GUID is read, so GUIDORG and GUID are equal right
            ' after loading.
            GUIDORG = GUID
            ANALYSISID = Utilities.Strings.nz(DataRow("ANALYSISID"), -999)
            COMPOUNDNO = Utilities.Strings.nz(DataRow("COMPOUNDNO"), -999)
            ANALYSISNO = Utilities.Strings.nz(DataRow("ANALYSISNO"), -999)
            SORTNO = Utilities.Strings.nz(DataRow("SORTNO"), -999)
            ANALYSISSITE = Utilities.Strings.nz(DataRow("ANALYSISSITE"), -999)
            ' AMOUNT and the other Double properties get the same numeric fallback argument as the
            ' Long ones. A Double column and a Long column are therefore filled alike when empty.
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
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            ' The message is shown but not rethrown, so the constructors that call Load continue
            ' with whatever was filled.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into its column of DataRow through Utilities.Strings.nulv. Each
    ''' call passes the same fallback argument that Load uses for that column. When adding a column,
    ''' add it to both lists with matching fallbacks so that a row-to-object-to-row round trip stays
    ''' aligned. ANALYSISRESULTIDENTIFIER has no property here and is left untouched in the row.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ExecStr As String = ""
        Try
            ' Assigning to a column name the table does not have raises ArgumentException. It
            ' lands in the Catch below, and none of the columns after it are written.
            DataRow("GUID_POISOILSAMPLE") = Utilities.Strings.nulv(GUID_POISOILSAMPLE, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("ANALYSISID") = Utilities.Strings.nulv(ANALYSISID, -999)
            DataRow("COMPOUNDNO") = Utilities.Strings.nulv(COMPOUNDNO, -999)
            DataRow("ANALYSISNO") = Utilities.Strings.nulv(ANALYSISNO, -999)
            DataRow("SORTNO") = Utilities.Strings.nulv(SORTNO, -999)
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
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")

        Catch ex As Exception
            ' Errors are shown and swallowed, so a caller cannot tell whether all columns were
            ' written.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the PCJupiterXLProd.poisoilanalysis export object from the current DataRow, not from
    ''' the properties, so property changes are only included after UpdateRow. A column is copied
    ''' only when the table has it and its value is not DBNull; otherwise that member keeps its
    ''' default.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.poisoilanalysis
        ' The table is read before the Try, so a missing DataRow raises to the caller instead of
        ' returning Nothing.
        Dim dt As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.poisoilanalysis
        Try
            ' Guid columns are exported as their string form through ToString.
            If dt.Columns.Contains("GUID_POISOILSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_POISOILSAMPLE")) Then JObj.guidPoisoilsample = DataRow("GUID_POISOILSAMPLE").ToString
            If dt.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then
                JObj.sampleid = CLng(DataRow("SAMPLEID"))
                ' For value-type members the matching Specified flag is set together with the
                ' value, following the XmlSerializer convention. Under it a member whose flag
                ' stays False is left out of the output, so a skipped column produces no element
                ' rather than a zero.
                JObj.sampleidSpecified = True
            End If
            If dt.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If dt.Columns.Contains("ANALYSISID") AndAlso Not IsDBNull(DataRow("ANALYSISID")) Then
                JObj.analysisid = CLng(DataRow("ANALYSISID"))
                JObj.analysisidSpecified = True
            End If
            If dt.Columns.Contains("COMPOUNDNO") AndAlso Not IsDBNull(DataRow("COMPOUNDNO")) Then
                JObj.compoundno = CLng(DataRow("COMPOUNDNO"))
                JObj.compoundnoSpecified = True
            End If
            If dt.Columns.Contains("ANALYSISNO") AndAlso Not IsDBNull(DataRow("ANALYSISNO")) Then
                JObj.analysisno = CLng(DataRow("ANALYSISNO"))
                JObj.analysisnoSpecified = True
            End If
            If dt.Columns.Contains("SORTNO") AndAlso Not IsDBNull(DataRow("SORTNO")) Then
                JObj.sortno = CLng(DataRow("SORTNO"))
                JObj.sortnoSpecified = True
            End If
            If dt.Columns.Contains("ANALYSISSITE") AndAlso Not IsDBNull(DataRow("ANALYSISSITE")) Then
                JObj.analysissite = CLng(DataRow("ANALYSISSITE"))
                JObj.analysissiteSpecified = True
            End If
            If dt.Columns.Contains("AMOUNT") AndAlso Not IsDBNull(DataRow("AMOUNT")) Then
                ' CDbl and CLng convert whatever the row holds; a value that cannot convert ends
                ' in the Catch, and the whole export returns Nothing.
                JObj.amount = CDbl(DataRow("AMOUNT"))
                JObj.amountSpecified = True
            End If
            If dt.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT")) Then
                JObj.unit = CLng(DataRow("UNIT"))
                JObj.unitSpecified = True
            End If
            If dt.Columns.Contains("DETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("DETECTIONLIMIT")) Then
                JObj.detectionlimit = CDbl(DataRow("DETECTIONLIMIT"))
                JObj.detectionlimitSpecified = True
            End If
            If dt.Columns.Contains("QUANTIFICATIONLIMIT") AndAlso Not IsDBNull(DataRow("QUANTIFICATIONLIMIT")) Then
                JObj.quantificationlimit = CDbl(DataRow("QUANTIFICATIONLIMIT"))
                JObj.quantificationlimitSpecified = True
            End If
            ' Text values are trimmed before export; REMARK below is the one text column copied as
            ' stored.
            If dt.Columns.Contains("ATTRIBUTE") AndAlso Not IsDBNull(DataRow("ATTRIBUTE")) Then JObj.attribute = Trim(CStr(DataRow("ATTRIBUTE")))
            If dt.Columns.Contains("REPORTEDCOMPOUNDNO") AndAlso Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO")) Then JObj.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO"))
            If dt.Columns.Contains("REPORTEDAMOUNT") AndAlso Not IsDBNull(DataRow("REPORTEDAMOUNT")) Then JObj.reportedamount = CDbl(DataRow("REPORTEDAMOUNT"))
            If dt.Columns.Contains("REPORTEDUNIT") AndAlso Not IsDBNull(DataRow("REPORTEDUNIT")) Then JObj.reportedunit = CLng(DataRow("REPORTEDUNIT"))
            If dt.Columns.Contains("REPORTEDDETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT")) Then JObj.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT"))
            If dt.Columns.Contains("REPORTEDQUANTIFICATIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDQUANTIFICATIONLIMIT")) Then
                JObj.reportedquantificationlimit = CDbl(DataRow("REPORTEDQUANTIFICATIONLIMIT"))
                JObj.reportedquantificationlimitSpecified = True
            End If
            If dt.Columns.Contains("ANALYSISDATE") AndAlso Not IsDBNull(DataRow("ANALYSISDATE")) Then
                ' Dates pass through CDate and are flagged Specified like the numeric members.
                JObj.analysisdate = CDate(DataRow("ANALYSISDATE"))
                JObj.analysisdateSpecified = True
            End If
            If dt.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY")) Then
                JObj.laboratory = CLng(DataRow("LABORATORY"))
                JObj.laboratorySpecified = True
            End If
            If dt.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO")) Then JObj.referenceno = Trim(CStr(DataRow("REFERENCENO")))
            If dt.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then
                JObj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE"))
                JObj.laboratoryreceiveddateSpecified = True
            End If
            If dt.Columns.Contains("FILTRATION") AndAlso Not IsDBNull(DataRow("FILTRATION")) Then
                JObj.filtration = CLng(DataRow("FILTRATION"))
                JObj.filtrationSpecified = True
            End If
            If dt.Columns.Contains("ANALYSISMETHOD") AndAlso Not IsDBNull(DataRow("ANALYSISMETHOD")) Then
                JObj.analysismethod = CLng(DataRow("ANALYSISMETHOD"))
                JObj.analysismethodSpecified = True
            End If
            If dt.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) Then
                JObj.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"))
                JObj.absoluteexpmeasuncertaintySpecified = True
            End If
            If dt.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY")) Then
                JObj.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY"))
                JObj.relativeexpmeasuncertaintySpecified = True
            End If
            If dt.Columns.Contains("ANALYSISRESPONSIBLE") AndAlso Not IsDBNull(DataRow("ANALYSISRESPONSIBLE")) Then
                JObj.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE"))
                JObj.analysisresponsibleSpecified = True
            End If
            ' REMARK keeps any leading and trailing spaces, unlike the trimmed text columns around
            ' it.
            If dt.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = CStr(DataRow("REMARK"))
            If dt.Columns.Contains("ACCREDITEDINDICATOR") AndAlso Not IsDBNull(DataRow("ACCREDITEDINDICATOR")) Then JObj.accreditedindicator = Trim(CStr(DataRow("ACCREDITEDINDICATOR")))
            If dt.Columns.Contains("PRESERVATION") AndAlso Not IsDBNull(DataRow("PRESERVATION")) Then
                JObj.preservation = CLng(DataRow("PRESERVATION"))
                JObj.preservationSpecified = True
            End If
            If dt.Columns.Contains("FRACTIONATIONMETHOD") AndAlso Not IsDBNull(DataRow("FRACTIONATIONMETHOD")) Then
                JObj.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD"))
                JObj.fractionationmethodSpecified = True
            End If
            ' ANALYSISRESULTIDENTIFIER is read straight from the row because this class has no
            ' property for it. It is exported only when the table includes that column and the
            ' value is not DBNull.
            If dt.Columns.Contains("ANALYSISRESULTIDENTIFIER") AndAlso Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER")) Then JObj.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER").ToString
            If dt.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                JObj.insertdate = CDate(DataRow("INSERTDATE"))
                JObj.insertdateSpecified = True
            End If
            If dt.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                JObj.updatedate = CDate(DataRow("UPDATEDATE"))
                JObj.updatedateSpecified = True
            End If
            If dt.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(CStr(DataRow("INSERTUSER")))
            If dt.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(CStr(DataRow("UPDATEUSER")))

            Return JObj
        Catch ex As Exception
            ' No message is shown here, unlike the other methods, so callers must test the result
            ' for Nothing.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.poisoilanalysis)
        Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of POISoilAnalysis).Find and similar methods. The Guid is
    ''' captured in the closure, so each call yields an independent matcher. For example,
    ''' FindByGuid(g) matches only items whose current GUID property equals g; GUIDORG is not
    ''' consulted.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of POISoilAnalysis)
        Return Function(POISoilAnalysis2) POISoilAnalysis2.GUID = Guid
    End Function

    ''' <summary>
    ''' Matches on REPORTEDCOMPOUNDNO, not COMPOUNDNO, together with ANALYSISMETHOD and UNIT; the
    ''' Integer arguments widen to Long for the comparison. For example, FindByCompoundNo(12, 3, 40)
    ''' matches an analysis with REPORTEDCOMPOUNDNO 12, ANALYSISMETHOD 3 and UNIT 40. It does not
    ''' match one whose COMPOUNDNO is 12 but whose REPORTEDCOMPOUNDNO differs.
    ''' </summary>
    Public Shared Function FindByCompoundNo(CompoundNo As Integer, ANALYSISMETHOD As Integer, Unit As Integer) As Predicate(Of POISoilAnalysis)
        ' And evaluates all three comparisons without short-circuiting; each one only reads a
        ' property, so the result is the same as with AndAlso.
        Return Function(POISoilAnalysis2) CompoundNo = POISoilAnalysis2.REPORTEDCOMPOUNDNO And ANALYSISMETHOD = POISoilAnalysis2.ANALYSISMETHOD And Unit = POISoilAnalysis2.UNIT
    End Function

End Class
