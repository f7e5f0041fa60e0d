// Stands in for Telerik.Windows.Documents.Fixed.Model.ColorSpaces.RgbColor (and its base ColorBase):
// an sRGB colour with alpha, as fills, strokes and text take it.
using PdfSharp.Drawing;

namespace Telerik.Windows.Documents.Fixed.Model.ColorSpaces
{
    public abstract class ColorBase
    {
        internal abstract XColor ToXColor();
    }

    public class RgbColor : ColorBase
    {
        public RgbColor() : this(255, 0, 0, 0)
        {
        }

        public RgbColor(byte r, byte g, byte b) : this(255, r, g, b)
        {
        }

        public RgbColor(byte a, byte r, byte g, byte b)
        {
            A = a;
            R = r;
            G = g;
            B = b;
        }

        public byte A { get; }
        public byte R { get; }
        public byte G { get; }
        public byte B { get; }

        internal override XColor ToXColor() => XColor.FromArgb(A, R, G, B);
    }
}
