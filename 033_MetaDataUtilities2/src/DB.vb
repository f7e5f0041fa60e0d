' Holds the settings for one database connection: identity, kind, connection text, credentials,
' owning page and flags. A DB is built from a stored DataRow (including its child shortcut rows),
' from explicit values, or blank, and Save writes it back as a new DataTable row. Connect turns
' the stored connection text into what each database kind needs, adding credentials, exclusive
' mode, the user id, or a token that GetToken fetches and GetTokenValues checks. FileName, Exist,
' Compact and Backup act on the file behind an Access entry. Option Compare Text makes every = and
' < between strings here case-insensitive, including the DBType name matching, the Find predicates
' and the version check.
Option Compare Text
Imports Microsoft.VisualBasic
Imports DBUtilities
Imports Microsoft.VisualBasic.FileIO
Imports System.Data
Imports Utilities

Public Class DB
    ''' <summary>
    ''' Leaves DBFormat as Nothing, so Connect, GetToken and Save need DBFormat assigned before they
    ''' are called.
    ''' </summary>
    Sub New()
        Me.DBId = Guid.NewGuid
        Me.DBDate = Now
        Me.DBActive = True
    End Sub

    Sub New(ByVal DBFormat As DBFormat, ByVal DRow As DataRow)
        Try
            Me.DBFormat = DBFormat
            Me.DBId = Utilities.Strings.nz(DRow("DBId"), Guid.NewGuid)
            Me.DBShort = Utilities.Strings.nz(DRow("DBShort"), "")
            ' DBType may be stored as the enum number (as Save writes it) or as a display name.
            ' The fallback -1 becomes "-1", which is numeric, so Val gives UnKnown; "1" gives
            ' SQLServer.
            Dim DBtypeString As String = Utilities.Strings.nz(DRow("DBType"), -1)
            If IsNumeric(DBtypeString) Then
                Me.DBType = Val(DBtypeString)
            Else
                ' A name that matches none of these lines leaves DBType at the field's default of
                ' 0, which is MSAccess.
                If DBtypeString = "MicroSoft Access" Or DBtypeString = "MSAccess" Then Me.DBType = DatabaseType.MSAccess
                If DBtypeString = "SQL Server" Or DBtypeString = "SQLServer" Then Me.DBType = DatabaseType.SQLServer
                If DBtypeString = "Oracle" Then Me.DBType = DatabaseType.Oracle
                If DBtypeString = "Web Service" Then Me.DBType = DatabaseType.WebService
                If DBtypeString = "Web Service - GEUS" Then Me.DBType = DatabaseType.JupiterWebService
            End If
            Me.DBExclusively = Utilities.Strings.nz(DRow("DBExclusively"), False)
            Me.DBConnect = Utilities.Strings.nz(DRow("DBConnect"), "")
            Me.DBPageId = Utilities.Strings.nz(DRow("DBPageId"), Guid.Empty)
            Me.DBIdentityProvider = Utilities.Strings.nz(DRow("DBIdentityProvider"), "")
            Me.DBUsername = Utilities.Strings.nz(DRow("DBUsername"), "")
            ' For SQL Server without a stored user name, the name is taken from the connection
            ' text, trying "User Id" first and then "UId".
            If Me.DBUsername = "" And Me.DBType = DatabaseType.SQLServer Then
                Me.DBUsername = GetAttributevalue(Me.DBConnect, "User Id", "", ";")
            End If
            If Me.DBUsername = "" And Me.DBType = DatabaseType.SQLServer Then
                Me.DBUsername = GetAttributevalue(Me.DBConnect, "UId", "", ";")
            End If
            Me.DBPassword = Utilities.Strings.nz(DRow("DBPassword"), "")
            Me.DBDate = Utilities.Strings.nz(DRow("DBDate"), #1900-01-01#)
            Me.DBActive = Utilities.Strings.nz(DRow("DBActive"), True)

            ' Needs a relation named DBShortcuts in the row's DataSet; each shortcut gets a
            ' back-reference to this DB.
            For Each ShortcutRow As DataRow In DRow.GetChildRows("DBShortcuts")
                Me.DBShortcuts.Add(New DBShortcut(Me, ShortcutRow))
            Next
        Catch ex As System.Exception
            ' Any failure shows the exception and leaves the object filled only up to the failing
            ' column.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal DBFormat As DBFormat, ByVal DBShort As String, ByVal DBType As DatabaseType, ByVal DBConnect As String)
        Try
            Me.DBFormat = DBFormat
            Me.DBId = Guid.NewGuid
            Me.DBShort = DBShort
            Me.DBType = DBType
            Me.DBExclusively = False
            Me.DBConnect = DBConnect
            Me.DBDate = Now
            Me.DBActive = True
            ' New entries are attached to the first page of the meta database, or to the meta
            ' database's own PageId when it has no pages.
            If DBFormat.MetaDB.metaPages.Count > 0 Then
                Me.DBPageId = DBFormat.MetaDB.metaPages(0).PageId
            Else
                Me.DBPageId = DBFormat.MetaDB.PageId
            End If

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(ByVal DBFormat As DBFormat)
        Try
            Me.DBFormat = DBFormat
            Me.DBId = Guid.NewGuid
            Me.DBDate = Now
            Me.DBActive = True
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The backing fields are public, so they can be set directly; the properties add no logic
    ''' beyond them.
    ''' </summary>
    Public _DBId As Guid
    Public _DBShort As String
    Public _DBType As DatabaseType
    Public _DBExclusively As Boolean
    Public _DBConnect As String
    Public _DBPageId As Guid
    Public _DBIdentityProvider As String
    Public _DBUsername As String
    Public _DBPassword As String
    Public _DBDate As DateTime
    Public _DBActive As Boolean

    ''' <summary>
    ''' Save stores these as numbers. Only MSAccess, SQLServer, WebService and JupiterWebService get
    ''' their own handling in Connect; every other kind returns DBConnect unchanged.
    ''' </summary>
    Enum DatabaseType
        UnKnown = -1
        MSAccess = 0
        SQLServer = 1
        Oracle = 2
        WebService = 5
        JupiterWebService = 6
        File = 7
        ' The kinds the program's database link and SQL manager forms name.
        MS_Access_CalraVan = 10
        MS_Access_CalraVan_WebService = 11
        Jupiter3_Local = 12
        Jupiter3_Public = 13
        Jupiter_PC = 14
        Point = 15
        Reports = 16
        PostGreSQL = 17
        MySQL = 18
        SQLServerCE = 19
    End Enum

    Property DBId() As Guid
        Get
            Return _DBId
        End Get
        Set(ByVal Value As Guid)
            _DBId = Value
        End Set
    End Property

    Property DBShort() As String
        Get
            Return _DBShort
        End Get
        Set(ByVal Value As String)
            _DBShort = Value
        End Set
    End Property

    Property DBType() As DatabaseType
        Get
            Return _DBType
        End Get
        Set(ByVal Value As DatabaseType)
            _DBType = Value
        End Set
    End Property

    Property DBExclusively() As Boolean
        Get
            Return _DBExclusively
        End Get
        Set(ByVal Value As Boolean)
            _DBExclusively = Value
        End Set
    End Property

    Property DBConnect() As String
        Get
            Return _DBConnect
        End Get
        Set(ByVal Value As String)
            _DBConnect = Value
        End Set
    End Property

    Property DBPageId() As Guid
        Get
            Return _DBPageId
        End Get
        Set(ByVal Value As Guid)
            _DBPageId = Value
        End Set
    End Property

    Property DBIdentityProvider() As String
        Get
            Return _DBIdentityProvider
        End Get
        Set(ByVal Value As String)
            _DBIdentityProvider = Value
        End Set
    End Property

    Property DBUsername() As String
        Get
            Return _DBUsername
        End Get
        Set(ByVal Value As String)
            _DBUsername = Value
        End Set
    End Property

    Property DBPassword() As String
        Get
            Return _DBPassword
        End Get
        Set(ByVal Value As String)
            _DBPassword = Value
        End Set
    End Property

    Property DBDate() As Date
        Get
            Return _DBDate
        End Get
        Set(ByVal Value As Date)
            _DBDate = Value
        End Set
    End Property

    Property DBActive() As Boolean
        Get
            Return _DBActive
        End Get
        Set(ByVal Value As Boolean)
            _DBActive = Value
        End Set
    End Property

    ''' <summary>
    ''' Token and TokenDate cache the web-service token that Connect renews after an hour.
    ''' DBShortcuts is filled only by the DataRow constructor and is not written by Save.
    ''' </summary>
    Public DBFormat As DBFormat
    Public Token As String = ""
    Public TokenDate As Date
    Public DBShortcuts As New List(Of DBShortcut)

    ''' <summary>
    ''' Appends one new row, so the table must have every column named below; calling Save twice
    ''' adds two rows for the same DBId.
    ''' </summary>
    Public Sub Save(ByVal DTab As DataTable)
        Try
            Dim DRow As DataRow = DTab.NewRow
            ' DBFormat is stored by its hb value, while the DataRow constructor takes the DBFormat
            ' object as an argument instead of reading this column.
            DRow("DBFormat") = Utilities.Strings.nulv(Me.DBFormat.hb, "")
            DRow("DBId") = Me.DBId
            DRow("DBShort") = Utilities.Strings.nulv(Me.DBShort, "")
            DRow("DBConnect") = Utilities.Strings.nulv(Me.DBConnect, "")
            ' Written as the enum's number, which the DataRow constructor reads back through
            ' IsNumeric and Val.
            DRow("DBType") = Utilities.Strings.nulv(Me.DBType, "")
            DRow("DBExclusively") = Me.DBExclusively
            DRow("DBPageId") = Utilities.Strings.nulv(Me.DBPageId, Guid.Empty)
            DRow("DBIdentityProvider") = Utilities.Strings.nulv(Me.DBIdentityProvider, "")
            DRow("DBUsername") = Utilities.Strings.nulv(Me.DBUsername, "")
            DRow("DBPassword") = Utilities.Strings.nulv(Me.DBPassword, "")
            DRow("DBDate") = Utilities.Strings.nulv(Me.DBDate, #1900-01-01#)
            DRow("DBActive") = Me.DBActive
            DTab.Rows.Add(DRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For Access, "Provider=...;Data Source=C:\a.mdb" yields "C:\a.mdb", and a bare "C:\a.mdb" is
    ''' returned as it stands; other kinds give "".
    ''' </summary>
    Public Function FileName() As String
        Try
            If Me.DBType = DatabaseType.MSAccess Then
                If InStr(Me.DBConnect, "Data Source=", CompareMethod.Text) > 0 Then
                    Return GetAttributevalue(Me.DBConnect, "Data Source", "", ";")
                Else
                    Return Me.DBConnect
                End If
            Else
                Return ""
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Function Connect() As String
        Try
            ' A bare file path is wrapped in a Jet 4.0 provider string. Exclusive use appends
            ' Mode=12, ADO's exclusive sharing mode, unless a Mode is already present.
            If Me.DBType = DatabaseType.MSAccess Then
                Dim [String] As String
                If InStr(Me.DBConnect, "Data Source=", CompareMethod.Text) > 0 Then
                    [String] = Me.DBConnect
                Else
                    [String] = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Me.DBConnect
                End If
                If DBExclusively Then
                    If Not InStr([String], ";Mode=", CompareMethod.Text) > 0 Then [String] += ";Mode=12;"
                End If
                Return [String]
            ElseIf Me.DBType = DatabaseType.SQLServer Then
                Dim [String] As String
                [String] = Me.DBConnect

                ' String.Replace ignores Option Compare Text, so the placeholders must match these
                ' spellings exactly, including case.
                [String] = [String].Replace("{DBUSername}", Me.DBUsername)
                [String] = [String].Replace("{DBPassword}", Me.DBPassword)
                ' Credentials are appended only when the text does not already name them. For
                ' example, "Server=s;Database=d" with user "u" becomes "Server=s;Database=d;User
                ' ID=u".
                If Me.DBUsername <> "" Then
                    If InStr([String], "Uid", CompareMethod.Text) = 0 And InStr([String], "User ID", CompareMethod.Text) = 0 Then
                        [String] += ";User ID=" & Me.DBUsername
                    End If
                End If
                If Me.DBPassword <> "" Then
                    If InStr([String], "Pwd", CompareMethod.Text) = 0 And InStr([String], "Password", CompareMethod.Text) = 0 Then
                        [String] += ";Password=" & Me.DBPassword
                    End If
                End If
                If DBFormat.UserId <> Guid.Empty Then [String] += ";UserId=" & DBFormat.UserId.ToString

                Return [String]

            ElseIf Me.DBType = DatabaseType.WebService Then
                ' Here DBConnect holds key="value" attributes. Missing WS means the whole
                ' DBConnect is the service address, and a missing DBShort falls back to this
                ' entry's DBShort.
                Dim WS As String = GetAttributevalue(Me.DBConnect, "WS", "")
                Dim [Short] As String = GetAttributevalue(Me.DBConnect, "DBShort", Me.DBShort)
                Dim Username As String = nz(GetAttributevalue(Me.DBConnect, "Username", ""), Me.DBUsername)
                Dim Password As String = nz(GetAttributevalue(Me.DBConnect, "Password", ""), Me.DBPassword)
                Dim DBTypeName As String = nz(GetAttributevalue(Me.DBConnect, "DBType", ""), "SQLServer")
                If WS = "" Then WS = Me.DBConnect
                ' StartsWith is case-sensitive and fails on Nothing, so the constructors that
                ' leave DBIdentityProvider unset end in the Catch and return "".
                If Me.DBIdentityProvider.StartsWith("GeoGIS") Then
                    'Token
                    If Me.Token = "" Or Me.TokenDate < DateAdd(DateInterval.Hour, -1, Now) Then
                        Call GetToken()
                    End If
                    Return "WS=""" & WS & """ DBShort=""" & [Short] & """ Token=""" & Token & """ DBType=""" & DBTypeName & """ UserId=""" & DBFormat.UserId.ToString & """"
                Else
                    If Me.DBFormat.UserId = Guid.Empty Then
                        Return "WS=""" & WS & """ DBShort=""" & [Short] & """ Username=""" & Username & """ Password=""" & Password & """ DBType=""" & DBTypeName & """"
                    Else
                        Return "WS=""" & WS & """ DBShort=""" & [Short] & """ Username=""" & Username & """ Password=""" & Password & """ DBType=""" & DBTypeName & """ UserId=""" & DBFormat.UserId.ToString & """"
                    End If
                End If
            ElseIf Me.DBType = DatabaseType.JupiterWebService Then
                ' Without an identity provider, the stored user name and password are appended;
                ' otherwise the provider name is sent as the Username.
                Dim [String] As String
                [String] = Me.DBConnect
                If Me.DBIdentityProvider = "" Then
                    [String] += ";Username=" & Me.DBUsername & ";Password=" & Me.DBPassword
                Else
                    [String] += ";Username=" & Me.DBIdentityProvider
                End If

                Return [String]

            Else
                Return Me.DBConnect
            End If

        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sets TokenDate before the log call below, so the Connect inside it finds a fresh, non-empty
    ''' token and does not call GetToken again.
    ''' </summary>
    Public Sub GetToken()
        If Me.DBIdentityProvider.StartsWith("GeoGIS") Then
            Token = dbMisc.GetToken(Me.DBConnect, DBFormat.CompanyId, DBFormat.CompanyName, DBFormat.CompanyCode, DBFormat.UserId, DBFormat.UserName, DBFormat.UserMail)
        Else
            Token = "Dummy"
        End If
        TokenDate = Now
        Dim ls_userid As String = ""
        Dim ls_userrights As String = ""
        GetTokenValues(Token, ls_userid, ls_userrights)
        ' An empty user id means the token failed validation; GetTokenValues left the reason in
        ' ls_userrights, and that reason is shown to the user.
        If ls_userid = "" Then
            Token = "Dummy"
            MsgBox(ls_userrights)
        End If
        If Me.DBFormat.hb = "CalraVan" Then
            dbMisc.UpdateLog(Me.Connect, Me.DBFormat.UserId, Me.DBFormat.UserMail, Me.DBFormat.UserVersion)
        End If
    End Sub

    ''' <summary>
    ''' The decrypted token is a semicolon list: date, user name, password, user id, rights, an
    ''' encrypted token, a message (returned as UserRights) and a minimum version.
    ''' </summary>
    Private Sub GetTokenValues(ByVal Token As String, ByRef UserId As String, ByRef UserRights As String)
        Dim ls_date As String = ""
        Dim ls_username As String = ""
        Dim ls_password As String = ""
        Dim ls_userrights As String = ""
        Dim ls_crypted_token As String = ""
        Dim ls_version As String = ""

        Dim l_crypto As New Utilities.Crypto
        Dim ls_token As String = l_crypto.DecryptText(Token, False)
        'make sure there are 7 items even if the last is not there
        ls_token = ls_token & ";;;"
        Dim ls_values() As String = ls_token.Split(";")

        If ls_values.Length < 7 Then
            UserId = ""
            UserRights = "Invalid Token"
            Exit Sub
        End If

        ls_date = ls_values(0)
        ls_username = ls_values(1)
        ls_password = ls_values(2)
        UserId = ls_values(3)
        ls_userrights = ls_values(4)
        ls_crypted_token = ls_values(5)
        UserRights = ls_values(6)
        ls_version = ls_values(7)

        ' The token date is parsed with Danish culture, so the day comes before the month.
        Dim l_ci As New System.Globalization.CultureInfo("da-DK")
        Dim ldt_date As Date = DateTime.Parse(ls_date, l_ci, Globalization.DateTimeStyles.NoCurrentDateDefault)
        ' Tokens issued more than 24 hours ago are rejected even when every field is present.
        If ldt_date < DateAdd(DateInterval.Hour, -24, Now) Then
            UserId = ""
            UserRights = "Invalid Token"
        End If
        If ls_version <> "" Then
            ' Compares the first eight characters as text, one character at a time, not as
            ' numbers; a user version ordering below the required one blanks UserId.
            If Mid(Me.DBFormat.UserVersion, 1, 8) < Mid(ls_version, 1, 8) Then
                UserId = ""
                UserRights = "CalraVan Version outdated - Minimum version required is: " & ls_version
            End If
        End If
    End Sub

    ''' <summary>
    ''' ParentForm is late-bound and must expose Msg.Text. The original file is renamed first and
    ''' then compacted back to its own name, so the compacted file never overwrites the source.
    ''' </summary>
    Public Sub Compact(ByVal ParentForm As Object, ByVal sys As SystemUtilities2.sysDefinition)
        Dim FileName As String
        Dim NewFileName As String = ""

        Dim Engine As New JRO.JetEngine

        Try
            If Me.DBType = DatabaseType.MSAccess Then
                FileName = Me.FileName
                If InStr(FileName, ".mdb", CompareMethod.Text) > 0 Then
                    NewFileName = FileName.Replace(".mdb", "_" & Format(Now, "yyyyMMdd-HHmm") & ".mdb")
                ElseIf InStr(FileName, ".accdb", CompareMethod.Text) > 0 Then
                    NewFileName = FileName.Replace(".accdb", "_" & Format(Now, "yyyyMMdd-HHmm") & ".accdb")
                Else
                    ' NewFileName stays empty here, so the Rename below fails and the method exits
                    ' through its message.
                    MsgBox("Fileformat Not supported")
                End If

                Try
                    Rename(FileName, NewFileName)
                Catch ex As System.Exception
                    MsgBox("Cannot access database file:  " & FileName & vbCrLf & vbCrLf & _
                           "Try closing all programmes accessing the file.", _
                           MsgBoxStyle.Critical)
                    Exit Sub
                End Try

                MsgBox("Original file is renamed to:" & NewFileName)

                ParentForm.Msg.Text = "Compacting " & FileName
                Application.DoEvents()
                Dim sConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & NewFileName
                Dim dConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & FileName & ";Jet OLEDB:Engine Type=5"
                ' Compacts from the renamed copy into the original path as Engine Type 5 (Jet
                ' 4.0); the rename guarantees that the target path is free.
                Engine.CompactDatabase(sConnection, dConnection)
                ParentForm.Msg.Text = "Finished ..."
                Application.DoEvents()
            Else
                MsgBox("This function applies only to Microsoft Access databases", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For List.Find and similar calls. An empty Guid never matches, so entries without an id
    ''' cannot be found by id.
    ''' </summary>
    Public Shared Function FindByDBID(ByVal DBId As Guid) As _
        Predicate(Of DB)
        Return Function(DB2 As DB) DBId = DB2.DBId And DBId <> Guid.Empty
    End Function

    ''' <summary>
    ''' Case-insensitive under Option Compare Text, so "abc" finds "ABC".
    ''' </summary>
    Public Shared Function FindByDBShort(ByVal DBShort As String) As _
        Predicate(Of DB)
        Return Function(DB2 As DB) DBShort = DB2.DBShort
    End Function

    ''' <summary>
    ''' Shallow copy: the clone shares DBFormat and the same DBShortcuts list with the original.
    ''' </summary>
    Public Overloads Function Clone() As Object

        Return DirectCast(MemberwiseClone(), DB)

    End Function


    ''' <summary>
    ''' Only Access entries are checked on disk, through Dir on FileName; every other kind is
    ''' reported as existing.
    ''' </summary>
    Public Function Exist() As Boolean
        Try
            If Me.DBType = DatabaseType.MSAccess Then
                If Dir(Me.FileName) = "" Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Two entries are equal when they have the same runtime type and the same built connection
    ''' string. For GeoGIS web services, building that string may fetch a token.
    ''' </summary>
    Public Overloads Function IsEquals(ByVal obj As Object) As Boolean
        If IsNothing(obj) OrElse Me.[GetType]() IsNot obj.[GetType]() Then
            Return False
        Else
            Dim DB As DB = DirectCast(obj, DB)
            If DB.Connect = Me.Connect Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Copies the file next to itself with a yyyyMMdd_HHmmss suffix. A non-Access entry has an
    ''' empty FileName, so the copy fails and "" signals the failure.
    ''' </summary>
    Public Function Backup() As String
        'take backup
        Try
            Dim FilePath As String = Utilities.Strings.FindPath(Me.FileName)
            Dim FileNameWithoutExtension As String = Utilities.Strings.FindName(Me.FileName)
            Dim Extension As String = Utilities.Strings.FindExtension(Me.FileName)
            Dim NewFileName As String = FilePath & "\" & FileNameWithoutExtension & "_" & Format(Now, "yyyyMMdd_HHmmss") & "." & Extension

            FileCopy(Me.FileName, NewFileName)
            Return NewFileName
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

End Class

''' <summary>
''' Holds one search text that is saved to a table's Text column; FindByText matches it
''' case-insensitively under Option Compare Text.
''' </summary>
Public Class DBFind
    Public _Text As String

    Sub New(ByVal Text As String)
        Try
            Me.Text = Text
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            _Text = Value
        End Set
    End Property

    Public Sub Save(ByVal FTab As DataTable)
        Try
            Dim FRow As DataRow = FTab.NewRow
            FRow("Text") = Utilities.Strings.nulv(Me.Text, "")
            FTab.Rows.Add(FRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByText(ByVal Text As String) As _
      Predicate(Of DBFind)
        Return Function(DBFind2 As DBFind) Text = DBFind2.Text
    End Function

End Class
