// Stands in for Telerik.Windows.Documents.Spreadsheet.Model.ThemableColor and ThemableFontFamily: a colour
// and a font family as workbooks and flow documents take them (here always a plain, not a theme, value).
using System.Windows.Media;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public class ThemableColor
    {
        public ThemableColor(Color color)
        {
            LocalValue = color;
        }

        public Color LocalValue { get; }

        public static implicit operator ThemableColor(Color color) => new ThemableColor(color);

        public static ThemableColor FromArgb(byte alpha, byte red, byte green, byte blue)
        {
            return new ThemableColor(Color.FromArgb(alpha, red, green, blue));
        }

        internal System.Drawing.Color ToDrawingColor() => System.Drawing.Color.FromArgb(LocalValue.A, LocalValue.R, LocalValue.G, LocalValue.B);
    }

    public class ThemableFontFamily
    {
        public ThemableFontFamily(string familyName)
        {
            LocalValue = new FontFamily(familyName);
        }

        public FontFamily LocalValue { get; }

        internal string Name => LocalValue.Source;
    }
}
