// Stands in for Telerik.Windows.Documents.Flow.Model.Styles: styles and their repository, the character,
// paragraph, table and table-cell properties (each a property with a LocalValue, unset when null), and the
// value types they take. Font sizes and lengths are device-independent units (96 to the inch).
using System.Collections;
using System.Collections.Generic;
using System.Windows;
using Telerik.Windows.Documents.Primitives;
using Telerik.Windows.Documents.Spreadsheet.Model;

namespace Telerik.Windows.Documents.Flow.Model.Styles
{
    public enum StyleType
    {
        Paragraph,
        Character,
        Table,
        TableCell,
        Numbering
    }

    public enum Alignment
    {
        Left,
        Center,
        Right,
        Justified
    }

    public enum VerticalAlignment
    {
        Top,
        Center,
        Bottom
    }

    public enum TableWidthUnitType
    {
        Auto,
        Fixed,
        Percent
    }

    public class TableWidthUnit
    {
        public TableWidthUnit(TableWidthUnitType type, double value)
        {
            Type = type;
            Value = value;
        }

        public TableWidthUnitType Type { get; }

        public double Value { get; }
    }

    public enum BorderStyle
    {
        None,
        Single,
        Dotted,
        Dashed,
        Double
    }

    public class Border
    {
        public Border(double thickness, BorderStyle style, ThemableColor color)
        {
            Thickness = thickness;
            Style = style;
            Color = color;
        }

        public double Thickness { get; }

        public BorderStyle Style { get; }

        public ThemableColor Color { get; }
    }

    public class TableBorders
    {
        public TableBorders(Border all)
        {
            Left = Top = Right = Bottom = InsideHorizontal = InsideVertical = all;
        }

        public Border Left { get; }
        public Border Top { get; }
        public Border Right { get; }
        public Border Bottom { get; }
        public Border InsideHorizontal { get; }
        public Border InsideVertical { get; }
    }

    public class TableCellBorders
    {
        public TableCellBorders(Border all)
        {
            Left = Top = Right = Bottom = all;
        }

        public Border Left { get; }
        public Border Top { get; }
        public Border Right { get; }
        public Border Bottom { get; }
    }

    public class StyleProperty<T>
    {
        public T LocalValue { get; set; }

        public bool HasLocalValue => LocalValue != null;
    }

    public class CharacterProperties
    {
        public StyleProperty<double?> FontSize { get; } = new StyleProperty<double?>();
        public StyleProperty<ThemableFontFamily> FontFamily { get; } = new StyleProperty<ThemableFontFamily>();
        public StyleProperty<ThemableColor> ForegroundColor { get; } = new StyleProperty<ThemableColor>();
        public StyleProperty<FontWeight?> FontWeight { get; } = new StyleProperty<FontWeight?>();
        public StyleProperty<FontStyle?> FontStyle { get; } = new StyleProperty<FontStyle?>();

        // The style a run takes its unset properties from.
        public string StyleId { get; set; }

        internal void CopyTo(CharacterProperties target)
        {
            target.FontSize.LocalValue = FontSize.LocalValue;
            target.FontFamily.LocalValue = FontFamily.LocalValue;
            target.ForegroundColor.LocalValue = ForegroundColor.LocalValue;
            target.FontWeight.LocalValue = FontWeight.LocalValue;
            target.FontStyle.LocalValue = FontStyle.LocalValue;
        }
    }

    public class ParagraphProperties
    {
        public StyleProperty<double?> SpacingBefore { get; } = new StyleProperty<double?>();
        public StyleProperty<double?> SpacingAfter { get; } = new StyleProperty<double?>();
        public StyleProperty<double?> LeftIndent { get; } = new StyleProperty<double?>();
    }

    public class TableProperties
    {
        public StyleProperty<TableBorders> Borders { get; } = new StyleProperty<TableBorders>();
        public StyleProperty<Padding?> TableCellPadding { get; } = new StyleProperty<Padding?>();
    }

    public class TableCellProperties
    {
        public StyleProperty<TableCellBorders> Borders { get; } = new StyleProperty<TableCellBorders>();
        public StyleProperty<bool?> CanWrapContent { get; } = new StyleProperty<bool?>();
        public StyleProperty<Padding?> Padding { get; } = new StyleProperty<Padding?>();
        public StyleProperty<ThemableColor> BackgroundColor { get; } = new StyleProperty<ThemableColor>();
    }

    public class Style
    {
        public Style(string styleId, StyleType styleType)
        {
            Id = styleId;
            StyleType = styleType;
        }

        public string Id { get; }

        public StyleType StyleType { get; }

        public CharacterProperties CharacterProperties { get; } = new CharacterProperties();

        public ParagraphProperties ParagraphProperties { get; } = new ParagraphProperties();

        public TableProperties TableProperties { get; } = new TableProperties();

        public TableCellProperties TableCellProperties { get; } = new TableCellProperties();
    }

    public class StyleRepository : IEnumerable<Style>
    {
        private readonly Dictionary<string, Style> styles = new Dictionary<string, Style>();

        // A style added again under the same id replaces the earlier one.
        public void Add(Style style)
        {
            styles[style.Id] = style;
        }

        public Style GetStyle(string styleId)
        {
            return styleId != null && styles.TryGetValue(styleId, out var style) ? style : null;
        }

        public IEnumerator<Style> GetEnumerator() => styles.Values.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
}
