// Stands in for Telerik.Windows.Documents.Spreadsheet.Model.Workbook, Worksheet, their sheet collections
// and SheetType: a workbook held as a ClosedXML XLWorkbook, so that XlsxFormatProvider writes and reads
// real XLSX files. Rows and columns count from zero, as in Telerik's API.
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using ClosedXML.Excel;

namespace Telerik.Windows.Documents.Spreadsheet.Model
{
    public enum SheetType
    {
        Worksheet
    }

    public class Workbook
    {
        private readonly List<Worksheet> sheets = new List<Worksheet>();

        public Workbook() : this(new XLWorkbook())
        {
        }

        internal Workbook(XLWorkbook book)
        {
            Book = book;
            foreach (var sheet in book.Worksheets)
            {
                sheets.Add(new Worksheet(this, sheet));
            }
            // The style collection starts empty, even for an imported file. Telerik's collection
            // holds the built-in styles, such as Normal, and those read from the file.
            Styles = new CellStyleCollection();
            Sheets = new SheetCollection(this);
            Worksheets = new WorksheetCollection(this);
        }

        internal XLWorkbook Book { get; }

        internal List<Worksheet> SheetList => sheets;

        public SheetCollection Sheets { get; }

        public WorksheetCollection Worksheets { get; }

        public CellStyleCollection Styles { get; }

        // A new sheet takes the first free name Sheet1, Sheet2, ...
        internal Worksheet AddWorksheet()
        {
            var n = sheets.Count + 1;
            while (Book.Worksheets.Contains("Sheet" + n))
            {
                n++;
            }
            var sheet = new Worksheet(this, Book.Worksheets.Add("Sheet" + n));
            sheets.Add(sheet);
            return sheet;
        }
    }

    public class SheetCollection : IEnumerable<Worksheet>
    {
        private readonly Workbook workbook;

        internal SheetCollection(Workbook workbook)
        {
            this.workbook = workbook;
        }

        public Worksheet Add(SheetType type) => workbook.AddWorksheet();

        public int Count => workbook.SheetList.Count;

        public Worksheet this[int index] => workbook.SheetList[index];

        public IEnumerator<Worksheet> GetEnumerator() => workbook.SheetList.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class WorksheetCollection : IEnumerable<Worksheet>
    {
        private readonly Workbook workbook;

        internal WorksheetCollection(Workbook workbook)
        {
            this.workbook = workbook;
        }

        public Worksheet Add() => workbook.AddWorksheet();

        public int Count => workbook.SheetList.Count;

        public Worksheet this[int index] => workbook.SheetList[index];

        public IEnumerator<Worksheet> GetEnumerator() => workbook.SheetList.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Worksheet
    {
        internal Worksheet(Workbook workbook, IXLWorksheet sheet)
        {
            Workbook = workbook;
            Sheet = sheet;
            Cells = new Cells(sheet, workbook);
            Columns = new Columns(sheet);
            Rows = new Rows(sheet);
        }

        internal IXLWorksheet Sheet { get; }

        public Workbook Workbook { get; }

        public string Name
        {
            get => Sheet.Name;
            set => Sheet.Name = value;
        }

        public Cells Cells { get; }

        public Columns Columns { get; }

        public Rows Rows { get; }

        // The range from the first to the last cell in use; A1 alone for an empty sheet.
        public CellRange UsedCellRange
        {
            get
            {
                var used = Sheet.RangeUsed();
                if (used == null)
                {
                    return new CellRange(0, 0, 0, 0);
                }
                return new CellRange(used.FirstRow().RowNumber() - 1, used.FirstColumn().ColumnNumber() - 1,
                    used.LastRow().RowNumber() - 1, used.LastColumn().ColumnNumber() - 1);
            }
        }
    }

    public class Cells
    {
        private readonly IXLWorksheet sheet;
        private readonly Workbook workbook;

        internal Cells(IXLWorksheet sheet, Workbook workbook)
        {
            this.sheet = sheet;
            this.workbook = workbook;
        }

        public CellSelection this[int rowIndex, int columnIndex] => this[new CellIndex(rowIndex, columnIndex)];

        public CellSelection this[CellIndex index] => new CellSelection(sheet.Range(index.RowIndex + 1, index.ColumnIndex + 1, index.RowIndex + 1, index.ColumnIndex + 1), workbook);

        public CellSelection this[CellRange range] => new CellSelection(sheet.Range(
            System.Math.Min(range.FromIndex.RowIndex, range.ToIndex.RowIndex) + 1,
            System.Math.Min(range.FromIndex.ColumnIndex, range.ToIndex.ColumnIndex) + 1,
            System.Math.Max(range.FromIndex.RowIndex, range.ToIndex.RowIndex) + 1,
            System.Math.Max(range.FromIndex.ColumnIndex, range.ToIndex.ColumnIndex) + 1), workbook);
    }

    public class Columns
    {
        private readonly IXLWorksheet sheet;

        internal Columns(IXLWorksheet sheet)
        {
            this.sheet = sheet;
        }

        public ColumnSelection this[int columnIndex] => new ColumnSelection(sheet.Column(columnIndex + 1));

        /// <summary>Columns up to the last one in use (0 for an empty sheet), as the importers loop over them.</summary>
        public int Count => sheet.LastColumnUsed()?.ColumnNumber() ?? 0;
    }

    public class Rows
    {
        private readonly IXLWorksheet sheet;

        internal Rows(IXLWorksheet sheet)
        {
            this.sheet = sheet;
        }

        public RowSelection this[int rowIndex] => new RowSelection(sheet.Row(rowIndex + 1));

        /// <summary>Rows up to the last one in use (0 for an empty sheet).</summary>
        public int Count => sheet.LastRowUsed()?.RowNumber() ?? 0;
    }
}
