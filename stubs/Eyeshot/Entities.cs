// Stand-in for devDept.Eyeshot.Entities (Eyeshot's drawable entities), written from what the parts call.
// Each entity holds its geometry in model coordinates and hands the viewport the wires it draws
// (Wires). Meshes keep vertices and triangles; solids keep the closed mesh that bounds them.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot
{
    public enum textureMappingType { Plate = 0, Cubic = 1, Cylindrical = 2, Spherical = 3 }
    public enum sweepMethodType { Miter = 0, MiterWithBestOffset = 1, Round = 2 }
    /// <summary>Options of a bounding-box update (none are needed by the plain drawing).</summary>
    public class TraversalParams { }
}

namespace devDept.Eyeshot.Entities
{
    public enum colorMethodType { byLayer = 0, byEntity = 1, byParent = 2 }

    public abstract class Entity
    {
        public Color Color = Color.Black;
        public colorMethodType ColorMethod = colorMethodType.byLayer;
        public float LineWeight = 1;
        public colorMethodType LineWeightMethod = colorMethodType.byLayer;
        public string LineTypeName;
        public colorMethodType LineTypeMethod = colorMethodType.byLayer;
        public string LayerName = "0";
        public string MaterialName;
        public colorMethodType MaterialMethod = colorMethodType.byLayer;
        public object EntityData;
        public bool Visible = true;
        public bool Selected;
        public bool Selectable = true;

        /// <summary>The entity's points (for meshes, curves and faces their vertices).</summary>
        public virtual Point3D[] Vertices { get => DefiningPoints().ToArray(); set { } }
        /// <summary>The box is computed from the points whenever it is read; this keeps the call.</summary>
        public void UpdateBoundingBox(TraversalParams data) { }

        /// <summary>The points that define the entity; transformations move them.</summary>
        protected internal abstract IEnumerable<Point3D> DefiningPoints();
        /// <summary>The polylines that draw the entity as a wireframe.</summary>
        protected internal abstract IEnumerable<Point3D[]> Wires();

        public Point3D BoxMin { get { var p = DefiningPoints().ToList(); return p.Count == 0 ? null : new Point3D(p.Min(q => q.X), p.Min(q => q.Y), p.Min(q => q.Z)); } }
        public Point3D BoxMax { get { var p = DefiningPoints().ToList(); return p.Count == 0 ? null : new Point3D(p.Max(q => q.X), p.Max(q => q.Y), p.Max(q => q.Z)); } }

        public virtual void TransformBy(Transformation t) { foreach (var p in DefiningPoints()) p.TransformBy(t); }
        public void Translate(double dx, double dy, double dz = 0) => TransformBy(new Translation(dx, dy, dz));
        public void Translate(Vector3D v) => TransformBy(new Translation(v));
        public void Rotate(double angleInRadians, Vector3D axis) => TransformBy(new Rotation(angleInRadians, axis));
        public void Rotate(double angleInRadians, Vector3D axis, Point3D center) => TransformBy(new Rotation(angleInRadians, axis, center));
        public void Scale(double s) => TransformBy(new Scaling(s));
        public void Scale(double sx, double sy, double sz) => TransformBy(new Scaling(sx, sy, sz));
        public void Scale(Point3D center, double s) => TransformBy(new Scaling(center, s, s, s));
        /// <summary>
        /// Empty in this stub. Eyeshot's Regen rebuilds the entity's tessellated graphics data to
        /// the chordal error. Here, wires and bounds are computed from the geometry each time they
        /// are read, so chordalErr is ignored.
        /// </summary>
        public virtual void Regen(double chordalErr) { }

        /// <summary>Draws the entity's wires through the viewport's projection.</summary>
        protected virtual void Draw(DrawParams data)
        {
            foreach (var w in Wires()) data.RenderContext.DrawLineStrip(w.Select(data.Project).ToArray());
        }
        /// <summary>
        /// Renders by drawing the same wires as Draw, so rendered views show wireframes only.
        /// Eyeshot's Render draws the entity's shaded form.
        /// </summary>
        protected virtual void Render(RenderParams data) => Draw(data);
        /// <summary>
        /// These four bodies are empty in this stub, so edges, shadows, silhouettes and isocurves
        /// are never drawn. Eyeshot draws them in the display modes that use them.
        /// </summary>
        protected virtual void DrawEdges(DrawParams data) { }
        protected virtual void DrawForShadow(RenderParams data) { }
        protected virtual void DrawSilhouettes(DrawSilhouettesParams data) { }
        protected virtual void DrawIsocurves(DrawParams data) { }
        internal void DrawOn(DrawParams data) => Draw(data);
        public virtual object Clone() => MemberwiseClone();
    }

