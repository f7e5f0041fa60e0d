/*
 * Builds a typed graph from the entities an EntityReader reads out of a work unit, and exposes
 * them as lists of edges, curves, surfaces, points, contours, solids and nested assemblies. Build
 * must run first: it fills the int-keyed entities table, binds every entity, groups entities into
 * layer groups, and reads the units and scales from the main drawing. The Get methods then filter
 * that table by type, and most cache the resulting list in a field. ResolveSolid picks a
 * mesh-link, profile or plain-feature path and creates BlockInstance placements between
 * SolidModels. It then nests child solids under a master and prunes empty solids from the list,
 * from solidMap and from entityIds. The labels dictionary keeps instance names unique across every
 * instance it registers.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot;

internal sealed partial class EntityGraphBuilder {

  /// <summary>
  /// Written by ApplyPrimaryScale from the primary ScaleMark of the main drawing. It stays 1 when
  /// no dimensions were read.
  /// </summary>
  public double PrimaryScale = 1d;
  /// <summary>
  /// Written by ApplySecondaryScale with the value left in the shared scale variable after the
  /// secondary mark is read.
  /// </summary>
  public double SecondaryScale = 1d;
  /// <summary>
  /// Build sets this to its success text, and reader.Read receives it by ref. SetFileNames or
  /// ReadMainDrawing may then replace it with a failure text.
  /// </summary>
  string statusMessage = string.Empty;

  List<string> fileNames;
  List<EdgeLink> edgeLinks;
  List<ItemNode> itemNodes;
  /// <summary>
  /// Rebuilt on every GetPoints call, unlike the other cached lists.
  /// </summary>
  List<Entity2> points;
  List<ScaleMark> scaleMarks;
  List<SolidModel> solids;
  List<TextAnchor> textAnchors;
  /// <summary>
  /// One inner list per CurveChain entity, in hashtable enumeration order.
  /// </summary>
  List<List<EdgeLink>> edgeChains;
  List<SurfaceEntity> surfaces;
  EntityReader reader;
  /// <summary>
  /// The entities table is keyed by int ids, which every foreach casts, and holds everything the
  /// reader produced. It stays null until Build runs, so every Collect and Get method requires a
  /// successful Build first.
  /// </summary>
  Hashtable entities, customPoints, dimensions;
  Entity2 mainEntity;
  List<FeatureDefinition> definitions;
  List<Entity2> patterns;
  /// <summary>
  /// Receives every BlockInstance created by AddMeshInstances and AddProfileInstances. It is
  /// created once in the constructor and never cleared.
  /// </summary>
  List<BlockInstance> instances;
  List<MemberEntity> members;
  List<OutlineEntity> outlines;
  List<EdgeEntity> edges;
  List<PolyEntity> polys;
  List<CutPlane> cutPlanes;
  List<Connector> connectors;
  List<SolidFeature> solidFeatures;
  List<ShellFeature> shellFeatures;
  List<ExportMesh> exportMeshes;
  List<ProfileRef> profiles;
  List<Contour> contours;
  /// <summary>
  /// Filled by Build with each LayerGroup the reader returned. It is null before Build.
  /// </summary>
  internal List<LayerGroup> Components;
  List<WeldPoint> weldPoints;
  /// <summary>
  /// Passed by ref to SolidModel.Collect, looked up when linking instances to their parts, and
  /// trimmed by RemoveEmptySolids. PruneEntityIds then drops the entityIds keys that no longer
  /// appear here.
  /// </summary>
  Hashtable solidMap;
  /// <summary>
  /// Holds each name handed out by RegisterLabel, mapped to the first instance that took it.
  /// MakeLabelUnique reads the count of that holder.
  /// </summary>
  Dictionary<string, BlockInstance> labels;
  /// <summary>
  /// Static, so all builders share it. Each constructor resets it to zero.
  /// </summary>
  public static int IdCounter;
  /// <summary>
  /// Maps a solid label to its numeric entity id. AddMeshInstances and AddProfileInstances index it
  /// with a part label and compare the result against MeshLink endpoint ids or ComplexFeature ids.
  /// </summary>
  Dictionary<string, int> entityIds;
  linearUnitsType linearUnits;
  angularUnitsType angularUnits;
  TransformInfo transform;


  /// <summary>
  /// Returns -1 until Build has created a reader.
  /// </summary>
  internal int GetStartId() {
    if (reader != null) {
      return reader.StartId;
    }
    return -1;
  }


  /// <summary>
  /// Returns -1 until Build has created a reader.
  /// </summary>
  internal int GetEndId() {
    if (reader != null) {
      return reader.EndId;
    }
    return -1;
  }

  /// <summary>
  /// Most lists start null so the lazy Get methods know they still have to collect. patterns,
  /// definitions and instances are created here because GetSolids and the instance builders append
  /// to them without creating them.
  /// </summary>
  public EntityGraphBuilder() {
    reader = null;
    entities = null;
    customPoints = null;
    dimensions = null;
    edgeLinks = null;
    itemNodes = null;
    scaleMarks = null;
    solids = null;
    points = null;
    textAnchors = null;
    patterns = new List<Entity2>();
    definitions = new List<FeatureDefinition>();
    instances = new List<BlockInstance>();
    members = null;
    outlines = null;
    edges = null;
    polys = null;
    cutPlanes = null;
    connectors = null;
    Components = null;

    IdCounter = 0;
    solidMap = new Hashtable();
    labels = new Dictionary<string, BlockInstance>();
    IdCounter = 0;
    weldPoints = new List<WeldPoint>();
    entityIds = new Dictionary<string, int>();


  }

  /// <summary>
  /// Counts exportMeshes, which are created only by GetSolids or ResolveSolid. One of those must
  /// have run first.
  /// </summary>
  public int GetInstanceCount() {
    return exportMeshes.Count;
  }

  public linearUnitsType GetLinearUnits() {
    return linearUnits;
  }

  public void SetLinearUnits(linearUnitsType a) {
    linearUnits = a;
  }

  public angularUnitsType GetAngularUnits() {
    return angularUnits;
  }

  public void SetAngularUnits(angularUnitsType a) {
    angularUnits = a;
  }

  public TransformInfo GetTransform() {
    return transform;
  }

  public void SetTransform(TransformInfo a) {
    transform = a;
  }




  /// <summary>
  /// Forwards the work unit, worker and event args unchanged to Build. It returns true only when
  /// the reader accepted the unit.
  /// </summary>
  public bool BuildFromWork(WorkUnit a, System.ComponentModel.BackgroundWorker b, System.ComponentModel.DoWorkEventArgs c) {
    return Build(a, b, c);
  }

  /// <summary>
  /// Replaces the whole transform. ReadMainDrawing calls GetTransform().SetSource afterwards, so
  /// Build runs this before it.
  /// </summary>
  void ApplyTransformItems(List<TransformItem> a) {
    TransformInfo info = new TransformInfo(a);
    SetTransform(info);
  }

  /// <summary>
  /// The list is built once on the first call, and the same list object is returned after that. The
  /// incoming value of a is discarded.
  /// </summary>
  public void GetEdgeLinks(ref List<EdgeLink> a) {
    // It is a set of lines
    if (edgeLinks == null) {
      CollectEdgeLinks();
    }
    a = edgeLinks;
  }

  /// <summary>
  /// Lazy like GetEdgeLinks: each CurveChain contributes the edges it reports as one inner list.
  /// </summary>
  public void GetEdgeChains(ref List<List<EdgeLink>> a) {
    // It is a set of curves
    if (edgeChains == null) {
      CollectEdgeChains();
    }
    a = edgeChains;
  }

  /// <summary>
  /// Lazy: gathers every SurfaceEntity the first time, then returns the same list.
  /// </summary>
  public void GetSurfaces(ref List<SurfaceEntity> a) {
    // It is a set of surfaces
    if (surfaces == null) {
      CollectSurfaces();
    }
    a = surfaces;
  }

  /// <summary>
  /// When no contours were set through SetAssemblies, this appends one Contour per SolidFeature to
  /// the caller's list. A feature without a face or without boundaries still yields an empty
  /// Contour. Each boundary becomes an ItemNode whose kind comes from the geometry type, and its
  /// edges and vertices are added through AddBoundaryEdges.
  /// </summary>
  public void FillContours(List<Contour> a) {
    if (contours != null) {
      a = contours;
      return;
    }
    ItemNode part;
    Entity2 GeomVar;
    // Requires Build to have filled entities.
    foreach (int key in entities.Keys) {
      Contour bVal;
      Entity2 ent;
      FaceFeature wfp;
      ent = entities[key] as Entity2;
      if (ent is SolidFeature) {
        SolidFeature boltVar = (ent as SolidFeature);
        bVal = new Contour();
        wfp = boltVar.Face;
        if (wfp != null) {
          Boundary[] mCons;
          wfp.GetBoundaries(out mCons);
          // A null boundary inside the array is skipped, but its freshly made ItemNode is simply
          // dropped.
          if (mCons.Length > 0) {
            foreach (Boundary con in mCons) {
              part = new ItemNode();
              if (con != null) {
                GeomVar = con.Geometry;
                // Types are tested in this order, so a geometry matching several of these types
                // gets the first kind listed. Anything else becomes Unknown.
                if (GeomVar is LineShape) {
                  part.SetKind(ShapeKind.Line);
                } else if (GeomVar is ArcShape) {
                  part.SetKind(ShapeKind.Arc);
                } else if (GeomVar is CircleShape) {
                  part.SetKind(ShapeKind.Circle);
                } else if (GeomVar is EllipseShape) {
                  part.SetKind(ShapeKind.Ellipse);
                } else if (GeomVar is EllipticalArcShape) {
                  part.SetKind(ShapeKind.EllipticalArc);
                } else if (GeomVar is SplineShape) {
                  part.SetKind(ShapeKind.Spline);
                } else if (GeomVar is PolylineShape) {
                  part.SetKind(ShapeKind.Polyline);
                } else if (GeomVar is CompositeShape) {
                  part.SetKind(ShapeKind.Composite);
                } else if (GeomVar is CurveShape) {
                  part.SetKind(ShapeKind.Curve);
                } else {
                  part.SetKind(ShapeKind.Unknown);
                }
                // The item is added before its edges so AddBoundaryEdges can fill its EdgeIds and
                // EdgeGroups in place.
                bVal.Items.Add(part);
                AddBoundaryEdges(con, part, bVal);
              }
            }
          }
        }
        a.Add(bVal);
      }
    }
  }

  /// <summary>
  /// Adds one edge group to the item for each boundary source. The item records every edge id it
  /// meets, repeats included, while the contour registers each edge id and each vertex id only
  /// once. Example: two boundaries both reaching edge id 7 each list 7 in their item, but the
  /// contour keeps only the first EdgeLink under key 7.
  /// </summary>
  void AddBoundaryEdges(Boundary fabricationBase, ItemNode basePlate, Contour BOMInfo) {
    basePlate.EdgeGroups = new List<List<EdgeLink>>();

    // A group is added even when the source yields no EdgeSource. In that case the group is empty,
    // so group index j still matches source index j.
    for (int j = 0; j < fabricationBase.Sources.Count; j++) {
      List<EdgeLink> lns = new List<EdgeLink>();

      EdgeSource edgeSource;
      List<bool> bFlags = new List<bool>();
      edgeSource = (fabricationBase.Sources[j] as FeatureSource).Source as EdgeSource;
      if (edgeSource != null) {
        EdgeData[] Lines;
        edgeSource.GetEdges(out Lines, ref bFlags);
        foreach (EdgeData Line in Lines) {
          EdgeLink smLine = new EdgeLink(Line);

          // Each edge stores its own two vertex ids, start first, before the contour-level checks
          // run.
          basePlate.EdgeIds.Add(smLine.GetId());
          smLine.VertexIds.Add(smLine.GetStart().GetId());
          smLine.VertexIds.Add(smLine.GetEnd().GetId());

          // Vertices are registered only while registering a new edge. A repeated edge id adds
          // nothing to the contour maps.
          if (IsNewEdge(smLine.GetId(), BOMInfo)) {
            BOMInfo.GetEdgeMap().Add(smLine.GetId(), smLine);
            BOMInfo.EdgeIds.Add(smLine.GetId());

            if (IsNewVertex(smLine.GetStart().GetId(), BOMInfo)) {
              BOMInfo.VertexIds.Add(smLine.GetStart().GetId());
              BOMInfo.GetVertexMap().Add(smLine.GetStart().GetId(), smLine.GetStart());
            }

            if (IsNewVertex(smLine.GetEnd().GetId(), BOMInfo)) {
              BOMInfo.VertexIds.Add(smLine.GetEnd().GetId());
              BOMInfo.GetVertexMap().Add(smLine.GetEnd().GetId(), smLine.GetEnd());
            }
          }

          // The edge goes into the group whether or not it was new to the contour.
          lns.Add(smLine);
        }
      }
      basePlate.EdgeGroups.Add(lns);
    }
  }

  /// <summary>
  /// Linear scan over the contour's edge ids, so building a contour costs time quadratic in its
  /// edge count. An empty list means every id is new.
  /// </summary>
  bool IsNewEdge(int id, Contour BOMInfo) {
    if (BOMInfo.EdgeIds.Count == 0) {
      return true;
    }
    foreach (int sVal in BOMInfo.EdgeIds) {
      if (sVal == id) {
        return false;
      }
    }
    return true;
  }

  /// <summary>
  /// Same linear membership test for vertex ids. It returns true for an empty list.
  /// </summary>
  bool IsNewVertex(int id, Contour BOMInfo) {
    if (BOMInfo.VertexIds.Count > 0) {
      foreach (int sVal in BOMInfo.VertexIds) {
        if (sVal == id) {
          return false;
        }
      }
    }
    return true;
  }

  /// <summary>
  /// Supplies ready-made contours. FillContours then skips its own collection.
  /// </summary>
  public void SetAssemblies(List<Contour> a) {
    contours = a;
  }

  /// <summary>
  /// Called only when edgeChains is null. It requires entities from Build.
  /// </summary>
  void CollectEdgeChains() {
    edgeChains = new List<List<EdgeLink>>();
    foreach (int key in entities.Keys) {
      Entity2 ent = entities[key] as Entity2;
      if (ent is CurveChain) {
        List<EdgeLink> lnLst = new List<EdgeLink>();
        (ent as CurveChain).GetEdges(ref lnLst);
        edgeChains.Add(lnLst);
      }
    }
  }

  /// <summary>
  /// Called only when surfaces is null. It keeps entity enumeration order.
  /// </summary>
  void CollectSurfaces() {
    surfaces = new List<SurfaceEntity>();
    foreach (int key in entities.Keys) {
      Entity2 ent = entities[key] as Entity2;
      if (ent is SurfaceEntity) {
        SurfaceEntity sf = (ent as SurfaceEntity);
        surfaces.Add(sf);
      }
    }
  }

  /// <summary>
  /// Both PointEntity and MarkerEntity objects go into the same list, which is rebuilt each time
  /// from the current entities.
  /// </summary>
  public void GetPoints(ref List<Entity2> a) {
    // It is a set of points
    points = new List<Entity2>();
    Entity2 geom;
    foreach (int key in entities.Keys) {
      geom = entities[key] as Entity2;
      if (geom is PointEntity) {
        PointEntity pt = geom as PointEntity;
        points.Add(pt);
      } else if (geom is MarkerEntity) {
        MarkerEntity dpt = geom as MarkerEntity;
        points.Add(dpt);
      }
    }
    a = points;
  }

  /// <summary>
  /// Lazy: TextAnchor.Collect filters the entities table the first time.
  /// </summary>
  public void GetTextAnchors(ref List<TextAnchor> a) {
    if (textAnchors == null) {
      CollectTextAnchors();
    }
    a = textAnchors;
  }

  void CollectTextAnchors() {
    textAnchors = new List<TextAnchor>();
    TextAnchor.Collect(entities, ref textAnchors);
  }

  /// <summary>
  /// Lazy: items are built from boundaries, vertex paths and mesh entities on the first call.
  /// </summary>
  public void GetItemNodes(ref List<ItemNode> a) {
    if (itemNodes == null) {
      CollectItemNodes();
    }
    a = itemNodes;
  }

  /// <summary>
  /// The first call gathers all the per-type lists, then chooses how to build solids. If any
  /// MeshLink or ProfileRef exists, solids come per member from CollectMemberSolids, but only when
  /// patterns or profiles exist. Otherwise, if solid, shell or export features exist,
  /// SolidModel.Collect builds them from all entities with this builder's units. If neither path
  /// runs, solids stays null, a receives null, and the next call collects again. patterns and
  /// definitions are appended to without being cleared first.
  /// </summary>
  public void GetSolids(ref List<SolidModel> a) {
    if (solids == null) {
      members = new List<MemberEntity>();
      outlines = new List<OutlineEntity>();
      edges = new List<EdgeEntity>();
      polys = new List<PolyEntity>();
      cutPlanes = new List<CutPlane>();
      connectors = new List<Connector>();
      solidFeatures = new List<SolidFeature>();
      shellFeatures = new List<ShellFeature>();
      exportMeshes = new List<ExportMesh>();
      profiles = new List<ProfileRef>();
      CollectSolidFeatures(ref solidFeatures);
      CollectShellFeatures(ref shellFeatures);
      CollectExportMeshes(ref exportMeshes);
      CollectPatterns(ref patterns);
      CollectDefinitions(ref definitions);
      CollectMembers(ref members);
      CollectOutlines(ref outlines);
      CollectEdges(ref edges);
      CollectPolys(ref polys);
      CollectCutPlanes(ref cutPlanes);
      CollectConnectors(ref connectors);
      CollectProfiles(ref profiles);

      List<MeshLink> tes = new List<MeshLink>();
      CollectMeshLinks(ref tes);
      // Example: 3 mesh links, 0 profiles and 0 patterns pass this test but fail the inner one.
      // solids stays null even when solid features exist, because the else branch is not reached.
      if (tes.Count > 0 || profiles.Count > 0) {
        if (patterns.Count > 0 || profiles.Count > 0) {

          CollectMemberSolids(members);
        }
      } else if (solidFeatures.Count > 0 || shellFeatures.Count > 0 || exportMeshes.Count > 0) {
        solids = new List<SolidModel>();
        SolidModel.Collect(entities, ref solids, GetLinearUnits(), GetAngularUnits(), ref entityIds, ref solidMap);

      }
    }
    a = solids;
  }

  /// <summary>
  /// For each member, this follows the ownership chain Outline.Member, then Edge.Outline, then
  /// CutPlane.Edge, then Connector.CutPlane. A second chain goes through PolyEntity and
  /// CutPlane.Poly. Every connector at the end of a chain triggers one SolidModel.Collect call with
  /// the connector's feature id and the member's id and name. The nested loops cost the product of
  /// the list sizes.
  /// </summary>
  void CollectMemberSolids(List<MemberEntity> bpl) {
    solids = new List<SolidModel>();
    foreach (MemberEntity plateBeam in bpl) {
      foreach (OutlineEntity polyGon in outlines) {
        if (polyGon != null && plateBeam.Id == polyGon.Member.Id) {
          foreach (EdgeEntity edge in edges) {
            if (edge != null && polyGon.Id == edge.Outline.Id) {
              foreach (CutPlane plane in cutPlanes) {
                if (plane != null && plane.Edge != null) {
                  if (edge.Id == plane.Edge.Id) {
                    foreach (Connector screw in connectors) {
                      if (screw != null && screw.CutPlane != null) {
                        if (plane.Id == screw.CutPlane.Id) {
                          // did stays -1 and the linear units stay at their default when the
                          // connector carries none of the checked features.
                          int did = -1;
                          linearUnitsType DtLUnit = default(linearUnitsType);
                          if (screw.Complex != null) {
                            did = screw.Complex.Id;
                            // The linear units come from the chosen feature's drawing. The angular
                            // units passed below are always Degrees.
                            ReadDrawingUnits(ref screw.Complex.Drawing, ref DtLUnit);
                          } else if (screw.Pattern != null) {
                            did = screw.Pattern.Id;
                            ReadDrawingUnits(ref screw.Pattern.Drawing, ref DtLUnit);
                          } else if (screw.Sweep != null) {
                            did = screw.Sweep.Id;
                            ReadDrawingUnits(ref screw.Sweep.Drawing, ref DtLUnit);
                          }
                          else if (screw.Group != null) {
                            did = screw.Group.Id;
                            ReadDrawingUnits(ref screw.Group.Drawing, ref DtLUnit);
                          }

                          SolidModel.Collect(entities, ref solids, ref patterns, ref definitions, did,
                            plateBeam.Id, plateBeam.Name, DtLUnit, angularUnitsType.Degrees, ref entityIds, ref solidMap);
                        }
                      }
                    }
                  }
                }
              }
            }
          }
          // The poly chain runs for the same outline after the edge chain, so one outline can
          // contribute solids through both chains.
          foreach (PolyEntity polyBt in polys) {
            if (polyBt != null && polyGon.Id == polyBt.Outline.Id) {
              foreach (CutPlane plane in cutPlanes) {
                if (plane != null && plane.Poly != null) {
                  if (polyBt.Id == plane.Poly.Id) {
                    foreach (Connector screw in connectors) {
                      if (screw != null && screw.CutPlane != null) {
                        if (plane.Id == screw.CutPlane.Id) {
                          // Same selection as the edge chain: the first non-null of Complex,
                          // Pattern or Sweep supplies the id and the drawing units.
                          int did = -1;
                          linearUnitsType DtLUnit = default(linearUnitsType);
                          if (screw.Complex != null) {
                            did = screw.Complex.Id;
                            ReadDrawingUnits(ref screw.Complex.Drawing, ref DtLUnit);
                          } else if (screw.Pattern != null) {
                            did = screw.Pattern.Id;
                            ReadDrawingUnits(ref screw.Pattern.Drawing, ref DtLUnit);
                          } else if (screw.Sweep != null) {
                            did = screw.Sweep.Id;
                            ReadDrawingUnits(ref screw.Sweep.Drawing, ref DtLUnit);
                          }
                          SolidModel.Collect(entities, ref solids, ref patterns, ref definitions, did,
                            plateBeam.Id, plateBeam.Name, DtLUnit, angularUnitsType.Degrees, ref entityIds, ref solidMap);
                        }
                      }
                    }
                  }
                }
              }
            }
          }
        }
      }
    }
  }

  /// <summary>
  /// Builds parts and wires their instances with fresh feature lists. With mesh links it takes the
  /// mesh path; without them, profiles plus more than one member take the profile path; otherwise
  /// plain features only get pruned. In the first two paths, assem is replaced by the part whose
  /// label matches the master chosen by AssignMeshMaster or AssignProfileMaster. assem gets
  /// children for each part that master instances.
  /// </summary>
  public void ResolveSolid(ref SolidModel assem, ref List<SolidModel> parts) {
    List<MeshLink> tlst;
    List<ProfileRef> clst;
    List<MemberEntity> plst;
    plst = new List<MemberEntity>();
    tlst = new List<MeshLink>();
    clst = new List<ProfileRef>();
    solidFeatures = new List<SolidFeature>();
    shellFeatures = new List<ShellFeature>();
    exportMeshes = new List<ExportMesh>();
    clst = new List<ProfileRef>();
    List<Connector> failedScrews;
    BlockInstance assemble = new BlockInstance();

    CollectMeshLinks(ref tlst);
    CollectMembers(ref plst);
    CollectSolidFeatures(ref solidFeatures);
    CollectShellFeatures(ref shellFeatures);
    CollectExportMeshes(ref exportMeshes);
    CollectProfiles(ref clst);
    // weldPoints lives across calls, and this appends to it.
    CollectWeldPoints();

    if (tlst.Count > 0)
    {
      // reader.Reversed is recomputed only when weld points exist. Otherwise it keeps the value
      // the reader already had. This needs Build to have created the reader.
      if (weldPoints != null && weldPoints.Count > 0)
      {
        failedScrews = new List<Connector>();
        CollectJoinedConnectors(ref failedScrews);
        reader.Reversed = IsReversed(tlst, failedScrews);
      }

      // GetSolids may return solids cached from an earlier call.
      GetSolids(ref parts);
      // Runs after Reversed is settled, because Reversed decides which mesh-link endpoint is the
      // parent.
      AddMeshInstances(ref tlst, ref parts, ref instances, ref connectors);
      // The master must be chosen after instances exist, because adding instances marks the child
      // parts as referenced.
      AssignMeshMaster(ref assemble, ref parts, ref tlst);
      AttachChildSolid(ref assem, ref assemble, ref parts);
      // Pruning comes after attaching, and PruneEntityIds follows so entityIds matches the trimmed
      // solidMap.
      RemoveEmptySolids(ref parts, ref solidMap);
      PruneEntityIds();

    } else if (clst.Count > 0 && plst.Count > 1)
    {
      GetSolids(ref parts);
      AddProfileInstances(ref parts, ref instances, ref connectors);
      AssignProfileMaster(ref assemble, ref parts, ref clst);
      AttachChildSolid(ref assem, ref assemble, ref parts);
      RemoveEmptySolids(ref parts, ref solidMap);
      PruneEntityIds();

    } else if ((solidFeatures.Count > 0 || shellFeatures.Count > 0 || exportMeshes.Count > 0))
    {
      GetSolids(ref parts);
      AddMeshInstances(ref tlst, ref parts, ref instances, ref connectors);
      RemoveEmptySolids(ref parts, ref solidMap);
      PruneEntityIds();

    }
  }

  /// <summary>
  /// Only the first weld point whose plane start edge is not the end edge of any weld point is
  /// examined, because of the outer break. Its start edge is mapped to a pattern id, and the links
  /// are scanned in order. The first link whose second endpoint equals that id gives true, and the
  /// first whose first endpoint equals it gives false. Example: id 12 with links (5,9) then (3,12)
  /// returns true. A link scanned before a match without exactly two endpoints throws.
  /// </summary>
  bool IsReversed(List<MeshLink> bPoly, List<Connector> allScrew) {
    EdgeEntity bpet;
    bool signal = false;
    if (weldPoints != null) {
      foreach (WeldPoint wp in weldPoints) {
        CutPlane plnt = wp.CutPlane;
        if (plnt != null) {
          PlaneRef plne = plnt.Plane;
          if (plne != null) {
            bpet = plne.StartEdge;
            if (bpet != null && !IsWeldTarget(bpet.Id)) {
              int id = FindPatternId(allScrew, bpet.Id);
              foreach (MeshLink item in bPoly) {
                if (item.EndpointIds != null && item.EndpointIds.Count == 2) {
                  if (item.EndpointIds[1] == id) {
                    signal = true;
                    break;
                  } else if (item.EndpointIds[0] == id) {
                    break;
                  }
                }
                else throw new System.Exception("Unable to identify bolt group!");
              }
              // The loop stops after the first qualifying weld point, even when no link matched
              // the id.
              break;
            }
          }
        }
      }
    }
    return signal;
  }

  /// <summary>
  /// Returns the Pattern id of the first connector whose cut plane edge has id eID. A connector
  /// without a cut plane can match instead through its joint anchor's cut plane edge. Returns -1
  /// when nothing matches. A connector whose cut plane sits on another edge is skipped and never
  /// tried through its joint.
  /// </summary>
  int FindPatternId(List<Connector> allScrew, int eID) {
    int pid = -1;
    try {
      foreach (Connector screw in allScrew) {
        if (screw.CutPlane != null) {
          if (screw.CutPlane.Edge == null || screw.CutPlane.Edge.Id != eID) {
            continue;
          }

          pid = screw.Pattern.Id;
          break;
        } else if (screw.Joint != null && screw.Joint.Anchor != null && screw.Joint.Anchor.CutPlane != null && screw.Joint.Anchor.CutPlane.Edge != null && screw.Joint.Anchor.CutPlane.Edge.Id == eID) {
          pid = screw.Pattern.Id;
          break;
        }
      }

    } catch (System.Exception e) {
      new System.Exception(e.Message + "A issue with BOM converter! eID = ");
      throw e;

    }
    return pid;
  }

  /// <summary>
  /// True when eID is the end edge of any weld point's plane. IsReversed uses this to skip chained
  /// start edges.
  /// </summary>
  bool IsWeldTarget(int eID) {
    bool signal = false;
    if (weldPoints != null) {
      foreach (WeldPoint wp in weldPoints) {
        CutPlane plnt = wp.CutPlane;
        if (plnt != null) {
          PlaneRef plne = plnt.Plane;
          if (plne != null) {
            EdgeEntity bpet = plne.EndEdge;
            if (bpet != null) {
              if (eID == bpet.Id) {
                signal = true;
                break;
              }
            }
          }
        }
      }
    }
    return signal;
  }

  void PruneEntityIds() {
    // Keys are gathered first, because removing from a Dictionary while enumerating its keys
    // throws InvalidOperationException.
    List<string> delItems = new List<string>();
    foreach (string key in entityIds.Keys) {
      if (!solidMap.Contains(key)) {
        delItems.Add(key);
      }
    }
    if (delItems.Count > 0) {
      foreach (string item in delItems) {
        entityIds.Remove(item);
      }
    }
  }

  /// <summary>
  /// Keeps the solids that have content, in their original order. Each solid dropped is also
  /// removed from eMap by its label. If anything was dropped, PruneInstances strips the instances
  /// that now point at missing labels, cascading as needed. The caller's list is replaced by the
  /// new one.
  /// </summary>
  public static void RemoveEmptySolids(ref List<SolidModel> pLst, ref Hashtable eMap) {
    if (pLst != null && pLst.Count > 0) {
      bool change = false;
      List<SolidModel> tmpColl = new List<SolidModel>();
      foreach (SolidModel assem in pLst) {
        if (HasContent(assem)) {
          tmpColl.Add(assem);
        } else {
          eMap.Remove(assem.GetLabel());
          change = true;
        }
      }

      if (change) PruneInstances(ref tmpColl, ref eMap);
      pLst = tmpColl;
    }
  }

  /// <summary>
  /// Any instance, face, edge or item, or a non-null Boundaries, counts as content.
  /// </summary>
  public static bool HasContent(SolidModel assem) {
    bool sig;
    if (assem.GetInstances().Count > 0 || assem.GetFaces().Count > 0 || assem.GetEdges().Count > 0 || assem.GetItems().Count > 0 || assem.Boundaries != null) {
      sig = true;
    } else {
      sig = false;
    }
    return sig;
  }

  /// <summary>
  /// Removes instances whose target label is no longer in eMap. A solid that had instances and ends
  /// up empty is removed from the list and the map. The method then recurses, because that removal
  /// can orphan instances in other solids. Example: A instances B, which instances C, and C is
  /// gone. One pass empties B and removes it, and the next pass strips A's instance of B. Each
  /// recursion removes at least one solid, so the depth is bounded by the list size.
  /// </summary>
  static void PruneInstances(ref List<SolidModel> pLst, ref Hashtable eMap) {
    List<SolidModel> tmpColl = new List<SolidModel>();
    List<BlockInstance> DelList;
    foreach (SolidModel assemble in pLst) {
      if (assemble.GetInstances() != null && assemble.GetInstances().Count > 0) {
        DelList = new List<BlockInstance>();
        foreach (BlockInstance subTmp in assemble.GetInstances()) {
          if (!eMap.Contains(subTmp.GetTargetLabel())) {
            DelList.Add(subTmp);
          }
        }
        if (DelList.Count > 0) {
          foreach (BlockInstance delItem in DelList) {
            assemble.GetInstances().Remove(delItem);
          }
        }

        // Only solids that had instances at the start of this pass can be removed here. Solids
        // that were empty from the start are handled by RemoveEmptySolids.
        if (!HasContent(assemble)) {
          tmpColl.Add(assemble);
        }
      }
    }
    if (tmpColl.Count > 0) {

      foreach (SolidModel item in tmpColl) {
        pLst.Remove(item);
        eMap.Remove(item.GetLabel());
      }

      PruneInstances(ref pLst, ref eMap);
    }
  }

  /// <summary>
  /// Replaces assemble with the part whose label equals comp's target label. If none matches, the
  /// incoming assemble is kept and must not be null. For each instance of that master, the target
  /// part is copied into a new SolidModel carrying its notes, items, label, loops and style. The
  /// copy is added as a child once per label, and its own instances are expanded through
  /// AttachNestedSolids.
  /// </summary>
  public void AttachChildSolid(ref SolidModel assemble, ref BlockInstance comp, ref List<SolidModel> allParts) {
    SolidModel baseAssembly;
    foreach (SolidModel prt in allParts) {
      if (prt.GetLabel() == comp.GetTargetLabel()) {
        assemble = prt;
        assemble.Style = prt.Style;
        break;
      }
    }
    foreach (BlockInstance inst in assemble.GetInstances()) {
      foreach (SolidModel prt in allParts) {
        if (inst.GetTargetLabel() == prt.GetLabel()) {
          baseAssembly = new SolidModel();
          baseAssembly.Notes = prt.GetInstances();
          baseAssembly.Entities = prt.GetItems();
          baseAssembly.SetLabel(prt.GetLabel());
          baseAssembly.Loops = prt.Loops;
          baseAssembly.Style = prt.Style;
          // Several instances of the same part still yield a single child, because children are
          // deduplicated by label.
          if (IsMissing(assemble.Children, baseAssembly.GetLabel())) {
            assemble.Children.Add(baseAssembly);
          }
          if (baseAssembly.GetInstances().Count > 0) { // to handle assembly within assemblies
            AttachNestedSolids(baseAssembly, allParts);
          }
        }
      }
    }
  }

  /// <summary>
  /// Expands two levels itself: the direct targets of assemble, then the targets of each of those.
  /// It recurses only from the second level, when a grandchild has instances of its own. Each level
  /// deduplicates children by label with IsMissing.
  /// </summary>
  public void AttachNestedSolids(SolidModel assemble, List<SolidModel> allParts) {
    SolidModel baseAssembly;
    foreach (BlockInstance inst in assemble.GetInstances()) {
      foreach (SolidModel prt in allParts) {
        if (inst.GetTargetLabel() == prt.GetLabel()) {
          baseAssembly = new SolidModel();
          baseAssembly.Notes = prt.GetInstances();
          baseAssembly.Entities = prt.GetItems();
          baseAssembly.SetLabel(prt.GetLabel());
          baseAssembly.Loops = prt.Loops;
          baseAssembly.Style = prt.Style;
          if (IsMissing(assemble.Children, baseAssembly.GetLabel())) {
            assemble.Children.Add(baseAssembly);
          }

          foreach (BlockInstance inst2 in baseAssembly.GetInstances()) {
            foreach (SolidModel prt2 in allParts) {
              if (inst2.GetTargetLabel() == prt2.GetLabel()) {
                SolidModel baseAssembly2 = new SolidModel();
                baseAssembly2.Notes = prt2.GetInstances();
                baseAssembly2.Entities = prt2.GetItems();
                baseAssembly2.SetLabel(prt2.GetLabel());
                baseAssembly2.Loops = prt2.Loops;
                baseAssembly2.Style = prt2.Style;
                if (IsMissing(baseAssembly.Children, baseAssembly2.GetLabel())) {
                  baseAssembly.Children.Add(baseAssembly2);
                }
                if (baseAssembly2.GetInstances().Count > 0) { // to handle assembly within assemblies
                  AttachNestedSolids(baseAssembly2, allParts);
                }
              }
            }
          }
        }
      }
    }
  }

  /// <summary>
  /// True when no solid in the list carries this label. An empty list returns true.
  /// </summary>
  bool IsMissing(List<SolidModel> pLst, string id) {
    foreach (SolidModel prt in pLst) {
      if (prt.GetLabel() == id) {
        return false;
      }
    }
    return true;
  }

  /// <summary>
  /// With mesh links, the master is a solid no instance refers to. If several qualify, the last in
  /// hashtable enumeration order wins, and that order is not defined. Without links, the last part
  /// in the list wins. When nothing qualifies, SourceLabel stays unset.
  /// </summary>
  void AssignMeshMaster(ref BlockInstance masAssem, ref List<SolidModel> mParts, ref List<MeshLink> tLst) {
    if (tLst.Count > 0) {
      foreach (string key in solidMap.Keys) {
        SolidModel part = solidMap[key] as SolidModel;
        if (!part.IsReferenced()) {
          masAssem.SourceLabel = part.GetLabel();
        }
      }
    } else {
      foreach (SolidModel prt in mParts) {
        masAssem.SourceLabel = prt.GetLabel();
      }
    }
  }

  /// <summary>
  /// Same master rule as AssignMeshMaster, keyed on whether profile refs exist.
  /// </summary>
  void AssignProfileMaster(ref BlockInstance masAssem, ref List<SolidModel> mParts, ref List<ProfileRef> cList) {
    if (cList.Count > 0) {
      foreach (string key in solidMap.Keys) {
        SolidModel part = solidMap[key] as SolidModel;
        if (!part.IsReferenced()) {
          masAssem.SourceLabel = part.GetLabel();
        }
      }
    } else {
      foreach (SolidModel prt in mParts) {
        masAssem.SourceLabel = prt.GetLabel();
      }
    }
  }

  /// <summary>
  /// For each connector whose ComplexFeature has profiles, this finds the part whose entity id
  /// equals that feature's id. It creates one instance per profile, placed by the profile frame and
  /// the body frame. Each part label must be a key in entityIds, or the indexer throws
  /// KeyNotFoundException.
  /// </summary>
  void AddProfileInstances(ref List<SolidModel> coList, ref List<BlockInstance> cns, ref List<Connector> allScrew) {
    BlockInstance instance;
    ComplexFeature frge;
    ProfileBody mlB;
    SolidModel owner;
    ComplexFeature tmpForge;
    int eID;
    double[] fPnt, sPnt, curDpnt, aPnt, sFpnt, sSpnt;
    foreach (Connector Sc in allScrew) {
      frge = Sc.Complex;
      if (frge != null && frge.Profiles.Count > 0) {
        foreach (SolidModel prt in coList) {
          if (entityIds[prt.GetLabel()] == frge.Id) {
            foreach (ProfileRef cp in frge.Profiles) {
              instance = new BlockInstance();
              mlB = cp.Body;
              tmpForge = mlB.Owner;
              eID = -1;
              // GetOwnerLabel writes the owning member's id into eID, and that id becomes OwnerId
              // below.
              instance.SourceLabel = GetOwnerLabel(tmpForge.Id, ref allScrew, ref eID);
              instance.SourceId = tmpForge.Id;
              instance.OwnerId = eID;

              instance.SetName(tmpForge.Name);
              // Only a blank feature name goes through RegisterLabel. MakeLabelUnique adds nothing
              // to a blank name, so RegisterLabel throws. A non-blank name is used as given and is
              // not registered.
              if (instance.GetName().Trim() == string.Empty) {
                instance.SetName(RegisterLabel(ref instance));
              }

              fPnt = cp.Frame.Origin.ToArray();
              sPnt = cp.Frame.XAxis.Components;
              curDpnt = cp.Frame.YAxis.Components;
              aPnt = mlB.Frame.Origin.ToArray();
              sFpnt = mlB.Frame.XAxis.Components;
              sSpnt = mlB.Frame.YAxis.Components;
              // The arguments are origin, X axis and Y axis of the profile frame, then the same
              // three for the body frame.
              instance.SetPlacement(fPnt, sPnt, curDpnt, aPnt, sFpnt, sSpnt);

              prt.Notes.Add(instance);
              cns.Add(instance);
              owner = null;
              // Marking the owner referenced keeps it out of the candidates in
              // AssignProfileMaster.
              owner = solidMap[(object)instance.OwnerId] as SolidModel;
              if (owner != null) {
                if (!owner.IsReferenced()) {
                  owner.SetReferenced(true);
                }
              }
            }
          }
        }
      }
    }
  }

  /// <summary>
  /// Each link's endpoint pair says which part is the parent. Normally endpoint 0 is the parent's
  /// entity id and endpoint 1 is the child. Reversed mode swaps both the roles and the frame order.
  /// Example: link (4,9) not reversed gives the part with id 4 an instance with SourceId 9, placed
  /// First then Second. Reversed, the part with id 9 gets SourceId 4, placed Second then First. An
  /// exception ends the pass, and instances already added stay.
  /// </summary>
  void AddMeshInstances(ref List<MeshLink> bPoly, ref List<SolidModel> coList, ref List<BlockInstance> cns, ref List<Connector> allScrew) {
    try {
      int mCount;
      if (reader.Reversed == false) {
        foreach (MeshLink item in bPoly) {
          foreach (SolidModel prt in coList) {
            mCount = entityIds[prt.GetLabel()];
            if (item.EndpointIds[0] == (mCount)) {
              BlockInstance instance = new BlockInstance();
              int eID = -1;
              instance.SourceLabel = GetOwnerLabel(item.EndpointIds[1], ref allScrew, ref eID);
              instance.SourceId = item.EndpointIds[1];
              // In this orientation the owner is the parent part's SourceIndex, and the eID filled
              // by GetOwnerLabel is not used.
              instance.OwnerId = prt.SourceIndex;
              // The name comes from the weld point plane for this link and falls back to the
              // source label. RegisterLabel then makes it unique; a name already taken gets a
              // suffix from MakeLabelUnique.
              instance.SetName(GetPlaneName(item.Id));
              if (instance.GetName().Trim() == string.Empty) {
                instance.SetName(instance.SourceLabel);
              }
              instance.SetName(RegisterLabel(ref instance));
              double[] mPnt, aPnt, sfPnt, aFpnt, aSpnt, aAspnt;
              mPnt = item.Frames.First.Origin.ToArray();
              aPnt = item.Frames.First.XAxis.Components;
              sfPnt = item.Frames.First.YAxis.Components;
              aFpnt = item.Frames.Second.Origin.ToArray();
              aSpnt = item.Frames.Second.XAxis.Components;
              aAspnt = item.Frames.Second.YAxis.Components;
              instance.SetPlacement(mPnt, aPnt, sfPnt, aFpnt, aSpnt, aAspnt);
              prt.Notes.Add(instance);
              cns.Add(instance);
              SolidModel tPart = null;
              // The child part lends its units to the instance and is flagged referenced, so
              // AssignMeshMaster will not pick it as master.
              tPart = solidMap[(object)instance.SourceLabel] as SolidModel;
              if (tPart != null) {
                instance.AngularUnits = tPart.AngularUnits;
                instance.LinearUnits = tPart.LinearUnits;
                if (!tPart.IsReferenced()) {
                  tPart.SetReferenced(true);
                }
              }
            }
          }
        }
      }

      if (reader.Reversed) {
        foreach (MeshLink item in bPoly) {
          foreach (SolidModel prt in coList) {
            mCount = entityIds[prt.GetLabel()];
            if (item.EndpointIds[1] == (mCount)) {
              BlockInstance instance = new BlockInstance();
              int eID = -1;
              instance.SourceLabel = GetOwnerLabel(item.EndpointIds[0], ref allScrew, ref eID);
              instance.SourceId = item.EndpointIds[0];
              // In reversed mode the owner is the member id found by GetOwnerLabel.
              instance.OwnerId = eID;
              instance.SetName(GetPlaneName(item.Id));
              if (instance.GetName().Trim() == string.Empty) {
                instance.SetName(instance.SourceLabel);
              }
              instance.SetName(RegisterLabel(ref instance));
              double[] mPnt, aPnt, sfPnt, aFpnt, aSpnt, aAspnt;
              mPnt = item.Frames.First.Origin.ToArray();
              aPnt = item.Frames.First.XAxis.Components;
              sfPnt = item.Frames.First.YAxis.Components;
              aFpnt = item.Frames.Second.Origin.ToArray();
              aSpnt = item.Frames.Second.XAxis.Components;
              aAspnt = item.Frames.Second.YAxis.Components;
              // The frame order is swapped, so the placement runs from the second frame to the
              // first.
              instance.SetPlacement(aFpnt, aSpnt, aAspnt, mPnt, aPnt, sfPnt);
              prt.Notes.Add(instance);
              cns.Add(instance);
              SolidModel tPart = null;
              tPart = solidMap[(object)instance.SourceLabel] as SolidModel;
              if (tPart != null) {
                instance.AngularUnits = tPart.AngularUnits;
                instance.LinearUnits = tPart.LinearUnits;
                if (!tPart.IsReferenced()) {
                  tPart.SetReferenced(true);
                }
              }
            }
          }
        }
      }
    } catch (System.Exception) { }
  }

  /// <summary>
  /// Uses only the first source of the group. There is no break, so the last matching connector
  /// decides the name, and the literal default comes back when none matches.
  /// </summary>
  string GetMemberName(MeshLink grp, ref List<Connector> bokLst) {
    string sId = "BomId";
    PatternFeature basePlate;
    CutPlane plnt;
    EdgeEntity edge;
    OutlineEntity polygon;
    MemberEntity PB;
    int eID = grp.Sources[0].Id;
    foreach (Connector screw in bokLst) {
      basePlate = screw.Pattern;
      if (basePlate != null) {
        if (basePlate.Id == eID) {
          plnt = screw.CutPlane;
          if (plnt != null) {
            edge = plnt.Edge;
            if (edge != null) {
              polygon = edge.Outline;
              if (polygon != null) {
                PB = polygon.Member;
                if (PB != null) {
                  sId = PB.Name;
                }
              }
            }
          }
        }
      }
    }
    return sId;
  }

  /// <summary>
  /// For each connector, only the first non-null of Pattern, Complex, Sweep and Group is checked,
  /// so a Pattern with another id hides that connector's Complex. On a match it follows the cut
  /// plane to the edge, or to the poly when there is no edge, then to the outline and member. It
  /// writes the member id into pID and returns the label of the solid built for that member. The
  /// last match wins. With no match, pID is unchanged and the literal default comes back.
  /// </summary>
  string GetOwnerLabel(int eID, ref List<Connector> bokLst, ref int pID) {
    string sId = "BomId";
    int elID = eID;
    CutPlane gPlnt, tPlnt, plnt, fplnt;
    ComplexFeature glPoint;
    PatternFeature tBP;
    SweepFeature PTube;
    FeatureGroup sPlate;
    EdgeEntity EDGE, EDGE2;
    PolyEntity PoGo, PoGo2;
    OutlineEntity PoGon, PoGon2, pg;
    MemberEntity plBm, PlBm2, tmPB;
    foreach (Connector screw in bokLst) {
      glPoint = screw.Complex;
      tBP = screw.Pattern;
      PTube = screw.Sweep;
      sPlate = screw.Group;
      if (tBP != null) {
        if (tBP.Id == elID) {
          gPlnt = screw.CutPlane;
          if (gPlnt != null) {
            EDGE = gPlnt.Edge;
            PoGo2 = gPlnt.Poly;
            if (EDGE != null) {
              PoGon = EDGE.Outline;
              if (PoGon != null) {
                plBm = PoGon.Member;
                if (plBm != null) {
                  pID = plBm.Id;
                  sId = FindLabelById(pID);
                }
              }
            } else if (PoGo2 != null) {
              pg = PoGo2.Outline;
              if (pg != null) {
                tmPB = pg.Member;
                if (tmPB != null) {
                  pID = tmPB.Id;
                  sId = FindLabelById(pID);
                }

              }
            }
          }
        }
      } else if (glPoint != null) {
        if (glPoint.Id == elID) {
          tPlnt = screw.CutPlane;
          if (tPlnt != null) {
            EDGE2 = tPlnt.Edge;
            PoGo = tPlnt.Poly;
            if (EDGE2 != null) {
              PoGon2 = EDGE2.Outline;
              if (PoGon2 != null) {
                PlBm2 = PoGon2.Member;
                if (PlBm2 != null) {
                  pID = PlBm2.Id;
                  sId = FindLabelById(pID);
                }
              }
            } else if (PoGo != null) {
              OutlineEntity nPg = PoGo.Outline;
              if (nPg != null) {
                MemberEntity nPB = nPg.Member;
                if (nPB != null) {
                  pID = nPB.Id;
                  sId = FindLabelById(pID);
                }
              }
            }
          }
        }
      } else if (PTube != null) {
        if (PTube.Id == elID) {
          fplnt = screw.CutPlane;
          if (fplnt != null) {
            EDGE2 = fplnt.Edge;
            PoGo = fplnt.Poly;
            if (EDGE2 != null) {
              PoGon2 = EDGE2.Outline;
              if (PoGon2 != null) {
                PlBm2 = PoGon2.Member;
                if (PlBm2 != null) {
                  pID = PlBm2.Id;
                  sId = FindLabelById(pID);
                }
              }
            } else if (PoGo != null) {
              OutlineEntity nPg = PoGo.Outline;
              if (nPg != null) {
                MemberEntity nPB = nPg.Member;
                if (nPB != null) {
                  pID = nPB.Id;
                  sId = FindLabelById(pID);
                }
              }
            }
          }
        }
      } else if (sPlate != null && sPlate.Id == elID) {
        plnt = screw.CutPlane;
        if (plnt != null) {
          EDGE2 = plnt.Edge;
          PoGo = plnt.Poly;
          if (EDGE2 != null) {
            PoGon2 = EDGE2.Outline;
            if (PoGon2 != null) {
              PlBm2 = PoGon2.Member;
              if (PlBm2 != null) {
                pID = PlBm2.Id;
                sId = FindLabelById(pID);
              }
            }
          } else if (PoGo != null) {
            OutlineEntity nPg = PoGo.Outline;
            if (nPg != null) {
              MemberEntity nPB = nPg.Member;
              if (nPB != null) {
                pID = nPB.Id;
                sId = FindLabelById(pID);
              }
            }
          }
        }
      }
    }
    return sId;


  }

  /// <summary>
  /// Returns the label of the first solid in hashtable enumeration order whose SourceIndex equals
  /// eID. It returns an empty string when none does.
  /// </summary>
  string FindLabelById(int eID) {
    SolidModel mass;
    string sId = string.Empty;
    foreach (string key in solidMap.Keys) {
      mass = solidMap[key] as SolidModel;
      if (mass != null) {
        if (mass.SourceIndex == eID) {
          sId = mass.GetLabel();
          break;
        }
      }
    }
    return sId;
  }

  /// <summary>
  /// Appends without clearing the caller's list.
  /// </summary>
  void CollectPatterns(ref List<Entity2> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if (gmWrp != null) {
        if (gmWrp is PatternFeature) {
          a.Add(gmWrp);
        }
      }
    }
  }

  /// <summary>
  /// Appends every SolidFeature. The later as-cast cannot fail after the is check.
  /// </summary>
  void CollectSolidFeatures(ref List<SolidFeature> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is SolidFeature) {
        SolidFeature dmNsn = gmWrp as SolidFeature;
        if (dmNsn != null) {
          a.Add(dmNsn);
        }
      }
    }
  }

  void CollectShellFeatures(ref List<ShellFeature> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is ShellFeature) {
        ShellFeature dmNsn = gmWrp as ShellFeature;
        if (dmNsn != null) {
          a.Add(dmNsn);
        }
      }
    }
  }

  void CollectExportMeshes(ref List<ExportMesh> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is ExportMesh) {
        ExportMesh dmNsn = gmWrp as ExportMesh;
        if (dmNsn != null) {
          a.Add(dmNsn);
        }
      }
    }
  }

  /// <summary>
  /// ComplexFeature and SweepFeature objects land in one mixed list.
  /// </summary>
  void CollectSweeps(ref List<Entity2> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if (gmWrp != null) {
        if ((gmWrp is ComplexFeature) || (gmWrp is SweepFeature)) {
          a.Add(gmWrp);
        }

      }
    }
  }

  void CollectComplexFeatures(ref List<Entity2> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is ComplexFeature) {
        ComplexFeature nPt = gmWrp as ComplexFeature;
        if (nPt != null) {
          a.Add(nPt);
        }
      }
    }
  }

  void CollectDefinitions(ref List<FeatureDefinition> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is FeatureDefinition) {
        FeatureDefinition govl = gmWrp as FeatureDefinition;
        if (govl != null) {
          a.Add(govl);
        }
      }
    }
  }

  /// <summary>
  /// Entities that are not a MemberEntity, including nulls, are skipped by the as-cast.
  /// </summary>
  void CollectMembers(ref List<MemberEntity> a) {
    foreach (int key in entities.Keys) {
      MemberEntity cmi = entities[key] as MemberEntity;
      if (cmi != null) {
        MemberEntity bmAss = cmi as MemberEntity;
        if (bmAss != null) {
          a.Add(bmAss);
        }
      }
    }
  }

  /// <summary>
  /// Gathers every ProfileRef, whether or not it is an Entity2.
  /// </summary>
  void CollectProfiles(ref List<ProfileRef> a) {
    foreach (int key in entities.Keys) {
      ProfileRef mCparn = entities[key] as ProfileRef;
      if (mCparn != null) {
        a.Add(mCparn);
      }
    }
  }

  void CollectConnectors(ref List<Connector> a) {
    foreach (int key in entities.Keys) {
      Connector bom = entities[key] as Connector;
      if (bom != null) {
        a.Add(bom);
      }
    }
  }

  void CollectCutPlanes(ref List<CutPlane> a) {
    foreach (int key in entities.Keys) {
      CutPlane mCp = entities[key] as CutPlane;
      if (mCp != null) {
        a.Add(mCp);
      }
    }
  }

  void CollectPolys(ref List<PolyEntity> a) {
    foreach (int key in entities.Keys) {
      PolyEntity pmcr = entities[key] as PolyEntity;
      if (pmcr != null) {
        a.Add(pmcr);
      }
    }
  }

  void CollectEdges(ref List<EdgeEntity> a) {
    foreach (int key in entities.Keys) {
      EdgeEntity plygn = entities[key] as EdgeEntity;
      if (plygn != null) {
        a.Add(plygn);
      }
    }
  }

  void CollectOutlines(ref List<OutlineEntity> a) {
    foreach (int key in entities.Keys) {
      OutlineEntity plygn = entities[key] as OutlineEntity;
      if (plygn != null) {
        a.Add(plygn);
      }
    }
  }

  /// <summary>
  /// Gathers every MeshLink. The endpoint order of each link drives AddMeshInstances and
  /// IsReversed.
  /// </summary>
  void CollectMeshLinks(ref List<MeshLink> a) {
    foreach (int key in entities.Keys) {
      Entity2 gmWrp = entities[key] as Entity2;
      if ((gmWrp != null) && gmWrp is MeshLink) {
        MeshLink plyMsh = gmWrp as MeshLink;
        if (plyMsh != null) {
          a.Add(plyMsh);
        }
      }
    }
  }

  /// <summary>
  /// Builds solids from all entities with the current units, skipping the member-based path
  /// GetSolids may take.
  /// </summary>
  int GetSolidCount() {
    // returns the number of solids
    if (solids == null) {
      CollectSolids();
    }
    return solids.Count;
  }

  /// <summary>
  /// Leaves lst as passed when n is at or beyond the count or the entry is null. solids must
  /// already exist.
  /// </summary>
  void GetSolidItems(int n, ref List<ItemNode> lst) {
    if (n < solids.Count) {
      SolidModel cmp = solids[n];
      if (cmp != null) {
        lst = cmp.GetItems();
      }
    }
  }

  public string GetStatusMessage() {
    return statusMessage;
  }

  public void GetComponents(ref List<LayerGroup> a) {
    a = Components;
  }

  /// <summary>
  /// Each call creates a fresh reader and fresh tables. Only a successful read goes on to apply the
  /// transform, bind entities, gather components, record file names and read the main drawing.
  /// Lists cached by earlier Get calls are not reset here. It returns false when the read fails,
  /// leaving statusMessage as the reader left it.
  /// </summary>
  bool Build(WorkUnit a, System.ComponentModel.BackgroundWorker b, System.ComponentModel.DoWorkEventArgs c) {
    // SetFileNames later checks the last file name against this same text.
    statusMessage = "boomConverter OK";
    LayerGroup dca;
    bool f = false;

    reader = new EntityReader();
    entities = new Hashtable();
    customPoints = new Hashtable();
    dimensions = new Hashtable();

    if (reader.Read(a, b, c, ref entities, ref statusMessage, ref customPoints, ref dimensions)) {
      ApplyTransformItems(reader.GetTransformItems());

      // Entities are bound on their own first, then each group's members are bound to their group
      // below.
      BindEntities();
      Components = new List<LayerGroup>();
      foreach (Entity2 geom in reader.GetGroups()) {
        dca = geom as LayerGroup;
        if (dca != null) {
          List<Entity2> geom1 = dca.Entities;
          if (geom1 != null) {
            foreach (Entity2 tmpGent in geom1) {
              tmpGent.Bind(dca);
              // FeatureSet members are also attached to the group, on top of the bind.
              if (tmpGent is FeatureSet) {
                (tmpGent as FeatureSet).Attach(dca);
              }
            }
          }
        }
        // Entries that are not a LayerGroup are skipped.
        if (dca != null)
          Components.Add(dca);
      }

      SetFileNames(reader.GetFileNames());
      mainEntity = reader.MainEntity;
      // Runs last because it uses the transform applied above and mainEntity.
      ReadMainDrawing();
      f = true;
    }
    return f;
  }

  /// <summary>
  /// Keeps the list only when it is non-empty. If the last entry is non-null and lacks the success
  /// text, the status becomes "No Drawing". Example: a single entry holding only a file name sets
  /// that status.
  /// </summary>
  void SetFileNames(List<string> tFileN) {
    if (tFileN != null && tFileN.Count > 0) {
      fileNames = tFileN;
      string val = fileNames[fileNames.Count - 1];
      if (val != null) {
        if (!val.Contains("boomConverter OK"))
          statusMessage = "No Drawing";
      }
    }
  }

  /// <summary>
  /// The first non-null of ComplexFeature, SweepFeature, PatternFeature and FeatureGroup names the
  /// transform source and supplies the drawing sheet. The dimensions are then read from that sheet.
  /// When mainEntity is none of these types, only the status message changes. A null sheet returns
  /// with the units and scales unchanged.
  /// </summary>
  void ReadMainDrawing() {
    DrawingSheet part2D;

    FeatureGroup sPlate = mainEntity as FeatureGroup;
    ComplexFeature glPoint = mainEntity as ComplexFeature;
    SweepFeature pTube = mainEntity as SweepFeature;
    PatternFeature bPlate = mainEntity as PatternFeature;

    if ((glPoint != null) || (pTube != null) || (bPlate != null) || (sPlate != null)) {

      part2D = null;

      if (glPoint != null) {
        GetTransform().SetSource(glPoint.Name);
        part2D = glPoint.Drawing as DrawingSheet;
      } else if (pTube != null) {
        GetTransform().SetSource(pTube.Name);
        part2D = pTube.Drawing as DrawingSheet;
      } else if (bPlate != null) {
        GetTransform().SetSource(bPlate.Name);
        part2D = bPlate.Drawing as DrawingSheet;
      } else if (sPlate != null) {
        GetTransform().SetSource(sPlate.Name);
        part2D = sPlate.Drawing as DrawingSheet;
      }
      if (part2D == null) {
        return;
      }
      List<Entity2> entts = part2D.Entities;

      if (entts != null) {
        // Example: three or more sheet entities read index 2; exactly two read index 1.
        if (entts.Count > 2) {
          ReadDimensions(entts[2]);
        } else {
          ReadDimensions(entts[1]);
        }

      }
    }
    else {
      statusMessage = "There is no any plates or polygon part in BOM!";
    }
  }

  /// <summary>
  /// A null entity does nothing. Other entities still reach ApplyScales, which uses whatever
  /// scaleMarks holds.
  /// </summary>
  void ReadDimensions(Entity2 pt) {
    if (pt != null) {
      DimensionSet auL = pt as DimensionSet;
      if (auL != null) {
        scaleMarks = new List<ScaleMark>();
        auL.GetScaleMarks(ref scaleMarks);
      }
      ApplyScales();
    }
  }

  /// <summary>
  /// The last primary mark and the last secondary mark win. A mark that is both counts only as
  /// primary because of the else-if. scl is shared, so the secondary call starts from the value the
  /// primary call left.
  /// </summary>
  void ApplyScales() {
    double scl = 1;
    ScaleMark mxDmn = null, mnDmn = null;
    for (int pid = 0; pid < scaleMarks.Count; pid++) {
      if (scaleMarks[pid].IsPrimary() == true) {
        mxDmn = scaleMarks[pid];
      } else if (scaleMarks[pid].IsSecondary() == true) {
        mnDmn = scaleMarks[pid];
      }
    }
    ApplyPrimaryScale(mxDmn, ref scl);
    ApplySecondaryScale(mnDmn, ref scl);
  }

  /// <summary>
  /// Angular units and SecondaryScale both come from the secondary mark.
  /// </summary>
  void ApplySecondaryScale(ScaleMark mDim, ref double scl) {
    this.SetAngularUnits(mDim.GetSecondaryUnits(ref scl));
    SecondaryScale = scl;
  }

  /// <summary>
  /// Linear units and PrimaryScale both come from the primary mark.
  /// </summary>
  void ApplyPrimaryScale(ScaleMark mDim, ref double scl) {
    this.SetLinearUnits(mDim.GetPrimaryUnits(ref scl));
    PrimaryScale = scl;
  }

  /// <summary>
  /// The first pass binds every Entity2 and records the BinderBase keys. The second pass binds
  /// those BinderBase objects, so they run after all plain entity binding. An exception ends the
  /// binding early.
  /// </summary>
  void BindEntities() {
    try {
      List<int> tAss = new List<int>();
      foreach (int key in entities.Keys) {
        Entity2 gmWrp = entities[key] as Entity2;
        BinderBase ddm = entities[key] as BinderBase;
        if (gmWrp != null) {
          gmWrp.Bind();
        }
        if (ddm != null) {
          tAss.Add(key);
        }
      }
      foreach (int val in tAss) {
        BinderBase ddm = entities[val] as BinderBase;
        if (ddm != null) {
          ddm.Bind();
        }
      }
    } catch (System.Exception) { }
  }


  /// <summary>
  /// Only called while itemNodes is null. Types are tested in this order, so an entity that is both
  /// a Boundary and a VertexPath is wrapped as a Boundary.
  /// </summary>
  void CollectItemNodes() {
    if (itemNodes == null)
      itemNodes = new List<ItemNode>();
    Entity2 geom;
    foreach (int key in entities.Keys) {
      geom = entities[key] as Entity2;
      if (geom is Boundary) {
        ItemNode fc = new ItemNode(geom as Boundary);
        itemNodes.Add(fc);
      } else if (geom is VertexPath) {
        ItemNode fc = new ItemNode(geom as VertexPath);
        itemNodes.Add(fc);
      } else if (geom is MeshEntity) {
        ItemNode fc = new ItemNode(geom as MeshEntity);
        itemNodes.Add(fc);
      }
    }
  }

  /// <summary>
  /// Replaces any existing solids and passes the current units, entityIds and solidMap to
  /// SolidModel.Collect.
  /// </summary>
  void CollectSolids() {
    solids = new List<SolidModel>();
    SolidModel.Collect(entities, ref solids, GetLinearUnits(), GetAngularUnits(), ref entityIds, ref solidMap);
  }

  /// <summary>
  /// Called only when edgeLinks is null. Each EdgeData entity gets its own EdgeLink.
  /// </summary>
  void CollectEdgeLinks() {
    edgeLinks = new List<EdgeLink>();
    foreach (int key in entities.Keys) {
      Entity2 ent = entities[key] as Entity2;
      if (ent is EdgeData) {
        EdgeLink ln = new EdgeLink(ent as EdgeData);
        edgeLinks.Add(ln);
      }
    }
  }

  /// <summary>
  /// Returns the plane name from the first weld point whose mesh has id mId. An empty result makes
  /// AddMeshInstances fall back to the source label.
  /// </summary>
  string GetPlaneName(int mId) {
    CutPlane govl;
    string eId = string.Empty;
    MeshLink plMesh;
    foreach (WeldPoint wp in weldPoints) {
      plMesh = wp.Mesh;
      if (plMesh != null) {
        if (plMesh.Id == mId) {
          govl = wp.CutPlane;
          if (govl != null) {
            if (govl.Plane != null) {
              eId = govl.Plane.GetName();
              break;
            }
          }
        }
      }
    }
    return eId;
  }

  /// <summary>
  /// Appends to the existing weldPoints list. An earlier ResolveSolid call has already filled it.
  /// </summary>
  void CollectWeldPoints() {
    Entity2 gEnt;
    WeldPoint WPnt;
    foreach (int key in entities.Keys) {
      gEnt = entities[key] as Entity2;
      if (gEnt != null && gEnt is WeldPoint) {
        WPnt = gEnt as WeldPoint;
        if (WPnt != null) {
          weldPoints.Add(WPnt);
        }
      }
    }
  }

  /// <summary>
  /// Gathers every Connector entity into the caller's list, without clearing it.
  /// </summary>
  void CollectJoinedConnectors(ref List<Connector> lst) {
    foreach (int key in entities.Keys) {
      Connector mCparn = entities[key] as Connector;
      if (mCparn != null) {
        lst.Add(mCparn);
      }
    }
  }

  /// <summary>
  /// Tries the name as given. If it is taken or blank, MakeLabelUnique appends a suffix built from
  /// the current holder's count, and the name is tried once more. It throws if the name is still
  /// taken or blank. Example: a second instance named Beam gets Beam plus the suffix; if that is
  /// also taken, the call throws. A blank name always throws.
  /// </summary>
  internal string RegisterLabel(ref BlockInstance a) {
    string prName = string.Empty;
    if (!labels.ContainsKey(a.GetName()) && a.GetName().Trim() != string.Empty) {
      labels.Add(a.GetName(), a);
      prName = a.GetName();
    } else {
      MakeLabelUnique(ref a);
      if (!labels.ContainsKey(a.GetName()) && a.GetName().Trim() != string.Empty) {
        labels.Add(a.GetName(), a);
        prName = a.GetName();
      } else {
        throw new System.Exception("Unable to catch Component name!");
      }
    }
    return prName;
  }

  /// <summary>
  /// The indexer throws KeyNotFoundException for an unregistered name. RegisterLabel only reaches
  /// here with a name that is taken or blank, and blank names skip the lookup.
  /// </summary>
  internal void MakeLabelUnique(ref BlockInstance a) {
    string nName = a.GetName();
    int count = -1;
    if (nName.Trim() != string.Empty) {
      BlockInstance mNmT = labels[nName];
      if (mNmT != null) {
        count = mNmT.GetCount();
        a.SetName(nName + ErrorMessages.GetText(1687153991) + count.ToString());
      }
    }
  }


}
