/*
 * Adds an XRefName to line pattern serialization. The pattern is rebuilt from its name, pattern
 * data and XRefName, and CopyDataToObject then applies the XRefName and the inherited data.
 */
using devDept.Eyeshot;
using Teigha.Geometry;

namespace devDept.Serialization
{
	public class LinePatternExSurrogate: LinePatternSurrogate
	{
		private string xRefName;

		public LinePatternExSurrogate(LinePatternEx lpEx) : base(lpEx)
		{
		}

		public string XRefName
		{
			get { return xRefName; }
			set { xRefName = value; }
		}

		protected override LinePattern ConvertToObject()
		{
            var lpEx = new LinePatternEx(Name, Pattern, XRefName);
            CopyDataToObject(lpEx);
			return lpEx;
		}
		
		/// <summary>
		/// The cast means only a LinePatternEx can be filled here.
		/// </summary>
		protected override void CopyDataToObject(LinePattern lp)
		{
			((LinePatternEx)lp).SetXRefName(XRefName);
			base.CopyDataToObject(lp);
		}
		protected override void CopyDataFromObject(LinePattern lp)
		{
			var lpEx = lp as LinePatternEx;

			XRefName = lpEx.XRefName;

			base.CopyDataFromObject(lp);
		}
	}
}
