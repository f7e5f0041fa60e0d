/*
 * Intersects a boundary-representation solid with a plane or a surface, and splits pairs of
 * overlapping intersection edges so that each piece carries its own trim curves. SplitTrimCurves
 * takes two edge curves that share part of their length, each with one trim curve on each of the
 * two surfaces. It projects the endpoints of one curve onto the other, splits the 3D curves and
 * their trims at the interior hits, and appends the end pieces to shared output lists;
 * CopyCurveFlags carries edge index and Boolean markers onto each new piece. Section and
 * Intersection both call IntersectWithSurface, which shifts the cutter and the face surfaces so
 * the solid's box corner sits at the origin and fills an IntersectionContext whose arrays are
 * indexed by candidate face. It tries an exact planar intersection per face, orders sample points
 * where that fails, runs ctx.ProcessRange in parallel, then shifts results back, splits overlaps
 * and joins connected curves.
 */
using devDept.Geometry;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using devDept.Graphics;

namespace devDept.Eyeshot.Entities
{
	/// <summary>
	/// Represents a boundary representation 3D solid.
	/// </summary>
	public partial class Solid3D : Entity, IFace, ISolidBody, IFaceSelectable
	{
		/// <summary>
		/// Returns false for a selector other than the three handled, or when a trim splits into a
		/// different number of pieces than its edge; otherwise returns true. The trim arguments are
		/// cast to TrimCurve. On a side with no interior split point, the original curve and its
		/// two trims are appended unchanged; on a split side only the head and/or tail piece is
		/// appended, never a middle piece.
		/// </summary>
		internal static bool SplitTrimCurves(ICurve first, ICurve firstTrimA, ICurve firstTrimB, ICurve second, ICurve secondTrimA, ICurve secondTrimB, List<ICurve> edges, List<ICurve> trimsA, List<ICurve> trimsB, UtilityEx.EdgeSelector selector, double domainTol, double inversionTol)
		{
			// The clones are used only for direction tests and projections, so they can be
			// reversed without changing first and second, which are the curves actually split
			// below.
			ICurve firstCopy = (ICurve) ((Entity) first).Clone();
			ICurve secondCopy = (ICurve) ((Entity) second).Clone();
			TrimCurve firstA = (TrimCurve) firstTrimA;
			TrimCurve secondA = (TrimCurve) secondTrimA;
			TrimCurve firstB = (TrimCurve) firstTrimB;
			TrimCurve secondB = (TrimCurve) secondTrimB;
			// The split-point lists hold 3D points on the curve being split. The param lists hold
			// the matching (u,v) on each trim's original surface, stored as Point3D with Z zero.
			// At most two endpoints are ever projected, hence the capacity of 2.
			List<Point3D> firstSplitPoints = new List<Point3D>(2);
			List<Point3D> secondSplitPoints = new List<Point3D>(2);
			List<Point3D> firstParamsA = new List<Point3D>(2);
			List<Point3D> firstParamsB = new List<Point3D>(2);
			List<Point3D> secondParamsA = new List<Point3D>(2);
			List<Point3D> secondParamsB = new List<Point3D>(2);

			// These flags choose which pieces survive: head means piece 0 and tail means the last
			// piece of the split curve.
			bool splitFirstHead = false;
			bool splitFirstTail = false;
			bool splitSecondHead = false;
			bool splitSecondTail = false;
			// When the start tangents point opposite ways, one copy is reversed so both run the
			// same way and their starts and ends correspond. With FirstInsideSecond the first copy
			// is reversed; otherwise the second is.
			if (Vector3D.AreOpposite(firstCopy.StartTangent, secondCopy.StartTangent))
			{
				if (selector == UtilityEx.EdgeSelector.FirstInsideSecond)
				{
					firstCopy.Reverse();
				}
				else
				{
					secondCopy.Reverse();
				}
			}

			// Each InitialPoint holds a 3D point with parameters on both surfaces (u,v and s,t).
			// They come from the A trims, and they become the start and end markers of the new
			// pieces.
			InitialPoint firstEnd = firstA.endIp;
			InitialPoint secondEnd = secondA.endIp;
			InitialPoint firstStart = firstA.startIp;
			InitialPoint secondStart = secondA.startIp;
			// FirstInsideSecond: the endpoints of the first copy are projected onto the second
			// copy, and only the second curve is split.
			if (selector == UtilityEx.EdgeSelector.FirstInsideSecond)
			{
				double param;
				secondCopy.Project(firstCopy.StartPoint, out param);
				// A split is made only when the projected parameter lies in the domain within
				// domainTol and matches neither end, with the comparison scaled by the domain
				// length. For a domain [0,10], a parameter of 4 splits; a parameter of 0 or 10
				// does not, since that would leave a zero-length piece.
				if (secondCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, secondCopy.Domain.Low, secondCopy.Domain.Length) && !Utility.AreEqual(param, secondCopy.Domain.High, secondCopy.Domain.Length))
				{
					secondSplitPoints.Add(firstCopy.StartPoint);
					Point2D paramA;
					// The stored (u,v) is reused when the InitialPoint's owning surface is
					// secondA's surface; otherwise the point is inverted onto that surface with
					// inversionTol.
					if (firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondA.originalSurface)
					{
						paramA = new Point3D(firstStart.u, firstStart.v);
					}
					else
					{
						secondA.originalSurface.PointInversion(firstCopy.StartPoint, inversionTol, out paramA);
					}
					Point2D paramB;
					// The B side reads the s,t pair, which applies when the ownership flag is
					// false.
					if (!firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondB.originalSurface)
					{
						paramB = new Point3D(firstStart.s, firstStart.t);
					}
					else
					{
						secondB.originalSurface.PointInversion(firstCopy.StartPoint, inversionTol, out paramB);
					}
					secondParamsA.Add(new Point3D(paramA.X, paramA.Y));
					secondParamsB.Add(new Point3D(paramB.X, paramB.Y));
					// An interior hit at the first curve's start keeps the head piece of the
					// second curve.
					splitSecondHead = true;
				}

				// The same test is run for the first curve's end. If both ends are interior, the
				// second curve gets two split points and three pieces, and only the head and tail
				// pieces are kept.
				secondCopy.Project(firstCopy.EndPoint, out param);
				if (secondCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, secondCopy.Domain.Low, secondCopy.Domain.Length) && !Utility.AreEqual(param, secondCopy.Domain.High, secondCopy.Domain.Length))
				{
					secondSplitPoints.Add(firstCopy.EndPoint);
					Point2D paramA;
					if (firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondA.originalSurface)
					{
						paramA = new Point3D(firstEnd.u, firstEnd.v);
					}
					else
					{
						secondA.originalSurface.PointInversion(firstCopy.EndPoint, inversionTol, out paramA);
					}
					Point2D paramB;
					if (!firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondB.originalSurface)
					{
						paramB = new Point3D(firstEnd.s, firstEnd.t);
					}
					else
					{
						secondB.originalSurface.PointInversion(firstCopy.EndPoint, inversionTol, out paramB);
					}
					secondParamsA.Add(new Point3D(paramA.X, paramA.Y));
					secondParamsB.Add(new Point3D(paramB.X, paramB.Y));
					splitSecondTail = true;
				}
			}
			else if (selector == UtilityEx.EdgeSelector.SecondInsideFirst)
			{
				double param;
				firstCopy.Project(secondCopy.StartPoint, out param);
				if (firstCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, firstCopy.Domain.Low, firstCopy.Domain.Length) && !Utility.AreEqual(param, firstCopy.Domain.High, firstCopy.Domain.Length))
				{
					firstSplitPoints.Add(secondCopy.StartPoint);
					Point2D paramA;
					if (secondStart.ownerIsFirst && secondStart.startPointCurveOwner == firstA.originalSurface)
					{
						paramA = new Point3D(secondStart.u, secondStart.v);
					}
					else
					{
						firstA.originalSurface.PointInversion(secondCopy.StartPoint, inversionTol, out paramA);
					}
					Point2D paramB;
					if (!secondStart.ownerIsFirst && secondStart.startPointCurveOwner == firstB.originalSurface)
					{
						paramB = new Point3D(secondStart.s, secondStart.t);
					}
					else
					{
						firstB.originalSurface.PointInversion(secondCopy.StartPoint, inversionTol, out paramB);
					}

					firstParamsA.Add(new Point3D(paramA.X, paramA.Y));
					firstParamsB.Add(new Point3D(paramB.X, paramB.Y));
					splitFirstHead = true;
				}

