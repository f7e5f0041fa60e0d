using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Graphics;

namespace devDept.Eyeshot
{
	/// <summary>
	/// Class used to specifying all the parameters for specific layout rendering.
	/// </summary>
	public class RenderParams : DrawParams
	{
		/// <summary>
		/// The parameterless constructor leaves materials null and hqrData as a default HqrData.
		/// </summary>
		private MaterialKeyedCollection _materials;

        /// <summary>
        /// Dictionary of materials used to add more materials on the fly (is a dictionary of <see cref="Material"/> indexed by name).
        /// </summary>
		public MaterialKeyedCollection materials {get{return _materials;} set{_materials=value;}}
		
		/// <summary>
		/// Data related to intermediate steps of High Quality Rendering process.
		/// </summary>
		public HqrData hqrData = new HqrData();

        #region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="RenderParams"/> class.
		/// </summary>
		public RenderParams() {
			
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="RenderParams"/> class.
		/// </summary>
		/// <param name="viewportLayout">The <see cref="ViewportLayout"/> parent of current <see cref="Viewport"/>.</param>
		/// <param name="viewport">The current <see cref="Viewport"/>.</param>
		public RenderParams(ViewportLayout viewportLayout, Viewport viewport)
			: base(viewportLayout, viewport)
		{
			// Shares the layout's material collection instead of copying it, so materials added
			// through this property land in the layout. viewportLayout must not be null.
			materials=viewportLayout.materialCollection;
			// Replaces the default HqrData with one built from the layout's render context,
			// environment and environment mapping.
			hqrData=new HqrData(viewportLayout.renderContext, viewportLayout.environment,viewportLayout.Rendered.EnvironmentMapping);
		}
        #endregion

	}
}
