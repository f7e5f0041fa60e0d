// Stand-in for SharpMap.Forms.MapBox (SharpMap is not served): a control that shows its Map, pans and
// zooms with the mouse, answers feature queries at a clicked point or box, and draws a polygon (clicks add
// vertices, a double-click ends it) that it hands on as GeometryDefined and as a query.
using System;
using System.Drawing;
using System.Windows.Forms;
using GeoAPI.Geometries;
using SharpMap.Data;
using SharpMap.Layers;

namespace SharpMap.Forms
{
    public class MapBox : Control
    {
        public enum Tools { Pan, ZoomIn, ZoomOut, Query, QueryBox, QueryPoint, ZoomWindow, DrawPoint, DrawLine, DrawPolygon, None, Pan_Left = Pan }
        public enum MapQueryType { LayerByIndex, TopMostLayer, AllLayers, VisibleLayers, QueryLayers }

        public delegate void MouseEventHandler(Coordinate worldPos, MouseEventArgs imagePos);
        public delegate void MapQueryHandler(FeatureDataTable data);
        public delegate void MapZoomHandler(double zoom);
        public delegate void MapCenterChangedHandler(Coordinate center);
        public delegate void GeometryDefinedHandler(NetTopologySuite.Geometries.Geometry geometry);

        public new event MouseEventHandler MouseMove;
        public new event MouseEventHandler MouseUp;
        public new event MouseEventHandler MouseDown;
        public event MapQueryHandler MapQueried;
        public event EventHandler MapQueryStarted;
        public event EventHandler MapQueryDone;
        public event MapZoomHandler MapZoomChanged;
        public event MapCenterChangedHandler MapCenterChanged;
        public event GeometryDefinedHandler GeometryDefined;
        public event EventHandler ActiveToolChanged;

        private Map map = new Map();
        private Tools activeTool = Tools.None;
        private Image image;
        private System.Drawing.Point? dragStart;
        private System.Drawing.Point dragNow;
        private readonly System.Collections.Generic.List<Coordinate> vertices = new System.Collections.Generic.List<Coordinate>();

        public MapBox()
        {
            DoubleBuffered = true;
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.OptimizedDoubleBuffer, true);
        }

        public Map Map
        {
            get => map;
            set { map = value; if (map != null) Refresh(); }
        }

        public Tools ActiveTool
        {
            get => activeTool;
            set { activeTool = value; vertices.Clear(); ActiveToolChanged?.Invoke(this, EventArgs.Empty); }
        }

        public Image Image => image;
        public int QueryLayerIndex { get; set; }
        public MapQueryType MapQueryMode { get; set; } = MapQueryType.LayerByIndex;
        public float QueryGrowFactor { get; set; } = 5f;
        public double WheelZoomMagnitude { get; set; } = -2;
        public double FineZoomFactor { get; set; } = 10;
        public bool ShowProgressUpdate { get; set; }
        public Color SelectionForeColor { get; set; } = Color.FromArgb(192, Color.DarkGray);
        public Color SelectionBackColor { get; set; } = Color.FromArgb(40, Color.AliceBlue);
        /// <summary>
        /// This stub only stores the setting and reads it nowhere, so a drag with Shift held works
        /// like any other drag with the active tool. In SharpMap's MapBox, this setting lets a
        /// Shift-drag draw a rectangle to zoom to.
        /// </summary>
        public bool EnableShiftButtonDragRectangleZoom { get; set; }

