/*
 * Converts the tables and blocks of a Teigha drawing database into Eyeshot layers, text styles,
 * blocks, view settings and entities. ReadBlocks walks the block table and hands each ordinary
 * block to ReadBlock, which either loads an external reference database recursively through
 * ReadEntities or fills the block entity by entity through ReadEntityById. ReadEntity is the
 * single dispatch point that maps each Teigha entity type to a converter, tags the result with the
 * source handle and logs failures to errorLog instead of throwing. The shared ReadEntityData
 * carries the xref prefix, the imported blocks, the duplicate-name table and the block currently
 * being filled across these nested calls.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using Teigha.Geometry;
using Point3d = Teigha.Geometry.Point3d;
using Vector3d = Teigha.Geometry.Vector3d;
using Color = System.Drawing.Color;

namespace devDept.Eyeshot.Translators
{
	/// <summary>Reads Autodesk .dwg files and imports the entities in the current model space.</summary>
	public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
	{
		void ReadLayers(Teigha.DatabaseServices.Database database, bool addLayerIfAlreadyExists, string prefix, string prefixLayers, LineTypeKeyedCollection lineTypesInFile)
		{
			using (Teigha.DatabaseServices.LayerTable ltbl = database.LayerTableId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.LayerTable)
			{
				foreach (Teigha.DatabaseServices.ObjectId oid in ltbl)
				{
					using (Teigha.DatabaseServices.LayerTableRecord ltr = oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.LayerTableRecord)
					{
						if (this.LayersToLoad != null && !this.LayersToLoad.Contains(ltr.Name)) //user decided to avoid importing several layers
							continue;

						if (ltr.IsDependent)
						{
							// Dependent (xref) layers are kept only while importing that xref,
							// recognised by their name starting with the non-empty prefix;
							// otherwise they are skipped.
							if(string.IsNullOrEmpty(prefix) || !ltr.Name.StartsWith(prefix)) //When actually importing Xrefs, all layers in the xref must be imported together.
								continue;
						}

						// Built from the RGB parts only, so the layer color is always fully
						// opaque.
						Color color = Color.FromArgb(ltr.Color.Red, ltr.Color.Green, ltr.Color.Blue);

						#region determine layer visibility
						// A layer counts as visible only when it is neither off nor frozen.
						bool visible = false;
						if (!ltr.IsOff && !ltr.IsFrozen)
							visible = true;
						#endregion

						#region determine layer line pattern
						string lineType = null;
						if (!ltr.LinetypeObjectId.IsNull)
						{
							using (Teigha.DatabaseServices.LinetypeTableRecord ltt = ltr.LinetypeObjectId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.LinetypeTableRecord)
							{
								// Only line types already read from the file are referenced; an
								// unknown one leaves the layer without a line type rather than
								// naming a missing pattern.
								lineType = lineTypesInFile.Contains(ltt.Name) ? ltt.Name : null;
							}
						}
						#endregion

						LayerEx lay = new LayerEx(ltr.Name, color, lineType, WriteAutodesk.convertLineWeightDB2Eyeshot(ltr.LineWeight), visible, ltr.IsLocked);

						// The prefix is applied before the duplicate test, so a prefixed layer is
						// compared under its new name.
						if (addLayerIfAlreadyExists)
							lay.ApplyPrefix(prefixLayers);

						// Without a prefix, a layer that Layers already matches is not added
						// again, so the first one read is kept.
						if (this.Layers.IndexOf(lay) == -1)
							this.Layers.Add(lay);
					}
				}
			}
		}

		void ReadCurrentView(Teigha.DatabaseServices.Database database)
		{
			if (database.CurrentViewportTableRecordId != Teigha.DatabaseServices.ObjectId.Null)
			{
				using (Teigha.DatabaseServices.ViewportTableRecord activeVTR = database.CurrentViewportTableRecordId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.ViewportTableRecord)
				{
					// The direction is normalized before AutocadOCS derives the in-plane X and Y
					// axes from it.
					this.viewState.Direction = new Vector3D(activeVTR.ViewDirection.ToArray());
					this.viewState.Direction.Normalize();
					Vector3D X, Y;
					Transformation.AutocadOCS(this.viewState.Direction, out X, out Y);

					// The viewport center is stored in 2D view coordinates, so it is mapped into
					// 3D as an offset along X and Y from the target; e.g. with X=(1,0,0),
					// Y=(0,1,0), target (0,0,0) and center (10,5) the target becomes (10,5,0).
					this.viewState.Target = new Point3D(activeVTR.Target.ToArray()) + activeVTR.CenterPoint.X * X + activeVTR.CenterPoint.Y * Y;
					this.viewState.UpVector = new Vector3D(((Point2D)Y).ToArray());
					this.viewState.Projection = activeVTR.PerspectiveEnabled ? devDept.Graphics.projectionType.Perspective : devDept.Graphics.projectionType.Orthographic;
					this.viewState.Size = new SizeF((float)activeVTR.Width, (float)activeVTR.Height);
				}
			}
		}

		/// <summary>
		/// Builds an Eyeshot text style: Bold and Italic flags are OR-ed onto Regular, so a bold
		/// italic font gives Bold|Italic.
		/// </summary>
		TextStyleEx ReadTextStyle(Teigha.DatabaseServices.TextStyleTableRecord textStyle, string prefix)
		{
			FontStyle style = FontStyle.Regular;
			if (textStyle.Font.Bold)
				style = style | FontStyle.Bold;
			if (textStyle.Font.Italic)
				style = style | FontStyle.Italic;

			// When the style has no type face the font file name is passed instead; with a type
			// face the file name is null.
			TextStyleEx ns = new TextStyleEx(textStyle.Name, textStyle.Font.TypeFace, style, textStyle.XScale, string.IsNullOrEmpty(textStyle.Font.TypeFace) ? textStyle.FileName : null);

			ns.ApplyPrefix(prefix);

			return ns;
		}

		void ReadBlocks(Teigha.DatabaseServices.Database database, Teigha.DatabaseServices.BlockTable bt, ref Teigha.DatabaseServices.ObjectId modelspaceId, List<Teigha.DatabaseServices.ObjectId> layouts, ReadEntityData data, Dictionary<string, string> externalReferences, BackgroundWorker bw, DoWorkEventArgs e)
		{
			// cnt counts block records visited; nEntitiesTotal is only filled for the top-level
			// drawing, so inside an xref it stays 0.
			int cnt = 0;
			int nEntitiesTotal = 0;
			#region Count the Entities
			if (String.IsNullOrEmpty(data.xrefPrefix))
			{
				foreach (Teigha.DatabaseServices.ObjectId oid in bt)
					nEntitiesTotal++;
			}
			#endregion

			foreach (Teigha.DatabaseServices.ObjectId oid in bt)
			{
				using (Teigha.DatabaseServices.BlockTableRecord btr = oid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.BlockTableRecord)
				{
					cnt++;

					string blockName = ReadAutodesk.RemoveBlockPrefix(btr.Name);

					// The model space record is not read here; its id is returned through the ref
					// parameter for the entity import done by the caller.
					if (blockName.ToUpper() == "*MODEL_SPACE") // modelspace will be added later by the entities import procedure
					{
						modelspaceId = oid;
						continue;
					}

					// When SkipLayouts is set, paper space records fall through and are read like
					// ordinary blocks.
					if (!this.SkipLayouts && blockName.ToUpper().StartsWith("*PAPER_SPACE")) // add paperspaces to layouts, to handle them separately
					{
						layouts.Add(oid);
						continue;
					}

					string completeBlockName = data.xrefPrefix + blockName;

					// Despite its name this holds the block name without the xref prefix that
					// ReadBlock receives and prepends data.xrefPrefix to.
					string xrefPrefix = blockName;

					//checking name duplication
					if (data.importedBlocks.Contains(completeBlockName))
					{
						// A name clash is resolved once: the first time an unused name is
						// generated and recorded, while a later record with an already mapped name
						// is skipped.
						if (!data.duplicatedBlockNamesConversionTable.ContainsKey(completeBlockName))
						{
							// The leading data.xrefPrefix.Length characters are cut because
							// ReadBlock puts data.xrefPrefix back in front.
							xrefPrefix = UtilityEx.GetUnusedBlockName<BlockEx>(completeBlockName, ((BlockKeyedCollection<BlockEx>)data.importedBlocks)).Substring(data.xrefPrefix.Length);
							data.duplicatedBlockNamesConversionTable.Add(completeBlockName, xrefPrefix);
						}
						else
							continue;
					}

					this.ReadBlock(database, btr, xrefPrefix, data, externalReferences, bw, e);
					// ReadBlock can abort inside a nested xref import; stopping here keeps the
					// abort from being overwritten by progress reporting.
					if (isAborted)
						return;

					if (!base.UpdateProgressAndCheckCancelled(cnt, nEntitiesTotal, ParsingBlocksText, bw, e, false))
					{
						this.isAborted = true;
						return;
					}

					// Only reachable when the total was counted; inside an xref cnt never equals
					// 0, so the loop runs to the end of the table.
					if (cnt == nEntitiesTotal)
						break;
				}
			}
			base.UpdateProgressTo100(ParsingBlocksText, bw);
		}

		/// <summary>
		/// Strips one leading backtick, e.g. "`Door" becomes "Door"; any other name is returned
		/// unchanged.
		/// </summary>
		internal static string RemoveBlockPrefix(string name)
		{
			if (name.StartsWith("`"))
				return name.Substring(1, name.Length - 1);
			else
				return name;
		}



		/// <summary>Reads the entities of a block table record.</summary>
		void ReadBlockEntities(Teigha.DatabaseServices.BlockTableRecord btr, List<Entity> entities, Point3D min, Point3D max, ReadEntityData data, BackgroundWorker bw, DoWorkEventArgs e)
		{
			// Only entities that reach conversion advance cnt, so layer-filtered or skipped
			// entities are not reflected in the progress value.
			int cnt = 0;
			int nEntitiesTotal = 0;
			#region Count the Entities
			if (String.IsNullOrEmpty(data.xrefPrefix))
			{
				foreach (Teigha.DatabaseServices.ObjectId oid in btr)
					nEntitiesTotal++;
			}
			#endregion

			foreach (Teigha.DatabaseServices.ObjectId oid in btr)
			{
				// Each entity is opened and disposed within one iteration of the loop.
				using (Teigha.DatabaseServices.Entity ent = oid.GetObject(Teigha.DatabaseServices.OpenMode.ForWrite, false, true) as Teigha.DatabaseServices.Entity) // open entity object
				{
					// Entities on layers outside LayersToLoad are left out before their extents
					// are measured, so they do not widen min and max.
					if (this.LayersToLoad != null && !this.LayersToLoad.Contains(ent.Layer))
						continue;

					try
					{
						if (!(ent is Teigha.DatabaseServices.Ray) && !(ent is Teigha.DatabaseServices.Xline)) //these two entities don't have Geometric Extents
						{
							Teigha.DatabaseServices.Extents3d dbe = ent.GeometricExtents;
							Point3D min2 = new Point3D(dbe.MinPoint.ToArray());
							Point3D max2 = new Point3D(dbe.MaxPoint.ToArray());
							// min and max are updated in place from this entity's extents and so
							// grow over the whole record.
							Utility.UpdateMinMaxSlow(min2, min, max);
							Utility.UpdateMinMaxQuick(max2, min, max);
						}
					}
					catch (Teigha.Runtime.Exception ex)
					{
						//e.g. Bounds cannot be retrieved from this line because its normal vector does not lie on the World XY, YZ, or XZ plane.
						if (ex.Message == "eBadPlane" || ex.Message == "eNotApplicable")
						{
							// An entity whose bounds cannot be computed for these two reasons is
							// skipped entirely, not converted; any other Teigha error is rethrown
							// to the caller.
							continue;
						}
						throw;
					}

					IEnumerable<Entity> readEntities = this.ReadEntity(ent, data);
					if (readEntities != null)
						entities.AddRange(readEntities);

					if (!base.UpdateProgressAndCheckCancelled(++cnt, nEntitiesTotal, ParsingEntitiesText, bw, e, false))
					{
						this.isAborted = true;
						return;
					}


				}
			}
			base.UpdateProgressTo100(ParsingEntitiesText, bw);
		}


		/// <summary>Gets the list of folders to search in if auxiliary file (mostly external reference) is not found.</summary>
		public List<string> SearchFolders { get { return this.pendingMessages; } }

		void ReadBlock(Teigha.DatabaseServices.Database database, Teigha.DatabaseServices.BlockTableRecord btr, string blockName, ReadEntityData data, Dictionary<string, string> externalReferences, BackgroundWorker bw, DoWorkEventArgs e)
		{
			// The block origin becomes the Eyeshot block base point.
			double[] bpr = btr.Origin.ToArray();

			string completeBlockName = data.xrefPrefix + blockName;

			BlockEx block = new BlockEx(completeBlockName, new Point3D(bpr));
			block.Description = btr.Comments;
			block.Units = WriteAutodesk.convertUnitsDB2Eyeshot(btr.Units);

			if (btr.IsAnonymous)
				block.BlockSource = blockSourceType.Anonymous;

			// Every record that is not an xref is treated as an embedded block; all others take
			// the external reference path below.
			block._exportMode = btr.XrefStatus == Teigha.DatabaseServices.XrefStatus.NotAnXref ? WriteAutodesk.blockExportType.EmbeddedOrInsertion : WriteAutodesk.blockExportType.ExternalReference;

			if (block.ExportMode == WriteAutodesk.blockExportType.ExternalReference)
			{
				// Files are tracked by file name alone, so a second xref to a same-named file,
				// even in another folder, is not loaded again.
				if (this.loadedFiles.Contains(Path.GetFileName(btr.PathName)) || this.SkipExternalReferences)
					return; //skipping already imported, multiple use of the same Xref.

				this.loadedFiles.Add(Path.GetFileName(btr.PathName));

				Teigha.DatabaseServices.ObjectIdCollection xrefSingleId = new Teigha.DatabaseServices.ObjectIdCollection();
				xrefSingleId.Add(btr.Id);
				// The xref is reloaded first so its status reflects the current path before any
				// search folder is tried.
				database.ReloadXrefs(xrefSingleId);

				string fileName;
				string folderName;
				if (btr.XrefStatus != Teigha.DatabaseServices.XrefStatus.Resolved && this.SearchFolders != null)
				{
					fileName = Path.GetFileName(btr.PathName);
					for (int i = 0; i < this.SearchFolders.Count; i++)
					{
						folderName = this.SearchFolders[i];

						// Each folder is tried by overwriting PathName and reloading; the loop
						// stops at the first folder that resolves, and if none does PathName keeps
						// the last folder tried.
						btr.PathName = Path.Combine(folderName, fileName);

						database.ReloadXrefs(xrefSingleId);

						if (btr.XrefStatus == Teigha.DatabaseServices.XrefStatus.Resolved)
							break;
					}
				}

				if (btr.XrefStatus == Teigha.DatabaseServices.XrefStatus.Resolved)
				{
					Teigha.DatabaseServices.Database innerDB = btr.GetXrefDatabase(true);
					// Names inside the xref are prefixed with this block's full name and a bar,
					// e.g. block "Site" gives "Site|".
					string externalPrefix = completeBlockName + "|";

					// Recursive import of the whole xref database, which itself can reach
					// ReadBlocks and ReadBlock again for nested xrefs.
					IEnumerable<Entity> readEntities = this.ReadEntities(externalPrefix, data.duplicatedBlockNamesConversionTable, innerDB, externalReferences, out BlockExKeyedCollection importedBlocks, out TextStyleKeyedCollection importedTextStyles, out LineTypeKeyedCollection importedLinetypes, out Point3D min, out Point3D max, bw, e);
					if (isAborted)
						return;

					block.Entities.AddRange(readEntities);
					block._xRefPath = btr.PathName;

					if (!string.IsNullOrEmpty(data.xrefPrefix))
						block.ApplyXrefNamePrefix(data.xrefPrefix.Substring(0, data.xrefPrefix.Length - 1));

					foreach (BlockEx bl in importedBlocks)
					{
						// Blocks already known are left untouched, so a shared block keeps the
						// xref name it got on first import.
						if (!data.importedBlocks.Contains(bl))
						{
							data.importedBlocks.Add(bl);
							// Blocks with no xref name get this block's name; those already
							// carrying one get it chained, e.g. "Site|" plus "Road" gives
							// "Site|Road".
							if (String.IsNullOrEmpty(bl.XRefName))
								bl.ApplyXrefNamePrefix(completeBlockName); //adding prefix to enclosed, old blocks
							else
								bl.ApplyXrefNamePrefix(externalPrefix + bl.XRefName); //adding prefix to enclosed, new blocks
						}
					}
					this.MergeKeyedItems<TextStyle>(importedTextStyles, data.importedTextStyles);
					this.MergeKeyedItems<LinePattern>(importedLinetypes, data.importedLinetypes);
				}
				else //Xref unresolved, putting block as external reference
				{
					// An unresolved xref is only recorded by name and path, once per name; it is
					// not added to importedBlocks below.
					if (!externalReferences.ContainsKey(completeBlockName))
						externalReferences.Add(completeBlockName, btr.PathName);
				}
			}
			else // Embedded or Insertion
			{
				//Change current block for recursivity concerns
				BlockEx containingBlock = data.currentBlock;
				// ReadEntityById appends to data.currentBlock, so it must point at this block
				// while its entities are read.
				data.currentBlock = block;

				foreach (Teigha.DatabaseServices.ObjectId entityId in btr)
					this.ReadEntityById(entityId, data);

				// Restoring the caller's block lets a block read inside another block's conversion
				// leave the outer block as the target afterwards.
				data.currentBlock = containingBlock; //restoring current block for correct cascaded, recursive call in case of nested xrefs
			}


			//Even if the current Block does not belong to any xref, the outcome of the recursive method above could be an xref (related to this block or its sub-blocks)
			block.IsResolved = btr.IsResolved;

			// Embedded blocks and resolved xrefs are stored; an unresolved xref is not, and a
			// skipped repeated xref already returned earlier.
			if (block.ExportMode == WriteAutodesk.blockExportType.EmbeddedOrInsertion || block.IsResolved)
			{
				if (!string.IsNullOrEmpty(completeBlockName) && !data.importedBlocks.Contains(completeBlockName))
					data.importedBlocks.Add(block);
			}
		}

		/// <summary>
		/// Converts one entity of the block being filled and appends the results to
		/// data.currentBlock, which the caller must have set.
		/// </summary>
		void ReadEntityById(Teigha.DatabaseServices.ObjectId entityId, ReadEntityData data)
		{
			using (Teigha.DatabaseServices.Entity t = entityId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true) as Teigha.DatabaseServices.Entity) // open entity object
			{
				IEnumerable<devDept.Eyeshot.Entities.Entity> readEntities = this.ReadEntity(t, data);
				if (readEntities != null)
					data.currentBlock.Entities.AddRange(readEntities);
			}
		}

		/// <summary>Reads a specific Entity.</summary>
		protected virtual IEnumerable<Entity> ReadEntity(Teigha.DatabaseServices.Entity acadEnt, ReadEntityData data)
		{
			// The type tests below run from derived to base types where Teigha classes inherit, so
			// reordering them would send entities to the wrong converter.
			Entity ent;
			List<Entity> result = new List<Entity>();
			List<Entity> hatchEnts = null;

			ent = null;

			// A filtered entity yields an empty list rather than null.
			if (this.LayersToLoad != null && !this.LayersToLoad.Contains(acadEnt.Layer))
				return result;

			try
			{
				if (acadEnt is Teigha.DatabaseServices.DBPoint)           //a POINT
					ent = this.ReadPoint(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Line)
					ent = this.ReadLine(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Xline)
					ent = this.ReadXline(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Arc)
					ent = this.ReadArc(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Circle)
					ent = this.ReadCircle(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Ellipse)
					ent = this.ConvertEllipse(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.AttributeDefinition) // is before Text because AttributeDefinition is a specialized version of Text
					ent = this.ConvertAttributeDefinition(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.DBText)
					ent = this.ConvertText(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.MText)
					ent = this.ReadMText(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Leader)
					ent = this.ConvertLeader(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.MLeader)
					ent = this.ConvertMLeader(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.FeatureControlFrame)
					ent = this.ConvertFeatureControlFrame(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Polyline)
					ent = this.ConvertPolyline(acadEnt, 2, data, null);

				else if (acadEnt is Teigha.DatabaseServices.Polyline2d) // is before Teigha.DatabaseServices.Polyline3d
					ent = this.ConvertPolyline2d(acadEnt, 3, data);

				else if (acadEnt is Teigha.DatabaseServices.Polyline3d)
					ent = this.ConvertPolyline3d(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Spline)
					ent = this.ConvertSpline(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Face)
					ent = this.ConvertFace(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.PolyFaceMesh)
					ent = this.ConvertPolyFaceMesh(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.PolygonMesh)
					ent = this.ConvertPolygonMesh(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.MInsertBlock) //is before BlockReference because inherited from BlockReference
					return this.AppendEntityList(acadEnt, result, this.ReadMInsertBlock(acadEnt, data));

				else if (acadEnt is Teigha.DatabaseServices.Table)
					ent = this.ReadTable(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.BlockReference)
					ent = this.ConvertBlockReference(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.RotatedDimension)
					ent = this.ConvertRotatedDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.AlignedDimension)
					ent = this.ConvertAlignedDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.OrdinateDimension)
					ent = this.ConvertOrdinateDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.RadialDimension)
					ent = this.ConvertRadialDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.DiametricDimension)
					ent = this.ConvertDiametricDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Point3AngularDimension)
					ent = this.ConvertPoint3AngularDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.LineAngularDimension2)
					ent = this.ConvertLineAngularDimension(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Solid)
					ent = this.ConvertSolid(acadEnt, data, errorLog);

				else if (acadEnt is Teigha.DatabaseServices.Solid3d)
					ent = this.ConvertEntity(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.NurbSurface)
					ent = this.ConvertEntity(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.LoftedSurface) //is before Surface because LoftedSurface inherits from Surface
					ent = this.ConvertBrepToEntity(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Region)
					ent = this.ReadBrepRegions(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Mline)
					return this.AppendEntityList(acadEnt, result, this.ReadMline(acadEnt, data));

				else if (acadEnt is Teigha.DatabaseServices.Hatch)
				{
					// In Skip mode hatchEnts stays null and the hatch produces no output.
					if (data.hatchImportMode != WriteAutodesk.HatchImportMode.Skip)
					{
						hatchEnts = this.ReadHatch(acadEnt, data);
					}
				}
				else if (acadEnt is Teigha.DatabaseServices.ProxyEntity)
				{
					if (!data.skipProxies)
						ent = this.ReadProxyEntity(acadEnt, data);
				}
				else if (acadEnt is Teigha.DatabaseServices.SubDMesh)
					ent = this.ReadSubDMesh(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.RasterImage)
					ent = this.ReadRasterImage(acadEnt, data, errorLog);

				else if (acadEnt is Teigha.DatabaseServices.Body)
					ent = this.ConvertEntity(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.ExtrudedSurface)
					this.ReadExtrudedSurface(acadEnt, data, ref hatchEnts, ref ent);

				else if (acadEnt is Teigha.DatabaseServices.Surface)
					ent = this.ConvertEntity(acadEnt, data);

				else if (acadEnt is Teigha.DatabaseServices.Ole2Frame)
				{
					if (!data.skipOleObjects)
						ent = this.ReadOle2Frame(acadEnt, data);
				}
				else
				{
					// Unsupported types are logged with their type and handle and return an empty
					// list.
					errorLog.AppendLine(String.Format(ReadAutodesk.Strings.TranslationNotSupported, acadEnt.GetType(), GetHandle(acadEnt)));
				}

				if (ent != null)
				{
					// A converter may set its own EntityData; otherwise the Teigha handle string
					// is stored so the entity can be traced back to the drawing.
					if (ent.EntityData == null)
						ent.EntityData = GetHandle(acadEnt);

					result.Add(ent);
				}
				else if (hatchEnts != null)
				{
					foreach (Entity e in hatchEnts)
					{
						if (e.EntityData == null)
							e.EntityData = GetHandle(acadEnt);

						result.Add(e);
					}
				}
			}
			catch (Exception ex)
			{
				// Any conversion error is logged with the entity type and handle, and the loop of
				// the caller continues; result is returned without this entity's output.
				errorLog.AppendLine(String.Format(ReadAutodesk.Strings.TranslationError, acadEnt.GetType(), GetHandle(acadEnt)));
				errorLog.AppendLine(ex.Message);
			}

			return result;
		}

		// Non standard entities
		Entity ReadOle2Frame(Teigha.DatabaseServices.Entity source, ReadEntityData data)
		{
			Teigha.DatabaseServices.Ole2Frame ole = source as Teigha.DatabaseServices.Ole2Frame;
			Teigha.DatabaseServices.Rectangle3d rect = ole.Position3d;
			// Only the lower-left corner of the frame is used; the frame is placed on a plane
			// parallel to world XY at that point.
			devDept.Geometry.Plane pl = devDept.Geometry.Plane.XY;
			pl.Origin = new Point3D(rect.LowerLeft.X, rect.LowerLeft.Y, rect.LowerLeft.Z);
			return new Ole2Frame(pl, ole.WcsWidth, ole.WcsHeight);
		}

		Entity ReadTable(Teigha.DatabaseServices.Entity source, ReadEntityData data)
		{
			Teigha.DatabaseServices.Table table = (Teigha.DatabaseServices.Table)source;

			// The table is converted through the block reference path and then wrapped as a Table
			// entity.
			return new Table((BlockReference)this.ConvertBlockReference(source, data));
		}

		/// <summary>
		/// The handle string is used both as EntityData and in error messages.
		/// </summary>
		static string GetHandle(Teigha.DatabaseServices.Entity ent)
		{
			return ent.Handle.ToString();
		}

		void ReadExtrudedSurface(Teigha.DatabaseServices.Entity ent, ReadEntityData data, ref List<Entity> meshes3D, ref Entity mesh)
		{
			Teigha.DatabaseServices.ExtrudedSurface source = (Teigha.DatabaseServices.ExtrudedSurface)ent;

			// The profile is converted with ReadEntity and its first result is used as the curve
			// to extrude.
			ICurve sweepEntity = this.ReadEntity(source.SweepEntity, data).First() as ICurve;
			Vector3D sweepVec = new Vector3D(source.SweepVec.X, source.SweepVec.Y, source.SweepVec.Z);
			Point3D min = new Point3D(ent.GeometricExtents.MinPoint.X, ent.GeometricExtents.MinPoint.Y, ent.GeometricExtents.MinPoint.Z);
			Point3D max = new Point3D(ent.GeometricExtents.MaxPoint.X, ent.GeometricExtents.MaxPoint.Y, ent.GeometricExtents.MaxPoint.Z);
			// Tessellation tolerance is 0.1% of the bounding box diagonal, e.g. a 100 by 100 by 0
			// box gives about 141.4 * 0.001 = 0.1414.
			double resolution = new Size3D(min, max).Diagonal * 0.001;
			// A positive taper yields a list of surfaces through the first ref parameter;
			// otherwise a single smooth mesh is returned through the second.
			if (source.TaperAngle > 0)
				meshes3D = new List<Entity>(sweepEntity.ExtrudeAsSurface(sweepVec, source.TaperAngle, resolution));
			else
				mesh = sweepEntity.ExtrudeAsMesh(sweepVec, resolution, Mesh.natureType.Smooth);
		}

		Entity ReadMText(Teigha.DatabaseServices.Entity source, ReadEntityData data)
		{
			Teigha.DatabaseServices.MText theText = (Teigha.DatabaseServices.MText)source;

			string acadText = theText.Contents;
			List<string> fontNames;
			double[] widthFactor;
			// fontNames[0] holds the text used below; widthFactor may come back null.
			ParseMTextFormatting(acadText, out fontNames, out widthFactor);
			fontNames[0] = ReplaceLineBreakMarkers(fontNames[0]);

			double height = theText.TextHeight;
			double[] loc = theText.Location.ToArray();

			double lineSpacingDistance = theText.LineSpaceDistance;
			Text.alignmentType align = WriteAutodesk.convertAlignmentDB2Eyeshot(theText.Attachment);
			double rotation = theText.Rotation;

			Point3D location = new Point3D(loc);

			// Vertical bottom-to-top text is turned a further quarter turn (pi/2) on top of its
			// own rotation.
			if (theText.FlowDirection == Teigha.DatabaseServices.FlowDirection.BottomToTop)
				rotation += 3.1415926535897931 / 2;

			// The text plane is derived from the entity normal and then rotated about its Z axis
			// through the origin by the text rotation.
			Plane pl = CreatePlaneFromOcs(theText.Normal.ToArray());
			pl.Rotate(rotation, Vector3D.AxisZ, Point3D.Origin);
			// The displayed string has line break markers replaced and formatting codes removed,
			// and the "Standard" style is passed as an empty style name.
			MultilineText ent = new MultilineText(pl, location, CleanMTextFormatting(fontNames[0]), theText.Width, height, lineSpacingDistance, align, theText.TextStyleName == "Standard" ? string.Empty : theText.TextStyleName);

			// The unprocessed MText contents are kept alongside the cleaned display string.
			ent.Contents = theText.Contents;

			if (widthFactor != null)
				ent.WidthFactors = widthFactor;

			this.SetEntityAttributes(ent, theText, data);

			// Text that is empty or only whitespace after cleaning is dropped by returning null.
			if (ent.TextString.Trim().Length > 0)
				return ent;
			else return null;
		}

		Entity ReadRasterImage(Teigha.DatabaseServices.Entity source, ReadEntityData data, StringBuilder errorLog)
		{
			Teigha.DatabaseServices.RasterImage rasterImage = source as Teigha.DatabaseServices.RasterImage;

			string path;
			Image texture;
			try
			{
				path = rasterImage.Path;
				// When the stored path does not exist, the bare file name is tried, which
				// File.Exists resolves against the process working directory; if that also fails
				// the image is silently skipped.
				if (!File.Exists(path)) //the image can be placed in the same folder of the .dwg
				{
					path = Path.GetFileName(path);
					if (!File.Exists(path))
						return null;
				}

				texture = Image.FromFile(path);
			}
			catch (Exception ex)
			{
				// Errors while locating or loading the image are logged with the entity handle and
				// the image is skipped.
				errorLog.AppendLine(String.Format(ReadAutodesk.Strings.ErrorAccessingImage, GetHandle(source), ex.Message));
				return null;
			}

			Point3D min = Point3D.Origin;
			// The picture plane takes its axes from the image orientation and its origin at the
			// world origin; the insertion point is passed separately.
			devDept.Geometry.Plane p = new devDept.Geometry.Plane(min, new Vector3D(rasterImage.Orientation.Xaxis.ToArray()), new Vector3D(rasterImage.Orientation.Yaxis.ToArray()));
			Point3D pos = new Point3D(rasterImage.Orientation.Origin.ToArray());

			// Width and height are the lengths of the orientation axis vectors, so the image keeps
			// the size it has in the drawing.
			Picture result = new Picture(p, pos, rasterImage.Orientation.Xaxis.Length, rasterImage.Orientation.Yaxis.Length, texture);
			result.Lighted = false;

			this.SetEntityAttributes(result, rasterImage, data);

			return result;
		}
	}
}
