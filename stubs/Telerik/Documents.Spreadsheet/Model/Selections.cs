// Stands in for Telerik.Windows.Documents.Spreadsheet.Model.CellSelection, ColumnSelection and
// RowSelection: values and formatting set on cells, columns and rows, handed straight to the ClosedXML
// cells, columns and rows behind them. Font sizes are device-independent units (96 to the inch), as
// Telerik takes them; Excel keeps points.
using System;
using System.Globalization;
using ClosedXML.Excel;
using Telerik.Windows.Documents.Spreadsheet.PropertySystem;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public abstract class SelectionBase
    {
        internal abstract IXLStyle Style { get; }

        public void SetFill(IFill fill)
        {
            (fill as PatternFill)?.ApplyTo(Style.Fill);
        }

        public void SetForeColor(ThemableColor color)
        {
            Style.Font.FontColor = XLColor.FromColor(color.ToDrawingColor());
        }

        public void SetFontFamily(ThemableFontFamily fontFamily)
        {
            Style.Font.FontName = fontFamily.Name;
        }

        public void SetFontSize(double fontSize)
        {
            Style.Font.FontSize = fontSize * 72 / 96;
        }

        public void SetIsBold(bool isBold)
        {
            Style.Font.Bold = isBold;
        }

        public void SetIsItalic(bool isItalic)
        {
            Style.Font.Italic = isItalic;
        }

        public void SetIsWrapped(bool isWrapped)
        {
            Style.Alignment.WrapText = isWrapped;
        }

        public void SetFormat(CellValueFormat format)
        {
            Style.NumberFormat.Format = format.FormatString;
        }

        public void SetBorders(CellBorders borders)
        {
            borders.ApplyTo(Style.Border);
        }
    }

    public class CellSelection : SelectionBase
    {
        private readonly IXLRange range;
        private readonly Workbook workbook;

        internal CellSelection(IXLRange range, Workbook workbook = null)
        {
            this.range = range;
            this.workbook = workbook;
        }

        // Gives the cells the font and alignment of the workbook's style of that name.
        public void SetStyleName(string styleName)
        {
            workbook?.Styles[styleName]?.ApplyTo(range.Style);
        }

        internal override IXLStyle Style => range.Style;

        // Text is read as Excel reads what is typed: a leading apostrophe keeps the rest as text, a leading
        // "=" makes a formula, a number in the current culture becomes a number; anything else is text.
        public void SetValue(string value)
        {
            if (value == null)
            {
                range.Clear(XLClearOptions.Contents);
                return;
            }
            if (value.StartsWith("'", StringComparison.Ordinal))
            {
                SetValueAsText(value.Substring(1));
            }
            else if (value.StartsWith("=", StringComparison.Ordinal) && value.Length > 1)
            {
                range.FormulaA1 = value.Substring(1);
            }
            else if (double.TryParse(value, NumberStyles.Float | NumberStyles.AllowThousands, CultureInfo.CurrentCulture, out var number))
            {
                range.Value = number;
            }
            else
            {
                SetValueAsText(value);
            }
        }

        public void SetValue(double value)
        {
            range.Value = value;
        }

        public void SetValue(DateTime value)
        {
            range.Value = value;
        }

        public void SetValue(bool value)
        {
            range.Value = value;
        }

        public void SetValueAsText(string value)
        {
            foreach (var cell in range.Cells())
            {
                cell.SetValue(value ?? string.Empty);
                cell.Style.IncludeQuotePrefix = value != null && (value.StartsWith("=", StringComparison.Ordinal) || value.StartsWith("'", StringComparison.Ordinal));
            }
        }

        public RangePropertyValue<ICellValue> GetValue()
        {
            return new RangePropertyValue<ICellValue>(CellValue.Of(range.FirstCell()));
        }

        public void Merge()
        {
            range.Merge();
        }
    }

    public class ColumnSelection : SelectionBase
    {
        private readonly IXLColumn column;

        internal ColumnSelection(IXLColumn column)
        {
            this.column = column;
        }

        internal override IXLStyle Style => column.Style;

        public void SetWidth(ColumnWidth width)
        {
            column.Width = width.InCharacters;
        }

        public void SetHidden(bool hidden)
        {
            if (hidden) column.Hide(); else column.Unhide();
        }
    }

    public class RowSelection : SelectionBase
    {
        private readonly IXLRow row;

        internal RowSelection(IXLRow row)
        {
            this.row = row;
        }

        internal override IXLStyle Style => row.Style;
    }
}
