// Stand-in for Telerik's pivot (Telerik.Pivot.Core and RadPivotGrid of UI for WinForms): group and aggregate
// descriptions, and a pivot grid that sums its DataSource's rows by the row and column groups (with grand
// totals) into a DataGridView, raising CellFormatting for each value cell. RadPivotFieldList lists the fields.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace Telerik.Pivot.Core
{
    public enum SortOrder { Ascending, Descending, None }
    public enum PivotAxis { Rows, Columns }
    public interface IGroup { object Name { get; } IGroup Parent { get; } }
    public interface IAggregateResultProvider { }
    /// <summary>Stands in for Telerik's GroupComparer: orders the groups of an axis.</summary>
    public abstract class GroupComparer : IComparer<IGroup>
    {
        public abstract int CompareGroups(IAggregateResultProvider results, IGroup left, IGroup right, PivotAxis axis);
        public int Compare(IGroup x, IGroup y) => CompareGroups(null, x, y, PivotAxis.Rows);
    }
    public class GroupNameComparerBase : GroupComparer
    {
        public override int CompareGroups(IAggregateResultProvider results, IGroup left, IGroup right, PivotAxis axis) => Comparer.Default.Compare(left?.Name, right?.Name);
    }
    public interface IGroupDescription
    {
        string DisplayName { get; }
        string GetUniqueName();
    }
    /// <summary>Stands in for Telerik's PropertyGroupDescription: groups rows by a field's value.</summary>
    public class PropertyGroupDescription : IGroupDescription
    {
        public string PropertyName { get; set; }
        public string CustomName { get; set; }
        public string DisplayName => CustomName ?? PropertyName;
        public SortOrder SortOrder { get; set; }
        public GroupComparer GroupComparer { get; set; }
        public string GetUniqueName() => PropertyName;
        public virtual object GroupKey(object value) => value is DBNull ? null : value;
    }
    public enum DateTimeStep { Year, Quarter, Month, Week, Day, Hour, Minute, Second }
    /// <summary>Stands in for Telerik's DateTimeGroupDescription: groups dates by year, quarter, month or week.</summary>
    public class DateTimeGroupDescription : PropertyGroupDescription
    {
        public DateTimeStep Step { get; set; }
        public override object GroupKey(object value)
        {
            if (!(value is DateTime d)) return base.GroupKey(value);
            switch (Step)
            {
                case DateTimeStep.Year: return d.Year;
                case DateTimeStep.Quarter: return "Q" + ((d.Month - 1) / 3 + 1);
                case DateTimeStep.Month: return CultureInfo.CurrentCulture.DateTimeFormat.GetAbbreviatedMonthName(d.Month);
                case DateTimeStep.Week: return CultureInfo.CurrentCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstFourDayWeek, DayOfWeek.Monday);
                case DateTimeStep.Day: return d.Date;
                default: return d;
            }
        }
    }
    /// <summary>Stands in for Telerik's PropertyAggregateDescription: a field's values summed, counted …</summary>
    public class PropertyAggregateDescription
    {
        public string PropertyName { get; set; }
        public string CustomName { get; set; }
        public string DisplayName => CustomName ?? (AggregateFunction?.DisplayName ?? "Sum") + " of " + PropertyName;
        public Aggregates.AggregateFunction AggregateFunction { get; set; } = Aggregates.AggregateFunctions.Sum;
        public string StringFormat { get; set; }
    }
}

