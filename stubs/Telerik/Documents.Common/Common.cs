// Stands in for the types Telerik's document libraries share: Telerik.Windows.Documents.Primitives.Padding,
// Telerik.Windows.Documents.Model.PaperTypes, PaperTypeConverter and PageOrientation, and
// Telerik.Windows.Documents.Common.FormatProviders.IFormatProvider. Lengths are device-independent units
// (96 to the inch).
using System.IO;
using System.Windows;

namespace Telerik.Windows.Documents.Primitives
{
    public struct Padding
    {
        public Padding(double all) : this(all, all, all, all)
        {
        }

        public Padding(double left, double top, double right, double bottom)
        {
            Left = left;
            Top = top;
            Right = right;
            Bottom = bottom;
        }

        public double Left { get; }
        public double Top { get; }
        public double Right { get; }
        public double Bottom { get; }
    }
}

namespace Telerik.Windows.Documents.Model
{
    public enum PaperTypes
    {
        A0,
        A1,
        A2,
        A3,
        A4,
        A5,
        B4,
        B5,
        Letter,
        Legal,
        Executive,
        Tabloid
    }

    public enum PageOrientation
    {
        Portrait,
        Landscape
    }

    public static class PaperTypeConverter
    {
        // The portrait size of a paper type.
        public static Size ToSize(PaperTypes type)
        {
            switch (type)
            {
                case PaperTypes.A0: return Millimetres(841, 1189);
                case PaperTypes.A1: return Millimetres(594, 841);
                case PaperTypes.A2: return Millimetres(420, 594);
                case PaperTypes.A3: return Millimetres(297, 420);
                case PaperTypes.A5: return Millimetres(148, 210);
                case PaperTypes.B4: return Millimetres(250, 353);
                case PaperTypes.B5: return Millimetres(176, 250);
                case PaperTypes.Letter: return new Size(8.5 * 96, 11 * 96);
                case PaperTypes.Legal: return new Size(8.5 * 96, 14 * 96);
                case PaperTypes.Executive: return new Size(7.25 * 96, 10.5 * 96);
                case PaperTypes.Tabloid: return new Size(11 * 96, 17 * 96);
                default: return Millimetres(210, 297);
            }
        }

        private static Size Millimetres(double width, double height) => new Size(width * 96 / 25.4, height * 96 / 25.4);
    }
}

namespace Telerik.Windows.Documents.Common.FormatProviders
{
    public interface IFormatProvider<T>
    {
        T Import(Stream input);

        void Export(T document, Stream output);
    }
}
