' Option Compare Text makes every = and InStr comparison in this file case-insensitive, including
' the ObjectType tests in UploadFil. The partial class sends data to the PCJupiterXLProd service
' and reports what went wrong. UploadFil and GetPriviledges share one cached channel,
' DMP2.PCJupiterChannel, and reuse it only while the credentials cached in dbMisc match this
' instance's DBUsername and DBPassword. The ErrHandler overloads add to a caller-owned error text
' and error count, and RowString supplies the row descriptions they use. LocalityRead turns a
' DataRow into a service locality record.
Option Compare Text

Imports Utilities

Imports LogUtilities
Imports System.Security.Cryptography
Imports System.IO
Imports System
Imports System.Data.SqlClient


Partial Public Class dbJupiter3



    Private Function GetJAction(ByVal DataRow As DataRow) As String
        If DataRow.RowState = DataRowState.Added Then Return "I"
        If DataRow.RowState = DataRowState.Deleted Then Return "D"
        If DataRow.RowState = DataRowState.Modified Then Return "U"
        Return ""
    End Function

    ''' <summary>
    ''' RowError is set before the empty check, so an empty JError clears an earlier error on the
    ''' row and then exits without counting. A non-empty JError adds a "table: action - row" entry
    ''' to ErrMessage and increments nError. Any exception here is swallowed, leaving ErrMessage and
    ''' nError as they were at that point.
    ''' </summary>
    Private Sub ErrHandler(ByRef DataRow As DataRow, ByVal Columns As String, ByVal JError As String, ByRef nError As Integer, ByRef ErrMessage As String)
        Try
            DataRow.RowError = JError
            If JError = "" Then Exit Sub
            Dim RowS As String = ""
            Dim RowAction As String = ""
            If DataRow.RowState = DataRowState.Added Then
                RowS = RowString(DataRow, Columns)
                RowAction = "I"
            ElseIf DataRow.RowState = DataRowState.Deleted Then
                ' A deleted row's Current values cannot be read, so its description must come from
                ' the Original version.
                RowS = RowString(DataRow, Columns, DataRowVersion.Original)
                RowAction = "D"
            ElseIf DataRow.RowState = DataRowState.Modified Then
                RowS = RowString(DataRow, Columns)
                RowAction = "U"
            End If
            Utilities.Strings.change(JError, vbNewLine, "<br>")
            JError = Utilities.Strings.exml(JError)
            If ErrMessage = "" Then
                ErrMessage = TableName & ": " & RowAction & " - " & RowS & vbNewLine & vbNewLine & JError & vbNewLine & vbNewLine
            Else
                ' Once the text reaches 2044 characters, each further error only appends a "."
                ' while nError still counts it. For example, a 2050-character message followed by
                ' three more errors becomes 2053 characters. The first entry is never checked, so
                ' it alone can exceed the limit.
                If ErrMessage.Length < 2044 Then
                    ErrMessage = ErrMessage & vbNewLine & TableName & ": " & RowAction & " - " & RowS & vbNewLine & vbNewLine & JError & vbNewLine & vbNewLine
                Else
                    ErrMessage += "."
                End If
            End If
            nError += 1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same accumulation as the row overload, for errors not tied to a row. There is no row
    ''' description and no RowError is set.
    ''' </summary>
    Private Sub ErrHandler(ByVal JError As String, ByRef nError As Integer, ByRef ErrMessage As String)
        Try
            If JError = "" Then Exit Sub
            If ErrMessage = "" Then
                ErrMessage = TableName & ": " & JError & vbNewLine & vbNewLine
            Else
                If ErrMessage.Length < 2044 Then
                    ErrMessage = ErrMessage & vbNewLine & TableName & ": " & JError & vbNewLine & vbNewLine
                Else
                    ErrMessage += "."
                End If
            End If
            nError += 1
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uploads each file in a semicolon-separated list as a new document attached to ObjectGuid. It
    ''' stops at the first file whose service response carries a non-empty resultDetail and returns
    ''' False; files sent before that one stay uploaded. An exception also returns False, with the
    ''' full exception text in ErrMessage.
    ''' </summary>
    Public Function UploadFil(ByVal ObjectType As String, ByVal ObjectGuid As Guid, ByVal VersionNo As Integer, ByVal DocumentType As String, ByVal Filenames As String, ByVal Comment As String, ByRef ErrMessage As String) As Boolean
        Try
            ' A new channel is built when none exists or the cached credentials differ from this
            ' instance's. The test flag is set when ConnectData contains "Test" in any case. On
            ' success the credentials are cached so later calls reuse the channel; on failure the
            ' error is shown in a message box and the method returns False.
            If Not ((DMP2.PCJupiterChannel IsNot Nothing) AndAlso (dbMisc.JDBUsername = DBUsername) AndAlso (dbMisc.JDBPassword = DBPassword)) Then
                Dim bTest As Boolean = InStr(ConnectData, "Test", CompareMethod.Text) > 0
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DBUsername, DBPassword, bTest, ErrMessage)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrMessage)
                    Return False
                Else
                    dbMisc.JDBUsername = DBUsername
                    dbMisc.JDBPassword = DBPassword
                End If
            End If

            Dim Files() As String
            ' For example, "a.pdf; ;b.pdf" splits into "a.pdf", " " and "b.pdf". After trimming,
            ' the blank entry is skipped, as is any path that does not exist on disk.
            Files = Filenames.Split(";"c)

            For Each File As String In Files
                File = Trim(File)
                If File = "" Then Continue For
                If Not IO.File.Exists(File) Then Continue For
                ' Each branch sends a one-element request array with action "I" and a fresh GUID
                ' as the document's own key. The object's GUID goes in the parent reference field.
                If ObjectType = "Borehole" Then
                    Dim Req As New PCJupiterXLProd.boredocRequest
                    Req.action = "I"
                    Req.boredoc = New PCJupiterXLProd.boredoc
                    Req.boredoc.guidBorehole = ObjectGuid.ToString
                    Req.boredoc.guid = Guid.NewGuid.ToString
                    ' A VersionNo of -1 or less leaves versionnoSpecified False, so the version
                    ' number is left out of the request.
                    If VersionNo > -1 Then
                        Req.boredoc.versionno = VersionNo
                        Req.boredoc.versionnoSpecified = True
                    End If
                    Req.boredoc.doctype = DocumentType
                    Req.boredoc.doccomment = Comment
                    Req.boredoc.docfile = IO.File.ReadAllBytes(File)
                    Dim Reqs(0) As PCJupiterXLProd.boredocRequest
                    Reqs(0) = Req
                    Dim Resp As New PCJupiterXLProd.boredocCUDResponse1
                    Resp = DMP2.PCJupiterChannel.boredocCUD(New PCJupiterXLProd.boredocCUDRequest(Reqs))
                    ' Only the first response row is read, and an empty resultDetail means
                    ' success. A response without rows raises an exception, which the Catch turns
                    ' into a False result.
                    ErrMessage = Resp.totalResponse.responseRow(0).status.resultDetail
                ElseIf ObjectType = "DRWPlant" Then
                    Dim Req As New PCJupiterXLProd.plantdocRequest
                    Req.action = "I"
                    Req.plantdoc = New PCJupiterXLProd.plantdoc
                    Req.plantdoc.guidDrwplant = ObjectGuid.ToString
                    Req.plantdoc.guid = Guid.NewGuid.ToString
                    If VersionNo > -1 Then
                        Req.plantdoc.versionno = VersionNo
                        Req.plantdoc.versionnoSpecified = True
                    End If
                    Req.plantdoc.doctype = DocumentType
                    Req.plantdoc.doccomment = Comment
                    Req.plantdoc.docfile = IO.File.ReadAllBytes(File)
                    Dim Reqs(0) As PCJupiterXLProd.plantdocRequest
                    Reqs(0) = Req
                    Dim Resp As New PCJupiterXLProd.plantdocCUDResponse1
                    Resp = DMP2.PCJupiterChannel.plantdocCUD(New PCJupiterXLProd.plantdocCUDRequest(Reqs))
                    ErrMessage = Resp.totalResponse.responseRow(0).status.resultDetail
                ElseIf ObjectType = "Locality" Then
                    Dim Req As New PCJupiterXLProd.localitygeotechdocRequest
                    Req.action = "I"
                    Req.localitygeotechdoc = New PCJupiterXLProd.localitygeotechdoc
                    Req.localitygeotechdoc.guidLocality = ObjectGuid.ToString
                    Req.localitygeotechdoc.guid = Guid.NewGuid.ToString
                    Req.localitygeotechdoc.documentType = DocumentType
                    Req.localitygeotechdoc.documentName = IO.Path.GetFileNameWithoutExtension(File)
                    Req.localitygeotechdoc.comments = Comment
                    Req.localitygeotechdoc.docfile = IO.File.ReadAllBytes(File)
                    Dim Reqs(0) As PCJupiterXLProd.localitygeotechdocRequest
                    Reqs(0) = Req
                    Dim Resp As New PCJupiterXLProd.localitygeotechdocCUDResponse1
                    Resp = DMP2.PCJupiterChannel.localitygeotechdocCUD(New PCJupiterXLProd.localitygeotechdocCUDRequest(Reqs))
                    ErrMessage = Resp.totalResponse.responseRow(0).status.resultDetail
                End If
                If ErrMessage <> "" Then Return False
            Next
            Return True
        Catch ex As Exception
            ErrMessage = ex.ToString
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Describes a row as "name = value" pairs, using at most the first 25 columns. Each value is
    ''' passed through Utilities.Strings.nz with "null" as the fallback and cut to its first 40
    ''' characters by Mid. For example, a 30-column table lists columns 0 through 24.
    ''' </summary>
    Private Function RowString(ByVal DRow As DataRow, Optional ByVal Version As DataRowVersion = DataRowVersion.Current) As String
        Dim Table As DataTable = DRow.Table
        Dim i As Integer
        Dim sRow As String = ""
        Dim n As Integer = Table.Columns.Count
        If n > 25 Then n = 25
        For i = 0 To n - 1
            If sRow <> "" Then sRow = sRow & ", "
            sRow = sRow & Table.Columns(i).ColumnName & " = " & Mid(Utilities.Strings.nz(DRow(i, Version).ToString, "null"), 1, 40)
        Next i
        Return sRow
    End Function
    ''' <summary>
    ''' With an empty Columns, every column is listed, with no 25-column cap. Otherwise only the
    ''' named columns appear, in the table's column order rather than the list's order, with the
    ''' same 40-character cut.
    ''' </summary>
    Private Function RowString(ByVal DRow As DataRow, ByVal Columns As String, Optional ByVal Version As DataRowVersion = DataRowVersion.Current) As String
        Dim Table As DataTable = DRow.Table
        Dim i As Integer
        Dim sRow As String = ""
        Dim n As Integer = Table.Columns.Count
        If Columns = "" Then
            For i = 0 To n - 1
                If sRow <> "" Then sRow = sRow & ", "
                sRow = sRow & Table.Columns(i).ColumnName & " = " & Mid(Utilities.Strings.nz(DRow(i, Version).ToString, "null"), 1, 40)
            Next i
        Else
            ' Wrapping the list in commas makes each name match whole. For example, "ID,NAME"
            ' becomes ",ID,NAME,", which contains ",ID," but not ",IDX,". A space after a comma in
            ' the list stops that name from matching.
            Columns = "," & Columns & ","
            For i = 0 To n - 1
                If InStr(Columns, "," & Table.Columns(i).ColumnName & ",", CompareMethod.Text) > 0 Then
                    If sRow <> "" Then sRow = sRow & ", "
                    sRow = sRow & Table.Columns(i).ColumnName & " = " & Mid(Utilities.Strings.nz(DRow(i, Version).ToString, "null"), 1, 40)
                End If
            Next i
        End If

        Return sRow
    End Function

    ''' <summary>
    ''' Returns Nothing when no channel can be opened, after showing the error in a message box.
    ''' Otherwise it returns a Danish header followed by one line per privilege row, or a Danish
    ''' "could not fetch" text when the response has no rows. A non-empty ErrMessage left by channel
    ''' creation is returned instead of the privileges. An exception returns a Danish login-error
    ''' prefix plus the exception text.
    ''' </summary>
    Public Function GetPriviledges() As String
        Dim ErrMessage As String = ""
        Dim PrivMessage As String = ""
        Try
            If Not ((DMP2.PCJupiterChannel IsNot Nothing) AndAlso (dbMisc.JDBUsername = DBUsername) AndAlso (dbMisc.JDBPassword = DBPassword)) Then
                Dim bTest As Boolean = InStr(ConnectData, "Test", CompareMethod.Text) > 0
                DMP2.PCJupiterChannel = DMP2.GetPCJupiterXLService10(DBUsername, DBPassword, bTest, ErrMessage)
                If DMP2.PCJupiterChannel Is Nothing Then
                    MsgBox(ErrMessage)
                    Return Nothing
                Else
                    dbMisc.JDBUsername = DBUsername
                    dbMisc.JDBPassword = DBPassword
                End If
            End If
            Dim rPriv As PCJupiterXLProd.userPriviledgesResponse1
            rPriv = DMP2.PCJupiterChannel.userPriviledges(New PCJupiterXLProd.userPriviledgesRequest)
            If Not IsNothing(rPriv.userPriviledgesResponse.responseRow) Then
                For i As Integer = 0 To rPriv.userPriviledgesResponse.responseRow.Length - 1
                    PrivMessage = PrivMessage + rPriv.userPriviledgesResponse.responseRow(i) & vbNewLine
                Next
                PrivMessage = "Brugeren har følgende rettigheder:" & vbNewLine & PrivMessage
            Else
                PrivMessage = "Kunne ikke hente rettigheder for brugeren"
            End If

            If ErrMessage = "" Then
                Return PrivMessage
            Else
                Return ErrMessage
            End If
        Catch ex As Exception
            Return "Fejl ved login:" & vbNewLine & ex.ToString
        End Try
    End Function

    ''' <summary>
    ''' Copies each column that exists and is not DBNull into a new locality record; absent or null
    ''' columns leave the record's defaults. Column presence is checked on the instance's DataTable
    ''' while values come from the given row, so the row is expected to share that schema. Any
    ''' conversion failure returns Nothing rather than a partly filled record.
    ''' </summary>
    Public Function LocalityRead(ByVal DataRow As DataRow) As PCJupiterXLProd.locality
        Dim Rec As New PCJupiterXLProd.locality
        Try
            Dim rv As DataRowVersion
            ' Deleted rows must be read through their Original version, because their Current
            ' values are not accessible.
            If DataRow.RowState = DataRowState.Deleted Then rv = DataRowVersion.Original Else rv = DataRowVersion.Current

            If DataTable.Columns.Contains("MUNICIPALITYNO2007") AndAlso Not IsDBNull(DataRow("MUNICIPALITYNO2007", rv)) Then Rec.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007", rv))
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rv)) Then Rec.guid = DataRow("GUID", rv).ToString
            ' Value-type fields that have a matching Specified flag get it set to True alongside
            ' the value, so the field is sent. Fields set without one, such as municipalityno2007,
            ' utmzone and xutm, have no flag touched here.
            If DataTable.Columns.Contains("LOCALITYID") AndAlso Not IsDBNull(DataRow("LOCALITYID", rv)) Then
                Rec.localityid = CLng(DataRow("LOCALITYID", rv))
                Rec.localityidSpecified = True
            End If
            If DataTable.Columns.Contains("LOCALITYIDSYS") AndAlso Not IsDBNull(DataRow("LOCALITYIDSYS", rv)) Then Rec.localityidsys = DataRow("LOCALITYIDSYS", rv).ToString
            If DataTable.Columns.Contains("LOCALITYIDENT") AndAlso Not IsDBNull(DataRow("LOCALITYIDENT", rv)) Then Rec.localityident = Trim(DataRow("LOCALITYIDENT", rv))
            If DataTable.Columns.Contains("TITLE") AndAlso Not IsDBNull(DataRow("TITLE", rv)) Then Rec.title = Trim(DataRow("TITLE", rv))
            If DataTable.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE", rv)) Then
                Rec.startdate = DataRow("STARTDATE", rv)
                Rec.startdateSpecified = True
            End If
            If DataTable.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE", rv)) Then
                Rec.enddate = DataRow("ENDDATE", rv)
                Rec.enddateSpecified = True
            End If
            If DataTable.Columns.Contains("ADDRESS") AndAlso Not IsDBNull(DataRow("ADDRESS", rv)) Then Rec.address = Trim(DataRow("ADDRESS", rv))
            If DataTable.Columns.Contains("POSTALCODE") AndAlso Not IsDBNull(DataRow("POSTALCODE", rv)) Then
                Rec.postalcode = CLng(DataRow("POSTALCODE", rv))
                Rec.postalcodeSpecified = True
            End If
            If DataTable.Columns.Contains("TOWN") AndAlso Not IsDBNull(DataRow("TOWN", rv)) Then Rec.town = Trim(DataRow("TOWN", rv))
            ' Goes through CDbl before CInt so a stored "32.0" becomes 32. CInt rounds halves to
            ' even, so 32.5 gives 32 and 33.5 gives 34.
            If DataTable.Columns.Contains("UTMZONE") AndAlso Not IsDBNull(DataRow("UTMZONE", rv)) Then Rec.utmzone = CInt(CDbl(DataRow("UTMZONE", rv)))
            If DataTable.Columns.Contains("DATUM") AndAlso Not IsDBNull(DataRow("DATUM", rv)) Then Rec.datum = Trim(DataRow("DATUM", rv))
            If DataTable.Columns.Contains("XUTM") AndAlso Not IsDBNull(DataRow("XUTM", rv)) Then Rec.xutm = CDbl(DataRow("XUTM", rv))
            If DataTable.Columns.Contains("YUTM") AndAlso Not IsDBNull(DataRow("YUTM", rv)) Then Rec.yutm = CDbl(DataRow("YUTM", rv))
            If DataTable.Columns.Contains("XUTM32EUREF89") AndAlso Not IsDBNull(DataRow("XUTM32EUREF89", rv)) Then
                Rec.xutm32euref89 = CDbl(DataRow("XUTM32EUREF89", rv))
                Rec.xutm32euref89Specified = True
            End If
            If DataTable.Columns.Contains("YUTM32EUREF89") AndAlso Not IsDBNull(DataRow("YUTM32EUREF89", rv)) Then
                Rec.yutm32euref89 = CDbl(DataRow("YUTM32EUREF89", rv))
                Rec.yutm32euref89Specified = True
            End If
            If DataTable.Columns.Contains("DATAOWNER") AndAlso Not IsDBNull(DataRow("DATAOWNER", rv)) Then Rec.dataowner = Trim(DataRow("DATAOWNER", rv))
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rv)) Then
                Rec.insertdate = DataRow("INSERTDATE", rv)
                Rec.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rv)) Then
                Rec.updatedate = DataRow("UPDATEDATE", rv)
                Rec.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rv)) Then Rec.insertuser = Trim(DataRow("INSERTUSER", rv))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rv)) Then Rec.updateuser = Trim(DataRow("UPDATEUSER", rv))

            Return Rec
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub LocalityUpdateRow(ByVal JObj As PCJupiterXLProd.locality, ByVal DataRow As DataRow)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
