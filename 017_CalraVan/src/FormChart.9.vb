' Copies the settings held in a Telerik RadPropertyStore back onto a ChartSeries object, then
' calls Save on that series. The settings cover data binding, categories, legends, info text,
' labels, markers and colors, analysis options, filter bounds and the two axes. Each value is
' fetched from the store by a fixed string key and assigned through its Value. Every key read here
' must therefore be present in the store and hold a usable value. If any read or assignment
' throws, the copy stops at that point and the error is shown in a message box; it is not passed
' to the caller.
Imports Telerik.WinControls.UI
Imports ChartUtilities2
Imports MapUtilities2
Imports Utilities
Partial Public Class FormChart
    Inherits RadForm

    ''' <summary>
    ''' Writes the store's values onto the ChartSeries passed in, so the caller's object is changed
    ''' in place rather than a new one being returned; ChartSeries and its XAxis and YAxis must
    ''' already exist, because every line dereferences them.
    ''' </summary>
    Public Sub GetChartSeriesPropertyStore(ps As RadPropertyStore, ChartSeries As ChartSeries)
        Dim CurrentMethod As String = ""
        Try
            ' Assignments run top to bottom with no rollback, so if a later key fails, the
            ' properties set above it keep their new values while Save at the end is never
            ' reached.
            ChartSeries.SeriesId = ps("SeriesId").Value
            ChartSeries.Series = ps("Series").Value
            ChartSeries.Sequence = ps("Sequence").Value
            ChartSeries.Description = ps("Description").Value
            ' Values come out of the store through Value as Object, so any conversion to the type
            ' of each ChartSeries property happens at assignment; a value that cannot be converted
            ' raises an exception that lands in the Catch below.
            ChartSeries.ChartType = ps("ChartType").Value
            ChartSeries.FocusOnLoad = ps("FocusOnLoad").Value
            ChartSeries.Visible = ps("Visible").Value

            'Data Binding
            ChartSeries.TableId = ps("TableId").Value
            ' The store key here is PrimaryColumn1 while the property is PrimaryColumn, so
            ' renaming either side must keep this pairing; the second primary column and both
            ' dependent columns use matching key and property names.
            ChartSeries.PrimaryColumn = ps("PrimaryColumn1").Value
            ChartSeries.PrimaryColumn2 = ps("PrimaryColumn2").Value
            ChartSeries.DependentColumn1 = ps("DependentColumn1").Value
            ChartSeries.DependentColumn2 = ps("DependentColumn2").Value
            ChartSeries.AttributeColumn = ps("AttributeColumn").Value
            ChartSeries.ActionColumn = ps("ActionColumn").Value
            ChartSeries.IgnoreSize = ps("IgnoreSize").Value
            ChartSeries.BreakMaskA = ps("BreakMaskA").Value
            ChartSeries.BreakMaskB = ps("BreakMaskB").Value
            ChartSeries.SplitSeries = ps("SplitSeries").Value
            ChartSeries.ExtendedSplit = ps("ExtendedSplit").Value
            ChartSeries.RepeatOnSplit = ps("RepeatOnSplit").Value
            ChartSeries.ColorColumn = ps("ColorColumn").Value
            ' The category block copies its flag, masks, color column, palette, legend and title
            ' styling, type and item cap as independent values; nothing here checks that
            ' CategoryMaxItems is positive or that the palette id exists, so any such check has to
            ' happen where ChartSeries is read.
            ChartSeries.CategoryActive = ps("CategoryActive").Value
            ChartSeries.CategoryMask = ps("CategoryMask").Value
            ChartSeries.CategoryColorColumn = ps("CategoryColorColumn").Value
            ChartSeries.CategoryPaletteId = ps("CategoryPaletteId").Value
            ChartSeries.DisplayCategoryLegend = ps("DisplayCategoryLegend").Value
            ChartSeries.CategoryTitle = ps("CategoryTitle").Value
            ChartSeries.CategoryTitleFont = ps("CategoryTitleFont").Value
            ChartSeries.CategoryTitleForeColor = ps("CategoryTitleForeColor").Value
            ChartSeries.CategoryLegendMask = ps("CategoryLegendMask").Value
            ChartSeries.CategoryLegendFont = ps("CategoryLegendFont").Value
            ChartSeries.CategoryLegendForeColor = ps("CategoryLegendForeColor").Value
            ChartSeries.CategoryType = ps("CategoryType").Value
            ChartSeries.CategoryMaxItems = ps("CategoryMaxItems").Value

            'ChartSeries Legend Title
            ChartSeries.LegendTitle = ps("LegendTitle").Value
            ChartSeries.LegendTitleFont = ps("LegendTitleFont").Value
            ChartSeries.LegendTitleForeColor = ps("LegendTitleForeColor").Value

            'ChartSeries Legend A
            ChartSeries.DisplayLegendA = ps("DisplayLegendA").Value
            ' Legends A and B each carry the same four settings, a display switch, a mask, a font
            ' and a fore color, and each one is read from its own key.
            ChartSeries.LegendAMask = ps("LegendAMask").Value
            ChartSeries.LegendAFont = ps("LegendAFont").Value
            ChartSeries.LegendAForeColor = ps("LegendAForeColor").Value

            'ChartSeries Legend B
            ChartSeries.DisplayLegendB = ps("DisplayLegendB").Value
            ChartSeries.LegendBMask = ps("LegendBMask").Value
            ChartSeries.LegendBFont = ps("LegendBFont").Value
            ChartSeries.LegendBForeColor = ps("LegendBForeColor").Value

            'ChartSeries Info
            ChartSeries.DisplayInfo = ps("DisplayInfo").Value
            ChartSeries.Info = ps("Info").Value
            ChartSeries.InfoFont = ps("InfoFont").Value
            ChartSeries.InfoForeColor = ps("InfoForeColor").Value

            'ChartSeries Display
            ChartSeries.DisplayData = ps("DisplayData").Value

            'Labels
            ChartSeries.DisplayLabels = ps("DisplayLabels").Value
            ChartSeries.LabelMask = ps("LabelMask").Value
            ChartSeries.LabelFont = ps("LabelFont").Value
            ChartSeries.LabelForeColor = ps("LabelForeColor").Value
            ChartSeries.LabelAnchor = ps("LabelAnchor").Value
            ChartSeries.LabelPosition = ps("LabelPosition").Value
            ChartSeries.LabelOffset = ps("LabelOffset").Value
            ChartSeries.LabelAngle = ps("LabelAngle").Value

            'Marker and Color
            ChartSeries.Marker = ps("Marker").Value
            ChartSeries.MarkerByBreakA = ps("MarkerByBreakA").Value
            ChartSeries.MarkerByBreakB = ps("MarkerByBreakB").Value
            ChartSeries.PointColor = ps("PointColor").Value
            ChartSeries.PointSize = ps("PointSize").Value
            ChartSeries.LineColor = ps("LineColor").Value
            ChartSeries.LineWidth = ps("LineWidth").Value
            ChartSeries.FillColor = ps("FillColor").Value
            ChartSeries.EnableOutline = ps("EnableOutline").Value
            ChartSeries.OutlineColor = ps("OutlineColor").Value
            ChartSeries.OutlineWidth = ps("OutlineWidth").Value
            ChartSeries.ColorByBreakA = ps("ColorByBreakA").Value
            ChartSeries.ColorByBreakB = ps("ColorByBreakB").Value
            ' The key is Palette but the property is PaletteId, another place where the store name
            ' and the property name differ.
            ChartSeries.PaletteId = ps("Palette").Value

            'Analysis
            ChartSeries.NormalDistribution = ps("NormalDistribution").Value

            'Moving Average Analysis
            ChartSeries.MovingAverage = ps("MovingAverage").Value
            ' Each analysis option, moving average, regression and maximum increment, is read
            ' together with its styling whether or not its switch is on, so turning a switch off
            ' in the store leaves the styling values on the series.
            ChartSeries.MovingAveragePoints = ps("MovingAveragePoints").Value
            ChartSeries.MovingAverageFactor = ps("MovingAverageFactor").Value
            ChartSeries.MovingAverageMarker = ps("MovingAverageMarker").Value
            ChartSeries.MovingAveragePointColor = ps("MovingAveragePointColor").Value
            ChartSeries.MovingAveragePointSize = ps("MovingAveragePointSize").Value
            ChartSeries.MovingAverageDisplayLines = ps("MovingAverageDisplayLines").Value
            ChartSeries.MovingAverageLineColor = ps("MovingAverageLineColor").Value
            ChartSeries.MovingAverageLineWidth = ps("MovingAverageLineWidth").Value
            ChartSeries.MovingAverageFillColor = ps("MovingAverageFillColor").Value
            ChartSeries.MovingAverageTitle = ps("MovingAverageTitle").Value

            'Regression Analysis
            ChartSeries.Regression = ps("Regression").Value
            ChartSeries.RegressionLineColor = ps("RegressionLineColor").Value
            ChartSeries.RegressionLineWidth = ps("RegressionLineWidth").Value
            ChartSeries.RegressionLineTitle = ps("RegressionLineTitle").Value

            'Maximum Increment Analysis
            ChartSeries.MaxIncrement = ps("MaxIncrement").Value
            ChartSeries.MaxIncrementValue = ps("MaxIncrementValue").Value
            ChartSeries.MaxIncrementMarker = ps("MaxIncrementMarker").Value
            ChartSeries.MaxIncrementPointColor = ps("MaxIncrementPointColor").Value
            ChartSeries.MaxIncrementPointSize = ps("MaxIncrementPointSize").Value

            'Limits
            ChartSeries.DisplayLimits = ps("DisplayLimits").Value

            'Filter
            ChartSeries.FilterOn = ps("FilterOn").Value
            ' Filter bounds are copied as given; nothing here compares a minimum with its maximum,
            ' so a store with Min above Max reaches the series unchanged.
            ChartSeries.FilterPrimaryValueMin = ps("FilterPrimaryValueMin").Value
            ChartSeries.FilterPrimaryValueMax = ps("FilterPrimaryValueMax").Value
            ChartSeries.FilterDependentValueMin = ps("FilterDependentValueMin").Value
            ChartSeries.FilterDependentValueMax = ps("FilterDependentValueMax").Value

            'XAxis
            ChartSeries.XAxis.Visible = ps("XAxis").Value
            ChartSeries.XAxis.Title = ps("XAxis.Title").Value
            ChartSeries.XAxis.TitleUnit = ps("XAxis.TitleUnit").Value
            ChartSeries.XAxis.TitleFont = ps("XAxis.TitleFont").Value
            ChartSeries.XAxis.TitleForeColor = ps("XAxis.TitleForeColor").Value
            ChartSeries.XAxis.DisplayTitle = ps("XAxis.DisplayTitle").Value
            ChartSeries.XAxis.DisplayMarker = ps("XAxis.DisplayMarker").Value
            ' The X axis stores Top and Bottom where the Y axis stores Left and Right; apart from
            ' that the two axis blocks read the same settings in the same order, so comparing them
            ' line by line shows any setting one axis has and the other lacks.
            ChartSeries.XAxis.Top = ps("XAxis.Top").Value
            ChartSeries.XAxis.Bottom = ps("XAxis.Bottom").Value
            ChartSeries.XAxis.Distance = ps("XAxis.Distance").Value
            ChartSeries.XAxis.MajorGridLinesVisible = ps("XAxis.MajorGridLinesVisible").Value
            ChartSeries.XAxis.MajorGridInterval = ps("XAxis.MajorGridInterval").Value
            ChartSeries.XAxis.MajorGridCount = ps("XAxis.MajorGridCount").Value
            ChartSeries.XAxis.MajorGridLinesColor = ps("XAxis.MajorGridLinesColor").Value
            ChartSeries.XAxis.MajorGridLinesWidth = ps("XAxis.MajorGridLinesWidth").Value
            ChartSeries.XAxis.MajorTicksVisible = ps("XAxis.MajorTicksVisible").Value
            ChartSeries.XAxis.MajorTickLength = ps("XAxis.MajorTickLength").Value
            ChartSeries.XAxis.MinorGridLinesVisible = ps("XAxis.MinorGridLinesVisible").Value
            ChartSeries.XAxis.MinorGridInterval = ps("XAxis.MinorGridInterval").Value
            ChartSeries.XAxis.MinorGridLinesColor = ps("XAxis.MinorGridLinesColor").Value
            ChartSeries.XAxis.MinorGridLinesWidth = ps("XAxis.MinorGridLinesWidth").Value
            ChartSeries.XAxis.MinorTicksVisible = ps("XAxis.MinorTicksVisible").Value
            ChartSeries.XAxis.MinorTickLength = ps("XAxis.MinorTickLength").Value
            ChartSeries.XAxis.ValueFormat = ps("XAxis.ValueFormat").Value
            ChartSeries.XAxis.ValueFont = ps("XAxis.ValueFont").Value
            ChartSeries.XAxis.ValueForeColor = ps("XAxis.ValueForeColor").Value
            ChartSeries.XAxis.ValueAngle = ps("XAxis.ValueAngle").Value
            ChartSeries.XAxis.ValueScale = ps("XAxis.ValueScale").Value
            ChartSeries.XAxis.AutoScale = ps("XAxis.AutoScale").Value
            ChartSeries.XAxis.IsDateTime = ps("XAxis.IsDateTime").Value
            ChartSeries.XAxis.IsLogarithmic = ps("XAxis.IsLogarithmic").Value
            ChartSeries.XAxis.IsZeroBased = ps("XAxis.IsZeroBased").Value
            ' MinValue and MaxValue are copied regardless of AutoScale, IsZeroBased or
            ' IsLogarithmic, so how these bounds apply when auto scaling is on is decided by the
            ' code that uses the axis, not here.
            ChartSeries.XAxis.MinValue = ps("XAxis.MinValue").Value
            ChartSeries.XAxis.MaxValue = ps("XAxis.MaxValue").Value
            ChartSeries.XAxis.MaxLength = ps("XAxis.MaxLength").Value
            ChartSeries.XAxis.Reverse = ps("XAxis.Reverse").Value

            'YAxis
            ChartSeries.YAxis.Visible = ps("YAxis").Value
            ChartSeries.YAxis.Title = ps("YAxis.Title").Value
            ChartSeries.YAxis.TitleUnit = ps("YAxis.TitleUnit").Value
            ChartSeries.YAxis.TitleFont = ps("YAxis.TitleFont").Value
            ChartSeries.YAxis.TitleForeColor = ps("YAxis.TitleForeColor").Value
            ChartSeries.YAxis.DisplayTitle = ps("YAxis.DisplayTitle").Value
            ChartSeries.YAxis.DisplayMarker = ps("YAxis.DisplayMarker").Value
            ' Left and Right here take the place of the X axis Top and Bottom.
            ChartSeries.YAxis.Left = ps("YAxis.Left").Value
            ChartSeries.YAxis.Right = ps("YAxis.Right").Value
            ChartSeries.YAxis.Distance = ps("YAxis.Distance").Value
            ChartSeries.YAxis.MajorGridLinesVisible = ps("YAxis.MajorGridLinesVisible").Value
            ChartSeries.YAxis.MajorGridInterval = ps("YAxis.MajorGridInterval").Value
            ChartSeries.YAxis.MajorGridCount = ps("YAxis.MajorGridCount").Value
            ChartSeries.YAxis.MajorGridLinesColor = ps("YAxis.MajorGridLinesColor").Value
            ChartSeries.YAxis.MajorGridLinesWidth = ps("YAxis.MajorGridLinesWidth").Value
            ChartSeries.YAxis.MajorTicksVisible = ps("YAxis.MajorTicksVisible").Value
            ChartSeries.YAxis.MajorTickLength = ps("YAxis.MajorTickLength").Value
            ChartSeries.YAxis.MinorGridLinesVisible = ps("YAxis.MinorGridLinesVisible").Value
            ChartSeries.YAxis.MinorGridInterval = ps("YAxis.MinorGridInterval").Value
            ChartSeries.YAxis.MinorGridLinesColor = ps("YAxis.MinorGridLinesColor").Value
            ChartSeries.YAxis.MinorGridLinesWidth = ps("YAxis.MinorGridLinesWidth").Value
            ChartSeries.YAxis.MinorTicksVisible = ps("YAxis.MinorTicksVisible").Value
            ChartSeries.YAxis.MinorTickLength = ps("YAxis.MinorTickLength").Value
            ChartSeries.YAxis.ValueFormat = ps("YAxis.ValueFormat").Value
            ChartSeries.YAxis.ValueFont = ps("YAxis.ValueFont").Value
            ChartSeries.YAxis.ValueForeColor = ps("YAxis.ValueForeColor").Value
            ChartSeries.YAxis.ValueAngle = ps("YAxis.ValueAngle").Value
            ChartSeries.YAxis.ValueScale = ps("YAxis.ValueScale").Value
            ChartSeries.YAxis.AutoScale = ps("YAxis.AutoScale").Value
            ChartSeries.YAxis.IsDateTime = ps("YAxis.IsDateTime").Value
            ChartSeries.YAxis.IsLogarithmic = ps("YAxis.IsLogarithmic").Value
            ChartSeries.YAxis.IsZeroBased = ps("YAxis.IsZeroBased").Value
            ChartSeries.YAxis.MinValue = ps("YAxis.MinValue").Value
            ChartSeries.YAxis.MaxValue = ps("YAxis.MaxValue").Value
            ChartSeries.YAxis.MaxLength = ps("YAxis.MaxLength").Value
            ChartSeries.YAxis.Reverse = ps("YAxis.Reverse").Value

            ' Save is called only after every key above has been read and assigned, so it runs
            ' only when the whole copy succeeded.
            ChartSeries.Save()

        Catch ex As Exception

            ' ex.ToString puts the exception type, message and stack trace in the box; the
            ' exception is not rethrown, so the caller returns normally and cannot tell that the
            ' copy failed.
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
