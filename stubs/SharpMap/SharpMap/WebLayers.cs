// Stand-in for SharpMap's web and raster layers (WmsLayer, TileAsyncLayer, GdalRasterLayer) and for
// BruTile's tile sources (SharpMap and BruTile are not served). A WMS layer reads the server's
// capabilities and draws the GetMap image of the view; tile sources and rasters only keep what they
// were given and draw nothing (no tile server or raster reader here).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Xml.Linq;
using BruTile;

namespace SharpMap.Layers
{
    public class WmsLayer : Layer
    {
        private readonly string url;
        private readonly List<string> layers = new List<string>();
        private string onlineResource;

        /// <summary>Reads the server's capabilities; throws when they cannot be had.</summary>
        public WmsLayer(string layername, string url) : base(layername)
        {
            this.url = url;
            onlineResource = url;
            var caps = XDocument.Parse(Get(Append(url, "SERVICE=WMS&REQUEST=GetCapabilities"), out _));
            var root = caps.Descendants().FirstOrDefault(e => e.Name.LocalName == "Layer");
            if (root != null) RootLayer = new Client.WmsServerLayer(root);
        }

        public Client.WmsServerLayer RootLayer { get; }
        public bool ContinueOnError { get; set; }
        public int TimeOut { get; set; } = 10000;
        public float Opacity { get; set; } = 1f;
        public bool Transparent { get; set; }
        public string ImageFormat { get; private set; } = "image/png";

        public void AddLayer(string name) => layers.Add(name);
        public void SetImageFormat(string mimeType) => ImageFormat = mimeType;
        public void ForceOnlineResourceUrl(string onlineResourceUrl) => onlineResource = onlineResourceUrl;

        public override GeoAPI.Geometries.Envelope Envelope => new GeoAPI.Geometries.Envelope();

        public override void Render(Graphics g, Map map)
        {
            var e = ViewInLayer(map);
            string q = string.Format(CultureInfo.InvariantCulture,
                "SERVICE=WMS&VERSION=1.1.1&REQUEST=GetMap&LAYERS={0}&STYLES=&SRS=EPSG:{1}&BBOX={2},{3},{4},{5}&WIDTH={6}&HEIGHT={7}&FORMAT={8}&TRANSPARENT={9}",
                string.Join(",", layers), SRID, e.MinX, e.MinY, e.MaxX, e.MaxY, map.Size.Width, map.Size.Height, ImageFormat, Transparent ? "TRUE" : "FALSE");
            try
            {
                using (var s = new MemoryStream(GetBytes(Append(onlineResource, q))))
                using (var img = Image.FromStream(s))
                using (var attr = new System.Drawing.Imaging.ImageAttributes())
                {
                    attr.SetColorMatrix(new System.Drawing.Imaging.ColorMatrix { Matrix33 = Opacity });
                    g.DrawImage(img, new Rectangle(0, 0, map.Size.Width, map.Size.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attr);
                }
            }
            catch when (ContinueOnError) { }
        }

        private static string Append(string url, string query) => url + (url.Contains("?") ? (url.EndsWith("?") || url.EndsWith("&") ? "" : "&") : "?") + query;

        private string Get(string u, out string type)
        {
            using (var c = new WebClient())
            {
                var s = c.DownloadString(u);
                type = c.ResponseHeaders?["Content-Type"];
                return s;
            }
        }

        private byte[] GetBytes(string u)
        {
            var req = WebRequest.Create(u);
            req.Timeout = TimeOut;
            using (var resp = req.GetResponse())
            using (var s = resp.GetResponseStream())
            using (var m = new MemoryStream())
            {
                s.CopyTo(m);
                return m.ToArray();
            }
        }
    }

    /// <summary>A layer of map tiles from a tile source (OpenStreetMap, Bing …); no tile server here, so it draws nothing.</summary>
    public class TileAsyncLayer : ImageSourceLayer
    {
        public TileAsyncLayer(ITileSource tileSource, string layerName) : base(layerName) { TileSource = tileSource; }
        public ITileSource TileSource { get; }
    }

    public class TileLayer : TileAsyncLayer
    {
        public TileLayer(ITileSource tileSource, string layerName) : base(tileSource, layerName) { }
    }

    /// <summary>A raster file layer (GeoTIFF …); no raster reader here, so it draws nothing.</summary>
    public class GdalRasterLayer : ImageSourceLayer
    {
        public GdalRasterLayer(string layerName, string imageFilename) : base(layerName) { Filename = imageFilename; }
        public string Filename { get; }
    }
}


namespace SharpMap.Layers.Client
{
    /// <summary>A layer as a WMS server's capabilities describe it.</summary>
    public class WmsServerLayer
    {
        internal WmsServerLayer(XElement e)
        {
            string Child(string n) => e.Elements().FirstOrDefault(x => x.Name.LocalName == n)?.Value ?? "";
            Name = Child("Name"); Title = Child("Title"); Abstract = Child("Abstract");
            ChildLayers = e.Elements().Where(x => x.Name.LocalName == "Layer").Select(x => new WmsServerLayer(x)).ToArray();
        }
        public string Name { get; set; }
        public string Title { get; set; }
        public string Abstract { get; set; }
        public WmsServerLayer[] ChildLayers { get; set; }
    }
}

namespace BruTile
{
    /// <summary>Stand-in for BruTile's tile source: a name and where its tiles would come from.</summary>
    public interface ITileSource
    {
        string Name { get; }
    }
}

namespace BruTile.Predefined
{
    public enum KnownTileSource { OpenStreetMap, OpenCycleMap, BingAerial, BingHybrid, BingRoads, StamenToner, EsriWorldTopo }

    public static class KnownTileSources
    {
        public static ITileSource Create(KnownTileSource source = KnownTileSource.OpenStreetMap, string apiKey = null) => new NamedTileSource(source.ToString());

        private sealed class NamedTileSource : ITileSource
        {
            public NamedTileSource(string name) { Name = name; }
            public string Name { get; }
        }
    }
}

namespace BruTile.Wmsc
{
    /// <summary>A WMS-C tile set from a server's capabilities.</summary>
    public class WmscTileSource : ITileSource
    {
        public WmscTileSource(string name) { Name = name; }
        public string Name { get; }

        /// <summary>One tile source for each TileSet in the capabilities.</summary>
        public static IEnumerable<ITileSource> CreateFromWmscCapabilties(XDocument document) =>
            document.Descendants().Where(e => e.Name.LocalName == "TileSet")
                .Select(e => (ITileSource)new WmscTileSource(e.Elements().FirstOrDefault(x => x.Name.LocalName == "Layers")?.Value ?? "")).ToList();
    }
}
