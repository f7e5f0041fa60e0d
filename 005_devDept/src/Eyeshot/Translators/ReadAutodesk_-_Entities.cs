/*
 * Converts entities read through the Teigha database API into Eyeshot entities. Polyface and
 * polygon meshes become triangle meshes. Block references keep their insertion point, scale,
 * rotation, normal and attributes. Dimensions and leaders become Eyeshot dimension entities, or
 * exploded block references when ExplodeDimensions is set. Each dimension converter calls
 * TryExplodeDimension first. Otherwise it builds a reference plane, copies dimension style values
 * read through AttributeVisibilityConverter.GetDimData, applies prefix, text and suffix with
 * ApplyDimensionText, and ends with SetEntityAttributes. Text positions are refreshed by
 * UpdateDefaultTextPosition before they are read, in all but the diametric case.
 */
using System;
using System.Collections.Generic;
using Geom = devDept.Geometry;
using Teigha.DatabaseServices;
using Teigha.Geometry;
using Eyeshot = devDept.Eyeshot;
using System.Linq;


namespace devDept.Eyeshot.Translators
{
	public partial class ReadAutodesk
	{
        /// <summary>
        /// Walks the subentities of the polyface mesh in order. Vertex records are appended to the
        /// vertex list, so their position becomes the index that face records use after subtracting
        /// one. Each face record yields up to two triangles. For example, face indices (1, 2, -3,
        /// 4) give triangles (0, 1, 2) and (0, 2, 3), because signs are dropped with Math.Abs.
        /// </summary>
        Entities.Mesh ConvertPolyFaceMesh(PolyFaceMesh e)
        {
            Entities.Mesh m = new Entities.Mesh();

            // NumVertices is used only as the initial capacity; the list still grows with however
            // many vertex records the loop actually meets.
            List<Geom.Point3D> vertices = new List<Geom.Point3D>(e.NumVertices);
            List<Geom.IndexTriangle> triangles = new List<Geom.IndexTriangle>();

            foreach (ObjectId id in e)
            {
                // Each subentity is opened read-only and disposed by the using block once it has
                // been copied.
                using (var pol = (DBObject)id.GetObject(OpenMode.ForRead, false, true))
                {
                    if (pol is PolyFaceMeshVertex)
                    {
                        vertices.Add(new Geom.Point3D(((PolyFaceMeshVertex)pol).Position.ToArray()));
                    }
                    else if (pol is FaceRecord)
                    {
                        FaceRecord fr = (FaceRecord)pol;
                        int i1 = fr.GetVertexAt(0);
                        int i2 = fr.GetVertexAt(1);
                        int i3 = fr.GetVertexAt(2);
                        int i4 = fr.GetVertexAt(3);

                        // A zero in any of the first three slots leaves no usable triangle, so the
                        // whole face record is skipped, including its fourth index.
                        if (i1 == 0 || i2 == 0 || i3 == 0)
                            continue;

                        // The first triangle is added only when its three absolute indices are
                        // pairwise distinct, so collapsed faces such as (1, 1, 2) give no
                        // triangle.
                        if (Math.Abs(i1) != Math.Abs(i2) && Math.Abs(i1) != Math.Abs(i3) && Math.Abs(i2) != Math.Abs(i3))
                        {
                            triangles.Add(new Geom.SmoothTriangle(Math.Abs(i1)-1, Math.Abs(i2)-1, Math.Abs(i3)-1));
                        }

                        // The second triangle (1st, 3rd, 4th corner) is added only for a real
                        // quad: the fourth index must be non-zero, must differ from the third as a
                        // signed value, and the three absolute indices must be distinct. For
                        // example, (1, 2, 3, 3) gives a single triangle.
                        if(i3!=i4 && i4!=0 && Math.Abs(i1) != Math.Abs(i3) && Math.Abs(i1) != Math.Abs(i4) && Math.Abs(i3)!=Math.Abs(i4))
                        {
                            triangles.Add(new Geom.SmoothTriangle(Math.Abs(i1) - 1, Math.Abs(i3) - 1, Math.Abs(i4) - 1));
                        }
                    }
                }
            }

            // Triangle indices are zero-based positions in the vertex array, filled in the order
            // the vertex records were met.
            m.Triangles = triangles.ToArray();
            m.Vertices = vertices.ToArray();
            m.RegenMode = Entities.regenType.OnlyWhenNeeded;

            return m;
        }

