Imports DBUtilities
Imports Xunit

''' <summary>
''' The data database on the DBServer stand-in (DBSERVER_URL, default http://127.0.0.1:5080/DBServer.asmx;
''' .ci/test starts it): the tables a test reads are made if missing, and rows go in through dbTable.
''' </summary>
Friend Module TestDb

    Friend ReadOnly Property Connect As String
        Get
            Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
            If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
            Return "WS=""" & Url & """ DBShort=""CalraVanDemo"" Username=""test"" Password=""test"""
        End Get
    End Property

    Friend Sub Ensure(Table As String, Columns As String)
        Dim ErrMessage As String = ""
        dbExecuteSQL.ExecuteSQL(Connect, "CREATE TABLE IF NOT EXISTS [" & Table & "] (" & Columns & ")", ErrMessage)
        Assert.Equal("", ErrMessage)
    End Sub

    ''' <summary>Adds one row; NameValues holds column name, value, column name, value …</summary>
    Friend Sub Insert(Table As String, ParamArray NameValues() As Object)
        Dim ErrMessage As String = ""
        Dim DBT As New dbTable(Connect, "Select Top 1 * From [" & Table & "]", Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Dim Row As DataRow = DBT.DataTable.NewRow
        For i As Integer = 0 To NameValues.Length - 1 Step 2
            Row(CStr(NameValues(i))) = NameValues(i + 1)
        Next
        DBT.DataTable.Rows.Add(Row)
        Assert.True(DBT.Save(ErrMessage), ErrMessage)
    End Sub

End Module
