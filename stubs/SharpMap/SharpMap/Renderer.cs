// Stand-in for SharpMap.Rendering (SharpMap is not served): draws NTS geometries and labels onto a
// System.Drawing surface in the map's image coordinates.
using System;
using System.Drawing;
using System.Linq;
using NetTopologySuite.Geometries;
using SharpMap.Styles;
using Point = NetTopologySuite.Geometries.Point;

namespace SharpMap.Rendering
{
    public static class Renderer
    {
        public static void Draw(Graphics g, Map map, Geometry geom, VectorStyle style)
        {
            if (geom == null || geom.IsEmpty) return;
            switch (geom)
            {
                case Point p: DrawPoint(g, map.WorldToImage(p.Coordinate), style); break;
                case Polygon poly: DrawPolygon(g, map, poly, style); break;
                case LineString line: DrawLine(g, map, line, style); break;
                case GeometryCollection gc: foreach (var part in gc.Geometries) Draw(g, map, part, style); break;
            }
        }

        private static PointF[] Points(Map map, Coordinate[] cs) => cs.Select(c => map.WorldToImage(c)).ToArray();

        private static void DrawLine(Graphics g, Map map, LineString line, VectorStyle style)
        {
            var pts = Points(map, line.Coordinates);
            if (pts.Length < 2) return;
            if (style.EnableOutline && style.Outline != null)
                using (var wide = (Pen)style.Outline.Clone()) { wide.Width = style.Line.Width + 2 * style.Outline.Width; g.DrawLines(wide, pts); }
            g.DrawLines(style.Line, pts);
        }

        private static void DrawPolygon(Graphics g, Map map, Polygon poly, VectorStyle style)
        {
            using (var path = new System.Drawing.Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Alternate))
            {
                path.AddPolygon(Points(map, poly.ExteriorRing.Coordinates));
                foreach (var hole in poly.InteriorRings) path.AddPolygon(Points(map, hole.Coordinates));
                if (style.Fill != null) g.FillPath(style.Fill, path);
                if (style.EnableOutline && style.Outline != null) g.DrawPath(style.Outline, path);
            }
        }

        private static void DrawPoint(Graphics g, PointF at, VectorStyle style)
        {
            if (style.PointSymbolizer != null) { style.PointSymbolizer.Render(g, at); return; }
            if (style.Symbol != null)
            {
                float w = style.Symbol.Width * style.SymbolScale, h = style.Symbol.Height * style.SymbolScale;
                var state = g.Save();
                g.TranslateTransform(at.X + style.SymbolOffset.X, at.Y + style.SymbolOffset.Y);
                if (style.SymbolRotation != 0) g.RotateTransform(style.SymbolRotation);
                g.DrawImage(style.Symbol, -w / 2, -h / 2, w, h);
                g.Restore(state);
                return;
            }
            float s = style.PointSize;
            var rect = new RectangleF(at.X - s / 2, at.Y - s / 2, s, s);
            if (style.PointColor != null) g.FillEllipse(style.PointColor, rect);
            if (style.EnableOutline && style.Outline != null) g.DrawEllipse(style.Outline, rect);
        }

        /// <summary>Where a label's text lands on the image.</summary>
        public static RectangleF LabelBox(Graphics g, PointF at, string text, LabelStyle style)
        {
            var size = g.MeasureString(text, style.Font);
            float x = at.X + style.Offset.X, y = at.Y + style.Offset.Y;
            if (style.HorizontalAlignment == LabelStyle.HorizontalAlignmentEnum.Center) x -= size.Width / 2;
            else if (style.HorizontalAlignment == LabelStyle.HorizontalAlignmentEnum.Right) x -= size.Width;
            if (style.VerticalAlignment == LabelStyle.VerticalAlignmentEnum.Middle) y -= size.Height / 2;
            else if (style.VerticalAlignment == LabelStyle.VerticalAlignmentEnum.Bottom) y -= size.Height;
            return new RectangleF(x, y, size.Width, size.Height);
        }

        public static void DrawLabel(Graphics g, PointF at, string text, LabelStyle style)
        {
            var box = LabelBox(g, at, text, style);
            float x = box.X, y = box.Y;
            var size = box.Size;
            var state = g.Save();
            if (style.Rotation != 0) { g.TranslateTransform(at.X, at.Y); g.RotateTransform(-style.Rotation); g.TranslateTransform(-at.X, -at.Y); }
            if (style.BackColor != null) g.FillRectangle(style.BackColor, x, y, size.Width, size.Height);
            if (style.Halo != null)
            {
                using (var path = new System.Drawing.Drawing2D.GraphicsPath())
                {
                    path.AddString(text, style.Font.FontFamily, (int)style.Font.Style, g.DpiY * style.Font.SizeInPoints / 72, new PointF(x, y), StringFormat.GenericDefault);
                    g.DrawPath(style.Halo, path);
                }
            }
            using (var brush = new SolidBrush(style.ForeColor)) g.DrawString(text, style.Font, brush, x, y);
            g.Restore(state);
        }
    }
}