        /// <summary>
        /// Triangulates an M by N grid of vertices stored row after row. Vertex (i, j) sits at
        /// index j + cols * i. A closed direction gets one extra virtual row or column, so that the
        /// last quads wrap back to the first row or column.
        /// </summary>
        Entities.Entity ConvertPolygonMesh(Entity e, ReadEntityData data)
        {
            PolygonMesh pm = e as PolygonMesh;

            // MSize counts rows and NSize counts columns of actual vertices; the "2" variants
            // below count the rows and columns of quads plus one.
            int rows = pm.MSize;    //open rows
            int cols = pm.NSize;    //open cols

            Entities.Mesh m = new Entities.Mesh();

            // deal with open vs. closed meshes
            int rows2 = rows;
            int cols2 = cols;
            // Closing a direction adds one band of quads. For example, a 3 by 4 mesh gives 2 * 3
            // quads when open; when closed in M, rows2 is 4 and the mesh gives 3 * 3 quads.
            if (pm.IsMClosed)
                rows2 += 1;
            if (pm.IsNClosed)
                cols2 += 1;

            // Each quad is split into two triangles. So the open 3 by 4 case allocates 2 * 3 * 2 =
            // 12 triangles, and the M-closed case allocates 18.
            m.Triangles = new Geom.IndexTriangle[(rows2 - 1) * (cols2 - 1) * 2];

            List<Geom.Point3D> vertices = new List<Geom.Point3D>();
            // Assumes the mesh yields exactly rows * cols vertices in row-major order, since the
            // triangle indices below are computed from that layout.
            foreach (ObjectId id in pm)
            {
                using (PolygonMeshVertex pmv = (PolygonMeshVertex)id.GetObject(OpenMode.ForRead, false, true))
                    vertices.Add(new Geom.Point3D(pmv.Position.ToArray()));
            }
            m.Vertices = vertices.ToArray();

            int h = 0;
            for (int i = 0; i < rows2 - 1; ++i)
            {
                for (int j = 0; j < cols2 - 1; ++j)
                {

                    // The modulo only matters for the extra virtual row or column of a closed
                    // mesh. With rows = 3 and i = 2, next_i becomes 0, joining the last row to the
                    // first. For an open mesh, i + 1 never reaches rows.
                    int next_i = (i + 1) % rows;
                    int next_j = (j + 1) % cols;

                    // Both triangles share the diagonal from (i, j) to (next_i, next_j), and both
                    // keep the same winding.
                    m.Triangles[h++] = new Geom.IndexTriangle(j + cols * i, next_j + cols * i, next_j + cols * next_i);
                    m.Triangles[h++] = new Geom.IndexTriangle(j + cols * i, next_j + cols * next_i, j + cols * next_i);
                }
            }

            SetEntityAttributes(m, (Teigha.DatabaseServices.Entity)pm, data);

            return m;
        }

