// Stand-in for SharpMap.Rendering.Symbolizer (SharpMap is not served): point symbols drawn as paths.
using System.Drawing;
using System.Drawing.Drawing2D;

namespace SharpMap.Rendering.Symbolizer
{
    public interface IPointSymbolizer
    {
        Size Size { get; set; }
        void Render(Graphics g, PointF at);
    }

    /// <summary>A shape (circle, square …) of a given size, filled and outlined.</summary>
    public class PathPointSymbolizer : IPointSymbolizer
    {
        private readonly bool circle;
        private PathPointSymbolizer(bool circle, Pen line, Brush fill, int size) { this.circle = circle; Line = line; Fill = fill; Size = new Size(size, size); }

        public Pen Line { get; set; }
        public Brush Fill { get; set; }
        public Size Size { get; set; }

        public static PathPointSymbolizer CreateCircle(Pen line, Brush fill, int size) => new PathPointSymbolizer(true, line, fill, size);
        public static PathPointSymbolizer CreateSquare(Pen line, Brush fill, int size) => new PathPointSymbolizer(false, line, fill, size);

        public void Render(Graphics g, PointF at)
        {
            var r = new RectangleF(at.X - Size.Width / 2f, at.Y - Size.Height / 2f, Size.Width, Size.Height);
            using (var path = new GraphicsPath())
            {
                if (circle) path.AddEllipse(r); else path.AddRectangle(r);
                if (Fill != null) g.FillPath(Fill, path);
                if (Line != null) g.DrawPath(Line, path);
            }
        }
    }
}
