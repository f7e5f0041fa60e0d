// Stand-in for GDAL's C# binding OSGeo.OGR (not served): Ogr, Driver, DataSource, Layer, FeatureDefn,
// FieldDefn, Feature, Geometry and Envelope with the members that the program and the SharpMap
// stand-in call, each handing on to libgdal's OGR C API (Native.cs).
using System;
using System.Runtime.InteropServices;
using OSGeo.OSR;

namespace OSGeo.OGR
{
    /// <summary>
    /// Only the classic 2D and 2.5D geometry types have names here, while GDAL's own
    /// wkbGeometryType also names curve, surface and measured types (wkbCircularString = 8, for
    /// instance); the casts in GetGeomType and GetGeometryType still let such codes through, but
    /// only as unnamed values.
    /// </summary>
    public enum wkbGeometryType
    {
        wkbUnknown = 0, wkbPoint = 1, wkbLineString = 2, wkbPolygon = 3, wkbMultiPoint = 4,
        wkbMultiLineString = 5, wkbMultiPolygon = 6, wkbGeometryCollection = 7, wkbNone = 100,
        wkbLinearRing = 101,
        wkbPoint25D = -2147483647, wkbLineString25D = -2147483646, wkbPolygon25D = -2147483645,
        wkbMultiPoint25D = -2147483644, wkbMultiLineString25D = -2147483643, wkbMultiPolygon25D = -2147483642,
        wkbGeometryCollection25D = -2147483641
    }

    public enum FieldType
    {
        OFTInteger = 0, OFTIntegerList = 1, OFTReal = 2, OFTRealList = 3, OFTString = 4, OFTStringList = 5,
        OFTWideString = 6, OFTWideStringList = 7, OFTBinary = 8, OFTDate = 9, OFTTime = 10, OFTDateTime = 11,
        OFTInteger64 = 12, OFTInteger64List = 13
    }

    public static class Ogr
    {
        public static void RegisterAll() => Native.OGRRegisterAll();

        public static Driver GetDriverByName(string name)
        {
            var h = Native.OGRGetDriverByName(Native.Utf8(name));
            return h == IntPtr.Zero ? null : new Driver(h);
        }

        public static int GetDriverCount() => Native.OGRGetDriverCount();

        /// <summary>GDAL's last error message (CPLGetLastErrorMsg).</summary>
        public static string LastErrorMessage() => Native.LastError();

        public static Driver GetDriver(int i)
        {
            var h = Native.OGRGetDriver(i);
            return h == IntPtr.Zero ? null : new Driver(h);
        }

        /// <summary>Opens a vector file; Nothing when no driver can read it.</summary>
        public static DataSource Open(string filename, int update)
        {
            var h = Native.OGROpen(Native.Utf8(filename), update, IntPtr.Zero);
            return h == IntPtr.Zero ? null : new DataSource(h);
        }
    }

    public class Driver
    {
        internal readonly IntPtr Handle;
        internal Driver(IntPtr h) { Handle = h; }

        public string name => Native.Str(Native.OGR_Dr_GetName(Handle));
        public string GetName() => name;

        public DataSource CreateDataSource(string utf8_path, string[] options)
        {
            var list = Native.List(options);
            try
            {
                var h = Native.OGR_Dr_CreateDataSource(Handle, Native.Utf8(utf8_path), list);
                if (h == IntPtr.Zero) throw new ApplicationException(Native.LastError() ?? "CreateDataSource failed");
                return new DataSource(h);
            }
            finally { Native.FreeList(list); }
        }

        public DataSource Open(string utf8_path, int update)
        {
            var h = Native.OGR_Dr_Open(Handle, Native.Utf8(utf8_path), update);
            return h == IntPtr.Zero ? null : new DataSource(h);
        }
    }

    public class DataSource : IDisposable
    {
        internal IntPtr Handle;
        internal DataSource(IntPtr h) { Handle = h; }

        public string name => Native.Str(Native.OGR_DS_GetName(Handle));
        public int GetLayerCount() => Native.OGR_DS_GetLayerCount(Handle);

        public Layer GetLayerByIndex(int index)
        {
            var h = Native.OGR_DS_GetLayer(Handle, index);
            return h == IntPtr.Zero ? null : new Layer(h, this);
        }

        public Layer GetLayerByName(string layer_name)
        {
            var h = Native.OGR_DS_GetLayerByName(Handle, Native.Utf8(layer_name));
            return h == IntPtr.Zero ? null : new Layer(h, this);
        }

        public int DeleteLayer(int index) => Native.OGR_DS_DeleteLayer(Handle, index);

        public Layer CreateLayer(string name, SpatialReference srs, wkbGeometryType geom_type, string[] options)
        {
            var list = Native.List(options);
            try
            {
                var h = Native.OGR_DS_CreateLayer(Handle, Native.Utf8(name), srs == null ? IntPtr.Zero : srs.Handle, (int)geom_type, list);
                if (h == IntPtr.Zero) throw new ApplicationException(Native.LastError() ?? "CreateLayer failed");
                return new Layer(h, this);
            }
            finally { Native.FreeList(list); }
        }

