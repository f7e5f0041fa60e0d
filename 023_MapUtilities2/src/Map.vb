' Holds one map definition, read from the first row of a MapDataSet together with its groups,
' shortcuts, projects, palettes and projections, and drives SharpMap views built from it. The
' usual order is construction with a connection, which runs LoadMapObject and then Load, followed
' by LoadMap, which resets MapView and the optional MapOverView, creates the helper feature layers
' and asks each visible, active MapLayer to load itself; edits flow back through UpdateRow and
' Save. The zoom, centre and extent methods move MapView, and methods that take an EPSG code
' convert coordinates with ProjNet, with a separate branch for code 3857 that uses the library's
' built-in Web Mercator system. Option Compare Text makes every string comparison in the file,
' such as the "Memory", "Tile" and "QueriedFeatures_" tests, ignore case.
Option Compare Text
Imports MetaDataUtilities2

''' <summary>
''' Most state is public: callers can write both the backing fields and the properties, and nothing
''' keeps DataRow in step with the fields except explicit calls to Load (row to fields) and
''' UpdateRow (fields to row).
''' </summary>
Public Class Map
    ''' <summary>
    ''' The MapId column read at the start of Load also seeds the hidden group's id, so a different
    ''' id makes Load look for, and if needed create, a different hidden group.
    ''' </summary>
    Public _MapId As Guid
    Public _Sequence As Integer
    Public _MapName As String
    Public _Description As String
    Public _Epsg As Integer ' Epsg for map definition
    Public _EpsgDisplay As Integer ' Epsg for display conversion of internal dwg coordinates
    Public _UnitId As Integer
    ''' <summary>
    ''' Rotation in degrees; LoadMap turns MapView's transform by this amount around the view
    ''' centre.
    ''' </summary>
    Public _Rotate As Single
    ''' <summary>
    ''' MinX to MaxY hold the saved extent in the map's own Epsg: SaveExtent writes them from the
    ''' view, ZoomExtent zooms back to them, and UpdateEpsg converts them when the projection
    ''' changes. Load sets each to -999 when its column is null.
    ''' </summary>
    Public _MinX As Double
    Public _MinY As Double
    Public _MaxX As Double
    Public _MaxY As Double
    ''' <summary>
    ''' Key that Load uses to pick DB out of DBList; it is only resolved when DBList was supplied.
    ''' </summary>
    Public _DBId As Guid
    Public _Connect As String
    ''' <summary>
    ''' NorthArrow and Scalebar decide in LoadMap whether those decorations are added to MapView;
    ''' the other flags below are only copied between row and fields here.
    ''' </summary>
    Public _NorthArrow As Boolean
    Public _Scalebar As Boolean
    Public _Overview As Boolean
    Public _Projects As Boolean
    Public _Active As Boolean
    Public _DisplayType As Integer

#Region "Public Properties"
    ''' <summary>
    ''' Each property only reads or writes its backing field, with no checks and no update of
    ''' DataRow; a value reaches the row only when UpdateRow or Save runs.
    ''' </summary>
    Public Property MapId As Guid
        Get
            Return _MapId
        End Get
        Set(Value As Guid)
            _MapId = Value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(Value As Integer)
            _Sequence = Value
        End Set
    End Property
    Public Property MapName As String
        Get
            Return _MapName
        End Get
        Set(Value As String)
            _MapName = Value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(Value As String)
            _Description = Value
        End Set
    End Property
    Public Property Epsg As Integer
        Get
            Return _Epsg
        End Get
        Set(Value As Integer)
            _Epsg = Value
        End Set
    End Property
    Public Property EpsgDisplay As Integer
        Get
            Return _EpsgDisplay
        End Get
        Set(Value As Integer)
            _EpsgDisplay = Value
        End Set
    End Property
    Public Property UnitId As Integer
        Get
            Return _UnitId
        End Get
        Set(Value As Integer)
            _UnitId = Value
        End Set
    End Property
    Public Property Rotate As Single
        Get
            Return _Rotate
        End Get
        Set(Value As Single)
            _Rotate = Value
        End Set
    End Property
    Public Property MinX As Double
        Get
            Return _MinX
        End Get
        Set(Value As Double)
            _MinX = Value
        End Set
    End Property
    Public Property MinY As Double
        Get
            Return _MinY
        End Get
        Set(Value As Double)
            _MinY = Value
        End Set
    End Property
    Public Property MaxX As Double
        Get
            Return _MaxX
        End Get
        Set(Value As Double)
            _MaxX = Value
        End Set
    End Property
    Public Property MaxY As Double
        Get
            Return _MaxY
        End Get
        Set(Value As Double)
            _MaxY = Value
        End Set
    End Property
    Public Property DBId As Guid
        Get
            Return _DBId
        End Get
        Set(Value As Guid)
            _DBId = Value
        End Set
    End Property
    Public Property Connect As String
        Get
            Return _Connect
        End Get
        Set(Value As String)
            _Connect = Value
        End Set
    End Property
    Public Property NorthArrow As Boolean
        Get
            Return _NorthArrow
        End Get
        Set(Value As Boolean)
            _NorthArrow = Value
        End Set
    End Property
    Public Property Scalebar As Boolean
        Get
            Return _Scalebar
        End Get
        Set(Value As Boolean)
            _Scalebar = Value
        End Set
    End Property
    Public Property Overview As Boolean
        Get
            Return _Overview
        End Get
        Set(Value As Boolean)
            _Overview = Value
        End Set
    End Property
    Public Property Projects As Boolean
        Get
            Return _Projects
        End Get
        Set(Value As Boolean)
            _Projects = Value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(Value As Boolean)
            _Active = Value
        End Set
    End Property
    Public Property DisplayType As Integer
        Get
            Return _DisplayType
        End Get
        Set(Value As Integer)
            _DisplayType = Value
        End Set
    End Property
#End Region
#Region "Public Variables"
    ''' <summary>
    ''' Nine entries built in Load from parameter indexes 1 to 9 of the map row; UpdateRow has each
    ''' write itself back, and LoadParameters and GetParameters refresh them from another row.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    ''' <summary>
    ''' Set only in Load by searching DBList for DBId; it keeps its old value when no list was
    ''' given, and List.Find gives Nothing when no entry matches.
    ''' </summary>
    Public DB As DB
    ''' <summary>
    ''' Connection passed to the MapDataSet and ProjectionList constructors in LoadMapObject.
    ''' </summary>
    Public ConnectMap As String
    Public Setup As String
    ''' <summary>
    ''' Created in LoadMapObject; Load reads its palettes table and Save calls its Save, so both
    ''' need it set.
    ''' </summary>
    Public MapDataSet As MapDataSet

    ''' <summary>
    ''' The maps-table row this object mirrors; UpdateRow writes into it, Delete marks it, and its
    ''' child relations feed the group, shortcut and project lists.
    ''' </summary>
    Public DataRow As DataRow
    ''' <summary>
    ''' Filled in Load from the row's MapGroups relation, plus the hidden group when Load has to
    ''' create it.
    ''' </summary>
    Public MapGroups As New List(Of MapGroup)
    Public MapProjects As New List(Of MapProject)
    ''' <summary>
    ''' Per-map group whose id comes from GuidCombined; its layers are set inactive on every Load,
    ''' and ZoomProjectId searches only its layers.
    ''' </summary>
    Public MapGroupHidden As MapGroup
    Public MapShortcuts As New List(Of MapShortcut)
    ''' <summary>
    ''' LoadMapObject clears this list and LoadMap walks it in Sequence order; ClearMapLayers reads
    ''' ConnectionType from its entries.
    ''' </summary>
    Public MapLayers As New List(Of MapLayer)
    Public MapProjections As New List(Of MapProjection)
    ''' <summary>
    ''' Current projection, picked from MapProjections by Epsg at the start of LoadMap; the
    ''' conversion methods read Me.MapProjection, so they need LoadMap to have run and found a
    ''' match.
    ''' </summary>
    Public MapProjection As MapProjection
    Public MapPalettes As New List(Of MapPalette)
    ''' <summary>
    ''' Rebuilt from ConnectMap at the end of LoadMapObject, even when no map row was found.
    ''' </summary>
    Public ProjectionList As ProjectionUtilities.ProjectionList
    Public Sys As SystemUtilities2.sysDefinition
    ''' <summary>
    ''' Legend items are cleared at the start of each LoadMap.
    ''' </summary>
    Public Legend As New LegendUtilities.Legend
    Public DBList As List(Of DB)

    ''' <summary>
    ''' Connection kind names; of these only "Memory" is tested for in this class.
    ''' </summary>
    Public ConnectionTypes() As String = {"OSM", "GoogleMap", "GoogleSatellite", "Bing", "BingRoads", "BingHybrid", "WMTS", "WMS", "WFS", "Raster", "Shape", "Memory", "OGR"}

    ''' <summary>
    ''' Main SharpMap map, created with the object; LoadMap resets it, the zoom and centre methods
    ''' move it, and GetImage renders from a clone of it.
    ''' </summary>
    Public MapView As New SharpMap.Map
    Private FeatureDataSet As New SharpMap.Data.FeatureDataSet
    ''' <summary>
    ''' The zoom table holds exactly one row created in LoadMap; MapOverViewUpdate sets that row's
    ''' geometry to the current view outline, and the layer showing it is added only to MapOverView.
    ''' </summary>
    Private ZoomGeometryProvider As SharpMap.Data.Providers.GeometryFeatureProvider
    Private ZoomFeatureLayer As SharpMap.Layers.VectorLayer
    Public ZoomDataTable As SharpMap.Data.FeatureDataTable
    ''' <summary>
    ''' DisplayQueriedFeatures creates one yellow layer per query table; only the latest layer stays
    ''' referenced here, while ClearQueriedFeatures finds them all again by name prefix.
    ''' </summary>
    Private QueryGeometryProvider As SharpMap.Data.Providers.GeometryFeatureProvider
    Private QueryFeaturesLayer As SharpMap.Layers.VectorLayer
    ''' <summary>
    ''' Holds the tables shown by DisplayQueriedFeatures and the result of SearchLine's intersection
    ''' query; ClearQueriedFeatures and SearchLine both empty it.
    ''' </summary>
    Public QueryDataSet As New SharpMap.Data.FeatureDataSet
    Public QueryDataTable As SharpMap.Data.FeatureDataTable
    Public QueryLayerIndex As Integer = -1
    Public QueryLayerName As String = ""
    ''' <summary>
    ''' Layer that SearchLine queries; LoadMap sets it to Nothing, and while it stays Nothing
    ''' SearchLine draws the search shape without querying.
    ''' </summary>
    Public QueryLayer As SharpMap.Layers.VectorLayer
    ''' <summary>
    ''' The selected-features layer is built in LoadMap but only added to MapView by
    ''' DisplaySelectedFeatures, and removed again by ClearSelectedFeatures.
    ''' </summary>
    Private SelectedGeometryProvider As SharpMap.Data.Providers.GeometryFeatureProvider
    Private SelectedFeaturesLayer As SharpMap.Layers.VectorLayer
    Public SelectedDataTable As SharpMap.Data.FeatureDataTable
    ''' <summary>
    ''' SearchLine clears and refills this table with the search outline and the drawn line; LoadMap
    ''' adds its layer to MapView straight away.
    ''' </summary>
    Private SearchGeometryProvider As SharpMap.Data.Providers.GeometryFeatureProvider
    Private SearchFeatureLayer As SharpMap.Layers.VectorLayer
    Public SearchDataTable As SharpMap.Data.FeatureDataTable
    Private GridGeometryProvider As SharpMap.Data.Providers.GeometryFeatureProvider
    Private GridFeatureLayer As SharpMap.Layers.VectorLayer
    Public GridDataTable As SharpMap.Data.FeatureDataTable
    ''' <summary>
    ''' Points picked in MapView's coordinates; SearchLine needs exactly three, and
    ''' UserCoordinateOutList returns them in another EPSG code.
    ''' </summary>
    Public UserCoordinateList As New List(Of GeoAPI.Geometries.Coordinate)

    ''' <summary>
    ''' Optional overview map; this class never creates it, so LoadMap skips it while it is Nothing.
    ''' </summary>
    Public MapOverView As SharpMap.Map
    ''' <summary>
    ''' LoadMap clears BackgroundLayer, then adds it to MapView, and OverViewLayer to MapOverView,
    ''' only if BackgroundLayer has been set again by the time the layer loop finishes.
    ''' </summary>
    Public BackgroundLayer As SharpMap.Layers.Layer
    Public OverViewLayer As SharpMap.Layers.Layer
