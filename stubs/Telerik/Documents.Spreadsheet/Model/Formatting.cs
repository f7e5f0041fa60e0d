// Stands in for the cell formatting types of Telerik.Windows.Documents.Spreadsheet.Model: PatternFill and
// PatternType, ColumnWidth, CellValueFormat, CellBorders, CellBorder and CellBorderStyle. They are handed
// to the ClosedXML style of the cells they are set on (see RangeSelection).
using ClosedXML.Excel;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public interface IFill
    {
    }

    public enum PatternType
    {
        None,
        Solid
    }

    public class PatternFill : IFill
    {
        public PatternFill(PatternType patternType, ThemableColor patternColor, ThemableColor backgroundColor)
        {
            PatternType = patternType;
            PatternColor = patternColor;
            BackgroundColor = backgroundColor;
        }

        public PatternType PatternType { get; }

        public ThemableColor PatternColor { get; }

        public ThemableColor BackgroundColor { get; }

        // A solid fill is the pattern colour; no pattern shows the background colour unless it is transparent.
        internal void ApplyTo(IXLFill fill)
        {
            if (PatternType == PatternType.Solid)
            {
                fill.PatternType = XLFillPatternValues.Solid;
                fill.BackgroundColor = XLColor.FromColor(PatternColor.ToDrawingColor());
            }
            else if (BackgroundColor != null && BackgroundColor.LocalValue.A != 0)
            {
                fill.PatternType = XLFillPatternValues.Solid;
                fill.BackgroundColor = XLColor.FromColor(BackgroundColor.ToDrawingColor());
            }
            else
            {
                fill.PatternType = XLFillPatternValues.None;
            }
        }
    }

    // A column's width in device-independent units (96 to the inch).
    public class ColumnWidth
    {
        public ColumnWidth(double value, bool isCustom)
        {
            Value = value;
            IsCustom = isCustom;
        }

        public double Value { get; }

        public bool IsCustom { get; }

        // Excel measures columns in widths of the default font's digit, 7 units in Calibri 11.
        internal double InCharacters => Value / 7.0;
    }

    // An Excel number format such as "0.00" or "yyyy-mm-dd".
    public class CellValueFormat
    {
        public CellValueFormat(string formatString)
        {
            FormatString = formatString;
        }

        public string FormatString { get; }
    }

    public enum CellBorderStyle
    {
        None,
        Thin,
        Medium,
        Thick,
        Dashed,
        Dotted,
        Double,
        Hair
    }

    public class CellBorder
    {
        public CellBorder(CellBorderStyle style, ThemableColor color)
        {
            Style = style;
            Color = color;
        }

        public CellBorderStyle Style { get; }

        public ThemableColor Color { get; }

        internal static XLBorderStyleValues ToXL(CellBorderStyle style)
        {
            switch (style)
            {
                case CellBorderStyle.Thin: return XLBorderStyleValues.Thin;
                case CellBorderStyle.Medium: return XLBorderStyleValues.Medium;
                case CellBorderStyle.Thick: return XLBorderStyleValues.Thick;
                case CellBorderStyle.Dashed: return XLBorderStyleValues.Dashed;
                case CellBorderStyle.Dotted: return XLBorderStyleValues.Dotted;
                case CellBorderStyle.Double: return XLBorderStyleValues.Double;
                case CellBorderStyle.Hair: return XLBorderStyleValues.Hair;
                default: return XLBorderStyleValues.None;
            }
        }
    }

    public class CellBorders
    {
        // An empty set of borders whose sides are then set one by one.
        public CellBorders()
        {
        }

        public CellBorders(CellBorder left, CellBorder top, CellBorder right, CellBorder bottom, CellBorder insideHorizontal, CellBorder insideVertical, CellBorder diagonalUp, CellBorder diagonalDown)
        {
            Left = left;
            Top = top;
            Right = right;
            Bottom = bottom;
            InsideHorizontal = insideHorizontal;
            InsideVertical = insideVertical;
            DiagonalUp = diagonalUp;
            DiagonalDown = diagonalDown;
        }

        public CellBorder Left { get; set; }
        public CellBorder Top { get; set; }
        public CellBorder Right { get; set; }
        public CellBorder Bottom { get; set; }
        public CellBorder InsideHorizontal { get; set; }
        public CellBorder InsideVertical { get; set; }
        public CellBorder DiagonalUp { get; set; }
        public CellBorder DiagonalDown { get; set; }

        /// <summary>
        /// Only Left, Top, Right, Bottom and InsideHorizontal reach the ClosedXML border;
        /// InsideVertical, DiagonalUp and DiagonalDown are dropped here, whereas Telerik's
        /// SetBorders applies all eight sides.
        /// </summary>
        internal void ApplyTo(IXLBorder border)
        {
            Apply(Left, s => border.LeftBorder = s, c => border.LeftBorderColor = c);
            Apply(Top, s => border.TopBorder = s, c => border.TopBorderColor = c);
            Apply(Right, s => border.RightBorder = s, c => border.RightBorderColor = c);
            Apply(Bottom, s => border.BottomBorder = s, c => border.BottomBorderColor = c);
            Apply(InsideHorizontal, s => border.InsideBorder = s, c => border.InsideBorderColor = c);
        }

        private static void Apply(CellBorder side, System.Action<XLBorderStyleValues> style, System.Action<XLColor> color)
        {
            if (side == null)
            {
                return;
            }
            style(CellBorder.ToXL(side.Style));
            if (side.Color != null)
            {
                color(XLColor.FromColor(side.Color.ToDrawingColor()));
            }
        }
    }
}