        /// <summary>Closes the data source; what was written is flushed to the file.</summary>
        public void Dispose()
        {
            if (Handle != IntPtr.Zero) Native.OGR_DS_Destroy(Handle);
            Handle = IntPtr.Zero;
        }
    }

    public class Layer
    {
        internal readonly IntPtr Handle;
        private readonly DataSource owner; // the layer lives as long as its data source
        internal Layer(IntPtr h, DataSource owner) { Handle = h; this.owner = owner; }

        public FeatureDefn GetLayerDefn() => new FeatureDefn(Native.OGR_L_GetLayerDefn(Handle), false);
        public string GetName() => Native.Str(Native.OGR_L_GetName(Handle));
        public wkbGeometryType GetGeomType() => (wkbGeometryType)Native.OGR_L_GetGeomType(Handle);
        public int CreateField(FieldDefn field_def, int approx_ok) => Native.OGR_L_CreateField(Handle, field_def.Handle, approx_ok);
        public int CreateFeature(Feature feature) => Native.OGR_L_CreateFeature(Handle, feature.Handle);
        public void ResetReading() => Native.OGR_L_ResetReading(Handle);

        public Feature GetNextFeature()
        {
            var h = Native.OGR_L_GetNextFeature(Handle);
            return h == IntPtr.Zero ? null : new Feature(h);
        }

        public Feature GetFeature(long fid)
        {
            var h = Native.OGR_L_GetFeature(Handle, fid);
            return h == IntPtr.Zero ? null : new Feature(h);
        }

        public long GetFeatureCount(int force) => Native.OGR_L_GetFeatureCount(Handle, force);

        public int GetExtent(Envelope extent, int force)
        {
            var e = new OGREnvelope();
            int r = Native.OGR_L_GetExtent(Handle, ref e, force);
            extent.MinX = e.MinX; extent.MaxX = e.MaxX; extent.MinY = e.MinY; extent.MaxY = e.MaxY;
            return r;
        }

        public SpatialReference GetSpatialRef()
        {
            var h = Native.OGR_L_GetSpatialRef(Handle);
            return h == IntPtr.Zero ? null : new SpatialReference(Native.OSRClone(h), true);
        }

        public void SetSpatialFilterRect(double minx, double miny, double maxx, double maxy) => Native.OGR_L_SetSpatialFilterRect(Handle, minx, miny, maxx, maxy);
        public void SetSpatialFilter(Geometry filter) => Native.OGR_L_SetSpatialFilter(Handle, filter == null ? IntPtr.Zero : filter.Handle);
        public int SyncToDisk() => Native.OGR_L_SyncToDisk(Handle);
    }

    public class FeatureDefn
    {
        internal readonly IntPtr Handle;
        internal FeatureDefn(IntPtr h, bool owned) { Handle = h; }

        public string GetName() => Native.Str(Native.OGR_FD_GetName(Handle));
        public int GetFieldCount() => Native.OGR_FD_GetFieldCount(Handle);
        public FieldDefn GetFieldDefn(int i) => new FieldDefn(Native.OGR_FD_GetFieldDefn(Handle, i), false);
        public int GetFieldIndex(string field_name) => Native.OGR_FD_GetFieldIndex(Handle, Native.Utf8(field_name));
        public wkbGeometryType GetGeomType() => (wkbGeometryType)Native.OGR_FD_GetGeomType(Handle);
    }

    public class FieldDefn : IDisposable
    {
        internal IntPtr Handle;
        private readonly bool owned;
        internal FieldDefn(IntPtr h, bool owned) { Handle = h; this.owned = owned; }

        public FieldDefn(string name, FieldType field_type) : this(Native.OGR_Fld_Create(Native.Utf8(name), (int)field_type), true) { }

        public void SetWidth(int width) => Native.OGR_Fld_SetWidth(Handle, width);
        public int GetWidth() => Native.OGR_Fld_GetWidth(Handle);
        public void SetPrecision(int precision) => Native.OGR_Fld_SetPrecision(Handle, precision);
        public string GetName() => Native.Str(Native.OGR_Fld_GetNameRef(Handle));
        public string GetNameRef() => GetName();
        public FieldType GetFieldType() => (FieldType)Native.OGR_Fld_GetType(Handle);

        public void Dispose()
        {
            if (owned && Handle != IntPtr.Zero) Native.OGR_Fld_Destroy(Handle);
            Handle = IntPtr.Zero;
        }
    }

    public class Feature : IDisposable
    {
        internal IntPtr Handle;
        internal Feature(IntPtr h) { Handle = h; }

        public Feature(FeatureDefn feature_defn) : this(Native.OGR_F_Create(feature_defn.Handle)) { }

        private int Index(string name)
        {
            int i = Native.OGR_F_GetFieldIndex(Handle, Native.Utf8(name));
            if (i < 0) throw new ArgumentException("Invalid field name: '" + name + "'");
            return i;
        }

