' Wraps one casing DataRow of a borehole in typed properties that are kept in step with the row.
' An existing row comes in through the two-argument constructor. A new row comes from the
' Borehole-only or GUID constructor, which builds a row in the borehole's dataset, fills it and
' adds it to the casing table. Load copies columns to properties and UpdateRow copies them back;
' because JupiterObj reads the row alone, UpdateRow must run before JupiterObj whenever properties
' have changed. The Find functions return predicates on GUID, string number and, with a small
' tolerance, top or bottom depth.
Option Compare Text

''' <summary>
''' One casing string of a borehole (Jupiter table CASING), wrapped like Screen.
''' </summary>
Partial Public Class Casing
    Inherits JupiterObject

    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property UNIT As String
    Public Property DIAMETERMM As Long
    Public Property MATERIAL As String
    Public Property STRENGTH As Long
    Public Property FITTING As String
    Public Property WALLTHICKN As Long
    Public Property CASINGID As Long
    Public Property CASINGNO As Long
    Public Property STRINGNO As Long
    ''' <summary>
    ''' Depths searched by FindByTop and FindByBottom with a tolerance instead of exact equality.
    ''' </summary>
    Public Property TOP As Double
    Public Property BOTTOM As Double
    Public Property DIAMETER As Double
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Parent borehole; the new-row constructor needs it set, because it takes both the dataset and
    ''' the parent GUID from it.
    ''' </summary>
    Public Borehole As Borehole

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row without adding it anywhere; the row's place in its table stays with
    ''' the caller.
    ''' </summary>
    Public Sub New(Borehole As Borehole, DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new casing row under Borehole with JupiterGuid as its GUID and adds it to the
    ''' casing table. Errors are shown with MsgBox and leave the object partly built, possibly
    ''' holding a row that was never added.
    ''' </summary>
    Public Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            ' Runs before CasingDataTab is touched, so whatever LoadEmpty prepares for the casing
            ' table is done before NewRow is taken from it.
            Me.Borehole.JupiterDataSet.LoadEmpty("Casing")
            DataRow = Me.Borehole.JupiterDataSet.CasingDataTab.NewRow
            ' Load runs on the fresh row first, so every property starts from that row's values
            ' and UpdateRow below writes those back rather than the properties' type defaults.
            Load(DataRow)
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid
            ' The row is filled before Rows.Add, so it enters the table already carrying its own
            ' GUID and the parent's GUID.
            UpdateRow()
            Me.Borehole.JupiterDataSet.CasingDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A new casing row under the borehole, with a new GUID.
    ''' </summary>
    Public Sub New(Borehole As Borehole)
        ' Each call gets a fresh random GUID from Guid.NewGuid and hands it to the GUID
        ' constructor above.
        Me.New(Borehole, System.Guid.NewGuid)
    End Sub

    Private Sub Load(DataRow As DataRow)
        Try
            ' Load stops at the first failing column, and the remaining properties keep whatever
            ' values they had before.
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            UNIT = Utilities.Strings.nz(DataRow("UNIT"), "")
            DIAMETERMM = Utilities.Strings.nz(DataRow("DIAMETERMM"), -999)
            MATERIAL = Utilities.Strings.nz(DataRow("MATERIAL"), "")
            STRENGTH = Utilities.Strings.nz(DataRow("STRENGTH"), -999)
            FITTING = Utilities.Strings.nz(DataRow("FITTING"), "")
            WALLTHICKN = Utilities.Strings.nz(DataRow("WALLTHICKN"), -999)
            CASINGID = Utilities.Strings.nz(DataRow("CASINGID"), -999)
            CASINGNO = Utilities.Strings.nz(DataRow("CASINGNO"), -999)
            STRINGNO = Utilities.Strings.nz(DataRow("STRINGNO"), -999)
            ' TOP, BOTTOM and DIAMETER are Double but take the same -999 default argument as the
            ' Long columns.
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            DIAMETER = Utilities.Strings.nz(DataRow("DIAMETER"), -999)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            ' Writes all twenty columns, each with the same default value Load uses for it. A
            ' column missing from the table raises at that point, and the columns after it are
            ' left unwritten.
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("UNIT") = Utilities.Strings.nulv(UNIT, "")
            DataRow("DIAMETERMM") = Utilities.Strings.nulv(DIAMETERMM, -999)
            DataRow("MATERIAL") = Utilities.Strings.nulv(MATERIAL, "")
            DataRow("STRENGTH") = Utilities.Strings.nulv(STRENGTH, -999)
            DataRow("FITTING") = Utilities.Strings.nulv(FITTING, "")
            DataRow("WALLTHICKN") = Utilities.Strings.nulv(WALLTHICKN, -999)
            DataRow("CASINGID") = Utilities.Strings.nulv(CASINGID, -999)
            DataRow("CASINGNO") = Utilities.Strings.nulv(CASINGNO, -999)
            DataRow("STRINGNO") = Utilities.Strings.nulv(STRINGNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("DIAMETER") = Utilities.Strings.nulv(DIAMETER, -999)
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
    Public Function JupiterObj() As PCJupiterXLProd.casing
        ' Read outside the Try, so a DataRow of Nothing throws to the caller rather than yielding
        ' Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.casing
        Try
            If Table.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
            ' The colon keeps the Specified assignment inside the single-line If, so a flag
            ' becomes True only when its value was actually copied.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CLng(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT")) Then JObj.unit = Trim(DataRow("UNIT"))
            ' CLng rounds a fractional value half to even, so 12.5 is sent as 12 and 13.5 as 14; a
            ' value outside the Long range throws and the record becomes Nothing.
            If Table.Columns.Contains("DIAMETERMM") AndAlso Not IsDBNull(DataRow("DIAMETERMM")) Then JObj.diametermm = CLng(DataRow("DIAMETERMM")) : JObj.diametermmSpecified = True
            If Table.Columns.Contains("MATERIAL") AndAlso Not IsDBNull(DataRow("MATERIAL")) Then JObj.material = Trim(DataRow("MATERIAL"))
            If Table.Columns.Contains("STRENGTH") AndAlso Not IsDBNull(DataRow("STRENGTH")) Then JObj.strength = CLng(DataRow("STRENGTH")) : JObj.strengthSpecified = True
            If Table.Columns.Contains("FITTING") AndAlso Not IsDBNull(DataRow("FITTING")) Then JObj.fitting = Trim(DataRow("FITTING"))
            If Table.Columns.Contains("WALLTHICKN") AndAlso Not IsDBNull(DataRow("WALLTHICKN")) Then JObj.wallthickn = CLng(DataRow("WALLTHICKN")) : JObj.wallthicknSpecified = True
            If Table.Columns.Contains("CASINGID") AndAlso Not IsDBNull(DataRow("CASINGID")) Then JObj.casingid = CLng(DataRow("CASINGID")) : JObj.casingidSpecified = True
            If Table.Columns.Contains("CASINGNO") AndAlso Not IsDBNull(DataRow("CASINGNO")) Then JObj.casingno = CLng(DataRow("CASINGNO"))
            If Table.Columns.Contains("STRINGNO") AndAlso Not IsDBNull(DataRow("STRINGNO")) Then JObj.stringno = CLng(DataRow("STRINGNO")) : JObj.stringnoSpecified = True
            If Table.Columns.Contains("TOP") AndAlso Not IsDBNull(DataRow("TOP")) Then JObj.top = CDbl(DataRow("TOP")) : JObj.topSpecified = True
            If Table.Columns.Contains("BOTTOM") AndAlso Not IsDBNull(DataRow("BOTTOM")) Then JObj.bottom = CDbl(DataRow("BOTTOM")) : JObj.bottomSpecified = True
            If Table.Columns.Contains("DIAMETER") AndAlso Not IsDBNull(DataRow("DIAMETER")) Then JObj.diameter = CDbl(DataRow("DIAMETER")) : JObj.diameterSpecified = True
            ' CDate accepts a Date or a date string the current culture can parse; anything else
            ' throws, and the function returns Nothing.
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of Casing)
        ' Exact GUID match, for List(Of Casing).Find and similar calls.
        Return Function(Casing2 As Casing) Casing2.GUID = Guid
    End Function

    ' Within 0.015 either side, as Grout.FindByTop, so rounding in stored depths does not defeat the search.
    Public Shared Function FindByTop(ByVal Top As Double) As Predicate(Of Casing)
        ' With Top 10.0, a casing at 10.01 (difference 0.01) matches and one at 10.02 (difference
        ' 0.02) does not. If two casings lie within 0.015 of the value, both match and Find
        ' returns the first.
        Return Function(Casing2 As Casing) Math.Abs(Casing2.TOP - Top) < 0.015
    End Function

    ' Within 0.015 either side, as Grout.FindByTop, so rounding in stored depths does not defeat the search.
    Public Shared Function FindByBottom(ByVal Bottom As Double) As Predicate(Of Casing)
        ' The window is open on both sides: with Bottom 25.0, both 24.99 and 25.01 match, while
        ' 24.98 does not.
        Return Function(Casing2 As Casing) Math.Abs(Casing2.BOTTOM - Bottom) < 0.015
    End Function

    Public Shared Function FindByStringNo(ByVal StringNo As Integer) As Predicate(Of Casing)
        ' StringNo widens from Integer to match the Long STRINGNO exactly; unlike the depth
        ' searches, there is no tolerance here.
        Return Function(Casing2 As Casing) Casing2.STRINGNO = StringNo
    End Function

End Class