namespace Telerik.Pivot.Core.Aggregates
{
    /// <summary>Stands in for Telerik's AggregateFunction: turns a group's values into one.</summary>
    public abstract class AggregateFunction
    {
        public abstract string DisplayName { get; }
        public abstract object Aggregate(IList<double> values);
    }
    internal class Fn : AggregateFunction
    {
        private readonly string name; private readonly Func<IList<double>, object> f;
        public Fn(string name, Func<IList<double>, object> f) { this.name = name; this.f = f; }
        public override string DisplayName => name;
        public override object Aggregate(IList<double> values) => f(values);
    }
    public static class AggregateFunctions
    {
        public static AggregateFunction Sum { get; } = new Fn("Sum", v => v.Sum());
        public static AggregateFunction Count { get; } = new Fn("Count", v => (double)v.Count);
        public static AggregateFunction Average { get; } = new Fn("Average", v => v.Count == 0 ? (object)null : v.Average());
        public static AggregateFunction Min { get; } = new Fn("Min", v => v.Count == 0 ? (object)null : v.Min());
        public static AggregateFunction Max { get; } = new Fn("Max", v => v.Count == 0 ? (object)null : v.Max());
        public static AggregateFunction Product { get; } = new Fn("Product", v => v.Aggregate(1.0, (a, b) => a * b));
        public static AggregateFunction StdDev { get; } = new Fn("StdDev", v => { if (v.Count < 2) return null; var m = v.Average(); return Math.Sqrt(v.Sum(x => (x - m) * (x - m)) / (v.Count - 1)); });
        public static AggregateFunction StdDevP { get; } = new Fn("StdDevP", v => { if (v.Count < 1) return null; var m = v.Average(); return Math.Sqrt(v.Sum(x => (x - m) * (x - m)) / v.Count); });
        public static AggregateFunction Var { get; } = new Fn("Var", v => { if (v.Count < 2) return null; var m = v.Average(); return v.Sum(x => (x - m) * (x - m)) / (v.Count - 1); });
        public static AggregateFunction VarP { get; } = new Fn("VarP", v => { if (v.Count < 1) return null; var m = v.Average(); return v.Sum(x => (x - m) * (x - m)) / v.Count; });
    }
}

namespace Telerik.WinControls.UI.PivotGrid
{
    public class GroupsExpandBehavior
    {
        public bool Expanded { get; set; } = true;
        public int UpToLevel { get; set; }
    }
}

namespace Telerik.WinControls.UI
{
    using Telerik.Pivot.Core;
    public enum TotalsPos { None, First, Last, Both }
    public enum PivotLayout { Tabular, Compact, Outline }

    /// <summary>Stands in for Telerik's PivotGroupNode: a group on an axis (with its parent group).</summary>
    public class PivotGroupNode : IGroup
    {
        internal PivotGroupNode(object name, PivotGroupNode parent) { Name = name; Parent = parent; }
        public object Name { get; }
        public PivotGroupNode Parent { get; }
        IGroup IGroup.Parent => Parent;
        public override string ToString() => Convert.ToString(Name);
    }
    public class PivotCellElement : LightVisualElement
    {
        public PivotGroupNode Row { get; internal set; }
        public PivotGroupNode Column { get; internal set; }
        public object Value { get; internal set; }
        public bool IsInGrandTotalRow { get; internal set; }
        public bool IsInGrandTotalColumn { get; internal set; }
        public bool IsInSubTotalRow { get; internal set; }
        public bool IsInSubTotalColumn { get; internal set; }
        public bool IsKPI { get; internal set; }
    }
    public class PivotCellEventArgs : EventArgs
    {
        internal PivotCellEventArgs(PivotCellElement e) { CellElement = e; }
        public PivotCellElement CellElement { get; }
    }
    public delegate void PivotCellEventHandler(object sender, PivotCellEventArgs e);
    public class GroupDescriptorElementCreatingEventArgs : EventArgs
    {
        public object GroupDescriptorElement { get; set; }
    }
    public delegate void GroupDescriptorElementCreatingEventHandler(object sender, GroupDescriptorElementCreatingEventArgs e);

