' Holds the settings of one chart series and the working state used while it is drawn, as a
' partial class built on ChartSeriesReference. Almost every setting is a public backing field with
' a matching pass-through property, so reading or writing either one has the same effect, and
' nothing is checked or recalculated on assignment. A series is tied to a ChartArea, from which it
' takes the chart, both legends and, when newly created, the area id. One constructor wraps an
' existing data row and hands it to Load. The other creates a fresh series with new GUIDs and new
' rows, fills them through UpdateRow, and then adds them to the chart data set unless the series
' is a sub-series.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Bitmap
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports System.Windows.Controls
Imports System.Windows.Media.Animation
Imports System.Windows
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.Editing.Tables
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model.Resources
Imports Microsoft.VisualBasic.Collection
Imports MetaDataUtilities2
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Export

Partial Public Class ChartSeries
    Inherits ChartSeriesReference

    'Properties
    Public _AreaId As Guid
    ''' <summary>
    ''' Id of the owning chart area; the creating constructor copies it from ChartArea.AreaId, while
    ''' the row-based constructor does not assign it directly.
    ''' </summary>
    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property

    Public _Series As String
    ''' <summary>
    ''' Display text of the series; a series made by the creating constructor starts as "New Series"
    ''' before UpdateRow runs.
    ''' </summary>
    Public Property Series As String
        Get
            Return _Series
        End Get
        Set(value As String)
            _Series = value
        End Set
    End Property

    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public _ChartType As Chart.ChartType
    ''' <summary>
    ''' Enumeration-typed fields like this one start at the underlying value zero until something
    ''' assigns them, whichever enumeration member that happens to be.
    ''' </summary>
    Public Property ChartType As Chart.ChartType
        Get
            Return _ChartType
        End Get
        Set(value As Chart.ChartType)
            _ChartType = value
        End Set
    End Property

    'Data Table Properties
    Public _TableId As Guid
    ''' <summary>
    ''' Guid setting; like the other Guid fields here it is a value type, so it is never Nothing,
    ''' and it keeps its default until assigned.
    ''' </summary>
    Public Property TableId As Guid
        Get
            Return _TableId
        End Get
        Set(value As Guid)
            _TableId = value
        End Set
    End Property

    Public _PrimaryColumn As String
    ''' <summary>
    ''' The column settings from here to ActionColumn are plain strings that start as Nothing, so
    ''' code reading them must handle Nothing as well as an empty string.
    ''' </summary>
    Public Property PrimaryColumn As String
        Get
            Return _PrimaryColumn
        End Get
        Set(value As String)
            _PrimaryColumn = value
        End Set
    End Property

    Public _PrimaryColumn2 As String
    Public Property PrimaryColumn2 As String
        Get
            Return _PrimaryColumn2
        End Get
        Set(value As String)
            _PrimaryColumn2 = value
        End Set
    End Property

    Public _DependentColumn1 As String
    ''' <summary>
    ''' DependentColumn1 to DependentColumn3 are three independent strings; nothing here requires
    ''' them to be filled in order or to differ from each other.
    ''' </summary>
    Public Property DependentColumn1 As String
        Get
            Return _DependentColumn1
        End Get
        Set(value As String)
            _DependentColumn1 = value
        End Set
    End Property

    Public _DependentColumn2 As String
    Public Property DependentColumn2 As String
        Get
            Return _DependentColumn2
        End Get
        Set(value As String)
            _DependentColumn2 = value
        End Set
    End Property

    Public _DependentColumn3 As String
    Public Property DependentColumn3 As String
        Get
            Return _DependentColumn3
        End Get
        Set(value As String)
            _DependentColumn3 = value
        End Set
    End Property

    Public _AttributeColumn As String
    Public Property AttributeColumn As String
        Get
            Return _AttributeColumn
        End Get
        Set(value As String)
            _AttributeColumn = value
        End Set
    End Property

    Public _ActionColumn As String
    Public Property ActionColumn As String
        Get
            Return _ActionColumn
        End Get
        Set(value As String)
            _ActionColumn = value
        End Set
    End Property

    Public _IgnoreSize As Boolean
    ''' <summary>
    ''' Boolean settings such as this start as False until set.
    ''' </summary>
    Public Property IgnoreSize As Boolean
        Get
            Return _IgnoreSize
        End Get
        Set(value As Boolean)
            _IgnoreSize = value
        End Set
    End Property

    Public _BreakMaskA As String
    ''' <summary>
    ''' The A and B naming repeats across BreakMask, DisplayLegend, LegendMask, LegendFont,
    ''' LegendForeColor, MarkerByBreak and ColorByBreak; each half is stored separately, and no
    ''' member here keeps a pair consistent.
    ''' </summary>
    Public Property BreakMaskA As String
        Get
            Return _BreakMaskA
        End Get
        Set(value As String)
            _BreakMaskA = value
        End Set
    End Property

    Public _BreakMaskB As String
    Public Property BreakMaskB As String
        Get
            Return _BreakMaskB
        End Get
        Set(value As String)
            _BreakMaskB = value
        End Set
    End Property

    Public _SplitSeries As Chart.SplitSeriesType
    ''' <summary>
    ''' Stored as a Chart.SplitSeriesType value; ExtendedSplit and RepeatOnSplit below are separate
    ''' flags that setting this does not change.
    ''' </summary>
    Public Property SplitSeries As Chart.SplitSeriesType
        Get
            Return _SplitSeries
        End Get
        Set(value As Chart.SplitSeriesType)
            _SplitSeries = value
        End Set
    End Property

    Public _ExtendedSplit As Boolean
    Public Property ExtendedSplit As Boolean
        Get
            Return _ExtendedSplit
        End Get
        Set(value As Boolean)
            _ExtendedSplit = value
        End Set
    End Property

    Public _RepeatOnSplit As Boolean
    Public Property RepeatOnSplit As Boolean
        Get
            Return _RepeatOnSplit
        End Get
        Set(value As Boolean)
            _RepeatOnSplit = value
        End Set
    End Property

    Public _CategoryActive As Boolean
    ''' <summary>
    ''' The Category settings form their own group, with a separate mask, colour column, palette id,
    ''' legend text, fonts and colours, apart from the Legend settings further down.
    ''' </summary>
    Public Property CategoryActive As Boolean
        Get
            Return _CategoryActive
        End Get
        Set(value As Boolean)
            _CategoryActive = value
        End Set
    End Property

    Public _CategoryMask As String
    Public Property CategoryMask As String
        Get
            Return _CategoryMask
        End Get
        Set(value As String)
            _CategoryMask = value
        End Set
    End Property

    Public _CategoryColorColumn As String
    Public Property CategoryColorColumn As String
        Get
            Return _CategoryColorColumn
        End Get
        Set(value As String)
            _CategoryColorColumn = value
        End Set
    End Property

    Public _CategoryPaletteId As Guid
    ''' <summary>
    ''' Palette id for the category group, kept apart from PaletteId; ChartCategoryPalette further
    ''' down is a separate field that this setter does not update.
    ''' </summary>
    Public Property CategoryPaletteId As Guid
        Get
            Return _CategoryPaletteId
        End Get
        Set(value As Guid)
            _CategoryPaletteId = value
        End Set
    End Property

    Public _DisplayCategoryLegend As Boolean
    Public Property DisplayCategoryLegend As Boolean
        Get
            Return _DisplayCategoryLegend
        End Get
        Set(value As Boolean)
            _DisplayCategoryLegend = value
        End Set
    End Property

    Public _CategoryTitle As String
    Public Property CategoryTitle As String
        Get
            Return _CategoryTitle
        End Get
        Set(value As String)
            _CategoryTitle = value
        End Set
    End Property

    Public _CategoryTitleFont As Font
    ''' <summary>
    ''' Font fields hold references to System.Drawing.Font objects and start as Nothing; the setter
    ''' stores the caller's object, so the series and the caller share one font, and disposing it
    ''' elsewhere affects this series.
    ''' </summary>
    Public Property CategoryTitleFont As Font
        Get
            Return _CategoryTitleFont
        End Get
        Set(value As Font)
            _CategoryTitleFont = value
        End Set
    End Property

    Public _CategoryTitleForeColor As Color
    ''' <summary>
    ''' Colour fields are System.Drawing.Color structures, so assignment copies the value; a colour
    ''' that was never assigned is Color.Empty.
    ''' </summary>
    Public Property CategoryTitleForeColor As Color
        Get
            Return _CategoryTitleForeColor
        End Get
        Set(value As Color)
            _CategoryTitleForeColor = value
        End Set
    End Property

    Public _CategoryLegendMask As String
    Public Property CategoryLegendMask As String
        Get
            Return _CategoryLegendMask
        End Get
        Set(value As String)
            _CategoryLegendMask = value
        End Set
    End Property

    Public _CategoryLegendFont As Font
    Public Property CategoryLegendFont As Font
        Get
            Return _CategoryLegendFont
        End Get
        Set(value As Font)
            _CategoryLegendFont = value
        End Set
    End Property

    Public _CategoryLegendForeColor As Color
    Public Property CategoryLegendForeColor As Color
        Get
            Return _CategoryLegendForeColor
        End Get
        Set(value As Color)
            _CategoryLegendForeColor = value
        End Set
    End Property

    Public _CategoryType As Chart.ChartCategoryTypeDef
    Public Property CategoryType As Chart.ChartCategoryTypeDef
        Get
            Return _CategoryType
        End Get
        Set(value As Chart.ChartCategoryTypeDef)
            _CategoryType = value
        End Set
    End Property

    Public _CategoryMaxItems As Integer
    ''' <summary>
    ''' Integer setting that starts at 0; the setter accepts any value, negative ones included.
    ''' </summary>
    Public Property CategoryMaxItems As Integer
        Get
            Return _CategoryMaxItems
        End Get
        Set(value As Integer)
            _CategoryMaxItems = value
        End Set
    End Property

    'Legend Properties
    Public _ColorColumn As String
    ''' <summary>
    ''' Separate from CategoryColorColumn; the two colour-column strings are stored independently.
    ''' </summary>
    Public Property ColorColumn As String
        Get
            Return _ColorColumn
        End Get
        Set(value As String)
            _ColorColumn = value
        End Set
    End Property

    Public _LegendTitle As String
    Public Property LegendTitle As String
        Get
            Return _LegendTitle
        End Get
        Set(value As String)
            _LegendTitle = value
        End Set
    End Property

    Public _LegendTitleFont As Font
    Public Property LegendTitleFont As Font
        Get
            Return _LegendTitleFont
        End Get
        Set(value As Font)
            _LegendTitleFont = value
        End Set
    End Property

    Public _LegendTitleForeColor As Color
    Public Property LegendTitleForeColor As Color
        Get
            Return _LegendTitleForeColor
        End Get
        Set(value As Color)
            _LegendTitleForeColor = value
        End Set
    End Property

    Public _DisplayLegendA As Boolean
    ''' <summary>
    ''' Each DisplayLegend flag is stored alone; turning it on does not create or check the matching
    ''' mask, font or colour, which can still be Nothing or empty.
    ''' </summary>
    Public Property DisplayLegendA As Boolean
        Get
            Return _DisplayLegendA
        End Get
        Set(value As Boolean)
            _DisplayLegendA = value
        End Set
    End Property

    Public _LegendAMask As String
    Public Property LegendAMask As String
        Get
            Return _LegendAMask
        End Get
        Set(value As String)
            _LegendAMask = value
        End Set
    End Property

    Public _LegendAFont As Font
    Public Property LegendAFont As Font
        Get
            Return _LegendAFont
        End Get
        Set(value As Font)
            _LegendAFont = value
        End Set
    End Property

    Public _LegendAForeColor As Color
    Public Property LegendAForeColor As Color
        Get
            Return _LegendAForeColor
        End Get
        Set(value As Color)
            _LegendAForeColor = value
        End Set
    End Property

    Public _DisplayLegendB As Boolean
    Public Property DisplayLegendB As Boolean
        Get
            Return _DisplayLegendB
        End Get
        Set(value As Boolean)
            _DisplayLegendB = value
        End Set
    End Property

    Public _LegendBMask As String
    Public Property LegendBMask As String
        Get
            Return _LegendBMask
        End Get
        Set(value As String)
            _LegendBMask = value
        End Set
    End Property

    Public _LegendBFont As Font
    Public Property LegendBFont As Font
        Get
            Return _LegendBFont
        End Get
        Set(value As Font)
            _LegendBFont = value
        End Set
    End Property

    Public _LegendBForeColor As Color
    Public Property LegendBForeColor As Color
        Get
            Return _LegendBForeColor
        End Get
        Set(value As Color)
            _LegendBForeColor = value
        End Set
    End Property

    Public _DisplayInfo As Boolean
    ''' <summary>
    ''' DisplayInfo and the Info text, font and colour below are independent; Info stays Nothing
    ''' until assigned even when DisplayInfo is True.
    ''' </summary>
    Public Property DisplayInfo As Boolean
        Get
            Return _DisplayInfo
        End Get
        Set(value As Boolean)
            _DisplayInfo = value
        End Set
    End Property

    Public _Info As String
    Public Property Info As String
        Get
            Return _Info
        End Get
        Set(value As String)
            _Info = value
        End Set
    End Property

    Public _InfoFont As Font
    Public Property InfoFont As Font
        Get
            Return _InfoFont
        End Get
        Set(value As Font)
            _InfoFont = value
        End Set
    End Property

    Public _InfoForeColor As Color
    Public Property InfoForeColor As Color
        Get
            Return _InfoForeColor
        End Get
        Set(value As Color)
            _InfoForeColor = value
        End Set
    End Property

    'Display Properties
    Public _DisplayData As Boolean
    ''' <summary>
    ''' The Display flags from here on are plain switches with no side effects when set.
    ''' </summary>
    Public Property DisplayData As Boolean
        Get
            Return _DisplayData
        End Get
        Set(value As Boolean)
            _DisplayData = value
        End Set
    End Property

    Public _DisplayLabels As Boolean
    Public Property DisplayLabels As Boolean
        Get
            Return _DisplayLabels
        End Get
        Set(value As Boolean)
            _DisplayLabels = value
        End Set
    End Property

    Public _LabelMask As String
    Public Property LabelMask As String
        Get
            Return _LabelMask
        End Get
        Set(value As String)
            _LabelMask = value
        End Set
    End Property

    Public _LabelFont As Font
    Public Property LabelFont As Font
        Get
            Return _LabelFont
        End Get
        Set(value As Font)
            _LabelFont = value
        End Set
    End Property

    Public _LabelForeColor As Color
    Public Property LabelForeColor As Color
        Get
            Return _LabelForeColor
        End Get
        Set(value As Color)
            _LabelForeColor = value
        End Set
    End Property

    Public _LabelAnchor As Chart.LabelAnchor
    ''' <summary>
    ''' LabelAnchor and LabelPosition use two different Chart enumerations and are stored
    ''' separately.
    ''' </summary>
    Public Property LabelAnchor As Chart.LabelAnchor
        Get
            Return _LabelAnchor
        End Get
        Set(value As Chart.LabelAnchor)
            _LabelAnchor = value
        End Set
    End Property

    Public _LabelPosition As Chart.Position
    Public Property LabelPosition As Chart.Position
        Get
            Return _LabelPosition
        End Get
        Set(value As Chart.Position)
            _LabelPosition = value
        End Set
    End Property

    Public _LabelOffset As Single
    ''' <summary>
    ''' LabelOffset and LabelAngle are Single values starting at 0; no range is enforced, so
    ''' negative or very large numbers are stored unchanged.
    ''' </summary>
    Public Property LabelOffset As Single
        Get
            Return _LabelOffset
        End Get
        Set(value As Single)
            _LabelOffset = value
        End Set
    End Property

    Public _LabelAngle As Single
    Public Property LabelAngle As Single
        Get
            Return _LabelAngle
        End Get
        Set(value As Single)
            _LabelAngle = value
        End Set
    End Property

    Public _Marker As String
    ''' <summary>
    ''' Marker settings are strings; MarkerByBreakA and MarkerByBreakB below are separate flags and
    ''' do not alter this text.
    ''' </summary>
    Public Property Marker As String
        Get
            Return _Marker
        End Get
        Set(value As String)
            _Marker = value
        End Set
    End Property

    Public _MarkerByBreakA As Boolean
    Public Property MarkerByBreakA As Boolean
        Get
            Return _MarkerByBreakA
        End Get
        Set(value As Boolean)
            _MarkerByBreakA = value
        End Set
    End Property

    Public _MarkerByBreakB As Boolean
    Public Property MarkerByBreakB As Boolean
        Get
            Return _MarkerByBreakB
        End Get
        Set(value As Boolean)
            _MarkerByBreakB = value
        End Set
    End Property

    Public _PointColor As Color
    Public Property PointColor As Color
        Get
            Return _PointColor
        End Get
        Set(value As Color)
            _PointColor = value
        End Set
    End Property

    Public _PointSize As Single
    ''' <summary>
    ''' Single size setting starting at 0; like the other size and width fields, it accepts any
    ''' value without a bounds check.
    ''' </summary>
    Public Property PointSize As Single
        Get
            Return _PointSize
        End Get
        Set(value As Single)
            _PointSize = value
        End Set
    End Property

    Public _LineColor As Color
    Public Property LineColor As Color
        Get
            Return _LineColor
        End Get
        Set(value As Color)
            _LineColor = value
        End Set
    End Property

    Public _LineWidth As Single
    Public Property LineWidth As Single
        Get
            Return _LineWidth
        End Get
        Set(value As Single)
            _LineWidth = value
        End Set
    End Property

    Public _FillColor As Color
    Public Property FillColor As Color
        Get
            Return _FillColor
        End Get
        Set(value As Color)
            _FillColor = value
        End Set
    End Property

    Public _EnableOutline As Boolean
    ''' <summary>
    ''' The outline colour and width below are stored whether or not EnableOutline is True.
    ''' </summary>
    Public Property EnableOutline As Boolean
        Get
            Return _EnableOutline
        End Get
        Set(value As Boolean)
            _EnableOutline = value
        End Set
    End Property

    Public _OutlineColor As Color
    Public Property OutlineColor As Color
        Get
            Return _OutlineColor
        End Get
        Set(value As Color)
            _OutlineColor = value
        End Set
    End Property

    Public _OutlineWidth As Single
    Public Property OutlineWidth As Single
        Get
            Return _OutlineWidth
        End Get
        Set(value As Single)
            _OutlineWidth = value
        End Set
    End Property

    Public _ColorByBreakA As Boolean
    Public Property ColorByBreakA As Boolean
        Get
            Return _ColorByBreakA
        End Get
        Set(value As Boolean)
            _ColorByBreakA = value
        End Set
    End Property

    Public _ColorByBreakB As Boolean
    Public Property ColorByBreakB As Boolean
        Get
            Return _ColorByBreakB
        End Get
        Set(value As Boolean)
            _ColorByBreakB = value
        End Set
    End Property

    Public _PaletteId As Guid
    ''' <summary>
    ''' Palette id of the main series colours; the ChartPalette field further down is a separate
    ''' object that this setter does not update.
    ''' </summary>
    Public Property PaletteId As Guid
        Get
            Return _PaletteId
        End Get
        Set(value As Guid)
            _PaletteId = value
        End Set
    End Property

    Public _DisplayLimits As Boolean
    Public Property DisplayLimits As Boolean
        Get
            Return _DisplayLimits
        End Get
        Set(value As Boolean)
            _DisplayLimits = value
        End Set
    End Property

    Public _FilterOn As Boolean
    ''' <summary>
    ''' FilterOn and the four minimum and maximum bounds are independent Double fields that all
    ''' start at 0; a minimum set above its maximum is not rejected here.
    ''' </summary>
    Public Property FilterOn As Boolean
        Get
            Return _FilterOn
        End Get
        Set(value As Boolean)
            _FilterOn = value
        End Set
    End Property

    Public _FilterPrimaryValueMin As Double
    Public Property FilterPrimaryValueMin As Double
        Get
            Return _FilterPrimaryValueMin
        End Get
        Set(value As Double)
            _FilterPrimaryValueMin = value
        End Set
    End Property

    Public _FilterPrimaryValueMax As Double
    Public Property FilterPrimaryValueMax As Double
        Get
            Return _FilterPrimaryValueMax
        End Get
        Set(value As Double)
            _FilterPrimaryValueMax = value
        End Set
    End Property

    Public _FilterDependentValueMin As Double
    Public Property FilterDependentValueMin As Double
        Get
            Return _FilterDependentValueMin
        End Get
        Set(value As Double)
            _FilterDependentValueMin = value
        End Set
    End Property

    Public _FilterDependentValueMax As Double
    Public Property FilterDependentValueMax As Double
        Get
            Return _FilterDependentValueMax
        End Get
        Set(value As Double)
            _FilterDependentValueMax = value
        End Set
    End Property

    Public _NormalDistribution As Boolean
    ''' <summary>
    ''' The NormalDistribution flag and its line colour, width and title are stored independently,
    ''' and the title stays Nothing until assigned.
    ''' </summary>
    Public Property NormalDistribution As Boolean
        Get
            Return _NormalDistribution
        End Get
        Set(value As Boolean)
            _NormalDistribution = value
        End Set
    End Property

    Public _NormalDistributionLineColor As Color
    Public Property NormalDistributionLineColor As Color
        Get
            Return _NormalDistributionLineColor
        End Get
        Set(value As Color)
            _NormalDistributionLineColor = value
        End Set
    End Property

    Public _NormalDistributionLineWidth As Single
    Public Property NormalDistributionLineWidth As Single
        Get
            Return _NormalDistributionLineWidth
        End Get
        Set(value As Single)
            _NormalDistributionLineWidth = value
        End Set
    End Property

    Public _NormalDistributionTitle As String
    Public Property NormalDistributionTitle As String
        Get
            Return _NormalDistributionTitle
        End Get
        Set(value As String)
            _NormalDistributionTitle = value
        End Set
    End Property

    Public _MovingAverage As Boolean
    ''' <summary>
    ''' The MovingAverage settings are a self-contained group; MovingAveragePoints is an Integer
    ''' starting at 0 and is not checked against any point count when set.
    ''' </summary>
    Public Property MovingAverage As Boolean
        Get
            Return _MovingAverage
        End Get
        Set(value As Boolean)
            _MovingAverage = value
        End Set
    End Property

    Public _MovingAveragePoints As Integer
    Public Property MovingAveragePoints As Integer
        Get
            Return _MovingAveragePoints
        End Get
        Set(value As Integer)
            _MovingAveragePoints = value
        End Set
    End Property

    Public _MovingAverageFactor As Single
    ''' <summary>
    ''' Single factor starting at 0, accepted without a range check.
    ''' </summary>
    Public Property MovingAverageFactor As Single
        Get
            Return _MovingAverageFactor
        End Get
        Set(value As Single)
            _MovingAverageFactor = value
        End Set
    End Property

    Public _MovingAverageMarker As String
    Public Property MovingAverageMarker As String
        Get
            Return _MovingAverageMarker
        End Get
        Set(value As String)
            _MovingAverageMarker = value
        End Set
    End Property

    Public _MovingAveragePointColor As Color
    Public Property MovingAveragePointColor As Color
        Get
            Return _MovingAveragePointColor
        End Get
        Set(value As Color)
            _MovingAveragePointColor = value
        End Set
    End Property

    Public _MovingAveragePointSize As Single
    Public Property MovingAveragePointSize As Single
        Get
            Return _MovingAveragePointSize
        End Get
        Set(value As Single)
            _MovingAveragePointSize = value
        End Set
    End Property

    Public _MovingAverageDisplayLines As Boolean
    ''' <summary>
    ''' The line settings below are stored whether or not this flag is True.
    ''' </summary>
    Public Property MovingAverageDisplayLines As Boolean
        Get
            Return _MovingAverageDisplayLines
        End Get
        Set(value As Boolean)
            _MovingAverageDisplayLines = value
        End Set
    End Property

    Public _MovingAverageLineColor As Color
    Public Property MovingAverageLineColor As Color
        Get
            Return _MovingAverageLineColor
        End Get
        Set(value As Color)
            _MovingAverageLineColor = value
        End Set
    End Property

    Public _MovingAverageLineWidth As Single
    Public Property MovingAverageLineWidth As Single
        Get
            Return _MovingAverageLineWidth
        End Get
        Set(value As Single)
            _MovingAverageLineWidth = value
        End Set
    End Property

    Public _MovingAverageFillColor As Color
    Public Property MovingAverageFillColor As Color
        Get
            Return _MovingAverageFillColor
        End Get
        Set(value As Color)
            _MovingAverageFillColor = value
        End Set
    End Property

    Public _MovingAverageTitle As String
    Public Property MovingAverageTitle As String
        Get
            Return _MovingAverageTitle
        End Get
        Set(value As String)
            _MovingAverageTitle = value
        End Set
    End Property

    Public _Regression As Boolean
    ''' <summary>
    ''' The Regression flag and its line colour, width and title are separate fields with no link to
    ''' the MovingAverage or NormalDistribution groups.
    ''' </summary>
    Public Property Regression As Boolean
        Get
            Return _Regression
        End Get
        Set(value As Boolean)
            _Regression = value
        End Set
    End Property

    Public _RegressionLineColor As Color
    Public Property RegressionLineColor As Color
        Get
            Return _RegressionLineColor
        End Get
        Set(value As Color)
            _RegressionLineColor = value
        End Set
    End Property

    Public _RegressionLineWidth As Single
    Public Property RegressionLineWidth As Single
        Get
            Return _RegressionLineWidth
        End Get
        Set(value As Single)
            _RegressionLineWidth = value
        End Set
    End Property

    Public _RegressionLineTitle As String
    Public Property RegressionLineTitle As String
        Get
            Return _RegressionLineTitle
        End Get
        Set(value As String)
            _RegressionLineTitle = value
        End Set
    End Property

    Public _MaxIncrement As Boolean
    ''' <summary>
    ''' MaxIncrement is a flag; the threshold MaxIncrementValue is a separate Single starting at 0,
    ''' with its own marker, colour and size.
    ''' </summary>
    Public Property MaxIncrement As Boolean
        Get
            Return _MaxIncrement
        End Get
        Set(value As Boolean)
            _MaxIncrement = value
        End Set
    End Property

    Public _MaxIncrementValue As Single
    Public Property MaxIncrementValue As Single
        Get
            Return _MaxIncrementValue
        End Get
        Set(value As Single)
            _MaxIncrementValue = value
        End Set
    End Property

    Public _MaxIncrementMarker As String
    Public Property MaxIncrementMarker As String
        Get
            Return _MaxIncrementMarker
        End Get
        Set(value As String)
            _MaxIncrementMarker = value
        End Set
    End Property

    Public _MaxIncrementPointColor As Color
    Public Property MaxIncrementPointColor As Color
        Get
            Return _MaxIncrementPointColor
        End Get
        Set(value As Color)
            _MaxIncrementPointColor = value
        End Set
    End Property

    Public _MaxIncrementPointSize As Single
    Public Property MaxIncrementPointSize As Single
        Get
            Return _MaxIncrementPointSize
        End Get
        Set(value As Single)
            _MaxIncrementPointSize = value
        End Set
    End Property

    'Structures
    Public XAxis As ChartAxis
    ''' <summary>
    ''' XAxis and YAxis are ChartAxis fields that the constructors do not create, so they stay
    ''' Nothing until assigned.
    ''' </summary>
    Public YAxis As ChartAxis
    ''' <summary>
    ''' The two scale values are Doubles starting at 0, with no property wrappers, unlike the
    ''' settings above.
    ''' </summary>
    Public PrimaryValueScale As Double
    Public DependentValueScale As Double

    ''' <summary>
    ''' These drawing flags are set to False explicitly, which is also the default for a Boolean.
    ''' </summary>
    Public DrawXAxis As Boolean = False
    Public DrawYAxis As Boolean = False
    Public DrawGrid As Boolean = False

    ''' <summary>
    ''' Three sets of X and Y bounds follow: the plain Min and Max set, the Value set and the Zoom
    ''' set. All are Doubles starting at 0, and nothing in this class copies one set into another.
    ''' </summary>
    Public XMin As Double
    Public XMax As Double
    Public YMin As Double
    Public YMax As Double

    'Use Value
    Public XMinValue As Double
    ''' <summary>
    ''' Part of the Value set of bounds; it is separate from XMax and XMaxZoom.
    ''' </summary>
    Public XMaxValue As Double
    Public YMinValue As Double
    Public YMaxValue As Double

    'Zoom
    Public XMinZoom As Double
    ''' <summary>
    ''' Part of the Zoom set of bounds; it starts at 0 like the others.
    ''' </summary>
    Public XMaxZoom As Double
    Public YMinZoom As Double
    Public YMaxZoom As Double

    ''' <summary>
    ''' The series data row: the caller's row in the row-based constructor, or a new row of the
    ''' series table in the creating constructor, which for a sub-series belongs to a cloned table.
    ''' </summary>
    Public DataRow As DataRow
    ''' <summary>
    ''' Owning area, set first in both parameterised constructors, because every later step there
    ''' reads the chart and legends through it.
    ''' </summary>
    Public ChartArea As ChartArea
    ''' <summary>
    ''' The three lists are created by field initializers before any constructor body runs, so they
    ''' are empty rather than Nothing, even in the parameterless constructor or after a constructor
    ''' fails part-way.
    ''' </summary>
    Public ChartCategories As New List(Of ChartCategory)
    Public ChartLimits As New List(Of ChartLimit)
    Public ChartPointListLists As New List(Of ChartPointListList)
    ''' <summary>
    ''' Palette objects kept apart from the PaletteId and CategoryPaletteId Guids; neither
    ''' constructor assigns them.
    ''' </summary>
    Public ChartPalette As ChartPalette
    Public ChartCategoryPalette As ChartPalette

    ''' <summary>
    ''' Both legend fields are read from the owning area by the parameterised constructors rather
    ''' than built for each series.
    ''' </summary>
    Public Legend As LegendUtilities.Legend
    Public LegendColor As LegendUtilities.Legend

    Public DB As DB
    ''' <summary>
    ''' DTab and DRow are separate from the DataRow field and are not assigned by the constructors.
    ''' </summary>
    Public DTab As DataTable
    Public DRow As DataRow
    ''' <summary>
    ''' These status flags all start as False.
    ''' </summary>
    Public HasData As Boolean = False
    Public HasSubSeries As Boolean = False
    ''' <summary>
    ''' This field is not set by the creating constructor, because that constructor's parameter of
    ''' the same name hides it, so the field stays False there.
    ''' </summary>
    Public SubSeries As Boolean = False
    Public g As System.Drawing.Graphics
    Public r As Rect = New System.Windows.Rect
    ''' <summary>
    ''' Single scale values starting at 0; the constructors leave them unset.
    ''' </summary>
    Public XScale As Single
    Public YScale As Single

    ''' <summary>
    ''' Runs only the field initializers; ChartArea, the chart, DataRow and both legends stay
    ''' Nothing, so any code that reads through them needs a series built with one of the other
    ''' constructors.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps an existing series row for an area. It sets the area, chart, legends and shared
    ''' members first, then stores the row and passes it to Load, so those members are already in
    ''' place when Load is called.
    ''' </summary>
    Public Sub New(ChartArea As ChartArea, DataRow As DataRow)

        ' Any exception, including the null reference raised on reading ChartArea.Chart when
        ' ChartArea is Nothing, is shown in a message box and swallowed, so the caller still gets
        ' an object in which the remaining steps did not run.
        Try

            Me.ChartArea = ChartArea
            ' Must come before the DB assignment below, which reads the chart set here.
            Chart = ChartArea.Chart

            Me.Legend = Me.ChartArea.Legend
            Me.LegendColor = Me.ChartArea.LegendColor

            DB = Chart.DB

            ' The field is assigned before Load is called, so the row stays on the series even if
            ' Load throws.
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Creates a new series for the area. It sets the ids and name, makes one series row and one
    ''' reference row, fills them through UpdateRow, and adds them to the chart data set unless the
    ''' SubSeries parameter is True.
    ''' </summary>
    Public Sub New(ChartArea As ChartArea, Optional SubSeries As Boolean = False)

        ' As in the other constructor, a failure at any step is reported in a message box and
        ' swallowed, leaving the object partly set up.
        Try

            Me.ChartArea = ChartArea
            Chart = Me.ChartArea.Chart

            Me.Legend = Me.ChartArea.Legend
            Me.LegendColor = Me.ChartArea.LegendColor

            ' Only this constructor copies the area id; the row-based one does not.
            AreaId = Me.ChartArea.AreaId

            ' SeriesId and ChartSeriesId each get their own GUID from separate NewGuid calls.
            SeriesId = System.Guid.NewGuid

            Series = "New Series"

            ChartSeriesId = System.Guid.NewGuid

            ' For a sub-series, Clone copies only the schema of each table, so NewRow returns a
            ' row of a new, empty table that never belongs to the chart data set. An ordinary
            ' series takes its rows from the data set's own tables. Either way, the rows start
            ' detached.
            If SubSeries Then
                DataRow = Chart.ChartDataSet.ChartSeriesDataTab.Clone.NewRow
                RRow = Chart.ChartDataSet.ChartSeriesReferencesDataTab.Clone.NewRow
            Else
                DataRow = Chart.ChartDataSet.ChartSeriesDataTab.NewRow
                RRow = Chart.ChartDataSet.ChartSeriesReferencesDataTab.NewRow
            End If

            ' Runs after the ids, name and area id are set and while both rows are still detached,
            ' before either is added to a table.
            UpdateRow()

            ' Only ordinary series rows are added. Rows.Add attaches each row to its table and can
            ' throw if the table's constraints reject it. If the reference row is rejected, the
            ' series row added just before stays in its table, and the Catch reports the error.
            If Not SubSeries Then

                Chart.ChartDataSet.ChartSeriesDataTab.Rows.Add(DataRow)
                Chart.ChartDataSet.ChartSeriesReferencesDataTab.Rows.Add(RRow)

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Telerik FixedContentEditor for writing fixed-document content; neither constructor assigns
    ''' it, so it is Nothing until set.
    ''' </summary>
    Public PDFEditor As Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor
    ''' <summary>
    ''' Declared after the constructors, but like every field initializer it runs before any
    ''' constructor body, so each instance starts with an empty list.
    ''' </summary>
    Public UserCoordinateList As New List(Of PointF)
    ''' <summary>
    ''' Starts at OverlayToolType.None for every instance, whichever constructor is used.
    ''' </summary>
    Public OverlayTool As Chart.OverlayToolType = Chart.OverlayToolType.None

End Class