        public int GetFieldCount() => Native.OGR_F_GetFieldCount(Handle);
        public int GetFieldIndex(string field_name) => Native.OGR_F_GetFieldIndex(Handle, Native.Utf8(field_name));
        public FieldDefn GetFieldDefnRef(int id) => new FieldDefn(Native.OGR_F_GetFieldDefnRef(Handle, id), false);
        public long GetFID() => Native.OGR_F_GetFID(Handle);
        public bool IsFieldSetAndNotNull(int id) => Native.OGR_F_IsFieldSetAndNotNull(Handle, id) != 0;
        /// <summary>
        /// In this stub IsFieldSet gives false for a field that is set to null, since it calls
        /// IsFieldSetAndNotNull. GDAL's IsFieldSet (OGR_F_IsFieldSet) gives true for such a field,
        /// and only IsFieldSetAndNotNull rules it out.
        /// </summary>
        public bool IsFieldSet(int id) => IsFieldSetAndNotNull(id);

        public string GetFieldAsString(int id) => Native.Str(Native.OGR_F_GetFieldAsString(Handle, id));
        public string GetFieldAsString(string name) => GetFieldAsString(Index(name));
        public int GetFieldAsInteger(int id) => Native.OGR_F_GetFieldAsInteger(Handle, id);
        public int GetFieldAsInteger(string name) => GetFieldAsInteger(Index(name));
        public double GetFieldAsDouble(int id) => Native.OGR_F_GetFieldAsDouble(Handle, id);
        public double GetFieldAsDouble(string name) => GetFieldAsDouble(Index(name));

        public void SetField(string name, int value) => Native.OGR_F_SetFieldInteger(Handle, Index(name), value);
        public void SetField(string name, double value) => Native.OGR_F_SetFieldDouble(Handle, Index(name), value);
        public void SetField(string name, string value) => Native.OGR_F_SetFieldString(Handle, Index(name), Native.Utf8(value ?? ""));
        public void SetField(string name, int year, int month, int day, int hour, int minute, float second, int tzflag) =>
            Native.OGR_F_SetFieldDateTimeEx(Handle, Index(name), year, month, day, hour, minute, second, tzflag);
        public void SetField(int id, int value) => Native.OGR_F_SetFieldInteger(Handle, id, value);
        public void SetField(int id, double value) => Native.OGR_F_SetFieldDouble(Handle, id, value);
        public void SetField(int id, string value) => Native.OGR_F_SetFieldString(Handle, id, Native.Utf8(value ?? ""));

        /// <summary>Copies the geometry into the feature; 0 when it was taken.</summary>
        public int SetGeometry(Geometry geom) => Native.OGR_F_SetGeometry(Handle, geom == null ? IntPtr.Zero : geom.Handle);

        /// <summary>The feature's own geometry (it lives as long as the feature), or Nothing.</summary>
        public Geometry GetGeometryRef()
        {
            var h = Native.OGR_F_GetGeometryRef(Handle);
            return h == IntPtr.Zero ? null : new Geometry(h, false, this);
        }

        public void SetStyleString(string the_string) => Native.OGR_F_SetStyleString(Handle, Native.Utf8(the_string));
        public string GetStyleString() => Native.Str(Native.OGR_F_GetStyleString(Handle));

        public void Dispose()
        {
            if (Handle != IntPtr.Zero) Native.OGR_F_Destroy(Handle);
            Handle = IntPtr.Zero;
        }
    }

    public class Geometry : IDisposable
    {
        internal IntPtr Handle;
        private readonly bool owned;
        private readonly object owner;
        internal Geometry(IntPtr h, bool owned, object owner) { Handle = h; this.owned = owned; this.owner = owner; }

        /// <summary>A geometry from well-known text; throws when the text is no geometry.</summary>
        public static Geometry CreateFromWkt(string wkt)
        {
            var b = Native.Utf8(wkt);
            var mem = Marshal.AllocHGlobal(b.Length);
            try
            {
                Marshal.Copy(b, 0, mem, b.Length);
                var p = mem;
                int err = Native.OGR_G_CreateFromWkt(ref p, IntPtr.Zero, out IntPtr g);
                if (err != 0 || g == IntPtr.Zero) throw new ApplicationException("Invalid WKT (OGR error " + err + "): " + wkt);
                return new Geometry(g, true, null);
            }
            finally { Marshal.FreeHGlobal(mem); }
        }

        public int ExportToWkt(out string argout)
        {
            int r = Native.OGR_G_ExportToWkt(Handle, out IntPtr p);
            argout = Native.TakeStr(p);
            return r;
        }

        public wkbGeometryType GetGeometryType() => (wkbGeometryType)Native.OGR_G_GetGeometryType(Handle);
        public Geometry Clone() => new Geometry(Native.OGR_G_Clone(Handle), true, null);

        public void Dispose()
        {
            if (owned && Handle != IntPtr.Zero) Native.OGR_G_DestroyGeometry(Handle);
            Handle = IntPtr.Zero;
        }
    }

    public class Envelope
    {
        public double MinX { get; set; }
        public double MaxX { get; set; }
        public double MinY { get; set; }
        public double MaxY { get; set; }
    }
}
