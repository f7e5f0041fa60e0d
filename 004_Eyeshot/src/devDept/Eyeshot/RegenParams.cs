using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Graphics;

namespace devDept.Eyeshot
{
	/// <summary>
	/// Class to adjust <see cref="Entity"/> regeneration parameters.
	/// </summary>
	public class RegenParams : TraversalParams
	{
		/// <summary>
		/// Takes the block reference data and the layout from the entity list. Deviation stays 0
		/// and Angle keeps its default.
		/// </summary>
		internal RegenParams(EntityList entityList) : this(entityList.blocksReferencingEntities, entityList.viewportLayout) {

		}

		double deviation;
        /// <summary>
        /// Maximum distance between the curve and its tessellation.
        /// </summary>
        public double Deviation { get { return deviation; } set { deviation = value; } }

        /// <summary>
        /// Created empty with the instance and exposed without a setter, so callers change its
        /// contents, never the reference.
        /// </summary>
        private Stack<BlockReference> parents = new Stack<BlockReference>();

		/// <summary>
		/// Gets the stack of each parents <see cref="Block"/> which are referencing current <see cref="Entity"/> to regenerate.
		/// </summary>
		public Stack<BlockReference> Parents {get {return parents;}}

		/// <summary>
		/// Default maximum tangent angle in radians: 0.5235987755982988 is pi/6, that is 30
		/// degrees.
		/// </summary>
		double angle = 0.5235987755982988;
		/// <summary>
		/// Maximum angle between the segments tangents.
		/// </summary>
		public double Angle { get { return angle; } set { angle = value; } }

		/// <summary>
		/// Gets the layout rendering context.
		/// </summary>
		public devDept.Graphics.RenderContextBase renderContext { get { if (this.ViewportLayout == null) return null; return this.ViewportLayout.renderContext; } }

		/// <summary>
		/// A  dictionary object containing the predefined set of font definitions for arial, italic, monotxt...
		/// </summary>
		public FontDataDictionary FontDefs { get { if (this.ViewportLayout == null) return null; return this.ViewportLayout.fontData; } }
		
		/// <summary>
		/// A collection of the TextStyles in the viewportLayout.
		/// </summary>
		public TextStyleKeyedCollection TextStyles { get { if (this.ViewportLayout == null) return null; return this.ViewportLayout.TextStyles; } }

		/// <summary>
		/// Uses an identity transformation. With no viewportLayout, renderContext, FontDefs and
		/// TextStyles all return null.
		/// </summary>
		public RegenParams(double deviation, ViewportLayout viewportLayout = null) : base(new Identity(), viewportLayout) {
			Deviation = deviation;
		}

		public RegenParams(double deviation, double angle, ViewportLayout viewportLayout = null) : base(new Identity(), viewportLayout) {
			Deviation = deviation;
			Angle = angle;
		}

		/// <summary>
		/// Stays null until SetContextKey is called.
		/// </summary>
		private string contextKey;

		internal string GetContextKey() {
			return contextKey;
		}

		internal void SetContextKey(string value) {
			contextKey = value;
		}

		
	}

}
