// Stands in for Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.PdfFormatProvider: writes a
// RadFixedDocument as a PDF file through PDFsharp, one PDF page per page, each the page's size
// (96 device-independent units to the inch), with everything drawn on it in drawing order. Images
// go in as PDFsharp embeds them (their own encoding), whatever ExportSettings.ImageQuality asks.
using System.IO;
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using Telerik.Windows.Documents.Fixed.Model;

namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
{
    public class PdfFormatProvider
    {
        public Export.PdfExportSettings ExportSettings { get; set; } = new Export.PdfExportSettings();

        public void Export(RadFixedDocument document, Stream output)
        {
            using (var pdf = new PdfDocument())
            {
                foreach (var page in document.Pages)
                {
                    var pdfPage = pdf.AddPage();
                    pdfPage.Width = XUnit.FromPoint(page.Size.Width * 72 / 96);
                    pdfPage.Height = XUnit.FromPoint(page.Size.Height * 72 / 96);
                    using (var gfx = XGraphics.FromPdfPage(pdfPage))
                    {
                        gfx.ScaleTransform(72.0 / 96);
                        var clips = new System.Collections.Generic.Stack<XGraphicsState>();
                        foreach (var element in page.Content)
                        {
                            element.Paint(gfx, clips);
                        }
                    }
                }
                pdf.Save(output, false);
            }
        }

        public byte[] Export(RadFixedDocument document)
        {
            using (var output = new MemoryStream()) { Export(document, output); return output.ToArray(); }
        }
    }
}

namespace Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Export
{
    public enum ImageQuality
    {
        Low = 50,
        Medium = 75,
        High = 100
    }

    public class PdfExportSettings
    {
        public ImageQuality ImageQuality { get; set; } = ImageQuality.High;
    }
}
