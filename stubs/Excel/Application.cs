// Stands in for Microsoft Excel's automation object model (Excel.Application with its Workbooks,
// Workbook, Sheets, Worksheet and Range), which no COM server offers here. Only the members that the
// program calls late-bound after CreateObject("Excel.Application") are present. The workbooks are
// held as ClosedXML workbooks; a visible application writes them as XLSX files in the temp folder
// and opens them with the desktop's program for XLSX files, as Excel would show them.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Runtime.InteropServices;
using ClosedXML.Excel;

namespace Excel
{
    [ComVisible(true)]
    [ProgId("Excel.Application")]
    public class Application
    {
        private readonly List<Workbook> books = new List<Workbook>();
        private bool visible;
        private bool pending;

        public Application()
        {
            Workbooks = new Workbooks(this, books);
        }

        public Workbooks Workbooks { get; }

        public bool Visible
        {
            get => visible;
            set
            {
                visible = value;
                Changed();
            }
        }

        public bool UserControl { get; set; }

        // The program fills a visible workbook cell by cell; the workbooks are written once it hands
        // control back to the user, at the next idle of the message loop.
        internal void Changed()
        {
            if (!visible || pending)
            {
                return;
            }
            pending = true;
            System.Windows.Forms.Application.Idle += Show;
        }

        private void Show(object sender, EventArgs e)
        {
            System.Windows.Forms.Application.Idle -= Show;
            pending = false;
            foreach (var book in books)
            {
                book.Show();
            }
        }
    }

    public class Workbooks
    {
        private readonly Application application;
        private readonly List<Workbook> books;

        internal Workbooks(Application application, List<Workbook> books)
        {
            this.application = application;
            this.books = books;
        }

        public Workbook Add()
        {
            var book = new Workbook(application, "Book" + (books.Count + 1));
            books.Add(book);
            application.Changed();
            return book;
        }
    }

    public class Workbook
    {
        private readonly Application application;
        private readonly XLWorkbook book = new XLWorkbook();
        private readonly string name;
        private readonly string fullName;
        private bool opened;

        // A new workbook holds one empty sheet, Sheet1, which is active.
        internal Workbook(Application application, string name)
        {
            this.application = application;
            this.name = name;
            fullName = Path.Combine(Path.GetTempPath(), name + "-" + Guid.NewGuid().ToString("N").Substring(0, 8) + ".xlsx");
            Sheets = new Sheets(this, book);
            ActiveSheet = new Worksheet(this, book.Worksheets.Add("Sheet1"));
        }

        public Sheets Sheets { get; }

        public Worksheet ActiveSheet { get; internal set; }

        internal void Changed() => application.Changed();

        internal void Show()
        {
            foreach (var sheet in book.Worksheets)
            {
                sheet.TabActive = sheet == ActiveSheet.Sheet;
                sheet.TabSelected = sheet.TabActive;
            }
            book.SaveAs(fullName);
            if (opened)
            {
                return;
            }
            opened = true;
            try
            {
                Process.Start(new ProcessStartInfo(fullName) { UseShellExecute = true });
            }
            catch (Exception)
            {
                // No program here opens XLSX files: the user is told where the workbook is.
                System.Windows.Forms.MessageBox.Show(fullName, name);
            }
        }
    }

    public class Sheets
    {
        private readonly Workbook workbook;
        private readonly XLWorkbook book;

        internal Sheets(Workbook workbook, XLWorkbook book)
        {
            this.workbook = workbook;
            this.book = book;
        }

        // As in Excel, the new sheet takes the first free name SheetN, stands before the active sheet
        // and becomes the active one.
        public Worksheet Add()
        {
            var n = book.Worksheets.Count + 1;
            while (book.Worksheets.Contains("Sheet" + n))
            {
                n++;
            }
            var sheet = new Worksheet(workbook, book.Worksheets.Add("Sheet" + n, workbook.ActiveSheet.Sheet.Position));
            workbook.ActiveSheet = sheet;
            workbook.Changed();
            return sheet;
        }
    }

    public class Worksheet
    {
        private readonly Workbook workbook;

        internal Worksheet(Workbook workbook, IXLWorksheet sheet)
        {
            this.workbook = workbook;
            Sheet = sheet;
        }

        internal IXLWorksheet Sheet { get; }

        // ClosedXML refuses the names that Excel refuses (over 31 characters, or holding : \ / ? * [ ]).
        public string Name
        {
            get => Sheet.Name;
            set
            {
                Sheet.Name = value;
                workbook.Changed();
            }
        }

        // Rows and columns count from 1, as in Excel.
        public Range Cells(int row, int column) => new Range(workbook, Sheet.Cell(row, column));
    }

    public class Range
    {
        private readonly Workbook workbook;
        private readonly IXLCell cell;

        internal Range(Workbook workbook, IXLCell cell)
        {
            this.workbook = workbook;
            this.cell = cell;
        }

        // Null and DBNull empty the cell; numbers, text, dates, times and booleans are kept as such,
        // values of other types (a Guid, say) as their text.
        public object Value
        {
            set
            {
                cell.Value = value == null || value is DBNull ? Blank.Value : XLCellValue.FromObject(value);
                workbook.Changed();
            }
        }
    }
}
