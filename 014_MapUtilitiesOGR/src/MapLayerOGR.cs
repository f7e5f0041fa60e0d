/*
 * Points a SharpMap vector layer at an OGR data provider opened on the given file.
 */
using SharpMap.Layers;
using SharpMap.Data.Providers;

namespace MapUtilitiesOGR
{
	public class MapLayerOGR
	{
		public bool MapLayer(ref VectorLayer vLayer, string layername, string filename)
		{
			vLayer.DataSource = new SharpMap.Data.Providers.Ogr(filename);
			return true;
		}
	}
}
