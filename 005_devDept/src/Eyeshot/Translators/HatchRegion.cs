/*
 * A region that also stores a hatch pattern name, scale and angle; each setter marks the entity
 * for regeneration and compilation. A region has no pattern when the name is null, empty or
 * "SOLID". In that case Regen triangulates each contour as its own Region and merges the meshes,
 * and EstimateBoundingBox collects the contours' boxes. With a pattern, both defer to the base
 * Region. A region with more than one contour is drawn in two stencil passes, and the three hatch
 * values are serialized under keys that the serialization constructor reads back.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;
using devDept.Serialization;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace devDept.Eyeshot.Translators
{
    [Serializable]
    public class HatchRegion : Region
    {
        #region Fields

        private double _hatchAngle;
        private string _hatchName;
        /// <summary>
        /// Scale starts at 1, so a hatch built without setting it reports a scale of 1.
        /// </summary>
        private double _hatchScale = 1;

        #endregion Fields

        #region Constructors

        public HatchRegion()
        {

        }

        /// <summary>
        /// Copies the base region first, then the three hatch values; Clone depends on this
        /// constructor.
        /// </summary>
        public HatchRegion(HatchRegion another)
            : base(another)
        {
            HatchScale = another.HatchScale;
            HatchName = another.HatchName;
            HatchAngle = another.HatchAngle;
        }

        public HatchRegion(ICurve outer, Plane pln) : base(outer, pln) { }
        public HatchRegion(ICurve outer) : base(outer) { }
        public HatchRegion(ICurve outer, Plane pln, bool sortAndOrient) : base(outer, pln, sortAndOrient) { }
        public HatchRegion(params ICurve[] contours) : base(contours) { }
        public HatchRegion(IList<ICurve> contours) : base(contours) { }
        public HatchRegion(IList<ICurve> contours, Plane pln) : base(contours, pln) { }
        public HatchRegion(IList<ICurve> contours, Plane pln, bool sortAndOrient) : base(contours, pln, sortAndOrient) { }

		/// <summary>
		/// These keys must match the ones written in GetObjectData.
		/// </summary>
		public HatchRegion(SerializationInfo info, StreamingContext context) : base(info, context) {
            HatchName = info.GetString("hatchName");
            HatchScale = info.GetDouble("hatchScale");
            HatchAngle = info.GetDouble("hatchAngle");
		}

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Lookups use the default case-sensitive comparer. The set is static and returned by
        /// reference, so a change made through PredefinedHatchNames is seen by every caller.
        /// </summary>
        static HashSet<string> _predefinedHatchNames = new HashSet<string>() { 
            "SOLID", "ANSI31", "ANSI32", "ANSI33", "ANSI34", "ANSI35", "ANSI36", "ANSI37", "ANSI38",
            "ANSI131", "ANSI132", "ANSI133", "ANSI134", "ANSI135", "ANSI136", "ANSI137", "ANSI138",
            "ANSI131F", "ANSI132F", "ANSI133F", "ANSI134F", "ANSI135F", "ANSI136F", "ANSI137F", "ANSI138F",
            "ANSI231A", "ANSI232A", "ANSI233A", "ANSI234A", "ANSI235A", "ANSI236A", "ANSI237A", "ANSI238A",
            "ANSI231B", "ANSI232B", "ANSI233B", "ANSI234B", "ANSI235B", "ANSI236B", "ANSI237B", "ANSI238B",
            "ANSI231C", "ANSI232C", "ANSI233C", "ANSI234C", "ANSI235C", "ANSI236Z", "ANSI237C", "ANSI238C",
            "AR-B816", "AR-B816C", "AR-B20", "AR-B20F", "AR-B88", "AR-B1216F", "AR-RROOF", "AR-RROOFF",
            "AR-SAND", "BOARD", "BRASS", "CLAY", "CORK", "CROSS", "DASH", "DOLMIT",
			"DOLMITF", "DOTS", "EARTH", "EGYPTIAN"
        };

        public string HatchName
        {
            get { return _hatchName; }
            set
            {
                _hatchName = value;
                RegenMode = Eyeshot.Entities.regenType.RegenAndCompile;
            }
        }

        public double HatchScale
        {
            get { return _hatchScale; }
            set
            {
                _hatchScale = value;
                RegenMode = Eyeshot.Entities.regenType.RegenAndCompile;
            }
        }

        public double HatchAngle
        {
            get { return _hatchAngle; }
            set
            {
                _hatchAngle = value;
                RegenMode = Eyeshot.Entities.regenType.RegenAndCompile;
            }
        }

        public static HashSet<string> PredefinedHatchNames
        {
            get { return _predefinedHatchNames; }
        }

        #endregion Properties

        #region Methods

        /// <summary>
        /// The check is case-sensitive, so a name such as "solid" counts as a pattern and takes the
        /// base Region paths.
        /// </summary>
        internal bool HasNoHatchPattern()
        {
            return string.IsNullOrEmpty(HatchName) || HatchName == "SOLID";
        }

        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            base.GetObjectData(info, context);
            info.AddValue("hatchName", HatchName);
            info.AddValue("hatchScale", HatchScale);
            info.AddValue("hatchAngle", HatchAngle);
        }

        #region Entity virtual members
        public override void Regen(RegenParams data)
        {
            if (!HasNoHatchPattern())
            {
                base.Regen(data);
                return;
            }

            var vertices = new List<Geometry.Point3D>();
            var triangles = new List<IndexTriangle>();
            var edges = new List<IndexLine>();
            int newVertsOffset = 0;

            Plane heightPlane = null;
            // The first contour fixes heightPlane. Later contours are built on that same plane, so
            // all pieces are triangulated in one plane.
            for (int i = 0; i < this.ContourList.Count; ++i)
            {
                Region region;
                if (i == 0)
                {
                    region = new Region(this.ContourList[i]);
                    heightPlane = region.Plane;
                }
                else
                {
                    region = new Region(this.ContourList[i], heightPlane);
                }

                region.Regen(data);
                vertices.AddRange(region.Vertices);
                foreach (var tr in region.Triangles)
                {
                    // Each sub-region's indices start at 0, so they are shifted by the number of
                    // vertices already collected. For example, if the first contour produced 4
                    // vertices, a second-contour triangle (0, 1, 2) becomes (4, 5, 6).
                    tr.V1 = tr.V1 + newVertsOffset;
                    tr.V2 = tr.V2 + newVertsOffset;
                    tr.V3 = tr.V3 + newVertsOffset;
                }
                triangles.AddRange(region.Triangles);

                foreach (var edge in region.Edges)
                {
                    edge.V1 = edge.V1 + newVertsOffset;
                    edge.V2 = edge.V2 + newVertsOffset;
                }
                edges.AddRange(region.Edges);
                newVertsOffset += region.Vertices.Length;
            }

            Vertices = vertices.ToArray();
            Triangles = triangles.ToArray();
            Edges = edges.ToArray();
            UpdateBoundingBox(data);
            // The mesh is now current, so the next pass only needs compiling.
            RegenMode = Entities.regenType.CompileOnly;
        }

        public override Geometry.Point3D[] EstimateBoundingBox(BlockKeyedCollection blocks)
        {
            if (!HasNoHatchPattern())
            {
                return base.EstimateBoundingBox(blocks);
            }

            var points = new List<Geometry.Point3D>();

            foreach (var contour in ContourList)
            {
                // Each contour is cast to Entity, so every ICurve in ContourList must also be an
                // Entity on this path.
                points.AddRange(((Entity)contour).EstimateBoundingBox(blocks));
            }

            return points.ToArray();
        }

        protected override void DrawForSelection(GfxDrawForSelectionParams data)
        {
            // For this one action mode the region is drawn with the normal Draw instead of the
            // selection drawing.
            if (data.ActionMode == (actionType)12)
            {
                base.Draw(data);
                return;
            }

            // Use the regular DrawForSelection procedure otherwise
            base.DrawForSelection(data);
        }

        protected override void Draw(DrawParams data)
        {
            if (this.ContourList.Count > 1) {
                // Contours are combined through the stencil buffer in two passes.
                RenderContextBase renderContext = data.RenderContext;

                // The shader and depth-stencil state saved here are restored by the pops at the
                // end of this branch.
                renderContext.PushShader();
                renderContext.PushDepthStencilState();

                renderContext.SetShader((shaderType)3, null, false);

                // First pass: only the stencil buffer is written.
                renderContext.SetColorMask((colorMaskFlags)0);
                renderContext.ClearDepthStencil(false, true, 0);

                renderContext.SetState((depthStencilStateType)13129);

                renderContext.PushRasterizerState();
                renderContext.SetState((rasterizerStateType)32);

                // The same geometry is drawn twice; this first draw writes only the stencil.
                base.Draw(data);

                renderContext.PopRasterizerState();
                renderContext.PopShader();

                // Second pass: color is written where the stencil test passes.
                renderContext.SetColorMask((colorMaskFlags)15);
                renderContext.SetState((depthStencilStateType)404137);

                // Second draw of the same geometry, this time producing color.
                base.Draw(data);

                renderContext.PopDepthStencilState();
                renderContext.PopShader();
                return;
            }
            // A single contour needs no stencil combining and is drawn directly.
            base.Draw(data);
        }

        /// <summary>
        /// Returns a HatchRegion rather than a plain Region, so the hatch name, scale and angle
        /// survive copying.
        /// </summary>
        public override object Clone()
        {
            return new HatchRegion(this);
        }

		#endregion Entity virtual members

		#endregion Methods

		public override EntitySurrogate ConvertToSurrogate()
		{
			return new HatchRegionSurrogate(this);
		}
	}
}
