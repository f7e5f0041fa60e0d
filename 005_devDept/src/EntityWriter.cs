/*
 * Turns each Eyeshot entity into a Teigha database object and appends it to the model space held
 * by the export context. WriteEntity skips entities whose layer is not exported, then picks one
 * writer by runtime type. Composite curves, FEM meshes and Solid3D objects are broken into other
 * entities, which go back through WriteEntity or on to WriteSurface. Most writers build their
 * object at the origin or in the XY plane. They then apply the matrix from
 * AttributeVisibilityConverter.GetRotationMatrix, or take points already rotated from the entity's
 * plane into XY, attach XData, and dispose the wrapper in a finally block.
 * WriteBlockExternalReference writes a block to its own file through a nested WriteAutodesk run,
 * shortening collection names before the run and restoring them afterwards.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.ComponentModel;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using Attribute = devDept.Eyeshot.Entities.Attribute;
using HatchRegion = devDept.Eyeshot.Translators.HatchRegion;
using LinearPath = devDept.Eyeshot.Entities.LinearPath;
using Xline = devDept.Eyeshot.Translators.Xline;

internal sealed partial class EntityWriter
{
    /// <summary>
    /// Chooses exactly one writer by the entity's runtime type, and C# takes the first case that
    /// matches. A type that derives from another listed type must therefore stay above it. An
    /// entity that matches no case is written as nothing, since the switch has no default branch.
    /// The worker and cancel arguments go only to the four writers whose signatures take them.
    /// </summary>
    internal static void WriteEntity(Entity e, WriteAutodesk.ExportContext t, BackgroundWorker worker, DoWorkEventArgs cancelEvent)
    {
        if (!t.GetLayers().Contains(e.LayerName)) return; // entities on layers that are not exported are skipped

        switch (e)
        {
            case Xline _:
                WriteXline((Xline) e, t);
                break;
            case Point _:
                WritePoint((Point) e, t);
                break;
            case Line _:
                WriteLine((Line) e, t);
                break;
            // Arc must stay above Circle: an Arc is also a Circle (ConvertArcToCurve2d casts one
            // to the other), so moving the Circle case up would send every arc to WriteCircle and
            // write a full circle instead.
            case Arc _:
                WriteArc((Arc) e, t);
                break;
            case Circle _:
                WriteCircle((Circle) e, t);
                break;
            // EllipticalArc must stay above Ellipse for the same reason; WriteEllipticalArc passes
            // its arc to GetEllipseAxes, which takes an Ellipse.
            case EllipticalArc _:
                WriteEllipticalArc((EllipticalArc) e, t);
                break;
            case Ellipse _:
                WriteEllipse((Ellipse) e, t);
                break;
            case AngularDim _:
                WriteAngularDim((AngularDim) e, t);
                break;
            case Attribute _:
                WriteAttribute((Attribute) e, t);
                break;
            case Bar _:
                WriteBar((Bar) e, t);
                break;
            case BlockReference _:
                WriteBlockReference((BlockReference) e, t);
                break;
            case CompositeCurve _:
                // A composite may write its sub-curves by calling WriteEntity again, so it
                // receives the worker and cancel arguments for those nested calls.
                WriteCompositeCurve((CompositeCurve) e, t, worker, cancelEvent);
                break;
            // DiametricDim must stay above RadialDim, since WriteDiametricDim casts it to
            // RadialDim; in the other order diametric dimensions would be written by
            // WriteRadialDim as radius dimensions.
            case DiametricDim _:
                WriteDiametricDim((DiametricDim) e, t);
                break;
            case Joint _:
                WriteJoint((Joint) e, t);
                break;
            case LinearDim _:
                WriteLinearDim((LinearDim) e, t);
                break;
            case OrdinateDim _:
                WriteOrdinateDim((OrdinateDim) e, t);
                break;
            case Leader _:
                WriteLeader((Leader) e, t);
                break;
            case LinearPath _:
                WriteLinearPath((LinearPath) e, t);
                break;
            case MultilineText _:
                WriteMultilineText((MultilineText) e, t);
                break;
            case Picture _:
                WritePicture((Picture) e, t);
                break;
            case PointCloud _:
                WritePointCloud((PointCloud) e, t);
                break;
            case Quad _:
                WriteQuad((Quad) e, t);
                break;
            case RadialDim _:
                WriteRadialDim((RadialDim) e, t);
                break;
            case HatchRegion _:
                WriteHatch((HatchRegion) e, t);
                break;
            case Region _:
                WriteRegion((Region) e, t);
                break;
            case Text _:
                WriteText((Text) e, t);
                break;
            case Triangle _:
                WriteTriangle((Triangle) e, t);
                break;
            case FemMesh _:
                WriteFemMesh((FemMesh) e, t, worker, cancelEvent);
                break;
            case Mesh _:
                WriteMesh((Mesh) e, t);
                break;
            case Curve _:
                WriteNurbsCurve((Curve) e, t);
                break;
            case Solid _:
                WriteSolid((Solid) e, t);
                break;
            case Solid3D _:
                WriteSolid3D((Solid3D) e, t, worker, cancelEvent);
                break;
            case Surface _:
                WriteSurface((Surface) e, t, worker, cancelEvent);
                break;
        }
    }

    /// <summary>
    /// Writes every portion of the solid as a mesh. Each portion first takes the solid's attributes
    /// through CopyAttributes, which changes the portion itself and is not undone. Whatever array
    /// PackVertices returns is assigned back to Vertices once WriteMesh has finished with the
    /// portion.
    /// </summary>
    public static void WriteSolid(Solid e, WriteAutodesk.ExportContext t)
    {
        for (var i = 0; i < e.Portions.Count; i++)
        {
            var p = e.Portions[i];
            p.CopyAttributes(e);

            var origVertices = p.PackVertices();

            WriteMesh(p, t);

            p.Vertices = origVertices;
        }
    }

    public static void WritePoint(Point e, WriteAutodesk.ExportContext t)
    {
        // Only the first vertex is read; the point is written with no plane matrix applied.
        var p = new Teigha.DatabaseServices.DBPoint(new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray()));
        // The wrapper is disposed in finally whether or not appending and XData succeed; most
        // writers below follow this same pattern.
        try
        {
            t.GetModelSpace().AppendEntity(p);
            AttributeVisibilityConverter.SetXData(e, p, t);
        }
        finally
        {
            p.Dispose();
        }
    }

    public static void WriteLine(Line e, WriteAutodesk.ExportContext t)
    {
        // Both end points are taken straight from the first two vertices, so no plane matrix is
        // involved for lines.
        var l = new Teigha.DatabaseServices.Line(new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray()), new Teigha.Geometry.Point3d(((Point2D)e.Vertices[1]).ToArray()));
        try
        {
            t.GetModelSpace().AppendEntity(l);
            AttributeVisibilityConverter.SetXData(e, l, t);
        }
        finally
        {
            l.Dispose();
        }
    }

    public static void WriteXline(Xline e, WriteAutodesk.ExportContext t)
    {
        // Writes an unbounded line through the first vertex along Direction, with base point and
        // direction set before the object is appended.
        var l = new Teigha.DatabaseServices.Xline();
        try
        {
            l.BasePoint = new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray());
            l.UnitDir = new Teigha.Geometry.Vector3d(((Point2D)e.Direction).ToArray());
            t.GetModelSpace().AppendEntity(l);
            AttributeVisibilityConverter.SetXData(e, l, t);
        }
        finally
        {
            l.Dispose();
        }
    }
    
    public static void WriteArc(Arc e, WriteAutodesk.ExportContext t)
    {
        // Arcs sweeping more than 359.999999 degrees are written as full circles through
        // WriteCircle, e.g. an arc of 359.9999995 degrees becomes a Circle with the same plane,
        // center and radius. CopyAttributes gives the substitute circle the arc's attributes, so
        // it is written with the arc's XData source.
        if (e.AngleInDegrees > 359.999999) // "almost 360"
        {
            var circle = new Circle(e.Plane, e.Center, e.Radius);
            circle.CopyAttributes(e);
            WriteCircle(circle, t);
            return;
        }

        // The arc is created centered at the origin in XY, with the domain ends as start and end
        // angles, so its final position and plane come only from the GetRotationMatrix transform
        // applied next.
        var arc = new Teigha.DatabaseServices.Arc(Teigha.Geometry.Point3d.Origin, e.Radius, e.Domain.t0, e.Domain.t1);
        try
        {
            arc.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            t.GetModelSpace().AppendEntity(arc);
            AttributeVisibilityConverter.SetXData(e, arc, t);
        }
        finally
        {
            arc.Dispose();
        }
    }

    public static void WriteCircle(Circle e, WriteAutodesk.ExportContext t)
    {
        // Same scheme as WriteArc: a circle of the entity's radius on the origin with normal +Z,
        // placed afterwards by the matrix from GetRotationMatrix.
        var circle = new Teigha.DatabaseServices.Circle(Teigha.Geometry.Point3d.Origin, new Teigha.Geometry.Vector3d(0,0,1), e.Radius);
        try
        {
            circle.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            t.GetModelSpace().AppendEntity(circle);
            AttributeVisibilityConverter.SetXData(e, circle, t);
        }
        finally
        {
            circle.Dispose();
        }
    }

    /// <summary>
    /// Builds a Teigha ellipse at the origin and places it with the GetRotationMatrix transform.
    /// When RadiusY is the larger radius, GetEllipseAxes returns a major axis along Y and an offset
    /// of −π/2, which is added to both domain ends before they go to
    /// EllipticalArc.GetIntervalOfAngles, whose outputs are used as the start and end parameters.
    /// </summary>
    public static void WriteEllipticalArc(EllipticalArc e, WriteAutodesk.ExportContext t)
    {
        GetEllipseAxes(e, out var majorAxis, out var ratio, out var majorAxisOffsetAngle);
        EllipticalArc.GetIntervalOfAngles(e.RadiusX, e.RadiusY, e.Domain.t0 + majorAxisOffsetAngle, e.Domain.t1 + majorAxisOffsetAngle, out var startParameter, out var endParameter);

        // Both ends shift together by one full turn, so the span is kept while the start moves
        // toward 0..2π; e.g. start −0.5 and end 1.0 become about 5.783 and 7.283. Only one shift
        // is applied, so a start below −2π or above 4π stays outside that range.
        if (startParameter < 0.0)
        {
            startParameter += 2 * Math.PI;
            endParameter += 2 * Math.PI;
        }
        if (startParameter > 2 * Math.PI)
        {
            startParameter -= 2 * Math.PI;
            endParameter -= 2 * Math.PI;
        }
        // A span above 2π, or below 0.001 including negative spans, becomes one full turn from the
        // start; e.g. start 1.0 and end 1.0005 give end 1.0 + 2π ≈ 7.283, so a very short arc is
        // written as the whole ellipse.
        if (endParameter - startParameter > 2 * Math.PI || endParameter - startParameter < 0.001)
        {
            endParameter = startParameter + 2 * Math.PI;
        }

        var ellipse = new Teigha.DatabaseServices.Ellipse(Teigha.Geometry.Point3d.Origin, new Teigha.Geometry.Vector3d(0, 0, 1), majorAxis, ratio, startParameter, endParameter);

        try
        {
            t.GetModelSpace().AppendEntity(ellipse);
            ellipse.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            AttributeVisibilityConverter.SetXData(e, ellipse, t);
        }
        finally
        {
            ellipse.Dispose();
        }
    }

    public static void WriteEllipse(Ellipse e, WriteAutodesk.ExportContext t)
    {
        // Writes the complete ellipse with parameters 0 to 2π; only the major axis and ratio from
        // GetEllipseAxes are used here.
        GetEllipseAxes(e, out var majorAxis, out var ratio, out var majorAxisOffsetAngle);

        var ellipse = new Teigha.DatabaseServices.Ellipse(Teigha.Geometry.Point3d.Origin, new Teigha.Geometry.Vector3d(0, 0, 1), majorAxis, ratio, 0, 2 * Math.PI);

        try
        {
            t.GetModelSpace().AppendEntity(ellipse);
            ellipse.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            AttributeVisibilityConverter.SetXData(e, ellipse, t);
        }
        finally
        {
            ellipse.Dispose();
        }
    }

    /// <summary>
    /// Chooses the longer radius as the major axis and returns the minor-to-major ratio, which is
    /// at most 1. For RadiusX 2 and RadiusY 5 the result is majorAxis (0,5,0), ratio 0.4 and offset
    /// −π/2; for RadiusX 5 and RadiusY 2 it is (5,0,0), 0.4 and 0. Equal radii take the X branch
    /// with ratio 1.
    /// </summary>
    public static void GetEllipseAxes(Ellipse e, out Teigha.Geometry.Vector3d majorAxis, out double ratio, out double majorAxisOffsetAngle)
    {
        majorAxisOffsetAngle = 0;
        if (e.RadiusX >= e.RadiusY)
        {
            majorAxis = new Teigha.Geometry.Vector3d(e.RadiusX, 0, 0);
            ratio = e.RadiusY / e.RadiusX;
        }
        else
        {
            majorAxis = new Teigha.Geometry.Vector3d(0, e.RadiusY, 0);
            ratio = e.RadiusX / e.RadiusY;
            majorAxisOffsetAngle = -Math.PI / 2;
        }
    }

    /// <summary>
    /// Writes a three-point angular dimension in the XY frame. GetPoints supplies the points
    /// already rotated out of the dimension's plane, and only their X and Y are kept, so no
    /// TransformBy is applied to this dimension.
    /// </summary>
    public static void WriteAngularDim(AngularDim e, WriteAutodesk.ExportContext t)
    {
        var dim = new Teigha.DatabaseServices.Point3AngularDimension();
        try
        {
            dim.SetDatabaseDefaults(t.GetDatabase());

            t.GetModelSpace().AppendEntity(dim);
            AttributeVisibilityConverter.SetXData(e, dim, t);
            GetPoints(e, out Point3D p0, out Point3D p1, out Point3D p2, out Point3D p3);
            // The center is the origin, the same center GetPoints uses for the arc from which the
            // arc point is taken.
            dim.CenterPoint = Teigha.Geometry.Point3d.Origin;
            dim.XLine1Point = new Teigha.Geometry.Point3d(p0.X, p0.Y, 0);
            dim.XLine2Point = new Teigha.Geometry.Point3d(p1.X, p1.Y, 0);
            dim.ArcPoint = new Teigha.Geometry.Point3d(p2.X, p2.Y, 0);
            dim.TextPosition = new Teigha.Geometry.Point3d(p3.X, p3.Y, 0);

            dim.Dimadec = e.Precision;
            dim.DimensionText = e.TextOverride;
            dim.Dimexo = e.ExtLineOffset;
            dim.Dimexe = e.ExtLineExt;

            AttributeVisibilityConverter.ManageArrowheads(dim, e.LeftArrowhead, e.RightArrowhead);

            AttributeVisibilityConverter.ManageBlockExport((Dimension)e, dim, t);
        }
        finally
        {
            dim.Dispose();
        }
    }

    /// <summary>
    /// Fills the four defining points of an angular dimension in the XY frame. Vertices is
    /// regenerated when null because the text position is read from Vertices[4]. The arc point is
    /// the midpoint of an origin-centered arc with the dimension's radius and angles; e.g. radius
    /// 10 over a quarter turn starting at 0 gives about (7.071, 7.071).
    /// </summary>
    private static void GetPoints(AngularDim e, out Point3D xline1Point, out Point3D xline2Point, out Point3D arcPoint, out Point3D textPosition)
    {
        if (e.Vertices == null)
        {
            e.Regen(new RegenParams(0, null));
        }

        var transf = new Transformation();
        transf.Rotation(e.Plane, Plane.XY);

        xline1Point = transf * e.ExtLine1;
        xline2Point = transf * e.ExtLine2;
        var arc = new Arc(Plane.XY, Point3D.Origin, e.Radius, e.StartAngle, e.EndAngle);
        arcPoint = arc.MidPoint;
        textPosition = transf * e.Vertices[4];
    }

    /// <summary>
    /// Writes the attribute as an AttributeDefinition at the origin of model space, then places it
    /// with the GetRotationMatrix transform. A width factor of −1 resolves to the text style's
    /// factor, and a null or empty style name selects the "Standard" style id.
    /// </summary>
    public static void WriteAttribute(Attribute e, WriteAutodesk.ExportContext t)
    {
        var att = new Teigha.DatabaseServices.AttributeDefinition();
        try
        {
            t.GetModelSpace().AppendEntity(att);
            att.Position = Teigha.Geometry.Point3d.Origin;

            att.Tag = e.Tag;
            att.TextString = e.Value;
            att.Prompt = e.Prompt;
            att.Height = e.Height;

            att.Invisible = e.Invisible;
            att.Constant = e.Constant;
            att.Verifiable = e.Verify;
            att.Preset = e.Preset;

            att.IsMirroredInX = e.Backward;
            att.IsMirroredInY = e.UpsideDown;
            att.WidthFactor = GetWidthFactor(e.WidthFactor, e.StyleName, t.GetTextStyles());
            att.Justify = devDept.Eyeshot.Translators.WriteAutodesk.ConvertTextAlignment(e.Alignment);

            att.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            AttributeVisibilityConverter.SetXData(e, att, t);
            att.TextStyleId = t.txtStyles[String.IsNullOrEmpty(e.StyleName) ? "Standard" : e.StyleName];
        }
        finally
        {
            att.Dispose();
        }
    }

    public static void WriteBar(Bar e, WriteAutodesk.ExportContext t)
    {
        // Create mesh for the bar itself
        WriteAutodesk.ConvertMesh(e, e.Vertices, e.Triangles, t);
    }

    /// <summary>
    /// Inserts a reference to the named block. The scale factors are set on the reference directly
    /// and divided out of a clone of the entity's transformation, so TransformBy adds only rotation
    /// and translation and the scale is not applied twice. The clone leaves the entity's own
    /// Transformation unchanged.
    /// </summary>
    public static void WriteBlockReference(BlockReference e, WriteAutodesk.ExportContext t)
    {
        var mTransf = (Transformation) e.Transformation.Clone();

        // The full transformation resolved through the block collection is used only to place
        // attribute references in SetAcadDatabaseAttributes.
        var nMatX = e.GetFullTransformation(t.GetBlocks());

        var originalScaleFactorX = e.ScaleFactorX;
        var originalScaleFactorY = e.ScaleFactorY;
        var originalScaleFactorZ = e.ScaleFactorZ;

        var blockTableId = WriteAutodesk.ConvertObjectId(t.GetDatabase(), e.BlockName.Trim());
        var BlockRef = new Teigha.DatabaseServices.BlockReference(Teigha.Geometry.Point3d.Origin, blockTableId);

        try
        {
            t.GetModelSpace().AppendEntity(BlockRef);

            BlockRef.ScaleFactors = new Teigha.Geometry.Scale3d(originalScaleFactorX, originalScaleFactorY, originalScaleFactorZ);

            // Each of the first three columns holds an axis scaled by its factor; dividing column
            // 0 by X, column 1 by Y and column 2 by Z leaves unit axes. For ScaleFactorX 2, a
            // first column of (2,0,0) becomes (1,0,0).
            mTransf[0, 0] /= originalScaleFactorX;
            mTransf[1, 0] /= originalScaleFactorX;
            mTransf[2, 0] /= originalScaleFactorX;

            mTransf[0, 1] /= originalScaleFactorY;
            mTransf[1, 1] /= originalScaleFactorY;
            mTransf[2, 1] /= originalScaleFactorY;
            
            mTransf[0, 2] /= originalScaleFactorZ;
            mTransf[1, 2] /= originalScaleFactorZ;
            mTransf[2, 2] /= originalScaleFactorZ;

            var matAcadOk = new Teigha.Geometry.Matrix3d(mTransf.MatrixAsVectorByRow);
            // If Teigha does not report the unscaled matrix as scaled-orthogonal, for instance
            // when shear remains, an EyeshotException is thrown; the reference has already been
            // appended by then.
            if (!matAcadOk.IsScaledOrtho())
            {
                throw new devDept.Eyeshot.EyeshotException("multiple Z scales in effect?");
            }
            else
            {
                BlockRef.TransformBy(matAcadOk);
            }

            // Attribute references are added only after the insert has its final scale and
            // transform.
            SetAcadDatabaseAttributes(e, t, BlockRef, nMatX, originalScaleFactorX, originalScaleFactorY, originalScaleFactorZ);
            AttributeVisibilityConverter.SetXData(e, BlockRef, t);

            var block = t.GetBlocks()[e.BlockName];

            // For a BlockEx whose export mode is not None, the reference is repointed to the table
            // record kept for that name in the exported-blocks collection, replacing the id found
            // by name in the database.
            if (block is BlockEx blockEx && blockEx.ExportMode != WriteAutodesk.blockExportType.None)
            {
                BlockRef.BlockTableRecord = t.GetExportedBlocks()[e.BlockName].BlockTableRecordId;
            }
        }
        finally
        {
            BlockRef.Dispose();
        }
    }

    /// <summary>
    /// Adds one AttributeReference to BlockRef for each entry of e.Attributes; with none, nothing
    /// happens. Each reference is placed by its own plane, carried through the insert's full
    /// transformation nMatX, then stripped of the insert's scale factors column by column, as done
    /// for the insert itself.
    /// </summary>
    private static void SetAcadDatabaseAttributes(BlockReference e, WriteAutodesk.ExportContext t, Teigha.DatabaseServices.BlockReference BlockRef, Transformation nMatX,
        double originalScaleFactorX, double originalScaleFactorY, double originalScaleFactorZ)
    {
        if (e.Attributes.Count > 0) // Attributes
        {
            foreach (KeyValuePair<string, AttributeReference> pair in e.Attributes)
            {
                var attr = pair.Value;
                var att = new Teigha.DatabaseServices.AttributeReference();
                try
                {
                    att.SetDatabaseDefaults(t.GetDatabase());

                    BlockRef.AttributeCollection.AppendAttribute(att);

                    // The tag is the key up to its first '['; e.g. "PART[2]" gives "PART", and a
                    // key without '[' is used whole.
                    var keyString = pair.Key;
                    if (keyString.Contains("["))
                        keyString = keyString.Substring(0, keyString.IndexOf("["));

                    att.Tag = keyString;
                    att.TextString = attr.Value;
                    // Height is scaled by the insert's Y factor and the width factor by X over Y;
                    // e.g. style factor 1, ScaleFactorX 3 and ScaleFactorY 1.5 give height ×1.5
                    // and width factor 2.
                    att.Height = attr.Height * originalScaleFactorY;
                    att.Invisible = attr.Invisible;

                    att.IsMirroredInX = attr.Backward;
                    att.IsMirroredInY = attr.UpsideDown;

                    var actualWidthFactor = GetWidthFactor(attr.WidthFactor, attr.StyleName, t.GetTextStyles());

                    att.WidthFactor = (actualWidthFactor * originalScaleFactorX) / originalScaleFactorY;
                    att.Justify = devDept.Eyeshot.Translators.WriteAutodesk.ConvertTextAlignment(attr.Alignment);

                    var pl = attr.Plane;
                    var mTransfAttrib = new Transformation(pl.Origin, pl.AxisX, pl.AxisY, pl.AxisZ);

                    // The attribute's own plane frame is applied first and the insert's full
                    // transformation after it, so the unscaling below works on the combined world
                    // placement.
                    mTransfAttrib = nMatX* mTransfAttrib;

                    var attacheAcadTransformation = mTransfAttrib;
                    attacheAcadTransformation[0, 0] /= originalScaleFactorX;
                    attacheAcadTransformation[1, 0] /= originalScaleFactorX;
                    attacheAcadTransformation[2, 0] /= originalScaleFactorX;
                    attacheAcadTransformation[0, 1] /= originalScaleFactorY;
                    attacheAcadTransformation[1, 1] /= originalScaleFactorY;
                    attacheAcadTransformation[2, 1] /= originalScaleFactorY;
                    attacheAcadTransformation[0, 2] /= originalScaleFactorZ;
                    attacheAcadTransformation[1, 2] /= originalScaleFactorZ;
                    attacheAcadTransformation[2, 2] /= originalScaleFactorZ;
                    att.TransformBy(new Teigha.Geometry.Matrix3d(attacheAcadTransformation.MatrixAsVectorByRow));

                    AttributeVisibilityConverter.SetXData(attr, att, t);
                    att.TextStyleId = t.txtStyles[String.IsNullOrEmpty(attr.StyleName) ? "Standard" : attr.StyleName];
                }
                finally
                {
                    att.Dispose();
                }
            }
        }
    }

    /// <summary>
    /// Resolves a width factor: −1 stands for the style's own factor, looked up under the given
    /// name or "Standard" when the name is null; any other value, 0 included, is returned
    /// unchanged. E.g. (−1, null) returns the Standard style's WidthFactor and (0.8, "X") returns
    /// 0.8.
    /// </summary>
    private static double GetWidthFactor(double e, string t, TextStyleKeyedCollection x)
    {
        // -1 stands for the width factor of the text style
        return e == -1 ? x[t == null ? "Standard" : t].WidthFactor : e;
    }

    /// <summary>
    /// Writes a composite curve either as one lightweight polyline or curve by curve. The polyline
    /// is used only when the curve is planar within the tolerance and has two or more sub-curves
    /// that are all lines or arcs; every other case writes each sub-curve through WriteEntity.
    /// </summary>
    public static void WriteCompositeCurve(CompositeCurve e, WriteAutodesk.ExportContext t, BackgroundWorker worker, DoWorkEventArgs cancelEvent)
    {
        // The planarity tolerance scales with size: 1e-9 times the bounding box diagonal when the
        // box is known, e.g. a diagonal of 1000 gives 1e-6; without a box it stays 1e-9.
        double planarityTolerance = 1e-9;
        if (e.BoxMin != null)
        {
            planarityTolerance *= e.BoxSize.Diagonal;
        }
        // Check if contours are all lines and arcs and they are on a plane
        bool isPlanar = e.IsPlanar(planarityTolerance, out var plane);
        bool estrudeAsPolyline = e.CurveList.Count != 1; // This can happen if there is only a closed Arc or a closed NurbsCurve
        // A single sub-curve, even a plain line or arc, always takes the per-curve branch.
        if (estrudeAsPolyline)
        {
            foreach (var c in e.CurveList)
            {
                if (!(c is Line) && !(c is Arc))
                {
                    estrudeAsPolyline = false;
                    break;
                }
            }
        }

        if (isPlanar && estrudeAsPolyline)
        {
            // Rotates the plane found by IsPlanar onto XY, so the X and Y of each transformed
            // point are the polyline's 2D vertex.
            var transf = new Transformation();
            transf.Rotation(plane, Plane.XY);

            // Polyline through the curve end points
            var polyline = new Teigha.DatabaseServices.Polyline(e.CurveList.Count + 1);
            try
            {
                t.GetModelSpace().AppendEntity(polyline);

                // Vertices are the start of the first sub-curve followed by the end of every
                // sub-curve, so n sub-curves give n+1 vertices, and each sub-curve is taken to
                // begin where the previous one ends.
                var startPoint = transf * e.CurveList[0].StartPoint;
                
                polyline.AddVertexAt(0, new Teigha.Geometry.Point2d(startPoint[0], startPoint[1]), 0, 0, 0); // start point

                for (int i = 1; i < e.CurveList.Count + 1; i++)
                {
                    ICurve c = e.CurveList[i - 1];
                    var endPoint = transf * c.EndPoint;
                    polyline.AddVertexAt(i, new Teigha.Geometry.Point2d(endPoint[0], endPoint[1]), 0, 0, 0); // end point
                }

                // Arcs Bulges
                for (int i = 0; i < e.CurveList.Count; i++)
                {
                    var entity = (Entity)e.CurveList[i]; // this doesn't create a copy

                    if (entity is Arc arc)
                    {
                        // The bulge of segment i is tan(θ/4) for arc i; e.g. a quarter arc gives
                        // tan(π/8) ≈ 0.414 and a half circle gives 1. Segments from lines keep the
                        // 0 bulge set when their vertices were added.
                        var ang = Math.Tan(arc.AngleInRadians / 4.0);

                        // An arc whose normal matches the polyline plane's normal keeps the bulge
                        // positive; an arc with the opposite normal turns the other way within the
                        // plane and gets the negative bulge.
                        if (Vector3D.AreCoincident(((PlanarEntity)arc).Plane.AxisZ, plane.AxisZ))
                        {
                            polyline.SetBulgeAt(i, ang);
                        }
                        else
                        {
                            polyline.SetBulgeAt(i, -ang);
                        }
                    }
                }

                // The matrix built from the plane's origin and axes takes the polyline, which was
                // built in XY, back onto the plane found by IsPlanar.
                var transfInv = new Transformation(plane.Origin, plane.AxisX, plane.AxisY, plane.AxisZ);
                transfInv.Transpose();
                polyline.TransformBy(new Teigha.Geometry.Matrix3d(transfInv.MatrixAsVectorByColumn));
                polyline.Closed = e.IsClosed;
                AttributeVisibilityConverter.SetXData(e, polyline, t);
            }
            finally
            {
                polyline.Dispose();
            }
        }
        else
        {
            // Write each curve on its own
            foreach (var entity in e.CurveList)
            {
                // The cast keeps the same object, so CopyAttributes gives the sub-curve itself the
                // composite's attributes, which remain after writing; WriteEntity then applies its
                // layer check to the sub-curve as it now stands.
                var curve = (Entity)entity;
                curve.CopyAttributes(e);

                WriteEntity(curve, t, worker, cancelEvent);
            }
        }
    }

    /// <summary>
    /// Writes a diameter dimension around the origin. GetPoints halves e.Distance when told the
    /// dimension is diametric, and the far chord point is the chord point mirrored through the
    /// origin, e.g. (3,4) and (−3,−4).
    /// </summary>
    public static void WriteDiametricDim(DiametricDim e, WriteAutodesk.ExportContext t)
    {
        var dim = new Teigha.DatabaseServices.DiametricDimension();
        try
        {
            dim.SetDatabaseDefaults(t.GetDatabase());

            t.GetModelSpace().AppendEntity(dim);
            AttributeVisibilityConverter.SetXData(e, dim, t);

            GetPoints((RadialDim) e, true, out Point3D p0, out Point3D p1);
            dim.ChordPoint = new Teigha.Geometry.Point3d(p0.X, p0.Y, 0);
            
            dim.FarChordPoint = new Teigha.Geometry.Point3d(-p0.X, -p0.Y, 0);
            dim.LeaderLength = 0.0;
            dim.TextPosition = new Teigha.Geometry.Point3d(p1.X, p1.Y, 0);
            dim.Dimcen = (e.CenterMarkSize);
            dim.Dimdec = e.Precision;
            dim.DimensionText = e.TextOverride;

            AttributeVisibilityConverter.ManageArrowheads(dim, e.LeftArrowhead, e.RightArrowhead);

            AttributeVisibilityConverter.ManageBlockExport((Dimension)e, dim, t);
        }
        finally
        {
            dim.Dispose();
        }
    }

    public static void WriteJoint(Joint e, WriteAutodesk.ExportContext t)
    {
        // Create mesh for the joint itself
        WriteAutodesk.ConvertMesh(e, e.Vertices, e.Triangles, t);
    }

    /// <summary>
    /// Writes a linear dimension as a rotated dimension with rotation 0, measuring along X of the
    /// XY frame its points are rotated into. The show flags become suppress flags by negation, so
    /// ShowExtLine1 true sets Dimse1 false.
    /// </summary>
    public static void WriteLinearDim(LinearDim e, WriteAutodesk.ExportContext t)
    {
        var dim = new Teigha.DatabaseServices.RotatedDimension();
        try
        {
            dim.SetDatabaseDefaults(t.GetDatabase());
            t.GetModelSpace().AppendEntity(dim);
            AttributeVisibilityConverter.SetXData(e, dim, t);

            dim.Rotation = 0.0;

            GetPoints(e, out Point3D p0, out Point3D p1, out Point3D p2, out Point3D p3);
            dim.XLine1Point = new Teigha.Geometry.Point3d(p0.X, p0.Y, 0);
            dim.XLine2Point = new Teigha.Geometry.Point3d(p1.X, p1.Y, 0);
            dim.DimLinePoint = new Teigha.Geometry.Point3d(p2.X, p2.Y, 0);
            dim.TextPosition = new Teigha.Geometry.Point3d(p3.X, p3.Y, 0);

            dim.Dimdec = (e.Precision);
            dim.DimensionText = e.TextOverride;

            dim.Dimexo = e.ExtLineOffset;
            dim.Dimexe = e.ExtLineExt;

            dim.Dimse1 = !e.ShowExtLine1;
            dim.Dimse2 = !e.ShowExtLine2;

            AttributeVisibilityConverter.ManageArrowheads(dim, e.LeftArrowhead, e.RightArrowhead);

            AttributeVisibilityConverter.ManageBlockExport((Dimension)e, dim, t);
        }
        finally
        {
            dim.Dispose();
        }
    }

    /// <summary>
    /// Extension-line and dimension-line points in the XY frame. The first extension point is fixed
    /// at the origin; the second extension point, the dimension-line point Vertices[1] and the text
    /// position are the dimension's values rotated from its plane. Vertices is regenerated when
    /// null because Vertices[1] is read.
    /// </summary>
    private static void GetPoints(LinearDim e, out Point3D xline1Point, out Point3D xline2Point, out Point3D dimLinePoint, out Point3D textPosition)
    {
        if (e.Vertices == null)
        {
            e.Regen(new RegenParams(0, null));
        }

        xline1Point = Point3D.Origin;
        var transf = new Transformation();
        transf.Rotation(e.Plane, Plane.XY);
        xline2Point = transf*e.ExtLine2;
        dimLinePoint = transf*e.Vertices[1];
        textPosition = transf * e.DimLinePosition;
    }

    /// <summary>
    /// Writes an ordinate dimension whose four points come from GetPoints in the XY frame with Z
    /// dropped; IsVertical is copied straight into UsingXAxis.
    /// </summary>
    public static void WriteOrdinateDim(OrdinateDim e, WriteAutodesk.ExportContext t)
    {
        var dim = new Teigha.DatabaseServices.OrdinateDimension();
        try
        {
            dim.SetDatabaseDefaults(t.GetDatabase());
            t.GetModelSpace().AppendEntity(dim);
            AttributeVisibilityConverter.SetXData(e, dim, t);

            dim.UsingXAxis = e.IsVertical;

            GetPoints(e, out Point3D p0, out Point3D p1, out Point3D p2, out Point3D p3);
            dim.Origin = new Teigha.Geometry.Point3d(p0.X, p0.Y, 0);
            dim.DefiningPoint = new Teigha.Geometry.Point3d(p1.X, p1.Y, 0);
            dim.LeaderEndPoint = new Teigha.Geometry.Point3d(p2.X, p2.Y, 0);
            dim.TextPosition = new Teigha.Geometry.Point3d(p3.X, p3.Y, 0);

            dim.Dimdec = e.Precision;
            dim.DimensionText = e.TextOverride;
            dim.Dimexo = e.ExtLineOffset;

            // Horizontal rotation is measured between the X axis of the plane's OCS and the X axis of the dimension plane
            Transformation.AutocadOCS(e.Plane.AxisZ, out var xDir, out var yDir);
            // wPlane's X axis is the OCS X that AutocadOCS derives from the plane normal alone, so
            // hor is zero whenever the dimension plane's X axis already equals that direction.
            var wPlane = new Plane(Point3D.Origin, xDir, yDir);
            var hor = Vector3D.AngleBetween(wPlane.AxisX, e.Plane.AxisX);
            dim.HorizontalRotation = hor;

            AttributeVisibilityConverter.ManageBlockExport((Dimension)e, dim, t);
        }
        finally
        {
            dim.Dispose();
        }
    }

    /// <summary>
    /// Output order is origin, defining point, leader end and text position, matching how
    /// WriteOrdinateDim assigns p0 to p3; the first output, named dimLinePoint, holds e.Origin
    /// rotated into XY. Vertices is regenerated when null before the points are read.
    /// </summary>
    private static void GetPoints(OrdinateDim e, out Point3D dimLinePoint, out Point3D definitionPoint, out Point3D leaderEndPoint, out Point3D textPosition)
    {
        if (e.Vertices == null)
            e.Regen(0);

        var transf = new Transformation();
        transf.Rotation(e.Plane, Plane.XY);
        dimLinePoint = transf*e.Origin;
        leaderEndPoint = transf*e.LeaderEndPoint;
        definitionPoint = transf*e.DefiningPoint;
        textPosition = transf * e.DimLinePosition;
    }

    /// <summary>
    /// Writes a leader through the entity's vertices rotated into XY, keeping Z. The arrow block,
    /// the GetRotationMatrix transform, the scale and the arrowhead size are applied after the
    /// vertices are in place.
    /// </summary>
    public static void WriteLeader(Leader e, WriteAutodesk.ExportContext t)
    {
        var leader = new Teigha.DatabaseServices.Leader();
        try
        {
            leader.SetDatabaseDefaults(t.GetDatabase());

            t.GetModelSpace().AppendEntity(leader);
            AttributeVisibilityConverter.SetXData(e, leader, t);

            if (e.Vertices == null)
                e.Regen(0);

            var transf = new Transformation();
            transf.Rotation(e.Plane, Plane.XY);
            foreach (var p in e.Vertices)
            {
                var pt = transf*p;
                leader.AppendVertex(new Teigha.Geometry.Point3d(pt.X, pt.Y, pt.Z));
            }

            // The arrow block id is looked up by name through the leader's dimension style. The
            // name is set on Dimblk1s and the resulting Dimblk1 id is read back, then the previous
            // Dimblk1 is restored, so the style ends as it started and only the leader gets the id
            // through Dimldrblk. The style is opened for write because Dimblk1s is assigned.
            var dimstyle = (Teigha.DatabaseServices.DimStyleTableRecord)leader.DimensionStyle.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite);
            Teigha.DatabaseServices.ObjectId wArrowBlockName;
            try
            {
                var originalArrowBlock = dimstyle.Dimblk1;
                dimstyle.Dimblk1s = ReadAutodesk.ArrowheadTypeToName(e.Arrowhead);
                wArrowBlockName = dimstyle.Dimblk1;
                dimstyle.Dimblk1 = originalArrowBlock;
            }
            finally
            {
                if (dimstyle != null) dimstyle.Dispose();
            }
            leader.Dimldrblk = (wArrowBlockName);
            leader.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            leader.Dimscale = (e.Scale);
            leader.Dimasz = (e.ArrowheadSize);
        }
        finally
        {
            leader.Dispose();
        }
    }


    /// <summary>
    /// Paths planar within 1e-6 become a lightweight polyline, others a Polyline3d of simple
    /// vertices. In the planar case the normal comes from the plane, and vertices are projected
    /// onto a plane built from that normal, so the 2D coordinates lie in the frame the normal
    /// defines.
    /// </summary>
    public static void WriteLinearPath(LinearPath e, WriteAutodesk.ExportContext t)
    {
        if (e.IsPlanar(0.000001, out var plane))
        {
            var polyline = new Teigha.DatabaseServices.Polyline(e.Vertices.Length);
            try
            {
                t.GetModelSpace().AppendEntity(polyline);

                polyline.Normal = new Teigha.Geometry.Vector3d(plane.AxisZ.X, plane.AxisZ.Y, plane.AxisZ.Z);
                // For a plane equation of the form ax+by+cz+D=0 with a unit normal, −D is the
                // signed offset along the normal; e.g. the plane z = 5 with normal (0,0,1) has D =
                // −5 and elevation 5.
                polyline.Elevation = -plane.Equation.D;
                polyline.ConstantWidth = e.GlobalWidth;

                var pl = ReadAutodesk.CreatePlaneFromOcs(((Point2D)plane.AxisZ).ToArray());

                for (var i = 0; i < e.Vertices.Length; i++)
                {
                    var point = new Teigha.Geometry.Point2d(pl.Project(e.Vertices[i]).ToArray());
                    polyline.AddVertexAt(i, point, 0, 0, 0);
                }
                polyline.Closed = e.IsClosed;

                AttributeVisibilityConverter.SetXData(e, polyline, t);
            }
            finally
            {
                polyline.Dispose();
            }
        }
        else
        {
            var polyline = new Teigha.DatabaseServices.Polyline3d();
            try
            {
                t.GetModelSpace().AppendEntity(polyline);

                polyline.PolyType = Teigha.DatabaseServices.Poly3dType.SimplePoly;

                // Each vertex object is appended to the 3D polyline and its wrapper then disposed;
                // positions are used as they are, with no projection.
                for (var i = 0; i < e.Vertices.Length; i++)
                {
                    var vtx = new Teigha.DatabaseServices.PolylineVertex3d();
                    try
                    {
                        vtx.Position = new Teigha.Geometry.Point3d(e.Vertices[i].ToArray());
                        polyline.AppendVertex(vtx);
                    }
                    finally
                    {
                        if (vtx != null) vtx.Dispose();
                    }
                }

                polyline.Closed = e.IsClosed;

                AttributeVisibilityConverter.SetXData(e, polyline, t);
            }
            finally
            {
                if (polyline != null) polyline.Dispose();
            }
        }
    }

    /// <summary>
    /// Always throws EyeshotException; no Curve2d is ever returned and the matrix is not read.
    /// </summary>
    public Teigha.Geometry.Curve2d ThrowUnsupportedCurve2d(Transformation matrix)
    {
        throw new EyeshotException("Not implemented FromNurb2d");
    }

    /// <summary>
    /// Writes multiline text placed at the origin and moved by the GetRotationMatrix transform.
    /// Contents carry \P breaks and \W width codes from GetFormattedMText, with the text style's
    /// width factor as the baseline.
    /// </summary>
    public static void WriteMultilineText(MultilineText e, WriteAutodesk.ExportContext t)
    {
        var text = new Teigha.DatabaseServices.MText();
        try
        {
            t.GetModelSpace().AppendEntity(text);

            text.Contents = GetFormattedMText(e.TextString, e.WidthFactors, t.GetTextStyle(e.StyleName).WidthFactor);

            // The spacing check uses LineSpaceDistance / Height × 3/5 and must land between 0.25
            // and 4; e.g. Height 2.5 with distance 4.1667 gives 1.0, while distance 20 gives 4.8
            // and throws. The throw comes after the MText has been appended.
            double ratio = e.LineSpaceDistance / e.Height * 3 / 5;
            if (ratio < 0.25 || ratio > 4)
            {
                throw new EyeshotException("Line Spacing Factor must be between 0.25 and 4");
            }

            text.TextHeight = e.Height;
            text.LineSpaceDistance = e.LineSpaceDistance;
            text.Width = e.Width;
            text.Location = Teigha.Geometry.Point3d.Origin;

            text.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            AttributeVisibilityConverter.SetXData(e, text, t);
            text.TextStyleId = t.txtStyles[String.IsNullOrEmpty(e.StyleName) ? "Standard" : e.StyleName];
            text.Attachment = devDept.Eyeshot.Translators.WriteAutodesk.ConvertTextAlignment(e.Alignment);
        }
        finally
        {
            text.Dispose();
        }
    }

    /// <summary>
    /// Converts Environment.NewLine breaks into \P paragraph codes and prefixes each line whose
    /// width factor differs from the one before with \W&lt;factor&gt;;. widthFactors[k] belongs to
    /// line k, with −1 meaning the style factor, and lines past the end of the array add no code.
    /// E.g. lines A, B, C with factors [2, −1, −1] and style factor 1 give \W2;A\P\W1;B\PC.
    /// </summary>
    private static string GetFormattedMText(string mText, double[] widthFactors, double currentWidthFactor)
    {
        var newLine = Environment.NewLine;

        var wlast = currentWidthFactor;
        if (widthFactors != null && widthFactors[0] != -1 && widthFactors[0] != currentWidthFactor)
        {
            wlast = widthFactors[0];
            mText = string.Concat(@"\W", widthFactors[0], @";", mText);
        }

        int k = 1;
        while (true)
        {
            // Only the first remaining newline is replaced on each pass; the inserted \P holds no
            // newline, so the loop ends after one pass per break.
            int newLineIndex = mText.IndexOf(newLine);
            if (newLineIndex < 0) break;

            var firstPart = mText.Substring(0, newLineIndex);
            var secondPart = mText.Substring(newLineIndex + newLine.Length, mText.Length - newLineIndex - newLine.Length);

            if (widthFactors != null && widthFactors.Length > k)
            {
                var w = -1 != widthFactors[k] ? widthFactors[k] : currentWidthFactor;
                if (w != wlast)
                {
                    wlast = w;
                    secondPart = string.Concat(@"\W", w, @";", secondPart);
                }
            }
            ++k;

            mText = firstPart + @"\P" + secondPart;
        }

        return mText;
    }

    /// <summary>
    /// Saves the picture to a numbered file under the context's temporary image path. It creates a
    /// raster image definition for that file in the named objects dictionary, then inserts a
    /// RasterImage spanning Width by Height in the picture's plane.
    /// </summary>
    public static void WritePicture(Picture e, WriteAutodesk.ExportContext t)
    {
        // Write image as a file
        string imageFileName = t.GetImageTemporaryPath() + (t.TemporaryImageCounter++) + ".png";

        try
        {
            // A Bitmap is saved directly; any other Image is first copied into a new Bitmap.
            // Exceptions from saving are caught and ignored, and the definition below still points
            // at this path.
            if (e.Image is System.Drawing.Bitmap)
            {
                ((System.Drawing.Bitmap)e.Image).Save(imageFileName);
            }
            else
            {
                var img = new System.Drawing.Bitmap(e.Image);
                img.Save(imageFileName);
                img.Dispose();
            }
        }
        catch (Exception)
        {
        }

        var dict = (Teigha.DatabaseServices.DBDictionary)t.GetNamedObjectsDictionary().GetObject(Teigha.DatabaseServices.OpenMode.ForWrite);
        try
        {
            var imgDef = new Teigha.DatabaseServices.RasterImageDef();
            try
            {
                // The dictionary key is the file-name part of the saved path, which the counter
                // keeps distinct within one export.
                string imageDefKeyName = Path.GetFileName(imageFileName);

                var imgDefId = dict.SetAt(imageDefKeyName, imgDef);

                imgDef.SourceFileName = imageFileName;
                // The descriptor uses the image's pixel size; the picture's drawn size comes only
                // from the Orientation set below.
                var rasterImageDescriptor = new Teigha.GraphicsInterface.GIRasterImageDesc((uint)e.Image.Width, (uint)e.Image.Height, Teigha.GraphicsInterface.Units.Inch);
                try
                {
                    imgDef.SetImage(rasterImageDescriptor.UnmanagedObject, System.IntPtr.Zero, true);

                    var img = new Teigha.DatabaseServices.RasterImage();
                    try
                    {
                        img.SetDatabaseDefaults(t.GetDatabase());
                        t.GetModelSpace().AppendEntity(img);

                        img.ImageDefId = imgDefId;
                        // The origin is the plane origin, the U vector is AxisX × Width and the V
                        // vector is AxisY × Height; e.g. a 640×480 pixel image with Width 10 and
                        // Height 7.5 spans 10 by 7.5 drawing units.
                        img.Orientation = new Teigha.Geometry.CoordinateSystem3d(
                            new Teigha.Geometry.Point3d(e.Plane.Origin.ToArray()),
                            new Teigha.Geometry.Vector3d((e.Plane.AxisX*e.Width).ToArray()),
                            new Teigha.Geometry.Vector3d((e.Plane.AxisY*e.Height).ToArray())
                            );
                        img.DisplayOptions = Teigha.DatabaseServices.ImageDisplayOptions.Show | Teigha.DatabaseServices.ImageDisplayOptions.ShowUnAligned | Teigha.DatabaseServices.ImageDisplayOptions.Transparent;
                        
                        AttributeVisibilityConverter.SetXData(e, img, t);
                    }
                    finally
                    {
                        img.Dispose();
                    }
                }
                finally
                {
                    rasterImageDescriptor.Dispose();
                }
            }
            finally
            {
                imgDef.Dispose();
            }
        }
        finally
        {
            if (dict != null) dict.Dispose();
        }
    }

    /// <summary>
    /// Writes a point cloud as a new block holding one DBPoint per vertex, plus a single reference
    /// to that block in model space. The block name is "_DevDept_PC" followed by the first number
    /// from 0 not yet used in the block table.
    /// </summary>
    public static void WritePointCloud(PointCloud e, WriteAutodesk.ExportContext t)
    {
        int postfix = 0;
        string blockName = "_DevDept_PC" + postfix;

        bool found = false;
        var blockTable = (Teigha.DatabaseServices.BlockTable)t.GetDatabase().BlockTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite);
        try
        {
            // Each pass scans the whole block table for the current name; on a hit the number goes
            // up and the scan restarts. E.g. with _DevDept_PC0 and _DevDept_PC1 present, the loop
            // ends on _DevDept_PC2.
            while (true)
            {
                foreach (Teigha.DatabaseServices.ObjectId id in blockTable)
                {
                    var block = (Teigha.DatabaseServices.BlockTableRecord)id.GetObject(Teigha.DatabaseServices.OpenMode.ForRead);
                    try
                    {
                        if (block.Name == blockName)
                        {
                            found = true;
                            break;
                        }
                    }
                    finally
                    {
                        if (block != null) block.Dispose();
                    }
                }

                if (!found) break;

                ++postfix;
                blockName = "_DevDept_PC" + postfix;
                found = false;
            }

            var pcBlockTableRecord = new Teigha.DatabaseServices.BlockTableRecord();
            try
            {
                pcBlockTableRecord.Name = blockName;
                // The block origin and the insertion point below are both the first vertex, so
                // they cancel and every point keeps its world position.
                pcBlockTableRecord.Origin = new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray());

                blockTable.Add(pcBlockTableRecord);

                foreach (Point3D pt3d in e.Vertices)
                {
                    var point = new Teigha.DatabaseServices.DBPoint(new Teigha.Geometry.Point3d(((Point2D)pt3d).ToArray()));
                    try
                    {
                        pcBlockTableRecord.AppendEntity(point);

                        // Hypsographic points get color ByBlock with index 0. Rgb points get their
                        // own R, G, B converted through GetColor with the context's color options,
                        // which needs each vertex to be a PointRGB. Any other nature leaves the
                        // default color.
                        switch (e.Nature)
                        {
                            case PointCloud.natureType.Hypsographic:
                                point.Color = Teigha.Colors.Color.FromColorIndex(Teigha.Colors.ColorMethod.ByBlock, 0);
                                break;

                            case PointCloud.natureType.Rgb:
                                {
                                    var pointRgb = (PointRGB)pt3d;
                                    point.Color = AttributeVisibilityConverter.GetColor(pointRgb.R, pointRgb.G, pointRgb.B, t.GetColorOptions());
                                }
                                break;
                        }
                    }
                    finally
                    {
                        point.Dispose();
                    }
                }

                // One reference per cloud goes into model space, and XData is attached to that
                // reference rather than to the individual points.
                var block = new Teigha.DatabaseServices.BlockReference(new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray()), pcBlockTableRecord.ObjectId);
                try
                {
                    t.GetModelSpace().AppendEntity(block);
                    AttributeVisibilityConverter.SetXData(e, block, t);
                }
                finally
                {
                    block.Dispose();
                }
            }
            finally
            {
                if (pcBlockTableRecord != null) pcBlockTableRecord.Dispose();
            }
        }
        finally
        {
            if (blockTable != null) blockTable.Dispose();
        }
    }
    
    /// <summary>
    /// Writes a four-corner face; bits 1, 2, 4 and 8 of VisibleEdgeFlag set the visibility of the
    /// first to fourth edge, e.g. a flag of 5 makes the first and third visible.
    /// </summary>
    public static void WriteQuad(Quad e, WriteAutodesk.ExportContext t)
    {
        var face = new Teigha.DatabaseServices.Face(new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[1]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[2]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[3]).ToArray()),
            (e.VisibleEdgeFlag & 1) != 0,
            (e.VisibleEdgeFlag & 2) != 0,
            (e.VisibleEdgeFlag & 4) != 0,
            (e.VisibleEdgeFlag & 8) != 0
            );
        try
        {
            t.GetModelSpace().AppendEntity(face);
            AttributeVisibilityConverter.SetXData(e, face, t);
        }
        finally
        {
            face.Dispose();
        }
    }

    /// <summary>
    /// Writes a radius dimension centered on the origin, with the chord point and text position
    /// from GetPoints in the XY frame and the single Arrowhead used on both sides.
    /// </summary>
    public static void WriteRadialDim(RadialDim e, WriteAutodesk.ExportContext t)
    {
        var dim =  new Teigha.DatabaseServices.RadialDimension();
        try
        {
            dim.SetDatabaseDefaults(t.GetDatabase());

            t.GetModelSpace().AppendEntity(dim);
            AttributeVisibilityConverter.SetXData(e, dim, t);

            GetPoints( e, false, out Point3D dimLinePoint, out Point3D textPosition);
            dim.Center = Teigha.Geometry.Point3d.Origin;
            dim.ChordPoint = new Teigha.Geometry.Point3d(dimLinePoint.X, dimLinePoint.Y, 0);
            dim.LeaderLength = 0;
            dim.TextPosition = new Teigha.Geometry.Point3d(textPosition.X, textPosition.Y, 0);
            dim.Dimcen = (e.CenterMarkSize);
            dim.Dimdec  = (e.Precision);
            dim.DimensionText = e.TextOverride;

            AttributeVisibilityConverter.ManageArrowheads(dim, e.Arrowhead, e.Arrowhead);

            AttributeVisibilityConverter.ManageBlockExport((Dimension)e, dim, t);
        }
        finally
        {
            dim.Dispose();
        }
    }

    /// <summary>
    /// The text position is DimLinePosition rotated into XY, and the chord point lies on the ray
    /// from the origin toward it at e.Distance, halved for a diametric dimension. E.g. text at
    /// (0,5) with Distance 3 gives chord point (0,3), and a diametric dimension with Distance 6
    /// gives the same. Shifting a negative Atan2 result by 2π leaves its cosine and sine unchanged.
    /// </summary>
    private static void GetPoints(RadialDim e, bool isDiametricDim, out Point3D dimLinePoint, out Point3D textPosition)
    {
        if (e.Vertices == null)
        {
            e.Regen(new RegenParams(0, null));
        }

        var transf = new Transformation();
        transf.Rotation(e.Plane, Plane.XY);
        textPosition = transf*e.DimLinePosition;

        var pLine = (Point2D)(transf * e.DimLinePosition);
        var newX = pLine.X;
        var at = Math.Atan2(pLine.Y, newX);
        if (at < 0)
        {
            at += 2*Math.PI;
        }
        var dist = e.Distance;
        if (isDiametricDim)
        {
            dist /= 2.0;
        }
        dimLinePoint = new Point3D(dist*Math.Cos(at), dist*Math.Sin(at));
    }

    public static void WriteRegion(Region e, WriteAutodesk.ExportContext t)
    {
        // Create mesh for the region itself
        WriteAutodesk.ConvertMesh(e, e.Vertices, e.Triangles, t);
    }

    /// <summary>
    /// Writes single-line text placed at the origin and moved by the GetRotationMatrix transform. A
    /// width factor of −1 resolves to the style's factor, and a null or empty style name selects
    /// the "Standard" style id; the mirror flags are set after the transform.
    /// </summary>
    public static void WriteText(Text e, WriteAutodesk.ExportContext t)
    {
        var text = new Teigha.DatabaseServices.DBText();
        try
        {
            t.GetModelSpace().AppendEntity(text);
            text.TextString = e.TextString;
            text.Position = Teigha.Geometry.Point3d.Origin;
            text.WidthFactor = GetWidthFactor(e.WidthFactor, e.StyleName, t.GetTextStyles());
            text.Height = e.Height;
            text.Justify = (devDept.Eyeshot.Translators.WriteAutodesk.ConvertTextAlignment(e.Alignment));
            text.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            text.IsMirroredInX = e.Backward;
            text.IsMirroredInY = e.UpsideDown;
            AttributeVisibilityConverter.SetXData(e, text, t);
            text.TextStyleId = t.txtStyles[String.IsNullOrEmpty(e.StyleName) ? "Standard" : e.StyleName];
        }
        finally
        {
            text.Dispose();
        }
    }

    /// <summary>
    /// Writes a triangle as a four-corner face whose fourth corner repeats the third. Bits 1, 2 and
    /// 4 of VisibleEdgeFlag drive the first three edges, and the zero-length fourth edge takes the
    /// same bit as the third.
    /// </summary>
    public static void WriteTriangle(Triangle e, WriteAutodesk.ExportContext t)
    {
        var triangle = new Teigha.DatabaseServices.Face(new Teigha.Geometry.Point3d(((Point2D)e.Vertices[0]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[1]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[2]).ToArray()),
            new Teigha.Geometry.Point3d(((Point2D)e.Vertices[2]).ToArray()),
            (e.VisibleEdgeFlag & 1) != 0,
            (e.VisibleEdgeFlag & 2) != 0,
            (e.VisibleEdgeFlag & 4) != 0,
            (e.VisibleEdgeFlag & 4) != 0
            );
        try
        {
            t.GetModelSpace().AppendEntity(triangle);
            AttributeVisibilityConverter.SetXData(e, triangle, t);
        }
        finally
        {
            triangle.Dispose();
        }
    }

    /// <summary>
    /// The FEM mesh is converted to a plain mesh and sent back through WriteEntity, so the layer
    /// check and type dispatch apply to the converted object.
    /// </summary>
    public static void WriteFemMesh(FemMesh e, WriteAutodesk.ExportContext t, BackgroundWorker worker, DoWorkEventArgs cancelEvent)
    {
        WriteEntity(e.ConvertToMesh(false), t, worker, cancelEvent);
    }

    /// <summary>
    /// Meshes go to WriteAutodesk.ConvertMesh with their vertices and triangles, as do bars,
    /// joints, regions and each solid portion.
    /// </summary>
    public static void WriteMesh(Mesh e, WriteAutodesk.ExportContext t)
    {
        WriteAutodesk.ConvertMesh(e, e.Vertices, e.Triangles, t);
    }

    /// <summary>
    /// Control points hold weighted values: dividing X, Y and Z by W gives the Cartesian point, and
    /// W goes to the separate weight list; e.g. (2,4,6,2) becomes (1,2,3) with weight 2. The knot
    /// vector is copied as it is, and the spline is built non-periodic with 1e-9 tolerances.
    /// </summary>
    public static void WriteNurbsCurve(Curve e, WriteAutodesk.ExportContext t)
    {
        var cps = new Teigha.Geometry.Point3dCollection();
        var weights = new Teigha.Geometry.DoubleCollection(e.ControlPoints.Length);
        for (var i = 0; i < e.ControlPoints.Length; i++)
        {
            var p = e.ControlPoints[i];
            var w = p.W;
            cps.Add(new Teigha.Geometry.Point3d(((Point2D)p).X / w, ((Point2D)p).Y / w, ((Point3D)p).Z / w));
            weights.Add(w);
        }

        var knots = new Teigha.Geometry.DoubleCollection(e.KnotVector);

        var spline = new Teigha.DatabaseServices.Spline(e.Degree, e.IsRational, e.IsClosed, false, cps, knots, weights, 1e-09, 1e-09);
        try
        {
            AttributeVisibilityConverter.SetXData(e, spline, t);
            t.GetModelSpace().AppendEntity(spline);
        }
        finally
        {
            spline.Dispose();
        }
    }

    /// <summary>
    /// The solid is split by ConvertToSurfaces and each surface goes straight to WriteSurface,
    /// without passing through WriteEntity again.
    /// </summary>
    public static void WriteSolid3D(Solid3D e, WriteAutodesk.ExportContext t, BackgroundWorker worker, DoWorkEventArgs cancelEvent)
    {
        foreach (var s in e.ConvertToSurfaces(0.0))
        {
            WriteSurface(s, t, worker, cancelEvent);
        }
    }

    /// <summary>
    /// Writes a trimmed NURBS surface. Control points are flattened with u as the outer loop and v
    /// as the inner one, so net point (i,j) lands at index i·v1 + j, and each is divided by its
    /// weight as in WriteNurbsCurve.
    /// </summary>
    public static void WriteSurface(Surface e, WriteAutodesk.ExportContext t, BackgroundWorker worker, DoWorkEventArgs cancelEvent)
    {
        var cps = new Teigha.Geometry.Point3dCollection();
        var weights = new Teigha.Geometry.DoubleCollection();
        var u1 = e.ControlPoints.GetLength(0);
        var v1 = e.ControlPoints.GetLength(1);
        for (var i = 0; i < u1; i++)
        {
            for (var j = 0; j < v1; j++)
            {
                var p = e.ControlPoints[i, j];
                cps.Add(new Teigha.Geometry.Point3d(((Point2D)p).X / p.W, ((Point2D)p).Y / p.W, ((Point3D)p).Z / p.W));
                weights.Add(p.W);
            }
        }

        var knotU = new Teigha.Geometry.KnotCollection();
        for (var i = 0; i < e.KnotVectorU.Length; i++)
        {
            knotU.Add(e.KnotVectorU[i]);
        }

        var knotV = new Teigha.Geometry.KnotCollection();
        for (var i = 0; i < e.KnotVectorV.Length; i++)
        {
            knotV.Add(e.KnotVectorV[i]);
        }

        var nurbsurf = new Teigha.Geometry.NurbSurface(e.DegreeU, e.DegreeV, 17, 17, u1, v1, cps, weights, knotU, knotV);

        // trimmed nurbs

        bool periodicSecondHalf = false;
        // Each trimming contour becomes one loop. For each trim curve, the loop gets a 3D curve
        // from the NURBS form of its edge and a 2D curve built from the trim curve's own control
        // points, stored in uvCurves at the same indices.
        var numContours = e.Trimming.ContourList.Count;
        var trimCurves = new Teigha.Geometry.NurbCurve3d[numContours][];
        var uvCurves = new Teigha.Geometry.NurbCurve2d[numContours][];
       
        for (var loopIndex = 0; loopIndex < numContours; loopIndex++)
        {
            var entities = e.Trimming.ContourList[loopIndex].GetIndividualCurves();
            trimCurves[loopIndex] = new Teigha.Geometry.NurbCurve3d[entities.Length];
            uvCurves[loopIndex] = new Teigha.Geometry.NurbCurve2d[entities.Length];

            for (var entityIndex = 0; entityIndex < entities.Length; entityIndex++)
            {
                // Every individual curve of a trimming contour is cast to TrimCurve, so any other
                // type throws InvalidCastException here.
                var trimCurve = (TrimCurve)entities[entityIndex];
                
                Curve nurb = trimCurve.Edge.GetNurbsForm();

                var cps3d = new Teigha.Geometry.Point3dCollection();
                var weights3d = new Teigha.Geometry.DoubleCollection();
                for (var i = 0; i < nurb.ControlPoints.Length; i++)
                {
                    var p = nurb.ControlPoints[i];
                    cps3d.Add(new Teigha.Geometry.Point3d(((Point2D)p).X / p.W, ((Point2D)p).Y / p.W, ((Point3D)p).Z / p.W));
                    weights3d.Add(p.W);
                }

                var kv3d = new Teigha.Geometry.KnotCollection();
                for (var i = 0; i < nurb.KnotVector.Length; i++)
                {
                    kv3d.Add(nurb.KnotVector[i]);
                }

                // The 3D curve keeps the edge's own degree, knots and weights, with control points
                // divided by their weights as above.
                trimCurves[loopIndex][entityIndex] = new Teigha.Geometry.NurbCurve3d(nurb.Degree, kv3d, cps3d, weights3d, periodicSecondHalf);

                var controlPoints2d = new Teigha.Geometry.Point2dCollection();
                var weights2d = new Teigha.Geometry.DoubleCollection();
                for (var i = 0; i < trimCurve.ControlPoints.Length; i++)
                {
                    var p = trimCurve.ControlPoints[i];
                    controlPoints2d.Add(new Teigha.Geometry.Point2d(((Point2D)p).X / p.W, ((Point2D)p).Y / p.W));
                    weights2d.Add(p.W);
                }
                
                var knots2d = new Teigha.Geometry.KnotCollection();
                var uvKnots = new double[trimCurve.KnotVector.Length];
                System.Array.Copy(trimCurve.KnotVector, uvKnots, trimCurve.KnotVector.Length);
                // The 2D knots are mapped linearly from the trim curve's domain onto the edge's
                // domain, so both curves of a pair share one parameter range. E.g. trim domain
                // [2,4] and edge domain [0,10] send knot 3 to (3−2)·5+0 = 5. Working on a copy
                // leaves trimCurve.KnotVector unchanged.
                KnotVectorExtender.Offset(uvKnots, -trimCurve.Domain.Low);
                KnotVectorExtender.Scale(uvKnots, (trimCurve.Edge.Domain.Length / trimCurve.Domain.Length));
                KnotVectorExtender.Offset(uvKnots, trimCurve.Edge.Domain.Low);

                for (var i = 0; i < uvKnots.Length; i++)
                {
                    knots2d.Add(uvKnots[i]);
                }
                uvCurves[loopIndex][entityIndex] = new Teigha.Geometry.NurbCurve2d(trimCurve.Degree, knots2d, controlPoints2d, weights2d, periodicSecondHalf);
            }
        }

        var others = new Teigha.Geometry.Point3dCollection();

        var surf = Teigha.DatabaseServices.NurbSurface.createNurbSurface(nurbsurf, trimCurves, others, uvCurves, false);
        try
        {
            // When createNurbSurface returns null, nothing is appended and nothing is disposed.
            if (surf != null)
            {
                surf.SetDatabaseDefaults(t.GetDatabase());
                t.GetModelSpace().AppendEntity(surf);

                AttributeVisibilityConverter.SetXData(e, surf, t);
            }
        }
        finally
        {
            if (surf != null) surf.Dispose();
        }
    }
    
    #region utility

    /// <summary>
    /// Flattens nested composite curves depth first while keeping their order; e.g. [Line,
    /// Composite[Arc, Line]] gives [Line, Arc, Line].
    /// </summary>
    private static IList<Entity> SolveCompositeCurves(CompositeCurve e)
    {
        var ret = new List<Entity>();

        foreach (var ent in e.CurveList)
        {
            if (ent is CompositeCurve)
            {
                ret.AddRange(SolveCompositeCurves((CompositeCurve)ent));
            }
            else
            {
                ret.Add((Entity) ent);
            }
        }

        return ret;
    }

    /// <summary>
    /// Closes an open hatch contour with a straight segment from its end point back to its start
    /// point. Arcs and circles count as closed when their domain spans 2π within 1e-6; any other
    /// curve counts as closed when its start and end points compare equal with ==.
    /// </summary>
    private static void SetHatchLoopCurve(Transformation transf, Teigha.DatabaseServices.HatchLoop hLoop, ICurve curve)
    {
        var isCurveClosed = true;
        if (curve is Arc) // Arc
        {
            var a = curve as Arc;
            isCurveClosed = Math.Abs(a.Domain.High - a.Domain.Low - 2 * Math.PI) < 1e-6;
        }
        else if (curve is Circle) // Circle
        {
            var c = curve as Circle;
            isCurveClosed = Math.Abs(c.Domain.High - c.Domain.Low - 2 * Math.PI) < 1e-6;
        }
        else // NURBS or Polyline
        {
            isCurveClosed = curve.StartPoint == curve.EndPoint;
        }

        if (!isCurveClosed)
        {
            hLoop.Curves.Add(MakeSegment2d(transf, curve.EndPoint, curve.StartPoint));
        }
    }

    /// <summary>
    /// Returns the block's own XRefPath when it is set. Otherwise the three strings are
    /// concatenated with no separator added, so tempFolderPath must already end with one.
    /// </summary>
    public static string ResolveXRefPath(BlockEx blockEx, string tempFolderPath, string fileName, string xrefFileExtension)
    {
        if (!string.IsNullOrEmpty(blockEx.XRefPath))
        {
            return blockEx.XRefPath;
        }
        return tempFolderPath + fileName + xrefFileExtension;
    }

    /// <summary>
    /// Writes a block whose export mode is ExternalReferenceOverwrite to its own file; other blocks
    /// are ignored. Entities are cloned and moved by −BasePoint, so the base point becomes the
    /// file's origin. Layer, block, text style and line type names are cut to short form before the
    /// nested WriteAutodesk run and mapped back in the finally block, whether the run succeeds or
    /// throws.
    /// </summary>
    public static void WriteBlockExternalReference(Block block, Dictionary<string, string> ToRevert, string namePrefix, string fileName, WriteAutodesk.versionType exportVersion, string version, double angleTolerance, LayerKeyedCollection materialLayers, 
        BlockKeyedCollection materialBlocks, TextStyleKeyedCollection materialTextStyles, LineTypeKeyedCollection materialLineTypes, 
        devDept.Eyeshot.attributeReferenceVisibilityType attrVisibility, bool saveInAscii
        )
    {           
        if (block is BlockEx blockEx && blockEx.ExportMode == WriteAutodesk.blockExportType.ExternalReferenceOverwrite)
        {
            int prefixLength = namePrefix.Length;
            // rootFilenameNoTag is namePrefix without its last character, while prefixLength
            // counts the whole prefix.
            var rootFilenameNoTag = namePrefix.Substring(0, prefixLength - 1);

            var ablocksToRevertMap = new Dictionary<string, string>();
            var blocksRevertMap = new Dictionary<string, string>();
            var layersToRevertMap = new Dictionary<string, string>();
            var stylesToRevertMap = new Dictionary<string, string>();
            var astylesToRevertMap = new Dictionary<string, string>();
            var lTypesToRevertMap = new Dictionary<string, string>();
            var alTypesToRevertMap = new Dictionary<string, string>();

            var newLayers = WriteAutodesk.GetUsedLayers(rootFilenameNoTag, namePrefix, materialLayers, materialBlocks, block.Entities, out layersToRevertMap);

            List<Entity> wEntities = new List<Entity>();
            for (int i = 0; i < block.Entities.Count; i++)
            {
                // Only the clones are translated; the block's own entities stay where they were.
                Entity wEnt = (Entity)block.Entities[i].Clone();
                wEnt.Translate(-block.BasePoint.X, -block.BasePoint.Y, -block.BasePoint.Z);
                wEntities.Add(wEnt);
            }

            var blocks = WriteAutodesk.GetUsedBlocks(block, rootFilenameNoTag, materialBlocks, block.Entities);
            // Two maps per collection: full name to short name for the rename before writing, and
            // short name back to full name for the restore.
            GetKeyCollectionReplacementMaps<Block>(blocks, prefixLength, ablocksToRevertMap, blocksRevertMap);

            var textStyles = WriteAutodesk.GetUsedCollection<TextStyleKeyedCollection, TextStyle>(rootFilenameNoTag, namePrefix, materialTextStyles);
            GetKeyCollectionReplacementMaps<TextStyle>(textStyles, prefixLength, stylesToRevertMap, astylesToRevertMap);

            var lineTypes = WriteAutodesk.GetUsedCollection<LineTypeKeyedCollection, LinePattern>(rootFilenameNoTag, namePrefix, materialLineTypes);
            GetKeyCollectionReplacementMaps<LinePattern>(lineTypes, prefixLength, lTypesToRevertMap, alTypesToRevertMap);

            ReplaceKeyCollectionNames(wEntities, ref blocks, newLayers, ref textStyles, ref lineTypes, ablocksToRevertMap, layersToRevertMap, stylesToRevertMap, lTypesToRevertMap);

            // A separate WriteAutodesk instance writes the file. DoWork(materialBlocks) runs
            // before the main DoWork call, which receives the renamed entities and collections.
            WriteAutodesk trans = new WriteAutodesk(fileName, exportVersion, version, angleTolerance, saveInAscii, false, lineWeightUnitsType.Millimeters, false);
            trans.DoWork(materialBlocks);
            try
            {
                trans.DoWork(ToRevert, rootFilenameNoTag, wEntities, newLayers, blocks, textStyles, lineTypes, block.Units, attrVisibility, null, null);
            }
            catch (Exception e)
            {
                throw e;
            }
            finally
            {
                // Runs after success or failure, so the block, text style and line type
                // collections get their full names back.
                ReplaceKeyCollectionNames(wEntities, ref blocks, newLayers, ref textStyles, ref lineTypes,
                    blocksRevertMap, layersToRevertMap, astylesToRevertMap, alTypesToRevertMap);
            }
        }
    }

    /// <summary>
    /// Applies one set of name maps. Block names are replaced in the entities and block collection,
    /// then layer, text style and line type names in the entities and in blocks exported with mode
    /// None, and finally the line type name of each layer. A layer's non-empty line type name must
    /// be a key of lTypesToRevertMap, since the Dictionary indexer throws KeyNotFoundException
    /// otherwise.
    /// </summary>
    private static void ReplaceKeyCollectionNames(List<Entity> wEntities, ref BlockKeyedCollection wBlocks, IList<Layer> wLayers,
        ref TextStyleKeyedCollection wStyles, ref LineTypeKeyedCollection wLTypes,
        Dictionary<string, string> ablocksToRevertMap, Dictionary<string, string> layersUsed, Dictionary<string, string> stylesToRevertMap, Dictionary<string, string> lTypesToRevertMap)
    {           
        EntityList.ReplaceBlockNames(ablocksToRevertMap, wEntities, ref wBlocks);
        ReplaceDictionaryKeyCollectionNamesInEntitiesAndBlocks<LayerKeyedCollection, Layer>(layersUsed, wEntities, wBlocks, ReadAutodesk.RemapLayers);
        ReplaceDictionaryKeyCollectionNamesInEntitiesAndBlocks<TextStyleKeyedCollection, TextStyle>(stylesToRevertMap, wEntities, wBlocks, ReadAutodesk.RemapTextStyles, ref wStyles);
        ReplaceDictionaryKeyCollectionNamesInEntitiesAndBlocks<LineTypeKeyedCollection, LinePattern>(lTypesToRevertMap, wEntities, wBlocks, ReadAutodesk.RemapLineTypes, ref wLTypes);

        foreach (var l in wLayers)
        {
            if (!string.IsNullOrEmpty(l.LineTypeName))
            {
                l.LineTypeName = lTypesToRevertMap[l.LineTypeName];
            }
        }
    }

    /// <summary>
    /// Builds both maps by removing the first prefixLength characters from each key longer than
    /// that; e.g. with prefixLength 4 the key "ABC_Steel" maps to "Steel" and back. Keys no longer
    /// than the prefix are left out, and two keys with the same short name make Dictionary.Add
    /// throw ArgumentException.
    /// </summary>
    private static void GetKeyCollectionReplacementMaps<T>(EyeshotKeyedCollection<T> items, int prefixLength, Dictionary<string, string> toShortNameMap, Dictionary<string, string> toFullNameMap) where T : devDept.Graphics.IKeyedCollectionItem<T>
    {
        foreach (T item in items)
        {
            string key = item.GetKey();
            if (key.Length > prefixLength)
            {
                string shortName = key.Substring(prefixLength);
                toShortNameMap.Add(key, shortName);
                toFullNameMap.Add(shortName, key);
            }
        }
    }
    
    /// <summary>
    /// Renames in the given entities always, and inside a block only when it is a BlockEx whose
    /// export mode is None; plain Block items and blocks with other modes are left as they are. A
    /// null block collection skips the second step.
    /// </summary>
    private static void ReplaceDictionaryKeyCollectionNamesInEntitiesAndBlocks<T, Q>(Dictionary<string, string> replacementMap, IList<Entity> entities, BlockKeyedCollection blocks, ReferenceRemapper searchAndReplaceNames) where T : EyeshotKeyedCollection<Q>, new() where Q : devDept.Graphics.IKeyedCollectionItem<Q>
    {
        searchAndReplaceNames(replacementMap, entities);
        if (blocks != null)
        {
            foreach (Block b in blocks)
            {
                var blockEx = b as BlockEx;
                if (blockEx != null && blockEx.ExportMode == WriteAutodesk.blockExportType.None)
                {
                    searchAndReplaceNames(replacementMap, b.Entities);
                }
            }
        }
    }

    #endregion

    /// <summary>
    /// Writes a non-associative hatch. Each contour is rotated from the hatch plane into XY and
    /// turned into one loop, and the finished hatch is then moved by the GetRotationMatrix
    /// transform.
    /// </summary>
    public static void WriteHatch(HatchRegion e, WriteAutodesk.ExportContext t)
    {
        var hatch = new Teigha.DatabaseServices.Hatch();
        try
        {
            hatch.SetDatabaseDefaults(t.GetDatabase());
            hatch.Associative = false;

            // An empty name, or one outside PredefinedHatchNames, falls back to SOLID. Only
            // patterns other than SOLID receive the scale and the angle, converted from degrees to
            // radians, e.g. 45 becomes about 0.785.
            if (string.IsNullOrEmpty(e.HatchName))
            {
                hatch.SetHatchPattern(Teigha.DatabaseServices.HatchPatternType.PreDefined, "SOLID");
            }
            else
            {
                var testName = HatchRegion.PredefinedHatchNames.Contains(e.HatchName) ? e.HatchName : "SOLID";
                hatch.SetHatchPattern(Teigha.DatabaseServices.HatchPatternType.PreDefined, testName);
                if (testName != "SOLID")
                {
                    hatch.PatternScale = e.HatchScale;
                    hatch.PatternAngle = Utility.DegToRad(e.HatchAngle);
                }
            }

            hatch.HatchStyle = Teigha.DatabaseServices.HatchStyle.Normal;
		    var c = e.Color;
            // The color is built directly from the entity's R, G and B values as a true color.
            hatch.Color = Teigha.Colors.Color.FromRgb(c.R, c.G, c.B);

            var transf = new Transformation();
            transf.Rotation(e.Plane, Plane.XY);

            for (var i = 0; i < e.ContourList.Count; i++)
            {
                Teigha.DatabaseServices.HatchLoop hLoop = null;

                // A composite contour is flattened, and each leaf is added as 2D curves: a
                // LinearPath gives one segment per pair of vertices, n vertices giving n−1
                // segments, and other curves go through ConvertToCurve2d. SetHatchLoopCurve then
                // adds a closing segment when the composite is open.
                if (e.ContourList[i] is CompositeCurve) // Composite Curve
                {
                    hLoop = new Teigha.DatabaseServices.HatchLoop(Teigha.DatabaseServices.HatchLoopTypes.Default);
                    
                    var contours = SolveCompositeCurves((CompositeCurve)e.ContourList[i]);

                    foreach (var contour in contours)
                    {
                        if (contour is LinearPath)
                        {
                            var linearPath = (LinearPath)contour;
                            for (var j = 0; j < linearPath.Vertices.Length-1; j++)
                            {
                                hLoop.Curves.Add(MakeSegment2d(transf, linearPath.Vertices[j], linearPath.Vertices[j+1]));
                            }
                        }
                        else
                        {
                            var nurbForm = ConvertToCurve2d((ICurve) contour, transf);
                            hLoop.Curves.Add(nurbForm);
                        }
                    }

                    SetHatchLoopCurve(transf, hLoop, e.ContourList[i]);
                } 
                else if (e.ContourList[i] is LinearPath) // LinearPath
                {
                    var linearPath=((LinearPath)e.ContourList[i]);
                    // A standalone LinearPath becomes a polyline loop marked External, with zero
                    // bulge at every vertex. If the last vertex differs from the first, the first
                    // is appended again, so a square given by four corners gives five vertices.
                    hLoop = new Teigha.DatabaseServices.HatchLoop(Teigha.DatabaseServices.HatchLoopTypes.External | Teigha.DatabaseServices.HatchLoopTypes.Polyline);
                    for (var j = 0; j < linearPath.Vertices.Length; j++)
                    {
                        hLoop.Polyline.Add(new Teigha.DatabaseServices.BulgeVertex(new Teigha.Geometry.Point2d((transf * linearPath.Vertices[j]).ToArray()), 0.0));
                    }

                    bool curveClosed = linearPath.Vertices[linearPath.Vertices.Length - 1] == linearPath.Vertices[0];
                    if (!curveClosed)
                    {
                        hLoop.Polyline.Add(new Teigha.DatabaseServices.BulgeVertex(new Teigha.Geometry.Point2d((transf * linearPath.Vertices[0]).ToArray()), 0.0));
                    }
                }
                else // Generic Curve
                {
                    // Any other contour becomes one converted curve, closed by SetHatchLoopCurve
                    // when open; ConvertToCurve2d throws for types it does not handle.
                    hLoop = new Teigha.DatabaseServices.HatchLoop(Teigha.DatabaseServices.HatchLoopTypes.Default);
                    var nurbCurve2d = ConvertToCurve2d(e.ContourList[i], transf);
                    try
                    {
                        hLoop.Curves.Add(nurbCurve2d);
                    }
                    finally
                    {
                        if (nurbCurve2d != null) nurbCurve2d.Dispose();
                    }

                    SetHatchLoopCurve(transf, hLoop, e.ContourList[i]);
                }
                hatch.AppendLoop(hLoop);
            }

            t.GetModelSpace().AppendEntity(hatch);
            hatch.TransformBy(new Teigha.Geometry.Matrix3d(AttributeVisibilityConverter.GetRotationMatrix(e)));
            AttributeVisibilityConverter.SetXData(e, hatch, t);
        }
        finally
        {
            hatch.Dispose();
        }
    }
    
    /// <summary>
    /// Dispatches on type with Arc tested before Circle, since an Arc is also a Circle. An
    /// EllipticalArc reaches the Ellipse branch, which keeps its domain ends. Any unmatched type
    /// throws EyeshotException.
    /// </summary>
    private static Teigha.Geometry.Curve2d ConvertToCurve2d(ICurve curve, Transformation transf)
    {
        if (curve is Arc)
        {
            return ConvertArcToCurve2d((Arc)curve, transf);
        }
        else if (curve is Circle)
        {
            return ConvertCircleToCurve2d((Circle)curve, transf);
        }
        else if (curve is Line)
        {
            return ConvertLineToCurve2d((Line)curve, transf);
        }
        else if (curve is Ellipse)
        {
            return ConvertEllipseToCurve2d((Ellipse)curve, transf);
        }
        else if (curve is Curve)
        {
            return ConvertNurbsToCurve2d((Curve)curve, transf);
        }
        throw new EyeshotException("Failed ToNurb");
    }

    /// <summary>
    /// Builds a 2D NURBS from the curve's knots and its control points rotated into XY by transf.
    /// Weights are passed to the rational constructor only when IsRational is set; otherwise the
    /// weight list is built but not used.
    /// </summary>
    private static Teigha.Geometry.Curve2d ConvertNurbsToCurve2d(Curve e, Transformation transf)
    {
        var knots = new Teigha.Geometry.KnotCollection();
        foreach (var d in e.KnotVector)
        {
            knots.Add(d);
        }

        var controlPoints = new Teigha.Geometry.Point2dCollection();
        var weights = new Teigha.Geometry.DoubleCollection(e.ControlPoints.Length);

        foreach (Point4D p in e.ControlPoints)
        {
            weights.Add(p.W);
            controlPoints.Add(new Teigha.Geometry.Point2d((transf * (Point3D) p).ToArray()));
        }

        Teigha.Geometry.NurbCurve2d nurb;
        if (e.IsRational)
        {
            nurb = new Teigha.Geometry.NurbCurve2d(e.Degree, knots, controlPoints, weights, false);
        }
        else
        {
            nurb = new Teigha.Geometry.NurbCurve2d(e.Degree, knots, controlPoints, false);
        }

        return nurb;
    }

    public static Teigha.Geometry.Curve2d ConvertLineToCurve2d(Line e, Transformation transf)
    {
        return MakeSegment2d(transf, e.StartPoint, e.EndPoint);
    }

    /// <summary>
    /// The segment runs from the first point argument to the second whatever their names.
    /// ConvertLineToCurve2d passes start then end, and SetHatchLoopCurve passes end then start to
    /// close a loop.
    /// </summary>
    internal static Teigha.Geometry.Curve2d MakeSegment2d(Transformation transf, Point3D ep, Point3D sp)
    {
        var line = new Teigha.Geometry.LineSegment2d();
        line.Set(new Teigha.Geometry.Point2d((transf * ep).ToArray()), new Teigha.Geometry.Point2d((transf * sp).ToArray()));
        return line;
    }

    /// <summary>
    /// Arcs spanning more than 2π − 1e-6 are converted as full circles. Other arcs become a
    /// three-point arc through the start, the point at mid-domain and the end, which fixes both the
    /// side and the direction; e.g. a domain 0 to π takes its middle point at π/2.
    /// </summary>
    public static Teigha.Geometry.Curve2d ConvertArcToCurve2d(Arc e, Transformation transf)
    {
        if (e.Domain.Length > 2*Math.PI-0.000001) // "almost 360"
        {
            var circle = new Circle(e.Plane, e.Center, e.Radius);
            return ConvertCircleToCurve2d(circle, transf);
        }
        var sp = transf * e.StartPoint;
        var ep = transf * e.EndPoint;
        var mp = transf * ((Circle) e).PointAt(e.Domain.Mid);

        var arc = new Teigha.Geometry.CircularArc2d(
            new Teigha.Geometry.Point2d(sp.ToArray()),
            new Teigha.Geometry.Point2d(mp.ToArray()),
            new Teigha.Geometry.Point2d(ep.ToArray()));
        return arc;
    }

    /// <summary>
    /// The center is rotated into XY, the radius is kept, and the angles are set to a full turn
    /// from 0 to 2π.
    /// </summary>
    public static Teigha.Geometry.Curve2d ConvertCircleToCurve2d(Circle e, Transformation transf)
    {
        var circle = new Teigha.Geometry.CircularArc2d
        {
            Center = new Teigha.Geometry.Point2d((transf * e.Center).ToArray()),
            Radius = e.Radius
        };
        circle.SetAngles(0.0, 2*Math.PI);

        return circle;
    }

    /// <summary>
    /// The center and plane axes are rotated into XY; the radii and the domain ends t0 and t1 pass
    /// through unchanged.
    /// </summary>
    public static Teigha.Geometry.Curve2d ConvertEllipseToCurve2d(Ellipse e, Transformation transf)
    {
        var ellipse = new Teigha.Geometry.EllipticalArc2d();
        ellipse.Set(new Teigha.Geometry.Point2d((transf * e.Center).ToArray()),
            new Teigha.Geometry.Vector2d((transf * e.Plane.AxisX).ToArray()),
            new Teigha.Geometry.Vector2d((transf * e.Plane.AxisY).ToArray()),
            e.RadiusX, e.RadiusY, e.Domain.t0, e.Domain.t1);
        return ellipse;
    }

    /// <summary>
    /// Has the shape of the ReadAutodesk remap methods passed to
    /// ReplaceDictionaryKeyCollectionNamesInEntitiesAndBlocks: apply a name map to a list of
    /// entities.
    /// </summary>
    private delegate void ReferenceRemapper(Dictionary<string, string> replacementMap, IList<Entity> entities);
}
