/*
 * Turns the feature objects held in a Hashtable into SolidModel objects, each carrying contours,
 * meshes and loose entities, and writes records for a model to ExportWriter's stream. BuildModels
 * walks the whole table in two passes, while BuildFromFeature handles the single entry under one
 * key. Both feed boundary arrays through AddBoundary, which fills an ItemNode and registers edges
 * and vertices once per Contour, and feed vertex paths through AddVertexPath, which fills a mesh
 * node. Each model appended here is first named by RegisterName, which suffixes the name until it
 * is free in replaceAssemblyRef; the name is then mapped to a source ccn in instanceDict, and the
 * model is appended to sortedAssemblies. The writers need Entities filled first, since
 * WriteVertices reads them, and WriteMetaTree and WriteMatrix refer to the id of the VERTICES
 * record they write just before their own line.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System.IO;

/// <summary>
/// Represents a model built from translated features, holding its entities, contours and meshes.
/// </summary>
internal sealed class SolidModel : Entity2
{
  /// <summary>
  /// Index of the item this model was built from.
  /// </summary>
  public int SourceIndex;
  /// <summary>
  /// Gets the list of entities.
  /// </summary>
  internal List<ItemNode> Entities;
  /// <summary>
  /// Gets the list of block instances.
  /// </summary>
  internal List<BlockInstance> Notes;
  /// <summary>
  /// Gets the list of child models.
  /// </summary>
  internal List<SolidModel> Children;
  /// <summary>
  /// Gets the list of contours.
  /// </summary>
  internal List<Contour> Loops;
  /// <summary>
  /// Gets the list of meshes.
  /// </summary>
  internal List<ExportMesh> Sections;
  internal List<Contour> Boundaries;
  /// <summary>
  /// Gets a flag indicating whether the model was built from a shell.
  /// </summary>
  internal bool IsBlock;
  internal ReportWriter Output;
  /// <summary>
  /// Represents the modeling space linear metric system, inches, millimeters, yards, tenths of mm etc.
  /// </summary>
  internal devDept.Geometry.linearUnitsType LinearUnits;
  /// <summary>
  /// Represents the angular metric system, radians or degrees.
  /// </summary>
  internal angularUnitsType AngularUnits;
  /// <summary>
  /// Per-model counter behind NextInstanceIndex; it starts at 0, so the first suffix a model gives
  /// itself is 1, and two different models both start counting from 1.
  /// </summary>
  private int instanceCounter;
  /// <summary>
  /// The constructor sets this to false through SetTopLevel.
  /// </summary>
  private bool isTopLevel;
  /// <summary>
  /// The name used to access the model.
  /// </summary>
  private string name;
  /// <summary>
  /// The style name of the model.
  /// </summary>
  private string styleName;
  /// <summary>
  /// Initializes a new instance of the <see cref="SolidModel"/> class.
  /// </summary>
  public SolidModel()
  {
    // The lists start empty rather than null, so the builders can call Add on a fresh model
    // straight away; Boundaries is not created here.
    this.Entities = new List<ItemNode>();
    this.Notes = new List<BlockInstance>();
    this.Children = new List<SolidModel>();
    this.Loops = new List<Contour>();
    this.Sections = new List<ExportMesh>();
    // ccw starts as three -1.0 values; the builders overwrite the entries only when a source's ccy
    // is set, so -1.0 remains wherever no source supplied them.
    this.ccw = new double[3] { -1.0, -1.0, -1.0 };
    this.SetTopLevel(false);
    // These are defaults; the builders replace them with the md_lt and md_at they receive, except
    // in the shell case of BuildModels when the shell's face yields no boundaries.
    this.LinearUnits = devDept.Geometry.linearUnitsType.Meters;
    this.AngularUnits = angularUnitsType.Degrees;
  }
  /// <summary>
  /// Gets list of entities.
  /// </summary>
  public List<ItemNode> GetEntities()
  {
    // Returns the live list, not a copy, so items a caller adds become part of this model and are
    // read by WriteVertices.
    return this.Entities;
  }
  /// <summary>
  /// Determines whether the model is the top one.
  /// </summary>
  /// <returns>
  /// <see langword="true"/> if the model is the top one; otherwise, <see langword="false"/>.
  /// </returns>
  public bool IsTopLevel()
  {
    return this.isTopLevel;
  }
  /// <summary>
  /// Sets whether the model is the top one.
  /// </summary>
  /// <param name="topLevel">Indicates if it is the top model.</param>
  public void SetTopLevel(bool topLevel)
  {
    this.isTopLevel = topLevel;
  }
  /// <summary>
  /// Gets list of block instances.
  /// </summary>
  public List<BlockInstance> GetNotes()
  {
    return this.Notes;
  }
  /// <summary>
  /// Gets list of child models.
  /// </summary>
  public List<SolidModel> GetChildren()
  {
    return this.Children;
  }
  /// <summary>
  /// Gets list of contours.
  /// </summary>
  public List<Contour> GetLoops()
  {
    return this.Loops;
  }
  /// <summary>
  /// Gets list of meshes.
  /// </summary>
  public List<ExportMesh> GetSections()
  {
    return this.Sections;
  }
  /// <summary>
  /// The name is null until SetName runs; RegisterName calls Trim on it, so a name must be set
  /// before registration.
  /// </summary>
  public string GetName()
  {
    return this.name;
  }
  /// <summary>
  /// Stores the value as given; uniqueness is enforced only later by RegisterName, which may append
  /// suffixes to it.
  /// </summary>
  public void SetName(string value)
  {
    this.name = value;
  }
  public string GetStyleName()
  {
    return this.styleName;
  }
  public void SetStyleName(string value)
  {
    this.styleName = value;
  }
  /// <summary>
  /// Builds the models of all solids, meshes, shells and sweeps in the dictionary, then those of the faces no solid uses.
  /// </summary>
  internal static void BuildModels(System.Collections.Hashtable dict, ref List<SolidModel> sortedAssemblies, devDept.Geometry.linearUnitsType md_lt, angularUnitsType md_at, ref Dictionary<string, int> instanceDict, ref System.Collections.Hashtable replaceAssemblyRef)
  {
    SolidModel asm, asm2, asm3;
    ShellFeature blk;
    SolidFeature blkref;
    ExportMesh xref;
    SolidModel sweepModel;
    Entity2 val;
    SolidModel asm1;
    List<FeatureRef> wip2blk;
    FaceSet wipbreakout;
    SweepFeature sweep;
    FaceFeature face;
    Contour tempBlock;
    ExportMesh tempRef;
    List<FaceFeature> splineRefs;
    FaceFeature solidFace, meshFace, shellFace, refFace;
    ItemNode node;
    List<FeatureSet> regions;
    Entity2 val1;
    Boundary[] list;
    Boundary[] arr1;
    VertexPath[] paths;
    Boundary[] faceBoundaries;
    Boundary[] arr0;
    // First pass. Every key must be a boxed int for this foreach cast to succeed, and a value that
    // is not an Entity2 becomes null and matches no branch. Solids, meshes, shells and sweeps
    // become models here; plain faces wait for the second pass, which depends on the bqm flags
    // this pass sets.
    foreach (int key1 in dict.Keys)
    {
      val = dict[key1] as Entity2;
      if (val is SolidFeature)
      {
        blkref = (SolidFeature)val;
        solidFace = blkref.cjz;
        // A solid without a face produces no model and flags nothing.
        if (solidFace != null)
        {
          ((FaceFeature)dict[blkref.cjz.ccn]).bqm = true;
          solidFace.bqr(out list);
          // An empty boundary array means no model at all, although the face has already been
          // flagged above.
          if (list.Length != 0)
          {
            asm3 = new SolidModel();
            tempBlock = new Contour();
            // Each boundary becomes one ItemNode in the contour's avj; AddBoundary then fills that
            // node's edge lists, registers new edges and vertices in tempBlock, and adds the node
            // to asm3.Entities for each source that is not an edge source.
            for (int i = 0; i < list.Length; i++)
            {
              node = new ItemNode(list[i]);
              tempBlock.avj.Add(node);
              AddBoundary(list[i], node, tempBlock, asm3);
            }
            asm3.Loops.Add(tempBlock);
            asm3.SetName(blkref.ccp);
            // RegisterName may append suffixes, so the instanceDict check below uses the adjusted
            // name: a clash in replaceAssemblyRef is resolved by renaming, while a name present
            // only in instanceDict throws, aborting BuildModels with the models appended so far
            // still in sortedAssemblies.
            asm3.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(asm3.GetName()))
            {
              instanceDict.Add(asm3.GetName(), blkref.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            // ccw and ccx are copied only when the source's ccy is true; otherwise the
            // constructor's -1.0 values stay in ccw.
            if (blkref.ccy)
            {
              asm3.ccw[0] = blkref.ccw[0];
              asm3.ccw[1] = blkref.ccw[1];
              asm3.ccw[2] = blkref.ccw[2];
              asm3.ccx = blkref.ccx;
            }
            // The style name comes from ccu's ccl when ccu exists; otherwise it stays null.
            if (blkref.ccu != null)
            {
              asm3.SetStyleName(blkref.ccu.ccl);
            }
            asm3.LinearUnits = md_lt;
            asm3.AngularUnits = md_at;
            // Models are appended in the Hashtable's enumeration order, which is not the order in
            // which entries were inserted.
            sortedAssemblies.Add(asm3);
          }
        }
      }
      else if (val is ExportMesh)
      {
        xref = (ExportMesh)val;
        meshFace = xref.eib;
        if (meshFace != null)
        {
          // Meshes use the VertexPath overload of bqr, so this model gets an ExportMesh in
          // Sections instead of a Contour in Loops.
          meshFace.bqr(out paths);
          if (paths.Length != 0)
          {
            asm2 = new SolidModel();
            tempRef = new ExportMesh();
            // AddVertexPath fills each node's czx and dac from the path's sources, while the node
            // itself was just placed in the new mesh's eic.
            for (int i = 0; i < paths.Length; i++)
            {
              node = new ItemNode(paths[i]);
              tempRef.eic.Add(node);
              AddVertexPath(paths[i], node, tempRef);
            }
            asm2.SetName(xref.ccp);
            asm2.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(asm2.GetName()))
            {
              instanceDict.Add(asm2.GetName(), xref.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            asm2.Sections.Add(tempRef);
            if (xref.ccy)
            {
              asm2.ccw[0] = xref.ccw[0];
              asm2.ccw[1] = xref.ccw[1];
              asm2.ccw[2] = xref.ccw[2];
              asm2.ccx = xref.ccx;
            }
            if (xref.ccu != null)
            {
              asm2.SetStyleName(xref.ccu.ccl);
            }
            asm2.LinearUnits = md_lt;
            asm2.AngularUnits = md_at;
            sortedAssemblies.Add(asm2);
          }
        }
      }
      else if (val is ShellFeature)
      {
        // Unlike the solid and mesh cases, a shell yields a model even when it has no face or its
        // face has no boundaries: the model is created, flagged IsBlock, named and appended
        // regardless.
        blk = (ShellFeature)val;
        asm = new SolidModel();
        shellFace = blk.bzy;
        asm.IsBlock = true;
        // caa must be non-null, because its Count is read below even when the shell has no face.
        wip2blk = blk.caa;
        tempBlock = new Contour();
        if (shellFace != null)
        {
          shellFace.bqr(out list);
          if (list.Length != 0)
          {
            for (int i = 0; i < list.Length; i++)
            {
              node = new ItemNode(list[i]);
              tempBlock.avj.Add(node);
              AddBoundary(list[i], node, tempBlock, asm);
              // The avv face set mirrors the shell's own boundaries: nodes go in fmk, their edge
              // links in fmj, and both end objects of every link in fmi. This has to follow
              // AddBoundary, which has just appended this boundary's links to node.daa.
              tempBlock.avv.fmk().Add(node);
              foreach (EdgeLink ent in node.daa)
              {
                tempBlock.avv.fmj().Add(ent);
                tempBlock.avv.fmi().Add(ent.exc());
                tempBlock.avv.fmi().Add(ent.exd());
              }
            }
            // ccw, ccx, the style and the units are taken only when the shell's face produced
            // boundaries, so a shell without them keeps the constructor's -1.0 values, Meters and
            // Degrees.
            if (blk.ccy)
            {
              asm.ccw[0] = blk.ccw[0];
              asm.ccw[1] = blk.ccw[1];
              asm.ccw[2] = blk.ccw[2];
              asm.ccx = blk.ccx;
            }
            if (blk.ccu != null)
            {
              asm.SetStyleName(blk.ccu.ccl);
            }
            asm.LinearUnits = md_lt;
            asm.AngularUnits = md_at;
          }
        }
        // Each referenced face adds its boundaries to the same contour as the shell, so an edge
        // key already seen there is not registered again, and also collects them in a FaceSet of
        // its own, stored in avw. A FaceSet is stored only when the referenced face returned
        // boundaries.
        if (wip2blk.Count > 0)
        {
          foreach (FeatureRef el in wip2blk)
          {
            refFace = el.bfu;
            if (refFace != null)
            {
              wipbreakout = new FaceSet();
              refFace.bqr(out arr1);
              if (arr1.Length != 0)
              {
                for (int i = 0; i < arr1.Length; i++)
                {
                  node = new ItemNode(arr1[i]);
                  tempBlock.avj.Add(node);
                  AddBoundary(arr1[i], node, tempBlock, asm);
                  wipbreakout.fmk().Add(node);
                  foreach (EdgeLink ent in node.daa)
                  {
                    wipbreakout.fmj().Add(ent);
                    wipbreakout.fmi().Add(ent.exc());
                    wipbreakout.fmi().Add(ent.exd());
                  }
                }
                tempBlock.avw.Add(wipbreakout);
              }
            }
          }
        }
        // Added whether or not any boundary was found, so a shell with no geometry still
        // contributes one empty contour.
        asm.Loops.Add(tempBlock);
        asm.SetName(blk.ccp);
        asm.RegisterName(replaceAssemblyRef);
        if (!instanceDict.ContainsKey(asm.GetName()))
        {
          instanceDict.Add(asm.GetName(), blk.ccn);
        }
        else
        {
          throw new System.Exception("Duplicate assembly ccn!");
        }
        sortedAssemblies.Add(asm);
      }
      else if (val is SweepFeature)
      {
        // A sweep gives a single model that gathers every face of every region; with no regions
        // nothing is built or registered.
        sweep = (SweepFeature)val;
        if (sweep != null)
        {
          sweepModel = new SolidModel();
          regions = sweep.cde;
          if (regions.Count > 0)
          {
            foreach (FeatureSet region in regions)
            {
              if (region != null)
              {
                splineRefs = region.axt;
                if (splineRefs != null && splineRefs.Count > 0)
                {
                  foreach (FaceFeature spline in splineRefs)
                  {
                    if (spline != null)
                    {
                      // Both overloads of bqr are called on each face: boundaries are preferred,
                      // and the vertex paths are used only when there are no boundaries.
                      spline.bqr(out faceBoundaries);
                      VertexPath[] facePaths;
                      spline.bqr(out facePaths);
                      if (faceBoundaries.Length != 0)
                      {
                        // Here each face gets its own Contour in Loops, unlike the sweep case of
                        // BuildFromFeature, which shares one contour across all faces.
                        tempBlock = new Contour();
                        for (int i = 0; i < faceBoundaries.Length; i++)
                        {
                          node = new ItemNode(faceBoundaries[i]);
                          tempBlock.avj.Add(node);
                          AddBoundary(faceBoundaries[i], node, tempBlock, sweepModel);
                        }
                        sweepModel.Loops.Add(tempBlock);
                      }
                      else if (faceBoundaries.Length == 0)
                      {
                        // Without boundaries, the face's vertex paths go straight into Entities as
                        // bare ItemNodes; AddVertexPath is not called, so these nodes get no czx
                        // or dac entries from this method.
                        for (int i = 0; i < facePaths.Length; i++)
                        {
                          node = new ItemNode(facePaths[i]);
                          sweepModel.Entities.Add(node);
                        }
                      }
                    }
                  }
                }
              }
            }
            // The sweep is named and appended even if no face produced geometry, and this case
            // copies no ccw or ccx from the sweep.
            sweepModel.SetName(sweep.ccp);
            sweepModel.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(sweepModel.GetName()))
            {
              instanceDict.Add(sweepModel.GetName(), sweep.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            sweepModel.LinearUnits = md_lt;
            sweepModel.AngularUnits = md_at;
            sortedAssemblies.Add(sweepModel);
          }
        }
      }
    }
    // Second pass, run after every solid has flagged its face: each FaceFeature whose bqm is still
    // false becomes a model of its own. Only the solid case above sets bqm in this method, so
    // faces reached through meshes, shells or sweeps are not excluded by it.
    foreach (int key2 in dict.Keys)
    {
      val1 = dict[key2] as Entity2;
      if (val1 is FaceFeature)
      {
        face = (FaceFeature)val1;
        if (!face.bqm)
        {
          face.bqr(out arr0);
          if (arr0.Length != 0)
          {
            asm1 = new SolidModel();
            // These nodes go into Entities without AddBoundary, so they carry no edge links and
            // the model has no contour.
            for (int i = 0; i < arr0.Length; i++)
            {
              node = new ItemNode(arr0[i]);
              asm1.Entities.Add(node);
            }
            // The face's ccn becomes the name: ccn 42 gives 42, or 42_1 if 42 is already in
            // replaceAssemblyRef, since a new model's counter starts at 0.
            asm1.SetName(face.ccn.ToString());
            asm1.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(asm1.GetName()))
            {
              instanceDict.Add(asm1.GetName(), face.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            asm1.LinearUnits = md_lt;
            asm1.AngularUnits = md_at;
            sortedAssemblies.Add(asm1);
          }
        }
      }
    }
  }

  /// <summary>
  /// Builds the models of the item stored in the dictionary under the given key.
  /// </summary>
  internal static void BuildFromFeature(System.Collections.Hashtable dict, ref List<SolidModel> sortedAssemblies, ref List<Entity2> baseBlocks, ref List<FeatureDefinition> definitions, int key, int sourceIndex, string modelName, devDept.Geometry.linearUnitsType md_lt, angularUnitsType md_at, ref Dictionary<string, int> instanceDict, ref System.Collections.Hashtable replaceAssemblyRef)
  {
    // Looks up one entry and branches on its type: pattern, complex feature, sweep or group; any
    // other type, or a missing key, adds nothing. knownModels and blockModels are created fresh on
    // each call, so models are shared, keyed by sourceIndex, only between steps of this one call.
    Entity2 val = dict[key] as Entity2;
    System.Collections.Hashtable knownModels;
    System.Collections.Hashtable blockModels = new System.Collections.Hashtable();
    knownModels = new System.Collections.Hashtable();
    Contour tempBlock;
    if (val is PatternFeature)
    {
      PatternFeature b3 = (PatternFeature)val;
      if (b3 != null)
      {
        // The pattern case tries three sources in turn: the solid in ffy, then the face sets in
        // ffz, then the definitions owned by this pattern. The first two return after appending a
        // model; the third falls back to a placeholder model when bndry_add is still true.
        SolidFeature blkref = b3.ffy;
        FeatureSet b2 = b3.ffx;
        List<FeatureSet> aplygs = b3.ffz;
        if (blkref != null)
        {
          // The name is registered before the face is read. If the face is missing or returns no
          // boundaries, the name stays in replaceAssemblyRef and instanceDict, no model is
          // appended, and the method ends without trying the other sources.
          SolidModel asm1 = new SolidModel();
          asm1.SetName(modelName);
          asm1.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(asm1.GetName()))
          {
            instanceDict.Add(asm1.GetName(), b3.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          FaceFeature splineRef = blkref.cjz;
          tempBlock = new Contour();
          if (splineRef != null)
          {
            Boundary[] arr100;
            splineRef.bqr(out arr100);
            if (arr100.Length != 0)
            {
              for (int i = 0; i < arr100.Length; i++)
              {
                ItemNode tempvt = new ItemNode(arr100[i]);
                tempBlock.avj.Add(tempvt);
                AddBoundary(arr100[i], tempvt, tempBlock, asm1);
              }
              if (blkref.ccy)
              {
                asm1.ccw[0] = blkref.ccw[0];
                asm1.ccw[1] = blkref.ccw[1];
                asm1.ccw[2] = blkref.ccw[2];
                asm1.ccx = blkref.ccx;
              }
              if (blkref.ccu != null)
              {
                asm1.SetStyleName(blkref.ccu.ccl);
              }
              asm1.Loops.Add(tempBlock);
              asm1.SourceIndex = sourceIndex;
              asm1.LinearUnits = md_lt;
              asm1.AngularUnits = md_at;
              sortedAssemblies.Add(asm1);
              return;
            }
          }
        }
        else
        {
          // All boundaries of all faces in all ffz sets go into one shared contour, so an edge key
          // met in two faces is registered once. The model is appended even if no face returned
          // boundaries.
          if (aplygs.Count != 0)
          {
            SolidModel asm2 = new SolidModel();
            tempBlock = new Contour();
            foreach (FeatureSet region in aplygs)
            {
              List<FaceFeature> regionFaces = region.axt;
              if (regionFaces != null && regionFaces.Count > 0)
              {
                foreach (FaceFeature regionFace in regionFaces)
                {
                  if (regionFace != null)
                  {
                    Boundary[] arr1001;
                    regionFace.bqr(out arr1001);
                    if (arr1001.Length != 0)
                    {
                      for (int i = 0; i < arr1001.Length; i++)
                      {
                        ItemNode bk = new ItemNode(arr1001[i]);
                        tempBlock.avj.Add(bk);
                        AddBoundary(arr1001[i], bk, tempBlock, asm2);
                      }
                    }
                  }
                }
              }
            }
            asm2.Loops.Add(tempBlock);
            asm2.SetName(modelName);
            asm2.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(asm2.GetName()))
            {
              // The instanceDict value is ffx's ccn rather than the pattern's, so ffx must be
              // non-null whenever ffz is non-empty.
              instanceDict.Add(asm2.GetName(), b2.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            asm2.SourceIndex = sourceIndex;
            asm2.LinearUnits = md_lt;
            asm2.AngularUnits = md_at;
            sortedAssemblies.Add(asm2);
            return;
          }
          // bndry_add stays true until some definition produces a boundary or a mesh. If it is
          // still true after the loop, including when no definition belongs to this pattern, a
          // placeholder is appended as well, even if matching definitions that yielded no geometry
          // have already appended models.
          bool bndry_add = true;
          // Only definitions whose ata owner has this pattern's ccn are used; for each one, the
          // first non-null of asz, atb and atc decides the case.
          foreach (FeatureDefinition baseBlk in definitions)
          {
            if (baseBlk != null)
            {
              PatternFeature owner = baseBlk.ata;
              if (owner != null && owner.ccn == b3.ccn)
              {
                ComplexFeature blockref = baseBlk.asz;
                FeatureSet b0 = baseBlk.atb;
                SweepFeature x0 = baseBlk.atc;
                if (blockref != null)
                {
                  // cox is replaced with a new list, so after this case it holds only the solid
                  // parts of this definition whose faces returned boundaries.
                  blockref.cox = new List<Entity2>();
                  SolidModel blkref0 = new SolidModel();
                  bool blkrefExists = false;
                  // knownModels gains entries only in the sweep case below, so a model built there
                  // for an earlier matching definition in this call is extended here and, being
                  // already appended, is not appended again.
                  if (knownModels.Contains(sourceIndex))
                  {
                    blkref0 = (SolidModel)knownModels[sourceIndex];
                    blkrefExists = true;
                  }
                  blkref0.SetName(modelName);
                  // On a later matching definition the name is already taken, so RegisterName
                  // appends suffixes: with modelName Part, a new model registers as Part_1, and if
                  // Part_1 is also taken it becomes Part_1_2, because each step appends to the
                  // current name.
                  blkref0.RegisterName(replaceAssemblyRef);
                  if (!instanceDict.ContainsKey(blkref0.GetName()))
                  {
                    instanceDict.Add(blkref0.GetName(), b3.ccn);
                  }
                  else
                  {
                    throw new System.Exception("Duplicate assembly ccn!");
                  }
                  List<SolidFeature> blkrefList = blockref.cpe;
                  List<ShellFeature> wip2blocks = blockref.cpg;
                  if (blkrefList.Count > 0)
                  {
                    foreach (SolidFeature part in blkrefList)
                    {
                      if (part != null)
                      {
                        FaceFeature partFace = part.cjz;
                        tempBlock = new Contour();
                        if (partFace != null)
                        {
                          Boundary[] arr1001;
                          partFace.bqr(out arr1001);
                          if (arr1001.Length != 0)
                          {
                            for (int i = 0; i < arr1001.Length; i++)
                            {
                              ItemNode bk = new ItemNode(arr1001[i]);
                              tempBlock.avj.Add(bk);
                              AddBoundary(arr1001[i], bk, tempBlock, blkref0);
                            }
                            if (part.ccy)
                            {
                              blkref0.ccw[0] = part.ccw[0];
                              blkref0.ccw[1] = part.ccw[1];
                              blkref0.ccw[2] = part.ccw[2];
                              blkref0.ccx = part.ccx;
                            }
                            if (part.ccu != null)
                            {
                              blkref0.SetStyleName(part.ccu.ccl);
                            }
                            bndry_add = false;
                            blockref.cox.Add(part);
                          }
                        }
                        // Every non-null part adds a contour, which stays empty when its face is
                        // missing or has no boundaries.
                        blkref0.Loops.Add(tempBlock);
                      }
                    }
                  }
                  if (wip2blocks.Count > 0)
                  {
                    // Each shell flags the model IsBlock and contributes one contour, holding its
                    // own boundaries, which also fill avv, and the boundaries of its referenced
                    // faces, with one FaceSet in avw per referenced face that returned boundaries.
                    foreach (ShellFeature shell in wip2blocks)
                    {
                      FaceFeature wip2blkref2000 = shell.bzy;
                      blkref0.IsBlock = true;
                      List<FeatureRef> shellRefs = shell.caa;
                      Contour visualb2 = new Contour();
                      if (wip2blkref2000 != null)
                      {
                        Boundary[] arr;
                        wip2blkref2000.bqr(out arr);
                        if (arr.Length != 0)
                        {
                          for (int i = 0; i < arr.Length; i++)
                          {
                            ItemNode vt0 = new ItemNode(arr[i]);
                            visualb2.avj.Add(vt0);
                            AddBoundary(arr[i], vt0, visualb2, blkref0);
                            visualb2.avv.fmk().Add(vt0);
                            foreach (EdgeLink ent in vt0.daa)
                            {
                              visualb2.avv.fmj().Add(ent);
                              visualb2.avv.fmi().Add(ent.exc());
                              visualb2.avv.fmi().Add(ent.exd());
                            }
                          }
                          if (shell.ccy)
                          {
                            blkref0.ccw[0] = shell.ccw[0];
                            blkref0.ccw[1] = shell.ccw[1];
                            blkref0.ccw[2] = shell.ccw[2];
                            blkref0.ccx = shell.ccx;
                          }
                          if (shell.ccu != null)
                          {
                            blkref0.SetStyleName(shell.ccu.ccl);
                          }
                          bndry_add = false;
                        }
                      }
                      if (shellRefs.Count > 0)
                      {
                        foreach (FeatureRef region in shellRefs)
                        {
                          FaceFeature wip2blkref20200 = region.bfu;
                          if (wip2blkref20200 != null)
                          {
                            FaceSet bo = new FaceSet();
                            Boundary[] arr100000;
                            wip2blkref20200.bqr(out arr100000);
                            if (arr100000.Length != 0)
                            {
                              for (int i = 0; i < arr100000.Length; i++)
                              {
                                ItemNode vorte = new ItemNode(arr100000[i]);
                                bo.fmk().Add(vorte);
                                visualb2.avj.Add(vorte);
                                AddBoundary(arr100000[i], vorte, visualb2, blkref0);
                                foreach (EdgeLink ent in vorte.daa)
                                {
                                  bo.fmj().Add(ent);
                                  bo.fmi().Add(ent.exc());
                                  bo.fmi().Add(ent.exd());
                                }
                              }
                              visualb2.avw.Add(bo);
                            }
                          }
                        }
                      }
                      blkref0.Loops.Add(visualb2);
                    }
                  }
                  blkref0.SourceIndex = sourceIndex;
                  blkref0.LinearUnits = md_lt;
                  blkref0.AngularUnits = md_at;
                  if (!blkrefExists)
                  {
                    sortedAssemblies.Add(blkref0);
                  }
                  // Hashtable.Add throws on an existing key, so a second matching definition of
                  // this kind in the same call fails here; the sweep case below reads this entry
                  // to extend the same model.
                  blockModels.Add(sourceIndex, blkref0);
                }
                else if (b0 != null)
                {
                  // The face-set case builds a new model and registers modelName against the
                  // pattern's ccn; a second registration against atb's ccn follows only if atb has
                  // faces.
                  SolidModel asm40 = new SolidModel();
                  asm40.SetName(modelName);
                  asm40.RegisterName(replaceAssemblyRef);
                  if (!instanceDict.ContainsKey(asm40.GetName()))
                  {
                    instanceDict.Add(asm40.GetName(), b3.ccn);
                  }
                  else
                  {
                    throw new System.Exception("Duplicate assembly ccn!");
                  }
                  List<FaceFeature> splineRefList = b0.axt;
                  Contour z0 = new Contour();
                  if (splineRefList != null && splineRefList.Count > 0)
                  {
                    foreach (FaceFeature setFace in splineRefList)
                    {
                      if (setFace != null)
                      {
                        Boundary[] arr;
                        setFace.bqr(out arr);
                        if (arr.Length != 0)
                        {
                          for (int i = 0; i < arr.Length; i++)
                          {
                            ItemNode vorte = new ItemNode(arr[i]);
                            z0.avj.Add(vorte);
                            AddBoundary(arr[i], vorte, z0, asm40);
                          }
                          bndry_add = false;
                        }
                      }
                    }
                    asm40.Loops.Add(z0);
                    // This second registration finds the name from the first, so if modelName was
                    // free the model ends up as Part_1 for a modelName of Part, with Part mapped
                    // to the pattern's ccn and Part_1 to atb's ccn. Without faces, none of this
                    // runs and the model is not appended, though its first name stays registered.
                    asm40.SetName(modelName);
                    asm40.RegisterName(replaceAssemblyRef);
                    if (!instanceDict.ContainsKey(asm40.GetName()))
                    {
                      instanceDict.Add(asm40.GetName(), b0.ccn);
                    }
                    else
                    {
                      throw new System.Exception("Duplicate assembly ccn!");
                    }
                    asm40.LinearUnits = md_lt;
                    asm40.AngularUnits = md_at;
                    sortedAssemblies.Add(asm40);
                  }
                }
                else if (x0 != null)
                {
                  // Reuses the model that a complex-feature definition left in blockModels earlier
                  // in this call, so the sweep geometry is added to that model instead of to a
                  // separate one.
                  SolidModel asm4x = new SolidModel();
                  bool xrefExists = false;
                  if (blockModels.Contains(sourceIndex))
                  {
                    asm4x = (SolidModel)blockModels[sourceIndex];
                    xrefExists = true;
                  }
                  asm4x.SetName(modelName);
                  asm4x.RegisterName(replaceAssemblyRef);
                  if (!instanceDict.ContainsKey(asm4x.GetName()))
                  {
                    instanceDict.Add(asm4x.GetName(), b3.ccn);
                  }
                  else
                  {
                    throw new System.Exception("Duplicate assembly ccn!");
                  }
                  List<FeatureSet> regions = x0.cde;
                  if (regions.Count > 0)
                  {
                    foreach (FeatureSet region in regions)
                    {
                      if (region != null)
                      {
                        List<FaceFeature> regionFaces = region.axt;
                        if (regionFaces != null && regionFaces.Count > 0)
                        {
                          foreach (FaceFeature regionFace in regionFaces)
                          {
                            if (regionFace != null)
                            {
                              Boundary[] arr1002;
                              regionFace.bqr(out arr1002);
                              VertexPath[] wip;
                              regionFace.bqr(out wip);
                              // A face with boundaries becomes a Contour; one without becomes an
                              // ExportMesh in Sections built from its vertex paths. Either way
                              // bndry_add is cleared, even when the path array is empty as well.
                              if (arr1002.Length != 0)
                              {
                                tempBlock = new Contour();
                                for (int i = 0; i < arr1002.Length; i++)
                                {
                                  ItemNode tempvt = new ItemNode(arr1002[i]);
                                  tempBlock.avj.Add(tempvt);
                                  AddBoundary(arr1002[i], tempvt, tempBlock, asm4x);
                                }
                                bndry_add = false;
                                asm4x.Loops.Add(tempBlock);
                              }
                              else if (arr1002.Length == 0)
                              {
                                ExportMesh tempRef = new ExportMesh();
                                for (int i = 0; i < wip.Length; i++)
                                {
                                  ItemNode tempvt2 = new ItemNode(wip[i]);
                                  tempRef.eic.Add(tempvt2);
                                  AddVertexPath(wip[i], tempvt2, tempRef);
                                }
                                asm4x.Sections.Add(tempRef);
                                bndry_add = false;
                              }
                            }
                          }
                        }
                      }
                      // ccw and ccx are copied from every region whose ccw is non-null, so the
                      // last such region's values remain.
                      if (region.ccw != null)
                      {
                        asm4x.ccw[0] = region.ccw[0];
                        asm4x.ccw[1] = region.ccw[1];
                        asm4x.ccw[2] = region.ccw[2];
                        asm4x.ccx = region.ccx;
                      }
                    }
                  }
                  asm4x.SourceIndex = sourceIndex;
                  asm4x.LinearUnits = md_lt;
                  asm4x.AngularUnits = md_at;
                  // Hashtable.Add throws if sourceIndex is already present, so within one call
                  // only one sweep definition gets past this point without an exception.
                  knownModels.Add(sourceIndex, asm4x);
                  if (!xrefExists)
                  {
                    sortedAssemblies.Add(asm4x);
                  }
                }
              }
            }
          }
          // The placeholder has no loops, sections or entities; it gets reset ccw values, the
          // default-color ccx and a fixed style name, and it is named and registered like any
          // other model.
          if (bndry_add)
          {
            SolidModel asm39 = new SolidModel();
            asm39.SetName(modelName);
            asm39.RegisterName(replaceAssemblyRef);
            if (!instanceDict.ContainsKey(asm39.GetName()))
            {
              instanceDict.Add(asm39.GetName(), b3.ccn);
            }
            else
            {
              throw new System.Exception("Duplicate assembly ccn!");
            }
            asm39.SourceIndex = sourceIndex;
            asm39.ccw = new double[3] { -1.0, -1.0, -1.0 };
            asm39.ccx = "default-color";
            asm39.SetStyleName("eyeshotgeneratedrgb");
            asm39.LinearUnits = md_lt;
            asm39.AngularUnits = md_at;
            sortedAssemblies.Add(asm39);
            return;
          }
        }
      }
    }
    else if (val is ComplexFeature)
    {
      // One model, comp, collects the solids, profile references, shells and meshes of this
      // feature. Each non-empty list registers the name again and, except in the shell case after
      // solids have run, appends comp again, so the same object can appear in sortedAssemblies
      // more than once under its latest suffixed name.
      ComplexFeature c = (ComplexFeature)val;
      if (c != null)
      {
        SolidModel comp = new SolidModel();
        List<SolidFeature> solidFeatures = c.cpe;
        List<ProfileRef> profileRefs = c.cph;
        List<ShellFeature> shellFeatures = c.cpg;
        List<ExportMesh> meshes = c.cpf;
        if (solidFeatures.Count > 0)
        {
          foreach (SolidFeature blkref1 in solidFeatures)
          {
            tempBlock = new Contour();
            if (blkref1 != null)
            {
              // knownModels starts empty in this call, so the first solid stores comp in it and
              // later solids get the same object back; the entry also tells the shell case that
              // comp has already been appended.
              if (knownModels.Contains(sourceIndex))
              {
                comp = (SolidModel)knownModels[sourceIndex];
              }
              else
              {
                knownModels.Add(sourceIndex, comp);
              }
              FaceFeature wip2blkref2000 = blkref1.cjz;
              if (wip2blkref2000 != null)
              {
                Boundary[] arr1001;
                wip2blkref2000.bqr(out arr1001);
                if (arr1001.Length != 0)
                {
                  for (int i = 0; i < arr1001.Length; i++)
                  {
                    ItemNode bk = new ItemNode(arr1001[i]);
                    tempBlock.avj.Add(bk);
                    AddBoundary(arr1001[i], bk, tempBlock, comp);
                  }
                  if (blkref1.ccy)
                  {
                    comp.ccw[0] = blkref1.ccw[0];
                    comp.ccw[1] = blkref1.ccw[1];
                    comp.ccw[2] = blkref1.ccw[2];
                    comp.ccx = blkref1.ccx;
                  }
                  if (blkref1.ccu != null)
                  {
                    comp.SetStyleName(blkref1.ccu.ccl);
                  }
                }
              }
            }
            // Every entry of cpe, null or not, adds one contour, which stays empty when the entry
            // is null or yields no boundaries.
            comp.Loops.Add(tempBlock);
          }
          comp.SetName(modelName);
          comp.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(comp.GetName()))
          {
            instanceDict.Add(comp.GetName(), c.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          comp.SourceIndex = sourceIndex;
          comp.LinearUnits = md_lt;
          comp.AngularUnits = md_at;
          sortedAssemblies.Add(comp);
        }
        // Profile references reach a solid through cjv, dwl and coz; a null anywhere along that
        // chain skips the reference, and only references whose face yields boundaries add a
        // contour.
        if (profileRefs.Count > 0)
        {
          foreach (ProfileRef profileRef in profileRefs)
          {
            if (profileRef != null)
            {
              ProfileBody profileBody = profileRef.cjv;
              if (profileBody != null)
              {
                ComplexFeature profileOwner = profileBody.dwl;
                if (profileOwner != null)
                {
                  SolidFeature wip2blkref2 = profileOwner.coz;
                  if (wip2blkref2 != null)
                  {
                    FaceFeature wip2blkref200 = wip2blkref2.cjz;
                    if (wip2blkref200 != null)
                    {
                      Boundary[] arr100000;
                      wip2blkref200.bqr(out arr100000);
                      if (arr100000.Length != 0)
                      {
                        Contour visualB = new Contour();
                        for (int i = 0; i < arr100000.Length; i++)
                        {
                          ItemNode vt1010 = new ItemNode(arr100000[i]);
                          visualB.avj.Add(vt1010);
                          AddBoundary(arr100000[i], vt1010, visualB, comp);
                        }
                        if (wip2blkref2.ccy)
                        {
                          comp.ccw[0] = wip2blkref2.ccw[0];
                          comp.ccw[1] = wip2blkref2.ccw[1];
                          comp.ccw[2] = wip2blkref2.ccw[2];
                          comp.ccx = wip2blkref2.ccx;
                        }
                        if (wip2blkref2.ccu != null)
                        {
                          comp.SetStyleName(wip2blkref2.ccu.ccl);
                        }
                        comp.Loops.Add(visualB);
                      }
                    }
                  }
                }
              }
            }
          }
          comp.SetName(modelName);
          comp.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(comp.GetName()))
          {
            instanceDict.Add(comp.GetName(), c.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          comp.SourceIndex = sourceIndex;
          comp.LinearUnits = md_lt;
          comp.AngularUnits = md_at;
          sortedAssemblies.Add(comp);
        }
        // blockModels.Add runs once per non-null shell and Hashtable.Add throws on an existing
        // key, so this loop finishes without an exception only when at most one shell is non-null.
        if (shellFeatures.Count > 0)
        {
          foreach (ShellFeature blk1 in shellFeatures)
          {
            if (blk1 != null)
            {
              // Each shell gets its own contour: its own boundaries also fill the avv face set,
              // and each referenced face with boundaries adds a FaceSet to avw, as in the shell
              // case of BuildModels.
              Contour visualB = new Contour();
              bool wipExists = false;
              // wipExists is true only when the solid loop above stored comp in knownModels; comp
              // is then already in sortedAssemblies and is not appended again.
              if (knownModels.Contains(sourceIndex))
              {
                comp = (SolidModel)knownModels[sourceIndex];
                wipExists = true;
              }
              FaceFeature splineRef = blk1.bzy;
              comp.IsBlock = true;
              List<FeatureRef> r106121 = blk1.caa;
              if (splineRef != null)
              {
                Boundary[] arr100000000;
                splineRef.bqr(out arr100000000);
                if (arr100000000.Length != 0)
                {
                  for (int i = 0; i < arr100000000.Length; i++)
                  {
                    ItemNode z101 = new ItemNode(arr100000000[i]);
                    visualB.avj.Add(z101);
                    AddBoundary(arr100000000[i], z101, visualB, comp);
                    visualB.avv.fmk().Add(z101);
                    foreach (EdgeLink ent in z101.daa)
                    {
                      visualB.avv.fmj().Add(ent);
                      visualB.avv.fmi().Add(ent.exc());
                      visualB.avv.fmi().Add(ent.exd());
                    }
                  }
                  if (blk1.ccy)
                  {
                    comp.ccw[0] = blk1.ccw[0];
                    comp.ccw[1] = blk1.ccw[1];
                    comp.ccw[2] = blk1.ccw[2];
                    comp.ccx = blk1.ccx;
                  }
                  if (blk1.ccu != null)
                  {
                    comp.SetStyleName(blk1.ccu.ccl);
                  }
                }
              }
              if (r106121.Count > 0)
              {
                foreach (FeatureRef region in r106121)
                {
                  FaceFeature wip2blkref20200 = region.bfu;
                  if (wip2blkref20200 != null)
                  {
                    FaceSet wipbreakout = new FaceSet();
                    Boundary[] arr100;
                    wip2blkref20200.bqr(out arr100);
                    if (arr100.Length != 0)
                    {
                      for (int i = 0; i < arr100.Length; i++)
                      {
                        ItemNode vorte = new ItemNode(arr100[i]);
                        visualB.avj.Add(vorte);
                        AddBoundary(arr100[i], vorte, visualB, comp);
                        wipbreakout.fmk().Add(vorte);
                        foreach (EdgeLink ent in vorte.daa)
                        {
                          wipbreakout.fmj().Add(ent);
                          wipbreakout.fmi().Add(ent.exc());
                          wipbreakout.fmi().Add(ent.exd());
                        }
                      }
                      visualB.avw.Add(wipbreakout);
                    }
                  }
                }
              }
              comp.Loops.Add(visualB);

              comp.SetName(modelName);
              comp.RegisterName(replaceAssemblyRef);
              if (!instanceDict.ContainsKey(comp.GetName()))
              {
                instanceDict.Add(comp.GetName(), c.ccn);
              }
              else
              {
                throw new System.Exception("Duplicate assembly ccn!");
              }
              comp.SourceIndex = sourceIndex;
              comp.LinearUnits = md_lt;
              comp.AngularUnits = md_at;
              if (!wipExists)
              {
                sortedAssemblies.Add(comp);
              }
              blockModels.Add(sourceIndex, comp);
            }
          }
        }
        // Every non-null mesh adds an ExportMesh to Sections, which stays empty when its face is
        // missing or has no vertex paths. Meshes that produced paths are also appended to c.cox,
        // which must already exist because this case does not create it.
        if (meshes.Count > 0)
        {
          foreach (ExportMesh xref in meshes)
          {
            if (xref != null)
            {
              ExportMesh xrefRef = new ExportMesh();
              FaceFeature meshFace = xref.eib;
              if (meshFace != null)
              {
                VertexPath[] arr10000000;
                meshFace.bqr(out arr10000000);
                if (arr10000000.Length != 0)
                {
                  for (int i = 0; i < arr10000000.Length; i++)
                  {
                    ItemNode tempvt = new ItemNode(arr10000000[i]);
                    xrefRef.eic.Add(tempvt);
                    AddVertexPath(arr10000000[i], tempvt, xrefRef);
                  }
                  if (xref.ccy)
                  {
                    comp.ccw[0] = xref.ccw[0];
                    comp.ccw[1] = xref.ccw[1];
                    comp.ccw[2] = xref.ccw[2];
                    comp.ccx = xref.ccx;
                  }
                  if (xref.ccu != null)
                  {
                    comp.SetStyleName(xref.ccu.ccl);
                  }
                  c.cox.Add(xref);
                }
              }
              comp.Sections.Add(xrefRef);
            }
          }
          comp.SetName(modelName);
          comp.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(comp.GetName()))
          {
            instanceDict.Add(comp.GetName(), c.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          comp.SourceIndex = sourceIndex;
          comp.LinearUnits = md_lt;
          comp.AngularUnits = md_at;
          sortedAssemblies.Add(comp);
          return;
        }
      }
    }
    else if (val is SweepFeature)
    {
      // Unlike BuildModels, the sweep here puts every face's boundaries into one shared contour
      // and ignores faces that only have vertex paths; with no regions nothing is built.
      SweepFeature sweep = (SweepFeature)val;
      if (sweep != null)
      {
        SolidModel asm4 = new SolidModel();
        tempBlock = new Contour();
        List<FeatureSet> regions = sweep.cde;
        if (regions.Count > 0)
        {
          foreach (FeatureSet region in regions)
          {
            if (region != null)
            {
              List<FaceFeature> splineRefs = region.axt;
              if (splineRefs != null && splineRefs.Count > 0)
              {
                foreach (FaceFeature spline in splineRefs)
                {
                  if (spline != null)
                  {
                    Boundary[] arr10000000;
                    spline.bqr(out arr10000000);
                    if (arr10000000.Length != 0)
                    {
                      for (int i = 0; i < arr10000000.Length; i++)
                      {
                        ItemNode z101 = new ItemNode(arr10000000[i]);
                        tempBlock.avj.Add(z101);
                        AddBoundary(arr10000000[i], z101, tempBlock, asm4);
                      }
                    }
                  }
                }
              }
            }
          }
          // The shared contour is added even when no face returned boundaries.
          asm4.Loops.Add(tempBlock);
          asm4.SetName(modelName);
          asm4.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(asm4.GetName()))
          {
            instanceDict.Add(asm4.GetName(), sweep.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          asm4.SourceIndex = sourceIndex;
          asm4.LinearUnits = md_lt;
          asm4.AngularUnits = md_at;
          sortedAssemblies.Add(asm4);
          return;
        }
      }
    }
    else if (val is FeatureGroup)
    {
      FeatureGroup group = (FeatureGroup)val;
      if (group != null)
      {
        // Each non-null mesh of the group adds one ExportMesh to Sections, empty when the mesh has
        // no face or no vertex paths; ccw, ccx and the style follow the last mesh that supplies
        // them.
        List<ExportMesh> groupMeshes = group.bem;
        if (groupMeshes.Count > 0)
        {
          SolidModel groupModel = new SolidModel();
          foreach (ExportMesh mesh in groupMeshes)
          {
            if (mesh != null)
            {
              ExportMesh meshRef = new ExportMesh();
              FaceFeature meshFace = mesh.eib;
              if (meshFace != null)
              {
                VertexPath[] meshPaths;
                meshFace.bqr(out meshPaths);
                if (meshPaths.Length != 0)
                {
                  for (int i = 0; i < meshPaths.Length; i++)
                  {
                    ItemNode meshNode = new ItemNode(meshPaths[i]);
                    meshRef.eic.Add(meshNode);
                    AddVertexPath(meshPaths[i], meshNode, meshRef);
                  }
                  if (mesh.ccy)
                  {
                    groupModel.ccw[0] = mesh.ccw[0];
                    groupModel.ccw[1] = mesh.ccw[1];
                    groupModel.ccw[2] = mesh.ccw[2];
                    groupModel.ccx = mesh.ccx;
                  }
                  if (mesh.ccu != null)
                  {
                    groupModel.SetStyleName(mesh.ccu.ccl);
                  }
                }
              }
              groupModel.Sections.Add(meshRef);
            }
          }
          groupModel.SetName(modelName);
          groupModel.RegisterName(replaceAssemblyRef);
          if (!instanceDict.ContainsKey(groupModel.GetName()))
          {
            instanceDict.Add(groupModel.GetName(), group.ccn);
          }
          else
          {
            throw new System.Exception("Duplicate assembly ccn!");
          }
          groupModel.LinearUnits = md_lt;
          groupModel.AngularUnits = md_at;
          groupModel.SourceIndex = sourceIndex;
          sortedAssemblies.Add(groupModel);
        }
      }
    }
  }

  /// <summary>
  /// Returns the next suffix used to make the model name unique.
  /// </summary>
  internal int NextInstanceIndex()
  {
    // Pre-increments, so on a new model successive calls return 1, 2, 3; the counter belongs to
    // each model, not to the class.
    this.instanceCounter++;
    return this.instanceCounter;
  }
  /// <summary>
  /// For each source in vorte.fan, one list of edge links is appended to view_oc.czv, so czv[i]
  /// lines up with fan[i]. A source that is not an edge source gives an empty list and adds the
  /// whole node to newAssembly.Entities, once per such source. czv is replaced on each call, while
  /// dab and daa keep growing.
  /// </summary>
  private static void AddBoundary(Boundary vorte, ItemNode view_oc, Contour view_b, SolidModel newAssembly)
  {
    view_oc.czv = new List<List<EdgeLink>>();
    for (int i = 0; i < vorte.fan.Count; i++)
    {
      List<EdgeLink> loopEntities = new List<EdgeLink>();
      List<bool> orientations = new List<bool>();
      // Every fan entry must be a FeatureSource, or reading fsy on the null result of the as cast
      // throws; an fsy that is not an EdgeSource takes the else branch.
      EdgeSource edgeSource = (vorte.fan[i] as FeatureSource).fsy as EdgeSource;
      if (edgeSource != null)
      {
        EdgeData[] edges;
        edgeSource.bfm(out edges, ref orientations);
        foreach (EdgeData item in edges)
        {
          EdgeLink ent = new EdgeLink(item);
          // The node records every edge it meets, repeats included, by its exb key in dab and by
          // the link in daa; the link's exa gets the fdl keys of both of its end objects.
          view_oc.dab.Add(ent.exb());
          view_oc.daa.Add(ent);
          ent.exa.Add(ent.exc().fdl());
          ent.exa.Add(ent.exd().fdl());
          // The contour holds each edge key once in avm and avy(); end objects are checked only
          // when the edge is new, and each fdl key is added once to avn and avz(). Example: two
          // boundaries sharing edge key 7 each add their own link to their node, but only the
          // first link is stored in the contour.
          if (IsNewEdge(ent.exb(), view_b))
          {
            view_b.avy().Add(ent.exb(), ent);
            view_b.avm.Add(ent.exb());
            if (IsNewVertex(ent.exc().fdl(), view_b))
            {
              view_b.avn.Add(ent.exc().fdl());
              view_b.avz().Add(ent.exc().fdl(), ent.exc());
            }
            if (IsNewVertex(ent.exd().fdl(), view_b))
            {
              view_b.avn.Add(ent.exd().fdl());
              view_b.avz().Add(ent.exd().fdl(), ent.exd());
            }
          }
          loopEntities.Add(ent);
        }
      }
      else
      {
        newAssembly.AddEntity(view_oc);
      }
      view_oc.czv.Add(loopEntities);
    }
  }

  /// <summary>
  /// Works like AddBoundary for vertex paths: for each entry in djo, one list of ql items is
  /// appended to czx, empty for sources that are not a VertexSource, so czx[i] lines up with
  /// djo[i], and each item's ccn is added to the node's dac. Entries of djo must be FeatureSource
  /// objects, or reading fsy throws.
  /// </summary>
  private static void AddVertexPath(VertexPath arr0, ItemNode val00, ExportMesh tempRef)
  {
    val00.czx = new List<List<ql>>();
    for (int i = 0; i < arr0.djo.Count; i++)
    {
      FeatureSource topologies = arr0.djo[i] as FeatureSource;
      List<ql> loopEntities = new List<ql>();
      VertexSource tHShell = topologies.fsy as VertexSource;
      if (tHShell != null)
      {
        ql[] triangles;
        tHShell.elx(out triangles);
        foreach (ql item in triangles)
        {
          loopEntities.Add(item);
          val00.dac.Add(item.ccn);
        }
      }
      val00.czx.Add(loopEntities);
    }
  }
  /// <summary>
  /// Checks whether an edge has not been added to the contour yet.
  /// </summary>
  private static bool IsNewEdge(int v, Contour blk)
  {
    // The empty check gives the same answer Contains would; with avm holding 5 and 9, v = 9 gives
    // false and v = 4 gives true.
    if (blk.avm.Count == 0)
    {
      return true;
    }
    else if (blk.avm.Contains(v))
    {
      return false;
    }
    return true;
  }
  /// <summary>
  /// Checks whether a vertex has not been added to the contour yet.
  /// </summary>
  private static bool IsNewVertex(int v, Contour blk)
  {
    // Same rule on avn: true exactly when v is not yet among the contour's vertex keys.
    if (blk.avn.Count == 0)
    {
      return true;
    }
    else if (blk.avn.Contains(v))
    {
      return false;
    }
    return true;
  }
  /// <summary>
  /// Called by AddBoundary for sources without edges; there is no duplicate check, so the same node
  /// can be added more than once.
  /// </summary>
  private void AddEntity(ItemNode val)
  {
    this.Entities.Add(val);
  }
  /// <summary>
  /// Writes the METATREE record.
  /// </summary>
  internal void WriteMetaTree(string prefix, ref List<int> ids, ref int lastId)
  {
    int n, j;
    string str;
    List<int> n0 = new List<int>();
    int i;
    // The VERTICES record is written by WriteVertices to this same stream, so its line comes
    // before the METATREE line that refers to it.
    System.IO.StreamWriter sw = ExportWriter.bsg();
    // The loop bound is fixed at 1, so exactly one VERTICES record is written and n0 holds a
    // single id.
    for (n = 1, j = 0; j < n; j++)
    {
      int v = 0; this.WriteVertices(ref v);
      n0.Add(v);
    }
    foreach (int n1 in n0)
    {
      str = string.Empty;
      // bsb returns the record's id, which is kept in ids and lastId, and leaves the start of the
      // line in str; the reference is appended after it, so prefix P with a VERTICES id of 12
      // gives PV12.
      i = ExportWriter.bsb("METATREE", ref str);
      string st0 = prefix;
      string st1 = string.Format("{0}V{1}", st0, n1);
      str += st1;
      sw.WriteLine(str);
      lastId = i;
      ids.Add(i);
    }
  }
  /// <summary>
  /// Writes the MATRIX record.
  /// </summary>
  internal void WriteMatrix(string prefix, ref List<int> ids, ref int lastId)
  {
    int n, j, n2, j2;
    string str;
    List<int> n0 = new List<int>();
    List<int> n1 = new List<int>();
    int i;
    System.IO.StreamWriter sw = ExportWriter.bsg();
    // Writes one VERTICES record and then one IDENTITY MATRIX record, each before the MATRIX line
    // that refers to both.
    for (n = 1, j = 0; j < n; j++)
    {
      int v = 0; this.WriteVertices(ref v);
      n0.Add(v);
    }
    for (n2 = 1, j2 = 0; j2 < n2; j2++)
    {
      int m = 0; this.WriteIdentityMatrix(ref m);
      n1.Add(m);
    }
    foreach (int n1X in n0)
    {
      str = string.Empty;
      i = ExportWriter.bsb("MATRIX", ref str);
      string st0 = prefix;
      // The line refers to the vertices id and the first identity-matrix id: prefix P with ids 12
      // and 13 gives PV12 13.
      string st1 = string.Format("{0}V{1} {2}", st0, n1X, n1[0]);
      str += st1;
      sw.WriteLine(str);
      lastId = i;
      ids.Add(i);
    }
  }
  /// <summary>
  /// Writes the IDENTITY MATRIX record.
  /// </summary>
  private void WriteIdentityMatrix(ref int n)
  {
    List<int> i0 = new List<int>();
    string s = string.Empty;
    // n returns the id bsb gives this record, which WriteMatrix places after the vertices
    // reference.
    n = ExportWriter.bsb("IDENTITY MATRIX", ref s);
    int i, j;
    // The loop adds a single 0, so the body is S0 followed by ReportWriter.bxi.
    for (i = 1, j = 0; j < i; j++)
    {
      i0.Add(0);
    }
    string st = string.Format("S{0}", i0[0]);
    s += st;
    s += ReportWriter.bxi;
    ExportWriter.bsg().WriteLine(s);
  }
  /// <summary>
  /// Writes the VERTICES record.
  /// </summary>
  private void WriteVertices(ref int n)
  {
    string str;
    List<ItemNode> val = this.GetEntities();
    List<int> i0 = new List<int>();
    int j0 = 0;
    // j0 is not reset between entities: each dah call receives the value left by the previous
    // call, and the value after each call is collected, giving one number per entity in Entities
    // order; with no entities an empty list is passed to bxn.
    foreach (ItemNode PrimEnt in val)
    {
      PrimEnt.dah(ref j0);
      i0.Add(j0);
    }
    str = string.Empty;
    // n returns the id of this VERTICES record to the caller, which writes it after a V in its own
    // line.
    n = ExportWriter.bsb("VERTICES", ref str);
    string s = string.Empty;
    ReportWriter.bxn(i0, ref s);
    str += s;
    str += ReportWriter.bxi;
    ExportWriter.bsg().WriteLine(str);
  }
  /// <summary>
  /// Makes the model name unique among the registered names and registers it.
  /// </summary>
  private void RegisterName(System.Collections.Hashtable instanceDict)
  {
    // Loops until the name is non-blank and absent from the table, then stores this model under
    // it. A name must already be set, since Trim on null throws. Part, if taken, becomes Part_1; a
    // blank name goes through the other branch of MakeNameUnique.
    while (instanceDict.Contains(this.GetName()) || this.GetName().Trim() == string.Empty)
    {
      this.MakeNameUnique();
    }
    // Storing the model under its final name means a later model asking for the same name gets a
    // suffix.
    instanceDict.Add(this.GetName(), this);
  }
  private void MakeNameUnique()
  {
    int a;

    // Suffixes are appended to the current name, not to the requested one, so repeated clashes
    // chain: Part, Part_1, Part_1_2.
    if (this.GetName().Trim() != string.Empty)
    {
      a = NextInstanceIndex();
      this.SetName(this.GetName() + "_" + a);
    }
    else
    {
      // A blank name takes its number from the static EntityGraphBuilder.IdCounter, which is
      // incremented here, instead of from this model's counter; an empty name with IdCounter at 6
      // becomes _7, which is non-blank, so the loop in RegisterName goes on only if _7 is already
      // taken.
      a = EntityGraphBuilder.IdCounter += 1;
      this.SetName(this.GetName() + "_" + a);
    }
  }
  /// <returns>
  /// The string representing this model.
  /// </returns>
  public override string ToString()
  {
    // Produces strings such as 3: Part_1. Models from BuildModels, and from the face-set case of
    // the pattern branch, get no SourceIndex from this code, so they show 0 unless a caller sets
    // it.
    return string.Format("{0}: {1}", this.SourceIndex, this.GetName());
  }
}
