' Displays a rendered drawing in the PDraw picture box inside DrawingWindow and lets the user fit,
' zoom, pan, inspect and page through it. A tool is chosen first: the tool methods store it in
' cAction and set the main form's tool label. The mouse handlers then act on it, with cStatus set
' to 1 between press and release, p0/p1/p2 holding screen points and c0/c1/c2 holding PDraw client
' points. Every zoom multiplies the DrawSVG Scale and PDraw's size by the same factor, so
' GetDrawingCoordinates and GetPictureCoordinates can convert between pixels and millimetres using
' device DPI and 25.4 mm per inch. Option Compare Text makes string comparisons case-insensitive,
' so Fit("XY") takes the "xy" branches.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Data
Imports System.Data.SqlClient
Imports DrawUtilities2.Draw.PointCalc
Imports System.Net.Http
Imports System.Xml
Imports System.Numerics
Imports DrawUtilities2
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Applies the size chosen in the main form's dropdown to Draw.DRawFrame by copying its outer
    ''' and inner frame corners. It then saves the frame, reloads and fits the whole page.
    ''' </summary>
    Public Sub SetSize()

        Try
            With GlobalSettings.cFormMain

                Dim sid As Guid = .DrawingSizesDropDownList.SelectedValue
                ' When no entry in DrawSizes has this id, ds is Nothing and the frame is left
                ' unchanged, but Fit below still runs.
                Dim ds As DrawUtilities2.DrawSize = Draw.DrawSizes.Find(DrawUtilities2.DrawSize.FindBySizeId(sid))

                If Not IsNothing(ds) Then

                    With Draw.DRawFrame

                        Dim ox1, ox2, oy1, oy2 As Single
                        Dim ix1, ix2, iy1, iy2 As Single

                        ix1 = .xi1 : ix2 = .xi2 : iy1 = .yi1 : iy2 = .yi2
                        ox1 = .xo1 : ox2 = .xo2 : oy1 = .yo1 : oy2 = .yo2

                        .SizeId = sid
                        .OuterFrame.p1 = ds.OuterFrame.p1
                        .OuterFrame.p2 = ds.OuterFrame.p2
                        .InnerFrame.p1 = ds.InnerFrame.p1
                        .InnerFrame.p2 = ds.InnerFrame.p2

                        ' The frame is saved before Reload runs, so the rebuild happens after the
                        ' new size is stored.
                        .Save()

                        Reload()

                    End With

                End If

                ' Fit resets the view to the whole page and sets nzoom back to 0.
                Fit()

            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Double-click reloads everything under a wait cursor, and Finally restores the cursor even
    ''' when the reload throws.
    ''' </summary>
    Private Sub PDraw_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles PDraw.MouseDoubleClick


        Try

            Cursor = Cursors.WaitCursor

            ReloadAll()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub PDraw_MouseDown(sender As Object, e As MouseEventArgs) Handles PDraw.MouseDown

        Try

            ' Any press on the picture marks this form as the active drawing form.
            GlobalSettings.cFormDraw = Me

            If e.Button = MouseButtons.Left Then

                With CType(sender, Control)

                    ' p0 is kept in screen coordinates because ControlPaint's reversible frame and
                    ' line calls draw in screen space. c0 stays in PDraw client space for panning
                    ' and zooming.
                    p0 = .PointToScreen(New Point(e.X, e.Y))
                    p1 = p0

                    ' cStatus = 1 marks a drag in progress until MouseUp clears it. Page and fit
                    ' tools act on the press, while zoom tools act on the release.
                    cStatus = 1
                    c0 = e.Location

                    Select Case cAction

                        Case VFIRST

                            FirstPage()

                        Case VNEXT

                            NextPage()

                        Case VPREVIOUS

                            PreviousPage()

                        Case VLAST

                            LastPage()

                        Case VZOOMIN

                            Cursor.Current = Cursors.Cross

                        Case VZOOMAREA

                            Cursor.Current = Cursors.Cross
                            ' Starts the rubber band at the press point with zero size; MouseMove
                            ' redraws this rectangle to erase it before drawing the new one.
                            sRect = New Rectangle(p0.X, p0.Y, 0, 0)

                        Case VZOOMOUT

                            Cursor.Current = Cursors.Cross

                        Case VINFO

                            Dim dp As PointF
                            ' Converts the click to millimetres on the page and asks DrawSVG for
                            ' the element under it. That element's id attribute then selects the
                            ' matching node in both trees.
                            GetDrawingCoordinates(CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, c0, dp)

                            Dim ei As String = ""
                            Dim et As String = ""
                            Dim ed As String = ""
                            Dim r As RectangleF
                            Dim xe As XmlElement = CType(DrawGDI, DrawUtilities2.DrawSVG).GetElementByPoint(dp, r, ei, et, ed)

                            If Not IsNothing(xe) Then
                                Dim id As String = xe.GetAttribute("id")

                                Dim ndt As Telerik.WinControls.UI.RadTreeNode = FindNode(DocumentTreeView, id)
                                If Not IsNothing(ndt) Then
                                    ndt.Selected = True
                                End If

                                ' The design tree is searched by Guid, so an id that is not in
                                ' Guid form makes New Guid throw. That error reaches the message
                                ' box below after the document tree node has already been
                                ' selected.
                                Dim ndd As Telerik.WinControls.UI.RadTreeNode = FindNode(DesignTreeView, New Guid(id))
                                If Not IsNothing(ndd) Then
                                    ndd.Selected = True
                                End If

                            End If


                        Case VFIT

                            Fit("xy")

                        Case VFITWIDTH

                            Fit("x")

                        Case VFITHEIGHT

                            Fit("y")

                        Case VPAN

                            Cursor.Current = Cursors.SizeAll

                        Case VSELECTPOINT

                        Case VSELECTLINE

                            Cursor.Current = Cursors.Cross

                        Case VSELECTAREA

                            Cursor.Current = Cursors.Cross
                            sRect = New Rectangle(p0.X, p0.Y, 0, 0)

                        Case VREFRESH

                        Case VREFRESHDB

                        Case VCOPY

                        Case VPRINTPREVIEW

                        Case VPRINT

                        Case VDXF

                        Case VEMF

                        Case VPNG

                        Case VBROWSER

                        Case Else

                    End Select

                End With

            End If


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Updates the coordinate readout on every move, then gives drag feedback for the current tool.
    ''' </summary>
    Private Sub PDraw_MouseMove(sender As Object, e As MouseEventArgs) Handles PDraw.MouseMove

        With CType(sender, Control)

            p1 = .PointToScreen(New Point(e.X, e.Y))
            Dim dx As Integer = p1.X - p0.X
            Dim dy As Integer = p1.Y - p0.Y
            c1 = e.Location

            Dim PictureP As PointF
            Dim DrawingP As PointF
            Dim r As RectangleF

            Try

                If IsNothing(DrawGDI) Then Return

                Cursor.Current = Cursors.Default


                ' Lets any pending repaint of PDraw finish before reversible frames are drawn over
                ' it.
                PDraw.Update()

                GetDrawingCoordinates(CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, c1, PictureP)

                ' Without a frame, the readout shows page millimetres. With a frame, X is measured
                ' from the inner frame's left edge xi1, and Y is measured upward from yi2.
                ' Example: xi1 = 10, yi2 = 200, pointer at page (60, 50) gives X = 50, Y = 150.
                If IsNothing(Draw) OrElse IsNothing(Draw.DRawFrame) Then
                    GlobalSettings.cFormMain.xy.Text = Format(PictureP.X, "X=0.0mm") & " " & Format(PictureP.Y, "Y=0.0mm")
                Else
                    DrawingP.X = PictureP.X - Draw.DRawFrame.xi1
                    DrawingP.Y = Draw.DRawFrame.yi2 - PictureP.Y
                    GlobalSettings.cFormMain.xy.Text = Format(DrawingP.X, "X=0.0mm") & " " & Format(DrawingP.Y, "Y=0.0mm")
                End If

                Select Case cAction

                    Case VPAN

                        Cursor.Current = Cursors.SizeAll
                        If cStatus = 1 Then
                            ' c0 and c1 are client points of PDraw, which moves with each step, so
                            ' c1 - c0 is the pointer travel since the last step. Each axis moves
                            ' only if at least a tenth of the picture stays past the window's
                            ' left/top edge and its new near edge stays within 90% of the form
                            ' size. Example: Width 1000, Left -850, drag -100 gives -950 + 900 <
                            ' 0, so the move is refused.
                            If PDraw.Left + c1.X - c0.X + 0.9 * PDraw.Width > 0 And PDraw.Left + c1.X - c0.X < 0.9 * Width Then PDraw.Left = PDraw.Left + c1.X - c0.X

                            If PDraw.Top + c1.Y - c0.Y + 0.9 * PDraw.Height > 0 And PDraw.Top + c1.Y - c0.Y < 0.9 * Height Then PDraw.Top = PDraw.Top + c1.Y - c0.Y

                        End If

                    Case VZOOMIN

                        Cursor.Current = Cursors.Cross

                    Case VZOOMOUT

                        Cursor.Current = Cursors.Cross

                    Case VZOOMAREA

                        Cursor.Current = Cursors.Cross
                        If cStatus = 1 Then
                            ' Reversible frames are XOR drawn, so redrawing the old rectangle
                            ' erases it before the new one is drawn. dx and dy go negative when
                            ' dragging up or left.
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                            sRect = New Rectangle(p0.X, p0.Y, dx, dy)
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                        End If

                    Case VINFO


                        ' Outlines the bounding box r of the element under the pointer by
                        ' converting its millimetre corners to picture pixels and then to screen
                        ' points. The local p1 declared here hides the field p1 inside this block.
                        Dim xe As XmlElement = CType(DrawGDI, DrawUtilities2.DrawSVG).GetElementByPoint(PictureP, r)
                        If Not IsNothing(xe) Then


                            Cursor.Current = Cursors.Hand
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                            Dim p, p1 As Point
                            GetPictureCoordinates(PDraw, CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, New PointF(r.Left, r.Top), p)
                            GetPictureCoordinates(PDraw, CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, New PointF(r.Right, r.Bottom), p1)
                            p = CType(sender, Control).PointToScreen(p)
                            p1 = CType(sender, Control).PointToScreen(p1)
                            sRect = New Rectangle(p.X, p.Y, p1.X - p.X, p1.Y - p.Y)
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)

                        End If

                    Case VSELECTLINE

                        Cursor.Current = Cursors.Cross
                        If cStatus = 1 Then
                            ControlPaint.DrawReversibleLine(p0, p1, BackColor)
                            sRect = New Rectangle(p0.X, p0.Y, dx, dy)
                            ControlPaint.DrawReversibleLine(p0, p1, BackColor)
                        End If

                    Case VSELECTAREA

                        Cursor.Current = Cursors.Cross
                        If cStatus = 1 Then
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                            sRect = New Rectangle(p0.X, p0.Y, dx, dy)
                            ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                        End If

                End Select


            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try

        End With

    End Sub

    Private Sub PDraw_MouseUp(sender As Object, e As MouseEventArgs) Handles PDraw.MouseUp

        With CType(sender, Control)

            p2 = .PointToScreen(New Point(e.X, e.Y))

            Try


                ' Only left-button releases finish a tool action; the drag flag below is cleared
                ' only on that path.
                If Not (e.Button = MouseButtons.Left) Then Return

                Dim ix As Integer
                Dim cw As Integer
                Dim ch As Integer

                cStatus = 0
                c2 = e.Location

                GetViewSize(ix, cw, ch)
                Cursor.Current = Cursors.Arrow

                Select Case cAction

                    Case VPAN

                    Case VZOOMIN

                        ' Zooms in by 1.5 but caps the factor so Scale never exceeds 3. Example:
                        ' Scale 2.5 caps sc at 1.2. The released point is then moved to the view
                        ' centre: cw = 800, c2.X = 100, sc = 1.5 gives Left = 400 - 150 = 250.
                        sc = 1.5
                        If sc > 3 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale Then sc = 3 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale
                        CType(DrawGDI, DrawUtilities2.DrawSVG).Scale *= sc
                        PDraw.Visible = False
                        PDraw.Width = PDraw.Width * sc
                        PDraw.Height = PDraw.Height * sc
                        PDraw.Left = 0.5 * cw - c2.X * sc
                        PDraw.Top = 0.5 * ch - c2.Y * sc
                        PDraw.Visible = True
                        nzoom += 1

                    Case VZOOMOUT

                        ' Zooms out by 1.5 about the released point, with no lower limit on Scale.
                        CType(DrawGDI, DrawUtilities2.DrawSVG).Scale /= 1.5
                        PDraw.Visible = False
                        PDraw.Width = PDraw.Width / 1.5
                        PDraw.Height = PDraw.Height / 1.5
                        PDraw.Left = 0.5 * cw - c2.X / 1.5
                        PDraw.Top = 0.5 * ch - c2.Y / 1.5
                        PDraw.Visible = True
                        nzoom += 1

                    Case VZOOMAREA

                        ' Erases the last rubber band and resets sRect so the next area drag
                        ' starts empty.
                        ControlPaint.DrawReversibleFrame(sRect, BackColor, FrameStyle.Dashed)
                        sRect = New Rectangle(0, 0, 0, 0)
                        dx = Math.Abs(c2.X - c0.X)
                        dy = Math.Abs(c2.Y - c0.Y)
                        ' Takes the smaller of the two factors that fit the dragged box into 90%
                        ' of the view, capped so Scale stays at or below 4. Example: view 800×600
                        ' and box 200×100 give scx 3.6 and scy 5.4, so sc = 3.6.
                        scx = 0.9 * cw / dx
                        scy = 0.9 * ch / dy
                        If scx < scy Then sc = scx Else sc = scy
                        If sc > 4 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale Then sc = 4 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale
                        PDraw.Visible = False
                        PDraw.Width = PDraw.Width * sc
                        PDraw.Height = PDraw.Height * sc
                        ' c is the box's top-left in client space whichever way the drag went. The
                        ' offsets below centre the scaled box in the view.
                        If c2.X > c0.X Then c.X = c0.X Else c.X = c2.X
                        If c2.Y > c0.Y Then c.Y = c0.Y Else c.Y = c2.Y
                        PDraw.Left = -c.X * sc + 0.5 * (cw - dx * sc)
                        PDraw.Top = -c.Y * sc + 0.5 * (ch - dy * sc)
                        PDraw.Visible = True
                        CType(DrawGDI, DrawUtilities2.DrawSVG).Scale *= sc
                        nzoom += 1

                End Select

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try

        End With

    End Sub

    Private Sub PDraw_MouseWheel(sender As Object, e As MouseEventArgs) Handles PDraw.MouseWheel

    End Sub

    Private Sub DrawingWindow_MouseDown(sender As Object, e As MouseEventArgs) Handles DrawingWindow.MouseDown

        ' Clicking the docked drawing window also marks this form as the active one.
        GlobalSettings.cFormDraw = Me

    End Sub

    Private Sub DrawingWindow_MouseWheel(sender As Object, e As MouseEventArgs) Handles DrawingWindow.MouseWheel


        Try

            ' The wheel also switches the current tool to zoom out, so a later click zooms out.
            cAction = VZOOMOUT
            ' One notch (Delta 120) gives sc ≈ 1.067 and a reverse notch gives ≈ 0.933. The factor
            ' is capped so Scale stays at or below 5 and PDraw never gets narrower than 50 px.
            sc = 1.0 + 0.2 * e.Delta / 360
            If sc > 5 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale Then sc = 5 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale
            If PDraw.Width * sc < 50 Then sc = 50 / PDraw.Width

            CType(DrawGDI, DrawUtilities2.DrawSVG).Scale *= sc

            ' Shifts Left and Top by half the size change so the picture's centre stays put.
            ' Example: width 600 and sc 1.067 give width 640 and Left moved by -20.
            PDraw.Left = PDraw.Left + 0.5 * (1 - sc) * PDraw.Width
            PDraw.Top = PDraw.Top + 0.5 * (1 - sc) * PDraw.Height
            PDraw.Width = PDraw.Width * sc
            PDraw.Height = PDraw.Height * sc

            nzoom += 1

            ' Shows the scale as "1 : n" with n = 1/Scale, so Scale 0.5 reads "1 : 2.000". Any
            ' exception in the wheel zoom is swallowed.
            If CType(DrawGDI, DrawUtilities2.DrawSVG).Scale > 0 Then
                GlobalSettings.cFormMain.Scale.Text = "1 : " + Format(1 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, "0.000")
            Else
                GlobalSettings.cFormMain.Scale.Text = ""
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub FormDraw_MouseWheel(sender As Object, e As MouseEventArgs) Handles Me.MouseWheel

        DrawingWindow_MouseWheel(sender, e)

    End Sub

    ''' <summary>
    ''' The view origin is always 0 and its size is DrawingWindow's client area; zoom centring uses
    ''' these values.
    ''' </summary>
    Public Sub GetViewSize(ByRef left As Integer, ByRef w As Integer, ByRef h As Integer)

        left = 0
        w = DrawingWindow.Width
        h = DrawingWindow.Height

    End Sub

    ''' <summary>
    ''' Pixels to page millimetres: pixels / DPI gives inches, times 25.4 gives mm, divided by Scale
    ''' removes the zoom. Example: 96 px at 96 DPI is 25.4 mm at Scale 1 and 12.7 mm at Scale 2.
    ''' </summary>
    Public Sub GetDrawingCoordinates(Scale As Single, PictP As Point, ByRef DrawP As PointF)

        Dim gr As Graphics = PDraw.CreateGraphics

        DrawP.X = PictP.X / gr.DpiX * 25.4 / Scale
        DrawP.Y = PictP.Y / gr.DpiY * 25.4 / Scale

        gr.Dispose()

    End Sub

    ''' <summary>
    ''' Inverse of GetDrawingCoordinates, with the result rounded to whole pixels when stored in the
    ''' Point.
    ''' </summary>
    Public Sub GetPictureCoordinates(Pict As System.Windows.Forms.PictureBox, Scale As Single, DrawP As PointF, ByRef PictP As Point)

        Dim gr As Graphics = Pict.CreateGraphics

        PictP.X = DrawP.X * gr.DpiX / 25.4 * Scale
        PictP.Y = DrawP.Y * gr.DpiY / 25.4 * Scale

        gr.Dispose()

    End Sub

    Public Sub Fit()

        cAction = VFIT
        GlobalSettings.cFormMain.Tool.Text = "Fit"
        Fit("XY")

        ' Resetting nzoom marks the view as back at the fitted state.
        nzoom = 0

    End Sub

    ''' <summary>
    ''' Scales the page so it fits DrawingWindow less a 10 px margin; a window under 50 px on either
    ''' side leaves everything untouched. Example: w0 = 800, h0 = 600 and a 297×210 mm page at 96
    ''' DPI (≈1123×794 px) give scx ≈ 0.713 and scy ≈ 0.756, so Scale = 0.713.
    ''' </summary>
    Public Sub Fit(Code As String)

        Try

            Dim gr As Graphics = PDraw.CreateGraphics

            If IsNothing(DrawGDI) Then Return

            DrawingWindow.Select()

            RadDock.ActivateWindow(DrawingWindow)

            Dim w0 As Single = DrawingWindow.Width - 10
            Dim h0 As Single = DrawingWindow.Height - 10

            If w0 < 50 Or h0 < 50 Then Return

            Dim w As Single
            Dim h As Single
            Dim scx As Single
            Dim scy As Single

            If w0 > 0.01 Then
                scx = 1.0 * w0 / (CType(DrawGDI, DrawUtilities2.DrawSVG).PaperWidth * gr.DpiX / 25.4)
            Else
                scx = 999999
            End If
            If h0 > 0.01 Then
                scy = 1.0 * h0 / (CType(DrawGDI, DrawUtilities2.DrawSVG).PaperHeight * gr.DpiY / 25.4)
            Else
                scy = 999999
            End If

            ' For "x" or "y", the other factor is set to 999999 so the comparison below always
            ' picks the remaining axis.
            If Code = "xy" Then
                cAction = VFIT
            ElseIf Code = "x" Then
                scy = 999999
                cAction = VFITWIDTH
            ElseIf Code = "y" Then
                scx = 999999
                cAction = VFITHEIGHT
            End If

            If w0 < 0.01 And h0 < 0.01 Then
                CType(DrawGDI, DrawUtilities2.DrawSVG).Scale = 1
            Else
                If scx > scy Then
                    CType(DrawGDI, DrawUtilities2.DrawSVG).Scale = scy
                Else
                    CType(DrawGDI, DrawUtilities2.DrawSVG).Scale = scx
                End If
            End If

            w = CType(DrawGDI, DrawUtilities2.DrawSVG).PaperWidth * CType(DrawGDI, DrawUtilities2.DrawSVG).Scale * gr.DpiX / 25.4
            h = CType(DrawGDI, DrawUtilities2.DrawSVG).PaperHeight * CType(DrawGDI, DrawUtilities2.DrawSVG).Scale * gr.DpiY / 25.4

            gr.Dispose()

            ' PDraw is resized only when both sides exceed 50 px; otherwise Scale changes but the
            ' picture keeps its size.
            If w > 50 And h > 50 Then

                ' Hiding PDraw while its bounds change keeps intermediate positions from being
                ' painted.
                PDraw.Visible = False
                If Code = "xy" Then
                    PDraw.Left = 3 + (w0 - w) / 2
                    PDraw.Top = (h0 - h) / 2 + 3
                ElseIf Code = "x" Then
                    PDraw.Left = 3 + (w0 - w) / 2
                    ' Fit width keeps the vertical scroll position proportional by scaling Top by
                    ' the new height over the old height.
                    PDraw.Top = PDraw.Top / PDraw.Height * h
                ElseIf Code = "y" Then
                    PDraw.Left = 3 + (w0 - w) / 2
                    PDraw.Top = (h0 - h) / 2 + 3
                End If

                PDraw.Width = w
                PDraw.Height = h
                PDraw.Visible = True

            End If


            If CType(DrawGDI, DrawUtilities2.DrawSVG).Scale > 0 Then
                GlobalSettings.cFormMain.Scale.Text = "1 : " + Format(1 / CType(DrawGDI, DrawUtilities2.DrawSVG).Scale, "0.000")
            Else
                GlobalSettings.cFormMain.Scale.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The zoom, pan and info selectors only store the tool and label it; nothing happens until the
    ''' next click on the picture.
    ''' </summary>
    Public Sub ZoomIn()

        cAction = VZOOMIN
        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        GlobalSettings.cFormMain.Tool.Text = "Zoom In"

    End Sub

    Public Sub ZoomArea()

        cAction = VZOOMAREA
        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        GlobalSettings.cFormMain.Tool.Text = "Zoom Area"

    End Sub

    Public Sub ZoomOut()

        cAction = VZOOMOUT
        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        GlobalSettings.cFormMain.Tool.Text = "Zoom Out"
    End Sub

    Public Sub Pan()

        cAction = VPAN
        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        GlobalSettings.cFormMain.Tool.Text = "Pan"

    End Sub

    Public Sub Info()

        cAction = VINFO

        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        GlobalSettings.cFormMain.Tool.Text = "Info"

    End Sub

    ''' <summary>
    ''' After showing page 1, the tool switches to next page, so further clicks page forward.
    ''' </summary>
    Public Sub FirstPage()

        cAction = VFIRST

        GlobalSettings.cFormMain.Tool.Text = "First Page"

        CType(DrawGDI, DrawUtilities2.DrawSVG).Page = 1

        FormRefresh()

        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        cAction = VNEXT

        GlobalSettings.cFormMain.Tool.Text = "Next Page"

    End Sub

    ''' <summary>
    ''' After showing the last page, the tool switches to previous page, so further clicks page
    ''' backward.
    ''' </summary>
    Public Sub LastPage()

        cAction = VLAST

        GlobalSettings.cFormMain.Tool.Text = "Last Page"

        CType(DrawGDI, DrawUtilities2.DrawSVG).Page = CType(DrawGDI, DrawUtilities2.DrawSVG).Pages

        FormRefresh()

        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        cAction = VPREVIOUS

        GlobalSettings.cFormMain.Tool.Text = "Previous Page"

    End Sub

    ''' <summary>
    ''' Clamps at Pages, and on reaching it switches the tool to previous page. With 3 pages,
    ''' repeated clicks go 1, 2, 3, then 2, 1.
    ''' </summary>
    Public Sub NextPage()

        cAction = VNEXT

        GlobalSettings.cFormMain.Tool.Text = "Next Page"

        CType(DrawGDI, DrawUtilities2.DrawSVG).Page = CType(DrawGDI, DrawUtilities2.DrawSVG).Page + 1
        If CType(DrawGDI, DrawUtilities2.DrawSVG).Page > CType(DrawGDI, DrawUtilities2.DrawSVG).Pages Then CType(DrawGDI, DrawUtilities2.DrawSVG).Page = CType(DrawGDI, DrawUtilities2.DrawSVG).Pages

        FormRefresh()

        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        If CType(DrawGDI, DrawUtilities2.DrawSVG).Page = CType(DrawGDI, DrawUtilities2.DrawSVG).Pages Then

            cAction = VPREVIOUS

            GlobalSettings.cFormMain.Tool.Text = "Previous Page"

        End If

    End Sub

    ''' <summary>
    ''' Clamps at 1, and on reaching it switches the tool back to next page.
    ''' </summary>
    Public Sub PreviousPage()

        cAction = VPREVIOUS

        GlobalSettings.cFormMain.Tool.Text = "Previous Page"

        CType(DrawGDI, DrawUtilities2.DrawSVG).Page = CType(DrawGDI, DrawUtilities2.DrawSVG).Page - 1
        If CType(DrawGDI, DrawUtilities2.DrawSVG).Page < 1 Then CType(DrawGDI, DrawUtilities2.DrawSVG).Page = 1

        FormRefresh()

        DrawingWindow.Select()

        RadDock.ActivateWindow(DrawingWindow)

        If CType(DrawGDI, DrawUtilities2.DrawSVG).Page = 1 Then
            cAction = VNEXT

            GlobalSettings.cFormMain.Tool.Text = "Next Page"

        End If


    End Sub

    ''' <summary>
    ''' Focus on the drawing selects the main form's drawing tab and makes this form the active one.
    ''' </summary>
    Private Sub DrawingWindow_GotFocus(sender As Object, e As EventArgs) Handles DrawingWindow.GotFocus


        GlobalSettings.cFormMain.DrawTab.IsSelected = True
        GlobalSettings.cFormDraw = Me

    End Sub

    ''' <summary>
    ''' Focus on the design tree selects the main form's design tab and makes this form the active
    ''' one.
    ''' </summary>
    Private Sub DesignTreeWindow_GotFocus(sender As Object, e As EventArgs) Handles DesignTreeWindow.GotFocus


        GlobalSettings.cFormMain.DrawDesignTab.IsSelected = True
        GlobalSettings.cFormDraw = Me

    End Sub

End Class
