// Stands in for Telerik.Windows.Documents.Fixed.Model.Graphics.PathGeometry, PathFigure and their
// segment collections: outlines made of straight segments, each figure open or closed.
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using PdfSharp.Drawing;

namespace Telerik.Windows.Documents.Fixed.Model.Graphics
{
    public class PathGeometry
    {
        public PathFigureCollection Figures { get; } = new PathFigureCollection();

        // The outline as it stands now: callers go on changing a geometry after they have drawn it.
        internal XGraphicsPath ToXGraphicsPath()
        {
            // This stub has no FillRule to set, so every outline is filled even-odd;
            // RadPdfProcessing's PathGeometry lets the fill rule be chosen.
            var path = new XGraphicsPath { FillMode = XFillMode.Alternate };
            foreach (var figure in Figures)
            {
                path.StartFigure();
                var points = new List<XPoint> { new XPoint(figure.StartPoint.X, figure.StartPoint.Y) };
                foreach (var segment in figure.Segments)
                {
                    points.Add(new XPoint(segment.Point.X, segment.Point.Y));
                }
                if (points.Count > 1)
                {
                    path.AddLines(points.ToArray());
                }
                if (figure.IsClosed)
                {
                    path.CloseFigure();
                }
            }
            return path;
        }
    }

    public class PathFigureCollection : IEnumerable<PathFigure>
    {
        private readonly List<PathFigure> figures = new List<PathFigure>();

        public PathFigure AddPathFigure()
        {
            var figure = new PathFigure();
            figures.Add(figure);
            return figure;
        }

        public int Count => figures.Count;

        public IEnumerator<PathFigure> GetEnumerator() => figures.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => figures.GetEnumerator();
    }

    public class PathFigure
    {
        public Point StartPoint { get; set; }

        public bool IsClosed { get; set; }

        public PathSegmentCollection Segments { get; } = new PathSegmentCollection();
    }

    /// <summary>
    /// Only straight segments can be added here, unlike RadPdfProcessing, whose segment collection
    /// also takes arcs and Bézier curves.
    /// </summary>
    public class PathSegmentCollection : IEnumerable<LineSegment>
    {
        private readonly List<LineSegment> segments = new List<LineSegment>();

        public LineSegment AddLineSegment(Point point)
        {
            var segment = new LineSegment { Point = point };
            segments.Add(segment);
            return segment;
        }

        public int Count => segments.Count;

        public IEnumerator<LineSegment> GetEnumerator() => segments.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => segments.GetEnumerator();
    }

    public class LineSegment
    {
        public Point Point { get; set; }
    }
}
