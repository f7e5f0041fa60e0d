' Builds a Telerik RadPropertyStore that mirrors the settings of one ChartSeries, for editing or
' display as a flat list of named items. The single function reads each setting, including those
' of the series' XAxis and YAxis objects, and wraps it in a PropertyStoreItem that gives its
' declared type, display name, current value, an empty description and a category. Categories
' carry zero-padded numeric prefixes from "01. General" to "30. Y-Axis", and the order of the Add
' calls is the order of the items in the store. On success the form's RadTextBox is cleared and
' the store is returned. On any exception a message box is shown and Nothing is returned, so
' callers must check for Nothing.
Imports Telerik.WinControls.UI
Imports ChartUtilities2


Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Reads every value from the given series at call time and returns a new store holding those
    ''' values. If ChartSeries is Nothing, the first property read raises a NullReferenceException,
    ''' which the Catch below turns into a message box and a Nothing result.
    ''' </summary>
    Private Function ChartSeriesPropertyStore(ChartSeries As ChartUtilities2.ChartSeries) As RadPropertyStore
        ' The Try covers every property read and conversion below, so a failure anywhere throws
        ' away the items already added rather than returning a partly filled store.
        Try
            ' A new store is built on each call and is not kept on the form, so two calls for the
            ' same series give two independent stores.
            Dim psReturn As New RadPropertyStore
            '------------------------------------------- ChartSeries Reference --------------------------
            psReturn.Add(New PropertyStoreItem(GetType(System.Guid), "SeriesId", ChartSeries.SeriesId, "", "01. General"))
            ' Items are grouped by their exact category text, so every literal in a section must
            ' match character for character. For example, "01.General" without the space would
            ' form a separate group.
            psReturn.Add(New PropertyStoreItem(GetType(String), "Series", ChartSeries.Series, "", "01. General"))
            ' Sequence is exposed as an Integer item, unlike the Single and Double numeric items
            ' further down.
            psReturn.Add(New PropertyStoreItem(GetType(Integer), "Sequence", ChartSeries.Sequence, "", "01. General"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "Description", ChartSeries.Description, "", "01. General"))
            ' The item is declared with the ChartUtilities2 enum type rather than Integer, so its
            ' type carries the enum's named members.
            psReturn.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.ChartType), "ChartType", ChartSeries.ChartType, "", "01. General"))
            ' The three Boolean flags that close the General section are read directly from the
            ' series, with no conversion.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayData", ChartSeries.DisplayData, "", "01. General"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "FocusOnLoad", ChartSeries.FocusOnLoad, "", "01. General"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "Visible", ChartSeries.Visible, "", "01. General"))
            '------------------------------------------- ChartSeries ------------------------------------
            psReturn.Add(New PropertyStoreItem(GetType(System.Guid), "TableId", ChartSeries.TableId, "", "02. Data"))
            ' The item name is PrimaryColumn1 but the source property is PrimaryColumn, so code
            ' that looks items up by name cannot assume the item name equals the series property
            ' name.
            psReturn.Add(New PropertyStoreItem(GetType(String), "PrimaryColumn1", ChartSeries.PrimaryColumn, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "PrimaryColumn2", ChartSeries.PrimaryColumn2, "", "02. Data"))
            ' DependentColumn1 and DependentColumn2 keep their property names unchanged, unlike
            ' the primary column pair above.
            psReturn.Add(New PropertyStoreItem(GetType(String), "DependentColumn1", ChartSeries.DependentColumn1, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "DependentColumn2", ChartSeries.DependentColumn2, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "AttributeColumn", ChartSeries.AttributeColumn, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "ActionColumn", ChartSeries.ActionColumn, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "IgnoreSize", ChartSeries.IgnoreSize, "", "02. Data"))
            ' Both break masks are exposed as plain strings; nothing here checks or parses their
            ' content.
            psReturn.Add(New PropertyStoreItem(GetType(String), "BreakMaskA", ChartSeries.BreakMaskA, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "BreakMaskB", ChartSeries.BreakMaskB, "", "02. Data"))
            ' SplitSeries uses its own enum type, SplitSeriesType, and is followed by the two
            ' Boolean options ExtendedSplit and RepeatOnSplit.
            psReturn.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.SplitSeriesType), "SplitSeries", ChartSeries.SplitSeries, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "ExtendedSplit", ChartSeries.ExtendedSplit, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "RepeatOnSplit", ChartSeries.RepeatOnSplit, "", "02. Data"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "ColorColumn", ChartSeries.ColorColumn, "", "02. Data"))
            '------------------------------------------- ChartSeries Categories -------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "CategoryActive", ChartSeries.CategoryActive, "", "03. Categories"))
            ' The category group mixes strings, a palette Guid, fonts, colors and an enum. Each
            ' item's declared type is given explicitly rather than taken from the value.
            psReturn.Add(New PropertyStoreItem(GetType(String), "CategoryMask", ChartSeries.CategoryMask, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "CategoryColorColumn", ChartSeries.CategoryColorColumn, "", "03. Categories"))
            ' The palette is stored by its Guid reference, and the Style section adds a second
            ' palette Guid under the name "Palette".
            psReturn.Add(New PropertyStoreItem(GetType(System.Guid), "CategoryPaletteId", ChartSeries.CategoryPaletteId, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayCategoryLegend", ChartSeries.DisplayCategoryLegend, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "CategoryTitle", ChartSeries.CategoryTitle, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "CategoryTitleFont", ChartSeries.CategoryTitleFont, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "CategoryTitleForeColor", ChartSeries.CategoryTitleForeColor, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "CategoryLegendMask", ChartSeries.CategoryLegendMask, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "CategoryLegendFont", ChartSeries.CategoryLegendFont, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "CategoryLegendForeColor", ChartSeries.CategoryLegendForeColor, "", "03. Categories"))
            ' CategoryType is declared with the ChartCategoryTypeDef enum type from
            ' ChartUtilities2.
            psReturn.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.ChartCategoryTypeDef), "CategoryType", ChartSeries.CategoryType, "", "03. Categories"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "CategoryMaxItems", ChartSeries.CategoryMaxItems, "", "03. Categories"))
            '------------------------------------------- ChartSeries Legends ----------------------------
            psReturn.Add(New PropertyStoreItem(GetType(String), "LegendTitle", ChartSeries.LegendTitle, "", "04. Legends"))
            ' Legends follow the pattern seen in Categories: a title with font and color, then for
            ' each of legend A and legend B a display flag, a mask, a font and a fore color. A
            ' further legend would need the same four items in the same order.
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "LegendTitleFont", ChartSeries.LegendTitleFont, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LegendTitleForeColor", ChartSeries.LegendTitleForeColor, "", "04. Legends"))
            ' DisplayLegendA heads the legend A group in the same way that DisplayLegendB heads
            ' the legend B group below.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegendA", ChartSeries.DisplayLegendA, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "LegendAMask", ChartSeries.LegendAMask, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "LegendAFont", ChartSeries.LegendAFont, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LegendAForeColor", ChartSeries.LegendAForeColor, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegendB", ChartSeries.DisplayLegendB, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "LegendBMask", ChartSeries.LegendBMask, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "LegendBFont", ChartSeries.LegendBFont, "", "04. Legends"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LegendBForeColor", ChartSeries.LegendBForeColor, "", "04. Legends"))
            '------------------------------------------- ChartSeries Info -------------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayInfo", ChartSeries.DisplayInfo, "", "05. Info"))
            ' The Info section pairs a display flag with the info text and its font and color. It
            ' is the smallest text group apart from Limits.
            psReturn.Add(New PropertyStoreItem(GetType(String), "Info", ChartSeries.Info, "", "05. Info"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "InfoFont", ChartSeries.InfoFont, "", "05. Info"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "InfoForeColor", ChartSeries.InfoForeColor, "", "05. Info"))
            '------------------------------------------- ChartSeries Labels -----------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLabels", ChartSeries.DisplayLabels, "", "06. Labels"))
            ' Labels add an anchor and a position, each with its own ChartUtilities2 enum type,
            ' plus Single offset and angle values.
            psReturn.Add(New PropertyStoreItem(GetType(String), "LabelMask", ChartSeries.LabelMask, "", "06. Labels"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "LabelFont", ChartSeries.LabelFont, "", "06. Labels"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LabelForeColor", ChartSeries.LabelForeColor, "", "06. Labels"))
            psReturn.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.LabelAnchor), "LabelAnchor", ChartSeries.LabelAnchor, "", "06. Labels"))
            psReturn.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.Position), "LabelPosition", ChartSeries.LabelPosition, "", "06. Labels"))
            ' LabelOffset and LabelAngle are declared Single, and this file applies no range or
            ' unit check to them.
            psReturn.Add(New PropertyStoreItem(GetType(Single), "LabelOffset", ChartSeries.LabelOffset, "", "06. Labels"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "LabelAngle", ChartSeries.LabelAngle, "", "06. Labels"))
            '------------------------------------------- ChartSeries Style ------------------------------
            psReturn.Add(New PropertyStoreItem(GetType(String), "Marker", ChartSeries.Marker, "", "07. Style"))
            ' MarkerByBreakA and MarkerByBreakB sit next to Marker, just as ColorByBreakA and
            ' ColorByBreakB sit next to the color items further down.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "MarkerByBreakA", ChartSeries.MarkerByBreakA, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "MarkerByBreakB", ChartSeries.MarkerByBreakB, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "PointColor", ChartSeries.PointColor, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "PointSize", ChartSeries.PointSize, "", "07. Style"))
            ' Line, fill and outline each pair a Color with a Single width, and EnableOutline sits
            ' between the fill color and the outline settings.
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "LineColor", ChartSeries.LineColor, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "LineWidth", ChartSeries.LineWidth, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "FillColor", ChartSeries.FillColor, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "EnableOutline", ChartSeries.EnableOutline, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "OutlineColor", ChartSeries.OutlineColor, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "OutlineWidth", ChartSeries.OutlineWidth, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "ColorByBreakA", ChartSeries.ColorByBreakA, "", "07. Style"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "ColorByBreakB", ChartSeries.ColorByBreakB, "", "07. Style"))
            ' The item is named "Palette" while the value comes from PaletteId. As with
            ' PrimaryColumn1, the display name and the property name differ here.
            psReturn.Add(New PropertyStoreItem(GetType(System.Guid), "Palette", ChartSeries.PaletteId, "", "07. Style"))
            '------------------------------------------- ChartSeries Limits ------------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLimits", ChartSeries.DisplayLimits, "", "08. Limits"))
            '------------------------------------------- ChartSeries Filters ----------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "FilterOn", ChartSeries.FilterOn, "", "09. Filter"))
            ' The four filter bounds are Double items read without conversion. Nothing here
            ' ensures that each Min is not greater than its Max.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "FilterPrimaryValueMin", ChartSeries.FilterPrimaryValueMin, "", "09. Filter"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "FilterPrimaryValueMax", ChartSeries.FilterPrimaryValueMax, "", "09. Filter"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "FilterDependentValueMin", ChartSeries.FilterDependentValueMin, "", "09. Filter"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "FilterDependentValueMax", ChartSeries.FilterDependentValueMax, "", "09. Filter"))
            '------------------------------------------- ChartSeries Statistics -------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "NormalDistribution", ChartSeries.NormalDistribution, "", "10. Statistics"))
            ' Statistics holds three overlays. The normal distribution, the moving average and the
            ' regression each have a Boolean switch followed by their own style items, and
            ' MaxIncrement follows the same switch-first pattern.
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "NormalDistributionLineColor", ChartSeries.NormalDistributionLineColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "NormalDistributionLineWidth", ChartSeries.NormalDistributionLineWidth, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "NormalDistributionTitle", ChartSeries.NormalDistributionTitle, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "MovingAverage", ChartSeries.MovingAverage, "", "10. Statistics"))
            ' MovingAveragePoints is the Integer item in the moving-average group, and
            ' MovingAverageFactor beside it is a Single.
            psReturn.Add(New PropertyStoreItem(GetType(Integer), "MovingAveragePoints", ChartSeries.MovingAveragePoints, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "MovingAverageFactor", ChartSeries.MovingAverageFactor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "MovingAverageMarker", ChartSeries.MovingAverageMarker, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "MovingAveragePointColor", ChartSeries.MovingAveragePointColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "MovingAveragePointSize", ChartSeries.MovingAveragePointSize, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "MovingAverageDisplayLines", ChartSeries.MovingAverageDisplayLines, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "MovingAverageLineColor", ChartSeries.MovingAverageLineColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "MovingAverageLineWidth", ChartSeries.MovingAverageLineWidth, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "MovingAverageFillColor", ChartSeries.MovingAverageFillColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "MovingAverageTitle", ChartSeries.MovingAverageTitle, "", "10. Statistics"))
            ' The regression overlay carries only line color, width and title, with no marker or
            ' point items, unlike the moving average.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "Regression", ChartSeries.Regression, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "RegressionLineColor", ChartSeries.RegressionLineColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "RegressionLineWidth", ChartSeries.RegressionLineWidth, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "RegressionLineTitle", ChartSeries.RegressionLineTitle, "", "10. Statistics"))
            ' MaxIncrement is a Boolean switch, and its threshold is the separate Single item
            ' MaxIncrementValue.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "MaxIncrement", ChartSeries.MaxIncrement, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "MaxIncrementValue", ChartSeries.MaxIncrementValue, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "MaxIncrementMarker", ChartSeries.MaxIncrementMarker, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "MaxIncrementPointColor", ChartSeries.MaxIncrementPointColor, "", "10. Statistics"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "MaxIncrementPointSize", ChartSeries.MaxIncrementPointSize, "", "10. Statistics"))
            '------------------------------------------- ChartSeries X-Axis -----------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis", ChartSeries.XAxis.Visible, "", "20. X-Axis"))
            ' The item just above stores XAxis.Visible under the bare name "XAxis". The axis
            ' members below use "XAxis." plus the member name. If ChartSeries.XAxis is Nothing,
            ' that first read throws and the whole store is discarded.
            psReturn.Add(New PropertyStoreItem(GetType(String), "XAxis.Title", ChartSeries.XAxis.Title, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "XAxis.TitleUnit", ChartSeries.XAxis.TitleUnit, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "XAxis.TitleFont", ChartSeries.XAxis.TitleFont, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "XAxis.TitleForeColor", ChartSeries.XAxis.TitleForeColor, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.DisplayTitle", ChartSeries.XAxis.DisplayTitle, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.DisplayMarker", ChartSeries.XAxis.DisplayMarker, "", "20. X-Axis"))
            ' The X axis uses Top and Bottom flags where the Y axis uses Left and Right.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.Top", ChartSeries.XAxis.Top, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.Bottom", ChartSeries.XAxis.Bottom, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.Distance", ChartSeries.XAxis.Distance, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.MajorGridLinesVisible", ChartSeries.XAxis.MajorGridLinesVisible, "", "20. X-Axis"))
            ' The interval goes through CSng before storage, so it is held at Single precision
            ' although the item is declared Double. For example, an interval of 0.1 is stored as
            ' the Single nearest to 0.1, which differs from the Double 0.1 after about seven
            ' significant digits.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "XAxis.MajorGridInterval", CSng(ChartSeries.XAxis.MajorGridInterval), "", "20. X-Axis"))
            ' CInt rounds a fractional value to the nearest integer, with halves going to the even
            ' number, so 2.5 becomes 2 and 3.5 becomes 4. A value outside the Integer range raises
            ' an OverflowException, which leads to the Nothing result.
            psReturn.Add(New PropertyStoreItem(GetType(Integer), "XAxis.MajorGridCount", CInt(ChartSeries.XAxis.MajorGridCount), "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "XAxis.MajorGridLinesColor", ChartSeries.XAxis.MajorGridLinesColor, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.MajorGridLinesWidth", ChartSeries.XAxis.MajorGridLinesWidth, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.MajorTicksVisible", ChartSeries.XAxis.MajorTicksVisible, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.MajorTickLength", ChartSeries.XAxis.MajorTickLength, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.MinorGridLinesVisible", ChartSeries.XAxis.MinorGridLinesVisible, "", "20. X-Axis"))
            ' The minor interval passes through CSng, the same treatment as the major interval.
            ' The axis has no minor count item to match MajorGridCount.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "XAxis.MinorGridInterval", CSng(ChartSeries.XAxis.MinorGridInterval), "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "XAxis.MinorGridLinesColor", ChartSeries.XAxis.MinorGridLinesColor, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.MinorGridLinesWidth", ChartSeries.XAxis.MinorGridLinesWidth, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.MinorTicksVisible", ChartSeries.XAxis.MinorTicksVisible, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.MinorTickLength", ChartSeries.XAxis.MinorTickLength, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "XAxis.ValueFormat", ChartSeries.XAxis.ValueFormat, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "XAxis.ValueFont", ChartSeries.XAxis.ValueFont, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "XAxis.ValueForeColor", ChartSeries.XAxis.ValueForeColor, "", "20. X-Axis"))
            ' ValueAngle and ValueScale are Single items, while the axis range items below are
            ' Double.
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.ValueAngle", ChartSeries.XAxis.ValueAngle, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "XAxis.ValueScale", ChartSeries.XAxis.ValueScale, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.AutoScale", ChartSeries.XAxis.AutoScale, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.IsDateTime", ChartSeries.XAxis.IsDateTime, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.IsLogarithmic", ChartSeries.XAxis.IsLogarithmic, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.IsZeroBased", ChartSeries.XAxis.IsZeroBased, "", "20. X-Axis"))
            ' Unlike the grid intervals, MinValue, MaxValue and MaxLength are passed without
            ' conversion, under the Double declared type.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "XAxis.MinValue", ChartSeries.XAxis.MinValue, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "XAxis.MaxValue", ChartSeries.XAxis.MaxValue, "", "20. X-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "XAxis.MaxLength", ChartSeries.XAxis.MaxLength, "", "20. X-Axis"))
            ' Reverse closes the X-Axis group. The Y-Axis group below repeats the same members in
            ' the same order, apart from the side flags.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "XAxis.Reverse", ChartSeries.XAxis.Reverse, "", "20. X-Axis"))
            '------------------------------------------- ChartSeries Y-Axis -----------------------------
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis", ChartSeries.YAxis.Visible, "", "30. Y-Axis"))
            ' The group is built like the X axis. It starts with YAxis.Visible under the bare name
            ' "YAxis", and the same Nothing rule applies to ChartSeries.YAxis.
            psReturn.Add(New PropertyStoreItem(GetType(String), "YAxis.Title", ChartSeries.YAxis.Title, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "YAxis.TitleUnit", ChartSeries.YAxis.TitleUnit, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "YAxis.TitleFont", ChartSeries.YAxis.TitleFont, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "YAxis.TitleForeColor", ChartSeries.YAxis.TitleForeColor, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.DisplayTitle", ChartSeries.YAxis.DisplayTitle, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.DisplayMarker", ChartSeries.YAxis.DisplayMarker, "", "30. Y-Axis"))
            ' Left and Right take the place of the X axis's Top and Bottom and sit at the same
            ' position in the group.
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.Left", ChartSeries.YAxis.Left, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.Right", ChartSeries.YAxis.Right, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.Distance", ChartSeries.YAxis.Distance, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.MajorGridLinesVisible", ChartSeries.YAxis.MajorGridLinesVisible, "", "30. Y-Axis"))
            ' The Y major interval passes through CSng, the same Single narrowing applied to the X
            ' axis.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "YAxis.MajorGridInterval", CSng(ChartSeries.YAxis.MajorGridInterval), "", "30. Y-Axis"))
            ' CInt applies the same rounding and overflow rules as for the X axis major grid
            ' count.
            psReturn.Add(New PropertyStoreItem(GetType(Integer), "YAxis.MajorGridCount", CInt(ChartSeries.YAxis.MajorGridCount), "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "YAxis.MajorGridLinesColor", ChartSeries.YAxis.MajorGridLinesColor, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.MajorGridLinesWidth", ChartSeries.YAxis.MajorGridLinesWidth, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.MajorTicksVisible", ChartSeries.YAxis.MajorTicksVisible, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.MajorTickLength", ChartSeries.YAxis.MajorTickLength, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.MinorGridLinesVisible", ChartSeries.YAxis.MinorGridLinesVisible, "", "30. Y-Axis"))
            ' The Y minor interval passes through CSng, the same treatment as the X minor
            ' interval.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "YAxis.MinorGridInterval", CSng(ChartSeries.YAxis.MinorGridInterval), "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "YAxis.MinorGridLinesColor", ChartSeries.YAxis.MinorGridLinesColor, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.MinorGridLinesWidth", ChartSeries.YAxis.MinorGridLinesWidth, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.MinorTicksVisible", ChartSeries.YAxis.MinorTicksVisible, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.MinorTickLength", ChartSeries.YAxis.MinorTickLength, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(String), "YAxis.ValueFormat", ChartSeries.YAxis.ValueFormat, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Font), "YAxis.ValueFont", ChartSeries.YAxis.ValueFont, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(System.Drawing.Color), "YAxis.ValueForeColor", ChartSeries.YAxis.ValueForeColor, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.ValueAngle", ChartSeries.YAxis.ValueAngle, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Single), "YAxis.ValueScale", ChartSeries.YAxis.ValueScale, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.AutoScale", ChartSeries.YAxis.AutoScale, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.IsDateTime", ChartSeries.YAxis.IsDateTime, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.IsLogarithmic", ChartSeries.YAxis.IsLogarithmic, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.IsZeroBased", ChartSeries.YAxis.IsZeroBased, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "YAxis.MinValue", ChartSeries.YAxis.MinValue, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Double), "YAxis.MaxValue", ChartSeries.YAxis.MaxValue, "", "30. Y-Axis"))
            ' MaxLength is declared Double on both axes and is read without conversion.
            psReturn.Add(New PropertyStoreItem(GetType(Double), "YAxis.MaxLength", ChartSeries.YAxis.MaxLength, "", "30. Y-Axis"))
            psReturn.Add(New PropertyStoreItem(GetType(Boolean), "YAxis.Reverse", ChartSeries.YAxis.Reverse, "", "30. Y-Axis"))
            ' RadTextBox is cleared only after every item has been added. When an exception
            ' occurs, this line is skipped and the text box keeps its previous text.
            RadTextBox.Text = ""
            ' The returned store holds the values as they were when read, and any later change to
            ' the series is not reflected here.
            Return psReturn
        Catch ex As Exception
            ' ex.ToString gives the exception type, message and stack trace. MsgBox shows them in
            ' a modal box, so the function does not return until the user closes it.
            MsgBox(ex.ToString)
            ' Returning Nothing signals failure. The caller cannot tell which property read or
            ' conversion failed, beyond what the message box showed.
            Return Nothing
        End Try
    End Function

End Class
