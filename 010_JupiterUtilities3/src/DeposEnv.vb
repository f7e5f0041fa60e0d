' Wraps one depositional-environment layer row: the constructor keeps the owning Borehole and the
' DataRow and lets Load copy the columns into typed properties. After properties change, UpdateRow
' pushes them into the same row. JupiterObj builds a PCJupiterXLProd.deposenv from that row and so
' sees only what UpdateRow has already written. Errors in the constructor, Load and UpdateRow end
' in a message box, while JupiterObj reports them by returning Nothing.
Option Compare Text

''' <summary>
''' One depositional-environment layer of a borehole (Jupiter table DEPOSENV), wrapped like Screen.
''' </summary>
Partial Public Class DeposEnv
    Inherits JupiterObject

    Public Property GUID_BOREHOLE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property GUID As Guid
    Public Property LAYERID As Long
    Public Property LAYERNO As Long
    Public Property TOP As Double
    Public Property BOTTOM As Double
    Public Property MAINFACIE1 As String
    Public Property MAINFACIE2 As String
    Public Property SUBFACIES As String
    Public Property RELIABILIT As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Kept for the caller; Load, UpdateRow and JupiterObj do not use it.
    ''' </summary>
    Public Borehole As Borehole

    ''' <summary>
    ''' No row is attached: UpdateRow then fails into a message box and JupiterObj throws on
    ''' DataRow.Table.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(Borehole As Borehole, DataRow As DataRow)
        Try
            Me.Borehole = Borehole
            ' The row is shared with its DataTable, so UpdateRow changes the table's data directly
            ' rather than a copy.
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads each of the sixteen columns by name into its property. An exception, for example
    ''' ArgumentException from a column name the table lacks, stops the remaining assignments.
    ''' Properties already read keep their values and the rest stay at defaults such as 0 or
    ''' Nothing.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_BOREHOLE = Utilities.Strings.ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            LAYERID = Utilities.Strings.nz(DataRow("LAYERID"), -999)
            LAYERNO = Utilities.Strings.nz(DataRow("LAYERNO"), -999)
            TOP = Utilities.Strings.nz(DataRow("TOP"), -999)
            BOTTOM = Utilities.Strings.nz(DataRow("BOTTOM"), -999)
            MAINFACIE1 = Utilities.Strings.nz(DataRow("MAINFACIE1"), "")
            MAINFACIE2 = Utilities.Strings.nz(DataRow("MAINFACIE2"), "")
            SUBFACIES = Utilities.Strings.nz(DataRow("SUBFACIES"), "")
            RELIABILIT = Utilities.Strings.nz(DataRow("RELIABILIT"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Load column for column. If a value is rejected part way, earlier columns are already
    ''' overwritten and the error appears only in a message box.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_BOREHOLE") = Utilities.Strings.nulv(GUID_BOREHOLE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("LAYERID") = Utilities.Strings.nulv(LAYERID, -999)
            DataRow("LAYERNO") = Utilities.Strings.nulv(LAYERNO, -999)
            DataRow("TOP") = Utilities.Strings.nulv(TOP, -999)
            DataRow("BOTTOM") = Utilities.Strings.nulv(BOTTOM, -999)
            DataRow("MAINFACIE1") = Utilities.Strings.nulv(MAINFACIE1, "")
            DataRow("MAINFACIE2") = Utilities.Strings.nulv(MAINFACIE2, "")
            DataRow("SUBFACIES") = Utilities.Strings.nulv(SUBFACIES, "")
            DataRow("RELIABILIT") = Utilities.Strings.nulv(RELIABILIT, "")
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
    Public Function JupiterObj() As PCJupiterXLProd.deposenv
        ' Evaluated before the Try, so with no row attached the NullReferenceException reaches the
        ' caller instead of turning into Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.deposenv
        Try
            ' Both GUIDs are sent as text in Guid.ToString's hyphenated 36-character form.
            If Table.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then JObj.guidBorehole = DataRow("GUID_BOREHOLE").ToString
            ' The Specified flag follows the colon on the same single-line If, so it turns True
            ' only together with a value. CLng rounds half to even: 7.5 gives 8 and 6.5 gives 6.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CLng(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("LAYERID") AndAlso Not IsDBNull(DataRow("LAYERID")) Then JObj.layerid = CLng(DataRow("LAYERID")) : JObj.layeridSpecified = True
            If Table.Columns.Contains("LAYERNO") AndAlso Not IsDBNull(DataRow("LAYERNO")) Then JObj.layerno = CLng(DataRow("LAYERNO"))
            ' TOP and BOTTOM are converted with CDbl; text that is not a number throws and the
            ' whole record is lost.
            If Table.Columns.Contains("TOP") AndAlso Not IsDBNull(DataRow("TOP")) Then JObj.top = CDbl(DataRow("TOP"))
            If Table.Columns.Contains("BOTTOM") AndAlso Not IsDBNull(DataRow("BOTTOM")) Then JObj.bottom = CDbl(DataRow("BOTTOM")) : JObj.bottomSpecified = True
            ' Facies texts are trimmed at both ends, so " X " arrives as "X".
            If Table.Columns.Contains("MAINFACIE1") AndAlso Not IsDBNull(DataRow("MAINFACIE1")) Then JObj.mainfacie1 = Trim(DataRow("MAINFACIE1"))
            If Table.Columns.Contains("MAINFACIE2") AndAlso Not IsDBNull(DataRow("MAINFACIE2")) Then JObj.mainfacie2 = Trim(DataRow("MAINFACIE2"))
            If Table.Columns.Contains("SUBFACIES") AndAlso Not IsDBNull(DataRow("SUBFACIES")) Then JObj.subfacies = Trim(DataRow("SUBFACIES"))
            If Table.Columns.Contains("RELIABILIT") AndAlso Not IsDBNull(DataRow("RELIABILIT")) Then JObj.reliabilit = Trim(DataRow("RELIABILIT"))
            ' CDate accepts a Date directly; text it cannot parse throws, and the catch below
            ' turns that into Nothing for the whole record.
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