        /// <summary>
        /// Builds an Eyeshot block reference whose block name matches the name under which the
        /// block definition was imported. The name gets the xref prefix, has its block prefix
        /// removed, and is redirected through the duplicate-name table when an entry exists.
        /// Returns null when the name cannot be read.
        /// </summary>
        Entities.Entity ConvertBlockReference(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.BlockReference blkref = e as Teigha.DatabaseServices.BlockReference;

            string ownerBlockName1;
            try
            {
                ownerBlockName1 = data.xrefPrefix + RemoveBlockPrefix(blkref.Name);
                if (data.duplicatedBlockNamesConversionTable.ContainsKey(ownerBlockName1))
                    ownerBlockName1 = data.duplicatedBlockNamesConversionTable[ownerBlockName1];
            }
            catch (Exception) // if XRef or layout not imported, no entities. Block reference is claimed to be valid, but is null
            {
                return null;
            }

            double[] refPos = blkref.Position.ToArray();
            // Rotation and the three scale factors are copied as they are; any tilt out of the XY
            // plane is handled separately below.
            Entities.BlockReference r = new Entities.BlockReference(refPos[0], refPos[1], refPos[2], ownerBlockName1, blkref.ScaleFactors.X, blkref.ScaleFactors.Y, blkref.ScaleFactors.Z, blkref.Rotation);

            double[] normal = blkref.Normal.ToArray();
            // Any normal whose Z component is not exactly 1, including (0, 0, -1), goes through
            // the tilt. The product is applied right to left: move the insertion point to the
            // origin, rotate the world XY axes onto the axes of the plane built from the normal,
            // then move back. As a result, the insertion point itself stays fixed.
            if (normal[2] != 1)
            {
                Geom.Plane pl1 = Geom.Plane.XY;
                Geom.Plane pl2 = CreatePlaneFromOcs(normal);

                Geom.Transformation traslation = new Geom.Transformation();
                traslation.Translation(-refPos[0], -refPos[1], -refPos[2]);
                Geom.Transformation rotation = new Geom.Transformation();
                rotation.Rotation(pl1.AxisX, pl1.AxisY, pl1.AxisZ, pl2.AxisX, pl2.AxisY, pl2.AxisZ);
                Geom.Transformation antiTraslation = new Geom.Transformation();
                antiTraslation.Translation(refPos[0], refPos[1], refPos[2]);

                r.TransformBy(antiTraslation * rotation * traslation);
            }

            SetEntityAttributes(r, (Teigha.DatabaseServices.Entity)blkref, data);

            // Each attribute is converted and then adjusted by the reference's scale. With scale X
            // = 2 and Y = 4, the width factor is multiplied by 2 and the height divided by 4. A
            // zero X or Y scale would give an infinite or NaN value here.
            if (blkref.AttributeCollection.Count > 0)
            {
                foreach (ObjectId id in blkref.AttributeCollection)
                {
                    using (Teigha.DatabaseServices.AttributeReference atr = (Teigha.DatabaseServices.AttributeReference)id.GetObject(OpenMode.ForRead, false, true))
                    {
                        AttributeReference atr1 = ConvertAttributeReference(atr, data);
                        atr1.WidthFactor *= Math.Abs(blkref.ScaleFactors.Y / blkref.ScaleFactors.X);
                        atr1.Height /= Math.Abs(blkref.ScaleFactors.Y);
                        string key = atr.Tag;
                        // Tags already in the dictionary are renamed rather than overwritten,
                        // because Add would throw on a duplicate key.
                        if (r.Attributes.ContainsKey(atr.Tag))
                            key = MakeUniqueAttributeTag(r.Attributes, key);
                        r.Attributes.Add(key, atr1);
                    }
                }
            }

            return r;
        }

        /// <summary>
        /// Appends "_" and the first free counter starting at 1. For example, if "A" and "A_1"
        /// already exist, the result is "A_2". The bare "A_" form is never produced.
        /// </summary>
        string MakeUniqueAttributeTag(Entities.AttributeReferenceDictionary dict, string key)
        {
            int j = 1;
            string newkey = key + "_";
            while (dict.ContainsKey(newkey + j))
                ++j;

            return newkey + j;
        }

        #region Dimension methods
        /// <summary>
        /// The plane is built from the dimension's normal and then aligned to the measured
        /// direction p1 to p2 using the dimension line point. The result is passed as not rotated.
        /// </summary>
        Entities.Entity ConvertAlignedDimension(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.AlignedDimension ad = e as Teigha.DatabaseServices.AlignedDimension;

            Entities.Entity explodedEnt;
            if (TryExplodeDimension(data, out explodedEnt, ad))
                return explodedEnt;

            Geom.Point3D p1 = new Geom.Point3D(ad.XLine1Point.ToArray());
            Geom.Point3D p2 = new Geom.Point3D(ad.XLine2Point.ToArray());
            Geom.Point3D ptInArea = new Geom.Point3D(ad.DimLinePoint.ToArray());

            Geom.Plane plane = CreatePlaneFromOcs(ad.Normal.ToArray());

            AlignPlaneToVector(plane, p1, p2, ptInArea);

            return CreateLinearDim(ad, plane, p1, p2, ptInArea, data, false);
        }

