// Stand-in for Telerik UI for WinForms docking (Telerik.WinControls.UI.Docking): RadDock with ToolWindow,
// DocumentWindow and HostWindow. The dock is a split container of tab strips (ToolTabStrip, DocumentTabStrip in
// a DocumentContainer); a window shows as a tab page of its strip, a floating window in a small form of its own,
// an auto-hidden window as a docked tab. DockControl hosts a form as a document; the dock raises the
// activation, close and tab events the forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Telerik.WinControls.UI.Docking
{
    /// <summary>
    /// Imitates Telerik docking with WinForms split containers and TabControls. RadDock finds its
    /// docked windows by walking its DockTabStrip children, and it keeps floating and hidden
    /// windows in lists of its own. Docking, floating, hiding and closing all go through RadDock,
    /// which moves a window between a strip's tab page and its own floating form and raises the
    /// matching events.
    /// </summary>
    public enum DockState { Docked, TabbedDocument, Hidden, AutoHide, Floating }
    [Flags] public enum AllowedDockState { None = 0, Docked = 1, TabbedDocument = 2, Hidden = 4, AutoHide = 8, AutoHidden = 8, Floating = 16, All = 31 }
    public enum DockPosition { Left, Top, Right, Bottom, Fill }
    public enum DockType { ToolWindow, Document }
    public enum DockWindowCloseAction { Close, CloseAndDispose, Hide }
    public enum DockWindowInsertOrder { Default, InFront, ToBack }
    public enum AutoHidePosition { Left, Top, Right, Bottom, Auto }
    public enum SplitPanelSizeMode { Auto, Absolute, Relative, Fill }
    [Flags] public enum ToolStripCaptionButtons { None = 0, Close = 1, AutoHide = 2, SystemMenu = 4, All = 7 }
    [Flags] public enum DocumentStripButtons { None = 0, Close = 1, ActiveWindowList = 2, SystemMenu = 4, All = 7 }

    public class DockWindowEventArgs : EventArgs
    {
        public DockWindowEventArgs(DockWindow window) { DockWindow = window; }
        public DockWindow DockWindow { get; }
    }
    public delegate void DockWindowEventHandler(object sender, DockWindowEventArgs e);
    public class DockWindowCancelEventArgs : CancelEventArgs
    {
        public DockWindowCancelEventArgs(DockWindow window) { NewWindow = window; }
        public DockWindowCancelEventArgs(DockWindow oldWindow, DockWindow newWindow) { OldWindow = oldWindow; NewWindow = newWindow; }
        public DockWindow NewWindow { get; }
        public DockWindow OldWindow { get; }
    }
    public delegate void DockWindowCancelEventHandler(object sender, DockWindowCancelEventArgs e);
    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(DockWindow oldWindow, DockWindow newWindow) { OldWindow = oldWindow; NewWindow = newWindow; }
        public DockWindow OldWindow { get; }
        public DockWindow NewWindow { get; }
    }
    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);
    public class SelectedTabChangingEventArgs : CancelEventArgs
    {
        public SelectedTabChangingEventArgs(DockWindow oldWindow, DockWindow newWindow) { OldWindow = oldWindow; NewWindow = newWindow; }
        public DockWindow OldWindow { get; }
        public DockWindow NewWindow { get; }
    }
    public delegate void SelectedTabChangingEventHandler(object sender, SelectedTabChangingEventArgs e);
    public class DockStateChangingEventArgs : CancelEventArgs
    {
        public DockStateChangingEventArgs(DockWindow window, DockState newState) { NewWindow = window; NewDockState = newState; }
        public DockWindow NewWindow { get; }
        public DockState NewDockState { get; }
    }
    public delegate void DockStateChangingEventHandler(object sender, DockStateChangingEventArgs e);
    public enum DockTransactionType { DockWindow, AutoHide, Float, Close, Redock, DragDrop }
    /// <summary>What a dock operation did: its kind and the windows it added or removed.</summary>
    public class RadDockTransaction
    {
        public RadDockTransaction(DockTransactionType type, DockWindow added, DockWindow removed)
        {
            TransactionType = type;
            if (added != null) AddedWindows.Add(added);
            if (removed != null) RemovedWindows.Add(removed);
        }
        public DockTransactionType TransactionType { get; }
        public IList<DockWindow> AddedWindows { get; } = new List<DockWindow>();
        public IList<DockWindow> RemovedWindows { get; } = new List<DockWindow>();
    }
    public class RadDockTransactionEventArgs : EventArgs
    {
        public RadDockTransactionEventArgs(RadDockTransaction transaction) { Transaction = transaction; }
        public RadDockTransaction Transaction { get; }
    }
    public delegate void RadDockTransactionEventHandler(object sender, RadDockTransactionEventArgs e);

    /// <summary>Stands in for Telerik's DockWindow: a panel with a title that the dock places.</summary>
    public class DockWindow : TabPanel, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private DockState state = DockState.Docked;
        internal Form FloatingForm;
        public DockWindow() { Dock = DockStyle.Fill; }
        /// <summary>The control in use: for a host window its form.</summary>
        public new Control ActiveControl { get => (this as HostWindow)?.Content ?? base.ActiveControl; set => base.ActiveControl = value; }
        public new Form ParentForm => FindForm();
        public string Caption { get; set; }
        public DockWindow(string text) : this() { Text = text; }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public DockWindowCloseAction CloseAction { get; set; } = DockWindowCloseAction.CloseAndDispose;
        public Size DefaultFloatingSize { get; set; } = new Size(400, 300);
        public AllowedDockState AllowedDockState { get; set; } = AllowedDockState.All;
        public DockState PreviousDockState { get; set; }
        public DocumentStripButtons DocumentButtons { get; set; }
        public ToolStripCaptionButtons ToolCaptionButtons { get; set; }
        public AutoHidePosition AutoHidePosition { get; set; }
        public Size AutoHideSize { get; set; }
        public Image Image { get; set; }
        public DockType DockType { get; internal set; }
        public RadDock DockManager { get; internal set; }
        public DockTabStrip DockTabStrip { get { for (Control c = Parent; c != null; c = c.Parent) if (c is DockTabStrip s) return s; return null; } }
        public TabStripItem TabStripItem => new TabStripItem(this);
        public DockState DockState
        {
            get => state;
            set
            {
                if (state == value) return;
                var dock = DockManager ?? FindDock();
                PreviousDockState = state;
                state = value;
                if (dock != null) dock.ApplyState(this);
            }
        }
        internal void SetState(DockState s) => state = s;
        internal bool Closing;
        internal RadDock FindDock() { for (Control c = Parent; c != null; c = c.Parent) if (c is RadDock d) return d; return null; }
        public override string Text { get => base.Text; set { base.Text = value; if (Parent is TabPage p) p.Text = value; if (FloatingForm != null) FloatingForm.Text = value; } }
        public virtual void Close()
        {
            var dock = DockManager ?? FindDock();
            if (dock != null) dock.CloseWindow(this);
            else if (CloseAction == DockWindowCloseAction.Hide) Hide(); else Dispose();
        }
        public new void Show() { var d = DockManager ?? FindDock(); if (d != null) d.ActivateWindow(this); else base.Show(); }
        public new void Hide() { var d = DockManager ?? FindDock(); if (d != null && Parent is TabPage p) { d.HideWindow(this); } else base.Hide(); }
        public void EnsureVisible() => Show();
    }
    /// <summary>Stands in for Telerik's ToolWindow.</summary>
    public class ToolWindow : DockWindow
    {
        public ToolWindow() { DockType = DockType.ToolWindow; }
        public ToolWindow(string text) : this() { Text = text; }
    }
    /// <summary>Stands in for Telerik's DocumentWindow.</summary>
    public class DocumentWindow : DockWindow
    {
        public DocumentWindow() { DockType = DockType.Document; SetState(DockState.TabbedDocument); }
        public DocumentWindow(string text) : this() { Text = text; }
    }
    /// <summary>Stands in for Telerik's HostWindow: a window showing a form (DockControl).</summary>
    public class HostWindow : DockWindow
    {
        public HostWindow() { }
        public HostWindow(Control content) : this() { LoadContent(content); }
        public Control Content { get; private set; }
        public Form MdiChild => Content as Form;
        public void LoadContent(Control content)
        {
            Content = content;
            if (content is Form f)
            {
                f.TopLevel = false;
                f.FormBorderStyle = FormBorderStyle.None;
                f.Dock = DockStyle.Fill;
                f.TextChanged += (s, e) => Text = f.Text;
                f.FormClosed += (s, e) => { if (!IsDisposed) Close(); };
                Text = f.Text;
            }
            content.Dock = DockStyle.Fill;
            Controls.Add(content);
            content.Visible = true;
        }
    }
    public class TabStripItem
    {
        internal TabStripItem(DockWindow w) { Window = w; }
        public DockWindow Window { get; }
        public string Text { get => Window.Text; set => Window.Text = value; }
        public bool Visible { get; set; } = true;
    }

    /// <summary>Stands in for Telerik's DockTabStrip: its windows shown as tab pages.</summary>
    public class DockTabStrip : TabStripPanel
    {
        public AutoHidePosition AutoHidePosition { get; set; }
    }
}

