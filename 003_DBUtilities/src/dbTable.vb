Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports System.Net
Imports LogUtilities
Imports System.Data.OleDb

''' <summary>
''' Loads one query result into a DataTable of its own and saves edits back. The table belongs to
''' no DataSet, so callers can add it to theirs and still save it through this object. The source
''' is chosen from the connect string as in dbSet (a "DSet:" XML file, SQL Server, OLE DB or
''' Access, the Jupiter service, the database web service), or is an open connection handed in.
''' </summary>
Public Class dbTable
    Public Connect As String
    Public SqlCon As SqlConnection
    Public OleDbCon As OleDbConnection

    Public SQLSelect As String
    Public TableName As String

    Public ErrMessage As String
    Public HasError As Boolean = False
    ''' <summary>
    ''' Rows that the last Save or BulkSave could not store.
    ''' </summary>
    Public ErrCount As Integer
    Public Reload As Boolean
    Public MaxCacheTime As Integer

    Public DataTable As DataTable

    Public LogFile As LogFile

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Reads immediately. Failures do not throw; they are reported through ErrMessage and HasError,
    ''' and DataTable is Nothing when no table came back.
    ''' </summary>
    Public Sub New(ByVal Connect As String, ByVal SQLSelect As String,
                   Optional ByVal TableName As String = "",
                   Optional ByVal Reload As Boolean = False,
                   Optional ByVal Log As Boolean = False,
                   Optional ByRef ErrMessage As String = "",
                   Optional ByVal LogFile As LogFile = Nothing)
        Me.New(Connect, SQLSelect, TableName, Reload, 0, Log, ErrMessage, LogFile)
    End Sub

    Public Sub New(ByVal Connect As String, ByVal SQLSelect As String, ByVal TableName As String, ByVal Reload As Boolean)
        Me.New(Connect, SQLSelect, TableName, Reload, 0, False, "", Nothing)
    End Sub

    Public Sub New(ByVal Connect As String, ByVal SQLSelect As String, ByVal TableName As String, ByVal Reload As Boolean,
                   Optional ByVal MaxCacheTime As Integer = 0,
                   Optional ByVal Log As Boolean = False,
                   Optional ByRef ErrMessage As String = "",
                   Optional ByVal LogFile As LogFile = Nothing)
        Me.Connect = Connect
        Me.SQLSelect = SQLSelect
        Me.TableName = TableName
        Me.Reload = Reload
        Me.MaxCacheTime = MaxCacheTime
        Me.LogFile = LogFile

        Read(ErrMessage)
        Me.ErrMessage = ErrMessage
    End Sub

    ''' <summary>
    ''' Reads and saves through the caller's open connection, which stays open for its owner.
    ''' </summary>
    Public Sub New(ByVal SqlCon As SqlConnection, ByVal SQLSelect As String, ByVal TableName As String, ByVal Reload As Boolean, ByRef ErrMessage As String)
        Me.SqlCon = SqlCon
        Me.SQLSelect = SQLSelect
        Me.TableName = TableName
        Me.Reload = Reload
        Read(ErrMessage)
        Me.ErrMessage = ErrMessage
    End Sub

    Public Sub New(ByVal OleDbCon As OleDbConnection, ByVal SQLSelect As String, ByVal TableName As String, ByVal Reload As Boolean, ByRef ErrMessage As String)
        Me.OleDbCon = OleDbCon
        Me.SQLSelect = SQLSelect
        Me.TableName = TableName
        Me.Reload = Reload
        Read(ErrMessage)
        Me.ErrMessage = ErrMessage
    End Sub

    Public ReadOnly Property RowCount As Integer
        Get
            If DataTable Is Nothing Then Return 0
            Return DataTable.Rows.Count
        End Get
    End Property

    ''' <summary>
    ''' Runs SQLSelect again and replaces DataTable with the new result.
    ''' </summary>
    Public Function Read(ByRef ErrMessage As String) As Boolean
        Try
            ErrMessage = ""
            If Not SqlCon Is Nothing OrElse Not OleDbCon Is Nothing Then
                Dim SQL As String = SQLSelect
                Utilities.Strings.change(SQL, vbCrLf, " ")
                DataTable = New DataTable(TableName)
                If Not SqlCon Is Nothing Then
                    Dim SqlDataAdapter1 As New SqlDataAdapter(SQL, SqlCon)
                    SqlDataAdapter1.SelectCommand.CommandTimeout = 120
                    SqlDataAdapter1.Fill(DataTable)
                Else
                    Dim OleDbDataAdapter1 As New OleDbDataAdapter(SQL, OleDbCon)
                    OleDbDataAdapter1.SelectCommand.CommandTimeout = 120
                    OleDbDataAdapter1.Fill(DataTable)
                End If
                For Each C As DataColumn In DataTable.Columns
                    C.AllowDBNull = True
                Next
            Else
                ' dbSet does the reading for every connect string; its table is taken out of its
                ' DataSet so that it is free to join the caller's.
                Dim DBSet As New dbSet(Connect, SQLSelect, TableName, "", Reload, MaxCacheTime, ErrMessage, LogFile)
                DataTable = Nothing
                If Not DBSet.DataSet Is Nothing AndAlso DBSet.DataSet.Tables.Count > 0 Then
                    DataTable = DBSet.DataSet.Tables(0)
                    DBSet.DataSet.Tables.Remove(DataTable)
                    If Not TableName Is Nothing AndAlso TableName.Length > 0 Then DataTable.TableName = TableName
                End If
            End If
        Catch ex As Exception
            If ErrMessage = "" Then ErrMessage = ex.ToString Else ErrMessage = ErrMessage & vbCrLf & vbCrLf & ex.ToString
            If Not LogFile Is Nothing Then LogFile.AddMessage(ErrMessage)
            Utilities.ErrorLog.LogError(ex)
        Finally
            If ErrMessage <> "" Then HasError = True
        End Try
        Return ErrMessage = ""
    End Function

    Public Function Save() As Boolean
        Return Save(ErrMessage)
    End Function

    ''' <summary>
    ''' Save with the caller's log file: errors go to LogFile as well as ErrMessage.
    ''' </summary>
    Public Function Save(ByVal LogFile As LogFile, ByRef ErrMessage As String) As Boolean
        If Not LogFile Is Nothing Then Me.LogFile = LogFile
        Return Save(ErrMessage)
    End Function

    ''' <summary>
    ''' Sends the added, changed and deleted rows of DataTable to TableName. Rows that fail keep
    ''' their RowError and are counted in ErrCount.
    ''' </summary>
    Public Function Save(ByRef ErrMessage As String) As Boolean
        Dim SQLUpdate As String = "Select Top 1 * from [" & TableName & "]"
        ErrMessage = ""
        ErrCount = 0
        Try
            ' An empty table sends nothing, as in dbSet.
            If DataTable Is Nothing OrElse DataTable.Rows.Count = 0 Then Return True

            If Not SqlCon Is Nothing Then
                Dim SqlDataAdapter1 As New SqlDataAdapter(SQLUpdate, SqlCon)
                dbMisc.CMDBuilder(SqlDataAdapter1)
                UpdateRows(SqlDataAdapter1, ErrMessage)
            ElseIf Not OleDbCon Is Nothing Then
                Dim OleDbDataAdapter1 As New OleDbDataAdapter(SQLUpdate, OleDbCon)
                dbMisc.CMDBuilder(OleDbDataAdapter1)
                UpdateRows(OleDbDataAdapter1, ErrMessage)
            ElseIf Connect = "" Then
                ErrMessage = "Connect string is empty"
            ElseIf InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) > 0 Then
                Dim SqlConnection1 As New SqlConnection(dbMisc.ConnectPrepare(Connect))
                Try
                    SqlConnection1.Open()
                    dbMisc.SetContextInfo(SqlConnection1, Connect)
                    Dim SqlDataAdapter1 As New SqlDataAdapter(SQLUpdate, SqlConnection1)
                    dbMisc.CMDBuilder(SqlDataAdapter1)
                    UpdateRows(SqlDataAdapter1, ErrMessage)
                Finally
                    SqlConnection1.Close()
                End Try
            ElseIf InStr(Connect, "Provider", CompareMethod.Text) > 0 Or InStr(Connect, ".mdb", CompareMethod.Text) > 0 Or InStr(Connect, ".accdb", CompareMethod.Text) > 0 Then
                Dim OleDbConnection1 As New OleDbConnection(dbMisc.ConnectPrepare(Connect))
                Try
                    OleDbConnection1.Open()
                    Dim OleDbDataAdapter1 As New OleDbDataAdapter(SQLUpdate, OleDbConnection1)
                    dbMisc.CMDBuilder(OleDbDataAdapter1)
                    UpdateRows(OleDbDataAdapter1, ErrMessage)
                Finally
                    OleDbConnection1.Close()
                End Try
            ElseIf InStr(Connect, "dk.geus.jupiter", CompareMethod.Text) Then
                Dim DB3 As New dbJupiter3(Connect, dbMisc.ConnectGetUsername(Connect), dbMisc.ConnectGetPassword(Connect), SQLSelect, TableName, Reload, MaxCacheTime)
                DB3.DataTable = DataTable
                DB3.Save()
                ErrMessage = DB3.ErrMessage
                ErrCount = DB3.nErrors
                If ErrMessage = "" Then DataTable.AcceptChanges()
            Else
                Dim DBU As New wwwDBServer.Service
                Dim WSUrl As String = ""
                Dim Server As String = ""
                Dim Username As String = ""
                Dim Password As String = ""
                Dim UserId As String = ""
                Dim Token As String = ""
                dbMisc.GetWS(Connect, WSUrl, Server, Username, Password, UserId, Token)

                DBU.Url = WSUrl
                DBU.Proxy = WebRequest.DefaultWebProxy
                DBU.Credentials = CredentialCache.DefaultCredentials
                DBU.Proxy.Credentials = CredentialCache.DefaultCredentials
                If Username.Contains("\") Then
                    Dim t() As String = Username.Split("\")
                    Username = t(1)
                    DBU.Credentials = New NetworkCredential(Username, Password, t(0))
                End If

                ' Only the changed rows of a copy are sent; DataTable is accepted only when the
                ' service reports no error, so failed edits stay pending.
                Dim DS As New DataSet
                DS.Tables.Add(DataTable.Copy)
                Dim Changes As DataSet = DS.GetChanges
                If UserId = "" Then
                    DBU.PutDS(Server, Username, Password, Changes, SQLUpdate, ErrMessage, Nothing)
                ElseIf Token = "" Then
                    DBU.PutDS2(Server, Username, Password, UserId, Changes, SQLUpdate, ErrMessage, Nothing)
                Else
                    DBU.PutDS4(Server, Token, Changes, SQLUpdate, ErrMessage, Nothing)
                End If

                If ErrMessage = "" Then
                    DataTable.AcceptChanges()
                ElseIf Not Changes Is Nothing Then
                    ErrCount = Changes.Tables(0).Rows.Count
                End If
            End If
        Catch ex As Exception
            ErrMessage = ErrMessage & vbCrLf & vbCrLf & TableName & ": " & vbCrLf & ex.ToString
            Utilities.ErrorLog.LogError(ex)
        Finally
            If ErrMessage <> "" Then
                HasError = True
                If Not LogFile Is Nothing Then LogFile.AddMessage(TableName & ": " & vbCrLf & ErrMessage)
            End If
        End Try
        Return ErrMessage = ""
    End Function

    ''' <summary>
    ''' Inserts the added rows of DataTable in one bulk copy where the table lives on SQL Server;
    ''' other databases get an ordinary Save.
    ''' </summary>
    Public Function BulkSave(ByRef ErrMessage As String) As Boolean
        If SqlCon Is Nothing AndAlso (Not OleDbCon Is Nothing OrElse InStr(Connect, "Provider=SQLNCLI", CompareMethod.Text) = 0) Then
            Return Save(ErrMessage)
        End If
        Dim SqlConnection1 As SqlConnection = SqlCon
        ErrMessage = ""
        ErrCount = 0
        Try
            If DataTable Is Nothing Then Return True
            If SqlConnection1 Is Nothing Then
                SqlConnection1 = New SqlConnection(dbMisc.ConnectPrepare(Connect))
                SqlConnection1.Open()
                dbMisc.SetContextInfo(SqlConnection1, Connect)
            End If
            Using Bulk As New SqlBulkCopy(SqlConnection1)
                Bulk.DestinationTableName = "[" & TableName & "]"
                Bulk.BulkCopyTimeout = 0
                For Each C As DataColumn In DataTable.Columns
                    Bulk.ColumnMappings.Add(C.ColumnName, C.ColumnName)
                Next
                Bulk.WriteToServer(DataTable, DataRowState.Added)
            End Using
            DataTable.AcceptChanges()
        Catch ex As Exception
            ' The copy runs as one batch, so every added row counts as failed.
            ErrCount = DataTable.Select("", "", DataViewRowState.Added).Length
            ErrMessage = TableName & ": " & vbCrLf & ex.ToString
            If Not LogFile Is Nothing Then LogFile.AddMessage(ErrMessage)
            Utilities.ErrorLog.LogError(ex)
        Finally
            If SqlCon Is Nothing AndAlso Not SqlConnection1 Is Nothing Then SqlConnection1.Close()
            If ErrMessage <> "" Then HasError = True
        End Try
        Return ErrMessage = ""
    End Function

    ''' <summary>
    ''' Lets go of the table and of any connection handed in; that connection stays open for the
    ''' code that owns it.
    ''' </summary>
    Public Sub Close()
        DataTable = Nothing
        SqlCon = Nothing
        OleDbCon = Nothing
    End Sub

    ''' <summary>
    ''' Runs the adapter over DataTable, carrying on past failed rows; each failed row is logged
    ''' and counted, and the message stops growing at about 1024 characters as in dbSet.
    ''' </summary>
    Private Sub UpdateRows(ByVal Adapter As Common.DbDataAdapter, ByRef ErrMessage As String)
        Adapter.ContinueUpdateOnError = True
        Adapter.Update(DataTable)
        If DataTable.HasErrors Then
            For Each Rowf As DataRow In DataTable.GetErrors
                ErrCount += 1
                If Not LogFile Is Nothing Then LogFile.AddRowErrorMessage(TableName & ": " & Rowf.RowError, Rowf, DataTable.Columns.Count)
                If ErrMessage.Length < 1024 Then ErrMessage = ErrMessage & TableName & ": " & Rowf.RowError + vbCrLf
            Next
        End If
    End Sub

End Class
