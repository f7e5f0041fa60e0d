// Stand-in for devDept.Geometry (Eyeshot's geometry types), written from what the parts call.
// The maths is done for real: points, vectors, planes, transformations, segments and quaternions.
using System;
using System.Collections.Generic;

namespace devDept.Geometry
{
    /// <summary>
    /// Holds coordinates in public fields that can be changed in place. Every operator returns a
    /// new object, while Normalize, Negate, TransformBy, Flip, Translate and Rotate change the
    /// object they are called on. Transformation keeps a 4x4 matrix that Apply uses with its
    /// translation column and ApplyVector uses without it; Translation, Scaling and Rotation only
    /// fill that matrix, and Plane.Rotate builds a Rotation to move its origin and turn its three
    /// axes. Quaternion turns a point by q·p·q*, its angle given in degrees, where Rotation takes
    /// radians. UtilityEx runs a Bowyer-Watson triangulation on X and Y inside a large enclosing
    /// triangle, drops any triangle that uses its corners or has almost no area, orders the rest
    /// counter-clockwise and copies them with the points into a Mesh, which it then regenerates.
    /// </summary>
    public class Point2D : IComparable<Point2D>
    {
        public double X, Y;
        public Point2D() { }
        public Point2D(double x, double y) { X = x; Y = y; }
        public static Point2D Origin => new Point2D(0, 0);
        public double DistanceTo(Point2D p) => Math.Sqrt((X - p.X) * (X - p.X) + (Y - p.Y) * (Y - p.Y));
        public static Point2D operator +(Point2D a, Point2D b) => new Point2D(a.X + b.X, a.Y + b.Y);
        public static Point2D operator -(Point2D a, Point2D b) => new Point2D(a.X - b.X, a.Y - b.Y);
        public static Point2D operator *(Point2D a, double s) => new Point2D(a.X * s, a.Y * s);
        public int CompareTo(Point2D other) { int c = X.CompareTo(other.X); return c != 0 ? c : Y.CompareTo(other.Y); }
        public override string ToString() => X + ", " + Y;
        public virtual object Clone() => new Point2D(X, Y);
    }

    public class Point3D : Point2D
    {
        public double Z;
        public Point3D() { }
        public Point3D(double x, double y) : base(x, y) { }
        public Point3D(double x, double y, double z) : base(x, y) { Z = z; }
        public Point3D(double[] xyz) : base(xyz[0], xyz[1]) { if (xyz.Length > 2) Z = xyz[2]; }
        public static new Point3D Origin => new Point3D(0, 0, 0);
        public double DistanceTo(Point3D p) => Math.Sqrt((X - p.X) * (X - p.X) + (Y - p.Y) * (Y - p.Y) + (Z - p.Z) * (Z - p.Z));
        public static double Distance(Point3D a, Point3D b) => a.DistanceTo(b);
        public static Point3D MidPoint(Point3D a, Point3D b) => new Point3D((a.X + b.X) / 2, (a.Y + b.Y) / 2, (a.Z + b.Z) / 2);
        public static bool operator ==(Point3D a, Point3D b) => ReferenceEquals(a, b) || (!(a is null) && !(b is null) && a.X == b.X && a.Y == b.Y && a.Z == b.Z);
        public static bool operator !=(Point3D a, Point3D b) => !(a == b);
        public override bool Equals(object obj) => obj is Point3D p && this == p;
        public override int GetHashCode() => X.GetHashCode() ^ (Y.GetHashCode() * 397) ^ (Z.GetHashCode() * 7919);
        public static Point3D operator +(Point3D a, Vector3D v) => new Point3D(a.X + v.X, a.Y + v.Y, a.Z + v.Z);
        public static Point3D operator +(Point3D a, Point3D b) => new Point3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
        public static Point3D operator -(Point3D a, Point3D b) => new Point3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
        public static Point3D operator *(Point3D a, double s) => new Point3D(a.X * s, a.Y * s, a.Z * s);
        public static Point3D operator *(double s, Point3D a) => a * s;
        public static Point3D operator /(Point3D a, double s) => new Point3D(a.X / s, a.Y / s, a.Z / s);
        public void TransformBy(Transformation t) { var p = t.Apply(this); X = p.X; Y = p.Y; Z = p.Z; }
        public override string ToString() => X + ", " + Y + ", " + Z;
        public override object Clone() => new Point3D(X, Y, Z);
    }

