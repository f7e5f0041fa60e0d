// Stand-in for SharpMap.Data.Providers (SharpMap is not served): the provider interface and the
// providers the program uses: GeometryFeatureProvider (features in memory) and Ogr (vector files
// read through the OGR stand-in on libgdal).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;
using NetTopologySuite.Geometries;
using NetTopologySuite.IO;
using SharpMap.Data;

namespace SharpMap.Data.Providers
{
    public interface IProvider : IDisposable
    {
        string ConnectionID { get; }
        bool IsOpen { get; }
        int SRID { get; set; }
        Collection<Geometry> GetGeometriesInView(Envelope bbox);
        Collection<uint> GetObjectIDsInView(Envelope bbox);
        Geometry GetGeometryByID(uint oid);
        void ExecuteIntersectionQuery(Geometry geom, FeatureDataSet ds);
        void ExecuteIntersectionQuery(Envelope box, FeatureDataSet ds);
        int GetFeatureCount();
        FeatureDataRow GetFeature(uint rowId);
        Envelope GetExtents();
        void Open();
        void Close();
    }

    /// <summary>A provider over a feature table held in memory: row index = object id.</summary>
    public abstract class FeatureTableProvider : IProvider
    {
        protected abstract FeatureDataTable Table { get; }

        public virtual string ConnectionID => "";
        public bool IsOpen { get; protected set; }
        public int SRID { get; set; }

        private IEnumerable<FeatureDataRow> Rows => Table.Rows.Cast<FeatureDataRow>().Where(r => r.RowState != DataRowState.Deleted && r.Geometry != null);

        public Collection<Geometry> GetGeometriesInView(Envelope bbox) =>
            new Collection<Geometry>(Rows.Where(r => bbox.Intersects(r.Geometry.EnvelopeInternal)).Select(r => r.Geometry).ToList());

        public Collection<uint> GetObjectIDsInView(Envelope bbox)
        {
            var ids = new Collection<uint>();
            for (int i = 0; i < Table.Rows.Count; i++)
            {
                var r = (FeatureDataRow)Table.Rows[i];
                if (r.RowState != DataRowState.Deleted && r.Geometry != null && bbox.Intersects(r.Geometry.EnvelopeInternal)) ids.Add((uint)i);
            }
            return ids;
        }

        public Geometry GetGeometryByID(uint oid) => ((FeatureDataRow)Table.Rows[(int)oid]).Geometry;
        public int GetFeatureCount() => Table.Rows.Count;
        public FeatureDataRow GetFeature(uint rowId) => (FeatureDataRow)Table.Rows[(int)rowId];

        public void ExecuteIntersectionQuery(Envelope box, FeatureDataSet ds) =>
            Query(ds, r => box.Intersects(r.Geometry.EnvelopeInternal));

        public void ExecuteIntersectionQuery(Geometry geom, FeatureDataSet ds) =>
            Query(ds, r => geom.EnvelopeInternal.Intersects(r.Geometry.EnvelopeInternal) && geom.Intersects(r.Geometry));

        private void Query(FeatureDataSet ds, Func<FeatureDataRow, bool> hit)
        {
            var result = new FeatureDataTable(Table);
            foreach (var r in Rows.Where(hit))
            {
                var n = result.NewRow();
                n.ItemArray = r.ItemArray;
                n.Geometry = r.Geometry;
                result.AddRow(n);
            }
            ds.Tables.Add(result);
        }

        public Envelope GetExtents()
        {
            var e = new Envelope();
            foreach (var r in Rows) e.ExpandToInclude(r.Geometry.EnvelopeInternal);
            return e;
        }

        public virtual void Open() => IsOpen = true;
        public virtual void Close() => IsOpen = false;
        public virtual void Dispose() => Close();
    }

    /// <summary>Features held in memory: a feature table (kept live), or bare geometries.</summary>
    public class GeometryFeatureProvider : FeatureTableProvider
    {
        private readonly FeatureDataTable features;
        protected override FeatureDataTable Table => features;
        public FeatureDataTable Features => features;

        public GeometryFeatureProvider(FeatureDataTable features) { this.features = features; }

