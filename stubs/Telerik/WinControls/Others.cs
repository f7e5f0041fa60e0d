// Stand-in for Telerik UI for WinForms: RadPdfViewer (pages drawn by poppler's pdftoppm when present),
// RadPdfViewerNavigator, RadRichTextEditor with its RadDocument and DOCX provider (DocumentFormat.OpenXml),
// RadListView, RadPrintDocument, the grid's print dialog and the grid exports (XLSX through the spreadsheet
// stand-in, CSV, PDF through the fixed-document stand-in).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    /// <summary>Stands in for Telerik's RadPdfViewer: shows the pages of a PDF as images, one under the other.</summary>
    public class RadPdfViewer : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly FlowLayoutPanel pages = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoScroll = true, FlowDirection = FlowDirection.TopDown, WrapContents = false, BackColor = SystemColors.AppWorkspace };
        public RadPdfViewer() { Controls.Add(pages); }
        public string ThemeName { get; set; }
        public bool EnableKeyMap { get; set; }
        public bool PrintScalePageToPaperSize { get; set; }
        public float ThumbnailsScaleFactor { get; set; }
        public string DocumentFile { get; private set; }
        public int PageCount => pages.Controls.Count;
        public event EventHandler DocumentLoaded;
        public void LoadDocument(string fileName)
        {
            DocumentFile = fileName;
            foreach (Control c in pages.Controls) c.Dispose();
            pages.Controls.Clear();
            var dir = Path.Combine(Path.GetTempPath(), "pdfview_" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            try
            {
                var psi = new ProcessStartInfo("pdftoppm", "-png -r 72 \"" + fileName + "\" \"" + Path.Combine(dir, "p") + "\"") { UseShellExecute = false, CreateNoWindow = true };
                using (var p = Process.Start(psi)) p.WaitForExit(60000);
                foreach (var png in Directory.GetFiles(dir, "*.png").OrderBy(f => f.Length).ThenBy(f => f))
                {
                    Image img;
                    using (var fs = File.OpenRead(png)) img = new Bitmap(Image.FromStream(fs));
                    pages.Controls.Add(new PictureBox { Image = img, SizeMode = PictureBoxSizeMode.AutoSize, Margin = new Padding(8) });
                }
            }
            catch (Exception) { }
            finally { try { Directory.Delete(dir, true); } catch { } }
            if (pages.Controls.Count == 0) pages.Controls.Add(new Label { AutoSize = true, Text = Path.GetFileName(fileName) });
            DocumentLoaded?.Invoke(this, EventArgs.Empty);
        }
        public void LoadDocument(Stream stream)
        {
            // A stream is copied to a temporary file and loaded from there, because the pdftoppm
            // path only reads files.
            var tmp = Path.GetTempFileName();
            using (var f = File.Create(tmp)) stream.CopyTo(f);
            LoadDocument(tmp);
        }
        public void UnloadDocument() { pages.Controls.Clear(); DocumentFile = null; }
        /// <summary>Kept as set; the pages show at their own size.</summary>
        public bool FitFullPage { get; set; }
        /// <summary>
        /// Empty body in this stub. Telerik's FitToWidth scales the shown page to the viewer's
        /// width.
        /// </summary>
        public void FitToWidth() { }
        public void Print() { if (DocumentFile != null) Process.Start(new ProcessStartInfo("lp", "\"" + DocumentFile + "\"") { UseShellExecute = false }); }
    }
    /// <summary>Stands in for Telerik's RadPdfViewerNavigator: a tool strip for its viewer.</summary>
    public class RadPdfViewerNavigator : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly FlowLayoutPanel strip = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false };
        public RadPdfViewerNavigator()
        {
            Height = 30; Dock = DockStyle.Top; Controls.Add(strip);
            var row = new CommandBarRowElement(); var s = new CommandBarStripElement();
            row.Strips.Add(s);
            CommandBarElement.Rows.Add(row);
            s.Items.Changed = () => { strip.Controls.Clear(); foreach (var i in s.Items) strip.Controls.Add(i.HostControl); };
        }
        public string ThemeName { get; set; }
        /// <summary>
        /// Only stored. The navigator's items are not wired to this viewer, whereas Telerik's
        /// navigator pages, zooms and prints its associated viewer.
        /// </summary>
        public RadPdfViewer AssociatedViewer { get; set; }
        public RadCommandBarElement CommandBarElement { get; } = new RadCommandBarElement();
    }
    public class RadCommandBarElement : RadElement
    {
        public List<CommandBarRowElement> Rows { get; } = new List<CommandBarRowElement>();
    }

    /// <summary>Stands in for Telerik's RadRichTextEditor: shows a RadDocument's paragraphs.</summary>
    public class RadRichTextEditor : RichTextBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private Telerik.WinForms.Documents.Model.RadDocument document;
        public RadRichTextEditor() { ReadOnly = false; }
        public string ThemeName { get; set; }
        public Color BorderColor { get; set; }
        public Color SelectionFill { get; set; }
        public Telerik.WinForms.Documents.Model.RadDocument Document
        {
            get => document;
            // The document is shown as plain text, one paragraph per line, and Text is set only
            // when Document is assigned. Typing in the box does not change Document, unlike
            // Telerik's editor, where the document is the edited content.
            set { document = value; if (value != null) { value.Editor = this; Text = string.Join("\n", value.Paragraphs); } else Text = ""; }
        }
        public SizeF ScaleFactor { get => new SizeF(ZoomFactor, ZoomFactor); set => ZoomFactor = Math.Max(0.1f, Math.Min(60f, value.Width)); }
        public void Print()
        {
            using (var pd = MakePrintDocument()) { using (var d = new PrintDialog { Document = pd }) if (d.ShowDialog() == DialogResult.OK) pd.Print(); }
        }
        public void PrintPreview()
        {
            using (var pd = MakePrintDocument()) using (var d = new PrintPreviewDialog { Document = pd }) d.ShowDialog();
        }
        private PrintDocument MakePrintDocument()
        {
            var lines = Lines; int next = 0;
            var pd = new PrintDocument();
            pd.PrintPage += (s, e) =>
            {
                float y = e.MarginBounds.Top; var h = Font.GetHeight(e.Graphics);
                // Lines are drawn unwrapped, one per font height, so a long line runs past the
                // right margin instead of being laid out as Telerik prints a document.
                while (next < lines.Length && y + h <= e.MarginBounds.Bottom) { e.Graphics.DrawString(lines[next++], Font, Brushes.Black, e.MarginBounds.Left, y); y += h; }
                e.HasMorePages = next < lines.Length;
            };
            return pd;
        }
    }

    /// <summary>Stands in for Telerik's RadListView: items shown in a ListView.</summary>
    public class RadListView : ListView, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadListView() { View = System.Windows.Forms.View.List; }
        public string ThemeName { get; set; }
        public new ListViewItemCollection Items => base.Items;
        public bool AllowEdit { get => LabelEdit; set => LabelEdit = value; }
        public bool AllowRemove { get; set; }
        /// <summary>
        /// DataSource, DisplayMember and ValueMember are only stored and build no items.
        /// AllowRemove is also only stored. Telerik's RadListView binds its items to a data source.
        /// </summary>
        public object DataSource { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
    }

    /// <summary>Stands in for Telerik's RadPrintDocument: prints its associated grid's rows page by page.</summary>
    public class RadPrintDocument : PrintDocument
    {
        private int nextRow;
        public RadPrintDocument() { }
        public RadPrintDocument(IContainer container) { container?.Add(this); }
        public object AssociatedObject { get; set; }
        public Font HeaderFont { get; set; } = SystemFonts.DefaultFont;
        public Font FooterFont { get; set; } = SystemFonts.DefaultFont;
        public string MiddleHeader { get; set; }
        public string LeftHeader { get; set; }
        public string RightHeader { get; set; }
        public string MiddleFooter { get; set; }
        public string LeftFooter { get; set; }
        public string RightFooter { get; set; }
        public bool Landscape { get => DefaultPageSettings.Landscape; set => DefaultPageSettings.Landscape = value; }
        public RadPrintWatermark Watermark { get; set; }
        protected override void OnBeginPrint(PrintEventArgs e) { nextRow = 0; base.OnBeginPrint(e); }
        protected override void OnPrintPage(PrintPageEventArgs e)
        {
            base.OnPrintPage(e);
            // Only a plain DataGridView is printed. LeftHeader, RightHeader, every footer, and the
            // watermark's Pages and Font are never drawn, while Telerik prints headers, footers
            // and watermarks as set.
            if (!(AssociatedObject is DataGridView grid)) { e.HasMorePages = false; return; }
            var cols = grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            var font = grid.Font; var h = font.GetHeight(e.Graphics) + 4;
            float y = e.MarginBounds.Top;
            if (!string.IsNullOrEmpty(MiddleHeader)) { e.Graphics.DrawString(MiddleHeader, HeaderFont, Brushes.Black, e.MarginBounds.Left, y); y += h; }
            float total = cols.Sum(c => c.Width); float scale = total > 0 ? Math.Min(1f, e.MarginBounds.Width / total) : 1f;
            float x = e.MarginBounds.Left;
            foreach (var c in cols) { e.Graphics.DrawString(c.HeaderText, font, Brushes.Black, new RectangleF(x, y, c.Width * scale, h)); x += c.Width * scale; }
            y += h;
            while (nextRow < grid.Rows.Count && y + h <= e.MarginBounds.Bottom)
            {
                var r = grid.Rows[nextRow++];
                if (r.IsNewRow || !r.Visible) continue;
                x = e.MarginBounds.Left;
                foreach (var c in cols) { e.Graphics.DrawString(Convert.ToString(r.Cells[c.Index].FormattedValue), font, Brushes.Black, new RectangleF(x, y, c.Width * scale, h)); x += c.Width * scale; }
                y += h;
            }
            if (Watermark != null && !string.IsNullOrEmpty(Watermark.Text)) e.Graphics.DrawString(Watermark.Text, HeaderFont, Brushes.LightGray, e.MarginBounds.Left, e.MarginBounds.Top + e.MarginBounds.Height / 2);
            e.HasMorePages = nextRow < grid.Rows.Count;
        }
        public void Print2() => Print();
    }
    public class RadPrintWatermark
    {
        public string Text { get; set; }
        public string Pages { get; set; }
        public Font Font { get; set; }
    }
    /// <summary>Stands in for Telerik's RadPrintPreviewDialog.</summary>
    public class RadPrintPreviewDialog : PrintPreviewDialog
    {
        public string ThemeName { get; set; }
    }
    /// <summary>Stands in for Telerik's GridViewPrintSettingsDialog: the printer and page settings of a print document.</summary>
    public class GridViewPrintSettingsDialog : Form
    {
        public GridViewPrintSettingsDialog() { }
        public GridViewPrintSettingsDialog(PrintDocument document) { PrintDocument = document; }
        public string ThemeName { get; set; }
        public PrintDocument PrintDocument { get; set; }
        public bool ShowPreviewButton { get; set; }
        public new DialogResult ShowDialog()
        {
            // The standard PageSetupDialog is shown in place of Telerik's grid print settings
            // dialog, and ShowPreviewButton has no effect.
            using (var d = new PageSetupDialog { Document = PrintDocument ?? new PrintDocument() })
                return d.ShowDialog();
        }
    }
}

