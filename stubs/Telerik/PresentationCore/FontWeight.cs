// Stands in for System.Windows.FontWeight and FontWeights of WPF's PresentationCore, which Mono does not
// ship. Telerik's fixed-document API takes them when it creates a font.
namespace System.Windows
{
    public struct FontWeight
    {
        internal FontWeight(int weight)
        {
            Weight = weight;
        }

        // The OpenType weight class: 400 normal, 700 bold. A default FontWeight counts as normal.
        internal int Weight { get; }

        internal bool IsBold => Weight >= 600;

        public static bool operator ==(FontWeight left, FontWeight right) => left.Weight == right.Weight;
        public static bool operator !=(FontWeight left, FontWeight right) => left.Weight != right.Weight;
        public override bool Equals(object obj) => obj is FontWeight other && other.Weight == Weight;
        public override int GetHashCode() => Weight;
    }

    public static class FontWeights
    {
        public static FontWeight Normal => new FontWeight(400);
        public static FontWeight Regular => new FontWeight(400);
        public static FontWeight Bold => new FontWeight(700);
    }
}
