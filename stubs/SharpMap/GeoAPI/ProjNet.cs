// Stand-in for the GeoAPI face of ProjNET (ProjNET4GeoAPI, not served): the factories and coordinate
// systems that the callers name under ProjNet.*, giving and taking GeoAPI interfaces. Each one wraps
// and hands on to the served ProjNET 2 (extern alias pn).
extern alias pn;
using System;
using System.Collections.Generic;
using System.Linq;
using GeoAPI.CoordinateSystems;
using GeoAPI.CoordinateSystems.Transformations;
using PN = pn::ProjNet.CoordinateSystems;
using PNT = pn::ProjNet.CoordinateSystems.Transformations;

namespace ProjNet.CoordinateSystems
{
    /// <summary>A coordinate system: a ProjNET 2 one behind the GeoAPI interface.</summary>
    public class CoordinateSystem : ICoordinateSystem
    {
        internal readonly PN.CoordinateSystem Inner;
        internal CoordinateSystem(PN.CoordinateSystem inner) { Inner = inner; }

        public string Name => Inner.Name;
        public string WKT => Inner.WKT;
        public string Authority => Inner.Authority;
        public long AuthorityCode => Inner.AuthorityCode;
        public int Dimension => Inner.Dimension;
        public override string ToString() => WKT;

        internal static CoordinateSystem Wrap(PN.CoordinateSystem inner)
        {
            if (inner == null) return null;
            if (inner is PN.ProjectedCoordinateSystem p) return new ProjectedCoordinateSystem(p);
            if (inner is PN.GeographicCoordinateSystem g) return new GeographicCoordinateSystem(g);
            return new CoordinateSystem(inner);
        }

        internal static PN.CoordinateSystem Unwrap(ICoordinateSystem cs)
        {
            if (cs == null) throw new ArgumentNullException(nameof(cs));
            if (cs is CoordinateSystem w) return w.Inner;
            return new PN.CoordinateSystemFactory().CreateFromWkt(cs.WKT);
        }
    }

    public class GeographicCoordinateSystem : CoordinateSystem, IGeographicCoordinateSystem
    {
        internal GeographicCoordinateSystem(PN.GeographicCoordinateSystem inner) : base(inner) { }
        public static IGeographicCoordinateSystem WGS84 => new GeographicCoordinateSystem(PN.GeographicCoordinateSystem.WGS84);
    }

    public class ProjectedCoordinateSystem : CoordinateSystem, IProjectedCoordinateSystem
    {
        internal ProjectedCoordinateSystem(PN.ProjectedCoordinateSystem inner) : base(inner) { }
        private PN.ProjectedCoordinateSystem P => (PN.ProjectedCoordinateSystem)Inner;

        /// <summary>
        /// Each read wraps the inner system anew, so two reads never give the same object, whereas
        /// ProjNET's property hands back the instance it stores.
        /// </summary>
        public IGeographicCoordinateSystem GeographicCoordinateSystem => new GeographicCoordinateSystem(P.GeographicCoordinateSystem);
        public IProjection Projection => new Projection(P.Projection);

        /// <summary>Spherical (web) Mercator, EPSG:3857.</summary>
        public static IProjectedCoordinateSystem WebMercator => new ProjectedCoordinateSystem(PN.ProjectedCoordinateSystem.WebMercator);
    }

    public class Projection : IProjection
    {
        internal readonly PN.IProjection Inner;
        internal Projection(PN.IProjection inner) { Inner = inner; }
        public string Name => Inner.Name;
        public string ClassName => Inner.ClassName;
    }

    public class LinearUnit : ILinearUnit
    {
        internal readonly PN.LinearUnit Inner;
        internal LinearUnit(PN.LinearUnit inner) { Inner = inner; }
        public string Name => Inner.Name;
        public double MetersPerUnit => Inner.MetersPerUnit;
        public static ILinearUnit Metre => new LinearUnit(PN.LinearUnit.Metre);
    }

    public class CoordinateSystemFactory
    {
        private readonly PN.CoordinateSystemFactory factory = new PN.CoordinateSystemFactory();

        public ICoordinateSystem CreateFromWkt(string wkt) => CoordinateSystem.Wrap(factory.CreateFromWkt(wkt));

        public IProjection CreateProjection(string name, string wktProjectionClass, List<ProjectionParameter> parameters)
        {
            var list = parameters.Select(p => new PN.ProjectionParameter(p.Name, p.Value)).ToList();
            return new Projection(factory.CreateProjection(name, wktProjectionClass, list));
        }

        public IProjectedCoordinateSystem CreateProjectedCoordinateSystem(string name, IGeographicCoordinateSystem gcs, IProjection projection, ILinearUnit linearUnit, AxisInfo axis0, AxisInfo axis1)
        {
            var g = (PN.GeographicCoordinateSystem)CoordinateSystem.Unwrap(gcs);
            var p = ((Projection)projection).Inner;
            var u = linearUnit is LinearUnit lu ? lu.Inner : new PN.LinearUnit(linearUnit.MetersPerUnit, linearUnit.Name, "", 0, "", "", "");
            return new ProjectedCoordinateSystem(factory.CreateProjectedCoordinateSystem(name, g, p, u, Axis(axis0), Axis(axis1)));
        }

        private static PN.AxisInfo Axis(AxisInfo a) => new PN.AxisInfo(a.Name, (PN.AxisOrientationEnum)(int)a.Orientation);
    }
}

namespace ProjNet.CoordinateSystems.Transformations
{
    public class CoordinateTransformationFactory
    {
        private readonly PNT.CoordinateTransformationFactory factory = new PNT.CoordinateTransformationFactory();

        public ICoordinateTransformation CreateFromCoordinateSystems(ICoordinateSystem sourceCS, ICoordinateSystem targetCS)
        {
            var t = factory.CreateFromCoordinateSystems(CoordinateSystems.CoordinateSystem.Unwrap(sourceCS), CoordinateSystems.CoordinateSystem.Unwrap(targetCS));
            return new CoordinateTransformation(t, sourceCS, targetCS);
        }
    }

    public class CoordinateTransformation : ICoordinateTransformation
    {
        private readonly PNT.ICoordinateTransformation inner;
        internal CoordinateTransformation(PNT.ICoordinateTransformation inner, ICoordinateSystem source, ICoordinateSystem target)
        {
            this.inner = inner; SourceCS = source; TargetCS = target;
        }
        public IMathTransform MathTransform => new MathTransform(inner.MathTransform);
        public ICoordinateSystem SourceCS { get; }
        public ICoordinateSystem TargetCS { get; }
    }

    public class MathTransform : IMathTransform
    {
        private readonly PNT.MathTransform inner;
        internal MathTransform(PNT.MathTransform inner) { this.inner = inner; }

        public GeoAPI.Geometries.Coordinate Transform(NetTopologySuite.Geometries.Coordinate c)
        {
            var r = inner.Transform(new[] { c.X, c.Y });
            return new GeoAPI.Geometries.Coordinate(r[0], r[1], c.Z);
        }

        public double[] Transform(double[] point) => inner.Transform(point);
        public IMathTransform Inverse() => new MathTransform(inner.Inverse());
    }
}
