// Stand-in for devDept.Eyeshot's viewport control (Model / ViewportLayout) and the tables it keeps
// (entities, layers, blocks, materials, labels), written from what the parts call. The control keeps
// what it is given and draws it plainly: a wireframe projection through the active camera with GDI+.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using Point = System.Drawing.Point;

namespace devDept.Graphics
{
    public class DrawSceneParams { public devDept.Eyeshot.RenderContextBase RenderContext; public int ViewportIndex; }
}

namespace devDept.Eyeshot
{
    public enum actionType { None = 0, SelectByPick = 1, SelectByBox = 2, SelectVisibleByPick = 3, SelectVisibleByBox = 4, Zoom = 5, ZoomWindow = 6, Pan = 7, Rotate = 8 }
    public enum viewType { Top, Bottom, Front, Rear, Left, Right, Isometric, Dimetric, Trimetric, Other }
    public enum displayType { Wireframe, Shaded, Rendered, Flat, HiddenLines }
    // Values as the model builder reads them (mBuilder.SetViewportLayout): 1 one viewport, 2-3 two, 4-7 and 9 three, 8 four.
    public enum viewportLayoutType { Single = 1, TwoHorizontal = 2, TwoVertical = 3, ThreeOneOnBottom = 4, ThreeOneOnTop = 5, ThreeOneOnLeft = 6, ThreeOneOnRight = 7, Four = 8, Stacked = 9, FourEqual = 10 }

    public class Layer
    {
        public string Name; public Color Color = Color.Black; public bool Visible = true; public float LineWeight = 1;
        public string LineTypeName; public string MaterialName; public bool Locked;
        public Layer(string name) { Name = name; }
        public Layer(string name, Color color) : this(name) { Color = color; }
    }

    public class Block
    {
        public string Name; public EntityList Entities = new EntityList();
        public Point3D BasePoint = new Point3D(0, 0, 0);
        public string Description;
        public Block() { }
        public Block(string name) { Name = name; }
    }

    /// <summary>A table keyed by the names of its items (case-insensitive, as names are in the CAD tables).</summary>
    public class NamedCollection<T> : KeyedCollection<string, T>
    {
        readonly Func<T, string> key;
        internal NamedCollection(Func<T, string> key) : base(StringComparer.OrdinalIgnoreCase) { this.key = key; }
        protected override string GetKeyForItem(T item) => key(item);
        public T TryGet(string name) => name != null && Contains(name) ? this[name] : default(T);
    }

    public class LayerKeyedCollection : NamedCollection<Layer>
    {
        public LayerKeyedCollection() : base(l => l.Name) { }
        public Layer Add(string name) { var l = new Layer(name); Add(l); return l; }
        public Layer Add(string name, Color color) { var l = new Layer(name, color); Add(l); return l; }
    }
    /// <summary>A text style: the font the texts that name it are written in.</summary>
    public class TextStyle
    {
        public string Name; public string FontFamilyName; public FontStyle FontStyle; public double WidthFactor = 1;
        public TextStyle(string fontFamilyName, FontStyle fontStyle, double widthFactor = 1) { FontFamilyName = fontFamilyName; FontStyle = fontStyle; WidthFactor = widthFactor; }
        public TextStyle(string name, string fontFamilyName, FontStyle fontStyle) : this(fontFamilyName, fontStyle) { Name = name; }
    }
    public class TextStyleKeyedCollection : NamedCollection<TextStyle>
    {
        public TextStyleKeyedCollection() : base(t => t.Name) { }
        public void Add(string name, TextStyle style) { style.Name = name; if (Contains(name)) Remove(name); Add(style); }
    }
    public class BlockKeyedCollection : NamedCollection<Block>
    {
        public BlockKeyedCollection() : base(b => b.Name) { }
        public void Add(string name, Block block) { block.Name = name; if (Contains(name)) Remove(name); Add(block); }
    }
    /// <summary>A dash pattern: lengths of drawn (positive) and skipped (negative) pieces.</summary>
    public class LinePattern
    {
        public string Name; public float[] Pattern; public string Description;
        public LinePattern(float[] pattern, string description) { Pattern = pattern; Description = description; }
    }
    public class LineTypeKeyedCollection : NamedCollection<LinePattern>
    {
        public LineTypeKeyedCollection() : base(l => l.Name) { }
        public void Add(string name, LinePattern pattern) { pattern.Name = name; if (Contains(name)) Remove(name); Add(pattern); }
    }
    public class BoundingBox
    {
        public Point3D Min, Max; public bool Visible;
        public BoundingBox(Point3D min, Point3D max) { Min = min; Max = max; }
    }
    public class RenderedSettings { public silhouettesDrawingType SilhouettesDrawingMode; public bool EnvironmentMapping, PlanarReflections, ShowEdges = true; public shadowType ShadowMode; }
    /// <summary>The gizmo that moves entities; this stand-in only keeps where it stands.</summary>
    public class ObjectManipulator { public Point3D Position; }
    public class MaterialKeyedCollection : NamedCollection<Material> { public MaterialKeyedCollection() : base(m => m.Name) { } }

