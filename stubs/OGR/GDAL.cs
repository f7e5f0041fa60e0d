// Stand-in for GDAL's C# binding OSGeo.GDAL (not served): Gdal, Dataset, Driver and Band with the
// raster members that the program calls (016's mImportGeoTiff), each handing on to libgdal's
// raster C API (GDALOpen, GDALGetGeoTransform, GDALRasterIO ...).
using System;
using System.Runtime.InteropServices;

namespace OSGeo.GDAL
{
    public enum Access { GA_ReadOnly = 0, GA_Update = 1 }

    /// <summary>
    /// Only the type codes up to GDT_CFloat64 are named here, unlike the enum in OSGeo.GDAL, which
    /// also names GDT_TypeCount and any further codes its libgdal defines. A band of such a type
    /// still casts to a DataType value, just one without a name, so a switch over these members
    /// will not match it.
    /// </summary>
    public enum DataType
    {
        GDT_Unknown = 0, GDT_Byte = 1, GDT_UInt16 = 2, GDT_Int16 = 3, GDT_UInt32 = 4, GDT_Int32 = 5,
        GDT_Float32 = 6, GDT_Float64 = 7, GDT_CInt16 = 8, GDT_CInt32 = 9, GDT_CFloat32 = 10, GDT_CFloat64 = 11
    }

    /// <summary>
    /// Only the interpretations up to the alpha band are named here, unlike OSGeo.GDAL, which also
    /// names hue, saturation, lightness, CMYK and YCbCr bands. A band with one of those comes back
    /// as a ColorInterp value without a name.
    /// </summary>
    public enum ColorInterp
    {
        GCI_Undefined = 0, GCI_GrayIndex = 1, GCI_PaletteIndex = 2, GCI_RedBand = 3, GCI_GreenBand = 4,
        GCI_BlueBand = 5, GCI_AlphaBand = 6
    }

    public enum CPLErr { CE_None = 0, CE_Debug = 1, CE_Warning = 2, CE_Failure = 3, CE_Fatal = 4 }

    internal static class GdalNative
    {
        const string GDAL = "gdal";
        [DllImport(GDAL)] internal static extern void GDALAllRegister();
        [DllImport(GDAL)] internal static extern IntPtr GDALOpen(byte[] name, int access);
        [DllImport(GDAL)] internal static extern void GDALClose(IntPtr ds);
        [DllImport(GDAL)] internal static extern int GDALGetGeoTransform(IntPtr ds, double[] transform);
        [DllImport(GDAL)] internal static extern IntPtr GDALGetDatasetDriver(IntPtr ds);
        [DllImport(GDAL)] internal static extern IntPtr GDALGetDriverShortName(IntPtr driver);
        [DllImport(GDAL)] internal static extern int GDALGetRasterCount(IntPtr ds);
        [DllImport(GDAL)] internal static extern IntPtr GDALGetRasterBand(IntPtr ds, int i);
        [DllImport(GDAL)] internal static extern int GDALGetRasterDataType(IntPtr band);
        [DllImport(GDAL)] internal static extern int GDALGetRasterBandXSize(IntPtr band);
        [DllImport(GDAL)] internal static extern int GDALGetRasterBandYSize(IntPtr band);
        [DllImport(GDAL)] internal static extern int GDALGetRasterColorInterpretation(IntPtr band);
        [DllImport(GDAL)] internal static extern int GDALGetOverviewCount(IntPtr band);
        [DllImport(GDAL)] internal static extern IntPtr GDALGetOverview(IntPtr band, int i);
        [DllImport(GDAL)] internal static extern int GDALRasterIO(IntPtr band, int rwFlag, int xOff, int yOff, int xSize, int ySize,
            float[] buffer, int bufXSize, int bufYSize, int bufType, int pixelSpace, int lineSpace);
    }

    public static class Gdal
    {
        public static void AllRegister() => GdalNative.GDALAllRegister();

        /// <summary>Opens a raster; Nothing when GDAL can't open it.</summary>
        public static Dataset Open(string utf8_path, Access eAccess)
        {
            var h = GdalNative.GDALOpen(Native.Utf8(utf8_path), (int)eAccess);
            return h == IntPtr.Zero ? null : new Dataset(h);
        }
    }

    public class Driver
    {
        internal readonly IntPtr Handle;
        internal Driver(IntPtr h) { Handle = h; }
        public string ShortName => Native.Str(GdalNative.GDALGetDriverShortName(Handle));
    }

    public class Dataset : IDisposable
    {
        IntPtr handle;
        internal Dataset(IntPtr h) { handle = h; }

        public int RasterCount => GdalNative.GDALGetRasterCount(handle);

        /// <summary>Fills the six affine coefficients (origin X, pixel width, 0, origin Y, 0, pixel height).</summary>
        public void GetGeoTransform(double[] argout) => GdalNative.GDALGetGeoTransform(handle, argout);

        public Driver GetDriver()
        {
            var h = GdalNative.GDALGetDatasetDriver(handle);
            return h == IntPtr.Zero ? null : new Driver(h);
        }

        /// <summary>Band by number, from 1.</summary>
        public Band GetRasterBand(int nBand)
        {
            var h = GdalNative.GDALGetRasterBand(handle, nBand);
            return h == IntPtr.Zero ? null : new Band(h, this);
        }

        public void Dispose()
        {
            if (handle != IntPtr.Zero) GdalNative.GDALClose(handle);
            handle = IntPtr.Zero;
            GC.SuppressFinalize(this);
        }

        ~Dataset() { Dispose(); }
    }

    public class Band
    {
        readonly IntPtr handle;
        readonly Dataset owner; // keeps the dataset open while its band is used

        internal Band(IntPtr h, Dataset owner) { handle = h; this.owner = owner; }

        public DataType DataType => (DataType)GdalNative.GDALGetRasterDataType(handle);
        public int XSize => GdalNative.GDALGetRasterBandXSize(handle);
        public int YSize => GdalNative.GDALGetRasterBandYSize(handle);
        public ColorInterp GetRasterColorInterpretation() => (ColorInterp)GdalNative.GDALGetRasterColorInterpretation(handle);
        public int GetOverviewCount() => GdalNative.GDALGetOverviewCount(handle);

        public Band GetOverview(int i)
        {
            var h = GdalNative.GDALGetOverview(handle, i);
            return h == IntPtr.Zero ? null : new Band(h, owner);
        }

        /// <summary>Reads a window of the band into buffer as Float32, resampled to buf_xSize × buf_ySize.</summary>
        public CPLErr ReadRaster(int xOff, int yOff, int xSize, int ySize, float[] buffer, int buf_xSize, int buf_ySize,
                                 int pixelSpace, int lineSpace)
        {
            return (CPLErr)GdalNative.GDALRasterIO(handle, 0, xOff, yOff, xSize, ySize, buffer, buf_xSize, buf_ySize,
                                                   (int)DataType.GDT_Float32, pixelSpace, lineSpace);
        }
    }
}