    /// <summary>A point with a fourth value (a weight or a level).</summary>
    public class Point4D : Point3D
    {
        public double W;
        public Point4D() { }
        public Point4D(double x, double y, double z, double w) : base(x, y, z) { W = w; }
        public override object Clone() => new Point4D(X, Y, Z, W);
    }

    public class Vector3D : Point3D
    {
        public Vector3D() { }
        public Vector3D(double x, double y, double z) : base(x, y, z) { }
        public Vector3D(double x, double y) : base(x, y, 0) { }
        /// <summary>The vector from p1 to p2.</summary>
        public Vector3D(Point3D p1, Point3D p2) : base(p2.X - p1.X, p2.Y - p1.Y, p2.Z - p1.Z) { }
        /// <summary>The normal of the plane through three points: (p2 - p1) x (p3 - p1), made unit.</summary>
        public Vector3D(Point3D p1, Point3D p2, Point3D p3)
        {
            var n = Cross(new Vector3D(p1, p2), new Vector3D(p1, p3)); n.Normalize();
            X = n.X; Y = n.Y; Z = n.Z;
        }
        /// <summary>The angle (radians) between the vector and the XY plane.</summary>
        public double AngleFromXY => Math.Atan2(Z, Math.Sqrt(X * X + Y * Y));
        public static Vector3D AxisX => new Vector3D(1, 0, 0);
        public static Vector3D AxisY => new Vector3D(0, 1, 0);
        public static Vector3D AxisZ => new Vector3D(0, 0, 1);
        public static Vector3D AxisMinusX => new Vector3D(-1, 0, 0);
        public static Vector3D AxisMinusY => new Vector3D(0, -1, 0);
        public static Vector3D AxisMinusZ => new Vector3D(0, 0, -1);
        public double Length => Math.Sqrt(X * X + Y * Y + Z * Z);
        public bool Normalize()
        {
            double l = Length;
            if (l == 0) return false;
            X /= l; Y /= l; Z /= l;
            return true;
        }
        public void Negate() { X = -X; Y = -Y; Z = -Z; }
        public static double Dot(Vector3D a, Vector3D b) => a.X * b.X + a.Y * b.Y + a.Z * b.Z;
        public static Vector3D Cross(Vector3D a, Vector3D b) =>
            new Vector3D(a.Y * b.Z - a.Z * b.Y, a.Z * b.X - a.X * b.Z, a.X * b.Y - a.Y * b.X);
        public static Vector3D operator +(Vector3D a, Vector3D b) => new Vector3D(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
        public static Vector3D operator -(Vector3D a, Vector3D b) => new Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
        public static Vector3D operator -(Vector3D a) => new Vector3D(-a.X, -a.Y, -a.Z);
        public static Vector3D operator *(Vector3D a, double s) => new Vector3D(a.X * s, a.Y * s, a.Z * s);
        public static Vector3D operator *(double s, Vector3D a) => a * s;
        public static Vector3D operator /(Vector3D a, double s) => new Vector3D(a.X / s, a.Y / s, a.Z / s);
        public override object Clone() => new Vector3D(X, Y, Z);
        internal Vector3D Unit() { var v = (Vector3D)Clone(); v.Normalize(); return v; }
    }

    /// <summary>A plane with an origin and three orthonormal axes (AxisZ is the normal).</summary>
    public class Plane
    {
        public Point3D Origin;
        public Vector3D AxisX, AxisY, AxisZ;

