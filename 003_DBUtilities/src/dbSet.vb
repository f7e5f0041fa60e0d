' Loads one query result into a DataSet and writes its changes back, choosing the path from
' substrings of the connect string: a "DSet:" select reads a schema-bearing XML file, SQL Native
' Client strings use SqlClient, other Provider or Access file strings use OLE DB, the jupiter
' marker goes through dbJupiter3, and anything else goes to the wwwDBServer web service. Read
' fills DataSet, callers edit its rows, and Save pushes the pending row changes through the branch
' chosen by the same Connect, so both calls rely on Connect, TableName and the SQL fields staying
' consistent between them. During a Save that asks for identities, the row-updated handlers append
' new key values to m_ReturnIdentity on the connection Save stored in SqlConn or OleDBConn. Option
' Compare Text makes the plain = and InStr tests here, such as the "DSet:" prefix check, ignore
' case.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Net
Imports LogUtilities
Imports System.Data.OleDb

Public Class dbSet
    ''' <summary>
    ''' Identity values collected by the row-updated handlers during one Save, one entry per
    ''' inserted row in update order; Save hands it to the caller on success and then resets it to
    ''' Nothing.
    ''' </summary>
    Public m_ReturnIdentity() As Integer

    ''' <summary>
    ''' Set by Save only when identities are requested, so the row-updated handlers can query on the
    ''' same open connection the update runs on.
    ''' </summary>
    Public OleDBConn As OleDbConnection
    Public SqlConn As SqlConnection
    Public Connect As String
    Public DBUsername As String
    Public DBPassword As String

    Public SQLSelect As String
    ''' <summary>
    ''' Select used to build the update adapter; when empty, Save fills it with a top-1 select on
    ''' TableName and keeps that value for later saves.
    ''' </summary>
    Public SQLUpdate As String
    ''' <summary>
    ''' Optional second target, either a select or a bare table name; when set, Save runs a second
    ''' update pass with it after the first.
    ''' </summary>
    Public SQLUpdate2 As String
    Public TableName As String

    Public ErrMessage As String
    ''' <summary>
    ''' Set to True whenever a call ends with a message; nothing in this class sets it back to
    ''' False, so one failure stays visible across later calls.
    ''' </summary>
    Public HasError As Boolean = False
    Public Log As Boolean
    ''' <summary>
    ''' Reload and MaxCacheTime are only passed on to dbJupiter3.
    ''' </summary>
    Public Reload As Boolean
    Public MaxCacheTime As Integer

    Public FileName As String

    Public DataSet As DataSet


    Public ParentForm = Nothing

    Public LogFile As LogFile

    ''' <summary>
    ''' Leaves an empty DataSet so the caller can set Connect, SQLSelect and the other fields before
    ''' calling Read or Save.
    ''' </summary>
    Public Sub New()
        DataSet = New DataSet
    End Sub

    ''' <summary>
    ''' Stores the settings and reads at once; the outcome shows in ErrMessage, both the ByRef
    ''' argument and the field, and in HasError.
    ''' </summary>
    Public Sub New(ByVal Connect As String, _
                   ByVal SQLSelect As String, _
                   Optional ByVal TableName As String = "", _
                   Optional ByVal SQLUpdate As String = "", _
                   Optional ByVal Reload As Boolean = False, _
                   Optional ByVal MaxCacheTime As Integer = 0, _
                   Optional ByRef ErrMessage As String = "", _
                   Optional ByVal LogFile As LogFile = Nothing)

        Me.Connect = Connect
        Me.SQLSelect = SQLSelect
        Me.TableName = TableName

        Me.SQLUpdate = SQLUpdate
        Me.Reload = Reload
        Me.MaxCacheTime = MaxCacheTime
        Me.LogFile = LogFile

        Read(ErrMessage)
        Me.ErrMessage = ErrMessage
    End Sub

    ''' <summary>
    ''' Replaces DataSet with the rows for SQLSelect and, when TableName is set, renames the first
    ''' table to it so Save can find it again by name; failures are reported through ErrMessage and
    ''' HasError rather than thrown.
    ''' </summary>
    Public Function Read(ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""

            ' For SQL Server connect strings the select is first rewritten from an Access-style
            ' dialect: # delimiters become quotes unless the text contains #FCO, the schema prefix
            ' is stripped, =true becomes <>0 and braces become quotes.
            If InStr(Connect, "SQLOLEDB", CompareMethod.Text) Or InStr(Connect, "SQLNCLI", CompareMethod.Text) Or InStr(Connect, "SQL Server", CompareMethod.Text) Or InStr(Connect, "SQLServer", CompareMethod.Text) Then
                If InStr(SQLSelect, "#FCO", CompareMethod.Text) Then
                Else
                    SQLSelect = Replace(SQLSelect, "#", "'", 1, , CompareMethod.Text)
                End If


                SQLSelect = Replace(SQLSelect, "PCJUPITERXL.", "", , , CompareMethod.Text)

                SQLSelect = Replace(SQLSelect, "=true", "<>0", , , CompareMethod.Text)
                ' Quote-brace pairs are collapsed before single braces are replaced, so {abc}
                ' becomes 'abc' and '{abc}' also ends as 'abc' rather than gaining doubled quotes.
                SQLSelect = Replace(SQLSelect, "'{", "'", , , CompareMethod.Text)
                SQLSelect = Replace(SQLSelect, "{", "'", , , CompareMethod.Text)
                SQLSelect = Replace(SQLSelect, "}'", "'", , , CompareMethod.Text)
                SQLSelect = Replace(SQLSelect, "}", "'", , , CompareMethod.Text)
            End If

            ' A select starting with DSet: loads a file written by WriteXML; the Filename and
            ' Tablename attributes are taken from the select text with single quotes removed, and
            ' only the named table is copied into a fresh DataSet.
            If Mid(SQLSelect, 1, 5) = "DSet:" Then
                Dim DS2 As New DataSet
                DataSet = New DataSet
                Dim FN As String = Utilities.Strings.GetAttributevalue(SQLSelect, "Filename", "", " ")
                Dim TBL As String = Utilities.Strings.GetAttributevalue(SQLSelect, "Tablename", "", " ")
                Utilities.Strings.change(FN, "'", "")
                Utilities.Strings.change(TBL, "'", "")
                DS2.ReadXml(FN, XmlReadMode.ReadSchema)
                ' Accepting the loaded rows leaves them Unchanged, so a following Save finds no
                ' pending changes from the load itself.
                DS2.AcceptChanges()
                DataSet.Tables.Add(DS2.Tables(TBL).Copy)
            ElseIf Connect = "" Then
                ErrMessage = "Connect string is empty"
            ElseIf InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                ' Select text without the word Select is taken as a table name, e.g. Wells becomes
                ' select * from Wells with TableName Wells; an empty one ends Read before any
                ' connection is opened.
                If InStr(SQLSelect, "Select", CompareMethod.Text) = 0 Then
                    TableName = SQLSelect
                    If TableName = "" Then
                        Return False
                    End If
                    SQLSelect = "select * from " & TableName
                End If

                Dim SqlConnection1 As New SqlConnection
                Dim SqlCommand1 As New SqlCommand
                DataSet = New DataSet
                SqlConnection1.ConnectionString = dbMisc.ConnectPrepare(Connect)
                SqlConnection1.Open()
                dbMisc.SetContextInfo(SqlConnection1, Connect)

                Utilities.Strings.change(SQLSelect, vbCrLf, " ")

                Dim SqlDataAdapter1 As New SqlDataAdapter(SQLSelect, SqlConnection1)
                ' Allows each select 120 seconds instead of the default 30.
                SqlDataAdapter1.SelectCommand.CommandTimeout = 120
                SqlDataAdapter1.Fill(DataSet)
                If Not TableName Is Nothing AndAlso TableName.Length > 0 Then
                    DataSet.Tables(0).TableName = TableName
                End If

                SqlConnection1.Close()

            ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 Or InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) > 0 Then
                If InStr(SQLSelect, "Select", CompareMethod.Text) = 0 Then
                    TableName = SQLSelect
                    If TableName = "" Then
                        Return False
                    End If

                    SQLSelect = "select * from " & TableName
                End If

                Dim OleDbConnection1 As New OleDbConnection
                Dim OleDbCommand1 As New OleDbCommand

                DataSet = New DataSet
                OleDbConnection1.ConnectionString = dbMisc.ConnectPrepare(Connect)
                OleDbConnection1.Open()
                dbMisc.SetContextInfo(OleDbConnection1, Connect)

                Utilities.Strings.change(SQLSelect, vbCrLf, " ")
                Utilities.Strings.change(SQLSelect, "PCJUPITERXL.", "")

                Dim OleDbDataAdapter1 As New OleDbDataAdapter(SQLSelect, OleDbConnection1)
                OleDbDataAdapter1.SelectCommand.CommandTimeout = 120
                OleDbDataAdapter1.Fill(DataSet)
                If Not TableName Is Nothing AndAlso TableName.Length > 0 Then
                    DataSet.Tables(0).TableName = TableName
                End If

                OleDbConnection1.Close()
            Else
                ' Username and password are parsed out of the connect string; the DataSet and
                ' error message of dbJupiter3 replace this object's own.
                If InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) Then
                    Dim User As String = dbMisc.ConnectGetUsername(Connect)
                    Dim Pwd As String = dbMisc.ConnectGetPassword(Connect)

                    Dim DB3 As New dbJupiter3(Connect, User, Pwd, SQLSelect, TableName, Reload, MaxCacheTime)
                    DB3.Read()
                    ErrMessage = DB3.ErrMessage
                    DataSet = DB3.DataSet
                Else
                    Dim DBU As New wwwDBServer.Service

                    Dim WSUrl As String = ""
                    Dim Server As String = ""
                    Dim NTDomain As String = ""
                    Dim Username As String = ""
                    Dim AuthDomain As String = ""
                    Dim Password As String = ""
                    Dim SessionID As String = ""
                    ' GetWS splits the connect string into the service URL, target server, login,
                    ' auth domain and session id.
                    dbMisc.GetWS(Connect, WSUrl, Server, Username, Password, AuthDomain, SessionID)


                    DBU.Url = WSUrl
                    ' Service and proxy both start with the process's default Windows credentials.
                    DBU.Proxy = WebRequest.DefaultWebProxy
                    DBU.Credentials = CredentialCache.DefaultCredentials
                    DBU.Proxy.Credentials = CredentialCache.DefaultCredentials

                    If Username.Contains("\") Then
                        Dim t() As String = Username.Split("\")
                        NTDomain = t(0)
                        Username = t(1)
                        DBU.Credentials = New System.Net.NetworkCredential(Username, Password, NTDomain)
                    End If

                    Utilities.Strings.change(SQLSelect, vbCrLf, " ")
                    ' A session id is used only when an auth domain is also present: with no auth
                    ' domain GetDS is called even if a session id was parsed.
                    If AuthDomain = "" Then
                        DataSet = DBU.GetDS(Server, Username, Password, SQLSelect, ErrMessage)
                    ElseIf SessionID = "" Then
                        DataSet = DBU.GetDS2(Server, Username, Password, AuthDomain, SQLSelect, ErrMessage)
                    ElseIf SessionID <> "" Then
                        DataSet = DBU.GetDS3(Server, SessionID, SQLSelect, ErrMessage)
                    End If

                    If Not TableName Is Nothing AndAlso TableName.Length > 0 Then
                        DataSet.Tables(0).TableName = TableName
                    End If

                End If

            End If

            ' Every column of the first table accepts nulls, so edits that leave fields empty are
            ' not refused by constraints carried over from the source schema.
            For Each C As DataColumn In DataSet.Tables(0).Columns
                C.AllowDBNull = True
            Next
        Catch ex As Exception
            ' Keeps any message already set, such as one returned by the web service, and appends
            ' the exception text after a blank line.
            If ErrMessage = "" Then
                ErrMessage = ex.ToString
            Else
                ErrMessage = ErrMessage & vbCrLf & vbCrLf & ex.ToString
            End If

            If Not LogFile Is Nothing Then
                LogFile.AddMessage(ErrMessage)
            End If
            Utilities.ErrorLog.LogError(ex)
        Finally
            If ErrMessage <> "" Then HasError = True
        End Try
    End Function

    ''' <summary>
    ''' Passes the ErrMessage field by reference, so the field receives the result; no identities
    ''' are collected and no log file is used.
    ''' </summary>
    Public Function Save() As Boolean
        Return Save(ErrMessage, Nothing, Nothing)
    End Function

    Public Function Save(ByRef ErrMessage As String) As Boolean
        Return Save(ErrMessage, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Writes pending changes of the table named TableName, or of the first table when TableName is
    ''' empty, through the branch Connect selects, returning False on row errors or exceptions. To
    ''' collect new identity values the caller passes a non-Nothing array, which is replaced only
    ''' when at least one identity was captured and no row failed.
    ''' </summary>
    Public Function Save(ByRef ErrMessage As String, ByRef ReturnIdentity() As Integer, Optional ByVal LogFile As LogFile = Nothing) As Boolean

        Dim Table As New DataTable

        Dim RowError() As DataRow
        Dim Rowf As DataRow

        Try

            If TableName = "" Then
                Table = DataSet.Tables(0)
            Else
                Table = DataSet.Tables(TableName)
            End If

            ' Starts as success, so an empty table sends nothing and returns True; Rows still
            ' counts deleted rows until changes are accepted, so a table whose rows were all
            ' deleted is still saved.
            Save = True
            ErrMessage = ""
            If Table.Rows.Count > 0 Then

                If Connect = "" Then
                    ErrMessage = "Connect string is empty"
                    If Not LogFile Is Nothing Then LogFile.AddMessage(ErrMessage)

                ElseIf InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                    Dim SqlConnection1 As New SqlConnection
                    Dim SqlDataAdapter1 As New SqlDataAdapter

                    Try
                        SqlConnection1.ConnectionString = dbMisc.ConnectPrepare(Connect)
                        SqlConnection1.Open()
                        dbMisc.SetContextInfo(SqlConnection1, Connect)

                        ' The default select names the target table for the adapter that
                        ' CMDBuilder prepares; it is stored in SQLUpdate, so later saves reuse it.
                        If SQLUpdate = "" Then
                            SQLUpdate = "Select Top 1 * from [" & TableName & "]"
                        End If

                        SqlDataAdapter1 = New SqlDataAdapter(SQLUpdate, SqlConnection1)
                        dbMisc.CMDBuilder(SqlDataAdapter1)

                        ' Failing rows get a RowError instead of aborting the whole update, which
                        ' is what the HasErrors check below reads.
                        SqlDataAdapter1.ContinueUpdateOnError = True

                        ' The handler is attached only when identities are requested, and it needs
                        ' the connection the update runs on, kept in SqlConn.
                        If Not ReturnIdentity Is Nothing Then
                            SqlConn = SqlConnection1
                            AddHandler SqlDataAdapter1.RowUpdated, AddressOf OnRowUpdatedSQL
                        End If

                        If SQLUpdate2 = "" Then
                            'Der kan være tilfælde hvor insert fejler (fejl i låst poster), så i det tilfælde skal dataadapteren altså kun være en med update.
                            SqlDataAdapter1.Update(Table)
                        Else
                            ' The first pass works on a copy of the changes, so its accepted rows
                            ' and row errors never touch Table; Table keeps every pending change
                            ' for the second adapter, and only that second pass decides HasErrors
                            ' below.
                            If Not IsNothing(Table) Then
                                SqlDataAdapter1.Update(Table.GetChanges.Copy)
                            End If

                            Try
                                ' A bare table name becomes a top-1 select, e.g. Log becomes
                                ' select top 1 * from Log.
                                If InStr(SQLUpdate2, "Select", CompareMethod.Text) = 0 Then
                                    SQLUpdate2 = "select top 1 * from " & SQLUpdate2
                                End If

                                Dim SqlDataAdapter2 As New SqlDataAdapter(SQLUpdate2, SqlConnection1)
                                dbMisc.CMDBuilder(SqlDataAdapter2)
                                SqlDataAdapter2.ContinueUpdateOnError = True
                                SqlDataAdapter2.Update(Table)
                            Catch ex As Exception
                                ' Errors of the second pass are logged only and do not change the
                                ' result.
                                Utilities.ErrorLog.LogError(ex)
                            End Try
                        End If

                        ' Each failed row is logged with its values when a log file is given, and
                        ' its error text is appended while ErrMessage is under 1024 characters, so
                        ' the message can pass that length by one row's text and then stops
                        ' growing.
                        If Table.HasErrors Then
                            Save = False
                            RowError = Table.GetErrors
                            Dim j As Integer
                            For j = 0 To RowError.Length - 1
                                Rowf = RowError(j)

                                If Not LogFile Is Nothing Then LogFile.AddRowErrorMessage(TableName & ": " & RowError(j).RowError, Rowf, Table.Columns.Count)
                                If ErrMessage.Length < 1024 Then ErrMessage = ErrMessage & TableName & ": " & RowError(j).RowError + vbCrLf
                            Next
                        Else
                            ' On success the collected identities replace the caller's array, in
                            ' insert order, and the list is reset for the next Save.
                            If Not ReturnIdentity Is Nothing AndAlso Not m_ReturnIdentity Is Nothing Then
                                ReturnIdentity = m_ReturnIdentity
                            End If
                            m_ReturnIdentity = Nothing
                        End If

                    Catch ex As Exception
                        If Not LogFile Is Nothing Then LogFile.AddMessage(TableName & ": " & vbCrLf & ex.ToString)
                        Utilities.ErrorLog.LogError(ex)
                        ' An exception replaces any row error text gathered so far; the connection
                        ' is closed in Finally either way.
                        ErrMessage = ex.ToString
                    Finally
                        SqlConnection1.Close()
                    End Try
                ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 Or InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) > 0 Then
                    Dim OleDBConnection1 As New OleDbConnection
                    Dim OleDbDataAdapter1 As New OleDbDataAdapter

                    Try
                        OleDBConnection1.ConnectionString = dbMisc.ConnectPrepare(Connect)
                        OleDBConnection1.Open()

                        If SQLUpdate = "" Then
                            SQLUpdate = "Select Top 1 * from [" & TableName & "]"
                        End If

                        OleDbDataAdapter1 = New OleDbDataAdapter(SQLUpdate, OleDBConnection1)
                        dbMisc.CMDBuilder(OleDbDataAdapter1)
                        OleDbDataAdapter1.ContinueUpdateOnError = True

                        ' The OLE DB handler records identities only for SQL Server providers, so
                        ' with other providers the caller's array stays as passed.
                        If Not ReturnIdentity Is Nothing Then
                            OleDBConn = OleDBConnection1
                            AddHandler OleDbDataAdapter1.RowUpdated, AddressOf OnRowUpdatedOleDB
                        End If

                        If SQLUpdate2 = "" Then
                            OleDbDataAdapter1.Update(Table)
                        Else
                            If Not IsNothing(Table) Then
                                ' Here the first pass updates Table itself; rows it writes are
                                ' accepted and become Unchanged, so the second adapter only sends
                                ' rows the first one left pending, such as rows that failed.
                                OleDbDataAdapter1.Update(Table)
                            End If

                            Try
                                If InStr(SQLUpdate2, "Select", CompareMethod.Text) = 0 Then
                                    SQLUpdate2 = "select top 1 * from " & SQLUpdate2
                                End If

                                Dim OleDBDataAdapter2 As New OleDbDataAdapter(SQLUpdate2, OleDBConnection1)
                                dbMisc.CMDBuilder(OleDBDataAdapter2)
                                OleDBDataAdapter2.ContinueUpdateOnError = True
                                OleDBDataAdapter2.Update(Table)
                            Catch ex As Exception
                                Utilities.ErrorLog.LogError(ex)
                            End Try
                        End If

                        If Table.HasErrors Then
                            Save = False
                            RowError = Table.GetErrors
                            Dim j As Integer
                            For j = 0 To RowError.Length - 1
                                Rowf = RowError(j)

                                If Not LogFile Is Nothing Then LogFile.AddRowErrorMessage(TableName & ": " & RowError(j).RowError, Rowf, Table.Columns.Count)
                                If ErrMessage.Length < 1024 Then ErrMessage = ErrMessage & TableName & ": " & RowError(j).RowError + vbCrLf
                            Next
                        Else
                            If Not ReturnIdentity Is Nothing AndAlso Not m_ReturnIdentity Is Nothing Then
                                ReturnIdentity = m_ReturnIdentity
                            End If
                            m_ReturnIdentity = Nothing
                        End If

                    Catch ex As Exception
                        If Not LogFile Is Nothing Then LogFile.AddMessage(TableName & ": " & vbCrLf & ex.ToString)
                        Utilities.ErrorLog.LogError(ex)
                        ErrMessage = ex.ToString
                    Finally
                        OleDBConnection1.Close()
                    End Try
                ElseIf InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) Then
                    Dim User As String = dbMisc.ConnectGetUsername(Connect)
                    Dim Pwd As String = dbMisc.ConnectGetPassword(Connect)

                    ' The whole DataSet goes to dbJupiter3 together with SQLSelect, not SQLUpdate;
                    ' an empty error message accepts the table's changes so they are not sent
                    ' again.
                    Dim DB3 As New dbJupiter3(Connect, User, Pwd, SQLSelect, TableName, Reload, MaxCacheTime)
                    DB3.DataSet = DataSet
                    DB3.Save()
                    ErrMessage = DB3.ErrMessage

                    If ErrMessage = "" Then
                        Table.AcceptChanges()
                    Else
                        Save = False
                    End If
                Else
                    ' This default select is passed to the service as the update statement.
                    If SQLUpdate = "" Then
                        SQLUpdate = "Select Top 1 * from [" & TableName & "]"
                    End If

                    Dim DBU As New wwwDBServer.Service

                    Dim WSUrl As String = ""
                    Dim Server As String = ""
                    Dim NTDomain As String = ""
                    Dim Username As String = ""
                    Dim AuthDomain As String = ""
                    Dim Password As String = ""
                    Dim SessionID As String = ""

                    dbMisc.GetWS(Connect, WSUrl, Server, Username, Password, AuthDomain, SessionID)

                    DBU.Url = WSUrl
                    DBU.Proxy = WebRequest.DefaultWebProxy
                    DBU.Credentials = CredentialCache.DefaultCredentials
                    DBU.Proxy.Credentials = CredentialCache.DefaultCredentials

                    If Username.Contains("\") Then
                        Dim t() As String = Username.Split("\")
                        NTDomain = t(0)
                        Username = t(1)
                        DBU.Credentials = New System.Net.NetworkCredential(Username, Password, NTDomain)
                    End If

                    ' The table is copied into a fresh DataSet and only its changed rows are sent;
                    ' ReturnIdentity goes to the service by reference, so here identities come
                    ' from the service rather than the row-updated handlers.
                    Dim DS As New DataSet
                    DS.Tables.Add(Table.Copy)

                    ' Same choice as in Read: no auth domain uses PutDS, an auth domain without
                    ' session uses PutDS2, a session uses PutDS4.
                    If AuthDomain = "" Then
                        DBU.PutDS(Server, Username, Password, DS.GetChanges, SQLUpdate, ErrMessage, ReturnIdentity)
                    ElseIf SessionID = "" Then
                        DBU.PutDS2(Server, Username, Password, AuthDomain, DS.GetChanges, SQLUpdate, ErrMessage, ReturnIdentity)
                    ElseIf SessionID <> "" Then
                        DBU.PutDS4(Server, SessionID, DS.GetChanges, SQLUpdate, ErrMessage, ReturnIdentity)
                    End If

                    ' Success accepts the changes on the original table, so the next Save sends
                    ' nothing for these rows.
                    If ErrMessage = "" Then
                        Table.AcceptChanges()
                    Else
                        Save = False
                        If Not LogFile Is Nothing Then LogFile.AddMessage(TableName & ": " & vbCrLf & ErrMessage)
                    End If

                End If

            End If

        Catch ex As Exception
            ' Exceptions not caught inside a branch append the table name and exception text after
            ' any existing message and return False.
            Save = False
            If Not LogFile Is Nothing Then LogFile.AddMessage(TableName & ": " & vbCrLf & ex.ToString)
            ErrMessage = ErrMessage & vbCrLf & vbCrLf & TableName & ": " & vbCrLf & ex.ToString
        Finally
            If ErrMessage <> "" Then HasError = True
        End Try
    End Function

    ''' <summary>
    ''' Only connect strings with the jupiter marker have a cache to clear; DSet files and Provider
    ''' connections return at once, and other web-service connections do nothing.
    ''' </summary>
    Public Function ClearCache(ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""
            If Mid(SQLSelect, 1, 5) = "DSet:" Then
                Exit Try
            End If

            If Connect = "" Then
                ErrMessage = "Connect string is empty"
            Else

                ' Both Provider tests end the call the same way; the generic test also covers the
                ' SQL Native Client string.
                If InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                    Exit Try
                ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 Then
                    Exit Try
                Else
                    If InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) Then
                        ' Passes the connect string and current select, the same pair Read hands
                        ' to dbJupiter3.
                        dbWebCache.ClearWebCache(Connect, SQLSelect)
                    End If
                End If
            End If

        Catch ex As Exception
            Utilities.ErrorLog.LogError(ex)
            HasError = True
        Finally
            If ErrMessage <> "" Then HasError = True
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the file with DataSet and its schema, the format Read loads back through a DSet:
    ''' select with ReadSchema; exceptions are logged, not rethrown.
    ''' </summary>
    Public Function WriteXML(ByVal FileFullPath As String) As Boolean
        Try
            If Utilities.Files.FileExists(FileFullPath) Then Kill(FileFullPath)
            DataSet.WriteXml(FileFullPath, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            Utilities.ErrorLog.LogError(ex)
        Finally
            If ErrMessage <> "" Then HasError = True
        End Try
    End Function

    ''' <summary>
    ''' Runs after each row the SQL adapter sends; for inserts it asks IDENT_CURRENT for the table
    ''' named by the adapter's table mapping on SqlConn and appends the value, with -1 given to nz
    ''' as the fallback.
    ''' </summary>
    Private Sub OnRowUpdatedSQL(ByVal sender As Object, ByVal args As System.Data.SqlClient.SqlRowUpdatedEventArgs)
        If args.StatementType = StatementType.Insert Then
            Dim SqlCommand1 As New SqlCommand("SELECT IDENT_CURRENT(@TableName)", SqlConn)
            SqlCommand1.Parameters.AddWithValue("@TableName", args.TableMapping.DataSetTable)

            If m_ReturnIdentity Is Nothing Then
                ReDim m_ReturnIdentity(0)
            Else
                ' Using the current length as the new upper bound adds one slot, e.g. length 2
                ' becomes 3 and the new value goes to index 2.
                ReDim Preserve m_ReturnIdentity(m_ReturnIdentity.Length)
            End If
            m_ReturnIdentity(m_ReturnIdentity.Length - 1) = Utilities.Strings.nz(SqlCommand1.ExecuteScalar, -1)
        End If
    End Sub

    ''' <summary>
    ''' Same collection as OnRowUpdatedSQL, but only when the connection string names a SQL Server
    ''' provider; inserts through other OLE DB providers add nothing.
    ''' </summary>
    Private Sub OnRowUpdatedOleDB(ByVal sender As Object, ByVal args As System.Data.OleDb.OleDbRowUpdatedEventArgs)
        If args.StatementType = StatementType.Insert Then
            If InStr(OleDBConn.ConnectionString, "SQLOLEDB") > 0 Or
               InStr(OleDBConn.ConnectionString, "Provider=SQLNCLI") > 0 Or
               InStr(OleDBConn.ConnectionString, "SQLServer") > 0 Or
               InStr(OleDBConn.ConnectionString, "SQL Server") > 0 Then

                ' OLE DB matches parameters by position, so the ? name given to AddWithValue plays
                ' no part in binding.
                Dim SqlCommand1 As New OleDbCommand("SELECT IDENT_CURRENT(?)", OleDBConn)
                SqlCommand1.Parameters.AddWithValue("?", args.TableMapping.DataSetTable)

                If m_ReturnIdentity Is Nothing Then
                    ReDim m_ReturnIdentity(0)
                Else
                    ReDim Preserve m_ReturnIdentity(m_ReturnIdentity.Length)
                End If
                m_ReturnIdentity(m_ReturnIdentity.Length - 1) = Utilities.Strings.nz(SqlCommand1.ExecuteScalar, -1)
            End If
        End If
    End Sub

End Class
