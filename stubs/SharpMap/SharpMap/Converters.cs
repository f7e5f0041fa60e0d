// Stand-in for SharpMap.Converters.WellKnownText (SharpMap is not served): geometry from WKT, through NTS.
namespace SharpMap.Converters.WellKnownText
{
    public static class GeometryFromWKT
    {
        public static NetTopologySuite.Geometries.Geometry Parse(string wellKnownText) => new NetTopologySuite.IO.WKTReader().Read(wellKnownText);
    }
}
