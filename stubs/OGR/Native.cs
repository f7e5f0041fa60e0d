// Stand-in for GDAL's C# bindings (OSGeo.OGR, OSGeo.OSR): the GDAL C API entry points that the
// stand-in classes call, from Debian's libgdal (mapped by OGR.dll.config).
using System;
using System.Runtime.InteropServices;
using System.Text;

namespace OSGeo
{
    [StructLayout(LayoutKind.Sequential)]
    internal struct OGREnvelope { public double MinX, MaxX, MinY, MaxY; }

    internal static class Native
    {
        const string GDAL = "gdal";

        [DllImport(GDAL)] internal static extern void OGRRegisterAll();
        [DllImport(GDAL)] internal static extern IntPtr OGRGetDriverByName(byte[] name);
        [DllImport(GDAL)] internal static extern int OGRGetDriverCount();
        [DllImport(GDAL)] internal static extern IntPtr OGRGetDriver(int i);
        [DllImport(GDAL)] internal static extern IntPtr OGROpen(byte[] name, int update, IntPtr driverOut);
        [DllImport(GDAL)] internal static extern IntPtr OGR_Dr_GetName(IntPtr driver);
        [DllImport(GDAL)] internal static extern IntPtr OGR_Dr_CreateDataSource(IntPtr driver, byte[] name, IntPtr[] options);
        [DllImport(GDAL)] internal static extern IntPtr OGR_Dr_Open(IntPtr driver, byte[] name, int update);

        [DllImport(GDAL)] internal static extern int OGR_DS_GetLayerCount(IntPtr ds);
        [DllImport(GDAL)] internal static extern IntPtr OGR_DS_GetLayer(IntPtr ds, int i);
        [DllImport(GDAL)] internal static extern IntPtr OGR_DS_GetLayerByName(IntPtr ds, byte[] name);
        [DllImport(GDAL)] internal static extern int OGR_DS_DeleteLayer(IntPtr ds, int i);
        [DllImport(GDAL)] internal static extern IntPtr OGR_DS_CreateLayer(IntPtr ds, byte[] name, IntPtr srs, int geomType, IntPtr[] options);
        [DllImport(GDAL)] internal static extern IntPtr OGR_DS_GetName(IntPtr ds);
        [DllImport(GDAL)] internal static extern void OGR_DS_Destroy(IntPtr ds);

        [DllImport(GDAL)] internal static extern IntPtr OGR_L_GetLayerDefn(IntPtr layer);
        [DllImport(GDAL)] internal static extern IntPtr OGR_L_GetName(IntPtr layer);
        [DllImport(GDAL)] internal static extern int OGR_L_GetGeomType(IntPtr layer);
        [DllImport(GDAL)] internal static extern int OGR_L_CreateField(IntPtr layer, IntPtr field, int approxOK);
        [DllImport(GDAL)] internal static extern int OGR_L_CreateFeature(IntPtr layer, IntPtr feature);
        [DllImport(GDAL)] internal static extern void OGR_L_ResetReading(IntPtr layer);
        [DllImport(GDAL)] internal static extern IntPtr OGR_L_GetNextFeature(IntPtr layer);
        [DllImport(GDAL)] internal static extern IntPtr OGR_L_GetFeature(IntPtr layer, long fid);
        [DllImport(GDAL)] internal static extern long OGR_L_GetFeatureCount(IntPtr layer, int force);
        [DllImport(GDAL)] internal static extern int OGR_L_GetExtent(IntPtr layer, ref OGREnvelope env, int force);
        [DllImport(GDAL)] internal static extern IntPtr OGR_L_GetSpatialRef(IntPtr layer);
        [DllImport(GDAL)] internal static extern void OGR_L_SetSpatialFilterRect(IntPtr layer, double minx, double miny, double maxx, double maxy);
        [DllImport(GDAL)] internal static extern void OGR_L_SetSpatialFilter(IntPtr layer, IntPtr geom);
        [DllImport(GDAL)] internal static extern int OGR_L_SyncToDisk(IntPtr layer);

        [DllImport(GDAL)] internal static extern IntPtr OGR_FD_GetName(IntPtr defn);
        [DllImport(GDAL)] internal static extern int OGR_FD_GetFieldCount(IntPtr defn);
        [DllImport(GDAL)] internal static extern IntPtr OGR_FD_GetFieldDefn(IntPtr defn, int i);
        [DllImport(GDAL)] internal static extern int OGR_FD_GetFieldIndex(IntPtr defn, byte[] name);
        [DllImport(GDAL)] internal static extern int OGR_FD_GetGeomType(IntPtr defn);

        [DllImport(GDAL)] internal static extern IntPtr OGR_Fld_Create(byte[] name, int type);
        [DllImport(GDAL)] internal static extern void OGR_Fld_Destroy(IntPtr field);
        [DllImport(GDAL)] internal static extern void OGR_Fld_SetWidth(IntPtr field, int width);
        [DllImport(GDAL)] internal static extern int OGR_Fld_GetWidth(IntPtr field);
        [DllImport(GDAL)] internal static extern void OGR_Fld_SetPrecision(IntPtr field, int precision);
        [DllImport(GDAL)] internal static extern IntPtr OGR_Fld_GetNameRef(IntPtr field);
        [DllImport(GDAL)] internal static extern int OGR_Fld_GetType(IntPtr field);