    public interface ICurve
    {
        Point3D[] Vertices { get; }
        double Length { get; }
        Point3D StartPoint { get; }
        Point3D EndPoint { get; }
    }

    public class Point : Entity
    {
        public Point3D Position;
        public Point(Point3D p) { Position = p; }
        public Point(double x, double y, double z = 0) { Position = new Point3D(x, y, z); }
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return Position; }
        protected internal override IEnumerable<Point3D[]> Wires() { yield return new[] { Position, Position }; }
    }

    /// <summary>A ball drawn at a point.</summary>
    public class Joint : Entity
    {
        public Point3D Position; public double Radius; public int Slices;
        public Joint(Point3D p, double radius, int slices) { Position = p; Radius = radius; Slices = slices; }
        public Joint(double x, double y, double z, double radius, int slices) : this(new Point3D(x, y, z), radius, slices) { }
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return Position; }
        protected internal override IEnumerable<Point3D[]> Wires()
        {
            // Draws the ball as a single circle of its radius at the point's height, parallel to
            // XY, made of max(8, 2·Slices) pieces; Slices 10 gives 20 pieces, or 21 points closing
            // the ring. Eyeshot draws a Joint as a sphere.
            int n = Math.Max(8, Slices * 2);
            var c = new Point3D[n + 1];
            for (int i = 0; i <= n; i++) { double a = 2 * Math.PI * i / n; c[i] = new Point3D(Position.X + Radius * Math.Cos(a), Position.Y + Radius * Math.Sin(a), Position.Z); }
            yield return c;
        }
    }

    public class Line : Entity, ICurve
    {
        public Point3D StartPoint { get; set; }
        public Point3D EndPoint { get; set; }
        public Line(Point3D p1, Point3D p2) { StartPoint = p1; EndPoint = p2; }
        public Line(double x1, double y1, double x2, double y2) : this(new Point3D(x1, y1, 0), new Point3D(x2, y2, 0)) { }
        public Line(double x1, double y1, double z1, double x2, double y2, double z2) : this(new Point3D(x1, y1, z1), new Point3D(x2, y2, z2)) { }
        public Line(Plane plane, Point2D p1, Point2D p2) : this(plane.PointAt(p1), plane.PointAt(p2)) { }
        public override Point3D[] Vertices { get => new[] { StartPoint, EndPoint }; set { } }
        public double Length => StartPoint.DistanceTo(EndPoint);
        public Point3D MidPoint => Point3D.MidPoint(StartPoint, EndPoint);
        /// <summary>The point of the line nearest p; t is its parameter (0 at the start, Length at the end).</summary>
        public bool ClosestPointTo(Point3D p, out double t)
        {
            var d = new Vector3D(StartPoint, EndPoint);
            double l = d.Length;
            t = l == 0 ? 0 : Vector3D.Dot(new Vector3D(StartPoint, p), d) / l;
            return t >= 0 && t <= l;
        }
        public Point3D PointAt(double t)
        {
            double l = Length; double f = l == 0 ? 0 : t / l;
            return new Point3D(StartPoint.X + (EndPoint.X - StartPoint.X) * f, StartPoint.Y + (EndPoint.Y - StartPoint.Y) * f, StartPoint.Z + (EndPoint.Z - StartPoint.Z) * f);
        }
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return StartPoint; yield return EndPoint; }
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Vertices; }
    }

    public class LinearPath : Entity, ICurve
    {
        Point3D[] vertices;
        public override Point3D[] Vertices { get => vertices; set => vertices = value; }
        public LinearPath(IEnumerable<Point3D> points) { Vertices = points.Select(p => p).ToArray(); }
        public LinearPath(params Point3D[] points) { Vertices = points; }
        public LinearPath(Plane plane, IEnumerable<Point2D> points) { Vertices = points.Select(p => plane.PointAt(p)).ToArray(); }
        public LinearPath(Plane plane, IEnumerable<Point3D> points) { Vertices = points.Select(p => plane.PointAt(p.X, p.Y)).ToArray(); }
        public double Length { get { double l = 0; for (int i = 1; i < Vertices.Length; i++) l += Vertices[i - 1].DistanceTo(Vertices[i]); return l; } }
        public Point3D StartPoint => Vertices.Length > 0 ? Vertices[0] : null;
        public Point3D EndPoint => Vertices.Length > 0 ? Vertices[Vertices.Length - 1] : null;
        protected internal override IEnumerable<Point3D> DefiningPoints() => Vertices;
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Vertices; }
    }

    public class Circle : Entity, ICurve
    {
        public Point3D Center; public double Radius; public Plane Plane;
        public Circle(Plane plane, Point2D center, double radius) { Plane = plane; Center = plane.PointAt(center); Radius = radius; }
        public Circle(Plane plane, Point3D center, double radius) { Plane = plane; Center = center; Radius = radius; }
        public Circle(Point3D center, double radius) : this(Plane.XY, center, radius) { }
        public Circle(double x, double y, double z, double radius) : this(new Point3D(x, y, z), radius) { }
        public override Point3D[] Vertices
        {
            set { }
            get
            {
                var v = new Point3D[65];
                for (int i = 0; i <= 64; i++)
                {
                    double a = 2 * Math.PI * i / 64, u = Radius * Math.Cos(a), w = Radius * Math.Sin(a);
                    v[i] = new Point3D(Center.X + Plane.AxisX.X * u + Plane.AxisY.X * w, Center.Y + Plane.AxisX.Y * u + Plane.AxisY.Y * w, Center.Z + Plane.AxisX.Z * u + Plane.AxisY.Z * w);
                }
                return v;
            }
        }
        public double Length => 2 * Math.PI * Radius;
        public Point3D StartPoint => Vertices[0];
        public Point3D EndPoint => Vertices[0];
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return Center; }
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Vertices; }
        public override void TransformBy(Transformation t)
        {
            base.TransformBy(t);
            Plane = new Plane(Center, t.ApplyVector(Plane.AxisX), t.ApplyVector(Plane.AxisY));
        }
    }

    /// <summary>A closed planar area bounded by its contours.</summary>
    public partial class Region : Entity
    {
        public List<Point3D[]> Contours = new List<Point3D[]>();
        public Plane Plane;
        public Region(params ICurve[] contours) { foreach (var c in contours) Contours.Add(c.Vertices); Plane = Plane.XY; }
        public Region(Plane plane, IEnumerable<Point3D> contour) { Plane = plane; Contours.Add(contour.ToArray()); }
        public static Region CreatePolygon(IEnumerable<Point3D> points)
        {
            var p = points.ToArray();
            var plane = p.Length >= 3 ? new Plane(p[0], p[1], p[2]) : Plane.XY;
            return new Region(plane, Close(p));
        }
        public static Region CreatePolygon(Plane plane, IEnumerable<Point2D> points) => new Region(plane, Close(points.Select(q => plane.PointAt(q)).ToArray()));
        public static Region CreatePolygon(Plane plane, IEnumerable<Point3D> points) => new Region(plane, Close(points.Select(q => plane.PointAt(q.X, q.Y)).ToArray()));
        static Point3D[] Close(Point3D[] p) => p.Length > 0 && p[0].DistanceTo(p[p.Length - 1]) > 0 ? p.Concat(new[] { (Point3D)p[0].Clone() }).ToArray() : p;
        /// <summary>The solid swept by the region along its normal by thickness.</summary>
        public Solid ConvertToSolid(double thickness) => Solid.Extrude(Contours[0], Plane.AxisZ * thickness);
        /// <summary>
        /// Only the first contour is extruded, so inner contours such as holes are dropped and tol
        /// is unused. Eyeshot extrudes the whole region, holes included.
        /// </summary>
        public Solid ExtrudeAsSolid(Vector3D direction, double tol) => Solid.Extrude(Contours[0], direction);
        protected internal override IEnumerable<Point3D> DefiningPoints() => Contours.SelectMany(c => c);
        protected internal override IEnumerable<Point3D[]> Wires() => Contours;
        public override void TransformBy(Transformation t)
        {
            base.TransformBy(t);
            Plane = new Plane(t.Apply(Plane.Origin), t.ApplyVector(Plane.AxisX), t.ApplyVector(Plane.AxisY));
        }
    }

    public class CircularRegion : Region
    {
        public CircularRegion(Plane plane, Point2D center, double radius) : base(new Circle(plane, center, radius)) { Plane = plane; }
    }

    /// <summary>A four-cornered face.</summary>
    public class Quad : Entity
    {
        public new Point3D[] Vertices;
        public Quad(Point3D p1, Point3D p2, Point3D p3, Point3D p4) { Vertices = new[] { p1, p2, p3, p4 }; }
        public Quad(Plane plane, Point2D p1, Point2D p2, Point2D p3, Point2D p4) : this(plane.PointAt(p1), plane.PointAt(p2), plane.PointAt(p3), plane.PointAt(p4)) { }
        public Quad(Plane plane, Point3D p1, Point3D p2, Point3D p3, Point3D p4) : this(plane.PointAt(p1.X, p1.Y), plane.PointAt(p2.X, p2.Y), plane.PointAt(p3.X, p3.Y), plane.PointAt(p4.X, p4.Y)) { }
        public Quad(double x1, double y1, double z1, double x2, double y2, double z2, double x3, double y3, double z3, double x4, double y4, double z4)
            : this(new Point3D(x1, y1, z1), new Point3D(x2, y2, z2), new Point3D(x3, y3, z3), new Point3D(x4, y4, z4)) { }
        protected internal override IEnumerable<Point3D> DefiningPoints() => Vertices;
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Vertices.Concat(new[] { Vertices[0] }).ToArray(); }
        public Mesh ConvertToMesh() => new Mesh(Vertices.Select(v => (Point3D)v.Clone()).ToArray(), new[] { new IndexTriangle(0, 1, 2), new IndexTriangle(0, 2, 3) }, Mesh.natureType.Plain);
    }

    public class Triangle : Entity
    {
        public new Point3D[] Vertices;
        public Triangle(Point3D p1, Point3D p2, Point3D p3) { Vertices = new[] { p1, p2, p3 }; }
        public double Area => 0.5 * Vector3D.Cross(new Vector3D(Vertices[0], Vertices[1]), new Vector3D(Vertices[0], Vertices[2])).Length;
        protected internal override IEnumerable<Point3D> DefiningPoints() => Vertices;
        protected internal override IEnumerable<Point3D[]> Wires() { yield return new[] { Vertices[0], Vertices[1], Vertices[2], Vertices[0] }; }
    }

    public class PointCloud : Entity
    {
        public new Point3D[] Vertices;
        public PointCloud(IEnumerable<Point3D> points) { Vertices = points.ToArray(); }
        protected internal override IEnumerable<Point3D> DefiningPoints() => Vertices;
        protected internal override IEnumerable<Point3D[]> Wires() => Vertices.Select(v => new[] { v, v });
    }

    /// <summary>An image laid on a rectangle of a plane.</summary>
    public class Picture : Entity
    {
        public Point3D[] Corners; public Image Image; public bool Lighting;
        public Picture(Plane plane, double width, double height, Image image, bool lighting = true)
        {
            Image = image; Lighting = lighting;
            Corners = new[] { plane.PointAt(0, 0), plane.PointAt(width, 0), plane.PointAt(width, height), plane.PointAt(0, height) };
        }
        protected internal override IEnumerable<Point3D> DefiningPoints() => Corners;
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Corners.Concat(new[] { Corners[0] }).ToArray(); }
    }

    /// <summary>A text on a plane, drawn as its baseline box.</summary>
    public class Text : Entity
    {
        public enum alignmentType { TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BaselineLeft, BaselineCenter, BaselineRight, BottomLeft, BottomCenter, BottomRight }
        public string TextString; public double Height; public alignmentType Alignment = alignmentType.BaselineLeft;
        public string StyleName; public double WidthFactor = 1;
        public Point3D InsertionPoint; public Plane Plane; public bool Billboard;
        public Text(Plane plane, string text, double height) { Plane = (Plane)plane.Clone(); InsertionPoint = plane.Origin; TextString = text; Height = height; }
        public Text(Point3D insertion, string text, double height) : this(new Plane(insertion, Vector3D.AxisZ), text, height) { }
        public Text(Plane plane, Point2D insertion, string text, double height) : this(plane, text, height) { InsertionPoint = plane.PointAt(insertion); Plane.Origin = InsertionPoint; }
        public Text(double x, double y, double z, string text, double height) : this(new Point3D(x, y, z), text, height) { }
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return InsertionPoint; }
        /// <summary>
        /// Draws no glyphs, unlike Eyeshot. It draws one line along the plane's X axis from the
        /// insertion point. Its length is guessed as 0.6 of Height per character times WidthFactor:
        /// 5 characters at height 10 give 30. Alignment, StyleName and Billboard play no part.
        /// </summary>
        protected internal override IEnumerable<Point3D[]> Wires()
        {
            double w = (TextString ?? "").Length * Height * 0.6 * WidthFactor;
            var o = InsertionPoint;
            yield return new[] { o, o + Plane.AxisX * w };
        }
        public override void TransformBy(Transformation t)
        {
            var o = t.Apply(InsertionPoint);
            Plane = new Plane(o, t.ApplyVector(Plane.AxisX), t.ApplyVector(Plane.AxisY));
            InsertionPoint.X = o.X; InsertionPoint.Y = o.Y; InsertionPoint.Z = o.Z;
        }
    }

    public class MultilineText : Text
    {
        public double Width, LineSpacing, LineSpaceDistance; public bool Wrap;
        public MultilineText(Point3D insertion, string text, double width, double height, double lineSpacing, double textHeight) : base(insertion, text, textHeight) { Width = width; LineSpacing = lineSpacing; }
    }

    public class BlockReference : Entity
    {
        public string BlockName; public Transformation Transformation = new Transformation();
        public BlockReference(string blockName) { BlockName = blockName; }
        public BlockReference(Point3D insertion, string blockName, double rotationInRadians) : this(blockName)
        {
            Transformation = new Translation(insertion.X, insertion.Y, insertion.Z) * new Rotation(rotationInRadians, Vector3D.AxisZ);
        }
        public BlockReference(double x, double y, double z, string blockName, double rotationInRadians) : this(new Point3D(x, y, z), blockName, rotationInRadians) { }
        /// <summary>Where the block's origin lands; setting it moves the reference there.</summary>
        public Point3D InsertionPoint
        {
            get => Transformation.Apply(new Point3D(0, 0, 0));
            set { var p = InsertionPoint; Transformation = new Translation(value.X - p.X, value.Y - p.Y, value.Z - p.Z) * Transformation; }
        }
        public override void TransformBy(Transformation t) { Transformation = t * Transformation; }
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return InsertionPoint; }
        protected internal override IEnumerable<Point3D[]> Wires() { yield break; }
        /// <summary>The wires of the block's entities placed by this reference.</summary>
        internal IEnumerable<Point3D[]> Wires(Block block)
        {
            foreach (var e in block.Entities)
                foreach (var w in e.Wires()) yield return w.Select(p => Transformation.Apply(p)).ToArray();
        }
    }

    /// <summary>A triangle mesh: vertices and the triangles that index them.</summary>
    public class Mesh : Entity
    {
        public enum natureType { Plain = 0, Smooth = 1, RichPlain = 2, RichSmooth = 3, MulticolorPlain = 4, MulticolorSmooth = 5 }
        public enum normalAveragingType { None = 0, Averaged = 1, AveragedByAngle = 2 }
        public enum edgeStyleType { None = 0, Sharp = 1, HardOnly = 2, Free = 3 }

        /// <summary>Merges vertices closer than tolerance and drops the triangles that collapse.</summary>
        public void Weld(double tolerance)
        {
            var map = new int[Vertices.Length]; var kept = new List<Point3D>();
            for (int i = 0; i < Vertices.Length; i++)
            {
                int found = -1;
                for (int j = 0; j < kept.Count; j++) if (kept[j].DistanceTo(Vertices[i]) <= tolerance) { found = j; break; }
                if (found < 0) { kept.Add(Vertices[i]); found = kept.Count - 1; }
                map[i] = found;
            }
            Vertices = kept.ToArray();
            Triangles = Triangles.Select(t => new IndexTriangle(map[t.V1], map[t.V2], map[t.V3])).Where(t => t.V1 != t.V2 && t.V2 != t.V3 && t.V1 != t.V3).ToArray();
        }
        public void FlipNormal() { foreach (var t in Triangles) { int v = t.V2; t.V2 = t.V3; t.V3 = v; } }

        public new Point3D[] Vertices;
        public IndexTriangle[] Triangles;
        public natureType MeshNature;
        public normalAveragingType NormalAveragingMode;

        public Mesh() : this(0, 0, natureType.Plain) { }
        /// <summary>A copy of another mesh (vertices, triangles and style).</summary>
        public Mesh(Mesh other) : this(other.Vertices.Select(v => (Point3D)v.Clone()).ToArray(), other.Triangles.Select(t => (IndexTriangle)t.Clone()).ToArray(), other.MeshNature)
        {
            Color = other.Color; ColorMethod = other.ColorMethod; LayerName = other.LayerName; EntityData = other.EntityData; MaterialName = other.MaterialName;
            LineWeight = other.LineWeight; LineWeightMethod = other.LineWeightMethod;
        }
        public Mesh(int vertices, int triangles, natureType nature) { Vertices = new Point3D[vertices]; Triangles = new IndexTriangle[triangles]; MeshNature = nature; }
        public Mesh(Point3D[] vertices, IndexTriangle[] triangles, natureType nature) { Vertices = vertices; Triangles = triangles; MeshNature = nature; }

        protected internal override IEnumerable<Point3D> DefiningPoints() => Vertices == null ? Enumerable.Empty<Point3D>() : Vertices.Where(v => v != null);
        protected internal override IEnumerable<Point3D[]> Wires()
        {
            if (Triangles == null) yield break;
            foreach (var t in Triangles)
                yield return new[] { Vertices[t.V1], Vertices[t.V2], Vertices[t.V3], Vertices[t.V1] };
        }
        public override object Clone() => new Mesh(Vertices.Select(v => (Point3D)v.Clone()).ToArray(), Triangles.Select(t => (IndexTriangle)t.Clone()).ToArray(), MeshNature)
        { Color = Color, ColorMethod = ColorMethod, LayerName = LayerName, EntityData = EntityData, MaterialName = MaterialName };

        /// <summary>Adds the other mesh's vertices and triangles to this one.</summary>
        public void MergeWith(Mesh other, bool weldVertices = false, bool regen = false)
        {
            // weldVertices and regen are ignored in this stub. The other mesh's vertices are
            // always appended as clones, and its triangle indices are shifted by this mesh's old
            // vertex count n; with n = 8, triangle 0,1,2 becomes 8,9,10. Eyeshot welds shared
            // vertices when weldVertices is true, whereas here only a later call to Weld merges
            // them.
            int n = Vertices.Length;
            Vertices = Vertices.Concat(other.Vertices.Select(v => (Point3D)v.Clone())).ToArray();
            Triangles = Triangles.Concat(other.Triangles.Select(t => new IndexTriangle(t.V1 + n, t.V2 + n, t.V3 + n))).ToArray();
        }

        /// <summary>
        /// Both overloads only record the material name and ignore the mapping, the scales and the
        /// box. Eyeshot also computes texture coordinates from these, so no texture is laid on the
        /// mesh here.
        /// </summary>
        public void ApplyMaterial(string materialName, textureMappingType mapping, double scaleU, double scaleV) { MaterialName = materialName; }
        public void ApplyMaterial(string materialName, textureMappingType mapping, double scaleU, double scaleV, Point3D boxMin, Point3D boxMax) { MaterialName = materialName; }

        public Solid ConvertToSolid() => new Solid((Mesh)Clone());

        /// <summary>The curves where the plane cuts the mesh, each a chain of the cut segments.</summary>
        public ICurve[] Section(Plane plane, double tolerance)
        {
            var segs = new List<Point3D[]>();
            foreach (var t in Triangles)
            {
                var p = new[] { Vertices[t.V1], Vertices[t.V2], Vertices[t.V3] };
                var d = p.Select(q => plane.DistanceTo(q)).ToArray();
                var cut = new List<Point3D>();
                for (int i = 0; i < 3; i++)
                {
                    int j = (i + 1) % 3;
                    if ((d[i] < 0 && d[j] >= 0) || (d[i] >= 0 && d[j] < 0))
                    {
                        double f = d[i] / (d[i] - d[j]);
                        cut.Add(new Point3D(p[i].X + (p[j].X - p[i].X) * f, p[i].Y + (p[j].Y - p[i].Y) * f, p[i].Z + (p[j].Z - p[i].Z) * f));
                    }
                }
                if (cut.Count == 2 && cut[0].DistanceTo(cut[1]) > 0) segs.Add(cut.ToArray());
            }
            var curves = new List<ICurve>();
            while (segs.Count > 0)
            {
                var chain = new LinkedList<Point3D>(segs[0]); segs.RemoveAt(0);
                bool grown = true;
                while (grown)
                {
                    grown = false;
                    for (int i = 0; i < segs.Count; i++)
                    {
                        var s = segs[i];
                        if (s[0].DistanceTo(chain.Last.Value) <= tolerance) chain.AddLast(s[1]);
                        else if (s[1].DistanceTo(chain.Last.Value) <= tolerance) chain.AddLast(s[0]);
                        else if (s[1].DistanceTo(chain.First.Value) <= tolerance) chain.AddFirst(s[0]);
                        else if (s[0].DistanceTo(chain.First.Value) <= tolerance) chain.AddFirst(s[1]);
                        else continue;
                        segs.RemoveAt(i); grown = true; break;
                    }
                }
                curves.Add(new LinearPath(chain));
            }
            return curves.ToArray();
        }

        /// <summary>The triangles the segment passes through, nearest its start first.</summary>
        public IList<HitTriangle> FindClosestTriangle(object viewport, Segment3D segment)
        {
            var hits = new List<HitTriangle>();
            var dir = new Vector3D(segment.P0, segment.P1);
            double len = dir.Length;
            for (int i = 0; i < Triangles.Length; i++)
            {
                var t = Triangles[i];
                Point3D a = Vertices[t.V1], b = Vertices[t.V2], c = Vertices[t.V3];
                // Möller–Trumbore.
                var e1 = new Vector3D(a, b); var e2 = new Vector3D(a, c);
                var h = Vector3D.Cross(dir, e2); double det = Vector3D.Dot(e1, h);
                if (Math.Abs(det) < 1e-12) continue;
                var s = new Vector3D(a, segment.P0);
                double u = Vector3D.Dot(s, h) / det; if (u < 0 || u > 1) continue;
                var q = Vector3D.Cross(s, e1);
                double v = Vector3D.Dot(dir, q) / det; if (v < 0 || u + v > 1) continue;
                double f = Vector3D.Dot(e2, q) / det; if (f < 0 || f > 1) continue;
                hits.Add(new HitTriangle(i, new Point3D(segment.P0.X + dir.X * f, segment.P0.Y + dir.Y * f, segment.P0.Z + dir.Z * f), f * len));
            }
            return hits.OrderBy(x => x.Parameter).ToList();
        }

        public static Mesh CreateBox(double width, double depth, double height)
        {
            var v = new[] { new Point3D(0, 0, 0), new Point3D(width, 0, 0), new Point3D(width, depth, 0), new Point3D(0, depth, 0),
                            new Point3D(0, 0, height), new Point3D(width, 0, height), new Point3D(width, depth, height), new Point3D(0, depth, height) };
            var t = new[] { new IndexTriangle(0, 2, 1), new IndexTriangle(0, 3, 2), new IndexTriangle(4, 5, 6), new IndexTriangle(4, 6, 7),
                            new IndexTriangle(0, 1, 5), new IndexTriangle(0, 5, 4), new IndexTriangle(1, 2, 6), new IndexTriangle(1, 6, 5),
                            new IndexTriangle(2, 3, 7), new IndexTriangle(2, 7, 6), new IndexTriangle(3, 0, 4), new IndexTriangle(3, 4, 7) };
            return new Mesh(v, t, natureType.Plain);
        }
        public static Mesh CreateCylinder(double radius, double height, int slices) => CreateCone(radius, radius, height, slices);
        /// <summary>A cone (or cylinder) on the XY plane along Z, closed at both ends.</summary>
        public static Mesh CreateCone(double bottomRadius, double topRadius, double height, int slices)
        {
            var v = new List<Point3D> { new Point3D(0, 0, 0), new Point3D(0, 0, height) };
            for (int i = 0; i < slices; i++)
            {
                double a = 2 * Math.PI * i / slices;
                v.Add(new Point3D(bottomRadius * Math.Cos(a), bottomRadius * Math.Sin(a), 0));
                v.Add(new Point3D(topRadius * Math.Cos(a), topRadius * Math.Sin(a), height));
            }
            var t = new List<IndexTriangle>();
            for (int i = 0; i < slices; i++)
            {
                int b0 = 2 + 2 * i, t0 = b0 + 1, b1 = 2 + 2 * ((i + 1) % slices), t1 = b1 + 1;
                t.Add(new IndexTriangle(0, b1, b0)); t.Add(new IndexTriangle(1, t0, t1));
                t.Add(new IndexTriangle(b0, b1, t1)); t.Add(new IndexTriangle(b0, t1, t0));
            }
            return new Mesh(v.ToArray(), t.ToArray(), natureType.Smooth);
        }
        public static Mesh CreateSphere(double radius, int slices, int stacks)
        {
            var v = new List<Point3D>();
            for (int j = 0; j <= stacks; j++)
            {
                double phi = Math.PI * j / stacks;
                for (int i = 0; i < slices; i++)
                {
                    double th = 2 * Math.PI * i / slices;
                    v.Add(new Point3D(radius * Math.Sin(phi) * Math.Cos(th), radius * Math.Sin(phi) * Math.Sin(th), radius * Math.Cos(phi)));
                }
            }
            var t = new List<IndexTriangle>();
            for (int j = 0; j < stacks; j++)
                for (int i = 0; i < slices; i++)
                {
                    int a = j * slices + i, b = j * slices + (i + 1) % slices, c = (j + 1) * slices + i, d = (j + 1) * slices + (i + 1) % slices;
                    t.Add(new IndexTriangle(a, c, b)); t.Add(new IndexTriangle(b, c, d));
                }
            return new Mesh(v.ToArray(), t.ToArray(), natureType.Smooth);
        }
    }

    public class SolidPortion { internal Mesh Shell; internal SolidPortion(Mesh m) { Shell = m; } public int VertexCount => Shell.Vertices.Length; }

    /// <summary>A closed body, held as the mesh that bounds it. Boolean operations need the CAD engine
    /// and are not available here.</summary>
    public class Solid : Entity
    {
        internal Mesh Shell;
        public Solid(Mesh shell) { Shell = shell; }
        public void FlipNormal() => Shell.FlipNormal();
        /// <summary>The solid's separate bodies (here the one shell it holds).</summary>
        public List<SolidPortion> Portions => new List<SolidPortion> { new SolidPortion(Shell) };
        public Mesh ConvertToMesh(bool weldVertices = false)
        {
            var m = (Mesh)Shell.Clone();
            m.Color = Color; m.ColorMethod = ColorMethod; m.LayerName = LayerName; m.EntityData = EntityData;
            return m;
        }
        public static Solid CreateBox(double width, double depth, double height) => new Solid(Mesh.CreateBox(width, depth, height));
        public static Solid CreateCone(double bottomRadius, double topRadius, double height, int slices) => new Solid(Mesh.CreateCone(bottomRadius, topRadius, height, slices));
        internal static Solid Extrude(Point3D[] contour, Vector3D dir)
        {
            var c = contour.Length > 1 && contour[0].DistanceTo(contour[contour.Length - 1]) == 0 ? contour.Take(contour.Length - 1).ToArray() : contour;
            int n = c.Length;
            var v = c.Select(p => (Point3D)p.Clone()).Concat(c.Select(p => p + dir)).ToList();
            var t = new List<IndexTriangle>();
            for (int i = 0; i < n; i++) { int j = (i + 1) % n; t.Add(new IndexTriangle(i, j, n + j)); t.Add(new IndexTriangle(i, n + j, n + i)); }
            for (int i = 1; i < n - 1; i++) { t.Add(new IndexTriangle(0, i + 1, i)); t.Add(new IndexTriangle(n, n + i, n + i + 1)); }
            return new Solid(new Mesh(v.ToArray(), t.ToArray(), Mesh.natureType.Plain));
        }
        public static Solid[] Difference(Solid a, Solid b, double tolerance) => throw new NotSupportedException("Solid boolean operations need the Eyeshot CAD engine, which is not available here.");
        public static Solid[] Intersection(Solid a, Solid b, double tolerance) => throw new NotSupportedException("Solid boolean operations need the Eyeshot CAD engine, which is not available here.");
        public static Solid[] Union(Solid a, Solid b, double tolerance) => throw new NotSupportedException("Solid boolean operations need the Eyeshot CAD engine, which is not available here.");
        protected internal override IEnumerable<Point3D> DefiningPoints() => Shell.DefiningPoints();
        protected internal override IEnumerable<Point3D[]> Wires() => Shell.Wires();
        public override object Clone() { var s = (Solid)MemberwiseClone(); s.Shell = (Mesh)Shell.Clone(); return s; }
    }
}