    public class EntityList : List<Entity>
    {
        internal Model Owner;
        public void Add(Entity entity, string layerName) { entity.LayerName = layerName; Add(entity); }
        public void Add(Entity entity, string layerName, Color color)
        {
            entity.LayerName = layerName; entity.Color = color; entity.ColorMethod = colorMethodType.byEntity; Add(entity);
        }
        public void Add(Entity entity, int layerIndex) { if (Owner != null && layerIndex >= 0 && layerIndex < Owner.Layers.Count) entity.LayerName = Owner.Layers[layerIndex].Name; Add(entity); }
        public void Add(Entity entity, int layerIndex, Color color) { Add(entity, layerIndex); entity.Color = color; entity.ColorMethod = colorMethodType.byEntity; }
        public void Regen() { foreach (var e in this) e.Regen(0); }
        public void ClearSelection() { foreach (var e in this) e.Selected = false; }
        /// <summary>BoxMin and BoxMax are worked out each time they are read, so there is nothing to keep up to date.</summary>
        public void UpdateBoundingBox() { }
        public IEnumerable<Entity> Selected => this.Where(e => e.Selected);
        public Point3D BoxMin
        {
            get { var p = this.Select(e => e.BoxMin).Where(b => !(b is null)).ToList(); return p.Count == 0 ? null : new Point3D(p.Min(q => q.X), p.Min(q => q.Y), p.Min(q => q.Z)); }
        }
        public Point3D BoxMax
        {
            get { var p = this.Select(e => e.BoxMax).Where(b => !(b is null)).ToList(); return p.Count == 0 ? null : new Point3D(p.Max(q => q.X), p.Max(q => q.Y), p.Max(q => q.Z)); }
        }
    }

    public class Camera
    {
        public enum perspectiveFitType { Quick, Accurate, Spherical }
        public enum navigationType { Examine, Walk, Fly }
        public Point3D Target = new Point3D(0, 0, 0);
        public double Distance = 100;
        public Quaternion Rotation = new Quaternion(0, 0, 0, 1);
        public projectionType ProjectionMode = projectionType.Orthographic;
        public double FocalLength = 50, ZoomFactor = 1;
        public Camera() { }
        public Camera(Point3D target, double distance, Quaternion rotation, projectionType projection, double focalLength, double zoomFactor, bool b, double d)
        { Target = target; Distance = distance; Rotation = rotation; ProjectionMode = projection; FocalLength = focalLength; ZoomFactor = zoomFactor; }
        /// <summary>Where the camera stands: the target moved back by Distance along the view direction.</summary>
        public Point3D Location
        {
            get { var z = Rotation.Rotate(new Point3D(0, 0, 1)); return new Point3D(Target.X + z.X * Distance, Target.Y + z.Y * Distance, Target.Z + z.Z * Distance); }
            set { Distance = Math.Max(1e-9, value.DistanceTo(Target)); }
        }
        /// <summary>The point in camera axes (X right, Y up, Z towards the viewer).</summary>
        internal Point3D ToView(Point3D p)
        {
            var inv = new Quaternion(-Rotation.X, -Rotation.Y, -Rotation.Z, Rotation.W);
            return inv.Rotate(new Point3D(p.X - Target.X, p.Y - Target.Y, p.Z - Target.Z));
        }
        internal Point3D FromView(Point3D v) { var p = Rotation.Rotate(v); return new Point3D(p.X + Target.X, p.Y + Target.Y, p.Z + Target.Z); }
    }