        public Plane() : this(new Point3D(0, 0, 0), Vector3D.AxisZ) { }
        /// <summary>The plane through origin with the given normal.</summary>
        public Plane(Point3D origin, Vector3D normal)
        {
            Origin = (Point3D)origin.Clone();
            AxisZ = normal.Unit();
            // An X axis at right angles to the normal: the world X axis projected, else world Y.
            Vector3D refAxis = Math.Abs(AxisZ.X) < 0.9 ? Vector3D.AxisX : Vector3D.AxisY;
            if (Math.Abs(AxisZ.Z) > 0.9999) refAxis = Vector3D.AxisX;
            AxisY = Vector3D.Cross(AxisZ, refAxis).Unit();
            AxisX = Vector3D.Cross(AxisY, AxisZ).Unit();
            if (Math.Abs(AxisZ.Z) > 0.9999) { AxisX = new Vector3D(1, 0, 0); AxisY = Vector3D.Cross(AxisZ, AxisX).Unit(); }
        }
        /// <summary>The plane through origin spanned by xAxis and yAxis.</summary>
        public Plane(Point3D origin, Vector3D xAxis, Vector3D yAxis)
        {
            Origin = (Point3D)origin.Clone();
            AxisX = xAxis.Unit();
            AxisZ = Vector3D.Cross(xAxis, yAxis).Unit();
            AxisY = Vector3D.Cross(AxisZ, AxisX).Unit();
        }
        /// <summary>The plane through three points (p1 the origin, p1→p2 the X axis).</summary>
        public Plane(Point3D p1, Point3D p2, Point3D p3) : this(p1, new Vector3D(p1, p2), new Vector3D(p1, p3)) { }

        public static Plane XY => new Plane(new Point3D(0, 0, 0), new Vector3D(1, 0, 0), new Vector3D(0, 1, 0));
        public static Plane XZ => new Plane(new Point3D(0, 0, 0), new Vector3D(1, 0, 0), new Vector3D(0, 0, 1));
        public static Plane YZ => new Plane(new Point3D(0, 0, 0), new Vector3D(0, 1, 0), new Vector3D(0, 0, 1));

        public Vector3D Normal => AxisZ;
        public double D => -Vector3D.Dot(AxisZ, new Vector3D(Origin.X, Origin.Y, Origin.Z));
        public Point3D PointAt(double u, double v) =>
            new Point3D(Origin.X + AxisX.X * u + AxisY.X * v, Origin.Y + AxisX.Y * u + AxisY.Y * v, Origin.Z + AxisX.Z * u + AxisY.Z * v);
        public Point3D PointAt(Point2D p) => PointAt(p.X, p.Y);
        /// <summary>Plane coordinates of a point.</summary>
        public Point2D Project(Point3D p)
        {
            var d = new Vector3D(Origin, p);
            return new Point2D(Vector3D.Dot(d, AxisX), Vector3D.Dot(d, AxisY));
        }
        public double DistanceTo(Point3D p) => Vector3D.Dot(new Vector3D(Origin, p), AxisZ);
        public void Translate(double dx, double dy, double dz) { Origin = new Point3D(Origin.X + dx, Origin.Y + dy, Origin.Z + dz); }
        public void Rotate(double angleInRadians, Vector3D axis) => Rotate(angleInRadians, axis, Origin);
        public void Rotate(double angleInRadians, Vector3D axis, Point3D center)
        {
            var r = new Rotation(angleInRadians, axis, center);
            Origin = r.Apply(Origin);
            AxisX = r.ApplyVector(AxisX).Unit(); AxisY = r.ApplyVector(AxisY).Unit(); AxisZ = r.ApplyVector(AxisZ).Unit();
        }
        public void Flip() { AxisZ.Negate(); AxisY.Negate(); }
        /// <summary>The point where the line p1→p2 meets the plane, or null where it runs parallel.</summary>
        public Point3D IntersectLine(Point3D p1, Point3D p2)
        {
            var dir = new Vector3D(p1, p2);
            double den = Vector3D.Dot(AxisZ, dir);
            if (Math.Abs(den) < 1e-12) return null;
            double t = -DistanceTo(p1) / den;
            return new Point3D(p1.X + dir.X * t, p1.Y + dir.Y * t, p1.Z + dir.Z * t);
        }
        public object Clone() => new Plane((Point3D)Origin.Clone(), (Vector3D)AxisX.Clone(), (Vector3D)AxisY.Clone());
    }

