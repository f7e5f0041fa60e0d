/*
 * Converts entities read from a DWG/DXF database through the Teigha API into Eyeshot entities:
 * ellipses, single-line text, attribute references and definitions, lightweight, 2D and 3D
 * polylines, splines, 3D faces and polyface meshes. Each converter casts the generic entity to its
 * concrete type, works out a drawing plane from the entity's normal with CreatePlaneFromOcs where
 * the type has one, builds the Eyeshot entity, and then passes it, the source entity and the
 * ReadEntityData to SetEntityAttributes. The two 2D polyline kinds share BuildCurveFromVertices,
 * which yields a LinearPath when no vertex has a bulge and otherwise a CompositeCurve of lines and
 * arcs; a nonzero thickness turns that curve into an extruded mesh. Several converters return null
 * for degenerate input, such as a zero-radius or zero-sweep ellipse, blank text, bulged polylines
 * whose segments all collapse, or a spline the Curve constructor rejects, so callers must expect
 * null.
 */
#region Using directives
using System;
using System.Linq;
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using devDept.Geometry;

using Teigha.DatabaseServices;
using Teigha.Geometry;

using IEntity = devDept.Eyeshot.Entities.IEntity;
using Entity = devDept.Eyeshot.Entities.Entity;
using Line = devDept.Eyeshot.Entities.Line;
using Plane = devDept.Geometry.Plane;
#endregion