namespace Telerik.WinControls.UI
{
    using Telerik.WinControls.UI.Docking;
    /// <summary>Stands in for Telerik's TabStripPanel: the windows of a strip shown as tab pages.</summary>
    public class TabStripPanel : SplitPanel
    {
        public RadPageViewStripElement TabStripElement { get; } = new RadPageViewStripElement();
        internal readonly TabControl Tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly Label caption = new Label { Dock = DockStyle.Top, Height = 18, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText, TextAlign = ContentAlignment.MiddleLeft };
        private DockWindow lastSelected;
        private bool captionVisible = true;
        public TabStripPanel()
        {
            base.Controls.Add(Tabs);
            base.Controls.Add(caption);
            Tabs.SelectedIndexChanged += (s, e) =>
            {
                var now = SelectedTab;
                caption.Text = now?.Text ?? "";
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                (FindDockOf())?.RaiseSelectedTabChanged(lastSelected, now);
                lastSelected = now;
            };
        }
        private RadDock FindDockOf() { for (Control c = Parent; c != null; c = c.Parent) if (c is RadDock d) return d; return null; }
        public bool CanUpdateChildIndex { get; set; }
        public bool CaptionVisible { get => captionVisible; set { captionVisible = value; caption.Visible = value && !(this is Telerik.WinControls.UI.Docking.DocumentTabStrip); } }
        public bool TabStripVisible { get; set; } = true;
        public TabStripAlignment TabStripAlignment { get; set; }
        public event EventHandler SelectedIndexChanged;
        public int SelectedIndex { get => Tabs.SelectedIndex; set { if (value < Tabs.TabCount) Tabs.SelectedIndex = value; } }
        public DockWindow SelectedTab
        {
            get => Tabs.SelectedTab?.Controls.OfType<DockWindow>().FirstOrDefault();
            set { foreach (TabPage p in Tabs.TabPages) if (p.Controls.Contains(value)) Tabs.SelectedTab = p; }
        }
        public IEnumerable<DockWindow> Windows => Tabs.TabPages.Cast<TabPage>().SelectMany(p => p.Controls.OfType<DockWindow>()).ToList();
        public int TabCount => Tabs.TabCount;
        /// <summary>A window added to the strip goes on a tab page of its own.</summary>
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is DockWindow w) AddWindow(w);
        }
        internal void AddWindow(DockWindow w)
        {
            if (w.Parent == this) Controls.Remove(w);
            var page = new TabPage(w.Text);
            w.Dock = DockStyle.Fill;
            page.Controls.Add(w);
            Tabs.TabPages.Add(page);
            if (Tabs.TabCount == 1) { caption.Text = w.Text; lastSelected = w; }
            Visible = true;
        }
        internal void RemoveWindow(DockWindow w)
        {
            foreach (TabPage p in Tabs.TabPages.Cast<TabPage>().ToList())
                if (p.Controls.Contains(w)) { p.Controls.Remove(w); Tabs.TabPages.Remove(p); p.Dispose(); }
            if (Tabs.TabCount == 0 && !(this is Telerik.WinControls.UI.Docking.DocumentTabStrip)) { Visible = false; Parent?.PerformLayout(); }
        }
    }
    public enum TabStripAlignment { Default, Top, Bottom, Left, Right }
}

