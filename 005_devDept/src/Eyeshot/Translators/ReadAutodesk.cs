using System;
using System.Collections.Generic;
using System.Diagnostics;
using devDept.Geometry;
using devDept.Graphics;
using Teigha.DatabaseServices;
using devDept.Eyeshot.Entities;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Entity = devDept.Eyeshot.Entities.Entity;
using BlockReference = devDept.Eyeshot.Entities.BlockReference;

namespace devDept.Eyeshot.Translators
{
	/// <inheritdoc />
	/// <summary>
	/// Drawing interchange format importer.
	/// <p><table class="dynamicCode">
	/// <tr><td><code language="c#">ReadAutodesk reader = new ReadAutodesk(fileName);
	/// reader.DoWork();
	/// viewportLayout1.Entities.AddRange(reader.Entities);
	/// viewportLayout1.Entities.Regen();
	/// viewportLayout1.ZoomFit();</code></td></tr>
	/// </table>
	/// </p>
	/// </summary>
	public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
	{
		#region Constructors
		/// <inheritdoc />
		[Obsolete("Use the constructor that accepts the hatchImportMode instead.")]
		public ReadAutodesk(string fileName, string password, bool fixErrors, bool skipHatches, bool skipProxies = true)
			: base(fileName)
		{
			// Skip flags go before InitializeReader; that call sets only password, error fixing
			// and the loaded-file list.
			this.SkipHatches = skipHatches;
			this.SkipProxies = skipProxies;

			InitializeReader(password, fixErrors);

			// loadedFiles is created inside InitializeReader, so this Add must come after it. Only
			// the file name is stored, not the folder.
			loadedFiles.Add(System.IO.Path.GetFileName(fileName));
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="fileName">Path and name of the DWG file on disk.</param>
		/// <param name="password">Used when importing a password protected DWG file.</param>
		/// <param name="fixErrors">If true tries to recover file from some of the file corruptions.</param>
		/// <param name="hatchImportMode">Specifies the hech import mode. Complex hatches are rendered in the Hatch entity.</param>
		public ReadAutodesk(string fileName, string password = null, bool fixErrors = false, hatchImportType hatchImportMode = hatchImportType.Skip)
			: base(fileName)
		{
			this.HatchImportMode = hatchImportMode;

			InitializeReader(password, fixErrors);

			loadedFiles.Add(System.IO.Path.GetFileName(fileName));
		}

		/// <inheritdoc />
		[Obsolete("Use the constructor that accepts the hatchImportMode instead.")]
		public ReadAutodesk(System.IO.Stream stream, string password, bool fixErrors, bool skipHatches, bool skipProxies = true)
			: base(stream)
		{
			this.SkipHatches = skipHatches;
			this.SkipProxies = skipProxies;

			// Stream readers have no file name, so nothing is added to loadedFiles.
			InitializeReader(password, fixErrors);
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="stream"><seealso cref="System.IO.Stream">Stream</seealso> containing the DWG data to read.</param>
		/// <param name="password">Used when importing a password protected DWG file.</param>
		/// <param name="fixErrors">If true tries to recover file from some of the file corruptions.</param>
		/// <param name="hatchImportMode">Specifies the hech import mode. Complex hatches are rendered in the Hatch entity.</param>
		public ReadAutodesk(System.IO.Stream stream, string password = null, bool fixErrors = false, hatchImportType hatchImportMode = hatchImportType.Skip)
			: base(stream)
		{
			this.HatchImportMode = hatchImportMode;

			InitializeReader(password, fixErrors);
		}
		#endregion

		#region static methods
		/// <summary>
		/// Terminates Teigha services if they were initialized.
		/// </summary>
		internal static void ReleaseRuntime()
		{
			// isRuntimeActive is never reset, so the disposal step itself relies on the null check
			// of runtimeHost.
			if (isRuntimeActive)
				DisposeRuntime();
		}

		private static void DisposeRuntime()
		{
			if (runtimeHost != null)
			{
				runtimeHost.Dispose();
				// Clearing the field lets EnsureRuntime activate a new host later.
				runtimeHost = null;
			}
		}

		private static MemoryLeakGuard runtimeHost;
		static object runtimeLock = new object();
		private static bool isRuntimeActive = false;

		/// <summary>
		/// The lock makes runtime activation happen once per process even with concurrent readers.
		/// The exit handler is hooked in the same step so teardown happens at most once.
		/// </summary>
		internal static void EnsureRuntime()
		{
			lock (runtimeLock)
			{
				if (runtimeHost == null)
				{
					Teigha.Runtime.Services.odActivate("RDWS", "22.16 (GalleRix)");

					runtimeHost = new MemoryLeakGuard();
					isRuntimeActive = true;

					Application.ApplicationExit += OnApplicationExit;
				}
			}
		}

		/// <summary>
		/// Called whenever the application is about to exit, use this to properly terminate Teigha services
		/// </summary>
		public static void OnApplicationExit(object sender, EventArgs e)
		{
			// Unsubscribes first so a repeated exit notification cannot dispose twice.
			Application.ApplicationExit -= OnApplicationExit;
			ReleaseRuntime();
			Diagnostic.Logger.Instance.Trace("Teigha services terminated");
		}
		#endregion
		
		/// <inheritdoc />
		public override supportedLinearUnitsType SupportedLinearUnitsType
		{
			get
			{
                return (supportedLinearUnitsType)2097151;
            }
		}

		TextStyleKeyedCollection textStyleCollection;
		/// <summary>
		/// Gets the list of available text styles in the file being read.
		/// </summary>
		/// <remarks>
		/// Needs to be called after the file is actually read.
		/// </remarks>
		public TextStyleKeyedCollection TextStyles { get { return textStyleCollection; } }
		
		LineTypeKeyedCollection lineTypeCollection;
		/// <summary>
		/// Gets the list of available line types in the file being read.
		/// </summary>
		/// <remarks>
		/// Needs to be called after the file is actually read.
		/// </remarks>
		public LineTypeKeyedCollection LineTypes { get { return lineTypeCollection; } }
		
		#region Public properties
		List<string> layersToLoad = null;

		/// <summary>
		/// Gets or sets the list of Layers to load.
		/// If set to null no layer is skipped.
		/// </summary>
		/// <example>
		/// <code language="cs">
		/// ReadAutodesk reader = new ReadAutodesk();
		/// reader.LayersToLoad = new List&lt;string>();
		/// reader.LayersToLoad.Add("Layer1");
		/// </code>
		/// </example>
		public List<string> LayersToLoad
		{
			get
			{
				return layersToLoad;
			}

			set
			{
				layersToLoad = value;
			}
		}
		
		bool simplifyEnabled = true;
		/// <summary>
		/// Simplify geometry by removing points with obtuse angles and perform other operations to reduce geometrical complexity.
		/// Default is true.
		/// </summary>
		public bool Simplify
		{
			get { return simplifyEnabled; }
			set { simplifyEnabled = value; }
		}
		
		bool skipLayoutsEnabled = true;

        /// <summary>
        /// Specifies if the entities of the Layouts section in the drawing are skipped. Default value is true.
        /// </summary>
        public bool SkipLayouts
        {
            get { return skipLayoutsEnabled; }
            set { skipLayoutsEnabled = value; }
        }

		bool skipOleObjectsEnabled = true;

        /// <summary>
        /// Specifies if ole objects are read from the drawing. Default value is true. 
        /// </summary>
        public bool SkipOleObjects
        {
            get { return skipOleObjectsEnabled; }
            set { skipOleObjectsEnabled = value; }
        }

        /// <summary>
        /// Sets whether hatch entities should not be rendered.
        /// </summary>
        [Obsolete("Use hatchImportMode property")]
		public bool SkipHatches
		{
			get { return HatchImportMode == hatchImportType.Skip; }
			// Setting false switches to CreateDevDeptHatch, overwriting any other mode chosen
			// through HatchImportMode.
			set { HatchImportMode = value ? hatchImportType.Skip : hatchImportType.CreateDevDeptHatch; }
		}

		hatchImportType hatchImportModeField;
        /// <summary>
        /// Specifies the hatch import mode
        /// </summary>
        public hatchImportType HatchImportMode
        {
            get { return hatchImportModeField; }
            set { hatchImportModeField = value; }
        }

		bool skipProxiesEnabled = true;
		/// <summary>
		/// Used to skip proxy entities. Proxy entities are not supported yet. Default is true.
		/// </summary>
		public bool SkipProxies
		{
			get { return skipProxiesEnabled; }
			set { skipProxiesEnabled = value; }
		}

		bool fixErrorsEnabled = false;
		/// <summary>
		/// Set to true to attemp to recover from some corruptions.
		/// </summary>
		public bool FixErrors
		{
			get { return fixErrorsEnabled; }
			set { fixErrorsEnabled = value; }
		}

		string passwordValue = null;
		/// <summary>
		/// Used to read password protected DWG files.
		/// </summary>
		public string Password
		{
			get { return passwordValue; }
			set { passwordValue = value; }
		}

		bool skipExternalReferencesEnabled = false;
		/// <summary>
		/// Used to skip entities found in external references. Default value is false to preserve compatibility with previous behaviour but it is recommended to set it to true unless you need those entities. 
		/// Please note: the setting will be applied before entities are converted, therefore it's useless to change it once the file has been read
		/// </summary>
		public bool SkipExternalReferences
		{
			get
			{
				return skipExternalReferencesEnabled;
			}
			set
			{
				skipExternalReferencesEnabled = value;
			}
		}
		#endregion

		private List<string> loadedLayerNames;
		private ViewState viewState;
		private bool isAborted;
		private List<string> pendingMessages = new List<string>();
		private List<string> loadedFiles;
		private bool explodeDimensions;

		Dictionary<string, Entity[]> layoutEntities = new Dictionary<string,Entity[]>();
		/// <summary>
		/// Gets the Entity array of each Layout of the DWG file. Layouts array is filled only if <see cref="SkipLayouts"/> property is set to false.
		/// </summary>
		/// <example>
		/// <code language="cs">
		/// ReadAutodesk reader = new ReadAutodesk(fileName);
		/// reader.SkipLayouts = false;
		/// reader.DoWork();
		/// viewportLayout1.Entities.AddRange(reader.Entities);
		/// foreach (var layoutPair in reader.Layouts) {
		/// 	System.Drawing.Bitmap printPreview = viewportLayout1.GetPrintPreview(2200, 1700, null, false, false, layoutPair.Value);
		/// }
		/// </code>
		/// </example>
		public Dictionary<string, Entity[]> Layouts
		{
			get
			{
				return layoutEntities;
			}
		}

		WriteAutodesk.versionType originalVersion;
		/// <summary>
		/// Gets the AutoCAD version that saved the DWG file.
		/// </summary>
		public WriteAutodesk.versionType OriginalFileVersion
		{
			get { return originalVersion; }
		}

		private void InitializeReader(string password, bool fixErrors)
		{
			this.Password = password;
			this.FixErrors = fixErrors;

            var initializeCopyModule = new CopyModules.ModuleCopyHelper();

			loadedFiles = new List<string>();
		}

		BlockReference[] failedBlocks;
		/// <inheritdoc />
		public BlockReference[] FailedToLoad
		{
			get { return failedBlocks; }
		}

		Point3D minPoint;
		/// <inheritdoc />
		public Point3D Min
		{
			get { return minPoint; }
		}

		Point3D maxPoint;
		/// <inheritdoc />
		public Point3D Max
		{
			get { return maxPoint; }
		}

		/// <inheritdoc />
		protected override void DoWork(System.ComponentModel.BackgroundWorker worker, System.ComponentModel.DoWorkEventArgs doWorkEventArgs)
		{
			UtilityEx.IsDefinedAtRuntime();

			isAborted = false;

			Entity[] ents;
			linearUnitsType units;

			// Units and Entities are set only after the whole read, so on abort they hold whatever
			// read returned.
			ReadFileInCurrentDirectory(out ents, out units, out failedBlocks, out minPoint, out maxPoint, worker, doWorkEventArgs);
            
			Units = units;
			Entities = ents;
		}

        /// <inheritdoc />
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex)
        {
            // These overloads merge styles and line types but do not copy the attribute visibility
            // mode, unlike the others.
            FillTextStyles(viewportLayout);
            FillLineTypes(viewportLayout);

            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex);
        }

        /// <inheritdoc />
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, int layerIndex, Color color)
        {
            FillTextStyles(viewportLayout);
            FillLineTypes(viewportLayout);

            base.AddToSceneAsSingleObject(viewportLayout, blockName, layerIndex, color);
        }