#End Region

    ''' <summary>
    ''' Shape kinds with explicit values; 5 to 9 are unassigned, so Circle (4) is followed by
    ''' CircleSection (10).
    ''' </summary>
    Enum ShapeTypeDef
        Undefined = 0
        Point = 1
        Line = 2
        Rectangle = 3
        Circle = 4
        CircleSection = 10
        CircleTriangle = 11
    End Enum
    Enum MapCategoryTypeDef
        Undefined
        Individual
        RangeEqualIntervals
        RangeEqualCount
    End Enum

    ''' <summary>
    ''' Builds a brand-new map: a fresh row gets a new id and the name "New Map" through UpdateRow
    ''' before it is added to the maps table. Any exception only shows a message, and the object is
    ''' still returned.
    ''' </summary>
    Public Sub New()
        '------------------------------------------------------------------------
        Try
            DataRow = MapDataSet.MapsDataTab.NewRow()
            MapId = Guid.NewGuid()
            MapName = "New Map"
            ' Parameters is still empty here, so only the fixed columns are written.
            UpdateRow()
            MapDataSet.MapsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The connection, id, database list and system definition are stored before LoadMapObject
    ''' because it reads ConnectMap, MapId and Sys.Setup, and Load uses DBList to resolve DB; Load
    ''' then replaces MapId with the row's value.
    ''' </summary>
    Public Sub New(ConnectMap As String, MapId As Guid, DBList As List(Of DB), SysDef As SystemUtilities2.sysDefinition)
        '------------------------------------------------------------------------
        Try
            Me.ConnectMap = ConnectMap
            Me.MapId = MapId
            Me.DBList = DBList
            Sys = SysDef
            LoadMapObject()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps an existing row: Load copies it into the fields and builds the children. DBList is not
    ''' set by this constructor, so DB is not resolved.
    ''' </summary>
    Public Sub New(DataRow As DataRow)
        '------------------------------------------------------------------------
        Try
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads everything from storage: the group, layer, shortcut, project and projection lists
    ''' are emptied first because Load and the projection loop only append. Any error shows a
    ''' message and leaves the lists as far as they got.
    ''' </summary>
    Public Sub LoadMapObject()
        '------------------------------------------------------------------------
        Try
            MapGroups.Clear()
            MapLayers.Clear()
            MapShortcuts.Clear()
            MapProjects.Clear()
            MapProjections.Clear()
            ' The dataset is built from the connection, the map id and the setup string of Sys, so
            ' Sys must be set before this call.
            MapDataSet = New MapDataSet(ConnectMap, MapId, Sys.Setup)

            ' Only the first row of the maps table is used; with no rows the lists stay empty and
            ' only a message is shown.
            If IsNothing(MapDataSet.MapsDataTab) = False AndAlso MapDataSet.MapsDataTab.Rows.Count > 0 Then
                DataRow = MapDataSet.MapsDataTab.Rows(0)
                Load(DataRow)

                ' MapDescription Object
                For Each Row In MapDataSet.MapDescriptionsDataTab.Rows
                    ' nz falls back to the current value, so a null column keeps the name or
                    ' description from the map row; with several description rows the last one
                    ' wins.
                    MapName = Utilities.Strings.nz(Row("MapName"), MapName)
                    Description = Utilities.Strings.nz(Row("Description"), Description)
                Next

                ' Map Projections
                For Each row In MapDataSet.MapProjectionsDataTab.Rows
                    ' These projections are what LoadMap, Center, UpdateEpsg and the other
                    ' conversion methods search by EPSG code.
                    MapProjections.Add(New MapProjection(MapDataSet, row))
                Next
            Else
                MsgBox("Error loading map")
            End If

            ProjectionList = New ProjectionUtilities.ProjectionList(ConnectMap)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every column into the fields, with -999 as the numeric default, Guid.Empty for ids,
    ''' an empty string for text and False for flags (DisplayType defaults to 0), then builds the
    ''' child objects. The group, shortcut and project lists are appended to, not cleared, so
    ''' callers other than LoadMapObject must clear them first to avoid duplicates.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        '------------------------------------------------------------------------
        Try
            MapId = Utilities.Strings.nz(DataRow("MapId"), Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
            MapName = Utilities.Strings.nz(DataRow("MapName"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            Epsg = Utilities.Strings.nz(DataRow("Epsg"), -999)
            EpsgDisplay = Utilities.Strings.nz(DataRow("EpsgDisplay"), -999)
            UnitId = Utilities.Strings.nz(DataRow("UnitId"), -999)
            Rotate = Utilities.Strings.nz(DataRow("Rotate"), -999)
            MinX = Utilities.Strings.nz(DataRow("MinX"), -999)
            MinY = Utilities.Strings.nz(DataRow("MinY"), -999)
            MaxX = Utilities.Strings.nz(DataRow("MaxX"), -999)
            MaxY = Utilities.Strings.nz(DataRow("MaxY"), -999)
            DBId = Utilities.Strings.nz(DataRow("DBId"), Guid.Empty)
            ' DB is only looked up when DBList exists; otherwise it keeps whatever it held.
            If IsNothing(DBList) = False Then DB = DBList.Find(MetaDataUtilities2.DB.FindByDBID(DBId))
            Connect = Utilities.Strings.nz(DataRow("Connect"), "")
            NorthArrow = Utilities.Strings.nz(DataRow("NorthArrow"), False)
            Scalebar = Utilities.Strings.nz(DataRow("Scalebar"), False)
            Overview = Utilities.Strings.nz(DataRow("Overview"), False)
            Projects = Utilities.Strings.nz(DataRow("Projects"), False)
            Active = Utilities.Strings.nz(DataRow("Active"), False)
            DisplayType = Utilities.Strings.nz(DataRow("DisplayType"), 0)

            ' GetChildRows with a relation name needs a relation called MapGroups in the row's
            ' DataSet; the same holds for MapShortcuts and MapProjects below. Each child object
            ' gets this map as its parent.
            Dim ChildRows() As DataRow = DataRow.GetChildRows("MapGroups")
            For i As Integer = 0 To ChildRows.Length - 1
                Dim row As DataRow = ChildRows(i)
                MapGroups.Add(New MapGroup(Me, row))
            Next

            Dim ChildRows1() As DataRow = DataRow.GetChildRows("MapShortcuts")
            For i As Integer = 0 To ChildRows1.Length - 1
                Dim row As DataRow = ChildRows1(i)
                MapShortcuts.Add(New MapShortcut(Me, row))
            Next

            Dim ChildRows2() As DataRow = DataRow.GetChildRows("MapProjects")
            For i As Integer = 0 To ChildRows2.Length - 1
                Dim row As DataRow = ChildRows2(i)
                MapProjects.Add(New MapProject(Me, row))
            Next

            ' Palettes come from the whole palettes table of MapDataSet, not from child rows of
            ' this map's row, and this list is cleared first, unlike the three above.
            MapPalettes.Clear()
            For Each row As DataRow In MapDataSet.MapPalettesDataTab.Rows
                MapPalettes.Add(New MapPalette(Me, row))
            Next

            ' The hidden group's id is derived from this map's id, so the same group is found on
            ' every load; see GuidCombined.
            Dim MapHidden As Guid = GuidCombined(MapId, Guid.Parse("{F5ED7A0A-8D44-4B01-BC53-8724C3D007F2}"))
            MapGroupHidden = MapGroups.Find(MapGroup.FindByGroupId(MapHidden))

            Parameters.Clear()
            ' Indexes run from 1 to 9 inclusive, giving nine entries; the list is cleared first so
            ' reloading does not grow it.
            For Index As Integer = 1 To 9
                Parameters.Add(New metaParameter(DataRow, Index))
            Next


            ' When the map has no hidden group yet it is created, added and saved at once, so
            ' later loads find it by the derived id.
            If IsNothing(MapGroupHidden) Then
                MapGroupHidden = New MapGroup(Me, MapHidden)
                MapGroupHidden.GroupName = "Hidden"
                MapGroupHidden.Hidden = True
                MapGroups.Add(MapGroupHidden)
                MapGroupHidden.Save()
            End If

            ' LoadMap only loads active layers, so every layer of the hidden group stays off the
            ' map after each Load.
            For Each ML As MapLayer In MapGroupHidden.MapLayers
                ML.Active = False
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Splices two GUIDs by their standard 36-character text form: the first 19 characters of G1
    ''' (three groups and the dash after them) followed by the rest of G2. For example
    ''' 11111111-2222-3333-4444-555555555555 with aaaaaaaa-bbbb-cccc-dddd-eeeeeeeeeeee gives
    ''' 11111111-2222-3333-dddd-eeeeeeeeeeee.
    ''' </summary>
    Private Function GuidCombined(G1 As Guid, G2 As Guid) As Guid
        '------------------------------------------------------------------------
        Return Guid.Parse(Mid(G1.ToString, 1, 19) & Mid(G2.ToString, 20))
    End Function
    ''' <summary>
    ''' Writes the fields back to DataRow, through nulv for the nullable kinds and directly for the
    ''' flags; each parameter then writes its own columns into the same row. Child objects are not
    ''' written here.
    ''' </summary>
    Sub UpdateRow()
        '------------------------------------------------------------------------
        Try
            DataRow("MapId") = Utilities.Strings.nulv(MapId, Guid.Empty)
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            DataRow("MapName") = Utilities.Strings.nulv(MapName, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("Epsg") = Utilities.Strings.nulv(Epsg, -999)
            DataRow("EpsgDisplay") = Utilities.Strings.nulv(EpsgDisplay, -999)
            DataRow("UnitId") = Utilities.Strings.nulv(UnitId, -999)
            DataRow("Rotate") = Utilities.Strings.nulv(Rotate, -999)
            DataRow("MinX") = Utilities.Strings.nulv(MinX, -999)
            DataRow("MinY") = Utilities.Strings.nulv(MinY, -999)
            DataRow("MaxX") = Utilities.Strings.nulv(MaxX, -999)
            DataRow("MaxY") = Utilities.Strings.nulv(MaxY, -999)
            DataRow("DBId") = Utilities.Strings.nulv(DBId, Guid.Empty)
            DataRow("Connect") = Utilities.Strings.nulv(Connect, "")
            DataRow("NorthArrow") = NorthArrow
            DataRow("Scalebar") = Scalebar
            DataRow("Overview") = Overview
            DataRow("Projects") = Projects
            DataRow("Active") = Active
            DataRow("DisplayType") = Utilities.Strings.nulv(DisplayType, -999)

            For Each Parameter In Parameters
                Parameter.Update(DataRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes every parameter's value from the given row; GetParameters runs the same loop.
    ''' </summary>
    Public Sub LoadParameters(DRow As DataRow)
        '------------------------------------------------------------------------
        Try
            For Each parameter As metaParameter In Parameters
                parameter.GetValue(DRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the copy through the parameterless constructor, so it gets its own new row in the
    ''' maps table, then overwrites that row's values with this map's values. The id and name are
    ''' then changed on the new object's fields only; they reach its row when UpdateRow or Save runs
    ''' on the copy. Children and parameters are not copied, and Nothing is returned after a message
    ''' on failure.
    ''' </summary>
    Public Function Copy() As Map
        '------------------------------------------------------------------------
        Dim strErr As String = ""
        Try
            Dim NewMap = New Map
            ' ItemArray copies all column values at once, including the MapId column, which is why
            ' the id is replaced next.
            NewMap.DataRow.ItemArray = DataRow.ItemArray
            NewMap.MapId = Guid.NewGuid
            NewMap.MapName = NewMap.MapName & " Copy"
            Return NewMap
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Only the row's state changes; the fields and child lists of this object stay as they are.
    ''' </summary>
    Public Sub Delete()
        '------------------------------------------------------------------------
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Has no handler of its own: UpdateRow handles its own errors, but a failing MapDataSet.Save
    ''' reaches the caller. NewShortcut, SaveExtent and UpdateEpsg call it inside their own
    ''' handlers.
    ''' </summary>
    Public Sub Save()
        '------------------------------------------------------------------------
        UpdateRow()
        MapDataSet.Save()
    End Sub

    ''' <summary>
    ''' Rebuilds the SharpMap views from the loaded definition: resets both maps, creates the zoom,
    ''' selected and search helper layers and loads every visible, active layer in Sequence order.
    ''' ParentForm is late-bound and, when given, must expose a control named msg whose Text shows
    ''' progress.
    ''' </summary>
    Public Sub LoadMap(Optional ParentForm = Nothing)
        '------------------------------------------------------------------------
        Try
            ' Picks the current projection by the map's Epsg; when none matches, MapProjection
            ' becomes Nothing and later methods that read it raise errors.
            MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

            ' The view takes the map's Epsg as SRID and loses all background layers, layers and
            ' decorations before anything is added back.
            If IsNothing(MapView) = False Then
                MapView.SRID = Epsg
                MapView.BackgroundLayer.Clear()
                MapView.Layers.Clear()
                MapView.Decorations.Clear()
            End If
            If IsNothing(MapOverView) = False Then
                MapOverView.SRID = Epsg
                MapOverView.BackgroundLayer.Clear()
                MapOverView.Layers.Clear()
                MapOverView.Decorations.Clear()
            End If

            ' BackgroundLayer is cleared so that only a value set during the layer loop below gets
            ' added to the backgrounds.
            QueryLayer = Nothing
            BackgroundLayer = Nothing
            '########## Zoom Feature ################################
            ZoomDataTable = New SharpMap.Data.FeatureDataTable
            ZoomDataTable.TableName = "ZoomFeature"
            ZoomDataTable.Columns.Add("Dummy", GetType(Integer))
            ' One dummy row is added right away so MapOverViewUpdate can always find Rows(0) and
            ' just replace its geometry.
            Dim ZoomDataRow As SharpMap.Data.FeatureDataRow = ZoomDataTable.NewRow
            ZoomDataRow("Dummy") = 1
            ZoomDataTable.Rows.Add(ZoomDataRow)
            ZoomGeometryProvider = New SharpMap.Data.Providers.GeometryFeatureProvider(ZoomDataTable)
            ZoomFeatureLayer = New SharpMap.Layers.VectorLayer("ZoomFeature", ZoomGeometryProvider)
            ZoomFeatureLayer.IsQueryEnabled = False
            ' Only the overview shows this outline layer, and it is not queryable.
            If IsNothing(MapOverView) = False Then MapOverView.Layers.Add(ZoomFeatureLayer)
            ZoomFeatureLayer.Style.Line = New Pen(Brushes.Red, 2)

            '###############################################################################
            '###############################################################################
            Legend.LegendItems.Clear()
            ' Layers are walked in Sequence order and must pass three tests: their group visible,
            ' and themselves visible and active. And evaluates all three, so each layer needs a
            ' MapGroup even when it is hidden.
            For Each MapLayer In (From ML As MapLayer In MapLayers Order By ML.Sequence)
                If MapLayer.MapGroup.Visible And MapLayer.Visible And MapLayer.Active Then

                    ' DoEvents lets the form repaint the progress text before LoadLayer runs.
                    If IsNothing(ParentForm) = False Then
                        ParentForm.msg.Text = "Loading Layer: " & MapLayer.LayerName
                        Application.DoEvents()
                    End If
                    MapLayer.LoadLayer()

                    For Each MapCategory In (From MC As MapCategory In MapLayer.MapCategories Order By MC.Sequence)
                        If MapCategory.Visible Then
                        End If
                    Next
                End If
            Next
            '###############################################################################
            '###############################################################################


            If IsNothing(BackgroundLayer) = False Then
                ' The overview's background gets OverViewLayer, not BackgroundLayer, yet is
                ' guarded by BackgroundLayer being set.
                If IsNothing(MapView) = False Then MapView.BackgroundLayer.Add(BackgroundLayer)
                If IsNothing(MapOverView) = False Then MapOverView.BackgroundLayer.Add(OverViewLayer)
            End If

            ' The selected and search helpers are only built when MapView exists, so
            ' DisplaySelectedFeatures, ClearSelectedFeatures and SearchLine depend on this block
            ' having run.
            If IsNothing(MapView) = False Then
                '####### Selected Feature Provider and Layer ############################
                SelectedDataTable = New SharpMap.Data.FeatureDataTable
                SelectedDataTable.TableName = "SelectedFeatures"
                SelectedDataTable.Columns.Add("Dummy", GetType(Integer))
                SelectedGeometryProvider = New SharpMap.Data.Providers.GeometryFeatureProvider(SelectedDataTable)
                ' Built here but not added to MapView; DisplaySelectedFeatures adds it once its
                ' transformations are set.
                SelectedFeaturesLayer = New SharpMap.Layers.VectorLayer("SelectedFeature", SelectedGeometryProvider)
                SelectedFeaturesLayer.IsQueryEnabled = False
                SelectedFeaturesLayer.Style.PointColor = Brushes.Cyan
                SelectedFeaturesLayer.Style.Line = New Pen(Brushes.Cyan, 3)
                '###############################################################################
                '####### Search Feature Provider and Layer ##################################
                SearchDataTable = New SharpMap.Data.FeatureDataTable
                SearchDataTable.TableName = "SearchFeature"
                SearchDataTable.Columns.Add("Dummy", GetType(Integer))
                SearchGeometryProvider = New SharpMap.Data.Providers.GeometryFeatureProvider(SearchDataTable)
                SearchFeatureLayer = New SharpMap.Layers.VectorLayer("SearchFeature", SearchGeometryProvider)
                SearchFeatureLayer.IsQueryEnabled = False
                ' The search layer joins the view now, and SearchLine only refills its table.
                MapView.Layers.Add(SearchFeatureLayer)
                SearchFeatureLayer.Style.Line = New Pen(Brushes.Red, 3)
                '###############################################################################



                If NorthArrow Then
                    ' The local name hides the NorthArrow property inside this block; the same
                    ' holds for Scalebar below.
                    Dim NorthArrow As New SharpMap.Rendering.Decoration.NorthArrow
                    MapView.Decorations.Add(NorthArrow)
                End If

                If Scalebar Then
                    Dim Scalebar As New SharpMap.Rendering.Decoration.ScaleBar.ScaleBar
                    MapView.Decorations.Add(Scalebar)
                End If

                ' RotateAt takes degrees and a pivot in image pixels, so the map centre is
                ' converted to image coordinates first and the view turns about its middle; Rotate
                ' 0 gives the identity transform.
                Dim mTransform = New Drawing2D.Matrix()
                mTransform.RotateAt(Rotate, MapView.WorldToImage(MapView.Center))
                MapView.MapTransform = mTransform
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub GetParameters(DataRow As DataRow)
        '------------------------------------------------------------------------
        Try
            For Each parameter As metaParameter In Parameters
                parameter.GetValue(DataRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows a query result as a yellow, non-queryable layer named QueriedFeatures_ plus the table
    ''' name, so ClearQueriedFeatures can find it by prefix. A Nothing table does nothing.
    ''' </summary>
    Public Sub DisplayQueriedFeatures(QueryDataTable As SharpMap.Data.FeatureDataTable)
        '------------------------------------------------------------------------
        Try
            If IsNothing(QueryDataTable) Then Exit Sub
            ' DataSet.Tables.Add throws if the table already belongs to a DataSet or its name is
            ' already in QueryDataSet; the message is then shown and no layer is added.
            QueryDataSet.Tables.Add(QueryDataTable)

            Dim GeometryProvider = New SharpMap.Data.Providers.GeometryFeatureProvider(QueryDataTable)
            QueryFeaturesLayer = New SharpMap.Layers.VectorLayer("QueriedFeatures_" & QueryDataTable.TableName, GeometryProvider)

            QueryFeaturesLayer.Style.PointColor = New SolidBrush(Color.Yellow)
            QueryFeaturesLayer.Style.Line = New Pen(Color.Yellow)
            QueryFeaturesLayer.Style.Fill = New SolidBrush(Color.Yellow)
            QueryFeaturesLayer.IsQueryEnabled = False
            MapView.Layers.Add(QueryFeaturesLayer)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes every layer whose name starts with QueriedFeatures_ (16 characters), then empties
    ''' QueryDataSet so the same tables can be shown again.
    ''' </summary>
    Public Sub ClearQueriedFeatures()
        '------------------------------------------------------------------------
        Try
' Changing the collection while For Each enumerates it invalidates the enumerator, so after each
' removal the scan restarts from the first layer and ends once a full pass finds no match; with n
' matches the layers are scanned up to n+1 times.
Start:
            For Each MapLayer As SharpMap.Layers.ILayer In MapView.Layers
                If Mid(MapLayer.LayerName, 1, 16) = "QueriedFeatures_" Then
                    MapView.Layers.Remove(MapLayer)
                    GoTo Start
                End If
            Next

            QueryDataSet.Tables.Clear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Only flags the Memory layers as dirty; nothing is removed from MapView here.
    ''' </summary>
    Public Sub ClearMapLayers()
        '------------------------------------------------------------------------
        Try
            For Each Layer As MapLayer In MapLayers
                If Layer.ConnectionType = "Memory" Then Layer.Dirty = True
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the selected-features layer a forward transformation from the given projection, or
    ''' Me.MapProjection when none is passed, to Web Mercator, plus the matching reverse one, then
    ''' adds the layer to MapView.
    ''' </summary>
    Public Sub DisplaySelectedFeatures(Optional MapProjection As MapProjection = Nothing)
        '------------------------------------------------------------------------
        Try
            Dim CoordinateTransformationFactory = New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
            If IsNothing(MapProjection) Then
                SelectedFeaturesLayer.CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                SelectedFeaturesLayer.ReverseCoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, Me.MapProjection.CoordinateSystem)
            Else
                SelectedFeaturesLayer.CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(MapProjection.CoordinateSystem(), ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                SelectedFeaturesLayer.ReverseCoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, MapProjection.CoordinateSystem)
            End If

            MapView.Layers.Add(SelectedFeaturesLayer)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub ClearSelectedFeatures()
        '------------------------------------------------------------------------
        Try
            ' The rows are emptied first; the layer is then removed only when MapView holds it.
            SelectedDataTable.Clear()

            If IsNothing(SelectedFeaturesLayer) Then Exit Sub
            If MapView.Layers.Contains(SelectedFeaturesLayer) Then MapView.Layers.Remove(SelectedFeaturesLayer)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws the current view outline on the overview and zooms the overview to a box three times
    ''' the view's width and height around the same centre. For a view of x 1000..2000 and y
    ''' 500..1000 the overview shows x 0..3000 and y 0..1500. Needs LoadMap to have built
    ''' ZoomDataTable and MapOverView to be set.
    ''' </summary>
    Public Sub MapOverViewUpdate()
        '------------------------------------------------------------------------
        Try
            Dim MapEnvelope As GeoAPI.Geometries.Envelope = MapView.Envelope
            Dim MapBoundary As GeoAPI.Geometries.IGeometry

            ' Five points with the last equal to the first, because a LinearRing must be closed;
            ' the corners run counter-clockwise from the lower left.
            Dim MapPoints(4) As GeoAPI.Geometries.Coordinate
            MapPoints(0) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MinY)
            MapPoints(1) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MaxX, MapEnvelope.MinY)
            MapPoints(2) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MaxX, MapEnvelope.MaxY)
            MapPoints(3) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MaxY)
            MapPoints(4) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MinY)
            MapBoundary = New NetTopologySuite.Geometries.LinearRing(MapPoints)

            ' Rows(0) is the single dummy row LoadMap added; only its geometry is replaced.
            Dim DataRow As SharpMap.Data.FeatureDataRow = ZoomDataTable.Rows(0)
            DataRow.Geometry = New NetTopologySuite.Geometries.LinearRing(MapPoints)

            Dim wExpand = MapEnvelope.MaxX - MapEnvelope.MinX
            Dim hExpand = MapEnvelope.MaxY - MapEnvelope.MinY

            ' GeoAPI's Envelope takes x1, x2, y1, y2, so both x values come first and then both y
            ' values.
            Dim MapOverViewNewEnvelope As GeoAPI.Geometries.Envelope = New GeoAPI.Geometries.Envelope(MapEnvelope.MinX - wExpand, MapEnvelope.MaxX + wExpand, MapEnvelope.MinY - hExpand, MapEnvelope.MaxY + hExpand)
            MapOverView.ZoomToBox(MapOverViewNewEnvelope)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same outline update as MapOverViewUpdate, without moving the overview.
    ''' </summary>
    Public Sub MapOverViewUpdate2()
        '------------------------------------------------------------------------
        Try
            Dim MapEnvelope As GeoAPI.Geometries.Envelope = MapView.Envelope
            Dim MapBoundary As GeoAPI.Geometries.IGeometry

            Dim MapPoints(4) As GeoAPI.Geometries.Coordinate
            MapPoints(0) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MinY)
            MapPoints(1) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MaxX, MapEnvelope.MinY)
            MapPoints(2) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MaxX, MapEnvelope.MaxY)
            MapPoints(3) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MaxY)
            MapPoints(4) = New GeoAPI.Geometries.Coordinate(MapEnvelope.MinX, MapEnvelope.MinY)
            MapBoundary = New NetTopologySuite.Geometries.LinearRing(MapPoints)

            Dim DataRow As SharpMap.Data.FeatureDataRow = ZoomDataTable.Rows(0)
            DataRow.Geometry = New NetTopologySuite.Geometries.LinearRing(MapPoints)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Creates a shortcut for the current view extent in the map's Epsg, saves the map, then adds
    ''' the shortcut to MapShortcuts and returns it; on error Nothing is returned after a message.
    ''' </summary>
    Public Function NewShortcut() As MapShortcut
        '------------------------------------------------------------------------
        Try
            Dim Shortcut As New MapShortcut(Me, "New Shortcut", Epsg, MapView.Envelope.MinX, MapView.Envelope.MinY, MapView.Envelope.MaxX, MapView.Envelope.MaxY, False)
            Save()
            MapShortcuts.Add(Shortcut)
            Return Shortcut
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Text of the view extent rounded to whole units in the form (MinX MinY)(MaxX MaxY). CLng
    ''' rounds halves to even, so MinX 1234.6, MinY 56.5, MaxX 2000.4 and MaxY 99.5 give (1235
    ''' 56)(2000 100).
    ''' </summary>
    Function GetBoundaryString() As String
        '------------------------------------------------------------------------
        Try
            Return "(" & CLng(MapView.Envelope.MinX).ToString & " " & CLng(MapView.Envelope.MinY).ToString & ")(" & CLng(MapView.Envelope.MaxX).ToString & " " & CLng(MapView.Envelope.MaxY).ToString & ")"
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Stores the view extent as the map's saved extent and saves the map, so ZoomExtent can return
    ''' to it later.
    ''' </summary>
    Public Sub SaveExtent()
        '------------------------------------------------------------------------
        Try
            MinX = MapView.Envelope.MinX
            MaxX = MapView.Envelope.MaxX
            MinY = MapView.Envelope.MinY
            MaxY = MapView.Envelope.MaxY
            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Zooms to the saved extent; with the -999 values Load gives null columns the box collapses to
    ''' a single point.
    ''' </summary>
    Public Sub ZoomExtent()
        '------------------------------------------------------------------------
        Try
            Dim env As New GeoAPI.Geometries.Envelope(MinX, MaxX, MinY, MaxY)
            MapView.ZoomToBox(env)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Zooms to the selected features: if the smaller side of their extent is under 100 units the
    ''' view becomes a 200 by 200 box around its centre, otherwise the extent gets a 5% margin on
    ''' each side. There is no handler, so exceptions reach the caller.
    ''' </summary>
    Public Sub ZoomSelected()
        '------------------------------------------------------------------------
        Dim env As GeoAPI.Geometries.Envelope

        If IsNothing(SelectedFeaturesLayer) Then Exit Sub
        If IsNothing(SelectedFeaturesLayer.Envelope) Then Exit Sub
        env = SelectedFeaturesLayer.Envelope

        ' A single point at (500, 300) has MinExtent 0 and gives x 400..600, y 200..400; an extent
        ' of x 0..1000, y 0..400 has MinExtent 400 and gives x -50..1050, y -20..420.
        If env.MinExtent < 100 Then
            Dim CenterX = (env.MinX + env.MaxX) / 2
            Dim CenterY = (env.MinY + env.MaxY) / 2
            env = New GeoAPI.Geometries.Envelope(CenterX - 100, CenterX + 100, CenterY - 100, CenterY + 100)
        Else
            Dim MinX = env.MinX
            Dim MinY = env.MinY
            Dim MaxX = env.MaxX
            Dim MaxY = env.MaxY
            Dim dX = MaxX - MinX
            Dim dY = MaxY - MinY
            env = New GeoAPI.Geometries.Envelope(MinX - (dX * 0.05), MaxX + (dX * 0.05), MinY - (dY * 0.05), MaxY + (dY * 0.05))
        End If

        MapView.ZoomToBox(env)
    End Sub

    ''' <summary>
    ''' Zooms to the hidden group's layers that belong to the given project, using only those whose
    ''' SharpMap layer and its extent exist; the loop variable holds MapLayer objects whatever its
    ''' name. There is no handler, so exceptions reach the caller.
    ''' </summary>
    Public Sub ZoomProjectId(ProjectId As Guid)
        '------------------------------------------------------------------------
        Dim Envelope As New GeoAPI.Geometries.Envelope

        For Each MapGroup In MapGroupHidden.MapLayers.FindAll(MapLayer.FindByProjectId(ProjectId))
            If Not IsNothing(MapGroup.Layer) AndAlso Not IsNothing(MapGroup.Layer.Envelope) Then Envelope.ExpandToInclude(MapGroup.Layer.Envelope)
        Next

        ' ExpandBy grows both sides, so a side under 50 units gets 25 more on each side; a single
        ' point becomes a 50 by 50 box.
        If Envelope.Width < 50 Then Envelope.ExpandBy(25, 0)
        If Envelope.Height < 50 Then Envelope.ExpandBy(0, 25)

        MapView.ZoomToBox(Envelope)
    End Sub

    ''' <summary>
    ''' Zooms to the combined extent of the visible memory layers in visible groups, at least
    ''' MinZoom units on each side, plus a 5% margin. Each layer is looked up in MapView by its
    ''' LayerId text, so memory layers must carry that name in the view. Errors are swallowed
    ''' without a message and the view stays as it was.
    ''' </summary>
    Public Sub ZoomMemoryLayers(Optional MinZoom As Double = 40)
        '------------------------------------------------------------------------
        Try
            Dim dx, dy As Double
            Dim NewEnvelope As GeoAPI.Geometries.Envelope
            Dim LayerEnvelope As GeoAPI.Geometries.Envelope

            ' ExpandToInclude on this empty envelope takes the first layer extent as it is and
            ' widens from there.
            NewEnvelope = New GeoAPI.Geometries.Envelope
            For Each MapGroup As MapGroup In MapGroups
                If MapGroup.Visible Then
                    For Each MapLayer As MapLayer In MapGroup.MapLayers
                        If MapLayer.Visible AndAlso MapLayer.ConnectionType = "Memory" Then
                            LayerEnvelope = MapView.Layers.Item(MapLayer.LayerId.ToString).Envelope
                            If IsNothing(LayerEnvelope) = False Then
                                If IsNothing(NewEnvelope) Then
                                    NewEnvelope = LayerEnvelope
                                Else
                                    NewEnvelope.ExpandToInclude(LayerEnvelope)
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            dy = MinZoom / 2
            If IsNothing(NewEnvelope) = False Then
                ' Each half-size is the larger of half the extent and half of MinZoom; with the
                ' default 40 a single point becomes a 40 by 40 box centred on it.
                If NewEnvelope.Width < MinZoom Then
                    dx = MinZoom / 2
                Else
                    dx = NewEnvelope.Width / 2
                End If
                If NewEnvelope.Height < MinZoom Then
                    dy = MinZoom / 2
                Else
                    dy = NewEnvelope.Height / 2
                End If
                NewEnvelope = New GeoAPI.Geometries.Envelope(NewEnvelope.Centre.X - dx, NewEnvelope.Centre.X + dx, NewEnvelope.Centre.Y - dy, NewEnvelope.Centre.Y + dy)

                ' The 5% margin follows, so that 40 by 40 box ends as 44 by 44.
                Dim MinX As Double = NewEnvelope.MinX - (0.05 * NewEnvelope.Width)
                Dim MaxX As Double = NewEnvelope.MaxX + (0.05 * NewEnvelope.Width)
                Dim MinY As Double = NewEnvelope.MinY - (0.05 * NewEnvelope.Height)
                Dim MaxY As Double = NewEnvelope.MaxY + (0.05 * NewEnvelope.Height)
                NewEnvelope = New GeoAPI.Geometries.Envelope(MinX, MaxX, MinY, MaxY)

                MapView.ZoomToBox(NewEnvelope)

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Centres the view on a point given in any EPSG code held in MapProjections. The map's own
    ''' Epsg uses the point as it is; a code with no stored projection returns without a message.
    ''' </summary>
    Public Sub Center(Epsg As Integer, X As Double, Y As Double)
        '------------------------------------------------------------------------
        Dim InCoord As New GeoAPI.Geometries.Coordinate
        Dim CenterCoord As New GeoAPI.Geometries.Coordinate

        Try
            If Me.Epsg = Epsg Then
                '###################################################################################
                ' Same EPSG
                '###################################################################################
                CenterCoord.X = X
                CenterCoord.Y = Y
            Else

                Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
                Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

                If IsNothing(NewMapProjection) Then Exit Sub

                ' When the map projection is 3857 the target is ProjNet's built-in Web Mercator;
                ' when the given code is 3857 the built-in system is the source instead; otherwise
                ' the conversion runs from the given stored system to the map's.
                If Me.MapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' Web Mercator from WGS84
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                ElseIf NewMapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' Web Mercator to WGS84
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, NewMapProjection.CoordinateSystem)
                Else
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, Me.MapProjection.CoordinateSystem)
                End If

                InCoord.X = X
                InCoord.Y = Y

                CenterCoord = CoordinateTransformation.MathTransform.Transform(InCoord)
            End If

            MapView.Center = CenterCoord

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Zooms the view to the box spanned by two corner points given in any EPSG code held in
    ''' MapProjections, converted with the same branches as the single-point Center. The Envelope
    ''' built from two coordinates orders them itself, so either pair of opposite corners works.
    ''' </summary>
    Public Sub Center(Epsg As Integer, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double)
        '------------------------------------------------------------------------

        Dim InCoord1 As New GeoAPI.Geometries.Coordinate
        Dim InCoord2 As New GeoAPI.Geometries.Coordinate
        Dim NewCoord1 As New GeoAPI.Geometries.Coordinate
        Dim NewCoord2 As New GeoAPI.Geometries.Coordinate

        Try

            If Me.Epsg = Epsg Then
                '###################################################################################
                ' Same EPSG
                '###################################################################################
                NewCoord1.X = X1
                NewCoord1.Y = Y1

                NewCoord2.X = X2
                NewCoord2.Y = Y2

            Else
                Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
                Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

                If IsNothing(NewMapProjection) Then Exit Sub

                If Me.MapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' Web Mercator from WGS84
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                ElseIf NewMapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' Web Mercator to WGS84
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, NewMapProjection.CoordinateSystem)
                Else
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, Me.MapProjection.CoordinateSystem)
                End If

                InCoord1.X = X1
                InCoord1.Y = Y1
                NewCoord1 = CoordinateTransformation.MathTransform.Transform(InCoord1)

                InCoord2.X = X2
                InCoord2.Y = Y2
                NewCoord2 = CoordinateTransformation.MathTransform.Transform(InCoord2)

            End If

            Dim envNew As GeoAPI.Geometries.Envelope = New GeoAPI.Geometries.Envelope(NewCoord1, NewCoord2)
            MapView.ZoomToBox(envNew)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Switches the map to another EPSG code held in MapProjections: the saved extent and the
    ''' current view corners are converted, Epsg is set and saved, and the view zooms to the
    ''' converted box. MapView.SRID and Me.MapProjection are not changed here; LoadMap reselects
    ''' them from the new Epsg.
    ''' </summary>
    Public Sub UpdateEpsg(NewEpsg As Integer)
        '------------------------------------------------------------------------
        Dim InCoord1 As New GeoAPI.Geometries.Coordinate
        Dim InCoord2 As New GeoAPI.Geometries.Coordinate
        Dim NewCoord1 As New GeoAPI.Geometries.Coordinate
        Dim NewCoord2 As New GeoAPI.Geometries.Coordinate

        Try
            If Epsg = NewEpsg Then Exit Sub

            Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
            Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
            Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(NewEpsg))

            If IsNothing(NewMapProjection) Then Exit Sub

            ' Source and target: from built-in Web Mercator when the map projection is 3857, to it
            ' when the new code is 3857, otherwise between the two stored systems.
            If Me.MapProjection.Epsg = 3857 Then
                '###################################################################################
                ' Web Mercator to WGS84
                '###################################################################################
                CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, NewMapProjection.CoordinateSystem)
            ElseIf NewMapProjection.Epsg = 3857 Then
                '###################################################################################
                ' WGS84 to Web Mercator
                '###################################################################################
                CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
            Else
                CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, NewMapProjection.CoordinateSystem)
            End If

            ' Only two corners are converted, so the new extent is the box spanned by their images
            ' rather than the converted outline of the old box.
            InCoord1.X = MinX
            InCoord1.Y = MinY
            NewCoord1 = CoordinateTransformation.MathTransform.Transform(InCoord1)
            MinX = NewCoord1.X
            MinY = NewCoord1.Y

            InCoord2.X = MaxX
            InCoord2.Y = MaxY
            NewCoord2 = CoordinateTransformation.MathTransform.Transform(InCoord2)
            MaxX = NewCoord2.X
            MaxY = NewCoord2.Y

            InCoord1.X = MapView.Envelope.MinX
            InCoord1.Y = MapView.Envelope.MinY
            NewCoord1 = CoordinateTransformation.MathTransform.Transform(InCoord1)

            InCoord2.X = MapView.Envelope.MaxX
            InCoord2.Y = MapView.Envelope.MaxY
            NewCoord2 = CoordinateTransformation.MathTransform.Transform(InCoord2)

            ' Epsg changes only after all conversions, and Save then writes it together with the
            ' converted extent.
            Me.Epsg = NewEpsg
            Save()
            Dim envNew As GeoAPI.Geometries.Envelope = New GeoAPI.Geometries.Envelope(NewCoord1.X, NewCoord2.X, NewCoord1.Y, NewCoord2.Y)
            MapView.ZoomToBox(envNew)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a search shape from the three points in UserCoordinateList, draws it in the search
    ''' layer and, when QueryLayer is set, runs an intersection query with it into QueryDataTable.
    ''' The first two points, converted into the given EPSG code, come back through x1, y1, x2, y2,
    ''' and lo and lp through Utilities.Lines.LDist.
    ''' </summary>
    Public Sub SearchLine(ByRef x1 As Double, ByRef y1 As Double, ByRef x2 As Double, ByRef y2 As Double, ByRef lo As Double, ByRef lp As Double, Epsg As Integer)
        '------------------------------------------------------------------------
        Dim Coordinate As New GeoAPI.Geometries.Coordinate
        ' x and y receive the shape corners from Utilities.Lines.MinMax; only indexes 0 to 4 are
        ' read.
        Dim x(10) As Double
        Dim y(10) As Double
        Dim FromX, FromY, TillX, TillY As Double
        Dim SearchDataRow As SharpMap.Data.FeatureDataRow
        Try
            ' Anything other than exactly three picked points leaves the search table and the
            ' ByRef outputs untouched.
            If UserCoordinateList.Count <> 3 Then Exit Sub

            ' Earlier search shapes are cleared before new ones are added; a False from MinMax
            ' below leaves the table empty.
            SearchDataTable.Rows.Clear()

            Dim x3, y3 As Double

            ' This compares with Me.MapProjection.Epsg, whereas Center compares with the Epsg
            ' field.
            If Me.MapProjection.Epsg = Epsg Then
                '###################################################################################
                ' Same EPSG
                '###################################################################################
                x1 = UserCoordinateList(0).X
                y1 = UserCoordinateList(0).Y
                x2 = UserCoordinateList(1).X
                y2 = UserCoordinateList(1).Y
                x3 = UserCoordinateList(2).X
                y3 = UserCoordinateList(2).Y
            Else
                Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
                Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

                If Me.MapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' From Web Mercator to new projection 
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, NewMapProjection.CoordinateSystem)
                Else
                    ' Conversion runs from the map projection, or built-in Web Mercator when that
                    ' is 3857, to the requested one.
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, NewMapProjection.CoordinateSystem)
                End If

                Coordinate = CoordinateTransformation.MathTransform.Transform(UserCoordinateList(0))
                x1 = Coordinate.X
                y1 = Coordinate.Y
                Coordinate = CoordinateTransformation.MathTransform.Transform(UserCoordinateList(1))
                x2 = Coordinate.X
                y2 = Coordinate.Y
                Coordinate = CoordinateTransformation.MathTransform.Transform(UserCoordinateList(2))
                x3 = Coordinate.X
                y3 = Coordinate.Y
            End If

            Utilities.Lines.LDist(x1, y1, x2, y2, x3, y3, lo, lp)

            If Utilities.Lines.MinMax(x1, y1, x2, y2, lo, x, y, FromX, FromY, TillX, TillY) = False Then Exit Sub

            Dim PointList(4) As GeoAPI.Geometries.Coordinate
            PointList(0) = New GeoAPI.Geometries.Coordinate(x(0), y(0))
            PointList(1) = New GeoAPI.Geometries.Coordinate(x(1), y(1))
            PointList(2) = New GeoAPI.Geometries.Coordinate(x(2), y(2))
            PointList(3) = New GeoAPI.Geometries.Coordinate(x(3), y(3))
            PointList(4) = New GeoAPI.Geometries.Coordinate(x(4), y(4))
            ' The ring is stored as the displayed outline, while the polygon made from it is what
            ' the query intersects.
            Dim LinearRing = New NetTopologySuite.Geometries.LinearRing(PointList)
            Dim Polygon = New NetTopologySuite.Geometries.Polygon(LinearRing)

            SearchDataRow = SearchDataTable.NewRow
            SearchDataRow("Dummy") = 1
            SearchDataRow.Geometry = LinearRing
            SearchDataTable.Rows.Add(SearchDataRow)

            ' The second row holds the line between the first two picked points in their original
            ' view coordinates.
            Dim p(1) As GeoAPI.Geometries.Coordinate
            p(0) = UserCoordinateList(0)
            p(1) = UserCoordinateList(1)
            SearchDataRow = SearchDataTable.NewRow
            SearchDataRow("Dummy") = 2
            SearchDataRow.Geometry = New NetTopologySuite.Geometries.LineString(p)
            SearchDataTable.Rows.Add(SearchDataRow)

            ' The query result replaces whatever QueryDataSet held, and QueryDataTable becomes its
            ' first table.
            If IsNothing(QueryLayer) = False Then
                ' Clear Query Dataset
                QueryDataSet.Tables.Clear()
                ' Query Layer
                QueryLayer.ExecuteIntersectionQuery(Polygon, QueryDataSet)
                QueryDataTable = QueryDataSet.Tables(0)
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the picked points in the given EPSG code as a new list; with the map's own code new
    ''' coordinates are made from X and Y only. Returns Nothing after a message on error.
    ''' </summary>
    Public Function UserCoordinateOutList(Epsg As Integer) As List(Of GeoAPI.Geometries.Coordinate)
        '------------------------------------------------------------------------
        Dim Coordinate As New GeoAPI.Geometries.Coordinate

        Try
            ' Assigning to the function name sets the return value; the list is filled in place
            ' below.
            UserCoordinateOutList = New List(Of GeoAPI.Geometries.Coordinate)
            If Me.MapProjection.Epsg = Epsg Then
                '###################################################################################
                ' Same EPSG
                '###################################################################################
                For Each C As GeoAPI.Geometries.Coordinate In UserCoordinateList
                    Dim newC = New GeoAPI.Geometries.Coordinate
                    newC.X = C.X
                    newC.Y = C.Y
                    UserCoordinateOutList.Add(newC)
                Next
            Else
                Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
                Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

                If Me.MapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' From Web Mercator to new projection 
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, NewMapProjection.CoordinateSystem)
                Else
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(Me.MapProjection.CoordinateSystem, NewMapProjection.CoordinateSystem)
                End If

                ' Coordinate, declared above, serves as the loop variable; each transform result
                ' goes into the list in the same order.
                For Each Coordinate In UserCoordinateList
                    Dim newC = New GeoAPI.Geometries.Coordinate
                    newC = CoordinateTransformation.MathTransform.Transform(Coordinate)
                    UserCoordinateOutList.Add(newC)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            UserCoordinateOutList = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Renders the map extent given by two corners into an image sized in millimetres at Resolution
    ''' dots per inch. Point symbols, point sizes, line widths and label fonts of the cloned map's
    ''' layers are scaled by Resolution/96 first. Returns Nothing for a non-positive size, a
    ''' zero-width or zero-height extent in the map's own code, an EPSG code with no stored
    ''' projection, or an error.
    ''' </summary>
    Public Function GetImage(Epsg As Integer, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Width As Single, Height As Single, Optional Resolution As Integer = 300) As System.Drawing.Image
        '------------------------------------------------------------------------
        Dim ImageEnvelope As New GeoAPI.Geometries.Envelope()
        Dim Coordinate1 As New GeoAPI.Geometries.Coordinate()
        Dim Coordinate2 As New GeoAPI.Geometries.Coordinate()
        Dim InCoord1 As New GeoAPI.Geometries.Coordinate
        Dim InCoord2 As New GeoAPI.Geometries.Coordinate

        Try
            If Width <= 0 OrElse Height <= 0 Then Exit Function
            Dim ClonedMap As SharpMap.Map = MapView.Clone


            ' An Epsg of zero or less is treated as the map's own code.
            If Me.Epsg = Epsg Or Epsg <= 0 Then
                '###################################################################################
                ' Same EPSG
                '###################################################################################
                If Math.Abs(x2 - x1) = 0 OrElse Math.Abs(y2 - y1) = 0 Then Exit Function
                ImageEnvelope = New GeoAPI.Geometries.Envelope(x1, x2, y1, y2)
            Else
                Dim CoordinateTransformationFactory As New ProjNet.CoordinateSystems.Transformations.CoordinateTransformationFactory()
                Dim CoordinateTransformation As GeoAPI.CoordinateSystems.Transformations.ICoordinateTransformation
                Dim NewMapProjection As MapProjection = MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(Epsg))

                If IsNothing(NewMapProjection) Then Exit Function

                ' Here the given code is tested for 3857 before the map's, the reverse of Center;
                ' each 3857 case puts the built-in Web Mercator system on one side.
                If NewMapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' From Web Mercator to map projection 
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator, Me.MapProjection.CoordinateSystem)
                ElseIf Me.MapProjection.Epsg = 3857 Then
                    '###################################################################################
                    ' From new projection to Web Mercator
                    '###################################################################################
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, ProjNet.CoordinateSystems.ProjectedCoordinateSystem.WebMercator)
                Else
                    CoordinateTransformation = CoordinateTransformationFactory.CreateFromCoordinateSystems(NewMapProjection.CoordinateSystem, Me.MapProjection.CoordinateSystem)
                End If

                InCoord1.X = x1
                InCoord1.Y = y1
                Coordinate1 = CoordinateTransformation.MathTransform.Transform(InCoord1)
                InCoord2.X = x2
                InCoord2.Y = y2
                Coordinate2 = CoordinateTransformation.MathTransform.Transform(InCoord2)

                ImageEnvelope = New GeoAPI.Geometries.Envelope(Coordinate1.X, Coordinate2.X, Coordinate1.Y, Coordinate2.Y)
            End If


            ' Millimetres to pixels: divide by 25.4 for inches and multiply by Resolution. A 210
            ' by 297 mm sheet at 300 dpi gives 2480 by 3508 pixels, and WH is 300/96 = 3.125.
            Dim w As Integer = (Width / 25.4) * Resolution
            Dim h As Integer = (Height / 25.4) * Resolution
            Dim WH As Single = Resolution / 96

            ' Only vector and label layers of ClonedMap are rescaled; layers of other types keep
            ' their styles.
            For Each Layer In ClonedMap.Layers
                If TypeOf Layer Is SharpMap.Layers.VectorLayer Then
                    Dim Layer1 As SharpMap.Layers.VectorLayer = CType(Layer, SharpMap.Layers.VectorLayer)

                    If IsNothing(Layer1.Style.PointSymbolizer) = False Then
                        Dim PointSize As Integer = Layer1.Style.PointSymbolizer.Size.Height * WH
                        Layer1.Style.PointSymbolizer.Size = New Size(PointSize, PointSize)
                    End If

                    Layer1.Style.PointSize = Layer1.Style.PointSize * WH
                    Layer1.Style.Line.Width = Layer1.Style.Line.Width * WH
                ElseIf TypeOf Layer Is SharpMap.Layers.LabelLayer Then
                    Dim Layer1 As SharpMap.Layers.LabelLayer = CType(Layer, SharpMap.Layers.LabelLayer)

                    Layer1.Style.Font = New Font(Layer1.Style.Font.FontFamily, Layer1.Style.Font.Size * WH, Layer1.Style.Font.Style)
                End If
            Next

            ' Size is set before ZoomToBox so the box is fitted to the final pixel size.
            ClonedMap.Size = New Size(w, h)
            ClonedMap.ZoomToBox(ImageEnvelope)


            Dim Image As System.Drawing.Image = Nothing

            ' When the first background layer's name contains Tile, the map is rendered 101 times
            ' with 10 ms pauses and DoEvents between passes; a failing pass is ignored and the
            ' image of the last pass that succeeded is returned.
            If ClonedMap.BackgroundLayer.Count > 0 AndAlso InStr(ClonedMap.BackgroundLayer(0).LayerName, "Tile", CompareMethod.Text) > 0 Then

                For i As Integer = 0 To 100
                    Threading.Thread.Sleep(10)
                    Try
                        Image = ClonedMap.GetMap(Resolution)
                    Catch ex As Exception
                    End Try
                    Application.DoEvents()
                Next
            Else
                Image = ClonedMap.GetMap(Resolution)
            End If

            Return Image
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Renders a clone of MapView into an image of Width by Height pixels, rounded to integers,
    ''' with Resolution passed only to GetMap. Returns Nothing for a non-positive size or on error.
    ''' </summary>
    Public Function GetImage(Width As Single, Height As Single, Optional Resolution As Integer = 300) As System.Drawing.Image
        '------------------------------------------------------------------------
        Dim ImageEnvelope As New GeoAPI.Geometries.Envelope()
        Dim Coordinate1 As New GeoAPI.Geometries.Coordinate()
        Dim Coordinate2 As New GeoAPI.Geometries.Coordinate()
        Dim InCoord1 As New GeoAPI.Geometries.Coordinate
        Dim InCoord2 As New GeoAPI.Geometries.Coordinate

        Try
            If Width <= 0 OrElse Height <= 0 Then Exit Function
            Dim ClonedMap As SharpMap.Map = MapView.Clone

            Dim w As Integer = (Width / 25.4) * Resolution
            Dim h As Integer = (Height / 25.4) * Resolution
            w = Width
            h = Height
            Dim WH As Single = Resolution / 96
            ClonedMap.Size = New Size(w, h)
            Dim Image As System.Drawing.Image = ClonedMap.GetMap(Resolution)

            Return Image
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Sub Grid()
        '------------------------------------------------------------------------
        Try

            Return

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates an EMF+ metafile bounded by r in pixels from the device context of g, prepares a
    ''' Graphics on it with pixel units, high-quality smoothing and ClearType text, then disposes
    ''' that Graphics and returns the metafile. Errors return Nothing without a message.
    ''' </summary>
    Function LegendImage(g As System.Drawing.Graphics, r As RectangleF) As Imaging.Metafile
        Dim HDC As IntPtr
        Dim Metafile As Imaging.Metafile
        Dim r1 As RectangleF
        Dim Scalef As Single

        Try

            HDC = g.GetHdc()
            ' EmfPlusOnly keeps only GDI+ records in the metafile.
            Metafile = New Imaging.Metafile(HDC, r, Imaging.MetafileFrameUnit.Pixel, Imaging.EmfType.EmfPlusOnly)
            g = Graphics.FromImage(Metafile)

            g.PageUnit = GraphicsUnit.Pixel
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

            Scalef = g.DpiX / 25.4
            r1.X = r.X + (10 * Scalef)
            r1.Y = r.Y + (10 * Scalef)
            r1.Width = r.Right - (20 * Scalef)
            r1.Height = r.Height - (20 * Scalef)

            LegendImage = Metafile
            g.Dispose()

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

End Class