namespace Telerik.WinControls.UI.Docking
{
    /// <summary>Stands in for Telerik's ToolTabStrip.</summary>
    public class ToolTabStrip : DockTabStrip
    {
        public ToolTabStrip() { SizeInfo.SizeMode = SplitPanelSizeMode.Absolute; }
    }
    /// <summary>Stands in for Telerik's DocumentTabStrip.</summary>
    public class DocumentTabStrip : DockTabStrip
    {
        public DocumentTabStrip() { CaptionVisible = false; SizeInfo.SizeMode = SplitPanelSizeMode.Fill; }
    }
    /// <summary>Stands in for Telerik's DocumentContainer: the split container of the document strips.</summary>
    public class DocumentContainer : RadSplitContainer
    {
        public DocumentContainer() { SizeInfo.SizeMode = SplitPanelSizeMode.Fill; }
        internal DocumentTabStrip MainStrip
        {
            get
            {
                var s = Controls.OfType<DocumentTabStrip>().FirstOrDefault();
                if (s == null) { s = new DocumentTabStrip(); Controls.Add(s); }
                return s;
            }
        }
    }
    public class DocumentManager
    {
        private readonly RadDock dock;
        internal DocumentManager(RadDock dock) { this.dock = dock; }
        public DockWindowInsertOrder DocumentInsertOrder { get; set; }
        public DockWindow ActiveDocument => dock.ActiveWindow?.DockType == DockType.Document ? dock.ActiveWindow : null;
        public IEnumerable<DockWindow> DocumentArray => dock.DockWindows.Where(w => w.DockType == DockType.Document).ToArray();
        public bool BoldActiveDocument { get; set; }
        public void ActivateNextDocument() => Step(1);
        public void ActivatePreviousDocument() => Step(-1);
        private void Step(int d)
        {
            var docs = DocumentArray.ToList();
            if (docs.Count == 0) return;
            int i = docs.IndexOf(dock.ActiveWindow);
            dock.ActivateWindow(docs[((i < 0 ? 0 : i + d) % docs.Count + docs.Count) % docs.Count]);
        }
    }
    public class DockWindowCollection : IEnumerable<DockWindow>
    {
        private readonly RadDock dock;
        internal DockWindowCollection(RadDock dock) { this.dock = dock; }
        private List<DockWindow> All => dock.AllWindows().ToList();
        public int Count => All.Count;
        public DockWindow this[int index] => All[index];
        public DockWindow this[string name] => All.FirstOrDefault(w => w.Name == name);
        public DockWindow[] ToolWindows => All.Where(w => w.DockType == DockType.ToolWindow).ToArray();
        public DockWindow[] DocumentWindows => All.Where(w => w.DockType == DockType.Document).ToArray();
        public IEnumerator<DockWindow> GetEnumerator() => All.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        public DockWindow[] GetWindows(DockState state) => All.Where(w => w.DockState == state).ToArray();
    }
    public class AutoHideTabStrip : DockTabStrip { }

