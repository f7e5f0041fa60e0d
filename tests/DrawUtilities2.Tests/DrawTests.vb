' Builds an in-memory drawing dataset, fills it with one A4 drawing, then renders it to SVG, PNG
' and PDF and checks the output. NewDraw creates every table with the same column set, links them
' with the relations and adds the styles, drawing, frame, header and block rows. AddTable, AddArea
' and Add then add the test's own rows before Make runs the program's load, size and create steps.
' The SVG in draw.Doc is checked by its attribute values. DrawGDI and DrawPDF then render that
' same document, and Near and the colour tests sample pixels at positions given in millimetres.
Imports System.Drawing
Imports System.IO
Imports System.Xml
Imports DrawUtilities2
Imports Xunit

''' <summary>
''' Drawings as the drawing database holds them: one drawing with its frame, header, block, area,
''' table and item rows, related as Draw.LoadDrawingDataSet relates them. Every table carries
''' every column the drawing classes read; what a test does not set stays null and takes the
''' classes' defaults.
''' </summary>
Public Class DrawTests

    ''' <summary>
    ''' Space-separated names of the columns every table gets, each typed Object, so a column that a
    ''' test leaves unset reads as DBNull. The trailing space gives an empty last entry, which the
    ''' filter in NewDraw drops.
    ''' </summary>
    Private Const Columns As String =
        "Active Anchor AnchorX AnchorY AngleExpr Append AreaId AreaName AutoArrange AutoArrangeDistance " &
        "AutoSymbol AvailableSetups AverageExpr AverageStyleId AxisAdjustFirstAndLast AxisBottom " &
        "AxisDistance AxisDistanceFrame AxisId AxisIntervals AxisTop Base64 BlackAndWhite BlockId " &
        "BlockName BorderStyleId BoreholeNo BottomExpr BreakCount BreakExpr BreakType BreakX BreakXExpr " &
        "BreakY BreakYExpr BubbleScale BubbleScaleTypeId BubbleStyleId CADLayer Cad Caption CaptionExpr " &
        "ChildColumn CircleId CircleName CircleTypeId ClassExpr ClassId Clip ColorExpr Colorno " &
        "ColumnExpr CurveId CurveName CurveTypeExpr CurveTypeId DArea DBIdExpr Def DefId Defs " &
        "DependentAxisId DependentAxisId2 DependentExpr DependentExpr1 DependentExpr2 DependentExpr3 " &
        "DependentExpr4 DependentMax DependentMin DependentScale Description DesignStyleId DesignTitle " &
        "Direction DisableBoundaries DisplayBorder DisplayBottomBoundary DisplayBubble " &
        "DisplayContinuation DisplayCurveCaption DisplayDependentAxis DisplayDependentAxis2 " &
        "DisplayDesignGrid DisplayEndLine DisplayExtremeTextOnly DisplayInnerBoundary DisplayInnerFrame " &
        "DisplayLeftBottom DisplayLegendLine DisplayMarker DisplayMaxMarker DisplayMaxText " &
        "DisplayMinMarker DisplayMinText DisplayNorthArrow DisplayOuterBoundary DisplayOuterFrame " &
        "DisplayPageBreaks DisplayPrimaryAxis DisplayPrimaryAxis2 DisplayRightTop DisplayStartLine " &
        "DisplayText DisplayTextBoxes DisplayTopBoundary DisplayZeroGridLine Distance DistanceExpr " &
        "DocumentType Drawing DrawingAreaId DrawingBlockId DrawingCircleId DrawingCurveId DrawingGLogId " &
        "DrawingId DrawingIdExpr DrawingMapId DrawingModeId DrawingSectionId DrawingShapeId " &
        "DrawingSymbolId DrawingTextId DrawingTypeId Dx Dy EndLineStyleId EndValue EndValueExpr " &
        "ExtentHeight ExtentWidth FileMask FillColorExpr Filter FilterMaxDependentInterval " &
        "FilterMaxDependentValue FilterMaxPrimaryInterval FilterMinDependentValue FilterOn " &
        "FilterValueRequired Fit FitHeight FitWidth FormRelationId FormWhere FrameDistance FrameStyleId " &
        "FrameWidth GLogId GLogName GeneratePages Group GroupId Height HorzMajorGridInterval " &
        "HorzMinorGridInterval HorzScale HorzScaleRequired Hyperlink IdenticalScales IgnoreSize Image " &
        "ImageFile Interpretation Legend LegendLineDistance LegendLineLength LegendLineStyleId " &
        "Level1Expr Level2Expr LevelExpr LevelValue LimitColorExpr LimitExpr LimitStyleId LimitTypeExpr " &
        "LineColorExpr LogExpr LogTable LogarithmicScale LogarithmicScaleExpr LogoImage MapId MapName " &
        "MapReference MapTypeId MarkerExpr Master MasterColumn MasterScale MasterTable MinZoom " &
        "MultiPageView Name OffsetExpr Overlap Page PageHeight PageWidth Patterns1 Patterns2 Plastic " &
        "PointIdExpr PointNo PolarCoordinates PrimaryAxisDirection PrimaryAxisId PrimaryAxisId2 " &
        "PrimaryExpr PrimaryExpr1 PrimaryExpr2 PrimaryMax PrimaryMin PrimaryScale Print ProjectIdExpr " &
        "ProjectionExpr RadiusIncrement RefLevelExpr Repeats SAreaId SQL SVG SVGContent SVGContent1 " &
        "SVGContent2 SaveExtents Scale SectionId SectionName SectionX SectionY Sequence Setup ShapeId " &
        "ShapeName ShapeTypeId1 ShapeTypeId2 Shrink Size SizeId SkipFirst1 SkipFirst2 SkipIfNoData " &
        "SkipLast1 SkipLast2 StDevExpr StDevStyleId Stack StartLineStyleId StartValue StartValueExpr " &
        "Station1Expr Station2Expr StationExpr StepExpr Style StyleExpr StyleId StyleId1 StyleId2 " &
        "StyleIdi StyleIdo SymbolExpr SymbolFindBy SymbolId SymbolName SymbolNo SymbolTypeId Table " &
        "TableId TableSection TextBoxDistance TextBoxFixedHeight TextBoxFixedWidth TextBoxHeight " &
        "TextBoxWidth TextExpr TextExpr1 TextExpr2 TextExpr3 TextExpr4 TextExpr5 TextExpr6 TextId " &
        "TextMaskExpr TextName TextTypeId TimeScale Title Tooltip TopExpr Type UseDependentAreaAxis " &
        "UseDependentAreaAxis2 UseLevelValue UsePrimaryAreaAxis UsePrimaryAreaAxis2 VB ValueExpr " &
        "ValueTable Values VertMajorGridInterval VertMinorGridInterval VertScale VertScaleRequired " &
        "Visible WKTExpr Weight Width X X1Expr X2Expr XExpr Y Y1Expr Y2Expr YExpr Z ZeroGridLineStyleId " &
        "cpx cpy dxAuto dxExpr dzExpr x11 x12 x21 x22 xi1 xi2 xo1 xo2 xt1 xt2 y11 y12 y21 y22 yi1 yi2 " &
        "yo1 yo2 yt1 yt2 "

    ''' <summary>
    ''' Each row holds a relation name, parent table, parent column, child table and child column,
    ''' in the order NewDraw passes them to Relations.Add. AreaAreas names sAreaId while the column
    ''' list has SAreaId; DataColumnCollection falls back to a case-insensitive match, so the lookup
    ''' still finds it.
    ''' </summary>
    Private Shared ReadOnly Relations As String(,) = {
        {"DrawingBlocks", "drBlocks", "BlockId", "drDrawingBlocks", "BlockId"},
        {"BlockAreas", "drDrawingBlocks", "BlockId", "drAreas", "BlockId"},
        {"DrawingAreas", "drAreas", "AreaId", "drDrawingAreas", "AreaId"},
        {"AreaSymbols", "drAreas", "AreaId", "drSymbols", "AreaId"},
        {"DrawingSymbols", "drSymbols", "SymbolId", "drDrawingSymbols", "SymbolId"},
        {"AreaTexts", "drAreas", "AreaId", "drTexts", "AreaId"},
        {"DrawingTexts", "drTexts", "TextId", "drDrawingTexts", "TextId"},
        {"AreaCurves", "drAreas", "AreaId", "drCurves", "AreaId"},
        {"DrawingCurves", "drCurves", "CurveId", "drDrawingCurves", "CurveId"},
        {"AreaCircles", "drAreas", "AreaId", "drCircles", "AreaId"},
        {"DrawingCircles", "drCircles", "CircleId", "drDrawingCircles", "CircleId"},
        {"AreaGLogs", "drAreas", "AreaId", "drGLogs", "AreaId"},
        {"DrawingGLogs", "drGLogs", "GLogId", "drDrawingGLogs", "GLogId"},
        {"AreaSections", "drAreas", "AreaId", "drSections", "AreaId"},
        {"DrawingSections", "drSections", "SectionId", "drDrawingSections", "SectionId"},
        {"AreaMaps", "drAreas", "AreaId", "drMaps", "AreaId"},
        {"DrawingMaps", "drMaps", "MapId", "drDrawingMaps", "MapId"},
        {"AreaShapes", "drAreas", "AreaId", "drShapes", "AreaId"},
        {"DrawingShapes", "drShapes", "ShapeId", "drDrawingShapes", "ShapeId"},
        {"BlockTables", "drDrawingBlocks", "BlockId", "drTables", "BlockId"},
        {"AreaAreas", "drDrawingAreas", "sAreaId", "drDrawingAreas", "AreaId"},
        {"AreaPrimaryAxis", "drAreas", "PrimaryAxisId", "drAxis", "AxisId"},
        {"AreaPrimaryAxis2", "drAreas", "PrimaryAxisId2", "drAxis", "AxisId"},
        {"AreaDependentAxis", "drAreas", "DependentAxisId", "drAxis", "AxisId"},
        {"AreaDependentAxis2", "drAreas", "DependentAxisId2", "drAxis", "AxisId"},
        {"CurvePrimaryAxis", "drCurves", "PrimaryAxisId", "drAxis", "AxisId"},
        {"CurvePrimaryAxis2", "drCurves", "PrimaryAxisId2", "drAxis", "AxisId"},
        {"CurveDependentAxis", "drCurves", "DependentAxisId", "drAxis", "AxisId"},
        {"CurveDependentAxis2", "drCurves", "DependentAxisId2", "drAxis", "AxisId"}}

    ''' <summary>
    ''' Every name here becomes a table with the full column set, whether or not a test adds rows to
    ''' it.
    ''' </summary>
    Private Shared ReadOnly Tables As String() = {
        "drDrawing", "drBlocks", "drDrawingBlocks", "drAreas", "drDrawingAreas", "drFrame", "drFooter", "drHeader",
        "drTables", "drSymbols", "drDrawingSymbols", "drTexts", "drDrawingTexts", "drCurves", "drDrawingCurves",
        "drCircles", "drDrawingCircles", "drGLogs", "drDrawingGLogs", "drSections", "drDrawingSections", "drMaps",
        "drDrawingMaps", "drShapes", "drDrawingShapes", "drAxis", "drSymbolDefs", "drSymbolList", "drStyles",
        "drLogo", "drSizes", "drSetups"}

    ''' <summary>
    ''' Shared ids let rows built separately by NewDraw, AddArea and AddTable all point at the same
    ''' drawing and block.
    ''' </summary>
    Private Shared ReadOnly DrawingId As Guid = Guid.NewGuid()
    Private Shared ReadOnly BlockId As Guid = Guid.NewGuid()

    ''' <summary>
    ''' Style ids as stored in drStyles; frame, header, area and log rows refer to them through
    ''' their StyleId columns.
    ''' </summary>
    Private Const FrameStyle As Integer = 1
    Private Const TextStyle As Integer = 2
    Private Const LogStyle As Integer = 3

    ''' <summary>
    ''' An A4 drawing: outer frame 0,0 to 210,297 and inner frame 17,8 to 202,291 drawn in blue,
    ''' and a header whose page text stands 5 mm right of and 10 mm below the inner frame's top
    ''' left corner.
    ''' </summary>
    Private Shared Function NewDraw() As Draw
        ' After Watch, MessageBoxes.Shown starts empty, as the GIS tests rely on.
        MessageBoxes.Watch()
        ' Setup matches the drawing row's Setup; DisplayMessages is off so loading does not stop
        ' on a message.
        Dim draw As New Draw With {.DrawingId = DrawingId, .Setup = "UK", .DisplayMessages = False}
        For Each name In Tables
            Dim table As New DataTable(name)
            For Each column In Columns.Split(" "c).Where(Function(c) c <> "")
                table.Columns.Add(column, GetType(Object))
            Next
            ' Adds nine numbered groups of seven parameter columns, 63 columns per table, for
            ' Parameter1 to Parameter9 and their companions.
            For i = 1 To 9
                For Each column In {"Parameter", "ParameterCaption", "ParameterCombo", "ParameterDataType", "ParameterDefaultValue", "ParameterDescription", "ParameterValue"}
                    table.Columns.Add(column & i, GetType(Object))
                Next
            Next
            draw.PSet.Tables.Add(table)
        Next
        ' The False argument creates no constraints, so child rows need no parent row and a parent
        ' key may repeat.
        For i = 0 To Relations.GetUpperBound(0)
            draw.PSet.Relations.Add(Relations(i, 0), draw.PSet.Tables(Relations(i, 1)).Columns(Relations(i, 2)), draw.PSet.Tables(Relations(i, 3)).Columns(Relations(i, 4)), False)
        Next
        ' Points the style and symbol lookups at the tables in PSet, so the style rows added next
        ' are the ones they find.
        draw.StylesTab = draw.PSet.Tables("drStyles")
        draw.SymbolDefsTab = draw.PSet.Tables("drSymbolDefs")
        Add(draw, "drStyles", "StyleId", FrameStyle, "Name", "Frame", "Style", "stroke:blue;stroke-width:0.5;fill:none")
        Add(draw, "drStyles", "StyleId", TextStyle, "Name", "Text", "Style", "stroke:none;fill:black;font-size:5;font-family:DejaVu Sans")
        Add(draw, "drStyles", "StyleId", LogStyle, "Name", "Log", "Style", "stroke:red;stroke-width:0.5;fill:none")
        ' FileMask "Borehole &1" takes the value of parameter 1 (BoreholeNo), which gives the
        ' Filename "Borehole B1" for the parameter row the test passes.
        Add(draw, "drDrawing", "DrawingId", DrawingId, "Drawing", "Test", "DrawingTypeId", 1, "DrawingModeId", 1, "Setup", "UK",
            "FileMask", "Borehole &1", "Parameter1", "BoreholeNo", "ParameterDataType1", "String", "HorzScale", 1, "VertScale", 1)
        ' Outer frame 0,0 to 210,297 and inner frame 17,8 to 202,291 give the SVG rects
        ' 0,-297,210,297 and 17,-291,185,283. Width is 202-17 and height 291-8, and y is the top
        ' edge negated.
        Add(draw, "drFrame", "DrawingId", DrawingId, "DisplayOuterFrame", True, "xo1", 0, "yo1", 0, "xo2", 210, "yo2", 297,
            "StyleIdo", FrameStyle, "DisplayInnerFrame", True, "xi1", 17, "yi1", 8, "xi2", 202, "yi2", 291, "StyleIdi", FrameStyle,
            "PageWidth", 210, "PageHeight", 297, "GeneratePages", False, "Visible", True)
        ' With a TopLeft anchor, the text stands at x 5 and y -10 from the inner frame's top left
        ' corner. Inside the group translated to (17,8), that corner is 291-8 = 283 up, so the
        ' text sits at 283-10 = 273, written -273.
        Add(draw, "drHeader", "DrawingId", DrawingId, "Active", True, "PageText", "Sheet &[Page] of &[Pages]", "PageTextAnchor", CInt(Draw.Anchor.TopLeft),
            "PageTextX", 5, "PageTextY", -10, "PageTextStyleId", TextStyle)
        Add(draw, "drBlocks", "BlockId", BlockId, "BlockName", "Block")
        Add(draw, "drDrawingBlocks", "DrawingId", DrawingId, "BlockId", BlockId, "BlockName", "Block", "DrawingBlockId", Guid.NewGuid(), "Active", True)
        Return draw
    End Function

    ''' <summary>
    ''' Values alternates column name and value; an odd count fails at values(i + 1). A repeated
    ''' name keeps its last value, and the row joins the table only after every field is set.
    ''' </summary>
    Private Shared Sub Add(draw As Draw, table As String, ParamArray values As Object())
        Dim row = draw.PSet.Tables(table).NewRow()
        For i = 0 To values.Length - 1 Step 2
            ' Columns of prefixed texts and symbols (PageText, PageTextAnchor ...) come in as they are set.
            If Not row.Table.Columns.Contains(CStr(values(i))) Then row.Table.Columns.Add(CStr(values(i)), GetType(Object))
            row(CStr(values(i))) = values(i + 1)
        Next
        draw.PSet.Tables(table).Rows.Add(row)
    End Sub

    ''' <summary>An area of the block with its four axes, placed on the page by its anchor.</summary>
    Private Shared Function AddArea(draw As Draw, name As String, ParamArray values As Object()) As Guid
        Dim areaId = Guid.NewGuid()
        Dim axes(3) As Guid
        For i = 0 To 3
            axes(i) = Guid.NewGuid()
            Add(draw, "drAxis", "AxisId", axes(i), "BlockId", BlockId, "StartValue", 0, "EndValue", 10)
        Next
        Dim row As New List(Of Object) From {"AreaId", areaId, "BlockId", BlockId, "AreaName", name, "PrimaryAxisId", axes(0),
            "PrimaryAxisId2", axes(1), "DependentAxisId", axes(2), "DependentAxisId2", axes(3)}
        row.AddRange(values)
        Add(draw, "drAreas", row.ToArray())
        Add(draw, "drDrawingAreas", "DrawingAreaId", Guid.NewGuid(), "DrawingId", DrawingId, "AreaId", areaId, "Active", True,
            "Visible", True, "Page", 1, "Anchor", CInt(Windows.Forms.AnchorStyles.Left Or Windows.Forms.AnchorStyles.Bottom))
        Return areaId
    End Function

    ''' <summary>
    ''' Values is the table's text: rows separated by vbCr and fields by ";", with the first row
    ''' naming the columns that the log's expressions refer to.
    ''' </summary>
    Private Shared Sub AddTable(draw As Draw, name As String, values As String)
        Add(draw, "drTables", "TableId", Guid.NewGuid(), "BlockId", BlockId, "Table", name, "Values", values, "Active", True)
    End Sub

    ''' <summary>The drawing as the program makes it: loaded, its data read, sized and laid out.</summary>
    Private Shared Sub Make(draw As Draw, Optional parameterRow As DataRow = Nothing)
        ' The steps run in the program's order; Create builds draw.Doc, which every assertion
        ' reads. A parameterRow of Nothing leaves the drawing's parameters without values.
        draw.LoadDrawingObject()
        draw.LoadParameters(parameterRow)
        draw.LoadData(Nothing, Nothing)
        draw.Size()
        draw.Create()
    End Sub

    ''' <summary>The most coloured pixel within half a millimetre of a point given in mm from the top left.</summary>
    Private Shared Function Near(bmp As Bitmap, xMm As Double, yMm As Double, pxPerMm As Double) As Color
        ' Starts from white, whose saturation is 0, so grey and black pixels never win and a
        ' neutral neighbourhood returns White.
        Dim best = Color.White
        ' The half-width in pixels is pxPerMm / 2, at least 1. At 96 dpi (about 3.78 px/mm) CInt
        ' rounds it to 2, giving a 5 x 5 square; at 10 px/mm it is 5, giving 11 x 11. The square
        ' is not clipped to the bitmap's bounds.
        Dim r = Math.Max(1, CInt(pxPerMm / 2))
        For x = CInt(xMm * pxPerMm) - r To CInt(xMm * pxPerMm) + r
            For y = CInt(yMm * pxPerMm) - r To CInt(yMm * pxPerMm) + r
                Dim c = bmp.GetPixel(x, y)
                If Saturation(c) > Saturation(best) Then best = c
            Next
        Next
        Return best
    End Function

    Private Shared Function Saturation(c As Color) As Integer
        ' Spread between the highest and lowest channel: pure blue (0,0,255) gives 255, white or
        ' black gives 0.
        Return Math.Max(c.R, Math.Max(c.G, c.B)) - Math.Min(c.R, Math.Min(c.G, c.B))
    End Function

    Private Shared Function IsBlue(c As Color) As Boolean
        ' These loose bounds accept anti-aliased edge pixels as well as the pure stroke colour.
        Return c.B > 150 AndAlso c.R < 120 AndAlso c.G < 120
    End Function

    Private Shared Function IsRed(c As Color) As Boolean
        Return c.R > 150 AndAlso c.G < 120 AndAlso c.B < 120
    End Function

    ''' <summary>Whether a box given in mm from the top left holds dark pixels.</summary>
    Private Shared Function HasInk(bmp As Bitmap, x1 As Double, y1 As Double, x2 As Double, y2 As Double, pxPerMm As Double) As Boolean
        ' Both ranges include their end pixels. Fully transparent pixels are skipped even if their
        ' colour channels are dark.
        For x = CInt(x1 * pxPerMm) To CInt(x2 * pxPerMm)
            For y = CInt(y1 * pxPerMm) To CInt(y2 * pxPerMm)
                Dim c = bmp.GetPixel(x, y)
                If c.A > 0 AndAlso c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then Return True
            Next
        Next
        Return False
    End Function

    <Fact>
    Public Sub DrawingWithFrameHeaderLogAndTableRendersToSvgPngAndPdf()
        Dim draw = NewDraw()
        ' Logs gives the log's caption and value range, 0 to 100; Readings gives depth and value
        ' pairs on the primary axis.
        AddTable(draw, "Logs", "Log;Start;End" & vbCr & "Gamma;0;100")
        AddTable(draw, "Readings", "Depth;Value" & vbCr & "0;10" & vbCr & "5;90" & vbCr & "10;50")
        ' The area's outer box runs 0,0 to 40,200 and its inner box 5,5 to 35,195, with a red
        ' outer boundary from LogStyle.
        Dim areaId = AddArea(draw, "Log", "Table", "Readings", "PrimaryAxisDirection", CInt(Draw.AxisDirection.Vertical),
            "xo1", 0, "yo1", 0, "xo2", 40, "yo2", 200, "xi1", 5, "yi1", 5, "xi2", 35, "yi2", 195, "DisplayOuterBoundary", True, "StyleIdo", LogStyle)
        ' The log frame is FrameWidth 20 wide and starts FrameDistance 2 in from the inner edge at
        ' 5, which gives x 7 and width 20 in the SVG.
        Add(draw, "drGLogs", "GLogId", Guid.NewGuid(), "AreaId", areaId, "GLogName", "Gamma", "Active", True, "Visible", True, "Sequence", 1,
            "LogTable", "Logs", "ValueTable", "Readings", "LogExpr", "Log", "CaptionExpr", "Log", "StartValueExpr", "Start", "EndValueExpr", "End",
            "PrimaryExpr", "Depth", "ValueExpr", "Value", "StyleId", LogStyle, "FrameWidth", 20, "FrameDistance", 2, "AxisIntervals", 2)
        ' One-column row whose BoreholeNo value B1 feeds parameter 1.
        Dim row As DataRow = New DataTable().Columns.Add("BoreholeNo").Table.Rows.Add("B1")
        Make(draw, row)

        ' SVG: the frame in page coordinates (y up, written negated), the header and the area from
        ' the inner frame's corner (17,8): the page text 5 right of and 10 below its top left corner,
        ' the area's boundary from 0,0 to 40,200, the log's frame 2 in from the area's inner edge.
        Dim svg = draw.Doc
        ' Rects in the Frame group, joined as x,y,width,height in document order: outer frame
        ' first, then inner.
        Dim frame = svg.SelectNodes("//g[@id='Frame']/rect").Cast(Of XmlElement)().Select(Function(r) String.Join(",", r.GetAttribute("x"), r.GetAttribute("y"), r.GetAttribute("width"), r.GetAttribute("height"))).ToList()
        Assert.Equal({"0,-297,210,297", "17,-291,185,283"}, frame)
        ' The Static1 group is moved to the inner frame's corner (17,8), with y negated.
        Assert.Equal("translate(17,-8)", svg.SelectSingleNode("//g[@id='Static1']/@transform").Value)
        Dim pageText = CType(svg.SelectSingleNode("//g[@id='Header']/text[@id='Page1']"), XmlElement)
        Assert.Equal({"Sheet 1 of 1", "5", "-273"}, {pageText.InnerText, pageText.GetAttribute("x"), pageText.GetAttribute("y")})
        Dim boundary = CType(svg.SelectSingleNode("//rect[@title='OuterBoundary']"), XmlElement)
        Assert.Equal({"0", "-200", "40", "200"}, {boundary.GetAttribute("x"), boundary.GetAttribute("y"), boundary.GetAttribute("width"), boundary.GetAttribute("height")})
        Dim logFrame = CType(svg.SelectSingleNode("//g[@title='Gamma']/rect[@title='Boundary']"), XmlElement)
        Assert.Equal({"7", "20"}, {logFrame.GetAttribute("x"), logFrame.GetAttribute("width")})
        Assert.Equal("Borehole B1", draw.Filename)

        ' PNG (96 dpi) and PDF (read back at 10 pixels to the mm): the inner frame's left edge at
        ' 17 mm, the area's right edge at 17 + 40 mm reaching from 297 - 8 - 200 mm to 289 mm from
        ' the top (the page text is not drawn by libgdiplus, which lacks GdipTransformPoints).
        Dim gdi As New DrawGDI(Nothing, svg) With {.Page = 1}
        ' The page is 210 mm wide, which at 96 dpi is 210 / 25.4 * 96 ≈ 793.7 pixels, rounded to
        ' the 794 checked below.
        Dim png = gdi.Bitmap()
        Dim pngFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".png")
        ' The bitmap is written out and read back, so the checks see the encoded PNG rather than
        ' the in-memory bitmap.
        png.Save(pngFile, Imaging.ImageFormat.Png)
        Using back As New Bitmap(pngFile)
            Assert.Equal(794, back.Width)
            Assert.True(IsBlue(Near(back, 17, 50, 96 / 25.4)), "frame")
            ' x 57 is 17 + 40 mm; y 200 lies inside the area's right edge, which runs from 89 to
            ' 289 mm down.
            Assert.True(IsRed(Near(back, 57, 200, 96 / 25.4)), "area")
        End Using

        Dim pdfFile = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        Dim pdf As New DrawPDF(Nothing, svg)
        pdf.Save(pdfFile)
        ' An empty ErrMessage means the save reported no error.
        Assert.Equal("", pdf.ErrMessage)
        ' The header text must appear in the PDF's extracted text, even though the PNG check does
        ' not look for it.
        Assert.Contains("Sheet 1 of 1", PdfPages.Text(pdfFile))
        Using page = PdfPages.Render(pdfFile)
            Assert.True(IsBlue(Near(page, 17, 50, 10)), "pdf frame")
            Assert.True(IsRed(Near(page, 57, 200, 10)), "pdf area")
        End Using
    End Sub

End Class
