// Stand-in for Eyeshot's curves, sweeps, polygonal regions, labels and point-cloud triangulation,
// written from what the parts call.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    /// <summary>A curve through control points, held as the polyline through them.</summary>
    public class Curve : LinearPath
    {
        public int Degree;
        public Curve(int degree, IEnumerable<Point3D> points) : base(points) { Degree = degree; }
        public static Curve CubicSplineInterpolation(IList<Point3D> points, bool closed) => new Curve(3, closed && points.Count > 0 ? points.Concat(new[] { points[0] }) : points);
    }

    /// <summary>An ellipse on a plane with its two radii.</summary>
    public class Ellipse : Entity, ICurve
    {
        public Plane Plane; public double RadiusX, RadiusY;
        public Ellipse(Plane plane, double radiusX, double radiusY) { Plane = plane; RadiusX = radiusX; RadiusY = radiusY; }
        public override Point3D[] Vertices
        {
            set { }
            get { return Enumerable.Range(0, 33).Select(i => { double a = 2 * Math.PI * i / 32; return Plane.PointAt(RadiusX * Math.Cos(a), RadiusY * Math.Sin(a)); }).ToArray(); }
        }
        public double Length { get { var v = Vertices; double l = 0; for (int i = 1; i < v.Length; i++) l += v[i - 1].DistanceTo(v[i]); return l; } }
        public Point3D StartPoint => Vertices[0];
        public Point3D EndPoint => Vertices[0];
        protected internal override IEnumerable<Point3D> DefiningPoints() { yield return Plane.Origin; }
        protected internal override IEnumerable<Point3D[]> Wires() { yield return Vertices; }

        /// <summary>A tube: the ellipse carried along the rail, turned to face along each of its pieces.</summary>
        public Mesh SweepAsMesh(ICurve rail, double tolerance, sweepMethodType method, Mesh.natureType nature)
            => Sweep.Tube(Vertices.Take(32).Select(p => Plane.Project(p)).ToArray(), rail.Vertices, nature);
    }

    /// <summary>A region bounded by a closed polygon on a plane.</summary>
    public class PolygonalRegion : Region
    {
        public PolygonalRegion(Plane plane, IEnumerable<Point2D> points) : base(plane, points.Select(p => plane.PointAt(p))) { }
    }

    public partial class Region
    {
    }

    internal static class Sweep
    {
        /// <summary>The profile (plane coordinates) placed at every rail point, at right angles to the rail, joined into a tube.</summary>
        internal static Mesh Tube(Point2D[] profile, Point3D[] rail, Mesh.natureType nature)
        {
            int n = profile.Length, m = rail.Length;
            var v = new List<Point3D>(); var t = new List<IndexTriangle>();
            if (m < 2 || n < 2) return new Mesh(0, 0, nature);
            for (int i = 0; i < m; i++)
            {
                var dir = i < m - 1 ? new Vector3D(rail[i], rail[i + 1]) : new Vector3D(rail[i - 1], rail[i]);
                var pl = new Plane(rail[i], dir);
                foreach (var p in profile) v.Add(pl.PointAt(p));
            }
            for (int i = 0; i < m - 1; i++)
                for (int j = 0; j < n; j++)
                {
                    int a = i * n + j, b = i * n + (j + 1) % n, c = (i + 1) * n + j, d = (i + 1) * n + (j + 1) % n;
                    t.Add(new IndexTriangle(a, b, d)); t.Add(new IndexTriangle(a, d, c));
                }
            return new Mesh(v.ToArray(), t.ToArray(), nature);
        }
    }
}

namespace devDept.Eyeshot.Entities
{
    public partial class Region
    {
        /// <summary>The region's contour carried along the rail as a closed tube body.</summary>
        public Solid SweepAsSolid(ICurve rail, double tolerance, sweepMethodType method)
        {
            var c = Contours[0];
            return new Solid(Sweep.Tube(c.Select(p => Plane.Project(p)).ToArray(), rail.Vertices, Mesh.natureType.Plain));
        }
    }
}

namespace devDept.Eyeshot.Labels
{
    /// <summary>A text with a leader line, placed at a model point and offset on screen.</summary>
    public class LeaderAndText : Label
    {
        public string TextString; public Font Font; public Vector2D Offset; public Color FillColor = Color.Transparent;
        public LeaderAndText(Point3D anchor, string text, Font font, Color color, Vector2D offset)
        { AnchorPoint = anchor; TextString = text; Font = font; Color = color; Offset = offset; }
        public override string Text => TextString;
    }
}

namespace devDept.Eyeshot.Triangulation
{
    /// <summary>Builds a surface over a point cloud. Here the points are joined by their Delaunay
    /// triangulation seen from above (the cloud taken as a surface over the XY plane).</summary>
    public class BallPivoting
    {
        readonly Entities.PointCloud cloud;
        public Entities.Mesh.natureType OutputType = Entities.Mesh.natureType.Plain;
        public Entities.Mesh Result;
        public BallPivoting(Entities.PointCloud cloud) { this.cloud = cloud; }
        public void DoWork() => Result = UtilityEx.Triangulate(cloud.Vertices, OutputType);
    }
}
