/*
 * Adds an XRefName to text style serialization. The style is rebuilt from its name, font family,
 * style, width factor and file name, and CopyDataToObject then sets the XRefName and the inherited
 * data.
 */
using devDept.Eyeshot;

namespace devDept.Serialization
{
	public class TextStyleExSurrogate : TextStyleSurrogate
	{
		private string xRefName;

		public TextStyleExSurrogate(TextStyleEx textStyleEx) : base(textStyleEx)
		{
		}

		public string XRefName
		{
			get { return xRefName; }
			set { xRefName = value; }
		}

		protected override TextStyle ConvertToObject()
		{
			var textStyleEx = new TextStyleEx(Name, FontFamilyName, Style, WidthFactor, FileName);
			CopyDataToObject(textStyleEx);
			return textStyleEx;
		}

		/// <summary>
		/// The cast means only a TextStyleEx can be filled here.
		/// </summary>
		protected override void CopyDataToObject(TextStyle ts)
		{
			((TextStyleEx)ts).SetXRefName(XRefName);
			base.CopyDataToObject(ts);
		}
		protected override void CopyDataFromObject(TextStyle ts)
		{
			var textStyleEx = ts as TextStyleEx;

			XRefName = textStyleEx.XRefName;

			base.CopyDataFromObject(ts);
		}
	}
}
