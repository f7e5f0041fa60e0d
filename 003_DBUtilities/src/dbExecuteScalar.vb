' Runs one SQL statement and returns the first column of its first row, reporting failures through
' the ByRef ErrMessage and an optional log file instead of throwing. The overload that takes a
' connection string picks a route by inspecting that string: SqlClient, OLE DB, dbTable, or a web
' service whose settings dbMisc.GetWS supplies. The other two overloads run the statement on a
' connection the caller already holds.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports System
Imports System.Data
Imports LogUtilities
Imports System.Runtime.InteropServices

Public Class dbExecuteScalar

    ''' <summary>
    ''' ErrMessage is cleared on entry, so a non-empty value afterwards means this call failed.
    ''' Callers should test it rather than the return value, because a successful query can also
    ''' return Nothing.
    ''' </summary>
    Overloads Shared Function ExecuteScalar(ByVal Connect As String, ByVal SQL As String, Optional ByRef ErrMessage As String = "", Optional ByVal LogFile As LogFile = Nothing) As Object
        ErrMessage = ""

        ' Branches are tested in order and match case-insensitively, so "Provider=SQLNCLI11;..."
        ' goes to SqlClient even though it would also match the later Provider test, while
        ' "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=x.accdb" goes to OLE DB.
        If Connect = "" Then
            ErrMessage = "Connect string is empty"
            If LogFile IsNot Nothing Then
                LogFile.AddMessage(ErrMessage)
            End If
            Return Nothing
        ElseIf InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
            Dim SqlCon As New System.Data.SqlClient.SqlConnection
            Dim SqlCmd As New System.Data.SqlClient.SqlCommand
            Dim Temp As Object
            Try
                ' The prepared string opens the connection, but SetContextInfo is given the open
                ' connection together with the unprepared Connect.
                SqlCon.ConnectionString = dbMisc.ConnectPrepare(Connect)
                SqlCon.Open()
                SqlCmd.Connection = SqlCon
                dbMisc.SetContextInfo(SqlCon, Connect)
                SqlCmd.CommandText = SQL
                Temp = SqlCmd.ExecuteScalar()
            Catch ex As Exception
                ErrMessage = ex.ToString
                If LogFile IsNot Nothing Then
                    LogFile.AddMessage(ex.ToString)
                End If
            Finally
                ' Close runs whether or not the query failed, so the connection opened here never
                ' outlives the call; Temp is still Nothing if the exception came before
                ' ExecuteScalar.
                SqlCon.Close()
                ExecuteScalar = Temp

            End Try
            Return ExecuteScalar

        ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 _
                Or InStr(Connect, ".mdb", CompareMethod.Text) > 0 _
                Or InStr(Connect, ".accdb", CompareMethod.Text) > 0 Then
            Dim OleDbCon As New System.Data.OleDb.OleDbConnection
            Dim OleDbCmd As New System.Data.OleDb.OleDbCommand
            Dim Temp As Object
            Try
                OleDbCon.ConnectionString = dbMisc.ConnectPrepare(Connect)
                OleDbCon.Open()
                OleDbCmd.Connection = OleDbCon
                dbMisc.SetContextInfo(OleDbCon, Connect)
                OleDbCmd.CommandText = SQL
                Temp = OleDbCmd.ExecuteScalar()
            Catch ex As Exception
                ErrMessage = ex.ToString
                If LogFile IsNot Nothing Then
                    LogFile.AddMessage(ex.ToString)
                End If
            Finally
                OleDbCon.Close()
                ExecuteScalar = Temp
            End Try
            Return ExecuteScalar

        ElseIf InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
            Dim dt As DataTable
            ' The scalar is the first cell of the first row, and the result stays Nothing when the
            ' table is missing or has no rows; ErrMessage is checked afterwards only for logging.
            dt = (New dbTable(Connect, SQL, "Scalar", ErrMessage:=ErrMessage)).DataTable
            If Not IsNothing(dt) Then
                If dt.Rows.Count > 0 Then
                    ExecuteScalar = dt.Rows(0).Item(0)
                End If
            End If
            If ErrMessage <> "" Then
                If LogFile IsNot Nothing Then
                    LogFile.AddMessage(ErrMessage)
                End If
            End If
            Return ExecuteScalar
        Else
            Dim WS As New DBUtilities.wwwDBServer.Service
            Dim WebServiceUrl As String
            Dim WebServiceCon As String
            Dim Domain As String
            Dim UserName As String
            Dim PassWord As String
            Dim encCon As String = ""
            Dim encSqlConnect As String = ""

            Dim Temp As Object
            Try
                ' GetWS derives the service address, the connection text for the service, the user
                ' name, the password, encCon and encSqlConnect from Connect.
                dbMisc.GetWS(Connect, WebServiceUrl, WebServiceCon, UserName, PassWord, encCon, encSqlConnect)
                WS.Url = WebServiceUrl
                ' The default proxy and default credentials apply unless the user name carries a
                ' domain.
                WS.Proxy = System.Net.WebRequest.DefaultWebProxy
                WS.Credentials = System.Net.CredentialCache.DefaultCredentials
                WS.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials


                If Not UserName Is Nothing Then
                    If UserName.Contains("\") Then
                        Dim arr() As String = UserName.Split("\"c)
                        Domain = arr(0)
                        UserName = arr(1)

                        WS.Credentials = New System.Net.NetworkCredential(UserName, PassWord, Domain)
                    End If
                End If


                ' An empty encCon selects GetVal, a filled encCon with an empty encSqlConnect
                ' selects GetVal2, and both filled selects GetVal3, which takes no user name or
                ' password.
                If encCon = "" Then
                    Temp = WS.GetVal(WebServiceCon, UserName, PassWord, SQL, ErrMessage)
                ElseIf encSqlConnect = "" Then
                    Temp = WS.GetVal2(WebServiceCon, UserName, PassWord, encCon, SQL, ErrMessage)
                    ' GetVal2 is called a second time when the first attempt reported an error;
                    ' only the second attempt's result and message are kept.
                    If ErrMessage <> "" Then
                        Temp = WS.GetVal2(WebServiceCon, UserName, PassWord, encCon, SQL, ErrMessage)
                    End If
                ElseIf encSqlConnect <> "" Then
                    Temp = WS.GetVal3(WebServiceCon, encSqlConnect, SQL, ErrMessage)
                End If

                ' An empty string from the service becomes Nothing, matching the no-value result
                ' of the database routes; Option Strict Off allows comparing the Object to a
                ' string here.
                If TypeOf Temp Is String Then
                    If Temp = "" Then Temp = Nothing
                End If

                If ErrMessage <> "" Then
                    If LogFile IsNot Nothing Then
                        LogFile.AddMessage(ErrMessage)
                    End If
                End If
            Catch ex As Exception
                ErrMessage = ex.ToString
                If LogFile IsNot Nothing Then
                    LogFile.AddMessage(ErrMessage)
                End If
            Finally
                ExecuteScalar = Temp
            End Try

            Return ExecuteScalar
        End If
    End Function

    ''' <summary>
    ''' The connection belongs to the caller and is neither opened nor closed here, so it must
    ''' already be open and stays open afterwards.
    ''' </summary>
    Overloads Shared Function ExecuteScalar(ByVal SqlCon As System.Data.SqlClient.SqlConnection, ByVal SQL As String, Optional ByRef ErrMessage As String = "", Optional ByVal LogFile As LogFile = Nothing) As Object
        Dim Dummy As New System.Data.SqlClient.SqlCommand
        Dim Temp As Object

        ErrMessage = ""
        Try
            Dummy.Connection = SqlCon
            Dummy.CommandText = SQL
            Temp = Dummy.ExecuteScalar()
        Catch ex As Exception
            ErrMessage = ex.ToString
            If LogFile IsNot Nothing Then
                LogFile.AddMessage(ex.ToString)
            End If
        Finally
            ExecuteScalar = Temp
        End Try
        Return ExecuteScalar
    End Function

    ''' <summary>
    ''' This overload follows the same contract as the SqlConnection one, for OLE DB connections;
    ''' neither overload that takes a caller's connection calls SetContextInfo.
    ''' </summary>
    Overloads Shared Function ExecuteScalar(ByVal OleDbCon As System.Data.OleDb.OleDbConnection, ByVal SQL As String, Optional ByRef ErrMessage As String = "", Optional ByVal LogFile As LogFile = Nothing) As Object
        Dim Dummy As New System.Data.OleDb.OleDbCommand
        Dim Temp As Object

        ErrMessage = ""
        Try
            Dummy.Connection = OleDbCon
            Dummy.CommandText = SQL
            Temp = Dummy.ExecuteScalar()
        Catch ex As Exception
            ErrMessage = ex.ToString
            If LogFile IsNot Nothing Then
                LogFile.AddMessage(ex.ToString)
            End If
        Finally
            ExecuteScalar = Temp
        End Try
        Return ExecuteScalar
    End Function
End Class
