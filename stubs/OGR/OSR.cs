// Stand-in for GDAL's C# binding OSGeo.OSR (not served): SpatialReference with the members that the
// program calls, handing on to libgdal's OSR C API (Native.cs).
using System;

namespace OSGeo.OSR
{
    public class SpatialReference : IDisposable
    {
        internal IntPtr Handle;
        private readonly bool owned;
        internal SpatialReference(IntPtr h, bool owned) { Handle = h; this.owned = owned; }

        /// <summary>A spatial reference from WKT ("" gives an empty one to import into).</summary>
        public SpatialReference(string wkt) : this(Native.OSRNewSpatialReference(Native.Utf8(wkt ?? "")), true)
        {
            if (Handle == IntPtr.Zero) throw new ApplicationException(Native.LastError() ?? "Invalid spatial reference: " + wkt);
        }

        public int ImportFromProj4(string proj4) => Native.OSRImportFromProj4(Handle, Native.Utf8(proj4));
        public int ImportFromEPSG(int arg) => Native.OSRImportFromEPSG(Handle, arg);

        public int ExportToWkt(out string argout)
        {
            int r = Native.OSRExportToWkt(Handle, out IntPtr p);
            argout = Native.TakeStr(p);
            return r;
        }

        public int ExportToProj4(out string argout)
        {
            int r = Native.OSRExportToProj4(Handle, out IntPtr p);
            argout = Native.TakeStr(p);
            return r;
        }

        public void Dispose()
        {
            if (owned && Handle != IntPtr.Zero) Native.OSRDestroySpatialReference(Handle);
            Handle = IntPtr.Zero;
        }
    }
}