        /// <summary>
        /// Unlike the aligned case, the plane is turned by the stored rotation angle, in radians,
        /// around its Z axis through the world origin. The rotated flag passed to CreateLinearDim
        /// is true only when that turn is applied.
        /// </summary>
        Entities.Entity ConvertRotatedDimension(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.RotatedDimension rd = e as Teigha.DatabaseServices.RotatedDimension;

            Entities.Entity explodedEnt;
            if (TryExplodeDimension(data, out explodedEnt, rd))
                return explodedEnt;

            Geom.Point3D p1 = new Geom.Point3D(rd.XLine1Point.ToArray());
            Geom.Point3D p2 = new Geom.Point3D(rd.XLine2Point.ToArray());
            Geom.Point3D ptInArea = new Geom.Point3D(rd.DimLinePoint.ToArray());

            Geom.Plane plane = CreatePlaneFromOcs(rd.Normal.ToArray());

            // rd.Rotation is in rad 
            double rotAngle = rd.Rotation;
            bool rd2 = false; // rotated, but not implicitly
            // The turn and the flag are skipped when Utility.AreEqual judges the angle equal to π
            // with the given third argument.
            if (!Geom.Utility.AreEqual(rotAngle, Math.PI, 2 * Math.PI))
            {
                plane.Rotate(rotAngle, plane.AxisZ, Geom.Point3D.Origin);
                rd2 = true;
            }

            return CreateLinearDim(rd, plane, p1, p2, ptInArea, data, rd2);
        }

        /// <summary>
        /// When ExplodeDimensions is set, the result is always an exploded block reference built
        /// from the entity's ExplodeGeometry output, and the caller returns it unchanged. Otherwise
        /// the out value is null and the caller goes on with a native conversion.
        /// </summary>
        bool TryExplodeDimension(ReadEntityData data, out Entities.Entity explodedEnt, Entity e)
        {
            if (ExplodeDimensions)
            {
                explodedEnt = ExplodeToBlockReference(data, e, "Dimension", new ExplodeGeometryCallback(e.ExplodeGeometry), false);
                return true;
            }

            explodedEnt = null;
            return false;
        }

        /// <summary>
        /// Shared by the aligned and rotated converters. The text position must be refreshed before
        /// it is read. The dimension line point is then rebuilt from the text position and the
        /// definition point, so that it lies at the text's place along the measured direction.
        /// </summary>
        Entities.Entity CreateLinearDim(Dimension dim, Geom.Plane plane, Geom.Point3D p1, Geom.Point3D p2, Geom.Point3D ptInArea, ReadEntityData data, bool rotated)
        {
            UpdateDefaultTextPosition(dim);

            Geom.Point3D txtPos = new Geom.Point3D(dim.TextPosition.ToArray());
            Geom.Point3D dimLinePt = ProjectOntoPlaneAxis(plane, p2, ptInArea, txtPos);

            Entities.LinearDim linearDim = new Entities.LinearDim(plane, p1, p2, dimLinePt, dim.Dimtxt);
            // The style values are read inside a using block, which disposes them after use.
            // Dimse1/Dimse2 are suppression flags, so they are negated to get visibility.
            using (var dimstyleData = AttributeVisibilityConverter.GetDimData(linearDim, dim))
            {
                linearDim.Precision = dimstyleData.Dimdec;
                linearDim.ExtLineOffset = dimstyleData.Dimexo;
                linearDim.ExtLineExt = dimstyleData.Dimexe;
                linearDim.ShowExtLine1 = !dimstyleData.Dimse1;
                linearDim.ShowExtLine2 = !dimstyleData.Dimse2;
                // With separate arrowheads (Dimsah), each end gets its own block name. Otherwise
                // the single Dimblks name is used for both ends.
                if (dim.Dimsah)
                {
                    linearDim.LeftArrowhead = ParseArrowheadType(dimstyleData.Dimblk1s);
                    linearDim.RightArrowhead = ParseArrowheadType(dimstyleData.Dimblk2s);
                }
                else
                    linearDim.LeftArrowhead = linearDim.RightArrowhead = ParseArrowheadType(dimstyleData.Dimblks);
                linearDim.LinearScale = dimstyleData.Dimlfac;
            }

            ApplyDimensionText(linearDim, dim.Prefix, dim.DimensionText, dim.Suffix);
            SetEntityAttributes(linearDim, dim, data);
            return linearDim;
        }

