/*
 * Adds an XRefName to layer serialization. The layer is rebuilt from the inherited name, color,
 * line type, weight and visibility fields. CopyDataToObject then sets the remaining layer-specific
 * values.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using Teigha.Colors;

namespace devDept.Serialization
{
	public class LayerExSurrogate: LayerSurrogate
	{
		private string xRefName;

		public LayerExSurrogate(LayerEx layerEx): base(layerEx)
		{
		}

		public string XRefName
		{
			get { return xRefName; }
			set { xRefName = value; }
		}

		protected override Layer ConvertToObject()
		{
			var layerEx = new LayerEx(Name, Color, LineTypeName, LineWeight, Visible, Locked);
			CopyDataToObject(layerEx);
			return layerEx;
		}

		/// <summary>
		/// The cast means only a LayerEx can be filled here; MaterialName and Exportable come from
		/// inherited surrogate members.
		/// </summary>
		protected override void CopyDataToObject(Layer layer)
		{
			((LayerEx)layer).MaterialName = MaterialName;
			((LayerEx)layer).Exportable = Exportable;
			((LayerEx)layer).SetXRefName(XRefName);
			base.CopyDataToObject(layer);
		}
		protected override void CopyDataFromObject(Layer layer)
		{
			// Only XRefName is captured here; every other field is left to the base class.
			var layerEx = layer as LayerEx;

			XRefName = layerEx.XRefName;

			base.CopyDataFromObject(layer);
		}
	}
}
