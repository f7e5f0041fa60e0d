' Checks that WKTParse returns the geometry keyword and stores the points of all rings one after
' another in the point array, 0-based. It records in np the running total of points at each ring's
' end, so ring i covers p(np(i-1)) to p(np(i)-1). Polygon holes and multipolygon parts both count
' as rings.
Imports Utilities
Imports Xunit

Public Class WKTTests

    <Fact>
    Public Sub PolygonGivesItsPointsAndBounds()
        Dim p(20) As System.Windows.Point
        Dim np(5) As Integer
        Dim nr As Integer
        Dim xmin, ymin, xmax, ymax As Double
        ' The doubled space in "30  50" checks that repeated separators are accepted.
        Dim type As String = WKTParse("POLYGON ((10 20, 30 20, 30  50, 10 20))", p, np, nr, xmin, ymin, xmax, ymax)
        Assert.Equal("POLYGON", type)
        Assert.Equal(1, nr)
        Assert.Equal(4, np(1))
        Assert.Equal(30.0, p(2).X)
        Assert.Equal(50.0, p(2).Y)
        Assert.Equal({10.0, 20.0, 30.0, 50.0}, {xmin, ymin, xmax, ymax})
    End Sub

    <Fact>
    Public Sub MultiPolygonPartsEndAtRunningTotals()
        Dim p(20) As System.Windows.Point
        Dim np(5) As Integer
        Dim nr As Integer
        Dim type As String = WKTParse("MULTIPOLYGON(((1 2,3 4,1 2)),((5 6,7 8,9 9,5 6)))", p, np, nr)
        Assert.Equal("MULTIPOLYGON", type)
        Assert.Equal(2, nr)
        ' The first part has three points, so np(1) = 3. The second part adds four, so np(2) = 3 +
        ' 4 = 7.
        Assert.Equal({0, 3, 7}, np.Take(3).ToArray())
        ' p(5) is the sixth point overall, which is the third point of the second part, (9 9).
        Assert.Equal(9.0, p(5).X)
    End Sub

    <Fact>
    Public Sub PolygonHoleStartsWhereTheOuterRingEnds()
        Dim p(20) As System.Windows.Point
        Dim np(5) As Integer
        Dim nr As Integer
        WKTParse("POLYGON((0 0,10 0,10 10,0 0),(2 2,3 2,2 2))", p, np, nr)
        Assert.Equal(2, nr)
        Assert.Equal({0, 4, 7}, np.Take(3).ToArray())
        ' The outer ring fills p(0) to p(3), so the hole starts at p(4) and p(5) is its second
        ' point, (3 2).
        Assert.Equal(3.0, p(5).X)
    End Sub

    <Fact>
    Public Sub EmptyTextGivesNoType()
        Dim p(2) As System.Windows.Point
        Dim np(2) As Integer
        Dim nr As Integer
        Assert.Equal("", WKTParse("", p, np, nr))
        Assert.Equal(0, nr)
    End Sub

End Class
