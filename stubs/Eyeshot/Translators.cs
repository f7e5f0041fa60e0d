// Stand-in for devDept.Eyeshot.Translators (Eyeshot's file readers and writers), written from what the
// parts call. What needs no CAD engine is done for real: WriteSTL writes the meshes (and the shells of
// solids and faces) it is given as binary STL, ReadOBJ and ReadASC read their plain-text formats, and
// HatchRegion holds its filled contour. The Autodesk (DWG/DXF), STEP, IGES, LAS, PDF, WebGL and
// Eyeshot-file formats need the engine: their DoWork reports that the format is not available here.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using Region = devDept.Eyeshot.Entities.Region;

namespace devDept.Eyeshot
{
    public enum linearUnitsType { Unitless, Millimeters, Centimeters, Meters, Kilometers, Inches, Feet }
    public enum lineWeightUnitsType { Millimeters, Inches }
    public enum attributeReferenceVisibilityType { Nothing, Normal, Everything }

    /// <summary>A job the viewport runs (a reader or a writer).</summary>
    public abstract class WorkUnit
    {
        public abstract void DoWork();
    }

    public partial class Model
    {
        public linearUnitsType Units = linearUnitsType.Meters;
        public void DoWork(WorkUnit work) => work.DoWork();
    }
}

namespace devDept.Eyeshot.Translators
{
    /// <summary>A region filled with its hatch (here a solid fill), bounded by a curve.</summary>
    public class HatchRegion : Region
    {
        public HatchRegion(ICurve contour) : base(contour) { }
    }

    public class FormatNotAvailableException : NotSupportedException
    {
        public FormatNotAvailableException(string format) : base(format + " files need the Eyeshot CAD engine, which is not available here.") { }
    }

    /// <summary>A reader: DoWork reads the file, AddToScene puts what it read into the viewport.</summary>
    public abstract class ReadFileAsync : WorkUnit
    {
        protected readonly Stream Stream;
        public List<Entity> Entities = new List<Entity>();
        protected ReadFileAsync(Stream stream) { Stream = stream; }
        public void AddToScene(Model model) { foreach (var e in Entities) model.Entities.Add(e); }
        public void AddToScene(Model model, string layerName) { foreach (var e in Entities) model.Entities.Add(e, layerName); }
        public void AddToScene(Model model, string layerName, Color color) { foreach (var e in Entities) model.Entities.Add(e, layerName, color); }
        protected IEnumerable<string> Lines()
        {
            using (var r = new StreamReader(Stream)) { string l; while ((l = r.ReadLine()) != null) yield return l; }
        }
        protected static double D(string s) => double.Parse(s, CultureInfo.InvariantCulture);
    }

    public class ReadAutodesk : ReadFileAsync
    {
        public bool SkipExternalReferences;
        public ReadAutodesk(Stream stream, bool b1, bool b2) : base(stream) { }
        public ReadAutodesk(Stream stream, string password, bool b) : base(stream) { }
        /// <summary>
        /// The stream is disposed before the throw, and SkipExternalReferences, the password and
        /// the flags are never read; Eyeshot's ReadAutodesk parses the DWG or DXF file into
        /// entities.
        /// </summary>
        public override void DoWork() { Stream.Dispose(); throw new FormatNotAvailableException("DWG/DXF"); }
    }

    public class ReadSTEP : ReadFileAsync
    {
        public ReadSTEP(Stream stream, bool b) : base(stream) { }
        /// <summary>
        /// This stub reads nothing, unlike Eyeshot's ReadSTEP, which builds entities from the STEP
        /// file.
        /// </summary>
        public override void DoWork() { Stream.Dispose(); throw new FormatNotAvailableException("STEP"); }
    }

    public class ReadLAS : ReadFileAsync
    {
        public ReadLAS(Stream stream) : base(stream) { }
        public override void DoWork() { Stream.Dispose(); throw new FormatNotAvailableException("LAS/LAZ"); }
    }

