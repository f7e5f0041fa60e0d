' Wraps one DataRow of a plant-to-intake link table as a typed object. The row constructor stores
' the parent DRWPlant and the row, then Load copies every column into typed fields and builds one
' IntakeCatchment per child row. UpdateRow writes the fields back into the same row. JupiterObj
' builds a PCJupiterXLProd.drwplantintake by reading the row directly, not the fields, so property
' edits reach it only after UpdateRow has run. Most errors are shown in a message box instead of
' being passed to the caller.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports JupiterUtilities3.DBConnection2
Imports JupiterUtilities3.ParameterConverter
Imports System.Security.Principal
Imports System.Data.Linq
Imports DBUtilities.PCJupiterXLProd
Imports System.Runtime.CompilerServices
Imports Utilities.Strings

Partial Public Class DRWPlantIntake
    Inherits JupiterObject
    ''' <summary>
    ''' Public fields that back the properties below, so code can set a value through either the
    ''' field or the property and get the same result.
    ''' </summary>
    Public _GUID_DRWPLANT As Guid
    Public _PLANTID As Long
    Public _GUID As Guid
    Public _INTAKEPLANTID As Long
    Public _GUID_INTAKE As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _INTAKEID As Long
    Public _INTAKENO As Long
    Public _STARTDATE As Date
    Public _ENDDATE As Date
    Public _INTAKEUSAGE As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' Owning plant, assigned only by the row constructor.
    ''' </summary>
    Public DRWPlant As DRWPlant
    Public Borehole As Borehole
    Public Intake As Intake
    ''' <summary>
    ''' Created in both constructors so it is never Nothing after construction; Load adds the
    ''' catchments.
    ''' </summary>
    Public IntakeCatchments As List(Of IntakeCatchment)
    Property GUID_DRWPLANT() As Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(Value As Guid)
            _GUID_DRWPLANT = Value
        End Set
    End Property

    Property PLANTID() As Long
        Get
            Return _PLANTID
        End Get
        Set(Value As Long)
            _PLANTID = Value
        End Set
    End Property

    Public Property GUID() As Guid
        Get
            Return _GUID
        End Get
        Set(ByVal Value As Guid)
            _GUID = Value
        End Set
    End Property

    Property INTAKEPLANTID() As Long
        Get
            Return _INTAKEPLANTID
        End Get
        Set(Value As Long)
            _INTAKEPLANTID = Value
        End Set
    End Property

    Property GUID_INTAKE() As Guid
        Get
            Return _GUID_INTAKE
        End Get
        Set(Value As Guid)
            _GUID_INTAKE = Value
        End Set
    End Property

    Property BOREHOLEID() As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(Value As Long)
            _BOREHOLEID = Value
        End Set
    End Property

    Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(Value As String)
            _BOREHOLENO = Value
        End Set
    End Property

    Property INTAKEID() As Long
        Get
            Return _INTAKEID
        End Get
        Set(Value As Long)
            _INTAKEID = Value
        End Set
    End Property

    Property INTAKENO() As Long
        Get
            Return _INTAKENO
        End Get
        Set(Value As Long)
            _INTAKENO = Value
        End Set
    End Property

    Property STARTDATE() As Date
        Get
            Return _STARTDATE
        End Get
        Set(Value As Date)
            _STARTDATE = Value
        End Set
    End Property

    Property ENDDATE() As Date
        Get
            Return _ENDDATE
        End Get
        Set(Value As Date)
            _ENDDATE = Value
        End Set
    End Property

    Property INTAKEUSAGE() As Long
        Get
            Return _INTAKEUSAGE
        End Get
        Set(Value As Long)
            _INTAKEUSAGE = Value
        End Set
    End Property

    Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(Value As Date)
            _INSERTDATE = Value
        End Set
    End Property

    Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(Value As Date)
            _UPDATEDATE = Value
        End Set
    End Property

    Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(Value As String)
            _INSERTUSER = Value
        End Set
    End Property

    Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(Value As String)
            _UPDATEUSER = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves DataRow unset, so UpdateRow and JupiterObj need a row assigned before they are
    ''' called.
    ''' </summary>
    Public Sub New()
        Me.IntakeCatchments = New List(Of IntakeCatchment)
    End Sub
    ''' <summary>
    ''' Parent and row are stored before Load because Load reads child rows through Me.DataRow. If
    ''' Load fails, the message box is shown and the object keeps whatever fields were set before
    ''' the failure.
    ''' </summary>
    Public Sub New(ByVal DRWPlant As DRWPlant, ByVal DataRow As DataRow)
        Me.IntakeCatchments = New List(Of IntakeCatchment)
        Try
            Me.DRWPlant = DRWPlant
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Summary As String = ""
        'this was passed a datarow with the structure of the table
        Try
            ' Each column goes through nz or ngz with a fallback: Guid.Empty for GUIDs, -999 for
            ' numbers, an empty string for text and 1/1/1900 for dates.
            Me.GUID_DRWPLANT = ngz(DataRow("GUID_DRWPLANT"), Guid.Empty)
            Me.PLANTID = nz(DataRow("PLANTID"), -999)
            Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
            Me.INTAKEPLANTID = nz(DataRow("INTAKEPLANTID"), -999)
            Me.GUID_INTAKE = ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            Me.BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
            Me.BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            Me.INTAKEID = nz(DataRow("INTAKEID"), -999)
            Me.INTAKENO = nz(DataRow("INTAKENO"), -999)
            Me.STARTDATE = nz(DataRow("STARTDATE"), #1/1/1900#)
            Me.ENDDATE = nz(DataRow("ENDDATE"), #1/1/1900#)
            Me.INTAKEUSAGE = nz(DataRow("INTAKEUSAGE"), -999)
            Me.INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

            ' Child rows come from the table's data relation with exactly this name, and each one
            ' becomes an IntakeCatchment with this object as its parent.
            For Each DRowChild As DataRow In Me.DataRow.GetChildRows("IntakeCatchment ")
                Me.IntakeCatchments.Add(New IntakeCatchment(Me, DRowChild))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current field values back into the wrapped row so that JupiterObj, which reads
    ''' the row, sees them. Failures show a message box and leave the row partly updated.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Summary As String = ""
        Try
            ' The fallbacks passed to nulv match the ones Load passes to nz and ngz, so change
            ' both methods together when changing a fallback.
            Me.DataRow("GUID_DRWPLANT") = nulv(GUID_DRWPLANT, Guid.Empty)
            Me.DataRow("PLANTID") = nulv(PLANTID, -999)
            Me.DataRow("GUID") = nulv(GUID, Guid.Empty)
            Me.DataRow("INTAKEPLANTID") = nulv(INTAKEPLANTID, -999)
            Me.DataRow("GUID_INTAKE") = nulv(GUID_INTAKE, Guid.Empty)
            Me.DataRow("BOREHOLEID") = nulv(BOREHOLEID, -999)
            Me.DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            Me.DataRow("INTAKEID") = nulv(INTAKEID, -999)
            Me.DataRow("INTAKENO") = nulv(INTAKENO, -999)
            Me.DataRow("STARTDATE") = nulv(STARTDATE, #1/1/1900#)
            Me.DataRow("ENDDATE") = nulv(ENDDATE, #1/1/1900#)
            Me.DataRow("INTAKEUSAGE") = nulv(INTAKEUSAGE, -999)
            Me.DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            Me.DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            Me.DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            Me.DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the export object from the row, not from the fields. A column is copied only when the
    ''' table has it and it is not DBNull, so tables that lack some columns still convert.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.drwplantintake
        ' This line is outside the Try, so a missing DataRow throws out of the function instead of
        ' returning Nothing.
        Dim DT As DataTable = Me.DataRow.Table
        Dim J As New PCJupiterXLProd.drwplantintake
        Try
            ' GUID columns are stored on the export object as their string form.
            If DT.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(Me.DataRow("GUID_DRWPLANT")) Then J.guidDrwplant = Me.DataRow("GUID_DRWPLANT").ToString
            ' Numeric and date members also set their Specified flag. For example, INTAKENO = 3
            ' gives intakeno = 3 with intakenoSpecified True, while DBNull leaves intakeno at 0
            ' with the flag False, so a serializer using the Specified pattern leaves the member
            ' out.
            If DT.Columns.Contains("PLANTID") AndAlso Not IsDBNull(Me.DataRow("PLANTID")) Then
                J.plantid = CLng(Me.DataRow("PLANTID"))
                J.plantidSpecified = True
            End If
            If DT.Columns.Contains("GUID") AndAlso Not IsDBNull(Me.DataRow("GUID")) Then J.guid = Me.DataRow("GUID").ToString
            If DT.Columns.Contains("INTAKEPLANTID") AndAlso Not IsDBNull(Me.DataRow("INTAKEPLANTID")) Then
                J.intakeplantid = CLng(Me.DataRow("INTAKEPLANTID"))
                J.intakeplantidSpecified = True
            End If
            If DT.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(Me.DataRow("GUID_INTAKE")) Then J.guidIntake = Me.DataRow("GUID_INTAKE").ToString
            If DT.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(Me.DataRow("BOREHOLEID")) Then
                J.boreholeid = CLng(Me.DataRow("BOREHOLEID"))
                J.boreholeidSpecified = True
            End If
            ' Text values are trimmed, so padding from fixed-width columns does not reach the
            ' export object.
            If DT.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(Me.DataRow("BOREHOLENO")) Then J.boreholeno = Trim(Me.DataRow("BOREHOLENO"))
            If DT.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(Me.DataRow("INTAKEID")) Then
                J.intakeid = CLng(Me.DataRow("INTAKEID"))
                J.intakeidSpecified = True
            End If
            If DT.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(Me.DataRow("INTAKENO")) Then
                J.intakeno = CLng(Me.DataRow("INTAKENO"))
                J.intakenoSpecified = True
            End If
            If DT.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(Me.DataRow("STARTDATE")) Then
                J.startdate = CDate(Me.DataRow("STARTDATE"))
                J.startdateSpecified = True
            End If
            If DT.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(Me.DataRow("ENDDATE")) Then
                J.enddate = CDate(Me.DataRow("ENDDATE"))
                J.enddateSpecified = True
            End If
            If DT.Columns.Contains("INTAKEUSAGE") AndAlso Not IsDBNull(Me.DataRow("INTAKEUSAGE")) Then
                J.intakeusage = CLng(Me.DataRow("INTAKEUSAGE"))
                J.intakeusageSpecified = True
            End If
            If DT.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(Me.DataRow("INSERTDATE")) Then
                J.insertdate = CDate(Me.DataRow("INSERTDATE"))
                J.insertdateSpecified = True
            End If
            If DT.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(Me.DataRow("UPDATEDATE")) Then
                J.updatedate = CDate(Me.DataRow("UPDATEDATE"))
                J.updatedateSpecified = True
            End If
            If DT.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(Me.DataRow("INSERTUSER")) Then J.insertuser = Trim(Me.DataRow("INSERTUSER"))
            If DT.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(Me.DataRow("UPDATEUSER")) Then J.updateuser = Trim(Me.DataRow("UPDATEUSER"))
            JupiterObj = J
        Catch ex As Exception
            ' Any conversion failure, such as a value CLng or CDate cannot convert, returns
            ' Nothing instead of a partly filled object, so callers must check the result.
            JupiterObj = Nothing
        End Try
    End Function
    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.drwplantintake)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