    public class Viewport
    {
        public Camera Camera = new Camera();
        public displayType DisplayMode = displayType.Rendered;
        public List<Grid> Grids = new List<Grid> { new Grid() };
        public List<ToolBar> ToolBars = new List<ToolBar> { new ToolBar() };
        public Legend[] Legends = new Legend[0];
        public Point Location; public Size Size;
        public BackgroundSettings Background = new BackgroundSettings();
        public CoordinateSystemIcon CoordinateSystemIcon; public OriginSymbol OriginSymbol; public ViewCubeIcon ViewCubeIcon;
        public RotateSettings Rotate; public ZoomSettings Zoom; public PanSettings Pan; public NavigationSettings Navigation;
        public SavedViewsManager SavedViews;
        internal Model Owner;
        public Viewport() { }
        public Viewport(Point location, Size size, BackgroundSettings background, Camera camera, ToolBar[] toolBars, displayType displayMode,
                        bool b1, bool b2, bool b3, bool b4, Grid[] grids, bool b5, RotateSettings rotate, ZoomSettings zoom, PanSettings pan,
                        NavigationSettings navigation, SavedViewsManager savedViews, viewType view)
        {
            Location = location; Size = size; Background = background; Camera = camera; ToolBars = new List<ToolBar>(toolBars); DisplayMode = displayMode;
            Grids = new List<Grid>(grids); Rotate = rotate; Zoom = zoom; Pan = pan; Navigation = navigation; SavedViews = savedViews;
        }
        /// <summary>Keeps up to its capacity of saved cameras.</summary>
        public class SavedViewsManager : List<Camera> { public SavedViewsManager(int capacity) : base(capacity) { } }
        public void ZoomFit() { if (Owner != null) Owner.ZoomFit(this); }
        public Viewport(Point location, Size size) { Location = location; Size = size; }
        public Grid Grid => Grids.Count > 0 ? Grids[0] : null;
        public ToolBar ToolBar => ToolBars.Count > 0 ? ToolBars[0] : null;
        public void SetView(viewType view)
        {
            switch (view)
            {
                case viewType.Top: Camera.Rotation = new Quaternion(0, 0, 0, 1); break;
                case viewType.Bottom: Camera.Rotation = new Quaternion(new Vector3D(1, 0, 0), 180); break;
                case viewType.Front: Camera.Rotation = new Quaternion(new Vector3D(1, 0, 0), 90); break;
                case viewType.Rear: Camera.Rotation = new Quaternion(new Vector3D(0, 0, 1), 180) * new Quaternion(new Vector3D(1, 0, 0), 90); break;
                case viewType.Left: Camera.Rotation = new Quaternion(new Vector3D(0, 0, 1), -90) * new Quaternion(new Vector3D(1, 0, 0), 90); break;
                case viewType.Right: Camera.Rotation = new Quaternion(new Vector3D(0, 0, 1), 90) * new Quaternion(new Vector3D(1, 0, 0), 90); break;
                default: Camera.Rotation = new Quaternion(new Vector3D(0, 0, 1), 45) * new Quaternion(new Vector3D(1, 0, 0), 55); break;
            }
        }
    }

    public class Grid
    {
        public Point2D Min = new Point2D(-100, -100), Max = new Point2D(100, 100);
        public double Step = 10; public bool AutoStep, AutoSize, AlwaysBehind, Visible = true;
        public Plane Plane = Plane.XY; public Color MajorLineColor = Color.Gray;
        public Grid() { }
        /// <summary>
        /// The line, axis, fill and border colours and the line counts are dropped here. Eyeshot's
        /// Grid keeps them and draws with them.
        /// </summary>
        public Grid(Point2D min, Point2D max, double step, Plane plane, Color lineColor, Color axisXColor, Color axisYColor, bool autoStep, bool visible,
                    bool autoSize, bool alwaysBehind, int minNumberOfLines, int maxNumberOfLines, int majorLinesEvery, Color majorLineColor,
                    Color fillColor, bool b, Color borderColor)
        { Min = min; Max = max; Step = step; Plane = plane; AutoStep = autoStep; Visible = visible; AutoSize = autoSize; AlwaysBehind = alwaysBehind; MajorLineColor = majorLineColor; }
    }