    /// <summary>Stands in for Telerik's RadDock.</summary>
    public class RadDock : RadSplitContainer
    {
        private DockWindow active;
        private readonly List<DockWindow> floating = new List<DockWindow>();
        public RadDock()
        {
            DocumentManager = new DocumentManager(this);
            Dock = DockStyle.Fill;
        }
        public DocumentManager DocumentManager { get; }
        public DockWindowCollection DockWindows => new DockWindowCollection(this);
        public DocumentContainer MainDocumentContainer { get; set; }
        public bool MainDocumentContainerVisible { get; set; } = true;
        public bool IsCleanUpTarget { get; set; }
        public bool ShowDocumentCloseButton { get; set; }
        public bool ShowToolCloseButton { get; set; }
        public bool EnableFloatingWindowTheming { get; set; }
        public bool AutoDetectMdiChildren { get; set; }
        public bool SingleScreen { get; set; }
        public DockWindowInsertOrder ToolWindowInsertOrder { get; set; }
        public bool AllowShowFocusCues { get; set; }
        private DockWindow pendingActive;
        /// <summary>Set by a designer before the windows are in their strips, it takes effect once they are.</summary>
        public DockWindow ActiveWindow
        {
            get => active ?? pendingActive;
            set
            {
                if (value == null) return;
                if (StripOf(value) == null && value.FloatingForm == null) pendingActive = value;
                else ActivateWindow(value);
            }
        }
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (pendingActive != null && StripOf(pendingActive) != null) { var w = pendingActive; pendingActive = null; ActivateWindow(w); }
        }
        public event DockWindowEventHandler ActiveWindowChanged;
        public event DockWindowCancelEventHandler ActiveWindowChanging;
        public event DockWindowEventHandler DockWindowAdded;
        public event DockWindowEventHandler DockWindowRemoved;
        public event DockWindowCancelEventHandler DockWindowClosing;
        public event DockWindowEventHandler DockWindowClosed;
        public event SelectedTabChangedEventHandler SelectedTabChanged;
        public event SelectedTabChangingEventHandler SelectedTabChanging;
        public event RadDockTransactionEventHandler TransactionCommitted;
        /// <summary>
        /// This stub never raises TransactionCommitting, while Telerik raises it before a dock
        /// transaction is committed.
        /// </summary>
        public event RadDockTransactionEventHandler TransactionCommitting;
        public event DockStateChangingEventHandler DockStateChanging;
        public event DockWindowEventHandler DockStateChanged;
        public event EventHandler FloatingWindowCreated;

