// Stands in for System.Windows.Media.FontFamily of WPF's PresentationCore, which Mono does not ship.
// Telerik's fixed-document API takes it to name a font (FontsRepository.TryCreateFont).
namespace System.Windows.Media
{
    public class FontFamily
    {
        public FontFamily(string familyName)
        {
            Source = familyName;
        }

        public string Source { get; }

        public override string ToString() => Source;
    }
}
