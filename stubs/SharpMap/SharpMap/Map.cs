// Stand-in for SharpMap.Map (SharpMap is not served): the layers, the view (centre, zoom = width of
// the view in world units, image size) and rendering of the layers to an Image with System.Drawing.
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using GeoAPI.Geometries;
using SharpMap.Layers;
using SharpMap.Rendering.Decoration;

namespace SharpMap
{
    public class Map : IDisposable
    {
        public delegate void MapViewChangedHandler();
        public event MapViewChangedHandler MapViewOnChange;
        public event EventHandler MapRendered;

        private Coordinate center = new Coordinate(0, 0);
        private double zoom = 1;

        public Map() : this(new Size(640, 480)) { }
        public Map(Size size) { Size = size; }

        public Size Size { get; set; }
        /// <summary>A transform (a rotation about the centre, say) applied to the drawn map.</summary>
        public System.Drawing.Drawing2D.Matrix MapTransform { get; set; } = new System.Drawing.Drawing2D.Matrix();
        public Color BackColor { get; set; } = Color.Transparent;
        public LayerCollection Layers { get; } = new LayerCollection();
        public LayerCollection BackgroundLayer { get; } = new LayerCollection();
        public LayerCollection VariableLayers { get; } = new LayerCollection();
        public Collection<IMapDecoration> Decorations { get; } = new Collection<IMapDecoration>();
        public int SRID { get; set; } = -1;
        public double PixelAspectRatio { get; set; } = 1.0;
        public double MinimumZoom { get; set; } = 0;
        public double MaximumZoom { get; set; } = double.MaxValue;

        public Coordinate Center
        {
            get => center;
            set { center = Coordinate.From(value); MapViewOnChange?.Invoke(); }
        }

        /// <summary>The width of the view in world units.</summary>
        public double Zoom
        {
            get => zoom;
            set { zoom = Math.Max(MinimumZoom, Math.Min(MaximumZoom, value)); MapViewOnChange?.Invoke(); }
        }

        public double PixelWidth => Zoom / Size.Width;
        public double PixelHeight => PixelWidth * PixelAspectRatio;
        public double PixelSize => PixelWidth;
        public double MapHeight => Zoom * Size.Height / Size.Width * PixelAspectRatio;

        public Envelope Envelope => new Envelope(Center.X - Zoom / 2, Center.X + Zoom / 2, Center.Y - MapHeight / 2, Center.Y + MapHeight / 2);

        public ILayer GetLayerByName(string name) => Layers[name];
        public System.Collections.Generic.IEnumerable<ILayer> FindLayer(string layername) => Layers.Where(l => l.LayerName.Contains(layername));

        public Envelope GetExtents()
        {
            var e = new Envelope();
            foreach (var l in Layers.Concat(BackgroundLayer).Concat(VariableLayers))
            {
                var le = l.Envelope;
                if (le != null && !le.IsNull) e.ExpandToInclude(le);
            }
            return e;
        }

        public void ZoomToExtents() => ZoomToBox(GetExtents());

        /// <summary>With ensureFitWidth the box's width fills the image, else the whole box is shown.</summary>
        public void ZoomToBox(NetTopologySuite.Geometries.Envelope bbox, bool ensureFitWidth)
        {
            if (!ensureFitWidth) { ZoomToBox(bbox); return; }
            if (bbox == null || bbox.IsNull) return;
            center = new Coordinate((bbox.MinX + bbox.MaxX) / 2, (bbox.MinY + bbox.MaxY) / 2);
            Zoom = bbox.Width > 0 ? bbox.Width : 1;
        }

        /// <summary>A map with the same view, layers and decorations, to draw apart from this one.</summary>
        public Map Clone()
        {
            var m = new Map(Size) { BackColor = BackColor, SRID = SRID, PixelAspectRatio = PixelAspectRatio, MinimumZoom = MinimumZoom, MaximumZoom = MaximumZoom, MapTransform = MapTransform.Clone() };
            m.center = center; m.zoom = zoom;
            foreach (var l in Layers) m.Layers.Add(l);
            foreach (var l in BackgroundLayer) m.BackgroundLayer.Add(l);
            foreach (var l in VariableLayers) m.VariableLayers.Add(l);
            foreach (var d in Decorations) m.Decorations.Add(d);
            return m;
        }

        /// <summary>Shows the whole box, keeping the image's aspect.</summary>
        public void ZoomToBox(NetTopologySuite.Geometries.Envelope bbox)
        {
            if (bbox == null || bbox.IsNull) return;
            double width = bbox.Width, height = bbox.Height;
            if (width == 0 && height == 0) width = 1;
            double z = Math.Max(width, height / PixelAspectRatio * Size.Width / Size.Height);
            center = new Coordinate((bbox.MinX + bbox.MaxX) / 2, (bbox.MinY + bbox.MaxY) / 2);
            Zoom = z;
        }

        public PointF WorldToImage(NetTopologySuite.Geometries.Coordinate p)
        {
            var e = Envelope;
            return new PointF((float)((p.X - e.MinX) / PixelWidth), (float)((e.MaxY - p.Y) / PixelHeight));
        }

        public Coordinate ImageToWorld(PointF p)
        {
            var e = Envelope;
            return new Coordinate(e.MinX + p.X * PixelWidth, e.MaxY - p.Y * PixelHeight);
        }

