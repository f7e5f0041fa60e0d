' Keeps one drilled-diameter interval of a borehole as typed properties over a DataRow, and
' converts that row into the service record. An existing row is adopted and read by Load; a new
' interval gets a fresh row in BorhDiamDataTab that is loaded, given the borehole's GUID and the
' supplied GUID, written by UpdateRow and then added to the table. UpdateRow is the only way
' property edits reach the row, so it has to precede JupiterObj. FindByGuid and FindByTop produce
' predicates for searching a list of intervals. Errors in the constructors, Load and UpdateRow
' appear in a message box and are not rethrown.
Option Compare Text

''' <summary>
''' One drilled diameter interval of a borehole (Jupiter table BORHDIAM), wrapped like Screen.
''' </summary>
Partial Public Class BorhDiam
    Inherits JupiterObject

    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property DIAMETERID As Long
    Public Property DIAMETERNO As Long
    Public Property TOP As Double
    Public Property BOTTOM As Double
    Public Property DIAMETER As Double
    Public Property UNIT As String
    Public Property DIAMETERMM As Long
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Owning borehole; the creating constructor needs it set, since it reads its JupiterDataSet
    ''' and GUID.
    ''' </summary>
    Public Borehole As Borehole

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Stores the caller's row by reference, so UpdateRow edits that row in place.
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
    ''' The row comes from NewRow detached, goes through Load, gets both GUIDs and then all
    ''' properties written by UpdateRow, and is added to the table last, so it arrives there already
    ''' filled.
    ''' </summary>
    Public Sub New(Borehole As Borehole, JupiterGuid As Guid)
        Try
            Me.Borehole = Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("BorhDiam")
            DataRow = Me.Borehole.JupiterDataSet.BorhDiamDataTab.NewRow
            Load(DataRow)
            GUID_BOREHOLE = Me.Borehole.GUID
            GUID = JupiterGuid
            UpdateRow()
            Me.Borehole.JupiterDataSet.BorhDiamDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers fall back to -999, text to an empty string, GUIDs to Guid.Empty and dates to
    ''' 1/1/1900. A missing column throws and skips the rest, so with no UNIT column DIAMETER is
    ''' read but DIAMETERMM stays 0.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            DIAMETERID = Utilities.Strings.nz(DataRow("DIAMETERID"), -999)
            DIAMETERNO = Utilities.Strings.nz(DataRow("DIAMETERNO"), -999)
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            DIAMETER = Utilities.Strings.nz(DataRow("DIAMETER"), -999)
            UNIT = Utilities.Strings.nz(DataRow("UNIT"), "")
            DIAMETERMM = Utilities.Strings.nz(DataRow("DIAMETERMM"), -999)
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the properties back in Load's order with Load's fallbacks; the first failing column
    ''' stops the writes after it.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("DIAMETERID") = Utilities.Strings.nulv(DIAMETERID, -999)
            DataRow("DIAMETERNO") = Utilities.Strings.nulv(DIAMETERNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("DIAMETER") = Utilities.Strings.nulv(DIAMETER, -999)
            DataRow("UNIT") = Utilities.Strings.nulv(UNIT, "")
            DataRow("DIAMETERMM") = Utilities.Strings.nulv(DIAMETERMM, -999)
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
    Public Function JupiterObj() As PCJupiterXLProd.borhdiam
        ' Outside the Try: if DataRow is Nothing this throws to the caller instead of returning
        ' Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.borhdiam
        Try
            If Table.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CLng(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            ' XmlSerializer emits an optional value member only when its Specified flag is True,
            ' which is why values such as diameterid set that flag as well.
            If Table.Columns.Contains("DIAMETERID") AndAlso Not IsDBNull(DataRow("DIAMETERID")) Then JObj.diameterid = CLng(DataRow("DIAMETERID")) : JObj.diameteridSpecified = True
            If Table.Columns.Contains("DIAMETERNO") AndAlso Not IsDBNull(DataRow("DIAMETERNO")) Then JObj.diameterno = CLng(DataRow("DIAMETERNO"))
            ' Depths and the diameter are converted with CDec, so the record gets Decimal values
            ' while the properties hold Double.
            If Table.Columns.Contains("TOP") AndAlso Not IsDBNull(DataRow("TOP")) Then JObj.top = CDec(DataRow("TOP"))
            If Table.Columns.Contains("BOTTOM") AndAlso Not IsDBNull(DataRow("BOTTOM")) Then JObj.bottom = CDec(DataRow("BOTTOM")) : JObj.bottomSpecified = True
            If Table.Columns.Contains("DIAMETER") AndAlso Not IsDBNull(DataRow("DIAMETER")) Then JObj.diameter = CDec(DataRow("DIAMETER")) : JObj.diameterSpecified = True
            ' Unit text is trimmed of surrounding spaces.
            If Table.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT")) Then JObj.unit = Trim(DataRow("UNIT"))
            If Table.Columns.Contains("DIAMETERMM") AndAlso Not IsDBNull(DataRow("DIAMETERMM")) Then JObj.diametermm = CLng(DataRow("DIAMETERMM")) : JObj.diametermmSpecified = True
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            ' Returned when any conversion fails, such as CDec on a value beyond Decimal's range.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Predicate for List(Of BorhDiam).Find or FindAll that matches the interval's own GUID.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of BorhDiam)
        Return Function(BorhDiam2 As BorhDiam) BorhDiam2.GUID = Guid
    End Function

    ' Within 0.015 either side, as Grout.FindByTop, so rounding in stored depths does not defeat the search.
    Public Shared Function FindByTop(ByVal Top As Double) As Predicate(Of BorhDiam)
        ' Example: FindByTop(12.0) matches an interval with TOP 11.99, a difference of 0.01, but
        ' not one with TOP 12.02.
        Return Function(BorhDiam2 As BorhDiam) Math.Abs(BorhDiam2.TOP - Top) < 0.015
    End Function

End Class
