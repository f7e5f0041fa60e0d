' Wraps one pumping record held in a DataRow, linking it to its parent Intake and its child
' Recovery objects. The constructor stores the intake and row, then Load copies every column into
' the fields, each paired with a fallback (-999, empty string, Guid.Empty or a fixed date), and
' builds one Recovery per row of the "Recoveries" relation. UpdateRow writes the fields back into
' that same row, and JupiterObj builds a PCJupiterXLProd.pumping export object straight from the
' row. Errors in loading or writing are shown in a message box instead of being thrown, and
' FindByGuid gives a predicate for searching lists of pumpings.
Imports Utilities.Strings

Public Class Pumping
    Inherits JupiterObject
    ''' <summary>
    ''' Backing fields are public as well, so code that writes them directly bypasses the
    ''' properties; UpdateRow and JupiterObj see such writes the same way as property writes.
    ''' </summary>
    Public _GUID_INTAKE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _INTAKEID As Long
    Public _INTAKENO As Long
    Public _GUID As Guid
    Public _PUMPINGID As Long
    Public _PUMPINGNO As Long
    Public _PUMPSTART As DateTime
    Public _TOTDURATIO As Double
    Public _TRANSMISSI As Double
    Public _STORACOEFF As Double
    Public _EFFICIENCY As Double
    Public _INSERTDATE As DateTime
    Public _UPDATEDATE As DateTime
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    Property GUID_INTAKE As Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(value As Guid)
            _GUID_INTAKE = value
        End Set
    End Property
    Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property
    Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Property INTAKEID As Long
        Get
            Return _INTAKEID
        End Get
        Set(value As Long)
            _INTAKEID = value
        End Set
    End Property
    Property INTAKENO As Long
        Get
            Return _INTAKENO
        End Get
        Set(value As Long)
            _INTAKENO = value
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
    Property PUMPINGID As Long
        Get
            Return _PUMPINGID
        End Get
        Set(value As Long)
            _PUMPINGID = value
        End Set
    End Property
    Property PUMPINGNO As Long
        Get
            Return _PUMPINGNO
        End Get
        Set(value As Long)
            _PUMPINGNO = value
        End Set
    End Property
    Property PUMPSTART As DateTime
        Get
            Return _PUMPSTART
        End Get
        Set(value As DateTime)
            _PUMPSTART = value
        End Set
    End Property
    Property TOTDURATIO As Double
        Get
            Return _TOTDURATIO
        End Get
        Set(value As Double)
            _TOTDURATIO = value
        End Set
    End Property
    Property TRANSMISSI As Double
        Get
            Return _TRANSMISSI
        End Get
        Set(value As Double)
            _TRANSMISSI = value
        End Set
    End Property
    Property STORACOEFF As Double
        Get
            Return _STORACOEFF
        End Get
        Set(value As Double)
            _STORACOEFF = value
        End Set
    End Property
    Property EFFICIENCY As Double
        Get
            Return _EFFICIENCY
        End Get
        Set(value As Double)
            _EFFICIENCY = value
        End Set
    End Property
    Property INSERTDATE As DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As DateTime)
            _INSERTDATE = value
        End Set
    End Property
    Property UPDATEDATE As DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As DateTime)
            _UPDATEDATE = value
        End Set
    End Property
    Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property
    Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the parameterised constructor; Recoveries starts as an empty list, so it is
    ''' never Nothing even when the row has no child rows or loading fails.
    ''' </summary>
    Public Intake As Intake
    Public Recoveries As New List(Of Recovery)

    ''' <summary>
    ''' This constructor assigns neither DataRow nor Intake, so DataRow must be set before UpdateRow
    ''' or JupiterObj, which both read it.
    ''' </summary>
    Public Sub New()
        MyBase.new()
    End Sub
    Public Sub New(Intake As Intake, DataRow As DataRow)
        MyBase.new()

        ' DataRow is assigned before Load so the object already holds its row when each Recovery
        ' is built with Me as its parent.
        Try
            Me.Intake = Intake
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            ' On failure the exception is shown and the object is kept, possibly half loaded.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(DataRow As DataRow)
        Dim StatusSource As String = ""
        Dim ChildDataRows As DataRow()
        Try
            ' Each column is read with the same fallback that UpdateRow passes to nulv, so keep
            ' the two lists in step when adding or changing a column.
            GUID_INTAKE = ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            INTAKEID = nz(DataRow("INTAKEID"), -999)
            INTAKENO = nz(DataRow("INTAKENO"), -999)
            GUID = ngz(DataRow("GUID"), Guid.Empty)
            PUMPINGID = nz(DataRow("PUMPINGID"), -999)
            PUMPINGNO = nz(DataRow("PUMPINGNO"), -999)
            ' Date columns use the date literal as their fallback, numeric columns -999, and text
            ' columns an empty string.
            PUMPSTART = nz(DataRow("PUMPSTART"), #1/1/1900#)
            TOTDURATIO = nz(DataRow("TOTDURATIO"), -999)
            TRANSMISSI = nz(DataRow("TRANSMISSI"), -999)
            STORACOEFF = nz(DataRow("STORACOEFF"), -999)
            EFFICIENCY = nz(DataRow("EFFICIENCY"), -999)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")
            ' GetChildRows needs a DataRelation named "Recoveries" on this row's table; if it is
            ' missing an ArgumentException is raised and caught below, leaving the scalar fields
            ' loaded but Recoveries empty.
            ChildDataRows = DataRow.GetChildRows("Recoveries")
            For Each ChildDataRow As DataRow In ChildDataRows
                ' Each child row becomes one Recovery that receives this pumping as its parent.
                Recoveries.Add(New Recovery(Me, ChildDataRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes the current field values back into DataRow; unlike JupiterObj it does not check that
    ''' each column exists, so a missing column throws, is caught, and leaves the earlier columns
    ''' already written.
    ''' </summary>
    Sub UpdateRow()
        Dim StatusSource As String = ""
        Try
            DataRow("GUID_INTAKE") = nulv(GUID_INTAKE, Guid.Empty)
            DataRow("BOREHOLEID") = nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            DataRow("INTAKEID") = nulv(INTAKEID, -999)
            DataRow("INTAKENO") = nulv(INTAKENO, -999)
            DataRow("GUID") = nulv(GUID, Guid.Empty)
            DataRow("PUMPINGID") = nulv(PUMPINGID, -999)
            DataRow("PUMPINGNO") = nulv(PUMPINGNO, -999)
            DataRow("PUMPSTART") = nulv(PUMPSTART, #1/1/1900#)
            DataRow("TOTDURATIO") = nulv(TOTDURATIO, -999)
            DataRow("TRANSMISSI") = nulv(TRANSMISSI, -999)
            DataRow("STORACOEFF") = nulv(STORACOEFF, -999)
            DataRow("EFFICIENCY") = nulv(EFFICIENCY, -999)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the export object from DataRow, not from the properties, so property changes appear
    ''' here only after UpdateRow has copied them into the row. A column is copied only when the
    ''' table has it and its value is not DBNull; numeric and date values also set their Specified
    ''' flag. For example, a row whose TRANSMISSI is DBNull leaves transmissi at its default with
    ''' transmissiSpecified False.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.pumping
        Dim DataTable As DataTable = DataRow.Table
        Dim PcjupiterPumping As New PCJupiterXLProd.pumping
        Try
            ' GUIDs are passed on as their string form.
            If DataTable.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow("GUID_INTAKE")) Then PcjupiterPumping.guidIntake = DataRow("GUID_INTAKE").ToString
            If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then PcjupiterPumping.boreholeid = CLng(DataRow("BOREHOLEID")) : PcjupiterPumping.boreholeidSpecified = True
            ' Text values are trimmed, so padding stored in the column does not reach the export
            ' object.
            If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then PcjupiterPumping.boreholeno = Trim(DataRow("BOREHOLENO"))
            If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID")) Then PcjupiterPumping.intakeid = CLng(DataRow("INTAKEID")) : PcjupiterPumping.intakeidSpecified = True
            If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO")) Then PcjupiterPumping.intakeno = CLng(DataRow("INTAKENO")) : PcjupiterPumping.intakenoSpecified = True
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then PcjupiterPumping.guid = DataRow("GUID").ToString
            If DataTable.Columns.Contains("PUMPINGID") AndAlso Not IsDBNull(DataRow("PUMPINGID")) Then PcjupiterPumping.pumpingid = CLng(DataRow("PUMPINGID")) : PcjupiterPumping.pumpingidSpecified = True
            If DataTable.Columns.Contains("PUMPINGNO") AndAlso Not IsDBNull(DataRow("PUMPINGNO")) Then PcjupiterPumping.pumpingno = CLng(DataRow("PUMPINGNO")) : PcjupiterPumping.pumpingnoSpecified = True
            ' Date columns are assigned as read from the row, without an explicit conversion.
            If DataTable.Columns.Contains("PUMPSTART") AndAlso Not IsDBNull(DataRow("PUMPSTART")) Then PcjupiterPumping.pumpstart = DataRow("PUMPSTART") : PcjupiterPumping.pumpstartSpecified = True
            If DataTable.Columns.Contains("TOTDURATIO") AndAlso Not IsDBNull(DataRow("TOTDURATIO")) Then PcjupiterPumping.totduratio = CDbl(DataRow("TOTDURATIO")) : PcjupiterPumping.totduratioSpecified = True
            If DataTable.Columns.Contains("TRANSMISSI") AndAlso Not IsDBNull(DataRow("TRANSMISSI")) Then PcjupiterPumping.transmissi = CDbl(DataRow("TRANSMISSI")) : PcjupiterPumping.transmissiSpecified = True
            If DataTable.Columns.Contains("STORACOEFF") AndAlso Not IsDBNull(DataRow("STORACOEFF")) Then PcjupiterPumping.storacoeff = CDbl(DataRow("STORACOEFF")) : PcjupiterPumping.storacoeffSpecified = True
            If DataTable.Columns.Contains("EFFICIENCY") AndAlso Not IsDBNull(DataRow("EFFICIENCY")) Then PcjupiterPumping.efficiency = CDbl(DataRow("EFFICIENCY")) : PcjupiterPumping.efficiencySpecified = True
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then PcjupiterPumping.insertdate = DataRow("INSERTDATE") : PcjupiterPumping.insertdateSpecified = True
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then PcjupiterPumping.updatedate = DataRow("UPDATEDATE") : PcjupiterPumping.updatedateSpecified = True
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then PcjupiterPumping.insertuser = Trim(DataRow("INSERTUSER"))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then PcjupiterPumping.updateuser = Trim(DataRow("UPDATEUSER"))
            ' Any conversion failure, for example a non-numeric value in a Long column, jumps to
            ' the catch block instead of returning a partly filled object.
            Return PcjupiterPumping
        Catch ex As Exception
            ' Unlike the other methods this one reports nothing; callers must check for Nothing.
            Return Nothing
        End Try
    End Function
    Public Sub UpdateRow(JObj As PCJupiterXLProd.pumping)

        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a lambda that captures the given Guid, for use with List(Of Pumping).Find or
    ''' FindAll, e.g. pumpings.Find(Pumping.FindByGuid(g)). It compares the GUID property, so
    ''' searching for Guid.Empty matches every pumping whose GUID holds that value.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of Pumping)
        Return Function(Pumping2 As Pumping) Pumping2.GUID = Guid
    End Function
End Class
