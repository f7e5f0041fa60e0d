using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Container of parameters used in the class WriteFile when the file supports layers, blocks, materials, linetypes and textStyles. 
	/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers, blocks, materials, linetypes and textStyles
	/// </summary>
	public class WriteParamsWithTextStyles : WriteParamsWithMaterials
	{
		/// <summary>
		/// Container of parameters used in the class WriteFile when the file supports layers, blocks, materials, linetypes and textStyles. 
		/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers, blocks, materials, linetypes and textStyles
		/// </summary>
		/// <param name="vp">Viewport layout</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		public WriteParamsWithTextStyles(ViewportLayout vp, bool selectedOnly = false) : base(vp, selectedOnly)
		{
			// The viewport's line types and text styles replace the empty defaults only when
			// present, so these properties never start out null.
			if (vp.LineTypes != null)
				LineTypes = vp.LineTypes;

			if (vp.TextStyles != null)
				TextStyles = vp.TextStyles;
		}

		/// <summary>
		/// Container of parameters used in the class WriteFile when the file supports layers, blocks, materials, linetypes and textStyles. 
		/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers, blocks, materials, linetypes and textStyles
		/// </summary>
		/// <param name="entities">List of entities (default null)</param>
		/// <param name="layers">Layer Keyed Collection (default null)</param>
		/// <param name="blocks">Block Keyed Collection (default null)</param>
		/// <param name="materials">Materials Keyed Collection (default null)</param>
		/// <param name="textStyles">Text Styles Keyed Collection (default null)</param>
		/// <param name="lineTypes">LineType Keyed Collection (default null)</param>
		/// <param name="units">Measurement units (default Millimeters)</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		public WriteParamsWithTextStyles(System.Collections.Generic.IList<Entity> entities = null, LayerKeyedCollection layers = null, BlockKeyedCollection blocks = null, MaterialKeyedCollection materials = null, TextStyleKeyedCollection textStyles = null, LineTypeKeyedCollection lineTypes = null, linearUnitsType units = linearUnitsType.Millimeters, bool selectedOnly = false) : base(entities, layers, blocks, materials, units, selectedOnly)
		{
			// A null argument keeps the empty default collection rather than storing null.
			if (lineTypes != null)
				LineTypes = lineTypes;

			if (textStyles != null)
				TextStyles = textStyles;
		}

		/// <summary>
		/// Starts as an empty collection, but the setter accepts null, so readers cannot rely on
		/// non-null after assignment.
		/// </summary>
		private LineTypeKeyedCollection lineTypes = new LineTypeKeyedCollection();
		/// <summary>
		/// Collection of line types to write to the file. Use carefully because the supported entities from this collection are entity dependent
		/// </summary>
		public LineTypeKeyedCollection LineTypes
		{
			get => lineTypes;
			set => lineTypes = value;
		}

		/// <summary>
		/// Same rule as line types: empty by default, and null can still be assigned through the
		/// setter.
		/// </summary>
		private TextStyleKeyedCollection textStyles = new TextStyleKeyedCollection();
		/// <summary>
		/// Collection of text styles to write to the file. Use carefully because the supported entities from this collection are entity dependent
		/// </summary>
		public TextStyleKeyedCollection TextStyles
		{
			get => textStyles;
			set => textStyles = value;
		}
	}
}