				firstCopy.Project(secondCopy.EndPoint, out param);
				if (firstCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, firstCopy.Domain.Low, firstCopy.Domain.Length) && !Utility.AreEqual(param, firstCopy.Domain.High, firstCopy.Domain.Length))
				{
					firstSplitPoints.Add(secondCopy.EndPoint);
					Point2D paramA;
					if (secondEnd.ownerIsFirst && secondEnd.startPointCurveOwner == firstA.originalSurface)
					{
						paramA = new Point3D(secondEnd.u, secondEnd.v);
					}
					else
					{
						firstA.originalSurface.PointInversion(secondCopy.EndPoint, inversionTol, out paramA);
					}
					Point2D paramB;
					if (!secondEnd.ownerIsFirst && secondEnd.startPointCurveOwner == firstB.originalSurface)
					{
						paramB = new Point3D(secondEnd.s, secondEnd.t);
					}
					else
					{
						firstB.originalSurface.PointInversion(secondCopy.EndPoint, inversionTol, out paramB);
					}

					firstParamsA.Add(new Point3D(paramA.X, paramA.Y));
					firstParamsB.Add(new Point3D(paramB.X, paramB.Y));
					splitFirstTail = true;
				}
			}
			else
			{
				// Any other selector returns false before anything is appended to the output
				// lists.
				if (!(selector == UtilityEx.EdgeSelector.PartialOverlap))
				{
					return false;
				}

				// PartialOverlap: if the second curve's start is interior to the first, the first
				// curve is split there and both of its pieces are kept. Then, if the first curve's
				// end is interior to the second, the second curve is split there and only its tail
				// piece is kept.
				double param;
				firstCopy.Project(secondCopy.StartPoint, out param);
				if (firstCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, firstCopy.Domain.Low, firstCopy.Domain.Length) && !Utility.AreEqual(param, firstCopy.Domain.High, firstCopy.Domain.Length))
				{
					firstSplitPoints.Add(secondCopy.StartPoint);
					Point2D paramA;
					if (secondStart.ownerIsFirst && secondStart.startPointCurveOwner == firstA.originalSurface)
					{
						paramA = new Point3D(secondStart.u, secondStart.v);
					}
					else
					{
						firstA.originalSurface.PointInversion(secondCopy.StartPoint, inversionTol, out paramA);
					}
					Point2D paramB;
					if (!secondStart.ownerIsFirst && secondStart.startPointCurveOwner == firstB.originalSurface)
					{
						paramB = new Point3D(secondStart.s, secondStart.t);
					}
					else
					{
						firstB.originalSurface.PointInversion(secondCopy.StartPoint, inversionTol, out paramB);
					}
					firstParamsA.Add(new Point3D(paramA.X, paramA.Y));
					firstParamsB.Add(new Point3D(paramB.X, paramB.Y));
					splitFirstHead = (splitFirstTail = true);
					double otherParam;
					secondCopy.Project(firstCopy.EndPoint, out otherParam);
					if (secondCopy.Domain.Includes(otherParam, domainTol) && !Utility.AreEqual(otherParam, secondCopy.Domain.Low, secondCopy.Domain.Length) && !Utility.AreEqual(otherParam, secondCopy.Domain.High, secondCopy.Domain.Length))
					{
						secondSplitPoints.Add(firstCopy.EndPoint);
						if (firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondA.originalSurface)
						{
							paramA = new Point3D(firstEnd.u, firstEnd.v);
						}
						else
						{
							secondA.originalSurface.PointInversion(firstCopy.EndPoint, inversionTol, out paramA);
						}
						if (!firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondB.originalSurface)
						{
							paramB = new Point3D(firstEnd.s, firstEnd.t);
						}
						else
						{
							secondB.originalSurface.PointInversion(firstCopy.EndPoint, inversionTol, out paramB);
						}
						secondParamsA.Add(new Point3D(paramA.X, paramA.Y));
						secondParamsB.Add(new Point3D(paramB.X, paramB.Y));
						splitSecondHead = false;
						splitSecondTail = true;
					}
				}
				else
				{
					// Otherwise the second curve's end is tested against the first. If it is
					// interior, the first curve is split there and both of its pieces are kept;
					// the second curve is then split at the first curve's start, keeping only its
					// head piece.
					firstCopy.Project(secondCopy.EndPoint, out param);
					if (firstCopy.Domain.Includes(param, domainTol) && !Utility.AreEqual(param, firstCopy.Domain.Low, firstCopy.Domain.Length) && !Utility.AreEqual(param, firstCopy.Domain.High, firstCopy.Domain.Length))
					{
						firstSplitPoints.Add(secondCopy.EndPoint);
						Point2D paramA;
						if (secondEnd.ownerIsFirst && secondEnd.startPointCurveOwner == firstA.originalSurface)
						{
							paramA = new Point3D(secondEnd.u, secondEnd.v);
						}
						else
						{
							firstA.originalSurface.PointInversion(secondCopy.EndPoint, inversionTol, out paramA);
						}
						Point2D paramB;
						if (!secondEnd.ownerIsFirst && secondEnd.startPointCurveOwner == firstB.originalSurface)
						{
							paramB = new Point3D(secondEnd.s, secondEnd.t);
						}
						else
						{
							firstB.originalSurface.PointInversion(secondCopy.EndPoint, inversionTol, out paramB);
						}
						firstParamsA.Add(new Point3D(paramA.X, paramA.Y));
						firstParamsB.Add(new Point3D(paramB.X, paramB.Y));
						splitFirstHead = (splitFirstTail = true);
						double otherParam;
						secondCopy.Project(firstCopy.StartPoint, out otherParam);
						if (secondCopy.Domain.Includes(otherParam, domainTol) && !Utility.AreEqual(otherParam, secondCopy.Domain.Low, secondCopy.Domain.Length) && !Utility.AreEqual(otherParam, secondCopy.Domain.High, secondCopy.Domain.Length))
						{
							secondSplitPoints.Add(firstCopy.StartPoint);
							if (firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondA.originalSurface)
							{
								paramA = new Point3D(firstStart.u, firstStart.v);
							}
							else
							{
								secondA.originalSurface.PointInversion(firstCopy.StartPoint, inversionTol, out paramA);
							}
							if (!firstEnd.ownerIsFirst && firstEnd.startPointCurveOwner == secondB.originalSurface)
							{
								paramB = new Point3D(firstStart.s, firstStart.t);
							}
							else
							{
								secondB.originalSurface.PointInversion(firstCopy.StartPoint, inversionTol, out paramB);
							}
							secondParamsA.Add(new Point3D(paramA.X, paramA.Y));
							secondParamsB.Add(new Point3D(paramB.X, paramB.Y));
							splitSecondHead = true;
							splitSecondTail = false;
						}
					}
				}
			}
			// The 3D edge is split by points, and its two trims by their surface parameters. All
			// three must yield the same number of pieces, so that piece i of each describes the
			// same span.
			if (firstSplitPoints.Count > 0)
			{
				ICurve[] firstPiecesA = null;
				ICurve[] firstPiecesB = null;
				first.SplitBy(firstSplitPoints, out var firstPieces);
				firstA.SplitBy(firstParamsA, out firstPiecesA);
				firstB.SplitBy(firstParamsB, out firstPiecesB);
				if (firstPiecesA.Length != firstPieces.Length || firstPiecesB.Length != firstPieces.Length)
				{
					return false;
				}

				if (splitFirstHead)
				{
					CopyCurveFlags(first, firstPieces[0]);
					edges.Add(firstPieces[0]);
					// ToTrimCurve binds the parameter-space piece to its 3D piece. The surface and
					// face info are copied from the parent trim. The head ends where the second
					// curve starts, so its end marker is secondStart.
					firstPiecesA[0] = ((Curve) firstPiecesA[0]).ToTrimCurve(firstPieces[0]);
					((TrimCurve) firstPiecesA[0]).originalSurface = firstA.originalSurface;
					((TrimCurve) firstPiecesA[0]).FaceInfo = firstA.FaceInfo;
					((TrimCurve) firstPiecesA[0]).startIp = firstStart;
					((TrimCurve) firstPiecesA[0]).endIp = secondStart;
					// CopyCurveFlags comes after ToTrimCurve because the converted object is new
					// and does not yet carry the parent's edge index or markers.
					CopyCurveFlags(firstA, firstPiecesA[0]);
					firstPiecesB[0] = ((Curve) firstPiecesB[0]).ToTrimCurve(firstPieces[0]);
					((TrimCurve) firstPiecesB[0]).originalSurface = firstB.originalSurface;
					((TrimCurve) firstPiecesB[0]).FaceInfo = firstB.FaceInfo;
					((TrimCurve) firstPiecesB[0]).startIp = firstStart;
					((TrimCurve) firstPiecesB[0]).endIp = secondStart;
					CopyCurveFlags(firstB, firstPiecesB[0]);
					trimsA.Add(firstPiecesA[0]);
					trimsB.Add(firstPiecesB[0]);
				}

				if (splitFirstTail)
				{
					// The tail piece runs from the second curve's end to the first curve's end, so
					// its start marker is secondEnd and its end marker is firstEnd.
					int last = firstPieces.Length - 1;
					CopyCurveFlags(first, firstPieces[last]);
					edges.Add(firstPieces[last]);
					firstPiecesA[last] = ((Curve) firstPiecesA[last]).ToTrimCurve(firstPieces[last]);
					((TrimCurve) firstPiecesA[last]).originalSurface = firstA.originalSurface;
					((TrimCurve) firstPiecesA[last]).FaceInfo = firstA.FaceInfo;
					((TrimCurve) firstPiecesA[last]).endIp = firstEnd;
					((TrimCurve) firstPiecesA[last]).startIp = secondEnd;
					CopyCurveFlags(firstA, firstPiecesA[last]);
					firstPiecesB[last] = ((Curve) firstPiecesB[last]).ToTrimCurve(firstPieces[last]);
					((TrimCurve) firstPiecesB[last]).originalSurface = firstB.originalSurface;
					((TrimCurve) firstPiecesB[last]).FaceInfo = firstB.FaceInfo;
					((TrimCurve) firstPiecesB[last]).endIp = firstEnd;
					((TrimCurve) firstPiecesB[last]).startIp = secondEnd;
					CopyCurveFlags(firstB, firstPiecesB[last]);
					trimsA.Add(firstPiecesA[last]);
					trimsB.Add(firstPiecesB[last]);
				}
			}
			else
			{
				// With no split, the caller's curves (not the reversed copies) and trims are
				// appended as they were passed in.
				edges.Add(first);
				trimsA.Add(firstTrimA);
				trimsB.Add(firstTrimB);
			}

			if (secondSplitPoints.Count > 0)
			{
				ICurve[] secondPiecesA = null;
				ICurve[] secondPiecesB = null;
				second.SplitBy(secondSplitPoints, out var secondPieces);
				secondA.SplitBy(secondParamsA, out secondPiecesA);
				secondB.SplitBy(secondParamsB, out secondPiecesB);
				// A false return here comes after the first curve's pieces have already been
				// appended, so the output lists may hold partial results.
				if (secondPiecesA.Length == 0 || secondPiecesA.Length != secondPieces.Length || secondPiecesB.Length != secondPieces.Length)
				{
					return false;
				}

				if (splitSecondHead)
				{
					CopyCurveFlags(second, secondPieces[0]);
					edges.Add(secondPieces[0]);
					// The second curve's head runs from its own start to the point where the first
					// curve starts.
					secondPiecesA[0] = ((Curve) secondPiecesA[0]).ToTrimCurve(secondPieces[0]);
					((TrimCurve) secondPiecesA[0]).originalSurface = secondA.originalSurface;
					((TrimCurve) secondPiecesA[0]).FaceInfo = secondA.FaceInfo;
					((TrimCurve) secondPiecesA[0]).endIp = firstStart;
					((TrimCurve) secondPiecesA[0]).startIp = secondStart;
					CopyCurveFlags(secondA, secondPiecesA[0]);
					secondPiecesB[0] = ((Curve) secondPiecesB[0]).ToTrimCurve(secondPieces[0]);
					((TrimCurve) secondPiecesB[0]).originalSurface = secondB.originalSurface;
					((TrimCurve) secondPiecesB[0]).FaceInfo = secondB.FaceInfo;
					((TrimCurve) secondPiecesB[0]).endIp = firstStart;
					((TrimCurve) secondPiecesB[0]).startIp = secondStart;
					CopyCurveFlags(secondB, secondPiecesB[0]);
					trimsA.Add(secondPiecesA[0]);
					trimsB.Add(secondPiecesB[0]);
				}

				// The second curve's tail starts at the first curve's end and ends at the second
				// curve's own end.
				if (splitSecondTail)
				{
					int last = secondPieces.Length - 1;
					secondPieces[last].EdgeIndex = secondCopy.EdgeIndex;
					CopyCurveFlags(second, secondPieces[last]);
					edges.Add(secondPieces[last]);
					secondPiecesA[last] = ((Curve) secondPiecesA[last]).ToTrimCurve(secondPieces[last]);
					((TrimCurve) secondPiecesA[last]).originalSurface = secondA.originalSurface;
					((TrimCurve) secondPiecesA[last]).FaceInfo = secondA.FaceInfo;
					((TrimCurve) secondPiecesA[last]).endIp = secondEnd;
					((TrimCurve) secondPiecesA[last]).startIp = firstEnd;
					CopyCurveFlags(secondA, secondPiecesA[last]);
					secondPiecesB[last] = ((Curve) secondPiecesB[last]).ToTrimCurve(secondPieces[last]);
					((TrimCurve) secondPiecesB[last]).originalSurface = secondB.originalSurface;
					((TrimCurve) secondPiecesB[last]).FaceInfo = secondB.FaceInfo;
					((TrimCurve) secondPiecesB[last]).endIp = secondEnd;
					((TrimCurve) secondPiecesB[last]).startIp = firstEnd;
					CopyCurveFlags(secondB, secondPiecesB[last]);
					trimsA.Add(secondPiecesA[last]);
					trimsB.Add(secondPiecesB[last]);
				}
			}
			else
			{
				edges.Add(second);
				trimsA.Add(secondTrimA);
				trimsB.Add(secondTrimB);
			}

			return true;
		}

		/// <summary>
		/// EdgeIndex is copied for any curve. The Boolean and coplanar markers are copied only when
		/// the target is a Curve, and in that branch the source is cast to Curve as well.
		/// </summary>
		private static void CopyCurveFlags(ICurve source, ICurve target)
		{
			target.EdgeIndex = source.EdgeIndex;
			if (target is Curve)
			{
				((Curve) target).FromBooleanIntersection = source.FromBooleanIntersection;
				((Curve) target).onCoplanar = ((Curve) source).onCoplanar;
				((Curve) target).onCoplanarOpposite = ((Curve) source).onCoplanarOpposite;
				((Curve) target).onCoplanarFaces = ((Curve) source).onCoplanarFaces;
			}
		}

		/// <summary>
		/// Cut the solid with plane.
		/// </summary>
		/// <param name="pln">The plane.</param>
		/// <param name="tol">Sectioning tolerance, used only in case the result is meshed.</param>
		/// <returns>Section of the solid, array of Curve that have to be clustered together to obtain continuity.</returns>
		public ICurve[] Section(Plane pln, double tol)
		{
			// The plane is cloned because IntersectWithSurface translates it in place and may
			// replace it by reference, which keeps the caller's plane unchanged. The trim outputs
			// are discarded.
			var pl = (Plane)pln.Clone();
			return IntersectWithSurface(null, pl, false, out _, out _);
		}

		/// <summary>
		/// Intersects the solid with a surface.
		/// </summary>
		/// <param name="G">The surface.</param>
		/// <returns>Intersection curves, joined where they are connected.</returns>
		public ICurve[] Intersection(Surface G)
		{
			// The surface is passed with a null plane; a working clone is made inside, and the
			// trim outputs are discarded.
			return IntersectWithSurface(G, null, false, out _, out _);
		}

		/// <summary>
		/// Takes either a surface or a plane (surface null). skipExactIntersection bypasses the
		/// per-face planar attempts. Both trim outputs stay empty arrays unless curves are found
		/// and the face and cutter trim counts match after splitting.
		/// </summary>
		private ICurve[] IntersectWithSurface(Surface surface, Plane plane, bool skipExactIntersection, out ICurve[] firstTrims, out ICurve[] secondTrims)
		{
			IntersectionContext ctx = new IntersectionContext();
			ctx.solid = this;
			TrimCurve[] empty = new TrimCurve[0];
			firstTrims = empty;
			secondTrims = empty;

			Rebuild(0d, true);

			Point3D boxMin, boxMax;
			// The cached box is used only when both of its corners are set; otherwise it is
			// computed.
			if (cachedBoxMin != null && cachedBoxMax != null)
			{
				boxMin = cachedBoxMin;
				boxMax = cachedBoxMax;
			}
			else
			{
				GetBoundingBox(out boxMin, out boxMax);
			}

			if (surface == null)
			{
				// A plane becomes a finite surface bounded by the solid's box.
				ctx.surface = Surface.FromPlane(plane, boxMin, boxMax);
			}
			else
			{
				ctx.surface = surface;
			}

			MarkPlaneCoplanarFaces(ctx.surface, ref plane);

			// Working on a clone keeps the caller's surface from being translated. The result of
			// PrepareTrim then replaces the clone.
			Surface work = (Surface) ctx.surface.Clone();
			work.CopyAttributes(ctx.surface);
			Surface.TrimContext trim = default(Surface.TrimContext);
			Surface.PrepareTrim(work, out trim.first, out trim.second, out trim.result);
			work = trim.result;
			work.ControlBoundingBox(out ctx.boxMin, out ctx.boxMax);
			// The offset is the box minimum. The plane, the cutter surface and the face surfaces
			// are all shifted by minus this offset, and the result curves are shifted back by it
			// near the end.
			ctx.offset = new Vector3D(boxMin.X, boxMin.Y, boxMin.Z);
			if (plane != null)
			{
				plane.TransformBy(new Translation(-1d * ctx.offset));
			}

			Surface.Translate(work, -1d * ctx.offset);
			ctx.surface = work;
			ctx.faceSurfaces = GetFaceSurfaces(ctx.offset, true);
			PrepareFacesForIntersection();
			ctx.surface.PrepareForIntersection();

			// Returns empty when neither the box test nor the convex-hull test finds an overlap
			// between the solid and the cutter.
			if (!UtilityEx.DoOverlapOrTouch((Point2D) boxMin, (Point2D) boxMax, (Point2D) ctx.boxMin, (Point2D) ctx.boxMax) && !UtilityEx.DoOverlapOrTouch(ConvexHull, ctx.surface.ConvexHull))
			{
				return new ICurve[0];
			}

			ctx.surface.ControlBoundingBox(out ctx.boxMin, out ctx.boxMax);

			Dictionary<FaceLocation, List<Point3D>> hits;
			// FindCandidateFaces maps each face location to its sample points. ToArray fixes their
			// order, and that index (faceNo) addresses every ctx array below.
			FindCandidateFaces(ctx.surface, null, -1, ctx.faceSurfaces, ctx.offset, out hits, true);
			ctx.faceHits = hits.ToArray();

			int count = ctx.faceHits.Length;
			if (count == 0)
			{
				return new ICurve[0];
			}

			// These are parallel arrays with one slot per candidate face. pending stays true when
			// no exact planar intersection has settled the face.
			ctx.edges = new List<ICurve>[count];
			ctx.firstTrims = new List<ICurve>[count];
			ctx.secondTrims = new List<ICurve>[count];
			ctx.pending = new bool[count];

			for (int faceNo = 0; faceNo < ctx.faceHits.Length; faceNo++)
			{
				KeyValuePair<FaceLocation, List<Point3D>> hit = ctx.faceHits[faceNo];
				List<Point3D> points = hit.Value;
				FaceLocation location = hit.Key;
				// The face surface is looked up by shell index, face index and surface index.
				Surface faceSurface = ctx.faceSurfaces[location.shellIndex][location.faceIndex][location.surfaceIndex];

				Point3D faceMin, faceMax;
				faceSurface.ControlBoundingBox(out faceMin, out faceMax);

				ctx.edges[faceNo] = new List<ICurve>();
				ctx.firstTrims[faceNo] = new List<ICurve>();
				ctx.secondTrims[faceNo] = new List<ICurve>();
				ctx.pending[faceNo] = true;

				if (!skipExactIntersection)
				{
					ICurve[] faceTrims = new ICurve[0];
					ICurve[] cutterTrims = new ICurve[0];

					Surface cutter;
					// For a plane cutter, a new planar surface bounded by this face's box is built
					// per face, instead of using the one spanning the whole solid.
					if (surface == null && plane != null)
					{
						cutter = Surface.FromPlane(plane, faceMin, faceMax);
					}
					else
					{
						cutter = ctx.surface;
					}

					Point3D cutterMin, cutterMax;
					cutter.ControlBoundingBox(out cutterMin, out cutterMax);

					Point3D overlapMin, overlapMax;
					Utility.IntersectionBox(faceMin, faceMax, cutterMin, cutterMax, out overlapMin, out overlapMax);
					// The tolerance is 1e-6 of the diagonal of the face-cutter overlap box. For
					// example, an overlap of 3x4x0 has diagonal 5, giving a tolerance of 5e-6.
					double tol = new Size3D(overlapMin, overlapMax).Diagonal * 1e-06;

					// IntersectPlanar's result becomes pending. When the face itself is planar,
					// the argument order and outputs are swapped, so faceTrims always belong to
					// the face and cutterTrims to the cutter. If neither surface is planar,
					// pending stays true.
					if (cutter is PlanarSurface)
					{
						ctx.pending[faceNo] = Surface.IntersectPlanar(faceSurface, cutter, plane, false, tol, out faceTrims, out cutterTrims);
					}
					else if (faceSurface is PlanarSurface)
					{
						ctx.pending[faceNo] = Surface.IntersectPlanar(cutter, faceSurface, ((PlanarSurface) faceSurface).Plane, true, tol, out cutterTrims, out faceTrims);
					}

					PlanarSurface facePlanar = null;
					PlanarSurface cutterPlanar = null;
					bool faceTabulated = false;
					bool cutterTabulated = false;
					Transformation faceTransform = null;
					Transformation cutterTransform = null;

					// If the face is still pending, a tabulated surface that has a planar
					// equivalent is intersected through that plane; the returned transform relates
					// the two.
					if (ctx.pending[faceNo])
					{
						faceTabulated = faceSurface is TabulatedSurface && faceSurface.TryGetPlanarEquivalent(out facePlanar, out faceTransform);
						cutterTabulated = ctx.surface is TabulatedSurface && ctx.surface.TryGetPlanarEquivalent(out cutterPlanar, out cutterTransform);

						if (faceTabulated && cutterTabulated)
						{
							ctx.pending[faceNo] = Surface.IntersectPlanar(cutterPlanar, facePlanar, facePlanar.Plane, true, tol, out cutterTrims, out faceTrims);
						}
						else if (faceTabulated)
						{
							ctx.pending[faceNo] = Surface.IntersectPlanar(ctx.surface, facePlanar, facePlanar.Plane, true, tol, out cutterTrims, out faceTrims);
						}
						else if (cutterTabulated)
						{
							ctx.pending[faceNo] = Surface.IntersectPlanar(faceSurface, cutterPlanar, cutterPlanar.Plane, false, tol, out faceTrims, out cutterTrims);
						}
					}

					// The transforms are inverted so the trims can be mapped from the planar
					// equivalent back to the tabulated surface. A face with exact trims skips the
					// point-based path below, through continue.
					if (faceTrims.Length != 0)
					{
						if (faceTransform != null)
						{
							faceTransform.Invert();
						}

						if (cutterTransform != null)
						{
							cutterTransform.Invert();
						}

						for (int t = 0; t < faceTrims.Length; t++)
						{
							TrimCurve faceTrim = (TrimCurve) faceTrims[t];
							TrimCurve cutterTrim = (TrimCurve) cutterTrims[t];
							// The 3D edge is a clone of the face trim's Edge, and it is the copy
							// added to ctx.edges.
							ICurve edge = (ICurve) ((Entity) faceTrim.Edge).Clone();

							if (faceTrim != null && cutterTrim != null)
							{
								if (faceTransform != null)
								{
									faceTrim.TransformBy(faceTransform);
								}

								// A trim refers to the surface underlying the face surface when
								// GetOriginalSurface returns a Surface, and to the face surface
								// otherwise.
								if (faceSurface.GetOriginalSurface() is Surface)
								{
									faceTrim.originalSurface = (Surface) faceSurface.GetOriginalSurface();
								}
								else
								{
									faceTrim.originalSurface = faceSurface;
								}

								if (cutterTransform != null)
								{
									cutterTrim.TransformBy(cutterTransform);
								}

								if (ctx.surface.GetOriginalSurface() is Surface)
								{
									cutterTrim.originalSurface = (Surface) ctx.surface.GetOriginalSurface();
								}
								else
								{
									cutterTrim.originalSurface = ctx.surface;
								}

								faceTrim.FaceInfo = location;

								Point3D edgeStart = edge.StartPoint;
								Point3D edgeEnd = edge.EndPoint;
								Point3D faceStart = faceTrim.StartPoint;
								Point3D faceEnd = faceTrim.EndPoint;
								Point3D cutterStart = cutterTrim.StartPoint;
								Point3D cutterEnd = cutterTrim.EndPoint;

								// Both trims get identical markers: the 3D edge endpoint, the face
								// parameters from the face trim's endpoints, and the cutter
								// parameters from the cutter trim's. SplitTrimCurves reuses these
								// (u,v) and (s,t) pairs instead of inverting points.
								faceTrim.startIp = new InitialPoint(edgeStart.X, edgeStart.Y, edgeStart.Z, faceStart.X, faceStart.Y, cutterStart.X, cutterStart.Y);
								faceTrim.endIp = new InitialPoint(edgeEnd.X, edgeEnd.Y, edgeEnd.Z, faceEnd.X, faceEnd.Y, cutterEnd.X, cutterEnd.Y);
								cutterTrim.startIp = new InitialPoint(edgeStart.X, edgeStart.Y, edgeStart.Z, faceStart.X, faceStart.Y, cutterStart.X, cutterStart.Y);
								cutterTrim.endIp = new InitialPoint(edgeEnd.X, edgeEnd.Y, edgeEnd.Z, faceEnd.X, faceEnd.Y, cutterEnd.X, cutterEnd.Y);

								RegisterIntersection(faceSurface, location.faceIndex, -1, faceTrim, cutterTrim);

								ctx.edges[faceNo].Add(edge);
								ctx.firstTrims[faceNo].Add(faceTrim);
								ctx.secondTrims[faceNo].Add(cutterTrim);
							}
						}

						continue;
					}
				}

				// Point-based path: the sample points for this face are filtered against both
				// surfaces, then ordered.
				if (ctx.pending[faceNo])
				{
					Point3D overlapMin, overlapMax;
					Utility.IntersectionBox(faceMin, faceMax, ctx.boxMin, ctx.boxMax, out overlapMin, out overlapMax);
					double size = new Size3D(overlapMin, overlapMax).Diagonal;

					// Shell 0 holds the outer faces; shell k holds Inners[k-1].
					Face face = location.shellIndex == 0 ? _faces[location.faceIndex] : Inners[location.shellIndex - 1][location.faceIndex];

					Plane facePlane = null;
					// The planarity test, with tolerance size*1e-9, runs once per face.
					// planeAlreadySet is set even when the face is not planar, so later calls skip
					// the test and read a null plane.
					if (face.planeAlreadySet)
					{
						facePlane = face.plane;
					}
					else
					{
						if (faceSurface.IsPlanar(size * 1e-09, out facePlane))
						{
							face.plane = facePlane;
						}

						face.planeAlreadySet = true;
					}

					Surface.FilterIntersectionPoints(faceSurface, ctx.surface, facePlane, _rebuildTol, points, size);

					if (points.Count > 0)
					{
						List<Point3D> ordered = new List<Point3D>();
						// The ordered points replace this face's entry in ctx.faceHits for the
						// parallel stage. If filtering left no points, the entry keeps its list
						// unchanged.
						OrderIntersectionPoints(points, faceSurface, ctx.surface, size, ctx.offset, hits, false, ref ordered, location.faceIndex);
						ctx.faceHits[faceNo] = new KeyValuePair<FaceLocation, List<Point3D>>(hit.Key, ordered);
					}
				}
			}

			// RegenMode is set to RegenAndCompile for the parallel stage and restored afterwards.
			regenType savedRegenMode = RegenMode;
			RegenMode = regenType.RegenAndCompile;

			// GetCpuCount divides the count faces into per-thread ranges (itemsPerThread plus
			// remainder). ctx.ProcessRange runs once per thread index, with one counter slot for
			// each.
			int threadCount = UtilityEx.GetCpuCount(count, out ctx.itemsPerThread, out ctx.remainder);
			ctx.threadCounters = new int[threadCount];
			Parallel.For(0, threadCount, new Action<int, ParallelLoopState>(ctx.ProcessRange));

			RegenMode = savedRegenMode;

			List<ICurve> curves = new List<ICurve>();
			List<ICurve> faceCurves = new List<ICurve>();
			List<ICurve> cutterCurves = new List<ICurve>();

			// Each edge and its trims' Edge curves are shifted back by the offset. Trims are read
			// at the same index n as the edge, so the edge and trim lists of a face must stay the
			// same length.
			for (int l = 0; l < ctx.edges.Length; l++)
			{
				if (ctx.edges[l] != null)
				{
					for (int n = 0; n < ctx.edges[l].Count; n++)
					{
						Transformation back = new Translation(ctx.offset);
						((Entity) ctx.edges[l][n]).TransformBy(back);
						curves.Add(ctx.edges[l][n]);

						if (ctx.firstTrims[l] != null && ctx.firstTrims[l].Count > 0)
						{
							TrimCurve faceTrim = (TrimCurve) ctx.firstTrims[l][n];
							((Entity) faceTrim.Edge).TransformBy(back);
							faceCurves.Add(faceTrim);

							TrimCurve cutterTrim = (TrimCurve) ctx.secondTrims[l][n];
							((Entity) cutterTrim.Edge).TransformBy(back);
							cutterCurves.Add(cutterTrim);
						}
					}
				}
			}

			if (curves.Count > 0)
			{
				// SplitOverlappingCurves may rewrite all three lists. Trims are returned only if
				// the face and cutter lists still have equal counts afterwards.
				SplitOverlappingCurves(ref curves, ref faceCurves, ref cutterCurves, _rebuildTol);

				if (faceCurves.Count == cutterCurves.Count)
				{
					firstTrims = faceCurves.ToArray();
					secondTrims = cutterCurves.ToArray();
				}

				// Connected curves are joined using a tolerance of one tenth of _rebuildTol.
				return UtilityEx.GetConnectedCurves(curves, _rebuildTol / 10d);
			}

			return new ICurve[0];
		}
	}
}
