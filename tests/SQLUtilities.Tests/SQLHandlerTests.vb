' Splits a SELECT statement into its clauses and rebuilds it for a chosen database, checked on a
' full query, on two output dialects and on a bare condition. Parsing puts spaces around
' comparison operators, so "Depth>5" reads back as "Depth > 5".
Imports SQLUtilities
Imports Xunit

Public Class SQLHandlerTests

    <Fact>
    Public Sub SelectIsSplitIntoItsParts()
        Dim h As New SQLHandler("SELECT TOP 10 [B].BoreholeNo, Depth FROM Borehole AS B INNER JOIN Sample ON B.Id = Sample.BId" & vbCrLf &
                                "WHERE Depth>5 and B.Use='W' GROUP BY B.BoreholeNo, Depth ORDER BY Depth DESC;")
        Assert.Equal("10", h.TopString)
        Assert.Equal("[B].BoreholeNo, Depth", h.SelectString)
        Assert.Equal("Borehole AS B INNER JOIN Sample ON B.Id = Sample.BId", h.FromString)
        Assert.Equal("Depth > 5 and B.Use = 'W'", h.WhereString)
        Assert.Equal("B.BoreholeNo, Depth", h.GroupbyString)
        Assert.Equal("Depth DESC", h.OrderbyString)
        Assert.False(h.Distinct)
    End Sub

    <Fact>
    Public Sub PartsAreJoinedAgainForEachDatabase()
        ' The first argument chooses the dialect used by ToString. Here each clause keyword stands
        ' on its own line, and every list item goes on a following, indented line.
        Dim h As New SQLHandler("SQL Server", "select distinct a, b from T where a=1 order by b")
        Assert.True(h.Distinct)
        Assert.Equal("SELECT DISTINCT " & vbCrLf & " a," & vbCrLf & " b" & vbCrLf & "FROM" & vbCrLf & " T" & vbCrLf &
                     "WHERE" & vbCrLf & " a = 1" & vbCrLf & "ORDER BY" & vbCrLf & " b" & vbCrLf, h.ToString())

        ' For an Oracle provider string, TOP 5 becomes an outer query limited by ROWNUM <= 5, and
        ' the brackets around a are dropped.
        Dim o As New SQLHandler("Provider=OraOLEDB.Oracle", "SELECT TOP 5 [a] FROM T")
        Assert.Equal("SELECT * FROM (" & vbCrLf & "SELECT " & vbCrLf & " a" & vbCrLf & "FROM" & vbCrLf & " T" & vbCrLf & ") WHERE ROWNUM <= 5", o.ToString())
    End Sub

    <Fact>
    Public Sub BareConditionBecomesTheWhere()
        ' Text without SELECT is taken whole as the WHERE clause, and the select list stays empty.
        Dim h As New SQLHandler("a=1 and b<>'x'")
        Assert.Equal("", h.SelectString)
        Assert.Equal("a = 1 and b <> 'x'", h.WhereString)
    End Sub

End Class
