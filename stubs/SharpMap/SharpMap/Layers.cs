// Stand-in for SharpMap.Layers (SharpMap is not served): layers that draw their provider's features
// with their styles (VectorLayer), their labels (LabelLayer), groups of layers, and plain stand-ins
// for the web and raster layers (WMS, tiles, GDAL rasters) that draw nothing here.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Text;
using System.Linq;
using GeoAPI.CoordinateSystems.Transformations;
using NetTopologySuite.Geometries;
using SharpMap.Data;
using SharpMap.Data.Providers;
using SharpMap.Rendering.Thematics;
using SharpMap.Styles;
using SharpMap.Rendering;
using Point = NetTopologySuite.Geometries.Point;

namespace SharpMap.Layers
{
    public interface ILayer
    {
        string LayerName { get; set; }
        bool Enabled { get; set; }
        double MinVisible { get; set; }
        double MaxVisible { get; set; }
        int SRID { get; set; }
        GeoAPI.Geometries.Envelope Envelope { get; }
        void Render(Graphics g, Map map);
    }

    public interface ICanQueryLayer : ILayer
    {
        bool IsQueryEnabled { get; set; }
        void ExecuteIntersectionQuery(Envelope box, FeatureDataSet ds);
        void ExecuteIntersectionQuery(Geometry geometry, FeatureDataSet ds);
    }

    public abstract class Layer : ILayer
    {
        protected Layer() { }
        protected Layer(string layerName) { LayerName = layerName; }

        public string LayerName { get; set; }
        public bool Enabled { get; set; } = true;
        public double MinVisible { get; set; } = 0;
        public double MaxVisible { get; set; } = double.MaxValue;
        public int SRID { get; set; }
        public int TargetSRID { get; set; }
        public string Proj4Projection { get; set; }
        public IStyle Style { get; set; }

        /// <summary>From the layer's coordinates to the map's.</summary>
        public ICoordinateTransformation CoordinateTransformation { get; set; }
        /// <summary>From the map's coordinates to the layer's (for queries).</summary>
        public ICoordinateTransformation ReverseCoordinateTransformation { get; set; }

        public abstract GeoAPI.Geometries.Envelope Envelope { get; }
        public abstract void Render(Graphics g, Map map);
        public override string ToString() => LayerName;

        /// <summary>A geometry taken through a transformation (a copy; Nothing transformation: the same).</summary>
        internal static Geometry Transform(Geometry g, ICoordinateTransformation t) => Transform(g, t?.MathTransform);

        internal static Geometry Transform(Geometry g, IMathTransform mt)
        {
            if (g == null || mt == null) return g;
            var copy = g.Copy();
            copy.Apply(new TransformFilter(mt));
            copy.GeometryChanged();
            return copy;
        }

        internal static Envelope Transform(Envelope e, IMathTransform mt)
        {
            if (e == null || e.IsNull || mt == null) return e;
            var r = new Envelope();
            foreach (var (x, y) in new[] { (e.MinX, e.MinY), (e.MaxX, e.MinY), (e.MaxX, e.MaxY), (e.MinX, e.MaxY) })
                r.ExpandToInclude(mt.Transform(new Coordinate(x, y)));
            return r;
        }

        private sealed class TransformFilter : ICoordinateSequenceFilter
        {
            private readonly IMathTransform mt;
            public TransformFilter(IMathTransform mt) { this.mt = mt; }
            public bool Done => false;
            public bool GeometryChanged => true;
            public void Filter(CoordinateSequence seq, int i)
            {
                var p = mt.Transform(new[] { seq.GetX(i), seq.GetY(i) });
                seq.SetX(i, p[0]);
                seq.SetY(i, p[1]);
            }
        }

        /// <summary>The map's view in the layer's coordinates.</summary>
        internal Envelope ViewInLayer(Map map)
        {
            var view = map.Envelope;
            if (CoordinateTransformation == null) return view;
            var back = ReverseCoordinateTransformation?.MathTransform ?? CoordinateTransformation.MathTransform.Inverse();
            return Transform(view, back);
        }

