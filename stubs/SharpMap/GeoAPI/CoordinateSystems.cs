// Stand-in for GeoAPI.CoordinateSystems and GeoAPI.CoordinateSystems.Transformations (GeoAPI is not served):
// the interfaces and parameter types that the callers name. The objects behind them are made by the
// ProjNet.* classes in ProjNet.cs, which hand the work on to ProjNET 2 (served).
using System.Collections.Generic;

namespace GeoAPI.CoordinateSystems
{
    public interface ICoordinateSystem
    {
        string Name { get; }
        string WKT { get; }
        string Authority { get; }
        long AuthorityCode { get; }
        int Dimension { get; }
    }

    public interface IGeographicCoordinateSystem : ICoordinateSystem { }

    public interface IProjectedCoordinateSystem : ICoordinateSystem
    {
        IGeographicCoordinateSystem GeographicCoordinateSystem { get; }
        IProjection Projection { get; }
    }

    public interface IProjection
    {
        string Name { get; }
        string ClassName { get; }
    }

    public interface ILinearUnit
    {
        string Name { get; }
        double MetersPerUnit { get; }
    }

    public enum AxisOrientationEnum { Other = 0, North = 1, South = 2, East = 3, West = 4, Up = 5, Down = 6 }

    public class AxisInfo
    {
        public AxisInfo(string name, AxisOrientationEnum orientation) { Name = name; Orientation = orientation; }
        public string Name { get; set; }
        public AxisOrientationEnum Orientation { get; set; }
    }

    public class ProjectionParameter
    {
        public ProjectionParameter(string name, double value) { Name = name; Value = value; }
        public string Name { get; set; }
        public double Value { get; set; }
    }
}

namespace GeoAPI.CoordinateSystems.Transformations
{
    public interface IMathTransform
    {
        /// <summary>The coordinate transformed (x, y; z is kept).</summary>
        GeoAPI.Geometries.Coordinate Transform(NetTopologySuite.Geometries.Coordinate coordinate);
        double[] Transform(double[] point);
        IMathTransform Inverse();
    }

    public interface ICoordinateTransformation
    {
        IMathTransform MathTransform { get; }
        ICoordinateSystem SourceCS { get; }
        ICoordinateSystem TargetCS { get; }
    }
}