        /// <summary>
        /// The plane comes from the dimension's own coordinate system. It is turned by the negated
        /// horizontal rotation around the defining point and then moved to the dimension origin,
        /// which is the datum the ordinate is measured from. UsingXAxis picks which coordinate is
        /// reported.
        /// </summary>
        Entities.Entity ConvertOrdinateDimension(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.OrdinateDimension dim = e as Teigha.DatabaseServices.OrdinateDimension;
            Entities.Entity explodedEnt;
            if (TryExplodeDimension(data, out explodedEnt, dim))
                return explodedEnt;

            Geom.Point3D origin = new Geom.Point3D(dim.Origin.ToArray());
            Geom.Point3D p1 = new Geom.Point3D(dim.DefiningPoint.ToArray());

            // otherwise the next computation of TextPosition is wrong
            UpdateDefaultTextPosition(dim);

            Geom.Point3D ptInArea = new Geom.Point3D(dim.TextPosition.ToArray());

            CoordinateSystem3d cs = dim.GetPlane().GetCoordinateSystem();
            Geom.Plane plane = new Geom.Plane(new Geom.Point3D(cs.Origin.ToArray()), new Geom.Vector3D(cs.Xaxis.ToArray()), new Geom.Vector3D(cs.Yaxis.ToArray()));

            if (dim.HorizontalRotation != 0)
                plane.Rotate(-dim.HorizontalRotation, plane.AxisZ, p1);

            plane.Origin = origin;
            Entities.OrdinateDim ordinateDim = new Entities.OrdinateDim(plane, p1, ptInArea, dim.UsingXAxis, dim.Dimtxt);
            using (var dimstyleData = AttributeVisibilityConverter.GetDimData(ordinateDim, dim))
            {
                ordinateDim.Precision = dimstyleData.Dimdec;
                ordinateDim.ExtLineOffset = dimstyleData.Dimexo;
                ordinateDim.LinearScale = dimstyleData.Dimlfac;
            }

            ApplyDimensionText(ordinateDim, dim.Prefix, dim.DimensionText, dim.Suffix);
            SetEntityAttributes(ordinateDim, dim, data);
            return ordinateDim;
        }

        Entities.Entity ConvertFeatureControlFrame(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.FeatureControlFrame fcf = e as Teigha.DatabaseServices.FeatureControlFrame;
            // Feature control frames are always exploded into a block reference, whatever the
            // value of ExplodeDimensions.
            return ExplodeToBlockReference(data, fcf, "FCS", new ExplodeGeometryCallback(fcf.ExplodeGeometry), false);
        }

        /// <summary>
        /// Generic output of complex entities for callouts.
        /// </summary>
        Entities.Entity ConvertMLeader(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.MLeader ml = e as Teigha.DatabaseServices.MLeader;
            // Always exploded, like feature control frames.
            return ExplodeToBlockReference(data, ml, "MLeader", new ExplodeGeometryCallback(ml.ExplodeGeometry), false);
        }

        Entities.Entity ConvertLeader(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.Leader l = e as Teigha.DatabaseServices.Leader;

            // When ExplodeDimensions is set, TryExplodeDimension returns true, so the leader is
            // always exploded. The code below runs only when that flag is off.
            if (ExplodeDimensions)
            {   // handling old-style leaders as normal entities
                Entities.Entity explodedEnt;
                if (TryExplodeDimension(data, out explodedEnt, l))
                    return explodedEnt;
            }

            // trying to retrieve the canonical reference plane
            Plane pl = l.GetPlane();
            // If the leader has an annotation, the plane of its MText or block reference replaces
            // the leader's own plane. Other annotation types keep the leader plane.
            if (!l.Annotation.IsNull)
            {
                using (var ann = l.Annotation.GetObject(OpenMode.ForRead))
                {
                    if (ann is MText)
                        pl = ((MText)ann).GetPlane();
                    else if (ann is BlockReference)
                        pl = ((BlockReference)ann).GetPlane();
                }
            }

            CoordinateSystem3d cs = pl.GetCoordinateSystem();
            Geom.Plane plane = new Geom.Plane(new Geom.Point3D(cs.Origin.ToArray()), new Geom.Vector3D(cs.Xaxis.ToArray()), new Geom.Vector3D(cs.Yaxis.ToArray()));

            List<Geom.Point3D> pts = new List<Geom.Point3D>();
            int numVertices = l.NumVertices;

            // This throws rather than returning null, so the failure reaches the caller of this
            // converter.
            if (numVertices < 2)
                throw new Exception("Leader must have at least two vertices");

            for (int z = 0; z < numVertices; ++z)
                pts.Add(new Geom.Point3D(l.VertexAt(z).ToArray()));

            Entities.arrowheadType startHead;
            using (var data1 = l.GetDimstyleData())
                startHead = ParseArrowheadType(data1.Dimldrblks);

            // The hook line, arrowhead visibility, arrow size and dimension scale are copied
            // straight from the leader. The start arrowhead comes from the leader block name in
            // its style.
            Entities.Leader ld = new Entities.Leader(plane, pts.ToArray(), l.HasHookLine, startHead, l.Dimasz, l.Dimscale) { ShowArrowHead = l.HasArrowHead };

            SetEntityAttributes(ld, l, data);
            return ld;
        }

