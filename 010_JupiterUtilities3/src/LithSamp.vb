' Carries one lithological sample row of a borehole, with 49 typed properties that Load fills from
' its DataRow and UpdateRow writes back. A sample is either wrapped around an existing row with
' the (Borehole, DataRow) constructor or created with the (Borehole, Guid) constructor. The second
' one builds and fills a new row and adds it to LithSampDataTab of the borehole's JupiterDataSet.
' JupiterObj turns the row into a PCJupiterXLProd.lithsamp record, so property edits reach it only
' after UpdateRow. FindByGuid and FindByTopBottom give predicates for picking samples out of a
' list.
Option Compare Text

''' <summary>
''' One lithological sample of a borehole (Jupiter table LITHSAMP), wrapped like Screen.
''' </summary>
Partial Public Class LithSamp
    Inherits JupiterObject

    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property SAMPLEID As Long
    Public Property SAMPLENO As Long
    Public Property BAGNO As Long
    ''' <summary>
    ''' TOP, BOTTOM and the three SAMPLE depths are Doubles; FindByTopBottom compares only TOP and
    ''' BOTTOM.
    ''' </summary>
    Public Property TOP As Double
    Public Property BOTTOM As Double
    Public Property SAMPLEDEP As Double
    Public Property SAMPLETOP As Double
    Public Property SAMPLEBOTTOM As Double
    Public Property SAMPLEKEPT As String
    Public Property DEPESTIM As String
    Public Property DRILLCOLOR As String
    Public Property DRILLROCKT As String
    Public Property DRILLCOLSB As String
    Public Property DRILLDESCR As String
    Public Property DRILLBAGNO As Long
    Public Property DRILLSAMPLEREF As String
    Public Property DRILLREMRK As String
    Public Property ROCKTYPE As String
    Public Property TEXTURE As String
    Public Property COLOR As String
    ''' <summary>
    ''' Bracketed because Structure is a VB keyword. The column name "STRUCTURE" stays an ordinary
    ''' string, and after a dot, as in JObj.structure, no brackets are needed.
    ''' </summary>
    Public Property [STRUCTURE] As String
    Public Property HARDNESS As String
    Public Property CEMENTATIO As String
    Public Property DIAGENESIS As String
    Public Property CALCAREOUS As String
    Public Property CLASSIFICA As String
    Public Property TRIVIALNAM As String
    Public Property ROCKSYMBOL As String
    Public Property SORTING As String
    Public Property ROUNDING As String
    Public Property REMARKS As String
    Public Property GRAINSHAPE As String
    Public Property MINORCOMPS As String
    Public Property ANALYSES As String
    Public Property MINERALS As String
    Public Property FOSSILS As String
    Public Property OLDCOLOR As String
    Public Property MUNSELLCOLOR As String
    Public Property TOTALDESCR As String
    Public Property OTHERDESCR As String
    ''' <summary>
    ''' SAMPLETYPE is numeric, unlike the descriptive text fields around it, and goes through CLng
    ''' in JupiterObj.
    ''' </summary>
    Public Property SAMPLETYPE As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Owning borehole. The Guid constructor needs it non-Nothing to reach JupiterDataSet and GUID,
    ''' while Load, UpdateRow and JupiterObj do not touch it.
    ''' </summary>
    Public Borehole As Borehole

    ''' <summary>
    ''' Creates a sample with no row, so DataRow must be assigned before UpdateRow or JupiterObj.
    ''' Without it, UpdateRow ends in a message box and JupiterObj throws to the caller.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(Borehole As Borehole, DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            ' The same row object stays attached, so later UpdateRow calls change the table's row
            ' in place.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            ' A failure here shows in a message box and still yields a constructed sample; since
            ' Load catches its own errors, that sample may be only partly filled.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new sample for Borehole with the given GUID. The order matters: the row must exist
    ''' before Load and UpdateRow, and the GUIDs must be set after Load or Load would overwrite
    ''' them. Rows.Add comes last so the table receives a row whose columns are already filled.
    ''' </summary>
    Public Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("LithSamp")
            ' NewRow returns a detached row with the table's columns and defaults; it is not part
            ' of the table yet.
            DataRow = Me.Borehole.JupiterDataSet.LithSampDataTab.NewRow
            Load(DataRow)
            ' Links the sample to its borehole by the borehole's GUID, replacing the value Load
            ' took from the empty row.
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid
            ' Copies all 49 properties, including the two new GUIDs, into the detached row. Its
            ' own errors stay inside it, so Rows.Add still runs after a failed copy.
            UpdateRow()
            ' Rows.Add attaches the row. If it throws, for instance because the row breaks a table
            ' constraint, the message box shows it and the sample still holds an unattached row.
            Me.Borehole.JupiterDataSet.LithSampDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the 49 columns by name in declaration order. Any exception, such as a column absent
    ''' from the table or a value that cannot be converted to the property type, ends the reading
    ''' there. Properties before it are set, the ones after keep 0, Nothing or their date default,
    ''' and only a message box reports it.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            SAMPLENO = Utilities.Strings.nz(DataRow("SAMPLENO"), -999)
            BAGNO = Utilities.Strings.nz(DataRow("BAGNO"), -999)
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            ' SAMPLEDEP, SAMPLETOP and SAMPLEBOTTOM share the -999 second argument used for TOP
            ' and BOTTOM, and UpdateRow passes the same numbers for them.
            SAMPLEDEP = Utilities.Strings.nz(DataRow("SAMPLEDEP"), -999)
            SAMPLETOP = Utilities.Strings.nz(DataRow("SAMPLETOP"), -999)
            SAMPLEBOTTOM = Utilities.Strings.nz(DataRow("SAMPLEBOTTOM"), -999)
            SAMPLEKEPT = Utilities.Strings.nz(DataRow("SAMPLEKEPT"), "")
            DEPESTIM = Utilities.Strings.nz(DataRow("DEPESTIM"), "")
            DRILLCOLOR = Utilities.Strings.nz(DataRow("DRILLCOLOR"), "")
            DRILLROCKT = Utilities.Strings.nz(DataRow("DRILLROCKT"), "")
            DRILLCOLSB = Utilities.Strings.nz(DataRow("DRILLCOLSB"), "")
            DRILLDESCR = Utilities.Strings.nz(DataRow("DRILLDESCR"), "")
            DRILLBAGNO = Utilities.Strings.nz(DataRow("DRILLBAGNO"), -999)
            DRILLSAMPLEREF = Utilities.Strings.nz(DataRow("DRILLSAMPLEREF"), "")
            DRILLREMRK = Utilities.Strings.nz(DataRow("DRILLREMRK"), "")
            ROCKTYPE = Utilities.Strings.nz(DataRow("ROCKTYPE"), "")
            TEXTURE = Utilities.Strings.nz(DataRow("TEXTURE"), "")
            COLOR = Utilities.Strings.nz(DataRow("COLOR"), "")
            [STRUCTURE] = Utilities.Strings.nz(DataRow("STRUCTURE"), "")
            HARDNESS = Utilities.Strings.nz(DataRow("HARDNESS"), "")
            CEMENTATIO = Utilities.Strings.nz(DataRow("CEMENTATIO"), "")
            DIAGENESIS = Utilities.Strings.nz(DataRow("DIAGENESIS"), "")
            CALCAREOUS = Utilities.Strings.nz(DataRow("CALCAREOUS"), "")
            CLASSIFICA = Utilities.Strings.nz(DataRow("CLASSIFICA"), "")
            TRIVIALNAM = Utilities.Strings.nz(DataRow("TRIVIALNAM"), "")
            ROCKSYMBOL = Utilities.Strings.nz(DataRow("ROCKSYMBOL"), "")
            SORTING = Utilities.Strings.nz(DataRow("SORTING"), "")
            ROUNDING = Utilities.Strings.nz(DataRow("ROUNDING"), "")
            REMARKS = Utilities.Strings.nz(DataRow("REMARKS"), "")
            GRAINSHAPE = Utilities.Strings.nz(DataRow("GRAINSHAPE"), "")
            MINORCOMPS = Utilities.Strings.nz(DataRow("MINORCOMPS"), "")
            ANALYSES = Utilities.Strings.nz(DataRow("ANALYSES"), "")
            MINERALS = Utilities.Strings.nz(DataRow("MINERALS"), "")
            FOSSILS = Utilities.Strings.nz(DataRow("FOSSILS"), "")
            OLDCOLOR = Utilities.Strings.nz(DataRow("OLDCOLOR"), "")
            MUNSELLCOLOR = Utilities.Strings.nz(DataRow("MUNSELLCOLOR"), "")
            TOTALDESCR = Utilities.Strings.nz(DataRow("TOTALDESCR"), "")
            OTHERDESCR = Utilities.Strings.nz(DataRow("OTHERDESCR"), "")
            SAMPLETYPE = Utilities.Strings.nz(DataRow("SAMPLETYPE"), -999)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Load, with the same 49 columns and the same second arguments. If one write fails,
    ''' the columns before it already hold new values and the rest keep the old ones, so the row can
    ''' be left half updated.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("SAMPLENO") = Utilities.Strings.nulv(SAMPLENO, -999)
            DataRow("BAGNO") = Utilities.Strings.nulv(BAGNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("SAMPLEDEP") = Utilities.Strings.nulv(SAMPLEDEP, -999)
            DataRow("SAMPLETOP") = Utilities.Strings.nulv(SAMPLETOP, -999)
            DataRow("SAMPLEBOTTOM") = Utilities.Strings.nulv(SAMPLEBOTTOM, -999)
            DataRow("SAMPLEKEPT") = Utilities.Strings.nulv(SAMPLEKEPT, "")
            DataRow("DEPESTIM") = Utilities.Strings.nulv(DEPESTIM, "")
            DataRow("DRILLCOLOR") = Utilities.Strings.nulv(DRILLCOLOR, "")
            DataRow("DRILLROCKT") = Utilities.Strings.nulv(DRILLROCKT, "")
            DataRow("DRILLCOLSB") = Utilities.Strings.nulv(DRILLCOLSB, "")
            DataRow("DRILLDESCR") = Utilities.Strings.nulv(DRILLDESCR, "")
            DataRow("DRILLBAGNO") = Utilities.Strings.nulv(DRILLBAGNO, -999)
            DataRow("DRILLSAMPLEREF") = Utilities.Strings.nulv(DRILLSAMPLEREF, "")
            DataRow("DRILLREMRK") = Utilities.Strings.nulv(DRILLREMRK, "")
            DataRow("ROCKTYPE") = Utilities.Strings.nulv(ROCKTYPE, "")
            DataRow("TEXTURE") = Utilities.Strings.nulv(TEXTURE, "")
            DataRow("COLOR") = Utilities.Strings.nulv(COLOR, "")
            DataRow("STRUCTURE") = Utilities.Strings.nulv([STRUCTURE], "")
            DataRow("HARDNESS") = Utilities.Strings.nulv(HARDNESS, "")
            DataRow("CEMENTATIO") = Utilities.Strings.nulv(CEMENTATIO, "")
            DataRow("DIAGENESIS") = Utilities.Strings.nulv(DIAGENESIS, "")
            DataRow("CALCAREOUS") = Utilities.Strings.nulv(CALCAREOUS, "")
            DataRow("CLASSIFICA") = Utilities.Strings.nulv(CLASSIFICA, "")
            DataRow("TRIVIALNAM") = Utilities.Strings.nulv(TRIVIALNAM, "")
            DataRow("ROCKSYMBOL") = Utilities.Strings.nulv(ROCKSYMBOL, "")
            DataRow("SORTING") = Utilities.Strings.nulv(SORTING, "")
            DataRow("ROUNDING") = Utilities.Strings.nulv(ROUNDING, "")
            DataRow("REMARKS") = Utilities.Strings.nulv(REMARKS, "")
            DataRow("GRAINSHAPE") = Utilities.Strings.nulv(GRAINSHAPE, "")
            DataRow("MINORCOMPS") = Utilities.Strings.nulv(MINORCOMPS, "")
            DataRow("ANALYSES") = Utilities.Strings.nulv(ANALYSES, "")
            DataRow("MINERALS") = Utilities.Strings.nulv(MINERALS, "")
            DataRow("FOSSILS") = Utilities.Strings.nulv(FOSSILS, "")
            DataRow("OLDCOLOR") = Utilities.Strings.nulv(OLDCOLOR, "")
            DataRow("MUNSELLCOLOR") = Utilities.Strings.nulv(MUNSELLCOLOR, "")
            DataRow("TOTALDESCR") = Utilities.Strings.nulv(TOTALDESCR, "")
            DataRow("OTHERDESCR") = Utilities.Strings.nulv(OTHERDESCR, "")
            DataRow("SAMPLETYPE") = Utilities.Strings.nulv(SAMPLETYPE, -999)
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
    Public Function JupiterObj() As PCJupiterXLProd.lithsamp
        ' Outside the Try: with no row attached, DataRow.Table throws to the caller, while every
        ' failure inside the Try yields Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.lithsamp
        Try
            ' GUIDs travel as text in Guid.ToString's 36-character hyphenated form.
            If Table.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
            ' Everything after Then on this single line is conditional, so boreholeidSpecified is
            ' True only when a value was copied. CLng rounds half to even: 9.5 gives 10 and 8.5
            ' gives 8.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CLng(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CLng(DataRow("SAMPLEID")) : JObj.sampleidSpecified = True
            If Table.Columns.Contains("SAMPLENO") AndAlso Not IsDBNull(DataRow("SAMPLENO")) Then JObj.sampleno = CLng(DataRow("SAMPLENO"))
            ' bagno, like sampleid, drillbagno and sampletype, is converted with CLng and flagged
            ' as Specified in the same statement.
            If Table.Columns.Contains("BAGNO") AndAlso Not IsDBNull(DataRow("BAGNO")) Then JObj.bagno = CLng(DataRow("BAGNO")) : JObj.bagnoSpecified = True
            ' CDbl accepts numbers as they are; text that is not a number throws, and the record
            ' is lost through the catch below.
            If Table.Columns.Contains("TOP") AndAlso Not IsDBNull(DataRow("TOP")) Then JObj.top = CDbl(DataRow("TOP"))
            If Table.Columns.Contains("BOTTOM") AndAlso Not IsDBNull(DataRow("BOTTOM")) Then JObj.bottom = CDbl(DataRow("BOTTOM")) : JObj.bottomSpecified = True
            ' The three sample depths each set their own Specified flag, so any of them can be
            ' present without the others.
            If Table.Columns.Contains("SAMPLEDEP") AndAlso Not IsDBNull(DataRow("SAMPLEDEP")) Then JObj.sampledep = CDbl(DataRow("SAMPLEDEP")) : JObj.sampledepSpecified = True
            If Table.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP")) Then JObj.sampletop = CDbl(DataRow("SAMPLETOP")) : JObj.sampletopSpecified = True
            If Table.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM")) Then JObj.samplebottom = CDbl(DataRow("SAMPLEBOTTOM")) : JObj.samplebottomSpecified = True
            ' From here the text columns are trimmed at both ends, so "  SAND " is sent as "SAND";
            ' inner spaces stay.
            If Table.Columns.Contains("SAMPLEKEPT") AndAlso Not IsDBNull(DataRow("SAMPLEKEPT")) Then JObj.samplekept = Trim(DataRow("SAMPLEKEPT"))
            If Table.Columns.Contains("DEPESTIM") AndAlso Not IsDBNull(DataRow("DEPESTIM")) Then JObj.depestim = Trim(DataRow("DEPESTIM"))
            If Table.Columns.Contains("DRILLCOLOR") AndAlso Not IsDBNull(DataRow("DRILLCOLOR")) Then JObj.drillcolor = Trim(DataRow("DRILLCOLOR"))
            If Table.Columns.Contains("DRILLROCKT") AndAlso Not IsDBNull(DataRow("DRILLROCKT")) Then JObj.drillrockt = Trim(DataRow("DRILLROCKT"))
            If Table.Columns.Contains("DRILLCOLSB") AndAlso Not IsDBNull(DataRow("DRILLCOLSB")) Then JObj.drillcolsb = Trim(DataRow("DRILLCOLSB"))
            If Table.Columns.Contains("DRILLDESCR") AndAlso Not IsDBNull(DataRow("DRILLDESCR")) Then JObj.drilldescr = Trim(DataRow("DRILLDESCR"))
            If Table.Columns.Contains("DRILLBAGNO") AndAlso Not IsDBNull(DataRow("DRILLBAGNO")) Then JObj.drillbagno = CLng(DataRow("DRILLBAGNO")) : JObj.drillbagnoSpecified = True
            If Table.Columns.Contains("DRILLSAMPLEREF") AndAlso Not IsDBNull(DataRow("DRILLSAMPLEREF")) Then JObj.drillsampleref = Trim(DataRow("DRILLSAMPLEREF"))
            If Table.Columns.Contains("DRILLREMRK") AndAlso Not IsDBNull(DataRow("DRILLREMRK")) Then JObj.drillremrk = Trim(DataRow("DRILLREMRK"))
            If Table.Columns.Contains("ROCKTYPE") AndAlso Not IsDBNull(DataRow("ROCKTYPE")) Then JObj.rocktype = Trim(DataRow("ROCKTYPE"))
            If Table.Columns.Contains("TEXTURE") AndAlso Not IsDBNull(DataRow("TEXTURE")) Then JObj.texture = Trim(DataRow("TEXTURE"))
            If Table.Columns.Contains("COLOR") AndAlso Not IsDBNull(DataRow("COLOR")) Then JObj.color = Trim(DataRow("COLOR"))
            If Table.Columns.Contains("STRUCTURE") AndAlso Not IsDBNull(DataRow("STRUCTURE")) Then JObj.structure = Trim(DataRow("STRUCTURE"))
            If Table.Columns.Contains("HARDNESS") AndAlso Not IsDBNull(DataRow("HARDNESS")) Then JObj.hardness = Trim(DataRow("HARDNESS"))
            If Table.Columns.Contains("CEMENTATIO") AndAlso Not IsDBNull(DataRow("CEMENTATIO")) Then JObj.cementatio = Trim(DataRow("CEMENTATIO"))
            If Table.Columns.Contains("DIAGENESIS") AndAlso Not IsDBNull(DataRow("DIAGENESIS")) Then JObj.diagenesis = Trim(DataRow("DIAGENESIS"))
            If Table.Columns.Contains("CALCAREOUS") AndAlso Not IsDBNull(DataRow("CALCAREOUS")) Then JObj.calcareous = Trim(DataRow("CALCAREOUS"))
            If Table.Columns.Contains("CLASSIFICA") AndAlso Not IsDBNull(DataRow("CLASSIFICA")) Then JObj.classifica = Trim(DataRow("CLASSIFICA"))
            If Table.Columns.Contains("TRIVIALNAM") AndAlso Not IsDBNull(DataRow("TRIVIALNAM")) Then JObj.trivialnam = Trim(DataRow("TRIVIALNAM"))
            If Table.Columns.Contains("ROCKSYMBOL") AndAlso Not IsDBNull(DataRow("ROCKSYMBOL")) Then JObj.rocksymbol = Trim(DataRow("ROCKSYMBOL"))
            If Table.Columns.Contains("SORTING") AndAlso Not IsDBNull(DataRow("SORTING")) Then JObj.sorting = Trim(DataRow("SORTING"))
            If Table.Columns.Contains("ROUNDING") AndAlso Not IsDBNull(DataRow("ROUNDING")) Then JObj.rounding = Trim(DataRow("ROUNDING"))
            If Table.Columns.Contains("REMARKS") AndAlso Not IsDBNull(DataRow("REMARKS")) Then JObj.remarks = Trim(DataRow("REMARKS"))
            If Table.Columns.Contains("GRAINSHAPE") AndAlso Not IsDBNull(DataRow("GRAINSHAPE")) Then JObj.grainshape = Trim(DataRow("GRAINSHAPE"))
            If Table.Columns.Contains("MINORCOMPS") AndAlso Not IsDBNull(DataRow("MINORCOMPS")) Then JObj.minorcomps = Trim(DataRow("MINORCOMPS"))
            If Table.Columns.Contains("ANALYSES") AndAlso Not IsDBNull(DataRow("ANALYSES")) Then JObj.analyses = Trim(DataRow("ANALYSES"))
            If Table.Columns.Contains("MINERALS") AndAlso Not IsDBNull(DataRow("MINERALS")) Then JObj.minerals = Trim(DataRow("MINERALS"))
            If Table.Columns.Contains("FOSSILS") AndAlso Not IsDBNull(DataRow("FOSSILS")) Then JObj.fossils = Trim(DataRow("FOSSILS"))
            If Table.Columns.Contains("OLDCOLOR") AndAlso Not IsDBNull(DataRow("OLDCOLOR")) Then JObj.oldcolor = Trim(DataRow("OLDCOLOR"))
            If Table.Columns.Contains("MUNSELLCOLOR") AndAlso Not IsDBNull(DataRow("MUNSELLCOLOR")) Then JObj.munsellcolor = Trim(DataRow("MUNSELLCOLOR"))
            If Table.Columns.Contains("TOTALDESCR") AndAlso Not IsDBNull(DataRow("TOTALDESCR")) Then JObj.totaldescr = Trim(DataRow("TOTALDESCR"))
            If Table.Columns.Contains("OTHERDESCR") AndAlso Not IsDBNull(DataRow("OTHERDESCR")) Then JObj.otherdescr = Trim(DataRow("OTHERDESCR"))
            ' A SAMPLETYPE beyond Long's range raises OverflowException, which the catch turns
            ' into Nothing.
            If Table.Columns.Contains("SAMPLETYPE") AndAlso Not IsDBNull(DataRow("SAMPLETYPE")) Then JObj.sampletype = CLng(DataRow("SAMPLETYPE")) : JObj.sampletypeSpecified = True
            ' CDate keeps a Date as it is; text it cannot parse throws and ends the method with
            ' Nothing.
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            ' Reached only after every column line has run without an exception.
            Return JObj
        Catch ex As Exception
            ' No partial record is returned: one bad column anywhere discards all the others, and
            ' the caller is not told which column failed.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns a closure over Guid for use with List(Of LithSamp).Find, FindAll or Exists.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of LithSamp)
        ' Exact Guid equality; Guid.Empty matches every sample whose GUID was never set.
        Return Function(LithSamp2 As LithSamp) LithSamp2.GUID = Guid
    End Function

    ' Both depths within 0.015 of the stored TOP and BOTTOM.
    Public Shared Function FindByTopBottom(ByVal Top As Double, ByVal Bottom As Double) As Predicate(Of LithSamp)
        ' Both conditions must hold. Searching for 2.0 and 3.0 matches a sample at 2.01 and 2.99
        ' but not one at 2.01 and 3.02, since a difference of 0.015 or more on either depth fails.
        ' With List(Of LithSamp).Find, the first match in list order is returned.
        Return Function(LithSamp2 As LithSamp) Math.Abs(LithSamp2.TOP - Top) < 0.015 AndAlso Math.Abs(LithSamp2.BOTTOM - Bottom) < 0.015
    End Function

End Class