        internal GeoAPI.Geometries.Envelope ExtentsInMap(IProvider provider)
        {
            if (provider == null) return new GeoAPI.Geometries.Envelope();
            return GeoAPI.Geometries.Envelope.From(Transform(provider.GetExtents(), CoordinateTransformation?.MathTransform));
        }
    }

    public class VectorLayer : Layer, ICanQueryLayer
    {
        public VectorLayer(string layername) : base(layername) { base.Style = new VectorStyle(); }
        public VectorLayer(string layername, IProvider dataSource) : this(layername) { DataSource = dataSource; }

        public IProvider DataSource { get; set; }
        public new VectorStyle Style { get => (VectorStyle)base.Style; set => base.Style = value; }
        public ITheme Theme { get; set; }
        /// <summary>
        /// Nothing in this stub reads ClippingEnabled, so geometries are drawn unclipped whatever
        /// its value, whereas SharpMap's VectorLayer clips polygons to the view before drawing when
        /// it is true.
        /// </summary>
        public bool ClippingEnabled { get; set; }
        public SmoothingMode SmoothingMode { get; set; } = SmoothingMode.AntiAlias;
        public bool IsQueryEnabled { get; set; } = true;

        public override GeoAPI.Geometries.Envelope Envelope => ExtentsInMap(DataSource);

        public override void Render(Graphics g, Map map)
        {
            if (DataSource == null) return;
            var ds = new FeatureDataSet();
            DataSource.ExecuteIntersectionQuery(ViewInLayer(map), ds);
            if (ds.Tables.Count == 0) return;
            g.SmoothingMode = SmoothingMode;
            foreach (FeatureDataRow row in ds.Tables[0].Rows)
            {
                var style = (Theme != null ? Theme.GetStyle(row) : Style) as VectorStyle;
                if (style == null || !style.Enabled || map.Zoom < style.MinVisible || map.Zoom > style.MaxVisible) continue;
                Renderer.Draw(g, map, Transform(row.Geometry, CoordinateTransformation), style);
            }
        }

        public void ExecuteIntersectionQuery(Envelope box, FeatureDataSet ds)
        {
            var back = ReverseCoordinateTransformation?.MathTransform ?? CoordinateTransformation?.MathTransform.Inverse();
            DataSource.ExecuteIntersectionQuery(Transform(box, back), ds);
        }

        public void ExecuteIntersectionQuery(Geometry geometry, FeatureDataSet ds)
        {
            var back = ReverseCoordinateTransformation?.MathTransform ?? CoordinateTransformation?.MathTransform.Inverse();
            DataSource.ExecuteIntersectionQuery(Transform(geometry, back), ds);
        }
    }

    public class LabelLayer : Layer
    {
        public delegate string GetLabelMethod(FeatureDataRow fdr);
        public enum MultipartGeometryBehaviourEnum { All, CommonCenter, First, Largest }

        public LabelLayer(string layername) : base(layername) { base.Style = new LabelStyle(); }

        public IProvider DataSource { get; set; }
        public string LabelColumn { get; set; }
        public GetLabelMethod LabelStringDelegate { get; set; }
        /// <summary>
        /// Render here reads neither RotationColumn nor PriorityColumn, so labels are never rotated
        /// or ordered by priority, unlike SharpMap's LabelLayer, which uses both columns.
        /// </summary>
        public string RotationColumn { get; set; }
        public string PriorityColumn { get; set; }
        public new LabelStyle Style { get => (LabelStyle)base.Style; set => base.Style = value; }
        public ITheme Theme { get; set; }
        public SmoothingMode SmoothingMode { get; set; } = SmoothingMode.AntiAlias;
        public TextRenderingHint TextRenderingHint { get; set; } = TextRenderingHint.AntiAlias;
        public MultipartGeometryBehaviourEnum MultipartGeometryBehaviour { get; set; } = MultipartGeometryBehaviourEnum.All;
        /// <summary>Hides overlapping labels when the style asks for collision detection.</summary>
        public LabelCollisionDetection.LabelFilterMethod LabelFilter { get; set; } = LabelCollisionDetection.SimpleCollisionDetection;