    public class ToolBar
    {
        public enum positionType { TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight, VerticalTopLeft, VerticalMiddleLeft, VerticalBottomLeft, VerticalTopRight, VerticalMiddleRight, VerticalBottomRight }
        public bool Visible = true; public positionType Position = positionType.TopRight; public ToolBarButton[] Buttons = new ToolBarButton[0];
        public ToolBar() { }
        public ToolBar(positionType position, bool visible, ToolBarButton[] buttons) { Position = position; Visible = visible; Buttons = buttons; }
        /// <summary>The area the toolbar takes on screen; this stand-in draws none.</summary>
        public Rectangle Bounds = Rectangle.Empty;
        public bool Contains(Point p) => Visible && Bounds.Contains(p);
    }

    public class Legend { }

    /// <summary>A label placed at a model point, drawn as its text on screen.</summary>
    public abstract class Label { public Point3D AnchorPoint; public bool Visible = true; public Color Color = Color.Black; public abstract string Text { get; } }

    public class ClippingPlaneBase { public Plane Plane; public bool Active; public ClippingPlaneBase() { } public ClippingPlaneBase(Plane plane, bool active) { Plane = plane; Active = active; } public void Enable() { Active = true; } public void Disable() { Active = false; } }
    /// <summary>A section plane; Edit shows it in the given colour until Apply or Cancel. The plain drawing does not clip.</summary>
    public class ClippingPlane : ClippingPlaneBase
    {
        public bool Capping, ShowPlane = true, Editing; public Color CappingColor = Color.Gray, EditColor;
        public ClippingPlane() { Plane = new Plane(); }
        public ClippingPlane(Plane plane, bool active) : base(plane, active) { }
        /// <summary>The plane with the given normal at distance from the origin.</summary>
        public ClippingPlane(Vector3D normal, double distance, bool active) : base(new Plane(new Point3D(0, 0, 0), normal), active) { Distance = distance; }
        public Vector3D Normal { get => Plane.AxisZ; set => Plane = new Plane(Plane.Origin, value); }
        public double Distance
        {
            get => Vector3D.Dot(Plane.AxisZ, new Vector3D(Plane.Origin.X, Plane.Origin.Y, Plane.Origin.Z));
            set => Plane.Origin = new Point3D(Plane.AxisZ.X * value, Plane.AxisZ.Y * value, Plane.AxisZ.Z * value);
        }
        public void Edit(Color color) { Editing = true; EditColor = color; }
        public void Apply() { Editing = false; Active = true; }
        public void Cancel() { Editing = false; }
    }

    public class DrawParams { public RenderContextBase RenderContext; public Viewport Viewport; internal Func<Point3D, Point3D> Project; }
    public class RenderParams : DrawParams { }
    public class DrawSilhouettesParams : DrawParams { }

    /// <summary>Draws lines in screen coordinates (X right, Y up from the bottom, as the overlays give them) with GDI+.</summary>
    public class RenderContextBase
    {
        internal System.Drawing.Graphics G; internal int Height;
        float lineSize = 1; Color color = Color.Black; bool xor;
        public void SetLineSize(float size, bool b1 = true, bool b2 = false) { lineSize = size; }
        public void SetColorWireframe(Color c, bool b = false) { color = c; }
        /// <summary>
        /// Here XOR mode only switches the pen to gray, so drawing a line a second time draws it
        /// again. In Eyeshot, XOR drawing inverts the pixels underneath, so a second pass over the
        /// same line erases it.
        /// </summary>
        public void EnableXOR(bool enable) { xor = enable; }
        /// <summary>
        /// Does nothing in this stub. In Eyeshot it sets the render context's depth and stencil
        /// test for the drawing that follows.
        /// </summary>
        public void SetState(depthStencilStateType state) { }
        /// <summary>
        /// Does nothing in this stub, so no clipping plane ever hides a line. Eyeshot applies the
        /// active planes to what is drawn next.
        /// </summary>
        public void ProcessClippingPlanesVisibility(ClippingPlaneBase[] planes, bool b) { }
        PointF Screen(Point3D p) => new PointF((float)p.X, (float)(Height - p.Y));
        public void DrawLineStrip(Point3D[] points)
        {
            if (G == null || points.Length < 2) return;
            using (var pen = new Pen(xor ? Color.Gray : color, lineSize)) G.DrawLines(pen, points.Select(Screen).ToArray());
        }
        public void DrawLines(Point3D[] points)
        {
            if (G == null) return;
            using (var pen = new Pen(xor ? Color.Gray : color, lineSize))
                for (int i = 0; i + 1 < points.Length; i += 2) G.DrawLine(pen, Screen(points[i]), Screen(points[i + 1]));
        }
    }