    /// <summary>A 4x4 affine transformation.</summary>
    public class Transformation
    {
        public double[,] Matrix = new double[4, 4];
        public Transformation() { Identity(); }
        public Transformation(double[,] m) { Matrix = (double[,])m.Clone(); }
        public void Identity() { Matrix = new double[4, 4]; for (int i = 0; i < 4; i++) Matrix[i, i] = 1; }
        public double this[int r, int c] { get => Matrix[r, c]; set => Matrix[r, c] = value; }
        public Point3D Apply(Point3D p)
        {
            var m = Matrix;
            return new Point3D(m[0, 0] * p.X + m[0, 1] * p.Y + m[0, 2] * p.Z + m[0, 3],
                               m[1, 0] * p.X + m[1, 1] * p.Y + m[1, 2] * p.Z + m[1, 3],
                               m[2, 0] * p.X + m[2, 1] * p.Y + m[2, 2] * p.Z + m[2, 3]);
        }
        public Vector3D ApplyVector(Vector3D v)
        {
            var m = Matrix;
            return new Vector3D(m[0, 0] * v.X + m[0, 1] * v.Y + m[0, 2] * v.Z,
                                m[1, 0] * v.X + m[1, 1] * v.Y + m[1, 2] * v.Z,
                                m[2, 0] * v.X + m[2, 1] * v.Y + m[2, 2] * v.Z);
        }
        public Point3D Multiply(Point3D p) => Apply(p);
        public static Transformation operator *(Transformation a, Transformation b)
        {
            var r = new double[4, 4];
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                    for (int k = 0; k < 4; k++) r[i, j] += a.Matrix[i, k] * b.Matrix[k, j];
            return new Transformation(r);
        }
        public static Point3D operator *(Transformation t, Point3D p) => t.Apply(p);
    }

    public class Translation : Transformation
    {
        public Translation(double dx, double dy, double dz = 0) { Matrix[0, 3] = dx; Matrix[1, 3] = dy; Matrix[2, 3] = dz; }
        public Translation(Vector3D v) : this(v.X, v.Y, v.Z) { }
    }

    public class Scaling : Transformation
    {
        public Scaling(double sx, double sy, double sz) { Matrix[0, 0] = sx; Matrix[1, 1] = sy; Matrix[2, 2] = sz; }
        public Scaling(double s) : this(s, s, s) { }
        public Scaling(Point3D center, double sx, double sy, double sz) : this(sx, sy, sz)
        {
            Matrix[0, 3] = center.X * (1 - sx); Matrix[1, 3] = center.Y * (1 - sy); Matrix[2, 3] = center.Z * (1 - sz);
        }
    }

    /// <summary>A rotation by an angle (radians) about an axis through a centre (Rodrigues' formula).</summary>
    public class Rotation : Transformation
    {
        public Rotation(double angleInRadians, Vector3D axis) : this(angleInRadians, axis, new Point3D(0, 0, 0)) { }
        public Rotation(double angleInRadians, Vector3D axis, Point3D center)
        {
            var u = axis.Unit();
            double c = Math.Cos(angleInRadians), s = Math.Sin(angleInRadians), t = 1 - c;
            double x = u.X, y = u.Y, z = u.Z;
            Matrix[0, 0] = t * x * x + c; Matrix[0, 1] = t * x * y - s * z; Matrix[0, 2] = t * x * z + s * y;
            Matrix[1, 0] = t * x * y + s * z; Matrix[1, 1] = t * y * y + c; Matrix[1, 2] = t * y * z - s * x;
            Matrix[2, 0] = t * x * z - s * y; Matrix[2, 1] = t * y * z + s * x; Matrix[2, 2] = t * z * z + c;
            // Rotation about the centre: p' = R(p - c) + c.
            var rc = ApplyVector(new Vector3D(center.X, center.Y, center.Z));
            Matrix[0, 3] = center.X - rc.X; Matrix[1, 3] = center.Y - rc.Y; Matrix[2, 3] = center.Z - rc.Z;
        }
    }

