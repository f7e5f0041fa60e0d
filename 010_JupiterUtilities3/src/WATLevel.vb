' Wraps one row of a water-level table, holding one measurement in an intake, so the program can
' read and edit it through typed properties and pass it to the Jupiter service. An object is built
' around a row that already exists, or around a new row added to the borehole's data set under a
' given GUID. Load copies the row into the properties and also records the GUID it found in
' GUIDORG. UpdateRow writes the properties back. JupiterObj builds a PCJupiterXLProd.watlevel
' record from the row, so edits reach it only after UpdateRow. The shared predicates find a level
' by GUID, or by situation and measurement time.
Option Compare Text

''' <summary>
''' One water level measured in an intake (Jupiter table WATLEVEL), wrapped like Screen.
''' </summary>
Partial Public Class WATLevel
    Inherits JupiterObject

    ''' <summary>
    ''' Set from Intake.GUID by the Guid constructor; a loaded row supplies its own value.
    ''' </summary>
    Public Property GUID_INTAKE As Guid
    Public Property BOREHOLEID As Long
    Public Property BOREHOLENO As String
    Public Property INTAKEID As Long
    Public Property INTAKENO As Long
    Public Property GUID As Guid
    Public Property WATLEVELID As Long
    Public Property WATLEVELNO As Long
    Public Property TIMEOFMEAS As Date
    Public Property PROJECT As String
    Public Property WATERLEVEL As Double
    Public Property WATLEVGRSU As Double
    Public Property WATLEVMSL As Double
    Public Property WATLEVMP As Double
    Public Property HOURSNOPUM As Double
    Public Property CATEGORY As String
    Public Property METHOD As String
    Public Property QUALITY As String
    Public Property REFPOINT As String
    Public Property REMARK As String
    Public Property VERTICAREF As String
    Public Property ATMOSPRESSHPA As Double
    Public Property EXTREMES As String
    ''' <summary>
    ''' Load stores -999 here when the row has no situation, and FindByTime relies on that value.
    ''' </summary>
    Public Property SITUATION As Long
    Public Property GUID_WATLEVROUND As Guid
    Public Property WATLEVELROUNDNO As Long
    Public Property DATAOWNER As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ' The GUID as first loaded.
    Public GUIDORG As Guid
    ''' <summary>
    ''' Both stay Nothing after the parameterless constructor, and so does the inherited DataRow, so
    ''' Load, UpdateRow and JupiterObj need a row assigned first.
    ''' </summary>
    Public Borehole As Borehole
    Public Intake As Intake

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Keeps the given row itself, not a copy, so UpdateRow writes back into it. If Intake is
    ''' Nothing, reading Intake.Borehole throws before DataRow is set. The object is then left
    ''' without a row, and the error is only shown in a message box.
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
    ''' Borehole must be set first, since the data set is reached through it. Load runs on the blank
    ''' row before GUID_INTAKE and GUID are assigned, because it would otherwise overwrite them.
    ''' UpdateRow fills the row before Rows.Add, so the row enters the table complete. GUIDORG is
    ''' taken from the blank row inside Load, so it does not equal JupiterGuid.
    ''' </summary>
    Public Sub New(Intake As Intake, JupiterGuid As Guid)
        Try
            Me.Intake = Intake
            Me.Borehole = Me.Intake.Borehole
            ' Called before WatlevelDataTab is used to make the new row.
            Me.Borehole.JupiterDataSet.LoadEmpty("Watlevel")
            DataRow = Me.Borehole.JupiterDataSet.WatlevelDataTab.NewRow
            Load(DataRow)
            GUID_INTAKE = Me.Intake.GUID
            GUID = JupiterGuid
            UpdateRow()
            Me.Borehole.JupiterDataSet.WatlevelDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The fallbacks match those in UpdateRow: -999 for numbers, "" for text, Guid.Empty for GUIDs
    ''' and 1 January 1900 for dates. A column the table lacks throws ArgumentException. The
    ''' properties after that column keep their earlier values, and the error is only shown in a
    ''' message box.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_INTAKE = Utilities.Strings.ngz(DataRow("GUID_INTAKE"), Guid.Empty)
            BOREHOLEID = Utilities.Strings.nz(DataRow("BOREHOLEID"), -999)
            BOREHOLENO = Utilities.Strings.nz(DataRow("BOREHOLENO"), "")
            INTAKEID = Utilities.Strings.nz(DataRow("INTAKEID"), -999)
            INTAKENO = Utilities.Strings.nz(DataRow("INTAKENO"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            ' This runs right after GUID is read and nowhere else in the code shown. Later changes
            ' to GUID leave GUIDORG at the value the row held when loaded, so the two can be
            ' compared to see whether the GUID changed.
            GUIDORG = GUID
            WATLEVELID = Utilities.Strings.nz(DataRow("WATLEVELID"), -999)
            WATLEVELNO = Utilities.Strings.nz(DataRow("WATLEVELNO"), -999)
            TIMEOFMEAS = Utilities.Strings.nz(DataRow("TIMEOFMEAS"), #1/1/1900#)
            PROJECT = Utilities.Strings.nz(DataRow("PROJECT"), "")
            WATERLEVEL = Utilities.Strings.nz(DataRow("WATERLEVEL"), -999)
            WATLEVGRSU = Utilities.Strings.nz(DataRow("WATLEVGRSU"), -999)
            WATLEVMSL = Utilities.Strings.nz(DataRow("WATLEVMSL"), -999)
            WATLEVMP = Utilities.Strings.nz(DataRow("WATLEVMP"), -999)
            HOURSNOPUM = Utilities.Strings.nz(DataRow("HOURSNOPUM"), -999)
            CATEGORY = Utilities.Strings.nz(DataRow("CATEGORY"), "")
            METHOD = Utilities.Strings.nz(DataRow("METHOD"), "")
            QUALITY = Utilities.Strings.nz(DataRow("QUALITY"), "")
            REFPOINT = Utilities.Strings.nz(DataRow("REFPOINT"), "")
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            VERTICAREF = Utilities.Strings.nz(DataRow("VERTICAREF"), "")
            ATMOSPRESSHPA = Utilities.Strings.nz(DataRow("ATMOSPRESSHPA"), -999)
            EXTREMES = Utilities.Strings.nz(DataRow("EXTREMES"), "")
            SITUATION = Utilities.Strings.nz(DataRow("SITUATION"), -999)
            GUID_WATLEVROUND = Utilities.Strings.ngz(DataRow("GUID_WATLEVROUND"), Guid.Empty)
            WATLEVELROUNDNO = Utilities.Strings.nz(DataRow("WATLEVELROUNDNO"), -999)
            DATAOWNER = Utilities.Strings.nz(DataRow("DATAOWNER"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property into the bound row, with the same fallbacks as Load. Run it before
    ''' JupiterObj if property edits are to reach the service record. With no bound row, the first
    ''' assignment throws and the error is only shown in a message box.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_INTAKE") = Utilities.Strings.nulv(GUID_INTAKE, Guid.Empty)
            DataRow("BOREHOLEID") = Utilities.Strings.nulv(BOREHOLEID, -999)
            DataRow("BOREHOLENO") = Utilities.Strings.nulv(BOREHOLENO, "")
            DataRow("INTAKEID") = Utilities.Strings.nulv(INTAKEID, -999)
            DataRow("INTAKENO") = Utilities.Strings.nulv(INTAKENO, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("WATLEVELID") = Utilities.Strings.nulv(WATLEVELID, -999)
            DataRow("WATLEVELNO") = Utilities.Strings.nulv(WATLEVELNO, -999)
            DataRow("TIMEOFMEAS") = Utilities.Strings.nulv(TIMEOFMEAS, #1/1/1900#)
            DataRow("PROJECT") = Utilities.Strings.nulv(PROJECT, "")
            DataRow("WATERLEVEL") = Utilities.Strings.nulv(WATERLEVEL, -999)
            DataRow("WATLEVGRSU") = Utilities.Strings.nulv(WATLEVGRSU, -999)
            DataRow("WATLEVMSL") = Utilities.Strings.nulv(WATLEVMSL, -999)
            DataRow("WATLEVMP") = Utilities.Strings.nulv(WATLEVMP, -999)
            DataRow("HOURSNOPUM") = Utilities.Strings.nulv(HOURSNOPUM, -999)
            DataRow("CATEGORY") = Utilities.Strings.nulv(CATEGORY, "")
            DataRow("METHOD") = Utilities.Strings.nulv(METHOD, "")
            DataRow("QUALITY") = Utilities.Strings.nulv(QUALITY, "")
            DataRow("REFPOINT") = Utilities.Strings.nulv(REFPOINT, "")
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("VERTICAREF") = Utilities.Strings.nulv(VERTICAREF, "")
            DataRow("ATMOSPRESSHPA") = Utilities.Strings.nulv(ATMOSPRESSHPA, -999)
            DataRow("EXTREMES") = Utilities.Strings.nulv(EXTREMES, "")
            DataRow("SITUATION") = Utilities.Strings.nulv(SITUATION, -999)
            DataRow("GUID_WATLEVROUND") = Utilities.Strings.nulv(GUID_WATLEVROUND, Guid.Empty)
            DataRow("WATLEVELROUNDNO") = Utilities.Strings.nulv(WATLEVELROUNDNO, -999)
            DataRow("DATAOWNER") = Utilities.Strings.nulv(DATAOWNER, "")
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
    Public Function JupiterObj() As PCJupiterXLProd.watlevel
        ' This line is outside the Try. With no bound row it throws to the caller instead of the
        ' function returning Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.watlevel
        Try
            ' GUIDs go out as text, from ToString of the stored value.
            If Table.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow("GUID_INTAKE")) Then JObj.guidIntake = DataRow("GUID_INTAKE").ToString
            ' CLng keeps the full Long range, so an id such as 3000000000 passes unchanged. Each
            ' Specified flag is set together with its value, and a member left unset keeps its
            ' flag False.
            If Table.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then JObj.boreholeid = CLng(DataRow("BOREHOLEID")) : JObj.boreholeidSpecified = True
            If Table.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            If Table.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID")) Then JObj.intakeid = CLng(DataRow("INTAKEID")) : JObj.intakeidSpecified = True
            If Table.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO")) Then JObj.intakeno = CLng(DataRow("INTAKENO")) : JObj.intakenoSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("WATLEVELID") AndAlso Not IsDBNull(DataRow("WATLEVELID")) Then JObj.watlevelid = CLng(DataRow("WATLEVELID")) : JObj.watlevelidSpecified = True
            If Table.Columns.Contains("WATLEVELNO") AndAlso Not IsDBNull(DataRow("WATLEVELNO")) Then JObj.watlevelno = CLng(DataRow("WATLEVELNO")) : JObj.watlevelnoSpecified = True
            ' The time goes out as stored, to the tick, with no rounding.
            If Table.Columns.Contains("TIMEOFMEAS") AndAlso Not IsDBNull(DataRow("TIMEOFMEAS")) Then JObj.timeofmeas = CDate(DataRow("TIMEOFMEAS"))
            If Table.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT")) Then JObj.project = Trim(DataRow("PROJECT"))
            ' CDbl passes the stored Double through unchanged, so a fallback of -999 goes out as
            ' -999.0.
            If Table.Columns.Contains("WATERLEVEL") AndAlso Not IsDBNull(DataRow("WATERLEVEL")) Then JObj.waterlevel = CDbl(DataRow("WATERLEVEL")) : JObj.waterlevelSpecified = True
            If Table.Columns.Contains("WATLEVGRSU") AndAlso Not IsDBNull(DataRow("WATLEVGRSU")) Then JObj.watlevgrsu = CDbl(DataRow("WATLEVGRSU")) : JObj.watlevgrsuSpecified = True
            If Table.Columns.Contains("WATLEVMSL") AndAlso Not IsDBNull(DataRow("WATLEVMSL")) Then JObj.watlevmsl = CDbl(DataRow("WATLEVMSL")) : JObj.watlevmslSpecified = True
            If Table.Columns.Contains("WATLEVMP") AndAlso Not IsDBNull(DataRow("WATLEVMP")) Then JObj.watlevmp = CDbl(DataRow("WATLEVMP")) : JObj.watlevmpSpecified = True
            If Table.Columns.Contains("HOURSNOPUM") AndAlso Not IsDBNull(DataRow("HOURSNOPUM")) Then JObj.hoursnopum = CDbl(DataRow("HOURSNOPUM")) : JObj.hoursnopumSpecified = True
            ' Trim removes leading and trailing spaces, so "  AB " becomes "AB"; an all-space
            ' value becomes "".
            If Table.Columns.Contains("CATEGORY") AndAlso Not IsDBNull(DataRow("CATEGORY")) Then JObj.category = Trim(DataRow("CATEGORY"))
            If Table.Columns.Contains("METHOD") AndAlso Not IsDBNull(DataRow("METHOD")) Then JObj.method = Trim(DataRow("METHOD"))
            If Table.Columns.Contains("QUALITY") AndAlso Not IsDBNull(DataRow("QUALITY")) Then JObj.quality = Trim(DataRow("QUALITY"))
            If Table.Columns.Contains("REFPOINT") AndAlso Not IsDBNull(DataRow("REFPOINT")) Then JObj.refpoint = Trim(DataRow("REFPOINT"))
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("VERTICAREF") AndAlso Not IsDBNull(DataRow("VERTICAREF")) Then JObj.verticaref = Trim(DataRow("VERTICAREF"))
            If Table.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow("ATMOSPRESSHPA")) Then JObj.atmospresshpa = CDbl(DataRow("ATMOSPRESSHPA")) : JObj.atmospresshpaSpecified = True
            If Table.Columns.Contains("EXTREMES") AndAlso Not IsDBNull(DataRow("EXTREMES")) Then JObj.extremes = Trim(DataRow("EXTREMES"))
            If Table.Columns.Contains("SITUATION") AndAlso Not IsDBNull(DataRow("SITUATION")) Then JObj.situation = CLng(DataRow("SITUATION")) : JObj.situationSpecified = True
            ' The round's GUID is sent as text, like the other GUIDs, while its number is sent
            ' separately as a Long.
            If Table.Columns.Contains("GUID_WATLEVROUND") AndAlso Not IsDBNull(DataRow("GUID_WATLEVROUND")) Then JObj.guidWatlevround = DataRow("GUID_WATLEVROUND").ToString
            If Table.Columns.Contains("WATLEVELROUNDNO") AndAlso Not IsDBNull(DataRow("WATLEVELROUNDNO")) Then JObj.watlevelroundno = CLng(DataRow("WATLEVELROUNDNO")) : JObj.watlevelroundnoSpecified = True
            If Table.Columns.Contains("DATAOWNER") AndAlso Not IsDBNull(DataRow("DATAOWNER")) Then JObj.dataowner = Trim(DataRow("DATAOWNER"))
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
    ''' List.Find, FindAll or FindIndex. A new level is matched by the JupiterGuid it was created
    ''' with.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of WATLevel)
        Return Function(WATLevel2 As WATLevel) WATLevel2.GUID = Guid
    End Function

    ' The time must match exactly; a level without a situation counts as situation 0.
    Public Shared Function FindByTime(ByVal Situation As Integer, ByVal Time As Date) As Predicate(Of WATLevel)
        ' Date equality is exact, so levels at 10:00:00 and 10:00:00.5 do not match. Situation
        ' widens to Long for the comparison. A level loaded without a situation holds -999, which
        ' nz turns into 0 here, so FindByTime(0, t) finds it. Option Compare Text plays no part,
        ' because only dates and numbers are compared.
        Return Function(WATLevel2 As WATLevel) WATLevel2.TIMEOFMEAS = Time AndAlso Utilities.Strings.nz(WATLevel2.SITUATION, 0, -999) = Situation
    End Function

End Class