        /// <summary>
        /// Compares names case-insensitively, because the input is upper-cased first. Any name not
        /// listed, including an empty string, gives ClosedFilled. A null name throws on ToUpper.
        /// </summary>
        static Entities.arrowheadType ParseArrowheadType(string arrowHead)
        {
            string u = arrowHead.ToUpper();
            switch (u)
            {
                case "DOT":
                    return Entities.arrowheadType.ArchTick;
                case "SMALL":
                    return Entities.arrowheadType.Dot;
                case "OPEN":
                    return Entities.arrowheadType.Empty;
                default:
                    return Entities.arrowheadType.ClosedFilled;
            }
        }

        internal static string ArrowheadTypeToName(Eyeshot.Entities.arrowheadType arrowHead)
        {
            // ClosedFilled and any other unlisted value return "ArchTick". ParseArrowheadType
            // reads that name back as ClosedFilled.
            switch (arrowHead)
            {
                case Eyeshot.Entities.arrowheadType.ArchTick:
                    return "DOT";
                case Eyeshot.Entities.arrowheadType.Dot:
                    return "SMALL";
                case Eyeshot.Entities.arrowheadType.Empty:
                    return "OPEN";
                default:
                    return "ArchTick";
            }
        }

        /// <summary>
        /// Extends the original line <paramref name="pt1"/>-<paramref name="pt2"/> in the reference plane <paramref name="plane"/> so that
        /// the resulting range goes through the projection <paramref name="pt3"/> onto the line.
        /// </summary>
        static Geom.Point3D ProjectOntoPlaneAxis(Geom.Plane plane, Geom.Point3D pt1, Geom.Point3D pt2, Geom.Point3D pt3)
        {
            // The line passes through pt1 along the plane's Y axis. Projecting pt3 onto it keeps
            // pt3's Y coordinate, so the dot product below equals the Y offset of pt2 from pt3.
            Geom.Segment3D line = new Geom.Segment3D(pt1, pt1 + plane.AxisY);
            Geom.Point3D prjText = pt3.ProjectTo(line);

            // Keeps pt3's position across Y and takes pt2's Y position. For example, with AxisY =
            // (0, 1, 0), pt3 = (5, 2, 0) and pt2 = (1, 7, 0), the projection has Y = 2, the offset
            // is 5, and the result is (5, 7, 0).
            return pt3 + Geom.Vector3D.Dot(Geom.Vector3D.Subtract(pt2, prjText), plane.AxisY) * plane.AxisY;
        }

        /// <summary>
        /// Forces a recomputation of the dimension block when the default TextPosition was not read correctly.
        /// </summary>
        void UpdateDefaultTextPosition(Dimension dim)
        {
            // the next line is present to fix the AutoCAD issue with dims not displayed correctly if "Center-Center" option is picked
            if (dim.UsingDefaultTextPosition && Array.TrueForAll(dim.TextPosition.ToArray(), _ => _ == 0.0)) // if TextPosition was not read correctly (which usually happens)
                dim.RecomputeDimensionBlock(true);
        }

