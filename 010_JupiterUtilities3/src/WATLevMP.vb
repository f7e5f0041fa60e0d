' Wraps one row of a water-level measuring point table so the program can read and edit it through
' typed properties and pass it to the Jupiter service. An object is built around a row that
' already exists, or around a new row added to the borehole's data set under a given GUID. Load
' copies the row into the properties and UpdateRow copies them back. JupiterObj builds a
' PCJupiterXLProd.watlevmp record from the row itself, so property edits reach that record only
' after UpdateRow has run. The shared FindBy functions return predicates for searching lists of
' measuring points.
Option Compare Text

''' <summary>
''' One measuring point of an intake (Jupiter table WATLEVMP), wrapped like Screen.
''' </summary>
Partial Public Class WATLevMP
    Inherits JupiterObject

    Public Property GUID_INTAKE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property INTAKEID As Long
    Public Property INTAKENO As Long
    Public Property GUID As Guid
    Public Property WATLEVMPID As Long
    Public Property WATLEVMPNO As Long
    Public Property STARTDATE As Date
    Public Property ENDDATE As Date
    Public Property DESCRIPTIO As String
    Public Property ELEVATION As Double
    Public Property LEVPRECIS As Double
    Public Property VERTICAREF As String
    Public Property HEIGHT As Double
    Public Property MUNDERCTRP As Double
    Public Property ELEVAMETHO As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Both stay Nothing after the parameterless constructor, and so does the inherited DataRow.
    ''' Load, UpdateRow and JupiterObj all work on that row, so such an object is of no use until a
    ''' row is assigned.
    ''' </summary>
    Public Borehole As Borehole
    Public Intake As Intake

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Binds to an existing row and keeps that row itself, so UpdateRow later writes into the same
    ''' row. If Intake is Nothing, reading Intake.Borehole throws before DataRow is set. The error
    ''' is only shown in a message box, and the object is left without a row.
    ''' </summary>
    Public Sub New(Intake As Intake, DataRow As DataRow)
        Try
            Me.Intake = Intake
            Me.Borehole = Me.Intake.Borehole
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters here. Borehole is set first because the data set is reached through it.
    ''' Load runs on the blank row before GUID_INTAKE and GUID are set, because it would otherwise
    ''' overwrite them. UpdateRow then writes every property into the row before Rows.Add, so the
    ''' row enters the table already filled.
    ''' </summary>
    Public Sub New(Intake As Intake, JupiterGuid As Guid)
        Try
            Me.Intake = Intake
            Me.Borehole = Me.Intake.Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("WatlevMP")
            DataRow = Me.Borehole.JupiterDataSet.WatlevmpDataTab.NewRow
            Load(DataRow)
            GUID_INTAKE = Me.Intake.GUID
            GUID = JupiterGuid
            UpdateRow()
            Me.Borehole.JupiterDataSet.WatlevmpDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each fallback matches the one that UpdateRow passes to nulv: -999 for numbers, "" for text,
    ''' Guid.Empty for GUIDs and 1 January 1900 for dates. Reading a column the table lacks throws
    ''' ArgumentException. The properties after that column keep their earlier values, and the error
    ''' is only shown in a message box.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_INTAKE = Utilities.Strings.ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            INTAKEID = Utilities.Strings.nz(DataRow("INTAKEID"), -999)
            INTAKENO = Utilities.Strings.nz(DataRow("INTAKENO"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            WATLEVMPID = Utilities.Strings.nz(DataRow("WATLEVMPID"), -999)
            WATLEVMPNO = Utilities.Strings.nz(DataRow("WATLEVMPNO"), -999)
            STARTDATE = Utilities.Strings.nz(DataRow("STARTDATE"), #1/1/1900#)
            ENDDATE = Utilities.Strings.nz(DataRow("ENDDATE"), #1/1/1900#)
            DESCRIPTIO = Utilities.Strings.nz(DataRow("DESCRIPTIO"), "")
            ELEVATION = Utilities.Strings.nz(DataRow("ELEVATION"), -999)
            LEVPRECIS = Utilities.Strings.nz(DataRow("LEVPRECIS"), -999)
            VERTICAREF = Utilities.Strings.nz(DataRow("VERTICAREF"), "")
            HEIGHT = Utilities.Strings.nz(DataRow("HEIGHT"), -999)
            MUNDERCTRP = Utilities.Strings.nz(DataRow("MUNDERCTRP"), -999)
            ELEVAMETHO = Utilities.Strings.nz(DataRow("ELEVAMETHO"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into the bound row, using the same fallbacks as Load. With no bound
    ''' row, the first assignment throws and the error is only shown.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_INTAKE") = Utilities.Strings.nulv(GUID_INTAKE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("INTAKEID") = Utilities.Strings.nulv(INTAKEID, -999)
            DataRow("INTAKENO") = Utilities.Strings.nulv(INTAKENO, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("WATLEVMPID") = Utilities.Strings.nulv(WATLEVMPID, -999)
            DataRow("WATLEVMPNO") = Utilities.Strings.nulv(WATLEVMPNO, -999)
            DataRow("STARTDATE") = Utilities.Strings.nulv(STARTDATE, #1/1/1900#)
            DataRow("ENDDATE") = Utilities.Strings.nulv(ENDDATE, #1/1/1900#)
            DataRow("DESCRIPTIO") = Utilities.Strings.nulv(DESCRIPTIO, "")
            DataRow("ELEVATION") = Utilities.Strings.nulv(ELEVATION, -999)
            DataRow("LEVPRECIS") = Utilities.Strings.nulv(LEVPRECIS, -999)
            DataRow("VERTICAREF") = Utilities.Strings.nulv(VERTICAREF, "")
            DataRow("HEIGHT") = Utilities.Strings.nulv(HEIGHT, -999)
            DataRow("MUNDERCTRP") = Utilities.Strings.nulv(MUNDERCTRP, -999)
            DataRow("ELEVAMETHO") = Utilities.Strings.nulv(ELEVAMETHO, "")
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
    Public Function JupiterObj() As PCJupiterXLProd.watlevmp
        ' This line is outside the Try. With no bound row it throws to the caller instead of the
        ' function returning Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.watlevmp
        Try
            ' GUIDs go out as text, from ToString of the stored value.
            If Table.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow("GUID_INTAKE")) Then JObj.guidIntake = DataRow("GUID_INTAKE").ToString
            ' CInt narrows the value to Integer. A stored id of 3000000000 overflows, and the
            ' Catch then makes the whole function return Nothing. Each Specified flag is set
            ' together with its value, so a member that is left unset keeps its flag False.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CInt(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID")) Then JObj.intakeid = CInt(DataRow("INTAKEID")) : JObj.intakeidSpecified = True
            If Table.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO")) Then JObj.intakeno = CInt(DataRow("INTAKENO")) : JObj.intakenoSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("WATLEVMPID") AndAlso Not IsDBNull(DataRow("WATLEVMPID")) Then JObj.watlevmpid = CInt(DataRow("WATLEVMPID")) : JObj.watlevmpidSpecified = True
            If Table.Columns.Contains("WATLEVMPNO") AndAlso Not IsDBNull(DataRow("WATLEVMPNO")) Then JObj.watlevmpno = CInt(DataRow("WATLEVMPNO"))
            If Table.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE")) Then JObj.startdate = CDate(DataRow("STARTDATE"))
            If Table.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE")) Then JObj.enddate = CDate(DataRow("ENDDATE")) : JObj.enddateSpecified = True
            If Table.Columns.Contains("DESCRIPTIO") AndAlso Not IsDBNull(DataRow("DESCRIPTIO")) Then JObj.descriptio = Trim(DataRow("DESCRIPTIO"))
            ' CDec turns the stored Double into a Decimal, so a fallback of -999 goes out as -999.
            ' NaN or infinity raises an overflow, and the function then returns Nothing.
            If Table.Columns.Contains("ELEVATION") AndAlso Not IsDBNull(DataRow("ELEVATION")) Then JObj.elevation = CDec(DataRow("ELEVATION"))
            If Table.Columns.Contains("LEVPRECIS") AndAlso Not IsDBNull(DataRow("LEVPRECIS")) Then JObj.levprecis = CDec(DataRow("LEVPRECIS")) : JObj.levprecisSpecified = True
            If Table.Columns.Contains("VERTICAREF") AndAlso Not IsDBNull(DataRow("VERTICAREF")) Then JObj.verticaref = Trim(DataRow("VERTICAREF"))
            If Table.Columns.Contains("HEIGHT") AndAlso Not IsDBNull(DataRow("HEIGHT")) Then JObj.height = CDec(DataRow("HEIGHT")) : JObj.heightSpecified = True
            If Table.Columns.Contains("MUNDERCTRP") AndAlso Not IsDBNull(DataRow("MUNDERCTRP")) Then JObj.munderctrp = CDec(DataRow("MUNDERCTRP")) : JObj.munderctrpSpecified = True
            If Table.Columns.Contains("ELEVAMETHO") AndAlso Not IsDBNull(DataRow("ELEVAMETHO")) Then JObj.elevametho = Trim(DataRow("ELEVAMETHO"))
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            ' Any exception ends here without a message box, unlike in Load and UpdateRow.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The lambda captures Guid, so each call yields a matcher for one GUID, for use with
    ''' List.Find, FindAll or FindIndex. A new measuring point is matched by the JupiterGuid it was
    ''' created with.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of WATLevMP)
        Return Function(WATLevMP2 As WATLevMP) WATLevMP2.GUID = Guid
    End Function

    ''' <summary>
    ''' WatLevMPNo widens to Long for the comparison. A point whose row had no number holds -999
    ''' from Load, so it is found only by asking for -999.
    ''' </summary>
    Public Shared Function FindByNo(ByVal WatLevMPNo As Integer) As Predicate(Of WATLevMP)
        Return Function(WATLevMP2 As WATLevMP) WATLevMP2.WATLEVMPNO = WatLevMPNo
    End Function

End Class
