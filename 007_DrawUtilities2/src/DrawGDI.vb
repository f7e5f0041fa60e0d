' Renders an SVG document held as XML onto GDI+ surfaces: a bitmap, an EMF+ metafile bound to a
' device context, or a printer page. Each entry point prepares a Graphics in millimetre page
' units, resets the depth counter cLvl, finds the first top-level node named svg and hands it to
' wNode. wNode walks the element tree recursively, applying styles, transforms and clip paths
' before dispatching to the shape writers (wPath, wRect, wLine, wCircle, wText, wImage, wUse). The
' methods share inherited state: the bDefs, bSymbol and bPattern flags decide what is drawn or
' measured, pId and pElement cache the last element looked up by wUse or wPattern, and cA carries
' link bounds. Option Compare Text makes every string = and Select Case here case-insensitive, so
' svg and SVG, or bold and Bold, match alike.
Option Compare Text
Imports System.Math
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
''' <summary>
''' Adds GDI+ output on top of DrawSVG; the document, paper size, paging values and the style,
''' colour and lookup helpers used below all come from that base class.
''' </summary>
Public Class DrawGDI
    Inherits DrawSVG

    ''' <summary>
    ''' Both constructors only forward to DrawSVG, one with a file name and one with an XmlDocument.
    ''' </summary>
    Public Sub New(ParentForm As Object, FileName As String)
        MyBase.New(ParentForm, FileName)
    End Sub
    Public Sub New(ParentForm As Object, Doc As Xml.XmlDocument)
        MyBase.New(ParentForm, Doc)
    End Sub
    ''' <summary>
    ''' Draws the whole document into a new bitmap sized to the paper at 96 pixels per inch and
    ''' returns it; the caller owns the bitmap. Any failure shows the exception text and returns
    ''' Nothing.
    ''' </summary>
    Public Function Bitmap() As Bitmap
        Try
            Const dpi As Single = 96
            Dim FactorX As Single = 2.0
            Dim FactorY As Single = 2.0
            Dim i As Integer
            Dim iBmp As Bitmap
            Dim cDev As Graphics
            Dim cStyle As New StyleDef

            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Creating Image ..."
                Application.DoEvents()
            End If

            ' Paper size is in millimetres, so pixels = mm * 96 / 25.4; for 210 x 297 mm that
            ' gives 793.7 and 1122.52, which CInt rounds to 794 x 1123.
            iBmp = New Bitmap(CInt(PaperWidth * dpi / 25.4), CInt(PaperHeight * dpi / 25.4))
            cDev = Graphics.FromImage(iBmp)

            ' The starting value 2.0 is always overwritten here. The factors compare the bitmap's
            ' reported resolution with 96: at 96 dpi both are 1, at 144 dpi both are 1.5, and the
            ' ScaleTransform below shrinks the world by 1/1.5 so millimetre units land on the
            ' pixel grid computed above.
            FactorX = cDev.DpiX / 96
            FactorY = cDev.DpiY / 96
            ' Millimetre page units mean SVG user coordinates are drawn as millimetres, as in the
            ' other output methods of this class.
            cDev.PageUnit = GraphicsUnit.Millimeter
            cDev.CompositingQuality = CompositingQuality.HighQuality
            cDev.SmoothingMode = SmoothingMode.HighQuality
            cDev.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            cDev.TranslateTransform(0, 0)

            cDev.ScaleTransform(1 / FactorX, 1 / FactorY, Drawing.Drawing2D.MatrixOrder.Prepend)


            ' wNode increments cLvl on entry and decrements it only when it finishes normally, so
            ' the counter is reset before each walk.
            cLvl = 0

            ' Doc.ChildNodes can also hold the XML declaration and comments; only the first node
            ' named svg is rendered, and the loop stops there.
            For i = 0 To Doc.ChildNodes.Count - 1
                If Doc.ChildNodes(i).Name = "svg" Then
                    wNode(cDev, "", Doc.ChildNodes(i), cStyle)
                    Exit For
                End If
            Next

            ' Disposing the Graphics releases only the drawing surface; the bitmap stays valid for
            ' the caller.
            cDev.Dispose()
            Return iBmp
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function
    Public Sub BitmapSave(Filename As String, ImageFormat As Imaging.ImageFormat)

    End Sub
    ''' <summary>
    ''' Records the drawing into an EMF+ metafile bound to the device context of g, for display on
    ''' screen. A first A4-sized (210 x 297 mm) metafile is created only to read its
    ''' PhysicalDimension, from which the scale of the real metafile frame is derived, and it is
    ''' disposed straight away. Status text is updated before rendering and, through the outer
    ''' Finally, after it, even when an error occurs.
    ''' </summary>
    Public Function Screen(g As Graphics) As Metafile
        Try
            Dim cDev As Graphics
            Dim iMetafile As Metafile
            Dim iMetafileSize As Metafile
            Dim hdc As IntPtr
            Dim r As New RectangleF
            Dim Scalex As Single
            Dim Scaley As Single
            Dim DPI As Integer
            Dim cStyle As StyleDef

            Dim i As Integer

            Try

                If Not IsNothing(ParentForm) Then
                    ParentForm.msg.Text = "Displaying Drawing ..."
                    Application.DoEvents()
                End If

                DPI = g.DpiY
                hdc = g.GetHdc
                r.X = 0.0
                r.Y = 0.0
                r.Width = 210.0
                r.Height = 297.0
                iMetafileSize = New Metafile(hdc, r, MetafileFrameUnit.Millimeter, EmfType.EmfPlusOnly)
                ' Scalex is a linear function of the reference metafile's reported width, then
                ' scaled by the device DPI relative to 96; DPI 120 multiplies it by 1.25. Scaley
                ' follows the reference's height-to-width ratio, so the frame keeps that
                ' proportion.
                Scalex = 0.0379 * iMetafileSize.PhysicalDimension.Width - 0.0019
                Scalex = Scalex * DPI / 96
                Scaley = iMetafileSize.PhysicalDimension.Height / iMetafileSize.PhysicalDimension.Width * Scalex * 0.9989
                iMetafileSize.Dispose()

                ' The final frame is the paper size multiplied by these factors; the Graphics
                ' below still works in millimetre page units.
                r.Width = PaperWidth * Scalex
                r.Height = PaperHeight * Scaley
                iMetafile = New Metafile(hdc, r, MetafileFrameUnit.Millimeter, EmfType.EmfPlusOnly)

                cDev = Graphics.FromImage(iMetafile)
                cDev.PageUnit = GraphicsUnit.Millimeter
                cDev.CompositingQuality = CompositingQuality.HighQuality
                cDev.SmoothingMode = SmoothingMode.HighQuality
                cDev.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

                cLvl = 0

                For i = 0 To Doc.ChildNodes.Count - 1
                    If Doc.ChildNodes(i).Name = "svg" Then
                        wNode(cDev, "", Doc.ChildNodes(i), cStyle)
                        Exit For
                    End If
                Next

                ' The result is assigned before the recording Graphics is disposed; disposing it
                ' completes the metafile recording, so the returned metafile is complete once this
                ' method returns.
                Screen = iMetafile

                cDev.Dispose()

            Catch ex As Exception
                MsgBox(ex.ToString)
                Screen = Nothing
            End Try

        Finally

            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                Application.DoEvents()
            End If

        End Try
    End Function
    ''' <summary>
    ''' Follows the same recording steps as Screen, with three differences: it measures against the
    ''' whole screen's device context instead of a caller-supplied Graphics, it leaves out the extra
    ''' height correction on Scaley, and it starts the walk with no inherited style.
    ''' </summary>
    Public Function Metafile() As Metafile
        Try
            Dim cDev As Graphics
            Dim g As Graphics
            Dim iMetafile As Metafile
            Dim iMetafileSize As Metafile
            Dim hdc As IntPtr
            Dim r As New RectangleF
            Dim Scalex As Single
            Dim Scaley As Single
            Dim DPI As Integer


            Dim i As Integer

            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Displaying Drawing ..."
                Application.DoEvents()
            End If

            ' A zero window handle gives a Graphics for the whole screen, so DPI here is the
            ' display's vertical resolution.
            g = Graphics.FromHwnd(IntPtr.Zero)
            DPI = g.DpiY
            hdc = g.GetHdc
            r.X = 0.0
            r.Y = 0.0
            r.Width = 210.0
            r.Height = 297.0
            iMetafileSize = New Metafile(hdc, r, MetafileFrameUnit.Millimeter, EmfType.EmfPlusOnly)
            Scalex = 0.0379 * iMetafileSize.PhysicalDimension.Width - 0.0019
            Scalex = Scalex * DPI / 96
            Scaley = iMetafileSize.PhysicalDimension.Height / iMetafileSize.PhysicalDimension.Width * Scalex
            iMetafileSize.Dispose()

            r.Width = PaperWidth * Scalex
            r.Height = PaperHeight * Scaley
            iMetafile = New Metafile(hdc, r, MetafileFrameUnit.Millimeter, EmfType.EmfPlusOnly)

            cDev = Graphics.FromImage(iMetafile)
            cDev.PageUnit = GraphicsUnit.Millimeter
            cDev.CompositingQuality = CompositingQuality.HighQuality
            cDev.SmoothingMode = SmoothingMode.HighQuality
            cDev.TextRenderingHint = TextRenderingHint.ClearTypeGridFit

            cLvl = 0

            For i = 0 To Doc.ChildNodes.Count - 1
                If Doc.ChildNodes(i).Name = "svg" Then
                    wNode(cDev, "", Doc.ChildNodes(i), Nothing)
                    Exit For
                End If
            Next

            Metafile = iMetafile

        Catch ex As Exception
            MsgBox(ex.ToString)
            Metafile = Nothing
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                Application.DoEvents()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Renders the document onto a Graphics supplied by the caller and disposes that Graphics at
    ''' the end, so the caller must not use it afterwards.
    ''' </summary>
    Public Sub Print(cDev As Graphics, Margin As Single)
        Try
            Dim x As Single
            Dim y As Single

            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Printing ..."
                Application.DoEvents()
            End If

            cDev.PageUnit = GraphicsUnit.Millimeter

            ' A positive PrintScale means the drawing does not fit the paper. The user can keep
            ' the fit-to-paper scale, or answer No, which sets it to zero and falls through to
            ' unscaled printing.
            If PrintScale > 0.0F Then
                If MsgBox("Print greater than paper. Scale print to fit on paper ?", vbYesNo) = vbNo Then
                    PrintScale = 0.0F
                End If
            End If


            ' Only one adjustment is applied: either the uniform scale, or a shift of the origin
            ' by minus Margin. Margin 10 moves every point 10 mm left and 10 mm up.
            If PrintScale > 0.0F Then
                cDev.ScaleTransform(PrintScale, PrintScale, MatrixOrder.Prepend)
            Else
                x = -1.0F * Margin
                y = -1.0F * Margin
                cDev.TranslateTransform(x, y, MatrixOrder.Prepend)
            End If

            cLvl = 0

            For i As Integer = 0 To Doc.ChildNodes.Count - 1
                If Doc.ChildNodes(i).Name = "svg" Then
                    wNode(cDev, "", Doc.ChildNodes(i), Nothing)
                    Exit For
                End If
            Next

            cDev.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally

            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Finished ..."
                Application.DoEvents()
            End If

        End Try
    End Sub
    ''' <summary>
    ''' Applies an element's transform attribute to cDev, or a page offset for the special id
    ''' Scaled. The last parsed values are recorded in the inherited cTrans, which is reset to
    ''' identity values on every call. Each operation is prepended, so for translate(10,20) scale(2)
    ''' a point is scaled first and then moved, matching SVG's right-to-left composition. The local
    ''' cA here is the attribute text and hides the inherited link field of the same name.
    ''' </summary>
    Public Sub GetTransform(ByRef cDev As Graphics, ByVal cElement As Xml.XmlElement, ByRef Id As String)
        Dim cA, cV(10) As String
        Dim i, j As Integer
        Dim Trans As String

        cA = cElement.GetAttribute("transform")

        Try
            cTrans.xs = 1.0
            cTrans.ys = 1.0
            cTrans.tx = 0.0
            cTrans.ty = 0.0
            cTrans.angle = 0.0

            ' Elements with id Scaled are placed by the paging values instead of their own
            ' attribute: x0 + dx across and y0 - Page * dy vertically, so Page 2 with dy 297 gives
            ' a vertical offset of y0 - 594. With more than one page, the clip path named P plus
            ' the page number is also applied.
            If Id = "Scaled" Then
                cDev.TranslateTransform(x0 + dx, y0 - 1 * Page * dy, MatrixOrder.Prepend)
                If Pages > 1 Then SetClipPath(cDev, cElement, "P" & Page)
                Exit Sub
            End If

            If cA = "" Then Exit Sub
            cA.Replace(" ", "")
            ' Operations are consumed left to right. i and j bound the first parenthesised
            ' argument list, the name before it selects the operation, and cA is cut to the text
            ' after the closing parenthesis. For translate(10,20) scale(2), the first pass yields
            ' translate with 10,20 and leaves scale(2).
            i = InStr(cA, "(", CompareMethod.Text)
            Do While i > 0
                j = InStr(cA, ")", CompareMethod.Text)
                Trans = Trim(Mid(cA, 1, i - 1))
                cV(0) = Trim(Mid(cA, i + 1, j - i - 1))
                cA = Trim(Mid(cA, j + 1))
                If Trans = "translate" Then
                    ' Arguments are split on commas only; a missing ty keeps the reset value 0.
                    cV = cV(0).Split(","c)
                    If cV.Length > 0 Then cTrans.tx = Val(cV(0))
                    If cV.Length > 1 Then cTrans.ty = Val(cV(1))
                    cDev.TranslateTransform(cTrans.tx, cTrans.ty, MatrixOrder.Prepend)
                ElseIf Trans = "scale" Then
                    cV = cV(0).Split(","c)
                    ' A single scale value applies to both axes and is skipped when it is zero;
                    ' two values scale x and y separately.
                    If cV.Length = 1 Then
                        cTrans.xs = Val(cV(0))
                        If cTrans.xs <> 0.0 Then cDev.ScaleTransform(cTrans.xs, cTrans.xs, MatrixOrder.Prepend)
                    ElseIf cV.Length = 2 Then
                        cTrans.xs = Val(cV(0))
                        cTrans.ys = Val(cV(1))
                        cDev.ScaleTransform(cTrans.xs, cTrans.ys, MatrixOrder.Prepend)
                    End If
                ElseIf Trans = "rotate" Then
                    cV(0) = Mid(cV(0), 1, i - 1)
                    cV = cV(0).Split(","c)
                    ' RotateTransform is called with the angle only; the optional cx and cy values
                    ' are just kept in cTrans.
                    If cV.Length > 0 Then cTrans.angle = Val(cV(0))
                    If cV.Length > 1 Then cTrans.cx = Val(cV(1))
                    If cV.Length > 2 Then cTrans.cy = Val(cV(2))
                    cDev.RotateTransform(cTrans.angle, MatrixOrder.Prepend)
                End If
                i = InStr(cA, "(", CompareMethod.Text)
            Loop
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Intersects the current clip of cDev with the shape referenced by a clip-path value, so
    ''' nested groups can only narrow the visible area. The clip lasts until the caller restores its
    ''' saved GraphicsState, which wNode does after the element's children.
    ''' </summary>
    Public Sub SetClipPath(ByRef cDev As Graphics, ByVal cElement As Xml.XmlElement, ClipPath As String)
        Dim path As New Drawing2D.GraphicsPath
        Dim r As RectangleF
        Dim stmp As String
        Dim pts As PointF() = New PointF(1000) {}
        Dim np As Integer
        Dim rPath As Xml.XmlElement 'Reference element id

        Try
            ' Empty or none means no clipping. Otherwise url, #, and the parentheses are blanked
            ' out, so url(#clip1) becomes clip1 after trimming.
            If ClipPath = "" Or ClipPath = "none" Then Exit Sub
            ClipPath = Replace(ClipPath, "url", " ",,, CompareMethod.Text)
            ClipPath = Replace(ClipPath, "#", " ",,, CompareMethod.Text)
            ClipPath = Replace(ClipPath, "(", " ",,, CompareMethod.Text)
            ClipPath = Replace(ClipPath, ")", " ",,, CompareMethod.Text)
            ClipPath = Trim(ClipPath)

            rPath = GetElementById(ClipPath)
            If Not IsNothing(rPath) Then
                ' Only the first rect or path child of the referenced element is used; the
                ' parameter cElement is reused as the loop variable.
                For Each cElement In rPath.ChildNodes
                    Select Case cElement.Name
                        Case "rect"
                            r.X = GetDbl(cElement.GetAttribute("x"), 0)
                            r.Y = GetDbl(cElement.GetAttribute("y"), 0)
                            r.Width = GetDbl(cElement.GetAttribute("width"), 0)
                            r.Height = GetDbl(cElement.GetAttribute("height"), 0)
                            path.AddRectangle(r)
                            Exit For
                        Case "path"
                            stmp = cElement.GetAttribute("d")
                            ' GetPath fills pts and the point count np from the d attribute; the
                            ' slot after the last point is then set to a copy of the last point
                            ' before the polygon is added.
                            GetPath(stmp, pts, np)
                            pts(np).X = pts(np - 1).X
                            pts(np).Y = pts(np - 1).Y
                            path.AddPolygon(pts)
                            Exit For
                    End Select
                Next
                Dim region As New Region(path)
                cDev.SetClip(region, CombineMode.Intersect)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the viewBox attribute into cViewBox. Without the attribute, the box defaults to
    ''' 0,0,210,297 and cDev is left untouched. With it, the four numbers are parsed and the origin
    ''' is moved down by PaperHeight.
    ''' </summary>
    Public Sub GetViewBox(ByVal cDev As Graphics, ByVal cElement As Xml.XmlElement, ByRef cViewBox As ViewBoxDef)
        Try
            Dim stmp As String
            Dim cV(10) As String

            stmp = cElement.GetAttribute("viewBox")
            If stmp = "" Then
                cViewBox.x = 0.0
                cViewBox.y = 0.0
                cViewBox.width = 210.0
                cViewBox.height = 297.0
            Else
                ' Values are split on commas if any comma is present and otherwise on single
                ' spaces, so 0 0 210 297 and 0,0,210,297 both give four entries.
                If InStr(stmp, ",", CompareMethod.Text) Then
                    cV = stmp.Split(","c)
                Else
                    stmp.Replace("  ", " ")
                    cV = stmp.Split(CChar(" "))
                End If
                cViewBox.x = Val(cV(0))
                cViewBox.y = Val(cV(1))
                cViewBox.width = Val(cV(2))
                cViewBox.height = Val(cV(3))

                ' Because it is prepended, this shift applies to every child drawn under the svg
                ' element until wNode restores the state; with PaperHeight 297, a point at y 0
                ' lands 297 mm down.
                cDev.TranslateTransform(0, PaperHeight, MatrixOrder.Prepend)

                Dim r As New RectangleF
                r.X = cViewBox.x
                r.Y = cViewBox.y
                r.Width = cViewBox.width
                r.Height = cViewBox.height
                Dim path As New Drawing2D.GraphicsPath
                path.AddRectangle(r)
                Dim region As New Region(path)


            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the pen and the fill brush from a StyleDef. Stroke and fill colours accept rgb(...)
    ''' text, handled by GetRGB, or anything ColorTranslator.FromHtml understands, such as colour
    ''' names and #rrggbb. The brush is replaced only for a solid fill; with fill none or a url(...)
    ''' pattern reference, the caller's brush is left as passed in, and callers check Fill before
    ''' filling.
    ''' </summary>
    Public Sub SetStyles(ByRef cStyle As StyleDef, ByRef cPen As Pen, ByRef cBrush As SolidBrush)
        Dim c As System.Drawing.Color
        Dim icolor As Integer
        Dim DashPattern As Single() = New Single() {1, 1, 1, 1, 1, 1, 1, 1}
        Dim Cs(20) As String 'Dash style array
        Dim i, n As Integer

        Try
            ' For stroke none, c keeps its default value and a pen is still created; callers skip
            ' drawing with it.
            If cStyle.Stroke = "none" Then
            ElseIf InStr(cStyle.Stroke, "rgb", CompareMethod.Text) > 0 Then
                c = GetRGB(cStyle.Stroke)
            Else
                c = System.Drawing.ColorTranslator.FromHtml(cStyle.Stroke)
            End If

            CheckColor(c)
            ' Val reads the leading number of the stroke width text, so 0.5 gives a 0.5 mm pen
            ' under millimetre page units.
            cPen = New Pen(c, Val(cStyle.Strokewidth))
            cPen.LineJoin = LineJoin.Round

            ' GDI+ dash lengths are multiples of the pen width, so each SVG length is divided by
            ' the stroke width. Counts of 1, 3, 5 or 7 get one extra entry of 1 / width so the
            ' lengths pair up as dash and gap. With width 0.5, 3 becomes {6, 2} and 3 1 also
            ' becomes {6, 2}.
            If cStyle.StrokeDashArray <> "" Then
                Cs = cStyle.StrokeDashArray.Split(CChar(" "))
                n = Cs.Length
                If n = 1 Or n = 3 Or n = 5 Or n = 7 Then n = n + 1
                DashPattern = New Single(n - 1) {}
                For i = 0 To Cs.Length - 1
                    DashPattern(i) = Val(Cs(i)) / Val(cStyle.Strokewidth)
                Next
                If n > Cs.Length Then DashPattern(n - 1) = 1.0 / Val(cStyle.Strokewidth)
                cPen.DashPattern = DashPattern
            End If

            If cStyle.Fill = "none" Then
            ElseIf InStr(cStyle.Fill, "rgb", CompareMethod.Text) Then
                c = GetRGB(cStyle.Fill)
                CheckColor(c)
                ' Opacity none keeps the colour as parsed. Otherwise alpha is opacity times 255,
                ' so 0.5 gives 127.5, which the Integer conversion rounds to 128.
                If cStyle.Opacity = "none" Then
                    icolor = 0
                    cBrush = New SolidBrush(c)
                Else
                    icolor = Val(cStyle.Opacity) * 255
                    cBrush = New SolidBrush(Color.FromArgb(icolor, c))
                End If
            ElseIf InStr(cStyle.Fill, "url(", CompareMethod.Text) Then
            Else
                c = System.Drawing.ColorTranslator.FromHtml(cStyle.Fill)
                CheckColor(c)
                If cStyle.Opacity = "none" Then
                    icolor = 0
                    cBrush = New SolidBrush(c)
                Else
                    icolor = Val(cStyle.Opacity) * 255
                    cBrush = New SolidBrush(Color.FromArgb(icolor, c))
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a font to the pen and brush. Weight and style are compared without case, and
    ''' text-decoration is searched for both underline and line-through, so both can be set at once.
    ''' The FontStyle flags are distinct bits, so adding them combines them. Size is FontSizeValue
    ''' in millimetres.
    ''' </summary>
    Public Sub SetStyles(ByRef cStyle As StyleDef, ByRef cPen As Pen, ByRef cBrush As SolidBrush, ByRef cFont As Font)
        Dim ns As FontStyle = FontStyle.Regular

        Try
            SetStyles(cStyle, cPen, cBrush)
            If cStyle.FontWeight = "bold" Then ns = FontStyle.Bold
            If cStyle.FontStyle = "italic" Then ns = ns + FontStyle.Italic
            If InStr(cStyle.TextDecoration, "underline", CompareMethod.Text) > 0 Then ns = ns + FontStyle.Underline
            If InStr(cStyle.TextDecoration, "line-through", CompareMethod.Text) > 0 Then ns = ns + FontStyle.Strikeout
            cFont = New Font(cStyle.FontFamily, cStyle.FontSizeValue, ns, GraphicsUnit.Millimeter)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Renders one element and then its children, recursively. GetStyles merges the element's style
    ''' into cStyle. The Graphics state is saved before the element's transform is applied and
    ''' restored after its children, so a translate, viewBox shift or group clip set here reaches
    ''' only this subtree. An element without an id takes its parent's id, which is written back
    ''' into the document, so SetPages and the Scaled check in GetTransform see the id of the
    ''' nearest ancestor that has one.
    ''' </summary>
    Public Sub wNode(ByVal cDev As Graphics, ByVal pId As String, ByVal cElement As Xml.XmlElement, ByVal cStyle As StyleDef)
        Dim stmp, sId, sChild As String
        Dim ViewBox As ViewBoxDef
        Dim gState As Drawing2D.GraphicsState

        Try
            cLvl = cLvl + 1
            ni = ni + 1
            If IsNothing(cElement) Then Exit Sub
            sId = cElement.GetAttribute("id")
            If sId = "" Then
                sId = pId
                cElement.SetAttribute("id", sId)
            End If
            stmp = cElement.Name
            Dim cTitle As String = cElement.GetAttribute("title")
            Dim cOnload As String = cElement.GetAttribute("onload")

            GetStyles(cElement, cStyle)
            SetPages(sId, cStyle)

            gState = cDev.Save
            GetTransform(cDev, cElement, sId)

            Select Case stmp
                Case "svg"
                    ' A new svg root clears the definition flags left over from any earlier walk.
                    bDefs = False
                    nDefs = 0
                    bSymbol = False
                    bPattern = False
                    GetViewBox(cDev, cElement, ViewBox)
                Case "g"
                    SetClipPath(cDev, cElement, cStyle.ClipPath)
                Case "path"
                    wPath(cDev, cElement, cStyle)
                Case "rect"
                    wRect(cDev, cElement, cStyle)
                Case "line"
                    wLine(cDev, cElement, cStyle)
                Case "circle"
                    wCircle(cDev, cElement, cStyle)
                Case "text"
                    ' With an onload attribute, wText runs a second time after the styles are
                    ' re-read from the element; clearing the local cOnload ends the loop after
                    ' that second pass. wText reads onload itself and draws no lines while it is
                    ' set, but still records sizes and extents.
                    Do
                        wText(cDev, cElement, cStyle)
                        If cOnload = "" Then Exit Do
                        GetStyles(cElement, cStyle)
                        cOnload = ""
                    Loop
                Case "tspan"
                    wText(cDev, cElement, cStyle)
                Case "image"
                    wImage(cDev, cElement, cStyle)
                Case "use"
                    wUse(cDev, cElement, cStyle)
                Case "defs"
                    bDefs = True
                ' symbol, pattern and clipPath are not in the child list below, so these cases are
                ' reached only when wNode is called on such an element directly, as wPattern and
                ' wUse do.
                Case "symbol"
                    bSymbol = True
                    wSymbol(cDev, sId, cStyle)
                Case "pattern"
                    bPattern = True
                Case "clipPath"
                Case "style"
                    GetCSS(cElement)
                Case "a"
                    ' Link target and active flag are kept in the inherited cA, so wRect and
                    ' wImage record their bounds into cA.rect.
                    cA.href = cElement.GetAttribute("xlink:href")
                    cA.active = True
            End Select

            ' A child is walked only if a slash followed by its name occurs in the list, compared
            ' without case; text nodes (#text) and unlisted elements such as title are skipped.
            ' Inside defs only style children are walked, so definitions are not drawn in place;
            ' wUse and wPattern reach them instead.
            For Each el As Object In cElement.ChildNodes
                sChild = el.Name
                If InStr("/svg/g/rect/line/circle/text/tspan/path/use/image/a/style/defs", "/" + el.Name, CompareMethod.Text) > 0 Then
                    If (Not bDefs) Or (bDefs And el.Name = "style") Then
                        wNode(cDev, sId, el, cStyle)
                    End If
                End If
            Next

            ' Flags set on entry are cleared once the children are done; nDefs counts finished
            ' defs blocks.
            Select Case stmp
                Case "defs"
                    bDefs = False
                    nDefs = nDefs + 1
                Case "symbol"
                    bSymbol = False
                Case "pattern"
                    bPattern = False
            End Select


            cElement = Nothing
            cDev.Restore(gState)

            cLvl = cLvl - 1


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a straight line from x1,y1 to x2,y2, with missing coordinates taken as 0; SetStyles
    ''' replaces the default pen. A line has no fill, so it is drawn only when visibility is visible
    ''' and a stroke is set.
    ''' </summary>
    Public Sub wLine(ByRef cDev As Graphics, ByVal cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        Dim cPen As Pen = New Pen(Color.Black, 0.1)
        Dim cBrush As New SolidBrush(Color.PeachPuff)

        Dim x1 As Single = GetDbl(cElement.GetAttribute("x1"), 0)
        Dim y1 As Single = GetDbl(cElement.GetAttribute("y1"), 0)
        Dim x2 As Single = GetDbl(cElement.GetAttribute("x2"), 0)
        Dim y2 As Single = GetDbl(cElement.GetAttribute("y2"), 0)

        Try
            SetStyles(cStyle, cPen, cBrush)
            If cStyle.Visibility = "visible" And cStyle.Stroke <> "none" Then
                cDev.DrawLine(cPen, x1, y1, x2, y2)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Parses the d attribute into polylines and hands each finished subpath to wPathDraw.
    ''' Characters are scanned one at a time; each command letter closes the text gathered since the
    ''' previous letter, and that text is interpreted according to the previous letter lm. A
    ''' trailing / is appended as a sentinel so the last command is processed. pts holds up to 50001
    ''' points.
    ''' </summary>
    Public Sub wPath(ByRef cDev As Graphics, ByVal cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        Dim cPath As String = cElement.GetAttribute("d")
        Dim cVal(50000) As String
        Dim pts As PointF() = New PointF(50000) {}
        Dim c, lc As String
        Dim i, j, n, np As Integer
        Dim stmp As String
        Dim lm As Integer

        Try
            cPath = Trim(cPath) & "/"
            i = 0
            n = cPath.Length
            np = 1
            stmp = ""
            c = ""
            lm = 0
            Do While i < n
                lc = cPath(i)
                ' With Option Compare Text, this letter test ignores case, so H, V, c and other
                ' case variants also end a segment. The branches below compare character codes
                ' exactly, and only M, L, l, h, v, z and Z add points; segments for m, C, H, V and
                ' c add nothing.
                If lc = "M" Or lc = "m" Or lc = "L" Or lc = "l" Or lc = "h" Or lc = "v" Or lc = "C" Or lc = "z" Or lc = "Z" Or lc = "/" Then
                    stmp = Trim(stmp)
                    ' M starts a new subpath: the points gathered so far are drawn first, then the
                    ' first pair becomes the start point and any further pairs become line-to
                    ' points. For M 10 10 L 20 10 z, the M pass sets pts(0) to 10,10, the L pass
                    ' adds 20,10, and the z pass at the sentinel adds 10,10 again, giving np = 3.
                    If lm = Asc("M") Then
                        If np > 1 Then wPathDraw(cDev, cStyle, pts, np)
                        np = 1
                        cVal = stmp.Split(" "c)
                        pts(np - 1).X = Val(cVal(0))
                        pts(np - 1).Y = Val(cVal(1))
                        If cVal.Length > 2 Then
                            For j = 2 To cVal.Length - 1 Step 2
                                np = np + 1
                                pts(np - 1).X = Val(cVal(j))
                                pts(np - 1).Y = Val(cVal(j + 1))
                            Next
                        End If
                        c = ""
                    ElseIf lm = Asc("m") Then
                    ElseIf lm = Asc("L") Then
                        cVal = stmp.Split(CChar(" "))
                        np = np + 1
                        pts(np - 1).X = Val(cVal(0))
                        pts(np - 1).Y = Val(cVal(1))
                    ElseIf lm = Asc("l") Then
                        cVal = stmp.Split(CChar(" "))
                        np = np + 1
                        pts(np - 1).X = pts(np - 2).X + Val(cVal(0))
                        pts(np - 1).Y = pts(np - 2).Y + Val(cVal(1))
                    ElseIf lm = Asc("h") Then
                        cVal = stmp.Split(CChar(" "))
                        np = np + 1
                        pts(np - 1).X = pts(np - 2).X + Val(cVal(0))
                        pts(np - 1).Y = pts(np - 2).Y
                    ElseIf lm = Asc("v") Then
                        cVal = stmp.Split(CChar(" "))
                        np = np + 1
                        pts(np - 1).X = pts(np - 2).X
                        pts(np - 1).Y = pts(np - 2).Y + Val(cVal(0))
                    ElseIf lm = Asc("C") Then
                    ElseIf lm = Asc("z") Or lm = Asc("Z") Then 'Close path
                        np = np + 1
                        pts(np - 1).X = pts(0).X
                        pts(np - 1).Y = pts(0).Y
                    End If

                    lm = Asc(lc)
                    stmp = ""
                Else
                    ' Control characters and commas count as spaces, runs of spaces collapse to
                    ' one, and a leading space is dropped while c is empty. A minus directly after
                    ' another character gets a space in front, so 10-5 becomes 10 -5.
                    If Asc(lc) < 32 Then lc = " "
                    If lc = "," Then lc = " "
                    If c = " " And lc = " " Then
                    ElseIf c = "" And lc = " " Then
                    ElseIf c <> " " And lc = "-" Then
                        stmp = stmp & " " & lc
                        c = lc
                    Else
                        stmp = stmp & lc
                        c = lc
                    End If
                End If
                i = i + 1
            Loop
            wPathDraw(cDev, cStyle, pts, np)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills and strokes one polyline of np points taken from the front of p. The points are copied
    ''' into an array of exactly np elements because FillPolygon and DrawLines use every element of
    ''' the array they are given. Fewer than two points draw nothing.
    ''' </summary>
    Public Sub wPathDraw(ByRef cDev As Graphics, cStyle As StyleDef, ByRef p() As PointF, ByRef np As Integer)
        Dim xmin, xmax, ymin, ymax As Double
        Dim i As Integer
        Dim r As New RectangleF
        Dim pts(np - 1) As PointF
        Dim cPen As Pen = New Pen(Color.Black, 0.1)
        Dim cBrush As New SolidBrush(Color.PeachPuff)

        Try
            If np < 2 Then Exit Sub
            SetStyles(cStyle, cPen, cBrush)

            ' The bounding box of the points is the area that wPattern tiles and clips to; the
            ' first point replaces the start values of ±9e9.
            xmin = 9.0E+09
            xmax = -xmin
            ymin = 9.0E+09
            ymax = -ymin

            For i = 0 To np - 1
                pts(i).X = p(i).X
                pts(i).Y = p(i).Y
                If p(i).X < xmin Then xmin = p(i).X
                If p(i).X > xmax Then xmax = p(i).X
                If p(i).Y < ymin Then ymin = p(i).Y
                If p(i).Y > ymax Then ymax = p(i).Y
            Next

            If cStyle.Visibility = "visible" Then
                r.X = xmin
                r.Y = ymin
                r.Width = xmax - xmin
                r.Height = ymax - ymin
                ' A pattern fill is drawn by tiling, and Fill is then set to none so the solid
                ' fill is skipped; the stroke is still drawn on top.
                If cStyle.Pattern <> "" Then
                    wPattern(cDev, cStyle, r)
                    cStyle.Fill = "none"
                End If


                ' FillPolygon closes the shape itself, while DrawLines draws an open polyline, so
                ' the outline is closed only when the path ended with z.
                If cStyle.Fill <> "none" Then
                    Try
                        cDev.FillPolygon(cBrush, pts)
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                End If

                If cStyle.Stroke <> "none" Then
                    Try
                        cDev.DrawLines(cPen, pts)
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                End If


            End If

            cPen = Nothing
            cBrush = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a circle as an ellipse in its bounding square: cx 50, cy 40 and r 10 give the square
    ''' at 40,30 with side 20. The fill is drawn before the stroke so the outline stays on top.
    ''' </summary>
    Public Sub wCircle(cDev As Graphics, cElement As Xml.XmlElement, cStyle As StyleDef)
        Dim cPen As Pen = New Pen(Color.Black, 0.1)
        Dim cBrush As New SolidBrush(Color.PeachPuff)

        Dim x1 As Single = GetDbl(cElement.GetAttribute("cx"), 0)
        Dim y1 As Single = GetDbl(cElement.GetAttribute("cy"), 0)
        Dim r1 As Single = GetDbl(cElement.GetAttribute("r"), 0)

        Try

            SetStyles(cStyle, cPen, cBrush)
            Dim x, y, w, h As Single
            x = x1 - r1
            y = y1 - r1
            w = r1 * 2
            h = r1 * 2

            If cStyle.Visibility = "visible" Then
                If cStyle.Fill <> "none" Then
                    cDev.FillEllipse(cBrush, CSng(x), CSng(y), CSng(w), CSng(h))
                End If
                If cStyle.Stroke <> "none" Then
                    cDev.DrawEllipse(cPen, CSng(x), CSng(y), CSng(w), CSng(h))
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills and strokes an axis-aligned rectangle. Rectangles with zero or negative size, or with
    ''' x or y beyond ±10000, are skipped. Inside an a element the rectangle's bounds are stored in
    ''' cA.rect, and the last such shape wins.
    ''' </summary>
    Public Sub wRect(ByRef cDev As Graphics, ByVal cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        Dim path As New Drawing2D.GraphicsPath
        Dim r As RectangleF
        Dim cPen As Pen = New Pen(Color.Black, 0.1)
        Dim cBrush As New SolidBrush(Color.PeachPuff)
        Dim x, y, w, h As Single

        x = GetDbl(cElement.GetAttribute("x"), 0)
        y = GetDbl(cElement.GetAttribute("y"), 0)
        w = GetDbl(cElement.GetAttribute("width"), 0)
        h = GetDbl(cElement.GetAttribute("height"), 0)


        Try
            SetStyles(cStyle, cPen, cBrush)
            r.X = x
            r.Y = y
            r.Width = w
            r.Height = h
            If r.Width <= 0.0 Or r.Height <= 0.0 Then Exit Sub
            If r.X < -10000.0 Or r.X > 10000.0 Then Exit Sub
            If r.Y < -10000.0 Or r.Y > 10000.0 Then Exit Sub

            If cStyle.Visibility = "visible" Then
                If cStyle.Pattern <> "" Then
                    wPattern(cDev, cStyle, r)
                    cStyle.Fill = "none"
                End If
                If cA.active Then
                    path.AddRectangle(r)
                    cA.rect = path.GetBounds
                End If
                If cStyle.Fill <> "none" Then
                    cDev.FillRectangle(cBrush, x, y, w, h)
                End If
                If cStyle.Stroke <> "none" Then
                    cDev.DrawRectangle(cPen, x, y, w, h)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub wSymbol(ByRef cDev As Graphics, ByRef Id As String, ByVal cStyle As StyleDef)
        Try

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Draws an image named by href, or by xlink:href when href is empty. Three sources are
    ''' accepted: a data URI starting with data:image/png;base64; (ending in a semicolon), whose
    ''' rest is decoded; any other data URI, whose third semicolon-separated part is decoded; and
    ''' otherwise a file path.
    ''' </summary>
    Public Sub wImage(cDev As Graphics, cElement As Xml.XmlElement, cStyle As StyleDef)
        Dim iImage As Image
        Dim path As New Drawing2D.GraphicsPath
        Dim r As New RectangleF
        Dim x As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim y As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim w As Single = GetDbl(cElement.GetAttribute("width"), 0)
        Dim h As Single = GetDbl(cElement.GetAttribute("height"), 0)
        Dim href As String = cElement.GetAttribute("href")

        If href = "" Then href = cElement.GetAttribute("xlink:href")

        Try
            If Mid(href, 1, 22) = "data:image/png;base64;" Then
                Dim b64 As String = Mid(href, 23)
                iImage = ImageFromBase64String(b64)
            ElseIf Mid(href, 1, 5) = "data:" Then
                Dim ss() As String = href.Split(";"c)
                Dim s As String
                s = ss(2)
                If IsNothing(s) Then Exit Sub
                If s = "" Then Exit Sub
                iImage = ImageFromBase64String(s)
            Else
                Dim Path1 As String = ""
                Dim Path2 As String = ""
                Dim sf As String
                Dim i As Integer

                ' Splitting FileName at backslashes leaves Path1 as the drawing's folder and Path2
                ' as the folder above it. For C:\a\b\draw.svg, Path2 ends as C:\a\, which is what
                ' .. in href is changed to after forward slashes become backslashes.
                sf = FileName
                i = InStr(sf, "\", CompareMethod.Text)
                Do While i > 0
                    Path2 = Path1
                    Path1 = Path1 & Mid(sf, 1, i)
                    sf = Mid(sf, i + 1)
                    i = InStr(sf, "\", CompareMethod.Text)
                Loop

                Utilities.Strings.change(href, "/", "\")
                Utilities.Strings.change(href, "..", Path2)
                Utilities.Strings.change(href, "\\", "\")


                If IsNothing(href) Then Exit Sub
                If href = "" Then Exit Sub
                iImage = Drawing.Image.FromFile(href)

            End If

            r.X = x
            r.Y = y

            ' Width and height decide the box. Both negative means image pixels divided by 10, so
            ' 400 x 300 pixels gives 40 x 30 mm. With one side negative, it is derived from the
            ' other by the image's aspect ratio, so width 50 gives height 37.5. Otherwise the
            ' values are used as given, including a missing one read as 0.
            If w < 0 And h < 0 Then
                r.Width = iImage.Width / 10
                r.Height = iImage.Height / 10
            ElseIf w > 0 And h < 0 Then
                r.Width = w
                r.Height = w * iImage.Height / iImage.Width
            ElseIf w < 0 And h > 0 Then
                r.Width = h * iImage.Width / iImage.Height
                r.Height = h
            Else
                r.Width = w
                r.Height = h
            End If

            If cA.active Then
                path.AddRectangle(r)
                cA.rect = path.GetBounds
            End If


            If cStyle.Visibility = "visible" Then
                cDev.DrawImage(iImage, r)
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws the first child text of a text or tspan element, wrapping it into lines no wider than
    ''' maxwidth. The last line's measured width and height are written back as attributes, and
    ''' wExtent stores the page-space extent of the lines. Lines start at x + dx, y + dy and are
    ''' placed 3 mm apart. When onload is set, nothing is drawn, but sizes and extents are still
    ''' recorded.
    ''' </summary>
    Public Sub wText(cDev As Graphics, cElement As Xml.XmlElement, ByRef cStyle As StyleDef)
        Dim x, y, dx, dy As Single
        Dim cFont As Font = Nothing
        Dim cPen As Pen = Nothing
        Dim cBrush As Brush = Nothing
        Dim cSize As New SizeF
        Dim cSize1 As New SizeF
        Dim xp As Double
        Dim r As New RectangleF
        Dim spc, maxwidth, maxheight As Single
        Dim ch As String
        Dim str, text1, text2 As String
        Dim bShift As Boolean
        Dim i, j As Integer

        x = GetDbl(cElement.GetAttribute("x"), 0)
        y = GetDbl(cElement.GetAttribute("y"), 0)
        dx = GetDbl(cElement.GetAttribute("dx"), 0)
        dy = GetDbl(cElement.GetAttribute("dy"), 0)
        Dim x1 As Single = 0.0
        Dim y1 As Single = 0.0
        maxwidth = GetDbl(cElement.GetAttribute("maxwidth"), 99999.0)
        maxheight = GetDbl(cElement.GetAttribute("maxheight"), 99999.0)
        Dim cOnload As String = cElement.GetAttribute("onload")
        Dim txt As String
        If cElement.HasChildNodes Then
            txt = cElement.ChildNodes(0).Value
        Else
            txt = ""
        End If

        Try


            SetStyles(cStyle, cPen, cBrush, cFont)
            If cStyle.Visibility = "visible" Then
                r.X = -100000000
                r.Y = 100000000
                str = txt
                Utilities.Strings.change(str, "lt;", "<")
                Utilities.Strings.change(str, "gt;", ">")
                If str <> "" Then
                    Dim xs As Single = x + dx
                    Dim ys As Single = y + dy
                    ' spc is half the measured width of one space; it offsets each line's start
                    ' and its anchor shift.
                    cSize1 = cDev.MeasureString(" ", cFont)
                    spc = cSize1.Width / 2

                    Do While str <> ""
                        text1 = str
                        text2 = ""
                        cSize = cDev.MeasureString(text1, cFont)
                        j = str.Length - 1
                        ' While the line is too wide, the break search runs backwards from j for
                        ' one of space , ; : / - and cuts just after it, then moves j before that
                        ' break so the next pass finds an earlier one. For alpha beta gamma, the
                        ' first cut gives alpha beta and leaves gamma for the next line. If no
                        ' break is found, the line is kept whole and stays wider than maxwidth.
                        Do While cSize.Width > maxwidth
                            bShift = False
                            For i = j To 1 Step -1
                                ch = Mid(str, i, 1)
                                If InStr(" ,;:/-", ch, CompareMethod.Text) > 0 Then
                                    text1 = Mid(str, 1, i)
                                    text2 = Mid(str, i + 1)
                                    j = i - 1
                                    bShift = True
                                    Exit For
                                End If
                            Next
                            cSize = cDev.MeasureString(text1, cFont)
                            If Not bShift Then Exit Do 'NO text in line
                        Loop
                        str = text2

                        Dim xsave As Single = xs
                        ' middle moves the start left by half the line width less spc, end moves
                        ' it by the full width less 2 * spc, and start or empty keeps it.
                        Select Case cStyle.TextAnchor
                            Case "", "start"
                            Case "middle"
                                xs = CSng(xs - 0.5 * cSize.Width + 1 * spc)
                            Case "end"
                                xs = xs - cSize.Width + 2 * spc
                        End Select

                        If cOnload = "" Then
                            Try
                                xp = xs - spc
                                Dim yp1 As Double = ys - cStyle.BaselineShiftValue * cSize.Height
                                ' A line is drawn only if points just inside its top-left corner
                                ' and near xp,ys both lie in the visible clip region.
                                If cDev.IsVisible(CSng(xp + 0.2), CSng(yp1 + 0.2)) And cDev.IsVisible(CSng(xp + 0.2), CSng(yp1 + cStyle.BaselineShiftValue * cSize.Height - 0.2)) Then
                                    If cStyle.Stroke = "none" Then
                                        cDev.DrawString(text1, cFont, cBrush, xp, yp1)
                                    Else
                                        ' With a stroke, the text is turned into an outline path
                                        ' at FontSizeValue em size, then stroked and filled; the
                                        ' style comparisons here ignore case.
                                        Dim path As New Drawing2D.GraphicsPath
                                        Dim fontFamily As New FontFamily(cStyle.FontFamily)
                                        Dim format As New StringFormat
                                        If cStyle.FontWeight = "Bold" Then
                                            If cStyle.FontStyle = "Italic" Then
                                                path.AddString(text1, fontFamily, CInt(FontStyle.Bold + FontStyle.Italic), cStyle.FontSizeValue, New PointF(xp, yp1), format)
                                            Else
                                                path.AddString(text1, fontFamily, CInt(FontStyle.Bold), cStyle.FontSizeValue, New Point(xp, yp1), format)
                                            End If
                                        Else
                                            If cStyle.FontStyle = "Italic" Then
                                                path.AddString(text1, fontFamily, CInt(FontStyle.Italic), cStyle.FontSizeValue, New PointF(xp, yp1), format)
                                            Else
                                                path.AddString(text1, fontFamily, CInt(FontStyle.Regular), cStyle.FontSizeValue, New Point(xp, yp1), format)
                                            End If

                                        End If
                                        cDev.DrawPath(cPen, path)
                                        If Not IsNothing(cBrush) Then cDev.FillPath(cBrush, path)
                                    End If
                                End If
                                ' r starts far to the left and far below, so the first line sets
                                ' it to that line's box. Later lines can only move its left edge
                                ' right and its top edge up, and extend its right and bottom
                                ' edges.
                                If r.X < xp Then r.X = CSng(xp)
                                If r.Y > yp1 Then r.Y = CSng(yp1)
                                If r.Right < xp + cSize.Width Then r.Width = CSng(xp + cSize.Width - r.Left)
                                If r.Bottom < yp1 + cSize.Height Then r.Height = CSng(yp1 + cSize.Height - r.Top)
                            Catch ex As Exception
                                MsgBox(ex.ToString)
                                Exit Sub
                            End Try
                        End If

                        ' Each line restarts from the unanchored x, so anchoring is applied per
                        ' line.
                        xs = xsave

                        ys += 3

                    Loop
                    ' The element's width and height reflect the last line measured, with one
                    ' decimal.
                    cElement.SetAttributeNode("width", "")
                    cElement.SetAttribute("width", Utilities.Strings.sformat(cSize.Width, "0.#"))
                    cElement.SetAttributeNode("height", "")
                    cElement.SetAttribute("height", Utilities.Strings.sformat(cSize.Height, "0.#"))

                    wExtent(cDev, cElement, r.X, r.Y, r.Right, r.Bottom)
                End If

            End If

            cFont.Dispose()
            cPen.Dispose()
            If Not IsNothing(cBrush) Then cBrush.Dispose()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the page-space box of two world points on the element as ex1, ey1, ex2 and ey2, with
    ''' up to two decimals, so the shape's position can be found later without repeating the
    ''' transforms in effect. Nothing is stored while inside defs and inside a symbol or pattern.
    ''' </summary>
    Public Sub wExtent(ByRef cDev As Graphics, ByRef cElement As Xml.XmlElement, ByVal x1#, ByVal y1#, ByRef x2#, ByRef y2#)
        Dim pp(1) As PointF

        Try
            If bDefs And (bSymbol Or bPattern) Then
            Else
                'Find Extents
                cElement.SetAttributeNode("ex1", "")
                cElement.SetAttributeNode("ey1", "")
                cElement.SetAttributeNode("ex2", "")
                cElement.SetAttributeNode("ey2", "")
                pp(0).X = x1
                pp(0).Y = y1
                ' TransformPoints converts from world to page coordinates, applying every
                ' transform pushed so far by GetTransform, GetViewBox, wUse and wPattern.
                cDev.TransformPoints(CoordinateSpace.Page, CoordinateSpace.World, pp)
                cElement.SetAttribute("ex1", Utilities.Strings.sformat(pp(0).X, "0.##"))
                cElement.SetAttribute("ey1", Utilities.Strings.sformat(pp(0).Y, "0.##"))
                pp(0).X = x2
                pp(0).Y = y2
                cDev.TransformPoints(CoordinateSpace.Page, CoordinateSpace.World, pp)
                cElement.SetAttribute("ex2", Utilities.Strings.sformat(pp(0).X, "0.##"))
                cElement.SetAttribute("ey2", Utilities.Strings.sformat(pp(0).Y, "0.##"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Single-point form: the box reaches 2 units around the transformed point, so a point mapping
    ''' to 10,20 stores 8,18 to 12,22.
    ''' </summary>
    Public Sub wExtent(ByRef cDev As Graphics, ByRef cElement As Xml.XmlElement, ByVal x#, ByVal y#)
        Dim pp(1) As PointF

        Try
            If bDefs And (bSymbol Or bPattern) Then
            Else
                'Find Extents
                cElement.SetAttributeNode("ex1", "")
                cElement.SetAttributeNode("ey1", "")
                cElement.SetAttributeNode("ex2", "")
                cElement.SetAttributeNode("ey2", "")
                pp(0).X = x
                pp(0).Y = y
                cDev.TransformPoints(CoordinateSpace.Page, CoordinateSpace.World, pp)
                cElement.SetAttribute("ex1", Utilities.Strings.sformat(pp(0).X - 2, "0.##"))
                cElement.SetAttribute("ey1", Utilities.Strings.sformat(pp(0).Y - 2, "0.##"))
                cElement.SetAttribute("ex2", Utilities.Strings.sformat(pp(0).X + 2, "0.##"))
                cElement.SetAttribute("ey2", Utilities.Strings.sformat(pp(0).Y + 2, "0.##"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the bounding box cR with copies of the pattern element named in cStyle.Pattern. The
    ''' lookup result is cached in the inherited pId and pElement, which wUse also uses, so repeated
    ''' shapes with the same pattern skip GetElementById. The tile size comes from the pattern's
    ''' width and height and is checked as in wRect.
    ''' </summary>
    Public Sub wPattern(cDev As Graphics, cStyle As StyleDef, cR As RectangleF)
        Dim r As New RectangleF
        Dim xp As Double
        Dim x As Double
        Dim yp As Double
        Dim y As Double
        Dim gState As Drawing2D.GraphicsState

        Try
            If cStyle.Pattern = pId AndAlso
               Not IsNothing(pElement) Then
            Else
                pElement = GetElementById(cStyle.Pattern)
                If IsNothing(pElement) Then Exit Sub
                pId = cStyle.Pattern
            End If
            r.X = GetDbl(pElement.GetAttribute("x"), 0)
            r.Y = GetDbl(pElement.GetAttribute("y"), 0)
            r.Width = GetDbl(pElement.GetAttribute("width"), 0)
            r.Height = GetDbl(pElement.GetAttribute("height"), 0)
            If r.Width <= 0.0 Or r.Height <= 0.0 Then Exit Sub
            If r.X < -10000.0 Or r.X > 10000.0 Then Exit Sub
            If r.Y < -10000.0 Or r.Y > 10000.0 Then Exit Sub

            ' Tiles are clipped to cR: the clip is replaced when none is set and intersected with
            ' the existing clip otherwise.
            Dim path As New Drawing2D.GraphicsPath
            path.AddRectangle(cR)
            Dim region As New Region(path)
            If cDev.Clip.IsInfinite(cDev) Then
                cDev.SetClip(region, CombineMode.Replace)
            Else
                cDev.SetClip(region, CombineMode.Intersect)
            End If
            ' Fill and Pattern are cleared so the tile content drawn through wNode with this style
            ' does not start another pattern fill.
            cStyle.Fill = "none"
            cStyle.Pattern = ""
            cStyle.Pattern = ""
            ' Columns start at cR.Left, so the first horizontal loop never moves x. Rows start at
            ' the pattern's y, moved up by whole tile heights until it is at or above cR.Top: with
            ' top 5, y 12 and height 4, y goes 12, 8, 4.
            r.X = cR.Left
            With r
                If .X >= cR.Left Then
                    x = .X
                    Do While x - .Width >= cR.Left
                        x = x - .Width
                    Loop
                End If
                If .X < cR.Left Then
                    x = .X
                    Do While x + .Width <= cR.Left
                        x = x + .Width
                    Loop
                End If
                If .Y >= cR.Top Then
                    y = .Y
                    Do While y > cR.Top
                        y = y - .Height
                    Loop
                End If
                If .Y < cR.Top Then
                    y = .Y
                    Do While y + .Width < cR.Top - .Height
                        y = y + .Height
                    Loop
                End If
                gState = cDev.Save
                xp = x
                ' Each tile is drawn by moving the origin to xp,yp, rendering the pattern element
                ' and moving back. Tiling continues across and down until cR's right and bottom
                ' edges are passed.
                Do While xp < cR.Right
                    yp = y
                    Do While yp < cR.Bottom
                        cDev.TranslateTransform(xp, yp, MatrixOrder.Prepend)
                        wNode(cDev, "", pElement, cStyle)
                        cDev.TranslateTransform(-1 * xp, -1 * yp, MatrixOrder.Prepend)
                        yp = yp + .Height
                    Loop
                    xp = xp + .Width
                Loop
            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Draws the element referenced by a use element at offset x,y. The reference comes from
    ''' xlink:href or href, with its first character, the #, dropped. A new reference is looked up
    ''' only inside the document's defs element; the same id as last time reuses the cached
    ''' pElement.
    ''' </summary>
    Public Sub wUse(ByRef cDev As Graphics, cElement As Xml.XmlElement, cStyle As StyleDef)
        Dim xo As Single = GetDbl(cElement.GetAttribute("x"), 0)
        Dim yo As Single = GetDbl(cElement.GetAttribute("y"), 0)
        Dim href As String = Utilities.Strings.nz(Mid(cElement.GetAttribute("xlink:href"), 2), Mid(cElement.GetAttribute("href"), 2))
        Dim desc As String = cElement.GetAttribute("desc")

        Try
            If href = "" Then Exit Sub
            If href = pId Then
            Else
                pId = href
                Dim defsElem As Xml.XmlElement = GetElementByName("defs")
                If IsNothing(defsElem) Then
                    pElement = Nothing
                    Exit Sub
                End If
                pElement = GetElementById(defsElem, href)
            End If
            If IsNothing(pElement) Then
                Exit Sub
            End If
            ' The offset is prepended to the current transform. wNode saved the state before
            ' calling here, so the shift ends when the use element's wNode restores it. wExtent
            ' then records a 2-unit box around the offset point on the referenced element,
            ' measured in the already shifted space.
            cDev.TranslateTransform(xo, yo, MatrixOrder.Prepend)
            wExtent(cDev, pElement, xo, yo)
            wNode(cDev, "", pElement, cStyle)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
