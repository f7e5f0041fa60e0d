Imports System.Drawing
Imports System.IO
Imports MapUtilitiesOGR
Imports Shape
Imports SharpMap.Layers
Imports Xunit

''' <summary>
''' MapLayerOGR gives a map layer a vector file (here a shapefile) as its data source through OGR.
''' </summary>
Public Class MapLayerOGRTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "MapLayerOGRTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>A polygon shapefile with one square, 100..200 x 1000..1100, written by the Shape part.</summary>
    Private Function SquareShapeFile() As String
        Dim File As String = Path.Combine(Dir, "square.shp")
        Dim Shp As New CShapeFile
        Shp.OpenNewShapeFile(File, CShapeFile.SHAPEFILETYPE.eShapePolygon)
        Dim Ring As New CPart
        For Each xy In {({100.0, 1000.0}), ({100.0, 1100.0}), ({200.0, 1100.0}), ({200.0, 1000.0}), ({100.0, 1000.0})}
            Ring.AddPoint(xy(0), xy(1))
        Next
        Dim Square As New CPolygon
        Square.Add(Ring)
        Shp.Add(Square)
        Shp.Class_Terminate_Renamed()
        ' Shape names the index "square.Shx", as on Windows where case does not matter; OGR on Linux
        ' looks for "square.shx".
        IO.File.Move(Path.Combine(Dir, "square.Shx"), Path.Combine(Dir, "square.shx"))
        Return File
    End Function

    <Fact>
    Public Sub ShapefileLayerIsReadAndDrawnOnTheMap()
        Dim Layer As New VectorLayer("Squares")
        Assert.True(New MapLayerOGR().MapLayer(Layer, "Squares", SquareShapeFile()))
        Layer.Style.Fill = Brushes.Red

        Dim Map As New SharpMap.Map(New Size(200, 200))
        Map.BackColor = Color.White
        Map.Layers.Add(Layer)
        Map.ZoomToBox(New GeoAPI.Geometries.Envelope(0, 300, 950, 1150))
        Assert.Equal(New GeoAPI.Geometries.Envelope(100, 200, 1000, 1100), Layer.Envelope)

        Dim Png As String = Path.Combine(Dir, "map.png")
        Map.GetMap().Save(Png, Imaging.ImageFormat.Png)
        Using Image As New Bitmap(Png)
            ' 300 map units over 200 pixels: the square lies on pixels 67..133 across.
            Assert.Equal(Color.Red.ToArgb(), Image.GetPixel(100, 100).ToArgb())
            Assert.Equal(Color.White.ToArgb(), Image.GetPixel(30, 100).ToArgb())
            Assert.Equal(Color.White.ToArgb(), Image.GetPixel(170, 100).ToArgb())
        End Using

        ' A query at a point inside the square finds its feature; one outside finds none.
        Dim Found As New SharpMap.Data.FeatureDataSet
        Layer.ExecuteIntersectionQuery(New GeoAPI.Geometries.Envelope(150, 151, 1050, 1051), Found)
        Assert.Equal(1, Found.Tables(0).Rows.Count)
        Assert.Equal("Polygon", Found.Tables(0)(0).Geometry.GeometryType)
        Dim Missed As New SharpMap.Data.FeatureDataSet
        Layer.ExecuteIntersectionQuery(New GeoAPI.Geometries.Envelope(250, 251, 1050, 1051), Missed)
        Assert.Equal(0, Missed.Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub MissingFileThrowsAndLeavesTheLayerAsItWas()
        Dim Layer As New VectorLayer("None")
        Assert.ThrowsAny(Of Exception)(Function() New MapLayerOGR().MapLayer(Layer, "None", Path.Combine(Dir, "missing.shp")))
        Assert.Null(Layer.DataSource)
    End Sub

End Class