    /// <summary>A rotation quaternion (X, Y, Z the vector part, W the scalar part).</summary>
    public class Quaternion
    {
        public double X, Y, Z, W = 1;
        public Quaternion() { }
        public Quaternion(double x, double y, double z, double w) { X = x; Y = y; Z = z; W = w; }
        /// <summary>A rotation about axis by angleInDegrees.</summary>
        public Quaternion(Vector3D axis, double angleInDegrees)
        {
            var u = axis.Unit();
            double h = angleInDegrees * Math.PI / 360.0;
            X = u.X * Math.Sin(h); Y = u.Y * Math.Sin(h); Z = u.Z * Math.Sin(h); W = Math.Cos(h);
        }
        public static Quaternion operator *(Quaternion a, Quaternion b) => new Quaternion(
            a.W * b.X + a.X * b.W + a.Y * b.Z - a.Z * b.Y,
            a.W * b.Y - a.X * b.Z + a.Y * b.W + a.Z * b.X,
            a.W * b.Z + a.X * b.Y - a.Y * b.X + a.Z * b.W,
            a.W * b.W - a.X * b.X - a.Y * b.Y - a.Z * b.Z);
        /// <summary>The point rotated by this quaternion.</summary>
        public Point3D Rotate(Point3D p)
        {
            var q = new Quaternion(p.X, p.Y, p.Z, 0);
            var r = this * q * new Quaternion(-X, -Y, -Z, W);
            return new Point3D(r.X, r.Y, r.Z);
        }
        public override string ToString() => X + ", " + Y + ", " + Z + ", " + W;
        /// <summary>The axis and angle (degrees) of this rotation.</summary>
        public void ToAxisAngle(out Vector3D axis, out double angleInDegrees)
        {
            double w = Math.Max(-1, Math.Min(1, W)), s = Math.Sqrt(1 - w * w);
            angleInDegrees = 2 * Math.Acos(w) * 180 / Math.PI;
            axis = s < 1e-12 ? new Vector3D(1, 0, 0) : new Vector3D(X / s, Y / s, Z / s);
        }
    }

    public class Vector2D : Point2D
    {
        public Vector2D() { }
        public Vector2D(double x, double y) : base(x, y) { }
    }

    public class Segment2D
    {
        public Point2D P0, P1;
        public Segment2D(Point2D p0, Point2D p1) { P0 = p0; P1 = p1; }
        public double Length => P0.DistanceTo(P1);
        /// <summary>Where two segments cross, or false where they don't.</summary>
        public static bool Intersection(Segment2D a, Segment2D b, out Point2D p)
        {
            p = null;
            double dx1 = a.P1.X - a.P0.X, dy1 = a.P1.Y - a.P0.Y, dx2 = b.P1.X - b.P0.X, dy2 = b.P1.Y - b.P0.Y;
            double den = dx1 * dy2 - dy1 * dx2;
            if (Math.Abs(den) < 1e-12) return false;
            double t = ((b.P0.X - a.P0.X) * dy2 - (b.P0.Y - a.P0.Y) * dx2) / den;
            double u = ((b.P0.X - a.P0.X) * dy1 - (b.P0.Y - a.P0.Y) * dx1) / den;
            if (t < 0 || t > 1 || u < 0 || u > 1) return false;
            p = new Point2D(a.P0.X + t * dx1, a.P0.Y + t * dy1);
            return true;
        }
    }

