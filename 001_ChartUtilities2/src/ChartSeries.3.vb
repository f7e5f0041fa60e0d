' Keeps a chart series and the data row behind it in step, and copies, deletes, saves and looks up
' series. UpdateRow is the central step: it writes every property into DataRow and then updates
' the two axes and the reference data. Copy and Save both depend on it, Copy after reloading a
' cloned row and Save before it persists the chart's data set. Errors in UpdateRow, Copy and
' Delete are shown in a message box and not passed on to the caller.
Imports Utilities.Strings

Partial Public Class ChartSeries
    Inherits ChartSeriesReference

    ''' <summary>
    ''' Writes each property into the matching column of DataRow. Nullable values go through nulv
    ''' with a fallback chosen per column: Guid.Empty for ids, an empty string for text, -999 for
    ''' sizes, widths and moving-average or increment numbers, and 5 for CategoryMaxItems. Colors
    ''' are stored as their 32-bit ARGB integer, and fonts as whatever Chart.SetFont returns. An
    ''' exception stops the loop of assignments where it occurs, so columns after that point keep
    ''' their old values.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("AreaId") = nulv(AreaId, Guid.Empty)
            DataRow("SeriesId") = nulv(SeriesId, Guid.Empty)
            DataRow("Series") = nulv(Series, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("ChartType") = ChartType
            DataRow("TableId") = nulv(TableId, Guid.Empty)
            DataRow("PrimaryColumn") = nulv(PrimaryColumn, "")
            DataRow("PrimaryColumn2") = nulv(PrimaryColumn2, "")
            DataRow("DependentColumn1") = nulv(DependentColumn1, "")
            DataRow("DependentColumn2") = nulv(DependentColumn2, "")
            DataRow("DependentColumn3") = nulv(DependentColumn3, "")
            DataRow("AttributeColumn") = nulv(AttributeColumn, "")
            DataRow("ActionColumn") = nulv(ActionColumn, "")
            DataRow("IgnoreSize") = IgnoreSize
            DataRow("BreakMaskA") = nulv(BreakMaskA, "")
            DataRow("BreakMaskB") = nulv(BreakMaskB, "")
            DataRow("SplitSeries") = SplitSeries
            DataRow("ExtendedSplit") = ExtendedSplit
            DataRow("RepeatOnSplit") = RepeatOnSplit
            DataRow("ColorColumn") = nulv(ColorColumn, "")
            DataRow("CategoryActive") = CategoryActive
            DataRow("CategoryMask") = nulv(CategoryMask, "")
            DataRow("CategoryColorColumn") = nulv(CategoryColorColumn, "")
            DataRow("CategoryPaletteId") = nulv(CategoryPaletteId, Guid.Empty)
            DataRow("DisplayCategoryLegend") = DisplayCategoryLegend
            DataRow("CategoryTitle") = nulv(CategoryTitle, "")
            ' Each font column is filled through Chart.SetFont and not assigned directly.
            DataRow("CategoryTitleFont") = Chart.SetFont(CategoryTitleFont)
            DataRow("CategoryTitleForeColor") = CategoryTitleForeColor.ToArgb
            DataRow("CategoryLegendMask") = nulv(CategoryLegendMask, "")
            DataRow("CategoryLegendFont") = Chart.SetFont(CategoryLegendFont)
            DataRow("CategoryType") = CategoryType
            DataRow("CategoryMaxItems") = nulv(CategoryMaxItems, 5)
            DataRow("LegendTitle") = nulv(LegendTitle, "")
            DataRow("LegendTitleFont") = Chart.SetFont(LegendTitleFont)
            DataRow("LegendTitleForeColor") = LegendTitleForeColor.ToArgb
            DataRow("DisplayLegendA") = DisplayLegendA
            DataRow("LegendAMask") = nulv(LegendAMask, "")
            DataRow("LegendAFont") = Chart.SetFont(LegendAFont)
            DataRow("LegendAForeColor") = LegendAForeColor.ToArgb
            DataRow("DisplayLegendB") = DisplayLegendB
            DataRow("LegendBMask") = nulv(LegendBMask, "")
            DataRow("LegendBFont") = Chart.SetFont(LegendBFont)
            DataRow("LegendBForeColor") = LegendBForeColor.ToArgb
            DataRow("DisplayInfo") = DisplayInfo
            DataRow("Info") = nulv(Info, "")
            DataRow("InfoFont") = Chart.SetFont(InfoFont)
            DataRow("InfoForeColor") = InfoForeColor.ToArgb
            DataRow("DisplayData") = DisplayData
            DataRow("DisplayLabels") = DisplayLabels
            DataRow("LabelMask") = nulv(LabelMask, "")
            DataRow("LabelFont") = Chart.SetFont(LabelFont)
            DataRow("LabelForeColor") = LabelForeColor.ToArgb
            DataRow("LabelAnchor") = LabelAnchor
            DataRow("LabelPosition") = LabelPosition
            DataRow("LabelOffset") = LabelOffset
            DataRow("LabelAngle") = LabelAngle
            DataRow("Marker") = nulv(Marker, "")
            DataRow("MarkerByBreakA") = nulv(MarkerByBreakA, "")
            DataRow("MarkerByBreakB") = nulv(MarkerByBreakB, "")
            DataRow("PointColor") = PointColor.ToArgb
            DataRow("PointSize") = nulv(PointSize, -999)
            DataRow("LineColor") = LineColor.ToArgb
            DataRow("LineWidth") = nulv(LineWidth, -999)
            DataRow("FillColor") = FillColor.ToArgb
            DataRow("EnableOutline") = EnableOutline
            DataRow("OutlineColor") = OutlineColor.ToArgb
            DataRow("OutlineWidth") = nulv(OutlineWidth, -999)
            DataRow("ColorByBreakA") = nulv(ColorByBreakA, "")
            DataRow("ColorByBreakB") = nulv(ColorByBreakB, "")
            DataRow("PaletteId") = nulv(PaletteId, Guid.Empty)
            DataRow("DisplayLimits") = DisplayLimits
            DataRow("FilterOn") = FilterOn
            DataRow("FilterPrimaryValueMin") = FilterPrimaryValueMin
            DataRow("FilterPrimaryValueMax") = FilterPrimaryValueMax
            DataRow("FilterDependentValueMin") = FilterDependentValueMin
            DataRow("FilterDependentValueMax") = FilterDependentValueMax
            DataRow("NormalDistribution") = NormalDistribution
            DataRow("NormalDistributionLineColor") = NormalDistributionLineColor.ToArgb
            DataRow("NormalDistributionLineWidth") = nulv(NormalDistributionLineWidth, -999)
            DataRow("NormalDistributionTitle") = nulv(NormalDistributionTitle, "")
            DataRow("MovingAverage") = MovingAverage
            DataRow("MovingAveragePoints") = nulv(MovingAveragePoints, -999)
            DataRow("MovingAverageFactor") = nulv(MovingAverageFactor, -999)
            DataRow("MovingAverageMarker") = nulv(MovingAverageMarker, "")
            DataRow("MovingAveragePointColor") = MovingAveragePointColor.ToArgb
            DataRow("MovingAveragePointSize") = nulv(MovingAveragePointSize, -999)
            DataRow("MovingAverageDisplayLines") = MovingAverageDisplayLines
            DataRow("MovingAverageLineColor") = MovingAverageLineColor.ToArgb
            DataRow("MovingAverageLineWidth") = nulv(MovingAverageLineWidth, -999)
            DataRow("MovingAverageFillColor") = MovingAverageFillColor.ToArgb
            DataRow("MovingAverageTitle") = nulv(MovingAverageTitle, "")
            DataRow("Regression") = Regression
            DataRow("RegressionLineColor") = RegressionLineColor.ToArgb
            DataRow("RegressionLineWidth") = nulv(RegressionLineWidth, -999)
            DataRow("RegressionLineTitle") = nulv(RegressionLineTitle, "")
            DataRow("MaxIncrement") = MaxIncrement
            DataRow("MaxIncrementValue") = nulv(MaxIncrementValue, -999)
            DataRow("MaxIncrementMarker") = nulv(MaxIncrementMarker, "")
            DataRow("MaxIncrementPointColor") = MaxIncrementPointColor.ToArgb
            DataRow("MaxIncrementPointSize") = nulv(MaxIncrementPointSize, -999)
            ' On the first call an axis is built from this row under the given name. On later
            ' calls the existing axis only writes its own values back.
            If IsNothing(XAxis) Then XAxis = New ChartAxis(Me, DataRow, "XAxis") Else XAxis.UpdateRow()
            If IsNothing(YAxis) Then YAxis = New ChartAxis(Me, DataRow, "YAxis") Else YAxis.UpdateRow()
            ' Runs only after every series column and both axes have been written.
            UpdateReferenceRow()
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new series whose row matches this one except for its id and name. Returns Nothing
    ''' if any step throws, so callers must check the result.
    ''' </summary>
    Public Function Copy(Optional ByVal SubSeries As Boolean = False) As ChartSeries
        Dim S As String = ""
        Try
            Copy = New ChartSeries(ChartArea, SubSeries)
            ' Assigning ItemArray copies every column value at once. This needs both rows to have
            ' the same column layout.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            ' Reloads the properties from the copied row. Without this, the new object's
            ' properties would not match its copied row.
            Copy.Load(Copy.DataRow)
            ' A fresh id keeps FindBySeriesId from matching the original. For example, a series
            ' named "Sales" becomes "Sales Copy" with a new Guid.
            Copy.SeriesId = Guid.NewGuid
            Copy.Series = Series & " Copy"
            ' Writes the new id and name back into the copied row, so the row and the properties
            ' agree.
            Copy.UpdateRow()
        Catch ee As Exception
            MsgBox(ee.ToString)
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks the row through the DataRow.Delete method. Any error is shown to the user and not
    ''' rethrown.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ee As Exception
            MsgBox(ee.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the current property values into the row first. Otherwise the data set would be saved
    ''' with stale column values.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Builds a lambda that captures SeriesId, for use with List(Of ChartSeries).Find or similar
    ''' methods. It matches a series by Guid equality only, so a series made by Copy never matches
    ''' its source.
    ''' </summary>
    Public Shared Function FindBySeriesId(ByVal SeriesId As Guid) As Predicate(Of ChartSeries)
        Return Function(X As ChartSeries) X.SeriesId = SeriesId
    End Function

End Class