        /// <summary>Draws the map again at the control's size and shows it.</summary>
        public override void Refresh()
        {
            if (map != null && Width > 0 && Height > 0)
            {
                map.Size = ClientSize;
                var old = image;
                image = map.GetMap();
                old?.Dispose();
            }
            base.Refresh();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (image != null) e.Graphics.DrawImageUnscaled(image, 0, 0);
            if (vertices.Count > 0)
                using (var p = new Pen(SelectionForeColor, 2))
                {
                    var pts = vertices.ConvertAll(c => map.WorldToImage(c)).ToArray();
                    if (pts.Length > 1) e.Graphics.DrawLines(p, pts);
                    foreach (var pt in pts) e.Graphics.DrawRectangle(p, pt.X - 2, pt.Y - 2, 4, 4);
                }
            if (dragStart.HasValue && activeTool != Tools.Pan && activeTool != Tools.DrawPolygon)
            {
                var r = Rect(dragStart.Value, dragNow);
                using (var b = new SolidBrush(SelectionBackColor)) e.Graphics.FillRectangle(b, r);
                using (var p = new Pen(SelectionForeColor)) e.Graphics.DrawRectangle(p, r);
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Refresh();
        }

        private static Rectangle Rect(System.Drawing.Point a, System.Drawing.Point b) =>
            new Rectangle(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Abs(a.X - b.X), Math.Abs(a.Y - b.Y));

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (map == null) return;
            MouseDown?.Invoke(map.ImageToWorld(e.Location), e);
            if (e.Button == MouseButtons.Left) { dragStart = e.Location; dragNow = e.Location; }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (map == null) return;
            MouseMove?.Invoke(map.ImageToWorld(e.Location), e);
            if (dragStart.HasValue) { dragNow = e.Location; Invalidate(); }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (map == null) return;
            var world = map.ImageToWorld(e.Location);
            var start = dragStart;
            dragStart = null;
            if (start.HasValue && e.Button == MouseButtons.Left)
            {
                var from = map.ImageToWorld(start.Value);
                bool dragged = Math.Abs(start.Value.X - e.X) > 2 || Math.Abs(start.Value.Y - e.Y) > 2;
                // No case here handles DrawLine, so with that tool a click adds no vertex and
                // GeometryDefined never gets a line. SharpMap's MapBox builds a line from the
                // clicks and hands it on.
                switch (activeTool)
                {
                    case Tools.Pan:
                        if (dragged)
                        {
                            map.Center = new Coordinate(map.Center.X - (world.X - from.X), map.Center.Y - (world.Y - from.Y));
                            MapCenterChanged?.Invoke(map.Center);
                            Refresh();
                        }
                        break;
                    case Tools.ZoomIn:
                    case Tools.ZoomOut:
                    case Tools.ZoomWindow:
                        if (dragged && activeTool != Tools.ZoomOut) map.ZoomToBox(new Envelope(from, world));
                        else { map.Center = world; map.Zoom = activeTool == Tools.ZoomOut ? map.Zoom * 2 : map.Zoom / 2; }
                        MapZoomChanged?.Invoke(map.Zoom);
                        MapCenterChanged?.Invoke(map.Center);
                        Refresh();
                        break;
                    case Tools.Query:
                    case Tools.QueryPoint:
                    case Tools.QueryBox:
                        Envelope box;
                        if (dragged && activeTool != Tools.QueryPoint) box = new Envelope(from, world);
                        else { box = new Envelope(world); box.ExpandBy(map.PixelWidth * QueryGrowFactor); }
                        Query(box);
                        break;
                    case Tools.DrawPoint:
                        GeometryDefined?.Invoke(new NetTopologySuite.Geometries.Point(world.X, world.Y));
                        break;
                    case Tools.DrawPolygon:
                        // The second click of a double-click lands on the vertex the first one added.
                        if (vertices.Count == 0 || !vertices[vertices.Count - 1].Equals2D(world)) vertices.Add(world);
                        break;
                }
            }
            MouseUp?.Invoke(world, e);
            Invalidate();
        }

        /// <summary>A double-click ends the polygon being drawn: GeometryDefined, then a query of the layers with it.</summary>
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (activeTool != Tools.DrawPolygon) return;
            if (vertices.Count >= 3)
            {
                var ring = new System.Collections.Generic.List<Coordinate>(vertices) { vertices[0] };
                var polygon = new NetTopologySuite.Geometries.Polygon(new NetTopologySuite.Geometries.LinearRing(ring.ToArray()));
                vertices.Clear();
                GeometryDefined?.Invoke(polygon);
                Query((layer, ds) => layer.ExecuteIntersectionQuery(polygon, ds));
            }
            else vertices.Clear();
            Invalidate();
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (map == null) return;
            double steps = e.Delta / 120.0;
            map.Zoom *= Math.Pow(1 + 1 / FineZoomFactor, WheelZoomMagnitude * steps);
            MapZoomChanged?.Invoke(map.Zoom);
            Refresh();
        }

        /// <summary>Asks the query layer(s) for the features in the box and raises MapQueried for each answer.</summary>
        public void Query(NetTopologySuite.Geometries.Envelope box) => Query((layer, ds) => layer.ExecuteIntersectionQuery(box, ds));

        private void Query(Action<ICanQueryLayer, FeatureDataSet> ask)
        {
            MapQueryStarted?.Invoke(this, EventArgs.Empty);
            for (int i = map.Layers.Count - 1; i >= 0; i--)
            {
                bool asked = MapQueryMode == MapQueryType.LayerByIndex ? i == QueryLayerIndex
                    : MapQueryMode == MapQueryType.VisibleLayers ? map.Layers[i].Enabled : true;
                if (!asked || !(map.Layers[i] is ICanQueryLayer layer) || !layer.IsQueryEnabled) continue;
                var ds = new FeatureDataSet();
                ask(layer, ds);
                if (ds.Tables.Count > 0)
                {
                    ds.Tables[0].TableName = layer.LayerName;
                    MapQueried?.Invoke(ds.Tables[0]);
                    if (MapQueryMode == MapQueryType.TopMostLayer && ds.Tables[0].Rows.Count > 0) break;
                }
            }
            MapQueryDone?.Invoke(this, EventArgs.Empty);
        }
    }
}
