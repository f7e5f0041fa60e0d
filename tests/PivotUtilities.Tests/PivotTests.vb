' Checks that Pivot turns a flat table of site, year and amount into one row per site with one
' column per year. SiteByYear configures the row header, the column header and the value, with
' only the aggregate code varying. Samples builds the source table, and Cell finds a result by the
' year shown in the header row and the site in the Site column. The headers are set before Create
' is called; Create fills PTab and PivotColumns.
Imports PivotUtilities
Imports Xunit

Public Class PivotTests

    ''' <summary>Sites down the side, years across, an amount in each cell.</summary>
    Private Shared Function Samples(ParamArray rows As Object()()) As DataTable
        Dim table As New DataTable("Samples")
        table.Columns.Add("Site", GetType(String))
        table.Columns.Add("Year", GetType(Integer))
        table.Columns.Add("Amount", GetType(Double))
        For Each row In rows
            table.Rows.Add(row)
        Next
        Return table
    End Function

    Private Shared Function SiteByYear(aggregate As Integer) As Pivot
        Dim pivot As New Pivot
        pivot.PivotRowHeaders.Add(New Pivot.PivotRowHeaderType("Site", "", "Site", "Text", Guid.Empty, 80, False, "", 0))
        pivot.PivotColumnHeaders.Add(New Pivot.PivotColumnHeaderType("Year", "", "Year", "Integer", Guid.Empty, False, ""))
        pivot.PivotValue = New Pivot.PivotValueType("Amount", "Double", Guid.Empty, 60, "", "", aggregate)
        Return pivot
    End Function

    Private Shared Function Cell(pivot As Pivot, site As String, year As String) As String
        ' Column names such as P001 carry no year, so the column is found through PivotColumns by
        ' its trimmed header value. The row is found by site, skipping rows whose Site is DBNull.
        Dim yearColumn = pivot.PivotColumns.First(Function(c) c.ColumnHeaderValues(0).Trim() = year).Column
        Dim row = pivot.PTab.Rows.Cast(Of DataRow)().First(Function(r) Not IsDBNull(r("Site")) AndAlso CStr(r("Site")) = site)
        ' An empty cell reads as an empty string.
        Return If(IsDBNull(row(yearColumn)), "", CStr(row(yearColumn)))
    End Function

    <Fact>
    Public Sub PivotPutsEachGroupsValueUnderItsColumnInHeaderOrder()
        Dim pivot = SiteByYear(0)
        pivot.Create(Samples(New Object() {"B", 2021, 4.0}, New Object() {"A", 2021, 2.0}, New Object() {"A", 2020, 1.0}, New Object() {"B", 2020, 3.0}))

        ' Row header, caption column, then the years sorted; one header row, one row per site.
        Assert.Equal(New String() {"Site", "C000", "P002", "P001"}, pivot.PTab.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("Year:", pivot.PTab.Rows(0)("C000"))
        ' P002 holds 2020 yet stands before P001, so the display order follows the year, not the
        ' column name.
        Assert.Equal("2020", CStr(pivot.PTab.Rows(0)("P002")).Trim())
        ' Three rows: the header row, then A and B.
        Assert.Equal(3, pivot.PTab.Rows.Count)
        ' Whole doubles are written without decimals: 1.0 shows as "1".
        Assert.Equal("1", Cell(pivot, "A", "2020"))
        Assert.Equal("2", Cell(pivot, "A", "2021"))
        Assert.Equal("3", Cell(pivot, "B", "2020"))
        Assert.Equal("4", Cell(pivot, "B", "2021"))
    End Sub

    <Theory>
    <InlineData(0, "5")>
    <InlineData(3, "2")>
    <InlineData(4, "7")>
    <InlineData(20, "2")>
    Public Sub RowsOfOneGroupKeepFirstSmallestLargestOrLatest(aggregate As Integer, expected As String)
        ' Site A has three 2020 rows: 5, 7 and 2. Code 0 keeps the first (5), 3 the smallest (2),
        ' 4 the largest (7), and 20 the last row read (2).
        Dim pivot = SiteByYear(aggregate)
        pivot.Create(Samples(New Object() {"A", 2020, 5.0}, New Object() {"A", 2020, 7.0}, New Object() {"A", 2020, 2.0}))
        Assert.Equal(expected, Cell(pivot, "A", "2020"))
    End Sub

    <Fact>
    Public Sub ExceededLimitsMarkTheCellRedOrYellow()
        Dim table = Samples(New Object() {"A", 2020, 1.0}, New Object() {"A", 2021, 2.0}, New Object() {"B", 2020, 3.0})
        table.Columns.Add("ExceedsLimits", GetType(Integer))
        ' Create reads the ExceedsLimits column: 6 appends " Color=Red" to the cell text, 5
        ' appends " Color=Yellow", and 1 appends nothing.
        table.Rows(0)("ExceedsLimits") = 6
        table.Rows(1)("ExceedsLimits") = 5
        table.Rows(2)("ExceedsLimits") = 1
        Dim pivot = SiteByYear(0)
        pivot.Create(table)
        Assert.Equal("1 Color=Red", Cell(pivot, "A", "2020"))
        Assert.Equal("2 Color=Yellow", Cell(pivot, "A", "2021"))
        Assert.Equal("3", Cell(pivot, "B", "2020"))
    End Sub

End Class
