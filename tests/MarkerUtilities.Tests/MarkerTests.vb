' Draws marker shapes onto a white 200 by 200 bitmap or onto a PDF page, then checks the colours
' found where each shape should be. Draw builds a fresh Surface on every call and constructs a
' Marker straight onto its Graphics, so each check reads pixels of a new image. Near accepts a
' difference of up to 23 per channel, so antialiased edges still match. CountNear counts matching
' pixels inside a rectangle, clipped to the bitmap. The PDF tests go through PdfPages, which
' renders the saved file back to a bitmap at 10 pixels to the millimetre.
Imports System.Drawing
Imports MarkerUtilities
Imports Xunit

Public Class MarkerTests

    ''' <summary>
    ''' The resolution is fixed at 96 dpi because the pixel sizes worked out in the tests assume it.
    ''' The white fill is the background that an unknown marker must leave untouched.
    ''' </summary>
    Private Shared Function Surface() As Bitmap
        Dim bmp As New Bitmap(200, 200)
        bmp.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Alpha is ignored. CInt turns the subtraction into Integer arithmetic; Byte minus Byte would
    ''' overflow whenever a.R &lt; b.R. Example: (240, 10, 5) is near red (255, 0, 0), but (220, 0,
    ''' 0) is not, since 35 is not under 24.
    ''' </summary>
    Private Shared Function Near(a As Color, b As Color) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) < 24 AndAlso Math.Abs(CInt(a.G) - b.G) < 24 AndAlso Math.Abs(CInt(a.B) - b.B) < 24
    End Function

    ''' <summary>
    ''' The loops are clamped to the bitmap, so an area reaching past an edge counts only pixels
    ''' that exist. Right and Bottom are exclusive, hence the -1. An area wholly outside the bitmap
    ''' gives 0.
    ''' </summary>
    Private Shared Function CountNear(bmp As Bitmap, c As Color, area As Rectangle) As Integer
        Dim n As Integer = 0
        For x As Integer = Math.Max(0, area.Left) To Math.Min(bmp.Width, area.Right) - 1
            For y As Integer = Math.Max(0, area.Top) To Math.Min(bmp.Height, area.Bottom) - 1
                If Near(bmp.GetPixel(x, y), c) Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' The Marker constructor draws into g, and the object is not kept. In this file red is what
    ''' the tests call the point colour, lime the fill and blue the outline.
    ''' </summary>
    Private Shared Function Draw(name As String, outline As Boolean) As Bitmap
        Dim bmp As Bitmap = Surface()
        Using g As Graphics = Graphics.FromImage(bmp)
            Dim m As New Marker(g, New PointF(100, 100), name, Color.Red, 30, Color.Lime, outline, Color.Blue, 3)
        End Using
        Return bmp
    End Function

    ' fx, fy: where to look, as fractions of the marker's square (arrows stand outside it).
    <Theory>
    <InlineData("Circle", 0.5, 0.5, "Point")>
    <InlineData("Square", 0.5, 0.5, "Point")>
    <InlineData("Diamond", 0.5, 0.5, "Point")>
    <InlineData("Triangle1", 0.5, 0.3, "Point")>
    <InlineData("Triangle2", 0.5, 0.7, "Point")>
    <InlineData("Triangle3", 0.3, 0.5, "Point")>
    <InlineData("Triangle4", 0.7, 0.5, "Point")>
    <InlineData("Star", 0.5, 0.5, "Point")>
    <InlineData("Bar", 0.5, 0.5, "Point")>
    <InlineData("Cross1", 0.5, 0.5, "Point")>
    <InlineData("Cross2", 0.5, 0.5, "Point")>
    <InlineData("Donut", 0.5, 0.5, "Fill")>
    <InlineData("CircleMinus", 0.5, 0.5, "Outline")>
    <InlineData("CircleCross1", 0.5, 0.5, "Outline")>
    <InlineData("CircleCross2", 0.5, 0.5, "Outline")>
    <InlineData("CircleDiamond", 0.5, 0.5, "Fill")>
    <InlineData("CircleDot", 0.5, 0.5, "Fill")>
    <InlineData("CircleTriangle1", 0.5, 0.5, "Fill")>
    <InlineData("CircleTriangle2", 0.5, 0.5, "Fill")>
    <InlineData("CircleA", 0.5, 0.12, "Letter")>
    <InlineData("CircleB", 0.5, 0.12, "Letter")>
    <InlineData("CircleC", 0.5, 0.12, "Letter")>
    <InlineData("DownArrow", 0.5, 1.8, "Point")>
    <InlineData("UpArrow", 0.5, -0.8, "Point")>
    <InlineData("LeftArrow", -0.8, 0.5, "Point")>
    <InlineData("RightArrow", 1.8, 0.5, "Point")>
    Public Sub MarkerOfEachKindShowsItsColourWhereItStands(name As String, fx As Double, fy As Double, kind As String)
        ' The outline is always enabled here, so the "Outline" kind can be checked. kind picks
        ' which of the three colours must lie under the sample point.
        Dim bmp As Bitmap = Draw(name, True)
        ' At 96 dpi a PointSize of 30 is a square 30 * 0.35 mm = 39.7 px wide, centred on (100, 100).
        Dim w As Double = 30 * 96 / 25.4 * 0.35
        ' Worked example: w ≈ 39.69, so fx = 0.5 gives x = CInt(80.16 + 19.84) = 100. fy = 0.12
        ' gives y = CInt(80.16 + 4.76) = 85. RightArrow's fx = 1.8 gives CInt(80.16 + 71.43) =
        ' 152, which is outside the square.
        Dim x As Integer = CInt(100 - w / 2 + fx * w)
        Dim y As Integer = CInt(100 - w / 2 + fy * w)
        Dim seen As Color = bmp.GetPixel(x, y)
        Select Case kind
            Case "Point" : Assert.True(Near(seen, Color.Red), name & ": " & seen.ToString())
            Case "Fill" : Assert.True(Near(seen, Color.Lime), name & ": " & seen.ToString())
            Case "Outline" : Assert.True(Near(seen, Color.Blue), name & ": " & seen.ToString())
            Case "Letter"
                ' A lettered circle is filled, with its letter in the point colour.
                Assert.True(Near(seen, Color.Lime), name & ": " & seen.ToString())
                ' The letter is checked by count, not at one point. More than 10 red pixels must
                ' lie in the square Rectangle(80, 80, 40, 40).
                Assert.True(CountNear(bmp, Color.Red, New Rectangle(CInt(100 - w / 2), CInt(100 - w / 2), CInt(w), CInt(w))) > 10, name)
        End Select
    End Sub

    <Fact>
    Public Sub MarkerListHoldsEveryShapeWithItsImageAndFindsThemByName()
        Dim list As New MarkerList()
        Dim circle As Marker = list.List.Find(Marker.FindByMarker("circle"))
        ' FindByMarker returns a predicate for List.Find. Lower-case "circle" still finds the
        ' entry whose d is "Circle".
        Assert.Equal("Circle", circle.d)
        ' The preview images are expected in yellow. Pixel (8, 8) is yellow for Circle but white
        ' for Donut, and the None image holds no yellow at all.
        Assert.True(Near(CType(circle.Image, Bitmap).GetPixel(8, 8), Color.Yellow))
        Dim donut As Marker = list.List.Find(Marker.FindByMarker("Donut"))
        Assert.True(Near(CType(donut.Image, Bitmap).GetPixel(8, 8), Color.White))
        Dim none As Bitmap = CType(list.List.Find(Marker.FindByMarker("None")).Image, Bitmap)
        Assert.Equal(0, CountNear(none, Color.Yellow, New Rectangle(0, 0, none.Width, none.Height)))
        ' Names are matched as written: a numeric code finds no named entry.
        Assert.Null(list.List.Find(Marker.FindByMarker("2")))
    End Sub

    <Fact>
    Public Sub MarkerNamesMatchByNameOrCodeInAnyCaseAndUnknownNamesDrawNothing()
        ' Every third pixel of each variant must equal the reference exactly. So "circle",
        ' "CIRCLE" and the code "2" all select the same shape, drawn the same way.
        Dim reference As Bitmap = Draw("Circle", True)
        For Each other As String In {"circle", "CIRCLE", "2"}
            Dim bmp As Bitmap = Draw(other, True)
            For x As Integer = 0 To 199 Step 3
                For y As Integer = 0 To 199 Step 3
                    Assert.Equal(reference.GetPixel(x, y).ToArgb(), bmp.GetPixel(x, y).ToArgb())
                Next
            Next
        Next
        ' An unrecognised name, an empty name and the unassigned code 99 must each leave all
        ' 40,000 pixels white.
        For Each unknown As String In {"Hexagon", "", "99"}
            Dim bmp As Bitmap = Draw(unknown, True)
            Assert.Equal(200 * 200, CountNear(bmp, Color.White, New Rectangle(0, 0, 200, 200)))
        Next
    End Sub

    <Fact>
    Public Sub OutlineIsDrawnOnlyWhenEnabled()
        Dim whole As New Rectangle(0, 0, 200, 200)
        ' Blue can only come from the outline, so there are no blue pixels without it and more
        ' than 100 with it.
        Assert.Equal(0, CountNear(Draw("Square", False), Color.Blue, whole))
        Assert.True(CountNear(Draw("Square", True), Color.Blue, whole) > 100)

        ' On a PDF page the editor is shared: a marker without outline must not keep the stroke of
        ' the outlined one before it.
        Dim pdf As New PdfPages(80, 40)
        Dim m As New Marker(pdf.Editor, New PointF(20, 20), "Circle", Color.Red, 40, Color.Lime, True, Color.Blue, 4)
        m = New Marker(pdf.Editor, New PointF(60, 20), "Circle", Color.Red, 40, Color.Lime, False, Color.Blue, 4)
        Dim page As Bitmap = PdfPages.Render(pdf.Save())
        ' The circles are 40 * 25.4 / 96 = 10.6 mm wide: 106 px at 10 px to the millimetre.
        Assert.True(CountNear(page, Color.Blue, New Rectangle(130, 130, 140, 140)) > 100)
        Assert.Equal(0, CountNear(page, Color.Blue, New Rectangle(530, 130, 140, 140)))
        ' ColorAt takes millimetres, so (60, 20) is pixel (600, 200), the middle of the second
        ' circle, which a Circle paints in the point colour.
        Assert.True(Near(PdfPages.ColorAt(page, 60, 20), Color.Red))
    End Sub

    <Fact>
    Public Sub MarkersDrawnIntoAPdfPageAreSavedInTheirColours()
        Dim pdf As New PdfPages(110, 70)
        Dim orange As Color = Color.FromArgb(255, 160, 0)
        ' Each tuple gives the name, the point colour, the centre in millimetres and then the spot
        ' in millimetres to sample. Triangle2 is sampled 2 mm below its centre and DownArrow 13 mm
        ' below it, since the arrow stands outside the marker's square.
        Dim marks = {
            ("Circle", Color.Red, 15.0, 15.0, 15.0, 15.0),
            ("Square", Color.Lime, 40.0, 15.0, 40.0, 15.0),
            ("Diamond", Color.Blue, 65.0, 15.0, 65.0, 15.0),
            ("Star", Color.Magenta, 90.0, 15.0, 90.0, 15.0),
            ("Triangle2", Color.Cyan, 15.0, 40.0, 15.0, 42.0),
            ("Cross1", Color.Yellow, 40.0, 40.0, 40.0, 40.0),
            ("Bar", Color.Purple, 65.0, 40.0, 65.0, 40.0),
            ("DownArrow", orange, 90.0, 35.0, 90.0, 48.0)}
        For Each mk In marks
            Dim m As New Marker(pdf.Editor, New PointF(CSng(mk.Item3), CSng(mk.Item4)), mk.Item1, mk.Item2, 40, Color.White, True, Color.Black, 1)
        Next
        Dim file As String = pdf.Save()
        ' A PDF file begins with the %PDF header, so its first four characters show that the
        ' export wrote a PDF.
        Assert.Equal("%PDF", IO.File.ReadAllText(file).Substring(0, 4))
        Dim page As Bitmap = PdfPages.Render(file)
        ' 110 mm at 10 px per millimetre is 1100 px, so the page size and the render resolution
        ' agree.
        Assert.Equal(1100, page.Width)
        For Each mk In marks
            Dim seen As Color = PdfPages.ColorAt(page, mk.Item5, mk.Item6)
            Assert.True(Near(seen, mk.Item2), mk.Item1 & ": " & seen.ToString())
        Next
        ' Nothing is drawn between the markers.
        Assert.True(Near(PdfPages.ColorAt(page, 27, 27), Color.White))
    End Sub

End Class
