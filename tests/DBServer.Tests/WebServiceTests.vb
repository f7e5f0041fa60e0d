' Each test gets its own table: the constructor builds a web-service connect string and creates a
' newly named table through ExecuteSQL, and Dispose drops it, since xUnit makes a new instance for
' each test. AddRows writes rows through a dbTable opened on that table and returns their ids in
' order. The tests read the rows back through dbTable, dbSet and ExecuteScalar, and change them
' through dbSet and ExecuteSQL.
Imports DBUtilities
Imports Xunit

''' <summary>
''' The database layer's web-service branch (WS connect strings, wwwDBServer.Service) against the
''' running DBServer stand-in: DBSERVER_URL names it (default http://127.0.0.1:5080/DBServer.asmx),
''' and the data database CalraVanDemo that db/create.sh made is the one written to. Each test
''' makes its own table through the program's own calls and drops it afterwards.
''' </summary>
Public Class WebServiceTests
    Implements IDisposable

    Private ReadOnly Connect As String
    ''' <summary>
    ''' "N" formats the Guid as 32 hex digits without hyphens, so the name is one word; every
    ''' statement also puts it in brackets.
    ''' </summary>
    Private ReadOnly Table As String = "T" & Guid.NewGuid().ToString("N")

    Public Sub New()
        Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
        ' An unset or empty DBSERVER_URL falls back to the local default.
        If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
        Connect = "WS=""" & Url & """ DBShort=""CalraVanDemo"" Username=""test"" Password=""test"""
        Dim ErrMessage As String = ""
        dbExecuteSQL.ExecuteSQL(Connect, "CREATE TABLE [" & Table & "] (ItemId GUID PRIMARY KEY, Name TEXT, Depth DOUBLE, Active BIT, Drilled DATETIME)", ErrMessage)
        ' A failed CREATE fails the test before its body runs.
        Assert.Equal("", ErrMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dbExecuteSQL.ExecuteSQL(Connect, "DROP TABLE [" & Table & "]", "")
    End Sub

    Private Function AddRows(ParamArray Names() As String) As Guid()
        Dim ErrMessage As String = ""
        ' "Top 1" on the new, empty table fetches no rows but gives the DataTable its columns.
        ' NewRow therefore has them, and Save inserts the new rows.
        Dim DBT As New dbTable(Connect, "Select Top 1 * From [" & Table & "]", Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Dim Ids As New List(Of Guid)
        For i As Integer = 0 To Names.Length - 1
            Dim Row As DataRow = DBT.DataTable.NewRow
            Ids.Add(Guid.NewGuid)
            Row("ItemId") = Ids(i)
            Row("Name") = Names(i)
            ' Depth and Drilled grow with position, so the second name gets 21.0 and the second
            ' day of the month, as the next test checks.
            Row("Depth") = 10.5 * (i + 1)
            Row("Active") = True
            Row("Drilled") = New Date(2020, 5, i + 1, 8, 30, 0)
            DBT.DataTable.Rows.Add(Row)
        Next
        Assert.True(DBT.Save(ErrMessage), ErrMessage)
        Return Ids.ToArray
    End Function

    <Fact>
    Public Sub RowsWrittenThroughDbTableAreReadBackTyped()
        Dim Ids() As Guid = AddRows("B1", "B2")

        Dim ErrMessage As String = ""
        Dim DBT As New dbTable(Connect, "Select * From [" & Table & "] Where ItemId = {" & Ids(1).ToString & "}", Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Assert.Equal(1, DBT.RowCount)
        Dim Row As DataRow = DBT.DataTable.Rows(0)
        Assert.Equal(Ids(1), Row("ItemId"))
        Assert.Equal("B2", Row("Name"))
        Assert.Equal(21.0, Row("Depth"))
        Assert.Equal(True, Row("Active"))
        Assert.Equal(New Date(2020, 5, 2, 8, 30, 0), Row("Drilled"))
    End Sub

    <Fact>
    Public Sub RowsChangedAndDeletedThroughDbSetAreSavedAndCounted()
        Dim Ids() As Guid = AddRows("B1", "B2", "B3")

        Dim ErrMessage As String = ""
        ' Ordering by Name makes rows 0 and 2 the B1 and B3 rows.
        Dim DBS As New dbSet(Connect, "Select * From [" & Table & "] Order By Name", Table, "", True, 0, ErrMessage)
        Assert.Equal("", ErrMessage)
        Dim t As DataTable = DBS.DataSet.Tables(Table)
        Assert.Equal(3, t.Rows.Count)
        t.Rows(0)("Name") = "B1 changed"
        t.Rows(2).Delete()
        DBS.Save(ErrMessage)
        Assert.Equal("", ErrMessage)
        ' A successful save leaves the changed row Unchanged again.
        Assert.Equal(DataRowState.Unchanged, t.Rows(0).RowState)

        ' Three rows less the deleted one leaves two, which is also the count ExecuteSQL returns
        ' for the UPDATE below.
        Assert.Equal(2, CInt(dbExecuteScalar.ExecuteScalar(Connect, "Select Count(*) From [" & Table & "]", ErrMessage)))
        Assert.Equal("B1 changed", dbExecuteScalar.ExecuteScalar(Connect, "Select Name From [" & Table & "] Where ItemId = '{" & Ids(0).ToString & "}'", ErrMessage))
        Assert.Equal(2, dbExecuteSQL.ExecuteSQL(Connect, "Update [" & Table & "] Set Active = False", ErrMessage))
        Assert.Equal("", ErrMessage)
    End Sub

    <Fact>
    Public Sub SqlTheDatabaseRefusesComesBackInErrMessage()
        Dim ErrMessage As String = ""
        ' The statement is sent as it stands, and the database's error names the unknown column.
        Dim DBT As New dbTable(Connect, "Select * From [" & Table & "] Where NoSuchColumn = 1", Table, True, False, ErrMessage, Nothing)
        Assert.True(DBT.HasError)
        Assert.Contains("NoSuchColumn", ErrMessage)

        dbExecuteSQL.ExecuteSQL(Connect, "Insert Into [" & Table & "] (NoSuchColumn) Values (1)", ErrMessage)
        Assert.Contains("NoSuchColumn", ErrMessage)
    End Sub
End Class