    /// <summary>Reads a Wavefront OBJ file's vertices and faces (fans for faces of more than three corners) as one mesh.</summary>
    public class ReadOBJ : ReadFileAsync
    {
        /// <summary>
        /// The edge style argument is ignored in this stub, while Eyeshot applies it to the meshes
        /// it reads.
        /// </summary>
        public ReadOBJ(Stream stream, Mesh.edgeStyleType edgeStyle) : base(stream) { }
        public override void DoWork()
        {
            var v = new List<Point3D>(); var t = new List<IndexTriangle>();
            foreach (var line in Lines())
            {
                var f = line.Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries);
                if (f.Length == 0) continue;
                if (f[0] == "v" && f.Length >= 4) v.Add(new Point3D(D(f[1]), D(f[2]), D(f[3])));
                else if (f[0] == "f" && f.Length >= 4)
                {
                    var idx = f.Skip(1).Select(x => int.Parse(x.Split('/')[0], CultureInfo.InvariantCulture)).Select(i => i < 0 ? v.Count + i : i - 1).ToArray();
                    for (int i = 1; i + 1 < idx.Length; i++) t.Add(new IndexTriangle(idx[0], idx[i], idx[i + 1]));
                }
            }
            Entities.Add(new Mesh(v.ToArray(), t.ToArray(), Mesh.natureType.Plain));
        }
    }

    /// <summary>Reads an ASCII point file (x y z on each line) as a point cloud.</summary>
    public class ReadASC : ReadFileAsync
    {
        public ReadASC(Stream stream) : base(stream) { }
        public override void DoWork()
        {
            var p = new List<Point3D>();
            foreach (var line in Lines())
            {
                var f = line.Split(new[] { ' ', '\t', ',', ';' }, StringSplitOptions.RemoveEmptyEntries);
                if (f.Length >= 3 && double.TryParse(f[0], NumberStyles.Float, CultureInfo.InvariantCulture, out double x)
                    && double.TryParse(f[1], NumberStyles.Float, CultureInfo.InvariantCulture, out double y)
                    && double.TryParse(f[2], NumberStyles.Float, CultureInfo.InvariantCulture, out double z)) p.Add(new Point3D(x, y, z));
            }
            Entities.Add(new PointCloud(p));
        }
    }

    /// <summary>What a writer writes: the viewport's tables, as the caller hands them on.</summary>
    public class WriteParams
    {
        public IList<Entity> Entities; public LayerKeyedCollection Layers; public BlockKeyedCollection Blocks;
        public MaterialKeyedCollection Materials; public linearUnitsType Units; public bool SelectedOnly, Purge; public string Author;
        public WriteParams() { }
        public WriteParams(Model model)
        {
            Entities = model.Entities; Layers = model.Layers; Blocks = model.Blocks; Materials = model.Materials; Units = model.Units;
        }
    }
    public class WriteParamsWithTextStyles : WriteParams
    {
        public TextStyleKeyedCollection TextStyles; public LineTypeKeyedCollection LineTypes;
        public WriteParamsWithTextStyles() { }
        public WriteParamsWithTextStyles(Model model) : base(model) { TextStyles = model.TextStyles; LineTypes = model.LineTypes; }
    }
    public class WriteAutodeskParams : WriteParamsWithTextStyles
    {
        public bool AciColors; public lineWeightUnitsType LineWeightUnits; public WriteAutodesk.formatType Format; public WriteAutodesk.versionType Version; public double Deviation;
        public WriteAutodeskParams(Model model) : base(model) { }
    }
    public class WriteFileParams : WriteParamsWithTextStyles { }
    public class WritePdfParams : WriteParamsWithTextStyles
    {
        public attributeReferenceVisibilityType AttributeReferenceVisibilityMode;
        public WritePdfParams(Model model) : base(model) { }
    }

    public abstract class WriteFileAsync : WorkUnit
    {
        protected readonly WriteParams Params; protected readonly string FileName;
        protected WriteFileAsync(WriteParams p, string fileName) { Params = p; FileName = fileName; }
    }

    /// <summary>Writes the meshes among the entities (solids and faces by the triangles that bound them)
    /// as a binary STL file: an 80-byte header, the triangle count, then each triangle's normal and corners.</summary>
    public class WriteSTL : WriteFileAsync
    {
        public WriteSTL(WriteParams p, string fileName) : base(p, fileName) { }
        public override void DoWork()
        {
            var tris = new List<Point3D[]>();
            foreach (var e in Params.Entities ?? new List<Entity>())
            {
                if (Params.SelectedOnly && !e.Selected) continue;
                Mesh m = e as Mesh ?? (e as Solid)?.Shell ?? (e as Quad)?.ConvertToMesh();
                if (m?.Triangles == null) continue;
                foreach (var t in m.Triangles) tris.Add(new[] { m.Vertices[t.V1], m.Vertices[t.V2], m.Vertices[t.V3] });
            }
            using (var w = new BinaryWriter(File.Create(FileName)))
            {
                var header = new byte[80];
                var text = System.Text.Encoding.ASCII.GetBytes("STL written by the Eyeshot stand-in");
                Array.Copy(text, header, Math.Min(80, text.Length));
                w.Write(header);
                w.Write((uint)tris.Count);
                foreach (var t in tris)
                {
                    var n = Vector3D.Cross(new Vector3D(t[0], t[1]), new Vector3D(t[0], t[2])); n.Normalize();
                    w.Write((float)n.X); w.Write((float)n.Y); w.Write((float)n.Z);
                    foreach (var p in t) { w.Write((float)p.X); w.Write((float)p.Y); w.Write((float)p.Z); }
                    w.Write((ushort)0);
                }
            }
        }
    }

    public class WriteAutodesk : WriteFileAsync
    {
        public enum formatType { Dxf, Dwg }
        public enum versionType { AutoCAD2000, AutoCAD2004, AutoCAD2007, AutoCAD2010, AutoCAD2013, AutoCAD2018 }
        public WriteAutodesk(WriteAutodeskParams p, string fileName) : base(p, fileName) { }
        /// <summary>
        /// The format, version, ACI colour and deviation settings in the parameters are never read
        /// here; Eyeshot's WriteAutodesk writes the entities to a DXF or DWG file.
        /// </summary>
        public override void DoWork() => throw new FormatNotAvailableException("DWG/DXF");
    }
    public class WriteSTEP : WriteFileAsync
    {
        public WriteSTEP(WriteParams p, string fileName) : base(p, fileName) { }
        public override void DoWork() => throw new FormatNotAvailableException("STEP");
    }
    public class WriteIGES : WriteFileAsync
    {
        public WriteIGES(WriteParams p, string fileName) : base(p, fileName) { }
        public override void DoWork() => throw new FormatNotAvailableException("IGES");
    }
    public class WriteOBJ : WriteFileAsync
    {
        public WriteOBJ(WriteParams p, string fileName) : base(p, fileName) { }
        /// <summary>
        /// This stub reads OBJ files but cannot write them, unlike Eyeshot, whose WriteOBJ writes
        /// the entities as a Wavefront OBJ file.
        /// </summary>
        public override void DoWork() => throw new FormatNotAvailableException("OBJ export");
    }
    public class WritePDF : WriteFileAsync
    {
        public WritePDF(WritePdfParams p, string fileName) : base(p, fileName) { }
        public override void DoWork() => throw new FormatNotAvailableException("3D PDF");
    }
    public class WriteWebGL : WriteFileAsync
    {
        public WriteWebGL(WriteParams p, object options, string fileName) : base(p, fileName) { }
        public override void DoWork() => throw new FormatNotAvailableException("WebGL");
    }
    public class WriteFile : WriteFileAsync
    {
        public WriteFile(WriteFileParams p, string fileName, object contentType) : base(p, fileName) { }
        public override void DoWork() => throw new FormatNotAvailableException("Eyeshot (.eye)");
    }
}
