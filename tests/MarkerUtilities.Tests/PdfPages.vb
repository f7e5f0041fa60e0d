' Builds a one-page PDF document whose content editor works in millimetres, writes it to disk, and
' reads it back as a bitmap or as text by running the pdftoppm and pdftotext command-line tools. A
' test draws through Editor, calls Save to get the file path, and passes that path to Render or
' Text. ColorAt then reads the rendered image in millimetre coordinates.
Imports System.Drawing
Imports System.IO
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model.Editing

''' <summary>
''' A PDF page in millimetres, set up as the chart sets up its pages, saved and read back with
''' poppler's pdftoppm (10 pixels to the millimetre) and pdftotext.
''' </summary>
Public Class PdfPages

    Public ReadOnly Document As New RadFixedDocument()
    Public ReadOnly Editor As FixedContentEditor

    Public Sub New(widthMm As Double, heightMm As Double)
        Dim page As RadFixedPage = Document.Pages.AddPage()
        ' The page size is in units of 1/96 inch, so 80 mm becomes 80 * 96 / 25.4 ≈ 302.4.
        page.Size = New Windows.Size(widthMm * 96 / 25.4, heightMm * 96 / 25.4)
        Editor = New FixedContentEditor(page)
        Dim m As Windows.Media.Matrix = Editor.Position.Matrix
        ' Prepending the scale makes every later coordinate given to Editor count as millimetres:
        ' a point at (20, 20) lands 75.6 units from the page corner.
        m.ScalePrepend(96 / 25.4, 96 / 25.4)
        Editor.Position = New MatrixPosition(m)
    End Sub

    Public Function Save() As String
        ' The files stay beside the test assembly, under bin/.
        Dim folder As String = Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pdf")).FullName
        Dim file As String = Path.Combine(folder, Guid.NewGuid().ToString("N") & ".pdf")
        Using s As New FileStream(file, FileMode.Create)
            Call New PdfFormatProvider().Export(Document, s)
        End Using
        Return file
    End Function

    Public Shared Function Render(pdfFile As String) As Bitmap
        Dim prefix As String = pdfFile & "-page"
        ' 254 dpi is 10 pixels to the millimetre (254 / 25.4). -singlefile writes prefix.png with
        ' no page-number suffix, which the next line relies on.
        Run("pdftoppm", "-r 254 -png -singlefile """ & pdfFile & """ """ & prefix & """")
        Using bmp As New Bitmap(prefix & ".png")
            ' A Bitmap loaded from a file keeps that file open. Returning a copy lets the Using
            ' block release it.
            Return New Bitmap(bmp)
        End Using
    End Function

    Public Shared Function Text(pdfFile As String) As String
        Return Run("pdftotext", """" & pdfFile & """ -")
    End Function

    ''' <summary>The colour at a point given in millimetres.</summary>
    Public Shared Function ColorAt(page As Bitmap, xMm As Double, yMm As Double) As Color
        ' CInt rounds, so 2.74 mm becomes pixel 27.
        Return page.GetPixel(CInt(xMm * 10), CInt(yMm * 10))
    End Function

    Private Shared Function Run(tool As String, args As String) As String
        Dim start As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p As Process = Process.Start(start)
            ' Standard output is read to the end before waiting, so a tool that fills the pipe
            ' cannot stall WaitForExit. A non-zero exit code becomes an exception instead of an
            ' empty result.
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(tool & " failed: " & p.ExitCode)
            Return output
        End Using
    End Function

End Class