        /// <summary>
        /// The radius is the distance from the center to the chord point. The refreshed text
        /// position is passed through, and the circle is built in the plane of the dimension's
        /// normal.
        /// </summary>
        Entities.Entity ConvertRadialDimension(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.RadialDimension rd = e as Teigha.DatabaseServices.RadialDimension;

            Entities.Entity explodedEnt;
            if (TryExplodeDimension(data, out explodedEnt, rd))
                return explodedEnt;

            Geom.Point3D center = new Geom.Point3D(rd.Center.ToArray());
            Geom.Point3D thirdPt = new Geom.Point3D(rd.ChordPoint.ToArray());
            UpdateDefaultTextPosition(rd);
            Geom.Point3D txtPos = new Geom.Point3D(rd.TextPosition.ToArray());

            Geom.Plane plane = CreatePlaneFromOcs(rd.Normal.ToArray());

            double rad = Geom.Point3D.Distance(center, thirdPt);
            // A radius below 1e-12 is logged together with the entity handle, and null is
            // returned, so no entity is produced for it.
            if (rad < 1e-12)
            {
                errorLog.AppendLine(string.Format("RadialDimension of zero radius cannot be imported ('{0}')", GetHandle(e)));
                return null;
            }

            Entities.RadialDim rd1 = new Entities.RadialDim(new Entities.Circle(plane, center, rad), txtPos, rd.Dimtxt);
            using (var data1 = AttributeVisibilityConverter.GetDimData(rd1, rd))
            {
                rd1.Precision = data1.Dimdec;
                // Only the second arrowhead name is used, because a radial dimension draws a
                // single arrow.
                rd1.Arrowhead = ParseArrowheadType(data1.Dimblk2s);
                rd1.LinearScale = data1.Dimlfac;
            }

            rd1.ShowCenterMark = !(rd.CenterMarkType == Teigha.DatabaseServices.DimensionCenterMarkType.None);
            rd1.CenterMarkSize = rd.Dimcen;
            // The leader is trimmed unless Dimtmove is 2.
            rd1.TrimLeader = !(rd.Dimtmove == 2);

            ApplyDimensionText(rd1, rd.Prefix, rd.DimensionText, rd.Suffix);
            SetEntityAttributes(rd1, rd, data);
            return rd1;
        }

        /// <summary>
        /// A diametric dimension stores two opposite chord points, so the center is their midpoint
        /// and the radius is half their distance. For example, chord points (0, 0, 0) and (4, 0, 0)
        /// give center (2, 0, 0) and radius 2.
        /// </summary>
        Entities.Entity ConvertDiametricDimension(Entity e, ReadEntityData data)
        {
            Teigha.DatabaseServices.DiametricDimension dd = e as Teigha.DatabaseServices.DiametricDimension;

            Entities.Entity explodedEnt;
            if (TryExplodeDimension(data, out explodedEnt, dd))
                return explodedEnt;

            Geom.Point3D chordPt1 = new Geom.Point3D(dd.ChordPoint.ToArray());
            Geom.Point3D chordPt2 = new Geom.Point3D(dd.FarChordPoint.ToArray());
            Geom.Point3D txtPos = new Geom.Point3D(dd.TextPosition.ToArray());

            Geom.Point3D center = (chordPt1 + chordPt2) / 2;

            Geom.Plane plane = CreatePlaneFromOcs(dd.Normal.ToArray());

            double rad = Geom.Point3D.Distance(center, chordPt1);

            // Coincident chord points give a zero radius, which is logged and skipped in the same
            // way as in the radial case.
            if (rad < 1e-12)
            {
                errorLog.AppendLine(string.Format("DiametricDimension of zero radius cannot be imported ('{0}')", GetHandle(e)));
                return null;
            }

            Entities.DiametricDim dd1 = new Entities.DiametricDim(new Entities.Circle(plane, center, rad), txtPos, dd.Dimtxt);
            using (var data1 = AttributeVisibilityConverter.GetDimData(dd1, dd))
            {
                dd1.Precision = data1.Dimdec;
                // The left arrowhead takes the second block name and the right arrowhead takes the
                // first.
                dd1.LeftArrowhead = ParseArrowheadType(data1.Dimblk2s);
                dd1.RightArrowhead = ParseArrowheadType(data1.Dimblk1s);
                dd1.LinearScale = data1.Dimlfac;
            }

            dd1.ShowCenterMark = !(dd.CenterMarkType == Teigha.DatabaseServices.DimensionCenterMarkType.None);
            dd1.CenterMarkSize = dd.Dimcen;

            ApplyDimensionText(dd1, dd.Prefix, dd.DimensionText, dd.Suffix);
            SetEntityAttributes(dd1, dd, data);
            return dd1;
        }
        #endregion
    }
}