namespace devDept.Eyeshot.Translators
{
    /// <summary>
    /// Reads a DWG/DXF file.
    /// </summary>
    public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
    {
        #region Convert
        /// <summary>
        /// Builds an EllipticalArc from the ellipse's centre, radii and start/end parameters. The
        /// arc's plane uses the major and minor axis vectors as its axes through the origin, and
        /// the centre is passed separately. Returns null when either radius or the parameter span
        /// is at most 1e-12.
        /// </summary>
        Entity ConvertEllipse(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.Ellipse ellipse = e as Teigha.DatabaseServices.Ellipse;

            var normal = ellipse.Normal;
            Vector3D xAxis, yAxis;

            Transformation.AutocadOCS(new Vector3D(normal.ToArray()), out xAxis, out yAxis);

            var majorAxis = ellipse.MajorAxis;
            var major = new Vector3D(majorAxis.ToArray());

            var minorAxis = ellipse.MinorAxis;
            var minor = new Vector3D(minorAxis.ToArray());

            var plane = new Plane(Point3D.Origin, major, minor);

            // Keeps the sweep positive when the end parameter wraps past zero. For example, start
            // 5.5 and end 0.5 give end 0.5 + 2π ≈ 6.78, a span of about 1.28 rad instead of a
            // negative one.
            double endParam = ellipse.EndParam;
            if (endParam < ellipse.StartParam)
                endParam += 2 * Math.PI;

            if (ellipse.MajorRadius > 1e-12 && ellipse.MinorRadius > 1e-12 && Math.Abs(endParam - ellipse.StartParam) > 1e-12)
            {
                var arc = new EllipticalArc(plane, new Point3D(ellipse.Center.ToArray()), ellipse.MajorRadius, ellipse.MinorRadius, ellipse.StartParam, endParam);
                SetEntityAttributes(arc, e, t);
                return arc;
            }
            return null;
        }

        /// <summary>
        /// Converts single-line text into an Eyeshot Text that sits in the OCS plane rotated by the
        /// text's rotation. Returns null when the resulting string is empty or only whitespace.
        /// </summary>
        Entity ConvertText(Teigha.DatabaseServices.Entity item, ReadEntityData t)
        {
            DBText text = item as DBText;

            string str = text.TextString;
            double height = text.Height;

            // WriteAutodesk.convert maps the Teigha justification to Eyeshot's alignment enum, so
            // both readers and writers share one mapping.
            Entities.Text.alignmentType alignment = WriteAutodesk.convert(text.Justify);

            double[] p = text.Normal.ToArray();
            Plane plane = CreatePlaneFromOcs(p);

            // The rotation is applied about the plane's own Z axis through the origin, so only the
            // in-plane direction of the baseline changes; the insertion point is supplied
            // separately below.
            plane.Rotate(text.Rotation, plane.AxisZ, Point3D.Origin);

            Teigha.Geometry.Point3d position = text.Position;
            double[] align = position.ToArray();
            // Base-left, aligned and fit justifications anchor at Position. Every other
            // justification anchors at AlignmentPoint, which is the point that matches the chosen
            // alignment type.
            if (text.Justify != AttachmentPoint.BaseLeft && text.Justify != AttachmentPoint.BaseAlign && text.Justify != AttachmentPoint.BaseFit)
            {
                position = text.AlignmentPoint;
                align = position.ToArray();
            }

            // A style named "Standard" is stored as an empty style name. Any other style name is
            // passed through unchanged.
            Entities.Text eyeshotText = new devDept.Eyeshot.Entities.Text(plane, new Geometry.Point3D(align), CleanMTextFormatting(str), height, alignment, text.TextStyleName == "Standard" ? string.Empty : text.TextStyleName);
            // The mirror flags map straight across: X mirroring becomes Backward and Y mirroring
            // becomes UpsideDown.
            eyeshotText.Backward = text.IsMirroredInX;
            eyeshotText.UpsideDown = text.IsMirroredInY;
            eyeshotText.WidthFactor = text.WidthFactor;

            SetEntityAttributes(eyeshotText, text, t);

            //Discard empty text
            return eyeshotText.TextString.Trim().Length > 0 ? eyeshotText : null;
        }

        /// <summary>
        /// Replaces each "%%" pair with Environment.NewLine by repeatedly splitting at the first
        /// occurrence. "A%%B%%C" becomes A, newline, B, newline, C. "%%%" becomes a newline
        /// followed by a single "%". The loop ends because each pass removes two percent signs and
        /// adds none.
        /// </summary>
        private string ReplaceLineBreakMarkers(string str)
        {
            while (true)
            {
                int backslashPos = str.IndexOf("%%");

                if (backslashPos < 0)
                    break;

                string str1 = str.Substring(0, backslashPos);
                string str2 = str.Substring(backslashPos + 2, str.Length - backslashPos - 2);

                str = str1 + System.Environment.NewLine + str2;
            }

            return str;
        }

        /// <summary>
        /// Builds an Eyeshot AttributeReference positioned the same way as ConvertText, then copies
        /// the constant, verify and preset flags and the style name. Unlike text, a blank value is
        /// not discarded.
        /// </summary>
        AttributeReference ConvertAttributeReference(Teigha.DatabaseServices.AttributeReference attRef, ReadEntityData t)
        {
            double height = attRef.Height;

            Entities.Text.alignmentType alignment = WriteAutodesk.convert(attRef.Justify);

            double[] p = attRef.Normal.ToArray();
            Plane plane = CreatePlaneFromOcs(p);

            plane.Rotate(attRef.Rotation, plane.AxisZ, Point3D.Origin);

            Teigha.Geometry.Point3d position = attRef.Position;
            Point3D pt = new Geometry.Point3D(position.ToArray());

            if (attRef.Justify != AttachmentPoint.BaseLeft && attRef.Justify != AttachmentPoint.BaseAlign && attRef.Justify != AttachmentPoint.BaseFit)
            {
                position = attRef.AlignmentPoint;
                pt = new Geometry.Point3D(position.ToArray());
            }

            AttributeReference attRefEye = new AttributeReference(plane, pt, CleanMTextFormatting(attRef.TextString), height);
            attRefEye.Alignment = alignment;

            attRefEye.Backward = attRef.IsMirroredInX;
            attRefEye.UpsideDown = attRef.IsMirroredInY;
            attRefEye.WidthFactor = attRef.WidthFactor;

            attRefEye.Constant = attRef.IsConstant;
            attRefEye.Verify = attRef.IsVerifiable;
            attRefEye.Preset = attRef.IsPreset;
            attRefEye.StyleName = attRef.TextStyleName == "Standard" ? string.Empty : attRef.TextStyleName;

            SetEntityAttributes(attRefEye, attRef, t);

            // Invisible is written after SetEntityAttributes, so the attribute's own flag is the
            // last value stored on the entity.
            attRefEye.Invisible = attRef.Invisible;

            return attRefEye;
        }

        /// <summary>
        /// Converts an attribute definition into an Eyeshot Attribute carrying the tag, default
        /// text, prompt and the constant, verify and preset flags. The plane, rotation and anchor
        /// point are derived exactly as for single-line text.
        /// </summary>
        Entity ConvertAttributeDefinition(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.AttributeDefinition attrDef = e as Teigha.DatabaseServices.AttributeDefinition;

            double height = attrDef.Height;

            Entities.Text.alignmentType alignment = WriteAutodesk.convert(attrDef.Justify);

            double[] p = attrDef.Normal.ToArray();
            Plane plane = CreatePlaneFromOcs(p);

            plane.Rotate(attrDef.Rotation, plane.AxisZ, Point3D.Origin);

            Teigha.Geometry.Point3d position = attrDef.Position;
            double[] align = position.ToArray();
            if (attrDef.Justify != AttachmentPoint.BaseLeft && attrDef.Justify != AttachmentPoint.BaseAlign && attrDef.Justify != AttachmentPoint.BaseFit)
            {
                position = attrDef.AlignmentPoint;
                align = position.ToArray();
            }

            Entities.Attribute eyeshotAttribute = new Entities.Attribute(plane, new Geometry.Point3D(align), attrDef.Tag, CleanMTextFormatting(attrDef.TextString), height);

            eyeshotAttribute.Alignment = alignment;

            eyeshotAttribute.Backward = attrDef.IsMirroredInX;
            eyeshotAttribute.UpsideDown = attrDef.IsMirroredInY;
            eyeshotAttribute.WidthFactor = attrDef.WidthFactor;

            eyeshotAttribute.Prompt = attrDef.Prompt;
            eyeshotAttribute.Constant = attrDef.Constant;
            eyeshotAttribute.Verify = attrDef.Verifiable;
            eyeshotAttribute.Preset = attrDef.Preset;
            eyeshotAttribute.StyleName = attrDef.TextStyleName == "Standard" ? string.Empty : attrDef.TextStyleName;

            SetEntityAttributes(eyeshotAttribute, attrDef, t);

            // Written after SetEntityAttributes, as in ConvertAttributeReference, so the
            // definition's own invisibility is what remains.
            eyeshotAttribute.Invisible = attrDef.Invisible;

            return eyeshotAttribute;
        }

        /// <summary>
        /// Converts a lightweight polyline. A non-null pln replaces the plane derived from the
        /// polyline's normal. polyVersion is forwarded unchanged to BuildCurveFromVertices, which
        /// handles 2 as this lightweight type.
        /// </summary>
        Entity ConvertPolyline(Teigha.DatabaseServices.Entity e, int polyVersion, ReadEntityData t, Geometry.Plane pln)
        {
            Teigha.DatabaseServices.Polyline teighaPolyline = e as Teigha.DatabaseServices.Polyline;

            Geometry.Plane plane = pln;
            if (plane == null)
                plane = CreatePlaneFromOcs(teighaPolyline.Normal.ToArray());
            
            int n = teighaPolyline.NumberOfVertices;
            bool multipleCurves = false;
            // Stops at the first nonzero bulge, because one arc segment is enough to require a
            // CompositeCurve instead of a LinearPath.
            for (int i = 0; i < n; ++i)
            {
                double bulge = teighaPolyline.GetBulgeAt(i);
                if (bulge != 0.0)
                {
                    multipleCurves = true;

                    break;
                }
            }

            ICurve icrv = BuildCurveFromVertices(teighaPolyline, polyVersion, n, plane, multipleCurves, t);

            // With zero thickness the built curve is returned as is, which includes a null from
            // BuildCurveFromVertices.
            if (teighaPolyline.Thickness == 0.0)
                return (Entity)icrv;
            else
            {
                Entity mesh;

                //Extruded curve
                Vector3D extrusion = new Vector3D(teighaPolyline.Normal.ToArray());

                // Extrudes along the polyline normal scaled by thickness. Normal (0,0,1) with
                // thickness 5 gives (0,0,5); a negative thickness extrudes the opposite way. The
                // mesh then receives the source attributes.
                mesh = icrv.ExtrudeAsMesh(extrusion * teighaPolyline.Thickness, 0, devDept.Eyeshot.Entities.Mesh.natureType.Smooth);

                SetEntityAttributes(mesh, teighaPolyline, t);

                return mesh;
            }
        }

        /// <summary>
        /// Builds a LinearPath from the Vertex2d items yielded by enumerating the polyline, mapped
        /// into the OCS plane at the polyline's elevation. A closed polyline gets a copy of the
        /// first point appended. Any bulge throws an EyeshotException before points are collected.
        /// </summary>
        Entity ConvertPolyline2dVertices(Teigha.DatabaseServices.Polyline2d polyLine, int polyVersion, ReadEntityData t)
        {
            Geometry.Plane plane = CreatePlaneFromOcs(polyLine.Normal.ToArray());

            int n = 0;
            List<Geometry.Point3D> points = new List<Geometry.Point3D>();

            bool multipleCurves = HasBulgeAndCountVertices(polyLine, ref n);
            if (multipleCurves)
                throw new EyeshotException("Polyline with bulge can't be converted to LinearPath");

            foreach (var item in polyLine)
            {
                if (item is Teigha.DatabaseServices.Vertex2d)
                {
                    ++n;
                    Teigha.DatabaseServices.Vertex2d vertex = (Teigha.DatabaseServices.Vertex2d)item;
                    points.Add(plane.PointAt(vertex.Position.X, vertex.Position.Y, polyLine.Elevation));
                }
            }
            if (polyLine.Closed)
                points.Add((Geometry.Point3D)points[0].Clone());

            LinearPath lp = new LinearPath(points);

            SetEntityAttributes(lp, polyLine, t);

            return lp;
        }

        /// <summary>
        /// Walks every Vertex2d without stopping early, adding the vertex count to the caller's n
        /// and returning true if any vertex has a nonzero bulge.
        /// </summary>
        private static bool HasBulgeAndCountVertices(Teigha.DatabaseServices.Polyline2d polyLine, ref int n)
        {
            bool multipleCurves = false;
            foreach (var item in polyLine)
            {
                if (item is Teigha.DatabaseServices.Vertex2d)
                {
                    ++n;
                    if (((Teigha.DatabaseServices.Vertex2d)item).Bulge != 0.0)
                        multipleCurves = true;
                }
            }

            return multipleCurves;
        }

        /// <summary>
        /// Converts an old-style 2D polyline. Each vertex ObjectId is opened read-only (not erased,
        /// forced open on locked layers) and disposed right away, both to count Vertex2d objects
        /// and to detect bulges. The curve is then built by BuildCurveFromVertices, and a nonzero
        /// thickness extrudes it as in ConvertPolyline.
        /// </summary>
        Entity ConvertPolyline2d(Teigha.DatabaseServices.Entity e, int polyVersion, ReadEntityData t)
        {
            Teigha.DatabaseServices.Polyline2d polyLine = e as Teigha.DatabaseServices.Polyline2d;

            Geometry.Plane plane = CreatePlaneFromOcs(polyLine.Normal.ToArray());           

            int n = 0;
            bool multipleCurves = false;
            foreach (Teigha.DatabaseServices.ObjectId item in polyLine)
            {
                using (Teigha.DatabaseServices.DBObject obj = item.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
                {
                    if (obj is Teigha.DatabaseServices.Vertex2d)
                    {
                        ++n;
                        if (((Teigha.DatabaseServices.Vertex2d)obj).Bulge != 0.0)
                            multipleCurves = true;
                    }
                }
            }

            ICurve icrv = BuildCurveFromVertices(polyLine, polyVersion, n, plane, multipleCurves, t);

            if (polyLine.Thickness == 0.0)
                return (Entity)icrv;
            else
            {
                Entity mesh;

                //Extruded curve
                Vector3D extrusion = new Vector3D(polyLine.Normal.ToArray());

                mesh = icrv.ExtrudeAsMesh(extrusion * polyLine.Thickness, 0, devDept.Eyeshot.Entities.Mesh.natureType.Smooth);

                SetEntityAttributes(mesh, polyLine, t);

                return mesh;
            }
        }

        /// <summary>
        /// Turns the vertices of a lightweight polyline (polyVersion 2) or an old-style Polyline2d
        /// (any other value) into a curve in the given plane. numberOfVertices must equal the
        /// vertex count, because arrays are sized from it. For a closed polyline nToInsert is one
        /// more than n, so the first vertex is repeated at the end.
        /// </summary>
        ICurve BuildCurveFromVertices(Teigha.DatabaseServices.Curve polyLine, int polyVersion, int numberOfVertices, Plane plane, bool multipleCurves, ReadEntityData t)
        {
            int n = numberOfVertices;

            bool closed = polyLine.Closed;
            int nToInsert = closed ? n + 1 : n;

            if (!multipleCurves)
            {
                Geometry.Point3D[] ptList = new Geometry.Point3D[nToInsert];

                double cw = 0;

                if (polyVersion == 2)
                {
                    Teigha.DatabaseServices.Polyline polyline = polyLine as Teigha.DatabaseServices.Polyline;

                    cw = polyline.ConstantWidth;

                    for (int i = 0; i < nToInsert; ++i)
                    {
                        // i % n wraps the extra closing index back to vertex 0. For a closed
                        // polyline with n = 4, nToInsert is 5 and i = 4 reads vertex 0.
                        Teigha.Geometry.Point2d pt2d = polyline.GetPoint2dAt(i % n);
                        ptList[i] = plane.PointAt(pt2d.X, pt2d.Y, polyline.Elevation);
                    }
                }
                else
                {
                    Teigha.DatabaseServices.Polyline2d polyline = polyLine as Teigha.DatabaseServices.Polyline2d;

                    cw = polyline.ConstantWidth;

                    int j = 0;
                    foreach (Teigha.DatabaseServices.ObjectId item in polyline)
                    {
                        using (Teigha.DatabaseServices.DBObject obj = item.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
                        {
                            if (obj is Teigha.DatabaseServices.Vertex2d)
                            {
                                Teigha.DatabaseServices.Vertex2d vertex = (Teigha.DatabaseServices.Vertex2d)obj;

                                ptList[j++] = plane.PointAt(vertex.Position.X, vertex.Position.Y, polyline.Elevation);
                            }
                        }
                    }

                    // For Polyline2d the closing point is a clone of the first point, placed in
                    // the slot just after the last vertex.
                    if (nToInsert > n)
                        ptList[j] = (Geometry.Point3D)ptList[0].Clone();
                }

                LinearPath lp = new LinearPath(ptList);
                // The polyline's constant width becomes the path's global width.
                lp.GlobalWidth = cw;

                SetEntityAttributes(lp, polyLine, t);

                return lp;
            }
            else
            {
                List<ICurve> curvesToAdd = new List<ICurve>();

                Teigha.Geometry.Point2d[] ptList = null;
                Teigha.Geometry.Point3d[] ptList3d = null;
                // bulgeRatios[i] belongs to the segment that starts at vertex i, and only the
                // first n slots are filled.
                double[] bulgeRatios = new double[n];

                Geometry.Point2D pt1, pt2;
                double elev;

                if (polyVersion == 2)
                {
                    Teigha.DatabaseServices.Polyline polyline = polyLine as Teigha.DatabaseServices.Polyline;

                    elev = polyline.Elevation;
                    // Sized nToInsert but filled only for the first n entries. The segment loop
                    // reads the wrapped index (i + 1) % n, so the extra slot is never read.
                    ptList = new Teigha.Geometry.Point2d[nToInsert];
                    for (int i = 0; i < n; ++i)
                    {
                        ptList[i] = polyline.GetPoint2dAt(i);
                        bulgeRatios[i] = polyline.GetBulgeAt(i);
                    }
                }
                else
                {
                    Teigha.DatabaseServices.Polyline2d polyline = polyLine as Teigha.DatabaseServices.Polyline2d;

                    elev = polyline.Elevation;
                    int j = 0;
                    // Vertex2d positions are OCS coordinates stored in a Point3d. Only X and Y are
                    // used once they are converted to Point2D below.
                    ptList3d = new Teigha.Geometry.Point3d[n];
                    foreach (Teigha.DatabaseServices.ObjectId item in polyline)
                    {
                        using (Teigha.DatabaseServices.DBObject obj = item.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
                        {
                            if (obj is Teigha.DatabaseServices.Vertex2d)
                            {
                                Teigha.DatabaseServices.Vertex2d vertex = (Teigha.DatabaseServices.Vertex2d)obj;

                                ptList3d[j] = vertex.Position;
                                bulgeRatios[j++] = vertex.Bulge;
                            }
                        }
                    }
                }

                // Produces nToInsert - 1 segments: n - 1 for an open polyline and n for a closed
                // one, whose last segment runs from vertex n - 1 back to vertex 0.
                for (int i = 0; i < nToInsert - 1; ++i)
                {
                    if (polyVersion == 2)
                    {
                        pt1 = new Geometry.Point2D(ptList[i].ToArray());
                        pt2 = new Geometry.Point2D(ptList[(i + 1) % n].ToArray());
                    }
                    else
                    {
                        pt1 = new Geometry.Point2D(ptList3d[i].ToArray());
                        pt2 = new Geometry.Point2D(ptList3d[(i + 1) % n].ToArray());
                    }

                    double bulge = bulgeRatios[i];

                    if (bulge == 0.0)
                    {
                        Line l = new Line(plane.PointAt(pt1.X, pt1.Y, elev), plane.PointAt(pt2.X, pt2.Y, elev));

                        curvesToAdd.Add(l);
                    }
                    else
                    {
                        // Zero-length chords produce no curve, so coincident consecutive vertices
                        // are simply skipped.
                        double segmentLenght = (pt2 - pt1).Length;

                        if (segmentLenght > 0.0)
                        {
                            // d is the signed sagitta, half the chord times the bulge, and r is
                            // the signed radius ((c/2)² + d²) / (2d). For a chord of 2 and bulge
                            // 1: d = 1, r = 1, the centre lies on the chord midpoint, and
                            // totalAngle = 4·atan(1) = π, a semicircle.
                            double d = segmentLenght / 2 * bulge;
                            double r = (segmentLenght / 2 * (segmentLenght / 2) + d * d) / (2 * d);

                            // Signed offset from the chord midpoint to the centre. For chord 2 and
                            // bulge 0.5: d = 0.5, r = 1.25, offset 0.75. For bulge -0.5 both r and
                            // the offset become negative, putting the centre on the other side.
                            double distTotalCirconferenceCenter = r - d;

                            // The included angle is 4·atan(bulge), so a negative bulge gives a
                            // negative, clockwise sweep.
                            double totalAngle = Math.Atan(bulge) * 4.0;

                            // midPoint of the segment
                            Point2D midPt = pt1 + 0.5 * (pt2 - pt1);

                            // direzione
                            Vector2D dir = new Vector2D(-(pt2.Y - pt1.Y), pt2.X - pt1.X);
                            dir.Normalize();

                            // dir is the chord direction rotated 90° counterclockwise and
                            // normalized. Scaling it by the signed offset places the centre on the
                            // left of pt1→pt2 for a positive offset and on the right for a
                            // negative one.
                            Vector2D toCenter = distTotalCirconferenceCenter * dir;

                            // centerPoint
                            Point2D center = new Point2D(midPt.X + toCenter.X, midPt.Y + toCenter.Y);

                            // cacolate startangle using the arcTanProblem
                            double startAngle = Geometry.Utility.ArcTanProblem(pt1.X - center.X, pt1.Y - center.Y);

                            // Arcs with a radius or sweep of at most 1e-12 are dropped. The radius
                            // is passed as its absolute value, and the sign of the sweep is
                            // carried by startAngle + totalAngle.
                            if (Math.Abs(r) > 1e-12 && Math.Abs(totalAngle) > 1e-12)
                            {
                                Entities.Arc arc = new Entities.Arc(plane, plane.PointAt(center.X, center.Y, elev), Math.Abs(r), startAngle, startAngle + totalAngle);
                                curvesToAdd.Add(arc);
                            }
                        }
                    }
                }

                // Returns null when every segment was degenerate.
                if (curvesToAdd.Count == 0)
                    return null;

                CompositeCurve cmp = new CompositeCurve(new ICurve[0]);
                SetEntityAttributes(cmp, polyLine, t);
                cmp.CurveList = curvesToAdd;

                return cmp;
            }
        }
        
        /// <summary>
        /// Converts a 3D polyline using only its PolylineVertex3d objects, with a copy of the first
        /// point appended when closed, so the closing point counts in n. Spline-fit types become a
        /// NURBS curve that uses the collected points as control points with a uniform knot vector.
        /// Every other type becomes a LinearPathEx through the points.
        /// </summary>
        Entity ConvertPolyline3d(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.Polyline3d poly3d = e as Teigha.DatabaseServices.Polyline3d;

            Teigha.DatabaseServices.Poly3dType poly3dType = poly3d.PolyType;

            List<Geometry.Point3D> ptList = new List<Geometry.Point3D>();
            foreach (Teigha.DatabaseServices.ObjectId item in poly3d)
            {
                using (Teigha.DatabaseServices.DBObject obj = item.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
                {
                    if (obj is Teigha.DatabaseServices.PolylineVertex3d)
                    {
                        ptList.Add(new Geometry.Point3D(((Teigha.DatabaseServices.PolylineVertex3d)obj).Position.ToArray()));
                    }
                }
            }

            if (poly3d.Closed)
                ptList.Add((Geometry.Point3D)ptList[0].Clone());

            int degree = 0;
            int n = ptList.Count;

            Entity entity;

            switch (poly3dType)
            {
                case Teigha.DatabaseServices.Poly3dType.QuadSplinePoly:
                    // A quadratic spline-fit polyline uses degree 2, dropped to 1 when only two
                    // points exist.
                    if (n == 2)
                        degree = 1;
                    else
                        degree = 2;

                    double[] knots = NurbsBase.UniformKnotVector(degree, n);
                    Geometry.Point4D[] controlPt = new Geometry.Point4D[n];
                    for (int i = 0; i < ptList.Count; i++)
                        controlPt[i] = new Geometry.Point4D(ptList[i].X, ptList[i].Y, ptList[i].Z);

                    entity = new CurveEx(degree, knots, controlPt);
                    SetEntityAttributes(entity, poly3d, t);
                    return entity;

                case Teigha.DatabaseServices.Poly3dType.CubicSplinePoly:
                    // Cubic spline-fit uses degree 3, reduced to n - 1 when there are only two or
                    // three points: degree 1 for two points and 2 for three.
                    if (n == 2)
                        degree = 1;
                    else if (n == 3)
                        degree = 2;
                    else
                        degree = 3;

                    knots = NurbsBase.UniformKnotVector(degree, n);
                    controlPt = new Geometry.Point4D[n];
                    for (int i = 0; i < ptList.Count; i++)
                        controlPt[i] = new Geometry.Point4D(ptList[i].X, ptList[i].Y, ptList[i].Z);

                    entity = new CurveEx(degree, knots, controlPt);
                    SetEntityAttributes(entity, poly3d, t);
                    return entity;

                default:
                    LinearPathEx lp = new LinearPathEx(ptList);
                    SetEntityAttributes(lp, poly3d, t);
                    return lp;
            }
        }

        /// <summary>
        /// Converts a Teigha spline into an Eyeshot Curve. Rational control points are stored in
        /// homogeneous form, with coordinates multiplied by their weight, so point (2,0,0) with
        /// weight 0.5 becomes (1,0,0,0.5). Non-rational points are built from X, Y and Z alone.
        /// </summary>
        private Entity ConvertSpline(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.Spline spline = e as Teigha.DatabaseServices.Spline;

            int i;
            Geometry.Point4D[] ctrlp = new Geometry.Point4D[spline.NumControlPoints];
            if (spline.IsRational)
            {
                for (i = 0; i < ctrlp.Length; i++)
                {
                    Teigha.Geometry.Point3d point3d = spline.GetControlPointAt(i);
                    double weight = spline.NurbsData.GetWeights()[i];
                    ctrlp[i] = new Geometry.Point4D(point3d.X * weight, point3d.Y * weight, point3d.Z * weight, weight);
                }
            }
            else
            {
                for (i = 0; i < ctrlp.Length; i++)
                {
                    Teigha.Geometry.Point3d point3d = spline.GetControlPointAt(i);
                    ctrlp[i] = new Geometry.Point4D(point3d.X, point3d.Y, point3d.Z);
                }
            }

            int degree = spline.Degree;
            List<double> knots;
            List<Geometry.Point4D> controlPt;
            // Rewrites the knot vector and control points through ExtractNurbsKnotsAndPoints
            // before building the curve.
            ExtractNurbsKnotsAndPoints(degree, spline.NurbsData.GetKnots().ToArray(), ctrlp, out knots, out controlPt);

            // If the Curve constructor throws for this knot and control point data, the spline is
            // skipped by returning null.
            try
            {
                Entity entity = new Eyeshot.Entities.Curve(spline.Degree, knots.ToArray(), controlPt.ToArray(), true);
                SetEntityAttributes(entity, spline, t);
                return entity;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Rebuilds a clamped knot vector. The first and last degree+1 knots are copies of kn[0]
        /// and kn[limit] whatever the original end knots were. Interior knots from index degree+1
        /// to limit-2 are copied one by one, except where an interior knot repeats degree+1 times.
        /// </summary>
        private static void ExtractNurbsKnotsAndPoints(int degree, double[] kn, Geometry.Point4D[] ctrlp, out List<double> knots, out List<Geometry.Point4D> controlPt)
        {
            int i, j, k, l, startKnotIndex, endKnotIndex;

            double knot0 = kn[0];

            int limit = kn.Length - degree;

            knots = new List<double>();
            controlPt = new List<Geometry.Point4D>();

            int nRepOld = 0;
            int nPtCounted = 0;

            for (k = 0; k <= degree; ++k)
                knots.Add(knot0);

            for (i = degree + 1; i < limit - 1; ++i)
            {
                double knot = kn[i];
                // kn[i] equal to kn[i + degree] means a run of degree+1 equal knots. The run is
                // written degree times, and one control point is dropped: the one at index
                // nPtCounted + i - nRepOld - 1.
                if (knot == kn[i + degree])
                {
                    // Multiple control point (Clamped)
                    for (j = 0; j < degree; ++j)
                        knots.Add(knot);

                    for (l = nPtCounted; l < nPtCounted + i - nRepOld - 1; ++l)
                        controlPt.Add(ctrlp[l]);

                    // Example with degree 1, kn = [0,0,1,1,2,2] and points P0,P1,P1',P2. At i = 2
                    // the run of two 1s is written once, P0 is copied, nPtCounted becomes 2
                    // (skipping P1), and i jumps past the run. The tail then adds P1' and P2,
                    // giving knots [0,0,1,2,2] and three points.
                    nPtCounted += i - nRepOld;
                    nRepOld = i;
                    i += degree;
                }
                else
                    knots.Add(knot);
            }

            for (startKnotIndex = 0; startKnotIndex <= degree; ++startKnotIndex)
                knots.Add(kn[limit]);

            // Copies every control point not yet consumed by a run, from nPtCounted to the end.
            for (endKnotIndex = nPtCounted; endKnotIndex < ctrlp.Length; ++endKnotIndex)
                controlPt.Add(ctrlp[endKnotIndex]);
        }

        /// <summary>
        /// Converts a 3D face into a Triangle when its third and fourth vertices compare equal,
        /// otherwise into a Quad. Each Teigha edge-visibility flag sets the matching bit of
        /// VisibleEdgeFlag, which starts at 0 so hidden edges leave their bit clear.
        /// </summary>
        Entity ConvertFace(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.Face face = e as Teigha.DatabaseServices.Face;

            Geometry.Point3D[] pointList = new Geometry.Point3D[4];
            for (short j = 0; j < 4; ++j)
                pointList[j] = new Geometry.Point3D(face.GetVertexAt(j).ToArray());

            if (pointList[2] == pointList[3])
            {
                //Triangle
                Triangle triangle = new Triangle(pointList[0], pointList[1], pointList[2]);
                triangle.VisibleEdgeFlag = 0;

                if (face.IsEdgeVisibleAt(0))
                    triangle.VisibleEdgeFlag |= (byte)Triangle.Edges.V1V2;

                if (face.IsEdgeVisibleAt(1))
                    triangle.VisibleEdgeFlag |= (byte)Triangle.Edges.V2V3;

                // Edge 2 runs from the third vertex back to the first, because the fourth vertex
                // coincides with the third. Edge 3 has no counterpart on a triangle.
                if (face.IsEdgeVisibleAt(2))
                    triangle.VisibleEdgeFlag |= (byte)Triangle.Edges.V3V1;

                SetEntityAttributes(triangle, face, t);

                return triangle;
            }
            else
            {
                //Quad
                Quad quad = new Quad(pointList[0], pointList[1], pointList[2], pointList[3]);
                quad.VisibleEdgeFlag = 0;

                if (face.IsEdgeVisibleAt(0))
                    quad.VisibleEdgeFlag |= (byte)Quad.Edges.V1V2;

                if (face.IsEdgeVisibleAt(1))
                    quad.VisibleEdgeFlag |= (byte)Quad.Edges.V2V3;

                if (face.IsEdgeVisibleAt(2))
                    quad.VisibleEdgeFlag |= (byte)Quad.Edges.V3V4;

                if (face.IsEdgeVisibleAt(3))
                    quad.VisibleEdgeFlag |= (byte)Quad.Edges.V4V1;

                SetEntityAttributes(quad, face, t);

                return quad;
            }
        }

        /// <summary>
        /// Delegates the geometry to the ConvertPolyFaceMesh overload that takes the PolyFaceMesh,
        /// then applies the source entity's attributes to the resulting mesh.
        /// </summary>
        Entity ConvertPolyFaceMesh(Teigha.DatabaseServices.Entity e, ReadEntityData t)
        {
            Teigha.DatabaseServices.PolyFaceMesh facemap = e as Teigha.DatabaseServices.PolyFaceMesh;
            devDept.Eyeshot.Entities.Mesh mesh = ConvertPolyFaceMesh(facemap);
            SetEntityAttributes(mesh, facemap, t);

            return mesh;
        }
        #endregion
    }
}