        public override GeoAPI.Geometries.Envelope Envelope => ExtentsInMap(DataSource);

        public override void Render(Graphics g, Map map)
        {
            if (DataSource == null) return;
            var ds = new FeatureDataSet();
            DataSource.ExecuteIntersectionQuery(ViewInLayer(map), ds);
            if (ds.Tables.Count == 0) return;
            g.SmoothingMode = SmoothingMode;
            g.TextRenderingHint = TextRenderingHint;
            var labels = new List<Label>();
            foreach (FeatureDataRow row in ds.Tables[0].Rows)
            {
                var style = (Theme != null ? Theme.GetStyle(row) : Style) as LabelStyle;
                if (style == null || !style.Enabled || map.Zoom < style.MinVisible || map.Zoom > style.MaxVisible) continue;
                string text = LabelStringDelegate != null ? LabelStringDelegate(row)
                    : LabelColumn != null && row.Table.Columns.Contains(LabelColumn) ? Convert.ToString(row[LabelColumn]) : null;
                if (string.IsNullOrEmpty(text)) continue;
                var geom = Transform(row.Geometry, CoordinateTransformation);
                if (geom == null || geom.IsEmpty) continue;
                // Each feature, multipart or not, gets exactly one label, at the point itself or
                // at the interior point, whatever MultipartGeometryBehaviour is set to.
                var at = map.WorldToImage(geom is Point ? geom.Coordinate : geom.InteriorPoint.Coordinate);
                labels.Add(new Label(text, at, Renderer.LabelBox(g, at, text, style), style));
            }
            if (Style.CollisionDetection && LabelFilter != null) LabelFilter(labels);
            foreach (var l in labels)
                if (l.Show) Renderer.DrawLabel(g, l.Location, l.Text, l.Style);
        }
    }

    /// <summary>Layers drawn together under one name.</summary>
    public class LayerGroup : Layer
    {
        public LayerGroup(string layername) : base(layername) { }
        public Collection<ILayer> Layers { get; } = new Collection<ILayer>();
        public ILayer GetLayerByName(string name) => Layers.FirstOrDefault(l => l.LayerName == name);

        public override GeoAPI.Geometries.Envelope Envelope
        {
            get
            {
                var e = new GeoAPI.Geometries.Envelope();
                foreach (var l in Layers) { var le = l.Envelope; if (le != null && !le.IsNull) e.ExpandToInclude(le); }
                return e;
            }
        }

        public override void Render(Graphics g, Map map)
        {
            foreach (var l in Layers)
                if (l.Enabled && map.Zoom >= l.MinVisible && map.Zoom <= l.MaxVisible) l.Render(g, map);
        }
    }

    /// <summary>A layer whose image would come from a web or raster source; none can be had here, so it draws nothing.</summary>
    public abstract class ImageSourceLayer : Layer
    {
        protected ImageSourceLayer(string layername) : base(layername) { }
        /// <summary>
        /// The empty envelope keeps these layers out of Map.GetExtents and ZoomToExtents, whereas
        /// SharpMap's raster and tile layers report the extent of their source.
        /// </summary>
        public override GeoAPI.Geometries.Envelope Envelope => new GeoAPI.Geometries.Envelope();
        public override void Render(Graphics g, Map map) { }
    }

    public class LayerCollection : Collection<ILayer>
    {
        public ILayer this[string layerName] => this.FirstOrDefault(l => string.Equals(l.LayerName, layerName, StringComparison.OrdinalIgnoreCase));
        public void AddCollection(IEnumerable<ILayer> layers) { foreach (var l in layers) Add(l); }
    }
}
