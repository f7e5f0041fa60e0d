' Wraps one row of the GrwSoilAnalysis table in a borehole's JupiterDataSet as an object with one
' typed property per column, linked to its parent GRWSoilSample and that sample's Borehole. Load
' copies row cells into the properties through Utilities.Strings.nz/ngz, giving each column a
' placeholder default. UpdateRow writes the properties back with the same placeholders, so
' property edits reach the row only after UpdateRow is called. JupiterObj reads the row, not the
' properties, to build a PCJupiterXLProd.grwsoilanalysis. The shared Find functions return
' predicates for searching lists of analyses.
Imports Utilities
Imports DBUtilities
Imports JupiterUtilities3.UnitUtilities


Partial Public Class GRWSoilAnalysis
    Inherits JupiterObject
    ''' <summary>
    ''' Links the analysis to its sample; Load reads it from the row, and the new-row constructor
    ''' sets it from GRWSoilSample.GUID.
    ''' </summary>
    Public Property GUID_GRWSOILSAMPLE As Guid
    Public Property SAMPLEID As Long
    ''' <summary>
    ''' The backing field is public and the GUID property adds no logic, so assigning _GUID directly
    ''' has the same effect as the setter.
    ''' </summary>
    Public _GUID As Guid
    Public Overloads Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property
    Public Property ANALYSISID As Long
    Public Property COMPOUNDNO As Long
    Public Property ANALYSISNO As Long
    Public Property ANALYSISSITE As Long
    ''' <summary>
    ''' After Load, numeric properties can hold the -999 placeholder that Load passes to nz, and
    ''' UpdateRow hands that same -999 to nulv.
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
    Public Property SORTNO As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String
    ''' <summary>
    ''' Load copies this from the GUID it reads from the row, so it keeps that value if GUID is
    ''' reassigned later. For an analysis made by the new-row constructor it holds what Load read
    ''' from the blank row, not JupiterGuid.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Copied from GRWSoilSample.Borehole by both data constructors; the new-row constructor uses
    ''' its JupiterDataSet to create and add the row.
    ''' </summary>
    Public Borehole As Borehole
    Public GRWSoilSample As GRWSoilSample


    ''' <summary>
    ''' Leaves GRWSoilSample, Borehole and Me.DataRow unset; Load, UpdateRow and JupiterObj all work
    ''' on a row, so one must be assigned before they are called.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Wraps an existing row. The sample and borehole are stored first, then the row, and then Load
    ''' fills the properties. The sample argument must not be Nothing, because its Borehole is read
    ''' at once. Exceptions are shown in a message box and not rethrown, so the caller still gets an
    ''' object that may be only partly filled.
    ''' </summary>
    Public Sub New(ByVal GRWSoilSample As GRWSoilSample, ByVal DataRow As DataRow)

        Try


            Me.GRWSoilSample = GRWSoilSample
            Me.Borehole = Me.GRWSoilSample.Borehole

            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new analysis row for the sample, stamps it with JupiterGuid and the sample's GUID,
    ''' and appends it to the borehole's GrwSoilAnalysis table.
    ''' </summary>
    Public Sub New(ByVal GRWSoilSample As GRWSoilSample, ByVal JupiterGuid As Guid)

        Try


            Me.GRWSoilSample = GRWSoilSample
            ' On this path Borehole must not be Nothing, since its JupiterDataSet is used on the
            ' next steps.
            Me.Borehole = Me.GRWSoilSample.Borehole

            'Load empty datarow
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwSoilAnalysis")
            ' NewRow returns a detached row with the table's columns; it stays outside the table
            ' until the Rows.Add at the end.
            Me.DataRow = Me.Borehole.JupiterDataSet.GrwSoilAnalysisDataTab.NewRow
            ' Load must run before the two GUIDs are assigned, because it overwrites every
            ' property from the blank row, including both GUIDs.
            Me.Load(Me.DataRow)

            ' The link comes from the owning sample's GUID, so that GUID must already be set when
            ' this constructor runs.
            Me.GUID_GRWSOILSAMPLE = Me.GRWSoilSample.GUID
            Me.GUID = JupiterGuid

            ' Pushes all properties, including the new GUIDs and the placeholders Load produced,
            ' into the row before it is added, so the row joins the table with its GUIDs already
            ' filled.
            Me.UpdateRow()

            ' If any earlier step throws, this Add is skipped and the row never joins the table,
            ' although the object is still returned.
            Me.Borehole.JupiterDataSet.GrwSoilAnalysisDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each listed column into its property through Utilities.Strings.nz, or ngz for the
    ''' Guid columns. Each column gets its own default: -999 for numbers, an empty string for text,
    ''' 1/1/1900 for dates and Guid.Empty for GUIDs. Every column named here must exist in the row's
    ''' table; otherwise the DataRow indexer throws, the message box appears, and the properties
    ''' after that column keep their previous values.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim s As String = ""

        Try
            Me.GUID_GRWSOILSAMPLE = Utilities.Strings.ngz(DataRow("GUID_GRWSOILSAMPLE"), Guid.Empty)
            Me.SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)

            ' GUID is read before GUIDORG is copied from it, so GUIDORG records the GUID stored in
            ' the row.
            Me.GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)

            Me.GUIDORG = Me.GUID
            Me.ANALYSISID = Utilities.Strings.nz(DataRow("ANALYSISID"), -999)
            Me.COMPOUNDNO = Utilities.Strings.nz(DataRow("COMPOUNDNO"), -999)
            Me.ANALYSISNO = Utilities.Strings.nz(DataRow("ANALYSISNO"), -999)
            Me.ANALYSISSITE = Utilities.Strings.nz(DataRow("ANALYSISSITE"), -999)
            Me.AMOUNT = Utilities.Strings.nz(DataRow("AMOUNT"), -999)
            Me.UNIT = Utilities.Strings.nz(DataRow("UNIT"), -999)
            Me.DETECTIONLIMIT = Utilities.Strings.nz(DataRow("DETECTIONLIMIT"), -999)
            Me.QUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("QUANTIFICATIONLIMIT"), -999)
            Me.ATTRIBUTE = Utilities.Strings.nz(DataRow("ATTRIBUTE"), "")
            Me.REPORTEDCOMPOUNDNO = Utilities.Strings.nz(DataRow("REPORTEDCOMPOUNDNO"), -999)
            Me.REPORTEDAMOUNT = Utilities.Strings.nz(DataRow("REPORTEDAMOUNT"), -999)
            Me.REPORTEDUNIT = Utilities.Strings.nz(DataRow("REPORTEDUNIT"), -999)
            Me.REPORTEDDETECTIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDDETECTIONLIMIT"), -999)
            Me.REPORTEDQUANTIFICATIONLIMIT = Utilities.Strings.nz(DataRow("REPORTEDQUANTIFICATIONLIMIT"), -999)

            ' Dates fall back to 1/1/1900, and UpdateRow passes the same date to nulv, so a change
            ' to this fallback has to be made in both methods.
            Me.ANALYSISDATE = Utilities.Strings.nz(DataRow("ANALYSISDATE"), #1/1/1900#)
            Me.LABORATORY = Utilities.Strings.nz(DataRow("LABORATORY"), -999)
            Me.REFERENCENO = Utilities.Strings.nz(DataRow("REFERENCENO"), "")
            Me.LABORATORYRECEIVEDDATE = Utilities.Strings.nz(DataRow("LABORATORYRECEIVEDDATE"), #1/1/1900#)
            Me.FILTRATION = Utilities.Strings.nz(DataRow("FILTRATION"), -999)
            Me.ANALYSISMETHOD = Utilities.Strings.nz(DataRow("ANALYSISMETHOD"), -999)
            Me.ABSOLUTEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"), -999)
            Me.RELATIVEEXPMEASUNCERTAINTY = Utilities.Strings.nz(DataRow("RELATIVEEXPMEASUNCERTAINTY"), -999)
            Me.ANALYSISRESPONSIBLE = Utilities.Strings.nz(DataRow("ANALYSISRESPONSIBLE"), -999)
            Me.REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            Me.ACCREDITEDINDICATOR = Utilities.Strings.nz(DataRow("ACCREDITEDINDICATOR"), "")
            Me.PRESERVATION = Utilities.Strings.nz(DataRow("PRESERVATION"), -999)
            Me.FRACTIONATIONMETHOD = Utilities.Strings.nz(DataRow("FRACTIONATIONMETHOD"), -999)
            Me.SORTNO = Utilities.Strings.nz(DataRow("SORTNO"), -999)
            Me.INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes each property into Me.DataRow, pairing it with the same default that Load used for
    ''' that column. It changes only the in-memory row. Call it after editing properties and before
    ''' JupiterObj, which reads the row. ANALYSISRESULTIDENTIFIER is neither loaded nor written
    ''' here, so that cell keeps whatever it held.
    ''' </summary>
    Public Sub UpdateRow()
        Dim s As String = ""

        Try
            Me.DataRow("GUID_GRWSOILSAMPLE") = Utilities.Strings.nulv(Me.GUID_GRWSOILSAMPLE, Guid.Empty)
            Me.DataRow("SAMPLEID") = Utilities.Strings.nulv(Me.SAMPLEID, -999)
            ' Overwrites the GUID cell from the property; the new-row constructor relies on this
            ' to store JupiterGuid in the row.
            Me.DataRow("GUID") = Utilities.Strings.nulv(Me.GUID, Guid.Empty)
            Me.DataRow("ANALYSISID") = Utilities.Strings.nulv(Me.ANALYSISID, -999)
            Me.DataRow("COMPOUNDNO") = Utilities.Strings.nulv(Me.COMPOUNDNO, -999)
            Me.DataRow("ANALYSISNO") = Utilities.Strings.nulv(Me.ANALYSISNO, -999)
            Me.DataRow("ANALYSISSITE") = Utilities.Strings.nulv(Me.ANALYSISSITE, -999)
            Me.DataRow("AMOUNT") = Utilities.Strings.nulv(Me.AMOUNT, -999)
            Me.DataRow("UNIT") = Utilities.Strings.nulv(Me.UNIT, -999)
            Me.DataRow("DETECTIONLIMIT") = Utilities.Strings.nulv(Me.DETECTIONLIMIT, -999)
            Me.DataRow("QUANTIFICATIONLIMIT") = Utilities.Strings.nulv(Me.QUANTIFICATIONLIMIT, -999)
            Me.DataRow("ATTRIBUTE") = Utilities.Strings.nulv(Me.ATTRIBUTE, "")
            Me.DataRow("REPORTEDCOMPOUNDNO") = Utilities.Strings.nulv(Me.REPORTEDCOMPOUNDNO, -999)
            Me.DataRow("REPORTEDAMOUNT") = Utilities.Strings.nulv(Me.REPORTEDAMOUNT, -999)
            Me.DataRow("REPORTEDUNIT") = Utilities.Strings.nulv(Me.REPORTEDUNIT, -999)
            Me.DataRow("REPORTEDDETECTIONLIMIT") = Utilities.Strings.nulv(Me.REPORTEDDETECTIONLIMIT, -999)
            Me.DataRow("REPORTEDQUANTIFICATIONLIMIT") = Utilities.Strings.nulv(Me.REPORTEDQUANTIFICATIONLIMIT, -999)
            Me.DataRow("ANALYSISDATE") = Utilities.Strings.nulv(Me.ANALYSISDATE, #1/1/1900#)
            Me.DataRow("LABORATORY") = Utilities.Strings.nulv(Me.LABORATORY, -999)
            Me.DataRow("REFERENCENO") = Utilities.Strings.nulv(Me.REFERENCENO, "")
            Me.DataRow("LABORATORYRECEIVEDDATE") = Utilities.Strings.nulv(Me.LABORATORYRECEIVEDDATE, #1/1/1900#)
            Me.DataRow("FILTRATION") = Utilities.Strings.nulv(Me.FILTRATION, -999)
            Me.DataRow("ANALYSISMETHOD") = Utilities.Strings.nulv(Me.ANALYSISMETHOD, -999)
            Me.DataRow("ABSOLUTEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(Me.ABSOLUTEEXPMEASUNCERTAINTY, -999)
            Me.DataRow("RELATIVEEXPMEASUNCERTAINTY") = Utilities.Strings.nulv(Me.RELATIVEEXPMEASUNCERTAINTY, -999)
            Me.DataRow("ANALYSISRESPONSIBLE") = Utilities.Strings.nulv(Me.ANALYSISRESPONSIBLE, -999)
            Me.DataRow("REMARK") = Utilities.Strings.nulv(Me.REMARK, "")
            Me.DataRow("ACCREDITEDINDICATOR") = Utilities.Strings.nulv(Me.ACCREDITEDINDICATOR, "")
            Me.DataRow("PRESERVATION") = Utilities.Strings.nulv(Me.PRESERVATION, -999)
            Me.DataRow("FRACTIONATIONMETHOD") = Utilities.Strings.nulv(Me.FRACTIONATIONMETHOD, -999)
            Me.DataRow("SORTNO") = Utilities.Strings.nulv(Me.SORTNO, -999)
            Me.DataRow("INSERTDATE") = Utilities.Strings.nulv(Me.INSERTDATE, #1/1/1900#)
            Me.DataRow("UPDATEDATE") = Utilities.Strings.nulv(Me.UPDATEDATE, #1/1/1900#)
            Me.DataRow("INSERTUSER") = Utilities.Strings.nulv(Me.INSERTUSER, "")
            Me.DataRow("UPDATEUSER") = Utilities.Strings.nulv(Me.UPDATEUSER, "")

        Catch ex As Exception
            ' If a write fails, the columns written before it are already changed and the ones
            ' after it are left untouched.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a PCJupiterXLProd.grwsoilanalysis from the current cells of Me.DataRow. A column is
    ''' copied only if the table has it and its cell is not DBNull, so tables with fewer columns
    ''' still work, and fields for absent or null cells keep the new object's defaults. Unlike the
    ''' other methods, it returns Nothing on any exception without showing a message, so callers
    ''' must check for Nothing.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwsoilanalysis

        ' This line runs before the Try, so a Nothing row raises an exception out of the method
        ' instead of returning Nothing.
        Dim Table As DataTable = Me.DataRow.Table
        Dim JObj As New DBUtilities.PCJupiterXLProd.grwsoilanalysis

        Try
            If Table.Columns.Contains("GUID_GRWSOILSAMPLE") Then
                ' Guid cells are sent in their string form.
                If Not IsDBNull(DataRow("GUID_GRWSOILSAMPLE")) Then JObj.guidGrwsoilsample = DataRow("GUID_GRWSOILSAMPLE").ToString
            End If

            If Table.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID")) Then
                    JObj.sampleid = CLng(DataRow("SAMPLEID"))
                    ' Where the target has a matching ...Specified flag, it is set together with
                    ' the value. For example, a SAMPLEID cell holding 42 gives sampleid = 42 and
                    ' sampleidSpecified = True, while a DBNull cell leaves both fields untouched.
                    JObj.sampleidSpecified = True
                End If
            End If

            If Table.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then
                    JObj.guid = DataRow("GUID").ToString
                End If
            End If

            If Table.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID")) Then
                    JObj.analysisid = CLng(DataRow("ANALYSISID"))
                    JObj.analysisidSpecified = True
                End If
            End If

            If Table.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO")) Then
                    JObj.compoundno = CLng(DataRow("COMPOUNDNO"))
                    JObj.compoundnoSpecified = True
                End If
            End If

            If Table.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO")) Then
                    JObj.analysisno = CLng(DataRow("ANALYSISNO"))
                End If
            End If

            If Table.Columns.Contains("ANALYSISSITE") Then
                If Not IsDBNull(DataRow("ANALYSISSITE")) Then
                    JObj.analysissite = CLng(DataRow("ANALYSISSITE"))
                    JObj.analysissiteSpecified = True
                End If
            End If

            If Table.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT")) Then
                    ' Only DBNull is filtered out, so a cell that holds -999 is passed on as
                    ' amount = -999 with amountSpecified True.
                    JObj.amount = CDbl(DataRow("AMOUNT"))
                    JObj.amountSpecified = True
                End If
            End If

            If Table.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT")) Then
                    JObj.unit = CLng(DataRow("UNIT"))
                    JObj.unitSpecified = True
                End If
            End If

            If Table.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT")) Then
                    JObj.detectionlimit = CDbl(DataRow("DETECTIONLIMIT"))
                    JObj.detectionlimitSpecified = True
                End If
            End If

            If Table.Columns.Contains("QUANTIFICATIONLIMIT") Then
                If Not IsDBNull(DataRow("QUANTIFICATIONLIMIT")) Then
                    JObj.quantificationlimit = CDbl(DataRow("QUANTIFICATIONLIMIT"))
                    JObj.quantificationlimitSpecified = True
                End If
            End If

            If Table.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE")) Then
                    ' Text cells such as ATTRIBUTE go through Trim, so leading and trailing spaces
                    ' are dropped before export.
                    JObj.attribute = Trim(DataRow("ATTRIBUTE"))
                End If
            End If

            If Table.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO")) Then
                    JObj.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO"))
                End If
            End If

            If Table.Columns.Contains("REPORTEDAMOUNT") Then
                If Not IsDBNull(DataRow("REPORTEDAMOUNT")) Then
                    JObj.reportedamount = CDbl(DataRow("REPORTEDAMOUNT"))
                End If
            End If

            If Table.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT")) Then
                    JObj.reportedunit = CLng(DataRow("REPORTEDUNIT"))
                End If
            End If

            If Table.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT")) Then
                    JObj.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT"))
                End If
            End If

            If Table.Columns.Contains("REPORTEDQUANTIFICATIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDQUANTIFICATIONLIMIT")) Then
                    JObj.reportedquantificationlimit = CDbl(DataRow("REPORTEDQUANTIFICATIONLIMIT"))
                    JObj.reportedquantificationlimitSpecified = True
                End If
            End If

            If Table.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE")) Then
                    ' CDate converts the cell as it stands; a row holding 1/1/1900 would be sent
                    ' as that date with analysisdateSpecified True.
                    JObj.analysisdate = CDate(DataRow("ANALYSISDATE"))
                    JObj.analysisdateSpecified = True
                End If
            End If

            If Table.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY")) Then
                    JObj.laboratory = CLng(DataRow("LABORATORY"))
                    JObj.laboratorySpecified = True
                End If
            End If

            If Table.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO")) Then
                    JObj.referenceno = Trim(DataRow("REFERENCENO"))
                End If
            End If

            If Table.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE")) Then
                    JObj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE"))
                    JObj.laboratoryreceiveddateSpecified = True
                End If
            End If

            If Table.Columns.Contains("FILTRATION") Then
                If Not IsDBNull(DataRow("FILTRATION")) Then
                    JObj.filtration = CLng(DataRow("FILTRATION"))
                    JObj.filtrationSpecified = True
                End If
            End If

            If Table.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD")) Then
                    JObj.analysismethod = CLng(DataRow("ANALYSISMETHOD"))
                    JObj.analysismethodSpecified = True
                End If
            End If

            If Table.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY")) Then
                    JObj.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY"))
                    JObj.absoluteexpmeasuncertaintySpecified = True
                End If
            End If

            If Table.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY")) Then
                    JObj.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY"))
                    JObj.relativeexpmeasuncertaintySpecified = True
                End If
            End If

            If Table.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE")) Then
                    JObj.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE"))
                    JObj.analysisresponsibleSpecified = True
                End If
            End If

            If Table.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK")) Then
                    ' REMARK is assigned without Trim, unlike ATTRIBUTE, REFERENCENO,
                    ' ACCREDITEDINDICATOR and the user columns, so its spacing is kept.
                    JObj.remark = DataRow("REMARK")
                End If
            End If

            If Table.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR")) Then
                    JObj.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR"))
                End If
            End If

            If Table.Columns.Contains("PRESERVATION") Then
                If Not IsDBNull(DataRow("PRESERVATION")) Then
                    JObj.preservation = CLng(DataRow("PRESERVATION"))
                    JObj.preservationSpecified = True
                End If
            End If

            If Table.Columns.Contains("FRACTIONATIONMETHOD") Then
                If Not IsDBNull(DataRow("FRACTIONATIONMETHOD")) Then
                    JObj.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD"))
                    JObj.fractionationmethodSpecified = True
                End If
            End If

            ' ANALYSISRESULTIDENTIFIER has no property in this class; it reaches the export object
            ' only here, taken directly from the row when that column exists.
            If Table.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER")) Then
                    JObj.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER").ToString
                End If
            End If

            If Table.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO")) Then
                    JObj.sortno = CLng(DataRow("SORTNO"))
                    JObj.sortnoSpecified = True
                End If
            End If

            If Table.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    JObj.insertdate = CDate(DataRow("INSERTDATE"))
                    JObj.insertdateSpecified = True
                End If
            End If

            If Table.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    JObj.updatedate = CDate(DataRow("UPDATEDATE"))
                    JObj.updatedateSpecified = True
                End If
            End If

            If Table.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then
                    JObj.insertuser = Trim(DataRow("INSERTUSER"))
                End If
            End If

            If Table.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then
                    JObj.updateuser = Trim(DataRow("UPDATEUSER"))
                End If
            End If

            ' The result is assigned only after every column has been handled, so a conversion
            ' failure anywhere returns Nothing rather than a partly filled object.
            JupiterObj = JObj
        Catch ex As Exception
            JupiterObj = Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.grwsoilanalysis)
        Try


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of GRWSoilAnalysis).Find or FindAll, such as
    ''' list.Find(GRWSoilAnalysis.FindByGuid(g)). It compares against the current GUID property, not
    ''' GUIDORG.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GRWSoilAnalysis)
        Return Function(GRWSoilAnalysis2) GRWSoilAnalysis2.GUID = Guid
    End Function

    ''' <summary>
    ''' Matches on REPORTEDCOMPOUNDNO, not COMPOUNDNO, together with ANALYSISMETHOD and UNIT. For
    ''' example, FindByCompoundNo(100, 2, 5) matches an analysis with REPORTEDCOMPOUNDNO 100,
    ''' ANALYSISMETHOD 2 and UNIT 5, whatever its COMPOUNDNO. The Integer arguments widen to Long
    ''' for the comparisons, and And evaluates all three tests.
    ''' </summary>
    Public Shared Function FindByCompoundNo(ByVal CompoundNo As Integer, ANALYSISMETHOD As Integer, Unit As Integer) As Predicate(Of GRWSoilAnalysis)
        Return Function(GRWSoilAnalysis2) GRWSoilAnalysis2.REPORTEDCOMPOUNDNO = CompoundNo And
            GRWSoilAnalysis2.ANALYSISMETHOD = ANALYSISMETHOD And
            GRWSoilAnalysis2.UNIT = Unit
    End Function

End Class
