/*
 * Adds Eyeshot model content to an existing DWG or DXF drawing. Each constructor records one input
 * source, either a stream or a file name, and hands the model data and the output target to the
 * WriteAutodesk base. DoWork reads the input drawing into a Teigha Database and takes the units
 * for the written content from that drawing. It then passes the populated database, with the
 * prepared layers, blocks, text styles and line types, to the inherited WriteDatabase. Failures
 * during preparation, reading or writing are caught and recorded in errorLog instead of being
 * thrown.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;
using devDept.Geometry;
using Teigha.DatabaseServices;
using Teigha.Geometry;
using Teigha.Runtime;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using Entity = devDept.Eyeshot.Entities.Entity;

// ReSharper disable once CheckNamespace
namespace devDept.Eyeshot.Translators
{
	public class AppendAutodesk : WriteAutodesk
	{
		#region Fields
		/// <summary>
		/// Source drawing supplied as a stream. Only the stream constructors set it, and DoWork
		/// never closes it, so the caller keeps ownership and disposes it.
		/// </summary>
		private readonly Stream _theInputStream;
        /// <summary>
        /// Path of the source drawing, set only by the file-name constructors. When it is
        /// non-empty, DoWork opens this file and ignores _theInputStream. Its directory also
        /// becomes the working directory used to resolve xrefs.
        /// </summary>
        private readonly string _theInputFileName;
		#endregion Fields

		#region Constructors

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, Stream inputStream, Stream outputStream, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
            : base(viewportLayout, outputStream, defaultVersion, aciColors, asciiStream, selectedOnly)
		{
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, Stream inputStream, Stream outputStream, versionType version, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
            : base(viewportLayout, outputStream, version, aciColors, asciiStream, selectedOnly)
		{
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, Stream inputStream, Stream outputStream, versionType version, double deviation, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
            : base(viewportLayout, outputStream, version, deviation, aciColors, asciiStream, selectedOnly)
        {
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
        [Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, string inputFileName, string outputFileName, bool aciColors = true, bool selectedOnly = false)
            : base(viewportLayout, outputFileName, aciColors, selectedOnly)
        {
            _theInputFileName = inputFileName;
        }

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
        [Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, string inputFileName, string outputFileName, versionType version, bool aciColors = true, bool selectedOnly = false)
            : base(viewportLayout, outputFileName, version, aciColors, selectedOnly)
        {
            _theInputFileName = inputFileName;
        }

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
        [Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(ViewportLayout viewportLayout, string inputFileName, string outputFileName, versionType version, string password, double deviation, bool aciColors = true, bool selectedOnly = false)
            : base(viewportLayout, outputFileName, version, password, deviation, aciColors, selectedOnly)
        {
            _theInputFileName = inputFileName;
        }

        /// <summary>
        /// Supplies defaultVersion and a deviation of 1, so this is the same as calling the next
        /// constructor with those two values.
        /// </summary>
        public AppendAutodesk(WriteParamsWithTextStyles writeParams, Stream inputStream, Stream outputStream, formatType format = formatType.DWG)
            : this(writeParams, inputStream, outputStream, defaultVersion, 1, format)
        {
        }

        public AppendAutodesk(WriteParamsWithTextStyles writeParams, Stream inputStream, Stream outputStream, versionType version, double deviation, formatType format = formatType.DWG)
            : base(writeParams, outputStream, version, deviation, format)
        {
            _theInputStream = inputStream;
        }

        /// <summary>
        /// Like the stream form above, fills in defaultVersion and a deviation of 1 before
        /// delegating.
        /// </summary>
        public AppendAutodesk(WriteParamsWithTextStyles writeParams, string inputFileName, string outputFileName)
            : this(writeParams, inputFileName, outputFileName, defaultVersion, 1)
        {
        }

        public AppendAutodesk(WriteParamsWithTextStyles writeParams, string inputFileName, string outputFileName, versionType version, double deviation)
            : base(writeParams, outputFileName, version, deviation)
        {
            _theInputFileName = inputFileName;
        }
        #endregion Constructors

        #region Methods

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, Stream inputStream, Stream outputStream, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
            : base(entList, layerList, blockDict, textStyleDict, lineTypes, outputStream, (linearUnitsType)5, aciColors, asciiStream, selectedOnly)
		{
			// These obsolete constructors take the entity, layer, block, text style and line type
			// collections directly instead of a viewport, and all pass the same fixed
			// linearUnitsType to the base. DoWork later assigns units from the input drawing's
			// Insunits.
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, Stream inputStream, Stream outputStream, versionType version, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
			: base(entList, layerList, blockDict, textStyleDict, lineTypes, outputStream, (linearUnitsType)5, version, aciColors, asciiStream, selectedOnly)
		{
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, Stream inputStream, Stream outputStream, versionType version = versionType.Release12, double deviation = 0.01, bool aciColors = true, bool asciiStream = false, bool selectedOnly = false)
			: base(entList, layerList, blockDict, textStyleDict, lineTypes, outputStream, (linearUnitsType)5, version, deviation, aciColors, asciiStream, selectedOnly)
		{
			// Unlike the other overloads, this one defaults version to Release12 and deviation to
			// 0.01 when they are omitted.
			_theInputStream = inputStream;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
		public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, string inputFileName, string outputFileName, bool aciColors = true, bool selectedOnly = false)
            : base(entList, layerList, blockDict, textStyleDict, lineTypes, outputFileName, (linearUnitsType)5, aciColors, selectedOnly)
        {
            _theInputFileName = inputFileName;
        }

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, string inputFileName, string outputFileName, versionType version, bool aciColors = true, bool selectedOnly = false)
			: base(entList, layerList, blockDict, textStyleDict, lineTypes, outputFileName, (linearUnitsType)5, version, aciColors, selectedOnly)
		{
			_theInputFileName = inputFileName;
		}

        /// <summary>
        /// This constructor is obsolete. Use the constructor that accepts the WriteParams instead.
        /// </summary>
		[Obsolete("Use the constructor that accepts the WriteParams instead.")]
        public AppendAutodesk(IList<Entity> entList, IEnumerable<Layer> layerList, IDictionary<string, Block> blockDict, IDictionary<string, TextStyle> textStyleDict, IDictionary<string, LinePattern> lineTypes, string inputFileName, string outputFileName, versionType version, string password, double deviation, bool aciColors = true, bool selectedOnly = false)
			: base(entList, layerList, blockDict, textStyleDict, lineTypes, outputFileName, (linearUnitsType)5, version, password, deviation, aciColors, selectedOnly)
		{
			_theInputFileName = inputFileName;
		}

		/// <summary>
		/// Generates Autodesk file.
		/// </summary>
		protected override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();
			string digits = string.Empty;

			// Set the working directory so that xRefs are properly resolved.
			string directoryName = Path.GetDirectoryName(_theInputFileName);
			// When only a stream is given, _theInputFileName is null, GetDirectoryName returns
			// null and the current directory stays as it is. A bare file name yields an empty
			// string and is skipped the same way. The directory set here is the process-wide
			// current directory.
			if (!string.IsNullOrEmpty(directoryName)) Directory.SetCurrentDirectory(directoryName);

			try
			{
				// Builds the keyed collections and name mappings used for output from the model
				// data. Of these results, WriteDatabase receives _effectiveNameMapping,
				// _cTextStyles, _cLineTypes and effectiveBlocks, while it gets the original layers
				// field rather than _cLayers.
				PrepareForWriting(digits, null, entities, layers, blocks, textStyles, lineTypes, out LayerKeyedCollection _cLayers, out TextStyleKeyedCollection _cTextStyles, out LineTypeKeyedCollection _cLineTypes, out Dictionary<string, string> _nameMapping, out Dictionary<string, string> _effectiveNameMapping, out BlockKeyedCollection effectiveBlocks);

				// The database starts without a default drawing and is filled by ReadDwgFile. The
				// using block disposes it after WriteDatabase returns or throws.
				using (var database = new Database(false, false))
				{
					bool openedFromFile = false;
					Stream _curReadStream;
					if (!string.IsNullOrEmpty(_theInputFileName))
					{
						// A file opened here belongs to this method; openedFromFile records this
						// so that only this stream is closed below. FileShare.Read lets other
						// readers open the same file meanwhile.
						_curReadStream = new FileStream(_theInputFileName, FileMode.Open, FileAccess.Read, FileShare.Read);
						openedFromFile = true;
					}
					else
						_curReadStream = _theInputStream;

					// Wraps the managed stream so ReadDwgFile can read it through the adapter's
					// UnmanagedObject. The adapter is disposed only after the read and the units
					// lookup are done.
					var fileId = new StreamBufferAdapter(_curReadStream);
					var info = new AuditInfo();
					// Password comes from the base class and is used when opening the input
					// drawing. The audit record is disposed as soon as reading finishes.
					database.ReadDwgFile(fileId.UnmanagedObject, false, Password, info, false);
					info.Dispose();

					// Written content takes the input drawing's own insertion units, converted
					// through WriteEsStyleId, instead of the units given to the base constructor.
					units = WriteEsStyleId(database.Insunits);

					// Only the file stream opened above is closed; a stream supplied by the caller
					// stays open.
					if (openedFromFile)
						_curReadStream.Close();

					fileId.Dispose();

					AttributeVisibilityConverter.Initialize();

					// The database passed here already holds everything read from the input
					// drawing, so WriteDatabase works on that content rather than on an empty
					// database.
					WriteDatabase(digits, entities, worker, doWorkEventArgs, database, layers, effectiveBlocks, _effectiveNameMapping, _cTextStyles, _cLineTypes, AttributeReferenceVisibilityMode, true);
				}
			}
			catch (System.Exception ex)
			{
				// Errors end the work without rethrowing. Each message is followed by a blank line
				// in errorLog, and that log is where the failure shows up.
				errorLog.AppendLine(ex.Message);
				errorLog.AppendLine();
			}
		}
		#endregion Methods
	}
}
