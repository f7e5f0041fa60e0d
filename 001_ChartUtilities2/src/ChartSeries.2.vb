' Fills a ChartSeries from one settings DataRow, then builds its axes and child objects from the
' same row. Load reads every setting from the column of the same name, pairing each with a
' fallback argument given to nz. It then constructs the X and Y axes from the row and chooses
' which axis scale is primary by the chart area's axis direction. Last, it walks three child
' relations to load references, limits and categories. Any exception stops loading at that point
' and is shown in a message box rather than passed to the caller.
Imports Utilities.Strings

Partial Public Class ChartSeries
    Inherits ChartSeriesReference

    ''' <summary>
    ''' Expects the row to carry every column named below and to belong to a DataSet that defines
    ''' the three relations used at the end, since indexing a missing column or relation throws.
    ''' ChartArea must also be set before the call, because the axis-direction check reads it.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Identifiers, text, flags and numbers are assigned straight from nz, whose second
            ' argument sets the type and value of the fallback, such as Guid.Empty, "" or False.
            AreaId = nz(DataRow("AreaId"), Guid.Empty)
            SeriesId = nz(DataRow("SeriesId"), Guid.Empty)
            Series = nz(DataRow("Series"), "")
            Description = nz(DataRow("Description"), "")
            ' Enum-typed settings such as ChartType, SplitSeries, CategoryType, LabelAnchor and
            ' LabelPosition are read the same way, with an enum member as the fallback.
            ChartType = nz(DataRow("ChartType"), Chart.ChartType.Scatter)
            TableId = nz(DataRow("TableId"), Guid.Empty)
            PrimaryColumn = nz(DataRow("PrimaryColumn"), "")
            PrimaryColumn2 = nz(DataRow("PrimaryColumn2"), "")
            DependentColumn1 = nz(DataRow("DependentColumn1"), "")
            DependentColumn2 = nz(DataRow("DependentColumn2"), "")
            DependentColumn3 = nz(DataRow("DependentColumn3"), "")

            AttributeColumn = nz(DataRow("AttributeColumn"), "")
            ActionColumn = nz(DataRow("ActionColumn"), "")
            IgnoreSize = nz(DataRow("IgnoreSize"), False)

            BreakMaskA = nz(DataRow("BreakMaskA"), "")
            BreakMaskB = nz(DataRow("BreakMaskB"), "")
            SplitSeries = nz(DataRow("SplitSeries"), Chart.SplitSeriesType.NoSplit)
            ExtendedSplit = nz(DataRow("ExtendedSplit"), False)
            RepeatOnSplit = nz(DataRow("RepeatOnSplit"), False)

            ColorColumn = nz(DataRow("ColorColumn"), "")
            CategoryActive = nz(DataRow("CategoryActive"), False)
            CategoryMask = nz(DataRow("CategoryMask"), "")
            CategoryColorColumn = nz(DataRow("CategoryColorColumn"), "")
            CategoryPaletteId = nz(DataRow("CategoryPaletteId"), Guid.Empty)
            DisplayCategoryLegend = nz(DataRow("DisplayCategoryLegend"), False)
            CategoryTitle = nz(DataRow("CategoryTitle"), "")
            ' Fonts are kept in the row as text and turned into font objects by Chart.GetFont,
            ' which is given "" when the column supplies nothing else.
            CategoryTitleFont = Chart.GetFont(nz(DataRow("CategoryTitleFont"), ""))
            ' Colors are stored as ARGB integers and rebuilt with Color.FromArgb; the fallback is
            ' itself an ARGB integer, so the default for this column becomes opaque black.
            CategoryTitleForeColor = System.Drawing.Color.FromArgb(nz(DataRow("CategoryTitleForeColor"), Drawing.Color.Black.ToArgb))
            CategoryLegendMask = nz(DataRow("CategoryLegendMask"), "")
            CategoryLegendFont = Chart.GetFont(nz(DataRow("CategoryLegendFont"), ""))
            CategoryLegendForeColor = System.Drawing.Color.FromArgb(nz(DataRow("CategoryLegendForeColor"), Drawing.Color.Black.ToArgb))
            CategoryType = nz(DataRow("CategoryType"), Chart.ChartCategoryTypeDef.Undefined)
            CategoryMaxItems = nz(DataRow("CategoryMaxItems"), -999)


            LegendTitle = nz(DataRow("LegendTitle"), "")
            LegendTitleFont = Chart.GetFont(nz(DataRow("LegendTitleFont"), ""))
            LegendTitleForeColor = System.Drawing.Color.FromArgb(nz(DataRow("LegendTitleForeColor"), Drawing.Color.Black.ToArgb))
            DisplayLegendA = nz(DataRow("DisplayLegendA"), False)
            LegendAMask = nz(DataRow("LegendAMask"), "")
            LegendAFont = Chart.GetFont(nz(DataRow("LegendAFont"), ""))
            LegendAForeColor = System.Drawing.Color.FromArgb(nz(DataRow("LegendAForeColor"), Drawing.Color.Black.ToArgb))
            DisplayLegendB = nz(DataRow("DisplayLegendB"), False)
            LegendBMask = nz(DataRow("LegendBMask"), "")
            LegendBFont = Chart.GetFont(nz(DataRow("LegendBFont"), ""))
            LegendBForeColor = System.Drawing.Color.FromArgb(nz(DataRow("LegendBForeColor"), Drawing.Color.Black.ToArgb))

            DisplayInfo = nz(DataRow("DisplayInfo"), False)
            Info = nz(DataRow("Info"), "")
            InfoFont = Chart.GetFont(nz(DataRow("InfoFont"), ""))
            InfoForeColor = System.Drawing.Color.FromArgb(nz(DataRow("InfoForeColor"), Drawing.Color.Black.ToArgb))

            ' DisplayData and the MovingAverageDisplayLines, MarkerByBreakA and ColorByBreakB
            ' flags pass True as their fallback, unlike most flags here, which pass False.
            DisplayData = nz(DataRow("DisplayData"), True)

            DisplayLabels = nz(DataRow("DisplayLabels"), False)
            LabelMask = nz(DataRow("LabelMask"), "")
            LabelFont = Chart.GetFont(nz(DataRow("LabelFont"), ""))
            LabelForeColor = System.Drawing.Color.FromArgb(nz(DataRow("LabelForeColor"), Drawing.Color.Black.ToArgb))
            LabelAnchor = nz(DataRow("LabelAnchor"), Chart.LabelAnchor.Point)
            LabelPosition = nz(DataRow("LabelPosition"), Chart.Position.BottomCenter)
            LabelOffset = nz(DataRow("LabelOffset"), 1)
            LabelAngle = nz(DataRow("LabelAngle"), 0)

            Marker = nz(DataRow("Marker"), "Circle")
            MarkerByBreakA = nz(DataRow("MarkerByBreakA"), True)
            MarkerByBreakB = nz(DataRow("MarkerByBreakB"), False)
            PointColor = System.Drawing.Color.FromArgb(nz(DataRow("PointColor"), Drawing.Color.Blue.ToArgb))
            PointSize = nz(DataRow("PointSize"), 3)
            LineColor = System.Drawing.Color.FromArgb(nz(DataRow("LineColor"), Drawing.Color.Blue.ToArgb))
            LineWidth = nz(DataRow("LineWidth"), 0.1)
            FillColor = System.Drawing.Color.FromArgb(nz(DataRow("FillColor"), Drawing.Color.White.ToArgb))

            EnableOutline = nz(DataRow("EnableOutline"), False)
            OutlineColor = System.Drawing.Color.FromArgb(nz(DataRow("OutlineColor"), Drawing.Color.Blue.ToArgb))
            OutlineWidth = nz(DataRow("OutlineWidth"), 0.1)

            ColorByBreakA = nz(DataRow("ColorByBreakA"), False)
            ColorByBreakB = nz(DataRow("ColorByBreakB"), True)
            PaletteId = nz(DataRow("PaletteId"), Guid.Empty)

            DisplayLimits = nz(DataRow("DisplayLimits"), False)

            FilterOn = nz(DataRow("FilterOn"), False)
            FilterPrimaryValueMin = nz(DataRow("FilterPrimaryValueMin"), 0)
            FilterPrimaryValueMax = nz(DataRow("FilterPrimaryValueMax"), 999)
            FilterDependentValueMin = nz(DataRow("FilterDependentValueMin"), 0)
            FilterDependentValueMax = nz(DataRow("FilterDependentValueMax"), 999)

            NormalDistribution = nz(DataRow("NormalDistribution"), False)
            NormalDistributionLineColor = System.Drawing.Color.FromArgb(nz(DataRow("NormalDistributionLineColor"), Drawing.Color.Crimson.ToArgb))
            NormalDistributionLineWidth = nz(DataRow("NormalDistributionLineWidth"), 0.3)
            NormalDistributionTitle = nz(DataRow("NormalDistributionTitle"), "")

            MovingAverage = nz(DataRow("MovingAverage"), False)
            MovingAveragePoints = nz(DataRow("MovingAveragePoints"), 4)
            MovingAverageFactor = nz(DataRow("MovingAverageFactor"), 2)

            MovingAverageMarker = nz(DataRow("MovingAverageMarker"), "Auto")
            MovingAveragePointColor = System.Drawing.Color.FromArgb(nz(DataRow("MovingAveragePointColor"), Drawing.Color.Red.ToArgb))
            MovingAveragePointSize = nz(DataRow("MovingAveragePointSize"), 7)
            MovingAverageDisplayLines = nz(DataRow("MovingAverageDisplayLines"), True)
            MovingAverageLineColor = System.Drawing.Color.FromArgb(nz(DataRow("MovingAverageLineColor"), Drawing.Color.Blue.ToArgb))
            MovingAverageLineWidth = nz(DataRow("MovingAverageLineWidth"), 0.3)
            MovingAverageFillColor = System.Drawing.Color.FromArgb(nz(DataRow("MovingAverageFillColor"), Drawing.Color.White.ToArgb))
            MovingAverageTitle = nz(DataRow("MovingAverageTitle"), "")

            Regression = nz(DataRow("Regression"), False)
            RegressionLineColor = System.Drawing.Color.FromArgb(nz(DataRow("RegressionLineColor"), Drawing.Color.Blue.ToArgb))
            RegressionLineWidth = nz(DataRow("RegressionLineWidth"), 0.3)
            RegressionLineTitle = nz(DataRow("RegressionLineTitle"), "")

            MaxIncrement = nz(DataRow("MaxIncrement"), False)
            MaxIncrementValue = nz(DataRow("MaxIncrementValue"), -999)
            MaxIncrementMarker = nz(DataRow("MaxIncrementMarker"), "Auto")
            MaxIncrementPointColor = System.Drawing.Color.FromArgb(nz(DataRow("MaxIncrementPointColor"), Drawing.Color.Red.ToArgb))
            MaxIncrementPointSize = nz(DataRow("MaxIncrementPointSize"), 7)

            ' Each axis gets this series, the same row and a name prefix. This happens after all
            ' plain settings are assigned and before the scales are chosen, because the next block
            ' reads each axis's ValueScale.
            XAxis = New ChartAxis(Me, DataRow, "XAxis")
            YAxis = New ChartAxis(Me, DataRow, "YAxis")

            ' The primary and dependent scales follow the chart area's direction. With
            ' AxisDirection.X, primary values use the X axis scale and dependent values use the Y
            ' axis scale. Any other direction swaps them, so primary values use the Y axis scale.
            If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                PrimaryValueScale = XAxis.ValueScale
                DependentValueScale = YAxis.ValueScale
            Else
                PrimaryValueScale = YAxis.ValueScale
                DependentValueScale = XAxis.ValueScale
            End If


            ' Child rows are found through named DataSet relations, so the related tables must
            ' already be in the same DataSet when Load runs. Each reference row goes to
            ' LoadReference.
            For Each dr In DataRow.GetChildRows("ChartSeriesReferences")
                LoadReference(dr)
            Next
            ' Limits and categories are built with this series as their first argument and are
            ' appended to the existing collections, which are not cleared first. Calling Load
            ' twice therefore adds the child entries again.
            For Each dr In DataRow.GetChildRows("ChartLimits")
                ChartLimits.Add(New ChartLimit(Me, dr))
            Next

            For Each dr In DataRow.GetChildRows("ChartCategories")
                ChartCategories.Add(New ChartCategory(Me, dr))
            Next
        Catch ex As Exception
            ' The full exception text is shown and the error is not rethrown. Fields assigned
            ' before the failure keep their new values, and fields after it keep whatever they
            ' held before the call.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
