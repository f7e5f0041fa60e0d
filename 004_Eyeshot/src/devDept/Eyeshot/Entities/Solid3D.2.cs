/*
 * Computes union, intersection and difference of two solids bounded by faces. It intersects their
 * faces, splits the edges that the intersection curves touch, rebuilds the faces on both sides,
 * and assembles the result from one shared list of vertices, edges and faces. ExecuteBoolean first
 * marks coplanar face pairs with MarkCoplanarFaces, then pairs the trim curves of both solids,
 * then calls SplitEdgeAtPoint to register split points, and finally classifies and retrims faces.
 * The coplanar lists and the Visited and hasEdgesToSplit flags on faces, and SplitStatus on edges,
 * are written onto the input solids and read later in the same call. Several failure paths return
 * null instead of an array.
 */
using devDept.Geometry;
using devDept.Graphics;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace devDept.Eyeshot.Entities
{
	public partial class Solid3D : Entity, IFace, ISolidBody, IFaceSelectable
	{
		#region Boolean operations

		/// <summary>
		/// The two solids are combined by index-paired trim curves: entry k of curvesFirst and
		/// entry k of curvesSecond come from the same intersection. The returned array may be
		/// empty, hold one solid or hold several solids, and null signals a failed step.
		/// </summary>
		internal static Solid3D[] ExecuteBoolean(Solid3D first, Solid3D second, booleanOperationType operation, bool flag)
		{
			#region oriented faces only
			// For union these flags reverse only the first solid's kept trim curves, for
			// intersection only the second's, and for difference both. The first solid's rebuilt
			// faces are flipped (see reverse below) only when neither flag is set, which happens
			// only in the default case.
			bool reverseFirst, reverseSecond;
			switch (operation)
			{
				case booleanOperationType.Union:
					reverseFirst = true;
					reverseSecond = false;
					break;

				case booleanOperationType.Intersection:
					reverseFirst = false;
					reverseSecond = true;
					break;

				case booleanOperationType.Difference:
					reverseFirst = true;
					reverseSecond = true;
					break;

				default:
					reverseFirst = false;
					reverseSecond = false;
					break;
			}
			#endregion
			// Coplanar marks are written even when the coplanar path declines, and the general
			// path below relies on them.
			if (MarkCoplanarFaces(first, second) > 0 && imk(first, second, operation, out Solid3D[] coplanarResult))
			{
				return coplanarResult;
			}
			#region intersection between faces
			// Produces the trim curves of the face/face intersections for each solid, paired by
			// index.
			imk(first, second, out ICurve[] allCurves, out ICurve[] curvesFirst, out ICurve[] curvesSecond, false, flag);
			// The tighter rebuild tolerance of the two solids is used. The point tolerance is 1e-5
			// of the larger bounding diagonal, so a diagonal of 100 gives 0.001.
			double rebuildTol = Math.Min(first.RebuildTolerance, second.RebuildTolerance);
			double pointTol = Math.Max(first.GetBoundingSize().Diagonal, second.GetBoundingSize().Diagonal) * 1e-5;
			var edgesFirst = first.Edges.ToList();
			var edgesSecond = second.Edges.ToList();
			var vertices = new List<Point3D>();
			var newEdges = new List<Edge>();
			var newFaces = new List<Face>();
			// These maps go from an original index in one solid to an index in the shared result
			// lists.
			var vertexMapFirst = new Dictionary<int, int>();
			var vertexMapSecond = new Dictionary<int, int>();
			var edgeMapFirst = new Dictionary<int, int>();
			var edgeMapSecond = new Dictionary<int, int>();
			// Each split map goes from an edge index to indices in vertices. After edge splitting
			// below, the same lists hold the indices of the edge pieces in edgesFirst and
			// edgesSecond instead.
			var splitEdgesFirst = new Dictionary<int, List<int>>();
			var splitEdgesSecond = new Dictionary<int, List<int>>();
			var trimCurvesFirst = new Dictionary<int, List<ICurve>>();
			var trimCurvesSecond = new Dictionary<int, List<ICurve>>();
			// anyOpposite stays null until the first curve pair is processed. Once it becomes
			// false it stays false, so it ends true only if every processed pair was an opposite
			// coplanar contact on either side.
			bool? anyOpposite = null;
			for (int k = 0; k < curvesFirst.Length; k++)
			{
				var tc1 = (TrimCurve)curvesFirst[k];
				var tc2 = (TrimCurve)curvesSecond[k];
				Surface srf0 = first.Faces[tc1.FaceInfo.ioa].Parametric[tc1.FaceInfo.iob];
				Surface srf1 = second.Faces[tc2.FaceInfo.ioa].Parametric[tc2.FaceInfo.iob];
				var context0 = default(Surface.TrimContext);
				context0.irw = srf0;
				Surface.iqd(context0.irw, out context0.iry, out context0.irz, out context0.irx);
				srf0 = context0.irx;
				var context1 = default(Surface.TrimContext);
				context1.irw = srf1;
				Surface.iqd(context1.irw, out context1.iry, out context1.irz, out context1.irx);
				srf1 = context1.irx;
				srf0.ControlBoundingBox(out var min0, out var max0);
				srf1.ControlBoundingBox(out var min1, out var max1);
				Utility.IntersectionBox(min0, max0, min1, max1, out var boxMin, out var boxMax);
				// The overlap tolerance scales with the box where the two control boxes overlap.
				// For example, an overlap diagonal of 10 with a rebuild tolerance of 0.01 gives 10
				// × 1e-5 × 0.01 = 1e-6.
				double overlapTol = new Size3D(boxMin, boxMax).Diagonal * 1e-5 * rebuildTol;
				bool keepFirst = true;
				bool keepSecond = true;
				// Each call reports whether the curve overlaps an existing edge of its surface, a
				// discontinuity flag, and an edge index to mark, or -1 when there is none.
				bool onEdge0Overlap = srf0.iqd(tc1, overlapTol, out var discontinuity0, out var splitCns0);
				bool onEdge1Overlap = srf1.iqd(tc2, overlapTol, out var discontinuity1, out var splitCns1);
				// When the curve lies on edges of both solids, the pair adds no trim curve. Its
				// edges are only tagged OnBothEdges, and the intersection branch of face
				// rebuilding reads that tag later.
				if (onEdge0Overlap && onEdge1Overlap)
				{
					if (splitCns0 != -1)
					{
						first.Edges[splitCns0].SplitStatus = SplitEdgeStatus.OnBothEdges;
					}
					if (splitCns1 != -1)
					{
						second.Edges[splitCns1].SplitStatus = SplitEdgeStatus.OnBothEdges;
					}
					continue;
				}
				// On a coplanar contact, the second solid's curve is dropped when it coincides
				// with an edge of the first solid. The discontinuity flag decides this differently
				// for same-facing contacts and for opposite contacts outside union.
				if (tc2.onCoplanar && second.Faces[tc2.FaceInfo.ioa].coplanarFacesIndices != null)
				{
					if (tc2.onCoplanarOpposite == false || tc2.onCoplanarOpposite == true && operation == booleanOperationType.Union)
					{
						if (onEdge0Overlap && !discontinuity0)
						{
							keepSecond = false;
						}
					}
					else if (tc2.onCoplanarOpposite == true && operation != booleanOperationType.Union && onEdge0Overlap &&
						discontinuity0)
					{
						keepSecond = false;
					}
				}
				// This is the mirror rule for the first solid's curve, checked against edge
				// overlap on the second surface.
				if (tc1.onCoplanar && first.Faces[tc1.FaceInfo.ioa].coplanarFacesIndices != null)
				{
					if (tc1.onCoplanarOpposite == false || operation != booleanOperationType.Union)
					{
						if (onEdge1Overlap && !discontinuity1)
						{
							keepFirst = false;
						}
					}
					else if (tc1.onCoplanarOpposite == true && operation == booleanOperationType.Union && onEdge1Overlap &&
						discontinuity1)
					{
						keepFirst = false;
					}
				}
				if (anyOpposite == null || anyOpposite == true)
				{
					anyOpposite = tc1.onCoplanarOpposite || tc2.onCoplanarOpposite;
				}
				// Only curves that survive are reversed, so that their orientation matches the
				// side of each face kept by the operation.
				if (keepFirst && reverseFirst)
				{
					tc1.Reverse();
				}
				if (keepSecond && reverseSecond)
				{
					tc2.Reverse();
				}
				// A curve kept on both sides becomes one shared edge. Both trim curves point to it
				// through EdgeIndex.
				if (keepSecond && keepFirst)
				{
					ICurve edgeCurve = tc1.Edge;
					int startIndex = -1, endIndex = -1;
					var startPoint = edgeCurve.StartPoint;
					var endPoint = edgeCurve.EndPoint;
					var startVertex = new Vertex(startPoint.X, startPoint.Y, startPoint.Z);
					// The first face loop segment whose edge lies near the start point decides the
					// start index. The same point is then registered in the second solid's split
					// maps too.
					foreach (var loop in first.Faces[tc1.FaceInfo.ioa].Loops)
					{
						foreach (var segment in loop.Segments)
						{
							var edge = edgesFirst[segment.CurveIndex];
							first.SplitEdgeAtPoint(edge, startVertex, vertices, splitEdgesFirst, segment.CurveIndex, vertexMapFirst, out startIndex, pointTol);
							if (startIndex != -1)
							{
								break;
							}
						}
						if (startIndex != -1)
						{
							break;
						}
					}
					int otherIndex = -1;
					foreach (var loop in second.Faces[tc2.FaceInfo.ioa].Loops)
					{
						foreach (var segment in loop.Segments)
						{
							var edge = edgesSecond[segment.CurveIndex];
							int result = second.SplitEdgeAtPoint(edge, startVertex, vertices, splitEdgesSecond, segment.CurveIndex, vertexMapSecond, out otherIndex, pointTol);
							if (result != -1)
							{
								break;
							}
						}
						if (otherIndex != -1)
						{
							break;
						}
					}
					// The second solid's index is used only when no edge of the first face took
					// the point.
					if (startIndex == -1)
					{
						startIndex = otherIndex;
					}
					// The end point is resolved the same way as the start point.
					var endVertex = new Vertex(endPoint.X, endPoint.Y, endPoint.Z);
					foreach (var loop in first.Faces[tc1.FaceInfo.ioa].Loops)
					{
						foreach (var segment in loop.Segments)
						{
							var edge = edgesFirst[segment.CurveIndex];
							first.SplitEdgeAtPoint(edge, endVertex, vertices, splitEdgesFirst, segment.CurveIndex, vertexMapFirst, out endIndex, pointTol);
							if (endIndex != -1)
							{
								break;
							}
						}
						if (endIndex != -1)
						{
							break;
						}
					}
					otherIndex = -1;
					foreach (var loop in second.Faces[tc2.FaceInfo.ioa].Loops)
					{
						foreach (var segment in loop.Segments)
						{
							var edge = edgesSecond[segment.CurveIndex];
							int result = second.SplitEdgeAtPoint(edge, endVertex, vertices, splitEdgesSecond, segment.CurveIndex, vertexMapSecond, out otherIndex, pointTol);
							if (result != -1)
							{
								break;
							}
						}
						if (otherIndex != -1)
						{
							break;
						}
					}
					if (endIndex == -1)
					{
						endIndex = otherIndex;
					}
					var newEdge = new Edge(edgeCurve, startIndex, endIndex);
					int edgeCount = newEdges.Count;
					int newEdgeIndex = imk(newEdge, newEdges, pointTol);
					tc1.EdgeIndex = newEdgeIndex;
					tc1.FromBooleanIntersection = true;
					tc2.EdgeIndex = newEdgeIndex;
					tc2.FromBooleanIntersection = true;
					// When imk appended nothing, the curve matched an existing edge. If both or
					// neither curves lie on edges, the operation fails with null; otherwise only
					// the curve that lies on an edge is kept.
					if (edgeCount == newEdges.Count)
					{
						if (onEdge0Overlap == onEdge1Overlap)
						{
							return null;
						}
						else
						{
							keepFirst &= onEdge0Overlap;
							keepSecond &= onEdge1Overlap;
						}
					}
				}
				// Kept trim curves are grouped by the index of the face they trim.
				if (keepFirst)
				{
					int faceIndex = tc1.FaceInfo.ioa;
					if (!trimCurvesFirst.ContainsKey(faceIndex))
					{
						trimCurvesFirst.Add(faceIndex, new List<ICurve>());
					}
					trimCurvesFirst[faceIndex].Add(tc1);
				}
				if (keepSecond)
				{
					int faceIndex = tc2.FaceInfo.ioa;
					if (!trimCurvesSecond.ContainsKey(faceIndex))
					{
						trimCurvesSecond.Add(faceIndex, new List<ICurve>());
					}
					trimCurvesSecond[faceIndex].Add(tc2);
				}
			}
			#endregion
			// A difference whose contacts were all opposite coplanar ones, and which produced no
			// new edge, leaves the first solid unchanged.
			if (newEdges.Count == 0 && operation == booleanOperationType.Difference && anyOpposite != null && (bool)anyOpposite)
			{
				return new Solid3D[] { (Solid3D)first.Clone() };
			}
			#region universal box test
			// With no intersection curves, the solids are either disjoint or one lies inside the
			// other. The overlap test uses stored boxes first, then convex hulls, then computed
			// boxes.
			if (curvesFirst.Length == 0)
			{
				bool overlap;
				if (first.BoxMin != null && second.BoxMin != null)
				{
					overlap = UtilityEx.DoOverlapOrTouch(first.BoxMin, first.BoxMax, second.BoxMin, second.BoxMax);
				}
				else if (first.ConvexHull != null && second.ConvexHull != null)
				{
					overlap = UtilityEx.DoOverlapOrTouch(first.ConvexHull, second.ConvexHull);
				}
				else
				{
					first.GetBoundingBox(out var firstMin, out var firstMax);
					second.GetBoundingBox(out var secondMin, out var secondMax);
					overlap = UtilityEx.DoOverlapOrTouch(firstMin, firstMax, secondMin, secondMax);
				}
				if (overlap)
				{
					// One vertex is enough to test containment here, because surfaces that do not
					// intersect cannot be partly inside each other. For difference, second inside
					// first gives a hollow solid built from both solids.
					if (first.IsPointInside(second.Vertices[0]))
					{
						switch (operation)
						{
							case booleanOperationType.Difference:
								var hollow = imk(new[] { first, second }, rebuildTol, true);
								hollow.CopyAttributes(first);
								return new[] { hollow };

							case booleanOperationType.Intersection:
								return new[] { (Solid3D)second.Clone() };

							case booleanOperationType.Union:
								return new[] { (Solid3D)first.Clone() };
						}
					}
					else if (second.IsPointInside(first.Vertices[0]))
					{
						switch (operation)
						{
							case booleanOperationType.Difference:
								return new Solid3D[] { };

							case booleanOperationType.Intersection:
								return new[] { (Solid3D)first.Clone() };

							case booleanOperationType.Union:
								return new[] { (Solid3D)second.Clone() };
						}
					}
				}
				// This covers solids that are apart, or that overlap in their boxes without
				// containment. For example, union keeps both as separate solids and intersection
				// yields an empty array.
				switch (operation)
				{
					case booleanOperationType.Difference:
						return new[] { (Solid3D)first.Clone() };

					case booleanOperationType.Union:
						return new[] { (Solid3D)first.Clone(), (Solid3D)second.Clone() };

					case booleanOperationType.Intersection:
						return new Solid3D[] { };
				}
			}
			#endregion
			// Each recorded edge is split on a clone at its registered points. The pieces are
			// appended to the edge list, and the map entry now lists the indices of those pieces.
			foreach (int edgeIndex in splitEdgesFirst.Keys)
			{
				Edge edgeCopy = (Edge)edgesFirst[edgeIndex].Clone();
				Edge[] pieces = first.imk(edgeCopy, vertices, splitEdgesFirst[edgeIndex]);
				splitEdgesFirst[edgeIndex].Clear();
				for (int m = 0; m < pieces.Length; m++)
				{
					int newIndex = edgesFirst.Count;
					edgesFirst.Add(pieces[m]);
					splitEdgesFirst[edgeIndex].Add(newIndex);
				}
			}
			foreach (int edgeIndex in splitEdgesSecond.Keys)
			{
				Edge edgeCopy = (Edge)edgesSecond[edgeIndex].Clone();
				Edge[] pieces = second.imk(edgeCopy, vertices, splitEdgesSecond[edgeIndex]);
				splitEdgesSecond[edgeIndex].Clear();
				for (int m = 0; m < pieces.Length; m++)
				{
					int newIndex = edgesSecond.Count;
					edgesSecond.Add(pieces[m]);
					splitEdgesSecond[edgeIndex].Add(newIndex);
				}
			}
			#region assigns, in a logical way, the shells to the host solid faces
			Surface[] trimmedSurfaces;
			try
			{
				// This pre-pass applies only to union. A face of the first solid with no trim
				// curves is marked Visited when a trim curve on its opposite-facing coplanar
				// partner names this face in onCoplanarFaces[0].
				for (int faceIndex = 0; faceIndex < first.Faces.Length; faceIndex++)
				{
					if (trimCurvesFirst.ContainsKey(faceIndex) == false && first.Faces[faceIndex].coplanarFacesIndices != null && operation == booleanOperationType.Union &&
						first.Faces[faceIndex].Visited == false)
					{
						bool keep = true;
						for (int m = 0; m < first.Faces[faceIndex].coplanarFacesOpposite.Count; m++)
						{
							if (first.Faces[faceIndex].coplanarFacesOpposite[m] == true)
							{
								int otherFace = first.Faces[faceIndex].coplanarFacesIndices[m];
								if (trimCurvesSecond.TryGetValue(otherFace, out var otherCurves))
								{
									for (int n = 0; n < otherCurves.Count; n++)
									{
										var tc = (TrimCurve)otherCurves[n];
										if (tc.onCoplanarFaces != null && tc.onCoplanarFaces[0] == faceIndex)
										{
											keep = false;
											first.Faces[faceIndex].Visited = true;
											break;
										}
									}
								}
							}
							if (!keep)
							{
								break;
							}
						}
					}
				}
				for (int faceIndex = 0; faceIndex < first.Faces.Length; faceIndex++)
				{
					var face = first.Faces[faceIndex];
					// A face is rebuilt when it has trim curves, or when its edges were split and
					// the operation is not intersection. imk returns one loop group per output
					// face, with trimmed surfaces in the same order.
					if (trimCurvesFirst.ContainsKey(faceIndex) || (face.hasEdgesToSplit && operation != booleanOperationType.Intersection))
					{
						face.Visited = true;
						#region passes the indices list that reference to the shells (in alist) that are contained in the face
						// True only when neither reverse flag is set, which happens only in the
						// default operation case.
						var reverse = !(reverseFirst | reverseSecond);
						var loops = first.imk(faceIndex, 0, edgesFirst, newEdges, splitEdgesFirst, edgeMapFirst,
							vertexMapFirst, vertices, newFaces, trimCurvesFirst, out trimmedSurfaces, reverse);
						#endregion
						if (loops == null)
						{
							return null;
						}
						else
						{
							#region add new face to array for each loop
							for (int m = 0; m < loops.Length; m++)
							{
								var faceLoops = loops[m];
								var plane = face.plane != null ? (Plane)face.plane.Clone() : null;
								if (reverse)
								{
									foreach (var loop in faceLoops)
									{
										loop.Sense = !loop.Sense;
									}
									trimmedSurfaces[m].ReverseU();
									if (plane != null)
									{
										plane.Flip();
									}
								}
								// Each loop group becomes a new face on a clone of the analytic
								// surface. Sense, loop senses, parametric U and plane are all
								// flipped together, so they stay consistent.
								var newFace = new Face((AnalyticSurf)face.Surface.Clone(), faceLoops, reverse ? !face.Sense : face.Sense)
								{
									Parametric = new[] { trimmedSurfaces[m] },
									planeAlreadySet = face.planeAlreadySet,
									plane = plane
								};
								newFaces.Add(newFace);
							}
							#endregion
						}
					}
					// For intersection, an untouched coplanar face whose edges all lie on both
					// solids is kept when a same-facing coplanar face of the second solid has the
					// same loop and outer-segment counts. That face must also share a curve with
					// this face's first edge within rebuildTol.
					if (trimCurvesFirst.ContainsKey(faceIndex) == false && !first.Faces[faceIndex].Visited && operation == booleanOperationType.Intersection &&
						first.Faces[faceIndex].coplanarFacesIndices != null)
					{
						bool allOnBoth = true;
						for (int m = 0; m < face.Loops.Length; m++)
						{
							var loop = face.Loops[m];
							for (int n = 0; n < loop.Segments.Length; n++)
							{
								if (first.Edges[loop.Segments[n].CurveIndex].SplitStatus != SplitEdgeStatus.OnBothEdges)
								{
									allOnBoth = false;
									break;
								}
							}
							if (!allOnBoth)
							{
								break;
							}
						}
						if (allOnBoth)
						{
							var firstEdge = first.Edges[face.Loops[0].Segments[0].CurveIndex];
							var coplanarIndices = face.coplanarFacesIndices.ToArray();
							bool matched = false;
							for (int m = 0; m < coplanarIndices.Length; m++)
							{
								if (face.coplanarFacesOpposite[m] == false)
								{
									var otherFace = second.Faces[coplanarIndices[m]];
									if (otherFace.Loops.Length == face.Loops.Length && otherFace.Loops[0].Segments.Length == face.Loops[0].Segments.Length)
									{
										for (int n = 0; n < otherFace.Loops[0].Segments.Length; n++)
										{
											var otherEdge = second.Edges[otherFace.Loops[0].Segments[n].CurveIndex];
											var sameSense = false;
											matched = UtilityEx.lzf(firstEdge.Curve, otherEdge.Curve, rebuildTol, ref sameSense) != -1;
											if (matched)
											{
												break;
											}
										}
										if (matched)
										{
											break;
										}
									}
								}
							}
							if (matched && first.imk(faceIndex, newFaces,
								trimCurvesFirst, true, vertices,
								vertexMapFirst, newEdges, edgeMapFirst, false) == false)
							{
								return null;
							}
						}
					}
				}
				// A face of the second solid is a candidate when it has trim curves, when it has
				// coplanar partners, or, for union only, when its edges were split.
				for (int faceIndex = 0; faceIndex < second.Faces.Length; faceIndex++)
				{
					var face = second.Faces[faceIndex];
					if (trimCurvesSecond.ContainsKey(faceIndex) || face.coplanarFacesIndices != null || (face.hasEdgesToSplit && operation == booleanOperationType.Union))
					{
						var keep = true;
						// A face with no trim curves of its own is dropped if a trim curve of its
						// opposite coplanar partner in the first solid names it in
						// onCoplanarFaces[1]. Otherwise it is classified by its first loop vertex,
						// whose index is picked according to the segment sense.
						if (trimCurvesSecond.ContainsKey(faceIndex) == false && face.coplanarFacesOpposite != null)
						{
							for (int m = 0; m < face.coplanarFacesOpposite.Count; m++)
							{
								if (face.coplanarFacesOpposite[m] == true)
								{
									int otherFace = face.coplanarFacesIndices[m];
									if (trimCurvesFirst.TryGetValue(otherFace, out var otherCurves))
									{
										for (int n = 0; n < otherCurves.Count; n++)
										{
											var tc = (TrimCurve)otherCurves[n];
											if (tc.onCoplanarFaces != null && tc.onCoplanarFaces[1] == faceIndex)
											{
												keep = false;
												face.Visited = true;
												break;
											}
										}
									}
								}
								if (!keep)
								{
									break;
								}
							}
							if (!keep)
							{
								continue;
							}
							bool onCoplanar = false;
							var firstSegment = face.Loops[0].Segments[0];
							int pointIndex = firstSegment.Sense ? second.Edges[firstSegment.CurveIndex].StartPointIndex : second.Edges[firstSegment.CurveIndex].EndPointIndex;
							for (int m = 0; m < face.coplanarFacesIndices.Count; m++)
							{
								if (first.Faces[face.coplanarFacesIndices[m]].Parametric[0].iqf(second.Vertices[pointIndex], pointTol))
								{
									onCoplanar = true;
									break;
								}
							}
							// A face lying on a coplanar face of the first solid is kept only for
							// union.
							if (onCoplanar && operation != booleanOperationType.Union)
							{
								continue;
							}
							// A face inside the first solid is kept unless the operation is union,
							// and a face outside is kept only for union. For example, in
							// difference an inside face is kept and reversed to form the wall of
							// the cavity.
							bool insideFirst = first.IsPointInside(second.Vertices[pointIndex]) && !onCoplanar;
							if (insideFirst ? operation == booleanOperationType.Union : operation != booleanOperationType.Union)
							{
								continue;
							}
						}
						face.Visited = true;
						#region passes the indices list that reference to the shells (in blist) that are contained in the face
						// Only difference flips the second solid's faces, so that their normals
						// point into the removed volume.
						var reverse = operation == booleanOperationType.Difference;
						var loops = second.imk(faceIndex, 0, edgesSecond, newEdges, splitEdgesSecond, edgeMapSecond, vertexMapSecond, vertices, newFaces, trimCurvesSecond, out trimmedSurfaces, reverse);
						#endregion
						if (loops == null)
						{
							return null;
						}
						else
						{
							#region add new face to array for each loop
							for (int m = 0; m < loops.Length; m++)
							{
								var faceLoops = loops[m];
								var plane = face.plane != null ? (Plane)face.plane.Clone() : null;
								if (reverse)
								{
									foreach (var loop in faceLoops)
									{
										loop.Sense = !loop.Sense;
									}
									trimmedSurfaces[m].ReverseU();
									if (plane != null)
									{
										plane.Flip();
									}
								}
								var newFace = new Face((AnalyticSurf)face.Surface.Clone(), faceLoops, reverse ? !face.Sense : face.Sense)
								{
									Parametric = new[] { trimmedSurfaces[m] },
									planeAlreadySet = face.planeAlreadySet,
									plane = plane,
								};
								newFaces.Add(newFace);
							}
							#endregion
						}
					}
				}
			}
			catch (EyeshotException)
			{
				// Any EyeshotException raised during face rebuilding aborts the whole operation
				// with null.
				return null;
			}
			#endregion
			#region creates a solid from vertices, edges and faces lists
			// A solid is assembled only when vertices, edges and faces were all produced;
			// otherwise the result is an empty array.
			if (vertices.Count > 0 && newEdges.Count > 0 && newFaces.Count > 0)
			{
				var vertexArray = vertices.ToArray();
				var edgeArray = newEdges.ToArray();
				var faceArray = newFaces.ToArray();
				imk(vertexArray, edgeArray, faceArray, new Face[][] { }, true);
				var solid = new Solid3D(vertexArray, edgeArray, faceArray, null, false, rebuildTol);
				solid.CopyAttributes(first);
				// A null result from imk falls back to the single assembled solid.
				var solids = imk(solid);
				if (solids == null)
				{
					solids = new[] { solid };
				}
				return solids;
			}
			else
			{
				return new Solid3D[] { };
			}
			#endregion
		}

		/// <summary>
		/// For every face pair that ipk reports, each face records the partner index and the
		/// orientation flag in two parallel lists, which are created on first use and appended
		/// after that. Only the faces of b are marked Visited. The count of pairs is returned, and
		/// repeated calls keep appending.
		/// </summary>
		private static int MarkCoplanarFaces(Solid3D a, Solid3D b)
		{
			int count = 0;
			for (int i = 0; i < a.Faces.Length; i++)
			{
				for (int j = 0; j < b.Faces.Length; j++)
				{
					if (a.Faces[i].ipk(b.Faces[j], out bool isOpposite))
					{
						if (a.Faces[i].coplanarFacesIndices == null)
						{
							a.Faces[i].coplanarFacesIndices = new List<int>() { j };
							a.Faces[i].coplanarFacesOpposite = new List<bool>() { isOpposite };
						}
						else
						{
							a.Faces[i].coplanarFacesIndices.Add(j);
							a.Faces[i].coplanarFacesOpposite.Add(isOpposite);
						}
						if (b.Faces[j].coplanarFacesIndices == null)
						{
							b.Faces[j].coplanarFacesIndices = new List<int>() { i };
							b.Faces[j].coplanarFacesOpposite = new List<bool>() { isOpposite };
						}
						else
						{
							b.Faces[j].coplanarFacesIndices.Add(i);
							b.Faces[j].coplanarFacesOpposite.Add(isOpposite);
						}
						b.Faces[j].Visited = true;
						count++;
					}
				}
			}

			return count;
		}

		/// <summary>
		/// Computes the plane from surface only when none was given, and the caller sees it through
		/// ref. For every face whose own plane meets that plane along a line, the method records
		/// partner index -1 with the orientation flag.
		/// </summary>
		private void MarkPlaneCoplanarFaces(Surface surface, ref Plane plane)
		{
			int i;
			if (surface != null && plane == null)
			{
				surface.IsPlanar(1e-6, out plane);
			}
			if (plane != null)
			{
				for (i = 0; i < Faces.Length; i++)
				{
					Plane facePlane;
					// A face plane is computed once and cached. planeAlreadySet is set even for
					// faces that are not planar, so those faces are not tested again.
					if (_faces[i].planeAlreadySet)
					{
						facePlane = _faces[i].plane;
					}
					else
					{
						if (Faces[i].Parametric[0].IsPlanar(1e-9, out facePlane))
						{
							Faces[i].plane = facePlane;
						}
						_faces[i].planeAlreadySet = true;
					}
					if (facePlane != null && Plane.Intersection(plane, facePlane, out var segment) == planeIntersectionType.Line)
					{
						var opposite = Vector3D.AreOpposite(plane.AxisZ, facePlane.AxisZ);
						if (Faces[i].coplanarFacesIndices == null)
						{
							Faces[i].coplanarFacesIndices = new List<int>()
									{
										-1
									};
							Faces[i].coplanarFacesOpposite = new List<bool>() { opposite };
						}
						else
						{
							Faces[i].coplanarFacesIndices.Add(-1);
							Faces[i].coplanarFacesOpposite.Add(opposite);
						}
					}
				}
			}
		}

		/// <summary>
		/// The size comes from GetBoundingBox, so Rebuild runs here and again inside that call.
		/// </summary>
		private Size3D GetBoundingSize()
		{
			Rebuild(0, true);
			GetBoundingBox(out var min, out var max);
			return new Size3D(min, max);
		}

		/// <summary>
		/// The box encloses the control bounding box of every parametric surface of every face,
		/// after Rebuild has made those surfaces current.
		/// </summary>
		private void GetBoundingBox(out Point3D min, out Point3D max)
		{
			Rebuild(0, true);
			var points = new List<Point3D>();

			foreach (var face in Faces)
			{
				foreach (var surface in face.Parametric)
				{
					surface.ControlBoundingBox(out var surfaceMin, out var surfaceMax);
					points.Add(surfaceMin);
					points.Add(surfaceMax);
				}
			}

			Utility.ComputeBoundingBox(points.ToArray(), out min, out max);
		}

		/// <summary>
		/// Looks up an existing point near vertex, within the caller's tolerance, in the shared
		/// list. It then projects the vertex onto the edge, with a tolerance of curve length ×
		/// RebuildTolerance / 10; for example, length 50 and tolerance 0.01 give 0.05. An interior
		/// hit still returns -1 but sets pointIndex, so callers must read the out value as well as
		/// the result.
		/// </summary>
		private int SplitEdgeAtPoint(Edge edge, Vertex vertex, List<Point3D> points, Dictionary<int, List<int>> splitPoints, int edgeIndex, Dictionary<int, int> vertexMap, out int pointIndex, double tolerance)
		{
			var finder = new EdgePointFinder { ioj = vertex, iok = tolerance };
			pointIndex = points.FindIndex(finder.iol);
			finder.iok = edge.Curve.Length() * RebuildTolerance / 10;
			edge.Curve.ClosestPointTo(finder.ioj, out double t);
			// A point farther than that tolerance from the curve is ignored. pointIndex may still
			// hold a match from the shared list.
			if (Point3D.Distance(finder.ioj, edge.Curve.PointAt(t)) > finder.iok)
			{
				return -1;
			}
			var domain = edge.Curve.Domain;
			// An interior hit lies inside the domain and is not equal to either end, measured
			// relative to the domain length.
			if (domain.Includes(t, true) && !Utility.AreEqual(t, domain.Low, domain.Length) && !Utility.AreEqual(t, domain.High, domain.Length))
			{
				if (pointIndex == -1)
				{
					pointIndex = points.Count;
					points.Add(finder.ioj);
				}
				// The edge is flagged for trimming, and every parent face (one or two) is flagged
				// so that face rebuilding picks it up.
				edge.SplitStatus = SplitEdgeStatus.NeedToTrim;
				_faces[edge.Parents[0]].hasEdgesToSplit = true;
				if (edge.Parents.Length > 1)
				{
					_faces[edge.Parents[1]].hasEdgesToSplit = true;
				}
				// The same point is recorded only once per edge.
				if (splitPoints.TryGetValue(edgeIndex, out var indices))
				{
					if (!indices.Contains(pointIndex))
					{
						indices.Add(pointIndex);
					}
				}
				else
				{
					splitPoints.Add(edgeIndex, new List<int>() { pointIndex });
				}
			}
			else if (pointIndex == -1 && Utility.AreEqual(t, domain.Low, domain.Length))
			{
				((Vertex)Vertices[edge.StartPointIndex]).Visited = true;
				if (pointIndex == -1)
				{
					pointIndex = points.Count;
					var startCopy = (Vertex)((Point2D)Vertices[edge.StartPointIndex]).Clone();
					startCopy.Parents = null;
					points.Add(startCopy);
				}
				if (!vertexMap.ContainsKey(edge.StartPointIndex))
				{
					vertexMap.Add(edge.StartPointIndex, pointIndex);
				}
				return edge.StartPointIndex;
			}
			else if (pointIndex == -1 && Utility.AreEqual(t, domain.High, domain.Length))
			{
				((Vertex)Vertices[edge.EndPointIndex]).Visited = true;
				if (pointIndex == -1)
				{
					pointIndex = points.Count;
					var endCopy = (Vertex)((Point2D)Vertices[edge.EndPointIndex]).Clone();
					endCopy.Parents = null;
					points.Add(endCopy);
				}
				if (!vertexMap.ContainsKey(edge.EndPointIndex))
				{
					vertexMap.Add(edge.EndPointIndex, pointIndex);
				}
				return edge.EndPointIndex;
			}
			return -1;
		}
		#endregion
	}
}
