' Holds one GIS definition: a flat set of settings covering source query, coordinate columns,
' projection codes, styling, labels, categories and per-shape geometry options, each exposed as a
' plain property over a public backing field. Each instance is bound to one row of the parent GIS
' object's GISDefinitionsDataTab. The first constructor creates and adds that row, and the second
' adopts an existing row and reads it back through Load. Alongside the settings, the class keeps
' working state for export: an OGR data source, layer and feature, shape and dbf writers, a text
' writer, a string buffer, and point and scale accumulators.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic
Imports OSGeo.OGR
Imports OSGeo.osr
Imports Shape
Imports DbfFile
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports DBUtilities
Imports Utilities
Imports LogUtilities
Imports ProjectionUtilities

Partial Public Class GISDefinition
#Region "Properties"
  ''' <summary>
  ''' The backing fields are Public as well as wrapped by properties, so other code can read or
  ''' write them directly. The properties add no validation, conversion or change notification, so
  ''' both routes have the same effect.
  ''' </summary>
  Public _GISId As Guid
  Public _DefinitionId As Guid
  Public _Sequence As Integer
  Public _Title As String
  Public _Description As String
  ''' <summary>
  ''' ShapeType is typed by an enumeration nested in GIS. An unset instance holds that enum's zero
  ''' value.
  ''' </summary>
  Public _ShapeType As GIS.ShapeTypeDef
  Public _FormRelationId As Guid
  Public _SQL As String
  Public _Table As String
  Public _GISFile As String
  Public _Overwrite As Boolean
  ''' <summary>
  ''' Two sources are kept for the input coordinate system: a column name, for a per-row value, and
  ''' a fixed Integer code. Nothing in this class chooses between them.
  ''' </summary>
  Public _InEpsgColumn As String
  Public _InEpsg As Integer
  Public _XColumn As String
  Public _YColumn As String
  Public _ZColumn As String
  Public _WKTColumn As String
  Public _WKTPreference As Boolean
  Public _ADRColumn As String
  Public _PostalCodeColumn As String
  ''' <summary>
  ''' Only an Integer code is held for the output side, with no column counterpart, unlike the input
  ''' side above.
  ''' </summary>
  Public _OutEpsg As Integer
  ''' <summary>
  ''' These scales are Single and are separate from the private Double fields xsc, ysc and zsc
  ''' further down. Setting XScale does not by itself change xsc.
  ''' </summary>
  Public _XScale As Single
  Public _YScale As Single
  Public _ZScale As Single
  Public _StartTimeColumn As String
  Public _EndTimeColumn As String
  Public _DataList As String
  Public _BalloonStyle As String
  Public _Label As String
  ''' <summary>
  ''' Font is a class, so this field and its property share the caller's Font object rather than a
  ''' copy. Font is IDisposable, so disposing it elsewhere also affects the label font seen here.
  ''' </summary>
  Public _LabelFont As Font
  ''' <summary>
  ''' Color is a structure, so assigning it through the property copies the value. Later changes to
  ''' the caller's variable do not reach this field.
  ''' </summary>
  Public _LabelForeColor As Color
  Public _LabelPosition As GIS.Position
  Public _LabelAllowOverlab As Boolean
  Public _LabelsInFolder As Boolean
  Public _Link As String
  Public _Marker As String
  Public _PointColor As Color
  Public _PointSize As Single
  Public _LineColor As Color
  Public _LineWidth As Single
  Public _FillColor As Color
  Public _EnableOutline As Boolean
  Public _OutlineColor As Color
  Public _OutlineWidth As Single
  Public _CategoryColumn As String
  ''' <summary>
  ''' CategoryType, CategoryMaxItems and the LevelType fields below are plain Integers with no range
  ''' check. Any Integer value is stored as given.
  ''' </summary>
  Public _CategoryType As Integer
  Public _CategoryMaxItems As Integer
  Public _SchemaId As Guid
  Public _PointLevelType As Integer
  Public _PointLevel As Single
  Public _PointValueColumn As String
  Public _PointValueScale As Single
  Public _PointStat1Column As String
  Public _PointStat2Column As String
  Public _PointCFactorColumn As String
  Public _PointTotalLengthColumn As String
  Public _PointAccuracyDistance As Single
  Public _PointAccuracyAngle As Single
  Public _WKTType As String
  Public _LineX1Column As String
  Public _LineY1Column As String
  Public _LineX2Column As String
  Public _LineY2Column As String
  Public _LineLevelType As Integer
  Public _LineLevel As Single
  Public _LineType As Integer
  Public _PolylineValueColumn As String
  Public _PolylineLevelType As Integer
  Public _PolylineLevel As Single
  Public _PolylineBreakColumn1 As String
  Public _PolylineBreakColumn2 As String
  Public _PolylineOffsetColumn1 As String
  Public _PolylineOffsetColumn2 As String
  Public _CircleValueColumnRadius As String
  Public _CircleValueScaleRadius As Single
  Public _CircleValueColumnHeight As String
  Public _CircleValueScaleHeight As Single
  Public _CircleLevelType As Integer
  Public _CircleLevel As Single
  Public _CylinderLevelColumn1 As String
  Public _CylinderLevelColumn2 As String
  Public _CylinderValueColumn1 As String
  Public _CylinderValueColumn2 As String
  Public _CylinderValueScale As Single
  Public _SphereLevelColumn As String
  Public _SphereValueColumn As String
  Public _SphereValueScale As Single
  ''' <summary>
  ''' Rows, Done and Active are plain state holders. No code in this class sets them after
  ''' construction, so they keep their type defaults (0 and False) until a caller assigns them.
  ''' </summary>
  Public _Rows As Integer
  Public _Done As Boolean
  Public _Active As Boolean

  ''' <summary>
  ''' Every property from here to the end of the region is a direct get/set pass-through to the
  ''' matching underscore field. Changing a property therefore leaves DataRow untouched until
  ''' row-copying code runs.
  ''' </summary>
  Public Property GISId() As Guid
    Get
      Return _GISId
    End Get
    Set(ByVal value As Guid)
      _GISId = value
    End Set
  End Property
  Public Property DefinitionId() As Guid
    Get
      Return _DefinitionId
    End Get
    Set(ByVal value As Guid)
      _DefinitionId = value
    End Set
  End Property
  Public Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(ByVal value As Integer)
      _Sequence = value
    End Set
  End Property
  Public Property Title() As String
    Get
      Return _Title
    End Get
    Set(ByVal value As String)
      _Title = value
    End Set
  End Property
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal value As String)
      _Description = value
    End Set
  End Property
  Public Property ShapeType() As GIS.ShapeTypeDef
    Get
      Return _ShapeType
    End Get
    Set(ByVal value As GIS.ShapeTypeDef)
      _ShapeType = value
    End Set
  End Property
  Public Property FormRelationId() As Guid
    Get
      Return _FormRelationId
    End Get
    Set(ByVal value As Guid)
      _FormRelationId = value
    End Set
  End Property
  Public Property SQL() As String
    Get
      Return _SQL
    End Get
    Set(ByVal value As String)
      _SQL = value
    End Set
  End Property
  Public Property Table() As String
    Get
      Return _Table
    End Get
    Set(ByVal value As String)
      _Table = value
    End Set
  End Property
  Public Property GISFile() As String
    Get
      Return _GISFile
    End Get
    Set(ByVal value As String)
      _GISFile = value
    End Set
  End Property
  Public Property Overwrite() As Boolean
    Get
      Return _Overwrite
    End Get
    Set(ByVal value As Boolean)
      _Overwrite = value
    End Set
  End Property
  Public Property InEpsgColumn() As String
    Get
      Return _InEpsgColumn
    End Get
    Set(ByVal value As String)
      _InEpsgColumn = value
    End Set
  End Property
  Public Property InEpsg() As Integer
    Get
      Return _InEpsg
    End Get
    Set(ByVal value As Integer)
      _InEpsg = value
    End Set
  End Property
  Public Property XColumn() As String
    Get
      Return _XColumn
    End Get
    Set(ByVal value As String)
      _XColumn = value
    End Set
  End Property
  Public Property YColumn() As String
    Get
      Return _YColumn
    End Get
    Set(ByVal value As String)
      _YColumn = value
    End Set
  End Property
  Public Property ZColumn() As String
    Get
      Return _ZColumn
    End Get
    Set(ByVal value As String)
      _ZColumn = value
    End Set
  End Property
  Public Property WKTColumn() As String
    Get
      Return _WKTColumn
    End Get
    Set(ByVal value As String)
      _WKTColumn = value
    End Set
  End Property
  Public Property WKTPreference() As Boolean
    Get
      Return _WKTPreference
    End Get
    Set(ByVal value As Boolean)
      _WKTPreference = value
    End Set
  End Property
  Public Property ADRColumn() As String
    Get
      Return _ADRColumn
    End Get
    Set(ByVal value As String)
      _ADRColumn = value
    End Set
  End Property
  Public Property PostalCodeColumn() As String
    Get
      Return _PostalCodeColumn
    End Get
    Set(ByVal value As String)
      _PostalCodeColumn = value
    End Set
  End Property
  Public Property OutEpsg() As Integer
    Get
      Return _OutEpsg
    End Get
    Set(ByVal value As Integer)
      _OutEpsg = value
    End Set
  End Property
  Public Property XScale() As Single
    Get
      Return _XScale
    End Get
    Set(ByVal value As Single)
      _XScale = value
    End Set
  End Property
  Public Property YScale() As Single
    Get
      Return _YScale
    End Get
    Set(ByVal value As Single)
      _YScale = value
    End Set
  End Property
  Public Property ZScale() As Single
    Get
      Return _ZScale
    End Get
    Set(ByVal value As Single)
      _ZScale = value
    End Set
  End Property
  Public Property StartTimeColumn() As String
    Get
      Return _StartTimeColumn
    End Get
    Set(ByVal value As String)
      _StartTimeColumn = value
    End Set
  End Property
  Public Property EndTimeColumn() As String
    Get
      Return _EndTimeColumn
    End Get
    Set(ByVal value As String)
      _EndTimeColumn = value
    End Set
  End Property
  Public Property DataList() As String
    Get
      Return _DataList
    End Get
    Set(ByVal value As String)
      _DataList = value
    End Set
  End Property
  Public Property BalloonStyle() As String
    Get
      Return _BalloonStyle
    End Get
    Set(ByVal value As String)
      _BalloonStyle = value
    End Set
  End Property
  Public Property Label() As String
    Get
      Return _Label
    End Get
    Set(ByVal value As String)
      _Label = value
    End Set
  End Property
  ''' <summary>
  ''' The getter returns the stored reference, which is Nothing until a Font is assigned. Callers
  ''' that draw labels must handle that case.
  ''' </summary>
  Public Property LabelFont() As Font
    Get
      Return _LabelFont
    End Get
    Set(ByVal value As Font)
      _LabelFont = value
    End Set
  End Property
  Public Property LabelForeColor() As Color
    Get
      Return _LabelForeColor
    End Get
    Set(ByVal value As Color)
      _LabelForeColor = value
    End Set
  End Property
  Public Property LabelPosition() As GIS.Position
    Get
      Return _LabelPosition
    End Get
    Set(ByVal value As GIS.Position)
      _LabelPosition = value
    End Set
  End Property
  ''' <summary>
  ''' The name is used as it stands. Renaming the property would break any binding or reflection
  ''' code that looks it up by this spelling.
  ''' </summary>
  Public Property LabelAllowOverlab() As Boolean
    Get
      Return _LabelAllowOverlab
    End Get
    Set(ByVal value As Boolean)
      _LabelAllowOverlab = value
    End Set
  End Property
  Public Property LabelsInFolder() As Boolean
    Get
      Return _LabelsInFolder
    End Get
    Set(ByVal value As Boolean)
      _LabelsInFolder = value
    End Set
  End Property
  Public Property Link() As String
    Get
      Return _Link
    End Get
    Set(ByVal value As String)
      _Link = value
    End Set
  End Property
  Public Property Marker() As String
    Get
      Return _Marker
    End Get
    Set(ByVal value As String)
      _Marker = value
    End Set
  End Property
  Public Property PointColor() As Color
    Get
      Return _PointColor
    End Get
    Set(ByVal value As Color)
      _PointColor = value
    End Set
  End Property
  Public Property PointSize() As Single
    Get
      Return _PointSize
    End Get
    Set(ByVal value As Single)
      _PointSize = value
    End Set
  End Property
  Public Property LineColor() As Color
    Get
      Return _LineColor
    End Get
    Set(ByVal value As Color)
      _LineColor = value
    End Set
  End Property
  Public Property LineWidth() As Single
    Get
      Return _LineWidth
    End Get
    Set(ByVal value As Single)
      _LineWidth = value
    End Set
  End Property
  Public Property FillColor() As Color
    Get
      Return _FillColor
    End Get
    Set(ByVal value As Color)
      _FillColor = value
    End Set
  End Property
  Public Property EnableOutline() As Boolean
    Get
      Return _EnableOutline
    End Get
    Set(ByVal value As Boolean)
      _EnableOutline = value
    End Set
  End Property
  Public Property OutlineColor() As Color
    Get
      Return _OutlineColor
    End Get
    Set(ByVal value As Color)
      _OutlineColor = value
    End Set
  End Property
  Public Property OutlineWidth() As Single
    Get
      Return _OutlineWidth
    End Get
    Set(ByVal value As Single)
      _OutlineWidth = value
    End Set
  End Property
  Public Property CategoryColumn() As String
    Get
      Return _CategoryColumn
    End Get
    Set(ByVal value As String)
      _CategoryColumn = value
    End Set
  End Property
  Public Property CategoryType() As Integer
    Get
      Return _CategoryType
    End Get
    Set(ByVal value As Integer)
      _CategoryType = value
    End Set
  End Property
  Public Property CategoryMaxItems() As Integer
    Get
      Return _CategoryMaxItems
    End Get
    Set(ByVal value As Integer)
      _CategoryMaxItems = value
    End Set
  End Property
  Public Property SchemaId() As Guid
    Get
      Return _SchemaId
    End Get
    Set(ByVal value As Guid)
      _SchemaId = value
    End Set
  End Property
  Public Property PointLevelType() As Integer
    Get
      Return _PointLevelType
    End Get
    Set(ByVal value As Integer)
      _PointLevelType = value
    End Set
  End Property
  Public Property PointLevel() As Single
    Get
      Return _PointLevel
    End Get
    Set(ByVal value As Single)
      _PointLevel = value
    End Set
  End Property
  Public Property PointValueColumn() As String
    Get
      Return _PointValueColumn
    End Get
    Set(ByVal value As String)
      _PointValueColumn = value
    End Set
  End Property
  Public Property PointValueScale() As Single
    Get
      Return _PointValueScale
    End Get
    Set(ByVal value As Single)
      _PointValueScale = value
    End Set
  End Property
  Public Property PointStat1Column() As String
    Get
      Return _PointStat1Column
    End Get
    Set(ByVal value As String)
      _PointStat1Column = value
    End Set
  End Property
  Public Property PointStat2Column() As String
    Get
      Return _PointStat2Column
    End Get
    Set(ByVal value As String)
      _PointStat2Column = value
    End Set
  End Property
  Public Property PointCFactorColumn() As String
    Get
      Return _PointCFactorColumn
    End Get
    Set(ByVal value As String)
      _PointCFactorColumn = value
    End Set
  End Property
  Public Property PointTotalLengthColumn() As String
    Get
      Return _PointTotalLengthColumn
    End Get
    Set(ByVal value As String)
      _PointTotalLengthColumn = value
    End Set
  End Property
  Public Property PointAccuracyDistance() As Single
    Get
      Return _PointAccuracyDistance
    End Get
    Set(ByVal value As Single)
      _PointAccuracyDistance = value
    End Set
  End Property
  Public Property PointAccuracyAngle() As Single
    Get
      Return _PointAccuracyAngle
    End Get
    Set(ByVal value As Single)
      _PointAccuracyAngle = value
    End Set
  End Property
  Public Property WKTType() As String
    Get
      Return _WKTType
    End Get
    Set(ByVal value As String)
      _WKTType = value
    End Set
  End Property
  Public Property LineX1Column() As String
    Get
      Return _LineX1Column
    End Get
    Set(ByVal value As String)
      _LineX1Column = value
    End Set
  End Property
  Public Property LineY1Column() As String
    Get
      Return _LineY1Column
    End Get
    Set(ByVal value As String)
      _LineY1Column = value
    End Set
  End Property
  Public Property LineX2Column() As String
    Get
      Return _LineX2Column
    End Get
    Set(ByVal value As String)
      _LineX2Column = value
    End Set
  End Property
  Public Property LineY2Column() As String
    Get
      Return _LineY2Column
    End Get
    Set(ByVal value As String)
      _LineY2Column = value
    End Set
  End Property
  Public Property LineLevelType() As Integer
    Get
      Return _LineLevelType
    End Get
    Set(ByVal value As Integer)
      _LineLevelType = value
    End Set
  End Property
  Public Property LineLevel() As Single
    Get
      Return _LineLevel
    End Get
    Set(ByVal value As Single)
      _LineLevel = value
    End Set
  End Property
  Public Property LineType() As Integer
    Get
      Return _LineType
    End Get
    Set(ByVal value As Integer)
      _LineType = value
    End Set
  End Property
  Public Property PolylineValueColumn() As String
    Get
      Return _PolylineValueColumn
    End Get
    Set(ByVal value As String)
      _PolylineValueColumn = value
    End Set
  End Property
  Public Property PolylineLevelType() As Integer
    Get
      Return _PolylineLevelType
    End Get
    Set(ByVal value As Integer)
      _PolylineLevelType = value
    End Set
  End Property
  Public Property PolylineLevel() As Single
    Get
      Return _PolylineLevel
    End Get
    Set(ByVal value As Single)
      _PolylineLevel = value
    End Set
  End Property
  Public Property PolylineBreakColumn1() As String
    Get
      Return _PolylineBreakColumn1
    End Get
    Set(ByVal value As String)
      _PolylineBreakColumn1 = value
    End Set
  End Property
  Public Property PolylineBreakColumn2() As String
    Get
      Return _PolylineBreakColumn2
    End Get
    Set(ByVal value As String)
      _PolylineBreakColumn2 = value
    End Set
  End Property
  Public Property PolylineOffsetColumn1() As String
    Get
      Return _PolylineOffsetColumn1
    End Get
    Set(ByVal value As String)
      _PolylineOffsetColumn1 = value
    End Set
  End Property
  Public Property PolylineOffsetColumn2() As String
    Get
      Return _PolylineOffsetColumn2
    End Get
    Set(ByVal value As String)
      _PolylineOffsetColumn2 = value
    End Set
  End Property
  Public Property CircleValueColumnRadius() As String
    Get
      Return _CircleValueColumnRadius
    End Get
    Set(ByVal value As String)
      _CircleValueColumnRadius = value
    End Set
  End Property
  Public Property CircleValueScaleRadius() As Single
    Get
      Return _CircleValueScaleRadius
    End Get
    Set(ByVal value As Single)
      _CircleValueScaleRadius = value
    End Set
  End Property
  Public Property CircleValueColumnHeight() As String
    Get
      Return _CircleValueColumnHeight
    End Get
    Set(ByVal value As String)
      _CircleValueColumnHeight = value
    End Set
  End Property
  Public Property CircleValueScaleHeight() As Single
    Get
      Return _CircleValueScaleHeight
    End Get
    Set(ByVal value As Single)
      _CircleValueScaleHeight = value
    End Set
  End Property
  Public Property CircleLevelType() As Integer
    Get
      Return _CircleLevelType
    End Get
    Set(ByVal value As Integer)
      _CircleLevelType = value
    End Set
  End Property
  Public Property CircleLevel() As Single
    Get
      Return _CircleLevel
    End Get
    Set(ByVal value As Single)
      _CircleLevel = value
    End Set
  End Property
  Public Property CylinderLevelColumn1() As String
    Get
      Return _CylinderLevelColumn1
    End Get
    Set(ByVal value As String)
      _CylinderLevelColumn1 = value
    End Set
  End Property
  Public Property CylinderLevelColumn2() As String
    Get
      Return _CylinderLevelColumn2
    End Get
    Set(ByVal value As String)
      _CylinderLevelColumn2 = value
    End Set
  End Property
  Public Property CylinderValueColumn1() As String
    Get
      Return _CylinderValueColumn1
    End Get
    Set(ByVal value As String)
      _CylinderValueColumn1 = value
    End Set
  End Property
  Public Property CylinderValueColumn2() As String
    Get
      Return _CylinderValueColumn2
    End Get
    Set(ByVal value As String)
      _CylinderValueColumn2 = value
    End Set
  End Property
  Public Property CylinderValueScale() As Single
    Get
      Return _CylinderValueScale
    End Get
    Set(ByVal value As Single)
      _CylinderValueScale = value
    End Set
  End Property
  Public Property SphereLevelColumn() As String
    Get
      Return _SphereLevelColumn
    End Get
    Set(ByVal value As String)
      _SphereLevelColumn = value
    End Set
  End Property
  Public Property SphereValueColumn() As String
    Get
      Return _SphereValueColumn
    End Get
    Set(ByVal value As String)
      _SphereValueColumn = value
    End Set
  End Property
  Public Property SphereValueScale() As Single
    Get
      Return _SphereValueScale
    End Get
    Set(ByVal value As Single)
      _SphereValueScale = value
    End Set
  End Property
  Public Property Rows() As Integer
    Get
      Return _Rows
    End Get
    Set(ByVal value As Integer)
      _Rows = value
    End Set
  End Property
  Public Property Done() As Boolean
    Get
      Return _Done
    End Get
    Set(ByVal value As Boolean)
      _Done = value
    End Set
  End Property
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal value As Boolean)
      _Active = value
    End Set
  End Property
