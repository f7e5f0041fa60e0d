/*
 * A NURBS curve drawn as a plain line strip with a line size of 1 and no compiled line pattern,
 * serialized through its own surrogate type.
 */
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using devDept.Serialization;
using System;
using System.Runtime.Serialization;

namespace devDept.Eyeshot.Translators
{
	[Serializable]
    public class CurveEx : Curve
    {
        #region Constructors

        public CurveEx(int degree, double[] knotVector, Geometry.Point4D[] ctrlPoints) : base(degree, knotVector, ctrlPoints, true) { }
		public CurveEx(SerializationInfo info, StreamingContext ctxt) : base(info, ctxt) { }

		#endregion Constructors

		#region Methods

		/// <summary>
		/// Left empty so no pattern data is compiled and DrawWire always draws a solid strip.
		/// </summary>
		protected override void CompilePattern(CompileParams data) { }
        
        protected override void DrawWire(DrawParams data)
        {
            data.RenderContext.Draw(drawData, primitiveType.LineStrip);
        }
        
        public override void SetLineWeight(RenderContextBase renderContext, float lineWeight)
        {
            // The requested lineWeight is ignored; every call sets a line size of 1.
            renderContext.SetLineSize(1);
        }

		public override EntitySurrogate ConvertToSurrogate()
		{
			return new CurveExSurrogate(this);
		}

		#endregion Methods
	}
}
