// Stands in for Telerik.Windows.Documents.Spreadsheet.Model.CellIndex and CellRange: zero-based cell
// positions (ClosedXML counts from one).
namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public class CellIndex
    {
        public CellIndex(int rowIndex, int columnIndex)
        {
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
        }

        public int RowIndex { get; }

        public int ColumnIndex { get; }
    }

    public class CellRange
    {
        public CellRange(int fromRowIndex, int fromColumnIndex, int toRowIndex, int toColumnIndex)
            : this(new CellIndex(fromRowIndex, fromColumnIndex), new CellIndex(toRowIndex, toColumnIndex))
        {
        }

        public CellRange(CellIndex fromIndex, CellIndex toIndex)
        {
            FromIndex = fromIndex;
            ToIndex = toIndex;
        }

        public CellIndex FromIndex { get; }

        public CellIndex ToIndex { get; }
    }
}