#End Region
#Region "Edit Data Tab Variables"
  ''' <summary>
  ''' ParentForm is typed Object, so any member access on it is late-bound. A missing member then
  ''' fails only at run time.
  ''' </summary>
  Public ParentForm As Object
  ''' <summary>
  ''' The field shares its name with its type. The constructors' parameter is also named GIS, which
  ''' is why they assign through Me.GIS.
  ''' </summary>
  Public GIS As GIS
  Public GISList As GISList
  Public GISSchema As GISSchema

  ''' <summary>
  ''' These fields hold working objects for editing a data tab. DRow and DataRow are distinct
  ''' fields, and only DataRow is set by the constructors.
  ''' </summary>
  Public MetaForm As metaForm
  Public MetaTable As metaDBTable
  Public DTab As DataTable
  Public DColumn As DataColumn
  Public DRow As DataRow
  Public STab As DataTable
  ''' <summary>
  ''' DataRow is the row this definition is bound to, taken from
  ''' GIS.GISDataSet.GISDefinitionsDataTab. The field name matches System.Data.DataRow, so inside a
  ''' method that also has a DataRow parameter, the field must be reached as Me.DataRow.
  ''' </summary>
  Public DataRow As DataRow
#End Region
#Region "GIS Export Variables"
  ''' <summary>
  ''' OGR handles for export are held as fields, so a layer or feature opened in one method can be
  ''' used by later calls on the same instance. They are Nothing until assigned.
  ''' </summary>
  Public DataSource As OSGeo.OGR.DataSource
  Public Layer As OSGeo.OGR.Layer
  Public Feature As OSGeo.OGR.Feature
  ''' <summary>
  ''' Dim at class level makes these fields private to GISDefinition, unlike the Public fields
  ''' above. Outside code cannot reach them.
  ''' </summary>
  Dim moShpFileCur As CShapeFile
  Dim moDbfFileCur As clsDbfFile
  Dim writer As StreamWriter
  ''' <summary>
  ''' The StringBuilder is created by a field initializer, which runs before the constructor body.
  ''' Each instance owns one buffer, and its text accumulates across appends until something clears
  ''' it.
  ''' </summary>
  Dim GoogleData As New StringBuilder
  Dim Categories As String
  ''' <summary>
  ''' UseWKT and WKTGeometry are private working copies. They are separate from the public
  ''' WKTPreference and WKTColumn settings, so they must be set from those before use.
  ''' </summary>
  Dim UseWKT As Boolean
  Dim WKTGeometry As String = ""
  ''' <summary>
  ''' The level pair here is typed differently from its public counterparts: LevelType is a String
  ''' while PointLevelType, LineLevelType and the others are Integers. Moving a value from one to
  ''' the other needs a conversion.
  ''' </summary>
  Dim LevelType As String
  Dim Level As Single

  Dim cstrg As String   'generic output string
  ''' <summary>
  ''' In VB.NET a single As clause after several names types all of them. Here dstrg1, dstrg2 and
  ''' dstrg3 are all String, and the same rule makes Sum, Mn, Mx and Center all PointType and vsc1
  ''' and vsc2 both Double.
  ''' </summary>
  Dim dstrg1, dstrg2, dstrg3 As String    'generic date strings
  ''' <summary>
  ''' pa is declared without bounds, so it is Nothing until ReDim or assignment gives it storage.
  ''' Indexing it first throws NullReferenceException.
  ''' </summary>
  Dim pa() As PointType
  Dim Sum, Mn, Mx, Center As PointType
  Dim n As Integer
  ''' <summary>
  ''' VB array bounds are upper indices, so np(200) has 201 slots, indices 0 to 200. Writing np(201)
  ''' throws IndexOutOfRangeException.
  ''' </summary>
  Dim np(200) As Integer
  Dim nr As Integer
  Dim nt As Integer
  Dim ntot As Integer
  ''' <summary>
  ''' The scale factors start at 1, so multiplying a coordinate by them is an identity until they
  ''' are changed. For example, x = 10 times xsc = 1 stays 10. dxsc, dysc, vsc, vsc1 and vsc2 have
  ''' no initializer and start at 0, so multiplying by them before assignment gives 0.
  ''' </summary>
  Dim xsc As Double = 1
  Dim ysc As Double = 1
  Dim zsc As Double = 1
  Dim dxsc As Double
  Dim dysc As Double
  Dim vsc As Double
  Dim vsc1, vsc2 As Double
  ''' <summary>
  ''' Transformation is Nothing until assigned. Any code that projects coordinates must create it
  ''' first.
  ''' </summary>
  Dim Transformation As Transformation
#End Region
#Region "GIS Constructors"
  ''' <summary>
  ''' Creates a brand-new definition for the given GIS and registers its row in that GIS's
  ''' definitions table. The order of steps matters: the row is created, filled and only then added.
  ''' </summary>
  Public Sub New(ByVal GIS As GIS)
    ' The parameter shadows the field of the same name, so Me.GIS is needed to store it. The
    ' unqualified GIS on the next two lines reads the parameter, which is the same object.
    Me.GIS = GIS
    GISList = GIS.GISList
    ParentForm = GIS.ParentForm
    ' NewRow returns a row with the table's column layout that is not yet part of the table. It
    ' can be filled freely before being attached.
    DataRow = Me.GIS.GISDataSet.GISDefinitionsDataTab.NewRow
    ' Copying the parent's GISId ties this definition to its GIS. This must happen before
    ' UpdateRow so the value is present when the row is filled.
    GISId = Me.GIS.GISId
    ' A fresh definition gets a fixed default title, which the user can change later through the
    ' Title property.
    Title = "New Definition"
    ' UpdateRow runs after GISId and Title are set and before the row is attached, so the row
    ' carries these property values at the moment it enters the table.
    UpdateRow()
    ' Adding the row last means any constraints the table enforces on Add are checked against
    ' filled values. Adding it before UpdateRow would expose a row whose columns are still
    ' defaults.
    Me.GIS.GISDataSet.GISDefinitionsDataTab.Rows.Add(DataRow)
  End Sub
  ''' <summary>
  ''' Wraps an existing definition row instead of creating one. It adds nothing to any table, so the
  ''' row stays wherever the caller got it, and the fields are filled from it by Load.
  ''' </summary>
  Public Sub New(ByVal GIS As GIS, ByVal DataRow As DataRow)
    Me.GIS = GIS
    GISList = GIS.GISList
    ParentForm = GIS.ParentForm
    ' Me is required because the parameter DataRow shadows the field. Without it, the assignment
    ' would set the parameter to itself and leave the field Nothing.
    Me.DataRow = DataRow
    ' Load reads Me.DataRow, the same object just stored. It runs after GIS, GISList and
    ' ParentForm are set, so those are available to it.
    Load(Me.DataRow)
  End Sub
#End Region
End Class
