/*
 * Builds boundary-representation solids from curves and surfaces: a revolved band for each profile
 * curve, a ruled solid between two trimmed surfaces, a loft through a list of sections, and a
 * twisted extrusion. BuildRevolvedBoundary appends vertices, edges and at most one face for a
 * single profile curve to lists the caller shares across calls. Its indices come from the current
 * list counts, so the curves must be processed in profile order with index running from 0 to count
 * - 1. Ruled splits the trimming contours at surface seams, passes the curve sets to
 * BuildLoftTopology, and then adds the two surfaces as caps. Loft and ExtrudeWithTwist check their
 * input, build surfaces through Surface, work out the end-cap planes and flip flag, and pass
 * everything to imk.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;
using System.Linq;

namespace devDept.Eyeshot.Entities {
    /// <summary>
    /// Represents 3D solids based on boundary representation (B-Rep).
    /// </summary>
    public partial class Solid3D : Entity, IFace, ISolidBody, IFaceSelectable {

        /// <summary>
        /// Adds the topology swept by revolving one profile curve by revolveAngle about the axis
        /// through center, and stores the curve edge and its rotated edge in startEdges[index] and
        /// endEdges[index]. Vertex and edge indices are computed in advance on the assumption that
        /// the next call, for the next curve, will append its own start vertex, rotated start
        /// vertex and start arc right after this call's entries. firstVertex and firstEdge stand in
        /// for those entries when the last curve of a closed profile wraps back to the start.
        /// </summary>
        private static void BuildRevolvedBoundary(ICurve curve, bool closedProfile, int index, int count, double revolveAngle, Vector3D axis, Point3D center, int firstVertex, int firstEdge,
            ref List<Point3D> vertices, ref List<Edge> edges,
            ref List<Face> faces, ref OrientedEdge[] startEdges, ref OrientedEdge[] endEdges) {

            // True only when the angle is a whole number of turns, within 1e-6. The rotated copy
            // then coincides with the original, so no rotated vertices or rotated curve edge are
            // added. For example, 2π leaves a remainder of 0 and gives true, while π gives false.
            // Math.Abs covers the negative remainder that % returns for negative angles.
            bool coplanar = Math.Abs(revolveAngle % (2 * Math.PI)) < 1.0e-6;
            Vector3D aTan;

            // A start point within 1e-6 of the axis stays in place when revolved, so it gets no
            // start arc and no rotated vertex.
            Point3D centerProjA = curve.StartPoint.ProjectTo(new Segment3D(center, center + axis));
            bool aStartOnAxis = centerProjA.DistanceTo(curve.StartPoint) < 1.0e-6;

            Point3D centerProjB = curve.EndPoint.ProjectTo(new Segment3D(center, center + axis));
            bool aEndOnAxis = centerProjB.DistanceTo(curve.EndPoint) < 1.0e-6;

            bool sameP = false;

            // Only the last curve closes the ring of shared indices, either with its own end
            // vertex or by wrapping to firstVertex.
            bool IsClosing = index == count - 1;

            // nurbA and zeroTol come from icu. Below, nurbA is the first in-plane direction of the
            // arc planes and of the planar face, normA = axis × nurbA is the second, and zeroTol
            // scales the planarity test.
            var nurbA = curve.GetNurbsForm().icu(new Segment3D(center, center + axis), out var zeroTol);
            var normA = Vector3D.Cross(axis, nurbA);

            bool sameV = false;
            bool opposite = false;

            // For straight lines only. sameV means both ends lie on the axis, so the revolution
            // sweeps no area and the method returns before building a face. sameP means the line
            // is perpendicular to the axis and parallel to nurbA, so it sweeps a flat region.
            // opposite selects the loop layout and the sign of the planar normal.
            if (UtilityEx.IsLine(curve)) {
                aTan = curve.StartTangent;
                sameV = aStartOnAxis && aEndOnAxis;
                sameP = Vector3D.AreOrthogonal(aTan, axis) && Vector3D.AreParallel(aTan, nurbA);
                opposite = sameP ? Vector3D.AreOpposite(nurbA, aTan) : false;
            }

            // -1 marks an index that is not created. The checks below rely on it to skip absent
            // edges.
            int avi = -1, axi = -1, i0 = -1, i1 = -1;

            // These copies are rotated in place below to obtain the positions of the rotated
            // vertices.
            Point3D p0 = (Point3D)curve.StartPoint.Clone(), p1 = (Point3D)curve.EndPoint.Clone();
            avi = vertices.Count;

            // The start vertex is left out only for a full turn of a flat radial line that starts
            // on the axis.
            if (!(aStartOnAxis && sameP && coplanar)) {
                vertices.Add(new Vertex(p0.X, p0.Y, p0.Z));
            }

            i0 = avi;

            // For a partial turn with the start off the axis, a rotated start vertex is added.
            // Otherwise i0 stays equal to avi because the rotated point coincides with the start.
            if (!coplanar && !aStartOnAxis) {
                i0 = vertices.Count;
                p0.TransformBy(new Rotation(revolveAngle, axis, center));
                vertices.Add(new Vertex(p0.X, p0.Y, p0.Z));
            }

            // Points at the vertex the next call will add as its avi. For example, if this call
            // adds vertices 0 and 1 as avi and i0, then i1 = 2, which is the next call's start
            // vertex.
            i1 = i0 + 1;

            // An open profile's last curve adds its own end vertex. A closed profile's last curve
            // reuses the first curve's start vertex.
            if (!closedProfile && IsClosing) {
                i1 = vertices.Count;
                vertices.Add(new Vertex(p1.X, p1.Y, p1.Z));
            }
            else if (IsClosing) {
                i1 = firstVertex;
            }

            // The rotated end vertex equals i1 when nothing rotates away. Otherwise it is i1 + 1,
            // the next call's rotated start. In the example above, axi = 3. On the closing curve
            // of a closed profile it becomes firstVertex + 1.
            axi = coplanar || aEndOnAxis ? i1 : i1 + 1;

            // Only an open profile's last curve, under a partial turn with its end off the axis,
            // adds its own rotated end vertex.
            if (!coplanar && !aEndOnAxis && !closedProfile && IsClosing) {
                axi = vertices.Count;
                p1.TransformBy(new Rotation(revolveAngle, axis, center));
                vertices.Add(new Vertex(p1.X, p1.Y, p1.Z));
            }

            int ai1 = -1, angle = -1, axi0 = -1, axi1 = -1;

            // barA is cloned again for the unrotated edge before barA itself is rotated to form
            // the far edge.
            Entity barA = (Entity)((Entity)curve).Clone();
            // The start arc lies in the plane through the point's projection on the axis, and its
            // radius is the point's distance from the axis. Under a full turn avi equals i0, so
            // the arc runs from a vertex back to itself.
            if (!aStartOnAxis) {
                axi0 = edges.Count;
                Arc arc = new Arc(new Plane(centerProjA, nurbA, normA), centerProjA, centerProjA.DistanceTo(curve.StartPoint),
                    (Point3D)vertices[avi].Clone(), (Point3D)vertices[i0].Clone());

                edges.Add(new Edge(arc, avi, i0));
            }

            // A flat radial line under a full turn gets no edge of its own. Its face is bounded
            // only by the arcs, and ai1 stays -1.
            if (!coplanar || !sameP) {
                ai1 = edges.Count;
                edges.Add(new Edge((ICurve)barA.Clone(), avi, i1));
            }

            // When no rotated copy is made, the end boundary recorded for this index is the same
            // edge as the start.
            angle = ai1;

            // The rotated copy of the curve runs from the rotated start vertex to the rotated end
            // vertex.
            if (!coplanar && !sameV) {
                angle = edges.Count;
                barA.TransformBy(new Rotation(revolveAngle, axis, center));
                edges.Add(new Edge((ICurve)barA.Clone(), i0, axi));
            }

            // The end arc is created here only for an open profile's last curve. A closed
            // profile's last curve reuses firstEdge. A middle curve takes edges.Count, the index
            // the next call will give its start arc, since this curve's end point is the next
            // curve's start point.
            if (!closedProfile && IsClosing && !aEndOnAxis) {
                Arc arc = new Arc(new Plane(centerProjB, nurbA, normA), centerProjB, centerProjB.DistanceTo(curve.EndPoint),
                    (Point3D)vertices[i1].Clone(), (Point3D)vertices[axi].Clone());
                axi1 = edges.Count;
                edges.Add(new Edge(arc, i1, axi));
            }
            else if (closedProfile && IsClosing && !aEndOnAxis) {
                axi1 = firstEdge;
            }
            else if (!IsClosing && !aEndOnAxis) {
                axi1 = edges.Count;
            }

            List<OrientedEdge> far;
            List<OrientedEdge> ral = new List<OrientedEdge>(1);

            // A flat radial line under a full turn gives a disc or an annulus. opposite decides
            // which arc forms the first loop and which, if it exists, the second.
            if (coplanar && sameP) {
                if (opposite) {
                    far = new List<OrientedEdge> { new OrientedEdge(axi0, true)};
                    if (axi1 != -1) {
                        ral.Add(new OrientedEdge(axi1, false));
                    }
                }
                else {
                    far = new List<OrientedEdge> { new OrientedEdge(axi1, false) };
                    if (axi0 != -1) {
                        ral.Add(new OrientedEdge(axi0, true));
                    }
                }

            }
            else {
                // Otherwise the loop goes around the band: the curve reversed, the start arc, the
                // rotated curve, and the end arc reversed. Any edge still at -1 is omitted, so a
                // curve touching the axis yields a three-sided loop.
                far = new List<OrientedEdge>(4);
                if (ai1 != -1) {
                    far.Add(new OrientedEdge(ai1, false));
                }
                if (axi0 != -1) {
                    far.Add(new OrientedEdge(axi0, true));
                }
                if (angle != -1) {
                    far.Add(new OrientedEdge(angle, true));
                }
                if (axi1 != -1) {
                    far.Add(new OrientedEdge(axi1, false));
                }
            }

            // These are recorded even when sameV returns below, and ai1 may still be -1 here.
            startEdges[index] = new OrientedEdge(ai1, true);
            endEdges[index] = new OrientedEdge(angle, true);

            // A line lying on the axis sweeps no area, so it adds no face.
            if (sameV) {
                return;
            }

            AnalyticSurf surf = null;

            // This plane contains the axis and nurbA. A flat radial line lying in it becomes a
            // PlanarSurf whose normal is +axis or -axis depending on opposite.
            Plane p = new Plane(center, nurbA, axis);
            if (curve.IsInPlane(p, (zeroTol * 1.0e-6)) && sameP) {
                Vector3D normal;
                if (opposite) {
                    normal = axis;
                }
                else {
                    normal = axis * -1;
                }
                surf = new PlanarSurf(curve.StartPoint, normal, nurbA, 0);
            }
            else {
                // When RevolveAsSurface returns a RevolvedSurface, an analytic RevolvedSurf is
                // built from clones of its center, axis, seam direction and generatrix. Any other
                // result is passed through __nf2838020728d3e5abb9f5718, and an empty result adds
                // no face.
                Surface[] test = curve.RevolveAsSurface(0, revolveAngle, axis, center);
                if (test.Length != 0) {
                    if (test[0] is RevolvedSurface) {
                        var ts = (RevolvedSurface)test[0];
                        surf = new RevolvedSurf((Point3D)ts.Center.Clone(), (Vector3D)ts.Axis.Clone(), (Vector3D)ts.SeamPlane.AxisX.Clone(), (ICurve)((Entity)ts.Generatrix).Clone(), 0);
                    }
                    else {
                        surf = test[0].__nf2838020728d3e5abb9f5718();
                    }
                }
            }
            // The second loop is present only in the annulus case where ral received an arc.
            if (surf != null) {
                Loop[] f3;
                if (ral.Count != 0) {
                    f3 = new Loop[] { new Loop(far.ToArray()), new Loop(ral.ToArray()) };
                }
                else {
                    f3 = new Loop[] { new Loop(far.ToArray()) };
                }
                faces.Add(new Face(surf, f3, true));
            }
        }

        /// <summary>
        /// Builds a solid whose sides are ruled surfaces joining matching trim curves of bottom and
        /// top. Both surfaces must have the same number of contours, and each pair of contours must
        /// have the same number of curves in the same order, because curves are paired by index.
        /// </summary>
        public static Solid3D Ruled(Surface bottom, Surface top, double tolerance = 1.0e-3)
        {

            // Check that contours of top and bottom surfaces are really in contrast.

            if (bottom.Trimming.ContourList.Count != top.Trimming.ContourList.Count)
            {
                throw new EyeshotException(ErrorMessages.fjn(1686877862));
            }

            // Both surfaces must share closedness in U and V, because seam detection below runs on
            // bottom alone and the same indices are removed from top.
            if (bottom.IsClosedU != top.IsClosedU || bottom.IsClosedV != top.IsClosedV)
            {
                throw new EyeshotException(ErrorMessages.fjn(1686877826));
            }

            int i = 0;

            // Only the first contour goes through seam splitting. Contours from index 1 onward are
            // copied whole further down.
            ICurve[] bottomCurves = bottom.Trimming.ContourList[0].GetIndividualCurves();
            ICurve[] topCurves = top.Trimming.ContourList[0].GetIndividualCurves();
            List<ICurve> bottomSplCurves = new List<ICurve>(bottomCurves.Length);
            List<ICurve> topSplCurves = new List<ICurve>(bottomCurves.Length);
            if (bottomSplCurves.Count != topSplCurves.Count)
            {
                throw new EyeshotException(ErrorMessages.fjn(1686877938));
            }

            List<ICurve[]> bottomSplCurvesList = new List<ICurve[]>(bottom.Trimming.ContourList.Count - 1);
            List<ICurve[]> topSplCurvesList = new List<ICurve[]>(top.Trimming.ContourList.Count - 1);

            var splitEdge = new List<ICurve>();
            var nextSplit = new List<ICurve>();

            int j = 0;

            bool firstPassed = false;
            int numRemainingSplines = 0;

            // i cycles through the first contour. Seam curves are set to null, and runs of curves
            // found between seams are collected. numRemainingSplines counts seams plus flushed run
            // lengths, and the loop stops once every curve has been counted. For example, with [A,
            // seam, B, C], the first pass skips A, nulls the seam, and collects B, C and then A
            // after the wrap. Reaching the nulled seam again flushes [B, C, A], bringing the count
            // to 4.
            while (numRemainingSplines < bottomCurves.Length)
            {
                // The second test handles a contour with no seam. After a skipping pass and a
                // collecting pass, all curves are held in splitEdge when i returns to 0, so they
                // are flushed as one run. For 4 curves this gives a count of 4, and the loop ends.
                if (bottomCurves[i] == null || (i == 0 && splitEdge.Count == bottomCurves.Length))
                {

                    if (splitEdge.Count > 0)
                    {
                        CompositeCurve cc = new CompositeCurve(splitEdge, false);
                        bottom.PointInversion(splitEdge[0].StartPoint, tolerance, out var uv);
                        // The plane through the origin with the surface normal at the run's first
                        // point sets the viewpoint for the orientation test. Clockwise runs are
                        // treated as holes and go to the inner lists, while any other run replaces
                        // the outer curve set.
                        Plane p = new Plane(Point3D.Origin, bottom.Normal(uv));
                        cc.Regen(tolerance);

                        bool clockwise = cc.IsOrientedClockwise(p);

                        ICurve[] splineBnd = new ICurve[splitEdge.Count];
                        ICurve[] splineTop = new ICurve[nextSplit.Count];
                        numRemainingSplines += splitEdge.Count;

                        splineBnd = splitEdge.ToArray();
                        splineTop = nextSplit.ToArray();
                        if (clockwise) {
                            bottomSplCurvesList.Add(splineBnd);
                            topSplCurvesList.Add(splineTop);
                        }
                        else {
                            bottomSplCurves = splineBnd.ToList();
                            topSplCurves = splineTop.ToList();
                        }

                        splitEdge.Clear();
                        nextSplit.Clear();
                    }
                    // The wrap back to 0 lets runs that started before the end of the array
                    // continue from the beginning.
                    i = i < bottomCurves.Length - 1 ? i + 1 : 0;
                }
                else
                {
                    TrimCurve tc_bottom = (TrimCurve)bottomCurves[i];
                    TrimCurve tc_top = (TrimCurve)topCurves[i];

                    // A trim curve lying on the seam of a closed direction is not a real boundary.
                    // It is removed from both surfaces so that no ruled side is built on it.
                    if ((bottom.IsClosedU && bottom.IsOnSeamU(tc_bottom.Edge, 0)) || (bottom.IsClosedV && bottom.IsOnSeamV(tc_bottom.Edge, 0)))
                    {
                        bottomCurves[i] = topCurves[i] = null;
                        numRemainingSplines++;

                        // Reaching a seam ends the current run, which is flushed the same way as
                        // above.
                        if (splitEdge.Count > 0)
                        {
                            CompositeCurve cc = new CompositeCurve(splitEdge, false);
                            bottom.PointInversion(splitEdge[0].StartPoint, tolerance, out var uv);
                            Plane p = new Plane(Point3D.Origin, bottom.Normal(uv));
                            cc.Regen(tolerance);

                            bool clockwise = cc.IsOrientedClockwise(p);
                            ICurve[] splineBnd = new ICurve[splitEdge.Count];
                            ICurve[] splineTop = new ICurve[nextSplit.Count];
                            numRemainingSplines += splitEdge.Count;

                            splineBnd = splitEdge.ToArray();
                            splineTop = nextSplit.ToArray();
                            if (clockwise) {
                                bottomSplCurvesList.Add(splineBnd);
                                topSplCurvesList.Add(splineTop);
                            }
                            else {
                                bottomSplCurves = splineBnd.ToList();
                                topSplCurves = splineTop.ToList();
                            }

                            splitEdge.Clear();
                            nextSplit.Clear();
                        }

                        firstPassed = true;
                    }
                    else
                    {
                        // Curves seen before the first seam are skipped on the first pass and
                        // collected once i wraps. If no seam exists, firstPassed is set on the
                        // last index so that the whole contour is collected on the second pass.
                        if (firstPassed)
                        {
                            splitEdge.Add(tc_bottom.Edge);
                            nextSplit.Add(tc_top.Edge);
                        }
                        else
                        {
                            if (i == bottomCurves.Length - 1)
                                firstPassed = true;
                        }
                    }

                    i = i < bottomCurves.Length - 1 ? i + 1 : 0;
                }
            }
            
            // Inner contours are copied as they are, pairing each bottom curve with the top curve
            // at the same position.
            if (bottom.Trimming.ContourList.Count > 1)
            {
                for (i = 1; i < bottom.Trimming.ContourList.Count; i++)
                {
                    ICurve[] bottomCrv = bottom.Trimming.ContourList[i].GetIndividualCurves();
                    bottomSplCurvesList.Add(new ICurve[bottomCrv.Length]);
                    ICurve[] topCrv = top.Trimming.ContourList[i].GetIndividualCurves();
                    topSplCurvesList.Add(new ICurve[topCrv.Length]);
                    if (bottomCrv.Length != topCrv.Length)
                    {
                        throw new EyeshotException(ErrorMessages.fjn(1686874410));
                    }

                    for (j = 0; j < bottomCrv.Length; j++)
                    {
                        TrimCurve tcB = (TrimCurve)bottomCrv[j];
                        bottomSplCurvesList[bottomSplCurvesList.Count - 1][j] = tcB.Edge;
                        TrimCurve tcT = (TrimCurve)topCrv[j];
                        topSplCurvesList[topSplCurvesList.Count - 1][j] = tcT.Edge;
                    }

                }
            }

            Point3D[] p3l;
            List<Edge> el;
            List<Face> fl;
            Loop[] loops;
            Loop[] loopsM;

            // bottomSplCurves and topSplCurves form the outer ring, and each entry of the lists
            // forms an inner ring of curves.
            BuildLoftTopology(bottomSplCurves.ToArray(), bottomSplCurvesList.ToArray(), topSplCurves.ToArray(), topSplCurvesList.ToArray(), out p3l,
                out el, out fl, out loops, out loopsM);

            // The bottom surface caps the solid with loops, and the top surface caps it with
            // loopsM. Index is set to the face's position in the list.
            var surf = bottom.__nf2838020728d3e5abb9f5718();
            surf.Index = fl.Count;
            fl.Add(new Face(surf, loops, false));

            var surf2 = top.__nf2838020728d3e5abb9f5718();
            surf2.Index = fl.Count;
            fl.Add(new Face(surf2, loopsM, true));

            // FixTopology hands back the solid that is returned, through its out parameter.
            Solid3D cas = new Solid3D(p3l, el.ToArray(), fl.ToArray(), null, false, tolerance);
            cas.FixTopology(out cas);

            return cas;
        }

        /// <summary>
        /// Each pair of bottom and top curves contributes two vertices stored side by side (bottom
        /// start, then top start) and up to three edges: the bottom curve, the top curve (skipped
        /// when it is a point), and a line joining the two start points. j counts edge indices in
        /// the order the edges are added to el, so it must advance exactly as many times as el.Add
        /// is called.
        /// </summary>
        private static void BuildLoftTopology(ICurve[] bottomOuter, ICurve[][] bottomInner, ICurve[] topOuter, ICurve[][] topInner, out Point3D[] p3l,
                out List<Edge> el, out List<Face> fl, out Loop[] loops, out Loop[] loopsM) {
            int i, j;
            int vind = 0;
            int startDim = bottomOuter.Length;

            List<OrientedEdge>[][] loopsFE;

            int num;

            ICurve localOtherCrv;

            int j3;
            List<OrientedEdge>[] loopsExtE;

            int sums = 0;
            for (j3 = 0; j3 < bottomInner.Length; j3++) {
                sums += bottomInner[j3].Length;
            }


            // startInter is the total number of curve pairs. For example, 4 outer curves and one
            // hole of 3 give 7 pairs, so there are 14 vertices and room for 21 edges.
            int startInter = startDim + sums;

            p3l = new Point3D[startInter * 2];

            el = new List<Edge>(startInter * 3);
            int sf;

            ICurve localOutsideCrv;

            int j2;
            OrientedEdge[][] PolymmclXX;
            List<OrientedEdge>[] loopsX;

            ICurve localInsideCrv;

            int ss;
            OrientedEdge[] fl2;
            List<OrientedEdge> ral3;
            ICurve localOtherX;

            int i2;
            int ev;

            fl2 = new OrientedEdge[startDim];
            ral3 = new List<OrientedEdge>(startDim);
            loopsX = new List<OrientedEdge>[startDim];

            j = 0;

            for (i = 0; i < startDim; i++) {
                localOutsideCrv = (ICurve)((Entity)bottomOuter[i]).Clone();
                localInsideCrv = (ICurve)((Entity)topOuter[i]).Clone();

                p3l[vind++] = new Vertex(((Point3D)localOutsideCrv.StartPoint.Clone()).ToArray());
                p3l[vind++] = new Vertex(((Point3D)localInsideCrv.StartPoint.Clone()).ToArray());

                // ss is the bottom edge, sf the top edge (0 when the top is a point, in which case
                // it is unused), and ev the joining line.
                ss = j;
                j++;

                sf = 0;
                if (!localInsideCrv.IsPoint) {
                    sf = j;
                    j++;
                }

                ev = j;
                j++;

                // j2 is the joining line of the next pair. j already points at the next pair's
                // bottom edge, so the line is at j + 2. The last pair wraps to the first pair's
                // line at index 2, or 1 when the top is a point. These indices hold only when
                // every top curve agrees on being a point or not. With 3 pairs and no points, the
                // edges are 0–2, 3–5 and 6–8, and the j2 values are 5, 8 and 2.
                j2 = i + 1 == startDim ? (!localInsideCrv.IsPoint ? 2 : 1) : j + 2;

                fl2[i] = new OrientedEdge(ss, true);
                // Bottom edges link each bottom vertex to the next pair's bottom vertex, and the
                // last one wraps to vertex 0. Top edges do the same on odd indices and wrap to
                // vertex 1.
                el.Add(new Edge(localOutsideCrv, vind - 2, i == startDim - 1 ? 0 : vind));

                if (!localInsideCrv.IsPoint) {
                    ral3.Add(new OrientedEdge(sf, true));
                    el.Add(new Edge(localInsideCrv, vind - 1, i == startDim - 1 ? 1 : vind + 1));
                }

                Line arl = new Line((Point3D)localOutsideCrv.StartPoint.Clone(), (Point3D)localInsideCrv.StartPoint.Clone());
                el.Add(new Edge(arl, vind - 2, vind - 1));

                loopsX[i] = new List<OrientedEdge>(4);

                // Each side face loop goes along the bottom edge, up the next joining line, back
                // along the top edge, and down its own line. When the top is a point, the loop is
                // a triangle.
                loopsX[i].Add(new OrientedEdge(ss, true));
                loopsX[i].Add(new OrientedEdge(j2, true));
                if (!localInsideCrv.IsPoint) {
                    loopsX[i].Add(new OrientedEdge(sf, false));
                }

                loopsX[i].Add(new OrientedEdge(ev, false));
            }

            int ev2;
            PolymmclXX = new OrientedEdge[bottomInner.Length][];
            loopsExtE = new List<OrientedEdge>[topInner.Length];

            loopsFE = new List<OrientedEdge>[bottomInner.Length][];

            // Inner rings repeat the outer pattern. num records the ring's first vertex and sf its
            // first edge, so the last curve of the ring wraps to the ring's own start instead of
            // to 0.
            for (i2 = 0; i2 < bottomInner.Length; i2++) {
                ss = bottomInner[i2].Length;

                PolymmclXX[i2] = new OrientedEdge[ss];
                loopsExtE[i2] = new List<OrientedEdge>(ss);

                loopsFE[i2] = new List<OrientedEdge>[ss];

                sf = j;


                num = vind;

                for (j2 = 0; j2 < ss; j2++) {
                    localOtherCrv = (ICurve)((Entity)bottomInner[i2][j2]).Clone();
                    localOtherX = (ICurve)((Entity)topInner[i2][j2]).Clone();

                    p3l[vind++] = new Vertex(((Point3D)localOtherCrv.StartPoint.Clone()).ToArray());
                    p3l[vind++] = new Vertex(((Point3D)localOtherX.StartPoint.Clone()).ToArray());

                    ev = j;
                    j++;

                    ev2 = 0;
                    if (!localOtherX.IsPoint) {
                        ev2 = j;
                        j++;
                    }

                    int evLine = j;
                    j++;

                    j3 = j2 + 1 == ss ? (!localOtherX.IsPoint ? sf + 2 : sf + 1) : j + 2;

                    PolymmclXX[i2][j2] = new OrientedEdge(ev, true);
                    el.Add(new Edge(localOtherCrv, vind - 2, j2 == ss - 1 ? num : vind));

                    if (!localOtherX.IsPoint) {
                        loopsExtE[i2].Add(new OrientedEdge(ev2, true));
                        el.Add(new Edge(localOtherX, vind - 1, j2 == ss - 1 ? num + 1 : vind + 1));
                    }

                    Line aspl = new Line((Point3D)localOtherCrv.StartPoint.Clone(), (Point3D)localOtherX.StartPoint.Clone());
                    el.Add(new Edge(aspl, vind - 2, vind - 1));

                    loopsFE[i2][j2] = new List<OrientedEdge>(4);

                    loopsFE[i2][j2].Add(new OrientedEdge(ev, true));
                    loopsFE[i2][j2].Add(new OrientedEdge(j3, true));

                    if (!localOtherX.IsPoint) {
                        loopsFE[i2][j2].Add(new OrientedEdge(ev2, false));
                    }

                    loopsFE[i2][j2].Add(new OrientedEdge(evLine, false));
                }
            }

            fl = new List<Face>(startInter + 2);
            int f = 0;
            for (i = 0; i < bottomOuter.Length; i++) {
                // Each side surface is the ruled surface between the original bottom and top
                // curves of a pair. The edge curves are clones of those curves.
                AnalyticSurf surf = Surface.Ruled(bottomOuter[i], topOuter[i]).__nf2838020728d3e5abb9f5718();
                surf.Index = f;
                fl.Add(new Face(surf, new Loop(loopsX[i].ToArray()
                ), true));
            }


            for (j = 0; j < bottomInner.Length; j++) {
                for (j2 = 0; j2 < bottomInner[j].Length; j2++) {
                    AnalyticSurf surf = Surface.Ruled(bottomInner[j][j2], topInner[j][j2]).__nf2838020728d3e5abb9f5718();
                    surf.Index = f;
                    fl.Add(new Face(surf, new Loop(loopsFE[j][j2].ToArray(), false), true));
                }
            }

            // Entry 0 of each cap is the outer ring, and entries from 1 onward are the holes. The
            // bottom cap uses the bottom edges and the top cap uses the top edges. When every top
            // curve is a point, the top loops are empty.
            loops = new Loop[bottomInner.Length + 1];
            loopsM = new Loop[bottomInner.Length + 1];

            for (j3 = 0; j3 < bottomInner.Length + 1; j3++) {
                loops[j3] = j3 == 0 ? new Loop(fl2, false) : new Loop(PolymmclXX[j3 - 1], false);
                loopsM[j3] = j3 == 0 ? new Loop(ral3.ToArray()) : new Loop(loopsExtE[j3 - 1].ToArray());
            }
        }
        
        /// <summary>
        /// Shortcut that lofts the given sections with degree 3 and the default options.
        /// </summary>
        public static Solid3D Loft(params ICurve[] curveList) => Loft(curveList, 3);


        /// <summary>
        /// Lofts surfaces through the sections and closes them into a solid. Only the first and
        /// last entries may be Points. All other sections must share the closedness of the first
        /// real curve, and end caps need closed, planar end sections.
        /// </summary>
        public static Solid3D Loft(IList<ICurve> curveList, int degree, bool splitAtCorners = true, bool endCaps = true, double tolerance = 1.0e-3) {
            // degree is passed by reference to lzf together with the section count and may come
            // back changed.
            UtilityEx.lzf(curveList.Count, ref degree);
            int i;
            Surface[] SurfList;
            bool isClosed;
            OrientedEdge[][] el;
            bool firstIsPoint = curveList[0] is Point;
            bool flipEndCapBase;
            int startDim;

            ICurve pc;
            Plane backPlane;
            bool lastIsPoint = curveList[curveList.Count - 1] is Point;

            // When the first entry is a Point, closedness is read from the second, which requires
            // at least two entries.
            isClosed = firstIsPoint ? curveList[1].IsClosed : curveList[0].IsClosed;

            flipEndCapBase = false;

            if (!isClosed && endCaps) {
                throw new EyeshotException(ErrorMessages.fjn(1686874485));
            }

            for (i = 0; i < curveList.Count; i++) {
                if (i != curveList.Count - 1 && i != 0 && curveList[i] is Point) {
                    throw new EyeshotException(ErrorMessages.fjn(1686874501));
                }

                if (curveList[i].IsClosed != isClosed) {
                    if (!(i == 0 || i == curveList.Count - 1) || !(curveList[i] is Point)) {
                        throw new EyeshotException(ErrorMessages.fjn(1686874155));
                    }
                }
            }

            SurfList = Surface.Loft(curveList, degree, splitAtCorners);

            startDim = SurfList.Length;
            el = new OrientedEdge[2][];

            pc = null;
            backPlane = null;
            Plane frontPlane = null;

            if (endCaps) {
                el[0] = new OrientedEdge[startDim];
                el[1] = new OrientedEdge[startDim];


                // The planarity tolerance scales with the size of each end section's control
                // polygon. A diagonal of 100 gives 1e-7.
                double testzero = curveList[0].GetNurbsForm().ControlBoundingBox().Diagonal * 1.0e-9;
                double testzero2 = curveList[curveList.Count - 1].GetNurbsForm().ControlBoundingBox().Diagonal * 1.0e-9;

                if (!curveList[0].IsPlanar(testzero, out backPlane) || !curveList[curveList.Count - 1].IsPlanar(testzero2, out frontPlane)) {
                    throw new EyeshotException(ErrorMessages.fjn(1686874220));
                }
                // The flip flag is set when the isocurve at the low V end of the first surface
                // starts with a component of at least 1e-6 along the back plane's normal. A
                // tangent perpendicular to the normal, or pointing against it, leaves the flag
                // false.
                pc = SurfList[0].IsocurveU(SurfList[0].DomainV.Low);

                if (!(Vector3D.Dot(backPlane.AxisZ, pc.StartTangent) < 1.0e-6)) {
                    flipEndCapBase = true;
                }
            }

            // When endCaps is false, both entries of el stay null and the planes stay null.
            Solid3D Gl = imk(SurfList, backPlane, frontPlane, el, endCaps, isClosed, flipEndCapBase, firstIsPoint, lastIsPoint);

            Gl.RebuildTolerance = tolerance;

            return Gl;
        }

        /// <summary>
        /// Extrudes the geometry along a line and twists the profile around the extrusion vector.
        /// </summary>
        /// <param name="curve">The profile to be extruded</param>
        /// <param name="direction">Extrusion direction</param>
        /// <param name="center">Center of twisting</param>
        /// <param name="angle">Angle of twisting</param>
        /// <param name="tol">Splitting tolerance</param>
        /// <param name="endCaps">If true, external caps are added to the solid</param>
        public static Solid3D ExtrudeWithTwist(ICurve curve, Vector3D direction, Point3D center, double angle, double tol, bool endCaps = true) {
            // The section count comes from Surface.iqd, using the profile's NURBS form, center,
            // angle and tol. tol is then also passed on as the rebuild tolerance.
            int numberOfSections = Surface.iqd(curve.GetNurbsForm(), center, angle, tol);
            return ExtrudeWithTwist(curve, direction, center, angle, numberOfSections, endCaps, tol);
        }

        /// <summary>
        /// Extrudes the geometry along a line and twists the profile around the extrusion vector.
        /// </summary>
        /// <param name="curve">The profile to be extruded</param>
        /// <param name="direction">Extrusion direction</param>
        /// <param name="center">Center of twisting</param>
        /// <param name="angle">Angle of twisting</param>
        /// <param name="numberOfSections">Number of profile representations along the extrude direction</param>
        /// <param name="endCaps">If true, external caps are added to the solid</param>
        public static Solid3D ExtrudeWithTwist(ICurve curve, Vector3D direction, Point3D center, double angle, int numberOfSections, bool endCaps = true, double rebuildTol = 1.0e-3) {
            // Twists the profile by angle about the line through center along direction while it
            // is extruded through numberOfSections sections, then closes the result with optional
            // planar caps.
            bool isClosed = curve.IsClosed;
            bool flipEndCapBase = false;

            if (curve is Point) {
                throw new EyeshotException(ErrorMessages.fjn(1686874272));
            }

            if (!isClosed && endCaps) {
                throw new EyeshotException(ErrorMessages.fjn(1686874485));
            }

            // U and V are swapped on every surface before the end-cap test and imk read IsocurveU
            // at DomainV.Low.
            Surface[] SurfList = Surface.ExtrudeWithTwist(curve, direction, center, angle, numberOfSections);
            foreach (var surface in SurfList)
                surface.SwapUV();

            var startDim = SurfList.Length;
            var el = new OrientedEdge[2][];

            ICurve pc = null;
            Plane backPlane = null;
            Plane frontPlane = null;

            if (endCaps) {
                el[0] = new OrientedEdge[startDim];
                el[1] = new OrientedEdge[startDim];

                double testzero = curve.GetNurbsForm().ControlBoundingBox().Diagonal * 1.0e-9;
                if (!curve.IsPlanar(testzero, out backPlane))
                    throw new EyeshotException(ErrorMessages.fjn(1686874220));

                // The front cap plane is the back plane moved by direction and turned by the full
                // twist angle about the extrusion line, so it matches the placement of the last
                // section.
                frontPlane = (Plane)backPlane.Clone();
                frontPlane.Translate(direction);
                frontPlane.Rotate(angle, direction, center);

                pc = SurfList[0].IsocurveU(SurfList[0].DomainV.Low);

                if (!(Vector3D.Dot(backPlane.AxisZ, pc.StartTangent) < 1.0e-6))
                    flipEndCapBase = true;
            }

            // A single profile has no point ends, so both point flags are false.
            var solid = imk(SurfList, backPlane, frontPlane, el, endCaps, isClosed, flipEndCapBase, false, false);

            solid.RebuildTolerance = rebuildTol;

            return solid;
        }

    }
}
