using System;
using System.Text;
using System.ComponentModel;
using System.Collections.Generic;
using System.IO;

using devDept.Geometry;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
	/// </summary>
	public class WriteSTEP : WriteFileAsyncWithUnits
	{
		#region Constructors

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="fileName">*.stp or *.step file where to write the data</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, string fileName, bool selectedOnly = false)
			: base(viewportLayout, fileName, selectedOnly) { }

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, Stream stream, bool selectedOnly = false)
			: base(viewportLayout, stream, selectedOnly) { }

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="fileName">*.stp or *.step file where to write the data</param>
		/// <param name="author">Author</param>
		/// <param name="organization">Organization</param>
		/// <param name="originatingSystem">System that originator file</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, string fileName, string author, string organization, string originatingSystem, bool selectedOnly = false)
			: base(viewportLayout, fileName, selectedOnly)
		{
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="author">Author</param>
		/// <param name="organization">Organization</param>
		/// <param name="originatingSystem">System that originator file</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(ViewportLayout viewportLayout, Stream stream, string author, string organization, string originatingSystem, bool selectedOnly = false)
			: base(viewportLayout, stream, selectedOnly)
		{
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="fileName">*.stp or *.step file where to write the data</param>		
		public WriteSTEP(WriteParamsWithUnits writeParams, string fileName)
			: base(writeParams, fileName) { }

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="stream">Stream where to write the data</param>
		public WriteSTEP(WriteParamsWithUnits writeParams, Stream stream)
			: base(writeParams, stream) { }

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="fileName">*.stp or *.step file where to write the data</param>
		/// <param name="units">Linear measurement units</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, bool selectedOnly = false)
			: base(entList, layerList, blockDict, fileName, units)
		{
			this.selectedOnly = selectedOnly;
		}

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="units">Linear measurement units</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, bool selectedOnly = false)
			: base(entList, layerList, blockDict, stream, units)
		{
			this.selectedOnly = selectedOnly;
		}

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="fileName">*.stp or *.step file where to write the data</param>
		/// <param name="units">Units of measure</param>
		/// <param name="author">Author</param>
		/// <param name="organization">Organization</param>
		/// <param name="originatingSystem">System that originator file</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly = false)
			: base(entList, layerList, blockDict, fileName, units)
		{
			this.selectedOnly = selectedOnly;
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}

		/// <summary>
		/// WriteSTEP Class. This translator writes STEP (ISO 10303-203) files with extension .stp and .step
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="units">Units of measure</param>
		/// <param name="author">Author</param>
		/// <param name="organization">Organization</param>
		/// <param name="originatingSystem">System that originator file</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the document and header as parameters instead.")]
		public WriteSTEP(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, linearUnitsType units, string author, string organization, string originatingSystem, bool selectedOnly = false)
			: base(entList, layerList, blockDict, stream, units)
		{
			this.selectedOnly = selectedOnly;
			this.author = author;
			this.organization = organization;
			this.originatingSystem = originatingSystem;
		}
		#endregion

		/// <summary>
		/// List of supported linear units
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType => supportedLinearUnitsType.All;

		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();

			// Units outside the supported set throw before any output is made.
			if (!SupportedLinearUnitsType.HasFlag(Utility.GetSupportedLinearUnits(units)))
				throw new EyeshotException($"{ErrorMessages.GetString(1687062693)}{units}");

			DoWorkStep203(worker, doWorkEventArgs);
		}

		private void DoWorkStep203(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			// Create Data Section/Entities
			ExportWriter dataSection = new ExportWriter(this);

			Dictionary<string, int> addedBlocks = new Dictionary<string, int>();

			List<SolidModel> repList = new List<SolidModel>();

			// test if we are trying to export any block reference
			HashSet<string> referencedBlocks = UtilityEx.GetReferencedBlocksNames(entities, blocks.GetAllPossibleReferencedBlockNames(), null);
			bool blockRefFound = referencedBlocks.Count > 0;

			addedBlocks = new Dictionary<string, int>();

			if (blockRefFound)
			{
				foreach (Block bl in blocks)
				{
					// Only referenced blocks get a representation; unused definitions are not
					// exported.
					if (referencedBlocks.Contains(bl.Name))
					{
						SolidModel rep = new SolidModel();
						rep.SetName(bl.Name);
						// A block with undefined units inherits the export units.
						rep.LinearUnits = (bl.Units != linearUnitsType.Undefined) ? bl.Units : units;
						if (bl.Entities.Count > 0)
							rep.layerColor = Utility.ColorToDoubleArray(bl.Entities[0].Color);

						CheckForEntitiesToExport(rep, bl.Entities, layers, units, blocks, errorLog, addedBlocks);

						repList.Add(rep);
					}
				}

				// Init root body representation
				bool rootIsBlockRef = false;

				// check to see if only one blockref in drawing that has basepoint on origin
				if (entities.Count == 1 && entities[0] is BlockReference)
				{
					var br = (BlockReference)entities[0];
					if (blocks[br.BlockName].BasePoint == Point3D.Origin)
						rootIsBlockRef = true;
				}

				// if only one entity and the entity is a block then we need to add an AP entity for it in the top with its blockname.
				if (rootIsBlockRef)
				{
					BlockReference br = (BlockReference)entities[0];
					addedBlocks.Add(br.BlockName, 1);
				}
				else
				{
					SolidModel rep = new SolidModel();
					// The root gets a random GUID name so it cannot clash with any block name in
					// addedBlocks.
					rep.SetName(Guid.NewGuid().ToString());
					rep.LinearUnits = units;
					CheckForEntitiesToExport(rep, entities, layers, units, blocks, errorLog, addedBlocks);

					repList.Add(rep);

					addedBlocks.Add(rep.GetName(), 1);
				}

				var representationsToWrite = new List<SolidModel>();
				foreach (SolidModel rep in repList)
					foreach (var currAddedBlock in addedBlocks)
						if (currAddedBlock.Key == rep.GetName() && currAddedBlock.Value > 0)
						{
							representationsToWrite.Add(rep);
							break;
						}

				dataSection.SetRepresentations(representationsToWrite);
			}
			else // no block refs
			{
				// attributes grouped by layer
				Dictionary<string, List<Entity2>> attributes = new Dictionary<string, List<Entity2>>(StringComparer.OrdinalIgnoreCase);
				foreach (Layer layer in layers)
					attributes.Add(layer.Name, new List<Entity2>());

				if (layers.Count > 0)
				{
					for (int i = 0; i < entities.Count; i++)
					{
						Entity ent = entities[i];

						if (!ent.Visible)
							continue;

						if (selectedOnly && !ent.Selected)
							continue;

						// Entities whose layer is missing or hidden are skipped.
						if (!layers.TryGetValue(ent.LayerName, out Layer layer))
							continue;

						if (!layer.Visible)
							continue;

						ent.WriteAttributes(ViewportLayout.GetActualColor(ent, null, layers), attributes, units);
					}
				}

				// In this branch repList is still empty, so geometry travels only through the
				// styled layer groups.
				dataSection.SetRepresentations(repList);
				
				var styledItems = new List<LayerGroup>();
				foreach (var attribute in attributes)
				{
					// Layers with no exported entities produce no styled group.
					if (attribute.Value.Count > 0)
						styledItems.Add(new LayerGroup(attribute.Value, attribute.Key, string.Empty));
				}
				dataSection.SetStyledItems(styledItems);
			}

			dataSection.Write(author, organization, originatingSystem, units, angularUnitsType.Degrees, this, worker, doWorkEventArgs);
		}

		private static void CheckForEntitiesToExport(BlockReference br, SolidModel topRepr, Dictionary<string, int> addedBlocks, BlockKeyedCollection blocks, linearUnitsType units, StringBuilder errorLog, LayerKeyedCollection layers)
		{
			Entity[] explodedEntities = br.Explode(blocks, true, false, null);

			CheckForEntitiesToExport(topRepr, explodedEntities, layers, units, blocks, errorLog, addedBlocks);
		}

		private static void CheckForEntitiesToExport(SolidModel rep, IEnumerable<Entity> entList, LayerKeyedCollection layers, linearUnitsType units, BlockKeyedCollection blocks, StringBuilder errorLog, Dictionary<string, int> addedBlocks)
		{
			foreach (Entity ent in entList)
			{
				if (ent is BlockReference br)
				{
					// block to be exploded if nonuniform scale (actually "not very uniform")
					double conversion = Utility.GetLinearUnitsConversionFactor(rep.LinearUnits, blocks[br.BlockName].Units);
					Transformation mainTransformation = (Transformation)br.Transformation.Clone();
					if (conversion != 1)
						mainTransformation *= new Scaling(conversion);

					// A reference with non-uniform scaling cannot be written as a mapped item, so
					// it is exploded and its entities are added directly to this representation.
					if (UtilityEx.IsNonUniformScaling(mainTransformation))
					{
						CheckForEntitiesToExport(br, rep, addedBlocks, blocks, units, errorLog, layers);

						continue;
					}

					// Check whether there's at least an entity in the block definitation
					bool addBody = true;
					// An empty block still gets a mapped item; a non-empty block gets one only if
					// it holds a mesh, solid, surface, Solid3D or another block reference.
					if (blocks[br.BlockName].Entities.Count > 0)
					{
						addBody = false;

						foreach (Entity ent2 in blocks[br.BlockName].Entities)
						{
							if (ent2 is Mesh || ent2 is Solid || ent2 is Surface || ent2 is Solid3D || ent2 is BlockReference)
							{
								addBody = true;

								break;
							}
						}
					}

					if (addBody)
					{
						BlockInstance mappedItem = br.CreateMappedItem(blocks, null, true);

						mappedItem.blockUnits = blocks[br.BlockName].Units;

						rep.GetItems().Add(mappedItem);

						// The count tracks how often each block is mapped; only blocks with a
						// positive count are written out later.
						if (addedBlocks.ContainsKey(br.BlockName))
							addedBlocks[br.BlockName]++;
						else
							addedBlocks.Add(br.BlockName, 1);
					}
				}
				else
				{
					// An entity whose color is not by-layer gets a note in the error log, but it
					// is still exported.
					if(ent.ColorMethod != colorMethodType.byLayer)
						errorLog.AppendLine($"{ErrorMessages.GetString(1686892591)}");

					if (ent is Solid3D)
					{
						rep.Loops.Add(((Solid3D)ent).CreateManifoldSolidBrep(ent.Color));
					}
					else if (ent is Mesh)
					{
						rep.Sections.Add((ExportMesh)((Mesh)ent).WriteAttributes(ent.Color, null, units)[0]);
					}
					else if (ent is Surface)
					{
						// A surface is turned into a Solid3D first so it can be written as a
						// manifold solid boundary like the Solid3D case.
						Solid3D solid = ((Surface)ent).ConvertToSolid3D(0);
						rep.Loops.Add(solid.CreateManifoldSolidBrep(ent.Color));
					}
					else if (ent is Solid)
					{
						rep.Sections.Add((ExportMesh)((Solid)ent).WriteAttributes(ent.Color, null, units)[0]);
					}
					else
						errorLog.AppendLine($"{ErrorMessages.GetString(1686892663)}{ent.GetType()}{ErrorMessages.GetString(1686892638)}");
				}
			}
		}
	}
}
