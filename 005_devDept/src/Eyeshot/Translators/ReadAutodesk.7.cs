/*
 * Part of the DWG/DXF importer that carries per-entity read settings and renames references on
 * imported entities. ReadEntityData bundles the xref prefix, a name conversion table, the target
 * layer, the block, text style and linetype collections, the hatch mode and skip flags. The static
 * Remap helpers take a lookup table and rewrite style, linetype or layer names in place on a list
 * of entities. The file also holds a dimension-explosion switch, view restoration through a stored
 * ViewState, a Teigha services subclass whose finalizer throws, and a holder for Teigha entity
 * attributes.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using devDept.Graphics;
using Teigha.Runtime;

namespace devDept.Eyeshot.Translators
{
	/// <summary>Autodesk DWG DXF importer class.</summary>
	public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
	{
		#region DwgDxfImportMode
		/// <summary>DWG/DXF Importer Hatching Mode</summary>
		public enum hatchImportType
		{
			/// <summary>no import</summary>
			Skip,
			/// <summary>Hatching created by pattern name (solid, pattern)</summary>
			ByPatternName,
			/// <summary>Hatching imported with Hatch class native method</summary>
			HatchRegion,
			/// <summary>Hatch as block</summary>
			BlockReference
		}
		#endregion

		#region ReadEntityData
		/// <summary>Class for ReadEntity utility function parameters.</summary>
		public class ReadEntityData
		{
			#region Constructors
			/// <summary>Constructor.</summary>
			/// <param name="xrefPrefix"></param>
			/// <param name="duplicatedBlockNamesConversionTable"></param>
			/// <param name="testLayer"></param>
			/// <param name="importedBlocks"></param>
			/// <param name="hatchImportMode"></param>
			/// <param name="skipProxies"></param>
			/// <param name="skipOleObjects"></param>
			/// <param name="currentBlock"></param>
			/// <param name="importedTextStyles"></param>
			/// <param name="importedLineTypes"></param>
			public ReadEntityData(string xrefPrefix, Dictionary<string, string> duplicatedBlockNamesConversionTable, Layer testLayer, BlockExKeyedCollection importedBlocks, hatchImportType hatchImportMode, bool skipProxies, bool skipOleObjects, Block currentBlock, TextStyleKeyedCollection importedTextStyles, LineTypeKeyedCollection importedLineTypes)
			{
				// Each argument goes into the same-named field; note that importedLineTypes lands
				// in importedLinetypes, with a lowercase t.
				this.xrefPrefix = xrefPrefix;
				this.duplicatedBlockNamesConversionTable = duplicatedBlockNamesConversionTable;
				this.importedLinetypes = importedLineTypes;
				this.testLayer = testLayer;
				this.importedBlocks = importedBlocks;
				this.hatchImportMode = hatchImportMode;
				this.skipProxies = skipProxies;
				this.skipOleObjects = skipOleObjects;
				this.currentBlock = currentBlock;
				this.importedTextStyles = importedTextStyles;
			}
			
			#region obsolete
			/// <summary>Constructor.</summary>
			/// <param name="xrefPrefix"></param>
			/// <param name="duplicatedBlockNamesConversionTable"></param>
			/// <param name="testLayer"></param>
			/// <param name="importedBlocks"></param>
			/// <param name="skipHatches"></param>
			/// <param name="skipProxies"></param>
			/// <param name="skipOleObjects"></param>
			/// <param name="currentBlock"></param>
			/// <param name="importedTextStyles"></param>
			/// <param name="importedLineTypes"></param>
			[Obsolete("Use the constructor that accepts the hatchImportMode instead.", false)]
			public ReadEntityData(string xrefPrefix, Dictionary<string, string> duplicatedBlockNamesConversionTable, Layer testLayer, BlockExKeyedCollection importedBlocks, bool skipHatches, bool skipProxies, bool skipOleObjects, Block currentBlock, TextStyleKeyedCollection importedTextStyles, LineTypeKeyedCollection importedLineTypes)
			{
				this.xrefPrefix = xrefPrefix;
				this.duplicatedBlockNamesConversionTable = duplicatedBlockNamesConversionTable;
				this.importedLinetypes = importedLineTypes;
				this.testLayer = testLayer;
				this.importedBlocks = importedBlocks;
				// The legacy boolean maps only onto two modes: true gives Skip and false gives
				// ByPatternName, so HatchRegion and BlockReference are reachable only through the
				// other constructor.
				this.hatchImportMode = skipHatches ? hatchImportType.Skip : hatchImportType.ByPatternName;
				this.skipProxies = skipProxies;
				this.skipOleObjects = skipOleObjects;
				this.currentBlock = currentBlock;
				this.importedTextStyles = importedTextStyles;
			}
			#endregion
			#endregion

			/// <summary>Contains reference block path.</summary>
			public string xrefPrefix;

			/// <summary>Contains blocks Teigha name as key and eyestho internal name as value.</summary>
			public Dictionary<string, string> duplicatedBlockNamesConversionTable;

			/// <summary>Active layer.</summary>
			public devDept.Eyeshot.Layer testLayer;

			/// <summary>Blocks.</summary>
			public BlockExKeyedCollection importedBlocks;

			/// <summary>Hatching mode.</summary>
			[Obsolete("Use hatchImportMode property",false)]
			public bool skipHatches;

			/// <summary>
			/// Selects how hatches are read; both constructors assign it, unlike the obsolete
			/// skipHatches flag above.
			/// </summary>
			public hatchImportType hatchImportMode;

			/// <summary>Proxies mode.</summary>
			public bool skipProxies;

			/// <summary>Ole object mode.</summary>
			public bool skipOleObjects;

			/// <summary>The current block.</summary>
			public Block currentBlock;

			/// <summary>Text styles collection.</summary>
			public TextStyleKeyedCollection importedTextStyles;

			/// <summary>Linetypes collection.</summary>
			public LineTypeKeyedCollection importedLinetypes;
		}
		#endregion

		#region RenameReference
		/// <summary>
		/// Only top-level entities are visited: a Text has its own StyleName replaced, and a
		/// BlockReference has each attribute's StyleName replaced, while other entity types are
		/// left as they are. Null or empty names and names missing from the table are kept, e.g.
		/// with the table {"Standard" -&gt; "Standard_1"}, a Text styled "Standard" becomes
		/// "Standard_1" and one styled "Notes" is unchanged.
		/// </summary>
		internal static void RemapTextStyles(Dictionary<string, string> duplicatedBlockNamesConversionTable, IList<Entity> entities)
		{
			foreach (Entity ent in entities)
			{
				Text t = ent as Text;
				if (t != null)
				{
					if (!String.IsNullOrEmpty(t.StyleName) && duplicatedBlockNamesConversionTable.ContainsKey(t.StyleName))
						t.StyleName = duplicatedBlockNamesConversionTable[t.StyleName];
				}
				else
				{
					BlockReference br = ent as BlockReference;
					if (br != null)
					{
						foreach (KeyValuePair<string, AttributeReference> att in br.Attributes)
						{
							String styleName = att.Value.StyleName;
							if (!String.IsNullOrEmpty(styleName) && duplicatedBlockNamesConversionTable.ContainsKey(styleName))
								att.Value.StyleName = duplicatedBlockNamesConversionTable[styleName];
						}
					}
				}
			}
		}

		/// <summary>
		/// Unlike the text style and layer helpers, this looks the name up without a ContainsKey
		/// test, so every non-empty LineTypeName in the list must already be a key of the table.
		/// Entities with a null or empty name are skipped.
		/// </summary>
		internal static void RemapLineTypes(Dictionary<string, string> duplicatedBlockNamesConversionTable, IList<Entity> entities)
		{
			foreach (Entity ent in entities)
			{
				if(!String.IsNullOrEmpty(ent.LineTypeName))
					ent.LineTypeName = duplicatedBlockNamesConversionTable[ent.LineTypeName];
			}
		}

		/// <summary>
		/// A null list is accepted and does nothing. Each entity's LayerName is replaced when it is
		/// a key of the table, and for a BlockReference the same lookup is applied to every
		/// attribute's LayerName. Nested block contents are not visited.
		/// </summary>
		internal static void RemapLayers(Dictionary<string, string> layersToBeRenamed, IList<Entity> entities)
		{
			if (entities == null)
				return;

			foreach (Entity ent in entities)
			{
				if (layersToBeRenamed.ContainsKey(ent.LayerName))
					ent.LayerName = layersToBeRenamed[ent.LayerName];

				BlockReference br = ent as BlockReference;

				if (br != null)
					foreach (KeyValuePair<string, AttributeReference> att in br.Attributes)
					{
						if (layersToBeRenamed.ContainsKey(att.Value.LayerName))
							att.Value.LayerName = layersToBeRenamed[att.Value.LayerName];
					}
			}
		}
		#endregion

		#region class members
		/// <summary>
		/// Plain wrapper over the explodeDimensions field, with no validation or side effects.
		/// </summary>
		public bool ExplodeDimensions
		{
			get { return explodeDimensions; }
			set { explodeDimensions = value; }
		}

		/// <summary>
		/// Hands the viewport's camera and size to the stored view state, and passes back its
		/// boolean result.
		/// </summary>
		public bool SetView(devDept.Eyeshot.Viewport viewport)
		{
			return viewState.SetView(viewport.Camera, viewport.Size);
		}

		#region SetView
		private partial struct ViewState
		{
			public Vector3D Direction;
			public Point3D Target;
			public Quaternion Rotation;
			public Vector3D UpVector;
			public projectionType Projection;
			public SizeF Size;
		}
		#endregion

		#region clsServices
		/// <summary>
		/// Derives from Teigha.Runtime.Services so that creating an instance sets up the Teigha
		/// runtime services.
		/// </summary>
		private sealed class MemoryLeakGuard : Teigha.Runtime.Services
		{
			public MemoryLeakGuard()
			{
			}

			/// <summary>
			/// If an instance reaches finalization, this throws EyeshotMemoryLeakException, so an
			/// instance left to the garbage collector surfaces as an error rather than passing
			/// silently.
			/// </summary>
			~MemoryLeakGuard()
			{
				throw new EyeshotMemoryLeakException("clsServices was not released and it is likely to cause a memory leak.");
			}
		}
		#endregion

		#region _ReadEntity

		/// <summary>
		/// Receives the DBObjectCollection produced when a Teigha object is broken into simpler
		/// pieces.
		/// </summary>
		private delegate void ExplodeGeometryCallback(Teigha.DatabaseServices.DBObjectCollection items);

		/// <summary>
		/// Holds a Teigha entity together with its visibility, layer, lineweight, color, text
		/// style, thickness and extended data; all fields are private.
		/// </summary>
		internal sealed class EntityAttributes
		{
			/// <summary>
			/// Leaves Entity null; only the other constructor assigns it.
			/// </summary>
			public EntityAttributes()
			{
			}
			public EntityAttributes(Teigha.DatabaseServices.Entity ent)
			{
				this.Entity=ent;
			}

			private Teigha.DatabaseServices.Entity Entity;
			private bool IsVisible;
			private string LayerName;
			private Teigha.DatabaseServices.LineWeight LineWeight;
			private Teigha.Colors.Color Color;
			private string TextStyleName;
			private double Thickness;
			private Teigha.DatabaseServices.ResultBuffer XData;
		}
		#endregion
		#endregion
	}
}