    public class Segment3D
    {
        public Point3D P0, P1;
        public Segment3D(Point3D p0, Point3D p1) { P0 = p0; P1 = p1; }
        public double Length => P0.DistanceTo(P1);
        public Point3D MidPoint => Point3D.MidPoint(P0, P1);
        /// <summary>Where the segment meets the plane, or false where it doesn't.</summary>
        public bool IntersectWith(Plane plane, out Point3D p)
        {
            const bool extend = false;
            p = null;
            double d0 = plane.DistanceTo(P0), d1 = plane.DistanceTo(P1);
            if (d0 == d1) return false;
            double t = d0 / (d0 - d1);
            if (!extend && (t < 0 || t > 1)) return false;
            p = new Point3D(P0.X + (P1.X - P0.X) * t, P0.Y + (P1.Y - P0.Y) * t, P0.Z + (P1.Z - P0.Z) * t);
            return true;
        }
        public Point3D ClosestPointTo(Point3D p)
        {
            var d = new Vector3D(P0, P1);
            double l2 = Vector3D.Dot(d, d);
            double t = l2 == 0 ? 0 : Math.Max(0, Math.Min(1, Vector3D.Dot(new Vector3D(P0, p), d) / l2));
            return new Point3D(P0.X + d.X * t, P0.Y + d.Y * t, P0.Z + d.Z * t);
        }
    }

    public static class Utility
    {
        public static double DegToRad(double a) => a * Math.PI / 180.0;
        public static double RadToDeg(double a) => a * 180.0 / Math.PI;
        /// <summary>The angle in degrees (0..360) from v1 to v2, measured counter-clockwise in the plane.</summary>
        public static double VectorsAngle(Vector3D v1, Vector3D v2, Plane plane)
        {
            double a1 = Math.Atan2(Vector3D.Dot(v1, plane.AxisY), Vector3D.Dot(v1, plane.AxisX));
            double a2 = Math.Atan2(Vector3D.Dot(v2, plane.AxisY), Vector3D.Dot(v2, plane.AxisX));
            double a = RadToDeg(a2 - a1);
            while (a < 0) a += 360;
            while (a >= 360) a -= 360;
            return a;
        }
        public static double VectorsAngle(Vector3D v1, Vector3D v2)
        {
            double l = v1.Length * v2.Length;
            if (l == 0) return 0;
            return RadToDeg(Math.Acos(Math.Max(-1, Math.Min(1, Vector3D.Dot(v1, v2) / l))));
        }
        public static double Distance(Point3D a, Point3D b) => a.DistanceTo(b);
    }

    /// <summary>A triangle by the indices of its vertices in a mesh.</summary>
    public class IndexTriangle
    {
        public int V1, V2, V3;
        public IndexTriangle() { }
        public IndexTriangle(int v1, int v2, int v3) { V1 = v1; V2 = v2; V3 = v3; }
        public virtual object Clone() => new IndexTriangle(V1, V2, V3);
    }

    /// <summary>A triangle of a mesh hit by a segment, with the point where it was hit.</summary>
    public class HitTriangle
    {
        public int TriangleIndex;
        public Point3D IntersectionPoint;
        public double Parameter;
        public HitTriangle(int index, Point3D point, double parameter) { TriangleIndex = index; IntersectionPoint = point; Parameter = parameter; }
    }

