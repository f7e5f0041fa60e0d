/*
 * Converts single DWG database entities into Eyeshot entities for the ReadAutodesk reader:
 * subdivision meshes, multi-inserts, boundary-representation regions, hatches, proxies, points,
 * lines, construction lines, arcs and circles. Most reader methods cast the incoming entity, build
 * Eyeshot geometry and pass it to SetEntityAttributes so it carries the source entity's
 * attributes. Entities without a direct mapping go through ExplodeToBlockReference. The exploded
 * pieces are converted back through ReadEntity or the polyline converters, stored as a new block
 * in data.importedBlocks, and replaced by a block reference at the origin. The shared
 * ReadEntityData and errorLog collect blocks and messages across calls.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using Teigha.DatabaseServices;
using Teigha.Geometry;
using region=Teigha.BoundaryRepresentation;
using System;
using System.Collections.Generic;
using System.Linq;
using Teigha.Runtime;
using Entity = devDept.Eyeshot.Entities.Entity;
using Plane = devDept.Geometry.Plane;
namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Enable importing entities from DWG files (http://www.autodesk.com/products/autodesk-dwg/overview).
	/// </summary>
    public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
    {
        /// <summary>
        /// Stamps every converted item with the handle of the source entity it came from, then
        /// appends the items to target and returns that same list. A null or empty items list
        /// leaves target unchanged.
        /// </summary>
        private static IEnumerable<Entity> AppendEntityList(Teigha.DatabaseServices.Entity entity, List<Entity> target, IList<Entity> items)
        {
            if (items != null && items.Count > 0)
            {
                foreach (var item in items)
                {
                    item.EntityData = GetHandle(entity);
                }

                target.AddRange(items);
            }

            return target;
        }

        /// <summary>
        /// Builds a triangle mesh from a subdivision mesh's control cage. The face array is a flat
        /// run of groups, each a vertex count followed by that many vertex indices. The first
        /// group's count fixes the face size for the whole mesh. Only 3 or 4 is accepted, and any
        /// later face of a different size makes the whole mesh fail with an error log entry and a
        /// null result.
        /// </summary>
        private Entity ReadSubDMesh(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var subDMesh = (SubDMesh)entity;
            var faces = subDMesh.FaceArray.ToArray();
            // An empty face array has no first count to read, so the mesh is skipped.
            if (faces.Length == 0)
                return null;
            // Reused buffer for one face's indices; its length doubles as the expected vertex
            // count for every face.
            int[] faceIndices;
            switch (faces[0])
            {
                case 3:
                    faceIndices = new int[3];
                    break;
                case 4:
                    faceIndices = new int[4];
                    break;
                default:
                    errorLog.AppendLine(String.Format(StringDecryptor.GetString(-1471562081), faces[0]));
                    return null;
            }

            var vertices = subDMesh.Vertices;
            var edges = subDMesh.EdgeArray;
            // Vertices are copied in order, so the face indices in the face array address this
            // points array directly.
            var points = new Point3D[vertices.Count];

            for (var vertexIndex = 0; vertexIndex < vertices.Count; vertexIndex++)
            {
                var vertex = vertices[vertexIndex];
                points[vertexIndex] = new Point3D(vertex.X, vertex.Y, vertex.Z);
            }

            var lines = new IndexLine[edges.Count / 2];
            int faceVertex; int edgeIndex;
            var lineIndex = 0;
            for (edgeIndex = 0; edgeIndex + 1 < edges.Count; edgeIndex += 2)
            {
                lines[lineIndex++] = new IndexLine(edges[edgeIndex], edges[edgeIndex + 1]);
            }

            var triangles = new List<IndexTriangle>();

            // faceStart always points at a count entry. Example: faces [4,0,1,2,3, 4,2,3,5,6]
            // reads the count at 0, then at 5, then stops at 10.
            for (var faceStart = 0; faceStart < faces.Length;)
            {
                var count = faces[faceStart];
                // Rejects a face whose size differs from the first face's, or whose indices would
                // run past the end of the array. With a count of 4 at faceStart 5 in a 10-entry
                // array, 5+4=9 is still inside.
                if (count != faceIndices.Length || faceStart + count >= faces.Length)
                {
                    errorLog.AppendLine(String.Format(StringDecryptor.GetString(-1471562081), count));
                    return null;
                }

                var position = 0;
                for (faceVertex = faceStart + 1; faceVertex <= faceStart + count; faceVertex++)
                {
                    faceIndices[position++] = faces[faceVertex];
                }

                // A quad is split along its first diagonal. Indices 0,1,2,3 give triangles (0,1,2)
                // and (0,2,3), which keep the quad's winding.
                if (faces[0] == 3)
                {
                    triangles.Add(new IndexTriangle(faceIndices[0], faceIndices[1], faceIndices[2]));
                }
                else
                {
                    triangles.Add(new IndexTriangle(faceIndices[0], faceIndices[1], faceIndices[2]));
                    triangles.Add(new IndexTriangle(faceIndices[0], faceIndices[2], faceIndices[3]));
                }

                // Skips the count entry plus its indices to land on the next face's count.
                faceStart = faceStart + count + 1;
            }

            var mesh = new Mesh(points, triangles.ToArray());
            SetEntityAttributes(mesh, entity, data);
            return mesh;
        }

        /// <summary>
        /// Expands a multi-insert into a rows × columns grid of copies of one converted block
        /// reference. Each copy is moved within the plane built from the insert's normal: column
        /// spacing along its X axis and row spacing along its Y axis.
        /// </summary>
        private IList<Entity> ReadMInsertBlock(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var insert = (MInsertBlock)entity;

            // Capacity is the exact number of copies the two loops will add.
            IList<Entity> result = new List<Entity>(insert.Rows * insert.Columns);

            var plane = CreatePlaneFromOcs(insert.Normal.ToArray());

            // The grid is built from a single conversion, so every copy starts from the same
            // placement and differs only by its offset.
            var reference = ConvertBlockReference(entity, data);

            var columnStep = new Vector3D((plane.AxisX * insert.ColumnSpacing).ToArray());
            var rowStep = new Vector3D((plane.AxisY * insert.RowSpacing).ToArray());

            for (var row = 0; row < insert.Rows; row++)
            {
                for (var column = 0; column < insert.Columns; column++)
                {
                    var copy = (Entity)reference.Clone();
                    // Example: with ColumnSpacing 10 and RowSpacing 5, the copy at row 1, column 2
                    // moves by 5 along the plane's Y axis plus 20 along its X axis. Row 0, column
                    // 0 stays where the reference was placed.
                    var offset = new Vector3D((rowStep * row + columnStep * column).ToArray());

                    copy.Translate(offset);

                    result.Add(copy);
                }
            }

            return result;
        }

        /// <summary>
        /// Turns every face of the entity's boundary representation into a planar Region. Each
        /// face's boundary curves are extracted, sorted, oriented and rejoined into loops before
        /// the Region is built. Several regions are grouped into a new block and returned as a
        /// reference to it. A single region is returned on its own, and no region gives null.
        /// </summary>
        private Entity ReadBrepRegions(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            // Picks a block name not yet used among the imported blocks, so repeated calls do not
            // collide.
            var blockName = devDept.Geometry.UtilityEx.GetUnusedBlockName(StringDecryptor.GetString(-1471562011), data.importedBlocks);
            var block = new BlockEx(blockName);

            // The brep is disposed in the finally block below on every exit path, including the
            // early returns.
            var brep = GetBrepFromEntity(entity, out var hasTransformation, out var transformation);

            try
            {
                try
                {
                    using (var complexes = brep.Complexes.GetEnumerator())
                    {
                        while (complexes.MoveNext())
                        {
                            using (var shells = complexes.Current.Shells.GetEnumerator())
                            {
                                while (shells.MoveNext())
                                {
                                    using (var faces = shells.Current.Faces.GetEnumerator())
                                    {
                                        while (faces.MoveNext())
                                        {
                                            var face = faces.Current;

                                            // A face whose curves fail to convert is skipped here,
                                            // and the remaining faces are still processed.
                                            try
                                            {
                                                var curves = new List<ICurve>();

                                                if (ExtractFaceCurves(face, curves, false, errorLog, GetHandle(entity)))
                                                {
                                                    for (var curveIndex = 0; curveIndex < curves.Count; curveIndex++)
                                                    {
                                                        // Each extracted curve is broken into its pieces,
                                                        // which are sorted end to end and oriented
                                                        // consistently. SmartAdd then joins them back into
                                                        // one curve for the region.
                                                        var individualCurves = curves[curveIndex].GetIndividualCurves();

                                                        devDept.Geometry.UtilityEx.SortAndOrient(individualCurves, false, true, 0);

                                                        curves[curveIndex] = devDept.Geometry.UtilityEx.SmartAdd(individualCurves, false);
                                                    }

                                                    // When the face is flagged as oriented to its
                                                    // surface, every loop is reversed so the region's
                                                    // orientation follows that flag.
                                                    if (face.IsOrientToSurface)
                                                        foreach (var curve in curves)
                                                            curve.Reverse();

                                                    block.Entities.Add(new devDept.Eyeshot.Entities.Region(curves));
                                                }
                                            }
                                            catch
                                            {
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
                catch
                {
                }


                // The brep's transformation is applied to the finished regions rather than during
                // extraction, so every region gets it exactly once.
                if (hasTransformation)
                    foreach (var item in block.Entities)
                    {
                        item.TransformBy(transformation);
                    }

                // The block is registered only when it holds more than one region, and the
                // reference places it at the origin with unit scale.
                if (block.Entities.Count > 1)
                {
                    data.importedBlocks.Add(block);

                    var blockReference = new devDept.Eyeshot.Entities.BlockReference(0, 0, 0, blockName, 1, 1, 1, 0);
                    SetEntityAttributes(blockReference, entity, data);

                    return blockReference;
                }

                // A lone region is returned directly and its temporary block is discarded
                // unregistered.
                if (block.Entities.Count == 1)
                {
                    SetEntityAttributes(block.Entities[0], entity, data);
                    return block.Entities[0];
                }
            }
            finally
            {
                if (brep != null)
                    brep.Dispose();
            }

            return null;
        }

        /// <summary>
        /// Explodes an entity through the given callback and wraps the converted pieces in a new
        /// block named from the prefix and the entity's handle. The block is registered as
        /// exploded, and a reference to it at the origin is returned. When ignoreErrors is true, an
        /// exploding error gives null instead of an exception.
        /// </summary>
        private devDept.Eyeshot.Entities.BlockReference ExplodeToBlockReference(ReadEntityData data, Teigha.DatabaseServices.Entity entity, string prefix, ExplodeGeometryCallback explode, bool ignoreErrors)
        {
            // Owns the exploded objects. It is disposed in the finally block whether exploding,
            // conversion or block creation succeeds or fails.
            var objects = new DBObjectCollection();
            try
            {
                try
                {
                    explode(objects);
                }
                catch (Teigha.Runtime.Exception exception)
                {
                    if (!ignoreErrors)
                    {
                        throw exception;
                    }

                    return null;
                }

                //NOTE :  this code create a new block per entity
                var entities = ReadExplodedEntities(objects, data);

                // The name embeds the source entity's handle, so entities with different handles
                // get distinct blocks.
                var blockName = prefix + StringDecryptor.GetString(-1471562030) + GetHandle(entity);

                var block = new BlockEx(blockName);
                // Marks the block as produced by exploding rather than read from the file's block
                // table.
                block.BlockSource = blockSourceType.Exploded;
                block.Entities.AddRange(entities);
                data.importedBlocks.Add(block);

                var blockReference = new devDept.Eyeshot.Entities.BlockReference(0, 0, 0, blockName, 0);
                SetEntityAttributes(blockReference, entity, data);

                return blockReference;
            }
            finally
            {
                objects.Dispose();
            }
        }

        /// <summary>
        /// Converts exploded objects one by one. 2D and lightweight polylines go to their dedicated
        /// converters, and all other objects go back through ReadEntity. Each object is disposed
        /// right after conversion, so the collection must not be read again afterwards.
        /// </summary>
        private List<Entity> ReadExplodedEntities(DBObjectCollection objects, ReadEntityData data)
        {
            var result = new List<Entity>();

            foreach (DBObject item in objects)
            {
                IEnumerable<Entity> converted = null;

                // Polyline2d is tested first. Any object that is neither it nor Polyline must be a
                // DWG entity, or the cast for ReadEntity throws.
                if (item is Polyline2d)
                    converted = new List<Entity>(new[] {ConvertPolyline2dVertices((Polyline2d) item, 2, data)});
                else if (item is Polyline)
                    converted = new List<Entity>(new[] {ConvertPolyline((Polyline) item, 2, data, null)});
                else
                    converted = ReadEntity((Teigha.DatabaseServices.Entity) item, data);

                // ReadEntity may return null or an empty sequence, and both add nothing to the
                // result.
                if (converted != null && converted.Count() > 0)
                    result.AddRange(converted);

                item.Dispose();
            }

            return result;
        }

        /// <summary>
        /// Like ReadExplodedEntities, but every object goes through ReadEntity. The cast requires
        /// ReadEntity to return either null or a List&lt;Entity&gt; for each object; any other
        /// sequence type throws here. Each object is disposed after conversion.
        /// </summary>
        private List<Entity> ReadEntityCollection(DBObjectCollection objects, ReadEntityData data)
        {
            var result = new List<Entity>();

            foreach (DBObject item in objects)
            {
                var converted = (List<Entity>) ReadEntity((Teigha.DatabaseServices.Entity) item, data);

                if (converted != null && converted.Count > 0)
                    result.AddRange(converted);

                item.Dispose();
            }

            return result;
        }

        /// <summary>
        /// Chooses how a hatch is imported from HatchImportMode. ByPatternName imports one pattern
        /// name as a solid hatch region and explodes every other pattern into a block reference.
        /// HatchRegion always builds a region, and BlockReference always explodes. Exploding
        /// ignores errors, so the returned list can hold a single null.
        /// </summary>
        private List<Entity> ReadHatch(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var hatch = entity as Teigha.DatabaseServices.Hatch;

            switch (HatchImportMode)
            {
                case hatchImportType.ByPatternName:
                    if (hatch.PatternName == StringDecryptor.GetString(-1471564723))
                        return ReadSolidHatch(hatch, data);
                    else
                    {
                        var blockReference = ExplodeToBlockReference(data, hatch, StringDecryptor.GetString(-1471562036), hatch.Explode, true);
                        return new List<Entity> {blockReference};
                    }

                case hatchImportType.HatchRegion:
                    return ReadSolidHatch(hatch, data);

                case hatchImportType.BlockReference:
                    var exploded = ExplodeToBlockReference(data, hatch, StringDecryptor.GetString(-1471562036), hatch.Explode, true);
                    return new List<Entity> {exploded};

                // Any other mode value is rejected with an exception.
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Import Hatch as Solid.
        /// </summary>
        protected List<Entity> ReadSolidHatch(Teigha.DatabaseServices.Hatch hatch, ReadEntityData data)
        {
            // The hatch plane's coordinate system maps the hatch's 2D loop coordinates into 3D.
            // Every segment below is placed through this plane.
            var coordinateSystem = hatch.GetPlane().GetCoordinateSystem();
            var plane = new Plane(new Point3D(coordinateSystem.Origin.ToArray()), new Vector3D(coordinateSystem.Xaxis.ToArray()),
                new Vector3D(coordinateSystem.Yaxis.ToArray()));

            var boundaries = new List<ICurve>();

            // Each loop becomes one boundary curve. A polyline loop is rebuilt as a closed
            // polyline, while an edge loop is converted segment by segment and joined into a
            // CompositeCurve when it has more than one piece.
            for (var i = 0; i < hatch.NumberOfLoops; i++)
            {
                var loop = hatch.GetLoopAt(i);

                if ((loop.LoopType & HatchLoopTypes.Polyline) == HatchLoopTypes.Polyline)
                {
                    // Capacity is one more than the loop's vertex count to leave room for the
                    // closing vertex appended after the loop.
                    var polyline = new Polyline(loop.Polyline.Count + 1);

                    try
                    {
                        BulgeVertex firstVertex = null;

                        //boundary polyline is not closed ie. it doesn't have a bulge vertex at its end
                        for (int vertexIndex = 0; vertexIndex < loop.Polyline.Count; vertexIndex++)
                        {
                            var bulgeVertex = loop.Polyline[vertexIndex];

                            polyline.AddVertexAt(vertexIndex, bulgeVertex.Vertex, bulgeVertex.Bulge, 0, 0);

                            if (vertexIndex == 0)
                            {
                                // A copy of the first vertex is kept so the polyline can be closed
                                // back onto its start.
                                firstVertex = new BulgeVertex(new Point2d(bulgeVertex.Vertex.X, bulgeVertex.Vertex.Y), bulgeVertex.Bulge);
                            }
                        }

                        if (firstVertex != null)
                        {
                            // Appending the first vertex again closes the boundary. Example: loop
                            // vertices A, B, C, D become A, B, C, D, A.
                            polyline.AddVertexAt(loop.Polyline.Count, firstVertex.Vertex, firstVertex.Bulge, 0, 0);
                        }

                        // The plane places the polyline's 2D vertices in the hatch plane. The
                        // temporary polyline is disposed in the finally block once converted.
                        var curve = ConvertPolyline(polyline, 2, data, plane) as ICurve;

                        boundaries.Add(curve);
                    }
                    finally
                    {
                        polyline.Dispose();
                    }
                }
                else
                {
                    var curves = hatch.GetLoopAt(i).Curves;

                    var refCurve = new List<ICurve>();

                    for (var curveIndex = 0; curveIndex < curves.Count; curveIndex++)
                    {
                        var segment = curves[curveIndex];

                        try
                        {
                            // Segments are dispatched by their runtime type name. Each branch then
                            // casts to the matching 2D curve type: line segment, circular arc,
                            // elliptical arc or NURBS curve.
                            var typeName = segment.GetType().Name;

                            if (typeName == StringDecryptor.GetString(-1471563464))
                            {
                                var lineSegment = (LineSegment2d) segment;
                                refCurve.Add(new devDept.Eyeshot.Entities.Line(plane.PointAt(lineSegment.StartPoint.X, lineSegment.StartPoint.Y),
                                    plane.PointAt(lineSegment.EndPoint.X, lineSegment.EndPoint.Y)));
                            }
                            else if (typeName == StringDecryptor.GetString(-1471563476))
                            {
                                var circularArc = (CircularArc2d) segment;

                                var center = new Point2D(circularArc.Center.X, circularArc.Center.Y);
                                var arcPlane = plane;

                                var startAngle = circularArc.StartAngle;
                                var endAngle = circularArc.EndAngle;

                                // A clockwise arc is rebuilt in a plane whose Y axis is flipped,
                                // so its angles run counter-clockwise there. The center is mapped
                                // to 3D and projected back into the flipped plane. Example: center
                                // (3, 4) becomes (3, -4).
                                if (circularArc.IsClockWise)
                                {
                                    arcPlane = new Plane(plane.Origin, plane.AxisX, -1 * plane.AxisY);
                                    center = arcPlane.Project(plane.PointAt(center));
                                }

                                // A sweep judged equal to a full turn by Utility.AreEqual becomes
                                // a Circle; otherwise an Arc keeps the original start and end
                                // angles.
                                if (Utility.AreEqual(circularArc.EndAngle - circularArc.StartAngle, 2 * Math.PI, 2 * Math.PI))
                                {
                                    refCurve.Add(new devDept.Eyeshot.Entities.Circle(arcPlane, center, circularArc.Radius));
                                }
                                else
                                {
                                    refCurve.Add(new devDept.Eyeshot.Entities.Arc(arcPlane, center, circularArc.Radius, startAngle, endAngle));
                                }
                            }
                            else if (typeName == StringDecryptor.GetString(-1471563504))
                            {
                                var ellipticalArc = (EllipticalArc2d) segment;

                                var center = new Point2D(ellipticalArc.Center.X, ellipticalArc.Center.Y);
                                var majorAxis = new Vector3D(ellipticalArc.MajorAxis.X, ellipticalArc.MajorAxis.Y);
                                var minorAxis = new Vector3D(ellipticalArc.MinorAxis.X, ellipticalArc.MinorAxis.Y);

                                // The 2D axis directions are turned into 3D directions by mapping
                                // each as a point through the hatch plane and subtracting the
                                // plane origin. They are then normalized so they can serve as the
                                // axes of the ellipse's plane.
                                majorAxis = Vector3D.Subtract(plane.PointAt(majorAxis), plane.Origin);
                                minorAxis = Vector3D.Subtract(plane.PointAt(minorAxis), plane.Origin);
                                majorAxis.Normalize();
                                minorAxis.Normalize();

                                var ellipsePlane = new Plane(plane.Origin, majorAxis, minorAxis);
                                // The center is mapped into 3D and re-expressed in the ellipse's
                                // own plane, whose origin is still the hatch plane's origin.
                                center = ellipsePlane.Project(plane.PointAt(center));

                                if (Utility.AreEqual(ellipticalArc.EndAngle - ellipticalArc.StartAngle, 2 * Math.PI, 2 * Math.PI))
                                {
                                    refCurve.Add(new Ellipse(ellipsePlane, center,
                                        ellipticalArc.MajorRadius, ellipticalArc.MinorRadius));
                                }
                                else
                                {
                                    refCurve.Add(new EllipticalArc(ellipsePlane, center,
                                        ellipticalArc.MajorRadius, ellipticalArc.MinorRadius, ellipticalArc.StartAngle, ellipticalArc.EndAngle));
                                }
                            }
                            else if (typeName == StringDecryptor.GetString(-1471563514))
                            {
                                var nurbCurve = (NurbCurve2d) segment;
                                var controlPoints = new Point4D[nurbCurve.NumControlPoints];

                                // Rational control points are stored in homogeneous form, with
                                // coordinates multiplied by the weight. Example: point (2, 0, 0)
                                // with weight 0.5 becomes (1, 0, 0, 0.5).
                                if (nurbCurve.IsRational)
                                {
                                    for (var index = 0; index < controlPoints.Length; index++)
                                    {
                                        var controlPoint = nurbCurve.GetControlPointAt(index);
                                        var weight = nurbCurve.GetWeightAt(index);
                                        var point = plane.PointAt(controlPoint.X, controlPoint.Y);
                                        controlPoints[index] = new Point4D(point.X * weight, point.Y * weight, point.Z * weight, weight);
                                    }
                                }
                                else
                                {
                                    for (var index = 0; index < controlPoints.Length; index++)
                                    {
                                        var controlPoint = nurbCurve.GetControlPointAt(index);
                                        var point = plane.PointAt(controlPoint.X, controlPoint.Y);
                                        controlPoints[index] = new Point4D(point.X, point.Y, point.Z);
                                    }
                                }

                                var knots = new double[nurbCurve.Knots.Count];

                                for (var index = 0; index < knots.Length; index++)
                                {
                                    knots[index] = nurbCurve.Knots[index];
                                }

                                List<double> knotList;
                                List<Point4D> pointList;

                                // The raw knot vector and control points are passed through
                                // ExtractNurbsKnotsAndPoints, and only its output lists build the
                                // Eyeshot curve.
                                ExtractNurbsKnotsAndPoints(nurbCurve.Degree, knots, controlPoints, out knotList, out pointList);

                                devDept.Eyeshot.Entities.Curve nurbsCurve;

                                try
                                {
                                    nurbsCurve = new devDept.Eyeshot.Entities.Curve(nurbCurve.Degree, knotList.ToArray(), pointList.ToArray(), true);
                                }
                                catch (System.Exception)
                                {
                                    // A NURBS segment that cannot be built drops the whole hatch.
                                    // The finally block still disposes the segment.
                                    return null;
                                }

                                refCurve.Add(nurbsCurve);
                            }
                            else
                            {
                                // An unrecognized segment type is logged with the hatch handle,
                                // and the whole hatch is dropped.
                                errorLog.AppendLine(String.Format(StringDecryptor.GetString(-1471563416), GetHandle(hatch), segment));
                                return null;
                            }
                        }
                        finally
                        {
                            // Each segment is disposed after conversion, on success and on early
                            // return alike.
                            if (segment != null)
                                segment.Dispose();
                        }
                    }

                    if (refCurve.Count > 1)
                        boundaries.Add(new CompositeCurve(refCurve));
                    else if (refCurve.Count == 1)
                        boundaries.Add(refCurve[0]);
                }
            }

            // Stays null when no loop produced a boundary, so callers receive null instead of an
            // empty list.
            List<Entity> result = null;

            if (boundaries.Count > 0)
            {
                result = new List<Entity>();
                var hatchRegion = new HatchRegion(boundaries);
                SetEntityAttributes(hatchRegion, hatch, data);
                result.Add(hatchRegion);
            }

            return result;
        }

        /// <summary>
        /// Explodes a proxy's stored geometry into a block reference, ignoring exploding errors, so
        /// a proxy that cannot be exploded yields null.
        /// </summary>
        private Entity ReadProxyEntity(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var proxy = entity as ProxyEntity;
            return ExplodeToBlockReference(data, proxy, StringDecryptor.GetString(-1471563338), proxy.ExplodeGeometry, true);
        }

        private Entity ReadPoint(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var dbPoint = entity as DBPoint;
            var position = dbPoint.Position.ToArray();
            var point = new devDept.Eyeshot.Entities.Point(position[0], position[1], position[2]);
            SetEntityAttributes(point, dbPoint, data);

            return point;
        }

        private Entity ReadLine(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var dbLine = entity as Teigha.DatabaseServices.Line;
            var start = dbLine.StartPoint.ToArray();
            var end = dbLine.EndPoint.ToArray();

            var line = new devDept.Eyeshot.Entities.Line(start[0], start[1], start[2], end[0], end[1], end[2]);

            // A line with nonzero thickness becomes a mesh extruded along its normal by the
            // thickness. Example: normal (0, 0, 1) and thickness 5 extrude by (0, 0, 5). The mesh
            // is returned instead of the line.
            if (dbLine.Thickness != 0.0)
            {
                var normal = new Vector3D(dbLine.Normal.ToArray());

                var mesh = line.ExtrudeAsMesh(normal * dbLine.Thickness, 0, Mesh.natureType.Smooth);

                SetEntityAttributes(mesh, dbLine, data);

                return mesh;
            }

            SetEntityAttributes(line, dbLine, data);
            return line;
        }

        private Entity ReadXline(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var dbXline = entity as Teigha.DatabaseServices.Xline;

            // The construction line keeps the base point and unit direction as read, with no plane
            // transformation.
            var xline = new Xline(
                new Point3D(dbXline.BasePoint.ToArray()),
                new Vector3D(dbXline.UnitDir.ToArray())
                );
            SetEntityAttributes(xline, dbXline, data);

            return xline;
        }

        /// <summary>
        /// Builds an arc in the plane derived from the entity's normal, using the end angle after
        /// Utility.FixEndAngle has adjusted it against the start angle. A radius or sweep of 1e-12
        /// or less yields null. A nonzero thickness returns the first surface of an extrusion along
        /// the plane normal instead of the arc.
        /// </summary>
        private Entity ReadArc(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var dbArc = entity as Teigha.DatabaseServices.Arc;

            var plane = CreatePlaneFromOcs(dbArc.Normal.ToArray());
            var end = dbArc.EndAngle;
            Utility.FixEndAngle(dbArc.StartAngle, ref end);

            if (dbArc.Radius > 1e-12 && Math.Abs(end - dbArc.StartAngle) > 1e-12)
            {
                var arc = new devDept.Eyeshot.Entities.Arc(plane, new Point3D(dbArc.Center.ToArray()), dbArc.Radius, dbArc.StartAngle, end);

                if (dbArc.Thickness != 0.0)
                {
                    var surf = arc.ExtrudeAsSurface(arc.Plane.AxisZ * dbArc.Thickness)[0];
                    SetEntityAttributes(surf, dbArc, data);

                    return surf;
                }

                SetEntityAttributes(arc, dbArc, data);
                return arc;
            }
            
            return null;
        }

        /// <summary>
        /// Builds a circle in the plane derived from the entity's normal, and returns null when the
        /// radius is 1e-12 or less. A nonzero thickness returns the first surface extruded along
        /// the plane normal by the thickness instead of the circle.
        /// </summary>
        private Entity ReadCircle(Teigha.DatabaseServices.Entity entity, ReadEntityData data)
        {
            var dbCircle = entity as Teigha.DatabaseServices.Circle;

            var plane = CreatePlaneFromOcs(dbCircle.Normal.ToArray());

            if (dbCircle.Radius > 1e-12)
            {
                var circle = new devDept.Eyeshot.Entities.Circle(plane, new Point3D(dbCircle.Center.ToArray()), dbCircle.Radius);

                if (dbCircle.Thickness != 0.0)
                {
                    var surf = circle.ExtrudeAsSurface(circle.Plane.AxisZ * dbCircle.Thickness)[0];
                    SetEntityAttributes(surf, dbCircle, data);

                    return surf;
                }

                SetEntityAttributes(circle, dbCircle, data);
                return circle;
            }

            return null;
        }
    }
}