        public GeometryFeatureProvider(IEnumerable<Geometry> geometries)
        {
            features = new FeatureDataTable();
            foreach (var g in geometries)
            {
                var r = features.NewRow();
                r.Geometry = g;
                features.AddRow(r);
            }
        }

        public GeometryFeatureProvider(Geometry geometry) : this(new[] { geometry }) { }
    }

    /// <summary>
    /// A layer of a vector file (shapefile, MapInfo, GeoPackage …) read through OGR; the features and
    /// their attributes are read once, when the provider is made (a file OGR cannot open throws).
    /// </summary>
    public class Ogr : FeatureTableProvider
    {
        private readonly string filename;
        private readonly string layerName;
        private readonly int layerIndex;
        private FeatureDataTable table;

        public Ogr(string filename) : this(filename, 0) { }
        public Ogr(string filename, int layerNum) { this.filename = filename; layerIndex = layerNum; table = Read(); }
        public Ogr(string filename, string layerName) { this.filename = filename; this.layerName = layerName; table = Read(); }

        public override string ConnectionID => filename;
        public string Filename => filename;
        public string LayerName { get; private set; }
        public int NumberOfLayers { get; private set; }

        protected override FeatureDataTable Table => table;

        private FeatureDataTable Read()
        {
            OSGeo.OGR.Ogr.RegisterAll();
            var ds = OSGeo.OGR.Ogr.Open(filename, 0);
            if (ds == null) throw new ApplicationException("OGR cannot open '" + filename + "': " + OSGeo.OGR.Ogr.LastErrorMessage());
            try
            {
                NumberOfLayers = ds.GetLayerCount();
                var layer = layerName != null ? ds.GetLayerByName(layerName) : ds.GetLayerByIndex(layerIndex);
                if (layer == null) throw new ApplicationException("No layer '" + (layerName ?? layerIndex.ToString()) + "' in '" + filename + "'");
                LayerName = layer.GetName();
                var defn = layer.GetLayerDefn();
                var t = new FeatureDataTable(LayerName);
                int n = defn.GetFieldCount();
                var types = new OSGeo.OGR.FieldType[n];
                for (int i = 0; i < n; i++)
                {
                    var f = defn.GetFieldDefn(i);
                    types[i] = f.GetFieldType();
                    t.Columns.Add(f.GetName(), types[i] == OSGeo.OGR.FieldType.OFTInteger ? typeof(int)
                        : types[i] == OSGeo.OGR.FieldType.OFTInteger64 ? typeof(long)
                        : types[i] == OSGeo.OGR.FieldType.OFTReal ? typeof(double) : typeof(string));
                }
                var reader = new WKTReader();
                layer.ResetReading();
                for (var feature = layer.GetNextFeature(); feature != null; feature = layer.GetNextFeature())
                {
                    using (feature)
                    {
                        var row = t.NewRow();
                        for (int i = 0; i < n; i++)
                        {
                            if (!feature.IsFieldSetAndNotNull(i)) continue;
                            switch (types[i])
                            {
                                case OSGeo.OGR.FieldType.OFTInteger: row[i] = feature.GetFieldAsInteger(i); break;
                                case OSGeo.OGR.FieldType.OFTInteger64: row[i] = long.Parse(feature.GetFieldAsString(i)); break;
                                case OSGeo.OGR.FieldType.OFTReal: row[i] = feature.GetFieldAsDouble(i); break;
                                default: row[i] = feature.GetFieldAsString(i); break;
                            }
                        }
                        var g = feature.GetGeometryRef();
                        if (g != null && g.ExportToWkt(out string wkt) == 0) row.Geometry = reader.Read(wkt);
                        t.AddRow(row);
                    }
                }
                t.AcceptChanges();
                return t;
            }
            finally { ds.Dispose(); }
        }
    }
}

namespace SharpMap.Data.Providers
{
    /// <summary>An ESRI shapefile, read through OGR like any vector file.</summary>
    public class ShapeFile : Ogr
    {
        public ShapeFile(string filename) : base(filename) { }
        /// <summary>
        /// The fileBasedIndex argument is ignored in this stub. SharpMap's ShapeFile uses it to
        /// keep its spatial index in a file beside the shapefile.
        /// </summary>
        public ShapeFile(string filename, bool fileBasedIndex) : base(filename) { }
    }
}