        /// <inheritdoc />
        public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName)
		{
			// Attribute visibility is copied to the viewport before the base adds the entities,
			// and file text styles and line types are merged first so the entities find their
			// references.
			ApplyViewportSettings(viewportLayout);
			base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName);
		}

		/// <inheritdoc />
		public override void AddToSceneAsSingleObject(ViewportLayout viewportLayout, string blockName, string layerName, Color color)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToSceneAsSingleObject(viewportLayout, blockName, layerName, color);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, RegenOptions ro = null, bool removeJittering = false, string blockName = null)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, ro, removeJittering, blockName);
		}

		private void ApplyViewportSettings(ViewportLayout viewportLayout)
		{
			viewportLayout.AttributeReferenceVisibilityMode = this.AttributeReferenceVisibilityMode;
			FillTextStyles(viewportLayout);
			FillLineTypes(viewportLayout);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, int layerIndex)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, layerIndex);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, int layerIndex, Color color)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, layerIndex, color);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, string layerName)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, layerName);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, string layerName, Color color)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, layerName, color);
		}

		/// <inheritdoc />
		public override void AddToScene(ViewportLayout viewportLayout, Color color)
		{
			ApplyViewportSettings(viewportLayout);
			base.AddToScene(viewportLayout, color);
		}

		/// <summary>
		/// Fills viewport layout text styles with file text styles.
		/// </summary>
		/// <remarks>
		/// Needs to be called after the file is actually read.
		/// </remarks>
		/// <example>
		/// <code language="cs">
		/// ReadAutodesk reader = new ReadAutodesk(fileName);
		/// reader.DoWork();
		/// viewportLayout1.Entities.AddRange(reader.Entities);
		/// reader.FillTextStyles(viewportLayout1);
		/// viewportLayout1.Entities.Regen();
		/// viewportLayout1.ZoomFit();
		/// </code>
		/// </example>
		public void FillTextStyles(ViewportLayout viewportLayout)
		{
			MergeKeyedItems(TextStyles, viewportLayout.TextStyles);
		}

		/// <summary>
		/// Fills viewport layout line types with file line types.
		/// </summary>
		/// <remarks>
		/// Needs to be called after the file is actually read.
		/// </remarks>
		/// <example>
		/// <code language="cs">
		/// ReadAutodesk reader = new ReadAutodesk(fileName);
		/// reader.DoWork();
		/// viewportLayout1.Entities.AddRange(reader.Entities);
		/// reader.FillLineTypes(viewportLayout1);
		/// viewportLayout1.Entities.Regen();
		/// viewportLayout1.ZoomFit();
		/// </code>
		/// </example>
		public void FillLineTypes(ViewportLayout viewportLayout)
		{
			MergeKeyedItems(LineTypes, viewportLayout.LineTypes);
		}

		/// <summary>
		/// Merging adds only keys the target lacks, so styles already in the viewport are never
		/// overwritten. A null source is a no-op, for example before the file is read.
		/// </summary>
		private void MergeKeyedItems<T>(EyeshotKeyedCollection<T> from, EyeshotKeyedCollection<T> to) where T : IKeyedCollectionItem<T>
		{
			if (from != null)
			{
				foreach (var style in from)
				{
					if (!to.Contains(style.GetKey()))
						to.Add(style);
				}
			}
		}

		private void MergeDictionaryItems<T>(Dictionary<string, T> from, Dictionary<string, T> to) where T : class
		{
			if (from != null)
			{
				foreach (var style in from)
				{
					if (!to.ContainsKey(style.Key))
						to.Add(style.Key, style.Value);
				}
			}
		}

		#region read
		private void ReadFileInCurrentDirectory(out Entity[] ents, out linearUnitsType units, out BlockReference[] throwedBlocks, out Point3D min, out Point3D max, BackgroundWorker worker, DoWorkEventArgs args)
		{
			// The working directory is switched to the file's folder for the read, so relative
			// references resolve next to the drawing. It is restored only if read returns
			// normally; an exception leaves the process in the drawing's folder.
			var alreadyExisting = System.IO.Directory.GetCurrentDirectory();
			if (!string.IsNullOrEmpty(Path))
				System.IO.Directory.SetCurrentDirectory(Path);

			read(Stream, out ents, out units, out throwedBlocks, out min, out max, worker, args);
			
			if (!string.IsNullOrEmpty(Path))
				System.IO.Directory.SetCurrentDirectory(alreadyExisting);
		}

		protected virtual bool buildDefaultDrawing { get { return false; } }
		protected virtual bool noDocument { get { return false; } }

		virtual internal void readDwgFile(string fileName, Database db, System.IO.Stream stream)
		{
			var management = new StreamBufferAdapter(stream);
			
			var auditInfo = new AuditInfo() { FixErrors = this.FixErrors };
			// The audit object here only forwards FixErrors to the load; the fuller repair pass
			// happens in ReadDatabase.
			db.ReadDwgFile(management.UnmanagedObject, false, fileName, auditInfo, false);
			// Both disposals are skipped if ReadDwgFile throws.
			auditInfo.Dispose();
			management.Dispose();
		}

		private attributeReferenceVisibilityType attributeVisibilityMode;
		/// <inheritdoc />
		public attributeReferenceVisibilityType AttributeReferenceVisibilityMode
		{
			get { return attributeVisibilityMode; }
			set { attributeVisibilityMode = value; }
		}

		private bool ReadDatabase(out Entity[] ents, out BlockReference[] throwedBlocks, ref Point3D min, ref Point3D max, BackgroundWorker worker, DoWorkEventArgs args, Database db)
		{
			ents = null;

			// The audit runs only when FixErrors is set, after the database is loaded and before
			// any entity is converted.
			if (FixErrors)
			{
				var auditInfo = new AuditInfo();
				try
				{
					auditInfo.FixErrors = true;
					db.Audit(auditInfo);
				}
				finally
				{
					auditInfo.Dispose();
				}
			}

			// Layer-name lookups ignore case under the current culture, while the block-name map
			// keeps default ordinal, case-sensitive comparison.
			var nameToReplaceDictionaryOfLayersToBocks = new Dictionary<string, string>(StringComparer.CurrentCultureIgnoreCase);
			var originalToReplaceDictionaryOfBlocksToNames = new Dictionary<string, string>();

			BlockExKeyedCollection blocks;
			var lst = ReadEntities(null, originalToReplaceDictionaryOfBlocksToNames, db, nameToReplaceDictionaryOfLayersToBocks, out blocks, out textStyleCollection, out lineTypeCollection, out min, out max, worker, args);

			// When reading was aborted, no blocks are merged and Entities stays unset by this
			// path.
			if (isAborted)
			{
				throwedBlocks = null;
				return false;
			}
			
			AttributeReferenceVisibilityMode = AttributeVisibilityConverter.ConvertToEyes(db.Attmode);

			//  Evaluation of data required after reading and before creating missing blocks
			List<BlockReference> blocksRefMissingInBlocksDictionary;
			HashSet<string> blocksRefToAnonymousAndUsed;
			// Must run before ApplyAttributeTransforms and before ents is taken from lst, because
			// it removes missing-block references from lst and from each block's entity list.
			CollectExternalBlocks(nameToReplaceDictionaryOfLayersToBocks, blocks, lst, out blocksRefMissingInBlocksDictionary, out blocksRefToAnonymousAndUsed);

			// multiplying all the entitydata for all blocks
			ApplyAttributeTransforms(lst, blocks);
			foreach (var block in blocks)
				ApplyAttributeTransforms(block.Entities, blocks);

			ents = lst.ToArray();
			throwedBlocks = blocksRefMissingInBlocksDictionary.ToArray();

			//adding blocks not yet in the Blocks collection
			foreach (var block in blocks)
			{
				if (!Blocks.Contains(block))
				{
					// Anonymous blocks are added only when some kept reference names them; named
					// blocks are always added when not already present.
					if (block.BlockSource != blockSourceType.Anonymous || blocksRefToAnonymousAndUsed.Contains(block.Name))		//avoid adding useless not used anonymous blocks
						Blocks.Add(block);
				}
			}

			return true;
		}

		private void ApplyAttributeTransforms<T>(List<Entity> entityList, BlockKeyedCollection<T> blockKeyedCollection) where T : Block, IKeyedCollectionDisposableItem<T>
		{
			foreach (var entity in entityList)
			{
				var blockRef = entity as BlockReference;
				if (blockRef != null && blockRef.Attributes.Count > 0)
				{
					// The full transformation is inverted and applied to each attribute plane, so
					// attribute planes end up expressed in the reference's local space.
					var transf = blockRef.GetFullTransformation(blockKeyedCollection, null);
					// A transformation that cannot be inverted leaves that reference's attributes
					// untouched and is only logged.
					if (!transf.Invert())
					{
						errorLog.AppendLine("Attribute reference transf: " + blockRef.BlockName);
						continue;
					}

					foreach (var attribute in blockRef.Attributes)
					{
						var pl = attribute.Value.Plane;
						attribute.Value.Plane = new Plane(transf * pl.Origin, transf * pl.AxisX, transf * pl.AxisY);
					}
				}
			}
		}
        #endregion

        #region logging support functions
        internal static string DescribeCaller(object obj, int uniqueSubObjs)
		{
			StackTrace stackTrace = new StackTrace();           // get call stack
			// uniqueSubObjs is the frame index counted from this method; 0 names DescribeCaller
			// itself and 1 names its caller.
			return (obj.GetType() + " " + stackTrace.GetFrame(uniqueSubObjs).GetMethod().Name + " ");
		}

		internal static string DescribeType(object obj)
		{
			return (obj.GetType() + " ID=0 ");
		}
        #endregion

        /// <summary>
        /// Retrieves list of block references that are contained inside file but there are not contained in blocks dictionary.
        /// </summary>
        private void CollectExternalBlocks(Dictionary<string, string> layerNameToBlockName, BlockExKeyedCollection blocks, List<Entity> list, out List<BlockReference> blockRefsOfMissingBlocks, out HashSet<string> blocksRefToAnonymousAndUsed)
		{
			blockRefsOfMissingBlocks = new List<BlockReference>();		 //elements that are not stored in blocks collection
			blocksRefToAnonymousAndUsed = new HashSet<string>();		 //elements that are stored in blocks collection

			foreach (var block in blocks)
			{
				//check block children
				SplitBlockReferences(layerNameToBlockName, blocks, block.Entities, blockRefsOfMissingBlocks, blocksRefToAnonymousAndUsed);
			}

			SplitBlockReferences(layerNameToBlockName, blocks, list, blockRefsOfMissingBlocks, blocksRefToAnonymousAndUsed);
		}

		private void SplitBlockReferences(Dictionary<string, string> layerNameToBlockName, BlockExKeyedCollection blocks, List<Entity> entityList, List<BlockReference> blockRefsOfMissingBlocks, HashSet<string> blocksRefToAnonymousAndUsed)
		{
			for (int blockIndex = 0; blockIndex < entityList.Count; ++blockIndex)
			{
				var blockRef = entityList[blockIndex] as BlockReference;
				if (blockRef != null)
				{
					// A name found in the layer map marks the reference as missing even if a block
					// of that name also exists, and it gets the mapped value as its EntityData.
					bool isLayer = layerNameToBlockName.ContainsKey(blockRef.BlockName);
					if (isLayer || !blocks.Contains(blockRef.BlockName))
					{
						if (isLayer)
							blockRef.EntityData = layerNameToBlockName[blockRef.BlockName];

						blockRefsOfMissingBlocks.Add(blockRef);
						entityList.RemoveAt(blockIndex);
						blockIndex--;
						continue;
					}

					// Only references that stay in the list are recorded here; this set later
					// decides which anonymous blocks are added to Blocks.
					blocksRefToAnonymousAndUsed.Add(blockRef.BlockName);
				}
			}
		}

		private System.IO.StreamWriter traceWriter;

		/// <summary>
		/// Print log information into file.
		/// </summary>
		/// <param name="text">Message to log.</param>
		[System.Diagnostics.Conditional("PRINT_AUTODESK")]
		void TraceLine(string text)
		{
			// Calls are compiled out unless PRINT_AUTODESK is defined; when it is, OpenTraceFile
			// must run first or traceWriter is null.
			traceWriter.WriteLine(text);
		}

		[System.Diagnostics.Conditional("PRINT_AUTODESK")]
		void OpenTraceFile()
		{
			traceWriter = new System.IO.StreamWriter("E:\\trace_eyeshot.txt");
		}

		[System.Diagnostics.Conditional("PRINT_AUTODESK")]
		void CloseTraceFile()
		{
			traceWriter.Close();
		}


		private Point3D basePointValue = Point3D.Origin;
		/// <summary>
		/// Gets the base point of the Drawing. To be called after the drawing is read.
		/// </summary>
		public Point3D BasePoint { get { return basePointValue; } }

		/// <summary>
		/// Sets the base point.
		/// </summary>
		/// <param name="originCoord">Insertion Base.</param>
		internal void SetBasePoint(Point3D originCoord)
		{
			this.basePointValue = originCoord;
		}

		private List<Entity> ReadEntities(string blockOriginalName, Dictionary<string, string> blocksNameToEntityData, Database db,
			Dictionary<string, string> layerNameToBlockName, out BlockExKeyedCollection blocks, out TextStyleKeyedCollection txtstylecol, out LineTypeKeyedCollection linetypecol, out Point3D min, out Point3D max,
			BackgroundWorker worker, DoWorkEventArgs args)
		{
			// A null or empty name means the top-level drawing: only then is the base point taken
			// from the database insertion base and layouts collected.
			if (string.IsNullOrEmpty(blockOriginalName))
			{
				blockOriginalName = string.Empty;
				SetBasePoint(new Point3D(db.Insbase.ToArray()));
			}

			// Bounds start inverted (min at the largest value, max at the smallest) so the first
			// point read replaces both.
			min = Point3D.MaxValue;
			max = Point3D.MinValue;

			double scale = db.Ltscale;
			var currentSpaceIsBlock = !string.IsNullOrEmpty(blockOriginalName);

			string originalCurrentSpaceName = string.Empty;
			if (currentSpaceIsBlock)
				originalCurrentSpaceName = blockOriginalName.Substring(0, blockOriginalName.Length - 1);  //removing the ending *

			// Line types are read before layers because ReadLayers receives the finished line type
			// collection.
			ReadLineTypes(db, originalCurrentSpaceName, scale, out linetypecol);

			ReadLayers(db, currentSpaceIsBlock, blockOriginalName, originalCurrentSpaceName, linetypecol);

			Layer defaultLayer = new Layer("Default");
			List<ObjectId> listOfBlocks = new List<ObjectId>();

			ReadTextStyles(db, out txtstylecol, originalCurrentSpaceName);

			List<Entity> lst = new List<Entity>();

			ObjectId entityOwnerId = ObjectId.Null;

			blocks = new BlockExKeyedCollection(StringComparer.CurrentCultureIgnoreCase);

            var items = new ReadEntityData(blockOriginalName, blocksNameToEntityData, defaultLayer, blocks, hatchImportModeField, skipProxiesEnabled, skipOleObjectsEnabled, null, txtstylecol, linetypecol);

			StopContinuousAnimation(worker);
			var btId = db.BlockTableId;
			using (var bt = (BlockTable)btId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
                ReadBlocks(db, bt, ref entityOwnerId, listOfBlocks, items, layerNameToBlockName, worker, args);

			ReadCurrentView(db);

			var vtId = db.ViewportTableId;
			using (var vt = (ViewportTable)vtId.Open(Teigha.DatabaseServices.OpenMode.ForRead))
			{
				foreach (ObjectId viewportId in vt)
					errorLog.AppendLine("Indexing:");
			}

			if (isAborted)
				return null;

			// Model entities are read from the record whose id ReadBlocks stored in entityOwnerId;
			// if it was never set, Null is opened.
			using (var blockTableRecord = (BlockTableRecord)entityOwnerId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
				ReadBlockEntities(blockTableRecord, lst, min, max, items, worker, args);

			if (string.IsNullOrEmpty(blockOriginalName))
			{
				for (int index = 0; index < listOfBlocks.Count; ++index)
				{
					ObjectId currentObjectId = listOfBlocks[index];

					using (var blockTableRecord = (BlockTableRecord)currentObjectId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
					{
						// Only block records tied to a layout add a Layouts entry. Two layouts
						// with the same name would make Add throw.
						if (blockTableRecord.LayoutId != ObjectId.Null)
						{
							string name;
							var layoutId = blockTableRecord.LayoutId;
							using (var layout = (Teigha.DatabaseServices.Layout)layoutId.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
								name = layout.LayoutName;

							var layoutEntitiesList = new List<Entity>();
							ReadBlockEntities(blockTableRecord, layoutEntitiesList, min, max, items, worker, args);
							Layouts.Add(name, layoutEntitiesList.ToArray());
						}
					}
				}
			}

			return lst;
		}

		private void ReadTextStyles(Database db, out TextStyleKeyedCollection txtstylecol, string baseBlockName)
		{
			txtstylecol = new TextStyleKeyedCollection();

			var dbid = db.TextStyleTableId;
			using (TextStyleTable tst = (TextStyleTable)dbid.Open(Teigha.DatabaseServices.OpenMode.ForRead))
			{
				foreach (ObjectId txtStyleId in tst)
				{
					using (TextStyleTableRecord tsr = (TextStyleTableRecord)txtStyleId.Open(Teigha.DatabaseServices.OpenMode.ForRead))
					{
						// Unnamed text styles are skipped and only the first style of each name is
						// kept.
						if (!string.IsNullOrEmpty(tsr.Name) && !txtstylecol.Contains(tsr.Name))
						{
							txtstylecol.Add(tsr.Name, (TextStyle)ReadTextStyle(tsr, baseBlockName));
						}
					}
				}
			}
		}

		private void ReadLineTypes(Database db, string baseBlockName, double scale, out LineTypeKeyedCollection linetypecol)
		{
			linetypecol = new LineTypeKeyedCollection();

			var dbid = db.LinetypeTableId;
			float numberOfPatternInUnitLength = 0;
			using (LinetypeTable lt = (LinetypeTable)dbid.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
			{
				foreach (ObjectId id in lt)
				{
					using (LinetypeTableRecord ltr = (LinetypeTableRecord)id.GetObject(Teigha.DatabaseServices.OpenMode.ForRead, false, true))
					{
						// A line type is kept if it has dashes and a positive pattern length, or
						// if its name is not reserved; reserved names without a pattern are
						// dropped.
						if (ltr.NumDashes > 0 && ltr.PatternLength > 0 || !LineTypeKeyedCollection.IsReservedName(ltr.Name))
						{
							float[] pattern = new float[ltr.NumDashes];
							for (int i = 0; i < ltr.NumDashes; ++i)
								pattern[i] = (float)(ltr.DashLengthAt(i) * scale);

							if (LinePattern.CheckPattern(pattern, false, ref numberOfPatternInUnitLength))
							{
								// The first line type with a given name wins; later duplicates are
								// ignored.
								if (!linetypecol.Contains(ltr.Name))
								{
									LinePatternEx valueToAdd = new LinePatternEx(ltr.Name, pattern, baseBlockName, ltr.AsciiDescription);
									linetypecol.Add(valueToAdd);
								}
							}
						}
					}
				}
			}
		}
    }
}
