// Stand-in for GeoAPI.Geometries (GeoAPI is not served): the coordinate and envelope types that the
// callers name, on NetTopologySuite's own (served), so that arrays of them go straight into NTS geometries.
namespace GeoAPI.Geometries
{
    /// <summary>An x/y/z coordinate; it is an NTS coordinate.</summary>
    public class Coordinate : NetTopologySuite.Geometries.CoordinateZ
    {
        public Coordinate() : base() { }
        public Coordinate(double x, double y) : base(x, y) { }
        public Coordinate(double x, double y, double z) : base(x, y, z) { }
        public Coordinate(NetTopologySuite.Geometries.Coordinate c) : base(c.X, c.Y, c.Z) { }

        /// <summary>The coordinate as a GeoAPI one (the same object when it is one already).</summary>
        public static Coordinate From(NetTopologySuite.Geometries.Coordinate c)
        {
            if (c == null) return null;
            return c as Coordinate ?? new Coordinate(c);
        }
    }

    /// <summary>An axis-parallel rectangle; it is an NTS envelope.</summary>
    public class Envelope : NetTopologySuite.Geometries.Envelope
    {
        public Envelope() : base() { }
        public Envelope(double x1, double x2, double y1, double y2) : base(x1, x2, y1, y2) { }
        public Envelope(NetTopologySuite.Geometries.Coordinate p1, NetTopologySuite.Geometries.Coordinate p2) : base(p1, p2) { }
        public Envelope(NetTopologySuite.Geometries.Coordinate p) : base(p) { }
        public Envelope(NetTopologySuite.Geometries.Envelope env) : base(env) { }

        /// <summary>The centre as a GeoAPI coordinate.</summary>
        public new Coordinate Centre => IsNull ? null : new Coordinate((MinX + MaxX) / 2, (MinY + MaxY) / 2);

        public static Envelope From(NetTopologySuite.Geometries.Envelope e)
        {
            if (e == null) return null;
            return e as Envelope ?? new Envelope(e);
        }
    }
}

namespace GeoAPI.Geometries
{
    /// <summary>
    /// GeoAPI's geometry interface, which NTS 2 replaced by its Geometry class: any NTS geometry
    /// converts to it and back.
    /// </summary>
    public sealed class IGeometry
    {
        public IGeometry(NetTopologySuite.Geometries.Geometry geometry) { Geometry = geometry; }
        public NetTopologySuite.Geometries.Geometry Geometry { get; }
        public override string ToString() => Geometry?.ToString();

        public static implicit operator IGeometry(NetTopologySuite.Geometries.Geometry g) => g == null ? null : new IGeometry(g);
        public static implicit operator NetTopologySuite.Geometries.Geometry(IGeometry g) => g?.Geometry;
    }
}
