' Each map layer's settings are held as public properties over public backing fields, along with
' links to its map, its group, its database form and the SharpMap layer that draws it. The
' constructors build a layer in different ways: with defaults, from a stored row, from an
' in-memory table of X/Y points, from a form relation, from a file or URL, or from a given layer
' id. Most of them take a new row from the map's MapLayersDataTab, fill the properties, call
' UpdateRow and then add the row, so property values must be set before UpdateRow runs. Errors are
' shown in a message box rather than thrown. Option Compare Text makes string comparisons
' case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data
Imports System.Math
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports LegendUtilities
Imports MarkerUtilities
Imports System.Drawing
Imports System.ComponentModel
Imports ProjNet.CoordinateSystems
Imports ProjNet.CoordinateSystems.Transformations
Imports SharpMap
Imports SharpMap.Data
Imports SharpMap.Data.Providers
Imports SharpMap.Layers
Imports SharpMap.Styles
Imports NetTopologySuite
Imports GeoAPI.Geometries
Imports NetTopologySuite.Geometries
Imports SharpMap.Converters.WellKnownText
Imports SharpMap.Converters.WellKnownBinary

Partial Public Class MapLayer
  ''' <summary>
  ''' Every constructor that creates a table row copies this from the owning MapGroup. The in-memory
  ''' point constructor and the parameterless one leave it empty.
  ''' </summary>
  Public _GroupId As Guid
  Public Property GroupId() As Guid
    Get
      Return _GroupId
    End Get
    Set(value As Guid)
      _GroupId = value
    End Set
  End Property

  ''' <summary>
  ''' Most constructors assign a fresh Guid.NewGuid. The constructor that takes a layer id uses the
  ''' given value and also turns it into LayerName.
  ''' </summary>
  Public _LayerId As Guid
  Public Property LayerId() As Guid
    Get
      Return _LayerId
    End Get
    Set(value As Guid)
      _LayerId = value
    End Set
  End Property

  ''' <summary>
  ''' Among the constructors, only the one taking Sequence, LayerName, Description, ConnectionType
  ''' and Epsg sets this from an argument.
  ''' </summary>
  Public _Sequence As Integer
  Public Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(value As Integer)
      _Sequence = value
    End Set
  End Property

  Public _DisplaySequence As Integer
  Public Property DisplaySequence() As Integer
    Get
      Return _DisplaySequence
    End Get
    Set(value As Integer)
      _DisplaySequence = value
    End Set
  End Property

  Public _LayerName As String
  Public Property LayerName() As String
    Get
      Return _LayerName
    End Get
    Set(value As String)
      _LayerName = value
    End Set
  End Property

  Public _DisplayName As String
  Public Property DisplayName() As String
    Get
      Return _DisplayName
    End Get
    Set(value As String)
      _DisplayName = value
    End Set
  End Property

  Public _Description As String
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(value As String)
      _Description = value
    End Set
  End Property

  ''' <summary>
  ''' Values assigned here are "Memory", or whatever the caller passes, such as "Shape" or "Raster".
  ''' Because of Option Compare Text, a passed value of "shape" still matches the "Shape" test in
  ''' the file/URL constructor.
  ''' </summary>
  Public _ConnectionType As String
  Public Property ConnectionType() As String
    Get
      Return _ConnectionType
    End Get
    Set(value As String)
      _ConnectionType = value
    End Set
  End Property

  Public _Filename As String
  Public Property Filename() As String
    Get
      Return _Filename
    End Get
    Set(value As String)
      _Filename = value
    End Set
  End Property

  Public _Url As String
  Public Property Url() As String
    Get
      Return _Url
    End Get
    Set(value As String)
      _Url = value
    End Set
  End Property

  Public _ShapeType As Map.ShapeTypeDef
  Public Property ShapeType() As Map.ShapeTypeDef
    Get
      Return _ShapeType
    End Get
    Set(value As Map.ShapeTypeDef)
      _ShapeType = value
    End Set
  End Property

  ''' <summary>
  ''' The constructors use this code to look up MapProjection. For the in-memory point layer, it
  ''' sets the SharpMap SRID only when it is greater than zero.
  ''' </summary>
  Public _Epsg As Integer
  Public Property Epsg() As Integer
    Get
      Return _Epsg
    End Get
    Set(value As Integer)
      _Epsg = value
    End Set
  End Property

  Public _DBId As Guid
  Public Property DBId() As Guid
    Get
      Return _DBId
    End Get
    Set(value As Guid)
      _DBId = value
    End Set
  End Property

  Public _Connect As String
  Public Property Connect() As String
    Get
      Return _Connect
    End Get
    Set(value As String)
      _Connect = value
    End Set
  End Property

  Public _SQL As String
  Public Property SQL() As String
    Get
      Return _SQL
    End Get
    Set(value As String)
      _SQL = value
    End Set
  End Property

  Public _EpsgColumn As String
  Public Property EpsgColumn() As String
    Get
      Return _EpsgColumn
    End Get
    Set(value As String)
      _EpsgColumn = value
    End Set
  End Property

  ''' <summary>
  ''' These name the source columns whose values become point coordinates. Rows with a null in
  ''' either column get no feature.
  ''' </summary>
  Public _XColumn As String
  Public Property XColumn() As String
    Get
      Return _XColumn
    End Get
    Set(value As String)
      _XColumn = value
    End Set
  End Property

  Public _YColumn As String
  Public Property YColumn() As String
    Get
      Return _YColumn
    End Get
    Set(value As String)
      _YColumn = value
    End Set
  End Property

  Public _ZColumn As String
  Public Property ZColumn() As String
    Get
      Return _ZColumn
    End Get
    Set(value As String)
      _ZColumn = value
    End Set
  End Property

  Public _X1Column As String
  Public Property X1Column() As String
    Get
      Return _X1Column
    End Get
    Set(value As String)
      _X1Column = value
    End Set
  End Property

  Public _Y1Column As String
  Public Property Y1Column() As String
    Get
      Return _Y1Column
    End Get
    Set(value As String)
      _Y1Column = value
    End Set
  End Property

  Public _Z1Column As String
  Public Property Z1Column() As String
    Get
      Return _Z1Column
    End Get
    Set(value As String)
      _Z1Column = value
    End Set
  End Property

  Public _X2Column As String
  Public Property X2Column() As String
    Get
      Return _X2Column
    End Get
    Set(value As String)
      _X2Column = value
    End Set
  End Property

  Public _Y2Column As String
  Public Property Y2Column() As String
    Get
      Return _Y2Column
    End Get
    Set(value As String)
      _Y2Column = value
    End Set
  End Property

  Public _Z2Column As String
  Public Property Z2Column() As String
    Get
      Return _Z2Column
    End Get
    Set(value As String)
      _Z2Column = value
    End Set
  End Property

  Public _ZScale As Double
  Public Property ZScale() As Double
    Get
      Return _ZScale
    End Get
    Set(value As Double)
      _ZScale = value
    End Set
  End Property

  Public _Radius As Double
  Public Property Radius() As Double
    Get
      Return _Radius
    End Get
    Set(value As Double)
      _Radius = value
    End Set
  End Property

  Public _ValueColumn As String
  Public Property ValueColumn() As String
    Get
      Return _ValueColumn
    End Get
    Set(value As String)
      _ValueColumn = value
    End Set
  End Property

  Public _ValueScale As Double
  Public Property ValueScale() As Double
    Get
      Return _ValueScale
    End Get
    Set(value As Double)
      _ValueScale = value
    End Set
  End Property

  Public _WKTColumn As String
  Public Property WKTColumn() As String
    Get
      Return _WKTColumn
    End Get
    Set(value As String)
      _WKTColumn = value
    End Set
  End Property

  Public _FormRelationId As Guid
  Public Property FormRelationId() As Guid
    Get
      Return _FormRelationId
    End Get
    Set(value As Guid)
      _FormRelationId = value
    End Set
  End Property

  ''' <summary>
  ''' For the in-memory point layer, this value is copied into VectorLayer.Enabled.
  ''' </summary>
  Public _Visible As Boolean
  Public Property Visible() As Boolean
    Get
      Return _Visible
    End Get
    Set(value As Boolean)
      _Visible = value
    End Set
  End Property

  ''' <summary>
  ''' For the in-memory point layer, this is copied into VectorLayer.IsQueryEnabled. Raster layers
  ''' and layers built from a sequence get False.
  ''' </summary>
  Public _Queryable As Boolean
  Public Property Queryable() As Boolean
    Get
      Return _Queryable
    End Get
    Set(value As Boolean)
      _Queryable = value
    End Set
  End Property

  Public _Editable As Boolean
  Public Property Editable() As Boolean
    Get
      Return _Editable
    End Get
    Set(value As Boolean)
      _Editable = value
    End Set
  End Property

  ''' <summary>
  ''' The constructors that take a file/URL or a sequence set this range to 0 through 100000. The
  ''' other constructors leave both bounds at 0.
  ''' </summary>
  Public _MinVisible As Double
  Public Property MinVisible() As Double
    Get
      Return _MinVisible
    End Get
    Set(value As Double)
      _MinVisible = value
    End Set
  End Property

  Public _MaxVisible As Double
  Public Property MaxVisible() As Double
    Get
      Return _MaxVisible
    End Get
    Set(value As Double)
      _MaxVisible = value
    End Set
  End Property

  ''' <summary>
  ''' The file/URL and sequence constructors set this to 1.0. The others leave it at 0.
  ''' </summary>
  Public _Opacity As Single
  Public Property Opacity() As Single
    Get
      Return _Opacity
    End Get
    Set(value As Single)
      _Opacity = value
    End Set
  End Property

  Public _Marker As String
  Public Property Marker() As String
    Get
      Return _Marker
    End Get
    Set(value As String)
      _Marker = value
    End Set
  End Property

  ''' <summary>
  ''' The in-memory point constructor turns this color into a SolidBrush for the VectorLayer style.
  ''' </summary>
  Public _PointColor As Color
  Public Property PointColor() As Color
    Get
      Return _PointColor
    End Get
    Set(value As Color)
      _PointColor = value
    End Set
  End Property

  Public _PointColorColumn As String
  Public Property PointColorColumn() As String
    Get
      Return _PointColorColumn
    End Get
    Set(value As String)
      _PointColorColumn = value
    End Set
  End Property

  Public _PointSize As Single
  Public Property PointSize() As Single
    Get
      Return _PointSize
    End Get
    Set(value As Single)
      _PointSize = value
    End Set
  End Property

  Public _LineColor As Color
  Public Property LineColor() As Color
    Get
      Return _LineColor
    End Get
    Set(value As Color)
      _LineColor = value
    End Set
  End Property

  Public _LineColorColumn As String
  Public Property LineColorColumn() As String
    Get
      Return _LineColorColumn
    End Get
    Set(value As String)
      _LineColorColumn = value
    End Set
  End Property

  Public _LineWidth As Single
  Public Property LineWidth() As Single
    Get
      Return _LineWidth
    End Get
    Set(value As Single)
      _LineWidth = value
    End Set
  End Property

  Public _FillColor As Color
  Public Property FillColor() As Color
    Get
      Return _FillColor
    End Get
    Set(value As Color)
      _FillColor = value
    End Set
  End Property

  Public _FillColorColumn As String
  Public Property FillColorColumn() As String
    Get
      Return _FillColorColumn
    End Get
    Set(value As String)
      _FillColorColumn = value
    End Set
  End Property

  Public _EnableOutline As Boolean
  Public Property EnableOutline() As Boolean
    Get
      Return _EnableOutline
    End Get
    Set(value As Boolean)
      _EnableOutline = value
    End Set
  End Property

  Public _OutlineColor As Color
  Public Property OutlineColor() As Color
    Get
      Return _OutlineColor
    End Get
    Set(value As Color)
      _OutlineColor = value
    End Set
  End Property

  Public _OutlineColorColumn As String
  Public Property OutlineColorColumn() As String
    Get
      Return _OutlineColorColumn
    End Get
    Set(value As String)
      _OutlineColorColumn = value
    End Set
  End Property

  Public _OutlineWidth As Single
  Public Property OutlineWidth() As Single
    Get
      Return _OutlineWidth
    End Get
    Set(value As Single)
      _OutlineWidth = value
    End Set
  End Property

  Public _PaletteId As Guid
  Public Property PaletteId() As Guid
    Get
      Return _PaletteId
    End Get
    Set(value As Guid)
      _PaletteId = value
    End Set
  End Property

  ''' <summary>
  ''' The form-relation constructor picks "PointNo" when the source table has that column, otherwise
  ''' "ProjectNo", and in either case switches labels on.
  ''' </summary>
  Public _LabelColumn As String
  Public Property LabelColumn() As String
    Get
      Return _LabelColumn
    End Get
    Set(value As String)
      _LabelColumn = value
    End Set
  End Property

  Public _LabelMask As String
  Public Property LabelMask() As String
    Get
      Return _LabelMask
    End Get
    Set(value As String)
      _LabelMask = value
    End Set
  End Property

  Public _LabelMinScale As Integer
  Public Property LabelMinScale() As Integer
    Get
      Return _LabelMinScale
    End Get
    Set(value As Integer)
      _LabelMinScale = value
    End Set
  End Property

  Public _LabelMaxScale As Integer
  Public Property LabelMaxScale() As Integer
    Get
      Return _LabelMaxScale
    End Get
    Set(value As Integer)
      _LabelMaxScale = value
    End Set
  End Property

  Public _LabelOffset As Integer
  Public Property LabelOffset() As Integer
    Get
      Return _LabelOffset
    End Get
    Set(value As Integer)
      _LabelOffset = value
    End Set
  End Property

  Public _LabelFont As Font
  Public Property LabelFont() As Font
    Get
      Return _LabelFont
    End Get
    Set(value As Font)
      _LabelFont = value
    End Set
  End Property

  Public _LabelAllowOverlap As Boolean
  Public Property LabelAllowOverlap() As Boolean
    Get
      Return _LabelAllowOverlap
    End Get
    Set(value As Boolean)
      _LabelAllowOverlap = value
    End Set
  End Property

  Public _LabelPosition As Anchor
  Public Property LabelPosition() As Anchor
    Get
      Return _LabelPosition
    End Get
    Set(value As Anchor)
      _LabelPosition = value
    End Set
  End Property

  Public _LabelForeColor As Color
  Public Property LabelForeColor() As Color
    Get
      Return _LabelForeColor
    End Get
    Set(value As Color)
      _LabelForeColor = value
    End Set
  End Property

  Public _LabelBackColor As Color
  Public Property LabelBackColor() As Color
    Get
      Return _LabelBackColor
    End Get
    Set(value As Color)
      _LabelBackColor = value
    End Set
  End Property

  Public _LabelHalo As Boolean
  Public Property LabelHalo() As Boolean
    Get
      Return _LabelHalo
    End Get
    Set(value As Boolean)
      _LabelHalo = value
    End Set
  End Property

  Public _LabelActive As Boolean
  Public Property LabelActive() As Boolean
    Get
      Return _LabelActive
    End Get
    Set(value As Boolean)
      _LabelActive = value
    End Set
  End Property

  Public _DisplayLegend As Boolean
  Public Property DisplayLegend() As Boolean
    Get
      Return _DisplayLegend
    End Get
    Set(value As Boolean)
      _DisplayLegend = value
    End Set
  End Property

  Public _LegendFont As Font
  Public Property LegendFont() As Font
    Get
      Return _LegendFont
    End Get
    Set(value As Font)
      _LegendFont = value
    End Set
  End Property

  Public _LegendForeColor As Color
  Public Property LegendForeColor() As Color
    Get
      Return _LegendForeColor
    End Get
    Set(value As Color)
      _LegendForeColor = value
    End Set
  End Property

  Public _CategoryActive As Boolean
  Public Property CategoryActive() As Boolean
    Get
      Return _CategoryActive
    End Get
    Set(value As Boolean)
      _CategoryActive = value
    End Set
  End Property

  Public _CategoryMask As String
  Public Property CategoryMask() As String
    Get
      Return _CategoryMask
    End Get
    Set(value As String)
      _CategoryMask = value
    End Set
  End Property

  Public _CategoryLegendMask As String
  Public Property CategoryLegendMask() As String
    Get
      Return _CategoryLegendMask
    End Get
    Set(value As String)
      _CategoryLegendMask = value
    End Set
  End Property

  Public _CategoryType As Map.MapCategoryTypeDef
  Public Property CategoryType() As Map.MapCategoryTypeDef
    Get
      Return _CategoryType
    End Get
    Set(value As Map.MapCategoryTypeDef)
      _CategoryType = value
    End Set
  End Property

  Public _CategoryMaxItems As Integer
  Public Property CategoryMaxItems() As Integer
    Get
      Return _CategoryMaxItems
    End Get
    Set(value As Integer)
      _CategoryMaxItems = value
    End Set
  End Property

  Public _ProjectId As Guid
  Public Property ProjectId() As Guid
    Get
      Return _ProjectId
    End Get
    Set(value As Guid)
      _ProjectId = value
    End Set
  End Property

  Dim oDriver As OSGeo.OGR.Driver
  Dim oDataSource As OSGeo.OGR.DataSource
  Dim oLayer As OSGeo.OGR.Layer
  Dim oFeature As OSGeo.OGR.Feature
  Dim oLogFile As LogFile

  ''' <summary>
  ''' A new instance starts active, dirty and without an error. None of the constructors shown
  ''' change these flags.
  ''' </summary>
  Public Active As Boolean = True
  Public Dirty As Boolean = True
  Public HasError As Boolean = False

  ''' <summary>
  ''' These are filled only by the form-relation constructor. MetaDB is reached through DB.DBFormat,
  ''' and MetaForm through the relation.
  ''' </summary>
  Public DB As MetaDataUtilities2.DB
  Public MetaDB As metaDB
  Public MetaFormRelation As metaFormRelation
  Public MetaForm As metaForm
  ''' <summary>
  ''' This is the layer's row in Map.MapDataSet.MapLayersDataTab. It is created with NewRow, filled
  ''' through UpdateRow and added to the table at the end of the constructor.
  ''' </summary>
  Public DataRow As DataRow
  Public Map As Map
  Public MapGroup As MapGroup
  Public MapCategories As New List(Of MapCategory)
  Public MapPalette As MapPalette
  Public MapProjection As MapProjection
  ''' <summary>
  ''' The form-relation constructor replaces this initial empty table with one built from its source
  ''' DataTable.
  ''' </summary>
  Public FeatureDataTable As New FeatureDataTable
  ''' <summary>
  ''' Of the constructors, only the in-memory point one assigns this, and it uses the VectorLayer it
  ''' adds to the map view.
  ''' </summary>
  Public Layer As SharpMap.Layers.Layer
  Public LabelLayer As SharpMap.Layers.LabelLayer
  Public Const pi As Double = 3.1415926535
  ''' <summary>
  ''' This is the degrees-to-radians factor. For example, 90 * rad is about 1.5708.
  ''' </summary>
  Public Const rad As Double = Math.PI / 180

  Public LegendItem As LegendItem

  ''' <summary>
  ''' Every field keeps its default value, so Map, MapGroup and DataRow stay Nothing until the
  ''' caller sets them.
  ''' </summary>
  Public Sub New()
  End Sub

  'Standard Layer
  Public Sub New(MapGroup As MapGroup)
    ' Any exception, for example from a Map without MapDataSet, is shown in a message box, and the
    ' object is kept with only the fields set so far.
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      ' The row comes from the same table it is later added to, so its columns match the schema.
      ' It stays detached until Rows.Add below.
      DataRow = Me.Map.MapDataSet.MapLayersDataTab.NewRow
      GroupId = Me.MapGroup.GroupId
      LayerId = Guid.NewGuid
      LayerName = "New Layer"
      Epsg = Me.Map.Epsg

      ' These are the default point and outline styles. Where a property is assigned twice, the
      ' later value is kept, so the outline color ends up black.
      PointColor = Color.FromArgb(255, 78, 139, 255)
      PointSize = 9
      OutlineColor = Color.FromArgb(255, 0, 0, 255)
      OutlineWidth = 1.5
      EnableOutline = True
      LineColor = Color.Blue
      OutlineColor = Color.Black
      FillColor = Color.Azure
      Visible = True

      ' The projection is found by the layer's EPSG code, which here is inherited from the map.
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      ' UpdateRow runs after every property is set and before the row joins the table, so the
      ' added row carries these values.
      UpdateRow()
      Me.Map.MapDataSet.MapLayersDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  'Layer from DataRow
  Public Sub New(MapGroup As MapGroup, DataRow As DataRow)
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      Me.DataRow = DataRow
      ' Property values come from the stored row through Load. No new row is created or added
      ' here.
      Load(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' This builds a point layer straight from a DataTable and attaches it to the map view. No row is
  ''' created in MapLayersDataTab, and GroupId stays empty.
  ''' </summary>
  Public Sub New(MapGroup As MapGroup, LayerName As String, DataTable As DataTable, Epsg As Integer, XColumn As String, YColumn As String)
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      LayerId = Guid.NewGuid
      Me.LayerName = LayerName
      ConnectionType = "Memory"
      Me.Epsg = Epsg
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      Me.XColumn = XColumn
      Me.YColumn = YColumn
      PointColor = Color.FromArgb(255, 78, 139, 255)
      PointSize = 9
      OutlineColor = Color.FromArgb(255, 0, 0, 255)
      OutlineWidth = 1.5
      EnableOutline = True
      Visible = True
      Queryable = True

      Dim FeatureDataSet As New FeatureDataSet
      ' Features are built into a local table that becomes the provider's source. The instance's
      ' FeatureDataTable field is not touched here.
      Dim FeatureDataTable As New FeatureDataTable(DataTable)
      ' The columns are mirrored by name and type in source order, so the ItemArray copy below
      ' lines up position by position.
      For Each DataColumn As DataColumn In DataTable.Columns
        Dim oDataColumn As DataColumn = New DataColumn(DataColumn.ColumnName, DataColumn.DataType)
        FeatureDataTable.Columns.Add(oDataColumn)
      Next
      For Each DataRow As Object In DataTable.Rows
        ' Rows with a null X or Y are skipped. For example, X=512000.5 with Y=DBNull gives no
        ' feature, while X=512000.5 with Y=6780000 gives a point. A missing column name throws and
        ' ends in the message box.
        If Not IsDBNull(DataRow(XColumn)) And Not IsDBNull(DataRow(YColumn)) Then
          Dim FeatureDataRow As FeatureDataRow = FeatureDataTable.NewRow
          FeatureDataRow.ItemArray = DataRow.ItemArray
          ' CDbl converts the copied coordinate values. Text that cannot be read as a number
          ' throws and stops the build.
          FeatureDataRow.Geometry = New NetTopologySuite.Geometries.Point(CDbl(FeatureDataRow(XColumn)), CDbl(FeatureDataRow(YColumn)))
          FeatureDataTable.Rows.Add(FeatureDataRow)
        End If
      Next
      FeatureDataSet.Tables.Add(FeatureDataTable)

      Dim VectorLayer As New VectorLayer(Me.LayerName)
      ' The rendered geometries come from the feature table through GeometryFeatureProvider.
      VectorLayer.DataSource = New GeometryFeatureProvider(FeatureDataTable)
      ' The layer is added to the map view first. Its enabled, query, SRID and style settings are
      ' applied to the same object right after.
      Me.Map.MapView.Layers.Add(VectorLayer)
      VectorLayer.Enabled = Me.Visible
      VectorLayer.IsQueryEnabled = Me.Queryable
      ' With an EPSG of 0 or less, the VectorLayer keeps its own default SRID.
      If Me.Epsg > 0 Then VectorLayer.SRID = Me.Epsg

      ' Only the point color and point size reach the style. The outline settings above stay on
      ' this object.
      VectorLayer.Style.PointColor = New SolidBrush(PointColor)
      VectorLayer.Style.PointSize = PointSize

      Me.Layer = VectorLayer

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  'New Memory Layer
  'Uses standard points color and size
  Public Sub New(MapGroup As MapGroup, DB As MetaDataUtilities2.DB, MetaFormRelation As metaFormRelation, DataTable As DataTable, Epsg As Integer, XColumn As String, YColumn As String)
    ' This builds a memory layer for a database form relation. Points are made from its X/Y
    ' columns, and the layer is recorded as a new row in MapLayersDataTab.
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      Me.DB = DB
      Me.MetaDB = Me.DB.DBFormat.MetaDB
      Me.MetaFormRelation = MetaFormRelation
      Me.MetaForm = MetaFormRelation.metaForm
      DataRow = Me.Map.MapDataSet.MapLayersDataTab.NewRow
      GroupId = Me.MapGroup.GroupId
      LayerId = Guid.NewGuid
      ' The layer name and display name are taken from the form's FormName and FormTitle.
      LayerName = MetaForm.FormName
      DisplayName = MetaForm.FormTitle
      ConnectionType = "Memory"
      FormRelationId = MetaFormRelation.FormRelationId
      Me.Epsg = Epsg
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      Me.XColumn = XColumn
      Me.YColumn = YColumn

      PointColor = Color.FromArgb(255, 78, 139, 255)
      PointSize = 9
      OutlineColor = Color.FromArgb(255, 0, 0, 255)
      OutlineWidth = 1.5
      EnableOutline = True
      Visible = True
      Queryable = True

      ' "PointNo" is checked before "ProjectNo", so a table that has both is labelled by PointNo.
      ' A table that has neither keeps labels off.
      If DataTable.Columns.Contains("PointNo") Then
        LabelColumn = "PointNo"
        LabelActive = True
      ElseIf DataTable.Columns.Contains("ProjectNo") Then
        LabelColumn = "ProjectNo"
        LabelActive = True
      End If

      ' The point features are stored in the instance field, where code outside this constructor
      ' can reach them. The same null-coordinate skip rule applies as in the constructor above.
      FeatureDataTable = New FeatureDataTable(DataTable)
      For Each DataColumn As DataColumn In DataTable.Columns
        Dim oDataColumn As DataColumn = New DataColumn(DataColumn.ColumnName, DataColumn.DataType)
        FeatureDataTable.Columns.Add(oDataColumn)
      Next
      For Each DataRow As Object In DataTable.Rows
        If Not IsDBNull(DataRow(XColumn)) And Not IsDBNull(DataRow(YColumn)) Then
          Dim FeatureDataRow As FeatureDataRow = FeatureDataTable.NewRow
          FeatureDataRow.ItemArray = DataRow.ItemArray
          FeatureDataRow.Geometry = New NetTopologySuite.Geometries.Point(CDbl(FeatureDataRow(XColumn)), CDbl(FeatureDataRow(YColumn)))
          FeatureDataTable.Rows.Add(FeatureDataRow)
        End If
      Next

      ' No SharpMap layer is created here, so Layer stays Nothing as far as this constructor goes.
      UpdateRow()

      Me.Map.MapDataSet.MapLayersDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' This creates a recorded layer from a sequence, name, description and connection type. It
  ''' starts hidden and not queryable, and gets no style defaults.
  ''' </summary>
  Public Sub New(MapGroup As MapGroup, Sequence As Integer, LayerName As String, Description As String, ConnectionType As String, Epsg As Integer)
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      DataRow = Me.Map.MapDataSet.MapLayersDataTab.NewRow
      GroupId = Me.MapGroup.GroupId
      LayerId = Guid.NewGuid
      Me.Sequence = Sequence
      Me.LayerName = LayerName
      Me.Description = Description
      Me.ConnectionType = ConnectionType
      Me.Epsg = Epsg
      MinVisible = 0.0#
      MaxVisible = 100000.0#
      Opacity = 1.0!
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      Visible = False
      Queryable = False

      UpdateRow()

      Me.Map.MapDataSet.MapLayersDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  'New File/Url Layer
  Public Sub New(MapGroup As MapGroup, LayerName As String, Description As String, Filename As String, ConnectionType As String, Epsg As Integer)
    ' This creates a recorded layer that points at a file or URL. Styling depends on the
    ' connection type.
    Try
      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      DataRow = Me.Map.MapDataSet.MapLayersDataTab.NewRow
      GroupId = Me.MapGroup.GroupId
      LayerId = Guid.NewGuid
      Me.LayerName = LayerName
      Me.Description = Description
      Me.Filename = Filename
      Me.ConnectionType = ConnectionType
      Me.Epsg = Epsg
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      MinVisible = 0.0#
      MaxVisible = 100000.0#
      Opacity = 1.0!
      ' Under Option Compare Text, "SHAPE" or "shape" also takes this branch and gets the default
      ' vector and label styles.
      If Me.ConnectionType = "Shape" Then
        PointColor = Color.FromArgb(255, 78, 139, 255)
        PointSize = 9
        LineColor = Color.Blue
        LineWidth = 1.5
        FillColor = Color.Azure
        OutlineColor = Color.FromArgb(255, 0, 0, 255)
        OutlineWidth = 1.5
        EnableOutline = True
        LabelForeColor = Color.Blue
        LabelFont = New Font("Verdana", 9, FontStyle.Regular)
        Queryable = True
      ElseIf Me.ConnectionType = "Raster" Then
        Queryable = False
      End If
      ' Every file/URL layer starts visible, whichever branch ran.
      Visible = True
      UpdateRow()
      Me.Map.MapDataSet.MapLayersDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  'Layers vs Voids
  Public Sub New(MapGroup As MapGroup, LayerId As Guid, DisplayName As String, FormRelationId As Guid, Epsg As Integer)
    ' This creates a recorded memory layer with a caller-supplied id, display name and form
    ' relation. Each new layer gets one of a set of preset point colors.
    Try

      Me.MapGroup = MapGroup
      Me.Map = Me.MapGroup.Map
      DataRow = Me.Map.MapDataSet.MapLayersDataTab.NewRow
      GroupId = Me.MapGroup.GroupId
      Me.LayerId = LayerId
      ' Since the name comes from the Guid, two layers with different ids never share a LayerName.
      LayerName = LayerId.ToString
      Me.DisplayName = DisplayName
      ConnectionType = "Memory"
      Sequence = Sequence
      Me.FormRelationId = FormRelationId
      FeatureDataTable = FeatureDataTable
      Me.Epsg = Epsg
      Me.MapProjection = Me.Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      XColumn = XColumn
      YColumn = YColumn
      WKTColumn = WKTColumn
      ' Rnd returns a value in [0, 1). Multiplying by 16 and rounding with CInt gives the index
      ' that selects a color below. For example, 0.3 gives 4.8, which becomes 5.
      Dim Random As Integer = CInt(Rnd(Now.Second / 100) * 16)
      If Random = 0 Then PointColor = Color.FromArgb(&HFF99B433)
      If Random = 1 Then PointColor = Color.FromArgb(&HFF00A300)
      If Random = 2 Then PointColor = Color.FromArgb(&HFF1E7145)
      If Random = 3 Then PointColor = Color.FromArgb(&HFFFF0097)
      If Random = 4 Then PointColor = Color.FromArgb(&HFF9F00A7)
      If Random = 5 Then PointColor = Color.FromArgb(&HFF7E3878)
      If Random = 6 Then PointColor = Color.FromArgb(&HFF603CBA)
      If Random = 7 Then PointColor = Color.FromArgb(&HFF1D1D1D)
      If Random = 8 Then PointColor = Color.FromArgb(&HFF00ABA9)
      If Random = 9 Then PointColor = Color.FromArgb(&HFF2D89EF)
      If Random = 10 Then PointColor = Color.FromArgb(&HFF2B5797)
      If Random = 11 Then PointColor = Color.FromArgb(&HFFFFC40D)
      If Random = 12 Then PointColor = Color.FromArgb(&HFFE3A21A)
      If Random = 13 Then PointColor = Color.FromArgb(&HFFDA532C)
      If Random = 14 Then PointColor = Color.FromArgb(&HFFEE1111)
      If Random = 15 Then PointColor = Color.FromArgb(&HFFB91D47)
      ' The default point size, a black outline and a Verdana 9 blue label style are applied
      ' regardless of the chosen color.
      PointSize = 9
      OutlineColor = Color.FromArgb(255, 0, 0, 0)
      OutlineWidth = 1.0
      EnableOutline = True
      Visible = True
      Queryable = True
      LabelForeColor = Color.Blue
      LabelFont = New Font("Verdana", 9, FontStyle.Regular)
      ' As in the other recorded constructors, the row is filled from the properties before it is
      ' added to MapLayersDataTab.
      UpdateRow()
      Me.Map.MapDataSet.MapLayersDataTab.Rows.Add(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
End Class