    /// <summary>The viewport control: keeps entities, layers, blocks, materials and labels and draws them
    /// as a wireframe seen through the active viewport's camera.</summary>
    public partial class Model : UserControl, System.ComponentModel.ISupportInitialize
    {
        public ProgressBar ProgressBar;
        /// <summary>The designer hands in the viewports between BeginInit and EndInit.</summary>
        public void BeginInit() { Viewports.Clear(); }
        public void EndInit() { if (Viewports.Count == 0) Viewports.Add(new Viewport()); foreach (var v in Viewports) v.Owner = this; }
        public BackgroundSettings Background => ActiveViewport.Background;
        public CoordinateSystemIcon CoordinateSystemIcon => ActiveViewport.CoordinateSystemIcon;
        public OriginSymbol OriginSymbol => ActiveViewport.OriginSymbol;
        public ViewCubeIcon ViewCubeIcon => ActiveViewport.ViewCubeIcon;
        public EntityList Entities = new EntityList();

        /// <summary>Raised when a click selects an entity (the one whose drawn box holds the click) or clears the selection.</summary>
        public event EventHandler SelectionChanged;

        /// <summary>
        /// Selects on any left click, whatever ActionMode holds, and marks at most one entity. The
        /// click only has to fall within 3 pixels of the entity's projected box. Eyeshot picks only
        /// in a selection ActionMode and tests the entity's drawn geometry.
        /// </summary>
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Button != MouseButtons.Left) return;
            Entities.ClearSelection();
            foreach (var entity in Entities)
            {
                if (entity.BoxMin == null) continue;
                // WorldToScreen counts Y up from the bottom, the mouse down from the top.
                Point3D a = WorldToScreen(entity.BoxMin), b = WorldToScreen(entity.BoxMax);
                double y = Height - e.Y;
                if (e.X >= Math.Min(a.X, b.X) - 3 && e.X <= Math.Max(a.X, b.X) + 3 && y >= Math.Min(a.Y, b.Y) - 3 && y <= Math.Max(a.Y, b.Y) + 3)
                {
                    entity.Selected = true;
                    break;
                }
            }
            SelectionChanged?.Invoke(this, EventArgs.Empty);
            Invalidate();
        }
        public LayerKeyedCollection Layers = new LayerKeyedCollection();
        public BlockKeyedCollection Blocks = new BlockKeyedCollection();
        public MaterialKeyedCollection Materials = new MaterialKeyedCollection();
        public List<Label> Labels = new List<Label>();
        public List<Viewport> Viewports = new List<Viewport> { new Viewport() };
        public int ActiveViewportIndex;
        public actionType ActionMode = actionType.None;
        public ClippingPlane ClippingPlane1 = new ClippingPlane(), ClippingPlane2 = new ClippingPlane(), ClippingPlane3 = new ClippingPlane(),
                             ClippingPlane4 = new ClippingPlane(), ClippingPlane5 = new ClippingPlane(), ClippingPlane6 = new ClippingPlane();
        public RenderContextBase renderContext = new RenderContextBase();
        public viewportLayoutType LayoutMode = viewportLayoutType.Single;
        public Color AmbientLight = Color.FromArgb(50, 50, 50);
        public LightSettings Light1 = new LightSettings { Active = true }, Light2 = new LightSettings(), Light3 = new LightSettings(),
                             Light4 = new LightSettings(), Light5 = new LightSettings(), Light6 = new LightSettings();
        public TextStyleKeyedCollection TextStyles = new TextStyleKeyedCollection();
        public LineTypeKeyedCollection LineTypes = new LineTypeKeyedCollection();
        public RenderedSettings Rendered = new RenderedSettings();
        readonly BoundingBox boundingBox = new BoundingBox(null, null);
        /// <summary>The box round the entities; Visible is kept between reads.</summary>
        public BoundingBox BoundingBox { get { boundingBox.Min = Entities.BoxMin; boundingBox.Max = Entities.BoxMax; return boundingBox; } }
        public displayType DisplayMode = displayType.Shaded;
        public bool ShowLabels = true, AutoHideLabels, ShowVertices, AntiAliasing;
        public ObjectManipulator ObjectManipulator = new ObjectManipulator();
        /// <summary>The plain drawing has no icons or shaders to compile.</summary>
        public void CompileUserInterfaceElements() { }
        /// <summary>This stand-in has no licence to unlock: the key is neither checked nor kept.</summary>
        public void Unlock(string serialNumber) { }
        public void Clear() { Entities.Clear(); Labels.Clear(); }
        /// <summary>Turns the camera about axis (world axes) by angleInDegrees.</summary>
        public void RotateCamera(Vector3D axis, double angleInDegrees, bool animate) { Camera.Rotation = new Quaternion(axis, angleInDegrees) * Camera.Rotation; Invalidate(); }
        public List<Grid> Grids => ActiveViewport.Grids;
        /// <summary>Makes one viewport per pane of LayoutMode, each with its own camera.</summary>
        public void UpdateViewportsSizeAndLocation()
        {
            // Only the number of viewports changes: TwoVertical (3) gives 2, Stacked (9) gives 3,
            // Four and FourEqual give 4. Their Location and Size stay untouched, and only the
            // active one is drawn. Eyeshot lays the viewports out over the control.
            var l = LayoutMode; int n = l == viewportLayoutType.Single ? 1 : l <= viewportLayoutType.TwoVertical ? 2 : l >= viewportLayoutType.Four && l != viewportLayoutType.Stacked ? 4 : 3;
            while (Viewports.Count < n) Viewports.Add(new Viewport { Owner = this });
            while (Viewports.Count > n) Viewports.RemoveAt(Viewports.Count - 1);
            foreach (var v in Viewports) v.Owner = this;
            Invalidate();
        }
        /// <summary>
        /// Does nothing in this stub. Eyeshot fits the camera's near and far clipping planes to the
        /// scene.
        /// </summary>
        public void AdjustNearAndFarPlanes() { }
        /// <summary>Draws the scene now (the plain drawing has no separate back buffer).</summary>
        public void PaintBackBuffer() { Invalidate(); }
        public void SwapBuffers() { Update(); }

        public Model()
        {
            Viewports[0].Owner = this;
            Entities.Owner = this;
            Layers.Add(new Layer("0"));
            DoubleBuffered = true;
            BackColor = Color.White;
        }

        public Viewport ActiveViewport => Viewports[Math.Min(ActiveViewportIndex, Viewports.Count - 1)];
        public Camera Camera { get => ActiveViewport.Camera; set => ActiveViewport.Camera = value; }
        public Grid Grid => ActiveViewport.Grid;
        public ToolBar ToolBar => ActiveViewport.ToolBar;
        public void SetView(viewType view) => ActiveViewport.SetView(view);

        /// <summary>Camera looking at the middle of the entities from far enough to see them all.</summary>
        public void ZoomFit() => ZoomFit(ActiveViewport);
        internal void ZoomFit(Viewport viewport)
        {
            var min = Entities.BoxMin; var max = Entities.BoxMax;
            if (min is null) return;
            viewport.Camera.Target = Point3D.MidPoint(min, max);
            viewport.Camera.Distance = Math.Max(1, min.DistanceTo(max)) * 2;
            viewport.Camera.ZoomFactor = 1;
            Invalidate();
        }
        /// <summary>
        /// Both arguments are ignored, so this fits all entities. Eyeshot fits only the given
        /// entities, or only the selected ones among them when selectedOnly is true.
        /// </summary>
        public void ZoomFit(IList<Entity> entities, bool selectedOnly) => ZoomFit();

        double PixelsPerUnit()
        {
            var min = Entities.BoxMin; var max = Entities.BoxMax;
            double size = min == null ? 100 : Math.Max(1e-9, min.DistanceTo(max));
            double fit = Math.Min(Math.Max(1, Width), Math.Max(1, Height)) * 0.9 / size;
            return fit * Camera.ZoomFactor * (200.0 / Math.Max(1e-9, Camera.Distance)) * (size / 100.0);
        }

        /// <summary>Screen position (pixels, Y up from the bottom) of a model point.</summary>
        public Point3D WorldToScreen(Point3D p)
        {
            // ProjectionMode and FocalLength are never read, so the projection here is always
            // orthographic. Eyeshot applies perspective foreshortening when the camera is in
            // perspective mode.
            var v = Camera.ToView(p); double s = PixelsPerUnit();
            return new Point3D(Width / 2.0 + v.X * s, Height / 2.0 + v.Y * s, v.Z);
        }

        /// <summary>The point of the plane under a screen location (pixels, Y down), or false where the view runs along the plane.</summary>
        public bool ScreenToPlane(Point location, Plane plane, out Point3D point)
        {
            // The ray under the cursor always runs along the camera's view axis, as for an
            // orthographic view, even when the camera is in perspective mode.
            double s = PixelsPerUnit();
            var near = Camera.FromView(new Point3D((location.X - Width / 2.0) / s, (Height / 2.0 - location.Y) / s, 0));
            var far = Camera.FromView(new Point3D((location.X - Width / 2.0) / s, (Height / 2.0 - location.Y) / s, -1));
            point = plane.IntersectLine(near, far);
            return !(point is null);
        }

        /// <summary>Writes a text at a screen position (Y up from the bottom).</summary>
        public void DrawText(int x, int y, string text, Font font, Color color, ContentAlignment alignment)
        {
            if (renderContext.G == null) return;
            using (var b = new SolidBrush(color)) renderContext.G.DrawString(text, font, b, x, Height - y - font.Height);
        }

        Color ColorOf(Entity e)
        {
            if (e.ColorMethod == colorMethodType.byEntity) return e.Color;
            var l = Layers.TryGet(e.LayerName);
            return l != null ? l.Color : e.Color;
        }

        /// <summary>
        /// Every visible entity is drawn as plain lines in one colour, whatever DisplayMode,
        /// lights, materials or clipping planes say. Only the active viewport's camera is used.
        /// Eyeshot shades according to the display mode and draws each viewport in its own area.
        /// </summary>
        protected virtual void DrawViewport(DrawSceneParams data)
        {
            var rc = data.RenderContext;
            foreach (var e in Entities)
            {
                if (!e.Visible) continue;
                var l = Layers.TryGet(e.LayerName);
                if (l != null && !l.Visible) continue;
                rc.SetColorWireframe(ColorOf(e));
                var dp = new DrawParams { RenderContext = rc, Viewport = ActiveViewport, Project = WorldToScreen };
                if (e is BlockReference br)
                {
                    var block = Blocks.TryGet(br.BlockName);
                    if (block != null) foreach (var w in br.Wires(block)) rc.DrawLineStrip(w.Select(WorldToScreen).ToArray());
                }
                else e.DrawOn(dp);
            }
            foreach (var lb in Labels.Where(x => x.Visible && ShowLabels))
            {
                var s = WorldToScreen(lb.AnchorPoint);
                using (var f = new Font("Tahoma", 8.25f)) DrawText((int)s.X, (int)s.Y, lb.Text, f, lb.Color, ContentAlignment.BottomLeft);
            }
        }
        protected virtual void DrawOverlay(DrawSceneParams data) { }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Paint(e.Graphics);
        }

        /// <summary>Draws the scene on g (the control's surface or an image).</summary>
        public void Paint(System.Drawing.Graphics g)
        {
            renderContext.G = g; renderContext.Height = Height;
            var data = new DrawSceneParams { RenderContext = renderContext };
            try { DrawViewport(data); DrawOverlay(data); }
            finally { renderContext.G = null; }
        }

        /// <summary>The scene drawn into a bitmap of the control's size.</summary>
        public Bitmap RenderToBitmap(int scale = 1)
        {
            var bmp = new Bitmap(Math.Max(1, Width * scale), Math.Max(1, Height * scale));
            using (var g = System.Drawing.Graphics.FromImage(bmp)) { g.Clear(BackColor); g.ScaleTransform(scale, scale); Paint(g); }
            return bmp;
        }
    }

    public class ViewportLayout : Model { }
}
