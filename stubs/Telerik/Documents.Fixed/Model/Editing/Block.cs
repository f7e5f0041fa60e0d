// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.Block: text set in TextProperties, measured
// with the metrics of the font that the PDF will embed.
using System.Text;
using System.Windows;
using PdfSharp.Drawing;

namespace Telerik.Windows.Documents.Fixed.Model.Editing
{
    public class Block
    {
        private readonly StringBuilder text = new StringBuilder();

        public TextProperties TextProperties { get; } = new TextProperties();

        public void InsertText(string text)
        {
            this.text.Append(text);
        }

        public void Clear()
        {
            text.Clear();
        }

        public Size Measure()
        {
            var font = TextProperties.FontOrDefault.ToXFont(TextProperties.FontSize);
            using (var gfx = XGraphics.CreateMeasureContext(new XSize(1000, 1000), XGraphicsUnit.Point, XPageDirection.Downwards))
            {
                var size = gfx.MeasureString(text.ToString(), font);
                return new Size(size.Width, size.Height);
            }
        }
    }
}
