// Stands in for Telerik.Windows.Documents.Fixed.Model.Fonts.FontBase: a font face (family, bold, italic)
// that text is drawn in. The face itself is found by PdfFontFiles when the PDF is written.
using PdfSharp.Drawing;

namespace Telerik.Windows.Documents.Fixed.Model.Fonts
{
    public class FontBase
    {
        internal FontBase(string familyName, bool isBold, bool isItalic)
        {
            FontFamily = familyName;
            IsBold = isBold;
            IsItalic = isItalic;
        }

        public string FontFamily { get; }

        public bool IsBold { get; }

        public bool IsItalic { get; }

        // Text with no font set is drawn in this one.
        internal static FontBase Default { get; } = new FontBase("Arial", false, false);

        internal XFont ToXFont(double size)
        {
            PdfFontFiles.Install();
            var style = IsBold && IsItalic ? XFontStyleEx.BoldItalic
                : IsBold ? XFontStyleEx.Bold
                : IsItalic ? XFontStyleEx.Italic
                : XFontStyleEx.Regular;
            return new XFont(FontFamily, size, style);
        }
    }
}
