/*
 * Turns the boundary representation of a DWG/DXF solid into Eyeshot surfaces, and renames
 * everything the reader has loaded so it can be defined as an external-reference block.
 * ConvertEntity walks the solid's complexes, shells and faces. For each face, ExtractFaceCurves
 * builds the trimming loops and ConvertBoundedSurface sends the face to a plane, cylinder, cone,
 * sphere, torus, elliptical or NURBS converter. CreateXRef prefixes layer, block, text style and
 * line type names with the block name and remaps every reference to them. It then fills the
 * viewport layout, moves the entities into a new block and clears the reader's collections.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Drawing;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Labels;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
    /// <summary>
    /// Reads dwg and dxf files.
    /// </summary>
    public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
	{
        /// <summary>
        /// Collects the trimmed surfaces of every face into a BlockEx named after the entity
        /// handle. More than one surface gives a BlockReference to that block, exactly one gives
        /// the surface itself, and none gives null. Failures are caught and logged separately at
        /// face, shell and complex level, so one bad face does not drop its neighbours. Example: a
        /// box whose six planar faces convert gives six surfaces, so the block is registered and a
        /// reference is returned.
        /// </summary>
        private Entity ConvertEntity(Teigha.DatabaseServices.Entity inEnt, ReadEntityData arg)
        {
            var blockName = GetHandle(inEnt);

            // The same prefixed name is used both for the BlockEx and for the BlockReference built
            // below, so the two must stay identical.
            var fullBlockName = "Solid:" + blockName;

            var bex = new BlockEx(fullBlockName);

            bool transform;
            Transformation transformation;

            // The brep is disposed when conversion ends; transform says whether the returned
            // transformation must be applied to each converted surface.
            using (var brep = GetBrepFromEntity(inEnt, out transform, out transformation))
            {
                int complexIndex = 0;
                foreach (var complex in brep.Complexes)
                {
                    try
                    {
                        int shellIndex = 0;
                        foreach (var shell in complex.Shells)
                        {
                            try
                            {
                                int faceIndex = 0;
                                foreach (var face in shell.Faces)
                                {
                                    try
                                    {
                                        var curves = new List<ICurve>();
                                        // Each face loop becomes one curve (a single edge curve or
                                        // a CompositeCurve) in curves; these are the trimming
                                        // boundaries handed to the surface converter.
                                        ExtractFaceCurves(face, curves, Simplify, errorLog, blockName);

                                        var dwgSurface = face.Surface;
                                        Surface[] surfaces = null;

                                        // Only faces whose surface is an ExternalBoundedSurface
                                        // are converted; any other face is logged with the block
                                        // name and face index and contributes nothing.
                                        if (dwgSurface is Teigha.Geometry.ExternalBoundedSurface)
                                            surfaces = ConvertBoundedSurface(dwgSurface, curves, face.IsOrientToSurface);
                                        else
                                            errorLog.AppendLine(string.Format(StringDecryptor.GetString(-1471563237), blockName, faceIndex));

                                        if (surfaces != null)
                                        {
                                            foreach (var surface in surfaces)
                                            {
                                                // The placement is applied to each surface in place
                                                // after conversion, so converters work in the brep's
                                                // own coordinates.
                                                if (transform)
                                                    surface.TransformBy(transformation);

                                                // byParent lets the surfaces take their colour from
                                                // the entity or the block reference that holds them.
                                                surface.ColorMethod = colorMethodType.byParent;
                                            }

                                            bex.Entities.AddRange(surfaces);
                                        }
                                    }
                                    catch (Exception)
                                    {
                                        errorLog.AppendLine(string.Format(StringDecryptor.GetString(-1471563156), blockName, faceIndex));
                                    }

                                    // The counter advances outside the try, so logged face indices
                                    // still match face positions after a failure.
                                    faceIndex++;
                                }
                            }
                            catch (Exception)
                            {
                                errorLog.AppendLine(string.Format(StringDecryptor.GetString(-1471563080), blockName, shellIndex));
                            }

                            shellIndex++;
                        }
                    }
                    catch (Exception)
                    {
                        errorLog.AppendLine(string.Format(StringDecryptor.GetString(-1471563115), blockName, complexIndex));
                    }

                    complexIndex++;
                }

                if (bex.Entities.Count > 1)
                {
                    arg.importedBlocks.Add(bex);
                    // The reference sits at the origin with unit scale and no rotation, because
                    // any placement was already applied to the surfaces.
                    var blockReference = new BlockReference(0, 0, 0, fullBlockName, 1, 1, 1, 0);
                    SetEntityAttributes(blockReference, inEnt, arg);
                    return blockReference;
                }

                if (bex.Entities.Count == 1)
                {
                    // With a single surface no block is registered; the surface itself gets the
                    // entity's attributes and is returned.
                    SetEntityAttributes(bex.Entities[0], inEnt, arg);
                    return bex.Entities[0];
                }
            }

            return null;
        }

        /// <summary>
        /// Rebuilds a NURBS surface from the DWG definition and trims it with the face curves. The
        /// control points arrive as a flat list with V varying fastest and are placed into a [U,V]
        /// grid. The surface is returned with a fixed false reversal flag.
        /// </summary>
        private Surface[] ConvertNurbsSurfaces(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol)
        {
            Teigha.Geometry.NurbSurface nSurface = (Teigha.Geometry.NurbSurface)dwgSurface;
            Teigha.Geometry.NurbSurfaceDefinition myNurbSurfaceDefinition = nSurface.GetDefinition();

            Point4D[,] contrPoints = new Point4D[myNurbSurfaceDefinition.NumberOfControlPointsInU, myNurbSurfaceDefinition.NumberOfControlPointsInV];

            int vvn = 0, ppp = 0, total = myNurbSurfaceDefinition.NumberOfControlPointsInU * myNurbSurfaceDefinition.NumberOfControlPointsInV;

            for (int index = 0; index < total; index++)
            {
                var poin = myNurbSurfaceDefinition.ControlPoints[index];

                // An empty weight list means a non-rational surface, so every weight is 1.
                var weight = myNurbSurfaceDefinition.Weights.Count > 0 ? myNurbSurfaceDefinition.Weights[index] : 1.0;

                // Point4D holds homogeneous coordinates: X, Y and Z are pre-multiplied by the
                // weight, which is kept as the fourth value.
                contrPoints[ppp, vvn] = new Point4D(poin.X * weight, poin.Y * weight, poin.Z * weight, weight);

                // Wraps the V index at the end of each row. Example with 3 points in V: vvn runs
                // 0,1,2. At 2 (greater than 1) it is set to -1 and then incremented to 0, and ppp
                // moves to the next U row, so flat indices 3..5 fill row 1.
                if (vvn > myNurbSurfaceDefinition.NumberOfControlPointsInV - 2)
                {
                    vvn = -1;
                    ppp += 1;
                }

                vvn += 1;
            }

            double[] knotsU = new double[myNurbSurfaceDefinition.UKnots.Count];
            for (int ii = 0; ii < myNurbSurfaceDefinition.UKnots.Count; ii++)
            {
                knotsU[ii] = myNurbSurfaceDefinition.UKnots[ii];
            }

            double[] knotsV = new double[myNurbSurfaceDefinition.VKnots.Count];
            for (int ii = 0; ii < myNurbSurfaceDefinition.VKnots.Count; ii++)
            {
                knotsV[ii] = myNurbSurfaceDefinition.VKnots[ii];
            }

            NurbsSurf nrbSurf = new NurbsSurf(myNurbSurfaceDefinition.DegreeInU, knotsU, myNurbSurfaceDefinition.DegreeInV, knotsV, contrPoints, 0);

            return nrbSurf.GetSurface(iCurvesCol.ToArray(), false);
        }

        /// <summary>
        /// Tests the shape flags in a fixed order: plane, cylinder, cone, sphere, torus, elliptical
        /// cylinder, elliptical cone, then NURBS base surface. The first match wins; anything else
        /// is logged and yields null. reversed is the face's IsOrientToSurface flag and reaches
        /// only the plane, cylinder, cone, sphere and torus converters.
        /// </summary>
        private Surface[] ConvertBoundedSurface(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {
            Teigha.Geometry.ExternalBoundedSurface ebSurface = (Teigha.Geometry.ExternalBoundedSurface)dwgSurface;
            if (ebSurface == null)
                return null;

            if (ebSurface.IsPlane)
                return ConvertPlane(ebSurface.BaseSurface, iCurvesCol, reversed);

            if (ebSurface.IsCylinder)
                return ConvertCylinder(ebSurface.BaseSurface, iCurvesCol, reversed);

            if (ebSurface.IsCone)
                return ConvertCone(ebSurface.BaseSurface, iCurvesCol, reversed);

            if (ebSurface.IsSphere)
                return ConvertSphere(ebSurface.BaseSurface, iCurvesCol, reversed);

            if (ebSurface.IsTorus)
                return ConvertTorus(ebSurface.BaseSurface, iCurvesCol, reversed);

            // Extrudes the ellipse along the plane normal by the height interval's length, then
            // shifts it by the interval's lower bound. Example: height [2,7] gives an extrusion of
            // 5 moved up by 2, spanning 2..7. The face curves and the reversal flag are not
            // applied in this case.
            if (ebSurface.IsEllipCylinder)
            {
                Teigha.Geometry.EllipticalCylinder ellCylinder = (Teigha.Geometry.EllipticalCylinder)ebSurface.BaseSurface;
                Point3D ellCylOrigin = new Point3D(ellCylinder.Origin.ToArray());
                Vector3D ellCylMajorAxis = new Vector3D(ellCylinder.MajorAxis.ToArray());
                Vector3D ellCylMinorAxis = new Vector3D(ellCylinder.MinorAxis.ToArray());
                Plane ellCylPlane = new Plane(ellCylOrigin, ellCylMajorAxis, ellCylMinorAxis);
                Surface[] result = new Ellipse(ellCylPlane, new Point2D(0, 0), ellCylinder.MajorRadius,
                                  ellCylinder.MinorRadius).ExtrudeAsSurface(ellCylPlane.AxisZ * ellCylinder.Height.Length);

                foreach (var surface in result)
                    surface.Translate(ellCylPlane.AxisZ * ellCylinder.Height.LowerBound);

                return result;
            }

            // Builds the base ellipse and derives the top one by offsetting it by tan(halfAngle)
            // times the height length. It moves the two ellipses to the height's lower and upper
            // bounds and joins them with a ruled surface. Example: half angle π/4 and height
            // length 3 give an offset of 3.
            if (ebSurface.IsEllipCone)
            {
                Teigha.Geometry.EllipticalCone ellCone = (Teigha.Geometry.EllipticalCone)ebSurface.BaseSurface;
                Point3D ellConeOrigin = new Point3D(ellCone.BaseCenter.ToArray());
                Vector3D ellConeMajorAxis = new Vector3D(ellCone.MajorAxis.ToArray());
                Vector3D ellConeMinorAxis = new Vector3D(ellCone.MinorAxis.ToArray());
                Plane ellConePlane = new Plane(ellConeOrigin, ellConeMajorAxis, ellConeMinorAxis);
                var baseEll = new Ellipse(ellConePlane, Point2D.Origin, ellCone.MajorRadius, ellCone.MinorRadius);
                var offset = System.Math.Tan(ellCone.HalfAngle) * ellCone.Height.Length;
                Curve topEll = (Curve)baseEll.Offset(offset, ellConePlane.AxisZ);
                baseEll.Translate(ellConePlane.AxisZ * ellCone.Height.LowerBound);
                topEll.Translate(ellConePlane.AxisZ * ellCone.Height.UpperBound);

                var r = Surface.Ruled(baseEll, topEll);

                return new Surface[] { r };
            }

            if (ebSurface.BaseSurface is Teigha.Geometry.NurbSurface)
                return ConvertNurbsSurfaces(ebSurface.BaseSurface, iCurvesCol);

            // Appends the base surface object's string form so the unsupported kind can be
            // identified in the log.
            errorLog.AppendLine("Not recognized surface -> " + ebSurface.BaseSurface);

            return null;
        }

        private Surface[] ConvertTorus(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {
            Teigha.Geometry.Torus torusSurface = (Teigha.Geometry.Torus)dwgSurface;

            // isReversed is true when the torus normal direction and the face orientation flag
            // differ. Example: IsOuterNormal true and face oriented to surface true give false, so
            // the surface keeps its direction.
            bool isReversed = !(torusSurface.IsOuterNormal == reversed);

            return new ToroidalSurf(new Point3D(torusSurface.Center.ToArray()), new Vector3D(torusSurface.AxisOfSymmetry.ToArray()), new Vector3D(torusSurface.ReferenceAxis.ToArray()),
                torusSurface.MajorRadius, torusSurface.MinorRadius, 0).GetSurface(iCurvesCol.ToArray(), isReversed);
        }

        private Surface[] ConvertCone(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {
            Teigha.Geometry.Cone coneSurface = (Teigha.Geometry.Cone)dwgSurface;

            // Same reversal rule as the torus: true only when IsOuterNormal and the face flag
            // disagree.
            bool isReversed = !(coneSurface.IsOuterNormal == reversed);
            var axis = new Vector3D(coneSurface.AxisOfSymmetry.ToArray());
            var referenceAxis = new Vector3D(coneSurface.ReferenceAxis.ToArray());
            var center = new Point3D(coneSurface.BaseCenter.ToArray());
            // The plane's Y axis is axis × referenceAxis, so for perpendicular unit axes its
            // normal is the symmetry axis and the distance below is signed along that axis.
            var plane = new Plane(center, referenceAxis, Vector3D.Cross(axis, referenceAxis));
            var distance = plane.DistanceTo(new Point3D(coneSurface.Apex.ToArray()));
            var angle = coneSurface.HalfAngle;
            // The axis is negated when the apex's signed distance and the half angle share a sign.
            // Example: apex 5 units along the axis with half angle 0.3 flips the axis before
            // ConicalSurf is built.
            if ((distance > 0 && angle > 0) || (distance < 0 && angle < 0))
                axis.Negate();

            ConicalSurf cyl = new ConicalSurf(center, axis, referenceAxis,
                coneSurface.BaseRadius, angle, 0);

            return cyl.GetSurface(iCurvesCol.ToArray(), isReversed);
        }

        private Surface[] ConvertSphere(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {
            Teigha.Geometry.Sphere sphereSurface = (Teigha.Geometry.Sphere)dwgSurface;

            bool isReversed = !(sphereSurface.IsOuterNormal == reversed);

            // The absolute radius is passed, so a negative radius stored in the DWG sphere still
            // gives a positive SphericalSurf radius.
            return new SphericalSurf(new Point3D(sphereSurface.Center.ToArray()), new Vector3D(sphereSurface.NorthAxis.ToArray()),
                new Vector3D(sphereSurface.ReferenceAxis.ToArray()), Math.Abs(sphereSurface.Radius), 0).GetSurface(iCurvesCol.ToArray(), isReversed);
        }

        private Surface[] ConvertPlane(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {

            Teigha.Geometry.Plane planeSurface = (Teigha.Geometry.Plane)dwgSurface;

            // sort boundaries such as the First is the Outer base plane loop
            var cs = planeSurface.GetCoordinateSystem();
            // Finds the outer loop with tolerance 1.0 and swaps it into slot 0, moving the old
            // first loop to its place. An empty curve list makes the indexing throw, which the
            // per-face catch in ConvertEntity logs.
            var indexOfOutter = UtilityEx.GetOuterIndex(iCurvesCol, 1.0);
            var outterCurve = iCurvesCol[0];
            iCurvesCol[0] = iCurvesCol[indexOfOutter];
            iCurvesCol[indexOfOutter] = outterCurve;
            var x = new Vector3D(cs.Xaxis.ToArray());
            var y = new Vector3D(cs.Yaxis.ToArray());
            // The normal is computed as X × Y of the plane's coordinate system rather than read
            // from the plane.
            var z = Vector3D.Cross(x, y);
            // Unlike the other converters, the reversal flag here is true when IsNormalReversed
            // equals the face flag.
            return new PlanarSurf(new Point3D(cs.Origin.ToArray()), z, x, 0).GetSurface(iCurvesCol.ToArray(),
                planeSurface.IsNormalReversed == reversed);
        }

        private Surface[] ConvertCylinder(Teigha.Geometry.Surface dwgSurface, List<ICurve> iCurvesCol, bool reversed)
        {
            Teigha.Geometry.Cylinder cylinderSurface = (Teigha.Geometry.Cylinder)dwgSurface;

            // Same reversal rule as the torus; the radius is passed as stored, without Math.Abs.
            bool isReversed = !(cylinderSurface.IsOuterNormal == reversed);
            Vector3D axis = new Vector3D(cylinderSurface.AxisOfSymmetry.ToArray());
            Vector3D referenceAxis = new Vector3D(cylinderSurface.ReferenceAxis.ToArray());
            return new CylindricalSurf(new Point3D(cylinderSurface.Origin.ToArray()), axis, referenceAxis, cylinderSurface.Radius, 0).GetSurface(iCurvesCol.ToArray(), isReversed);
        }

        /// <summary>
        /// Converts every loop of a face to one curve each and appends it to outCurveCol.
        /// Elliptical arcs, line segments and NURBS edges are supported. Each edge is reversed when
        /// it is not oriented to its loop, so the loop runs continuously. The method returns false
        /// as soon as an unsupported edge curve is met; the loops already added stay in outCurveCol
        /// and the message goes to outworks. An exception inside a loop keeps the edges gathered
        /// before it, and true is returned otherwise.
        /// </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private static bool ExtractFaceCurves(Teigha.BoundaryRepresentation.Face dbRegionFace, IList<ICurve> outCurveCol, bool simplify, StringBuilder outworks, string ent)
        {
            try
            {
                foreach (var loop in dbRegionFace.Loops)
                {
                    var curveColTmp = new List<ICurve>();
                    try
                    {
                        // Passing a null start edge makes the enumeration begin from the loop's
                        // own first edge.
                        var edges = loop.GetEdgesStartingFrom((Teigha.BoundaryRepresentation.Edge)null).GetEnumerator();
                        while (edges.MoveNext())
                        {
                            var orientedToLoop = edges.IsEdgeOrientToLoop;
                            var eedge = edges.Current;
                            var innerCurve = eedge.Curve;

                            if (innerCurve is Teigha.Geometry.EllipticalArc3d)
                            {
                                var curveEllipse = (Teigha.Geometry.EllipticalArc3d)innerCurve;
                                var cs = curveEllipse.GetPlane().GetCoordinateSystem();
                                var ellPlane = new Plane(new Point3D(cs.Origin.ToArray()), new Vector3D(cs.Xaxis.ToArray()), new Vector3D(cs.Yaxis.ToArray()));
                                var center = curveEllipse.Center;
                                var ellArc = new EllipticalArc(ellPlane, new Point3D(center.ToArray()), curveEllipse.MajorRadius, curveEllipse.MinorRadius, curveEllipse.StartAngle, curveEllipse.EndAngle);

                                ICurve entCurve = ellArc;
                                // With simplify set, a circular elliptical arc is replaced by an
                                // Arc using its X radius and the same parameter domain.
                                if (simplify && ellArc.IsCircle)
                                    entCurve = new Arc(ellArc.Plane, Point2D.Origin, ellArc.RadiusX, ellArc.Domain.Low, ellArc.Domain.High);

                                if (!orientedToLoop)
                                    entCurve.Reverse();

                                curveColTmp.Add(entCurve);
                            }
                            else if (innerCurve is Teigha.Geometry.LineSegment3d)
                            {
                                // The line is built from the edge's two vertex points, not from
                                // the underlying curve, so it always matches the edge's extent.
                                var entCurveIf = new Line(new Point3D(eedge.Vertex1.Point.ToArray()), new Point3D(eedge.Vertex2.Point.ToArray()));
                                if (!orientedToLoop)
                                    entCurveIf.Reverse();
                                curveColTmp.Add(entCurveIf);
                            }
                            else if (innerCurve is Teigha.Geometry.NurbCurve3d)
                            {
                                var curveNurb = (Teigha.Geometry.NurbCurve3d)innerCurve;

                                var isCnurbRational = curveNurb.IsRational;
                                var numKnotsCnurb = curveNurb.NumberOfKnots;
                                var controlPointsCnurb = new Point4D[curveNurb.NumberOfControlPoints];
                                for (var index = 0; index < controlPointsCnurb.Length; index++)
                                {
                                    var indexPoint = curveNurb.ControlPointAt(index);
                                    var controlPointCoords = indexPoint.ToArray();
                                    // Non-rational curves get weight 1; rational ones pre-multiply
                                    // coordinates by the weight, as in the surface converter.
                                    var puntWeight = isCnurbRational ? curveNurb.GetWeightAt(index) : 1.0;
                                    controlPointsCnurb[index] = new Point4D(controlPointCoords[0] * puntWeight, controlPointCoords[1] * puntWeight, controlPointCoords[2] * puntWeight, puntWeight);
                                }

                                var knotCnurb = new double[numKnotsCnurb];
                                for (var index = 0; index < numKnotsCnurb; index++) { knotCnurb[index] = curveNurb.KnotAt(index); }

                                var curve = new Curve(curveNurb.Degree, knotCnurb, controlPointsCnurb, true);

                                ICurve entCurveIf = curve;
                                if (simplify)
                                {
                                    // Promote may return null, in which case the NURBS curve is
                                    // kept.
                                    var c = curve.Promote();
                                    if (c != null)
                                        entCurveIf = c;
                                }

                                // The stored NURBS can extend past the edge; when SubCurve
                                // succeeds the curve is cut down to the edge's start and end
                                // points, otherwise it is used whole.
                                if (innerCurve.HasStartPoint && innerCurve.HasEndPoint)
                                {
                                    ICurve iSubCurv = entCurveIf;
                                    ICurve posiSub = null;
                                    if (iSubCurv.SubCurve(new Point3D(innerCurve.StartPoint.ToArray()), new Point3D(innerCurve.EndPoint.ToArray()), ref posiSub))
                                        entCurveIf = posiSub;
                                }

                                if (!orientedToLoop)
                                    entCurveIf.Reverse();

                                curveColTmp.Add(entCurveIf);
                            }
                            else
                            {
                                outworks.AppendLine("CreateNewBoudary2D: " + ent + " Not recognized entity -> " + innerCurve);
                                return false;
                            }
                        }
                    }
                    catch (Exception)
                    {
                        // ignored
                    }

                    // Loops with no converted edges are skipped, so the output can hold fewer
                    // curves than the face has loops.
                    switch (curveColTmp.Count)
                    {
                        case 1:
                            outCurveCol.Add(curveColTmp[0]);
                            break;
                        case 0:
                            break;
                        default:
                            outCurveCol.Add(new CompositeCurve(curveColTmp, false));
                            break;
                    }
                }
            }
            catch
            {
                // ignored
            }

            return true;
        }

        /// <summary>
        /// Creates a block from entities in the current file. Block defined through this function is meant to be used as an external reference and set through ViewportLayout.XRefs.
        /// </summary>
        /// <param name="blockName">Name of block.</param>
        /// <param name="basePoint">Base point used as scaling/rotation center.</param>
        /// <param name="viewportLayout">The ViewportLayout where this block will be defined.</param>
        /// <param name="exportFileName">Export file path for this block. If not set, the path of the file being read is used.</param>
        /// <param name="exportMode">Export mode for this block.</param>
        public BlockReference CreateXRef(string blockName, devDept.Geometry.Point3D basePoint, ViewportLayout viewportLayout, string exportFileName = null, WriteAutodesk.blockExportType exportMode = WriteAutodesk.blockExportType.ExternalReference)
        {
            // Throws when the viewport already holds a block with this name, and also for
            // exportMode None, before any reader state is changed.
            if (viewportLayout.Blocks.Contains(blockName))
            {
                throw new Eyeshot.EyeshotException("Block name collision. Reading a block created on same file with ReadOptions.CreateBlockFromEntities not supported.");
            }

            if (exportMode == WriteAutodesk.blockExportType.None)
            {
                throw new Eyeshot.EyeshotException("Non-exported blocks cannot be read with this function. Used blockName and blockData directly.");
            }           

            var block = new BlockEx(blockName);

            if (string.IsNullOrEmpty(exportFileName))
                block._xRefPath = FileName;
            else
            {
                block._xRefPath = exportFileName;
            }

            block._exportMode = exportMode;

            // Every renamed item gets this prefix. Example: block "Part" turns layer "Walls" into
            // "Part$0$Walls". An empty XRefName becomes "Part", and an existing one "X" becomes
            // "Part$0$X".
            string namePrefix = blockName + "$0$";
            Dictionary<string, string> adjustXRefLayerName = new Dictionary<string, string>();

            for (var index = 0; index < Layers.Count; index++)
            {
                var xRefLayer = (LayerEx)Layers[index];
                // Layer "0" keeps its name and XRefName and gets no mapping entry, so references
                // to it are left unchanged.
                if (xRefLayer.Name != "0")
                //we shouldn't modify layer '0'.
                {
                    if (string.IsNullOrEmpty(xRefLayer.XRefName))
                        xRefLayer.SetXRefName(blockName);
                    else
                        xRefLayer.SetXRefName(namePrefix + xRefLayer.XRefName);

                    string newName = namePrefix + xRefLayer.Name;
                    adjustXRefLayerName.Add(xRefLayer.Name, newName);
                    xRefLayer.Name = newName;
                }
            }

            // Rewrites the layer names used by model-space entities, layout entities and block
            // entities, using the old-to-new map.
            RemapLayerNames(adjustXRefLayerName);

            //adjust references to inner blocks
            Dictionary<string, string> adjustBlockNames = new Dictionary<string, string>();
            // The old-to-new block name map is built before any block is renamed, so lookups use
            // the original names.
            foreach (var blk in Blocks)
            {
                string newInnerBlockName = namePrefix + blk.Name;
                adjustBlockNames.Add(blk.Name, newInnerBlockName);
            }

            {
                var blocks = Blocks;
                // ReplaceBlockNames gets the collection by ref, and the result is written back to
                // Blocks.
                EntityList.ReplaceBlockNames<BlockEx>(adjustBlockNames, Entities, ref blocks);
                Blocks = blocks;
            }

            foreach (var layout in Layouts)
                EntityList.AdjustBlockReferenceBlockNames(adjustBlockNames, layout.Value);

            // Every block must be a BlockEx; its XRefName follows the same rule as the layers.
            foreach (var blk in Blocks)
            {
                var blkEx = blk as BlockEx;
                if (blkEx == null)
                    throw new Eyeshot.EyeshotException("Not allowed block type. Autodesk blocks must be of type BlockEx");

                if (string.IsNullOrEmpty(blkEx.XRefName))
                    blkEx.SetXRefName(blockName);
                else
                    blkEx.SetXRefName(namePrefix + blkEx.XRefName);
            }

            //adjust text styles and line types to new names
            textStyleCollection = CopyKeyedCollectionWithPrefix<TextStyleKeyedCollection, TextStyle>(TextStyles, blockName, namePrefix, out Dictionary<string, string> mapping);
            RemapTextStyleNames(mapping);

            // mapping is reused, so from here on it holds the line type renames, which the layer
            // loop below relies on.
            lineTypeCollection = CopyKeyedCollectionWithPrefix<LineTypeKeyedCollection, LinePattern>(LineTypes, blockName, namePrefix, out mapping);
            RemapLineTypeNames(mapping); //adjust entities to use the new linetype names.            

            //adjust layers to use new linetype names.
            foreach (var layer in Layers)
            {
                // A layer's line type name is looked up in the line type map; an empty name is
                // left as is.
                if (!String.IsNullOrEmpty(layer.LineTypeName))
                    layer.LineTypeName = mapping[layer.LineTypeName];
            }

            // Styles, line types, layers and blocks are added to the viewport layout before the
            // new block that refers to them.
            FillTextStyles(viewportLayout);
            FillLineTypes(viewportLayout);
            base.FillLayers(viewportLayout);
            base.FillBlocks(viewportLayout);

            // The block takes all model-space entities and the reader's own BasePoint.
            block.Entities.AddRange(Entities);
            block.BasePoint = BasePoint;

            viewportLayout.Blocks.Add(block);

            // After this the reader no longer holds entities, layers, text styles or blocks for
            // this file.
            Entities = null;
            Layers.Clear(false);
            textStyleCollection.Clear(false);
            Blocks.Clear();

            // The reference is translated by the negated base point, so basePoint lands at the
            // origin. Example: (10,5,0) gives a translation of (-10,-5,0).
            var r = new BlockReference(new Translation(-basePoint.X, -basePoint.Y, -basePoint.Z), blockName);

            return r;
        }

        /// <summary>
        /// Applies the layer rename map to model space, every layout and every block's entities;
        /// the line type and text style helpers below follow the same three-part pattern.
        /// </summary>
        void RemapLayerNames(Dictionary<string, string> mapping)
        {
            RemapLayers(mapping, Entities);

            foreach (var layout in Layouts)
                RemapLayers(mapping, layout.Value);

            foreach (var blk in Blocks)
            {
                RemapLayers(mapping, blk.Entities);
            }
        }

        void RemapLineTypeNames(Dictionary<string, string> mapping)
        {
            RemapLineTypes(mapping, Entities);

            foreach (var layout in Layouts)
                RemapLineTypes(mapping, layout.Value);

            foreach (var block in Blocks)
                RemapLineTypes(mapping, block.Entities);
        }
        void RemapTextStyleNames(Dictionary<string, string> mapping)
        {
            RemapTextStyles(mapping, Entities);

            foreach (var layout in Layouts)
                RemapTextStyles(mapping, layout.Value);

            foreach (var block in Blocks)
                RemapTextStyles(mapping, block.Entities);
        }

        /// <summary>
        /// Renames each item in place by adding the prefix to its key. It records old key → new key
        /// in a case-insensitive map and adds the same item to a new collection of type T. It also
        /// sets the item's XRefName using the same rule as the layers. An item that is not an
        /// XRefItem throws, after it has already been renamed and added.
        /// </summary>
        T CopyKeyedCollectionWithPrefix<T, Q>(T dictionary, string blockName, string namePrefix, out Dictionary<string, string> mapping) where T : EyeshotKeyedCollection<Q>, new() where Q : devDept.Graphics.IKeyedCollectionItem<Q>
        {
            var localDictionary = new T();
            mapping = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var item in dictionary)
            {
                var newKey = namePrefix + item.GetKey();
                mapping.Add(item.GetKey(), newKey);
                item.SetKey(newKey);
                localDictionary.Add(item);

                if (!(item is XRefItem))
                    throw new Eyeshot.EyeshotException("Not allowed text style type. Autodesk text styles must be of type XRefutem");

                // The cast goes through object because Q is generic and cannot be cast to XRefItem
                // directly.
                var x = (XRefItem)(object)item;
                if (string.IsNullOrEmpty(x.XRefName))
                    x.SetXRefName(blockName);
                else
                    x.SetXRefName(namePrefix + x.XRefName);
            }
            return localDictionary;
        }
    }
}
