' Builds the SharpMap layer behind one MapLayer entry and attaches it to the owning map. LoadLayer
' picks a branch from ConnectionType. Tile and WMS sources become the map's background and
' overview layers or join the map view's layer list. Shapefile, OGR and database-backed memory
' sources become vector layers, which then go through SetTransformation for reprojection and
' StyleLayer for pens, brushes, theme, labels and a legend entry. Option Compare Text makes the
' ConnectionType tests and other string comparisons case-insensitive, so "wms" matches "WMS".
Option Compare Text

Imports System.Drawing
Imports SharpMap
Imports SharpMap.Data.Providers
Imports SharpMap.Rendering
Imports SharpMap.Rendering.Symbolizer
Imports SharpMap.Rendering.Thematics
Imports SharpMap.Styles
Imports SharpMap.Layers

Imports MetaDataUtilities2
Imports DBUtilities
Imports LogUtilities
Imports ProjNet.CoordinateSystems.Transformations
Imports ProjNet.CoordinateSystems
Imports GeoAPI.CoordinateSystems
Imports GeoAPI.Geometries
Imports BruTile
Imports BruTile.Cache
Imports BruTile.Predefined
Imports BruTile.Wmsc
Imports SharpMap.Data
Imports LegendUtilities
Imports MarkerUtilities
Imports MapUtilitiesOGR
Imports Utilities


Partial Public Class MapLayer