namespace Telerik.WinControls.UI.Export
{
    public enum HiddenOption { DoNotExport, ExportAlways, ExportAsHidden }
    public enum SummariesOption { ExportAll, ExportOnlyTop, ExportOnlyBottom, DoNotExport }

    /// <summary>The rows a grid export writes: visible columns in display order, visible data rows.</summary>
    public static class GridRows
    {
        internal static List<DataGridViewColumn> Columns(DataGridView grid, HiddenOption hidden) =>
            grid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible || hidden != HiddenOption.DoNotExport).OrderBy(c => c.DisplayIndex).ToList();
        internal static IEnumerable<DataGridViewRow> Rows(DataGridView grid) => grid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow && r.Visible);
    }

    /// <summary>Stands in for Telerik's ExportToCSV: the grid's rows to a delimited text file.</summary>
    public class ExportToCSV
    {
        private readonly RadGridView grid;
        public ExportToCSV(RadGridView grid) { this.grid = grid; }
        public string ColumnDelimiter { get; set; } = ",";
        public string RowDelimiter { get; set; } = "\r\n";
        public HiddenOption HiddenColumnOption { get; set; }
        /// <summary>
        /// HiddenRowOption and SummariesExportOption are ignored. Hidden rows are always left out
        /// by GridRows.Rows and no summary rows are written, unlike Telerik, which honours both
        /// options.
        /// </summary>
        public HiddenOption HiddenRowOption { get; set; }
        public SummariesOption SummariesExportOption { get; set; }
        public void RunExport(string fileName) => Write(grid, fileName);
        internal void Write(DataGridView grid, string fileName)
        {
            var cols = GridRows.Columns(grid, HiddenColumnOption);
            var sb = new StringBuilder();
            sb.Append(string.Join(ColumnDelimiter, cols.Select(c => Quote(c.HeaderText)))).Append(RowDelimiter);
            foreach (var r in GridRows.Rows(grid))
                sb.Append(string.Join(ColumnDelimiter, cols.Select(c => Quote(Convert.ToString(r.Cells[c.Index].FormattedValue))))).Append(RowDelimiter);
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
        }
        private string Quote(string s) => s != null && (s.Contains(ColumnDelimiter) || s.Contains("\"") || s.Contains("\n")) ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
    }

    /// <summary>Stands in for Telerik's ExportToExcelML: the grid's rows as an XLSX workbook (spreadsheet stand-in).</summary>
    public class ExportToExcelML
    {
        private readonly RadGridView grid;
        public ExportToExcelML(RadGridView grid) { this.grid = grid; }
        public string SheetName { get; set; } = "Sheet1";
        /// <summary>
        /// ExportVisualSettings is ignored, so cells are written without the grid's fonts or
        /// colours.
        /// </summary>
        public bool ExportVisualSettings { get; set; }
        public HiddenOption HiddenColumnOption { get; set; }
        public HiddenOption HiddenRowOption { get; set; }
        public SummariesOption SummariesExportOption { get; set; }
        public void RunExport(string fileName) => SpreadWriter.Write(grid, fileName, SheetName, HiddenColumnOption, null, null, false);
    }

    public static class SpreadWriter
    {
        internal static void Write(DataGridView grid, string fileName, string sheetName, HiddenOption hidden,
            Action<Telerik.Windows.Documents.Spreadsheet.Model.Workbook> created, Telerik.WinControls.Export.CellFormattingHandler cellFormatting, bool csv)
        {
            var cols = GridRows.Columns(grid, hidden);
            var wb = new Telerik.Windows.Documents.Spreadsheet.Model.Workbook();
            var ws = wb.Worksheets.Count > 0 ? wb.Worksheets[0] : wb.Worksheets.Add();
            if (!string.IsNullOrEmpty(sheetName)) ws.Name = sheetName;
            for (int c = 0; c < cols.Count; c++) ws.Cells[0, c].SetValue(cols[c].HeaderText ?? "");
            int row = 1;
            foreach (var r in GridRows.Rows(grid))
            {
                for (int c = 0; c < cols.Count; c++)
                {
                    var v = r.Cells[cols[c].Index].Value;
                    var cell = ws.Cells[row, c];
                    if (v == null || v is DBNull) { }
                    else if (v is DateTime d) cell.SetValue(d);
                    else if (v is bool b) cell.SetValue(b);
                    else if (v is IConvertible && !(v is string) && !(v is char)) cell.SetValue(Convert.ToDouble(v));
                    else cell.SetValue(Convert.ToString(v));
                    cellFormatting?.Invoke(grid, new Telerik.WinControls.Export.CellFormattingEventArgs(row, c, cell, (grid as RadGridView)?.Rows[r.Index].Cells[cols[c].Name]));
                }
                row++;
            }
            created?.Invoke(wb);
            using (var fs = File.Create(fileName))
                new Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx.XlsxFormatProvider().Export(wb, fs);
        }
    }

    /// <summary>Stands in for Telerik's ExportToPDF: the grid's rows as a table in a PDF (fixed-document stand-in).</summary>
    public class ExportToPDF
    {
        private readonly RadGridView grid;
        public ExportToPDF(RadGridView grid) { this.grid = grid; }
        public HiddenOption HiddenColumnOption { get; set; }
        public SummariesOption SummariesExportOption { get; set; }
        public bool ExportVisualSettings { get; set; }
        /// <summary>
        /// PdfExportSettingsTitle and ExportVisualSettings are ignored, and every page is a
        /// landscape table of equal-width columns in 8-point Arial.
        /// </summary>
        public string PdfExportSettingsTitle { get; set; }
        public void RunExport(string fileName) => PdfWriter.Write(grid, fileName, HiddenColumnOption);
    }
    public static class PdfWriter
    {
        internal static void Write(DataGridView grid, string fileName, HiddenOption hidden)
        {
            var cols = GridRows.Columns(grid, hidden);
            using (var doc = new PdfSharp.Pdf.PdfDocument())
            {
                var font = new PdfSharp.Drawing.XFont("Arial", 8);
                PdfSharp.Pdf.PdfPage page = null; PdfSharp.Drawing.XGraphics g = null; double y = 0;
                double width = 0;
                Action newPage = () =>
                {
                    g?.Dispose();
                    page = doc.AddPage(); page.Orientation = PdfSharp.PageOrientation.Landscape;
                    g = PdfSharp.Drawing.XGraphics.FromPdfPage(page); y = 30;
                    width = page.Width.Point - 60;
                    double x0 = 30; foreach (var c in cols) { g.DrawString(c.HeaderText ?? "", font, PdfSharp.Drawing.XBrushes.Black, new PdfSharp.Drawing.XRect(x0, y, width / Math.Max(1, cols.Count), 12), PdfSharp.Drawing.XStringFormats.TopLeft); x0 += width / Math.Max(1, cols.Count); }
                    y += 14;
                };
                newPage();
                foreach (var r in GridRows.Rows(grid))
                {
                    if (y > page.Height.Point - 30) newPage();
                    double x = 30;
                    foreach (var c in cols) { g.DrawString(Convert.ToString(r.Cells[c.Index].FormattedValue) ?? "", font, PdfSharp.Drawing.XBrushes.Black, new PdfSharp.Drawing.XRect(x, y, width / Math.Max(1, cols.Count), 12), PdfSharp.Drawing.XStringFormats.TopLeft); x += width / Math.Max(1, cols.Count); }
                    y += 12;
                }
                g?.Dispose();
                doc.Save(fileName);
            }
        }
    }
}