    public static class UtilityEx
    {
        /// <summary>A Delaunay triangulation (Bowyer-Watson) of the points in XY, as a mesh holding their Z.</summary>
        public static Eyeshot.Entities.Mesh Triangulate(IList<Point4D> points, Eyeshot.Entities.Mesh.natureType nature)
        {
            var pts = new List<Point3D>();
            foreach (var p in points) pts.Add(new Point3D(p.X, p.Y, p.Z));
            return Triangulate(pts, nature);
        }
        public static Eyeshot.Entities.Mesh Triangulate(IList<Point4D> points, int nature) => Triangulate(points, (Eyeshot.Entities.Mesh.natureType)nature);
        public static Eyeshot.Entities.Mesh Triangulate(IList<Point3D> points, Eyeshot.Entities.Mesh.natureType nature)
        {
            var tris = Delaunay(points);
            var mesh = new Eyeshot.Entities.Mesh(points.Count, tris.Count, nature);
            for (int i = 0; i < points.Count; i++) mesh.Vertices[i] = new Point3D(points[i].X, points[i].Y, points[i].Z);
            for (int i = 0; i < tris.Count; i++) mesh.Triangles[i] = tris[i];
            mesh.Regen(0);
            return mesh;
        }

        internal static List<IndexTriangle> Delaunay(IList<Point3D> points)
        {
            int n = points.Count;
            var result = new List<IndexTriangle>();
            if (n < 3) return result;
            double minX = double.MaxValue, minY = double.MaxValue, maxX = double.MinValue, maxY = double.MinValue;
            foreach (var p in points) { minX = Math.Min(minX, p.X); minY = Math.Min(minY, p.Y); maxX = Math.Max(maxX, p.X); maxY = Math.Max(maxY, p.Y); }
            double d = Math.Max(maxX - minX, maxY - minY) * 20 + 1, mx = (minX + maxX) / 2, my = (minY + maxY) / 2;
            var px = new double[n + 3]; var py = new double[n + 3];
            for (int i = 0; i < n; i++) { px[i] = points[i].X; py[i] = points[i].Y; }
            px[n] = mx - d; py[n] = my - d; px[n + 1] = mx + d; py[n + 1] = my - d; px[n + 2] = mx; py[n + 2] = my + d;
            var tris = new List<int[]> { new[] { n, n + 1, n + 2 } };
            for (int i = 0; i < n; i++)
            {
                var bad = new List<int[]>();
                foreach (var t in tris) if (InCircle(px, py, t, px[i], py[i])) bad.Add(t);
                var edges = new List<int[]>();
                foreach (var t in bad)
                    for (int e = 0; e < 3; e++)
                    {
                        int a = t[e], b = t[(e + 1) % 3];
                        int shared = 0;
                        foreach (var o in bad)
                            if (o != t && Array.IndexOf(o, a) >= 0 && Array.IndexOf(o, b) >= 0) shared++;
                        if (shared == 0) edges.Add(new[] { a, b });
                    }
                foreach (var t in bad) tris.Remove(t);
                foreach (var e in edges) tris.Add(new[] { e[0], e[1], i });
            }
            foreach (var t in tris)
            {
                if (t[0] >= n || t[1] >= n || t[2] >= n) continue;
                // Counter-clockwise seen from above, so that the normals point up.
                double cross = (px[t[1]] - px[t[0]]) * (py[t[2]] - py[t[0]]) - (py[t[1]] - py[t[0]]) * (px[t[2]] - px[t[0]]);
                if (Math.Abs(cross) < 1e-14) continue;
                result.Add(cross > 0 ? new IndexTriangle(t[0], t[1], t[2]) : new IndexTriangle(t[0], t[2], t[1]));
            }
            return result;
        }

        static bool InCircle(double[] px, double[] py, int[] t, double x, double y)
        {
            double ax = px[t[0]] - x, ay = py[t[0]] - y, bx = px[t[1]] - x, by = py[t[1]] - y, cx = px[t[2]] - x, cy = py[t[2]] - y;
            double det = (ax * ax + ay * ay) * (bx * cy - cx * by) - (bx * bx + by * by) * (ax * cy - cx * ay) + (cx * cx + cy * cy) * (ax * by - bx * ay);
            double orient = (px[t[1]] - px[t[0]]) * (py[t[2]] - py[t[0]]) - (py[t[1]] - py[t[0]]) * (px[t[2]] - px[t[0]]);
            return orient > 0 ? det > 0 : det < 0;
        }
    }
}
