' Draws one point symbol, chosen by the string in d, in one of three ways: onto a caller's GDI+
' Graphics centred on a point, into a small bitmap the class creates and keeps in Image, or as
' vector paths through a Telerik FixedContentEditor. Each constructor copies the style arguments
' into the properties, builds the bounding rectangle r (and rw for the PDF case), then draws at
' once by calling Draw or DrawPDF, so all state must be set before that call. Every shape is laid
' out as fractions of r. Option Compare Text makes each comparison against d case-insensitive, in
' both drawing methods and in FindByMarker.
Option Compare Text
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Telerik.Windows.Documents.Fixed.Model.Graphics
Imports Telerik.Windows.Documents.Fixed.Model.Editing
''' <summary>
''' Holds the style and geometry for a single marker, and draws it from inside its own constructor.
''' The fields g, r, rw, p, PDFEditor and ImageScale are shared state between the constructors and
''' the two drawing methods, so they must be filled before Draw or DrawPDF runs.
''' </summary>
Public Class Marker
#Region "Properties"
    ''' <summary>
    ''' A public backing field that is set and read only through Sequence; nothing in this class
    ''' uses the value when drawing.
    ''' </summary>
    Public _Sequence As Integer
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for d, the key that chooses the shape in Draw, DrawPDF and FindByMarker.
    ''' </summary>
    Public _Marker As String
    ''' <summary>
    ''' Shape selector, given either as a name such as "Circle" or as a digit code such as "2". Both
    ''' drawing methods compare it against an If/ElseIf chain that has no final Else, so an
    ''' unrecognised value draws nothing and raises no error.
    ''' </summary>
    Public Property d() As String
        Get
            Return _Marker
        End Get
        Set(value As String)
            _Marker = value
        End Set
    End Property
    ''' <summary>
    ''' Colour for the body of the solid shapes (Circle, Square, triangles, Star, Bar, crosses,
    ''' arrows) and for the letter in CircleA, CircleB and CircleC.
    ''' </summary>
    Public _PointColor As Color
    Public Property PointColor() As Color
        Get
            Return _PointColor
        End Get
        Set(value As Color)
            _PointColor = value
        End Set
    End Property
    ''' <summary>
    ''' Marker size, whose unit depends on the constructor. The GDI+ constructors multiply it by
    ''' ImageScale to get pixels, while the PDF constructor rescales it by 25.4/96 before storing it
    ''' and then uses it directly as the side of r.
    ''' </summary>
    Public _PointSize As Single
    Public Property PointSize() As Single
        Get
            Return _PointSize
        End Get
        Set(value As Single)
            _PointSize = value
        End Set
    End Property
    ''' <summary>
    ''' Background colour for the circle-family shapes (Donut and CircleMinus through CircleC). The
    ''' solid shapes use PointColor and never read this value.
    ''' </summary>
    Public _FillColor As Color
    Public Property FillColor() As Color
        Get
            Return _FillColor
        End Get
        Set(value As Color)
            _FillColor = value
        End Set
    End Property
    ''' <summary>
    ''' Turns the outline on or off for the solid shapes only. Donut and the Circle* overlay shapes
    ''' stroke their circle whatever this value is.
    ''' </summary>
    Public _EnableOutline As Boolean
    Public Property EnableOutline() As Boolean
        Get
            Return _EnableOutline
        End Get
        Set(value As Boolean)
            _EnableOutline = value
        End Set
    End Property
    Public _OutlineColor As Color
    Public Property OutlineColor() As Color
        Get
            Return _OutlineColor
        End Get
        Set(value As Color)
            _OutlineColor = value
        End Set
    End Property
    ''' <summary>
    ''' In Draw the pen width is OutlineWidth * ImageScale. The PDF constructor halves the value,
    ''' and DrawPDF then multiplies it by 0.75 for most shapes but uses it unscaled for the arrow
    ''' shapes.
    ''' </summary>
    Public _OutlineWidth As Single
    Public Property OutlineWidth() As Single
        Get
            Return _OutlineWidth
        End Get
        Set(value As Single)
            _OutlineWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the bitmap constructor, which stores the rendered marker here; the other two
    ''' constructors leave it Nothing.
    ''' </summary>
    Public _Image As Image
    Public Property Image() As Image
        Get
            Return _Image
        End Get
        Set(value As Image)
            _Image = value
        End Set
    End Property
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Drawing surface that Draw renders onto. It is supplied by the first constructor and created,
    ''' then disposed, inside the bitmap constructor.
    ''' </summary>
    Public g As Graphics
    ''' <summary>
    ''' Bounding box of the marker body. Every vertex in Draw and DrawPDF is computed from its Left,
    ''' Top, Right, Bottom, Width and Height, and the Star and arrow shapes reach outside it.
    ''' </summary>
    Public r As RectangleF
    ''' <summary>
    ''' Copy of r as a Windows.Rect, because the Telerik DrawRectangle call in DrawPDF takes that
    ''' type. Only the PDF constructor fills it.
    ''' </summary>
    Public rw As Windows.Rect = New Windows.Rect()
    ''' <summary>
    ''' Centre point of the marker. DrawPDF passes it to DrawCircle, while Draw works only from r.
    ''' </summary>
    Public p As PointF
    ''' <summary>
    ''' Draws straight onto the caller's Graphics, with r centred on p and sized in device pixels
    ''' scaled to the surface's DPI.
    ''' </summary>
    Public Sub New(g As Graphics, p As PointF, Marker As String, PointColor As Color, PointSize As Single, FillColor As Color, EnableOutline As Boolean, OutlineColor As Color, OutlineWidth As Single)
        ' Any exception is shown in a message box and then swallowed, so the object is still
        ' returned and may be only partly set up.
        Try
            d = Marker
            Me.PointColor = PointColor
            Me.PointSize = PointSize
            Me.FillColor = FillColor
            Me.EnableOutline = EnableOutline
            Me.OutlineColor = OutlineColor
            Me.OutlineWidth = OutlineWidth
            ' Pixels per size unit for this surface. At 96 DPI this is 96 / 25.4 * 0.35 ≈ 1.3228;
            ' at 300 DPI it is about 4.134, so the same PointSize appears physically the same size
            ' on both.
            ImageScale = g.DpiX / 25.4 * 0.35
            Me.p = p
            ' Centres r on p. For example, with PointSize 10 at 96 DPI the side is 10 * 1.3228 ≈
            ' 13.23 px, so r.X = p.X − 6.61 and r.Y = p.Y − 6.61.
            r.X = p.X - 0.5 * Me.PointSize * ImageScale
            r.Y = p.Y - 0.5 * Me.PointSize * ImageScale
            r.Width = Me.PointSize * ImageScale
            r.Height = Me.PointSize * ImageScale
            ' g has to be assigned before Draw runs, because Draw reads the field rather than
            ' taking a parameter.
            Me.g = g
            Draw()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Emits the marker into a Telerik fixed document. ImageScale is not assigned on this path, so
    ''' it keeps its default of 0, and the geometry uses PointSize without scaling.
    ''' </summary>
    Public Sub New(PDFEditor As FixedContentEditor, p As PointF, Marker As String, PointColor As Color, PointSize As Single, FillColor As Color, EnableOutline As Boolean, OutlineColor As Color, OutlineWidth As Single)
        Try
            ' PDFEditor is stored first because DrawPDF reads it from the field.
            Me.PDFEditor = PDFEditor
            d = Marker
            Me.PointColor = PointColor
            ' Size rescale by 25.4/96. For example, an input of 12 is stored as 3.175, and r
            ' becomes a 3.175-wide square.
            Me.PointSize = PointSize * 25.4 / 96
            Me.FillColor = FillColor
            Me.EnableOutline = EnableOutline
            Me.OutlineColor = OutlineColor
            ' The halved width is later multiplied by 0.75 in most DrawPDF branches, so an input
            ' of 2 gives a stroke thickness of 0.75.
            Me.OutlineWidth = OutlineWidth * 0.5
            Me.p = p
            ' Centres r on p using the rescaled PointSize. For example, p = (50, 50) with a stored
            ' size of 3.175 gives r = (48.4125, 48.4125, 3.175, 3.175).
            r.X = p.X - 0.5 * Me.PointSize
            r.Y = p.Y - 0.5 * Me.PointSize
            r.Width = Me.PointSize
            r.Height = Me.PointSize
            ' Mirrors r into rw field by field, because the Square branch of DrawPDF draws rw
            ' rather than r.
            rw.X = r.X : rw.Y = r.Y : rw.Width = r.Width : rw.Height = r.Height
            ' DrawPDF has its own empty Catch, so failures while drawing never reach this
            ' constructor's message box.
            DrawPDF()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Draw Vector Marker"
    ''' <summary>
    ''' Nothing unless the PDF constructor ran. DrawPDF uses it directly, and several Draw and
    ''' DrawPDF branches check it with IsNothing to choose GDI+ calls.
    ''' </summary>
    Public PDFEditor As FixedContentEditor = Nothing
    ''' <summary>
    ''' Pixels per size unit for the GDI+ paths. It stays 0 on the PDF path.
    ''' </summary>
    Public ImageScale As Single
    ''' <summary>
    ''' Renders the marker into a new bitmap of its own, with no position, and keeps the result in
    ''' Image.
    ''' </summary>
    Public Sub New(Marker As String, PointColor As Color, PointSize As Single, FillColor As Color, EnableOutline As Boolean, OutlineColor As Color, Optional OutlineWidth As Single = 1)
        Try
            d = Marker
            Me.PointColor = PointColor
            Me.PointSize = PointSize
            Me.FillColor = FillColor
            Me.EnableOutline = EnableOutline
            Me.OutlineColor = OutlineColor
            Me.OutlineWidth = OutlineWidth
            ' Fixed at 96 DPI here, independent of the 300 DPI resolution set on the bitmap below;
            ' the value is about 1.3228.
            ImageScale = 0.35 * 96 / 25.4 '0.35mm*96PPI/25.4 mm/in
            ' The top-left inset is 2 × OutlineWidth in unscaled units, and the same amount is
            ' taken off the size before scaling. For example, with PointSize 20 and OutlineWidth
            ' 1, r starts at (2, 2) and has side (20 − 2) × 1.3228 ≈ 23.81, so it ends at about
            ' 25.81 inside the bitmap.
            r.X = 2 * Me.OutlineWidth
            r.Y = 2 * Me.OutlineWidth
            r.Width = (Me.PointSize - 2 * Me.OutlineWidth) * ImageScale
            r.Height = (Me.PointSize - 2 * Me.OutlineWidth) * ImageScale
            ' Single values are converted to Integer pixel dimensions here. For example, 20 ×
            ' 1.3228 ≈ 26.46 becomes a 26×26 bitmap. The premultiplied ARGB format keeps an alpha
            ' channel, so pixels the shape does not touch stay transparent.
            Dim bmp As New Bitmap(Me.PointSize * ImageScale, Me.PointSize * ImageScale, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
            ' Changes only the stored DPI, not the pixel size. A Graphics taken from this bitmap
            ' reports 300 DPI, which affects point-sized fonts such as those used for the
            ' CircleA/B/C letters.
            bmp.SetResolution(300, 300)
            g = Graphics.FromImage(CType(bmp, Image))
            ' Antialiasing settings for shapes and text, so the small marker edges are smoothed.
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            ' Draw reads g, r and ImageScale, all of which are set just above.
            Draw()
            ' After this the g field refers to a disposed Graphics, so calling Draw again on this
            ' instance would fail.
            g.Dispose()
            Image = bmp
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates its brushes and pen on every call, then chooses one branch by d and draws with the
    ''' field g. Each polygon array is one longer than its vertex count because VB array bounds are
    ''' inclusive, and the last slot repeats the first point to close the outline. Shapes inside r
    ''' are laid out as fractions of its size, so they scale with PointSize.
    ''' </summary>
    Public Sub Draw()
        Dim PointBrush As New SolidBrush(PointColor)
        Dim FillBrush As New SolidBrush(FillColor)
        ' The pen width follows the surface scale. For example, OutlineWidth 1 at 96 DPI gives a
        ' pen about 1.32 px wide.
        Dim Pen As New Pen(OutlineColor, OutlineWidth * ImageScale)
        ' "None" or "0" is a deliberate no-op that draws nothing.
        If (d = "None") Or (d = "0") Then
        ElseIf (d = "Donut") Or (d = "1") Then
            ' The Donut fills with FillColor and always strokes the outline, ignoring
            ' EnableOutline.
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
        ElseIf (d = "Circle") Or (d = "2") Then
            g.FillEllipse(PointBrush, r.X, r.Y, r.Width, r.Height)
            If EnableOutline = True Then
                g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Else
            End If
        ElseIf (d = "Square") Or (d = "3") Then
            g.FillRectangle(PointBrush, r.X, r.Y, r.Width, r.Height)
            If EnableOutline = True Then
                g.DrawRectangle(Pen, r.X, r.Y, r.Width, r.Height)
            End If
        ElseIf (d = "Diamond") Or (d = "4") Then
            ' Diamond vertices sit at the midpoints of r's four edges, starting from the left and
            ' going clockwise.
            Dim Diamond(4) As PointF
            Diamond(0).X = r.Left
            Diamond(0).Y = r.Top + 0.5 * r.Height
            Diamond(1).X = r.Left + 0.5 * r.Width
            Diamond(1).Y = r.Top
            Diamond(2).X = r.Right
            Diamond(2).Y = r.Top + 0.5 * r.Height
            Diamond(3).X = r.Left + 0.5 * r.Width
            Diamond(3).Y = r.Bottom
            Diamond(4) = Diamond(0)
            g.FillPolygon(PointBrush, Diamond)
            If EnableOutline = True Then g.DrawPolygon(Pen, Diamond)
        ElseIf (d = "Triangle1") Or (d = "5") Then
            ' Triangle1 has its flat edge on r's top and its apex at the bottom centre, so it
            ' points down, since y grows downward in GDI+.
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Left
            Triangle(0).Y = r.Y
            Triangle(1).X = r.Right
            Triangle(1).Y = r.Y
            Triangle(2).X = r.X + 0.5 * r.Width
            Triangle(2).Y = r.Bottom
            Triangle(3) = Triangle(0)
            g.FillPolygon(PointBrush, Triangle)
            If EnableOutline = True Then g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "Triangle2") Or (d = "6") Then
            ' Triangle2 mirrors Triangle1 vertically: a flat bottom edge with the apex at the top
            ' centre.
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Left
            Triangle(0).Y = r.Bottom
            Triangle(1).X = r.Right
            Triangle(1).Y = r.Bottom
            Triangle(2).X = r.X + 0.5 * r.Width
            Triangle(2).Y = r.Top
            Triangle(3) = Triangle(0)
            g.FillPolygon(PointBrush, Triangle)
            If EnableOutline = True Then g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "Triangle3") Or (d = "7") Then
            ' Triangle3 has a flat left edge with its apex at the middle of the right edge.
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Left
            Triangle(0).Y = r.Bottom
            Triangle(1).X = r.Left
            Triangle(1).Y = r.Top
            Triangle(2).X = r.Right
            Triangle(2).Y = r.Top + 0.5 * r.Height
            Triangle(3) = Triangle(0)
            g.FillPolygon(PointBrush, Triangle)
            If EnableOutline = True Then g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "Triangle4") Or (d = "8") Then
            ' Triangle4 has a flat right edge with its apex at the middle of the left edge.
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Right
            Triangle(0).Y = r.Bottom
            Triangle(1).X = r.Right
            Triangle(1).Y = r.Top
            Triangle(2).X = r.Left
            Triangle(2).Y = r.Top + 0.5 * r.Height
            Triangle(3) = Triangle(0)
            g.FillPolygon(PointBrush, Triangle)
            If EnableOutline = True Then g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "Star") Or (d = "9") Then
            ' Four-pointed star. Its tips reach 15% beyond r on every side, and the inner vertices
            ' lie 35% in. For example, with r.Width 20 the left tip is at r.Left − 3 and the inner
            ' points at r.Left + 7 and r.Right − 7.
            Dim Star(8) As PointF
            Star(0).X = r.Left - 0.15 * r.Width
            Star(0).Y = r.Top + 0.5 * r.Height
            Star(1).X = r.Left + 0.35 * r.Width
            Star(1).Y = r.Top + 0.35 * r.Height
            Star(2).X = r.Left + 0.5 * r.Width
            Star(2).Y = r.Top - 0.15 * r.Height
            Star(3).X = r.Right - 0.35 * r.Width
            Star(3).Y = r.Top + 0.35 * r.Height
            Star(4).X = r.Right + 0.15 * r.Width
            Star(4).Y = r.Top + 0.5 * r.Height
            Star(5).X = r.Right - 0.35 * r.Width
            Star(5).Y = r.Bottom - 0.35 * r.Height
            Star(6).X = r.Left + 0.5 * r.Width
            Star(6).Y = r.Bottom + 0.15 * r.Height
            Star(7).X = r.Left + 0.35 * r.Width
            Star(7).Y = r.Bottom - 0.35 * r.Height
            Star(8) = Star(0)
            g.FillPolygon(PointBrush, Star)
            If EnableOutline = True Then g.DrawPolygon(Pen, Star)
        ElseIf (d = "Bar") Or (d = "10") Then
            ' Vertical bar covering the middle 37.5% of the width. For example, with r.Width 16 it
            ' runs from r.Left + 5 to r.Left + 11 over the full height.
            Dim Bar(5) As PointF
            Bar(0).X = r.Left + 0.3125 * r.Width
            Bar(0).Y = r.Top
            Bar(1).X = r.Left + 0.6875 * r.Width
            Bar(1).Y = r.Top
            Bar(2).X = r.Left + 0.6875 * r.Width
            Bar(2).Y = r.Bottom
            Bar(3).X = r.Left + 0.3125 * r.Width
            Bar(3).Y = r.Bottom
            Bar(4).X = r.Left + 0.3125 * r.Width
            Bar(4).Y = r.Top
            Bar(5) = Bar(0)
            g.FillPolygon(PointBrush, Bar)
            If EnableOutline = True Then g.DrawPolygon(Pen, Bar)
        ElseIf (d = "Cross1") Or (d = "11") Then
            ' Plus sign with arms 25% of the size thick, between the 37.5% and 62.5% lines. The
            ' outline is traced as twelve corners, starting at the lower-left corner of the left
            ' arm.
            Dim cross(12) As PointF
            cross(0).X = r.Left
            cross(0).Y = r.Top + 0.625 * r.Height
            cross(1).X = r.Left
            cross(1).Y = r.Top + 0.375 * r.Height
            cross(2).X = r.Left + 0.375 * r.Width
            cross(2).Y = r.Top + 0.375 * r.Height
            cross(3).X = r.Left + 0.375 * r.Width
            cross(3).Y = r.Top
            cross(4).X = r.Left + 0.625 * r.Width
            cross(4).Y = r.Top
            cross(5).X = r.Left + 0.625 * r.Width
            cross(5).Y = r.Top + 0.375 * r.Height
            cross(6).X = r.Right
            cross(6).Y = r.Top + 0.375 * r.Height
            cross(7).X = r.Right
            cross(7).Y = r.Top + 0.625 * r.Height
            cross(8).X = r.Left + 0.625 * r.Width
            cross(8).Y = r.Top + 0.625 * r.Height
            cross(9).X = r.Left + 0.625 * r.Width
            cross(9).Y = r.Bottom
            cross(10).X = r.Left + 0.375 * r.Width
            cross(10).Y = r.Bottom
            cross(11).X = r.Left + 0.375 * r.Width
            cross(11).Y = r.Top + 0.625 * r.Height
            cross(12) = cross(0)
            g.FillPolygon(PointBrush, cross)
            If EnableOutline = True Then g.DrawPolygon(Pen, cross)
        ElseIf (d = "Cross2") Or (d = "12") Then
            ' Twelve-vertex X shape. The outer corners sit on the quarter lines of each edge, and
            ' the notches meet at 25% in from each side.
            Dim cross(12) As PointF
            cross(0).X = r.Left
            cross(0).Y = r.Top + 0.75 * r.Height
            cross(1).X = r.Left + 0.25 * r.Width
            cross(1).Y = r.Top + 0.5 * r.Height
            cross(2).X = r.Left
            cross(2).Y = r.Top + 0.25 * r.Height
            cross(3).X = r.Left + 0.25 * r.Width
            cross(3).Y = r.Top
            cross(4).X = r.Left + 0.5 * r.Width
            cross(4).Y = r.Top + 0.25 * r.Height
            cross(5).X = r.Left + 0.75 * r.Width
            cross(5).Y = r.Top
            cross(6).X = r.Right
            cross(6).Y = r.Top + 0.25 * r.Height
            cross(7).X = r.Left + 0.75 * r.Width
            cross(7).Y = r.Top + 0.5 * r.Height
            cross(8).X = r.Right
            cross(8).Y = r.Top + 0.75 * r.Height
            cross(9).X = r.Left + 0.75 * r.Width
            cross(9).Y = r.Bottom
            cross(10).X = r.Left + 0.5 * r.Width
            cross(10).Y = r.Top + 0.75 * r.Height
            cross(11).X = r.Left + 0.25 * r.Width
            cross(11).Y = r.Bottom
            cross(12) = cross(0)
            g.FillPolygon(PointBrush, cross)
            If EnableOutline = True Then g.DrawPolygon(Pen, cross)
        ElseIf (d = "CircleMinus") Or (d = "13") Then
            ' The background disc and ring are drawn first so that the overlay stroke lands on
            ' top.
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            ' Horizontal bar spanning the middle 70% of the width. With only two points,
            ' DrawPolygon strokes a single segment.
            Dim line(1) As PointF
            line(0).X = r.Left + 0.15 * r.Width
            line(0).Y = r.Top + 0.5 * r.Height
            line(1).X = r.Right - 0.15 * r.Width
            line(1).Y = r.Top + 0.5 * r.Height
            ' On the GDI+ constructors PDFEditor is Nothing, so the bar is drawn.
            If IsNothing(PDFEditor) Then
                g.DrawPolygon(Pen, line)
            Else
            End If
        ElseIf (d = "CircleCross1") Or (d = "14") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim line(1) As PointF
            ' The horizontal stroke is drawn first; the same two-point array is then reused for
            ' the vertical stroke, each inset 15% from the edges.
            line(0).X = r.Left + 0.15 * r.Width
            line(0).Y = r.Top + 0.5 * r.Height
            line(1).X = r.Right - 0.15 * r.Width
            line(1).Y = r.Top + 0.5 * r.Height
            g.DrawPolygon(Pen, line)
            line(0).X = r.Left + 0.5 * r.Width
            line(0).Y = r.Top + 0.15 * r.Height
            line(1).X = r.Left + 0.5 * r.Width
            line(1).Y = r.Bottom - 0.15 * r.Height
            g.DrawPolygon(Pen, line)
        ElseIf (d = "CircleCross2") Or (d = "15") Then
            If IsNothing(PDFEditor) Then
                g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Else
            End If
            Dim line(1) As PointF
            ' Diagonals of an X spanning the middle 40% of the box, from 30% to 70% on both axes.
            line(0).X = r.Left + 0.3 * r.Width
            line(0).Y = r.Top + 0.3 * r.Height
            line(1).X = r.Right - 0.3 * r.Width
            line(1).Y = r.Bottom - 0.3 * r.Height
            g.DrawPolygon(Pen, line)
            line(0).X = r.Left + 0.3 * r.Width
            line(0).Y = r.Bottom - 0.3 * r.Height
            line(1).X = r.Right - 0.3 * r.Width
            line(1).Y = r.Top + 0.3 * r.Height
            If IsNothing(PDFEditor) Then
                g.DrawPolygon(Pen, line)
            Else
            End If
        ElseIf (d = "CircleDiamond") Or (d = "16") Then
            ' Diamond outline inset 15% inside the circle, stroked only and not filled.
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim Diamond(4) As PointF
            Diamond(0).X = r.Left + 0.15 * r.Width
            Diamond(0).Y = r.Top + 0.5 * r.Height
            Diamond(1).X = r.Left + 0.5 * r.Width
            Diamond(1).Y = r.Top + 0.15 * r.Height
            Diamond(2).X = r.Right - 0.15 * r.Width
            Diamond(2).Y = r.Top + 0.5 * r.Height
            Diamond(3).X = r.Left + 0.5 * r.Width
            Diamond(3).Y = r.Bottom - 0.15 * r.Height
            Diamond(4) = Diamond(0)
            g.DrawPolygon(Pen, Diamond)
        ElseIf (d = "CircleDot") Or (d = "17") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            ' Inner ring 20% of the marker size, centred by starting it 40% in on each axis.
            g.DrawEllipse(Pen, r.Left + 0.4F * r.Width, r.Top + 0.4F * r.Height, 0.2F * r.Width, 0.2F * r.Height)
        ElseIf (d = "CircleTriangle1") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Left + 0.125 * r.Width
            ' Downward-pointing triangle whose base is at 22% of the height. The base and apex are
            ' moved one pen width inward, so the stroke stays inside the circle's ring.
            Triangle(0).Y = r.Top + 0.22 * r.Height + OutlineWidth * ImageScale
            Triangle(1).X = r.Right - 0.125 * r.Width
            Triangle(1).Y = r.Top + 0.22 * r.Height + OutlineWidth * ImageScale
            Triangle(2).X = r.Left + 0.5 * r.Width
            Triangle(2).Y = r.Bottom - OutlineWidth * ImageScale
            Triangle(3) = Triangle(0)
            g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "CircleTriangle2") Or (d = "18") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim Triangle(3) As PointF
            Triangle(0).X = r.Left + 0.125 * r.Width
            ' Upward-pointing counterpart: the base is at 22% above the bottom, and the apex sits
            ' one pen width below the top.
            Triangle(0).Y = r.Bottom - 0.22 * r.Height - OutlineWidth * ImageScale
            Triangle(1).X = r.Right - 0.125 * r.Width
            Triangle(1).Y = r.Bottom - 0.22 * r.Height - OutlineWidth * ImageScale
            Triangle(2).X = r.Left + 0.5 * r.Width
            Triangle(2).Y = r.Top + OutlineWidth * ImageScale
            Triangle(3) = Triangle(0)
            g.DrawPolygon(Pen, Triangle)
        ElseIf (d = "CircleA") Or (d = "19") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            ' The font size is 62% of r.Height in points, the Font default unit, so the pixel
            ' height depends on the surface DPI. For example, r.Height 13.23 gives an 8.2 pt
            ' letter.
            Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
            Dim tW As SizeF
            tW = g.MeasureString("A", font)
            Dim point As PointF
            ' Places the letter from its measured size: horizontally 0.45 of its width left of
            ' centre, and vertically centred on 52% of the height.
            point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
            point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
            g.DrawString("A", font, PointBrush, point)
        ElseIf (d = "CircleB") Or (d = "20") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
            Dim tW As SizeF
            tW = g.MeasureString("B", font)
            Dim point As PointF
            point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
            point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
            g.DrawString("B", font, PointBrush, point)
        ElseIf (d = "CircleC") Or (d = "21") Then
            g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
            g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
            Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
            Dim tW As SizeF
            tW = g.MeasureString("C", font)
            Dim point As PointF
            point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
            point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
            g.DrawString("C", font, PointBrush, point)
        ElseIf (d = "DownArrow") Or (d = "100") Then
            Dim arrow(3) As PointF
            arrow(0).X = r.Left
            arrow(0).Y = r.Bottom + 0.5 * r.Height
            arrow(1).X = r.Right
            arrow(1).Y = r.Bottom + 0.5 * r.Height
            arrow(2).X = r.Left + 0.5 * r.Width
            arrow(2).Y = r.Bottom + 1.5 * r.Height
            arrow(3) = arrow(0)
            g.FillPolygon(PointBrush, arrow)
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
            Dim stem(4) As PointF
            stem(0).X = r.Left + 0.4 * r.Width
            stem(0).Y = r.Bottom + 0.1 * r.Height
            stem(1).X = r.Left + 0.4 * r.Width
            stem(1).Y = r.Bottom + 0.5 * r.Height
            stem(2).X = r.Left + 0.6 * r.Width
            stem(2).Y = r.Bottom + 0.5 * r.Height
            stem(3).X = r.Left + 0.6 * r.Width
            stem(3).Y = r.Bottom + 0.1 * r.Height
            stem(4) = stem(0)
            g.FillPolygon(PointBrush, stem)
            If EnableOutline = True Then g.DrawPolygon(Pen, stem)
        ElseIf (d = "UpArrow") Or (d = "101") Then
            ' Mirror image of the down arrow above r: the head's base is half a size above r.Top,
            ' its apex 1.5 sizes above, and the stem spans 0.1 to 0.5 sizes above.
            Dim arrow(3) As PointF
            arrow(0).X = r.Left
            arrow(0).Y = r.Top - 0.5 * r.Height
            arrow(1).X = r.Right
            arrow(1).Y = r.Top - 0.5 * r.Height
            arrow(2).X = r.Left + 0.5 * r.Width
            arrow(2).Y = r.Top - 1.5 * r.Height
            arrow(3) = arrow(0)
            g.FillPolygon(PointBrush, arrow)
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
            Dim stem(4) As PointF
            stem(0).X = r.Left + 0.4 * r.Width
            stem(0).Y = r.Top - 0.1 * r.Height
            stem(1).X = r.Left + 0.4 * r.Width
            stem(1).Y = r.Top - 0.5 * r.Height
            stem(2).X = r.Left + 0.6 * r.Width
            stem(2).Y = r.Top - 0.5 * r.Height
            stem(3).X = r.Left + 0.6 * r.Width
            stem(3).Y = r.Top - 0.1 * r.Height
            stem(4) = stem(0)
            g.FillPolygon(PointBrush, stem)
            If EnableOutline = True Then g.DrawPolygon(Pen, stem)
        ElseIf (d = "LeftArrow") Or (d = "102") Then
            ' Arrow head to the left of r, with its base half a width left of r.Left and its apex
            ' 1.5 widths left.
            Dim arrow(3) As PointF
            arrow(0).X = r.Left - 0.5 * r.Width
            arrow(0).Y = r.Top
            arrow(1).X = r.Left - 0.5 * r.Width
            arrow(1).Y = r.Bottom
            arrow(2).X = r.Left - 1.5 * r.Width
            arrow(2).Y = r.Top + 0.5 * r.Height
            arrow(3) = arrow(0)
            g.FillPolygon(PointBrush, arrow)
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
            arrow(0).X = r.Left - 0.1 * r.Width
            arrow(0).Y = r.Top + 0.5 * r.Height
            arrow(1).X = r.Left - 0.5 * r.Width
            arrow(0).Y = r.Top + 0.5 * r.Height
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
        ElseIf (d = "RightArrow") Or (d = "103") Then
            Dim arrow(3) As PointF
            ' Arrow head to the right of r, with its base half a width past r.Right and its apex
            ' 1.5 widths past.
            arrow(0).X = r.Right + 0.5 * r.Width
            arrow(0).Y = r.Top
            arrow(1).X = r.Right + 0.5 * r.Width
            arrow(1).Y = r.Bottom
            arrow(2).X = r.Right + 1.5 * r.Width
            arrow(2).Y = r.Top + 0.5 * r.Height
            arrow(3) = arrow(0)
            g.FillPolygon(PointBrush, arrow)
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
            arrow(0).X = r.Right + 0.1 * r.Width
            arrow(0).Y = r.Top + 0.5 * r.Height
            arrow(1).X = r.Right + 0.5 * r.Width
            arrow(0).Y = r.Top + 0.5 * r.Height
            If EnableOutline = True Then g.DrawPolygon(Pen, arrow)
        End If
    End Sub
    ''' <summary>
    ''' Sets the editor's GraphicProperties (fill, stroke, colours, thickness) for the chosen shape,
    ''' then draws with DrawCircle, DrawRectangle or DrawPath. These properties stay on the editor
    ''' after the call and are not restored, which is why each branch sets IsStroked explicitly. Any
    ''' exception is swallowed by the empty Catch below.
    ''' </summary>
    Public Sub DrawPDF()
        Try
            Dim PointBrush As New SolidBrush(PointColor)
            Dim FillBrush As New SolidBrush(FillColor)
            Dim Pen As New Pen(OutlineColor, OutlineWidth * ImageScale)
            ' Round line joins, applied to every shape drawn through the editor from here on.
            PDFEditor.GraphicProperties.StrokeLineJoin = Telerik.Windows.Documents.Fixed.Model.Graphics.LineJoin.Round
            PDFEditor.GraphicProperties.MiterLimit = 1
            If (d = "None") Or (d = "0") Then
            ElseIf (d = "Donut") Or (d = "1") Then
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.IsStroked = True
                ' Converts the System.Drawing colour into Telerik's RgbColor, keeping its alpha,
                ' red, green and blue components.
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(FillColor.A, FillColor.R, FillColor.G, FillColor.B)
                PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                ' The stroke is 0.75 of the stored width, and the stored width was already halved
                ' by the constructor.
                PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                ' Circles are placed by centre p and radius, not by r. The radius is half the
                ' rescaled PointSize, so it touches r's edges.
                PDFEditor.DrawCircle(New Windows.Point(p.X, p.Y), 0.5 * PointSize)
            ElseIf (d = "Circle") Or (d = "2") Then
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    ' Set to False explicitly, because a True left by an earlier marker on the
                    ' same editor would otherwise persist.
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                PDFEditor.DrawCircle(New Windows.Point(p.X, p.Y), 0.5 * PointSize)
            ElseIf (d = "Square") Or (d = "3") Then
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' rw holds the same box as r; it was copied in the constructor.
                PDFEditor.DrawRectangle(rw)
            ElseIf (d = "Diamond") Or (d = "4") Then
                ' Each polygon shape becomes a PathGeometry with one PathFigure: a start point,
                ' line segments to each vertex, and IsClosed so the path closes back to the start.
                Dim diamond As New PathGeometry()
                Dim diagonalLine As PathFigure = diamond.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Same edge-midpoint vertices that Draw uses for the Diamond.
                diagonalLine.StartPoint = New Windows.Point(r.Left, r.Top + 0.5 * r.Height)
                diagonalLine.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Top))
                diagonalLine.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.5 * r.Height))
                diagonalLine.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Bottom))
                diagonalLine.Segments.AddLineSegment(New Windows.Point(r.Left, r.Top + 0.5 * r.Height))
                diagonalLine.IsClosed = True
                PDFEditor.DrawPath(diamond)
            ElseIf (d = "Triangle1") Or (d = "5") Then
                Dim Triangle As New PathGeometry()
                Dim Line As PathFigure = Triangle.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Flat top edge with the apex at the bottom centre, matching Triangle1 in Draw.
                Line.StartPoint = New Windows.Point(r.Left, r.Y)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Y))
                Line.Segments.AddLineSegment(New Windows.Point(r.X + 0.5 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Y))
                Line.IsClosed = True
                PDFEditor.DrawPath(Triangle)
            ElseIf (d = "Triangle2") Or (d = "6") Then
                Dim Triangle As New PathGeometry()
                Dim Line As PathFigure = Triangle.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                Line.StartPoint = New Windows.Point(r.Left, r.Bottom)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.X + 0.5 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Bottom))
                Line.IsClosed = True
                PDFEditor.DrawPath(Triangle)
            ElseIf (d = "Triangle3") Or (d = "7") Then
                Dim Triangle As New PathGeometry()
                Dim Line As PathFigure = Triangle.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                Line.StartPoint = New Windows.Point(r.Left, r.Bottom)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Bottom))
                Line.IsClosed = True
                PDFEditor.DrawPath(Triangle)
            ElseIf (d = "Triangle4") Or (d = "8") Then
                Dim Triangle As New PathGeometry()
                Dim Line As PathFigure = Triangle.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                Line.StartPoint = New Windows.Point(r.Right, r.Bottom)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Bottom))
                Line.IsClosed = True
                PDFEditor.DrawPath(Triangle)
            ElseIf (d = "Star") Or (d = "9") Then
                Dim Star As New PathGeometry()
                Dim Line As PathFigure = Star.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Same eight star vertices as Draw, with tips 15% outside r. IsClosed stands in
                ' for the repeated first point that the GDI+ version adds.
                Line.StartPoint = New Windows.Point(r.Left - 0.15 * r.Width, r.Top + 0.5 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.35 * r.Width, r.Top + 0.35 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Top - 0.15 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right - 0.35 * r.Width, r.Top + 0.35 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right + 0.15 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right - 0.35 * r.Width, r.Bottom - 0.35 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Bottom + 0.15 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.35 * r.Width, r.Bottom - 0.35 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(Star)
            ElseIf (d = "Bar") Or (d = "10") Then
                Dim Bar As New PathGeometry()
                Dim Line As PathFigure = Bar.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Central 37.5%-wide bar, as in Draw.
                Line.StartPoint = New Windows.Point(r.Left + 0.3125 * r.Width, r.Top)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6875 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6875 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.3125 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.3125 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.3125 * r.Width, r.Top))
                Line.IsClosed = True
                PDFEditor.DrawPath(Bar)
            ElseIf (d = "Cross1") Or (d = "11") Then
                Dim cross As New PathGeometry()
                Dim Line As PathFigure = cross.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Twelve-corner plus sign with arms between the 37.5% and 62.5% lines, traced in
                ' the same order as in Draw.
                Line.StartPoint = New Windows.Point(r.Left, r.Top + 0.625 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Top + 0.375 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.375 * r.Width, r.Top + 0.375 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.375 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.625 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.625 * r.Width, r.Top + 0.375 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.375 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.625 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.625 * r.Width, r.Top + 0.625 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.625 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.375 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.375 * r.Width, r.Top + 0.625 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(cross)
            ElseIf (d = "Cross2") Or (d = "12") Then
                Dim cross As New PathGeometry()
                Dim Line As PathFigure = cross.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth * 0.75
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' Same twelve-vertex X shape as in Draw, with corners on the quarter lines.
                Line.StartPoint = New Windows.Point(r.Left, r.Top + 0.75 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.25 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Top + 0.25 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.25 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Top + 0.25 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.75 * r.Width, r.Top))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.25 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.75 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top + 0.75 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.75 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Top + 0.75 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.25 * r.Width, r.Bottom))
                Line.IsClosed = True
                PDFEditor.DrawPath(cross)
            ElseIf (d = "CircleMinus") Or (d = "13") Then
                ' For the circle overlays (codes 13 to 18), every call here is to GDI+ and is made
                ' only when PDFEditor is Nothing.
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim line(1) As PointF
                line(0).X = r.Left + 0.15 * r.Width
                line(0).Y = r.Top + 0.5 * r.Height
                line(1).X = r.Right - 0.15 * r.Width
                line(1).Y = r.Top + 0.5 * r.Height
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, line)
                Else
                End If
            ElseIf (d = "CircleCross1") Or (d = "14") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim line(1) As PointF
                line(0).X = r.Left + 0.15 * r.Width
                line(0).Y = r.Top + 0.5 * r.Height
                line(1).X = r.Right - 0.15 * r.Width
                line(1).Y = r.Top + 0.5 * r.Height
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, line)
                Else
                End If
                line(0).X = r.Left + 0.5 * r.Width
                line(0).Y = r.Top + 0.15 * r.Height
                line(1).X = r.Left + 0.5 * r.Width
                line(1).Y = r.Bottom - 0.15 * r.Height
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, line)
                Else
                End If
            ElseIf (d = "CircleCross2") Or (d = "15") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim line(1) As PointF
                line(0).X = r.Left + 0.3 * r.Width
                line(0).Y = r.Top + 0.3 * r.Height
                line(1).X = r.Right - 0.3 * r.Width
                line(1).Y = r.Bottom - 0.3 * r.Height
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, line)
                Else
                End If
                line(0).X = r.Left + 0.3 * r.Width
                line(0).Y = r.Bottom - 0.3 * r.Height
                line(1).X = r.Right - 0.3 * r.Width
                line(1).Y = r.Top + 0.3 * r.Height
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, line)
                Else
                End If
            ElseIf (d = "CircleDiamond") Or (d = "16") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim Diamond(4) As PointF
                Diamond(0).X = r.Left + 0.15 * r.Width
                Diamond(0).Y = r.Top + 0.5 * r.Height
                Diamond(1).X = r.Left + 0.5 * r.Width
                Diamond(1).Y = r.Top + 0.15 * r.Height
                Diamond(2).X = r.Right - 0.15 * r.Width
                Diamond(2).Y = r.Top + 0.5 * r.Height
                Diamond(3).X = r.Left + 0.5 * r.Width
                Diamond(3).Y = r.Bottom - 0.15 * r.Height
                Diamond(4) = Diamond(0)
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, Diamond)
                Else
                End If
            ElseIf (d = "CircleDot") Or (d = "17") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.Left + 0.4F * r.Width, r.Top + 0.4F * r.Height, 0.2F * r.Width, 0.2F * r.Height)
                Else
                End If
            ElseIf (d = "CircleTriangle1") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim Triangle(3) As PointF
                Triangle(0).X = r.Left + 0.125 * r.Width
                Triangle(0).Y = r.Top + 0.22 * r.Height + OutlineWidth * ImageScale
                Triangle(1).X = r.Right - 0.125 * r.Width
                Triangle(1).Y = r.Top + 0.22 * r.Height + OutlineWidth * ImageScale
                Triangle(2).X = r.Left + 0.5 * r.Width
                Triangle(2).Y = r.Bottom - OutlineWidth * ImageScale
                Triangle(3) = Triangle(0)
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, Triangle)
                Else
                End If
            ElseIf (d = "CircleTriangle2") Or (d = "18") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim Triangle(3) As PointF
                Triangle(0).X = r.Left + 0.125 * r.Width
                Triangle(0).Y = r.Bottom - 0.22 * r.Height - OutlineWidth * ImageScale
                Triangle(1).X = r.Right - 0.125 * r.Width
                Triangle(1).Y = r.Bottom - 0.22 * r.Height - OutlineWidth * ImageScale
                Triangle(2).X = r.Left + 0.5 * r.Width
                Triangle(2).Y = r.Top + OutlineWidth * ImageScale
                Triangle(3) = Triangle(0)
                If IsNothing(PDFEditor) Then
                    g.DrawPolygon(Pen, Triangle)
                Else
                End If
            ElseIf (d = "CircleA") Or (d = "19") Then
                If IsNothing(PDFEditor) Then
                    g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                    g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Else
                End If
                Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
                Dim tW As SizeF
                tW = g.MeasureString("A", font)
                Dim point As PointF
                point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
                point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
                g.DrawString("A", font, PointBrush, point)
            ElseIf (d = "CircleB") Or (d = "20") Then
                g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
                Dim tW As SizeF
                tW = g.MeasureString("B", font)
                Dim point As PointF
                point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
                point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
                g.DrawString("B", font, PointBrush, point)
            ElseIf (d = "CircleC") Or (d = "21") Then
                g.FillEllipse(FillBrush, r.X, r.Y, r.Width, r.Height)
                g.DrawEllipse(Pen, r.X, r.Y, r.Width, r.Height)
                Dim font As New Font("Verdana", r.Height * 0.62F, FontStyle.Bold)
                Dim tW As SizeF
                tW = g.MeasureString("C", font)
                Dim point As PointF
                point.X = r.Left + 0.5 * r.Width - 0.45 * tW.Width
                point.Y = r.Top + 0.52 * r.Height - 0.5 * tW.Height
                g.DrawString("C", font, PointBrush, point)
            ElseIf (d = "DownArrow") Or (d = "100") Then
                ' The arrow branches use OutlineWidth unscaled for stroke thickness, unlike the
                ' 0.75 factor used by the other shapes.
                Dim arrow As New PathGeometry()
                Dim Line As PathFigure = arrow.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' The head's vertices match Draw's down arrow: the base is half a size below r and
                ' the apex 1.5 sizes below.
                Line.StartPoint = New Windows.Point(r.Left, r.Bottom + 0.5 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Bottom + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Bottom + 1.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left, r.Bottom + 0.5 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)

                Line.StartPoint = New Windows.Point(r.Left + 0.4 * r.Width, r.Bottom + 0.1 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.4 * r.Width, r.Bottom + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Bottom + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Bottom + 0.1 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)
            ElseIf (d = "UpArrow") Or (d = "101") Then
                Dim arrow As New PathGeometry()
                Dim Line As PathFigure = arrow.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' The up arrow's head sits above r: the base is half a size above r.Top and the
                ' apex 1.5 sizes above.
                Line.StartPoint = New Windows.Point(r.Left, r.Top - 0.5 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right, r.Top - 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.5 * r.Width, r.Top - 1.5 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)

                Line.StartPoint = New Windows.Point(r.Left + 0.4 * r.Width, r.Top - 0.1 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.4 * r.Width, r.Top - 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Top - 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Top - 0.1 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)
            ElseIf (d = "LeftArrow") Or (d = "102") Then
                Dim arrow As New PathGeometry()
                Dim Line As PathFigure = arrow.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' The left arrow's head has its base half a width left of r and its apex 1.5
                ' widths left, vertically centred on r.
                Line.StartPoint = New Windows.Point(r.Left - 0.5 * r.Width, r.Top)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left - 0.5 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left - 1.5 * r.Width, r.Top + 0.5 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)

                Line.StartPoint = New Windows.Point(r.Left - 0.1 * r.Width, r.Top + 0.5 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left - 0.5 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Top - 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Top - 0.1 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)
            ElseIf (d = "RightArrow") Or (d = "103") Then
                Dim arrow As New PathGeometry()
                Dim Line As PathFigure = arrow.Figures.AddPathFigure()
                PDFEditor.GraphicProperties.IsFilled = True
                PDFEditor.GraphicProperties.FillColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(PointColor.A, PointColor.R, PointColor.G, PointColor.B)
                If EnableOutline = True Then
                    PDFEditor.GraphicProperties.IsStroked = True
                    PDFEditor.GraphicProperties.StrokeColor = New Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor(OutlineColor.A, OutlineColor.R, OutlineColor.G, OutlineColor.B)
                    PDFEditor.GraphicProperties.StrokeThickness = OutlineWidth
                Else
                    PDFEditor.GraphicProperties.IsStroked = False
                End If
                ' The right arrow's head has its base half a width right of r and its apex 1.5
                ' widths right.
                Line.StartPoint = New Windows.Point(r.Right + 0.5 * r.Width, r.Top)
                Line.Segments.AddLineSegment(New Windows.Point(r.Right + 0.5 * r.Width, r.Bottom))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right + 1.5 * r.Width, r.Top + 0.5 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)

                Line.StartPoint = New Windows.Point(r.Right + 0.1 * r.Width, r.Top + 0.5 * r.Height)
                Line.Segments.AddLineSegment(New Windows.Point(r.Left - 0.5 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Right + 0.5 * r.Width, r.Top + 0.5 * r.Height))
                Line.Segments.AddLineSegment(New Windows.Point(r.Left + 0.6 * r.Width, r.Top - 0.1 * r.Height))
                Line.IsClosed = True
                PDFEditor.DrawPath(arrow)
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Draw Bitmap Marker"
    Public Sub CircleMarker(Text As String, PointBrush As SolidBrush, Pen As Pen, FillBrush As SolidBrush)
    End Sub
#End Region
#Region "Find Marker"
    ''' <summary>
    ''' Builds a predicate for lookups such as List(Of Marker).Find. It compares the given key with
    ''' each candidate's d, case-insensitively because of Option Compare Text. For example,
    ''' FindByMarker("circle") matches a marker whose d is "Circle", but not one whose d is "2",
    ''' even though both draw the same shape.
    ''' </summary>
    Public Shared Function FindByMarker(Marker As String) As Predicate(Of Marker)
        Return Function(Marker2 As Marker)
                   Return Marker = Marker2.d
               End Function
    End Function
#End Region
End Class
