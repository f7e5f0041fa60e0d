// Stands in for System.Windows.FontStyle and FontStyles of WPF's PresentationCore, which Mono does not
// ship. Telerik's fixed-document API takes them when it creates a font.
namespace System.Windows
{
    public struct FontStyle
    {
        internal FontStyle(int style)
        {
            Style = style;
        }

        internal int Style { get; }

        public static bool operator ==(FontStyle left, FontStyle right) => left.Style == right.Style;
        public static bool operator !=(FontStyle left, FontStyle right) => left.Style != right.Style;
        public override bool Equals(object obj) => obj is FontStyle other && other.Style == Style;
        public override int GetHashCode() => Style;
    }

    public static class FontStyles
    {
        public static FontStyle Normal => new FontStyle(0);
        public static FontStyle Oblique => new FontStyle(1);
        public static FontStyle Italic => new FontStyle(2);
    }
}
