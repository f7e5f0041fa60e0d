' Holds the full configuration of one feature that belongs to a block. The settings are mostly
' strings whose names end in Expr, plus scales, offsets, colors, line styles and option groups
' named by prefix (Surface, Map, Grid, Category, Text, DataColumn, and the Insert, Update, Delete
' and Save strings). Each setting lives in a public backing field and is also exposed through a
' property that reads and writes that same field with no checks, so code may use either one. The
' block-taking constructor creates fresh rows in the builder data set's MFeaturesTab and
' MBuilderFeaturesTab, fills them through Load and UpdateRow, and adds them to their tables. The
' row-taking constructor only loads from a row it is given.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.Common
Imports System.Data
Imports MapUtilities2
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry
Imports MBuilderUtilities.mBuilder
Imports MBuilderUtilities.mPaletteForm
Imports MBuilderUtilities.mCategoryForm
Imports MBuilderUtilities.SectionForm
Imports MBuilderUtilities.mDesign

Partial Public Class mFeature
    Inherits MBuilderFeature
    ''' <summary>
    ''' Backing fields start at their type defaults (Nothing for strings and object references, 0
    ''' for numbers, False for flags, Guid.Empty for ids, the zero member for enums) until something
    ''' assigns them. They are public, so writing _BlockId directly has exactly the same effect as
    ''' setting BlockId.
    ''' </summary>
    Public _BlockId As Guid
    Public _Feature As String
    Public _Description As String
    Public _LayerName As String
    ''' <summary>
    ''' Until it is assigned, this holds the FeatureType member whose value is zero, because that is
    ''' the enum default.
    ''' </summary>
    Public _FeatureType As FeatureType
    Public _Plane As PlaneType
    Public _Clear As Boolean
    Public _Visible As Boolean
    Public _ParentTable As String
    Public _ParentColorExpr As String
    Public _ParentMaterialExpr As String
    Public _DataTable As String
    Public _PExpr As String
    Public _XExpr As String
    Public _YExpr As String
    Public _DExpr As String
    Public _TExpr As String
    Public _ZExpr As String
    Public _dXExpr As String
    Public _dYExpr As String
    Public _X1Expr As String
    Public _Y1Expr As String
    Public _D1Expr As String
    Public _Z1Expr As String
    Public _X2Expr As String
    Public _Y2Expr As String
    Public _D2Expr As String
    Public _Z2Expr As String
    Public _WKTExpr As String
    Public _V1Expr As String
    Public _V2Expr As String
    Public _AngleXExpr As String
    Public _AngleYExpr As String
    Public _AngleZExpr As String
    Public _DistanceExpr As String
    Public _Clip As Boolean
    Public _TextExpr1 As String
    Public _TextExpr2 As String
    Public _TextExpr3 As String
    Public _TextExpr4 As String
    Public _TextExpr5 As String
    Public _ColorExpr As String
    Public _MaterialExpr As String
    Public _BlockExpr As String
    Public _FeatureBlockExpr As String
    ''' <summary>
    ''' Stored as Double even though the ValueScale property reads and writes Single, so values set
    ''' here directly can carry more precision or range than the property can return.
    ''' </summary>
    Public _ValueScale As Double
    Public _LogScale As Boolean
    Public _RelativeScale As Boolean
    ''' <summary>
    ''' _dx, _dy and _dz are Doubles exposed as Single properties, just like _ValueScale. XWidth,
    ''' YWidth and ZHeight, by contrast, stay Double end to end.
    ''' </summary>
    Public _dx As Double
    Public _dy As Double
    Public _dz As Double
    Public _XWidth As Double
    Public _YWidth As Double
    Public _ZHeight As Double
    ''' <summary>
    ''' A fresh instance holds Color.Empty here, which has all components zero and IsEmpty True.
    ''' That value is not the same as Color.Black, whose alpha is 255.
    ''' </summary>
    Public _FeatureColor As Color
    ''' <summary>
    ''' Plain Integer with no range applied by this field or its property, so any value, including a
    ''' negative one, is kept as given.
    ''' </summary>
    Public _FeatureOpacity As Integer
    Public _FeatureMaterial As String
    Public _FeatureMaterialScale As Double
    Public _FeatureLineType As String
    Public _FeatureLineWeight As Single
    Public _FeatureBlock As String
    Public _AllowBlockCreate As Boolean
    ''' <summary>
    ''' Typed by Eyeshot's Mesh.natureType enum, so only that enum's members are meaningful here.
    ''' The default is the member whose value is zero.
    ''' </summary>
    Public _SurfaceType As Mesh.natureType
    Public _SurfaceMaxLength As Double
    Public _SurfaceMinAngle As Double
    Public _SurfacePersist As Boolean
    Public _SurfaceDisplayPoints As Boolean
    ''' <summary>
    ''' The contour settings objects start as Nothing. Their members can only be reached after a
    ''' mContours instance has been assigned.
    ''' </summary>
    Public _MajorContours As mContours
    Public _MinorContours As mContours
    Public _MapActive As Boolean
    Public _MapId As Guid
    ''' <summary>
    ''' The map grid counts default to 0 and are stored without checks, so zero or negative counts
    ''' pass through unchanged.
    ''' </summary>
    Public _MapNx As Integer
    Public _MapNy As Integer
    Public _CurveType As Boolean
    Public _GridActive As Boolean
    Public _GridMinValue As Double
    Public _GridMaxValue As Double
    Public _GridInterval As Double
    ''' <summary>
    ''' Like _FeatureColor, this starts as Color.Empty until it is set.
    ''' </summary>
    Public _GridColor As Color
    Public _GridLineType As String
    Public _GridLineWeight As Single
    Public _GridTextHeight As Single
    Public _ProjectionExpr As String
    Public _CategoryActive As Boolean
    Public _CategoryType As CategoryTypeDef
    Public _CategoryMask As String
    Public _CategoryMaxItems As Integer
    Public _CategoryPaletteId As Guid
    Public _CategoryMerge As Boolean
    Public _IncludeInSections As Boolean
    Public _TextDisplayType As TextDisplayType
    ''' <summary>
    ''' The five text settings start as Nothing. Reading a member of one before it is assigned
    ''' raises a NullReferenceException.
    ''' </summary>
    Public _Text1 As mText
    Public _Text2 As mText
    Public _Text3 As mText
    Public _Text4 As mText
    Public _Text5 As mText
    Public _RelativeTextScale As Boolean
    Public _FormRelationId As Guid
    Public _AddData As Boolean
    Public _KeyColumn As String
    Public _TitleMask As String
    Public _DataColumn1 As String
    Public _DataColumn2 As String
    Public _DataColumn3 As String
    Public _DataColumn4 As String
    Public _DataColumn5 As String
    Public _AddSnap As Boolean
    Public _DBEdit As Boolean
    Public _InsertExpr As String
    Public _UpdateExpr As String
    Public _DeleteExpr As String
    Public _SaveExpr As String
    ''' <summary>
    ''' This is the block that owns the feature. Both non-empty constructors set it, and the builder
    ''' reference is taken from it. The parameterless constructor leaves it as Nothing.
    ''' </summary>
    Public MBlock As mBlock
    ''' <summary>
    ''' MCategories and MTiles are created by field initializers, which run in every constructor,
    ''' including the empty one. Callers can therefore add to them without checking for Nothing.
    ''' </summary>
    Public MCategories As List(Of mCategory) = New List(Of mCategory)
    Public MTiles As List(Of mTile) = New List(Of mTile)
    Public MPalette As mPalette
    Public MCategoryPalette As mPalette
    Public Map As Map
    ''' <summary>
    ''' In the block-taking constructor this becomes a new MFeaturesTab row. Load reads it before
    ''' the new ids are assigned, and UpdateRow writes the fields back into it before the row is
    ''' added to its table.
    ''' </summary>
    Public DataRow As DataRow
    Public PTab As DataTable
    Public PRow As DataRow
    Public DTab As DataTable
    Public DRow As DataRow
    ''' <summary>
    ''' LayerFinalName and LayerFinalNameS start as Nothing, unlike the text, snap, point and
    ''' section layer names below them. Calling a String method on one of these two before it is
    ''' assigned throws.
    ''' </summary>
    Public LayerFinalName As String
    Public LayerFinalNameS As String
    ''' <summary>
    ''' These layer names start as the empty string rather than Nothing, so String members such as
    ''' Length can be used on them right away.
    ''' </summary>
    Public LayerTextName1 As String = ""
    Public LayerTextName2 As String = ""
    Public LayerTextName3 As String = ""
    Public LayerTextName4 As String = ""
    Public LayerTextName5 As String = ""
    Public LayerSnapName As String = ""
    Public LayerPointName As String = ""
    Public LayerSectionName1 As String = ""
    Public LayerSectionName2 As String = ""
    Public Mesh As Mesh
    Public Solid As Solid
    Public PointCloud As PointCloud
    Private MTable As mTable
    Private CustomData As CustomData
    Private SubFeature As String = ""
    ''' <summary>
    ''' These mValueExpr holders start as Nothing, and the constructors shown here do not assign
    ''' them.
    ''' </summary>
    Private PColorE As mValueExpr
    Private PMaterialE As mValueExpr
    Private dXE As mValueExpr
    Private dYE As mValueExpr
    Private WKTE As mValueExpr
    Private AxE As mValueExpr
    Private AyE As mValueExpr
    Private AzE As mValueExpr
    Private DistanceE As mValueExpr
    Private Text1E As mValueExpr
    Private Text2E As mValueExpr
    Private Text3E As mValueExpr
    Private Text4E As mValueExpr
    Private Text5E As mValueExpr
    Private ColorE As mValueExpr
    Private MaterialE As mValueExpr
    Private BlockE As mValueExpr
    Private FeatureBlockE As mValueExpr
    Private PE As mValueExpr
    ''' <summary>
    ''' BlockFound starts False and the three coordinates start at 0 on every new instance.
    ''' </summary>
    Private BlockFound As Boolean = False
    Private BlockX0 As Double = 0
    Private BlockY0 As Double = 0
    Private BlockZ0 As Double = 0
    ''' <summary>
    ''' This is the first of a long run of pass-through properties. Each getter returns its backing
    ''' field and each setter stores the value unchanged, with no validation and no change notice. A
    ''' value set this way reaches DataRow only when UpdateRow next copies the fields into the row.
    ''' </summary>
    Public Property BlockId As Guid
        Get
            Return _BlockId
        End Get
        Set(value As Guid)
            _BlockId = value
        End Set
    End Property
    Public Property Feature As String
        Get
            Return _Feature
        End Get
        Set(value As String)
            _Feature = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property LayerName As String
        Get
            Return _LayerName
        End Get
        Set(value As String)
            _LayerName = value
        End Set
    End Property
    ''' <summary>
    ''' The setter accepts any FeatureType value, including numbers outside the declared members,
    ''' because VB does not check enum ranges on assignment.
    ''' </summary>
    Public Property FeatureType As FeatureType
        Get
            Return _FeatureType
        End Get
        Set(value As FeatureType)
            _FeatureType = value
        End Set
    End Property
    Public Property Plane As PlaneType
        Get
            Return _Plane
        End Get
        Set(value As PlaneType)
            _Plane = value
        End Set
    End Property
    Public Property Clear As Boolean
        Get
            Return _Clear
        End Get
        Set(value As Boolean)
            _Clear = value
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
        End Set
    End Property
    Public Property ParentTable As String
        Get
            Return _ParentTable
        End Get
        Set(value As String)
            _ParentTable = value
        End Set
    End Property
    Public Property ParentColorExpr As String
        Get
            Return _ParentColorExpr
        End Get
        Set(value As String)
            _ParentColorExpr = value
        End Set
    End Property
    Public Property ParentMaterialExpr As String
        Get
            Return _ParentMaterialExpr
        End Get
        Set(value As String)
            _ParentMaterialExpr = value
        End Set
    End Property
    Public Property DataTable As String
        Get
            Return _DataTable
        End Get
        Set(value As String)
            _DataTable = value
        End Set
    End Property
    Public Property PExpr As String
        Get
            Return _PExpr
        End Get
        Set(value As String)
            _PExpr = value
        End Set
    End Property
    Public Property XExpr As String
        Get
            Return _XExpr
        End Get
        Set(value As String)
            _XExpr = value
        End Set
    End Property
    Public Property YExpr As String
        Get
            Return _YExpr
        End Get
        Set(value As String)
            _YExpr = value
        End Set
    End Property
    Public Property TExpr As String
        Get
            Return _TExpr
        End Get
        Set(value As String)
            _TExpr = value
        End Set
    End Property
    ''' <summary>
    ''' DExpr follows TExpr here, while their backing fields are declared the other way round. Each
    ''' property still reads and writes only its own field.
    ''' </summary>
    Public Property DExpr As String
        Get
            Return _DExpr
        End Get
        Set(value As String)
            _DExpr = value
        End Set
    End Property
    Public Property ZExpr As String
        Get
            Return _ZExpr
        End Get
        Set(value As String)
            _ZExpr = value
        End Set
    End Property
    Public Property dXExpr As String
        Get
            Return _dXExpr
        End Get
        Set(value As String)
            _dXExpr = value
        End Set
    End Property
    Public Property dYExpr As String
        Get
            Return _dYExpr
        End Get
        Set(value As String)
            _dYExpr = value
        End Set
    End Property
    Public Property X1Expr As String
        Get
            Return _X1Expr
        End Get
        Set(value As String)
            _X1Expr = value
        End Set
    End Property
    Public Property Y1Expr As String
        Get
            Return _Y1Expr
        End Get
        Set(value As String)
            _Y1Expr = value
        End Set
    End Property
    Public Property D1Expr As String
        Get
            Return _D1Expr
        End Get
        Set(value As String)
            _D1Expr = value
        End Set
    End Property
    Public Property Z1Expr As String
        Get
            Return _Z1Expr
        End Get
        Set(value As String)
            _Z1Expr = value
        End Set
    End Property
    Public Property X2Expr As String
        Get
            Return _X2Expr
        End Get
        Set(value As String)
            _X2Expr = value
        End Set
    End Property
    Public Property Y2Expr As String
        Get
            Return _Y2Expr
        End Get
        Set(value As String)
            _Y2Expr = value
        End Set
    End Property
    Public Property D2Expr As String
        Get
            Return _D2Expr
        End Get
        Set(value As String)
            _D2Expr = value
        End Set
    End Property
    Public Property Z2Expr As String
        Get
            Return _Z2Expr
        End Get
        Set(value As String)
            _Z2Expr = value
        End Set
    End Property
    Public Property WKTExpr As String
        Get
            Return _WKTExpr
        End Get
        Set(value As String)
            _WKTExpr = value
        End Set
    End Property
    Public Property V1Expr As String
        Get
            Return _V1Expr
        End Get
        Set(value As String)
            _V1Expr = value
        End Set
    End Property
    Public Property V2Expr As String
        Get
            Return _V2Expr
        End Get
        Set(value As String)
            _V2Expr = value
        End Set
    End Property
    Public Property AngleXExpr As String
        Get
            Return _AngleXExpr
        End Get
        Set(value As String)
            _AngleXExpr = value
        End Set
    End Property
    Public Property AngleYExpr As String
        Get
            Return _AngleYExpr
        End Get
        Set(value As String)
            _AngleYExpr = value
        End Set
    End Property
    Public Property AngleZExpr As String
        Get
            Return _AngleZExpr
        End Get
        Set(value As String)
            _AngleZExpr = value
        End Set
    End Property
    Public Property DistanceExpr As String
        Get
            Return _DistanceExpr
        End Get
        Set(value As String)
            _DistanceExpr = value
        End Set
    End Property
    Public Property Clip As Boolean
        Get
            Return _Clip
        End Get
        Set(value As Boolean)
            _Clip = value
        End Set
    End Property
    Public Property TextExpr1 As String
        Get
            Return _TextExpr1
        End Get
        Set(value As String)
            _TextExpr1 = value
        End Set
    End Property
    Public Property TextExpr2 As String
        Get
            Return _TextExpr2
        End Get
        Set(value As String)
            _TextExpr2 = value
        End Set
    End Property
    Public Property TextExpr3 As String
        Get
            Return _TextExpr3
        End Get
        Set(value As String)
            _TextExpr3 = value
        End Set
    End Property
    Public Property TextExpr4 As String
        Get
            Return _TextExpr4
        End Get
        Set(value As String)
            _TextExpr4 = value
        End Set
    End Property
    Public Property TextExpr5 As String
        Get
            Return _TextExpr5
        End Get
        Set(value As String)
            _TextExpr5 = value
        End Set
    End Property
    Public Property ColorExpr As String
        Get
            Return _ColorExpr
        End Get
        Set(value As String)
            _ColorExpr = value
        End Set
    End Property
    Public Property MaterialExpr As String
        Get
            Return _MaterialExpr
        End Get
        Set(value As String)
            _MaterialExpr = value
        End Set
    End Property
    Public Property BlockExpr As String
        Get
            Return _BlockExpr
        End Get
        Set(value As String)
            _BlockExpr = value
        End Set
    End Property
    Public Property FeatureBlockExpr As String
        Get
            Return _FeatureBlockExpr
        End Get
        Set(value As String)
            _FeatureBlockExpr = value
        End Set
    End Property
    ''' <summary>
    ''' Reads narrow the Double with CSng and writes widen the Single back. Setting 0.1F stores
    ''' about 0.100000001490116 and reads back as 0.1F. A Double of 1E+40 written straight into
    ''' _ValueScale reads back as Single infinity, because it exceeds Single's range of about
    ''' 3.4E+38.
    ''' </summary>
    Public Property ValueScale As Single
        Get
            Return CSng(_ValueScale)
        End Get
        Set(value As Single)
            _ValueScale = value
        End Set
    End Property
    Public Property LogScale As Boolean
        Get
            Return _LogScale
        End Get
        Set(value As Boolean)
            _LogScale = value
        End Set
    End Property
    Public Property RelativeScale As Boolean
        Get
            Return _RelativeScale
        End Get
        Set(value As Boolean)
            _RelativeScale = value
        End Set
    End Property
    ''' <summary>
    ''' This has the same Single-over-Double pattern as ValueScale. If _dx is set directly to 0.3,
    ''' dx reads about 0.300000011920929 as Single. Writing that value back through the property
    ''' replaces the original 0.3 in _dx.
    ''' </summary>
    Public Property dx As Single
        Get
            Return CSng(_dx)
        End Get
        Set(value As Single)
            _dx = value
        End Set
    End Property
    ''' <summary>
    ''' dy narrows and widens exactly as dx does.
    ''' </summary>
    Public Property dy As Single
        Get
            Return CSng(_dy)
        End Get
        Set(value As Single)
            _dy = value
        End Set
    End Property
    ''' <summary>
    ''' dz narrows and widens exactly as dx does.
    ''' </summary>
    Public Property dz As Single
        Get
            Return CSng(_dz)
        End Get
        Set(value As Single)
            _dz = value
        End Set
    End Property
    ''' <summary>
    ''' This stays Double both ways, so no precision is lost, unlike dx, dy and dz.
    ''' </summary>
    Public Property XWidth As Double
        Get
            Return _XWidth
        End Get
        Set(value As Double)
            _XWidth = value
        End Set
    End Property
    Public Property YWidth As Double
        Get
            Return _YWidth
        End Get
        Set(value As Double)
            _YWidth = value
        End Set
    End Property
    Public Property ZHeight As Double
        Get
            Return _ZHeight
        End Get
        Set(value As Double)
            _ZHeight = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored Color structure. Because Color is immutable, changing one component means
    ''' assigning a whole new Color here.
    ''' </summary>
    Public Property FeatureColor As Color
        Get
            Return _FeatureColor
        End Get
        Set(value As Color)
            _FeatureColor = value
        End Set
    End Property
    ''' <summary>
    ''' The value is not clamped, so any range a renderer expects must be enforced by the caller.
    ''' </summary>
    Public Property FeatureOpacity As Integer
        Get
            Return _FeatureOpacity
        End Get
        Set(value As Integer)
            _FeatureOpacity = value
        End Set
    End Property
    Public Property FeatureMaterial As String
        Get
            Return _FeatureMaterial
        End Get
        Set(value As String)
            _FeatureMaterial = value
        End Set
    End Property
    Public Property FeatureMaterialScale As Double
        Get
            Return _FeatureMaterialScale
        End Get
        Set(value As Double)
            _FeatureMaterialScale = value
        End Set
    End Property
    Public Property FeatureLineType As String
        Get
            Return _FeatureLineType
        End Get
        Set(value As String)
            _FeatureLineType = value
        End Set
    End Property
    Public Property FeatureLineWeight As Single
        Get
            Return _FeatureLineWeight
        End Get
        Set(value As Single)
            _FeatureLineWeight = value
        End Set
    End Property
    Public Property FeatureBlock As String
        Get
            Return _FeatureBlock
        End Get
        Set(value As String)
            _FeatureBlock = value
        End Set
    End Property
    Public Property AllowBlockCreate As Boolean
        Get
            Return _AllowBlockCreate
        End Get
        Set(value As Boolean)
            _AllowBlockCreate = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the Eyeshot Mesh.natureType value exactly as it is given.
    ''' </summary>
    Public Property SurfaceType As Mesh.natureType
        Get
            Return _SurfaceType
        End Get
        Set(value As Mesh.natureType)
            _SurfaceType = value
        End Set
    End Property
    Public Property SurfaceMaxLength As Double
        Get
            Return _SurfaceMaxLength
        End Get
        Set(value As Double)
            _SurfaceMaxLength = value
        End Set
    End Property
    Public Property SurfaceMinAngle As Double
        Get
            Return _SurfaceMinAngle
        End Get
        Set(value As Double)
            _SurfaceMinAngle = value
        End Set
    End Property
    Public Property SurfacePersist As Boolean
        Get
            Return _SurfacePersist
        End Get
        Set(value As Boolean)
            _SurfacePersist = value
        End Set
    End Property
    Public Property SurfaceDisplayPoints As Boolean
        Get
            Return _SurfaceDisplayPoints
        End Get
        Set(value As Boolean)
            _SurfaceDisplayPoints = value
        End Set
    End Property
    Public Property MajorContours As mContours
        Get
            Return _MajorContours
        End Get
        Set(value As mContours)
            _MajorContours = value
        End Set
    End Property
    Public Property MinorContours As mContours
        Get
            Return _MinorContours
        End Get
        Set(value As mContours)
            _MinorContours = value
        End Set
    End Property
    Public Property MapActive As Boolean
        Get
            Return _MapActive
        End Get
        Set(value As Boolean)
            _MapActive = value
        End Set
    End Property
    Public Property MapId As Guid
        Get
            Return _MapId
        End Get
        Set(value As Guid)
            _MapId = value
        End Set
    End Property
    ''' <summary>
    ''' MapNx and MapNy pass straight through, so a zero count set here stays zero.
    ''' </summary>
    Public Property MapNx As Integer
        Get
            Return _MapNx
        End Get
        Set(value As Integer)
            _MapNx = value
        End Set
    End Property
    Public Property MapNy As Integer
        Get
            Return _MapNy
        End Get
        Set(value As Integer)
            _MapNy = value
        End Set
    End Property
    Public Property ProjectionExpr As String
        Get
            Return _ProjectionExpr
        End Get
        Set(value As String)
            _ProjectionExpr = value
        End Set
    End Property
    Public Property GridActive As Boolean
        Get
            Return _GridActive
        End Get
        Set(value As Boolean)
            _GridActive = value
        End Set
    End Property
    Public Property GridMinValue As Double
        Get
            Return _GridMinValue
        End Get
        Set(value As Double)
            _GridMinValue = value
        End Set
    End Property
    Public Property GridMaxValue As Double
        Get
            Return _GridMaxValue
        End Get
        Set(value As Double)
            _GridMaxValue = value
        End Set
    End Property
    Public Property GridInterval As Double
        Get
            Return _GridInterval
        End Get
        Set(value As Double)
            _GridInterval = value
        End Set
    End Property
    Public Property GridColor As Color
        Get
            Return _GridColor
        End Get
        Set(value As Color)
            _GridColor = value
        End Set
    End Property
    Public Property GridLineType As String
        Get
            Return _GridLineType
        End Get
        Set(value As String)
            _GridLineType = value
        End Set
    End Property
    Public Property GridLineWeight As Single
        Get
            Return _GridLineWeight
        End Get
        Set(value As Single)
            _GridLineWeight = value
        End Set
    End Property
    Public Property GridTextHeight As Single
        Get
            Return _GridTextHeight
        End Get
        Set(value As Single)
            _GridTextHeight = value
        End Set
    End Property
    Public Property CategoryActive As Boolean
        Get
            Return _CategoryActive
        End Get
        Set(value As Boolean)
            _CategoryActive = value
        End Set
    End Property
    Public Property CategoryType As CategoryTypeDef
        Get
            Return _CategoryType
        End Get
        Set(value As CategoryTypeDef)
            _CategoryType = value
        End Set
    End Property
    Public Property CategoryMask As String
        Get
            Return _CategoryMask
        End Get
        Set(value As String)
            _CategoryMask = value
        End Set
    End Property
    ''' <summary>
    ''' Not checked here. Zero is the default until it is set.
    ''' </summary>
    Public Property CategoryMaxItems As Integer
        Get
            Return _CategoryMaxItems
        End Get
        Set(value As Integer)
            _CategoryMaxItems = value
        End Set
    End Property
    Public Property CategoryPaletteId As Guid
        Get
            Return _CategoryPaletteId
        End Get
        Set(value As Guid)
            _CategoryPaletteId = value
        End Set
    End Property
    Public Property CategoryMerge As Boolean
        Get
            Return _CategoryMerge
        End Get
        Set(value As Boolean)
            _CategoryMerge = value
        End Set
    End Property
    Public Property IncludeInSections As Boolean
        Get
            Return _IncludeInSections
        End Get
        Set(value As Boolean)
            _IncludeInSections = value
        End Set
    End Property
    Public Property TextDisplayType As TextDisplayType
        Get
            Return _TextDisplayType
        End Get
        Set(value As TextDisplayType)
            _TextDisplayType = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored mText reference itself, so changes made through the returned object also
    ''' change this feature's Text1.
    ''' </summary>
    Public Property Text1 As mText
        Get
            Return _Text1
        End Get
        Set(value As mText)
            _Text1 = value
        End Set
    End Property
    Public Property Text2 As mText
        Get
            Return _Text2
        End Get
        Set(value As mText)
            _Text2 = value
        End Set
    End Property
    Public Property Text3 As mText
        Get
            Return _Text3
        End Get
        Set(value As mText)
            _Text3 = value
        End Set
    End Property
    Public Property Text4 As mText
        Get
            Return _Text4
        End Get
        Set(value As mText)
            _Text4 = value
        End Set
    End Property
    Public Property Text5 As mText
        Get
            Return _Text5
        End Get
        Set(value As mText)
            _Text5 = value
        End Set
    End Property
    Public Property RelativeTextScale As Boolean
        Get
            Return _RelativeTextScale
        End Get
        Set(value As Boolean)
            _RelativeTextScale = value
        End Set
    End Property
    ''' <summary>
    ''' This defaults to Guid.Empty until it is assigned, like BlockId, MapId and CategoryPaletteId.
    ''' </summary>
    Public Property FormRelationId As Guid
        Get
            Return _FormRelationId
        End Get
        Set(value As Guid)
            _FormRelationId = value
        End Set
    End Property
    Public Property AddData As Boolean
        Get
            Return _AddData
        End Get
        Set(value As Boolean)
            _AddData = value
        End Set
    End Property
    Public Property KeyColumn As String
        Get
            Return _KeyColumn
        End Get
        Set(value As String)
            _KeyColumn = value
        End Set
    End Property
    Public Property TitleMask As String
        Get
            Return _TitleMask
        End Get
        Set(value As String)
            _TitleMask = value
        End Set
    End Property
    Public Property DataColumn1 As String
        Get
            Return _DataColumn1
        End Get
        Set(value As String)
            _DataColumn1 = value
        End Set
    End Property
    Public Property DataColumn2 As String
        Get
            Return _DataColumn2
        End Get
        Set(value As String)
            _DataColumn2 = value
        End Set
    End Property
    Public Property DataColumn3 As String
        Get
            Return _DataColumn3
        End Get
        Set(value As String)
            _DataColumn3 = value
        End Set
    End Property
    Public Property DataColumn4 As String
        Get
            Return _DataColumn4
        End Get
        Set(value As String)
            _DataColumn4 = value
        End Set
    End Property
    Public Property DataColumn5 As String
        Get
            Return _DataColumn5
        End Get
        Set(value As String)
            _DataColumn5 = value
        End Set
    End Property
    Public Property AddSnap As Boolean
        Get
            Return _AddSnap
        End Get
        Set(value As Boolean)
            _AddSnap = value
        End Set
    End Property
    Public Property DBEdit As Boolean
        Get
            Return _DBEdit
        End Get
        Set(value As Boolean)
            _DBEdit = value
        End Set
    End Property
    Public Property InsertExpr As String
        Get
            Return _InsertExpr
        End Get
        Set(value As String)
            _InsertExpr = value
        End Set
    End Property
    Public Property UpdateExpr As String
        Get
            Return _UpdateExpr
        End Get
        Set(value As String)
            _UpdateExpr = value
        End Set
    End Property
    Public Property DeleteExpr As String
        Get
            Return _DeleteExpr
        End Get
        Set(value As String)
            _DeleteExpr = value
        End Set
    End Property
    Public Property SaveExpr As String
        Get
            Return _SaveExpr
        End Get
        Set(value As String)
            _SaveExpr = value
        End Set
    End Property
    ''' <summary>
    ''' Runs only the field initializers. MCategories and MTiles become empty lists and the text,
    ''' snap, point and section layer names become empty strings, while MBlock, MBuilder and DataRow
    ''' stay Nothing and no table rows are created or added.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Creates a brand-new feature under the given block. It builds one detached row in each
    ''' feature table, loads defaults from the first, assigns a new identity, copies the fields back
    ''' with UpdateRow, and then attaches both rows to their tables.
    ''' </summary>
    Public Sub New(ByVal MBlock As mBlock)
        Try
            ' The parameter has the same name as the field, so Me is needed to reach the field.
            ' Without it the line would assign the parameter to itself.
            Me.MBlock = MBlock
            ' This must come before the NewRow calls, because the unqualified MBuilder on the next
            ' two lines resolves to the instance member set here.
            Me.MBuilder = MBlock.MBuilder
            ' NewRow returns a row with the table's columns and their default values. The row is
            ' detached and stays out of the table until Rows.Add is called.
            Me.DataRow = MBuilder.MBuilderDataSet.MFeaturesTab.NewRow()
            ' A second detached row is created for MBuilderFeaturesTab. It is also attached only
            ' at the end, after the first row has been added.
            Me.RRow = MBuilder.MBuilderDataSet.MBuilderFeaturesTab.NewRow()
            ' Load runs before the three assignments below, so whatever it sets for BlockId,
            ' FeatureId or Feature from the fresh row is then replaced by those later lines.
            Load(Me.DataRow)
            ' Links the feature to its owning block by copying the block's id.
            Me.BlockId = MBlock.BlockId
            ' A new Guid is generated for every feature built this way, so two features created
            ' one after another get different ids.
            FeatureId = Guid.NewGuid
            ' Every feature created here starts with this same name until it is renamed, so names
            ' can repeat while ids cannot.
            Me.Feature = "New Feature"
            ' This has to run before Rows.Add, so the row enters the table already holding the new
            ' ids and name. Table constraints are checked when a row is added, and at that point
            ' the row carries these values rather than the defaults.
            UpdateRow()  'Save object fields in object datarow
            ' Rows.Add throws if the row breaks a constraint, for example a duplicate primary key
            ' or a Nothing in a column that disallows nulls. In that case control jumps to the
            ' Catch and the second row is never added.
            MBuilder.MBuilderDataSet.MFeaturesTab.Rows.Add(Me.DataRow) 'Add the new row to the table
            ' This runs only after the first add has succeeded. If this add throws, the
            ' MFeaturesTab row stays in its table without a matching row here.
            MBuilder.MBuilderDataSet.MBuilderFeaturesTab.Rows.Add(Me.RRow) 'Add the new row to the table
        Catch ex As System.Exception
            ' The failure is only shown in a message box and the constructor still returns
            ' normally. The object keeps whatever state it reached; if the first NewRow failed,
            ' for instance, DataRow is still Nothing.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Wraps a feature that already has a data row. It creates no rows, assigns no new FeatureId or
    ''' name, and adds nothing to the data set; the values come in only through Load.
    ''' </summary>
    Public Sub New(ByVal Block As mBlock, ByVal DataRow As DataRow)
        Try
            ' Here the parameter is named Block, so MBlock needs no qualifier, while DataRow below
            ' still shadows the field of the same name.
            Me.MBlock = Block
            ' This has to precede Load, so the builder is set in case Load works through it.
            Me.MBuilder = Block.MBuilder
            ' The unqualified DataRow here is the parameter, not the field, because the parameter
            ' shadows the field inside this constructor.
            Load(DataRow)
        Catch ex As System.Exception
            ' As in the other constructor, an exception is shown only as a message box, and the
            ' object keeps whatever state it had reached when the exception was thrown.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
