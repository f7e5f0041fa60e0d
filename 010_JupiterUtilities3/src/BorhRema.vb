' Keeps a borehole remark as typed properties alongside the DataRow they came from and the owning
' Borehole. Load runs once, from the constructor. After that, the properties and the row drift
' apart until UpdateRow is called, and since JupiterObj reads only the row, a record built before
' UpdateRow carries the old values. Load and UpdateRow pair each column with the same default:
' -999 for numbers, an empty string for text, Guid.Empty for GUIDs and #1/1/1900# for dates.
' FindByGuid and FindByNo give predicates for searching lists of remarks.
Option Compare Text

''' <summary>
''' One remark on a borehole (Jupiter table BORHREMA), wrapped like Screen: the properties mirror
''' the row, UpdateRow writes them back and JupiterObj builds the service record.
''' </summary>
Partial Public Class BorhRema
    Inherits JupiterObject

    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property REMARK As String
    Public Property REMARKNO As Long
    Public Property REMARKTYPE As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Parent borehole handed to the constructor; nothing in this class reads it again.
    ''' </summary>
    Public Borehole As Borehole

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Errors are caught and shown with MsgBox, so a failed construction still returns an object,
    ''' possibly with DataRow set but the properties not loaded.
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

    Private Sub Load(DataRow As DataRow)
        Try
            ' Load stops at the first column that throws and leaves that property and every later
            ' one at its previous value; for a new object those are the type defaults, such as 0
            ' and Nothing.
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            REMARKNO = Utilities.Strings.nz(DataRow("REMARKNO"), -999)
            REMARKTYPE = Utilities.Strings.nz(DataRow("REMARKTYPE"), "")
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
            ' Every column is written unconditionally, so the row's table must hold all eleven or
            ' the Catch fires at the first one absent. Each column uses the same default value as
            ' in Load, so keep the two lists in step when adding or changing a column.
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("REMARKNO") = Utilities.Strings.nulv(REMARKNO, -999)
            DataRow("REMARKTYPE") = Utilities.Strings.nulv(REMARKTYPE, "")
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
    Public Function JupiterObj() As PCJupiterXLProd.borhrema
        ' Read before the Try, so a DataRow of Nothing throws to the caller instead of returning
        ' Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.borhrema
        Try
            ' GUIDs go over as their string form via ToString, text is passed through Trim, and
            ' numbers and dates are converted with CInt and CDate.
            If Table.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
            ' CInt narrows the Long column value to Int32, so an ID above 2,147,483,647 overflows
            ' and the whole record comes back as Nothing.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CInt(DataRow("BOREHOLEID"))
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("REMARKNO") AndAlso Not IsDBNull(DataRow("REMARKNO")) Then JObj.remarkno = CInt(DataRow("REMARKNO"))
            If Table.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(DataRow("REMARKTYPE")) Then JObj.remarktype = Trim(DataRow("REMARKTYPE"))
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE"))
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE"))
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of BorhRema)
        ' Exact Guid equality; the returned Predicate suits List(Of BorhRema).Find, FindAll and
        ' similar calls.
        Return Function(BorhRema2 As BorhRema) BorhRema2.GUID = Guid
    End Function

    Public Shared Function FindByNo(ByVal RemarkType As String, ByVal RemarkNo As Integer) As Predicate(Of BorhRema)
        ' Option Compare Text makes the REMARKTYPE test case-insensitive, so a RemarkType of "abc"
        ' matches a stored "ABC". RemarkNo widens from Integer to compare with the Long REMARKNO.
        Return Function(BorhRema2 As BorhRema) BorhRema2.REMARKTYPE = RemarkType AndAlso BorhRema2.REMARKNO = RemarkNo
    End Function

End Class
