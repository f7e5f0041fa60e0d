// Stands in for Telerik.Windows.Documents.Spreadsheet.Model's named cell styles: CellStyleCollection,
// CellStyle, CellStyleCategory, RadHorizontalAlignment and RadVerticalAlignment. A style keeps its font
// and alignment and hands them to the ClosedXML style of the cells it is given to (SetStyleName).
using System.Collections.Generic;
using ClosedXML.Excel;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public enum CellStyleCategory
    {
        Custom,
        GoodBadAndNeutral,
        DataAndModel,
        TitlesAndHeadings,
        Themed,
        NumberFormat
    }

    public enum RadHorizontalAlignment
    {
        General,
        Left,
        Center,
        Right,
        Fill,
        Justify,
        CenterContinuous,
        Distributed
    }

    public enum RadVerticalAlignment
    {
        Top,
        Center,
        Bottom,
        Justify,
        Distributed
    }

    public class CellStyleCollection
    {
        private readonly Dictionary<string, CellStyle> styles = new Dictionary<string, CellStyle>(System.StringComparer.OrdinalIgnoreCase);

        // A style of a name already held is replaced.
        public CellStyle Add(string name, CellStyleCategory category, bool isRemovable)
        {
            var style = new CellStyle(name, category, isRemovable);
            styles[name] = style;
            return style;
        }

        public CellStyle this[string name] => name != null && styles.TryGetValue(name, out var style) ? style : null;

        public bool Contains(string name) => name != null && styles.ContainsKey(name);
    }

    public class CellStyle
    {
        internal CellStyle(string name, CellStyleCategory category, bool isRemovable)
        {
            Name = name;
            Category = category;
            IsRemovable = isRemovable;
        }

        public string Name { get; }

        public CellStyleCategory Category { get; }

        public bool IsRemovable { get; }

        public bool? IsBold { get; set; }

        public bool? IsItalic { get; set; }

        public ThemableFontFamily FontFamily { get; set; }

        // Device-independent units (96 to the inch), as Telerik takes them.
        public double? FontSize { get; set; }

        public RadHorizontalAlignment? HorizontalAlignment { get; set; }

        public RadVerticalAlignment? VerticalAlignment { get; set; }

        /// <summary>
        /// BeginUpdate and EndUpdate do nothing in this stub, whereas Telerik groups the style
        /// changes made between them into one update.
        /// </summary>
        public void BeginUpdate()
        {
        }

        public void EndUpdate()
        {
        }

        /// <summary>
        /// This copies the style's values onto the cells once, so a later change to the style does
        /// not reach them. In Telerik, cells keep the style's name and follow its later changes.
        /// </summary>
        internal void ApplyTo(IXLStyle style)
        {
            if (IsBold.HasValue) style.Font.Bold = IsBold.Value;
            if (IsItalic.HasValue) style.Font.Italic = IsItalic.Value;
            if (FontFamily != null) style.Font.FontName = FontFamily.Name;
            if (FontSize.HasValue) style.Font.FontSize = FontSize.Value * 72 / 96;
            if (HorizontalAlignment.HasValue) style.Alignment.Horizontal = ToXL(HorizontalAlignment.Value);
            if (VerticalAlignment.HasValue) style.Alignment.Vertical = ToXL(VerticalAlignment.Value);
        }

        private static XLAlignmentHorizontalValues ToXL(RadHorizontalAlignment alignment)
        {
            switch (alignment)
            {
                case RadHorizontalAlignment.Left: return XLAlignmentHorizontalValues.Left;
                case RadHorizontalAlignment.Center: return XLAlignmentHorizontalValues.Center;
                case RadHorizontalAlignment.Right: return XLAlignmentHorizontalValues.Right;
                case RadHorizontalAlignment.Fill: return XLAlignmentHorizontalValues.Fill;
                case RadHorizontalAlignment.Justify: return XLAlignmentHorizontalValues.Justify;
                case RadHorizontalAlignment.CenterContinuous: return XLAlignmentHorizontalValues.CenterContinuous;
                case RadHorizontalAlignment.Distributed: return XLAlignmentHorizontalValues.Distributed;
                default: return XLAlignmentHorizontalValues.General;
            }
        }

        private static XLAlignmentVerticalValues ToXL(RadVerticalAlignment alignment)
        {
            switch (alignment)
            {
                case RadVerticalAlignment.Top: return XLAlignmentVerticalValues.Top;
                case RadVerticalAlignment.Center: return XLAlignmentVerticalValues.Center;
                case RadVerticalAlignment.Justify: return XLAlignmentVerticalValues.Justify;
                case RadVerticalAlignment.Distributed: return XLAlignmentVerticalValues.Distributed;
                default: return XLAlignmentVerticalValues.Bottom;
            }
        }
    }
}
