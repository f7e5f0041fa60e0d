// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.FixedContentEditor: draws lines, circles,
// rectangles, paths, text and images (optionally clipped) onto a RadFixedPage at its Position, with the GraphicProperties and
// TextProperties in force at the time of each call. PdfFormatProvider paints them into the PDF.
using System.IO;
using System.Windows;
using PdfSharp.Drawing;
using Telerik.Windows.Documents.Fixed.Model.Data;
using Telerik.Windows.Documents.Fixed.Model.Graphics;
using Telerik.Windows.Documents.Fixed.Model.Objects;

namespace Telerik.Windows.Documents.Fixed.Model.Editing
{
    public class FixedContentEditor
    {
        private readonly RadFixedPage page;

        public FixedContentEditor(RadFixedPage page)
        {
            this.page = page;
        }

        public IPosition Position { get; set; } = new MatrixPosition();

        public GraphicProperties GraphicProperties { get; } = new GraphicProperties();

        public TextProperties TextProperties { get; } = new TextProperties();

        public void DrawLine(Point point1, Point point2)
        {
            var path = new XGraphicsPath();
            path.AddLine(point1.X, point1.Y, point2.X, point2.Y);
            AddPath(path, GraphicProperties.CreatePen(), null);
        }

        public void DrawCircle(Point center, double radius)
        {
            var path = new XGraphicsPath();
            path.AddEllipse(center.X - radius, center.Y - radius, 2 * radius, 2 * radius);
            AddPath(path, GraphicProperties.CreatePen(), GraphicProperties.CreateBrush());
        }

        public void DrawRectangle(Rect rectangle)
        {
            var path = new XGraphicsPath();
            path.AddRectangle(rectangle.X, rectangle.Y, rectangle.Width, rectangle.Height);
            AddPath(path, GraphicProperties.CreatePen(), GraphicProperties.CreateBrush());
        }

        public void DrawPath(PathGeometry geometry)
        {
            AddPath(geometry.ToXGraphicsPath(), GraphicProperties.CreatePen(), GraphicProperties.CreateBrush());
        }

        // Text takes the fill colour whether or not shapes are filled.
        public void DrawText(string text)
        {
            var color = GraphicProperties.FillColor ?? new ColorSpaces.RgbColor(0, 0, 0);
            page.Content.Add(new TextElement(Position.Matrix, text, TextProperties.FontOrDefault, TextProperties.FontSize, new XSolidBrush(color.ToXColor())));
        }

        public void DrawImage(Stream stream, Size size)
        {
            var data = new MemoryStream();
            stream.CopyTo(data);
            page.Content.Add(new ImageElement(Position.Matrix, data.ToArray(), size.Width, size.Height));
        }

        // What is drawn after PushClipping shows only inside the rectangle (in page units, whatever the
        // Position) until the matching PopClipping.
        public void PushClipping(Rect clip)
        {
            page.Content.Add(new ClipElement(clip));
        }

        // The same with an outline (in page units) in place of the rectangle.
        public void PushClipping(PathGeometry clip)
        {
            page.Content.Add(new ClipElement(clip.ToXGraphicsPath()));
        }

        public void PopClipping()
        {
            page.Content.Add(new PopClipElement());
        }

        private void AddPath(XGraphicsPath path, XPen pen, XBrush brush)
        {
            if (pen != null || brush != null)
            {
                page.Content.Add(new PathElement(Position.Matrix, path, pen, brush));
            }
        }
    }
}