namespace Telerik.WinControls.Export
{
    public enum SpreadExportFormat { Xlsx, Pdf, Csv, Xlsm, Xls }
    public enum PdfExportFormat { Pdf }
    public enum GridViewExportFormat { Csv, ExcelML, Html, Pdf, Xlsx }
    public enum ExportFormat { Xlsx, Pdf, Csv }
    public class CellFormattingEventArgs : EventArgs
    {
        internal CellFormattingEventArgs(int rowIndex, int columnIndex, Telerik.Windows.Documents.Spreadsheet.Model.CellSelection cell) { GridRowIndex = rowIndex; GridColumnIndex = columnIndex; CellSelection = cell; }
        internal CellFormattingEventArgs(int rowIndex, int columnIndex, Telerik.Windows.Documents.Spreadsheet.Model.CellSelection cell, Telerik.WinControls.UI.GridViewCellInfo info) : this(rowIndex, columnIndex, cell) { GridCellInfo = info; GridRowInfoType = info?.RowInfo?.GetType(); }
        public int GridRowIndex { get; }
        public int GridColumnIndex { get; }
        public Telerik.WinControls.UI.GridViewCellInfo GridCellInfo { get; }
        public Type GridRowInfoType { get; }
        public Telerik.Windows.Documents.Spreadsheet.Model.CellSelection CellSelection { get; }
        public string ExportFormat { get; set; }
    }
    public delegate void CellFormattingHandler(object sender, CellFormattingEventArgs e);
    public class SpreadStreamCellFormattingEventArgs : EventArgs
    {
        public SpreadStreamCellFormattingEventArgs() { }
        public Type GridRowInfoType { get; internal set; }
        public SpreadStreamExportCell ExportCell { get; internal set; }
        public int GridRowIndex { get; set; }
        public int GridColumnIndex { get; set; }
    }
    public class SpreadStreamExportCell
    {
        public object Value { get; set; }
        public Type ColumnType { get; internal set; }
    }
    public class WorkbookCreatedEventArgs : EventArgs
    {
        public WorkbookCreatedEventArgs(Telerik.Windows.Documents.Spreadsheet.Model.Workbook workbook) { Workbook = workbook; }
        public Telerik.Windows.Documents.Spreadsheet.Model.Workbook Workbook { get; }
    }
    public delegate void WorkbookCreatedEventHandler(object sender, WorkbookCreatedEventArgs e);

