Imports System.Drawing
Imports System.IO
Imports System.Runtime.Serialization
Imports MapUtilities2
Imports Shape
Imports Xunit

''' <summary>
''' A map loads its active layers in order into its view (MapView); an OGR layer reads its vector
''' file through OGR and is drawn with the layer's colours.
''' </summary>
Public Class MapTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "MapTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        MessageBoxes.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>A table with a column for each field that the class keeps its row values in.</summary>
    Private Shared Function Table(Type As Type, Name As String) As DataTable
        Dim Tab As New DataTable(Name)
        For Each Field In Type.GetFields().Where(Function(F) F.Name.StartsWith("_"))
            Tab.Columns.Add(Field.Name.Substring(1), GetType(Object))
        Next
        Return Tab
    End Function

    ''' <summary>
    ''' A new map on the data set as MapDataSet.New leaves it after reading the map tables (no
    ''' database here), with one group.
    ''' </summary>
    Private Shared Function NewMap() As Map
        Dim Map As Map = CType(FormatterServices.GetUninitializedObject(GetType(Map)), Map)
        Map.MapDataSet = New MapDataSet With {
            .MapsDataTab = Table(GetType(Map), "Maps"),
            .MapGroupsDataTab = Table(GetType(MapGroup), "MapGroups"),
            .MapLayersDataTab = Table(GetType(MapLayer), "MapLayers")}
        GetType(Map).GetConstructor(Type.EmptyTypes).Invoke(Map, Nothing)
        Map.MapGroups.Add(New MapGroup(Map))
        Return Map
    End Function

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

    Private Shared Function Render(Map As Map) As Bitmap
        Map.LoadMap()
        Map.MinX = 0 : Map.MaxX = 300 : Map.MinY = 950 : Map.MaxY = 1150
        Map.ZoomExtent()
        Dim Png As New MemoryStream
        Map.GetImage(200, 200).Save(Png, Imaging.ImageFormat.Png)
        Return New Bitmap(Png)
    End Function

    <Fact>
    Public Sub ShapefileLayerIsDrawnInItsFillColour()
        Dim Map As Map = NewMap()
        Dim Layer As New MapLayer(Map.MapGroups(0), "Squares", "", SquareShapeFile(), "OGR", 0) With {
            .FillColor = Color.Red, .OutlineColor = Color.Red, .LineColor = Color.Red}
        Map.MapLayers.Add(Layer)

        Using Image As Bitmap = Render(Map)
            Assert.Empty(MessageBoxes.Shown)
            ' The layer goes in under its id, below the map's own search layer.
            Assert.Equal({Layer.LayerId.ToString(), "SearchFeature"}, Map.MapView.Layers.Select(Function(L) L.LayerName))
            ' 300 map units over 200 pixels: the square lies on pixels 67..133 across.
            Assert.Equal(Color.Red.ToArgb(), Image.GetPixel(100, 100).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), Image.GetPixel(30, 100).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), Image.GetPixel(170, 100).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub InactiveOrMissingLayersAreLeftOut()
        Dim Map As Map = NewMap()
        Map.MapLayers.Add(New MapLayer(Map.MapGroups(0), "Missing", "", Path.Combine(Dir, "missing.shp"), "OGR", 0))
        Map.MapLayers.Add(New MapLayer(Map.MapGroups(0), "Inactive", "", SquareShapeFile(), "OGR", 0) With {.Active = False, .FillColor = Color.Red})

        Using Image As Bitmap = Render(Map)
            Assert.Empty(MessageBoxes.Shown)
            Assert.Equal({"SearchFeature"}, Map.MapView.Layers.Select(Function(L) L.LayerName))
            Assert.NotEqual(Color.Red.ToArgb(), Image.GetPixel(100, 100).ToArgb())
        End Using
    End Sub

End Class
