' Draws one chart series. It draws the axes, clips to the area, and turns each data table row into
' scaled points grouped by two levels of break values. It then paints each group as lines, bands,
' shapes, step blocks or markers, and adds legend items, limit lines, a normal curve, moving
' averages and a regression line. The row pass fills ChartPointListLists and ChartCategories,
' which the drawing pass then reads. Option Compare Text makes string = and <> ignore case, so
' "Auto", "None", break values and category names match in any case. Series colors overwritten per
' group are restored before a normal return.
Option Compare Text

Imports System.Math
Imports System.Drawing.Drawing2D
Imports Utilities
Imports Utilities.Lines
Imports Utilities.Strings

Partial Public Class ChartSeries
    Inherits ChartSeriesReference

    '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
    '
    '   Draw
    '
    '0000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
    Public Sub Draw(ByVal StartSeriesNo As Integer)

        ' Each column index starts at -1, meaning the column is not configured. Later code tests >
        ' -1 before reading a column. DataColumnCollection.IndexOf also returns -1 for a name the
        ' table lacks, so an optional column with a wrong name behaves as unset unless one of the
        ' Contains checks below reports it first.
        Dim PrimaryColumnNo As Integer = -1
        Dim PrimaryColumn2No As Integer = -1
        Dim DependentColumn1No As Integer = -1
        Dim DependentColumn2No As Integer = -1
        Dim DependentColumn3No As Integer = -1
        Dim AttributeColumnNo As Integer = -1
        Dim ActionColumnNo As Integer = -1
        Dim ColorColumnNo As Integer = -1
        Dim CategoryColorColumnNo As Integer = -1

        Dim PointBreakA As String     'Temporary storage for the values used for the breakpoint in the datasource for an individual point list
        Dim PointBreakB As String     'Temporary storage for the values used for the breakpoint in the datasource for an individual point list
        Dim PrevPointBreakA As String   'Temporary storage for the previous values used for the breakpoint in the datasource
        Dim PrevPointBreakB As String   'Temporary storage for the previous values used for the breakpoint in the datasource

        ' Counter for automatic markers. When Marker is "Auto" and a MarkerByBreak flag is set,
        ' each new group or list increments it and its number becomes the marker name, so the
        ' first three get "1", "2" and "3".
        Dim PointMarkerNo As Integer = 0

        ' Marker name handed to the legend and to every marker drawn for the current point list.
        ' It stays empty when neither MarkerByBreakA nor MarkerByBreakB is set, and that empty
        ' name is then what the marker and legend calls receive.
        Dim PrevPointMarker As String = ""

        Dim PointBreakSeriesNo As Integer = 1      'Used to write the legend for the first item

        ' Snapshot of the four series colors. Palette lookups and reused legend entries overwrite
        ' PointColor, LineColor, FillColor and OutlineColor while groups are drawn. The end of the
        ' method copies these values back, so the next draw starts from the configured colors
        ' rather than from the last palette item used.
        Dim PointLineColor As Color = PointColor
        Dim LineLineColor As Color = LineColor
        Dim FillLineColor As Color = FillColor
        Dim OutlineLineColor As Color = OutlineColor

        ' The brush and both pens are rebuilt whenever the current colors change (a palette item,
        ' a reused legend entry, a band or a shape fill), so they match the color properties that
        ' markers and legend items read in the same pass.
        Dim SolidBrush As SolidBrush

        Dim LinePen As Pen
        Dim OutlinePen As Pen

        ' Reused in three roles: as the loop variable that deactivates all categories; during the
        ' row pass, as a cache of the last category found, so consecutive rows with the same
        ' category skip the lookup; and in the drawing pass, as the category of the point whose
        ' marker is being drawn.
        Dim CurrentCategory As ChartCategory = Nothing

        Dim i As Integer

        ' Region handed to SetClip in the GDI+ branch. The PDF branch clips through Chart.PushClip
        ' and never assigns it.
        Dim clip As Region

        Try

            ' Nothing is drawn, not even the axes, when the area has no data. This exit comes
            ' before any clip is set, so there is nothing to release.
            If Not ChartArea.HasData Then
                Exit Sub
            End If

            ' g, r and PDFEditor are copied into class fields on every draw, so they follow the
            ' current chart and area rather than whatever an earlier draw left there.
            g = Chart.g

            r = ChartArea.r
            PDFEditor = Chart.PDFEditor

            ' Both axes get the same r as the series, so their ScaleValue results land in the
            ' coordinates that this method clips and draws in.
            XAxis.r = r
            YAxis.r = r

            ' The axes are drawn before the clip below is set, so axis lines and labels that lie
            ' outside r are not cut off.
            If DrawXAxis And Not XAxis.Skip Then
                XAxis.Draw()
            End If

            If DrawYAxis And Not YAxis.Skip Then
                YAxis.Draw()
            End If

            ' Setting the clip has its own Try with an empty Catch. If it fails, drawing carries
            ' on without clipping instead of abandoning the series.
            Try
                ' In PDF mode r is pushed onto the chart's clip stack and popped at the end with
                ' PopClip. Otherwise r is copied into a RectangleF, wrapped in a path and a
                ' Region, intersected with the current clip, and cleared at the end with
                ' ResetClip.
                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                    Chart.PushClip(r)
                Else
                    Dim path As System.Drawing.Drawing2D.GraphicsPath = New GraphicsPath()
                    Dim rf As RectangleF = New RectangleF()
                    rf.X = r.X
                    rf.Y = r.Y
                    rf.Width = r.Width
                    rf.Height = r.Height
                    path.AddRectangle(rf)
                    clip = New Region(path)

                    ' Intersect limits drawing to the overlap of r and any clip already set on g.
                    ' ResetClip at the end removes the whole clip, not only this part.
                    g.SetClip(clip, CombineMode.Intersect)
                End If
            Catch ex As Exception
            End Try

            'Set up color and pens to do drawing
            SolidBrush = New SolidBrush(FillColor)

            ' Pen widths are given in chart units and scaled by Chart.XImageScale, so a LineWidth
            ' of 2 at an XImageScale of 3 gives a 6-unit pen. Rounded joins keep sharp polyline
            ' corners from producing long miter points.
            LinePen = New Pen(LineColor, CSng(LineWidth * Chart.XImageScale))
            LinePen.LineJoin = LineJoin.Round
            OutlinePen = New Pen(OutlineColor, CSng(OutlineWidth * Chart.XImageScale))

            ' A non-empty PaletteId or CategoryPaletteId replaces the current palette with the one
            ' found in Chart.ChartPalettes. Guid.Empty keeps whatever palette is already assigned.
            ' If the lookup gives Nothing, the palette coloring below is skipped.
            If PaletteId <> Guid.Empty Then ChartPalette = Chart.ChartPalettes.Find(ChartPalette.FindByPaletteId(PaletteId))
            If CategoryPaletteId <> Guid.Empty Then ChartCategoryPalette = Chart.ChartPalettes.Find(ChartPalette.FindByPaletteId(CategoryPaletteId))

            ' Automatic categories are rebuilt from the data on every draw. Other category types
            ' keep their configured list and only have Active toggled.
            If CategoryType = Chart.ChartCategoryTypeDef.Automatic Then
                ChartCategories.Clear()
            End If

            ' Without a data table the method goes straight to releasing the clip and restoring
            ' the colors.
            If Not IsNothing(DTab) Then

                'Determine the column number for the primary column so that we can reference it directly later
                If PrimaryColumn <> "" Then PrimaryColumnNo = DTab.Columns.IndexOf(PrimaryColumn)
                ' PrimaryColumn2 has no Contains check below. A name the table lacks just leaves
                ' its index at -1, and X2 then falls back to Y1.
                If PrimaryColumn2 <> "" Then PrimaryColumn2No = DTab.Columns.IndexOf(PrimaryColumn2)

                If DependentColumn1 <> "" Then DependentColumn1No = DTab.Columns.IndexOf(DependentColumn1)
                If DependentColumn2 <> "" Then DependentColumn2No = DTab.Columns.IndexOf(DependentColumn2)
                If DependentColumn3 <> "" Then DependentColumn3No = DTab.Columns.IndexOf(DependentColumn3)

                'Determine the column number for the Attribute column so that we can reference it directly later
                If AttributeColumn <> "" Then AttributeColumnNo = DTab.Columns.IndexOf(AttributeColumn)

                'Determine the column number for the Action column so that we can reference it directly later
                If ActionColumn <> "" Then ActionColumnNo = DTab.Columns.IndexOf(ActionColumn)

                'Determine the column number for the Color column so that we can reference it directly later
                If ColorColumn <> "" Then ColorColumnNo = DTab.Columns.IndexOf(ColorColumn)

                'Determine the column number for the Category Color column so that we can reference it directly later
                If CategoryColorColumn <> "" Then CategoryColorColumnNo = DTab.Columns.IndexOf(CategoryColorColumn)

                'Check if the datatable contains the columns needed.
                If PrimaryColumn <> "" AndAlso Not DTab.Columns.Contains(PrimaryColumn) Then
                    ' Each configured column that the table lacks shows a message naming the area,
                    ' the series and the column, and then abandons drawing this series.
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + PrimaryColumn)
                    Exit Sub
                End If

                If DependentColumn1 <> "" AndAlso Not DTab.Columns.Contains(DependentColumn1) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + DependentColumn1)
                    Exit Sub
                End If

                If DependentColumn2 <> "" AndAlso Not DTab.Columns.Contains(DependentColumn2) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + DependentColumn2)
                    Exit Sub
                End If

                If DependentColumn3 <> "" AndAlso Not DTab.Columns.Contains(DependentColumn3) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + DependentColumn3)
                    Exit Sub
                End If

                If AttributeColumn <> "" AndAlso Not DTab.Columns.Contains(AttributeColumn) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + AttributeColumn)
                    Exit Sub
                End If

                If ActionColumn <> "" AndAlso Not DTab.Columns.Contains(ActionColumn) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + ActionColumn)
                    Exit Sub
                End If

                ' The category color column is required only while categories are active. With
                ' CategoryActive off, a missing name is tolerated and its index stays -1.
                If CategoryActive And CategoryColorColumn <> "" AndAlso Not DTab.Columns.Contains(CategoryColorColumn) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + CategoryColorColumn)
                    Exit Sub
                End If

                If ColorColumn <> "" AndAlso Not DTab.Columns.Contains(ColorColumn) Then
                    MsgBox(ChartArea.Area + " > " + Series + " > Datatable does not contain column: " + ColorColumn)
                    Exit Sub
                End If

                'To store break point values 
                PrevPointBreakA = "?+#"
                ' The current and previous break values start at the same placeholder, so the
                ' first row whose substituted break value differs from it triggers a group lookup.
                PointBreakA = "?+#"
                PrevPointBreakB = "?+#"
                PointBreakB = "?+#"

                ' Groups from the previous draw are discarded, and every group is rebuilt from the
                ' rows below.
                ChartPointListLists.Clear()

                'Check to see if the datatable has the primary or the dependent column
                If PrimaryColumnNo < 0 AndAlso DependentColumn1No < 0 Then
                    Exit Sub
                End If

                ' Placeholder objects that the first row replaces through the find-or-create steps
                ' below. The placeholders also serve as the instances through which
                ' FindByBreakValue is called.
                Dim ChartPointListList As New ChartPointListList
                Dim ChartPointList As New ChartPointList
                Dim ChartPointLists As New List(Of ChartPointList)
                ' All categories start inactive. Only those met in this row pass are set Active
                ' again, and the category legend lists only active ones.
                For Each CurrentCategory In ChartCategories
                    CurrentCategory.Active = False
                Next
                ' CurrentCategory is cleared after the loop. Otherwise it would still hold the
                ' last category in the list, and a first row with that name would skip the lookup
                ' and leave the category inactive.
                CurrentCategory = Nothing

                ' Holds the previous row's P2 as an Object, read late bound as PrevX.X and PrevX.Y
                ' by the StepLine code. It is Nothing for the first row.
                Dim PrevX As Object = Nothing

                'Add the point data to the chart
                For i = 0 To DTab.Rows.Count - 1
                    ' Rows whose primary or first dependent value is DBNull are skipped entirely.
                    ' They produce no point, label, category or statistic entry.
                    DRow = DTab.Rows(i)
                    If PrimaryColumnNo > -1 AndAlso IsDBNull(DRow.Item(PrimaryColumnNo)) Then
                        Continue For
                    End If
                    If DependentColumn1No > -1 AndAlso IsDBNull(DRow.Item(DependentColumn1No)) Then
                        Continue For
                    End If

                    ' VB keeps the value of a loop-local declared without an initializer from one
                    ' pass to the next. Here each value that is read is either set on every pass
                    ' or never set, because the column indexes do not change inside the loop, so
                    ' an unconfigured column reads as 0.
                    Dim Y1 As Double
                    Dim X2 As Double
                    Dim Y2 As Double
                    Dim Y3 As Double
                    Dim Y4 As Double
                    Dim Attribute As String
                    Dim PointLabel As String
                    Dim PointCategory As String

                    'Get the primary and dependent values.
                    If PrimaryColumnNo > -1 Then
                        ' The primary values are read by column name and scaled with
                        ' PrimaryValueScale. The dependent values are read by index.
                        Y1 = GetValue(nz(DRow(PrimaryColumn), 0), PrimaryValueScale)
                    End If
                    If PrimaryColumn2No > -1 Then
                        'For StepLine allow the 2nd primary column to be used in order to draw a vertical step.
                        X2 = GetValue(nz(DRow(PrimaryColumn2), 0), PrimaryValueScale)
                        ' On a date axis, an X2 that comes out as 0 is replaced by today's date at
                        ' midnight as an OLE Automation date, so the step ends at today instead of
                        ' at the axis origin.
                        If XAxis.IsDateTime AndAlso X2 = 0 Then
                            X2 = Now.Date.ToOADate
                        End If
                    Else
                        ' Without a second primary column, X2 copies Y1, so P2 shares P1's primary
                        ' coordinate.
                        X2 = Y1
                    End If
                    If DependentColumn1No > -1 Then
                        ' All three dependent columns are scaled with the same
                        ' DependentValueScale.
                        Y2 = GetValue(nz(DRow(DependentColumn1No), 0), DependentValueScale)
                    End If
                    If DependentColumn2No > -1 Then
                        Y3 = GetValue(nz(DRow(DependentColumn2No), 0), DependentValueScale)
                    Else
                        Y3 = Y2   'For points, if the second y value is not defined then use the same y value as the first. This is required when filtering the data.
                    End If
                    If DependentColumn3No > -1 Then
                        Y4 = GetValue(nz(DRow(DependentColumn3No), 0), DependentValueScale)
                    End If

                    ' Attribute is kept apart from ChartPoint.Attribute because the statistics
                    ' arrays store it too, where limit markers compare it with "<" and ">".
                    If AttributeColumnNo > -1 Then
                        Attribute = nz(DRow(AttributeColumnNo), "")
                    Else
                        Attribute = ""
                    End If

                    ' Outer grouping. The break value is looked up only when it differs from the
                    ' previous row's, so runs of equal values reuse the current group, and a value
                    ' seen earlier is found again with Find. Rows with break values A, A, B, A
                    ' therefore make two groups, and the first group holds rows 1, 2 and 4.
                    If BreakMaskA <> "" Then
                        PointBreakA = Substitute(BreakMaskA, DRow)
                        If PointBreakA <> PrevPointBreakA Then
                            ' The search covers every group built so far; only an unseen value
                            ' creates a new group.
                            ChartPointListList = ChartPointListLists.Find(ChartPointListList.FindByBreakValue(PointBreakA))
                            If IsNothing(ChartPointListList) Then
                                ChartPointListList = New ChartPointListList(PointBreakA)
                                ChartPointListLists.Add(ChartPointListList)
                            End If
                            ' Inner point lists are now searched within this group only, so the
                            ' same B value in two A groups yields two separate point lists with
                            ' their own colors and legend keys.
                            ChartPointLists = ChartPointListList.ChartPointLists
                            PrevPointBreakA = PointBreakA
                        End If
                    Else
                        ' Without BreakMaskA, a single group is created on the first row and used
                        ' for every row after it.
                        If ChartPointListLists.Count = 0 Then
                            ChartPointListList = New ChartPointListList
                            ChartPointLists = ChartPointListList.ChartPointLists
                            ChartPointListLists.Add(ChartPointListList)
                        End If
                    End If

                    'Create the legend for the first list of point (used with breaks).
                    If DisplayLegendA Then
                        ' A group's legend text is set from the first row that reaches the group:
                        ' either the series name or LegendAMask filled from that row.
                        If ChartPointListList.LegendText = "" Then
                            If LegendAMask = "" Then
                                ChartPointListList.LegendText = Series
                            Else
                                ChartPointListList.LegendText = Substitute(LegendAMask, DRow)
                            End If
                        End If
                    End If

                    ' The inner split needs both BreakMaskB and ExtendedSplit. Otherwise each
                    ' group holds one unnamed point list, created while the group's list is still
                    ' empty.
                    If BreakMaskB <> "" And ExtendedSplit Then
                        PointBreakB = Substitute(BreakMaskB, DRow)
                        If PointBreakB <> PrevPointBreakB Then
                            ChartPointList = ChartPointLists.Find(ChartPointList.FindByBreakValue(PointBreakB))
                            If IsNothing(ChartPointList) Then
                                ' A new point list gets the series itself and the break value, and
                                ' joins the current group only.
                                ChartPointList = New ChartPointList(Me, PointBreakB)
                                ChartPointLists.Add(ChartPointList)
                            End If

                            PrevPointBreakB = PointBreakB
                        End If
                    Else
                        If ChartPointLists.Count = 0 Then
                            ChartPointList = New ChartPointList(Me, "")
                            ChartPointLists.Add(ChartPointList)
                        End If
                    End If

                    'Create the legend for the second list of points (used with breaks).
                    If DisplayLegendB Then
                        If ChartPointList.LegendText = "" Then
                            ' Without ExtendedSplit the list legend text is "-", so the legend key
                            ' later built for it is the group text followed by "#-".
                            If Not ExtendedSplit Then
                                ChartPointList.LegendText = "-"
                            Else
                                If LegendBMask = "" Then
                                    ChartPointList.LegendText = Series
                                Else
                                    ChartPointList.LegendText = Substitute(LegendBMask, DRow)
                                End If
                            End If
                        End If
                    End If

                    ' One ChartPoint per row. P1 comes from Y1 and Y2, P2 from X2 and Y3, and the
                    ' P3 flag from Y1 and Y4.
                    Dim ChartPoint As New ChartPoint
                    'Filter the data
                    'Special case where datapoint where Y1 is valid but Y2 is not. Consider the point valid if either value is not filtered.
                    If FilterOn AndAlso (Y1 < FilterPrimaryValueMin OrElse Y1 > FilterPrimaryValueMax OrElse Y2 < FilterDependentValueMin OrElse Y2 > FilterDependentValueMax) Then
                        ChartPoint.P1Valid = False
                    Else
                        ChartPoint.P1Valid = True
                    End If
                    ' P2 is considered only when the second primary or second dependent column
                    ' index is above 0. Otherwise P2Valid starts False, and only the StepLine
                    ' handling below may set it.
                    If PrimaryColumn2No > 0 Or DependentColumn2No > 0 Then
                        ' P2 is filtered on X2 and Y3. Because Y3 copies Y2 when the second
                        ' dependent column is absent, a second primary column alone filters P2 by
                        ' X2 and Y2.
                        If FilterOn AndAlso (X2 < FilterPrimaryValueMin OrElse X2 > FilterPrimaryValueMax OrElse Y3 < FilterDependentValueMin OrElse Y3 > FilterDependentValueMax) Then
                            ChartPoint.P2Valid = False
                        Else
                            ChartPoint.P2Valid = True
                        End If
                    Else
                        ChartPoint.P2Valid = False
                    End If
                    ' P3Valid uses Y1 and Y4 with the same filter rules and stays False without a
                    ' third dependent column.
                    If DependentColumn3No > 0 Then
                        If FilterOn AndAlso (Y1 < FilterPrimaryValueMin OrElse Y1 > FilterPrimaryValueMax OrElse Y4 < FilterDependentValueMin OrElse Y4 > FilterDependentValueMax) Then
                            ChartPoint.P3Valid = False
                        Else
                            ChartPoint.P3Valid = True
                        End If
                    Else
                        ChartPoint.P3Valid = False
                    End If

                    If Not (ChartPoint.P1Valid Or ChartPoint.P2Valid) Then
                        'If both points are invalid then skip this point.
                        Continue For
                    End If

                    'Add the cordinates for the current point to the point list.
                    If ChartPoint.P1Valid Then ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                    If ChartPoint.P2Valid Then ReDim Preserve ChartPointList.p2(ChartPointList.np2)
                    ' With PrimaryAxisDirection X, primary values run along the X axis and
                    ' dependent values along the Y axis. The Else branch swaps these roles.
                    If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                        If ChartPoint.P1Valid Then
                            ChartPoint.P1.X = XAxis.ScaleValue(Y1)
                            ChartPoint.P1.Y = YAxis.ScaleValue(Y2)
                        End If
                        If ChartPoint.P2Valid Then
                            ChartPoint.P2.X = XAxis.ScaleValue(X2)
                            ChartPoint.P2.Y = YAxis.ScaleValue(Y3)
                        Else
                            ' A StepLine row without its own P2 becomes a horizontal step. P2
                            ' takes the point's position, and P1 moves back to the previous row's
                            ' X at the current height. Rows scaled to (100,20) and then (160,40)
                            ' append (100,20),(100,20) and then (100,40),(160,40), so the line
                            ' rises at x=100 and runs flat to x=160.
                            If ChartType = Chart.ChartType.StepLine AndAlso Not IsNothing(PrevX) Then
                                ChartPoint.P2.X = ChartPoint.P1.X
                                ChartPoint.P2.Y = ChartPoint.P1.Y
                                ChartPoint.P2Valid = True
                                ChartPoint.P1.X = PrevX.X
                            ElseIf ChartType = Chart.ChartType.StepLine Then
                                ChartPoint.P2.X = ChartPoint.P1.X
                                ChartPoint.P2.Y = ChartPoint.P1.Y
                                ChartPoint.P2Valid = True
                            End If
                        End If

                        ' PrimaryValueOnly draws a vertical line at each primary value, from the
                        ' bottom of the area to its top, stored as two consecutive entries in p1.
                        If ChartType = Chart.ChartType.PrimaryValueOnly Then
                            ChartPoint.P1.Y = ChartArea.r.Bottom
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                            ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                            ' ChartPoint2 only carries the second end through its P1; it is never
                            ' added to ChartPoints.
                            Dim ChartPoint2 As New ChartPoint
                            ChartPoint2.P1.X = ChartPoint.P1.X
                            ChartPoint2.P1.Y = ChartArea.r.Top
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint2.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                        ElseIf ChartType = Chart.ChartType.DependentValueOnly Then
                            ChartPoint.P1.X = XAxis.ScaleValue(XAxis.MinValue)
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                            ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                            Dim ChartPoint2 As New ChartPoint
                            ChartPoint2.P1.X = XAxis.ScaleValue(XAxis.MaxValue)
                            ChartPoint2.P1.Y = ChartPoint.P1.Y
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint2.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                        Else
                            ' StepLine sends both P1 and P2 into p1, in that order, so all steps
                            ' form one polyline.
                            If ChartType = Chart.ChartType.StepLine Then
                                If ChartPoint.P1Valid Then
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                                If ChartPoint.P2Valid Then
                                    ' P2 needs a second slot because p1 was grown by only one for
                                    ' P1.
                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P2
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                            Else
                                ' For the other types, the P1 points and the P2 points build two
                                ' separate curves. The drawing pass strokes these and, for Line or
                                ' ShapeDiff, joins them into a filled area.
                                If ChartPoint.P1Valid Then
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                                If ChartPoint.P2Valid Then
                                    ChartPointList.p2(ChartPointList.np2) = ChartPoint.P2
                                    ChartPointList.np2 = ChartPointList.np2 + 1
                                End If
                            End If
                        End If
                    Else
                        If ChartPoint.P1Valid Then
                            ChartPoint.P1.Y = YAxis.ScaleValue(Y1)
                            ChartPoint.P1.X = XAxis.ScaleValue(Y2)
                        End If
                        If ChartPoint.P2Valid Then
                            ChartPoint.P2.Y = YAxis.ScaleValue(X2)
                            ChartPoint.P2.X = XAxis.ScaleValue(Y3)
                        Else
                            ' In this direction, a StepLine row without a P2 gets P2 at its own X
                            ' and the previous row's Y, so the step is vertical on screen. There
                            ' is no first-row case here, so the first row keeps P2Valid False.
                            If ChartType = Chart.ChartType.StepLine AndAlso Not IsNothing(PrevX) Then
                                ChartPoint.P2.Y = ChartPoint.P2.Y
                                ChartPoint.P2.X = ChartPoint.P1.X
                                ChartPoint.P2Valid = True
                                ChartPoint.P2.Y = PrevX.Y
                            End If
                        End If
                        ' PrimaryValueOnly here draws a horizontal line at each primary value
                        ' across the full width of r.
                        If ChartType = Chart.ChartType.PrimaryValueOnly Then
                            ChartPoint.P1.X = ChartArea.r.Left
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                            ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                            Dim ChartPoint2 As New ChartPoint
                            ChartPoint2.P1.X = ChartArea.r.Right
                            ChartPoint2.P1.Y = ChartPoint.P1.Y
                            ChartPointList.p1(ChartPointList.np1) = ChartPoint2.P1
                            ChartPointList.np1 = ChartPointList.np1 + 1
                        ElseIf ChartType = Chart.ChartType.DependentValueOnly Then
                            ' DependentValueOnly here draws vertical lines at each dependent value
                            ' from the Y axis minimum to its maximum. P1 lines go into p1 and P2
                            ' lines into p2.
                            If ChartPoint.P1Valid Then
                                ChartPoint.P1.Y = YAxis.ScaleValue(YAxis.MinValue)
                                ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                                ChartPointList.np1 = ChartPointList.np1 + 1
                                ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                Dim ChartPoint2 As New ChartPoint
                                ChartPoint2.P1.Y = YAxis.ScaleValue(YAxis.MaxValue)
                                ChartPoint2.P1.X = ChartPoint.P1.X
                                ChartPointList.p1(ChartPointList.np1) = ChartPoint2.P1
                                ChartPointList.np1 = ChartPointList.np1 + 1
                            End If
                            If ChartPoint.P2Valid Then
                                ChartPoint.P2.Y = YAxis.ScaleValue(YAxis.MinValue)
                                ChartPointList.p2(ChartPointList.np2) = ChartPoint.P2
                                ChartPointList.np2 = ChartPointList.np2 + 1
                                ReDim Preserve ChartPointList.p2(ChartPointList.np2)
                                Dim ChartPoint2 As New ChartPoint
                                ChartPoint2.P2.Y = YAxis.ScaleValue(YAxis.MaxValue)
                                ChartPoint2.P2.X = ChartPoint.P2.X
                                ChartPointList.p2(ChartPointList.np2) = ChartPoint2.P2
                                ChartPointList.np2 = ChartPointList.np2 + 1
                            End If
                        Else
                            If ChartType = Chart.ChartType.StepLine Then
                                If ChartPoint.P1Valid Then
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                                If ChartPoint.P2Valid Then
                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P2
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                            Else
                                If ChartPoint.P1Valid Then
                                    ChartPointList.p1(ChartPointList.np1) = ChartPoint.P1
                                    ChartPointList.np1 = ChartPointList.np1 + 1
                                End If
                                If ChartPoint.P2Valid Then
                                    ChartPointList.p2(ChartPointList.np2) = ChartPoint.P2
                                    ChartPointList.np2 = ChartPointList.np2 + 1
                                End If
                            End If
                        End If
                    End If
                    'Save the x coordinate so that it can be used by StepLine
                    PrevX = ChartPoint.P2

                    ' Only the point-based types keep a ChartPoint for every kept row. The drawing
                    ' pass uses these for connector segments, step blocks, markers, arrows, action
                    ' symbols and labels.
                    If ChartType = Chart.ChartType.Scatter Or ChartType = Chart.ChartType.ScatterLine Or ChartType = Chart.ChartType.Atterberg Or ChartType = Chart.ChartType.StepLine Or ChartType = Chart.ChartType.PrimaryValueOnly Or ChartType = Chart.ChartType.DependentValueOnly Then

                        'Get the info to tag the point with. This will be displayed on the image allowing mouse navigation.
                        If AttributeColumnNo > -1 Then ChartPoint.Attribute = nz(DRow(AttributeColumnNo), "").ToString
                        If ActionColumnNo > -1 Then ChartPoint.Action = nz(DRow(ActionColumnNo), "").ToString

                        'Check if a label will be added to the data point.
                        If DisplayLabels And ChartArea.DisplayLabels And Chart.DisplayLabels And LabelMask <> "" Then
                            PointLabel = LabelMask
                            If PrimaryColumnNo > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, PrimaryColumn, XAxis.ValueFormat)
                            ElseIf PrimaryColumnNo > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, PrimaryColumn, YAxis.ValueFormat)
                            End If
                            If DependentColumn1No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn1, YAxis.ValueFormat)
                            ElseIf DependentColumn1No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn1, XAxis.ValueFormat)
                            End If
                            If DependentColumn2No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn2, YAxis.ValueFormat)
                            ElseIf DependentColumn2No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn2, XAxis.ValueFormat)
                            End If
                            If DependentColumn3No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn3, YAxis.ValueFormat)
                            ElseIf DependentColumn3No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn3, XAxis.ValueFormat)
                            End If
                            ChartPoint.Label = Substitute(PointLabel, DRow)
                        End If
                        'Asign the category to the point.
                        If CategoryActive And CategoryMask <> "" Then
                            PointCategory = Substitute(CategoryMask, DRow)
                            If PointCategory = "" Then
                                CurrentCategory = Nothing
                            Else
                                If IsNothing(CurrentCategory) OrElse PointCategory <> CurrentCategory.Category Then
                                    Dim ChartCategory As ChartCategory = ChartCategories.Find(ChartCategory.FindByCategory(PointCategory))
                                    If Not IsNothing(ChartCategory) Then
                                        ChartCategory.Active = True
                                    ElseIf CategoryType = Chart.ChartCategoryTypeDef.Automatic Then
                                        ' A new automatic category takes the series styles and has
                                        ' no outline color. Its point and fill colors come from
                                        ' the category color column when that holds a number:
                                        ' -65536 becomes opaque red through Color.FromArgb.
                                        ChartCategory = New ChartCategory
                                        ChartCategory.Category = PointCategory
                                        ChartCategory.UpdateSequence()
                                        ChartCategory.Active = True
                                        ChartCategory.Visible = True
                                        ChartCategory.CopyStyles(Me)
                                        If CategoryColorColumnNo > -1 Then
                                            Dim CategoryColor As Object = nz(DRow(CategoryColorColumnNo), 0)
                                            ' A non-numeric category color keeps the colors copied
                                            ' from the series.
                                            If IsNumeric(CategoryColor) Then
                                                ChartCategory.PointColor = Color.FromArgb(CInt(CategoryColor))
                                                ChartCategory.FillColor = Color.FromArgb(CInt(CategoryColor))
                                            End If
                                        End If
                                        ChartCategory.OutlineColor = Color.Empty
                                        ChartCategories.Add(ChartCategory)
                                    End If
                                    CurrentCategory = ChartCategory
                                End If
                                ChartPoint.ChartCategory = CurrentCategory
                            End If
                        End If

                        ' A per-row color is read as an ARGB integer. When the series color has
                        ' any alpha, that alpha replaces the row's, so a row value of 0xFF00FF00
                        ' with a PointColor alpha of 128 draws as (128,0,255,0). The list color
                        ' follows the same rule with FillColor's alpha, and the last row that
                        ' reaches the list decides it.
                        If ColorColumnNo > -1 Then
                            If IsDBNull(DRow(ColorColumnNo)) Then
                                ChartPoint.Color = PointColor
                                ChartPointList.Color = FillColor
                            Else
                                ChartPoint.Color = Color.FromArgb(CInt(nz(DRow(ColorColumnNo), 0)))
                                If PointColor.A > 0 Then
                                    ChartPoint.Color = Color.FromArgb(PointColor.A, ChartPoint.Color.R, ChartPoint.Color.G, ChartPoint.Color.B)
                                End If
                                ChartPointList.Color = Color.FromArgb(CInt(nz(DRow(ColorColumnNo), 0)))
                                If FillColor.A > 0 Then
                                    ChartPointList.Color = Color.FromArgb(FillColor.A, ChartPointList.Color.R, ChartPointList.Color.G, ChartPointList.Color.B)
                                End If
                            End If
                        Else
                            ChartPoint.Color = PointColor
                            ChartPointList.Color = FillColor
                        End If

                        ' Only these types collect a ChartPoint per kept row. Line keeps labeled
                        ' points only, and Shape types keep none.
                        ChartPointList.ChartPoints.Add(ChartPoint)

                    ElseIf ChartPointList.np1 = 1 And (ChartType = Chart.ChartType.Shape Or ChartType = Chart.ChartType.ShapeDiff) Then
                        'If this series is a shape then no point data is required except for the center point. This will be used for the label.
                        'Set the shape name to the title (name) of the first point. Used for the legend.
                        If DisplayLabels And ChartArea.DisplayLabels And Chart.DisplayLabels And LabelMask <> "" Then
                            ' The shape's label is kept on the point list, because the shape is
                            ' labeled once at its centroid rather than at each point.
                            ChartPoint.Label = Substitute(LabelMask, DRow)
                            ChartPointList.Label = ChartPoint.Label
                        End If

                        'Asign the category to the point.
                        If CategoryActive And CategoryMask <> "" Then
                            PointCategory = Substitute(CategoryMask, DRow)
                            If PointCategory = "" Then
                                CurrentCategory = Nothing
                            Else
                                If IsNothing(CurrentCategory) OrElse PointCategory <> CurrentCategory.Category Then
                                    Dim ChartCategory As ChartCategory = ChartCategories.Find(ChartCategory.FindByCategory(PointCategory))
                                    If Not IsNothing(ChartCategory) Then
                                        ChartCategory.Active = True
                                    ElseIf CategoryType = Chart.ChartCategoryTypeDef.Automatic Then
                                        ChartCategory = New ChartCategory
                                        ChartCategory.Category = PointCategory
                                        ChartCategory.UpdateSequence()
                                        ChartCategory.Active = True
                                        ChartCategory.Visible = True
                                        ChartCategory.CopyStyles(Me)
                                        If CategoryColorColumnNo > -1 Then
                                            ChartCategory.PointColor = Color.FromArgb(CInt(nz(DRow(CategoryColorColumnNo), 0)))
                                            ChartCategory.FillColor = Color.FromArgb(CInt(nz(DRow(CategoryColorColumnNo), 0)))
                                        End If
                                        ChartCategory.OutlineColor = Color.Empty
                                        ChartCategories.Add(ChartCategory)
                                    End If
                                    CurrentCategory = ChartCategory
                                End If
                                ChartPoint.ChartCategory = CurrentCategory
                            End If
                        End If

                        ' The shape fill color follows the same alpha rule as the point lists
                        ' above.
                        If ColorColumnNo > -1 Then
                            If IsDBNull(DRow(ColorColumnNo)) Then
                                ChartPointList.Color = FillColor
                            Else
                                ChartPointList.Color = Color.FromArgb(CInt(nz(DRow(ColorColumnNo), 0)))
                                If FillColor.A > 0 Then
                                    ChartPointList.Color = Color.FromArgb(FillColor.A, ChartPointList.Color.R, ChartPointList.Color.G, ChartPointList.Color.B)
                                End If
                            End If
                        Else
                            ChartPointList.Color = FillColor
                        End If

                    ElseIf ChartType = Chart.ChartType.Line Then

                        ' Line labels start from Chart.TextSetup of the mask and substitute the
                        ' primary and the first two dependent columns with their axis formats.
                        If DisplayLabels And ChartArea.DisplayLabels And Chart.DisplayLabels And LabelMask <> "" Then
                            PointLabel = Chart.TextSetup(LabelMask)
                            If PrimaryColumnNo > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, PrimaryColumn, XAxis.ValueFormat)
                            ElseIf PrimaryColumnNo > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, PrimaryColumn, YAxis.ValueFormat)
                            End If
                            If DependentColumn1No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn1, YAxis.ValueFormat)
                            ElseIf DependentColumn1No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn1, XAxis.ValueFormat)
                            End If
                            If DependentColumn2No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn2, YAxis.ValueFormat)
                            ElseIf DependentColumn2No > -1 And ChartArea.PrimaryAxisDirection = Chart.AxisDirection.Y Then
                                PointLabel = Substitute(PointLabel, DRow, DependentColumn2, XAxis.ValueFormat)
                            End If
                            ChartPoint.Label = Substitute(PointLabel, DRow)
                            ' A labeled point is added only when its label differs from the last
                            ' one added. Rows labeled "A", "A", "B" therefore give two labels,
                            ' each at the first point of its run.
                            If ChartPointList.ChartPoints.Count = 0 Then
                                ChartPointList.ChartPoints.Add(ChartPoint)
                            ElseIf ChartPointList.ChartPoints.Last.Label <> ChartPoint.Label Then
                                ChartPointList.ChartPoints.Add(ChartPoint)
                            End If

                        End If

                    End If

                    ' The statistics arrays are parallel and indexed by np, with one entry per
                    ' kept row however many points the row produced. vma and vsa are sized here
                    ' and read after BCURMAVG in the drawing pass. Every entry starts with vaa
                    ' True.
                    If MovingAverage Then
                        'Save only the first value if 2 values where specified.
                        ReDim Preserve ChartPointList.vpa(ChartPointList.np)
                        ReDim Preserve ChartPointList.vda(ChartPointList.np)
                        ReDim Preserve ChartPointList.vaa(ChartPointList.np)
                        ReDim Preserve ChartPointList.vma(ChartPointList.np)
                        ReDim Preserve ChartPointList.vsa(ChartPointList.np)
                        ReDim Preserve ChartPointList.vca(ChartPointList.np)
                        ChartPointList.vpa(ChartPointList.np) = Y1
                        ChartPointList.vda(ChartPointList.np) = Y2
                        ChartPointList.vaa(ChartPointList.np) = True
                        ChartPointList.np = ChartPointList.np + 1

                    ElseIf Regression Or NormalDistribution Or MaxIncrement Or DisplayLimits Then
                        'Store all points for the purpos of functions that might need them.
                        ReDim Preserve ChartPointList.vpa(ChartPointList.np)
                        ReDim Preserve ChartPointList.vda(ChartPointList.np)
                        ReDim Preserve ChartPointList.vaa(ChartPointList.np)
                        ReDim Preserve ChartPointList.vca(ChartPointList.np)
                        ChartPointList.vpa(ChartPointList.np) = Y1
                        ChartPointList.vda(ChartPointList.np) = Y2
                        ChartPointList.vaa(ChartPointList.np) = True
                        ChartPointList.vca(ChartPointList.np) = Attribute
                        ChartPointList.np = ChartPointList.np + 1
                    End If

                Next

                ' With a category palette and no category color column, automatic categories take
                ' palette colors in order of category name, so the first name takes item 0. A
                ' palette with fewer items than categories makes Item throw, and the outer Catch
                ' reports that.
                If CategoryActive AndAlso CategoryType = Chart.ChartCategoryTypeDef.Automatic AndAlso CategoryColorColumnNo < 0 Then
                    If Not IsNothing(ChartCategoryPalette) Then
                        'Category palette is used to assign colors to the categories.
                        Dim PaletteCounter As Integer = 0
                        For Each ChartCategory In ChartCategories.OrderBy(Function(c) c.Category)
                            ChartCategory.PointColor = ChartCategoryPalette.ChartPaletteItems.Item(PaletteCounter).FillColor
                            ChartCategory.FillColor = ChartCategoryPalette.ChartPaletteItems.Item(PaletteCounter).FillColor

                            PaletteCounter = PaletteCounter + 1
                        Next
                    End If
                End If

                'Add the category legend title.
                If LegendTitle <> "" And (DisplayLegendA Or DisplayLegendB) Then
                    ' The series-level legend title goes in before any group entries.
                    Dim LegendItem As New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.TextTitle)
                    LegendItem.Text = LegendTitle
                    LegendItem.TextFont = LegendTitleFont
                    LegendItem.TextForeColor = LegendTitleForeColor
                    Legend.LegendItems.Add(LegendItem)
                End If

                'Draw the data for each point list.
                For Each ChartPointListList In ChartPointListLists

                    'Change marker by break point.
                    If MarkerByBreakA Then
                        ' Marker per group. With Marker set to "Auto" each group gets the next
                        ' number as its marker name; otherwise every group uses Marker.
                        If Marker = "Auto" Then
                            PointMarkerNo = PointMarkerNo + 1
                            PrevPointMarker = PointMarkerNo
                        Else
                            PrevPointMarker = Marker
                        End If
                    End If

                    ' Palette numbering restarts at StartSeriesNo for each group. StartSeriesNo
                    ' advances per group only when ColorByBreakA is set, and because it is passed
                    ' ByVal, the caller's value is unchanged.
                    PointBreakSeriesNo = StartSeriesNo

                    'Create the legend for the first list of point (used with breaks).
                    If DisplayLegendA And Not ChartArea.SubArea Then
                        ' Group titles use the LegendA font and color, with the text chosen during
                        ' the row pass; sub areas get none.
                        Dim LegendItem As New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.TextTitle)
                        LegendItem.Text = ChartPointListList.LegendText
                        LegendItem.TextFont = LegendAFont
                        LegendItem.TextForeColor = LegendAForeColor
                        Legend.LegendItems.Add(LegendItem)
                    End If

                    For Each ChartPointList In ChartPointListList.ChartPointLists
                        With ChartPointList
                            ' Lists without any P1 point are skipped completely, including their
                            ' statistics, limits, moving average and regression.
                            If .np1 > 0 Then
                                'Change marker by break point.
                                If MarkerByBreakB Then
                                    If Marker = "Auto" Then
                                        PointMarkerNo = PointMarkerNo + 1
                                        PrevPointMarker = PointMarkerNo
                                    Else
                                        PrevPointMarker = Marker
                                    End If
                                End If

                                'If the series drawn is for a point list that has been created by a breakpoint then the labels name may need to be changed.
                                'It may have already been created if the point list appears earlier in the datatable.
                                'Add to break point for point list if break flag is set in the series, otherwise the break value is legend text.
                                'Check if the legend for this break has been draw or will be draw if it is not already in the legend list by searching
                                'the label array.
                                Dim LegendItem = Legend.LegendItems.Find(LegendUtilities.LegendItem.FindByKey(ChartPointListList.LegendText + "#" + .LegendText))

                                If IsNothing(LegendItem) Then
                                    If Not IsNothing(ChartPalette) Then
                                        ' The palette index wraps around: with four palette items,
                                        ' an index of 4 or more goes back to 0.
                                        If PointBreakSeriesNo > ChartPalette.ChartPaletteItems.Count - 1 Then PointBreakSeriesNo = 0
                                    End If

                                    If Not IsNothing(ChartPalette) Then
                                        ' Without a palette, the series colors stay as they are
                                        ' for every list.
                                        If PointBreakSeriesNo < ChartPalette.ChartPaletteItems.Count Then
                                            ' Palette colors overwrite the series color
                                            ' properties, which the legend, markers and limit
                                            ' markers below read. They are restored at the end of
                                            ' the method.
                                            PointColor = ChartPalette.ChartPaletteItems.Item(PointBreakSeriesNo).PointColor
                                            LineColor = ChartPalette.ChartPaletteItems.Item(PointBreakSeriesNo).LineColor
                                            FillColor = ChartPalette.ChartPaletteItems.Item(PointBreakSeriesNo).FillColor
                                            OutlineColor = ChartPalette.ChartPaletteItems.Item(PointBreakSeriesNo).OutlineColor

                                            SolidBrush = New SolidBrush(FillColor)

                                            LinePen = New Pen(LineColor, CSng(LineWidth * Chart.XImageScale))
                                            OutlinePen = New Pen(OutlineColor, CSng(OutlineWidth * Chart.XImageScale))
                                        End If
                                    End If

                                    ' With ColorByBreakB, each new point list takes the next
                                    ' palette item after this one.
                                    If ColorByBreakB Then
                                        PointBreakSeriesNo = PointBreakSeriesNo + 1
                                    End If

                                    ' The item is always created, because later code sets its
                                    ' ShapeType and FillColor and copies it for extra legend
                                    ' lines. It joins the legend only when DisplayLegendB is set.
                                    LegendItem = New LegendUtilities.LegendItem(Legend)
                                    If DisplayLegendB Then
                                        LegendItem.Key = ChartPointListList.LegendText + "#" + .LegendText
                                        LegendItem.Text = .LegendText
                                        LegendItem.TextFont = LegendBFont
                                        LegendItem.TextForeColor = LegendBForeColor
                                        ' The swatch type mirrors the chart type. Line, StepLine
                                        ' and the single-value types show a line, Atterberg shows
                                        ' a scatter line, and the shape types show a filled shape.
                                        If ChartType = Chart.ChartType.Scatter Then
                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Scatter
                                        ElseIf ChartType = Chart.ChartType.ScatterLine Then
                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.ScatterLine
                                        ElseIf ChartType = Chart.ChartType.Line Or ChartType = Chart.ChartType.DependentValueOnly Or ChartType = Chart.ChartType.PrimaryValueOnly Or ChartType = Chart.ChartType.StepLine Then
                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Line
                                        ElseIf ChartType = Chart.ChartType.Atterberg Then
                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.ScatterLine
                                        ElseIf ChartType = Chart.ChartType.Shape Or ChartType = Chart.ChartType.ShapeDiff Then
                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Shape
                                        End If
                                        ' The swatch records the marker and the colors in force
                                        ' for this list.
                                        LegendItem.Marker = PrevPointMarker
                                        LegendItem.PointColor = PointColor
                                        LegendItem.PointSize = PointSize
                                        LegendItem.LineColor = LineColor
                                        LegendItem.LineWidth = LineWidth
                                        LegendItem.FillColor = FillColor
                                        LegendItem.EnableOutline = EnableOutline
                                        LegendItem.OutlineColor = OutlineColor
                                        LegendItem.OutlineWidth = OutlineWidth
                                        Legend.LegendItems.Add(LegendItem)
                                    End If
                                Else
                                    ' Colors come back from the earlier legend entry, and the
                                    ' brush and pens are rebuilt to match them.
                                    PointColor = LegendItem.PointColor
                                    LineColor = LegendItem.LineColor
                                    FillColor = LegendItem.FillColor
                                    OutlineColor = LegendItem.OutlineColor

                                    SolidBrush = New SolidBrush(FillColor)

                                    LinePen = New Pen(LineColor, CSng(LineWidth * Chart.XImageScale))
                                    OutlinePen = New Pen(OutlineColor, CSng(OutlineWidth * Chart.XImageScale))
                                End If

                                ' Series data is drawn only when the chart, the area and the
                                ' series all allow it. The statistics after this block have their
                                ' own conditions.
                                If Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                    ' Line-like types stroke p1 and p2 separately; DrawLines needs
                                    ' at least two points, hence the Length > 1 tests. PDF output
                                    ' passes the unscaled LineWidth to Chart.DrawPath, while the
                                    ' GDI+ pen carries the scaled width.
                                    If ChartType = Chart.ChartType.Line Or ChartType = Chart.ChartType.PrimaryValueOnly Or ChartType = Chart.ChartType.DependentValueOnly Then
                                        If DisplayLegendB Then
                                            ' The swatch becomes a filled shape when both curves
                                            ' have at least two points, because they are then
                                            ' drawn as a band; otherwise it stays a line.
                                            If .p1.Length > 1 AndAlso .p2.Length > 1 Then
                                                LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Shape
                                            Else
                                                LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Line
                                            End If
                                        End If
                                        If .p1.Length > 1 Then
                                            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                Chart.DrawPath(.p1, LineColor, LineWidth)
                                            Else
                                                g.DrawLines(LinePen, .p1)
                                            End If
                                        End If
                                        If .p2.Length > 1 Then
                                            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                Chart.DrawPath(.p2, LineColor, LineWidth)
                                            Else
                                                g.DrawLines(LinePen, .p2)
                                            End If
                                        End If
                                        ' Band: p1 is extended in place with p2 reversed and then
                                        ' its own first point, so p1 = a,b,c and p2 = d,e,f become
                                        ' the ring a,b,c,f,e,d,a, filled with the list color.
                                        ' Later code for this list sees the extended p1 and np1.
                                        If .p1.Length > 1 AndAlso .p2.Length > 1 Then
                                            'If both p1 and p2 have elements then draw the area defined between both the elements of both points.
                                            'Draw a shape for a ChartPointList if both of the P1 and P2 point arrays are defined

                                            LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Shape
                                            LegendItem.FillColor = ChartPointList.Color

                                            SolidBrush = New SolidBrush(ChartPointList.Color)

                                            'Insert the reversed P2 array
                                            For i = .p2.Length - 1 To 0 Step -1
                                                ' Each reversed p2 point needs its own slot, hence
                                                ' the grow, write and increment steps per point.
                                                ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                ChartPointList.p1(ChartPointList.np1) = ChartPointList.p2(i)
                                                ChartPointList.np1 = ChartPointList.np1 + 1
                                            Next
                                            ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                            ChartPointList.p1(ChartPointList.np1) = ChartPointList.p1(0)
                                            ChartPointList.np1 = ChartPointList.np1 + 1

                                            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                Chart.FillPolygon(.p1, SolidBrush.Color)
                                            Else
                                                g.FillPolygon(SolidBrush, ChartPointList.p1)
                                            End If
                                        End If
                                    ElseIf ChartType = Chart.ChartType.StepLine Then
                                        LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Line
                                        If .p1.Length > 1 Then
                                            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                Chart.DrawPath(.p1, LineColor, LineWidth)
                                            Else
                                                g.DrawLines(LinePen, .p1)
                                            End If
                                        End If
                                    ElseIf ChartType = Chart.ChartType.Scatter Then
                                        LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Scatter
                                    ElseIf ChartType = Chart.ChartType.ScatterLine Then
                                        LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.ScatterLine
                                        If .p1.Length > 1 Then
                                            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                Chart.DrawPath(.p1, LineColor, LineWidth)
                                            Else
                                                g.DrawLines(LinePen, .p1)
                                            End If
                                        End If
                                    ElseIf ChartType = Chart.ChartType.Shape Then
                                        'Draw a shape for the line set.
                                        LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Shape

                                        ' The shape and its swatch take the list color chosen
                                        ' during the row pass, not the palette fill.
                                        LegendItem.FillColor = ChartPointList.Color

                                        SolidBrush = New SolidBrush(ChartPointList.Color)

                                        'Check if the first and last point of the ChartPointList are the same. 
                                        'If they are not the same then close the shape along the top, bottom, left or right of the chart area.
                                        If .p1(0) <> .p1(.np1 - 1) Then
                                            If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                                If YAxis.Reverse Then
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ' Each appended corner uses the grow, write and
                                                    ' increment pattern, so np1 stays equal to p1.Length
                                                    ' for the centroid loop later.
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(ChartPointList.np1 - 1).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = r.Top
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = r.Top
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                Else
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(ChartPointList.np1 - 1).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = r.Bottom
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = r.Bottom
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                End If
                                            Else
                                                If XAxis.Reverse Then
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = r.Right
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(ChartPointList.np1 - 1).Y
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = r.Right
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                Else
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = r.Left
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(ChartPointList.np1 - 1).Y
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = r.Left
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                    ReDim Preserve ChartPointList.p1(ChartPointList.np1)
                                                    ChartPointList.p1(ChartPointList.np1).X = ChartPointList.p1(0).X
                                                    ChartPointList.p1(ChartPointList.np1).Y = ChartPointList.p1(0).Y
                                                    ChartPointList.np1 += 1
                                                End If
                                            End If
                                        End If


                                        ' The fill comes first and the optional outline is drawn
                                        ' over it, so the outline stays visible.
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.FillPolygon(.p1, SolidBrush.Color)
                                            If EnableOutline Then
                                                Chart.DrawPath(.p1, OutlineColor, OutlineWidth)
                                            End If
                                        Else
                                            g.FillPolygon(SolidBrush, .p1)
                                            If EnableOutline Then
                                                g.DrawLines(OutlinePen, .p1)
                                            End If
                                        End If
                                    ElseIf ChartType = Chart.ChartType.ShapeDiff Then
                                        'Draw a multistep shape calculated as the difference between 2 curves defined by points p1 and p2. 
                                        'Insert the reversed P2 array after the P1 array. This will allow drawing a closed area.

                                        LegendItem.ShapeType = LegendUtilities.Legend.ShapeType.Shape
                                        LegendItem.FillColor = ChartPointList.Color

                                        SolidBrush = New SolidBrush(ChartPointList.Color)


                                        'Copy all the P1 points and then use the reverse order on the point data to add the P2 points.
                                        Dim P3(.np1 + .np2 - 1) As PointF
                                        For i = 0 To .np1 - 1
                                            P3(i) = ChartPointList.p1(i)
                                        Next
                                        For i = 0 To .np2 - 1
                                            P3(.np1 + i) = ChartPointList.p2(.np2 - 1 - i)
                                        Next

                                        'Only close the path if it needs to be close.
                                        If P3(0) <> P3(P3.Length - 1) Then
                                            ReDim Preserve P3(P3.Length)
                                            'Insert the first p1 point
                                            P3(P3.Length - 1) = P3(0)
                                        End If
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.FillPolygon(P3, SolidBrush.Color)
                                            If EnableOutline Then
                                                Chart.DrawPath(P3, OutlineColor, OutlineWidth)
                                            End If
                                        Else
                                            g.FillPolygon(SolidBrush, P3)
                                            If EnableOutline Then
                                                g.DrawLines(OutlinePen, P3)
                                            End If
                                        End If
                                    End If

                                    ' Per-point pass for the point types: connector segments, step
                                    ' blocks, markers, attribute arrows and action symbols.
                                    If ChartType = Chart.ChartType.Scatter Or ChartType = Chart.ChartType.ScatterLine Or ChartType = Chart.ChartType.StepLine Or ChartType = Chart.ChartType.Atterberg Then
                                        For Each ChartPoint In ChartPointList.ChartPoints
                                            ' Scatter or Atterberg points with both ends valid get
                                            ' a segment from P1 to P2. PDF output uses
                                            ' Chart.XImageScale as its width.
                                            If ((ChartType = Chart.ChartType.Scatter Or ChartType = Chart.ChartType.Atterberg) AndAlso ChartPoint.P1Valid) And ChartPoint.P2Valid Then
                                                Dim LinePoints(1) As PointF
                                                LinePoints(0) = ChartPoint.P1
                                                LinePoints(1) = ChartPoint.P2
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.DrawPath(LinePoints, LineColor, Chart.XImageScale)
                                                Else
                                                    g.DrawLines(LinePen, LinePoints)
                                                End If
                                            ElseIf ChartType = Chart.ChartType.StepLine AndAlso ChartPoint.P1Valid And ChartPoint.P2Valid Then
                                                ' A StepLine block fills the area under each step:
                                                ' down to the bottom of r in X direction, or out to
                                                ' the left edge in Y direction. P1 (100,40) and P2
                                                ' (160,40) with a bottom of 300 give
                                                ' (100,40),(160,40),(160,300),(100,300),(100,40),
                                                ' filled with the point's own color.
                                                Dim polygon(4) As PointF
                                                If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                                    polygon(0) = ChartPoint.P1
                                                    polygon(1) = ChartPoint.P2
                                                    polygon(2).X = ChartPoint.P2.X
                                                    polygon(2).Y = r.Bottom
                                                    polygon(3).X = ChartPoint.P1.X
                                                    polygon(3).Y = r.Bottom
                                                    polygon(4) = ChartPoint.P1
                                                Else
                                                    polygon(0) = ChartPoint.P1
                                                    polygon(1) = ChartPoint.P2
                                                    polygon(2).X = r.Left
                                                    polygon(2).Y = ChartPoint.P2.Y
                                                    polygon(3).X = r.Left
                                                    polygon(3).Y = ChartPoint.P1.Y
                                                    polygon(4) = ChartPoint.P1
                                                End If
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.FillPolygon(polygon, ChartPoint.Color)
                                                Else
                                                    g.FillPolygon(New SolidBrush(ChartPoint.Color), polygon)
                                                End If

                                            End If

                                            'Draw the point markers
                                            If PrevPointMarker <> "None" AndAlso ChartPoint.P1Valid Then
                                                Dim m As MarkerUtilities.Marker
                                                ' Points without a category, or whose category is
                                                ' hidden, use the series styles. Otherwise each
                                                ' category value is paired with the series value
                                                ' through nz.
                                                If (Not CategoryActive OrElse IsNothing(ChartPoint.ChartCategory)) OrElse ChartPoint.ChartCategory.Visible = False Then
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, PrevPointMarker, ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    Else
                                                        m = New MarkerUtilities.Marker(g, ChartPoint.P1, PrevPointMarker, ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    End If
                                                Else
                                                    CurrentCategory = ChartPoint.ChartCategory
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, nz(CurrentCategory.Marker, PrevPointMarker, ""), nz(CurrentCategory.PointColor, PointColor, Color.Empty), nz(CurrentCategory.PointSize, PointSize, 0), nz(CurrentCategory.FillColor, FillColor, Color.Empty), nz(CurrentCategory.EnableOutline, EnableOutline, 0), nz(CurrentCategory.OutlineColor, OutlineColor, Color.Empty), nz(CurrentCategory.OutlineWidth, OutlineWidth, 0))
                                                    Else
                                                        m = New MarkerUtilities.Marker(g, ChartPoint.P1, nz(CurrentCategory.Marker, PrevPointMarker, ""), nz(CurrentCategory.PointColor, PointColor, Color.Empty), nz(CurrentCategory.PointSize, PointSize, 0), nz(CurrentCategory.FillColor, FillColor, Color.Empty), nz(CurrentCategory.EnableOutline, EnableOutline, 0), nz(CurrentCategory.OutlineColor, OutlineColor, Color.Empty), nz(CurrentCategory.OutlineWidth, OutlineWidth, 0))
                                                    End If
                                                End If
                                                ' Scatter and Atterberg also mark a valid P2. With a
                                                ' category, the category point color is used for
                                                ' both the point color and the fill.
                                                If ChartPoint.P2Valid AndAlso (ChartType = Chart.ChartType.Scatter Or ChartType = Chart.ChartType.Atterberg) Then
                                                    If Not CategoryActive OrElse IsNothing(ChartPoint.ChartCategory) Then
                                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                            m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P2, PrevPointMarker, ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        Else
                                                            m = New MarkerUtilities.Marker(g, ChartPoint.P2, PrevPointMarker, ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        End If
                                                    Else
                                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                            m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P2, PrevPointMarker, ChartPoint.ChartCategory.PointColor, PointSize, ChartPoint.ChartCategory.PointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        Else
                                                            m = New MarkerUtilities.Marker(g, ChartPoint.P2, PrevPointMarker, ChartPoint.ChartCategory.PointColor, PointSize, ChartPoint.ChartCategory.PointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        End If
                                                    End If
                                                End If
                                            End If


                                            'Draw any attributes for the point (arrows for qulaitative data or no change or ...)
                                            If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                                If ChartPoint.Attribute = "<" Then
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "DownArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    Else
                                                        Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "DownArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    End If
                                                ElseIf ChartPoint.Attribute = ">" Then
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "UpArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    Else
                                                        Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "UpArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    End If
                                                End If
                                            Else
                                                If ChartPoint.Attribute = "<" Then
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "LeftArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    Else
                                                        Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "LeftArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    End If
                                                ElseIf ChartPoint.Attribute = ">" Then
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "RightArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    Else
                                                        Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "RightArrow", ChartPoint.Color, PointSize, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                    End If
                                                End If
                                            End If

                                            'Draw any actions for the point (different markers)
                                            If ChartPoint.Action = "11" Then
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "Cross2", ChartPoint.Color, PointSize + 5, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                Else
                                                    Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "Cross2", ChartPoint.Color, PointSize + 5, FillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                End If
                                            ElseIf ChartPoint.Action = "1" Then
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Dim m = New MarkerUtilities.Marker(PDFEditor, ChartPoint.P1, "CircleMinus", ChartPoint.Color, PointSize + 5, Color.White, EnableOutline, OutlineColor, OutlineWidth)
                                                Else
                                                    Dim m = New MarkerUtilities.Marker(g, ChartPoint.P1, "CircleMinus", ChartPoint.Color, PointSize + 5, Color.White, EnableOutline, OutlineColor, OutlineWidth)
                                                End If
                                            End If

                                        Next
                                    End If

                                    'Draw any datapoint labels. Points that are filtered out of the view port
                                    'may still have labels displayed. These labels may show on the chart if they
                                    'are within the limits of the view port.
                                    If DisplayLabels And ChartArea.DisplayLabels And Chart.DisplayLabels Then
                                        If ChartType = Chart.ChartType.Shape Then
                                            'Draw the label at the center point
                                            If .np1 > 1 Then
                                                'Find the centroid of the Polygon 
                                                Dim X0, Y0, Area As Double
                                                X0 = 0
                                                Y0 = 0
                                                Area = 0

                                                ' Shoelace formula over consecutive vertices. Each
                                                ' edge adds its cross product to Area and weighted
                                                ' sums to X0 and Y0; Area is then halved and the
                                                ' sums divided by 6·Area. The ring was closed above,
                                                ' so stopping at np1-2 still covers the closing
                                                ' edge. The square (0,0),(2,0),(2,2),(0,2),(0,0)
                                                ' gives cross terms 0,4,4,0, an Area of 4 and a
                                                ' centroid of (1,1).
                                                For i = 0 To .np1 - 2
                                                    X0 = X0 + (.p1(i).X + .p1(i + 1).X) * (.p1(i).X * .p1(i + 1).Y - _
                                                                                      .p1(i + 1).X * .p1(i).Y)
                                                    Y0 = Y0 + (.p1(i).Y + .p1(i + 1).Y) * (.p1(i).X * .p1(i + 1).Y - _
                                                                                      .p1(i + 1).X * .p1(i).Y)
                                                    Area = Area + .p1(i).X * .p1(i + 1).Y - _
                                                                    .p1(i + 1).X * .p1(i).Y
                                                Next i

                                                ' A zero Area, as for a flat outline, makes the
                                                ' Double divisions give infinity or NaN rather than
                                                ' an exception.
                                                Area /= 2
                                                X0 = 1 / (6 * Area) * X0
                                                Y0 = 1 / (6 * Area) * Y0
                                                ' The centroid is passed through LabelAnchorPoint
                                                ' with r before drawing, and the label offset is
                                                ' scaled by YImageScale.
                                                Dim LabelPos As PointF = ChartUtilities2.Chart.LabelAnchorPoint(r, X0, Y0, LabelAnchor)
                                                Chart.DrawTextPosition(.Label, LabelPos.X, LabelPos.Y, LabelOffset * Chart.YImageScale, LabelAngle, LabelPosition, LabelFont, LabelForeColor)
                                            End If
                                        ElseIf ChartType = Chart.ChartType.StepLine Then
                                            'Draw the label at the center point
                                            For Each ChartPoint In .ChartPoints
                                                ' StepLine labels sit halfway along each step, so P1
                                                ' (100,40) and P2 (160,40) put the label at
                                                ' (130,40).
                                                Dim x3 As Double = (ChartPoint.P1.X + ChartPoint.P2.X) / 2
                                                Dim y3 As Double = (ChartPoint.P1.Y + ChartPoint.P2.Y) / 2
                                                Dim LabelPos As PointF = ChartUtilities2.Chart.LabelAnchorPoint(r, x3, y3, LabelAnchor)
                                                Chart.DrawTextPosition(ChartPoint.Label, LabelPos.X, LabelPos.Y, LabelOffset * Chart.YImageScale, LabelAngle, LabelPosition, LabelFont, LabelForeColor)
                                            Next
                                        Else
                                            ' Other types label each stored point at P1. Line
                                            ' stores one point per change of label, so each run of
                                            ' equal labels is drawn once.
                                            For Each ChartPoint In .ChartPoints
                                                Dim LabelPos As PointF = ChartUtilities2.Chart.LabelAnchorPoint(r, ChartPoint.P1.X, ChartPoint.P1.Y, LabelAnchor)
                                                Chart.DrawTextPosition(ChartPoint.Label, LabelPos.X, LabelPos.Y, LabelOffset * Chart.YImageScale, LabelAngle, LabelPosition, LabelFont, LabelForeColor)
                                            Next
                                        End If
                                    End If
                                End If

                                'Draw anything that is not graphed when all data points are shown. For example normal distribution, uniform distribution, max increment
                                'Draw the Normal Distribution of the values.
                                If NormalDistribution And .np > 1 Then
                                    Dim mean As Double
                                    Dim stdev As Double
                                    Dim minimum As Double
                                    Dim maximum As Double
                                    Dim YMin As Double
                                    Dim YMax As Double
                                    Lines.MeanAll(.vda, mean, minimum, maximum)
                                    Lines.StDevAll(.vda, stdev)
                                    If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                        YMin = YAxis.MinValue
                                        YMax = YAxis.MaxValue
                                        ' The axis range is sampled at 501 evenly spaced values,
                                        ' both ends included; a Y axis from 0 to 100 gives a step
                                        ' of 0.2.
                                        Dim i2 As Double = (YMax - YMin) / 500
                                        ' factor makes the density at the mean reach the full
                                        ' width of r, so the bell's peak touches the far edge and
                                        ' every other density scales in proportion.
                                        Dim factor As Double = r.Width / ProbabilityDensity(mean, stdev, mean)
                                        Dim DistributionBellLine(500) As PointF
                                        For i = 0 To 500
                                            Dim y2 As Double = YMin + i2 * i
                                            ' Each sample's density times factor sets its distance
                                            ' from the left edge, and its value sets the vertical
                                            ' position, so the bell opens to the right.
                                            DistributionBellLine(i).X = r.Left + ProbabilityDensity(mean, stdev, y2) * factor
                                            DistributionBellLine(i).Y = YAxis.ScaleValue(y2)
                                        Next
                                        ' The curve is drawn in Crimson at XImageScale width; the
                                        ' bracket lines at mean ± stdev use half that width.
                                        Dim LinePen2 As Pen = New Pen(Color.Crimson, CSng(Chart.XImageScale))
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionBellLine, Color.Crimson, Chart.XImageScale)
                                        Else
                                            g.DrawLines(LinePen2, DistributionBellLine)
                                        End If

                                        LinePen2 = New Pen(Color.Crimson, CSng(Chart.XImageScale / 2))

                                        Dim DistributionLine(1) As PointF
                                        'Draw the upper distribution bracket line (ub).
                                        DistributionLine(0).X = r.Left
                                        DistributionLine(0).Y = YAxis.ScaleValue(mean - stdev)
                                        ' Each bracket runs from the edge of r out to the curve at
                                        ' mean − stdev or mean + stdev, marking one standard
                                        ' deviation on each side.
                                        DistributionLine(1).X = r.Left + ProbabilityDensity(mean, stdev, mean - stdev) * factor
                                        DistributionLine(1).Y = DistributionLine(0).Y
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionLine, Color.Crimson, Chart.XImageScale / 2)
                                        Else
                                            g.DrawLines(LinePen2, DistributionLine)
                                        End If

                                        'Draw the lower distribution bracket line (lb).
                                        DistributionLine(0).X = r.Left
                                        DistributionLine(0).Y = YAxis.ScaleValue(mean + stdev)
                                        DistributionLine(1).X = r.Left + ProbabilityDensity(mean, stdev, mean + stdev) * factor
                                        DistributionLine(1).Y = DistributionLine(0).Y
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionLine, Color.Crimson, Chart.XImageScale / 2)
                                        Else
                                            g.DrawLines(LinePen2, DistributionLine)
                                        End If
                                    Else
                                        Dim XMin As Double = XAxis.MinValue
                                        Dim XMax As Double = XAxis.MaxValue
                                        Dim i2 As Double = (XMax - XMin) / 500
                                        ' In this direction the bell rises from the bottom edge,
                                        ' and the density at the mean reaches r.Top.
                                        Dim factor As Double = r.Height / ProbabilityDensity(mean, stdev, mean)
                                        Dim DistributionBellLine(500) As PointF
                                        For i = 0 To 500
                                            Dim x2 As Double = XMin + i2 * i
                                            DistributionBellLine(i).X = XAxis.ScaleValue(x2)
                                            DistributionBellLine(i).Y = CSng(r.Bottom - ProbabilityDensity(mean, stdev, x2) * factor)
                                        Next
                                        Dim LinePen2 As Pen = New Pen(Color.Crimson, CSng(Chart.XImageScale))
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionBellLine, Color.Crimson, Chart.XImageScale)
                                        Else
                                            g.DrawLines(LinePen2, DistributionBellLine)
                                        End If

                                        LinePen2 = New Pen(Color.Crimson, CSng(Chart.XImageScale / 2))

                                        Dim DistributionLine(1) As PointF
                                        'Draw the left distribution bracket line (ub).
                                        DistributionLine(0).X = XAxis.ScaleValue(mean - stdev)
                                        DistributionLine(0).Y = r.Bottom
                                        DistributionLine(1).X = DistributionLine(0).X
                                        DistributionLine(1).Y = CSng(r.Bottom - ProbabilityDensity(mean, stdev, mean - stdev) * factor)
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionLine, Color.Crimson, Chart.XImageScale / 2)
                                        Else
                                            g.DrawLines(LinePen2, DistributionLine)
                                        End If

                                        'Draw the right distribution bracket line (lb).
                                        DistributionLine(0).X = XAxis.ScaleValue(mean + stdev)
                                        DistributionLine(0).Y = r.Bottom
                                        DistributionLine(1).X = DistributionLine(0).X
                                        DistributionLine(1).Y = CSng(r.Bottom - ProbabilityDensity(mean, stdev, mean + stdev) * factor)
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(DistributionLine, Color.Crimson, Chart.XImageScale / 2)
                                        Else
                                            g.DrawLines(LinePen2, DistributionLine)
                                        End If
                                    End If
                                End If

                                'Draw Upper and Lower limit lines (current, max, min from qc data)
                                If Chart.DisplayLimits And ChartArea.DisplayLimits And DisplayLimits Then
                                    Dim VerticalLine2(1) As PointF
                                    Dim LastLowerLimit As New PointF
                                    LastLowerLimit.X = 0
                                    LastLowerLimit.Y = 900000  'Make this so that the first time it is not equal to zero.
                                    Dim LastUpperLimit As New PointF
                                    LastUpperLimit.X = 0
                                    LastUpperLimit.Y = -900000
                                    ' Label counters for stacking. When a limit lands on the same
                                    ' screen Y as the previous one of its kind, the counter grows,
                                    ' and each later label moves 3·YImageScale further away. Two
                                    ' lower limits at the same value therefore put their labels 0
                                    ' and 3·YImageScale below the line. The counters are not reset
                                    ' between limits.
                                    Dim LabelCountLower As Integer = 0
                                    Dim LabelCountUpper As Integer = 0
                                    For Each ChartLimit In .ChartLimits.OrderBy(Function(cl) cl.Sequence)
                                        If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                            For i = 0 To ChartLimit.LimitCount - 1
                                                'Draw the Lower Limit
                                                If ChartLimit.Active AndAlso ChartLimit.DisplayLowerLimit AndAlso Not IsNothing(ChartLimit.LowerLimitValue(i)) AndAlso Not IsDBNull(ChartLimit.LowerLimitValue(i)) Then
                                                    ' In X direction each limit is a horizontal line
                                                    ' spanning the X axis from MinValue to MaxValue at
                                                    ' the limit value.
                                                    Dim daX1 As Double = XAxis.MinValue
                                                    Dim daY1 As Double = ChartLimit.LowerLimitValue(i)
                                                    Dim daX2 As Double = XAxis.MaxValue
                                                    Dim daY2 As Double = ChartLimit.LowerLimitValue(i)
                                                    VerticalLine2(0).X = XAxis.ScaleValue(daX1)
                                                    VerticalLine2(0).Y = YAxis.ScaleValue(daY1)
                                                    VerticalLine2(1).X = XAxis.ScaleValue(daX2)
                                                    VerticalLine2(1).Y = YAxis.ScaleValue(daY2)

                                                    Dim LinePen2 As Pen = New Pen(ChartLimit.LowerLimitLineColor, CSng(ChartLimit.LowerLimitLineWidth * Chart.XImageScale))
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Chart.DrawPath(VerticalLine2, ChartLimit.LowerLimitLineColor, ChartLimit.LowerLimitLineWidth)
                                                    Else
                                                        g.DrawLines(LinePen2, VerticalLine2)
                                                    End If
                                                    ' The test compares the screen Y of this line with
                                                    ' the previous lower limit's, so only limits at the
                                                    ' same screen position stack.
                                                    If VerticalLine2(0).Y = LastLowerLimit.Y Then
                                                        LabelCountLower = LabelCountLower + 1
                                                    End If
                                                    LastLowerLimit = VerticalLine2(0)
                                                    ' Lower labels use Position.TopLeft and move
                                                    ' downward with their counter; upper labels use
                                                    ' BottomLeft and move upward with theirs.
                                                    Chart.DrawTextPosition(ChartLimit.LowerLimitLabel(i), VerticalLine2(0).X, VerticalLine2(0).Y + LabelCountLower * 3 * Chart.YImageScale, (0.5 * Chart.YImageScale), 0, ChartUtilities2.Chart.Position.TopLeft, ChartLimit.LowerLimitLabelFont, ChartLimit.LowerLimitLabelForeColor)

                                                    'Draw the point markers for the labels.
                                                    Dim Marker As String = ChartLimit.LowerLimitMarker
                                                    ' "Auto" resolves to the marker of the current list,
                                                    ' so the flagged points match the list's own
                                                    ' markers.
                                                    If Marker = "Auto" Then
                                                        Marker = PrevPointMarker
                                                    End If
                                                    If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                                        For y = 0 To ChartPointList.np - 1
                                                            ' Stored points at or below the lower limit get the
                                                            ' limit marker unless their attribute is ">". Upper
                                                            ' limits mirror this with >= and "<".
                                                            If ChartPointList.vda(y) <= ChartLimit.LowerLimitValue(i) And ChartPointList.vca(y) <> ">" Then
                                                                Dim xy As PointF
                                                                Dim m As MarkerUtilities.Marker
                                                                xy.X = XAxis.ScaleValue(ChartPointList.vpa(y))
                                                                xy.Y = YAxis.ScaleValue(ChartPointList.vda(y))
                                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                                    m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, ChartLimit.LowerLimitPointColor, ChartLimit.LowerLimitPointSize, ChartLimit.LowerLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                Else
                                                                    m = New MarkerUtilities.Marker(g, xy, Marker, ChartLimit.LowerLimitPointColor, ChartLimit.LowerLimitPointSize, ChartLimit.LowerLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                End If
                                                            End If
                                                        Next
                                                    End If

                                                End If

                                                'Draw the Upper Limit
                                                If ChartLimit.Active AndAlso ChartLimit.DisplayUpperLimit AndAlso Not IsNothing(ChartLimit.UpperLimitValue(i)) AndAlso Not IsDBNull(ChartLimit.UpperLimitValue(i)) Then
                                                    Dim daX1 As Double = XAxis.MinValue
                                                    Dim daY1 As Double = ChartLimit.UpperLimitValue(i)
                                                    Dim daX2 As Double = XAxis.MaxValue
                                                    Dim daY2 As Double = ChartLimit.UpperLimitValue(i)
                                                    VerticalLine2(0).X = XAxis.ScaleValue(daX1)
                                                    VerticalLine2(0).Y = YAxis.ScaleValue(daY1)
                                                    VerticalLine2(1).X = XAxis.ScaleValue(daX2)
                                                    VerticalLine2(1).Y = YAxis.ScaleValue(daY2)

                                                    Dim LinePen2 As Pen = New Pen(ChartLimit.UpperLimitLineColor, CSng(ChartLimit.UpperLimitLineWidth * Chart.XImageScale))
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Chart.DrawPath(VerticalLine2, ChartLimit.UpperLimitLineColor, ChartLimit.UpperLimitLineWidth * Chart.XImageScale)
                                                    Else
                                                        g.DrawLines(LinePen2, VerticalLine2)
                                                    End If
                                                    If VerticalLine2(0).Y = LastUpperLimit.Y Then
                                                        LabelCountUpper = LabelCountUpper + 1
                                                    End If
                                                    LastUpperLimit = VerticalLine2(0)
                                                    Chart.DrawTextPosition(ChartLimit.UpperLimitLabel(i), VerticalLine2(0).X, VerticalLine2(0).Y - LabelCountUpper * 3 * Chart.YImageScale, (0.5 * Chart.YImageScale), 0, ChartUtilities2.Chart.Position.BottomLeft, ChartLimit.UpperLimitLabelFont, ChartLimit.UpperLimitLabelForeColor)

                                                    'Draw the point markers for the labels.
                                                    Dim Marker As String = ChartLimit.UpperLimitMarker
                                                    If Marker = "Auto" Then
                                                        Marker = PrevPointMarker
                                                    End If
                                                    If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                                        For y = 0 To ChartPointList.np - 1
                                                            If ChartPointList.vda(y) >= ChartLimit.UpperLimitValue(i) And ChartPointList.vca(y) <> "<" Then
                                                                Dim xy As PointF
                                                                Dim m As MarkerUtilities.Marker
                                                                xy.X = XAxis.ScaleValue(ChartPointList.vpa(y))
                                                                xy.Y = YAxis.ScaleValue(ChartPointList.vda(y))
                                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                                    m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, ChartLimit.UpperLimitPointColor, ChartLimit.UpperLimitPointSize, ChartLimit.UpperLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                Else
                                                                    m = New MarkerUtilities.Marker(g, xy, Marker, ChartLimit.UpperLimitPointColor, ChartLimit.UpperLimitPointSize, ChartLimit.UpperLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                End If
                                                            End If
                                                        Next
                                                    End If

                                                End If
                                            Next
                                        Else
                                            ' In Y direction each limit is a vertical line across
                                            ' the Y axis range. Its label is rotated 90 degrees at
                                            ' the line start and is not stacked.
                                            For i = 0 To ChartLimit.LimitCount - 1
                                                'Draw the Lower Limit
                                                If ChartLimit.Active AndAlso ChartLimit.DisplayLowerLimit AndAlso Not IsNothing(ChartLimit.LowerLimitValue(i)) AndAlso Not IsDBNull(ChartLimit.LowerLimitValue(i)) Then
                                                    Dim daX1 As Double = ChartLimit.LowerLimitValue(i)
                                                    Dim daY1 As Double = YAxis.MinValue
                                                    Dim daX2 As Double = ChartLimit.LowerLimitValue(i)
                                                    Dim daY2 As Double = YAxis.MaxValue
                                                    VerticalLine2(0).X = XAxis.ScaleValue(daX1)
                                                    VerticalLine2(0).Y = YAxis.ScaleValue(daY1)
                                                    VerticalLine2(1).X = XAxis.ScaleValue(daX2)
                                                    VerticalLine2(1).Y = YAxis.ScaleValue(daY2)

                                                    ' In this direction the label is drawn before its
                                                    ' line, so the line is painted on top of it.
                                                    Chart.DrawTextPosition(ChartLimit.LowerLimitLabel(i), VerticalLine2(0).X, VerticalLine2(0).Y, (0.5 * Chart.YImageScale), 90, ChartUtilities2.Chart.Position.BottomLeft, ChartLimit.LowerLimitLabelFont, ChartLimit.LowerLimitLabelForeColor)

                                                    Dim LinePen2 As Pen = New Pen(ChartLimit.LowerLimitLineColor, CSng(ChartLimit.LowerLimitLineWidth * Chart.XImageScale))
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Chart.DrawPath(VerticalLine2, ChartLimit.LowerLimitLineColor, CSng(ChartLimit.LowerLimitLineWidth * Chart.XImageScale))
                                                    Else
                                                        g.DrawLines(LinePen2, VerticalLine2)
                                                    End If

                                                    'Draw the Point markers along the limit line
                                                    Dim Marker As String = ChartLimit.LowerLimitMarker
                                                    If Marker = "Auto" Then
                                                        Marker = PrevPointMarker
                                                    End If
                                                    If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                                        For y = 0 To ChartPointList.np - 1
                                                            If ChartPointList.vda(y) <= ChartLimit.LowerLimitValue(i) And ChartPointList.vca(y) <> ">" Then
                                                                Dim xy As PointF
                                                                Dim m As MarkerUtilities.Marker
                                                                ' In this direction the stored values plot with the
                                                                ' dependent value on X and the primary value on Y.
                                                                xy.X = XAxis.ScaleValue(ChartPointList.vda(y))
                                                                xy.Y = YAxis.ScaleValue(ChartPointList.vpa(y))
                                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                                    m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, ChartLimit.LowerLimitPointColor, ChartLimit.LowerLimitPointSize, ChartLimit.LowerLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                Else
                                                                    m = New MarkerUtilities.Marker(g, xy, Marker, ChartLimit.LowerLimitPointColor, ChartLimit.LowerLimitPointSize, ChartLimit.LowerLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If

                                                'Draw the Upper Limit
                                                If ChartLimit.Active AndAlso ChartLimit.DisplayUpperLimit AndAlso Not IsNothing(ChartLimit.UpperLimitValue(i)) AndAlso Not IsDBNull(ChartLimit.UpperLimitValue(i)) Then
                                                    Dim daX1 As Double = ChartLimit.UpperLimitValue(i)
                                                    Dim daY1 As Double = YAxis.MinValue
                                                    Dim daX2 As Double = ChartLimit.UpperLimitValue(i)
                                                    Dim daY2 As Double = YAxis.MaxValue
                                                    VerticalLine2(0).X = XAxis.ScaleValue(daX1)
                                                    VerticalLine2(0).Y = YAxis.ScaleValue(daY1)
                                                    VerticalLine2(1).X = XAxis.ScaleValue(daX2)
                                                    VerticalLine2(1).Y = YAxis.ScaleValue(daY2)

                                                    Chart.DrawTextPosition(ChartLimit.UpperLimitLabel(i), VerticalLine2(0).X, VerticalLine2(0).Y, (0.5 * Chart.YImageScale), 90, ChartUtilities2.Chart.Position.BottomLeft, ChartLimit.UpperLimitLabelFont, ChartLimit.UpperLimitLabelForeColor)
                                                    If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                        Chart.DrawPath(VerticalLine2, ChartLimit.UpperLimitLineColor, ChartLimit.UpperLimitLineWidth)
                                                    Else
                                                        Dim LinePen2 As Pen = New Pen(ChartLimit.UpperLimitLineColor, CSng(ChartLimit.UpperLimitLineWidth * Chart.XImageScale))
                                                        g.DrawLines(LinePen2, VerticalLine2)
                                                    End If

                                                    'Draw the Point markers along the limit line
                                                    Dim Marker As String = ChartLimit.UpperLimitMarker
                                                    If Marker = "Auto" Then
                                                        Marker = PrevPointMarker
                                                    End If
                                                    If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                                        For y = 0 To ChartPointList.np - 1
                                                            If ChartPointList.vda(y) >= ChartLimit.UpperLimitValue(i) And ChartPointList.vca(y) <> "<" Then
                                                                Dim xy As PointF
                                                                Dim m As MarkerUtilities.Marker
                                                                xy.X = XAxis.ScaleValue(ChartPointList.vda(y))
                                                                xy.Y = YAxis.ScaleValue(ChartPointList.vpa(y))
                                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                                    m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, ChartLimit.UpperLimitPointColor, ChartLimit.UpperLimitPointSize, ChartLimit.UpperLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                Else
                                                                    m = New MarkerUtilities.Marker(g, xy, Marker, ChartLimit.UpperLimitPointColor, ChartLimit.UpperLimitPointSize, ChartLimit.UpperLimitPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                            Next
                                        End If

                                    Next
                                End If

                                ' Moving average. BCURMAVG receives the stored arrays with np,
                                ' MovingAveragePoints and MovingAverageFactor, and the drawing
                                ' below then reads vma, vsa and vaa. The curve joins the primary
                                ' value with vma for each stored entry.
                                If MovingAverage And .np > 1 Then
                                    BCURMAVG(.vpa, .vda, .vaa, .np, .vma, .vsa, MovingAveragePoints, MovingAverageFactor)
                                    Dim LinePen2 As Pen = New Pen(MovingAverageLineColor, CSng(MovingAverageLineWidth * Chart.XImageScale))
                                    Dim LinePen3 As Pen = New Pen(MovingAverageLineColor, CSng(MovingAverageLineWidth * Chart.XImageScale / 2))
                                    'Add the moving average based on the current legend.
                                    If DisplayLegendB Then
                                        Dim LegendItem2 As New LegendUtilities.LegendItem
                                        ' The extra legend line starts from a copy of the list's
                                        ' item, then gets its own text, line color, width and a
                                        ' line swatch.
                                        LegendItem2 = LegendItem.Copy
                                        LegendItem2.Text = nz(MovingAverageTitle, Series + " - Moving Average")
                                        LegendItem2.LineColor = MovingAverageLineColor
                                        LegendItem2.LineWidth = MovingAverageLineWidth
                                        LegendItem2.ShapeType = LegendUtilities.Legend.ShapeType.Line
                                        Legend.LegendItems.Add(LegendItem2)
                                    End If

                                    ' One buffer of np points is reused for the curve and both
                                    ' band lines, so each is drawn before the buffer is refilled.
                                    Dim VerticalLine2(.np - 1) As PointF
                                    If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                        For i = 0 To .np - 1
                                            VerticalLine2(i).X = XAxis.ScaleValue(.vpa(i))
                                            VerticalLine2(i).Y = YAxis.ScaleValue(.vma(i))
                                        Next
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth)
                                        Else
                                            g.DrawLines(LinePen2, VerticalLine2)
                                        End If

                                        ' With a positive factor, the band lines sit at vma ±
                                        ' factor·vsa: a factor of 2 with vma 10 and vsa 1.5 puts
                                        ' them at 7 and 13. They are drawn only with
                                        ' MovingAverageDisplayLines.
                                        If MovingAverageFactor > 0 Then
                                            If MovingAverageDisplayLines Then
                                                For i = 0 To .np - 1
                                                    VerticalLine2(i).X = XAxis.ScaleValue(.vpa(i))
                                                    VerticalLine2(i).Y = YAxis.ScaleValue(.vma(i) - MovingAverageFactor * .vsa(i))
                                                Next
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth / 2)
                                                Else
                                                    g.DrawLines(LinePen3, VerticalLine2)
                                                End If
                                                For i = 0 To .np - 1
                                                    VerticalLine2(i).X = XAxis.ScaleValue(.vpa(i))
                                                    VerticalLine2(i).Y = YAxis.ScaleValue(.vma(i) + MovingAverageFactor * .vsa(i))
                                                Next
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth / 2)
                                                Else
                                                    g.DrawLines(LinePen3, VerticalLine2)
                                                End If
                                            End If

                                            'Draw the markers for all of the moving average data.
                                            Dim Marker As String = MovingAverageMarker
                                            If Marker = "Auto" Then
                                                Marker = PrevPointMarker
                                            End If
                                            ' Markers go only on entries whose vaa is False after
                                            ' BCURMAVG, since every stored entry started out True.
                                            If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                                For i = 0 To .np - 1
                                                    If Not .vaa(i) Then
                                                        Dim xy As PointF
                                                        Dim m As MarkerUtilities.Marker
                                                        xy.X = XAxis.ScaleValue(.vpa(i))
                                                        xy.Y = YAxis.ScaleValue(.vda(i))
                                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                            m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, MovingAveragePointColor, MovingAveragePointSize, MovingAverageFillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        Else
                                                            m = New MarkerUtilities.Marker(g, xy, Marker, MovingAveragePointColor, MovingAveragePointSize, MovingAverageFillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Else
                                        ' In Y direction the same curve and bands are drawn with
                                        ' the average on X and the primary value on Y.
                                        For i = 0 To .np - 1
                                            VerticalLine2(i).X = XAxis.ScaleValue(.vma(i))
                                            VerticalLine2(i).Y = YAxis.ScaleValue(.vpa(i))
                                        Next
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth)
                                        Else
                                            g.DrawLines(LinePen2, VerticalLine2)
                                        End If

                                        If MovingAverageFactor > 0 Then
                                            If MovingAverageDisplayLines Then
                                                For i = 0 To .np - 1
                                                    VerticalLine2(i).X = XAxis.ScaleValue(.vma(i) - MovingAverageFactor * .vsa(i))
                                                    VerticalLine2(i).Y = YAxis.ScaleValue(.vpa(i))
                                                Next
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth / 2)
                                                Else
                                                    g.DrawLines(LinePen3, VerticalLine2)
                                                End If
                                                For i = 0 To .np - 1
                                                    VerticalLine2(i).X = XAxis.ScaleValue(.vma(i) + MovingAverageFactor * .vsa(i))
                                                    VerticalLine2(i).Y = YAxis.ScaleValue(.vpa(i))
                                                Next
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    Chart.DrawPath(VerticalLine2, MovingAverageLineColor, MovingAverageLineWidth / 2)
                                                Else
                                                    g.DrawLines(LinePen3, VerticalLine2)
                                                End If
                                            End If

                                            Dim Marker As String = MovingAverageMarker
                                            If Marker = "Auto" Then
                                                Marker = PrevPointMarker
                                            End If
                                            If Marker <> "None" Then
                                                'Draw the markers for all of the moving average data.
                                                For i = 0 To .np - 1
                                                    If Not .vaa(i) Then
                                                        Dim xy As PointF
                                                        Dim m As MarkerUtilities.Marker
                                                        xy.X = XAxis.ScaleValue(.vda(i))
                                                        xy.Y = YAxis.ScaleValue(.vpa(i))
                                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                            m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, MovingAveragePointColor, MovingAveragePointSize, MovingAverageFillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        Else
                                                            m = New MarkerUtilities.Marker(g, xy, Marker, MovingAveragePointColor, MovingAveragePointSize, MovingAverageFillColor, EnableOutline, OutlineColor, OutlineWidth)
                                                        End If
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If


                                Else
                                    ' Without a moving average, every stored entry is marked True,
                                    ' so the jump check and the regression below start from all
                                    ' entries.
                                    For i = 0 To .np - 1
                                        .vaa(i) = True
                                    Next
                                End If

                                If MaxIncrement Then
                                    'Check for large jumps in the data that are larger than the maximum increment value.
                                    'This is a special function used when reviewing data in the field so that out of tolerance
                                    'changes will be detected and included in a report.
                                    Dim Marker As String = MaxIncrementMarker
                                    If Marker = "Auto" Then
                                        Marker = PrevPointMarker
                                    End If
                                    If Marker <> "None" And Chart.DisplayData And ChartArea.DisplayData And DisplayData Then
                                        ' Jumps are measured between consecutive stored dependent
                                        ' values, starting at the second. With MaxIncrementValue 5
                                        ' and values 10, 12, 20, only the third is flagged.
                                        ' Flagged entries get vaa False and the others True, while
                                        ' entry 0 keeps its earlier flag.
                                        For i = 1 To .np - 1
                                            If Abs(.vda(i) - .vda(i - 1)) > MaxIncrementValue Then
                                                Dim xy As PointF
                                                Dim m As MarkerUtilities.Marker
                                                If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                                    xy.X = XAxis.ScaleValue(.vpa(i))
                                                    xy.Y = YAxis.ScaleValue(.vda(i))
                                                Else
                                                    xy.X = XAxis.ScaleValue(.vda(i))
                                                    xy.Y = YAxis.ScaleValue(.vpa(i))
                                                End If
                                                If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                                    m = New MarkerUtilities.Marker(PDFEditor, xy, Marker, MaxIncrementPointColor, MaxIncrementPointSize, MaxIncrementPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                Else
                                                    m = New MarkerUtilities.Marker(g, xy, Marker, MaxIncrementPointColor, MaxIncrementPointSize, MaxIncrementPointColor, EnableOutline, OutlineColor, OutlineWidth)
                                                End If
                                                ' The flags written here override those left by
                                                ' BCURMAVG, and they are what Lines.BCURLREG
                                                ' receives below.
                                                .vaa(i) = False
                                            Else
                                                .vaa(i) = True
                                            End If
                                        Next
                                    End If
                                End If

                                ' The regression passes the stored primary and dependent values
                                ' with their vaa flags to Lines.BCURLREG. It then draws y = x·m +
                                ' b in X direction, or x = y·m + b when the primary axis is Y.
                                If Regression And .np > 1 Then
                                    Dim LinePen12 As Pen = New Pen(RegressionLineColor, CSng(RegressionLineWidth * Chart.XImageScale))
                                    If DisplayLegendB Then
                                        Dim LegendItem12 As New LegendUtilities.LegendItem
                                        LegendItem12 = LegendItem.Copy
                                        LegendItem12.Text = nz(RegressionLineTitle, Series + " - Regression Line")
                                        LegendItem12.LineColor = RegressionLineColor
                                        LegendItem12.LineWidth = RegressionLineWidth
                                        LegendItem12.ShapeType = LegendUtilities.Legend.ShapeType.Line
                                        Legend.LegendItems.Add(LegendItem12)
                                    End If
                                    Dim m As Double
                                    Dim b As Double
                                    Dim r2 As Double
                                    ' m and b are used below as slope and intercept, and r2 feeds
                                    ' the label.
                                    Lines.BCURLREG(.vpa, .vda, .vaa, .np, m, b, r2)
                                    Dim RegressionLine() As PointF = Nothing
                                    Dim x5 As Single
                                    Dim y5 As Single
                                    If ChartArea.PrimaryAxisDirection = Chart.AxisDirection.X Then
                                        ' A logarithmic axis samples the line every
                                        ' MinorGridInterval from MinValue while below MaxValue, so
                                        ' the straight relation bends correctly on screen. A zero
                                        ' interval would never advance x5, and an empty range
                                        ' leaves RegressionLine Nothing.
                                        If XAxis.IsLogarithmic Or YAxis.IsLogarithmic Then
                                            Dim i4 As Integer = 0
                                            'Calculate for many points in order to have a nice smooth line when the data is in logarithmic scale.
                                            x5 = XAxis.MinValue
                                            Do While x5 < XAxis.MaxValue
                                                ReDim Preserve RegressionLine(i4)
                                                y5 = x5 * m + b
                                                RegressionLine(i4).X = XAxis.ScaleValue(x5)
                                                RegressionLine(i4).Y = YAxis.ScaleValue(y5)
                                                ' x5 and y5 are Single, so the sampled values carry
                                                ' single precision.
                                                x5 = x5 + XAxis.MinorGridInterval
                                                i4 = i4 + 1
                                            Loop
                                        Else
                                            'Optimize when both axis are in linear scale. Only 2 calculations will be needed.
                                            Dim x7 As Double = XAxis.MinValue
                                            ' With linear axes two endpoints suffice: m = 2, b = 1
                                            ' and an X axis from 0 to 10 give (0,1) and (10,21).
                                            Dim y7 As Double = XAxis.MinValue * m + b
                                            Dim x8 As Double = XAxis.MaxValue
                                            Dim y8 As Double = XAxis.MaxValue * m + b
                                            'Calculate for 2 points since only a line is needed
                                            ReDim RegressionLine(1)
                                            RegressionLine(0).X = XAxis.ScaleValue(x7)
                                            RegressionLine(0).Y = YAxis.ScaleValue(y7)
                                            RegressionLine(1).X = XAxis.ScaleValue(x8)
                                            RegressionLine(1).Y = YAxis.ScaleValue(y8)
                                        End If
                                    Else
                                        If XAxis.IsLogarithmic Or YAxis.IsLogarithmic Then
                                            Dim i4 As Integer = 0
                                            y5 = YAxis.MinValue
                                            Do While y5 < YAxis.MaxValue
                                                ReDim Preserve RegressionLine(i4)
                                                x5 = y5 * m + b
                                                RegressionLine(i4).X = XAxis.ScaleValue(x5)
                                                RegressionLine(i4).Y = YAxis.ScaleValue(y5)
                                                y5 = y5 + YAxis.MinorGridInterval
                                                i4 = i4 + 1
                                            Loop
                                        Else
                                            'Optimize for linear axis since only 2 points are needed
                                            Dim x7 As Double = YAxis.MinValue * m + b
                                            Dim y7 As Double = YAxis.MinValue
                                            Dim x8 As Double = YAxis.MaxValue * m + b
                                            Dim y8 As Double = YAxis.MaxValue
                                            'Calculate for 2 points since only a line is needed
                                            ReDim RegressionLine(1)
                                            RegressionLine(0).X = XAxis.ScaleValue(x7)
                                            RegressionLine(0).Y = YAxis.ScaleValue(y7)
                                            RegressionLine(1).X = XAxis.ScaleValue(x8)
                                            RegressionLine(1).Y = YAxis.ScaleValue(y8)
                                        End If
                                    End If
                                    ' RegressionLine stays Nothing when the sampling loop never
                                    ' ran, and then neither the line nor the label is drawn.
                                    If Not IsNothing(RegressionLine) Then
                                        If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                                            Chart.DrawPath(RegressionLine, RegressionLineColor, RegressionLineWidth)
                                        Else
                                            g.DrawLines(LinePen12, RegressionLine)
                                        End If
                                        ' The label shows r2 squared with up to two decimals, at
                                        ' the first and second points of the line; r2 = 0.9 prints
                                        ' "R²=0.81".
                                        Chart.DrawTextPosition("R²=" & Format(r2 * r2, "0.0#"), RegressionLine(0).X, RegressionLine(0).Y, (0.5 * Chart.YImageScale), 0, ChartUtilities2.Chart.Position.BottomLeft, LabelFont, RegressionLineColor)
                                        Chart.DrawTextPosition("R²=" & Format(r2 * r2, "0.0#"), RegressionLine(1).X, RegressionLine(1).Y, (0.5 * Chart.YImageScale), 0, ChartUtilities2.Chart.Position.BottomRight, LabelFont, RegressionLineColor)
                                    End If
                                End If
                            End If
                        End With
                    Next

                    ' With both legend levels shown, a SeriesEnd item closes each group's block.
                    If DisplayLegendA And DisplayLegendB Then
                        Dim LegendItem = New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.SeriesEnd)
                        Legend.LegendItems.Add(LegendItem)
                    End If

                    ' With ColorByBreakA, the next group starts one palette item later.
                    If ColorByBreakA Then
                        StartSeriesNo = StartSeriesNo + 1
                    End If

                Next

                'Show the Categories and assoicated markers.
                If DisplayCategoryLegend AndAlso CategoryActive Then
                    If DisplayLegendA Or DisplayLegendB Then
                        Dim LegendItem = New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.SeriesEnd)
                        Legend.LegendItems.Add(LegendItem)
                    End If
                    'Add the category legend title.
                    Dim LegendItem2 As LegendUtilities.LegendItem
                    LegendItem2 = New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.TextTitle)
                    LegendItem2.Text = CategoryTitle
                    LegendItem2.TextFont = CategoryTitleFont
                    LegendItem2.TextForeColor = CategoryTitleForeColor
                    Legend.LegendItems.Add(LegendItem2)

                    For Each CurrentCategory In ChartCategories.OrderBy(Function(ChartCategory) ChartCategory.Sequence).ThenBy(Function(ChartCategory) ChartCategory.Category)
                        If CurrentCategory.Active And CurrentCategory.Visible Then
                            LegendItem2 = New LegendUtilities.LegendItem(Legend)
                            LegendItem2.Text = nz(CurrentCategory.Description, CurrentCategory.Category)
                            LegendItem2.TextFont = CategoryLegendFont
                            LegendItem2.TextForeColor = CategoryLegendForeColor
                            ' Automatic categories show a Shape swatch and configured ones a
                            ' Scatter swatch; each style value is paired with the series value
                            ' through nz.
                            If CategoryType = Chart.ChartCategoryTypeDef.Automatic Then
                                LegendItem2.ShapeType = LegendUtilities.Legend.ShapeType.Shape
                            Else
                                LegendItem2.ShapeType = LegendUtilities.Legend.ShapeType.Scatter
                            End If
                            LegendItem2.Marker = nz(CurrentCategory.Marker, Marker)
                            LegendItem2.PointColor = nz(CurrentCategory.PointColor, PointColor, Color.Empty)
                            LegendItem2.PointSize = nz(CurrentCategory.PointSize, PointSize, 0)
                            LegendItem2.LineColor = nz(CurrentCategory.LineColor, LineColor, Color.Empty)
                            LegendItem2.LineWidth = nz(CurrentCategory.LineWidth, LineWidth, 0)
                            LegendItem2.FillColor = nz(CurrentCategory.FillColor, FillColor, Color.Empty)
                            LegendItem2.EnableOutline = CurrentCategory.EnableOutline
                            LegendItem2.OutlineColor = nz(CurrentCategory.OutlineColor, OutlineColor, Color.Empty)
                            LegendItem2.OutlineWidth = nz(CurrentCategory.OutlineWidth, OutlineWidth, 0)
                            Legend.LegendItems.Add(LegendItem2)
                        End If
                    Next

                    LegendItem2 = New LegendUtilities.LegendItem(Legend, LegendUtilities.Legend.LegendItemType.SeriesEnd)
                    Legend.LegendItems.Add(LegendItem2)

                End If

            End If


            ' The clip set at the start is released the same way it was applied.
            If Chart.DrawMode = ChartUtilities2.Chart.DrawModeDef.PDF Then
                Chart.PopClip()
            Else
                g.ResetClip()
            End If

            ' The colors saved at the start are put back, undoing the palette and legend
            ' overwrites made while drawing the groups.
            PointColor = PointLineColor
            LineColor = LineLineColor
            FillColor = FillLineColor
            OutlineColor = OutlineLineColor
        Catch ex As Exception
            ' Any exception ends the draw with a message box showing its full text; it is not
            ' rethrown.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
