Partial Public Class FormMap

    ''' <summary>
    ''' Adds a shape file (FormMain's file opener) as a layer of the map's first group.
    ''' </summary>
    Public Sub AddShapeLayer(Filename As String)
        AddFileLayer(Filename, "Shape")
    End Sub

    ''' <summary>
    ''' Adds an image file (FormMain's file opener) as a raster layer of the map's first group.
    ''' </summary>
    Public Sub AddRasterLayer(Filename As String)
        AddFileLayer(Filename, "Raster")
    End Sub

    Private Sub AddFileLayer(Filename As String, ConnectionType As String)
        Try
            Dim MapGroup As MapUtilities2.MapGroup = Map.MapGroups.Find(Function(g) g IsNot Map.MapGroupHidden)
            If IsNothing(MapGroup) Then
                MapGroup = New MapUtilities2.MapGroup(Map)
                Map.MapGroups.Add(MapGroup)
            End If
            Dim MapLayer As New MapUtilities2.MapLayer(MapGroup, Utilities.Strings.FindName(Filename), Filename, Filename, ConnectionType, Map.Epsg)
            MapGroup.MapLayers.Add(MapLayer)
            Map.MapLayers.Add(MapLayer)
            Map.MapDataSet.Save()
            LoadMapTree()
            RefreshMap()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
