using System;
using System.Text;
using System.ComponentModel;
using System.Collections.Generic;
using System.IO;

using devDept.Geometry;
using devDept.Graphics;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
	/// </summary>
	public class WriteSTL : WriteFileAsync
    {		
		/// <summary>
		/// Readonly, so the output format cannot change after construction.
		/// </summary>
		private readonly bool ascii;

		#region Constructors

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, string fileName, bool ascii = false, bool selectedOnly = false)
			: base(viewportLayout, fileName, selectedOnly)
        {
            this.ascii = ascii;
        }

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, Stream stream, bool ascii = false, bool selectedOnly = false)
			: base(viewportLayout, stream, selectedOnly)
        {
            this.ascii = ascii;
        }

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, string fileName, double deviation, bool ascii = false, bool selectedOnly = false)
			: base(viewportLayout, fileName, selectedOnly)
		{
			this.Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="viewportLayout">Viewport</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities (default false)</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(ViewportLayout viewportLayout, Stream stream, double deviation, bool ascii = false, bool selectedOnly = false)
			: base(viewportLayout, stream, selectedOnly)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		public WriteSTL(WriteParams writeParams, string fileName, bool ascii = false) : base(writeParams, fileName)
        {
            this.ascii = ascii;
        }

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		public WriteSTL(WriteParams writeParams, Stream stream, bool ascii = false) : base(writeParams, stream)
        {
            this.ascii = ascii;
        }

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		public WriteSTL(WriteParams writeParams, string fileName, double deviation, bool ascii = false) : base(writeParams, fileName)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="writeParams">Container of parameters</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		public WriteSTL(WriteParams writeParams, Stream stream, double deviation, bool ascii = false) : base(writeParams, stream)
		{
			Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, binary or ASCII, with .stl extension.
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, bool selectedOnly = false)
			: base(entList, layerList, blockDict, fileName)
		{
			this.selectedOnly = selectedOnly;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, binary or ascii, with .stl extension.
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, bool selectedOnly = false)
			: base(entList, layerList, blockDict, stream)
		{
			this.selectedOnly = selectedOnly;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, could be binary or ascii files with .stl extension.
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="fileName">*.stl file where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, string fileName, double deviation, bool ascii = false, bool selectedOnly = false) 
			: base(entList, layerList, blockDict, fileName)
		{
			this.selectedOnly = selectedOnly;
			this.Deviation = deviation;
			this.ascii = ascii;
		}

		/// <summary>
		/// WriteSTL Class. This translator writes STL files, binary or ASCII, with .stl extension.
		/// </summary>
		/// <param name="entList">List of entities to export</param>
		/// <param name="layerList">List of layers</param>
		/// <param name="blockDict">List of blocks</param>
		/// <param name="stream">Stream where to write the data</param>
		/// <param name="deviation">Maximum distance between tessellation and theoretically model surface in model measurement units. If 0 the deviation used will be the one stored in parameter InternalTessellationDeviation</param>
		/// <param name="ascii">True if want use ascii False if want use binary</param>
		/// <param name="selectedOnly">Writes only selected entities</param>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public WriteSTL(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, Stream stream, double deviation, bool ascii = false, bool selectedOnly = false) 
			: base(entList, layerList, blockDict, stream)
		{
			this.selectedOnly = selectedOnly;
			Deviation = deviation;
			this.ascii = ascii;
		}
		#endregion

		/// <summary>
		/// List of supported linear units
		/// </summary>
		public override supportedLinearUnitsType SupportedLinearUnitsType => supportedLinearUnitsType.Millimeters;

		/// <summary>
		/// Writes to file
		/// </summary>
		/// <param name="worker">BackgroundWorker</param>
		/// <param name="doWorkEventArgs">DoWorkEventArgs</param>
		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();

			// The ascii flag is fixed at construction and picks the whole output path.
			if (ascii)
				DoWorkAsciiSTL(worker, doWorkEventArgs);
			else
				DoWorkBinarySTL(worker, doWorkEventArgs);

			UpdateProgressTo100(ComposingText, worker);

			// The stream is closed after both paths, including when they return early on
			// cancellation or empty layers.
			CloseStream();
		}

        void DoWorkAsciiSTL(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            // The caller's Stream wins when set; only otherwise is FileName opened, creating or
            // truncating the file.
            TextWriter tw = new StreamWriter(Stream ?? File.Open(FileName, FileMode.Create, FileAccess.Write), Encoding.ASCII);
			SetWriter(tw);

            int numItemsProcessed = 0;

            int totalItems = entities.Count;

            // With no layers no entity can pass the layer check, so the method returns before any
            // entity is written.
            if (layers.Count == 0)
                return;

            for (int t = 0; t < totalItems; t++)
            {
                Entity ent = entities[t];

                if (ent.Visible)
                {
                    if (!selectedOnly || ent.Selected)
                    {
                        if (layers.TryGetValue(ent.LayerName, out Layer layer) && layer.Visible)
                            ent.WriteAsAsciiSTL(tw, numItemsProcessed++, Deviation, Angle, blocks);
                    }
                }

				if (!UpdateProgressAndCheckCancelled(++numItemsProcessed, totalItems, ComposingText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(ComposingText, worker);
		}

        void DoWorkBinarySTL(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            BinaryWriter bw = new BinaryWriter(Stream ?? File.Open(FileName, FileMode.Create));
			SetWriter(bw);

            int totalItems = entities.Count;
            List<double[,]> triangles = new List<double[,]>();

            int numTriangles = 0;
            
            // With no layers nothing is written past the writer setup, because every entity needs
            // a visible layer to be exported.
            if (layers.Count == 0)
                return;

            for (int t = 0; t < totalItems; t++)
            {
                Entity ent = entities[t];

                if (ent.Visible)
                {
                    if (!selectedOnly || ent.Selected)
                    {
                        if (layers.TryGetValue(ent.LayerName, out Layer layer) && layer.Visible)
                        {
                            // All triangles are collected first because the binary format needs
                            // the total count before any record can be written.
                            double[,] entTriangles = ent.GetTrianglesForSTL(Deviation, Angle, blocks);
                            triangles.Add(entTriangles);
                            numTriangles += entTriangles.GetLength(0);
                        }
                    }
                }

				// Progress here uses the zero-based index t, while the ASCII path passes the
				// incremented counter.
				if (!UpdateProgressAndCheckCancelled(t, totalItems, ComposingEntitiesText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(ComposingEntitiesText, worker);

            // Every triangle is one row of 9 doubles, three vertices as X,Y,Z, so the buffer is
            // sized from the summed row counts gathered above.
            double[,] finalTriangles = new double[numTriangles, 9];
            int startIndex = 0;

            foreach (double[,] entityTriangles in triangles)
            {
                Array.Copy(entityTriangles, 0, finalTriangles, startIndex, entityTriangles.Length);
                // Array.Copy treats both 2D arrays as flat row-major storage, so each entity's
                // rows land back to back; for example 2 triangles copy 18 doubles and advance
                // startIndex by 18, not by 2.
                startIndex += entityTriangles.Length;
            }
            
            // 80 byte header
            // num triangles
            // for(triangle) { 12 float + 2 byte }

            int totalItemsToProcess = finalTriangles.GetLength(0);

			// The header text comes from a resource string and is written as chars; the record
			// layout that follows assumes it fills the fixed-size header.
			char [] header = ErrorMessages.GetString(1686892726).ToCharArray();
			bw.Write(header);
            // The triangle count is written as a 4-byte int straight after the header; it must
            // equal the number of records that follow.
            bw.Write(totalItemsToProcess);

            Point3D p1 = Point3D.Origin;
            Point3D p2 = Point3D.Origin;
            Point3D p3 = Point3D.Origin;

            for (int i = 0; i < totalItemsToProcess; i++)
            {
                p1.X = finalTriangles[i, 0];
                p1.Y = finalTriangles[i, 1];
                p1.Z = finalTriangles[i, 2];

                p2.X = finalTriangles[i, 3];
                p2.Y = finalTriangles[i, 4];
                p2.Z = finalTriangles[i, 5];

                p3.X = finalTriangles[i, 6];
                p3.Y = finalTriangles[i, 7];
                p3.Z = finalTriangles[i, 8];

                Vector3D n = new Vector3D(p1, p2, p3);
                // A degenerate triangle gives a zero normal; a fixed unit X normal is written
                // instead so every record still carries a non-zero vector.
                if (n.IsZero)
                {
                    n.X = 1;
                    n.Y = 0;
                    n.Z = 0;
                }

                n.WriteAsFloat(bw);
                p1.WriteAsFloat(bw);
                p2.WriteAsFloat(bw);
                p3.WriteAsFloat(bw);
                // Each record ends with a 2-byte attribute field, always written as zero here, so
                // a record is 12 floats plus 2 bytes.
                bw.Write((short)0);

				// On cancellation the loop stops early, leaving fewer records than the count
				// already written to the header.
				if (!UpdateProgressAndCheckCancelled(i, totalItemsToProcess, WritingText, worker, doWorkEventArgs, false))
					break;
			}

			UpdateProgressTo100(WritingText, worker);
        }
    }
}