    public class PivotGridElement : RadElement
    {
        internal readonly RadPivotGrid Owner;
        internal PivotGridElement(RadPivotGrid owner) { Owner = owner; }
        public IList<IGroupDescription> RowGroupDescriptions => Owner.RowGroupDescriptions;
        public IList<IGroupDescription> ColumnGroupDescriptions => Owner.ColumnGroupDescriptions;
        public IList<PropertyAggregateDescription> AggregateDescriptions => Owner.AggregateDescriptions;
        /// <summary>
        /// ColumnWidth is stored but never applied to the grid's columns in this stub, while
        /// Telerik's pivot element uses it as the width of its value columns.
        /// </summary>
        public int ColumnWidth { get; set; } = 80;
        public void SetRowHeaderWidth(int width) { Owner.RowHeaderWidth = width; }
        public void SetRowHeaderWidth(int width, int level) { Owner.RowHeaderWidth = width; if (level < Owner.GridView.Columns.Count) Owner.GridView.Columns[level].Width = Math.Max(2, width); }
    }
    /// <summary>Stands in for Telerik's RadPivotGrid.</summary>
    public class RadPivotGrid : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly DataGridView view = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, RowHeadersVisible = false };
        private object dataSource;
        private readonly Dictionary<(int, int), PivotCellElement> cells = new Dictionary<(int, int), PivotCellElement>();
        internal int RowHeaderWidth = 120;
        public RadPivotGrid()
        {
            PivotGridElement = new PivotGridElement(this);
            Controls.Add(view);
            view.CellFormatting += (s, e) =>
            {
                if (CellFormatting == null || !cells.TryGetValue((e.RowIndex, e.ColumnIndex), out var el)) return;
                el.BackColor = Color.Empty; el.ForeColor = Color.Empty; el.Text = Convert.ToString(e.Value);
                CellFormatting(this, new PivotCellEventArgs(el));
                if (!el.BackColor.IsEmpty) e.CellStyle.BackColor = el.BackColor;
                if (!el.ForeColor.IsEmpty) e.CellStyle.ForeColor = el.ForeColor;
                if (el.Font != null) e.CellStyle.Font = el.Font;
                if (el.Text != Convert.ToString(e.Value)) { e.Value = el.Text; e.FormattingApplied = true; }
            };
        }
        /// <summary>
        /// ThemeName is only stored here; in Telerik's controls, setting it applies the named
        /// theme.
        /// </summary>
        public string ThemeName { get; set; }
        public PivotGridElement PivotGridElement { get; }
        public IList<IGroupDescription> RowGroupDescriptions { get; } = new List<IGroupDescription>();
        public IList<IGroupDescription> ColumnGroupDescriptions { get; } = new List<IGroupDescription>();
        public IList<PropertyAggregateDescription> AggregateDescriptions { get; } = new List<PropertyAggregateDescription>();
        /// <summary>
        /// The expand behaviors and both header layouts are stored but never read. Every group is
        /// shown flat, with one key column per row group, while Telerik's grid uses these to expand
        /// or collapse groups and to lay out the headers.
        /// </summary>
        public PivotGrid.GroupsExpandBehavior ColumnGroupsExpandBehavior { get; set; }
        public PivotGrid.GroupsExpandBehavior RowGroupsExpandBehavior { get; set; }
        /// <summary>
        /// Neither subtotal position is read, so no subtotal rows or columns are built and
        /// IsInSubTotalRow, IsInSubTotalColumn and IsKPI stay false, unlike Telerik's grid, which
        /// shows subtotals where these positions say.
        /// </summary>
        public TotalsPos ColumnsSubTotalsPosition { get; set; }
        public TotalsPos ColumnGrandTotalsPosition { get; set; } = TotalsPos.Last;
        public TotalsPos RowsSubTotalsPosition { get; set; }
        /// <summary>
        /// Only None is told apart here: First, Last and Both all give one grand total after the
        /// groups, a row at the bottom and columns at the right, where Telerik's grid places it
        /// first, last or on both sides.
        /// </summary>
        public TotalsPos RowGrandTotalsPosition { get; set; } = TotalsPos.Last;
        public PivotLayout RowHeadersLayout { get; set; }
        public PivotLayout ColumnHeadersLayout { get; set; }
        public int RowHeight { get => view.RowTemplate.Height; set => view.RowTemplate.Height = Math.Max(4, value); }
        public event PivotCellEventHandler CellFormatting;
        public event GroupDescriptorElementCreatingEventHandler GroupDescriptorElementCreating;
        public event EventHandler UpdateCompleted;
        public DataGridView GridView => view;
        public object DataSource { get => dataSource; set { dataSource = value; ReloadData(); } }
        public void Print(bool showDialog, System.Drawing.Printing.PrintDocument document)
        {
            var pd = document as RadPrintDocument ?? new RadPrintDocument();
            pd.AssociatedObject = view;
            if (!showDialog) { pd.Print(); return; }
            using (var d = new PrintDialog { Document = pd }) if (d.ShowDialog() == DialogResult.OK) pd.Print();
        }
        public void Print() { using (var pd = new RadPrintDocument { AssociatedObject = view }) using (var d = new PrintDialog { Document = pd }) if (d.ShowDialog() == DialogResult.OK) pd.Print(); }

        private static object Field(object row, string name) => row is DataRowView drv ? drv[name] : row is DataRow dr ? dr[name] : TypeDescriptor.GetProperties(row).Find(name, true)?.GetValue(row);
        private static PivotGroupNode Chain(object[] key)
        {
            PivotGroupNode n = null;
            foreach (var k in key) n = new PivotGroupNode(k, n);
            return n;
        }
        private sealed class KeyComparer : IEqualityComparer<object[]>
        {
            public bool Equals(object[] a, object[] b) => a.Length == b.Length && a.Zip(b, (x, y) => Equals(x, y)).All(t => t);
            public int GetHashCode(object[] a) => a.Aggregate(17, (h, x) => h * 31 + (x?.GetHashCode() ?? 0));
        }
        private List<object[]> Keys(IEnumerable<object[]> keys, IList<IGroupDescription> groups)
        {
            var list = keys.Distinct(new KeyComparer()).ToList();
            list.Sort((a, b) =>
            {
                for (int i = 0; i < a.Length; i++)
                {
                    var g = groups[i] as PropertyGroupDescription;
                    int c = g?.GroupComparer != null ? g.GroupComparer.CompareGroups(null, new PivotGroupNode(a[i], null), new PivotGroupNode(b[i], null), PivotAxis.Rows) : Comparer.Default.Compare(a[i], b[i]);
                    if (g != null && g.SortOrder == SortOrder.Descending) c = -c;
                    if (c != 0) return c;
                }
                return 0;
            });
            return list;
        }
        /// <summary>Sums the rows by their groups and shows the table.</summary>
        public void ReloadData()
        {
            // Raised once per reload with no element set, where Telerik raises it for each group
            // descriptor element it creates and passes that element.
            GroupDescriptorElementCreating?.Invoke(this, new GroupDescriptorElementCreatingEventArgs());
            view.Columns.Clear(); view.Rows.Clear(); cells.Clear();
            var rows = dataSource == null ? new List<object>() : (ListBindingHelper.GetList(dataSource) as IEnumerable)?.Cast<object>().ToList() ?? new List<object>();
            if (rows.Count == 0 || AggregateDescriptions.Count == 0) return;
            object[] KeyOf(object row, IList<IGroupDescription> groups) => groups.Select(g => (g as PropertyGroupDescription)?.GroupKey(Field(row, g.GetUniqueName()))).ToArray();
            var rowKeys = Keys(rows.Select(r => KeyOf(r, RowGroupDescriptions)), RowGroupDescriptions);
            var colKeys = Keys(rows.Select(r => KeyOf(r, ColumnGroupDescriptions)), ColumnGroupDescriptions);
            var cmp = new KeyComparer();
            var data = new Dictionary<object[], Dictionary<object[], List<object>>>(cmp);
            foreach (var r in rows)
            {
                var rk = KeyOf(r, RowGroupDescriptions); var ck = KeyOf(r, ColumnGroupDescriptions);
                if (!data.TryGetValue(rk, out var byCol)) data[rk] = byCol = new Dictionary<object[], List<object>>(cmp);
                if (!byCol.TryGetValue(ck, out var l)) byCol[ck] = l = new List<object>();
                l.Add(r);
            }
            object Agg(IEnumerable<object> rs, PropertyAggregateDescription a)
            {
                var values = new List<double>();
                foreach (var r in rs) { var v = Field(r, a.PropertyName); if (v == null || v is DBNull) continue; if (a.AggregateFunction == Pivot.Core.Aggregates.AggregateFunctions.Count) values.Add(1); else { try { values.Add(Convert.ToDouble(v, CultureInfo.InvariantCulture)); } catch { } } }
                return a.AggregateFunction.Aggregate(values);
            }
            foreach (var g in RowGroupDescriptions) view.Columns.Add("r_" + view.Columns.Count, g.DisplayName);
            bool colTotals = ColumnGrandTotalsPosition != TotalsPos.None && ColumnGroupDescriptions.Count > 0;
            foreach (var ck in colKeys) foreach (var a in AggregateDescriptions)
                    view.Columns.Add("c_" + view.Columns.Count, string.Join(" / ", ck.Select(Convert.ToString)) + (AggregateDescriptions.Count > 1 || ck.Length == 0 ? (ck.Length > 0 ? " - " : "") + a.DisplayName : ""));
            if (colTotals) foreach (var a in AggregateDescriptions) view.Columns.Add("t_" + view.Columns.Count, "Grand Total" + (AggregateDescriptions.Count > 1 ? " - " + a.DisplayName : ""));
            void AddRow(object[] rk, IEnumerable<object> rowRows, bool total)
            {
                var values = new List<object>();
                values.AddRange(total ? new object[] { "Grand Total" }.Concat(Enumerable.Repeat<object>("", Math.Max(0, RowGroupDescriptions.Count - 1))).Take(RowGroupDescriptions.Count) : rk);
                int firstValue = values.Count;
                var rowNode = total ? null : Chain(rk);
                var elements = new List<PivotCellElement>();
                foreach (var ck in colKeys)
                    foreach (var a in AggregateDescriptions)
                    {
                        var inCell = rowRows.Where(r => cmp.Equals(KeyOf(r, ColumnGroupDescriptions), ck)).ToList();
                        var v = inCell.Count == 0 ? null : Agg(inCell, a);
                        values.Add(v);
                        elements.Add(new PivotCellElement { Row = rowNode, Column = Chain(ck), Value = v, IsInGrandTotalRow = total });
                    }
                if (colTotals) foreach (var a in AggregateDescriptions) { var v = Agg(rowRows, a); values.Add(v); elements.Add(new PivotCellElement { Row = rowNode, Value = v, IsInGrandTotalRow = total, IsInGrandTotalColumn = true }); }
                int index = view.Rows.Add(values.ToArray());
                for (int i = 0; i < elements.Count; i++) cells[(index, firstValue + i)] = elements[i];
            }
            foreach (var rk in rowKeys) AddRow(rk, data[rk].Values.SelectMany(x => x), false);
            if (RowGrandTotalsPosition != TotalsPos.None && RowGroupDescriptions.Count > 0) AddRow(new object[0], rows, true);
            UpdateCompleted?.Invoke(this, EventArgs.Empty);
        }
    }
    /// <summary>Stands in for Telerik's RadPivotFieldList: the fields of its pivot grid's data.</summary>
    public class RadPivotFieldList : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly ListBox list = new ListBox { Dock = DockStyle.Fill };
        public RadPivotFieldList() { Controls.Add(list); }
        private RadPivotGrid grid;
        /// <summary>
        /// Fill lists field names only when the data source's list is an ITypedList, such as a
        /// DataView or DataTable. For other lists it stays empty, while Telerik's field list shows
        /// the fields of its grid's data.
        /// </summary>
        public RadPivotGrid AssociatedPivotGrid { get => grid; set { grid = value; if (value != null) value.UpdateCompleted += (s, e) => Fill(); } }
        public string ThemeName { get; set; }
        private void Fill()
        {
            list.Items.Clear();
            if (ListBindingHelper.GetList(grid?.DataSource) is ITypedList typed)
                foreach (PropertyDescriptor pd in typed.GetItemProperties(null)) list.Items.Add(pd.Name);
        }
    }
}