    /// <summary>Stands in for Telerik's SpreadExportRenderer: announces the workbook before it is written.</summary>
    public class SpreadExportRenderer
    {
        public event WorkbookCreatedEventHandler WorkbookCreated;
        internal void RaiseCreated(Telerik.Windows.Documents.Spreadsheet.Model.Workbook wb) => WorkbookCreated?.Invoke(this, new WorkbookCreatedEventArgs(wb));
    }
}

namespace Telerik.WinControls.Export
{
    using Telerik.WinControls.UI;
    using Telerik.WinControls.UI.Export;
    public enum SpreadStreamExportFormat { Xlsx, Csv }
    /// <summary>Stands in for Telerik's SpreadStreamExportRenderer.</summary>
    public class SpreadStreamExportRenderer { }
    /// <summary>Stands in for Telerik's GridViewSpreadStreamExport: the grid's rows written as XLSX or CSV,
    /// each cell offered to CellFormatting first.</summary>
    public class GridViewSpreadStreamExport
    {
        private readonly RadGridView grid;
        public GridViewSpreadStreamExport(RadGridView grid) { this.grid = grid; }
        public bool ExportVisualSettings { get; set; }
        public HiddenOption HiddenColumnOption { get; set; }
        public HiddenOption HiddenRowOption { get; set; }
        public SummariesOption SummariesExportOption { get; set; }
        public bool FreezePinnedColumns { get; set; }
        public bool FreezeHeaderRow { get; set; }
        public string SheetName { get; set; } = "Sheet1";
        public SpreadStreamExportFormat ExportFormat { get; set; }
        public event EventHandler<SpreadStreamCellFormattingEventArgs> CellFormatting;
        /// <summary>
        /// The renderer argument, FreezePinnedColumns and FreezeHeaderRow are ignored, so no panes
        /// are frozen in the written file.
        /// </summary>
        public void RunExport(string fileName, SpreadStreamExportRenderer renderer)
        {
            // The values go through CellFormatting on a copy of the grid's rows before they are written.
            var cols = GridRows.Columns(grid, HiddenColumnOption);
            var table = new System.Data.DataTable();
            foreach (var c in cols) table.Columns.Add(c.HeaderText ?? c.Name, typeof(object));
            foreach (var r in GridRows.Rows(grid))
            {
                var values = new object[cols.Count];
                for (int i = 0; i < cols.Count; i++)
                {
                    var cell = new SpreadStreamExportCell { Value = r.Cells[cols[i].Index].Value, ColumnType = grid.Columns[cols[i].Name]?.GetType() };
                    CellFormatting?.Invoke(this, new SpreadStreamCellFormattingEventArgs { GridRowInfoType = typeof(GridViewDataRowInfo), ExportCell = cell, GridRowIndex = r.Index, GridColumnIndex = i });
                    values[i] = cell.Value;
                }
                table.Rows.Add(values);
            }
            var copy = new DataGridView { AutoGenerateColumns = true, BindingContext = new BindingContext() };
            copy.DataSource = table;
            foreach (DataGridViewColumn c in copy.Columns) c.HeaderText = table.Columns[c.Index].ColumnName;
            // The CSV branch writes through ExportToCSV with its default comma delimiter, whatever
            // was set elsewhere.
            if (ExportFormat == SpreadStreamExportFormat.Csv) new ExportToCSV(null).Write(copy, fileName);
            else SpreadWriter.Write(copy, fileName, SheetName, HiddenOption.ExportAlways, null, null, false);
        }
    }
    /// <summary>Stands in for Telerik's GridViewSpreadExport: the grid's rows to XLSX (spreadsheet stand-in), CSV or PDF.</summary>
    public class GridViewSpreadExport
    {
        private readonly RadGridView grid;
        public GridViewSpreadExport(RadGridView grid) { this.grid = grid; }
        /// <summary>
        /// sheetIndex is ignored, and the export always targets the workbook's first sheet.
        /// </summary>
        public GridViewSpreadExport(RadGridView grid, int sheetIndex) : this(grid) { }
        public bool ExportVisualSettings { get; set; }
        public HiddenOption HiddenColumnOption { get; set; }
        public HiddenOption HiddenRowOption { get; set; }
        public SummariesOption SummariesExportOption { get; set; }
        public bool FreezePinnedColumns { get; set; }
        public bool FreezeHeaderRow { get; set; }
        public string SheetName { get; set; } = "Sheet1";
        public Telerik.WinControls.Export.SpreadExportFormat ExportFormat { get; set; }
        public string CSVDelimiter { get; set; } = ",";
        public event Telerik.WinControls.Export.CellFormattingHandler CellFormatting;
        public void RunExport(string fileName, Telerik.WinControls.Export.SpreadExportRenderer renderer)
        {
            switch (ExportFormat)
            {
                case Telerik.WinControls.Export.SpreadExportFormat.Csv:
                    new ExportToCSV(grid) { ColumnDelimiter = CSVDelimiter, HiddenColumnOption = HiddenColumnOption }.RunExport(fileName); break;
                case Telerik.WinControls.Export.SpreadExportFormat.Pdf:
                    PdfWriter.Write(grid, fileName, HiddenColumnOption); break;
                // Xlsm and Xls also reach this branch and are written as an XLSX file, whereas
                // Telerik writes them in their own formats.
                default:
                    SpreadWriter.Write(grid, fileName, SheetName, HiddenColumnOption, wb => renderer?.RaiseCreated(wb), CellFormatting, false); break;
            }
        }
    }
}
