// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.TextProperties: the font and size that the
// editor and blocks set text in.
using Telerik.Windows.Documents.Fixed.Model.Fonts;

namespace Telerik.Windows.Documents.Fixed.Model.Editing
{
    public class TextProperties
    {
        public FontBase Font { get; set; }

        public double FontSize { get; set; } = 12;

        internal FontBase FontOrDefault => Font ?? FontBase.Default;
    }
}