        /// <summary>The map drawn: background layers, layers, variable layers, then decorations.</summary>
        public Image GetMap()
        {
            var img = new Bitmap(Size.Width, Size.Height);
            using (var g = Graphics.FromImage(img)) RenderMap(g);
            return img;
        }

        /// <summary>The map drawn at a resolution (dots per inch).</summary>
        public Image GetMap(int resolution)
        {
            var img = (Bitmap)GetMap();
            img.SetResolution(resolution, resolution);
            return img;
        }

        public void RenderMap(Graphics g)
        {
            g.Clear(BackColor);
            if (MapTransform != null && !MapTransform.IsIdentity) g.Transform = MapTransform;
            foreach (var l in BackgroundLayer.Concat(Layers).Concat(VariableLayers))
                if (l.Enabled && Zoom >= l.MinVisible && Zoom <= l.MaxVisible) l.Render(g, this);
            foreach (var d in Decorations) d.Render(g, this);
            MapRendered?.Invoke(this, EventArgs.Empty);
        }

        public void Dispose()
        {
            foreach (var l in Layers.OfType<IDisposable>()) l.Dispose();
        }
    }
}

namespace SharpMap.Rendering.Decoration
{
    public interface IMapDecoration
    {
        void Render(Graphics g, Map map);
    }

    public enum MapDecorationAnchor { LeftTop, CenterTop, RightTop, LeftCenter, Center, RightCenter, LeftBottom, CenterBottom, RightBottom }

    public abstract class MapDecoration : IMapDecoration
    {
        public MapDecorationAnchor Anchor { get; set; } = MapDecorationAnchor.RightBottom;
        public Point Location { get; set; } = new Point(5, 5);
        public Size Size { get; set; } = new Size(60, 60);
        public Color BackgroundColor { get; set; } = Color.Transparent;
        public bool Enabled { get; set; } = true;

        protected RectangleF Place(Map map)
        {
            float x = Anchor.ToString().StartsWith("Left") ? Location.X : Anchor.ToString().StartsWith("Right") ? map.Size.Width - Size.Width - Location.X : (map.Size.Width - Size.Width) / 2f;
            float y = Anchor.ToString().EndsWith("Top") ? Location.Y : Anchor.ToString().EndsWith("Bottom") ? map.Size.Height - Size.Height - Location.Y : (map.Size.Height - Size.Height) / 2f;
            return new RectangleF(x, y, Size.Width, Size.Height);
        }

        public void Render(Graphics g, Map map)
        {
            if (!Enabled) return;
            var r = Place(map);
            using (var b = new SolidBrush(BackgroundColor)) g.FillRectangle(b, r);
            OnRender(g, map, r);
        }

        protected abstract void OnRender(Graphics g, Map map, RectangleF r);
    }

    /// <summary>An arrow pointing up (north) with an N.</summary>
    public class NorthArrow : MapDecoration
    {
        public Color ForeColor { get; set; } = Color.Black;
        public NorthArrow() { Anchor = MapDecorationAnchor.RightTop; }

        /// <summary>
        /// The arrow always points to the top of the image, whatever map.MapTransform is, whereas
        /// SharpMap's NorthArrow turns with the map's rotation.
        /// </summary>
        protected override void OnRender(Graphics g, Map map, RectangleF r)
        {
            using (var b = new SolidBrush(ForeColor))
            {
                float cx = r.X + r.Width / 2;
                g.FillPolygon(b, new[] { new PointF(cx, r.Y + r.Height * 0.3f), new PointF(cx + r.Width * 0.2f, r.Bottom), new PointF(cx, r.Bottom - r.Height * 0.15f), new PointF(cx - r.Width * 0.2f, r.Bottom) });
                using (var f = new Font(FontFamily.GenericSansSerif, r.Height * 0.2f, GraphicsUnit.Pixel))
                    g.DrawString("N", f, b, cx - r.Height * 0.08f, r.Y);
            }
        }
    }
}

namespace SharpMap.Rendering.Decoration.ScaleBar
{
    /// <summary>A bar a round number of map units long, with its length written under it.</summary>
    public class ScaleBar : MapDecoration
    {
        public Color ForeColor { get; set; } = Color.Black;
        public ScaleBar() { Anchor = MapDecorationAnchor.LeftBottom; Size = new Size(160, 30); }

        protected override void OnRender(Graphics g, Map map, RectangleF r)
        {
            double units = map.PixelWidth * (r.Width - 10);
            double step = Math.Pow(10, Math.Floor(Math.Log10(units)));
            double length = units >= 5 * step ? 5 * step : units >= 2 * step ? 2 * step : step;
            float px = (float)(length / map.PixelWidth);
            using (var pen = new Pen(ForeColor, 2))
            using (var b = new SolidBrush(ForeColor))
            using (var f = new Font(FontFamily.GenericSansSerif, 10, GraphicsUnit.Pixel))
            {
                g.DrawLine(pen, r.X + 5, r.Y + 8, r.X + 5 + px, r.Y + 8);
                // The label always takes map units to be metres, whereas SharpMap's ScaleBar
                // converts the length through its MapUnit and BarUnit settings.
                g.DrawString(length >= 1000 ? (length / 1000) + " km" : length + " m", f, b, r.X + 5, r.Y + 12);
            }
        }
    }
}
