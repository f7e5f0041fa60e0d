// Stands in for Telerik.Windows.Documents.Fixed.Model.Fonts.FontsRepository: makes a font from a WPF
// family, style and weight when a font file for it can be found on this machine.
using System.Windows;
using System.Windows.Media;

namespace Telerik.Windows.Documents.Fixed.Model.Fonts
{
    public static class FontsRepository
    {
        public static bool TryCreateFont(FontFamily fontFamily, FontStyle fontStyle, FontWeight fontWeight, out FontBase font)
        {
            font = null;
            if (fontFamily == null || string.IsNullOrEmpty(fontFamily.Source))
            {
                return false;
            }
            var italic = fontStyle != FontStyles.Normal;
            if (!PdfFontFiles.CanResolve(fontFamily.Source, fontWeight.IsBold, italic))
            {
                return false;
            }
            font = new FontBase(fontFamily.Source, fontWeight.IsBold, italic);
            return true;
        }
    }
}
