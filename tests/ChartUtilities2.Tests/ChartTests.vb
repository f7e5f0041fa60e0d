' Tests build a chart definition in memory, load it through the chart classes and check where the
' drawn markers land. NewStore makes a ChartDataSet whose tables all share the Columns list and
' are linked by Relations, then adds one chart, page size, block, area and data table; AddSeries
' adds scatter series to that area. TwoSeriesChart must run its steps in order: store, series,
' Reload, then a DataSet holding the points table named after TableId, then AssignData. The chart
' is drawn to a bitmap by Screen or to a PDF by PdfFile, and Blobs finds the markers by colour;
' NewStore also restarts MessageBoxes.Watch, so each test can assert that no message box appeared.
Imports System.Drawing
Imports System.IO
Imports ChartUtilities2
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Xunit

''' <summary>
''' Charts as the chart database holds them: one chart, its block, area, series and table rows with
''' their reference rows, related as the chart's data set relates them. Every table carries every
''' column the chart classes read; what a test does not set stays null and takes the classes' defaults.
''' </summary>
Public Class ChartTests

    ''' <summary>
    ''' One space-separated list of column names is given to every table; the trailing space leaves
    ''' an empty entry, which NewStore filters out.
    ''' </summary>
    Private Const Columns As String =
        "ActionColumn Active AlignXAxes AlignYAxes Anchor Area AreaId AttributeColumn AutoLoad " &
        "AutoLoadInterval AutoTitle BlockId BlockName BreakMaskA BreakMaskB CategoryActive " &
        "CategoryColorColumn CategoryLegendFont CategoryLegendForeColor CategoryLegendMask CategoryMask " &
        "CategoryMaxItems CategoryPaletteId CategoryTitle CategoryTitleFont CategoryTitleForeColor " &
        "CategoryType Chart ChartAreaId ChartBlockId ChartId ChartLimitId ChartName ChartSeriesId " &
        "ChartTableId ChartType ColorByBreakA ColorByBreakB ColorColumn Columns ColumnsList Connect DBFormat " &
        "DBId DependentColumn1 DependentColumn2 DependentColumn3 Description DisplayCategoryLegend " &
        "DisplayData DisplayInfo DisplayLabels DisplayLegend DisplayLegendA DisplayLegendB DisplayLegends " &
        "DisplayLimits DisplayLogo DisplayLowerLimit DisplayShapes DisplayTitle DisplayUpperLimit " &
        "EnableOutline ExtendedSplit FillColor FilterDependentValueMax FilterDependentValueMin FilterOn " &
        "FilterPrimaryValueMax FilterPrimaryValueMin FocusOnLoad Height IgnoreSize Info InfoFont " &
        "InfoForeColor IsPublic Item ItemId LabelAnchor LabelAngle LabelFont LabelForeColor LabelMask " &
        "LabelOffset LabelPosition LegendAFont LegendAForeColor LegendAMask LegendBFont LegendBForeColor " &
        "LegendBMask LegendTitle LegendTitleFont LegendTitleForeColor LegendWidth Limit LimitId LineColor " &
        "LineWidth Locked LogoAnchor LogoAngle LogoHeight LogoImage LogoWidth LogoX LogoY LowerLimit " &
        "LowerLimitColumn LowerLimitLabelFont LowerLimitLabelForeColor LowerLimitLabelMask " &
        "LowerLimitLineColor LowerLimitLineWidth LowerLimitMarker LowerLimitPointColor LowerLimitPointSize " &
        "Margin MarginChart Marker MarkerByBreakA MarkerByBreakB MaxIncrement MaxIncrementMarker " &
        "MaxIncrementPointColor MaxIncrementPointSize MaxIncrementValue MovingAverage " &
        "MovingAverageDisplayLines MovingAverageFactor MovingAverageFillColor MovingAverageLineColor " &
        "MovingAverageLineWidth MovingAverageMarker MovingAveragePointColor MovingAveragePointSize " &
        "MovingAveragePoints MovingAverageTitle Name NormalDistribution NormalDistributionLineColor " &
        "NormalDistributionLineWidth NormalDistributionTitle OutlineColor OutlineWidth PageHeight PageSize " &
        "PageSizeId PageWidth Palette PaletteId PointColor PointSize PrimaryAxisDirection PrimaryColumn " &
        "PrimaryColumn2 Regression RegressionLineColor RegressionLineTitle RegressionLineWidth RepeatOnSplit " &
        "Rows SQL Sequence Series SeriesId ShapeId ShapeName ShapeTypeId SplitSeries StackDirection Table " &
        "TableId Text TextAnchor TextAngle TextColumn TextFont TextForeColor TextMask TextPosition TextX " &
        "TextY Title TitleFont TitleForeColor UpperLimit UpperLimitColumn UpperLimitLabelFont " &
        "UpperLimitLabelForeColor UpperLimitLabelMask UpperLimitLineColor UpperLimitLineWidth " &
        "UpperLimitMarker UpperLimitPointColor UpperLimitPointSize Visible Width XAxis XAxisAutoScale " &
        "XAxisBottom XAxisDisplayMarker XAxisDisplayTitle XAxisDistance XAxisIsDateTime XAxisIsLogarithmic " &
        "XAxisIsZeroBased XAxisLeft XAxisMajorGridCount XAxisMajorGridInterval XAxisMajorGridLinesColor " &
        "XAxisMajorGridLinesVisible XAxisMajorGridLinesWidth XAxisMajorTickLength XAxisMajorTicksVisible " &
        "XAxisMaxLength XAxisMaxValue XAxisMinValue XAxisMinorGridInterval XAxisMinorGridLinesColor " &
        "XAxisMinorGridLinesVisible XAxisMinorGridLinesWidth XAxisMinorTickLength XAxisMinorTicksVisible " &
        "XAxisReverse XAxisRight XAxisTitle XAxisTitleFont XAxisTitleForeColor XAxisTitleUnit XAxisTop " &
        "XAxisValueAngle XAxisValueFont XAxisValueForeColor XAxisValueFormat XAxisValueScale YAxis " &
        "YAxisAutoScale YAxisBottom YAxisDisplayMarker YAxisDisplayTitle YAxisDistance YAxisIsDateTime " &
        "YAxisIsLogarithmic YAxisIsZeroBased YAxisLeft YAxisMajorGridCount YAxisMajorGridInterval " &
        "YAxisMajorGridLinesColor YAxisMajorGridLinesVisible YAxisMajorGridLinesWidth YAxisMajorTickLength " &
        "YAxisMajorTicksVisible YAxisMaxLength YAxisMaxValue YAxisMinValue YAxisMinorGridInterval " &
        "YAxisMinorGridLinesColor YAxisMinorGridLinesVisible YAxisMinorGridLinesWidth YAxisMinorTickLength " &
        "YAxisMinorTicksVisible YAxisReverse YAxisRight YAxisTitle YAxisTitleFont YAxisTitleForeColor " &
        "YAxisTitleUnit YAxisTop YAxisValueAngle YAxisValueFont YAxisValueForeColor YAxisValueFormat " &
        "YAxisValueScale x1 x2 y1 y2 "

    ''' <summary>
    ''' Each row holds the relation name, the parent table, the child table and the linking column.
    ''' NewStore uses the last field for both ends, so that column must have the same name in both
    ''' tables.
    ''' </summary>
    Private Shared ReadOnly Relations As String(,) = {
        {"ChartDescriptions", "Charts", "ChartDescriptions", "ChartId"},
        {"ChartBlocks", "Charts", "ChartBlocks", "DBFormat"},
        {"ChartBlockReferences", "ChartBlocks", "ChartBlockReferences", "BlockId"},
        {"ChartBlockAreas", "ChartBlocks", "ChartAreas", "BlockId"},
        {"ChartAreaReferences", "ChartAreas", "ChartAreaReferences", "AreaId"},
        {"ChartSeries", "ChartAreas", "ChartSeries", "AreaId"},
        {"ChartSeriesReferences", "ChartSeries", "ChartSeriesReferences", "SeriesId"},
        {"ChartLimits", "ChartSeries", "ChartLimits", "SeriesId"},
        {"ChartLimitReferences", "ChartLimits", "ChartLimitReferences", "LimitId"},
        {"ChartCategories", "ChartSeries", "ChartCategories", "SeriesId"},
        {"ChartBlockShapes", "ChartBlocks", "ChartShapes", "BlockId"},
        {"ChartShapeReferences", "ChartShapes", "ChartShapeReferences", "ShapeId"},
        {"ChartBlockTables", "ChartBlocks", "ChartTables", "BlockId"},
        {"ChartTableReferences", "ChartTables", "ChartTableReferences", "TableId"},
        {"ChartPaletteItems", "ChartPalettes", "ChartPaletteItems", "PaletteId"}}

    ''' <summary>
    ''' These ids are created once for the test class. They tie together the rows of each freshly
    ''' built store and let TwoSeriesChart name the points table after TableId.
    ''' </summary>
    Private Shared ReadOnly ChartId As Guid = Guid.NewGuid()
    Private Shared ReadOnly BlockId As Guid = Guid.NewGuid()
    Private Shared ReadOnly AreaId As Guid = Guid.NewGuid()
    Private Shared ReadOnly TableId As Guid = Guid.NewGuid()

    Private Shared Function NewStore() As ChartDataSet
        ' Clears the list of message boxes seen, so a test's final Assert.Empty sees only what
        ' this chart produced.
        MessageBoxes.Watch()
        Dim store As New ChartDataSet With {.DSet = New DataSet}
        For Each name In {"Charts", "ChartDescriptions", "ChartBlocks", "ChartBlockReferences", "ChartAreas", "ChartAreaReferences",
                          "ChartSeries", "ChartSeriesReferences", "ChartLimits", "ChartLimitReferences", "ChartCategories",
                          "ChartShapes", "ChartShapeReferences", "ChartTables", "ChartTableReferences", "ChartPageSizes",
                          "ChartPalettes", "ChartPaletteItems", "Logo"}
            Dim table As New DataTable(name)
            For Each column In Columns.Split(" "c).Where(Function(c) c <> "")
                ' Typed Object so that Add can store Guids, integers, strings and Booleans as they
                ' are; columns left unset hold DBNull.
                table.Columns.Add(column, GetType(Object))
            Next
            store.DSet.Tables.Add(table)
        Next
        For i = 0 To Relations.GetUpperBound(0)
            ' The last argument False makes the relations without unique or foreign-key
            ' constraints. Parent columns such as DBFormat, which is "" in both Charts and
            ' ChartBlocks, then need not be unique, and child rows need no parent row.
            store.DSet.Relations.Add(Relations(i, 0), store.DSet.Tables(Relations(i, 1)).Columns(Relations(i, 3)), store.DSet.Tables(Relations(i, 2)).Columns(Relations(i, 3)), False)
        Next
        With store
            ' Points the store's table properties at the tables just made, so code that reads
            ' through them sees these rows.
            .ChartsDataTab = .DSet.Tables("Charts") : .ChartBlocksDataTab = .DSet.Tables("ChartBlocks")
            .ChartAreasDataTab = .DSet.Tables("ChartAreas") : .ChartAreaReferencesDataTab = .DSet.Tables("ChartAreaReferences")
            .ChartSeriesDataTab = .DSet.Tables("ChartSeries") : .ChartSeriesReferencesDataTab = .DSet.Tables("ChartSeriesReferences")
            .ChartTablesDataTab = .DSet.Tables("ChartTables") : .ChartPageSizesDataTab = .DSet.Tables("ChartPageSizes")
            .ChartPalettesDataTab = .DSet.Tables("ChartPalettes") : .LogoDataTab = .DSet.Tables("Logo")
        End With
        ' The chart's row refers to its page size by PageSizeId. The A4 row's 210 by 297 is the
        ' page size that the PDF test measures.
        Dim pageSizeId = Guid.NewGuid()
        ' Colours are stored as ARGB integers, as AddSeries also does for the series colours.
        Add(store, "Charts", "ChartId", ChartId, "DBFormat", "", "ChartName", "Test", "Rows", 1, "Columns", 1, "PageSizeId", pageSizeId, "TitleForeColor", Color.Black.ToArgb())
        Add(store, "ChartPageSizes", "PageSizeId", pageSizeId, "PageSize", "A4", "PageWidth", 210, "PageHeight", 297)
        Add(store, "ChartBlocks", "BlockId", BlockId, "DBFormat", "", "BlockName", "Block", "Sequence", 1)
        ' Reference rows link the chart to its block, area and table, and each is switched on by
        ' Active or Visible.
        Add(store, "ChartBlockReferences", "ChartId", ChartId, "BlockId", BlockId, "Active", True, "Sequence", 1)
        Add(store, "ChartAreas", "AreaId", AreaId, "BlockId", BlockId, "Area", "Area 01", "Sequence", 1, "EnableOutline", False)
        Add(store, "ChartAreaReferences", "ChartId", ChartId, "AreaId", AreaId, "Visible", True, "Sequence", 1)
        ' TwoSeriesChart later supplies this table's rows itself, under a DataTable named after
        ' TableId.
        Add(store, "ChartTables", "TableId", TableId, "BlockId", BlockId, "Table", "Points", "SQL", "SELECT * FROM Points")
        Add(store, "ChartTableReferences", "ChartId", ChartId, "TableId", TableId, "Active", True)
        Return store
    End Function

    ''' <summary>
    ''' values alternate column name and value, so ("ChartId", id, "Rows", 1) sets two columns of
    ''' one new row. An odd count fails on values(i + 1), and a name missing from Columns throws
    ''' from the row indexer.
    ''' </summary>
    Private Shared Sub Add(store As ChartDataSet, table As String, ParamArray values As Object())
        Dim row = store.DSet.Tables(table).NewRow()
        For i = 0 To values.Length - 1 Step 2
            row(CStr(values(i))) = values(i + 1)
        Next
        store.DSet.Tables(table).Rows.Add(row)
    End Sub

    ''' <summary>A scatter series of the Points table's X against one of its columns, in one colour.</summary>
    Private Shared Sub AddSeries(store As ChartDataSet, sequence As Integer, yColumn As String, color As Color)
        Dim seriesId = Guid.NewGuid()
        ' The chart type is stored as its Integer value, with X as the primary column and yColumn
        ' as the dependent one. Point and fill share one colour, so each size-10 square marker is
        ' a solid patch of it for Blobs to find.
        Add(store, "ChartSeries", "SeriesId", seriesId, "AreaId", AreaId, "Series", yColumn, "ChartType", CInt(Chart.ChartType.Scatter),
            "TableId", TableId, "PrimaryColumn", "X", "DependentColumn1", yColumn, "Marker", "Square", "PointColor", color.ToArgb(),
            "FillColor", color.ToArgb(), "PointSize", 10, "Sequence", sequence, "XAxisDisplayMarker", False, "YAxisDisplayMarker", False)
        ' The reference row makes the series visible in this chart; sequence orders the two
        ' series.
        Add(store, "ChartSeriesReferences", "ChartId", ChartId, "SeriesId", seriesId, "Visible", True, "Sequence", sequence)
    End Sub

    ''' <summary>The chart as the program loads it, with the rows its table's SQL would bring.</summary>
    Private Shared Function TwoSeriesChart(points As DataTable) As Chart
        Dim store = NewStore()
        AddSeries(store, 1, "Y1", Color.Red)
        AddSeries(store, 2, "Y2", Color.Blue)
        ' The chart reads its definition from the store built above.
        Dim chart As New Chart(Nothing, ChartId) With {.ChartDataSet = store, .Sys = New SystemUtilities2.sysDefinition}
        ' Reload loads the definition before any data is set; the data set is assigned only after
        ' it.
        chart.Reload()
        ' The table's name is the chart table's id as text, which is the TableId the series rows
        ' carry.
        points.TableName = TableId.ToString
        chart.DSet = New DataSet
        chart.DSet.Tables.Add(points)
        ' AssignData binds the series to the rows just supplied, so drawing sees them.
        chart.AssignData()
        Return chart
    End Function

    ''' <summary>
    ''' Each row array gives X, Y1 and Y2 in that order and must have at least three items.
    ''' Points({0, 0, 10}, {10, 10, 0}) gives Y1 the points (0, 0) and (10, 10) and Y2 the points
    ''' (0, 10) and (10, 0); Points() gives the columns with no rows.
    ''' </summary>
    Private Shared Function Points(ParamArray rows As Double()()) As DataTable
        Dim table As New DataTable
        table.Columns.Add("X", GetType(Double))
        table.Columns.Add("Y1", GetType(Double))
        table.Columns.Add("Y2", GetType(Double))
        For Each row In rows
            table.Rows.Add(row(0), row(1), row(2))
        Next
        Return table
    End Function

    ''' <summary>The centres of the blobs of pixels near a colour, left to right.</summary>
    Private Shared Function Blobs(bmp As Bitmap, color As Color) As List(Of PointF)
        Dim found As New List(Of (X As Double, Y As Double, N As Integer))
        For x = 0 To bmp.Width - 1
            For y = 0 To bmp.Height - 1
                Dim c = bmp.GetPixel(x, y)
                ' A pixel matches when each channel is within 59 of the colour. For example, a
                ' pixel of (200, 40, 40) counts as red, with differences of 55, 40 and 40.
                If Math.Abs(CInt(c.R) - color.R) < 60 AndAlso Math.Abs(CInt(c.G) - color.G) < 60 AndAlso Math.Abs(CInt(c.B) - color.B) < 60 Then
                    ' A matching pixel joins the first blob whose running centre (sum divided by
                    ' count) is within 12 pixels on both axes, or else starts a new blob. Markers
                    ' further apart than that therefore stay separate.
                    Dim i = found.FindIndex(Function(b) Math.Abs(b.X / b.N - x) < 12 AndAlso Math.Abs(b.Y / b.N - y) < 12)
                    If i < 0 Then found.Add((x, y, 1)) Else found(i) = (found(i).X + x, found(i).Y + y, found(i).N + 1)
                End If
            Next
        Next
        ' Each blob becomes its centre. Sorting by X puts the leftmost first, which AssertCorners
        ' relies on.
        Return found.Select(Function(b) New PointF(CSng(b.X / b.N), CSng(b.Y / b.N))).OrderBy(Function(p) p.X).ToList()
    End Function

    ''' <summary>
    ''' Red (0,0) and (10,10), blue (0,10) and (10,0): the four markers are the corners of a square,
    ''' red rising to the right, blue falling.
    ''' </summary>
    Private Shared Sub AssertCorners(bmp As Bitmap)
        Dim red = Blobs(bmp, Color.Red)
        Dim blue = Blobs(bmp, Color.Blue)
        ' When the count is wrong, the message lists the centres that were found.
        Assert.True(red.Count = 2, "red " & String.Join(";", red))
        Assert.True(blue.Count = 2, "blue " & String.Join(";", blue))
        ' Taken left to right, red's first point is the data origin and its second the top right;
        ' blue's first is the top left and its second the bottom right.
        Dim origin = red(0), topRight = red(1), topLeft = blue(0), bottomRight = blue(1)
        ' Bitmap Y grows downward, so a smaller Y for the top-right marker means it is drawn
        ' higher. Both gaps must exceed 50 pixels.
        Assert.True(topRight.X - origin.X > 50 AndAlso origin.Y - topRight.Y > 50)
        ' The other corners must match the red markers' X and Y to within 2 pixels either way,
        ' which makes the four markers the corners of a square.
        Assert.InRange(topLeft.X, origin.X - 2, origin.X + 2)
        Assert.InRange(topLeft.Y, topRight.Y - 2, topRight.Y + 2)
        Assert.InRange(bottomRight.X, topRight.X - 2, topRight.X + 2)
        Assert.InRange(bottomRight.Y, origin.Y - 2, origin.Y + 2)
    End Sub

    Private Shared Function Screen(chart As Chart) As Bitmap
        ' A 600 by 400 white bitmap at 96 dpi is the drawing target, and the chart is given the
        ' whole of it as its rectangle.
        Dim bmp As New Bitmap(600, 400)
        bmp.SetResolution(96, 96)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
        End Using
        chart.Image(Graphics.FromImage(bmp), New Windows.Rect(0, 0, 600, 400))
        Return bmp
    End Function

    <Fact>
    Public Sub TwoSeriesAreDrawnOnABitmapWhereTheirDataPutsThem()
        ' Red rises from (0, 0) to (10, 10) and blue falls from (0, 10) to (10, 0), giving the
        ' corners that AssertCorners checks.
        AssertCorners(Screen(TwoSeriesChart(Points({0, 0, 10}, {10, 10, 0}))))
        ' MessageBoxes would have recorded any message box shown while the chart loaded or drew,
        ' and this assertion would then fail.
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    ''' <summary>The chart written as the program writes it, one PDF file of its pages.</summary>
    Private Shared Function PdfFile(chart As Chart) As String
        ' One page is set before Pdf builds the chart's PDFDocument, which is exported below.
        chart.Pages = 1
        chart.Pdf()
        ' A new Guid for each call keeps the file names apart.
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        Using s As New FileStream(file, FileMode.Create)
            Call New PdfFormatProvider().Export(chart.PDFDocument, s)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub TwoSeriesAreDrawnOnAPdfPageWhereTheirDataPutsThem()
        Dim file = PdfFile(TwoSeriesChart(Points({0, 0, 10}, {10, 10, 0})))
        ' pdftoppm renders the page at 100 dpi into one PNG, named after the PDF with ".png"
        ' appended; that is the name opened below.
        Dim start As New ProcessStartInfo("pdftoppm", "-r 100 -png -singlefile """ & file & """ """ & file & """") With {.UseShellExecute = False}
        ' Waiting for the process to exit keeps the PNG from being opened before it is written.
        Process.Start(start).WaitForExit()
        ' At 100 dpi the A4 page of 210 by 297 mm comes to 210 / 25.4 × 100 ≈ 827 by 297 / 25.4 ×
        ' 100 ≈ 1169 pixels, the middles of the ranges checked.
        Using page As New Bitmap(file & ".png")
            ' The page is the chart's A4 page size.
            Assert.InRange(page.Width, 825, 829)
            Assert.InRange(page.Height, 1167, 1171)
            AssertCorners(page)
        End Using
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub AChartWhoseSeriesHaveNoRowsSaysSoAndDrawsNoPoints()
        ' With no rows the area reports no data, neither colour appears on the bitmap, and the
        ' PDF's text holds "No Data".
        Dim chart = TwoSeriesChart(Points())
        Assert.False(chart.ChartAreas(0).HasData)
        Dim bmp = Screen(chart)
        Assert.Empty(Blobs(bmp, Color.Red))
        Assert.Empty(Blobs(bmp, Color.Blue))
        ' With "-" as its output, pdftotext writes the page's text to standard output, which is
        ' read in full below.
        Dim start As New ProcessStartInfo("pdftotext", """" & PdfFile(chart) & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(start)
            Assert.Contains("No Data", p.StandardOutput.ReadToEnd())
        End Using
        Assert.Empty(MessageBoxes.Shown)
    End Sub

End Class