namespace Telerik.WinControls.UI.Export
{
    /// <summary>Stands in for Telerik's PivotExportToExcelML: the pivot's table as an XLSX workbook.</summary>
    public class PivotExportToExcelML
    {
        private readonly Telerik.WinControls.UI.RadPivotGrid pivot;
        public PivotExportToExcelML(Telerik.WinControls.UI.RadPivotGrid pivot) { this.pivot = pivot; }
        /// <summary>
        /// ExportVisualSettings is ignored: only header texts and cell values are written, with no
        /// colors or fonts, while Telerik's exporter copies the grid's visual settings when it is
        /// true.
        /// </summary>
        public bool ExportVisualSettings { get; set; }
        public string SheetName { get; set; } = "Pivot";
        public void RunExport(string fileName)
        {
            var wb = new Telerik.Windows.Documents.Spreadsheet.Model.Workbook();
            var ws = wb.Worksheets.Count > 0 ? wb.Worksheets[0] : wb.Worksheets.Add();
            ws.Name = SheetName;
            var v = pivot.GridView;
            for (int c = 0; c < v.Columns.Count; c++) ws.Cells[0, c].SetValue(v.Columns[c].HeaderText ?? "");
            for (int r = 0; r < v.Rows.Count; r++)
                for (int c = 0; c < v.Columns.Count; c++)
                {
                    var x = v.Rows[r].Cells[c].Value;
                    if (x is double d) ws.Cells[r + 1, c].SetValue(d); else if (x != null) ws.Cells[r + 1, c].SetValue(Convert.ToString(x));
                }
            using (var fs = System.IO.File.Create(fileName)) new Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx.XlsxFormatProvider().Export(wb, fs);
        }
    }
}