        internal IEnumerable<DockWindow> AllWindows()
        {
            foreach (var s in Strips(this)) foreach (var w in s.Windows) yield return w;
            foreach (var w in floating) yield return w;
        }
        private static IEnumerable<DockTabStrip> Strips(Control c)
        {
            foreach (Control child in c.Controls)
            {
                if (child is DockTabStrip s) yield return s;
                else if (child is RadSplitContainer) foreach (var x in Strips(child)) yield return x;
            }
        }
        internal void RaiseSelectedTabChanged(DockWindow oldWindow, DockWindow newWindow)
        {
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(oldWindow, newWindow));
            if (newWindow != null && newWindow != active) SetActive(newWindow);
        }
        private void SetActive(DockWindow w)
        {
            var c = new DockWindowCancelEventArgs(active, w);
            ActiveWindowChanging?.Invoke(this, c);
            if (c.Cancel) return;
            active = w;
            ActiveWindowChanged?.Invoke(this, new DockWindowEventArgs(w));
        }
        private DocumentContainer Documents
        {
            get
            {
                var dc = MainDocumentContainer ?? Controls.OfType<DocumentContainer>().FirstOrDefault();
                if (dc == null) { dc = new DocumentContainer(); Controls.Add(dc); }
                MainDocumentContainer = dc;
                return dc;
            }
        }
        private DockTabStrip StripOf(DockWindow w) => Strips(this).FirstOrDefault(s => s.Windows.Contains(w));

        /// <summary>Shows the window and makes it the active one.</summary>
        public void ActivateWindow(DockWindow window)
        {
            if (window == null) return;
            if (window.FloatingForm != null) { window.FloatingForm.Show(); window.FloatingForm.Activate(); }
            else
            {
                var strip = StripOf(window);
                if (strip == null) { DockWindow(window, DockPosition.Fill); strip = StripOf(window); }
                if (strip != null) { strip.Visible = true; strip.SelectedTab = window; }
            }
            window.Visible = true;
            if (active != window) SetActive(window);
            window.Focus();
        }
        /// <summary>
        /// The focus argument is ignored and the window is always focused, unlike Telerik, where
        /// passing false activates the window without moving focus to it.
        /// </summary>
        public void ActivateWindow(DockWindow window, bool focus) => ActivateWindow(window);

        /// <summary>Docks the window at a side of the dock (or among the documents for Fill).</summary>
        public void DockWindow(DockWindow window, DockPosition position) => DockWindow(window, null, position);
        public void DockWindow(DockWindow window, DockWindow target, DockPosition position)
        {
            Detach(window);
            window.DockManager = this;
            if (target != null && position == DockPosition.Fill && StripOf(target) is DockTabStrip ts)
                ts.AddWindow(window);
            else if (position == DockPosition.Fill)
                Documents.MainStrip.AddWindow(window);
            else
            {
                var strip = new ToolTabStrip();
                strip.SizeInfo.AbsoluteSize = new Size(Math.Max(150, window.DefaultFloatingSize.Width), Math.Max(120, window.DefaultFloatingSize.Height));
                strip.AddWindow(window);
                InsertAtSide(strip, position);
            }
            window.SetState(window.DockType == DockType.Document || position == DockPosition.Fill ? DockState.TabbedDocument : DockState.Docked);
            if (window.DockType != DockType.Document && position != DockPosition.Fill) window.SetState(DockState.Docked);
            DockWindowAdded?.Invoke(this, new DockWindowEventArgs(window));
            TransactionCommitted?.Invoke(this, new RadDockTransactionEventArgs(new RadDockTransaction(DockTransactionType.DockWindow, window, null)));
            PerformLayout();
        }
        private void InsertAtSide(SplitPanel panel, DockPosition position)
        {
            bool horizontal = position == DockPosition.Left || position == DockPosition.Right;
            var wanted = horizontal ? Orientation.Vertical : Orientation.Horizontal;
            if (Orientation != wanted)
            {
                if (Controls.OfType<SplitPanel>().Count() <= 1) Orientation = wanted;
                else
                {
                    // Nest what is there in a container of the other orientation.
                    var inner = new RadSplitContainer { Orientation = Orientation };
                    inner.SizeInfo.SizeMode = SplitPanelSizeMode.Fill;
                    foreach (var p in Controls.OfType<SplitPanel>().ToList()) { Controls.Remove(p); inner.Controls.Add(p); }
                    Controls.Add(inner);
                    Orientation = wanted;
                }
            }
            Controls.Add(panel);
            if (position == DockPosition.Left || position == DockPosition.Top) Controls.SetChildIndex(panel, 0);
            PerformLayout();
        }
        private void Detach(DockWindow window)
        {
            StripOf(window)?.RemoveWindow(window);
            if (window.FloatingForm != null)
            {
                var f = window.FloatingForm; window.FloatingForm = null;
                f.Controls.Remove(window); floating.Remove(window); f.Close(); f.Dispose();
            }
        }
        /// <summary>Hosts a control (usually a form) in a new window of the dock.</summary>
        public HostWindow DockControl(Control control, DockPosition position) => DockControl(control, position, DockType.ToolWindow);
        public HostWindow DockControl(Control control, DockPosition position, DockType dockType)
        {
            var hw = new HostWindow(control) { Name = control.Name, DockType = dockType, DockManager = this };
            if (dockType == DockType.Document) hw.SetState(DockState.TabbedDocument);
            DockWindow(hw, position);
            if (dockType == DockType.Document && DocumentManager.DocumentInsertOrder == DockWindowInsertOrder.InFront)
            {
                var strip = StripOf(hw);
                if (strip != null) foreach (TabPage p in strip.Tabs.TabPages) if (p.Controls.Contains(hw)) { strip.Tabs.TabPages.Remove(p); strip.Tabs.TabPages.Insert(0, p); }
            }
            ActivateWindow(hw);
            return hw;
        }
        public HostWindow DockControl(Control control, DockWindow target, DockPosition position, DockType dockType)
        {
            var hw = new HostWindow(control) { Name = control.Name, DockType = dockType, DockManager = this };
            DockWindow(hw, target, position);
            ActivateWindow(hw);
            return hw;
        }
        public HostWindow DockControl(Control control, DockTabStrip target, DockPosition position, DockType dockType)
        {
            var hw = new HostWindow(control) { Name = control.Name, DockType = dockType, DockManager = this };
            if (target != null && position == DockPosition.Fill) { Detach(hw); target.AddWindow(hw); DockWindowAdded?.Invoke(this, new DockWindowEventArgs(hw)); }
            else if (target != null && target.Parent is RadSplitContainer sc)
            {
                // A new strip beside the target strip, in the target's container.
                var strip = new DocumentTabStrip();
                strip.AddWindow(hw);
                sc.Controls.Add(strip);
                int at = sc.Controls.GetChildIndex(target) + (position == DockPosition.Left || position == DockPosition.Top ? 0 : 1);
                sc.Controls.SetChildIndex(strip, at);
                sc.PerformLayout();
                DockWindowAdded?.Invoke(this, new DockWindowEventArgs(hw));
            }
            else DockWindow(hw, position);
            hw.SetState(dockType == DockType.Document ? DockState.TabbedDocument : DockState.Docked);
            ActivateWindow(hw);
            return hw;
        }
        public void AddDocument(DockWindow window) { window.DockType = DockType.Document; DockWindow(window, DockPosition.Fill); }
        public void AddDocument(DockWindow window, DockWindow target, DockPosition position) { window.DockType = DockType.Document; DockWindow(window, target, position); }
        public HostWindow AddDocument(Control control) => DockControl(control, DockPosition.Fill, DockType.Document);

        /// <summary>Shows the window floating, in a small form of its own.</summary>
        public void FloatWindow(DockWindow window) => FloatWindow(window, Rectangle.Empty);
        public void FloatWindow(DockWindow window, Rectangle bounds)
        {
            Detach(window);
            window.DockManager = this;
            var f = new Form
            {
                Text = window.Text, FormBorderStyle = FormBorderStyle.SizableToolWindow, ShowInTaskbar = false,
                StartPosition = bounds.IsEmpty ? FormStartPosition.CenterParent : FormStartPosition.Manual,
                ClientSize = bounds.IsEmpty ? window.DefaultFloatingSize : bounds.Size,
            };
            if (!bounds.IsEmpty) f.Location = bounds.Location;
            var owner = FindForm();
            if (owner != null && owner.TopLevel) f.Owner = owner;
            window.Dock = DockStyle.Fill;
            f.Controls.Add(window);
            window.FloatingForm = f;
            floating.Add(window);
            f.FormClosing += (s, e) =>
            {
                if (window.FloatingForm != f) return;
                e.Cancel = true;
                // Closed after the click on the form's own X is handled (the close disposes the form).
                f.BeginInvoke(new Action(() => CloseWindow(window)));
            };
            window.SetState(DockState.Floating);
            FloatingWindowCreated?.Invoke(this, EventArgs.Empty);
            DockWindowAdded?.Invoke(this, new DockWindowEventArgs(window));
            f.Show();
            SetActive(window);
        }
        /// <summary>
        /// In this stub an auto-hidden window stays visible in a strip docked at the left (if it
        /// was in no strip) and only its state changes, unlike Telerik, where it collapses to a tab
        /// at the dock's edge.
        /// </summary>
        public void AutoHideWindow(DockWindow window) { if (StripOf(window) == null) DockWindow(window, DockPosition.Left); window.SetState(DockState.AutoHide); }
        /// <summary>
        /// The position argument is ignored in this stub, unlike Telerik, which collapses the
        /// windows to that side.
        /// </summary>
        public void AutoHideWindows(IEnumerable<DockWindow> windows, AutoHidePosition position) { foreach (var w in windows) AutoHideWindow(w); }
        internal void HideWindow(DockWindow window)
        {
            var strip = StripOf(window);
            strip?.RemoveWindow(window);
            window.SetState(DockState.Hidden);
            hidden.Add(window);
        }
        private readonly List<DockWindow> hidden = new List<DockWindow>();
        /// <summary>Applies a DockState set on a window.</summary>
        internal void ApplyState(DockWindow window)
        {
            var s = window.DockState;
            var c = new DockStateChangingEventArgs(window, s);
            // A Cancel set by a DockStateChanging handler is not read here, so the new state is
            // applied anyway, unlike Telerik, which leaves the window as it was when the change is
            // cancelled.
            DockStateChanging?.Invoke(this, c);
            switch (s)
            {
                case DockState.Floating: FloatWindow(window); break;
                case DockState.Hidden: HideWindow(window); break;
                case DockState.TabbedDocument: DockWindow(window, DockPosition.Fill); window.SetState(DockState.TabbedDocument); break;
                case DockState.AutoHide: AutoHideWindow(window); break;
                default:
                    hidden.Remove(window);
                    if (window.FloatingForm != null || StripOf(window) == null) DockWindow(window, window.DockType == DockType.Document ? DockPosition.Fill : DockPosition.Right);
                    window.SetState(DockState.Docked);
                    break;
            }
            DockStateChanged?.Invoke(this, new DockWindowEventArgs(window));
        }
        /// <summary>Closes the window as its CloseAction says (hide it or close and dispose it and its form).</summary>
        public void CloseWindow(DockWindow window)
        {
            // The hosted form's FormClosed closes its window again: once is enough.
            if (window.Closing) return;
            var c = new DockWindowCancelEventArgs(window);
            DockWindowClosing?.Invoke(this, c);
            if (c.Cancel) return;
            if (window is HostWindow hw && hw.Content is Form f && !f.IsDisposed)
            {
                var fc = new FormClosingEventArgs(CloseReason.UserClosing, false);
                // The hosted form's own closing logic runs (it may refuse).
                typeof(Form).GetMethod("OnFormClosing", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(f, new object[] { fc });
                if (fc.Cancel) return;
            }
            bool wasActive = active == window;
            window.Closing = true;
            Detach(window);
            if (window.CloseAction == DockWindowCloseAction.Hide) { window.SetState(DockState.Hidden); hidden.Add(window); }
            DockWindowClosed?.Invoke(this, new DockWindowEventArgs(window));
            DockWindowRemoved?.Invoke(this, new DockWindowEventArgs(window));
            TransactionCommitted?.Invoke(this, new RadDockTransactionEventArgs(new RadDockTransaction(DockTransactionType.Close, null, window)));
            if (window.CloseAction != DockWindowCloseAction.Hide)
            {
                if (window is HostWindow h && h.Content is Form form && !form.IsDisposed)
                    typeof(Form).GetMethod("OnFormClosed", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(form, new object[] { new FormClosedEventArgs(CloseReason.UserClosing) });
                window.Dispose();
            }
            window.Closing = false;
            if (wasActive) { active = null; var next = AllWindows().FirstOrDefault(); if (next != null) ActivateWindow(next); }
            PerformLayout();
        }
        public void RemoveWindow(DockWindow window) { Detach(window); DockWindowRemoved?.Invoke(this, new DockWindowEventArgs(window)); }
        public void RemoveAllWindows() { foreach (var w in AllWindows().ToList()) RemoveWindow(w); }
        public void CloseAllWindows() { foreach (var w in AllWindows().ToList()) CloseWindow(w); }
        public DockWindow GetWindow(string name) => DockWindows[name];
        /// <summary>
        /// Transaction blocks do nothing in this stub, and each operation still raises its own
        /// events at once, unlike Telerik, which commits the operations of a block together.
        /// </summary>
        public void BeginTransactionBlock() { }
        public void EndTransactionBlock() { }
        /// <summary>
        /// Layout loading and saving do nothing in this stub and no file is read or written, unlike
        /// Telerik, which restores or stores the dock layout as XML.
        /// </summary>
        public void LoadFromXml(string file) { }
        public void SaveToXml(string file) { }
    }
}

namespace Telerik.WinControls.UI
{
    // Telerik's TabStripPanel lives in UI; the docking strips derive from it.
}
