using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Container of parameters used in the class WriteFile when the file supports layers, blocks and units. 
	/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers and blocks
	/// </summary>
	public class WriteParamsWithUnits : WriteParams
	{
		/// <summary>
		/// Container of parameters used in the class WriteFile when the file supports layers, blocks and units. 
		/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers and blocks
		/// </summary>
		/// <param name="vp">Viewport layout</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		public WriteParamsWithUnits(ViewportLayout vp, bool selectedOnly = false) : base(vp, selectedOnly)
		{
			// Units come from the viewport; author, organization and originating system stay empty
			// until set.
			Units = vp.Units;
		}

		/// <summary>
		/// Container of parameters used in the class WriteFile when the file supports layers, blocks and units. 
		/// This container can also be use as a parameter to the class WriteFileAsync when the file supports layers and blocks
		/// </summary>
		/// <param name="entities">List of entities (default null)</param>
		/// <param name="layers">Layer Keyed Collection (default null)</param>
		/// <param name="blocks">Block Keyed Collection (default null)</param>
		/// <param name="units">Measurement units (default Millimeters)</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		public WriteParamsWithUnits(System.Collections.Generic.IList<Entity> entities = null, LayerKeyedCollection layers = null, BlockKeyedCollection blocks = null, linearUnitsType units = linearUnitsType.Millimeters, bool selectedOnly = false) : base(entities, layers, blocks, selectedOnly)
		{
			// With no argument the units default to millimetres.
			Units = units;
		}

		private linearUnitsType units;
		/// <summary>
		/// Measurement units
		/// </summary>
		public linearUnitsType Units
		{
			get => units;
			set => units = value;
		}

		/// <summary>
		/// Empty strings by default, so header fields are never null unless a caller assigns null.
		/// </summary>
		private string author = string.Empty;
		/// <summary>
		/// Author name (default "")
		/// </summary>
		public string Author
		{
			get => author;
			set => author = value;
		}

		private string organization = string.Empty;
		/// <summary>
		/// Organization name (default "")
		/// </summary>
		public string Organization
		{
			get => organization;
			set => organization = value;
		}

		private string originatingSystem = string.Empty;
		/// <summary>
		/// System that originator file (default "")
		/// </summary>
		public string OriginatingSystem
		{
			get => originatingSystem;
			set => originatingSystem = value;
		}
	}
}
