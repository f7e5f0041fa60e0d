' Holds one chart definition and renders it. The constructor builds a ChartDataSet and calls Load,
' which fills the properties from the chart row and flattens each block's areas, shapes and tables
' into this class's lists. LoadData then runs each active ChartTable's SQL into DSet, and
' AssignData hands the data to the series and flags the areas that got rows. Screen, Image, Print
' and Pdf set the shared drawing state (g or PDFEditor, r, the image scales and DrawMode) and call
' Draw. Draw lays the areas out in a grid, calls Initiate for the shared axis ranges, and draws
' through helpers that branch on DrawMode. Option Compare Text makes every string comparison and
' InStr here case-insensitive, including the anchor and setup tests.
Option Compare Text
Imports Strings = Utilities.Strings
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model.Common
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports System.IO

''' <summary>
''' Properties are read from and written back to DataRow. The drawing fields below hold state that
''' Draw and the text, image and PDF helpers share. Lengths in layout and margins are millimetres,
''' multiplied by XImageScale or YImageScale to get device units.
''' </summary>
Public Class Chart
    ''' <summary>
    ''' Used by AnchorPoint and DrawImage to pick a corner, edge midpoint or centre of a rectangle.
    ''' AnchorPoint treats None the same as BottomLeft.
    ''' </summary>
    Public Enum Anchor
        None
        BottomLeft
        MiddleLeft
        TopLeft
        BottomCenter
        MiddleCenter
        TopCenter
        BottomRight
        MiddleRight
        TopRight
    End Enum

    Public Enum AxisDirection
        X
        Y
    End Enum

    Public Enum ChartCategoryTypeDef
        Undefined
        Individual
        RangeEqualIntervals
        RangeEqualCount
        Automatic = 10
    End Enum

    Public Enum ChartType
        Line
        Scatter
        ScatterLine
        StepLine
        Shape
        ShapeDiff
        Atterberg
        Bars
        ''' <summary>
        ''' The explicit 15 starts a separate numbering run, so DependentValueOnly is 16.
        ''' </summary>
        PrimaryValueOnly = 15
        DependentValueOnly
    End Enum

    ''' <summary>
    ''' The values are Screen 0, PrintPreview 10, Print 11 and PDF 20. The text and image helpers
    ''' only test for PDF versus anything else. Draw also tests Print and PrintPreview to decide
    ''' whether page margins apply. Print() sets PrintPreview, and only the Print value triggers the
    ''' 5 mm origin shift in Draw.
    ''' </summary>
    Public Enum DrawModeDef
        Screen
        PrintPreview = 10
        Print
        PDF = 20
    End Enum

    ''' <summary>
    ''' Consumed by LabelAnchorPoint, which moves a point onto one edge of a rectangle or leaves it
    ''' unchanged for None and Point.
    ''' </summary>
    Public Enum LabelAnchor
        None
        Point
        Left
        Top
        Right
        Bottom
    End Enum

    ''' <summary>
    ''' Zoom on both the chart and one area makes Initiate take that area's range instead of the
    ''' union of all areas when axes are aligned.
    ''' </summary>
    Public Enum OverlayToolType
        None
        Zoom
        User = 10
    End Enum

    ''' <summary>
    ''' Same member order as Anchor, but used by DrawTextPosition to say which corner or edge of the
    ''' text box sits on the given point.
    ''' </summary>
    Public Enum Position
        None
        BottomLeft
        MiddleLeft
        TopLeft
        BottomCenter
        MiddleCenter
        TopCenter
        BottomRight
        MiddleRight
        TopRight
    End Enum

    Public Enum ShapeType
        None
        Line = 10
        Rectangle = 20
    End Enum

    Public Enum SplitSeriesType
        NoSplit
        SplitIntoSeries
        SplitIntoAreas
    End Enum

    ''' <summary>
    ''' Draw maps these to a grid. Auto uses Columns (or one column when Columns is 0), Horizontal
    ''' puts every area in one row, Vertical puts every area in one column, and Fixed uses Columns
    ''' with a row height based on all areas.
    ''' </summary>
    Public Enum StackDirectionType
        Auto
        Horizontal
        Vertical
        Fixed = 10
    End Enum

    ''' <summary>
    ''' Each property below only wraps the public underscore field of the same name, with no
    ''' validation. Load fills them from the chart row, and UpdateRow writes them back.
    ''' </summary>
    Public _DBFormat As String
    Public Property DBFormat() As String
        Get
            Return _DBFormat
        End Get
        Set(ByVal value As String)
            _DBFormat = value
        End Set
    End Property

    Public _ChartId As Guid
    Public Property ChartId() As Guid
        Get
            Return _ChartId
        End Get
        Set(ByVal value As Guid)
            _ChartId = value
        End Set
    End Property

    Public _Sequence As Integer
    Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property

    ''' <summary>
    ''' Load reads this from the ChartName column and UpdateRow writes it to the Chart column. It is
    ''' also the fallback text for Title and is what Copy appends " Copy" to.
    ''' </summary>
    Public _Chart As String
    Property dd() As String
        Get
            Return _Chart
        End Get
        Set(ByVal value As String)
            _Chart = value
        End Set
    End Property

    ''' <summary>
    ''' Load defaults a null Title to dd, and Draw falls back to dd again when drawing the title.
    ''' </summary>
    Public _Title As String
    Property Title() As String
        Get
            Return _Title
        End Get
        Set(ByVal value As String)
            _Title = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in the row as an attribute string produced by SetFont and parsed by GetFont.
    ''' </summary>
    Public _TitleFont As Font
    Property TitleFont() As Font
        Get
            Return _TitleFont
        End Get
        Set(ByVal value As Font)
            _TitleFont = value
        End Set
    End Property

    ''' <summary>
    ''' Colours are stored as ARGB integers via ToArgb and restored with Color.FromArgb.
    ''' </summary>
    Public _TitleForeColor As Color
    Property TitleForeColor() As Color
        Get
            Return _TitleForeColor
        End Get
        Set(ByVal value As Color)
            _TitleForeColor = value
        End Set
    End Property

    Public _DisplayTitle As Boolean
    Property DisplayTitle() As Boolean
        Get
            Return _DisplayTitle
        End Get
        Set(ByVal value As Boolean)
            _DisplayTitle = value
        End Set
    End Property

    Public _Description As String
    Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public _PageSizeId As Guid
    Property PageSizeId() As Guid
        Get
            Return _PageSizeId
        End Get
        Set(ByVal value As Guid)
            _PageSizeId = value
        End Set
    End Property

    ''' <summary>
    ''' Chart-level padding in millimetres. Draw applies it inside the page size's margins, so it
    ''' shrinks ri further after rm has been computed.
    ''' </summary>
    Public _Margin As Padding
    Property Margin() As Padding
        Get
            Return _Margin
        End Get
        Set(ByVal value As Padding)
            _Margin = value
        End Set
    End Property

    ''' <summary>
    ''' Draw skips the background fill when this is white.
    ''' </summary>
    Public _FillColor As Color
    Property FillColor() As Color
        Get
            Return _FillColor
        End Get
        Set(ByVal value As Color)
            _FillColor = value
        End Set
    End Property

    ''' <summary>
    ''' The outline is drawn only outside Screen mode. In PDF mode it is drawn only through
    ''' DrawRect, which Draw calls just for a non-white fill.
    ''' </summary>
    Public _EnableOutline As Boolean
    Property EnableOutline() As Boolean
        Get
            Return _EnableOutline
        End Get
        Set(ByVal value As Boolean)
            _EnableOutline = value
        End Set
    End Property

    Public _OutlineColor As Color
    Property OutlineColor() As Color
        Get
            Return _OutlineColor
        End Get
        Set(ByVal value As Color)
            _OutlineColor = value
        End Set
    End Property

    ''' <summary>
    ''' Width in millimetres. Draw multiplies it by XImageScale for the GDI+ pen, and DrawRect
    ''' multiplies it by 0.75 for the PDF stroke. Load defaults it to 0.3.
    ''' </summary>
    Public _OutlineWidth As Single
    Property OutlineWidth() As Single
        Get
            Return _OutlineWidth
        End Get
        Set(ByVal value As Single)
            _OutlineWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Load defaults this to Vertical when the column is null. ApplyDefault resets it to Auto.
    ''' </summary>
    Public _StackDirection As StackDirectionType
    Property StackDirection() As StackDirectionType
        Get
            Return _StackDirection
        End Get
        Set(ByVal value As StackDirectionType)
            _StackDirection = value
        End Set
    End Property

    ''' <summary>
    ''' Rows per page. A positive value makes Draw split the grid over several pages, while 0 keeps
    ''' everything on one page.
    ''' </summary>
    Public _Rows As Integer
    Property Rows() As Integer
        Get
            Return _Rows
        End Get
        Set(ByVal value As Integer)
            _Rows = value
        End Set
    End Property

    ''' <summary>
    ''' Column count for the Auto and Fixed stack directions. In Auto mode it is capped at the
    ''' number of areas and at 200.
    ''' </summary>
    Public _Columns As Integer
    Property Columns() As Integer
        Get
            Return _Columns
        End Get
        Set(ByVal value As Integer)
            _Columns = value
        End Set
    End Property

    ''' <summary>
    ''' When set, Draw gives every area in a grid column the same left and right edge, and Initiate
    ''' gives every area the same X range. AlignYAxes does the same for rows and the Y range.
    ''' </summary>
    Public _AlignXAxes As Boolean
    Property AlignXAxes() As Boolean
        Get
            Return _AlignXAxes
        End Get
        Set(ByVal value As Boolean)
            _AlignXAxes = value
        End Set
    End Property

    Public _AlignYAxes As Boolean
    Property AlignYAxes() As Boolean
        Get
            Return _AlignYAxes
        End Get
        Set(ByVal value As Boolean)
            _AlignYAxes = value
        End Set
    End Property

    Public _DisplayData As Boolean
    Property DisplayData() As Boolean
        Get
            Return _DisplayData
        End Get
        Set(ByVal value As Boolean)
            _DisplayData = value
        End Set
    End Property

    Public _DisplayLegends As Boolean
    Property DisplayLegends() As Boolean
        Get
            Return _DisplayLegends
        End Get
        Set(ByVal value As Boolean)
            _DisplayLegends = value
        End Set
    End Property

    Public _LegendWidth As Single
    Property LegendWidth() As Single
        Get
            Return _LegendWidth
        End Get
        Set(ByVal value As Single)
            _LegendWidth = value
        End Set
    End Property

    Public _DisplayLabels As Boolean
    Property DisplayLabels() As Boolean
        Get
            Return _DisplayLabels
        End Get
        Set(ByVal value As Boolean)
            _DisplayLabels = value
        End Set
    End Property

    Public _DisplayLimits As Boolean
    Property DisplayLimits() As Boolean
        Get
            Return _DisplayLimits
        End Get
        Set(ByVal value As Boolean)
            _DisplayLimits = value
        End Set
    End Property

    ''' <summary>
    ''' Gates more than shapes. In Draw it also turns on page and chart margins in Screen mode and
    ''' enables drawing of the logos and ChartShapes.
    ''' </summary>
    Public _DisplayShapes As Boolean
    Property DisplayShapes() As Boolean
        Get
            Return _DisplayShapes
        End Get
        Set(ByVal value As Boolean)
            _DisplayShapes = value
        End Set
    End Property

    Public _DisplayLogo As Boolean
    Property DisplayLogo() As Boolean
        Get
            Return _DisplayLogo
        End Get
        Set(ByVal value As Boolean)
            _DisplayLogo = value
        End Set
    End Property

    Public _LogoAnchor As Anchor
    Property LogoAnchor() As Anchor
        Get
            Return _LogoAnchor
        End Get
        Set(ByVal value As Anchor)
            _LogoAnchor = value
        End Set
    End Property

    ''' <summary>
    ''' Offsets in millimetres from the LogoAnchor point of rm. DrawImage adds LogoX to the right
    ''' and subtracts LogoY, so a positive LogoY moves the logo up.
    ''' </summary>
    Public _LogoX As Single
    Property LogoX() As Single
        Get
            Return _LogoX
        End Get
        Set(ByVal value As Single)
            _LogoX = value
        End Set
    End Property

    Public _LogoY As Single
    Property LogoY() As Single
        Get
            Return _LogoY
        End Get
        Set(ByVal value As Single)
            _LogoY = value
        End Set
    End Property

    ''' <summary>
    ''' Rotation in degrees applied about the logo's placement point.
    ''' </summary>
    Public _LogoAngle As Single
    Property LogoAngle() As Single
        Get
            Return _LogoAngle
        End Get
        Set(ByVal value As Single)
            _LogoAngle = value
        End Set
    End Property

    ''' <summary>
    ''' A negative width or height tells DrawImage to derive that side from the image's aspect
    ''' ratio. Load's -999 default for both makes DrawImage use a tenth of the image's pixel size.
    ''' </summary>
    Public _LogoWidth As Single
    Property LogoWidth() As Single
        Get
            Return _LogoWidth
        End Get
        Set(ByVal value As Single)
            _LogoWidth = value
        End Set
    End Property

    Public _LogoHeight As Single
    Property LogoHeight() As Single
        Get
            Return _LogoHeight
        End Get
        Set(ByVal value As Single)
            _LogoHeight = value
        End Set
    End Property

    Public _IsPublic As Boolean
    Property IsPublic() As Boolean
        Get
            Return _IsPublic
        End Get
        Set(ByVal value As Boolean)
            _IsPublic = value
        End Set
    End Property

    Public _DBId As Guid
    Property DBId() As Guid
        Get
            Return _DBId
        End Get
        Set(ByVal value As Guid)
            _DBId = value
        End Set
    End Property

    Public _Connect As String
    Property Connect() As String
        Get
            Return _Connect
        End Get
        Set(ByVal value As String)
            _Connect = value
        End Set
    End Property

    Public _AutoLoad As Boolean
    Property AutoLoad() As Boolean
        Get
            Return _AutoLoad
        End Get
        Set(ByVal value As Boolean)
            _AutoLoad = value
        End Set
    End Property

    Public _AutoLoadInterval As Integer
    Property AutoLoadInterval() As Integer
        Get
            Return _AutoLoadInterval
        End Get
        Set(ByVal value As Integer)
            _AutoLoadInterval = value
        End Set
    End Property

    Public metaDB As MetaDataUtilities2.metaDB
    ''' <summary>
    ''' Load always refills this with nine entries (indexes 1 to 9) built from the chart row.
    ''' UpdateRow writes them back, and LoadData substitutes them into SQL.
    ''' </summary>
    Public Parameters As New List(Of MetaDataUtilities2.metaParameter)
    Public Sys As SystemUtilities2.sysDefinition
    ''' <summary>
    ''' Copied from Sys.Setup. TextSetup uses it to pick a setup-specific variant of each drawn
    ''' text, and an empty value leaves text unchanged.
    ''' </summary>
    Public Setup As String

    ''' <summary>
    ''' The chart row, its child ChartBlocks rows, and the page size, palette and logo tables all
    ''' come from this data set. DataRow is the first chart row in it.
    ''' </summary>
    Public ChartDataSet As ChartDataSet
    Public DataRow As DataRow
    ''' <summary>
    ''' ChartAreas, ChartTables and ChartShapes are flat lists gathered from all blocks in Load, so
    ''' they share objects with each block's own lists.
    ''' </summary>
    Public ChartBlocks As New List(Of ChartBlock)
    Public ChartAreas As New List(Of ChartArea)
    Public ChartTables As New List(Of ChartTable)
    Public ChartShapes As New List(Of ChartShape)
    Public ChartPageSizes As New List(Of ChartPageSize)
    ''' <summary>
    ''' Chosen by SetPaperSize from ChartPageSizes by PageSizeId. It supplies page margins, the page
    ''' size for Pdf, and an optional second logo.
    ''' </summary>
    Public ChartPageSize As ChartPageSize
    Public ChartPalettes As New List(Of ChartPalette)
    Public LogoImage As Drawing.Image

    Public DBList As List(Of MetaDataUtilities2.DB)
    Public DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Connection string taken from the DB passed to LoadData and used for every query in that
    ''' call.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Query results, one table per ChartTable, named by the table's TableId string. LoadData
    ''' replaces the whole set on each call.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' Combined axis ranges over the visible areas, computed by Initiate and pushed to the areas
    ''' when axes are aligned.
    ''' </summary>
    Public XMin, XMax, XMaxLength, YMin, YMax, YMaxLength As Double

    ''' <summary>
    ''' The GDI+ surface all non-PDF drawing goes to. Screen points it at a metafile, while Image
    ''' and Print use the caller's graphics.
    ''' </summary>
    Public g As Drawing.Graphics
    ''' <summary>
    ''' r is the whole target rectangle, rm is r inside the page size's margins, and ri is rm inside
    ''' the page size's chart margin and this chart's Margin. All are in device units.
    ''' </summary>
    Public r, rm, ri As New Windows.Rect

    ''' <summary>
    ''' Device units per millimetre, which is DPI divided by 25.4. At 96 DPI this is about 3.78. Pdf
    ''' sets both to 1 because the PDF editor's matrix already converts millimetres.
    ''' </summary>
    Public XImageScale, YImageScale As Single
    Public DrawMode As DrawModeDef
    Public AutoGrid As Boolean = True

    ''' <summary>
    ''' Created by Pdf. DrawLine, DrawPath, FillPolygon, DrawRegion, DrawRect, PushClip and PopClip
    ''' use PDFEditor without checking DrawMode, so they only work after Pdf has set it.
    ''' </summary>
    Public PDFDocument As RadFixedDocument
    Public PDFEditor As FixedContentEditor

    ''' <summary>
    ''' Page is the page being drawn. Draw recomputes the layout only when Page is 0 or 1, and Page
    ''' 0 draws every area regardless of the page it was assigned. Pages is the page count from the
    ''' last layout.
    ''' </summary>
    Public Page As Integer
    Public Pages As Integer
    ''' <summary>
    ''' Layout cursor for Draw. cLeft0 and cTop0 are the grid origin, and cLeft0 is also where the
    ''' title starts.
    ''' </summary>
    Private cLeft0, cLeft, cTop0, cTop As Single

    Public OverlayTool As ChartUtilities2.Chart.OverlayToolType = OverlayToolType.None
    ''' <summary>
    ''' Creates a chart with a new row. It assigns a fresh ChartId and the name "New Chart", copies
    ''' all property values into the row with UpdateRow, and then adds the row to ChartsDataTab. Any
    ''' exception is only shown in a message box.
    ''' </summary>
    Sub New()
        Try
            DataRow = ChartDataSet.ChartsDataTab.NewRow
            ChartId = Guid.NewGuid()
            dd = "New Chart"
            ChartDataSet.ChartsDataTab.NewRow()
            UpdateRow()
            ChartDataSet.ChartsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a stored chart by id. A Nothing Sys exits at once and leaves the object mostly empty.
    ''' When CombiChart is set, the data set is built with Sys.ConnectChart as the second connection
    ''' instead of Sys.ConnectSystem. Only the first chart row is loaded.
    ''' </summary>
    Sub New(Sys As SystemUtilities2.sysDefinition, ChartId As Guid, Optional CombiChart As Boolean = False)
        Try
            If IsNothing(Sys) Then Exit Sub
            Me.Sys = Sys
            Setup = Sys.Setup
            Me.ChartId = ChartId

            If CombiChart Then
                ChartDataSet = New ChartDataSet(Sys.ConnectSystem, Sys.ConnectChart, ChartId)
            Else
                ChartDataSet = New ChartDataSet(Sys.ConnectSystem, Sys.ConnectSystem, ChartId)
            End If
            ' A missing table or zero rows shows an error box and leaves the properties at their
            ' defaults.
            If Not IsNothing(ChartDataSet.ChartsDataTab) AndAlso ChartDataSet.ChartsDataTab.Rows.Count > 0 Then
                DataRow = ChartDataSet.ChartsDataTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading chart")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Re-reads the first row of the existing ChartDataSet without querying again. It therefore
    ''' reverts in-memory property changes that were not written with UpdateRow, and it needs
    ''' ChartDataSet to be set.
    ''' </summary>
    Public Sub Reload()
        Try
            If Not IsNothing(ChartDataSet.ChartsDataTab) AndAlso ChartDataSet.ChartsDataTab.Rows.Count > 0 Then
                DataRow = ChartDataSet.ChartsDataTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading chart")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Fills every property from the row, falling back through Strings.nz when a column is null. It
    ''' then rebuilds the parameter list, the flattened block lists, the page sizes (followed by the
    ''' page size selection), the palettes and the logo. Exceptions stop loading at the failing step
    ''' and are shown in a message box, so later lists stay cleared or stale.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim Errmsg As String = ""
        Try
            DBFormat = CStr(Strings.nz(DataRow("DBFormat"), ""))
            ChartId = CType(Strings.nz(DataRow("ChartId"), Guid.Empty), Guid)
            Sequence = CType(Strings.nz(DataRow("Sequence"), -999), Integer)
            dd = CStr(Strings.nz(DataRow("ChartName"), ""))
            ' Must follow the dd assignment because a null Title defaults to the name just read.
            Title = CStr(Strings.nz(DataRow("Title"), dd))
            TitleFont = GetFont(CStr(Strings.nz(DataRow("TitleFont"), "")))
            ' Colours are ARGB integers. A null colour column gives blue, while FillColor defaults
            ' to white.
            TitleForeColor = Color.FromArgb(CInt(Strings.nz(DataRow("TitleForeColor"), Drawing.Color.Blue.ToArgb)))
            DisplayTitle = CBool(Strings.nz(DataRow("DisplayTitle"), False))
            Description = CStr(Strings.nz(DataRow("Description"), ""))
            PageSizeId = CType(Strings.nz(DataRow("PageSizeId"), Guid.Empty), Guid)
            Margin = GetPadding(CStr(Strings.nz(DataRow("Margin"), "")))
            FillColor = Color.FromArgb(CInt(Strings.nz(DataRow("FillColor"), Drawing.Color.White.ToArgb)))
            EnableOutline = CBool(Strings.nz(DataRow("EnableOutline"), False))
            OutlineColor = Color.FromArgb(CInt(Strings.nz(DataRow("OutlineColor"), Drawing.Color.Blue.ToArgb)))
            OutlineWidth = CSng(Strings.nz(DataRow("OutlineWidth"), 0.3))
            StackDirection = CType(Strings.nz(DataRow("StackDirection"), ChartUtilities2.Chart.StackDirectionType.Vertical), ChartUtilities2.Chart.StackDirectionType)
            Rows = CType(Strings.nz(DataRow("Rows"), 0), Integer)
            Columns = CType(Strings.nz(DataRow("Columns"), 0), Integer)
            AlignXAxes = CBool(Strings.nz(DataRow("AlignXAxes"), False))
            AlignYAxes = CBool(Strings.nz(DataRow("AlignYAxes"), False))
            DisplayData = CBool(Strings.nz(DataRow("DisplayData"), True))
            DisplayLegends = CBool(Strings.nz(DataRow("DisplayLegends"), False))
            LegendWidth = CSng(Strings.nz(DataRow("LegendWidth"), 60))
            DisplayLabels = CBool(Strings.nz(DataRow("DisplayLabels"), False))
            DisplayLimits = CBool(Strings.nz(DataRow("DisplayLimits"), False))
            DisplayShapes = CBool(Strings.nz(DataRow("DisplayShapes"), False))
            DisplayLogo = CBool(Strings.nz(DataRow("DisplayLogo"), False))
            LogoAnchor = CType(Strings.nz(DataRow("LogoAnchor"), ChartUtilities2.Chart.Anchor.TopLeft), ChartUtilities2.Chart.Anchor)
            ' -999 is the fallback for the logo geometry. In DrawImage, negative width and height
            ' select the automatic size.
            LogoX = CSng(Strings.nz(DataRow("LogoX"), -999))
            LogoY = CSng(Strings.nz(DataRow("LogoY"), -999))
            LogoAngle = CSng(Strings.nz(DataRow("LogoAngle"), -999))
            LogoWidth = CSng(Strings.nz(DataRow("LogoWidth"), -999))
            LogoHeight = CSng(Strings.nz(DataRow("LogoHeight"), -999))
            IsPublic = CBool(Strings.nz(DataRow("IsPublic"), False))
            DBId = CType(Strings.nz(DataRow("DBId"), Guid.Empty), Guid)
            Connect = CStr(Strings.nz(DataRow("Connect"), ""))
            AutoLoad = CBool(Strings.nz(DataRow("AutoLoad"), False))
            AutoLoadInterval = CType(Strings.nz(DataRow("AutoLoadInterval"), -999), Integer)
            Parameters.Clear()
            ' Builds exactly nine parameters, each constructed from the same row with its index 1
            ' to 9.
            For i = 1 To 9
                Parameters.Add(New MetaDataUtilities2.metaParameter(DataRow, i))
            Next
            ChartBlocks.Clear()
            ChartAreas.Clear()
            ChartShapes.Clear()
            ChartTables.Clear()
            ' Each child row of the ChartBlocks relation becomes a ChartBlock built with this
            ' chart as parent. The block's areas and shapes are appended in block order.
            For Each ChildRow As DataRow In DataRow.GetChildRows("ChartBlocks")
                Dim ChartBlock As New ChartBlock(Me, ChildRow)
                ChartBlocks.Add(ChartBlock)
                For Each ChartArea As ChartArea In ChartBlock.ChartAreas
                    ChartAreas.Add(ChartArea)
                Next
                For Each ChartShape As ChartShape In ChartBlock.ChartShapes
                    ChartShapes.Add(ChartShape)
                Next
                ' Before the first block's tables are added, a ChartTable with an empty string
                ' argument is inserted. Once any block exists, ChartTables therefore holds this
                ' entry at index 0, and it is added only once because the count is then above
                ' zero.
                If ChartTables.Count = 0 Then
                    ChartTables.Add(New ChartTable(ChartBlock, ""))
                End If
                For Each ChartTable As ChartTable In ChartBlock.ChartTables
                    ChartTables.Add(ChartTable)
                Next
            Next
            ChartPageSizes.Clear()
            For Each PageSizeRow As DataRow In ChartDataSet.ChartPageSizesDataTab.Rows
                ChartPageSizes.Add(New ChartPageSize(Me, PageSizeRow))
            Next
            ' Must come after both PageSizeId and ChartPageSizes are filled, because it looks the
            ' id up in that list.
            SetPaperSize()

            ChartPalettes.Clear()
            For Each PaletteRow As DataRow In ChartDataSet.ChartPalettesDataTab.Rows
                ChartPalettes.Add(New ChartPalette(Me, PaletteRow))
            Next
            ' Each logo row with a non-null image overwrites LogoImage, so the last such row wins.
            ' Invalid base64 throws a FormatException that lands in this method's catch.
            For Each LogoRow As DataRow In Me.ChartDataSet.LogoDataTab.Rows
                If Not IsDBNull(LogoRow("LogoImage")) Then
                    LogoImage = ImageFromBase64String(CStr(LogoRow("LogoImage")))
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the page size matching PageSizeId using the predicate from FindByPageSizeId. When none
    ''' matches, a default-constructed ChartPageSize is used, so ChartPageSize is not Nothing after
    ''' a normal return.
    ''' </summary>
    Public Sub SetPaperSize()
        Try
            ChartPageSize = ChartPageSizes.Find(ChartPageSize.FindByPageSizeId(PageSizeId))
            If IsNothing(ChartPageSize) Then ChartPageSize = New ChartPageSize
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Decodes the base64 text to bytes and builds a GDI+ image from them. Malformed text or
    ''' non-image bytes throw to the caller, and the declared return type is Object.
    ''' </summary>
    Function ImageFromBase64String(base64 As String)
        Using ms As New MemoryStream(Convert.FromBase64String(base64))
            Dim yourImage As Drawing.Image = Drawing.Image.FromStream(ms)
            ms.Close()
            Return yourImage
        End Using
    End Function

    ''' <summary>
    ''' The reverse of Load: writes every property into DataRow, passing values through Strings.nulv
    ''' with the same fallbacks Load uses. Colours are written as ARGB integers, the font and margin
    ''' as attribute strings, and each parameter writes its own columns.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("DBFormat") = Strings.nulv(DBFormat, "")
            DataRow.Item("ChartId") = Strings.nulv(ChartId, Guid.Empty)
            DataRow.Item("Sequence") = Strings.nulv(Sequence, -999)
            DataRow.Item("Chart") = Strings.nulv(dd, "")
            DataRow.Item("Title") = Strings.nulv(Title, "")
            DataRow.Item("TitleFont") = SetFont(TitleFont)
            DataRow.Item("TitleForeColor") = TitleForeColor.ToArgb
            DataRow.Item("DisplayTitle") = DisplayTitle
            DataRow.Item("Description") = Strings.nulv(Description, "")
            DataRow.Item("PageSizeId") = Strings.nulv(PageSizeId, Guid.Empty)
            DataRow.Item("Margin") = SetPadding(Margin)
            DataRow.Item("FillColor") = FillColor.ToArgb
            DataRow.Item("EnableOutline") = EnableOutline
            DataRow.Item("OutlineColor") = OutlineColor.ToArgb
            DataRow.Item("OutlineWidth") = Strings.nulv(OutlineWidth, -999)
            DataRow.Item("StackDirection") = StackDirection
            DataRow.Item("Rows") = Strings.nulv(Rows, -999)
            DataRow.Item("Columns") = Strings.nulv(Columns, -999)
            DataRow.Item("AlignXAxes") = AlignXAxes
            DataRow.Item("AlignYAxes") = AlignYAxes
            DataRow.Item("DisplayData") = DisplayData
            DataRow.Item("DisplayLegends") = DisplayLegends
            DataRow.Item("LegendWidth") = Strings.nulv(LegendWidth, -999)
            DataRow.Item("DisplayLabels") = DisplayLabels
            DataRow.Item("DisplayLimits") = DisplayLimits
            DataRow.Item("DisplayShapes") = DisplayShapes
            DataRow.Item("DisplayLogo") = DisplayLogo
            DataRow.Item("LogoAnchor") = Strings.nulv(LogoAnchor, "")
            DataRow.Item("LogoX") = Strings.nulv(LogoX, -999)
            DataRow.Item("LogoY") = Strings.nulv(LogoY, -999)
            DataRow.Item("LogoAngle") = Strings.nulv(LogoAngle, -999)
            DataRow.Item("LogoWidth") = Strings.nulv(LogoWidth, -999)
            DataRow.Item("LogoHeight") = Strings.nulv(LogoHeight, -999)
            DataRow.Item("IsPublic") = IsPublic
            DataRow.Item("DBId") = Strings.nulv(DBId, Guid.Empty)
            DataRow.Item("Connect") = Strings.nulv(Connect, "")
            DataRow.Item("AutoLoad") = AutoLoad
            DataRow.Item("AutoLoadInterval") = Strings.nulv(AutoLoadInterval, -999)
            For Each metaParameter As MetaDataUtilities2.metaParameter In Parameters
                metaParameter.Update(DataRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies values from a row into the chart parameters whose name matches a column of that row's
    ''' table. Null becomes "". Single and Double go through Str, which always uses a period and
    ''' adds a leading space for non-negative numbers, so 2.5 becomes " 2.5". A Guid is wrapped in
    ''' braces, and everything else is converted with ToString.
    ''' </summary>
    Public Sub LoadParameters(DRow As DataRow)
        Dim DTab As DataTable
        Try
            If IsNothing(DRow) Then Exit Sub
            DTab = DRow.Table
            For Each metaParameter As MetaDataUtilities2.metaParameter In Parameters
                ' An empty parameter name or a name not present as a column leaves that
                ' parameter's value unchanged.
                If metaParameter.Parameter <> "" AndAlso DTab.Columns.Contains(metaParameter.Parameter) Then
                    metaParameter.Value = Strings.nz(DRow(metaParameter.Parameter), "")
                    If TypeOf metaParameter.Value Is Single Then
                        metaParameter.Value = Str(metaParameter.Value)
                    ElseIf TypeOf metaParameter.Value Is Double Then
                        metaParameter.Value = Str(metaParameter.Value)
                    ElseIf TypeOf metaParameter.Value Is Guid Then
                        metaParameter.Value = CStr("{" & metaParameter.Value.ToString & "}")
                    Else
                        metaParameter.Value = metaParameter.Value.ToString
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new chart with the parameterless constructor and copies every column of this
    ''' chart's row into its row. It then sets a fresh ChartId and appends " Copy" to dd on the
    ''' copy's properties; the row only receives those two values on the copy's next UpdateRow.
    ''' Returns Nothing after showing the error if anything throws.
    ''' </summary>
    Public Function Copy() As Chart
        Dim Errmsg As String = ""
        Try
            Copy = New Chart
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.ChartId = Guid.NewGuid
            Copy.dd = Copy.dd & " Copy"
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString())
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses DataRow.Delete, so the removal only reaches storage on the next Save. A row that was
    ''' only added and never saved is dropped from the table outright.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow must run first so property changes reach the row before ChartDataSet.Save. Unlike
    ''' most methods here, nothing is caught, so failures propagate to the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        ChartDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Runs each active table's SQL with only the chart parameters substituted, and adds the result
    ''' to a fresh DSet under the table's TableId. Tables with empty SQL are skipped, as are later
    ''' tables whose TableId is already loaded, so the first table with a given id wins.
    ''' </summary>
    Public Sub LoadData(DB As MetaDataUtilities2.DB)
        Dim Errmsg As String = ""
        Dim SQL As String
        Dim DTab As DataTable
        Try
            Me.DB = DB
            ConnectData = DB.Connect
            DSet = New DataSet
            For Each ChartTable As ChartTable In ChartTables
                If ChartTable.Active AndAlso ChartTable.SQL <> "" AndAlso Not DSet.Tables.Contains(ChartTable.TableId.ToString) Then
                    SQL = DBUtilities.dbMisc.GetSQL(ConnectData, ChartTable.SQL)
                    MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, SQL, Parameters, False)
                    ' Keeps the final SQL on the table so the text actually executed can be
                    ' inspected later.
                    ChartTable.SQLParsed = SQL
                    DTab = New DBUtilities.dbTable(ConnectData, SQL, ChartTable.TableId.ToString, False, False, Errmsg, Nothing).DataTable
                    ' Drops the Wkt and Geom columns from the result before the table is added to
                    ' DSet.
                    If DTab.Columns.Contains("Wkt") Then DTab.Columns.Remove("Wkt")
                    If DTab.Columns.Contains("Geom") Then DTab.Columns.Remove("Geom")
                    DSet.Tables.Add(DTab)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the single parent row in a list so the list overload does the work. A Nothing row is
    ''' still added to the list as an entry.
    ''' </summary>
    Public Sub LoadData(DB As MetaDataUtilities2.DB, DRow As DataRow)
        Try
            Dim PRows As New List(Of DataRow)
            PRows.Add(DRow)
            LoadData(DB, PRows)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads each active table filtered by one or more parent rows. The WHERE and HAVING clauses
    ''' are split out of the SQL, and each row's values and the chart parameters are substituted
    ''' into them. Only fully substituted clauses are kept, joined with "or", and put back into the
    ''' SQL. With an empty row list, only the chart parameters are substituted into the whole
    ''' statement.
    ''' </summary>
    Public Sub LoadData(DB As MetaDataUtilities2.DB, PRows As List(Of DataRow))
        Dim DTab As DataTable, Sql As String
        Dim Where, Having, Errmsg As String
        Where = ""
        Having = ""
        Errmsg = ""
        Try
            If IsNothing(DB) Then Exit Sub
            Me.DB = DB
            ConnectData = DB.Connect
            DSet = New DataSet
            For Each ChartTable As ChartTable In ChartTables
                If ChartTable.Active AndAlso ChartTable.SQL <> "" AndAlso Not DSet.Tables.Contains(ChartTable.TableId.ToString) Then
                    Where = ""
                    Having = ""
                    Sql = DBUtilities.dbMisc.GetSQL(ConnectData, ChartTable.SQL)
                    If PRows.Count > 0 Then
                        Dim SQLHandler = New SQLUtilities.SQLHandler(ConnectData, Sql)
                        Dim cWhere As String = SQLHandler.WhereString
                        Dim cHaving As String = SQLHandler.HavingString
                        For Each PRow As DataRow In PRows
                            Dim iWhere As String
                            Dim iHaving As String
                            ' A clause that still contains "@" or "&" after both substitutions is
                            ' treated as unresolved and left out. If substitution gives "Id = 5"
                            ' for one row and "Id = 7" for another, Where becomes "(Id = 5) or (Id
                            ' = 7)". A clause already present in the text is not added again.
                            If cWhere <> "" Then
                                iWhere = cWhere
                                ' Row values are substituted first, with "Is Null" passed for null
                                ' values, and the chart parameters are substituted afterwards to
                                ' fill what the row did not supply.
                                MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, iWhere, PRow, False, "Is Null")
                                MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, iWhere, Parameters, False)
                                If InStr(iWhere, "@") = 0 And InStr(iWhere, "&") = 0 Then
                                    If Where = "" Then
                                        Where = "(" & iWhere & ")"
                                    ElseIf InStr(Where, iWhere) = 0 Then
                                        Where = Where & " or " & "(" & iWhere & ")"
                                    End If
                                End If
                            End If

                            If cHaving <> "" Then
                                iHaving = cHaving
                                MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, iHaving, PRow, False, "Is Null")
                                MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, iHaving, Parameters, False)
                                If InStr(iHaving, "@") = 0 And InStr(iHaving, "&") = 0 Then
                                    If Having = "" Then
                                        Having = "(" & iHaving & ")"
                                    ElseIf InStr(Having, iHaving) = 0 Then
                                        Having = Having & " or " & "(" & iHaving & ")"
                                    End If
                                End If
                            End If
                        Next
                        ' When the query has a WHERE clause but no row produced a complete one,
                        ' the table is skipped entirely rather than loaded unfiltered.
                        If cWhere <> "" And Where = "" Then
                            Continue For
                        Else
                            SQLHandler.WhereString = Where
                            SQLHandler.HavingString = Having
                            Sql = SQLHandler.ToString
                        End If
                    Else
                        MetaDataUtilities2.metaMisc.ParameterSubstitute(ConnectData, Sql, Parameters, False)
                    End If
                    ' Every statement, filtered or not, passes through ParameterClear before it is
                    ' stored and executed.
                    MetaDataUtilities2.metaMisc.ParameterClear(Sql)

                    ChartTable.SQLParsed = Sql
                    DTab = New DBUtilities.dbTable(ConnectData, Sql, ChartTable.TableId.ToString, False, False, Errmsg, Nothing).DataTable
                    ' A failed query yields no table. Nothing is added for it, and the error text
                    ' stays in Errmsg.
                    If Not IsNothing(DTab) Then
                        If DTab.Columns.Contains("Wkt") Then DTab.Columns.Remove("Wkt")
                        If DTab.Columns.Contains("Geom") Then DTab.Columns.Remove("Geom")
                        DSet.Tables.Add(DTab)
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Re-distributes loaded data to the series. Sub-areas are first removed from ChartAreas, and
    ''' then each area, in Sequence order, loses its sub-series, has its visible series assigned
    ''' data in Sequence order, and gets HasData set when any visible series ended with rows. Draw
    ''' and AreaCount depend on the HasData and DTab values set here.
    ''' </summary>
    Public Sub AssignData()
        Dim ChartSeriesList As List(Of ChartSeries)
        Dim Series As ChartSeries
        Try
' Removing from a List inside For Each invalidates the enumerator, so the loop restarts from the
' top after every removal until no sub-area remains.
Start:  For Each ChartArea As ChartArea In ChartAreas
            If ChartArea.SubArea Then
                ChartAreas.Remove(ChartArea)
                GoTo Start
            End If
        Next
        ' The areas are walked from a copy of the list, so changes to ChartAreas during assignment
        ' do not break the loop.
        Dim TheseChartAreas As New List(Of ChartArea)
        For Each ChartArea As ChartArea In ChartAreas
            TheseChartAreas.Add(ChartArea)
        Next
        For Each ChartArea As ChartArea In From ChartAreas In TheseChartAreas Order By ChartAreas.Sequence
            ChartArea.HasData = False
SeriesStart:
            For Each Series In ChartArea.ChartSeries
                If Series.SubSeries Then
                    ChartArea.ChartSeries.Remove(Series)
                    GoTo SeriesStart
                End If
            Next

            If ChartArea.Visible Then
                ChartSeriesList = New List(Of ChartSeries)
                ' Series are assigned from a sorted snapshot, so Series.AssignData may change the
                ' area's ChartSeries list without invalidating this loop.
                For Each Series In (From ChartSeries In ChartArea.ChartSeries Order By ChartSeries.Sequence)
                    ChartSeriesList.Add(Series)
                Next
                For Each Series In (From ChartSeries In ChartSeriesList Order By ChartSeries.Sequence)
                    Series.AssignData()
                Next
                ' HasData is computed from the live series list after assignment, so series
                ' present at that point count as well.
                For Each Series In ChartArea.ChartSeries
                    If Series.Visible Then
                        If Not IsNothing(Series.DTab) AndAlso Series.DTab.Rows.Count > 0 Then
                            ChartArea.HasData = True
                        End If
                    End If
                Next
            End If
        Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Records the chart into an EMF+ metafile tied to the caller's device context and returns it.
    ''' Width or height above 32000 is replaced by 1000 in the stored r. Any exception returns
    ''' Nothing without a message.
    ''' </summary>
    Public Function Screen(g As Drawing.Graphics, r As Windows.Rect) As Drawing.Imaging.Metafile
        Screen = Nothing
        Try
            ' Device units per millimetre, for example 96 DPI / 25.4 = 3.78. Every millimetre
            ' constant in Draw is multiplied by this.
            Me.XImageScale = CSng(g.DpiX / 25.4)
            Me.YImageScale = CSng(g.DpiY / 25.4)
            Me.r = r
            If Me.r.Width > 32000 Then Me.r.Width = 1000
            If Me.r.Height > 32000 Then Me.r.Height = 1000
            Dim ghDC As IntPtr = g.GetHdc
            Dim rf As RectangleF
            rf.X = CSng(r.X)
            rf.Y = CSng(r.Y)
            rf.Width = CSng(r.Width)
            rf.Height = CSng(r.Height)
            Dim Metafile As New Drawing.Imaging.Metafile(ghDC, rf, Drawing.Imaging.MetafileFrameUnit.Pixel, Drawing.Imaging.EmfType.EmfPlusOnly)
            ' Me.g is redirected to the metafile, so everything Draw and the helpers render is
            ' recorded there rather than on the caller's surface.
            Me.g = Drawing.Graphics.FromImage(Metafile)
            Me.g.PageUnit = GraphicsUnit.Pixel
            Me.g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            Me.g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Me.g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Me.DrawMode = DrawModeDef.Screen

            Draw()
            Screen = Metafile
            ' Disposing the metafile's graphics ends the recording, which must happen before the
            ' caller plays the metafile back.
            Me.g.Dispose()

        Catch ex As Exception
            Screen = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Draws straight onto the caller's graphics in Screen mode and then disposes that graphics, so
    ''' the caller must not use it afterwards. Exceptions are swallowed silently.
    ''' </summary>
    Public Sub Image(ByRef g As Drawing.Graphics, r As Windows.Rect)
        Try
            Me.XImageScale = CSng(g.DpiX / 25.4)
            Me.YImageScale = CSng(g.DpiY / 25.4)
            Me.r = r
            If Me.r.Width > 32000 Then Me.r.Width = 1000
            If Me.r.Height > 32000 Then Me.r.Height = 1000
            Dim rf As RectangleF
            rf.X = CSng(r.X)
            rf.Y = CSng(r.Y)
            rf.Width = CSng(r.Width)
            rf.Height = CSng(r.Height)
            Me.g = g
            Me.g.PageUnit = GraphicsUnit.Pixel
            Me.g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            Me.g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Me.g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Me.DrawMode = DrawModeDef.Screen

            Draw()
            Me.g.Dispose()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new PDF document with one page per value of Page from 1 to Pages. The page
    ''' rectangle is in millimetres, with a 210 by 297 default when there is no page size. Pages
    ''' comes from an earlier layout, because the loop bound is read once at the start, so Draw must
    ''' have run beforehand or no pages are added.
    ''' </summary>
    Public Sub Pdf()
        Try
            XImageScale = 1
            YImageScale = 1
            DrawMode = DrawModeDef.PDF
            r.X = 0
            r.Y = 0
            If IsNothing(ChartPageSize) Then
                r.Width = 210
                r.Height = 297
            Else
                r.Width = ChartPageSize.PageWidth
                r.Height = ChartPageSize.PageHeight
            End If
            PDFDocument = New RadFixedDocument()
            ' The loop variable is the Page field itself. Draw uses it to redo the layout on page
            ' 1 and to pick the areas assigned to each page.
            For Page = 1 To Pages
                Dim PDFPage As RadFixedPage = PDFDocument.Pages.AddPage()
                ' Page size in device-independent units of 1/96 inch, so 210 mm becomes 210 × 96 /
                ' 25.4 ≈ 793.7.
                PDFPage.Size = New Windows.Size(r.Width * 96 / 25.4, r.Height * 96 / 25.4)
                PDFEditor = New FixedContentEditor(PDFPage)
                Dim Matrix As Windows.Media.Matrix = PDFEditor.Position.Matrix
                ' The factor equals 96 / 25.4. It scales the editor so that all later drawing
                ' coordinates are millimetres, which is why both image scales are 1 here.
                Matrix.ScalePrepend(3.7795275590551185, 3.7795275590551185)
                PDFEditor.Position = New MatrixPosition(Matrix)
                Draw()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws onto a printer or preview graphics in PrintPreview mode. The caller's width and height
    ''' are treated as millimetres and multiplied by the image scales, while X and Y are used as
    ''' given. The graphics is disposed at the end.
    ''' </summary>
    Public Sub Print(ByVal g As Drawing.Graphics, ByVal r As Windows.Rect)
        Try
            Me.g = g
            Me.XImageScale = CSng(g.DpiX / 25.4)
            Me.YImageScale = CSng(g.DpiY / 25.4)
            Me.r = r
            If Me.r.Width > 32000 Then Me.r.Width = 1000
            If Me.r.Height > 32000 Then Me.r.Height = 1000
            Me.r.Width = Me.r.Width * XImageScale
            Me.r.Height = Me.r.Height * YImageScale
            Me.g.PageUnit = GraphicsUnit.Pixel
            Me.g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            Me.g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            Me.g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Me.DrawMode = DrawModeDef.PrintPreview

            Draw()
            Me.g.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Sub GetPages()

    End Sub
    ''' <summary>
    ''' Lays out and draws the chart. When Page is 0 or 1 it computes rm and ri, paints the
    ''' background and outline, and arranges visible areas with data into a grid of columns, rows
    ''' and pages. It then aligns axes if requested and calls Initiate. Every call draws the title,
    ''' the areas belonging to Page (all areas when Page is 0), and optionally the logos and shapes.
    ''' </summary>
    Public Sub Draw()
        Dim Areas, cMaxColumns, cMaxRows As Integer
        Dim cRow, cColumn, cPages As Integer
        Dim RowHeight As Single
        Dim ColWidth As Single
        ' Per-column left and right edges and per-row top and bottom edges, filled from index 1
        ' during layout and used for axis alignment.
        Dim ColLeft(201) As Integer
        Dim ColRight(201) As Integer
        Dim RowTop(201) As Integer
        Dim RowBottom(201) As Integer

        Try
            If Page <= 1 Then
                ' Page and chart margins apply when printing or when DisplayShapes is on.
                ' Otherwise rm and ri are the whole target rectangle.
                If DrawMode = DrawModeDef.Print Or DrawMode = DrawModeDef.PrintPreview Or DisplayShapes Then
                    If DrawMode = DrawModeDef.Print Then
                        ' In Print mode the origin is moved back by 5 mm, scaled to device units,
                        ' before the margins are applied.
                        Me.r.X = Me.r.X - 5 * Me.XImageScale
                        Me.r.Y = Me.r.Y - 5 * Me.XImageScale
                    End If
                    Me.rm = Me.r 'm er margins
                    Me.ri = Me.r 'i er indre del inkl charts titel
                    If Not IsNothing(ChartPageSize) Then
                        ' A Rect width or height cannot be set negative, so a margin larger than
                        ' the target throws. The empty catch then keeps the previous value for
                        ' that rectangle.
                        Try
                            ' For example, with XImageScale 3.78 and a 10 mm left page margin,
                            ' rm.X = r.X + 37.8.
                            Me.rm.X = Me.r.X + ChartPageSize.Margin.Left * Me.XImageScale
                            Me.rm.Y = Me.r.Y + ChartPageSize.Margin.Top * Me.YImageScale
                            Me.rm.Width = Me.r.Width - ChartPageSize.Margin.Horizontal * Me.XImageScale
                            Me.rm.Height = Me.r.Height - ChartPageSize.Margin.Vertical * Me.YImageScale
                        Catch ex As Exception
                        End Try

                        Try
                            Me.ri.X = Me.rm.X + ChartPageSize.MarginChart.Left * Me.XImageScale
                            Me.ri.Y = Me.rm.Y + ChartPageSize.MarginChart.Top * Me.YImageScale
                            Me.ri.Width = Me.rm.Width - ChartPageSize.MarginChart.Horizontal * Me.XImageScale
                            Me.ri.Height = Me.rm.Height - ChartPageSize.MarginChart.Vertical * Me.YImageScale
                        Catch ex As Exception
                        End Try
                    End If
                    Try
                        Me.ri.X = Me.ri.X + Me.Margin.Left * Me.XImageScale
                        Me.ri.Y = Me.ri.Y + Me.Margin.Top * Me.YImageScale
                        Me.ri.Width = Me.ri.Width - Me.Margin.Horizontal * Me.XImageScale
                        Me.ri.Height = Me.ri.Height - Me.Margin.Vertical * Me.YImageScale
                    Catch ex As Exception
                    End Try
                Else
                    Me.rm = Me.r
                    Me.ri = Me.r
                End If

                Try
                    ' Both tests are needed because System.Drawing.Color equality also compares
                    ' the named-colour state. The named White is not equal to an unnamed opaque
                    ' white such as the one FromArgb produces in Load.
                    If FillColor <> Color.White AndAlso FillColor <> Color.FromArgb(255, 255, 255, 255) Then
                        If DrawMode = DrawModeDef.PDF Then
                            ' In PDF mode the fill and the outline are drawn together by DrawRect.
                            DrawRect(Me.ri, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
                        Else
                            Dim br As New SolidBrush(Me.FillColor)
                            Me.g.FillRectangle(br, CSng(Me.ri.Left), CSng(Me.ri.Top), CSng(Me.ri.Width), CSng(Me.ri.Height))
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    ' The outline is never drawn on screen. The PDF branch is empty because the
                    ' PDF outline is left to the DrawRect call above, which runs only for a
                    ' non-white fill.
                    If Me.EnableOutline And DrawMode <> DrawModeDef.Screen Then
                        If DrawMode = DrawModeDef.PDF Then
                        Else
                            Dim p As New Pen(Me.OutlineColor, Me.OutlineWidth * XImageScale)
                            Me.g.DrawRectangle(p, CSng(Me.ri.Left), CSng(Me.ri.Top), CSng(Me.ri.Width), CSng(Me.ri.Height))
                        End If
                    End If
                Catch ex As Exception
                End Try

                Areas = AreaCount()

                ' With nothing to plot, a message is written 10 mm inside ri and drawing stops
                ' before the title and shapes. Setup "DK" gets its own message text, and this test
                ' reads Sys, so Sys must be set.
                If Areas = 0 Then
                    If Me.Sys.Setup = "DK" Then
                        Me.DrawText("Ingen Data", Me.ri.Left + 10 * Me.XImageScale, Me.ri.Top + 10 * Me.YImageScale, 0, "", "Top", Me.TitleFont, Me.TitleForeColor)
                    Else
                        Me.DrawText("No Data", Me.ri.Left + 10 * Me.XImageScale, Me.ri.Top + 10 * Me.YImageScale, 0, "", "Top", Me.TitleFont, Me.TitleForeColor)
                    End If
                    Exit Sub
                End If

                ' cColumn starts at 0 because it is incremented before each area is placed.
                cColumn = 0
                cRow = 1
                cPages = 1

                ' Example: Auto with Columns 3 and 7 areas gives 3 columns and Ceiling(7 / 3) = 3
                ' rows. Columns 0 gives one column and 7 rows, and Columns 10 with 7 areas is cut
                ' to 7 columns.
                If StackDirection = ChartUtilities2.Chart.StackDirectionType.Auto Then
                    If Columns > 0 Then
                        cMaxColumns = Columns
                        If Areas < cMaxColumns Then cMaxColumns = Areas
                        If cMaxColumns > 200 Then cMaxColumns = 200
                    Else
                        cMaxColumns = 1
                    End If
                    cMaxRows = CInt(Math.Ceiling(Areas / cMaxColumns))
                ElseIf StackDirection = ChartUtilities2.Chart.StackDirectionType.Horizontal Then
                    cMaxColumns = Areas
                    cMaxRows = 1
                ElseIf StackDirection = ChartUtilities2.Chart.StackDirectionType.Vertical Then
                    cMaxColumns = 1
                    cMaxRows = Areas
                ElseIf StackDirection = ChartUtilities2.Chart.StackDirectionType.Fixed Then
                    cMaxColumns = Columns
                    cMaxRows = Areas
                    If cMaxColumns < 1 Then cMaxColumns = 1
                    If cMaxRows < 1 Then cMaxRows = 1
                End If
                ' Example: 3 grid rows with Rows 2 gives Pages = 2, and row height is then based
                ' on 2 rows so each page is filled. Rows 0 keeps one page.
                If Rows > 0 Then
                    Pages = CInt(Math.Ceiling(cMaxRows / Rows))
                    If cMaxRows > Rows Then cMaxRows = Rows
                Else
                    Pages = 1
                End If

                ' A title reserves 20 mm of height and starts the grid 18 mm below ri's top.
                ' Without a title, 7 mm are reserved and the grid starts 6 mm down.
                If Me.DisplayTitle Then
                    RowHeight = CSng((ri.Height - 20 * YImageScale) / cMaxRows)
                    cTop0 = CSng(ri.Top + 18 * YImageScale)
                Else
                    RowHeight = CSng((ri.Height - 7 * YImageScale) / cMaxRows)
                    cTop0 = CSng(ri.Top + 6 * YImageScale)
                End If

                cTop = cTop0
                ' Columns start 15 mm inside ri and share its width less 25 mm. For example, ri
                ' width 1000 with scale 3.78 and 3 columns gives (1000 − 94.5) / 3 ≈ 301.8 per
                ' column.
                cLeft0 = CSng(ri.Left + 15 * XImageScale)
                cLeft = cLeft0
                ColWidth = CSng((ri.Width - 25 * XImageScale) / cMaxColumns)

                ' Lefts and tops start at 0 and only grow, while rights and bottoms start at 99999
                ' and only shrink. Each column therefore ends with the innermost edges of its
                ' areas.
                For i = 1 To 200
                    ColLeft(i) = 0
                    ColRight(i) = 99999
                    RowTop(i) = 0
                    RowBottom(i) = 99999
                Next

                For Each ChartArea As ChartArea In (From ChartAreas In Me.ChartAreas Order By ChartAreas.Sequence)
                    ' Only visible areas with data and series and without sub-areas take a grid
                    ' cell. Each area records its column, row and page for the alignment passes
                    ' and for page filtering.
                    If ChartArea.Visible AndAlso ChartArea.HasData AndAlso ChartArea.ChartSeries.Count > 0 AndAlso Not ChartArea.HasSubAreas Then
                        cColumn = cColumn + 1
                        ChartArea.Column = cColumn
                        ChartArea.Row = cRow
                        ChartArea.Page = cPages
                        Try
                            ' Each area is 9 mm narrower than its column and 8 mm shorter than its
                            ' row, which leaves the gaps between cells.
                            ChartArea.r.X = cLeft
                            ChartArea.r.Width = CSng(ColWidth - 9 * XImageScale)
                        Catch
                        End Try
                        Try
                            ChartArea.r.Y = cTop
                            ChartArea.r.Height = CSng(RowHeight - 8 * YImageScale)
                        Catch
                        End Try

                        ' Called after the cell rectangle is set. The extents below are read from
                        ' r afterwards, so any change it makes to r feeds the alignment.
                        ChartArea.Size()

                        If ChartArea.r.Left > ColLeft(cColumn) Then ColLeft(cColumn) = CInt(ChartArea.r.Left)
                        If ChartArea.r.Right < ColRight(cColumn) Then ColRight(cColumn) = CInt(ChartArea.r.Right)
                        If ChartArea.r.Top > RowTop(cRow) Then RowTop(cRow) = CInt(ChartArea.r.Top)
                        If ChartArea.r.Bottom < RowBottom(cRow) Then RowBottom(cRow) = CInt(ChartArea.r.Bottom)

                        ' After the last column, the cursor returns to the left and moves down one
                        ' row.
                        If cColumn < cMaxColumns Then
                            cLeft = cLeft + ColWidth
                        Else
                            cLeft = cLeft0
                            cTop = cTop + RowHeight
                            cColumn = 0
                            cRow = cRow + 1
                        End If
                        ' When the row count passes Rows, placement restarts at the top on a new
                        ' page number. Later areas then share screen positions with earlier pages
                        ' and are told apart only by ChartArea.Page.
                        If Rows > 0 And cRow > Rows Then
                            cRow = 1
                            cPages = cPages + 1
                            cTop = cTop0
                        End If
                    End If
                Next
                ' Snaps every area to its column's common left and right, so plot edges line up
                ' across rows.
                If Me.AlignXAxes Then
                    For Each ChartArea As ChartArea In (From ChartAreas In Me.ChartAreas Order By ChartAreas.Sequence)
                        If ChartArea.Visible AndAlso ChartArea.HasData AndAlso ChartArea.ChartSeries.Count > 0 Then
                            ChartArea.r.X = ColLeft(ChartArea.Column)
                            Try
                                ChartArea.r.Width = ColRight(ChartArea.Column) - ColLeft(ChartArea.Column)
                            Catch
                            End Try

                        End If
                    Next
                End If

                If Me.AlignYAxes Then
                    For Each ChartArea As ChartArea In (From ChartAreas In Me.ChartAreas Order By ChartAreas.Sequence)
                        If ChartArea.Visible AndAlso ChartArea.HasData AndAlso ChartArea.ChartSeries.Count > 0 Then
                            ChartArea.r.Y = RowTop(ChartArea.Row)
                            Try
                                ChartArea.r.Height = RowBottom(ChartArea.Row) - RowTop(ChartArea.Row)
                            Catch
                            End Try

                        End If
                    Next
                End If
                ' Runs after positions and alignment are final, so the series are scaled into
                ' their final rectangles.
                Initiate()
            End If
            If Me.DisplayTitle Then
                Me.DrawText(Strings.nz(Me.Title, Me.dd), Me.cLeft0, ri.Top + 5 * Me.YImageScale, 0, "", "Top", Me.TitleFont, Me.TitleForeColor)
            End If

            For Each ChartArea As ChartArea In (From ChartAreas In Me.ChartAreas Order By ChartAreas.Sequence)
                If ChartArea.Visible AndAlso ChartArea.HasData AndAlso ChartArea.ChartSeries.Count > 0 Then
                    ' Page 0 draws every area. Otherwise only the areas placed on the current page
                    ' are drawn.
                    If Page = 0 Or Page = ChartArea.Page Then
                        ChartArea.Draw()
                    End If
                End If
            Next
            If DisplayShapes Then
                ' Both logos are positioned against rm. The page size's logo uses the page size's
                ' anchor and geometry but the chart's LogoImage.
                If DisplayLogo AndAlso Not IsNothing(LogoImage) Then DrawImage(Me.LogoAnchor, Me.LogoX, Me.LogoY, Me.LogoAngle, Me.LogoWidth, Me.LogoHeight, Me.LogoImage)
                If Not IsNothing(ChartPageSize) AndAlso ChartPageSize.DisplayLogo Then DrawImage(ChartPageSize.LogoAnchor, ChartPageSize.LogoX, ChartPageSize.LogoY, ChartPageSize.LogoAngle, ChartPageSize.LogoWidth, ChartPageSize.LogoHeight, LogoImage)
                For Each ChartShape As ChartShape In Me.ChartShapes
                    ' Active shapes are drawn after the areas, so they appear on top of them.
                    If ChartShape.Active Then ChartShape.Draw()
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Records a blue crosshair through (x, y), spanning r, into a new EMF+ metafile tied to o's
    ''' device context, and returns the metafile. The parameter o is reassigned to the metafile
    ''' graphics, so the caller's graphics is not disposed here. Returns Nothing after a message on
    ''' error.
    ''' </summary>
    Public Function Overlay(o As Drawing.Graphics, r As RectangleF, x As Integer, y As Integer) As Drawing.Imaging.Metafile
        Try
            Dim ghDC As IntPtr = o.GetHdc
            Dim Metafile As New Drawing.Imaging.Metafile(ghDC, r, Drawing.Imaging.MetafileFrameUnit.Pixel, Drawing.Imaging.EmfType.EmfPlusOnly)
            o = Drawing.Graphics.FromImage(Metafile)
            o.PageUnit = GraphicsUnit.Pixel
            o.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            o.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            o.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
            Dim pen As New Pen(Brushes.Blue, 1)
            o.DrawLine(pen, r.Left, y, r.Right, y)
            o.DrawLine(pen, x, r.Top, x, r.Bottom)
            o.Dispose()

            Return Metafile
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Computes the combined axis ranges and pushes them down. Each visible area is initialised and
    ''' widened into the union, and with alignment every area and every auto-scaled series takes the
    ''' shared range. Finally, every visible series in a visible area is scaled. Must run after the
    ''' area rectangles are set, which Draw does.
    ''' </summary>
    Public Sub Initiate()
        Try
            ' The huge opposite-signed starting values let the first visible area set each bound.
            ' If no area is visible they stay as they are.
            XMin = 9000000000.0
            XMax = -9000000000.0
            YMin = 9000000000.0
            YMax = -9000000000.0
            XMaxLength = -90000000
            YMaxLength = -90000000
            For Each ChartArea As ChartArea In ChartAreas
                If ChartArea.Visible Then
                    ChartArea.Initiate()
                    If ChartArea.XMin < XMin Then XMin = ChartArea.XMin
                    If ChartArea.XMax > XMax Then XMax = ChartArea.XMax
                    If ChartArea.YMin < YMin Then YMin = ChartArea.YMin
                    If ChartArea.YMax > YMax Then YMax = ChartArea.YMax
                    If ChartArea.XMaxLength > XMaxLength Then XMaxLength = ChartArea.XMaxLength
                    If ChartArea.YMaxLength > YMaxLength Then YMaxLength = ChartArea.YMaxLength
                End If
            Next

            ' In zoom mode with aligned X axes, the range of a zooming area replaces the union. If
            ' several areas are zooming, the last one in the list wins.
            If OverlayTool = OverlayToolType.Zoom And Me.AlignXAxes Then
                For Each ChartArea As ChartArea In ChartAreas
                    If ChartArea.OverlayTool = OverlayToolType.Zoom Then
                        XMin = ChartArea.XMin
                        XMax = ChartArea.XMax
                    End If
                Next
            End If

            If OverlayTool = OverlayToolType.Zoom And Me.AlignYAxes Then
                For Each ChartArea As ChartArea In ChartAreas
                    If ChartArea.OverlayTool = OverlayToolType.Zoom Then
                        YMin = ChartArea.YMin
                        YMax = ChartArea.YMax
                    End If
                Next
            End If
            For Each ChartArea As ChartArea In ChartAreas
                If Me.AlignXAxes Then
                    If XMaxLength > 0 Then
                        ' Limits the shared range to the newest XMaxLength units. For example,
                        ' XMin 0, XMax 100 and XMaxLength 30 gives XMin 70.
                        If XMax - XMin > XMaxLength Then XMin = XMax - XMaxLength
                    End If
                    ChartArea.AlignXAxes = True
                    ChartArea.XMin = XMin
                    ChartArea.XMax = XMax
                End If
                ' Also covers areas whose own AlignXAxes was set elsewhere. Their auto-scaled
                ' series copy the area's range even when the chart does not align.
                If ChartArea.AlignXAxes Then
                    For Each Series As ChartSeries In ChartArea.ChartSeries
                        If Series.XAxis.AutoScale Then
                            Series.XMin = ChartArea.XMin
                            Series.XMax = ChartArea.XMax
                        End If
                    Next
                End If

                If Me.AlignYAxes Then
                    If YMaxLength > 0 Then
                        If YMax - YMin > YMaxLength Then YMin = YMax - YMaxLength
                    End If
                    ChartArea.AlignYAxes = True
                    ChartArea.YMin = YMin
                    ChartArea.YMax = YMax
                End If
                If ChartArea.AlignYAxes Then
                    For Each Series As ChartSeries In ChartArea.ChartSeries
                        If Series.YAxis.AutoScale Then
                            Series.YMin = ChartArea.YMin
                            Series.YMax = ChartArea.YMax
                        End If
                    Next
                End If
            Next
            For Each ChartArea As ChartArea In ChartAreas
                If ChartArea.Visible Then
                    For Each Series As ChartSeries In ChartArea.ChartSeries
                        If Series.Visible Then Series.Scale()
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Counts the visible areas without sub-areas that have at least one visible series with rows.
    ''' Exit For stops at the first such series, so each area counts once. An error returns 0.
    ''' </summary>
    Public Function AreaCount() As Integer
        Try
            AreaCount = 0
            For Each ChartArea As ChartArea In ChartAreas
                If ChartArea.Visible AndAlso Not ChartArea.HasSubAreas AndAlso ChartArea.ChartSeries.Count > 0 Then
                    For Each Series As ChartSeries In ChartArea.ChartSeries
                        If Series.Visible AndAlso Not IsNothing(Series.DTab) AndAlso Series.DTab.Rows.Count > 0 Then
                            AreaCount = AreaCount + 1
                            Exit For
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            AreaCount = 0
        End Try
    End Function

    ''' <summary>
    ''' Parses an attribute string like the one SetFont writes. Defaults are Verdana, size 10, unit
    ''' 3 (points, per the inline comment), regular style, character set 1 and no vertical font. Any
    ''' parse or construction error shows a message and returns Nothing.
    ''' </summary>
    Function GetFont(FontString As String) As System.Drawing.Font
        Try
            Dim FontName As String = Strings.GetAttributevalue(FontString, "FontName", "Verdana")
            ' Val only accepts a period as the decimal separator, which matches the Str output in
            ' SetFont, so sizes round-trip regardless of culture.
            Dim Size As Single = CSng(Val(Strings.GetAttributevalue(FontString, "Size", "10")))
            Dim Units As GraphicsUnit = CInt(Strings.GetAttributevalue(FontString, "Unit", 3)) 'GraphicsUnit.Point
            ' SetFont writes enums with CStr, which gives their numeric value, so CInt reads them
            ' back. For example, Bold plus Italic is stored as "3".
            Dim Style As FontStyle = CInt(Strings.GetAttributevalue(FontString, "Style", 0)) 'Regular
            Dim GdiCharSet As Integer = CInt(Strings.GetAttributevalue(FontString, "GdiCharSet", "1"))
            Dim GdiVerticalFont As Boolean = CBool(Strings.GetAttributevalue(FontString, "GdiVerticalFont", "False"))
            Dim myFont As New Font(FontName, Size, Style, Units, CByte(GdiCharSet), GdiVerticalFont)
            GetFont = myFont
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetFont = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Serialises a font to attributes such as FontName="Verdana" Size="10.5" Unit="3". Str plus
    ''' Trim writes the size with a period and no leading space. A Nothing font gives an empty
    ''' string, which GetFont turns into the default font.
    ''' </summary>
    Function SetFont(Font As Drawing.Font) As String
        Try
            If IsNothing(Font) Then Return ""
            SetFont = ""
            SetFont = SetFont & "FontName=""" & Font.FontFamily.Name & """ "
            SetFont = SetFont & "Size=""" & Trim(Str(Font.Size)) & """ "
            SetFont = SetFont & "Unit=""" & CStr(Font.Unit) & """ "
            SetFont = SetFont & "Style=""" & CStr(Font.Style) & """ "
            SetFont = SetFont & "GdiCharSet=""" & CStr(Font.GdiCharSet) & """ "
            SetFont = SetFont & "GdiVerticalFont=""" & CStr(Font.GdiVerticalFont) & """"
        Catch ex As Exception
            MsgBox(ex.ToString)
            SetFont = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads Left, Top, Right and Bottom attributes, each defaulting to 0, into a Padding. Shared,
    ''' so it needs no chart instance.
    ''' </summary>
    Public Shared Function GetPadding(PaddingString As String) As Padding
        Try
            Dim cLeft As Integer = CType(Strings.GetAttributevalue(PaddingString, "Left", 0), Integer)
            Dim cTop As Integer = CType(Strings.GetAttributevalue(PaddingString, "Top", 0), Integer)
            Dim cRight As Integer = CType(Strings.GetAttributevalue(PaddingString, "Right", 0), Integer)
            Dim cBottom As Integer = CType(Strings.GetAttributevalue(PaddingString, "Bottom", 0), Integer)
            Dim myPadding As New Padding(cLeft, cTop, cRight, cBottom)
            GetPadding = myPadding
        Catch ex As Exception
            MsgBox(ex.ToString)
            GetPadding = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Writes the padding as Left="10" Top="5" Right="10" Bottom="5", with a trailing space, in the
    ''' format GetPadding reads.
    ''' </summary>
    Public Function SetPadding(Padding As Padding) As String
        Try
            SetPadding = ""
            SetPadding = SetPadding & "Left=""" & Padding.Left & """ "
            SetPadding = SetPadding & "Top=""" & Padding.Top & """ "
            SetPadding = SetPadding & "Right=""" & Padding.Right & """ "
            SetPadding = SetPadding & "Bottom=""" & Padding.Bottom & """ "
        Catch ex As Exception
            MsgBox(ex.ToString)
            SetPadding = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Draws text so that the corner or edge named by Position sits on (x, y), pushed inward by
    ''' offset. Example: TopRight, offset 2 and text width 30 gives x1 = x − 32 and y1 = y + 2. The
    ''' text is measured first (a PDF Block or GDI+ MeasureString), and any rotation is about the
    ''' final top-left point.
    ''' </summary>
    Public Sub DrawTextPosition(ByVal Text As String, ByVal x As Single, ByVal y As Single, ByVal offset As Single, ByVal angle As Single, ByVal Position As Position, ByVal Font As Font, ByVal Color As Color)


        Dim iSize As Windows.Size = New System.Windows.Size(0, 0)
        Dim Size As Drawing.SizeF = New Drawing.SizeF(0, 0)
        Try

            Dim x1, y1 As Single

            If Text = "" Then Exit Sub
            ' Text is localised before measuring, so the size matches the text actually drawn.
            Text = TextSetup(Text)
            x1 = x
            y1 = y

            If DrawMode = DrawModeDef.PDF Then
                Dim MyBlock As Block = New Block
                Dim myFont As FontBase = Nothing
                ' The PDF font is always created normal and regular here. Unlike DrawText, bold
                ' and italic are not carried over.
                FontsRepository.TryCreateFont(New System.Windows.Media.FontFamily(Font.FontFamily.Name), Windows.FontStyles.Normal, Windows.FontWeights.Regular, myFont)
                MyBlock.TextProperties.Font = myFont
                ' Scales by 25.4 / 96 because the PDF editor draws in millimetres. For example, a
                ' size of 12 becomes 3.175.
                MyBlock.TextProperties.FontSize = Font.Size * 25.4 / 96
                MyBlock.InsertText(Text)
                iSize = MyBlock.Measure()
                PDFEditor.GraphicProperties.FillColor = New RgbColor(Color.A, Color.R, Color.G, Color.B)
                PDFEditor.TextProperties.Font = myFont
                PDFEditor.TextProperties.FontSize = Font.Size * 25.4 / 96
            Else
                Size = Me.g.MeasureString(Text, Font)
                iSize = New System.Windows.Size(Size.Width, Size.Height)
            End If

            If Position = ChartUtilities2.Chart.Position.MiddleLeft Then
                x1 = x1 + offset
            ElseIf Position = ChartUtilities2.Chart.Position.TopLeft Then
                x1 = x1 + offset
                y1 = y1 + offset
            ElseIf Position = ChartUtilities2.Chart.Position.TopCenter Then
                y1 = y1 + offset
            ElseIf Position = ChartUtilities2.Chart.Position.TopRight Then
                x1 = x1 - offset
                y1 = y1 + offset
            ElseIf Position = ChartUtilities2.Chart.Position.MiddleRight Then
                x1 = x1 - offset
            ElseIf Position = ChartUtilities2.Chart.Position.BottomRight Then
                x1 = x1 - offset
                y1 = y1 - offset
            ElseIf Position = ChartUtilities2.Chart.Position.BottomCenter Then
                y1 = y1 - offset
            ElseIf Position = ChartUtilities2.Chart.Position.BottomLeft Then
                x1 = x1 + offset
                y1 = y1 - offset
            End If

            If Position = ChartUtilities2.Chart.Position.MiddleLeft Or Position = ChartUtilities2.Chart.Position.MiddleCenter Or Position = ChartUtilities2.Chart.Position.MiddleRight Then
                y1 = y1 - 0.5 * iSize.Height
            ElseIf Position = ChartUtilities2.Chart.Position.BottomLeft Or Position = ChartUtilities2.Chart.Position.BottomCenter Or Position = ChartUtilities2.Chart.Position.BottomRight Then
                y1 = y1 - iSize.Height
            ElseIf Position = ChartUtilities2.Chart.Position.TopLeft Or Position = ChartUtilities2.Chart.Position.TopCenter Or Position = ChartUtilities2.Chart.Position.TopRight Then
            End If

            If Position = ChartUtilities2.Chart.Position.MiddleLeft Or Position = ChartUtilities2.Chart.Position.BottomLeft Or Position = ChartUtilities2.Chart.Position.TopLeft Then
            ElseIf Position = ChartUtilities2.Chart.Position.MiddleCenter Or Position = ChartUtilities2.Chart.Position.BottomCenter Or Position = ChartUtilities2.Chart.Position.TopCenter Then
                x1 = x1 - 0.5 * iSize.Width
            ElseIf Position = ChartUtilities2.Chart.Position.MiddleRight Or Position = ChartUtilities2.Chart.Position.BottomRight Or Position = ChartUtilities2.Chart.Position.TopRight Then
                x1 = x1 - iSize.Width
            End If
            If angle <> 0 Then
                If DrawMode = DrawModeDef.PDF Then
                    Dim Matrix As Windows.Media.Matrix
                    Matrix = Me.PDFEditor.Position.Matrix
                    ' Translating and then rotating in prepend order turns the text about its own
                    ' origin. Prepending the inverse operations afterwards restores the editor
                    ' position for later drawing.
                    Matrix.TranslatePrepend(x1, y1)
                    Matrix.RotatePrepend(angle)
                    PDFEditor.Position = New MatrixPosition(Matrix)
                    PDFEditor.DrawText(Text)
                    Matrix.RotatePrepend(-1 * angle)
                    Matrix.TranslatePrepend(-1 * x1, -1 * y1)
                    PDFEditor.Position = New MatrixPosition(Matrix)
                Else
                    ' Same pattern on GDI+: transform, draw at (0, 0), then prepend the inverse
                    ' rotation and translation to restore the world transform.
                    Me.g.TranslateTransform(x1, y1, Drawing2D.MatrixOrder.Prepend)
                    Me.g.RotateTransform(angle, Drawing2D.MatrixOrder.Prepend)
                    Me.g.DrawString(Text, Font, New SolidBrush(Color), 0, 0)
                    Me.g.RotateTransform(-1 * angle, Drawing2D.MatrixOrder.Prepend)
                    Me.g.TranslateTransform(-1 * x1, -1 * y1, Drawing2D.MatrixOrder.Prepend)
                End If
            Else
                If Me.DrawMode = DrawModeDef.PDF Then
                    Dim Matrix As Windows.Media.Matrix
                    Matrix = Me.PDFEditor.Position.Matrix
                    Matrix.TranslatePrepend(x1, y1)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                    PDFEditor.DrawText(Text)
                    Matrix.TranslatePrepend(-1 * x1, -1 * y1)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                Else
                    Me.g.DrawString(Text, Font, New SolidBrush(Color), x1, y1)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Draws text with an anchor word for the horizontal position and a baseline word for the
    ''' vertical position. It measures the text, shifts it by the anchor along the run direction
    ''' (only at 0, 90 and −90 degrees), raises it by a fraction of its height, and draws it with
    ''' optional rotation. Coordinates beyond ±900000 are ignored, as is empty text.
    ''' </summary>
    Public Sub DrawText(ByVal Text As String, ByVal x As Single, ByVal y As Single, ByVal angle As Single, ByVal TextAnchor As String, ByVal BaselineShift As String, ByVal Font As Font, ByVal Color As Color)

        Dim iSize As Windows.Size = New System.Windows.Size(0, 0)
        Dim Size As Drawing.SizeF = New Drawing.SizeF(0, 0)
        Dim ShiftY As Single
        Try
            If Text = "" Then Exit Sub
            Text = TextSetup(Text)
            If x < -900000 Or x > 900000 Then Exit Sub
            If y < -900000 Or y > 900000 Then Exit Sub

            ' The fractions of the text height are 0.75 for empty or "baseline", 0.5 for "center",
            ' 0 for "top" and 1 for "bottom". Any other word leaves 0. Option Compare Text lets
            ' Draw's "Top" match "top".
            If BaselineShift = "" Then
                ShiftY = 0.75
            ElseIf BaselineShift = "baseline" Then
                ShiftY = 0.75
            ElseIf BaselineShift = "center" Then
                ShiftY = 0.5
            ElseIf BaselineShift = "top" Then
                ShiftY = 0
            ElseIf BaselineShift = "bottom" Then
                ShiftY = 1
            End If

            If DrawMode = DrawModeDef.PDF Then
                Dim MyBlock As Block = New Block
                Dim myFont As FontBase = Nothing
                Dim FontStyle As System.Windows.FontStyle = System.Windows.FontStyles.Normal
                Dim FontWeight As System.Windows.FontWeight = System.Windows.FontWeights.Normal
                If Font.Italic Then FontStyle = System.Windows.FontStyles.Italic
                If Font.Bold Then FontWeight = System.Windows.FontWeights.Bold
                FontsRepository.TryCreateFont(New System.Windows.Media.FontFamily(Font.FontFamily.Name), FontStyle, FontWeight, myFont)
                MyBlock.TextProperties.Font = myFont
                MyBlock.TextProperties.FontSize = Font.Size * 25.4 / 96
                MyBlock.InsertText(Text)
                iSize = MyBlock.Measure()
                PDFEditor.GraphicProperties.FillColor = New RgbColor(Color.A, Color.R, Color.G, Color.B)
                PDFEditor.TextProperties.Font = myFont
                PDFEditor.TextProperties.FontSize = Font.Size * 25.4 / 96
            Else
                Size = Me.g.MeasureString(Text, Font)
                iSize = New System.Windows.Size(Size.Width, Size.Height)
            End If
            Dim x1 As Single = x
            Dim y1 As Single = y

            ' Example: width 40, height 12, "middle" and "center" at angle 0 gives x1 = x − 20 and
            ' y1 = y − 6.
            If angle = 0 Then
                If TextAnchor = "" Or TextAnchor = "start" Then
                    x1 = x
                ElseIf TextAnchor = "middle" Then
                    x1 = x - 0.5 * iSize.Width
                ElseIf TextAnchor = "end" Then
                    x1 = x - iSize.Width
                End If
            ElseIf angle = -90 Then
                If TextAnchor = "" Or TextAnchor = "start" Then
                    y1 = y
                ElseIf TextAnchor = "middle" Then
                    y1 = y + 0.5 * iSize.Width
                ElseIf TextAnchor = "end" Then
                    y1 = y + iSize.Width
                End If
            ElseIf angle = 90 Then
                If TextAnchor = "" Or TextAnchor = "start" Then
                    y1 = y
                ElseIf TextAnchor = "middle" Then
                    y1 = y - 0.5 * iSize.Width
                ElseIf TextAnchor = "end" Then
                    y1 = y - iSize.Width
                End If
            End If
            ' The height shift is always applied to the unrotated y, even for rotated text.
            y1 = y1 - ShiftY * iSize.Height

            If angle <> 0 Then
                If Me.DrawMode = DrawModeDef.PDF Then
                    Dim Matrix As Windows.Media.Matrix
                    Matrix = Me.PDFEditor.Position.Matrix
                    Matrix.TranslatePrepend(x1, y1)
                    Matrix.RotatePrepend(angle)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                    PDFEditor.DrawText(Text)
                    Matrix.RotatePrepend(-1 * angle)
                    Matrix.TranslatePrepend(-1 * x1, -1 * y1)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                Else
                    Me.g.TranslateTransform(x1, y1, Drawing2D.MatrixOrder.Prepend)
                    Me.g.RotateTransform(angle, Drawing2D.MatrixOrder.Prepend)
                    Me.g.DrawString(Text, Font, New SolidBrush(Color), 0, 0)
                    Me.g.RotateTransform(-1 * angle, Drawing2D.MatrixOrder.Prepend)
                    Me.g.TranslateTransform(-1 * x1, -1 * y1, Drawing2D.MatrixOrder.Prepend)
                End If
            Else
                If Me.DrawMode = DrawModeDef.PDF Then
                    Dim Matrix As Windows.Media.Matrix
                    Matrix = Me.PDFEditor.Position.Matrix
                    Matrix.TranslatePrepend(x1, y1)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                    PDFEditor.DrawText(Text)
                    Matrix.TranslatePrepend(-1 * x1, -1 * y1)
                    Me.PDFEditor.Position = New MatrixPosition(Matrix)
                Else
                    g.DrawString(Text, Font, New SolidBrush(Color), x1, y1)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Places an image relative to the Anchor point of rm, with X in millimetres to the right and Y
    ''' in millimetres upward. The image is rotated by Angle about that point. Visual Basic names
    ''' are case-insensitive, so x and X are the same parameter and the offset overwrites the input.
    ''' </summary>
    Private Sub DrawImage(ByVal Anchor As Anchor, ByVal X As Single, ByVal Y As Single, ByVal Angle As Single, ByVal Width As Single, ByVal Height As Single, ByVal Image As Drawing.Image)
        Dim MyRectangle As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath
        Try
            Dim Djustment As System.Drawing.PointF = AnchorPoint(Me.rm, Anchor)

            x = Djustment.X + X * XImageScale
            y = Djustment.Y - Y * YImageScale

            Dim r As RectangleF
            ' Both sides negative gives a tenth of the pixel size, so 600 × 300 becomes 60 × 30
            ' mm. A single positive side derives the other from the aspect ratio, and otherwise
            ' the given sizes are used.
            If Width < 0 And Height < 0 Then
                r.Width = CSng(Image.Width / 10)
                r.Height = CSng(Image.Height / 10)
            ElseIf Width > 0 And Height < 0 Then
                r.Width = Width
                r.Height = r.Width * Image.Height / Image.Width
            ElseIf Width < 0 And Height > 0 Then
                r.Width = Height * Image.Width / Image.Height
                r.Height = Height
            Else
                r.Width = Width
                r.Height = Height
            End If
            r.Width = r.Width * XImageScale
            r.Height = r.Height * YImageScale
            ' For PDF the image is re-encoded as JPEG into a stream, whose position is reset so
            ' the editor reads it from the start.
            If DrawMode = DrawModeDef.PDF Then
                Dim stream As New MemoryStream()
                Image.Save(stream, System.Drawing.Imaging.ImageFormat.Jpeg)
                stream.Position = 0
                Dim Matrix As Windows.Media.Matrix = Me.PDFEditor.Position.Matrix
                Matrix.TranslatePrepend(x, y)
                Matrix.RotatePrepend(Angle)
                Me.PDFEditor.Position = New MatrixPosition(Matrix)
                PDFEditor.DrawImage(stream, New Windows.Size(r.Width, r.Height))
                Matrix.RotatePrepend(-1 * Angle)
                Matrix.TranslatePrepend(-1 * x, -1 * y)
                Me.PDFEditor.Position = New MatrixPosition(Matrix)
            Else
                ' r has X and Y of 0, so after the translation the image's top-left lands on the
                ' anchored point.
                g.TranslateTransform(x, y, Drawing2D.MatrixOrder.Prepend)
                g.RotateTransform(Angle, Drawing2D.MatrixOrder.Prepend)
                g.DrawImage(Image, r)
                g.RotateTransform(-1 * Angle, Drawing2D.MatrixOrder.Prepend)
                g.TranslateTransform(-1 * x, -1 * y, Drawing2D.MatrixOrder.Prepend)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PDF-only stroke of a single segment. It sets the shared editor graphic properties (stroke
    ''' on, fill off, thickness Width × 0.75), and later drawing calls see these settings.
    ''' </summary>
    Public Sub DrawLine(x1 As Single, y1 As Single, x2 As Single, y2 As Single, Color As Color, Width As Single)
        Try
            PDFEditor.GraphicProperties.IsStroked = True
            PDFEditor.GraphicProperties.IsFilled = False
            PDFEditor.GraphicProperties.StrokeColor = New RgbColor(Color.A, Color.R, Color.G, Color.B)
            PDFEditor.GraphicProperties.StrokeThickness = Width * 0.75
            PDFEditor.DrawLine(New Windows.Point(x1, y1), New Windows.Point(x2, y2))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PDF-only open polyline. The first point starts the figure and each further point adds a
    ''' straight segment, with round joins.
    ''' </summary>
    Public Sub DrawPath(ByRef p As PointF(), Color As Color, Width As Single)
        Try
            Dim z As New PathGeometry()
            Dim m As PathFigure = z.Figures.AddPathFigure()
            Dim i As Integer
            For i = 0 To p.Length - 1
                If i = 0 Then
                    m.StartPoint = New Windows.Point(p(i).X, p(i).Y)
                Else
                    m.Segments.AddLineSegment(New Windows.Point(p(i).X, p(i).Y))
                End If
            Next
            m.IsClosed = False
            Me.PDFEditor.GraphicProperties.StrokeLineJoin = LineJoin.Round
            Me.PDFEditor.GraphicProperties.MiterLimit = New Nullable(Of Double)(1.0)
            Me.PDFEditor.GraphicProperties.IsStroked = True
            Me.PDFEditor.GraphicProperties.IsFilled = False
            Me.PDFEditor.GraphicProperties.StrokeColor = New RgbColor(Color.A, Color.R, Color.G, Color.B)
            Me.PDFEditor.GraphicProperties.StrokeThickness = Width * 0.75
            Me.PDFEditor.DrawPath(z)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PDF-only filled polygon, closed back to the first point, without a stroke.
    ''' </summary>
    Public Sub FillPolygon(ByRef p As PointF(), FillColor As Color)
        Try
            Dim z As New PathGeometry()
            Dim m As PathFigure = z.Figures.AddPathFigure()
            Dim i As Integer
            For i = 0 To p.Length - 1
                If i = 0 Then
                    m.StartPoint = New Windows.Point(p(i).X, p(i).Y)
                Else
                    m.Segments.AddLineSegment(New Windows.Point(p(i).X, p(i).Y))
                End If
            Next
            m.IsClosed = True
            Me.PDFEditor.GraphicProperties.StrokeLineJoin = LineJoin.Round
            Me.PDFEditor.GraphicProperties.MiterLimit = New Nullable(Of Double)(1.0)
            Me.PDFEditor.GraphicProperties.IsStroked = False
            Me.PDFEditor.GraphicProperties.IsFilled = True
            Me.PDFEditor.GraphicProperties.FillColor = New RgbColor(FillColor.A, FillColor.R, FillColor.G, FillColor.B)
            Me.PDFEditor.DrawPath(z)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PDF-only closed region drawn with both fill and stroke. The outline colour and width come
    ''' from the parameters.
    ''' </summary>
    Public Sub DrawRegion(ByRef p As PointF(), FillColor As Color, EnableOutline As Boolean, OutlineColor As Color, OutlineWidth As Single)
        Try
            Dim z As New PathGeometry()
            Dim m As PathFigure = z.Figures.AddPathFigure()
            Dim i As Integer
            For i = 0 To p.Length - 1
                If i = 0 Then
                    m.StartPoint = New Windows.Point(p(i).X, p(i).Y)
                Else
                    m.Segments.AddLineSegment(New Windows.Point(p(i).X, p(i).Y))
                End If
            Next
            Me.PDFEditor.GraphicProperties.StrokeLineJoin = LineJoin.Round
            Me.PDFEditor.GraphicProperties.MiterLimit = New Nullable(Of Double)(1.0)
            Me.PDFEditor.GraphicProperties.IsStroked = True
            Me.PDFEditor.GraphicProperties.IsFilled = True
            Me.PDFEditor.GraphicProperties.FillColor = New RgbColor(FillColor.A, FillColor.R, FillColor.G, FillColor.B)
            Me.PDFEditor.GraphicProperties.StrokeColor = New RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
            Me.PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
            Me.PDFEditor.DrawPath(z)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' PDF rectangle. An opaque white fill is skipped, and the outline is drawn only when enabled.
    ''' The colours are passed without alpha.
    ''' </summary>
    Public Sub DrawRect(r As Windows.Rect, FillColor As Color, EnableOutline As Boolean, OutlineColor As Color, OutlineWidth As Single)
        Try
            If FillColor <> Drawing.Color.FromArgb(255, 255, 255, 255) Then
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New RgbColor(FillColor.R, FillColor.G, FillColor.B)
            Else
                PDFEditor.GraphicProperties.IsFilled = False
            End If
            If EnableOutline Then
                PDFEditor.GraphicProperties.IsStroked = True
                PDFEditor.GraphicProperties.StrokeColor = New RgbColor(OutlineColor.R, OutlineColor.G, OutlineColor.B)
                PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
            Else
                PDFEditor.GraphicProperties.IsStroked = False
            End If
            PDFEditor.DrawRectangle(r)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Converts a millimetre rectangle to 1/96-inch units before pushing the clip. Each PushClip
    ''' needs a matching PopClip to restore the earlier clip.
    ''' </summary>
    Public Sub PushClip(r As Windows.Rect)
        Try
            Dim ri As Windows.Rect = New Windows.Rect
            ri.X = r.X * 96 / 25.4
            ri.Y = r.Y * 96 / 25.4
            ri.Width = r.Width * 96 / 25.4
            ri.Height = r.Height * 96 / 25.4

            PDFEditor.PushClipping(ri)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PopClip()
        Try
            PDFEditor.PopClipping()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a point onto one edge of r: Left and Right keep its y, Top and Bottom keep its x. None
    ''' and Point return it unchanged.
    ''' </summary>
    Public Shared Function LabelAnchorPoint(r As Windows.Rect, x As Single, y As Single, LabelAnchor As LabelAnchor) As System.Drawing.PointF
        Dim p As New Drawing.PointF(x, y)
        Dim pLow As New Drawing.PointF(r.Left, r.Bottom)
        Dim pHigh As New Drawing.PointF(r.Right, r.Top)

        If LabelAnchor = ChartUtilities2.Chart.LabelAnchor.None Then
            Return p
        ElseIf LabelAnchor = ChartUtilities2.Chart.LabelAnchor.Point Then
            Return p
        ElseIf LabelAnchor = ChartUtilities2.Chart.LabelAnchor.Left Then
            LabelAnchorPoint.X = r.Left
            LabelAnchorPoint.Y = p.Y
        ElseIf LabelAnchor = ChartUtilities2.Chart.LabelAnchor.Top Then
            LabelAnchorPoint.X = p.X
            LabelAnchorPoint.Y = r.Top
        ElseIf LabelAnchor = ChartUtilities2.Chart.LabelAnchor.Right Then
            LabelAnchorPoint.X = r.Right
            LabelAnchorPoint.Y = p.Y
        ElseIf LabelAnchor = ChartUtilities2.Chart.LabelAnchor.Bottom Then
            LabelAnchorPoint.X = p.X
            LabelAnchorPoint.Y = r.Bottom
        End If

    End Function

    ''' <summary>
    ''' Returns a corner, edge midpoint or centre of r, where pLow is (Left, Bottom) and pHigh is
    ''' (Right, Top). Example: X 10, Y 20, width 100, height 50 gives (60, 45) for MiddleCenter and
    ''' (10, 70) for None or BottomLeft. A value outside the enum returns (0, 0).
    ''' </summary>
    Public Shared Function AnchorPoint(r As Windows.Rect, Anchor As Anchor) As System.Drawing.PointF
        Dim pLow As New Drawing.PointF(r.Left, r.Bottom)
        Dim pHigh As New Drawing.PointF(r.Right, r.Top)

        If Anchor = ChartUtilities2.Chart.Anchor.None Then
            Return pLow
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.BottomLeft Then
            Return pLow
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.MiddleLeft Then
            AnchorPoint.X = pLow.X
            AnchorPoint.Y = (pLow.Y + pHigh.Y) / 2
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.TopLeft Then
            AnchorPoint.X = pLow.X
            AnchorPoint.Y = pHigh.Y
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.BottomCenter Then
            AnchorPoint.X = (pLow.X + pHigh.X) / 2
            AnchorPoint.Y = pLow.Y
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.MiddleCenter Then
            AnchorPoint.X = (pLow.X + pHigh.X) / 2
            AnchorPoint.Y = (pLow.Y + pHigh.Y) / 2
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.TopCenter Then
            AnchorPoint.X = (pLow.X + pHigh.X) / 2
            AnchorPoint.Y = pHigh.Y
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.BottomRight Then
            AnchorPoint.X = pHigh.X
            AnchorPoint.Y = pLow.Y
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.MiddleRight Then
            AnchorPoint.X = pHigh.X
            AnchorPoint.Y = (pLow.Y + pHigh.Y) / 2
        ElseIf Anchor = ChartUtilities2.Chart.Anchor.TopRight Then
            AnchorPoint.X = pHigh.X
            AnchorPoint.Y = pHigh.Y
        End If

    End Function
    ''' <summary>
    ''' Base-10 logarithm of any value CDbl accepts. Zero gives negative infinity and negatives give
    ''' NaN without an error, while only a failed conversion shows a message and returns 0.
    ''' </summary>
    Public Function log10(v As Object) As Object
        Try
            log10 = Math.Log(CDbl(v)) / Math.Log(10)
        Catch ex As Exception
            MsgBox(ex.ToString)
            log10 = 0
        End Try
    End Function

    ''' <summary>
    ''' Turns the overlay tool off on the chart, every area and every series, which also stops the
    ''' zoom override in Initiate.
    ''' </summary>
    Public Sub ToolClear()
        Try
            OverlayTool = OverlayToolType.None
            For Each ChartArea As ChartArea In ChartAreas
                ChartArea.OverlayTool = OverlayToolType.None
                For Each Series As ChartSeries In ChartArea.ChartSeries
                    Series.OverlayTool = OverlayToolType.None
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With a setup code, looks up the variant named by Setup inside the text, falling back to the
    ''' whole text.
    ''' </summary>
    Function TextSetup(Text As String) As String
        If Me.Setup = "" Then
            Return Text
        Else
            Return Strings.GetPropertyvalue(Text, Me.Setup, Text)
        End If
    End Function

    ''' <summary>
    ''' Resets stacking to Auto, writes the row, applies defaults to each active block, and saves at
    ''' once. Save runs UpdateRow again before persisting.
    ''' </summary>
    Public Sub ApplyDefault()
        Dim Errmsg As String = ""
        Try
            StackDirection = StackDirectionType.Auto
            UpdateRow()
            For Each Block As ChartBlock In ChartBlocks.Where(Function(ChartBlock) ChartBlock.Active)
                Block.ApplyDefault()
            Next
            Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