#Region "Classes"
  ''' <summary>
  ''' Each branch that builds a layer stores it in Me.Layer. Any exception is shown in a message box
  ''' and not rethrown, so the caller sees no error.
  ''' </summary>
  Public Sub LoadLayer()

    Try

      Diagnostics.Debug.WriteLine(nz(DisplayName, LayerName))
      ' Looks up this layer's projection in the map's list by Epsg. List.Find yields Nothing when
      ' no entry matches, and SetTransformation then skips reprojection.
      MapProjection = Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))

      If ConnectionType = "OSM" Then
        ' The background and overview get two separate TileAsyncLayer instances over the
        ' OpenStreetMap source, and Me.Layer points at the background one.
        Map.BackgroundLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.OpenStreetMap), "TileLayer - OSM")
        Map.OverViewLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.OpenStreetMap), "TileLayer - OSM")
        Me.Layer = Map.BackgroundLayer
        Queryable = False
        Editable = False

      ElseIf ConnectionType = "Bing" Then
        Map.BackgroundLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingAerial), "TileLayer - Bing")
        Map.OverViewLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingAerial), "TileLayer - Bing")
        Me.Layer = Map.BackgroundLayer
        Queryable = False
        Editable = False

      ElseIf ConnectionType = "BingRoads" Then
        ' Bing roads and hybrid reuse the "TileLayer - Bing" name given to the aerial branch.
        Map.BackgroundLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingRoads), "TileLayer - Bing")
        Map.OverViewLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingRoads), "TileLayer - Bing")
        Me.Layer = Map.BackgroundLayer
        Queryable = False
        Editable = False

      ElseIf ConnectionType = "BingHybrid" Then
        Map.BackgroundLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingHybrid), "TileLayer - Bing")
        Map.OverViewLayer = New TileAsyncLayer(KnownTileSources.Create(KnownTileSource.BingHybrid), "TileLayer - Bing")
        Me.Layer = Map.BackgroundLayer
        Queryable = False
        Editable = False

      ElseIf ConnectionType = "WMTS" Then
        Dim wmtsCollection = New List(Of WmscTileSource())()
        Dim doc = New XDocument()
        XDocument.Load(Me.Url)
        WmscTileSource.CreateFromWmscCapabilties(doc)
        Map.BackgroundLayer = New TileAsyncLayer(wmtsCollection, "TileLayer")
        Map.OverViewLayer = New TileAsyncLayer(wmtsCollection, "TileLayer")
        Me.Layer = Map.BackgroundLayer
        Queryable = False
        Editable = False

      ElseIf ConnectionType = "WMS" Then

        ' The URL is edited in a local copy, so Me.Url itself keeps its stored value.
        Dim Url As String
        Url = Me.Url
        ' For this host, login and password parameters are appended only when the URL does not
        ' already contain login=.
        If InStr(Url, "kortforsyningen.kms.dk", CompareMethod.Text) > 0 Then
          If InStr(Url, "login=", CompareMethod.Text) = 0 Then
            Url = Url & "&login=<login>&password=<password>"
          End If
        End If

        If InStr(Url, "datafordeler.dk", CompareMethod.Text) > 0 Then
          change(Url, "username=xxx", "username=<username>")
          change(Url, "password=yyy", "password=<password>")
        End If

        Dim WmsLayer As New WmsLayer(Me.LayerName, Url)

        ' Rebuilds the query string without layer, style, format and version parameters. For
        ' example, "h/wms?service=WMS&layers=a,b&styles=&token=t" adds layers a and b and gives
        ' strUrl "h/wms?&service=WMS&token=t". Without a "?", strUrl stays empty.
        Dim strUrl As String = ""
        If InStr(Url, "?", CompareMethod.Text) > 0 Then

          strUrl = Mid(Url, 1, InStr(Url, "?", CompareMethod.Text))
          Dim Parameters() As String = Split(Mid(Url, InStr(Url, "?", CompareMethod.Text) + 1), "&", , CompareMethod.Text)
          For i = 0 To Parameters.Length - 1
            ' A parameter counts only if it starts with layers=, so "sublayers=x" falls through
            ' and is kept in strUrl.
            If InStr(Parameters(i), "layers=", CompareMethod.Text) = 1 Then
              Dim Layers() As String = Split(Mid(Parameters(i), InStr(Parameters(i), "=", CompareMethod.Text) + 1), ",", , CompareMethod.Text)
              For j = 0 To Layers.Length - 1
                WmsLayer.AddLayer(Layers(j))
              Next
            Else
              ' These parameters are dropped from strUrl. The image format is set separately
              ' below.
              If InStr(Parameters(i), "styles=", CompareMethod.Text) = 1 Or InStr(Parameters(i), "format=", CompareMethod.Text) = 1 Or
                        InStr(Parameters(i), "version=", CompareMethod.Text) = 1 Then
                Continue For
              End If
              strUrl = strUrl & "&" & Parameters(i)
            End If
          Next

        End If


        WmsLayer.SRID = Me.Epsg
        WmsLayer.SetImageFormat("image/png")

        ' strUrl replaces the request URL only for the datafordeler host, and only when the URL
        ' had a query string. Otherwise the edited full URL is forced.
        If InStr(Url, "datafordeler.dk", CompareMethod.Text) > 0 And strUrl <> "" Then
          Url = strUrl
        End If
        WmsLayer.ForceOnlineResourceUrl(Url)

        WmsLayer.Opacity = Me.Opacity
        WmsLayer.Transparent = True
        WmsLayer.Enabled = Me.Visible
        WmsLayer.LayerName = Me.LayerName
        ' Limits are copied only when positive, so a zero keeps the WmsLayer's own value.
        If Me.MinVisible > 0 Then WmsLayer.MinVisible = Me.MinVisible
        If Me.MaxVisible > 0 Then WmsLayer.MaxVisible = Me.MaxVisible

        ' Background groups put this single WMS instance in both the background and overview
        ' slots. Other groups add it to the map view's layers.
        If Me.MapGroup.Background = True Then
          Map.BackgroundLayer = WmsLayer
          Map.OverViewLayer = WmsLayer
        Else
          Map.MapView.Layers.Add(WmsLayer)
        End If

        Queryable = False
        Editable = False
        Me.Layer = WmsLayer

      ElseIf ConnectionType = "WFS" Then
        ' WFS leaves without building a layer, so Me.Layer keeps whatever it held before.
        Exit Sub

      ElseIf ConnectionType = "Raster" Then
        ' Dir returns an empty string for a missing file, so a blank or missing Filename skips the
        ' branch silently.
        If Me.Filename <> "" AndAlso Dir(Me.Filename) <> "" Then
          Dim layerGdal As New GdalRasterLayer(LayerId.ToString, Me.Filename)
          Map.MapView.Layers.Add(layerGdal)
          layerGdal.Enabled = Me.Visible
          layerGdal.LayerName = Me.LayerName
          If Me.Epsg > 0 Then layerGdal.SRID = Me.Epsg
          Me.Layer = layerGdal
          ' Both limits are copied only when MaxVisible is positive, so a MinVisible set on its
          ' own is ignored.
          If Me.MaxVisible > 0 Then
            layerGdal.MinVisible = Me.MinVisible
            layerGdal.MaxVisible = Me.MaxVisible
          End If
        End If

      ElseIf ConnectionType = "Shape" Then
        If Me.Filename <> "" AndAlso Dir(Me.Filename) <> "" Then
          Dim shapeLayer As New VectorLayer(LayerId.ToString)
          shapeLayer.DataSource = New ShapeFile(Me.Filename)
          Map.MapView.Layers.Add(shapeLayer)
          shapeLayer.Enabled = Me.Visible
          shapeLayer.IsQueryEnabled = Me.Queryable
          ' Queries every feature inside the shapefile's full envelope once, so FeatureDataTable
          ' holds the attribute rows. An empty result leaves the previous table in place.
          Dim fdt As FeatureDataSet = New FeatureDataSet()
          shapeLayer.ExecuteIntersectionQuery(shapeLayer.Envelope, fdt)
          If fdt.Tables.Count > 0 Then
            Me.FeatureDataTable = fdt.Tables(0)
          End If
          If Me.Epsg > 0 Then shapeLayer.SRID = Me.Epsg
          ' Runs after SRID is set and before styling, so the styled layer already carries its
          ' projection transforms.
          SetTransformation(shapeLayer)
          Me.Layer = shapeLayer
          If Me.MaxVisible > 0 Then
            shapeLayer.MinVisible = Me.MinVisible
            shapeLayer.MaxVisible = Me.MaxVisible
          End If
          StyleLayer(shapeLayer)
        End If

      ElseIf ConnectionType = "OGR" Then
        If Me.Filename <> "" AndAlso Dir(Me.Filename) <> "" Then
          Dim ogrLayer As New VectorLayer(LayerId.ToString)
          ' ogrLayer is handed to MapLayerOGR with LayerName and Filename before it is added to
          ' the map.
          Dim ogrLoader As New MapLayerOGR
          ogrLoader.MapLayer(ogrLayer, Me.LayerName, Me.Filename)
          Map.MapView.Layers.Add(ogrLayer)
          ogrLayer.Enabled = Me.Visible
          ogrLayer.IsQueryEnabled = Me.Queryable
          If Me.Epsg > 0 Then ogrLayer.SRID = Me.Epsg
          SetTransformation(ogrLayer)
          Me.Layer = ogrLayer
          If Me.MaxVisible > 0 Then
            ogrLayer.MinVisible = Me.MinVisible
            ogrLayer.MaxVisible = Me.MaxVisible
          End If
          StyleLayer(ogrLayer)
        End If

      ElseIf ConnectionType = "Memory" Then
        ' Receives the database error text shown in the message box when loading fails.
        Dim errorString As String = ""

        Dim memoryLayer As New VectorLayer(LayerId.ToString())
        ' With no SQL, the layer is built from whatever FeatureDataTable already holds.
        If Not SQL = "" Then

          'CREATE FEATURETABLE

          DB = Map.DBList.Find(DB.FindByDBID(nz(
                           Me.DBId,
                           nz(Me.MapGroup.DBId,
                           Map.DBId, System.Guid.Empty), System.Guid.Empty)))

          ' If the DB lookup finds no match, the map's default database is used.
          If IsNothing(Me.DB) Then
            DB = Map.DB
          End If

          If Not IsNothing(DB) Then

            Dim Table As dbTable = Nothing
            Dim DataTable As DataTable = Nothing
            ' The query runs only while Dirty is set, and Dirty is cleared afterwards. The SQL is
            ' expanded through dbMisc.GetSQL, then group parameters are substituted before map
            ' parameters.
            If Dirty Then
              Dim ConnectString As String = DB.Connect
              Dim SQL As String = Me.SQL
              Dim strSQL As String = dbMisc.GetSQL(ConnectString, SQL)
              Me.SQL = SQL
              metaMisc.ParameterSubstitute(DB.Connect, strSQL, MapGroup.Parameters, True)
              metaMisc.ParameterSubstitute(DB.Connect, strSQL, Map.Parameters, False)
              Table = New dbTable(DB.Connect, strSQL, LayerId.ToString, False, False, errorString, Nothing)
              DataTable = Table.DataTable
              ' Stores the error flag on the layer, and the check below reads this stored value.
              HasError = Table.HasError
              Dirty = False
            End If
            If HasError = False Then
              'Edit Dataset
              If ShapeType = Map.ShapeTypeDef.Point Then
                CreatePointFeatureDataTable(DataTable, "", EpsgColumn, XColumn, YColumn, WKTColumn)
              ElseIf ShapeType = Map.ShapeTypeDef.Line Then
                CreateLineFeatureDataTable(DataTable, "", X1Column, Y1Column, X2Column, Y2Column, ValueColumn)
              ElseIf ShapeType = Map.ShapeTypeDef.Rectangle Then
                CreateRectangleFeatureDataTable(DataTable, "", X1Column, Y1Column, X2Column, Y2Column)
              ElseIf ShapeType = Map.ShapeTypeDef.Circle Then
                CreateCircleFeatureDataTable(DataTable, "", XColumn, YColumn, ValueColumn, ValueScale)
              ElseIf ShapeType = Map.ShapeTypeDef.CircleSection Then
                ' Non-positive settings fall back to 10 for the radius, 1 for the value scale and
                ' 20 for the Z scale. For example, a Radius of 0 becomes 10.
                Dim circleRadius As Double = nz(Me.Radius, 10, -999)
                If circleRadius <= 0 Then circleRadius = 10
                Dim circleValueScale As Double = nz(Me.ValueScale, 1, -999)
                If circleValueScale <= 0 Then circleValueScale = 1
                Dim circleZScale As Double = nz(Me.ZScale, 20, -999)
                If circleZScale <= 0 Then circleZScale = 20
                CreateCircleFeatureDataTable(DataTable, "", XColumn, YColumn, Z1Column, Z2Column, circleRadius, circleValueScale, circleZScale)
              ElseIf ShapeType = Map.ShapeTypeDef.CircleTriangle Then
                ' Same fallbacks as the circle sections: radius 10 and Z scale 20 when the value
                ' is not positive.
                Dim triangleRadius As Double = nz(Me.Radius, 10, -999)
                If triangleRadius <= 0 Then triangleRadius = 10
                Dim triangleZScale As Double = nz(Me.ZScale, 20, -999)
                If triangleZScale <= 0 Then triangleZScale = 20
                CreateTriangleFeatureDataTable(DataTable, "", XColumn, YColumn, ZColumn, triangleRadius, triangleZScale)
              Else
                ' An unlisted shape type still yields points, but only when both X and Y column
                ' names are given.
                If XColumn <> "" And YColumn <> "" Then
                  CreatePointFeatureDataTable(DataTable, "", EpsgColumn, XColumn, YColumn, WKTColumn)
                End If
              End If
            Else
              MsgBox("Error loading layer: " & MapGroup.GroupName & " > " & LayerName & vbCrLf & vbCrLf & errorString)
            End If
          ElseIf Connect <> "" And (IsNothing(Me.FeatureDataTable) OrElse Me.FeatureDataTable.Rows.Count = 0) Then
            ' When no database resolves, the layer's own Connect string is queried directly. This
            ' happens only while no feature rows are loaded yet.
            Dim DataTable As DataTable = (New dbTable(Me.Connect, Me.SQL, LayerId.ToString, False, False, errorString, Nothing)).DataTable
            CreatePointFeatureDataTable(DataTable, "", EpsgColumn, XColumn, YColumn, WKTColumn)
          End If
        End If

        ' The provider reads Me.FeatureDataTable as it stands after the branches above.
        memoryLayer.DataSource = New GeometryFeatureProvider(Me.FeatureDataTable)
        Map.MapView.Layers.Add(memoryLayer)
        memoryLayer.Enabled = Me.Visible
        memoryLayer.IsQueryEnabled = Me.Queryable
        If Me.Epsg > 0 Then memoryLayer.SRID = Me.Epsg
        Me.Layer = memoryLayer
        SetTransformation(memoryLayer)
        If Me.MaxVisible > 0 Then
          memoryLayer.MinVisible = Me.MinVisible
          memoryLayer.MaxVisible = Me.MaxVisible
        End If
        StyleLayer(memoryLayer)
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Sets forward and reverse transforms between the layer projection and the map projection.
  ''' Nothing is set when either projection is Nothing, and errors go to a message box.
  ''' </summary>
  Private Sub SetTransformation(VectorLayer As VectorLayer)

    Try
      If Not IsNothing(Me.Map.MapProjection) AndAlso Not IsNothing(Me.MapProjection) Then
        Dim cordTransFac As New CoordinateTransformationFactory()
        ' On an EPSG 3857 map, ProjNet's built-in WebMercator is the target instead of the map's
        ' MapProjection. A layer in EPSG 25832 is therefore transformed 25832 to WebMercator, and
        ' the reverse transform goes back.
        If Me.Map.Epsg = 3857 Then
          VectorLayer.CoordinateTransformation = cordTransFac.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, ProjectedCoordinateSystem.WebMercator)
          VectorLayer.ReverseCoordinateTransformation = cordTransFac.CreateFromCoordinateSystems(ProjectedCoordinateSystem.WebMercator, Me.MapProjection.CoordinateSystem)
        Else
          VectorLayer.CoordinateTransformation = cordTransFac.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, Me.Map.MapProjection.CoordinateSystem)
          VectorLayer.ReverseCoordinateTransformation = cordTransFac.CreateFromCoordinateSystems(Me.Map.MapProjection.CoordinateSystem, Me.MapProjection.CoordinateSystem)
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Applies the base style first and then the optional theme and labels. It ends by appending one
  ''' legend item, so each call adds another entry.
  ''' </summary>
  Public Sub StyleLayer(VectorLayer As VectorLayer)

    Try

      ' The palette is looked up only for a non-empty PaletteId. Otherwise MapPalette keeps its
      ' current value.
      If PaletteId <> Guid.Empty Then
        MapPalette = Map.MapPalettes.Find(MapPalette.FindByPaletteId(PaletteId))
      End If

      ' With outline on, points become circle symbols drawn with the outline pen. Otherwise the
      ' plain PointColor and PointSize apply.
      If EnableOutline = True Then
        VectorLayer.Style.PointSymbolizer = PathPointSymbolizer.CreateCircle(
                  New Pen(OutlineColor, OutlineWidth), New SolidBrush(PointColor), PointSize)
      Else
        VectorLayer.Style.PointColor = New SolidBrush(PointColor)
        VectorLayer.Style.PointSize = PointSize
      End If

      VectorLayer.Style.Line = New Pen(LineColor, LineWidth)
      VectorLayer.Style.Fill = New SolidBrush(FillColor)
      VectorLayer.Style.EnableOutline = EnableOutline
      VectorLayer.Style.Outline = New Pen(OutlineColor, OutlineWidth)
      VectorLayer.Style.Enabled = True

      ' The theme is installed when any marker, per-feature colour column or category styling is
      ' set. CustomVectorStyle then supplies each feature's style at render time in place of the
      ' base style above.
      If Not Marker = "" Or Not PointColorColumn = "" Or Not LineColorColumn = "" Or Not FillColorColumn = "" Or Not OutlineColorColumn = "" Or CategoryActive Then
        'Create CustomTheme to call the CustomVectorStyle function on each render
        Dim ct As CustomTheme = New CustomTheme(AddressOf CustomVectorStyle)
        VectorLayer.Theme = ct
      End If

      ' Labels are added only when labelling is active and a label column or mask is given.
      If LabelActive AndAlso (Not LabelColumn = "" Or Not LabelMask = "") Then
        AddLabelLayer(VectorLayer)
      End If

      'Add to legend
      Dim newLegendItem = New LegendItem(Map.Legend)
      newLegendItem.Text = Me.DisplayName
      newLegendItem.TextFont = LabelFont
      newLegendItem.TextForeColor = LabelForeColor

      ' Circle has no case here, so its item keeps LegendItem's default shape. CircleSection is
      ' shown as a rectangle and CircleTriangle as a point.
      If ShapeType = Map.ShapeTypeDef.Undefined Then
        newLegendItem.ShapeType = Legend.ShapeType.Undefined
      ElseIf ShapeType = Map.ShapeTypeDef.Point Then
        newLegendItem.ShapeType = Legend.ShapeType.Point
      ElseIf ShapeType = Map.ShapeTypeDef.Line Then
        newLegendItem.ShapeType = Legend.ShapeType.Line
      ElseIf ShapeType = Map.ShapeTypeDef.Rectangle Then
        newLegendItem.ShapeType = Legend.ShapeType.Rectangle
      ElseIf ShapeType = Map.ShapeTypeDef.CircleSection Then
        newLegendItem.ShapeType = Legend.ShapeType.Rectangle
      ElseIf ShapeType = Map.ShapeTypeDef.CircleTriangle Then
        newLegendItem.ShapeType = Legend.ShapeType.Point
      End If

      newLegendItem.Marker = Marker
      newLegendItem.PointColor = PointColor
      newLegendItem.PointSize = PointSize
      newLegendItem.LineColor = LineColor
      newLegendItem.LineWidth = LineWidth
      newLegendItem.FillColor = FillColor
      newLegendItem.EnableOutline = EnableOutline
      newLegendItem.OutlineColor = OutlineColor
      newLegendItem.OutlineWidth = OutlineWidth
      Map.Legend.Add(newLegendItem)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

#End Region

End Class
