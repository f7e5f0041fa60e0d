' Runs one non-query SQL statement and returns its affected-row count, choosing the transport from
' the connection string. A string naming the SQLNCLI provider uses SqlClient. A string naming any
' other provider, or an .mdb or .accdb file, uses OleDb. Anything else goes to a web service whose
' address and credentials dbMisc.GetWS extracts. The second overload runs the statement on a
' SqlConnection the caller already holds. Caught failures land in ErrMessage and the optional
' LogFile instead of being thrown, and the function then returns 0.
Option Compare Text
Option Explicit On
Option Strict Off

Imports Utilities.ErrorLog
Imports Utilities.WebServices
Imports Utilities.Strings
Imports LogUtilities

Public Class dbExecuteSQL
    Overloads Shared Function ExecuteSQL(ByVal Connect As String, ByVal SQL As String,
                                         Optional ByRef ErrMessage As String = "",
                                         Optional ByVal LogFile As LogFile = Nothing) As Integer

        Dim ResultValue As Object = Nothing
        ' Cleared first so callers can treat an empty ErrMessage as success.
        ErrMessage = ""
        'Carry out verification of connect
        If Connect = "" Then
            ' An empty string touches no database and returns 0 with only this message.
            ErrMessage = "Connect string is empty"
            If Not IsNothing(LogFile) Then LogFile.AddMessage(ErrMessage)
        ElseIf InStr(Connect, "Provider=SQLNCLI", vbTextCompare) > 0 Then 'Local database
            ' This test precedes the generic "Provider" branch because a SQLNCLI string also
            ' contains "Provider"; text compare makes the match case-insensitive.
            Dim oDCon As New SqlClient.SqlConnection
            Dim oCmd As New SqlClient.SqlCommand
            Try
                oDCon.ConnectionString = dbMisc.ConnectPrepare(Connect)
                oDCon.Open()
                ' Context info and ARITHABORT are applied on the opened connection before the
                ' statement, so they affect the same session.
                dbMisc.SetContextInfo(oDCon, Connect)
                Call dbMisc.SetArithabortOff(oDCon)
                oCmd.Connection = oDCon
                oCmd.CommandText = SQL
                ' SqlCommand.ExecuteNonQuery gives the number of rows affected, or -1 for
                ' statements that affect none.
                ResultValue = oCmd.ExecuteNonQuery()
            Catch ex As Exception
                LogError(ex)
                ErrMessage = ex.Message
                If Not IsNothing(LogFile) Then LogFile.AddMessage(ex.Message)

            Finally
                ' Runs on success and failure alike; after an exception ResultValue is still
                ' Nothing, which Option Strict Off converts to 0.
                oDCon.Close()
                ExecuteSQL = ResultValue
            End Try
        ElseIf InStr(Connect, "Provider", vbTextCompare) > 0 Or InStr(Connect, ".mdb", vbTextCompare) > 0 _
            Or InStr(Connect, ".accdb", vbTextCompare) > 0 Then 'Local database
            ' Same steps as the SqlClient branch, minus the ARITHABORT call and the LogError call.
            Dim oDCon As New OleDb.OleDbConnection
            Dim oCmd As New OleDb.OleDbCommand
            Try
                oDCon.ConnectionString = dbMisc.ConnectPrepare(Connect)
                oDCon.Open()
                dbMisc.SetContextInfo(oDCon, Connect)
                oCmd.Connection = oDCon
                oCmd.CommandText = SQL
                ResultValue = oCmd.ExecuteNonQuery()
            Catch ex As Exception
                ErrMessage = ex.Message
                If Not IsNothing(LogFile) Then LogFile.AddMessage(ex.Message)
            Finally
                oDCon.Close()
                ExecuteSQL = ResultValue
            End Try
        Else 'Webservice-based connection to remote database
            Dim WebServer As New wwwDBServer.Service
            Dim LogOnDomain As String
            Dim LogOn As String = ""
            Dim Password As String = ""
            Dim User_Page As String = ""
            Dim Windows_Login1 As String = ""
            Dim Domain As String
            Dim WebServerURL As String

            Try
                ' GetWS fills the URL, domain, logon, password, user page and Windows login by
                ' reference from the connection string.
                dbMisc.GetWS(Connect, WebServerURL, Domain, LogOn, Password, User_Page, Windows_Login1)
                ' Configure proxy, and set credentials for webserver:
                WebServer.Url = WebServerURL
                ' The default proxy and the process's default credentials are used unless the
                ' logon below names a domain.
                WebServer.Proxy = System.Net.WebRequest.DefaultWebProxy
                WebServer.Credentials = System.Net.CredentialCache.DefaultCredentials
                WebServer.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
                Dim SplitDomainAndUsername() As String
                ' A "CORP\svc" logon becomes domain "CORP" and user "svc", and the stripped user
                ' name is also what the service calls receive.
                If LogOn IsNot Nothing AndAlso LogOn.Contains("\") Then
                    SplitDomainAndUsername = LogOn.Split("\")
                    LogOnDomain = SplitDomainAndUsername(0)
                    LogOn = SplitDomainAndUsername(1)
                    WebServer.Credentials = New System.Net.NetworkCredential(LogOn, Password, LogOnDomain)
                End If
                ' With no user page ExecuteSQL is called; with a page but no Windows login
                ' ExecuteSQL2; otherwise ExecuteSQL3, which sends the Windows login and no
                ' password.
                If User_Page = "" Then
                    ExecuteSQL = WebServer.ExecuteSQL(Domain, LogOn, Password, SQL, ErrMessage)
                ElseIf Windows_Login1 = "" Then
                    ExecuteSQL = WebServer.ExecuteSQL2(Domain, LogOn, Password, User_Page, SQL, ErrMessage)
                ElseIf Windows_Login1 <> "" Then
                    ExecuteSQL = WebServer.ExecuteSQL3(Domain, Windows_Login1, SQL, ErrMessage)
                End If
                ' The service reports errors through the ByRef ErrMessage, so LogFile is written
                ' only when that comes back non-empty.
                If ErrMessage <> "" And Not IsNothing(LogFile) Then LogFile.AddMessage(ErrMessage)
            Catch ex As Exception
                ' Full exception text goes to the error log but not to LogFile, and the function
                ' returns 0.
                ErrMessage = ex.ToString
                LogError(ex)
            End Try
        End If

    End Function
    ''' <summary>
    ''' The caller owns DCon: it must already be open and is left open here.
    ''' </summary>
    Overloads Shared Function ExecuteSQL(ByVal DCon As SqlClient.SqlConnection, ByVal SQL As String,
                                         Optional ByRef ErrMessage As String = "", Optional ByVal LogFile As LogFile = Nothing) As Integer

        Dim ResultValue As Object = Nothing

        ErrMessage = ""
        Dim oCmd As New SqlClient.SqlCommand
        Try
            oCmd.Connection = DCon
            oCmd.CommandText = SQL
            ResultValue = oCmd.ExecuteNonQuery()
        Catch ex As Exception
            LogError(ex)
            ErrMessage = ex.Message
            If Not IsNothing(LogFile) Then LogFile.AddMessage(ex.Message)
        Finally
            ExecuteSQL = ResultValue
        End Try
    End Function
End Class
