/*
 * Helpers for trimming a surface in its UV parameter space. They record one direction per point
 * and mark a point null when later directions disagree with it. They test whether a chain of trim
 * curves closes, and turn trim curves into 2D polygons whose points carry the trim index. Open
 * loops are closed in three steps: CollectBoundaryPointsU or V finds loop ends on the low or high
 * side of the domain, then CloseLoops pads odd point counts through AppendMissingExtremes. It then
 * joins sorted points in pairs and rebuilds the loops from all curves on context.TrimmedSurface.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Xml.Serialization;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	public partial class Surface : NurbsBase, IFace
	{
		/// <summary>
		/// Keeps the first direction seen for a point, and stores null once another direction
		/// differs from it by more than 10 degrees. A null entry stays null, and directions within
		/// 10 degrees leave the stored one unchanged.
		/// </summary>
		private static void UpdatePointDirection(Point point, Point3D direction, Dictionary<Point, Vector3D> directions)
		{
			Vector3D existing;
			if (directions.TryGetValue(point, out existing))
			{
				if (existing != null && Vector3D.AngleBetween(existing, direction) > Utility.DegToRad(10.0))
				{
					directions[point] = null;
					return;
				}
			}
			else
			{
				directions.Add(point, (Vector3D)direction);
			}
		}
		/// <summary>
		/// Checks the whole loop, using the gap tolerance that GetClosureTolerance computes for it.
		/// </summary>
		private static bool IsClosedLoop(IList<ICurve> loop)
		{
			double dist = GetClosureTolerance(loop);
			return IsClosedLoop(loop, dist, loop.Count);
		}
		/// <summary>
		/// Compares each curve's end with the next curve's start, and wraps from curve num-1 back
		/// to curve 0. Only the first num curves are checked, and num of 0 returns true. With num 3
		/// it checks the pairs 0→1, 1→2 and 2→0.
		/// </summary>
		private static bool IsClosedLoop(IList<ICurve> loop, double dist, int num)
		{
			// Squaring the tolerance lets it be compared with DistanceSquared without a square
			// root.
			double distSquared = dist * dist;

			for (int i = 0; i < num; i++)
			{
				var c1 = loop[i];
				var c2 = loop[(i + 1) > (num - 1) ? 0 : (i + 1)];

				if (Point3D.DistanceSquared(c1.EndPoint, c2.StartPoint) > distSquared)
					return false;
			}

			return true;
		}

		/// <summary>
		/// Builds one polygon per curve in the loop, and an entry can be null when BuildPolygon
		/// gives up on a composite curve.
		/// </summary>
		private static Polygon2D[] BuildPolygons(IList<ICurve> loop, Surface surface)
		{
			Polygon2D[] results = new Polygon2D[loop.Count];

			for (int k = 0; k < loop.Count; k++)
			{
				results[k] = BuildPolygon((Entity)loop[k], surface);
			}

			return results;
		}
		/// <summary>
		/// A composite boundary becomes a single closed polygon made from its sub-curves. Any other
		/// boundary must be a TrimCurve and goes through the single-curve overload.
		/// </summary>
		private static Polygon2D BuildPolygon(Entity edgeBoundary, Surface surface)
		{
			var pts = new List<Point2D>();
			if (edgeBoundary is CompositeCurve)
			{
				CompositeCurve cc = (CompositeCurve)edgeBoundary;

				foreach (Entity ent in cc.CurveList)
				{
					if (ent.Vertices == null)
					{
						// A sub-curve of degree above 1 with no vertices is not regenerated here,
						// and the whole polygon is dropped as null.
						if (ent is Curve && ((Curve)ent).Degree > 1)
						{
							return null;
						}
						ent.Regen(0);
					}

					int iEnd = ent.Vertices.Length;
					// Every sub-curve must be a TrimCurve, or this cast throws.
					TrimCurve c = (TrimCurve)ent;

					if (c.Vertices.Length == ((Entity)c.Edge).Vertices.Length)		// Curve has simple polyline trim curve geometry, avoid point enricher to improve performance
					{
						c.dontEnrich = true;
					}
					
					// Each sub-curve's last vertex is skipped, because the next sub-curve starts
					// there and would add it twice.
					for (int i = 0; i < iEnd - 1; i++)
					{
						var vert = ent.Vertices[i];
						pts.Add(new PolygonPoint(vert.X, vert.Y, c.Index));
					}
				}

				// Closes the polygon by repeating its first point, which throws if no points were
				// collected.
				var startPoint = (Point2D)pts[0].Clone();
				pts.Add(startPoint);

				var poly = new Polygon2D(pts);
				poly.UpdateBoundingRect();

				return poly;
			}
			else
			{
				TrimCurve trim = (TrimCurve)edgeBoundary;

				if (trim.Vertices.Length == ((Entity)trim.Edge).Vertices.Length)		// Curve has simple polyline trim curve geometry, avoid point enricher to improve performance
				{
					trim.dontEnrich = true;
				}

				var buildP2 = BuildPolygon(edgeBoundary);
				buildP2.UpdateBoundingRect();
				return buildP2;
			}
		}
		/// <summary>
		/// Copies every vertex, regenerating first when none exist, and tags each one with the
		/// trim's Index. No closing point is added here.
		/// </summary>
		private static Polygon2D BuildPolygon(Entity edgeBoundary)
		{
			var pts = new List<Point2D>();
			if (edgeBoundary.Vertices == null)
			{
				edgeBoundary.Regen(0);
			}

			for (int i = 0; i < edgeBoundary.Vertices.Length; i++)
			{
				TrimCurve t = (TrimCurve)edgeBoundary;
				pts.Add(new PolygonPoint(edgeBoundary.Vertices[i].X, edgeBoundary.Vertices[i].Y, t.Index));
			}
			return new Polygon2D(pts);
		}

		/// <summary>
		/// Only open loops are examined. A start point counts when the first curve's tangent at 10%
		/// of its domain has an X part above 0.001. An end point counts when the last curve's
		/// tangent at 90% does. Each point found is then sorted into the low or high list by
		/// UtilityEx.lzg against DomainU.
		/// </summary>
		private static void CollectBoundaryPointsU(Surface.TrimContext context, ref List<List<ICurve>> loops, List<Surface.BoundaryPoint> lowPoints, List<Surface.BoundaryPoint> highPoints)
		{
			for (int i = 0; i < loops.Count; i++)
			{
				var loop = loops[i];

				if (IsClosedLoop(loop))
					continue;

				TrimCurve c = (TrimCurve)loop[0];
				var domain = c.Domain;

				if (Math.Abs(c.TangentAt(domain.ParameterAt(0.1)).X) > 0.001)
				{
					var start = new Surface.BoundaryPoint(c.StartPoint, c.Index) { IsStart = true };
					// For a start point the low bound is tested first, and for an end point the
					// high bound is tested first. A point that matches neither bound is dropped.
					if (UtilityEx.lzg(start.X, context.TrimmedSurface.DomainU.Low, context.TrimmedSurface.DomainU.Length))
					{
						lowPoints.Add(start);
					}
					else if (UtilityEx.lzg(start.X, context.TrimmedSurface.DomainU.High, context.TrimmedSurface.DomainU.Length))
					{
						highPoints.Add(start);
					}
				}

				TrimCurve lastCrv = (TrimCurve)loop[loop.Count - 1];

				domain = lastCrv.Domain;

				if (Math.Abs(lastCrv.TangentAt(domain.ParameterAt(0.9)).X) > 0.001)
				{
					var end = new Surface.BoundaryPoint(loop[loop.Count - 1].EndPoint, lastCrv.Index);

					if (UtilityEx.lzg(end.X, context.TrimmedSurface.DomainU.High, context.TrimmedSurface.DomainU.Length))
					{
						highPoints.Add(end);
					}
					else if (UtilityEx.lzg(end.X, context.TrimmedSurface.DomainU.Low, context.TrimmedSurface.DomainU.Length))
					{
						lowPoints.Add(end);
					}
				}
			}
		}
		/// <summary>
		/// Works like CollectBoundaryPointsU, but uses Y tangents, Y coordinates and DomainV.
		/// </summary>
		private static void CollectBoundaryPointsV(Surface.TrimContext context, ref List<List<ICurve>> loops, List<Surface.BoundaryPoint> lowPoints, List<Surface.BoundaryPoint> highPoints)
		{
			for (int i = 0; i < loops.Count; i++)
			{
				var loop = loops[i];

				if (IsClosedLoop(loop))
					continue;

				TrimCurve c = (TrimCurve)loop[0];
				var domain = c.Domain;

				if (Math.Abs(c.TangentAt(domain.ParameterAt(0.1)).Y) > 0.001)
				{
					var start = new Surface.BoundaryPoint(loop[0].StartPoint, c.Index) { IsStart = true };
					if (UtilityEx.lzg(start.Y, context.TrimmedSurface.DomainV.Low, context.TrimmedSurface.DomainV.Length))
					{
						lowPoints.Add(start);
					}
					else if (UtilityEx.lzg(start.Y, context.TrimmedSurface.DomainV.High, context.TrimmedSurface.DomainV.Length))
					{
						highPoints.Add(start);
					}
				}

				TrimCurve lastCrv = (TrimCurve)loop[loop.Count - 1];

				domain = lastCrv.Domain;

				if (Math.Abs(lastCrv.TangentAt(domain.ParameterAt(0.9)).Y) > 0.001)
				{
					var end = new Surface.BoundaryPoint(loop[loop.Count - 1].EndPoint, lastCrv.Index);

					if (UtilityEx.lzg(end.Y, context.TrimmedSurface.DomainV.High, context.TrimmedSurface.DomainV.Length))
					{
						highPoints.Add(end);
					}
					else if (UtilityEx.lzg(end.Y, context.TrimmedSurface.DomainV.Low, context.TrimmedSurface.DomainV.Length))
					{
						lowPoints.Add(end);
					}
				}
			}
		}

		/// <summary>
		/// Returns at once when there are no boundary points. Otherwise it pads odd counts, joins
		/// consecutive pairs on each side with ConnectBoundaryPoints, and replaces loops with a new
		/// list built by BuildLoops.
		/// </summary>
		private static void CloseLoops(Surface.TrimContext context, ref List<List<ICurve>> loops, double tolerance, List<Surface.BoundaryPoint> lowPoints, List<Surface.BoundaryPoint> highPoints, bool alongU, IList<ICurve> addedCurves, ref int index)
		{
			if (lowPoints.Count == 0 && highPoints.Count == 0)
				return;

			AppendMissingExtremes(context, lowPoints, highPoints, alongU);

			List<ICurve> allCurves = new List<ICurve>();
			foreach (var list in loops)
			{
				allCurves.AddRange(list);
			}

			int i;

			if (alongU)
			{
				// When alongU is set, high points take the reverse of the descending comparer's
				// order. Otherwise they take the ascending comparer's order.
				highPoints.Sort(new BoundaryPointDescendingComparer());
				highPoints.Reverse();
			}
			else
			{
				highPoints.Sort(new BoundaryPointAscendingComparer());
			}

			// Points pair as (0,1), (2,3) and so on, so with 4 points two connections are made.
			// Any odd point left over is skipped.
			for (i = 0; i < highPoints.Count - 1; i += 2)
			{
				ConnectBoundaryPoints(tolerance, true, highPoints[i], highPoints[i + 1], context.TrimmedSurface, allCurves, addedCurves, ref index);
			}

			if (alongU)
			{
				// Low points use the sort order opposite to the one chosen for the high points in
				// the same direction.
				lowPoints.Sort(new BoundaryPointDescendingComparer());
			}
			else
			{
				lowPoints.Sort(new BoundaryPointAscendingComparer());
				lowPoints.Reverse();
			}

			for (int j = 0; j < lowPoints.Count - 1; j += 2)
			{
				ConnectBoundaryPoints(tolerance, true, lowPoints[j], lowPoints[j + 1], context.TrimmedSurface, allCurves, addedCurves, ref index);
			}

			// Clears the caller's old list object before the ref parameter is pointed at the
			// rebuilt loops.
			loops.Clear();
			loops = context.TrimmedSurface.BuildLoops(allCurves, true);
		}

		/// <summary>
		/// An odd count on a side gets one extra point with index -1. It sits at a domain extreme
		/// and shares the other coordinate of that side's first point. Which extreme is used
		/// depends on whether the first point is a start. For example, three U-low points whose
		/// first is a start gain (DomainU.Min, y0), which makes four.
		/// </summary>
		private static void AppendMissingExtremes(Surface.TrimContext context, List<Surface.BoundaryPoint> lowPoints, List<Surface.BoundaryPoint> highPoints, bool alongU)
		{
			if (alongU)
			{
				if (lowPoints.Count % 2 == 1)
				{
					if (lowPoints[0].IsStart)
					{
						lowPoints.Add(new Surface.BoundaryPoint(new Point3D(context.TrimmedSurface.DomainU.Min, lowPoints[0].Y), -1));
					}
					else
					{
						lowPoints.Add(new Surface.BoundaryPoint(new Point3D(context.TrimmedSurface.DomainU.Max, lowPoints[0].Y), -1));
					}
				}

				if (highPoints.Count % 2 == 1)
				{
					if (highPoints[0].IsStart)
					{
						highPoints.Add(new Surface.BoundaryPoint(new Point3D(context.TrimmedSurface.DomainU.Max, highPoints[0].Y), -1));
					}
					else
					{
						highPoints.Add(new Surface.BoundaryPoint(new Point3D(context.TrimmedSurface.DomainU.Min, highPoints[0].Y), -1));
					}
				}
			}
			else
			{
				// Along V the extremes are chosen in the opposite way to U: a start on the low
				// side gets DomainV.Max, and a start on the high side gets DomainV.Min.
				if (lowPoints.Count % 2 == 1)
				{
					if (lowPoints[0].IsStart)
					{
						lowPoints.Add(new Surface.BoundaryPoint(new Point3D(lowPoints[0].X, context.TrimmedSurface.DomainV.Max), -1));
					}
					else
					{
						lowPoints.Add(new Surface.BoundaryPoint(new Point3D(lowPoints[0].X, context.TrimmedSurface.DomainV.Min), -1));
					}
				}

				if (highPoints.Count % 2 == 1)
				{
					if (highPoints[0].IsStart)
					{
						highPoints.Add(new Surface.BoundaryPoint(new Point3D(highPoints[0].X, context.TrimmedSurface.DomainV.Min), -1));
					}
					else
					{
						highPoints.Add(new Surface.BoundaryPoint(new Point3D(highPoints[0].X, context.TrimmedSurface.DomainV.Max), -1));
					}
				}
			}
		}
	}
}