        [DllImport(GDAL)] internal static extern IntPtr OGR_F_Create(IntPtr defn);
        [DllImport(GDAL)] internal static extern void OGR_F_Destroy(IntPtr feature);
        [DllImport(GDAL)] internal static extern IntPtr OGR_F_GetDefnRef(IntPtr feature);
        [DllImport(GDAL)] internal static extern int OGR_F_GetFieldCount(IntPtr feature);
        [DllImport(GDAL)] internal static extern int OGR_F_GetFieldIndex(IntPtr feature, byte[] name);
        [DllImport(GDAL)] internal static extern IntPtr OGR_F_GetFieldDefnRef(IntPtr feature, int i);
        [DllImport(GDAL)] internal static extern long OGR_F_GetFID(IntPtr feature);
        [DllImport(GDAL)] internal static extern int OGR_F_IsFieldSetAndNotNull(IntPtr feature, int i);
        [DllImport(GDAL)] internal static extern IntPtr OGR_F_GetFieldAsString(IntPtr feature, int i);
        [DllImport(GDAL)] internal static extern int OGR_F_GetFieldAsInteger(IntPtr feature, int i);
        [DllImport(GDAL)] internal static extern double OGR_F_GetFieldAsDouble(IntPtr feature, int i);
        [DllImport(GDAL)] internal static extern void OGR_F_SetFieldInteger(IntPtr feature, int i, int value);
        [DllImport(GDAL)] internal static extern void OGR_F_SetFieldDouble(IntPtr feature, int i, double value);
        [DllImport(GDAL)] internal static extern void OGR_F_SetFieldString(IntPtr feature, int i, byte[] value);
        [DllImport(GDAL)] internal static extern void OGR_F_SetFieldDateTimeEx(IntPtr feature, int i, int y, int m, int d, int h, int mi, float s, int tz);
        [DllImport(GDAL)] internal static extern int OGR_F_SetGeometry(IntPtr feature, IntPtr geom);
        [DllImport(GDAL)] internal static extern IntPtr OGR_F_GetGeometryRef(IntPtr feature);
        [DllImport(GDAL)] internal static extern void OGR_F_SetStyleString(IntPtr feature, byte[] style);
        [DllImport(GDAL)] internal static extern IntPtr OGR_F_GetStyleString(IntPtr feature);

        [DllImport(GDAL)] internal static extern int OGR_G_CreateFromWkt(ref IntPtr wkt, IntPtr srs, out IntPtr geom);
        [DllImport(GDAL)] internal static extern int OGR_G_ExportToWkt(IntPtr geom, out IntPtr wkt);
        [DllImport(GDAL)] internal static extern int OGR_G_GetGeometryType(IntPtr geom);
        [DllImport(GDAL)] internal static extern void OGR_G_DestroyGeometry(IntPtr geom);
        [DllImport(GDAL)] internal static extern IntPtr OGR_G_Clone(IntPtr geom);

        [DllImport(GDAL)] internal static extern IntPtr OSRNewSpatialReference(byte[] wkt);
        [DllImport(GDAL)] internal static extern void OSRDestroySpatialReference(IntPtr srs);
        [DllImport(GDAL)] internal static extern int OSRImportFromProj4(IntPtr srs, byte[] proj4);
        [DllImport(GDAL)] internal static extern int OSRImportFromEPSG(IntPtr srs, int epsg);
        [DllImport(GDAL)] internal static extern int OSRImportFromWkt(IntPtr srs, ref IntPtr wkt);
        [DllImport(GDAL)] internal static extern int OSRExportToWkt(IntPtr srs, out IntPtr wkt);
        [DllImport(GDAL)] internal static extern int OSRExportToProj4(IntPtr srs, out IntPtr proj4);
        [DllImport(GDAL)] internal static extern IntPtr OSRClone(IntPtr srs);

        [DllImport(GDAL)] internal static extern void VSIFree(IntPtr p);
        [DllImport(GDAL)] internal static extern IntPtr CPLGetLastErrorMsg();

        /// <summary>A .NET string as a NUL-ended UTF-8 byte array (GDAL's strings are UTF-8).</summary>
        internal static byte[] Utf8(string s) => s == null ? null : Encoding.UTF8.GetBytes(s + "\0");

        internal static string Str(IntPtr p)
        {
            if (p == IntPtr.Zero) return null;
            int n = 0;
            while (Marshal.ReadByte(p, n) != 0) n++;
            var b = new byte[n];
            Marshal.Copy(p, b, 0, n);
            return Encoding.UTF8.GetString(b);
        }

        /// <summary>A string that GDAL allocated, read and freed.</summary>
        internal static string TakeStr(IntPtr p)
        {
            var s = Str(p);
            if (p != IntPtr.Zero) VSIFree(p);
            return s;
        }

        /// <summary>A NULL-ended char** list; the caller frees each entry with FreeList.</summary>
        internal static IntPtr[] List(string[] items)
        {
            if (items == null || items.Length == 0) return null;
            var a = new IntPtr[items.Length + 1];
            for (int i = 0; i < items.Length; i++)
            {
                var b = Utf8(items[i]);
                a[i] = Marshal.AllocHGlobal(b.Length);
                Marshal.Copy(b, 0, a[i], b.Length);
            }
            return a;
        }

        internal static void FreeList(IntPtr[] a)
        {
            if (a == null) return;
            foreach (var p in a) if (p != IntPtr.Zero) Marshal.FreeHGlobal(p);
        }

        internal static string LastError() => Str(CPLGetLastErrorMsg());
    }
}
