/*
 * A block that also carries external-reference data: an export mode, an xref path, an xref name
 * and a block source. The three xref values change only from inside the assembly:
 * SetXReferenceData copies them from another block, and INameReceiver sets the name. The public
 * setters of ExportMode and XRefPath throw. All four values round-trip through GetObjectData and
 * the serialization constructor under matching keys, and BlockExKeyedCollection holds these
 * blocks.
 */
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using devDept.Serialization;
using System;
using System.Runtime.Serialization;

namespace devDept.Eyeshot.Translators
{
    [Serializable]
    public class BlockEx : Block, XRefItem, IDataEx, INameReceiver, IKeyedCollectionDisposableItem<BlockEx>, IEquatable<BlockEx>
    {
        #region Fields

        private string _xrefName;
        internal Translators.WriteAutodesk.blockExportType _exportMode;
        internal string _xRefPath;

        #endregion Fields

        #region Constructors

        internal BlockEx(string name, Geometry.Point3D origin)
            : base(name, origin)
        {
            
        }

        public BlockEx(string name)
            : base(name)
        {

        }

        /// <summary>
        /// Reads the same four keys that GetObjectData writes; renaming a key on one side alone
        /// breaks loading of saved data.
        /// </summary>
        public BlockEx(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            _exportMode = (Translators.WriteAutodesk.blockExportType)info.GetValue("exportMode", typeof(Translators.WriteAutodesk.blockExportType));
            _xRefPath = (string)info.GetValue("xRefPath", typeof(string));
            SetXRefName((string)info.GetValue("xrefName", typeof(string)));
            BlockSource = (blockSourceType)info.GetValue("blockSource", typeof(blockSourceType));
        }

        #endregion Constructors

        #region Properties

        public string XRefName
        {
            get { return _xrefName; }
        }

        internal void SetXRefName(string name)
        {
            _xrefName = name;
        }

        /// <summary>
        /// Callers that see the block only as an INameReceiver set its xref name this way, not the
        /// block's Name.
        /// </summary>
        void INameReceiver.SetName(string name)
        {
            SetXRefName(name);
        }

        #endregion Methods

        #region Methods

        /// <summary>
        /// Compares Name ordinally while ignoring case, so "Door" and "DOOR" count as equal. Xref
        /// data and BlockSource play no part.
        /// </summary>
        public bool Equals(BlockEx other)
        {
            return Name.Equals(other.Name, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Copies the export mode, xref path and xref name, but leaves BlockSource unchanged.
        /// </summary>
        public void SetXReferenceData(BlockEx another)
        {
            _exportMode = another._exportMode;
            _xRefPath = another._xRefPath;
            SetXRefName(another.XRefName);
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            base.GetObjectData(info, context);
            info.AddValue("exportMode", _exportMode);
            info.AddValue("xRefPath", _xRefPath);
            info.AddValue("xrefName", XRefName);
            info.AddValue("blockSource", BlockSource);
        }

        #endregion Methods

        #region IXReference interface
        public Translators.WriteAutodesk.blockExportType ExportMode
        {
            get => _exportMode;
            // Throwing here leaves the internal field and SetXReferenceData as the only ways to
            // change the export mode.
            set => throw new EyeshotException("Not supported via the API");
        }

        public string XRefPath
        {
            get => _xRefPath;
            set => throw new EyeshotException("Not supported via the API");
        }

        public blockSourceType BlockSource { get; set; }

        #endregion


        public override BlockSurrogate ConvertToSurrogate()
        {
            return new BlockExSurrogate(this);
        }
    }

    [Serializable]
    public class BlockExKeyedCollection : BlockKeyedCollection<BlockEx>
    {
        #region Constructors

        public BlockExKeyedCollection() : base() { 
        }

        public BlockExKeyedCollection(System.Collections.Generic.IEnumerable<BlockEx> collection) : base(collection) {
        }

        #endregion Constructors

        internal BlockExKeyedCollection(StringComparer comparer) : base(comparer) { 
        }
    }
}
