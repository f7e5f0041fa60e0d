// Stands in for Telerik.Windows.Documents.Spreadsheet.PropertySystem.RangePropertyValue: what GetValue of
// a cell selection answers (the value of its first cell).
namespace Telerik.Windows.Documents.Spreadsheet.PropertySystem
{
    public class RangePropertyValue<T>
    {
        internal RangePropertyValue(T value)
        {
            Value = value;
        }

        public T Value { get; }
    }
}
