' Gathers database helpers: reading and rewriting semicolon-separated connection strings, picking
' a dialect-specific SQL text out of a tagged expression, opening OleDb or SqlClient connections,
' and adding, copying and sorting DataTable rows. SqlConnect and OleDbConnect route a connection
' string by its Provider entry, and each calls SetContextInfo right after Open. SetContextInfo
' reads the UserId entry through ConnectGetUserId, while SqlConnect first strips UserId and
' DBFormat through ConnectPrepare so the driver never receives them. GetWS decodes the
' attribute-style connect text that GetToken hands to the web service. Option Compare Text makes
' string = and <> case-insensitive here, so "username=" matches the "Username" key. Most members
' catch their exceptions, usually logging them through ErrorLog, so callers get Nothing or a
' default rather than an exception.
Option Compare Text

Imports System.Data.Sqlclient
Imports Utilities
Imports System.Data.OleDb
Imports LogUtilities.LogFile
Imports System.Data.Common

Public Module dbMisc
    Public JDBUsername As String = ""
    Public JDBPassword As String = ""

    ''' <summary>
    ''' Fills the adapter's delete, insert and update commands from its SelectCommand.
    ''' OverwriteChanges makes the generated UPDATE and DELETE match rows by primary key only, so
    ''' the last save wins without comparing original values. If the select has no key column the
    ''' builder throws, the error is logged, and the adapter keeps whatever commands it had.
    ''' </summary>
    Public Sub CMDBuilder(ByRef DAda As OleDbDataAdapter)
        Dim DBuilder As New OleDbCommandBuilder(DAda)

        Try
            ' The quote characters must be set before the Get*Command calls; bracket quoting lets
            ' column names with spaces or reserved words work in the generated SQL.
            DBuilder.QuotePrefix = "["
            DBuilder.QuoteSuffix = "]"
            DBuilder.ConflictOption = ConflictOption.OverwriteChanges
            DAda.DeleteCommand = DBuilder.GetDeleteCommand()
            DAda.InsertCommand = DBuilder.GetInsertCommand()
            DAda.UpdateCommand = DBuilder.GetUpdateCommand()
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' SqlClient twin of the OleDb overload above, with the same quoting, conflict rule and logging
    ''' on failure.
    ''' </summary>
    Public Sub CMDBuilder(ByRef DAda As SqlClient.SqlDataAdapter)
        Dim DBuilder As New SqlCommandBuilder(DAda)

        Try
            DBuilder.QuotePrefix = "["
            DBuilder.QuoteSuffix = "]"
            DBuilder.ConflictOption = ConflictOption.OverwriteChanges
            DAda.DeleteCommand = DBuilder.GetDeleteCommand()
            DAda.InsertCommand = DBuilder.GetInsertCommand()
            DAda.UpdateCommand = DBuilder.GetUpdateCommand()
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works in two directions. With an empty Connect it only formats the ByRef inputs into
    ''' attribute text. Otherwise it parses WS, DBShort, Username, Password, UserId and Token
    ''' attributes out of Connect, writes them back through the ByRef parameters, and returns a
    ''' rebuilt attribute string in which the database value is named DB and Token is added only
    ''' when present.
    ''' </summary>
    Public Function GetWS(ByVal Connect As String, ByRef WS As String, ByRef DBShort As String, ByRef Username As String, ByRef Password As String, Optional ByRef UserId As String = "", Optional ByRef Token As String = "") As String
        Try
            If Connect = "" Then
                Return "WS=""" & WS & """ DBShort=""" & DBShort & """ Username=""" & Username & """ Password=""" & Password & """"
            Else
                WS = GetAttributevalue(Connect, "WS", "")
                DBShort = GetAttributevalue(Connect, "DBShort", "")
                ' Username and Password pass through nz with the caller's incoming value as the
                ' second argument, so a caller can supply credentials the connect text does not
                ' carry.
                Username = nz(GetAttributevalue(Connect, "Username", ""), nz(Username, ""))
                Password = nz(GetAttributevalue(Connect, "Password", ""), nz(Password, ""))
                UserId = GetAttributevalue(Connect, "UserId", "")
                Token = GetAttributevalue(Connect, "Token", "")

                ' Without a WS attribute the whole Connect text is taken as the service address,
                ' so a bare address string works as the WS value.
                If WS = "" Then WS = Connect
                GetWS = "WS=""" & WS & """ DB=""" & DBShort & """ Username=""" & Username & """ Password=""" & Password & """"
                If Token <> "" Then
                    GetWS = GetWS & " Token=""" & Token & """"
                End If
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Picks the part of SQLExpr meant for the database named in SConn. SQLExpr is also ByRef and
    ''' is overwritten when the JupiterXL11: tag is present. Errors are swallowed without logging
    ''' and the function then returns Nothing.
    ''' </summary>
    Public Function GetSQL(ByVal SConn As String, ByRef SQLExpr As String) As String
        Dim SAccess As String
        Dim SSQLServer As String
        Dim SOracle As String
        Dim SS, SS1, SS2, SS3 As Integer
        Dim SX1, SX2, SX3 As Integer
        Dim SS0 As Integer = 99999

        Try
            ' The tag text is 12 characters long, hence the +12 offsets. With a JupiterXL12 or
            ' JupiterV12 connection everything after the JupiterXL12: tag is kept; otherwise the
            ' text between the two tags is kept, which needs a JupiterXL12: tag placed after the
            ' JupiterXL11: one.
            SS = InStr(SQLExpr, "JupiterXL11:", CompareMethod.Text)
            SS3 = InStr(SQLExpr, "JupiterXL12:", CompareMethod.Text)
            If SS > 0 Then
                If InStr(SConn, "JupiterXL12", CompareMethod.Text) > 0 Or InStr(SConn, "JupiterV12", CompareMethod.Text) > 0 Then
                    SQLExpr = Mid(SQLExpr, SS3 + 12)
                Else
                    SQLExpr = Mid(SQLExpr, SS + 12, SS3 - SS - 12)
                End If
            End If

            SS = InStr(SQLExpr, "SQLServer:", CompareMethod.Text)
            SS3 = InStr(SQLExpr, "MSAccess:", CompareMethod.Text)
            SS2 = InStr(SQLExpr, "Oracle:", CompareMethod.Text)

            ' No dialect tag at all returns the whole expression trimmed.
            If SS = 0 And SS3 = 0 And SS2 = 0 Then
                GetSQL = SQLExpr.Trim
                Exit Function
            End If
            ' The offsets 10, 9 and 7 are the lengths of "SQLServer:", "MSAccess:" and "Oracle:".
            ' Each section ends where GetMin places it among the other tag positions, with SS0 =
            ' 99999 passed as a fallback end. Mid accepts a length running past the string's end
            ' and returns the rest. Example: "SQLServer: A MSAccess: B" gives " A " for SQL Server
            ' and " B" for Access.
            If SS > 0 Then
                SX1 = SS + 10 : SX2 = GetMin(SS, SS3, SS2, SS0) : SSQLServer = Mid(SQLExpr, SX1, SX2 - SX1)
            End If
            If SS3 > 0 Then
                SX1 = SS3 + 9 : SX2 = GetMin(SS3, SS, SS2, SS0) : SAccess = Mid(SQLExpr, SX1, SX2 - SX1)
            End If
            If SS2 > 0 Then
                SX1 = SS2 + 7 : SX2 = GetMin(SS2, SS, SS3, SS0) : SOracle = Mid(SQLExpr, SX1, SX2 - SX1)
            End If
            ' Each connection type prefers its own section and falls back to the others through
            ' nz, e.g. an .mdb connection with only a SQLServer: section still gets that text. If
            ' no branch matches, GetSQL stays Nothing, the Trim below throws, and the silent catch
            ' returns Nothing.
            If InStr(SConn, ".mdb", CompareMethod.Text) > 0 Then
                GetSQL = nz(SAccess, nz(SSQLServer, SOracle))
            ElseIf InStr(SConn, "SQLServer", CompareMethod.Text) > 0 Or InStr(SConn, "SQL Server", CompareMethod.Text) > 0 Or InStr(SConn, "Provider=SQLOLEDB", CompareMethod.Text) Or InStr(SConn, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                GetSQL = nz(SSQLServer, nz(SAccess, SOracle))
            ElseIf InStr(SConn, "Oracle", CompareMethod.Text) > 0 Then
                GetSQL = nz(SOracle, nz(SSQLServer, SAccess))
            ElseIf InStr(SConn, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                GetSQL = nz(SOracle, nz(SSQLServer, SAccess))
            End If
            GetSQL = GetSQL.Trim
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the value of the Data Source entry, or the whole Connect unchanged when there is
    ''' none. Splitting on "=" keeps only the text before a second "=" in the value.
    ''' </summary>
    Public Function ConnectGetDataSource(ByVal Connect As String) As String
        Try
            ConnectGetDataSource = Connect
            Dim Connects As String() = Connect.Split(";")
            Dim Conn As String()
            For Each Element As String In Connects
                Conn = Element.Split("=")
                If Trim(Conn(0)) = "Data Source" Then
                    ConnectGetDataSource = Trim(Conn(1))
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed Username value, or Nothing when no such key exists. A value containing
    ''' "=" is cut there.
    ''' </summary>
    Public Function ConnectGetUsername(ByVal Connect As String) As String
        Try
            Dim Connects As String() = Connect.Split(";")
            Dim Conn As String()
            For Each Element As String In Connects
                Conn = Element.Split("=")
                If Trim(Conn(0)) = "Username" Then
                    Return Trim(Conn(1))
                End If
            Next
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Same scan for Password, so "Password=ab=c" yields "ab" and a missing key yields Nothing.
    ''' </summary>
    Public Function ConnectGetPassword(ByVal Connect As String) As String
        Try
            Dim Connects As String() = Connect.Split(";")
            Dim Conn As String()
            For Each Element As String In Connects
                Conn = Element.Split("=")
                If Trim(Conn(0)) = "Password" Then
                    Return Trim(Conn(1))
                End If
            Next
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Rewrites Connect in place: every existing UserId entry and every empty segment is dropped,
    ''' then the new entry is appended. Example: "Data Source=x;UserId=5;" with "7" becomes "Data
    ''' Source=x;UserId=7". An empty Connect becomes ";UserId=7".
    ''' </summary>
    Public Function ConnectSetUserId(ByRef Connect As String, ByVal UserId As String) As Boolean
        Try
            Dim Connects As String() = Connect.Split(";")
            Dim Conn As String()
            Dim Element As String
            Dim NewConnect As String = ""
            For Each Element In Connects
                If Element <> "" Then
                    Conn = Element.Split("=")
                    If Trim(Conn(0)) <> "UserId" Then
                        If NewConnect = "" Then NewConnect = Element Else NewConnect &= ";" & Element
                    End If
                End If
            Next
            Element = "UserId=" & UserId
            Connect = NewConnect & ";" & Element
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the Username and Password readers, the value is returned untrimmed, so "UserId= 5"
    ''' yields " 5". Returns Nothing when the key is absent.
    ''' </summary>
    Public Function ConnectGetUserId(ByVal Connect As String) As String
        Try
            Dim Connects As String() = Connect.Split(";")
            Dim Conn As String()
            For Each Element As String In Connects
                Conn = Element.Split("=")
                If Trim(Conn(0)) = "UserId" Then
                    Return Conn(1)
                End If
            Next
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns the application's connect text into one a driver accepts. SqlClient rejects a Provider
    ''' keyword, so the SQLNCLI provider entries are removed. The versioned names are replaced
    ''' first; otherwise the bare "Provider=SQLNCLI" replacement would leave "10.1" or "11.1"
    ''' behind.
    ''' </summary>
    Public Function ConnectPrepare(ByVal Connect As String) As String
        Try
            Connect = Connect.Replace("Provider=SQLNCLI10.1", "").Replace("Provider=SQLNCLI11.1", "").Replace("Provider=SQLNCLI", "")
            ' UserId and DBFormat belong to this code, not to the driver. They are filtered out,
            ' and empty segments, including one left by the provider removal, are dropped too.
            If InStr(Connect, "UserId=", CompareMethod.Text) > 0 Or InStr(Connect, "DBFormat=", CompareMethod.Text) > 0 Then
                Dim Connects As String() = Connect.Split(";")
                Dim Conn As String()
                Dim NewConnect As String = ""
                For Each Element As String In Connects
                    If Element <> "" Then
                        Conn = Element.Split("=")
                        If Trim(Conn(0)) <> "UserId" And Trim(Conn(0)) <> "DBFormat" Then
                            If NewConnect = "" Then NewConnect = Element Else NewConnect &= ";" & Element
                        End If
                    End If
                Next
                Return NewConnect
            ElseIf InStr(Connect, "Provider", CompareMethod.Text) = 0 And (InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) > 0) Then
                Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Connect
            Else
                Return Connect
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Splits Connect with GetWS, points the service proxy at the WS address and asks it for a
    ''' token for the DBShort database. There is no Try here, so web service errors reach the
    ''' caller.
    ''' </summary>
    Public Function GetToken(ByVal Connect As String, ByVal CompanyId As Guid, ByVal CompanyName As String, ByVal CompanyCode As String, ByVal UserId As Guid, ByVal UserName As String, ByVal UserMail As String) As String
        Dim Service As New wwwDBServer.Service()
        Dim DBWS As String = ""
        Dim DBDB As String = ""
        Dim DBUsername As String = ""
        Dim DBPsw As String = ""
        Dim UID As String = ""
        Dim Token As String = ""
        GetWS(Connect, DBWS, DBDB, DBUsername, DBPsw, UID, Token)

        Service.Url = DBWS
        ' Proxy must be assigned before its Credentials are set. Both the service and the proxy
        ' use the current process's default credentials.
        Service.Proxy = Net.WebRequest.DefaultWebProxy
        Service.Credentials = System.Net.CredentialCache.DefaultCredentials
        Service.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
        Return Service.GetToken(DBDB, CompanyId, CompanyName, CompanyCode, UserId, UserName, UserMail)
    End Function

    ''' <summary>
    ''' Appends one row to the Log table with a fresh session Guid and the current time. The TOP 1
    ''' query keeps the load small while giving dbTable the table's columns to build the new row.
    ''' Any failure is ignored silently.
    ''' </summary>
    Public Sub UpdateLog(ByVal Connect As String, ByVal UserId As Guid, ByVal UserMail As String, ByVal UserVersion As String)
        Try
            Dim SErr As String = ""
            Dim DBLog As New dbTable(Connect, "SELECT TOP 1 * FROM Log", "Log", False, False, SErr, Nothing)
            If DBLog.HasError = False Then
                Dim DTab As DataTable = DBLog.DataTable
                Dim Drow As DataRow = DTab.NewRow
                Drow("SessionId") = Guid.NewGuid
                Drow("UserId") = UserId
                Drow("UserMail") = UserMail
                Drow("Version") = UserVersion
                Drow("LogDate") = Now
                DTab.Rows.Add(Drow)
                DBLog.Save()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' OleDb variant. Runs only when a UserId entry exists. Converting it to Integer throws on
    ''' non-numeric text, which is logged. Only ids above zero reach the command, and it calls
    ''' CONTEXT_INFO_SETTER only if that procedure exists, so databases without it are left alone.
    ''' </summary>
    Public Function SetContextInfo(ByVal DCon As OleDbConnection, ByVal Connect As String) As Boolean
        Dim SQLCmd As New OleDbCommand
        Try
            If InStr(Connect, "UserId=", CompareMethod.Text) <> 0 Then
                Dim UserId As Integer = ConnectGetUserId(Connect)
                If UserId > 0 Then
                    SQLCmd.Connection = DCon
                    SQLCmd.CommandText = "IF OBJECT_ID ( 'CONTEXT_INFO_SETTER', 'P' ) IS NOT NULL EXEC CONTEXT_INFO_SETTER " & UserId
                    SQLCmd.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Stores the user id in the session's CONTEXT_INFO, so it must run on the same open connection
    ''' later commands use, which is why SqlConnect calls it right after Open. A numeric id is cast
    ''' to 4 bytes; any other value is read as a uniqueidentifier and cast to 16 bytes. A value that
    ''' is neither makes the server conversion fail, and that error is logged.
    ''' </summary>
    Public Function SetContextInfo(ByVal DCon As Sqlclient.SqlConnection, ByVal Connect As String) As Boolean
        Dim SQLCmd As New SqlClient.SqlCommand
        Try
            If InStr(Connect, "UserId=", CompareMethod.Text) <> 0 Then
                Dim UserId As String = ConnectGetUserId(Connect)
                If UserId <> "" Then
                    SQLCmd.Connection = DCon
                    Dim SQLText As String
                    If IsNumeric(UserId) Then
                        SQLText = "DECLARE @UserId int" & vbCrLf &
                                  "SET @UserId = @UserIdValue" & vbCrLf &
                                  "DECLARE @BinVar VARBINARY(128)" & vbCrLf &
                                  "SET @BinVar = CAST(@UserId AS BINARY(4))" & vbCrLf &
                                  "SET CONTEXT_INFO  @BinVar"
                    Else
                        SQLText = "DECLARE @UserId uniqueidentifier" & vbCrLf &
                                  "SET @UserId = @UserIdValue" & vbCrLf &
                                  "DECLARE @BinVar VARBINARY(128)" & vbCrLf &
                                  "SET @BinVar = CAST(@UserId AS BINARY(16))" & vbCrLf &
                                  "SET CONTEXT_INFO  @BinVar"
                    End If

                    SQLCmd.CommandText = SQLText
                    ' The id is sent as a string parameter and converted by the server through the
                    ' declared variable type, so it is never concatenated into the SQL text.
                    SQLCmd.Parameters.AddWithValue("@UserIdValue", UserId)
                    SQLCmd.ExecuteNonQuery()
                End If
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends SET ARITHABORT ON on the given open connection; the setting lasts only for that
    ''' session.
    ''' </summary>
    Public Function SetArithabortOff(ByVal DCon As SqlClient.SqlConnection) As Boolean
        Dim SQLCmd As New SqlClient.SqlCommand
        Try
            SQLCmd.Connection = DCon
            SQLCmd.CommandText = "SET ARITHABORT ON"
            SQLCmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns DBNull.Value rather than throwing when the column does not exist, so callers can
    ''' read optional columns. A Nothing row is logged and yields Nothing.
    ''' </summary>
    Public Function GetDataRowValue(ByVal DRow As DataRow, ByVal ColumnName As String) As Object
        Try
            If DRow.Table.Columns.IndexOf(ColumnName) > -1 Then
                Return DRow.Item(ColumnName)
            Else
                Return DBNull.Value
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' nz substitutes DefVal for the value returned by the overload above, including the DBNull
    ''' from a missing column.
    ''' </summary>
    Public Function GetDataRowValue(ByVal DRow As DataRow, ByVal ColumnName As String, ByVal DefVal As Object) As Object
        Return nz(GetDataRowValue(DRow, ColumnName), DefVal)
    End Function

    ''' <summary>
    ''' Fills columns by position. Arguments left as Nothing keep the column defaults, while an
    ''' explicit DBNull.Value sets a null. Setting an index past the last column throws before
    ''' Rows.Add, so in a 3-column table passing v3 adds nothing and logs the error. A table with no
    ''' columns gets no row.
    ''' </summary>
    Public Function AddDataRow(ByRef DTab As DataTable,
                               Optional ByVal v0 As Object = Nothing,
                               Optional ByVal v1 As Object = Nothing,
                               Optional ByVal v2 As Object = Nothing,
                               Optional ByVal v3 As Object = Nothing,
                               Optional ByVal v4 As Object = Nothing,
                               Optional ByVal v5 As Object = Nothing,
                               Optional ByVal v6 As Object = Nothing,
                               Optional ByVal v7 As Object = Nothing,
                               Optional ByVal v8 As Object = Nothing,
                               Optional ByVal v9 As Object = Nothing
                               )
        Dim DRow As DataRow
        Try
            If DTab Is Nothing Then Exit Function

            DRow = DTab.NewRow
            If DTab.Columns.Count > 0 Then
                If Not IsNothing(v0) Then DRow(0) = v0
                If Not IsNothing(v1) Then DRow(1) = v1
                If Not IsNothing(v2) Then DRow(2) = v2
                If Not IsNothing(v3) Then DRow(3) = v3
                If Not IsNothing(v4) Then DRow(4) = v4
                If Not IsNothing(v5) Then DRow(5) = v5
                If Not IsNothing(v6) Then DRow(6) = v6
                If Not IsNothing(v7) Then DRow(7) = v7
                If Not IsNothing(v8) Then DRow(8) = v8
                If Not IsNothing(v9) Then DRow(9) = v9
                DTab.Rows.Add(DRow)
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Named-column version of AddDataRow. A pair is skipped when its name is empty or its value is
    ''' Nothing. An unknown column name throws before Rows.Add, so no row is added and the error is
    ''' logged.
    ''' </summary>
    Public Function AddDataRow2(ByRef DTab As DataTable, ByVal c0 As String, ByVal c1 As String, ByVal c2 As String, ByVal c3 As String, ByVal c4 As String,
                               ByVal c5 As String, ByVal c6 As String, ByVal c7 As String, ByVal c8 As String, ByVal c9 As String,
                               ByVal v0 As Object, ByVal v1 As Object, ByVal v2 As Object, ByVal v3 As Object, ByVal v4 As Object,
                               ByVal v5 As Object, ByVal v6 As Object, ByVal v7 As Object, ByVal v8 As Object, ByVal v9 As Object
                               )
        Dim DRow As DataRow
        Try
            If DTab Is Nothing Then Exit Function

            DRow = DTab.NewRow
            If DTab.Columns.Count > 0 Then
                If c0 <> "" And Not IsNothing(v0) Then DRow(c0) = v0
                If c1 <> "" And Not IsNothing(v1) Then DRow(c1) = v1
                If c2 <> "" And Not IsNothing(v2) Then DRow(c2) = v2
                If c3 <> "" And Not IsNothing(v3) Then DRow(c3) = v3
                If c4 <> "" And Not IsNothing(v4) Then DRow(c4) = v4
                If c5 <> "" And Not IsNothing(v5) Then DRow(c5) = v5
                If c6 <> "" And Not IsNothing(v6) Then DRow(c6) = v6
                If c7 <> "" And Not IsNothing(v7) Then DRow(c7) = v7
                If c8 <> "" And Not IsNothing(v8) Then DRow(c8) = v8
                If c9 <> "" And Not IsNothing(v9) Then DRow(c9) = v9
                DTab.Rows.Add(DRow)
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' An existing column keeps its type and is only moved. An Ordinal past the column count throws
    ''' and is logged, leaving the column where it was.
    ''' </summary>
    Public Function AddDataColumn(ByRef DTab As DataTable, ByVal ColumnName As String, ByVal DataType As Type, Optional ByVal Ordinal As Integer = -1) As Boolean
        Try
            If DTab.Columns.IndexOf(ColumnName) < 0 Then
                DTab.Columns.Add(ColumnName, DataType)
            End If
            If Ordinal > -1 Then
                DTab.Columns(ColumnName).SetOrdinal(Ordinal)
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies values between rows of possibly different tables, matching columns by name. Geom is
    ''' never copied. Exceptions are swallowed, so one failing column stops the copy of all later
    ''' ones without notice.
    ''' </summary>
    Public Sub CopyDataRow(ByVal DataRowFrom As DataRow, ByVal DataRowTo As DataRow, ByVal OverwriteIfNull As Boolean)
        Try
            Dim II, JJ, NN As Integer
            Dim DTFrom As DataTable = DataRowFrom.Table
            Dim DTTo As DataTable = DataRowTo.Table

            For II = 0 To DTFrom.Columns.Count - 1
                JJ = DTTo.Columns.IndexOf(DTFrom.Columns(II).ColumnName)
                If JJ > -1 Then
                    If DTFrom.Columns(II).ColumnName = "Geom" Then
                    ElseIf InStr("-X-X1-X2-XUTM-XUTM32EUREF89-Y-Y1-Y2-YUTM-YUTM32EUREF89-Z-Z1-Z2-REFLEVEL-", "-" & DTFrom.Columns(II).ColumnName & "-", CompareMethod.Text) > 0 Then
                        If OverwriteIfNull Then
                            DataRowTo(JJ) = DataRowFrom(II)
                        ElseIf Not IsDBNull(DataRowFrom(II)) Then
                            DataRowTo(JJ) = DataRowFrom(II)
                        ElseIf nz(DataRowFrom(II), 0) <> 0 Then
                            DataRowTo(JJ) = DataRowFrom(II)
                        End If

                    ElseIf DTFrom.Columns(II).DataType Is GetType(Boolean) Then
                        ' Boolean columns always copy, with a null source becoming False.
                        DataRowTo(JJ) = nz(DataRowFrom(II), False)
                    Else
                        ' NaN doubles and null or empty strings are never copied, so the target
                        ' keeps its value even when OverwriteIfNull is set; NN only fills the
                        ' branch.
                        If DTFrom.Columns(II).DataType Is GetType(Double) AndAlso Not IsDBNull(DataRowFrom(II)) AndAlso Double.IsNaN(CType(DataRowFrom(II), Double)) Then
                            NN = 0
                        ElseIf DTFrom.Columns(II).DataType Is GetType(String) AndAlso (IsDBNull(DataRowFrom(II)) OrElse DataRowFrom(II) = "") Then
                            NN = 0
                        Else
                            If OverwriteIfNull Then
                                DataRowTo(JJ) = DataRowFrom(II)
                            ElseIf Not IsDBNull(DataRowFrom(II)) Then
                                DataRowTo(JJ) = DataRowFrom(II)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clone copies the schema without rows. Select with an empty filter sorts by ColumnName, which
    ''' may use DataTable sort syntax such as "Name DESC". The result is a new table and DTab is
    ''' unchanged. On error Nothing is returned.
    ''' </summary>
    Public Function TableSort(ByVal DTab As DataTable, ByVal ColumnName As String) As DataTable
        Dim DRowNew, DRow As DataRow
        Dim DTab2 As New DataTable
        Dim DRows() As DataRow
        Try
            DTab2 = DTab.Clone
            DRows = DTab.Select("", ColumnName)
            For Each DRow In DRows
                DRowNew = DTab2.NewRow
                DRowNew.ItemArray = DRow.ItemArray
                DTab2.Rows.Add(DRowNew)
            Next
            Return DTab2
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
        Exit Function
    End Function

    ''' <summary>
    ''' Handles only connect text that names the SQLNCLI provider and returns Nothing for anything
    ''' else. ConnectPrepare removes the provider and UserId entries for the driver, but
    ''' SetContextInfo gets the original text so it can still read UserId. The caller owns the open
    ''' connection and must close it. An Open failure is logged and returns Nothing.
    ''' </summary>
    Public Function SqlConnect(ByVal Connect As String) As System.Data.SqlClient.SqlConnection
        Try
            If InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                Dim DCon2 As New SqlClient.SqlConnection
                DCon2.ConnectionString = dbMisc.ConnectPrepare(Connect)
                DCon2.Open()
                SetContextInfo(DCon2, Connect)
                SqlConnect = DCon2
            Else
                SqlConnect = Nothing
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' SQLNCLI text is left to SqlConnect, and text without any Provider returns Nothing. The
    ''' string is used without ConnectPrepare, so a UserId entry stays in what OleDb receives.
    ''' </summary>
    Public Function OleDbConnect(ByVal Connect As String) As OleDbConnection
        Try
            If InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                OleDbConnect = Nothing
            ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 Then
                Dim DCon1 As New OleDbConnection()
                DCon1.ConnectionString = Connect
                DCon1.Open()
                SetContextInfo(DCon1, Connect)
                OleDbConnect = DCon1
            Else
                OleDbConnect = Nothing
            End If
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Keeps a single HistorySettings row, creating it when the table is empty, and writes
    ''' HistoryOn as 1 or 0 before saving. Unlike the rest of the module, errors are shown in a
    ''' message box instead of being logged.
    ''' </summary>
    Public Sub SetHistory(ByVal ConnectData As String, ByVal IsHistoryOn As Boolean)
        Dim DBProfile As dbTable
        Dim DBTab As DataTable
        Dim DRow As DataRow
        Dim S As String = ""

        Try
            DBProfile = New dbTable(ConnectData, "SELECT Top 1 * FROM HistorySettings", "HistorySettings", True, False, S, Nothing)
            DBTab = DBProfile.DataTable
            If DBProfile.RowCount = 0 Then
                DRow = DBTab.NewRow
                DBTab.Rows.Add(DRow)
            Else
                DRow = DBTab.Rows(0)
            End If
            If IsHistoryOn Then
                DRow("HistoryOn") = 1
            Else
                DRow("HistoryOn") = 0
            End If
            DBProfile.Save(S)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Module
