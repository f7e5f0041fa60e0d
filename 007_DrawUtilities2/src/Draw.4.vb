' Lays out a drawing by working on shared state of Draw: DRawFrame, DRawAreas, the master area
' sDrawArea, Pages, PMin/PMax/DMin/DMax, HScale/VScale and the grid interval settings. It first
' restores the frame and every area from their stored template boundaries, applies anchor rules to
' top-level areas and links each child area to its parent. For the master area it then rounds the
' primary-axis range to whole grid intervals, derives the scale and pushes range, grid and scale
' to the master's children. Next it either fits the frame to whole page widths or heights or
' counts pages, and shifts top-level areas by how far the frame edges moved. Finally it stacks the
' master's children beside it and places children of other parents inside their parent's inner
' rectangle.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DBUtilities
Imports GlobalDefinitionsModule
Imports Utilities
Imports Telerik.Windows.Documents.Fixed
Imports Telerik.Windows.Documents.Core.Model
Imports Telerik.Windows.Documents.Core.Fonts
Imports devDept.Data
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Labels
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Runtime.InteropServices
Imports devDept.Serialization
Imports devDept.CADability
Imports MapUtilities2

Partial Public Class Draw
    ''' <summary>Sets the drawing size.</summary>
	Public Sub Size()
        ' Every step below sits in one Try, so an exception stops the layout where it happened and
        ' leaves the fields updated so far in place.
        Try

            ' width ends up as the length of the master's data along its primary axis in drawing
            ' units, (PMax - PMin) times the scale. measure, page, sWidth and sHeight are scratch
            ' values for page fitting and stacking.
            Dim width, frameWidth, goalScale, xi1, xo1, yi1, yo1, xi2, xo2, yi2, yo2, sWidth, sHeight, measure As Single
            Dim y As Single
            Dim shrinkSpace As Single
            Dim verticalSpaceBefore, verticalSpaceAfter, horizontalSpaceBefore, horizontalSpaceAfter As Single
            ' VB Integers start at 0, so scales (visible appended children), shrinks (children
            ' marked Shrink) and loop_count begin at zero on every call.
            Dim page, scales, shrinks, loop_count As Integer
            Dim widths, heights As Single

            verticalSpaceBefore = 0
            verticalSpaceAfter = 0
            horizontalSpaceBefore = 0
            horizontalSpaceAfter = 0
            shrinkSpace = 0
            widths = 0
            heights = 0

            ' Without a frame there is nothing to size, and Pages keeps whatever value it had
            ' before.
            If IsNothing(DRawFrame) Then Exit Sub

            ' The working frames are rebuilt from the template copies on each call, so repeated
            ' calls do not compound the fit and shift adjustments made further down.
            DRawFrame.OuterFrame = DRawFrame.oFrame.Copy
            DRawFrame.InnerFrame = DRawFrame.iFrame.Copy

            ' Snapshot of the frame coordinates before any fitting. The axis shifting step adds
            ' the difference between the frame's current coordinates and these values to anchored
            ' areas.
            xi1 = DRawFrame.xi1
            xi2 = DRawFrame.xi2
            yi1 = DRawFrame.yi1
            yi2 = DRawFrame.yi2
            xo1 = DRawFrame.xo1
            xo2 = DRawFrame.xo2
            yo1 = DRawFrame.yo1
            yo2 = DRawFrame.yo2

            ' Pages is reset before the early exit, so an empty area list still yields a single
            ' page.
            Pages = 1

            If DRawAreas.Count = 0 Then Exit Sub

            For Each DrawArea In DRawAreas
                ' Pages becomes the highest page number among areas that will be drawn, meaning
                ' areas with data or not set to be skipped when empty. Hidden areas never raise
                ' it.
                If DrawArea.Page > Pages And (DrawArea.HasData Or Not DrawArea.SkipIfNoData) Then
                    Pages = DrawArea.Page
                End If
                ' Each area's working boundaries restart from its templates (oBoundary, iBoundary,
                ' tBoundary), so the anchor offsets below are applied once per call and not on top
                ' of a previous result.
                DrawArea.OuterBoundary = DrawArea.oBoundary.Copy
                DrawArea.InnerBoundary = DrawArea.iBoundary.Copy
                DrawArea.TextBoundary = DrawArea.tBoundary.Copy

                ' Only top-level areas (empty sAreaId) are anchored to the frame here. Child areas
                ' are placed relative to their parent later.
                If DrawArea.sAreaId = Guid.Empty Then
                    ' Left+Right stretches the area with the frame: p2.X becomes the inner frame
                    ' width plus the template p2.X. Example: inner frame 100..600 and template
                    ' p2.X = -20 give p2.X = 480, while p1.X keeps its template value.
                    If DrawArea.Anchor.HasFlag(AnchorStyles.Left) And DrawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                        DrawArea.OuterBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.oBoundary.p2.X
                        DrawArea.InnerBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.iBoundary.p2.X
                        DrawArea.TextBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.tBoundary.p2.X
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Left) Then
                        DrawArea.OuterBoundary.p1.X += DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p1.X += DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p1.X += DrawArea.AnchorPoint.X
                        DrawArea.OuterBoundary.p2.X += DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p2.X += DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p2.X += DrawArea.AnchorPoint.X
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                        DrawArea.OuterBoundary.p1.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.oBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p1.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.iBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p1.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.tBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.OuterBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.oBoundary.p2.X + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.iBoundary.p2.X + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p2.X = DRawFrame.xi2 - DRawFrame.xi1 + DrawArea.tBoundary.p2.X + DrawArea.AnchorPoint.X
                    End If
                    ' The Y rules follow the same pattern. Top+Bottom stretches with the frame
                    ' height, Bottom alone works like Left (offset from the start), and Top alone
                    ' works like Right (measured from the far end of the inner frame).
                    If DrawArea.Anchor.HasFlag(AnchorStyles.Bottom) And DrawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                        DrawArea.OuterBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.oBoundary.p2.Y
                        DrawArea.InnerBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.iBoundary.p2.Y
                        DrawArea.TextBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.tBoundary.p2.Y
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Bottom) Then
                        DrawArea.OuterBoundary.p1.Y += DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p1.Y += DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p1.Y += DrawArea.AnchorPoint.Y
                        DrawArea.OuterBoundary.p2.Y += DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p2.Y += DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p2.Y += DrawArea.AnchorPoint.Y
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                        DrawArea.OuterBoundary.p1.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.oBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p1.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.iBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p1.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.tBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.OuterBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.oBoundary.p2.Y + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.iBoundary.p2.Y + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p2.Y = DRawFrame.yi2 - DRawFrame.yi1 + DrawArea.tBoundary.p2.Y + DrawArea.AnchorPoint.Y
                    End If

                    ' Rebuilds this area's list of children from every area whose sAreaId equals
                    ' its AreaId. An area marked Master becomes sDrawArea only if at least one
                    ' child matches, because the assignment sits inside the match.
                    DrawArea.DrawAreas.Clear()
                    For Each DrawArea2 In DRawAreas
                        If DrawArea.AreaId = DrawArea2.sAreaId Then
                            DrawArea.DrawAreas.Add(DrawArea2)
                            If DrawArea.Master Then
                                sDrawArea = DrawArea
                            End If
                            ' Each child keeps a back-reference to its parent. The final loop of
                            ' this method uses it to position children of areas other than the
                            ' master.
                            DrawArea2.sDrawArea = DrawArea
                        End If
                    Next
                End If
            Next
            ' Axis range, scale, paging and stacking all hang off the master area. Without one,
            ' only the anchoring and the final child placement take effect.
            If Not IsNothing(sDrawArea) Then

                With sDrawArea
                    ' The Vert/Horz grid settings are mapped by orientation. When the primary axis
                    ' runs vertically it gets the vertical intervals and the dependent axes get
                    ' the horizontal ones, and the reverse otherwise. Values of zero or below
                    ' leave the axis's own interval untouched.
                    If .PrimaryAxisDirection = AxisDirection.Vertical Then
                        If VertMajorGridInterval > 0 Then .PrimaryAxis.MajorGrid.Interval = VertMajorGridInterval
                        If VertMinorGridInterval > 0 Then .PrimaryAxis.MinorGrid.Interval = VertMinorGridInterval
                        If VertMajorGridInterval > 0 Then .PrimaryAxis2.MajorGrid.Interval = VertMajorGridInterval
                        If VertMinorGridInterval > 0 Then .PrimaryAxis2.MinorGrid.Interval = VertMinorGridInterval
                        If HorzMajorGridInterval > 0 Then .DependentAxis.MajorGrid.Interval = HorzMajorGridInterval
                        If HorzMinorGridInterval > 0 Then .DependentAxis.MinorGrid.Interval = HorzMinorGridInterval
                        If HorzMajorGridInterval > 0 Then .DependentAxis2.MajorGrid.Interval = HorzMajorGridInterval
                        If HorzMinorGridInterval > 0 Then .DependentAxis2.MinorGrid.Interval = HorzMinorGridInterval
                    Else
                        If HorzMajorGridInterval > 0 Then .PrimaryAxis.MajorGrid.Interval = HorzMajorGridInterval
                        If HorzMinorGridInterval > 0 Then .PrimaryAxis.MinorGrid.Interval = HorzMinorGridInterval
                        If HorzMajorGridInterval > 0 Then .PrimaryAxis2.MajorGrid.Interval = HorzMajorGridInterval
                        If HorzMinorGridInterval > 0 Then .PrimaryAxis2.MinorGrid.Interval = HorzMinorGridInterval
                        If VertMajorGridInterval > 0 Then .DependentAxis.MajorGrid.Interval = VertMajorGridInterval
                        If VertMinorGridInterval > 0 Then .DependentAxis.MinorGrid.Interval = VertMinorGridInterval
                        If VertMajorGridInterval > 0 Then .DependentAxis2.MajorGrid.Interval = VertMajorGridInterval
                        If VertMinorGridInterval > 0 Then .DependentAxis2.MinorGrid.Interval = VertMinorGridInterval
                    End If

                    ' Local references to the master's primary axes, used inside the sizing loop
                    ' and later passed to the children's Align.
                    Dim primaryAxis = .PrimaryAxis
                    Dim primaryAxis2 = .PrimaryAxis2

                    ' The data range starts from the master's own values when it has data and is
                    ' then widened by every child with data, so all areas share one envelope.
                    If .HasData Then
                        PMin = .PMin
                        PMax = .PMax
                        DMin = .DMin
                        DMax = .DMax
                    End If
                    For Each DrawArea In sDrawArea.DrawAreas
                        If DrawArea.HasData Then
                            If DrawArea.PMin < PMin Then PMin = DrawArea.PMin
                            If DrawArea.PMax > PMax Then PMax = DrawArea.PMax
                            If DrawArea.DMin < DMin Then DMin = DrawArea.DMin
                            If DrawArea.DMax > DMax Then DMax = DrawArea.DMax
                        End If
                    Next

                    ' A PMin above or a PMax below these bounds ends sizing before any axis or
                    ' child is changed.
                    If PMin > 10000000.0 Then Exit Sub
                    If PMax < -10000000.0 Then Exit Sub

                    '4-9-11: introduced offset axis settings
                    If .PrimaryAxisDirection = AxisDirection.Vertical Then
                        ' With a vertical primary axis the range always starts at zero, whatever
                        ' the data minimum was.
                        PMin = 0
                    End If

                    ' OffsetValue is subtracted from the top of the primary range before rounding,
                    ' and the same OffsetValue is later copied to every child.
                    PMax -= .OffsetValue
                    loop_count = 0

                    ' Original scales and range are kept so that each pass of the loop starts from
                    ' the same inputs. Otherwise the rounding and the auto-scale result of the
                    ' first pass would feed into the second.
                    Dim copyHScale As Single = HScale
                    Dim copyVScale As Single = VScale
                    Dim copyPMin As Double = PMin
                    Dim copyPMax As Double = PMax
                    Do 'loop until adjustments have been completed
                        ' Restoring HScale/VScale also restores the -1 value that triggers
                        ' automatic scaling below, so the scale is recomputed each pass from the
                        ' freshly rounded range.
                        HScale = copyHScale
                        VScale = copyVScale
                        PMin = copyPMin
                        PMax = copyPMax

                        ' The Resized flags are cleared before each pass. Nothing in this method
                        ' reads them afterwards.
                        primaryAxis.Resized = False
                        primaryAxis2.Resized = False
                        ' With no preset major interval, the axis is given the raw range and
                        ' AutoIntervals chooses one. The second primary axis copies both intervals
                        ' so the two stay identical.
                        If primaryAxis.MajorGrid.Interval <= 0 Then
                            ' The current start/end order is kept, so a reversed axis (start above
                            ' end) stays reversed when the range is written in.
                            If primaryAxis.StartValue < primaryAxis.EndValue Then
                                primaryAxis.StartValue = PMin
                                primaryAxis.EndValue = PMax
                            Else
                                primaryAxis.StartValue = PMax
                                primaryAxis.EndValue = PMin
                            End If
                            primaryAxis.AutoIntervals()
                            primaryAxis2.MajorGrid.Interval = primaryAxis.MajorGrid.Interval
                            primaryAxis2.MinorGrid.Interval = primaryAxis.MinorGrid.Interval
                        End If
                        ' goalScale is the major interval the range is rounded to. It is also the
                        ' value the loop checks after Resize to decide whether another pass is
                        ' needed. A non-positive interval falls back to 1.
                        goalScale = primaryAxis.MajorGrid.Interval
                        If goalScale <= 0 Then
                            goalScale = 1
                        End If

                        If .PrimaryAxisDirection = AxisDirection.Horizontal Then
                            ' Int floors, so PMin goes down and PMax up to whole multiples of
                            ' goalScale, and the 0.001 keeps exact multiples in place. Example
                            ' with goalScale 50: PMin 12 gives 0, PMin -12 gives -50, PMax 230
                            ' gives 250, and PMax 250 stays 250.
                            PMin = Int((PMin + 0.001) / goalScale) * goalScale
                            PMax = (Int((PMax - 0.001) / goalScale) + 1) * goalScale
                            If HorzScaleRequired Then
                                ' An HScale of -1 asks for the scale that makes the rounded range
                                ' fill the master's inner width exactly. A zero range would divide
                                ' by zero, so sizing stops there instead.
                                If HScale = -1 Then
                                    If PMax - PMin = 0 Then
                                        Exit Sub
                                    Else
                                        HScale = (.xi2 - .xi1) / (PMax - PMin)
                                    End If
                                End If
                            End If
                            ' width is the data length in drawing units. Later it drives the
                            ' fit-to-page and page-count calculations.
                            width = Math.Abs((PMax - PMin) * HScale)

                        Else
                            PMin = Int((PMin + 0.001) / goalScale) * goalScale
                            ' With a known positive VScale, half the master's lower margin (yi1 -
                            ' yo1), converted to data units, is taken off before rounding up.
                            ' Example: VScale 2 and margin 40 remove 10, so PMax 205 with
                            ' goalScale 50 becomes 200 instead of 250, letting the top spill into
                            ' the margin.
                            If VScale > 0 Then
                                PMax = (Int((PMax - 0.001 - 0.5 * (.yi1 - .yo1) / VScale) / goalScale) + 1) * goalScale
                            Else
                                PMax = (Int((PMax - 0.001) / goalScale) + 1) * goalScale
                            End If
                            If VertScaleRequired Then
                                If VScale = -1 Then
                                    If PMax - PMin = 0 Then
                                        Exit Sub
                                    Else
                                        ' A VScale of -1 fits the rounded range into the master's
                                        ' inner height, mirroring the horizontal case. A zero
                                        ' range stops sizing.
                                        VScale = (.yi2 - .yi1) / (PMax - PMin)
                                    End If
                                End If
                            End If
                            width = Math.Abs((PMax - PMin) * VScale)
                        End If

                        ' The rounded range, and the scale when one is required, are written onto
                        ' the master and both primary axes before resizing, so Resize works with
                        ' the final values.
                        .PMin = PMin
                        .PMax = PMax
                        If .PrimaryAxisDirection = AxisDirection.Horizontal Then
                            If HorzScaleRequired Then
                                .HorzScale = HScale
                                primaryAxis.Scale = HScale
                                primaryAxis2.Scale = HScale
                            End If
                        Else
                            If VertScaleRequired Then
                                .VertScale = VScale
                                primaryAxis.Scale = VScale
                                primaryAxis2.Scale = VScale
                            End If
                        End If

                        ' Resizing the axes and the master can change the major interval. If it no
                        ' longer equals goalScale the loop runs again from the restored inputs,
                        ' but never more than two passes in total.
                        .PrimaryAxis.Resize(.PMin, .PMax)
                        .PrimaryAxis2.Resize(.PMin, .PMax)
                        .DependentAxis.Resize(.DMin, .DMax)
                        .DependentAxis2.Resize(.DMin, .DMax)
                        .Resize()
                        loop_count += 1
                    Loop Until .PrimaryAxis.MajorGrid.Interval = goalScale Or loop_count >= 2

                    ' Each child of the master inherits the primary scale. IdenticalScales
                    ' children also take it for their other direction, and dependent axes copy the
                    ' master's dependent grid intervals when that direction needs a scale.
                    For Each DrawArea In .DrawAreas
                        If .PrimaryAxisDirection = AxisDirection.Horizontal Then
                            If HorzScaleRequired Then
                                DrawArea.HorzScale = HScale
                                If DrawArea.IdenticalScales Then
                                    DrawArea.VertScale = HScale
                                End If
                            End If
                            ' Both of each child's dependent axes use the master's first dependent
                            ' axis intervals, with the scale for the cross direction.
                            If VertScaleRequired Then
                                DrawArea.DependentAxis.MajorGrid.Interval = .DependentAxis.MajorGrid.Interval
                                DrawArea.DependentAxis.MinorGrid.Interval = .DependentAxis.MinorGrid.Interval
                                DrawArea.DependentAxis.Scale = VScale
                                DrawArea.DependentAxis2.MajorGrid.Interval = .DependentAxis.MajorGrid.Interval
                                DrawArea.DependentAxis2.MinorGrid.Interval = .DependentAxis.MinorGrid.Interval
                                DrawArea.DependentAxis2.Scale = VScale
                            End If
                        Else
                            If VertScaleRequired Then
                                DrawArea.VertScale = VScale
                                If DrawArea.IdenticalScales Then
                                    DrawArea.HorzScale = VScale
                                End If
                            End If
                            If HorzScaleRequired Then
                                DrawArea.DependentAxis.MajorGrid.Interval = .DependentAxis.MajorGrid.Interval 'hor hor hv
                                DrawArea.DependentAxis.MinorGrid.Interval = .DependentAxis.MinorGrid.Interval 'hor hor hv
                                DrawArea.DependentAxis.Scale = HScale
                                DrawArea.DependentAxis2.MajorGrid.Interval = .DependentAxis.MajorGrid.Interval 'hor hor hv
                                DrawArea.DependentAxis2.MinorGrid.Interval = .DependentAxis.MinorGrid.Interval 'hor hor hv
                                DrawArea.DependentAxis2.Scale = HScale
                            End If
                        End If

                        ' Every child gets the same rounded primary range and offset as the
                        ' master, so curves in stacked areas line up along the primary axis.
                        DrawArea.PMin = PMin
                        DrawArea.PMax = PMax
                        DrawArea.OffsetValue = .OffsetValue

                        ' Align is given the master's primary axes, which lets each child's
                        ' primary axes follow the master's after sizing.
                        DrawArea.PrimaryAxis.Align(primaryAxis)
                        DrawArea.PrimaryAxis2.Align(primaryAxis2)

                        ' For IdenticalScales children, the dependent axes take the master's
                        ' primary interval and scale, overriding what was set just above.
                        If DrawArea.IdenticalScales Then
                            DrawArea.DependentAxis.MajorGrid.Interval = primaryAxis.MajorGrid.Interval
                            DrawArea.DependentAxis.MinorGrid.Interval = primaryAxis.MinorGrid.Interval
                            DrawArea.DependentAxis.Scale = primaryAxis.Scale
                            DrawArea.DependentAxis2.MajorGrid.Interval = primaryAxis.MajorGrid.Interval
                            DrawArea.DependentAxis2.MinorGrid.Interval = primaryAxis.MinorGrid.Interval
                            DrawArea.DependentAxis2.Scale = primaryAxis.Scale
                        End If

                        ' Every curve in the child is pointed at the master's PrimaryAxis object,
                        ' so curves are mapped with the master's axis and not the child's own.
                        For Each drawCurve In DrawArea.DrawCurves
                            drawCurve.PrimaryAxis = .PrimaryAxis
                        Next
                        DrawArea.Resize()

                        ' Only visible appended children count toward the summed widths/heights
                        ' and the scales count used for shrink space and page fitting. Shrink
                        ' children are counted whether visible or not.
                        If DrawArea.Append And (DrawArea.HasData Or Not DrawArea.SkipIfNoData) Then
                            widths += DrawArea.oWidth
                            heights += DrawArea.oHeight
                            scales += 1
                        End If

                        If DrawArea.Shrink Then
                            shrinks += 1
                        End If
                    Next

                    ' Fitting resizes the frame to whole pages and forces Pages to 1, so the
                    ' page-generation branch below is skipped.
                    If DRawFrame.FitWidth Or DRawFrame.FitHeight Then
                        Pages = 1
                        If sDrawArea.PrimaryAxisDirection = AxisDirection.Horizontal Then
                            If DRawFrame.FitWidth Then
                                ' For a horizontal primary axis, the needed width is the master's
                                ' gap to the outer frame on both sides, plus its axis margins,
                                ' plus the data width.
                                horizontalSpaceBefore = sDrawArea.xo1 - DRawFrame.xo1
                                horizontalSpaceAfter = DRawFrame.xo2 - sDrawArea.xo2
                                verticalSpaceBefore = DRawFrame.xi1 - DRawFrame.xo1
                                verticalSpaceAfter = DRawFrame.xo2 - DRawFrame.xi2
                                Dim leftAxisMargin = sDrawArea.xi1 - sDrawArea.xo1
                                Dim rightAxisMargin = sDrawArea.xo2 - sDrawArea.xi2
                                measure = horizontalSpaceBefore + leftAxisMargin + width + rightAxisMargin + horizontalSpaceAfter
                                ' The width is rounded up to whole page widths. Example: PageWidth
                                ' 1000 and measure 1500 give Int(1.499) = 1, so sWidth = 2000. A
                                ' measure of exactly 1000 gives Int(0.999) = 0, which stays 1000.
                                page = Int(((measure - 1) / DRawFrame.PageWidth))
                                sWidth = DRawFrame.PageWidth * (page + 1)
                                frameWidth = CInt((sWidth - measure) / 2)
                                DRawFrame.OuterFrame.p2.X = DRawFrame.xo1 + sWidth
                                ' verticalSpaceAfter holds the right margin (xo2 - xi2) measured
                                ' before OuterFrame moved, so the inner frame's right edge is
                                ' placed that far inside the xo2 now reported.
                                DRawFrame.InnerFrame.p2.X = DRawFrame.xo2 - verticalSpaceAfter
                                ' The master's right edges are set to its left edges plus the data
                                ' width, so its plot area spans exactly the scaled range.
                                sDrawArea.OuterBoundary.p2.X = sDrawArea.xo1 + width
                                sDrawArea.InnerBoundary.p2.X = sDrawArea.xi1 + width
                                sDrawArea.TextBoundary.p2.X = sDrawArea.xt1 + width
                            End If
                            ' The height for a horizontal master is its gaps to the outer frame
                            ' plus the summed heights of its appended children.
                            If DRawFrame.FitHeight Then
                                horizontalSpaceBefore = sDrawArea.yo1 - DRawFrame.yo1
                                horizontalSpaceAfter = DRawFrame.yo2 - sDrawArea.yo2
                                verticalSpaceBefore = DRawFrame.yi1 - DRawFrame.yo1
                                verticalSpaceAfter = DRawFrame.yo2 - DRawFrame.yi2
                                measure = horizontalSpaceBefore + heights + horizontalSpaceAfter
                                ' Anything up to one page height is treated as one full page.
                                ' Larger values are rounded up to whole page heights, and a
                                ' non-positive PageHeight skips the rounding.
                                If measure <= DRawFrame.PageHeight + 0.001 Then measure = DRawFrame.PageHeight
                                If DRawFrame.PageHeight > 0 Then
                                    ' Example: PageHeight 800 and measure 1700 give Int(2.12) = 2,
                                    ' so the outer frame becomes 2400 tall.
                                    page = Int((measure - 0.01) / DRawFrame.PageHeight)
                                    measure = DRawFrame.PageHeight * (page + 1)
                                End If
                                DRawFrame.OuterFrame.p2.Y = DRawFrame.yo1 + measure
                                DRawFrame.InnerFrame.p2.Y = DRawFrame.yo2 - verticalSpaceAfter
                            End If
                        ElseIf sDrawArea.PrimaryAxisDirection = AxisDirection.Vertical Then
                            ' For a vertical primary axis the data runs along the height, so the
                            ' measure also includes the frame's own top and bottom margins. It is
                            ' then rounded to whole page heights in the same way.
                            If DRawFrame.FitHeight Then
                                horizontalSpaceBefore = sDrawArea.yo1 - DRawFrame.yi1
                                horizontalSpaceAfter = DRawFrame.yi2 - sDrawArea.yo2
                                verticalSpaceBefore = DRawFrame.yi1 - DRawFrame.yo1
                                verticalSpaceAfter = DRawFrame.yo2 - DRawFrame.yi2
                                Dim leftAxisMargin = sDrawArea.yi1 - sDrawArea.yo1
                                Dim rightAxisMargin = sDrawArea.yo2 - sDrawArea.yi2
                                measure = horizontalSpaceBefore + leftAxisMargin + width + rightAxisMargin + horizontalSpaceAfter + verticalSpaceBefore + verticalSpaceAfter
                                If measure <= DRawFrame.PageHeight + 0.001 Then measure = DRawFrame.PageHeight
                                If DRawFrame.PageHeight > 0 Then
                                    page = Int((measure - 0.01) / DRawFrame.PageHeight)
                                    measure = DRawFrame.PageHeight * (page + 1)
                                End If
                                DRawFrame.OuterFrame.p2.Y = DRawFrame.yo1 + measure
                                DRawFrame.InnerFrame.p2.Y = DRawFrame.yo2 - verticalSpaceAfter
                                verticalSpaceAfter = DRawFrame.xo2 - DRawFrame.xi2
                            End If
                        End If
                    Else
                        ' Without fitting, pages can be generated by dividing the data length by
                        ' the master's inner extent along the primary axis. A zero or negative
                        ' extent leaves Pages as counted earlier.
                        If DRawFrame.GeneratePages Then
                            If sDrawArea.PrimaryAxisDirection = AxisDirection.Horizontal AndAlso sDrawArea.xi2 - sDrawArea.xi1 > 0 Then
                                ' Horizontal data always gets one page more than the whole
                                ' multiples. Example: inner width 500 and width 1230 give
                                ' Int(2.46) + 1 = 3 pages.
                                Pages = Int(width / (sDrawArea.xi2 - sDrawArea.xi1)) + 1
                                If width - (sDrawArea.xi2 - sDrawArea.xi1) * Pages > 0.5 * (sDrawArea.xi1 - sDrawArea.xo1) Then Pages += 1
                            ElseIf sDrawArea.PrimaryAxisDirection = AxisDirection.Vertical AndAlso sDrawArea.yi2 - sDrawArea.yi1 > 0 Then
                                ' Vertical data counts whole multiples, plus one more only when
                                ' the leftover exceeds half the lower margin. Example: inner
                                ' height 500, margin 40: width 1230 leaves 230 > 20, giving 3
                                ' pages, but width 1010 leaves 10, giving 2 pages.
                                Pages = Int(width / (sDrawArea.yi2 - sDrawArea.yi1))
                                If width - (sDrawArea.yi2 - sDrawArea.yi1) * Pages > 0.5 * (sDrawArea.yi1 - sDrawArea.yo1) Then Pages += 1
                            End If
                            ' The page count is capped at 50.
                            If Pages > 50 Then Pages = 50
                        End If
                    End If

                    '19-09-11: AXIS SHIFTING
                    For Each drawArea In DRawAreas
                        ' Top-level areas follow the frame edges they are anchored to by the
                        ' amount those edges moved since the snapshot. Outer boundaries follow the
                        ' outer frame, and inner and text boundaries follow the inner frame.
                        If drawArea.sAreaId = Guid.Empty Then
                            If drawArea.Anchor.HasFlag(AnchorStyles.Left) And drawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                                ' Left+Right: the left edges move with the frame's left side and
                                ' the right edges with its right side, so a widened frame widens
                                ' the area by the same amount.
                                drawArea.OuterBoundary.p1.X += (DRawFrame.xo1 - xo1)
                                drawArea.InnerBoundary.p1.X += (DRawFrame.xi1 - xi1)
                                drawArea.TextBoundary.p1.X += (DRawFrame.xi1 - xi1)
                                drawArea.OuterBoundary.p2.X += (DRawFrame.xo2 - xo2)
                                drawArea.InnerBoundary.p2.X += (DRawFrame.xi2 - xi2)
                                drawArea.TextBoundary.p2.X += (DRawFrame.xi2 - xi2)
                            ElseIf drawArea.Anchor.HasFlag(AnchorStyles.Left) Then
                                ' Left only: both edges move with the frame's left side, so the
                                ' area keeps its width.
                                drawArea.OuterBoundary.p1.X += (DRawFrame.xo1 - xo1)
                                drawArea.InnerBoundary.p1.X += (DRawFrame.xi1 - xi1)
                                drawArea.TextBoundary.p1.X += (DRawFrame.xi1 - xi1)
                                drawArea.OuterBoundary.p2.X += (DRawFrame.xo1 - xo1)
                                drawArea.InnerBoundary.p2.X += (DRawFrame.xi1 - xi1)
                                drawArea.TextBoundary.p2.X += (DRawFrame.xi1 - xi1)
                            ElseIf drawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                                ' Right only: both edges move with the frame's right side. For
                                ' example, when FitWidth pushes xo2 out by 1100, a right-anchored
                                ' area's outer boundary moves 1100 as well.
                                drawArea.OuterBoundary.p1.X += (DRawFrame.xo2 - xo2)
                                drawArea.InnerBoundary.p1.X += (DRawFrame.xi2 - xi2)
                                drawArea.TextBoundary.p1.X += (DRawFrame.xi2 - xi2)
                                drawArea.OuterBoundary.p2.X += (DRawFrame.xo2 - xo2)
                                drawArea.InnerBoundary.p2.X += (DRawFrame.xi2 - xi2)
                                drawArea.TextBoundary.p2.X += (DRawFrame.xi2 - xi2)
                            End If
                            ' The Y rules follow the same pattern, with Bottom tied to the start
                            ' side (yo1/yi1) and Top to the far side (yo2/yi2).
                            If drawArea.Anchor.HasFlag(AnchorStyles.Bottom) And drawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                                drawArea.OuterBoundary.p1.Y += (DRawFrame.yo1 - yo1)
                                drawArea.InnerBoundary.p1.Y += (DRawFrame.yi1 - yi1)
                                drawArea.TextBoundary.p1.Y += (DRawFrame.yi1 - yi1)
                                drawArea.OuterBoundary.p2.Y += (DRawFrame.yo2 - yo2)
                                drawArea.InnerBoundary.p2.Y += (DRawFrame.yi2 - yi2)
                                drawArea.TextBoundary.p2.Y += (DRawFrame.yi2 - yi2)
                            ElseIf drawArea.Anchor.HasFlag(AnchorStyles.Bottom) Then
                                drawArea.OuterBoundary.p1.Y += (DRawFrame.yo1 - yo1)
                                drawArea.InnerBoundary.p1.Y += (DRawFrame.yi1 - yi1)
                                drawArea.TextBoundary.p1.Y += (DRawFrame.yi1 - yi1)
                                drawArea.OuterBoundary.p2.Y += (DRawFrame.yo1 - yo1)
                                drawArea.InnerBoundary.p2.Y += (DRawFrame.yi1 - yi1)
                                drawArea.TextBoundary.p2.Y += (DRawFrame.yi1 - yi1)
                            ElseIf drawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                                drawArea.OuterBoundary.p1.Y += (DRawFrame.yo2 - yo2)
                                drawArea.InnerBoundary.p1.Y += (DRawFrame.yi2 - yi2)
                                drawArea.TextBoundary.p1.Y += (DRawFrame.yi2 - yi2)
                                drawArea.OuterBoundary.p2.Y += (DRawFrame.yo2 - yo2)
                                drawArea.InnerBoundary.p2.Y += (DRawFrame.yi2 - yi2)
                                drawArea.TextBoundary.p2.Y += (DRawFrame.yi2 - yi2)
                            End If
                        End If
                    Next

                    ' Children of a horizontal master are stacked along Y in ascending Sequence,
                    ' each sharing the master's X extent. The Space locals are reused below as
                    ' scratch values, so their names no longer describe what they hold.
                    If sDrawArea.PrimaryAxisDirection = AxisDirection.Horizontal Then
                        If scales > 0 And shrinks > 0 Then
                            ' The master's outer height left over after the appended children's
                            ' heights is split equally among the Shrink children, but only when
                            ' there is at least one appended and one shrinking child.
                            shrinkSpace = (sDrawArea.oHeight - heights) / shrinks
                        End If
                        ' y is the running position where the next appended child starts. It
                        ' begins at the master's outer lower edge.
                        y = sDrawArea.yo1
                        For Each DrawArea In sDrawArea.DrawAreas.OrderBy(Function(x) x.Sequence) 'shrinking
                            If DrawArea.HasData Or Not DrawArea.SkipIfNoData Then
                                ' Every visible child is given the master's horizontal span on all
                                ' three boundaries.
                                DrawArea.OuterBoundary.p1.X = sDrawArea.OuterBoundary.p1.X
                                DrawArea.InnerBoundary.p1.X = sDrawArea.InnerBoundary.p1.X
                                DrawArea.TextBoundary.p1.X = sDrawArea.TextBoundary.p1.X

                                DrawArea.OuterBoundary.p2.X = sDrawArea.OuterBoundary.p2.X
                                DrawArea.InnerBoundary.p2.X = sDrawArea.InnerBoundary.p2.X
                                DrawArea.TextBoundary.p2.X = sDrawArea.TextBoundary.p2.X

                                ' A Shrink child's outer top edge is set to its lower edge plus
                                ' oWidth plus the shared shrinkSpace, and the inner and text top
                                ' edges are set in from it by the right margins.
                                If DrawArea.Shrink Then
                                    verticalSpaceBefore = DrawArea.RightMargin
                                    horizontalSpaceAfter = DrawArea.RightTextMargin
                                    DrawArea.OuterBoundary.p2.Y = DrawArea.OuterBoundary.p1.Y + DrawArea.oWidth + shrinkSpace
                                    DrawArea.InnerBoundary.p2.Y = DrawArea.OuterBoundary.p2.Y - verticalSpaceBefore
                                    DrawArea.TextBoundary.p2.Y = DrawArea.OuterBoundary.p2.Y - horizontalSpaceAfter
                                End If
                                ' Appended children are stacked: outer from y, inner starting
                                ' BottomMargin above it, inner height iHeight, then TopMargin.
                                ' Example: y 100, margins 10 and 15, iHeight 80 give outer
                                ' 100..205 and inner 110..190, and the next child starts at 205.
                                If DrawArea.Append Then
                                    verticalSpaceBefore = DrawArea.BottomMargin
                                    horizontalSpaceAfter = DrawArea.BottomTextMargin
                                    verticalSpaceAfter = DrawArea.iHeight
                                    horizontalSpaceBefore = DrawArea.TopMargin
                                    sWidth = DrawArea.TopTextMargin 'sWidth is arbitray
                                    DrawArea.OuterBoundary.p1.Y = y
                                    DrawArea.InnerBoundary.p1.Y = DrawArea.OuterBoundary.p1.Y + verticalSpaceBefore
                                    DrawArea.InnerBoundary.p2.Y = DrawArea.InnerBoundary.p1.Y + verticalSpaceAfter
                                    DrawArea.OuterBoundary.p2.Y = DrawArea.InnerBoundary.p2.Y + horizontalSpaceBefore
                                    DrawArea.TextBoundary.p1.Y = DrawArea.OuterBoundary.p1.Y + horizontalSpaceAfter
                                    DrawArea.TextBoundary.p2.Y = DrawArea.OuterBoundary.p2.Y - sWidth
                                    y = DrawArea.OuterBoundary.p2.Y
                                End If
                            End If
                        Next
                    Else
                        ' With a vertical master, children are laid out along X in two passes:
                        ' those with Sequence at or below zero go leftward from the master's xo1,
                        ' and those at or above zero go rightward.
                        If scales > 0 And shrinks > 0 Then
                            shrinkSpace = (sDrawArea.oWidth - widths) / shrinks
                        End If
                        y = sDrawArea.xo1
                        ' Descending order means the child with the highest non-positive Sequence
                        ' is placed first, right against the start point.
                        For Each DrawArea In sDrawArea.DrawAreas.OrderByDescending(Function(x) x.Sequence) 'shrinking, right to left
                            ' A child with Sequence 0 passes both filters, so the left-to-right
                            ' pass that runs afterwards places it again and its final position
                            ' comes from that pass.
                            If DrawArea.Sequence <= 0 And (DrawArea.HasData Or Not DrawArea.SkipIfNoData) Then
                                DrawArea.OuterBoundary.p1.Y = sDrawArea.OuterBoundary.p1.Y
                                DrawArea.InnerBoundary.p1.Y = sDrawArea.InnerBoundary.p1.Y
                                DrawArea.TextBoundary.p1.Y = sDrawArea.TextBoundary.p1.Y

                                DrawArea.OuterBoundary.p2.Y = sDrawArea.OuterBoundary.p2.Y
                                DrawArea.InnerBoundary.p2.Y = sDrawArea.InnerBoundary.p2.Y
                                DrawArea.TextBoundary.p2.Y = sDrawArea.TextBoundary.p2.Y

                                ' A Shrink child's outer right edge becomes its left edge plus
                                ' oWidth plus the shared shrinkSpace, and the inner edge sits
                                ' RightMargin inside it.
                                If DrawArea.Shrink Then
                                    verticalSpaceBefore = DrawArea.RightMargin
                                    DrawArea.OuterBoundary.p2.X = DrawArea.OuterBoundary.p1.X + DrawArea.oWidth + shrinkSpace
                                    DrawArea.InnerBoundary.p2.X = DrawArea.OuterBoundary.p2.X - verticalSpaceBefore
                                End If
                                ' Built from right to left: outer right at y, inner right
                                ' RightMargin in, inner width iWidth, then RightMargin again on
                                ' the left. Example: y 300, margin 10, iWidth 60 give outer
                                ' 220..300 and inner 230..290.
                                If DrawArea.Append Then
                                    verticalSpaceBefore = DrawArea.LeftMargin
                                    horizontalSpaceAfter = DrawArea.LeftTextMargin
                                    verticalSpaceAfter = DrawArea.iWidth
                                    horizontalSpaceBefore = DrawArea.RightMargin
                                    sHeight = DrawArea.RightTextMargin '4-7-12
                                    DrawArea.OuterBoundary.p2.X = y
                                    DrawArea.InnerBoundary.p2.X = DrawArea.OuterBoundary.p2.X - horizontalSpaceBefore
                                    DrawArea.TextBoundary.p2.X = DrawArea.OuterBoundary.p2.X - sHeight '4-7-12
                                    DrawArea.InnerBoundary.p1.X = DrawArea.InnerBoundary.p2.X - verticalSpaceAfter
                                    DrawArea.OuterBoundary.p1.X = DrawArea.InnerBoundary.p1.X - horizontalSpaceBefore
                                    DrawArea.TextBoundary.p1.X = DrawArea.OuterBoundary.p1.X + sHeight '4-7-12
                                End If
                                ' y moves to the child's outer left edge even when it was not
                                ' appended, so a non-appended child still advances the start point
                                ' by its current extent.
                                y = DrawArea.OuterBoundary.p1.X
                            End If
                        Next
                        ' Second pass, restarting from the master's xo1 and building rightward in
                        ' ascending Sequence.
                        y = sDrawArea.xo1
                        For Each DrawArea In sDrawArea.DrawAreas.OrderBy(Function(x) x.Sequence) 'next scales, left to right
                            If DrawArea.Sequence >= 0 And (DrawArea.HasData Or Not DrawArea.SkipIfNoData) Then
                                DrawArea.OuterBoundary.p1.Y = sDrawArea.OuterBoundary.p1.Y
                                DrawArea.InnerBoundary.p1.Y = sDrawArea.InnerBoundary.p1.Y
                                DrawArea.TextBoundary.p1.Y = sDrawArea.TextBoundary.p1.Y

                                DrawArea.OuterBoundary.p2.Y = sDrawArea.OuterBoundary.p2.Y
                                DrawArea.InnerBoundary.p2.Y = sDrawArea.InnerBoundary.p2.Y
                                DrawArea.TextBoundary.p2.Y = sDrawArea.TextBoundary.p2.Y

                                ' Shrink sizing here also sets the text edge, RightTextMargin
                                ' inside the new outer right edge.
                                If DrawArea.Shrink Then
                                    verticalSpaceBefore = DrawArea.RightMargin
                                    horizontalSpaceAfter = DrawArea.RightTextMargin
                                    DrawArea.OuterBoundary.p2.X = DrawArea.OuterBoundary.p1.X + DrawArea.oWidth + shrinkSpace
                                    DrawArea.InnerBoundary.p2.X = DrawArea.OuterBoundary.p2.X - verticalSpaceBefore
                                    DrawArea.TextBoundary.p2.X = DrawArea.OuterBoundary.p2.X - horizontalSpaceAfter
                                End If
                                ' Left to right: outer left at y, inner left LeftMargin in, inner
                                ' width iWidth, outer right RightMargin further. Example: y 100,
                                ' LeftMargin 12, iWidth 60, RightMargin 10 give outer 100..182 and
                                ' inner 112..172.
                                If DrawArea.Append Then
                                    verticalSpaceBefore = DrawArea.LeftMargin
                                    horizontalSpaceAfter = DrawArea.LeftTextMargin
                                    verticalSpaceAfter = DrawArea.iWidth
                                    horizontalSpaceBefore = DrawArea.RightMargin
                                    sHeight = DrawArea.RightTextMargin
                                    DrawArea.OuterBoundary.p1.X = y
                                    DrawArea.InnerBoundary.p1.X = DrawArea.OuterBoundary.p1.X + verticalSpaceBefore
                                    DrawArea.TextBoundary.p1.X = DrawArea.OuterBoundary.p1.X + horizontalSpaceAfter
                                    DrawArea.InnerBoundary.p2.X = DrawArea.InnerBoundary.p1.X + verticalSpaceAfter
                                    DrawArea.OuterBoundary.p2.X = DrawArea.InnerBoundary.p2.X + horizontalSpaceBefore
                                    DrawArea.TextBoundary.p2.X = DrawArea.OuterBoundary.p2.X - sHeight
                                End If
                                y = DrawArea.OuterBoundary.p2.X
                            End If
                        Next
                    End If
                End With
            End If

            ' Runs after anchor shifting, so every parent's inner rectangle is in its final place
            ' when its children are positioned against it.
            For Each DrawArea In DRawAreas

                ' This covers children of parents other than the master, and every child when
                ' there is no master. The master's own children were already stacked above and are
                ' left alone.
                If Not IsNothing(DrawArea.sDrawArea) AndAlso
                    (IsNothing(sDrawArea) OrElse DrawArea.sDrawArea.AreaId <> sDrawArea.AreaId) Then

                    ' Left+Right: the child's template X offsets are measured from the parent's
                    ' inner left and right edges, so the child stretches with the parent.
                    If DrawArea.Anchor.HasFlag(AnchorStyles.Left) And DrawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                        DrawArea.OuterBoundary.p1.X = DrawArea.sDrawArea.xi1 + DrawArea.oBoundary.p1.X
                        DrawArea.InnerBoundary.p1.X = DrawArea.sDrawArea.xi1 + DrawArea.iBoundary.p1.X
                        DrawArea.TextBoundary.p1.X = DrawArea.sDrawArea.xi1 + DrawArea.tBoundary.p1.X
                        DrawArea.OuterBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.oBoundary.p2.X
                        DrawArea.InnerBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.iBoundary.p2.X
                        DrawArea.TextBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.tBoundary.p2.X
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Left) Then
                        ' Left only adds the parent's inner left edge plus AnchorPoint.X to the
                        ' template positions, which keeps the child's width.
                        DrawArea.OuterBoundary.p1.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p1.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p1.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                        DrawArea.OuterBoundary.p2.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p2.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p2.X += DrawArea.sDrawArea.xi1 + DrawArea.AnchorPoint.X
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Right) Then
                        ' Right only measures both template X positions from the parent's inner
                        ' right edge, plus AnchorPoint.X.
                        DrawArea.OuterBoundary.p1.X = DrawArea.sDrawArea.xi2 + DrawArea.oBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p1.X = DrawArea.sDrawArea.xi2 + DrawArea.iBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p1.X = DrawArea.sDrawArea.xi2 + DrawArea.tBoundary.p1.X + DrawArea.AnchorPoint.X
                        DrawArea.OuterBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.oBoundary.p2.X + DrawArea.AnchorPoint.X
                        DrawArea.InnerBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.iBoundary.p2.X + DrawArea.AnchorPoint.X
                        DrawArea.TextBoundary.p2.X = DrawArea.sDrawArea.xi2 + DrawArea.tBoundary.p2.X + DrawArea.AnchorPoint.X
                    End If
                    ' The Y rules follow the same pattern: Top+Bottom spans yi1..yi2, Bottom alone
                    ' is offset from yi1, and Top alone is measured from yi2.
                    If DrawArea.Anchor.HasFlag(AnchorStyles.Bottom) And DrawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                        DrawArea.OuterBoundary.p1.Y = DrawArea.sDrawArea.yi1 + DrawArea.oBoundary.p1.Y
                        DrawArea.InnerBoundary.p1.Y = DrawArea.sDrawArea.yi1 + DrawArea.iBoundary.p1.Y
                        DrawArea.TextBoundary.p1.Y = DrawArea.sDrawArea.yi1 + DrawArea.tBoundary.p1.Y
                        DrawArea.OuterBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.oBoundary.p2.Y
                        DrawArea.InnerBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.iBoundary.p2.Y
                        DrawArea.TextBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.tBoundary.p2.Y
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Bottom) Then
                        DrawArea.OuterBoundary.p1.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p1.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p1.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                        DrawArea.OuterBoundary.p2.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p2.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p2.Y += DrawArea.sDrawArea.yi1 + DrawArea.AnchorPoint.Y
                    ElseIf DrawArea.Anchor.HasFlag(AnchorStyles.Top) Then
                        DrawArea.OuterBoundary.p1.Y = DrawArea.sDrawArea.yi2 + DrawArea.oBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p1.Y = DrawArea.sDrawArea.yi2 + DrawArea.iBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p1.Y = DrawArea.sDrawArea.yi2 + DrawArea.tBoundary.p1.Y + DrawArea.AnchorPoint.Y
                        DrawArea.OuterBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.oBoundary.p2.Y + DrawArea.AnchorPoint.Y
                        DrawArea.InnerBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.iBoundary.p2.Y + DrawArea.AnchorPoint.Y
                        DrawArea.TextBoundary.p2.Y = DrawArea.sDrawArea.yi2 + DrawArea.tBoundary.p2.Y + DrawArea.AnchorPoint.Y
                    End If
                    ' Empties this child's own DrawAreas list once it has been placed.
                    DrawArea.DrawAreas.Clear()
                End If
            Next
        Catch ex As Exception
            ' The exception text is only shown to the user and not rethrown, so the caller carries
            ' on with whatever layout had been reached.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
