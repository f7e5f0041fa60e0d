// Stands in for Telerik.Windows.Documents.Fixed.Model.Editing.TextProperties: the font and size that the
// editor and blocks set text in (and whether it is underlined).
using Telerik.Windows.Documents.Fixed.Model.Fonts;

namespace Telerik.Windows.Documents.Fixed.Model.Editing
{
    public class TextProperties
    {
        public FontBase Font { get; set; }

        public double FontSize { get; set; } = 12;

        public Flow.UnderlinePattern UnderlinePattern { get; set; }

        // Keeps the properties as they are now; disposing the result puts them back.
        public System.IDisposable Save()
        {
            return new Restorer(this, Font, FontSize, UnderlinePattern);
        }

        private sealed class Restorer : System.IDisposable
        {
            private readonly TextProperties owner;
            private readonly FontBase font;
            private readonly double fontSize;
            private readonly Flow.UnderlinePattern underline;

            internal Restorer(TextProperties owner, FontBase font, double fontSize, Flow.UnderlinePattern underline)
            {
                this.owner = owner;
                this.font = font;
                this.fontSize = fontSize;
                this.underline = underline;
            }

            public void Dispose()
            {
                owner.Font = font;
                owner.FontSize = fontSize;
                owner.UnderlinePattern = underline;
            }
        }

        internal FontBase FontOrDefault => Font ?? FontBase.Default;
    }
}
