' The constructor writes a two-row Boreholes table with its schema to a temp file of its own
' through dbSet.WriteXML, and Dispose deletes that file. Tests open the file through dbSet and
' dbTable by passing a DSet string where the SQL would go, with an empty connect string. They also
' check what is reported for a missing table and for an empty connect string.
Imports System.IO
Imports DBUtilities
Imports Xunit

''' <summary>
''' "DSet:" reads a table from an XML file that dbSet.WriteXML wrote, with its schema, instead of
''' asking a database.
''' </summary>
Public Class DSetTests
    Implements IDisposable

    Private ReadOnly FileName As String = Path.Combine(Path.GetTempPath(), "DSetTests_" & Guid.NewGuid().ToString("N") & ".xml")

    Public Sub New()
        Dim DBS As New dbSet()
        Dim t As DataTable = DBS.DataSet.Tables.Add("Boreholes")
        t.Columns.Add("BoreholeId", GetType(Integer))
        t.Columns.Add("BoreholeNo", GetType(String))
        t.Columns.Add("Depth", GetType(Double))
        t.Rows.Add(1, "200. 1", 12.5)
        t.Rows.Add(2, "200. 2", 30.0)
        DBS.WriteXML(FileName)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(FileName) Then File.Delete(FileName)
    End Sub

    ''' <summary>
    ''' For "Boreholes" this gives "DSet: Filename=&lt;temp file&gt; Tablename=Boreholes".
    ''' </summary>
    Private Function DSet(ByVal Tablename As String) As String
        Return "DSet: Filename=" & FileName & " Tablename=" & Tablename
    End Function

    <Fact>
    Public Sub TableIsReadEditedAndSavedBackThroughDSetFile()
        Dim ErrMessage As String = ""
        Dim DBS As New dbSet("", DSet("Boreholes"), "Boreholes", "", False, 0, ErrMessage)
        Assert.Equal("", ErrMessage)
        Dim t As DataTable = DBS.DataSet.Tables("Boreholes")
        ' The schema in the file keeps Depth as Double, and rows come in Unchanged.
        Assert.Equal(GetType(Double), t.Columns("Depth").DataType)
        Assert.Equal(DataRowState.Unchanged, t.Rows(0).RowState)
        t.Rows(1)("Depth") = 31.5
        t.Rows.Add(3, "200. 3", 8.0)
        ' The edited set is written back to the same file, and that is what the dbTable below
        ' reads: three rows, with Depth 31.5 in the second.
        DBS.WriteXML(FileName)

        Dim DBT As New dbTable("", DSet("Boreholes"), "Boreholes", True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Assert.False(DBT.HasError)
        Assert.Equal(3, DBT.RowCount)
        Assert.Equal(31.5, DBT.DataTable.Rows(1)("Depth"))
        Assert.Equal("200. 3", DBT.DataTable.Rows(2)("BoreholeNo"))
        ' The table is free of any DataSet, so callers add it to theirs.
        Dim PSet As New DataSet
        PSet.Tables.Add(DBT.DataTable)
        Assert.Same(DBT.DataTable, PSet.Tables("Boreholes"))
    End Sub

    <Fact>
    Public Sub TableThatIsNotInTheFileIsReportedNotThrown()
        Dim ErrMessage As String = ""
        ' A table that is not in the file yields a message, HasError and no DataTable, rather than
        ' an exception.
        Dim DBT As New dbTable("", DSet("Samples"), "Samples", True, False, ErrMessage, Nothing)
        Assert.NotEqual("", ErrMessage)
        Assert.True(DBT.HasError)
        Assert.Null(DBT.DataTable)
        Assert.Equal(0, DBT.RowCount)

        ErrMessage = ""
        Dim DBS As New dbSet("", DSet("Samples"), "Samples", "", False, 0, ErrMessage)
        Assert.NotEqual("", ErrMessage)
        Assert.True(DBS.HasError)
    End Sub

    <Fact>
    Public Sub EmptyConnectStringIsReported()
        Dim ErrMessage As String = ""
        ' An ordinary query with no connect string fails before any database is asked.
        Dim DBT As New dbTable("", "SELECT * FROM Boreholes", "Boreholes", True, False, ErrMessage, Nothing)
        Assert.StartsWith("Connect string is empty", ErrMessage)
        Assert.True(DBT.HasError)
        Assert.Null(DBT.DataTable)

        ' A table read from a file has no database to save to: the edit stays pending.
        DBT = New dbTable("", DSet("Boreholes"), "Boreholes", True, False, ErrMessage, Nothing)
        DBT.DataTable.Rows(0)("Depth") = 1.0
        Assert.False(DBT.Save(ErrMessage))
        Assert.Equal("Connect string is empty", ErrMessage)
        ' The failed save leaves the edit Modified.
        Assert.Equal(DataRowState.Modified, DBT.DataTable.Rows(0).RowState)

        ' With an empty connect string, ExecuteSQL returns 0 and ExecuteScalar returns Nothing,
        ' each with the same message.
        Assert.Equal(0, dbExecuteSQL.ExecuteSQL("", "DELETE FROM Boreholes", ErrMessage))
        Assert.Equal("Connect string is empty", ErrMessage)
        Assert.Null(dbExecuteScalar.ExecuteScalar("", "SELECT COUNT(*) FROM Boreholes", ErrMessage))
        Assert.Equal("Connect string is empty", ErrMessage)
    End Sub

End Class
