// Stands in for Telerik.Windows.Documents.Spreadsheet.Model.ICellValue, CellValueType and the value kinds
// behind them: what a cell holds as read from the ClosedXML cell.
using System;
using System.Globalization;
using ClosedXML.Excel;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public enum CellValueType
    {
        Empty,
        Number,
        Boolean,
        Text,
        Formula,
        Error,
        RichText
    }

    public interface ICellValue
    {
        // The value as text, as it was entered (a number in the current culture, a formula with its "=").
        string RawValue { get; }

        CellValueType ValueType { get; }
    }

    internal sealed class CellValue : ICellValue
    {
        private CellValue(string rawValue, CellValueType valueType)
        {
            RawValue = rawValue;
            ValueType = valueType;
        }

        public string RawValue { get; }

        public CellValueType ValueType { get; }

        public override string ToString() => RawValue;

        internal static ICellValue Of(IXLCell cell)
        {
            if (cell.HasFormula)
            {
                return new CellValue("=" + cell.FormulaA1, CellValueType.Formula);
            }
            var value = cell.Value;
            switch (value.Type)
            {
                case XLDataType.Blank:
                    return new CellValue(string.Empty, CellValueType.Empty);
                case XLDataType.Number:
                    return new CellValue(value.GetNumber().ToString(CultureInfo.CurrentCulture), CellValueType.Number);
                case XLDataType.DateTime:
                    return new CellValue(value.GetDateTime().ToOADate().ToString(CultureInfo.CurrentCulture), CellValueType.Number);
                case XLDataType.TimeSpan:
                    return new CellValue(value.GetTimeSpan().TotalDays.ToString(CultureInfo.CurrentCulture), CellValueType.Number);
                case XLDataType.Boolean:
                    return new CellValue(value.GetBoolean() ? "TRUE" : "FALSE", CellValueType.Boolean);
                case XLDataType.Error:
                    return new CellValue(value.ToString(CultureInfo.CurrentCulture), CellValueType.Error);
                default:
                    return new CellValue(value.GetText(), CellValueType.Text);
            }
        }
    }
}
