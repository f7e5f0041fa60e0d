' Writes shapefiles of polygons, points and polylines through CShapeFile, reopens them, and checks
' counts, extents and points. It also checks the error numbers raised for a wrong shape type, a
' record past the end and a file of zeros. Each test uses its own temporary folder, removed in
' Dispose. Class_Terminate_Renamed is called once writing is done and before the same path is
' opened again, and each reader ends with it too. Records, parts and points are counted from 1.
Imports System.IO
Imports Shape
Imports Xunit

Public Class ShapeFileTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "ShapeTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Builds one part from a flat list of x, y pairs, in order: Ring(0, 0, 3, 4) gives the points
    ''' (0, 0) and (3, 4).
    ''' </summary>
    Private Shared Function Ring(ParamArray xy() As Double) As CPart
        Dim p As New CPart
        For i = 0 To xy.Length - 1 Step 2
            p.AddPoint(xy(i), xy(i + 1))
        Next
        Return p
    End Function

    <Fact>
    Public Sub PolygonsAreWrittenAndReadBack()
        Dim file As String = Path.Combine(Dir, "areas.Shp")
        Dim shp As New CShapeFile
        shp.OpenNewShapeFile(file, CShapeFile.SHAPEFILETYPE.eShapePolygon)
        Dim b As New CPolygon
        ' Both rings of this record are already closed, so they read back with 5 and 4 points.
        b.Add(Ring(20, 5, 20, 8, 25, 8, 25, 5, 20, 5))
        b.Add(Ring(21, 6, 21, 7, 22, 7, 21, 6))
        shp.Add(b)
        Dim a As New CPolygon
        a.Add(Ring(0, 0, 0, 10, 10, 10, 10, 0))          ' left open: closed on Add; widens the extent both ways in Y
        shp.Add(a)
        shp.Class_Terminate_Renamed()

        Dim rd As New CShapeFile
        rd.OpenExistingShapeFile(file)
        Assert.Equal(2, rd.Count)
        Assert.Equal(CShapeFile.SHAPEFILETYPE.typePolygon, rd.FileType)
        ' The file extent covers both records: X from the square's 0 to the rectangle's 25, Y from
        ' 0 to 10.
        Assert.Equal({0.0, 25.0, 0.0, 10.0}, {rd.Xmin, rd.Xmax, rd.Ymin, rd.Ymax})

        ' Records come back in the order they were added, so the square, added second, is Item(2).
        Dim square As CPolygon = rd.Item(2)
        Assert.Equal(1, square.Count)
        Dim ring1 As CPart = square.Item(1)
        ' The four given points plus the closing copy of (0, 0) make 5, and point 3 is still (10,
        ' 10).
        Assert.Equal(5, ring1.CountPkt())
        Dim x, y, z As Double
        ring1.PointN(3, x, y, z)
        Assert.Equal({10.0, 10.0}, {x, y})
        ring1.PointN(5, x, y, z)
        Assert.Equal({0.0, 0.0}, {x, y})

        Dim twoRings As CPolygon = rd.Item(1)
        Assert.Equal(2, twoRings.Count)
        Assert.Equal(4, twoRings.Item(2).CountPkt())
        ' Through the _IShape interface the record's extent covers only its own rings: 20 to 25 in
        ' X and 5 to 8 in Y.
        Dim ext As _IShape = twoRings
        Assert.Equal({20.0, 25.0, 5.0, 8.0}, {ext.Xmin, ext.Xmax, ext.Ymin, ext.Ymax})
        rd.Class_Terminate_Renamed()
    End Sub

    <Fact>
    Public Sub PointsAndPolylinesAreWrittenAndReadBack()
        Dim pts As String = Path.Combine(Dir, "points.shp")
        Dim shp As New CShapeFile
        shp.OpenNewShapeFile(pts, CShapeFile.SHAPEFILETYPE.eShapePoint)
        For Each xy In {New Double() {5, -2}, New Double() {-3, 7}, New Double() {1, 1}}
            Dim p As New CPoint
            p.X = xy(0)
            p.Y = xy(1)
            shp.Add(p)
        Next
        shp.Class_Terminate_Renamed()

        Dim lines As String = Path.Combine(Dir, "lines.shp")
        shp = New CShapeFile
        shp.OpenNewShapeFile(lines, CShapeFile.SHAPEFILETYPE.eShapePolyline)
        Dim l As New CPolyLine
        l.Add(Ring(0, 0, 3, 4, 6, 0))
        shp.Add(l)
        shp.Class_Terminate_Renamed()

        Dim rd As New CShapeFile
        rd.OpenExistingShapeFile(pts)
        Assert.Equal(3, rd.Count)
        ' The extent of (5, -2), (-3, 7) and (1, 1) runs from -3 to 5 in X and from -2 to 7 in Y.
        Assert.Equal({-3.0, 5.0, -2.0, 7.0}, {rd.Xmin, rd.Xmax, rd.Ymin, rd.Ymax})
        Dim second As CPoint = rd.Item(2)
        Assert.Equal({-3.0, 7.0}, {second.X, second.Y})
        rd.Class_Terminate_Renamed()

        rd = New CShapeFile
        rd.OpenExistingShapeFile(lines)
        Dim line As CPolyLine = rd.Item(1)
        Assert.Equal(3, line.Item(1).CountPkt())     ' a line is not closed
        Assert.Equal(6.0, line.Item(1).Xmax)
        rd.Class_Terminate_Renamed()
    End Sub

    <Fact>
    Public Sub ShapeOfAnotherTypeIsRefused()
        Dim shp As New CShapeFile
        shp.OpenNewShapeFile(Path.Combine(Dir, "points.shp"), CShapeFile.SHAPEFILETYPE.typePoint)
        Dim poly As New CPolygon
        poly.Add(Ring(0, 0, 0, 1, 1, 1, 0, 0))
        Try
            shp.Add(poly)
            Assert.Fail("no error")
        Catch ex As Exception
            ' The refused Add raises this error number and stores nothing, so the count stays 0.
            Assert.Equal(vbObjectError + 528, Err.Number)
        End Try
        Assert.Equal(0, shp.Count)
        shp.Class_Terminate_Renamed()
    End Sub

    <Fact>
    Public Sub ReadingPastTheLastRecordOrAForeignFileFails()
        Dim file As String = Path.Combine(Dir, "one.shp")
        Dim shp As New CShapeFile
        shp.OpenNewShapeFile(file, CShapeFile.SHAPEFILETYPE.typePolygon)
        Dim poly As New CPolygon
        poly.Add(Ring(0, 0, 0, 1, 1, 1, 0, 0))
        shp.Add(poly)
        shp.Class_Terminate_Renamed()

        shp = New CShapeFile
        shp.OpenExistingShapeFile(file)
        Try
            ' Only one record was written, so asking for record 2 raises error 518 above
            ' vbObjectError.
            shp.Item(2)
            Assert.Fail("no error")
        Catch ex As Exception
            Assert.Equal(vbObjectError + 518, Err.Number)
        End Try
        shp.Class_Terminate_Renamed()

        Dim bad As String = Path.Combine(Dir, "bad.shp")
        ' 100 zero bytes with a matching .Shx are not accepted as a shapefile, and opening raises
        ' error 519 above vbObjectError.
        IO.File.WriteAllBytes(bad, New Byte(99) {})
        IO.File.WriteAllBytes(Path.Combine(Dir, "bad.Shx"), New Byte(99) {})
        Try
            Call New CShapeFile().OpenExistingShapeFile(bad)
            Assert.Fail("no error")
        Catch ex As Exception
            Assert.Equal(vbObjectError + 519, Err.Number)
        End Try
    End Sub

    <Fact>
    Public Sub RingsAreClosedTurnedClockwiseOrRefusedWhenCrossing()
        Dim shp As New CShapeFile
        ' These settings change how parts and polygons behave even though none of them is added to
        ' shp, so they reach beyond this instance. The last two lines set them back for other
        ' tests.
        shp.IsEnsureClockWise = True
        shp.MaxClosePolygonDistance = 0.5

        ' The last point lies within 0.5 of the first: the first becomes their midpoint.
        Dim nearlyClosed = Ring(0, 0, 0, 10, 10, 10, 10, 0, 0.2, 0)
        nearlyClosed.EnsureClosed()
        ' The count stays at 5, so closing moves the first point instead of appending a sixth.
        Assert.Equal(1, nearlyClosed.EnsureClockWise())
        Dim x, y, z As Double
        nearlyClosed.PointN(1, x, y, z)
        Assert.Equal({0.1, 0.0}, {x, y})
        Assert.Equal(5, nearlyClosed.CountPkt())

        ' Counter-clockwise: reversed, so the second point is the old fourth.
        Dim ccw = Ring(0, 0, 10, 0, 10, 10, 0, 10)
        Dim poly As New CPolygon
        ' Adding to the polygon closes the ring and turns it: (0,0), (10,0), (10,10), (0,10)
        ' becomes (0,0), (0,10), (10,10), (10,0), (0,0).
        poly.Add(ccw)
        ccw.PointN(2, x, y, z)
        Assert.Equal({0.0, 10.0}, {x, y})

        shp.IsRejectCrossingPolygon = True
        Try
            poly.Add(Ring(0, 0, 10, 10, 10, 0, 0, 10))   ' a figure eight
            Assert.Fail("no error")
        Catch ex As Exception
            Assert.Equal(vbObjectError + 531, Err.Number)
        End Try
        ' The refused ring is not added, which leaves only the square.
        Assert.Equal(1, poly.Count)
        shp.IsRejectCrossingPolygon = False
        shp.IsEnsureClockWise = False
    End Sub
End Class
