' Checks that a three-item legend draws each symbol in its colour with its text beside it. The
' legend has a marker, a line and a filled box, and is drawn first on a 96 dpi bitmap and then
' into a PDF page; a further check shows that long texts wrap. ThreeItems builds the legend and
' Surface gives a blank white bitmap. Near and DarkPixels read the result with tolerances, so
' antialiasing and font differences do not fail the checks. All expected positions are worked out
' in millimetres from the rectangle passed to Draw.
Imports System.Drawing
Imports LegendUtilities
Imports Xunit

Public Class LegendTests

    ''' <summary>
    ''' Each colour channel is compared on its own with a tolerance of 23, and alpha is ignored. For
    ''' example, (230, 10, 10) counts as near Red, but (200, 0, 0) does not, since 255 - 200 = 55.
    ''' </summary>
    Private Shared Function Near(a As Color, b As Color) As Boolean
        Return Math.Abs(CInt(a.R) - b.R) < 24 AndAlso Math.Abs(CInt(a.G) - b.G) < 24 AndAlso Math.Abs(CInt(a.B) - b.B) < 24
    End Function

    Private Shared Function Surface(width As Integer, height As Integer) As Bitmap
        Dim bmp As New Bitmap(width, height)
        ' At 96 dpi one millimetre is 96/25.4 ≈ 3.78 px, and the tests' pixel positions depend on
        ' that scale.
        bmp.SetResolution(96, 96)
        Using g As Graphics = Graphics.FromImage(bmp)
            ' Clearing to white means any coloured or dark pixel found later was drawn by the
            ' legend.
            g.Clear(Color.White)
        End Using
        Return bmp
    End Function

    ''' <summary>A marker item under the chart's name for it, a line, and a box under the map's name.</summary>
    Private Shared Function ThreeItems(firstText As String) As Legend
        Dim legend As New Legend
        Dim item As New LegendItem(legend)
        item.TextForeColor = Color.Black
        item.ShapeType = Legend.ShapeType.Scatter
        item.Marker = "Circle"
        item.PointColor = Color.Red
        item.PointSize = 20
        item.Text = firstText
        legend.Add(item)
        item = New LegendItem(legend)
        item.TextForeColor = Color.Black
        item.ShapeType = Legend.ShapeType.Line
        item.LineColor = Color.Blue
        item.LineWidth = 1
        item.Text = "Section"
        legend.Add(item)
        item = New LegendItem(legend)
        item.TextForeColor = Color.Black
        item.ShapeType = Legend.ShapeType.Rectangle
        item.FillColor = Color.Lime
        item.Text = "Area"
        legend.Add(item)
        Return legend
    End Function

    ''' <summary>
    ''' Counts pixels with HSL brightness under 0.4, with the rectangle's right and bottom edges
    ''' excluded. A count above a few is taken as a sign that text was drawn there.
    ''' </summary>
    Private Shared Function DarkPixels(bmp As Bitmap, area As Rectangle) As Integer
        Dim n As Integer = 0
        For x As Integer = area.Left To area.Right - 1
            For y As Integer = area.Top To area.Bottom - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.4 Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Public Sub LegendIsDrawnOnAGraphicsSurfaceRowByRow()
        Dim bmp As Bitmap = Surface(400, 100)
        Using g As Graphics = Graphics.FromImage(bmp)
            ThreeItems("Boreholes").Draw(g, New Windows.Rect(10, 10, 300, 80))
        End Using
        ' 96 dpi: 3.78 px to the millimetre; rows of 5 mm from 2.5 mm below the top.
        Dim s As Double = 96 / 25.4
        ' With s ≈ 3.78, the rows lie at 10 + 9.45, 10 + 28.35 and 10 + 47.24 px. CInt rounds
        ' these to 19, 38 and 57.
        Dim row1 As Integer = CInt(10 + 2.5 * s), row2 As Integer = CInt(10 + 7.5 * s), row3 As Integer = CInt(10 + 12.5 * s)
        ' The marker is sampled 5 mm in from the left edge (x ≈ 29). The line and the box are
        ' sampled at x = 25, about 4 mm in.
        Assert.True(Near(bmp.GetPixel(CInt(10 + 5 * s), row1), Color.Red))
        Assert.True(Near(bmp.GetPixel(25, row2), Color.Blue))
        Assert.True(Near(bmp.GetPixel(25, row3), Color.Lime))
        ' Each text stands 14 mm right of the symbol's left edge.
        For Each row As Integer In {row1, row2, row3}
            ' Text must appear in a 12 px band starting 14 mm (≈ 53 px) in. The second check finds
            ' no dark pixel in the 2 mm gap between 11 and 13 mm, so neither symbol nor text
            ' spills into it.
            Assert.True(DarkPixels(bmp, New Rectangle(CInt(10 + 14 * s), row - 6, 100, 12)) > 10)
            Assert.Equal(0, DarkPixels(bmp, New Rectangle(CInt(10 + 11 * s), row - 6, CInt(2 * s), 12)))
        Next
    End Sub

    <Fact>
    Public Sub LegendIsDrawnIntoAPdfPage()
        Dim pdf As New PdfPages(100, 25)
        ThreeItems("Boreholes").Draw(pdf.Editor, New Windows.Rect(10, 5, 80, 15))
        Dim file As String = pdf.Save()
        Dim page As Bitmap = PdfPages.Render(file)
        ' Millimetres here: rows at 7.5, 12.5 and 17.5.
        Assert.True(Near(PdfPages.ColorAt(page, 15, 7.5), Color.Red))
        Assert.True(Near(PdfPages.ColorAt(page, 15, 12.5), Color.Blue))
        Assert.True(Near(PdfPages.ColorAt(page, 15, 17.5), Color.Lime))
        ' At 22 mm the legend's 15 mm high rectangle, which starts at 5, has ended, so the page
        ' must still be white there.
        Assert.True(Near(PdfPages.ColorAt(page, 15, 22), Color.White))
        ' Reading the text back from the file shows that the item texts are written as PDF text,
        ' not only as drawn shapes.
        Dim text As String = PdfPages.Text(file)
        Assert.Contains("Boreholes", text)
        Assert.Contains("Section", text)
        Assert.Contains("Area", text)
    End Sub

    <Fact>
    Public Sub ALongTextWrapsAtBreakCharactersAndPushesTheNextItemDown()
        Dim s As Double = 96 / 25.4
        ' lineRow draws a fresh legend and returns the mean y of the blue pixels in column 25,
        ' which is the centre of the line item's row even when the stroke is more than one pixel
        ' thick.
        Dim lineRow = Function(firstText As String) As Double
                          Dim bmp As Bitmap = Surface(200, 200)
                          Using g As Graphics = Graphics.FromImage(bmp)
                              ' Text gets the legend's width less 10 mm: about 60 px here.
                              ThreeItems(firstText).Draw(g, New Windows.Rect(10, 10, 10 * s + 60, 180))
                          End Using
                          Dim rows = Enumerable.Range(0, 200).Where(Function(y) Near(bmp.GetPixel(25, y), Color.Blue)).ToList()
                          Return rows.Average()
                      End Function
        Dim oneLine As Double = lineRow("North")
        ' A precision of 0 compares both values rounded to whole pixels. Here 10 + 7.5 × 3.78 =
        ' 38.35 rounds to 38.
        Assert.Equal(10 + 7.5 * s, oneLine, 0)
        ' A text with no blank, comma, semicolon, colon, slash or dash stays on one line.
        Assert.Equal(oneLine, lineRow("NorthSouthEastWestNorthSouth"), 0)
        ' Each further line takes 4 mm.
        Dim wrapped As Double = lineRow("North, South, East, West")
        ' The line row's shift divided by 4 mm (≈ 15.1 px) gives the number of extra lines of the
        ' first text. For example, a shift of 30.2 px gives 2.0.
        Dim extraLines As Double = (wrapped - oneLine) / (4 * s)
        Assert.True(extraLines >= 1, extraLines.ToString())
        ' Requiring the value to equal its rounded self to one decimal checks that the shift is a
        ' whole number of lines.
        Assert.Equal(Math.Round(extraLines), extraLines, 1)
    End Sub

End Class
