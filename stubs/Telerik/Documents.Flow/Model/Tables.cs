// Stands in for Telerik.Windows.Documents.Flow.Model.Table, TableRow, TableCell and their collections.
using System.Collections;
using System.Collections.Generic;
using Telerik.Windows.Documents.Flow.Model.Styles;
using Telerik.Windows.Documents.Primitives;

namespace Telerik.Windows.Documents.Flow.Model
{
    public class Table : BlockBase
    {
        public Table(RadFlowDocument document) : base(document)
        {
            Rows = new TableRowCollection(this);
        }

        // A table of empty rows and cells.
        public Table(RadFlowDocument document, int rows, int columns) : this(document)
        {
            for (var i = 0; i < rows; i++)
            {
                var row = Rows.AddTableRow();
                for (var j = 0; j < columns; j++)
                {
                    row.Cells.AddTableCell();
                }
            }
        }

        public TableRowCollection Rows { get; }

        public string StyleId { get; set; }
    }

    public class TableRowCollection : IEnumerable<TableRow>
    {
        private readonly Table table;
        private readonly List<TableRow> rows = new List<TableRow>();

        internal TableRowCollection(Table table)
        {
            this.table = table;
        }

        public TableRow AddTableRow()
        {
            var row = new TableRow(table.Document);
            Add(row);
            return row;
        }

        public void Add(TableRow row)
        {
            row.Table = table;
            rows.Add(row);
        }

        public int Count => rows.Count;

        public TableRow this[int index] => rows[index];

        public IEnumerator<TableRow> GetEnumerator() => rows.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class TableRow
    {
        public TableRow(RadFlowDocument document)
        {
            Document = document;
            Cells = new TableCellCollection(this);
        }

        public RadFlowDocument Document { get; }

        public Table Table { get; internal set; }

        public TableCellCollection Cells { get; }
    }

    public class TableCellCollection : IEnumerable<TableCell>
    {
        private readonly TableRow row;
        private readonly List<TableCell> cells = new List<TableCell>();

        internal TableCellCollection(TableRow row)
        {
            this.row = row;
        }

        public TableCell AddTableCell()
        {
            var cell = new TableCell(row.Document);
            Add(cell);
            return cell;
        }

        public void Add(TableCell cell)
        {
            cell.Row = row;
            cells.Add(cell);
        }

        public int Count => cells.Count;

        public TableCell this[int index] => cells[index];

        public IEnumerator<TableCell> GetEnumerator() => cells.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class TableCell : BlockContainerBase
    {
        public TableCell(RadFlowDocument document) : base(document)
        {
        }

        public TableRow Row { get; internal set; }

        public TableWidthUnit PreferredWidth { get; set; }

        public VerticalAlignment VerticalAlignment { get; set; }

        public Padding? Padding
        {
            get => Properties.Padding.LocalValue;
            set => Properties.Padding.LocalValue = value;
        }

        public TableCellProperties Properties { get; } = new TableCellProperties();
    }
}
