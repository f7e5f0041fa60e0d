// Stand-in for Telerik UI for WinForms: the ribbon (RadRibbonForm, RadRibbonBar, RibbonTab, groups) and the
// button, toggle, check, drop-down, label and menu elements, on System.Windows.Forms. A ribbon shows its
// tabs as tab pages, each group as a group box holding its elements' controls; a click on a control raises
// the element's Click.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Telerik.WinControls.Enumerations;

namespace Telerik.WinControls.UI
{
    public class StateChangedEventArgs : EventArgs
    {
        public StateChangedEventArgs(ToggleState state) { ToggleState = state; }
        public ToggleState ToggleState { get; }
    }
    public delegate void StateChangedEventHandler(object sender, StateChangedEventArgs args);
    public class StateChangingEventArgs : CancelEventArgs
    {
        public StateChangingEventArgs(ToggleState oldValue, ToggleState newValue, bool cancel) : base(cancel) { OldValue = oldValue; NewValue = newValue; }
        public ToggleState OldValue { get; }
        public ToggleState NewValue { get; set; }
    }
    public delegate void StateChangingEventHandler(object sender, StateChangingEventArgs args);

    public enum CheckType { None, NoCheckBox = None, CheckBox, RadioButton }
    public enum MaskType { None, Standard, Numeric, DateTime, IP, Regex, EMail, TimeSpan }

    /// <summary>Items of an owner element (tabs, groups, menu items).</summary>
    public class RadItemOwnerCollection : Collection<RadElement>
    {
        internal Action Changed;
        protected override void InsertItem(int index, RadElement item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
        public void AddRange(params RadElement[] items) { foreach (var i in items) Add(i); }
        public RadElement this[string name] => this.FirstOrDefault(i => i.Name == name);
    }

    /// <summary>Stands in for Telerik's RadButtonElement: a button in a ribbon group or button group.</summary>
    public class RadButtonElement : RadItem
    {
        protected override Control CreateHostControl()
        {
            var b = new Button { AutoSize = true, Image = Image, TextImageRelation = TextImageRelation.ImageAboveText };
            b.Click += (s, e) => OnClick(e);
            return b;
        }
        public bool ShowBorder { get; set; }
        public bool IsPressed { get; internal set; }
        public bool CaptureOnMouseDown { get; set; }
        public bool UseCompatibleTextRendering { get; set; }
        public System.Windows.Forms.ImageLayout ImageLayout { get; set; }
        public Telerik.WinControls.Enumerations.ImageScaling ImageScaling { get; set; }
    }

    /// <summary>Stands in for Telerik's RadToggleButtonElement: a button that keeps an on/off state.</summary>
    public class RadToggleButtonElement : RadButtonElement
    {
        private ToggleState state;
        public event StateChangedEventHandler ToggleStateChanged;
        public event StateChangingEventHandler ToggleStateChanging;
        public event EventHandler CheckStateChanged;
        public ToggleState ToggleState
        {
            get => state;
            set
            {
                if (state == value) return;
                var args = new StateChangingEventArgs(state, value, false);
                ToggleStateChanging?.Invoke(this, args);
                if (args.Cancel) return;
                state = value;
                SyncHost();
                ToggleStateChanged?.Invoke(this, new StateChangedEventArgs(state));
                CheckStateChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public CheckState CheckState
        {
            get => state == ToggleState.On ? CheckState.Checked : state == ToggleState.Indeterminate ? CheckState.Indeterminate : CheckState.Unchecked;
            set => ToggleState = value == CheckState.Checked ? ToggleState.On : value == CheckState.Indeterminate ? ToggleState.Indeterminate : ToggleState.Off;
        }
        public bool IsChecked { get => state == ToggleState.On; set => ToggleState = value ? ToggleState.On : ToggleState.Off; }
        protected virtual void SyncHost() { if (host is CheckBox c) c.CheckState = CheckState; }
        protected override Control CreateHostControl()
        {
            var c = new CheckBox { Appearance = Appearance.Button, AutoSize = true, Image = Image, CheckState = CheckState };
            c.CheckStateChanged += (s, e) => CheckState = c.CheckState;
            c.Click += (s, e) => OnClick(e);
            return c;
        }
    }

    /// <summary>Stands in for Telerik's RadCheckBoxElement.</summary>
    public class RadCheckBoxElement : RadToggleButtonElement
    {
        public bool Checked { get => IsChecked; set => IsChecked = value; }
        protected override Control CreateHostControl()
        {
            var c = new CheckBox { AutoSize = true, CheckState = CheckState };
            c.CheckStateChanged += (s, e) => CheckState = c.CheckState;
            c.Click += (s, e) => OnClick(e);
            return c;
        }
    }

    /// <summary>Stands in for Telerik's RadRadioButtonElement.</summary>
    public class RadRadioButtonElement : RadToggleButtonElement
    {
        protected override Control CreateHostControl()
        {
            var c = new RadioButton { AutoSize = true, Checked = IsChecked };
            c.CheckedChanged += (s, e) => IsChecked = c.Checked;
            c.Click += (s, e) => OnClick(e);
            return c;
        }
        protected override void SyncHost() { if (host is RadioButton r) r.Checked = IsChecked; }
    }

    /// <summary>Stands in for Telerik's RadDropDownButtonElement: a button that opens its menu items.</summary>
    public class RadDropDownButtonElement : RadButtonElement
    {
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public ContentAlignment ArrowPosition { get; set; }
        public bool ExpandArrowButton { get; set; }
        public Size DropDownMinSize { get; set; }
        protected override Control CreateHostControl()
        {
            var b = new Button { AutoSize = true, Image = Image, TextImageRelation = TextImageRelation.ImageAboveText };
            b.Click += (s, e) =>
            {
                OnClick(e);
                if (Items.Count > 0) ShowDropDown();
            };
            return b;
        }
        public void ShowDropDown()
        {
            var menu = new ContextMenuStrip();
            foreach (var i in Items) menu.Items.Add(RadMenuItem.ToToolStripItem(i));
            var h = HostControl;
            menu.Show(h, new Point(0, h.Height));
        }
    }
    public class RadSplitButtonElement : RadDropDownButtonElement { }
    public class RadApplicationMenuButtonElement : RadDropDownButtonElement { }

    /// <summary>Stands in for Telerik's RadLabelElement.</summary>
    public class RadLabelElement : RadItem
    {
        protected override Control CreateHostControl() => new Label { AutoSize = true };
    }

    /// <summary>Stands in for Telerik's RadTextBoxElement (also the inner element of RadTextBox).</summary>
    public class RadTextBoxElement : RadItem
    {
        internal TextBox Box;
        public RadTextBoxElement() { }
        internal RadTextBoxElement(TextBox box) { Box = box; TextBoxItem = new RadTextBoxItem(box); }
        public RadTextBoxItem TextBoxItem { get; private set; }
        public override string Text { get => Box != null ? Box.Text : base.Text; set { if (Box != null) Box.Text = value; else base.Text = value; } }
        public bool ShowBorder { get; set; }
        public bool AllowDrop { get; set; }
        protected override Control CreateHostControl()
        {
            Box = new TextBox { Width = 100 };
            TextBoxItem = new RadTextBoxItem(Box);
            Box.TextChanged += (s, e) => OnTextChanged(e);
            return Box;
        }
    }
    /// <summary>The text box item inside a RadTextBoxElement.</summary>
    public class RadTextBoxItem : RadItem
    {
        private readonly TextBox box;
        public RadTextBoxItem(TextBox box) { this.box = box; }
        public new Color ForeColor { get => box.ForeColor; set => box.ForeColor = value; }
        public new Color BackColor { get => box.BackColor; set => box.BackColor = value; }
        public override string Text { get => box.Text; set => box.Text = value; }
        public bool ReadOnly { get => box.ReadOnly; set => box.ReadOnly = value; }
        public int SelectionStart { get => box.SelectionStart; set => box.SelectionStart = value; }
        public int SelectionLength { get => box.SelectionLength; set => box.SelectionLength = value; }
        public TextBox HostedControl => box;
    }

    /// <summary>Stands in for Telerik's RadProgressBarElement.</summary>
    public class RadProgressBarElement : RadItem
    {
        private int value1, min, max = 100;
        public int Minimum { get => min; set { min = value; if (host is ProgressBar p) p.Minimum = value; } }
        public int Maximum { get => max; set { max = value; if (host is ProgressBar p) p.Maximum = value; } }
        public int Value1 { get => value1; set { value1 = Math.Max(min, Math.Min(max, value)); if (host is ProgressBar p) p.Value = value1; } }
        /// <summary>
        /// Value2 is only stored in this stub. Telerik draws it as a second indicator behind
        /// Value1.
        /// </summary>
        public int Value2 { get; set; }
        public int Step { get; set; } = 10;
        public void PerformStepValue1() => Value1 = value1 + Step;
        protected override Control CreateHostControl() => new ProgressBar { Minimum = min, Maximum = max, Value = value1, Width = 150 };
    }

    /// <summary>Stands in for Telerik's RibbonTab: a tab of the ribbon holding groups.</summary>
    public class RibbonTab : RadItem
    {
        internal RadRibbonBar Owner;
        public RibbonTab() { Items.Changed = () => Owner?.Rebuild(); }
        public RibbonTab(string text) : this() { Text = text; }
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public bool IsSelected
        {
            get => Owner != null && Owner.SelectedTab == this;
            set { if (value) Select(); }
        }
        public void Select() => Owner?.SelectTab(this);
        public override ElementVisibility Visibility { get => base.Visibility; set { base.Visibility = value; Owner?.Rebuild(); } }
        public override string Text { get => base.Text; set { base.Text = value; if (Owner != null) Owner.Rebuild(); } }
        public ContextualTabGroup ContextualTabGroup { get; set; }
    }
    public class ContextualTabGroup : RadItem
    {
        public RadItemOwnerCollection TabItems { get; } = new RadItemOwnerCollection();
    }

    /// <summary>Stands in for Telerik's RadRibbonBarGroup: a titled group of elements.</summary>
    public class RadRibbonBarGroup : RadItem
    {
        public RadRibbonBarGroup() { Items.Changed = Relayout; }
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        /// <summary>
        /// Orientation is stored but never read: the group's panel always flows left to right.
        /// Telerik's group lays its items out one above another when it is Vertical.
        /// </summary>
        public Orientation Orientation { get; set; }
        public bool ShowBorder { get; set; }
        public Image CollapsedImage { get; set; }
        public bool ExpandButtonVisible { get; set; }
        private FlowLayoutPanel panel;
        protected override Control CreateHostControl()
        {
            var box = new GroupBox { AutoSize = true, AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink, Text = Text };
            panel = new FlowLayoutPanel { AutoSize = true, AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink, Location = new Point(3, 18), WrapContents = false };
            box.Controls.Add(panel);
            Relayout();
            return box;
        }
        private void Relayout()
        {
            if (panel == null) return;
            panel.Controls.Clear();
            foreach (var i in Items) panel.Controls.Add(i.HostControl);
        }
    }

    /// <summary>Stands in for Telerik's RadRibbonBarButtonGroup: elements in a row or column.</summary>
    public class RadRibbonBarButtonGroup : RadItem
    {
        public RadRibbonBarButtonGroup() { Items.Changed = Relayout; }
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public Orientation Orientation { get; set; } = Orientation.Horizontal;
        public bool ShowBorder { get; set; }
        public bool ShowBackColor { get; set; }
        private FlowLayoutPanel panel;
        protected override Control CreateHostControl()
        {
            panel = new FlowLayoutPanel { AutoSize = true, AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink, WrapContents = false, FlowDirection = Orientation == Orientation.Vertical ? FlowDirection.TopDown : FlowDirection.LeftToRight };
            Relayout();
            return panel;
        }
        private void Relayout()
        {
            if (panel == null) return;
            panel.Controls.Clear();
            foreach (var i in Items) panel.Controls.Add(i.HostControl);
        }
    }

    /// <summary>Stands in for Telerik's RadRibbonBar: its tabs shown as tab pages of groups.</summary>
    public class RadRibbonBar : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        private bool suspended;
        public RadRibbonBar()
        {
            Height = 130;
            Dock = DockStyle.Top;
            Controls.Add(tabs);
            CommandTabs.Changed = Rebuild;
            tabs.SelectedIndexChanged += (s, e) => CommandTabSelected?.Invoke(this, new CommandTabEventArgs(SelectedTab));
        }
        public RadItemOwnerCollection CommandTabs { get; } = new RadItemOwnerCollection();
        /// <summary>
        /// These items are kept but never shown in this stub. Telerik's ribbon draws them in its
        /// quick access toolbar above the tabs.
        /// </summary>
        public RadItemOwnerCollection QuickAccessToolBarItems { get; } = new RadItemOwnerCollection();
        /// <summary>
        /// Contextual tab groups are only stored here and never drawn. Telerik shows them as
        /// coloured headers over their tabs.
        /// </summary>
        public RadItemOwnerCollection ContextualTabGroups { get; } = new RadItemOwnerCollection();
        /// <summary>
        /// ThemeName is only stored in this stub. In Telerik, setting it applies the named theme to
        /// the ribbon's look.
        /// </summary>
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public Image StartButtonImage { get; set; }
        /// <summary>
        /// Expanded has no effect in this stub. In Telerik, setting it to false collapses the
        /// ribbon to its tab strip.
        /// </summary>
        public bool Expanded { get; set; } = true;
        public bool EnableKeyMap { get; set; }
        public bool ShowExpandButton { get; set; }
        public bool ShowHelpButton { get; set; }
        public bool ShowLayoutModeButton { get; set; }
        /// <summary>
        /// Start menu items are only stored in this stub. Telerik lists them in the application
        /// menu that the start button opens.
        /// </summary>
        public RadItemOwnerCollection StartMenuItems { get; } = new RadItemOwnerCollection();
        public event EventHandler<CommandTabEventArgs> CommandTabSelected;
        public RibbonTab SelectedTab => tabs.SelectedTab?.Tag as RibbonTab;
        internal void SelectTab(RibbonTab tab)
        {
            foreach (TabPage p in tabs.TabPages) if (p.Tag == tab) tabs.SelectedTab = p;
        }
        internal void Rebuild()
        {
            if (suspended) return;
            var selected = SelectedTab;
            tabs.TabPages.Clear();
            foreach (var t in CommandTabs.OfType<RibbonTab>())
            {
                t.Owner = this;
                if (t.Visibility != ElementVisibility.Visible) continue;
                var page = new TabPage(t.Text) { Tag = t };
                var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
                foreach (var g in t.Items) flow.Controls.Add(g.HostControl);
                page.Controls.Add(flow);
                tabs.TabPages.Add(page);
            }
            if (selected != null) SelectTab(selected);
        }
        public new void SuspendLayout() { suspended = true; base.SuspendLayout(); }
        public new void ResumeLayout(bool performLayout) { suspended = false; Rebuild(); base.ResumeLayout(performLayout); }
        public new void ResumeLayout() => ResumeLayout(true);
    }
    public class CommandTabEventArgs : EventArgs
    {
        public CommandTabEventArgs(RibbonTab tab) { CommandTab = tab; }
        public RibbonTab CommandTab { get; }
    }

    /// <summary>Stands in for Telerik's RadMenuItem: a menu entry with sub-items, shown as a ToolStripMenuItem.</summary>
    public class RadMenuItem : RadButtonElement
    {
        public RadMenuItem() { }
        public RadMenuItem(string text) { Text = text; }
        public RadMenuItem(string text, object tag) { Text = text; Tag = tag; }
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public bool IsChecked { get; set; }
        public CheckState CheckState { get => IsChecked ? CheckState.Checked : CheckState.Unchecked; set => IsChecked = value == CheckState.Checked; }
        public bool CheckOnClick { get; set; }
        public string HintText { get; set; }
        internal void RaiseClick() { if (CheckOnClick) IsChecked = !IsChecked; OnClick(EventArgs.Empty); }

        internal static ToolStripItem ToToolStripItem(RadElement element)
        {
            if (element is RadMenuSeparatorItem) return new ToolStripSeparator();
            var mi = new ToolStripMenuItem(element.Text, (element as RadItem)?.Image) { Enabled = element.Enabled, Visible = element.Visibility == ElementVisibility.Visible };
            if (element is RadMenuItem m)
            {
                mi.Checked = m.IsChecked;
                foreach (var c in m.Items) mi.DropDownItems.Add(ToToolStripItem(c));
                if (m.Items.Count == 0) mi.Click += (s, e) => m.RaiseClick();
            }
            else mi.Click += (s, e) => element.PerformClick();
            return mi;
        }
    }
    public class RadMenuSeparatorItem : RadMenuItem { }
    public class RadMenuHeaderItem : RadMenuItem { }

    /// <summary>Stands in for Telerik's RadContextMenu: its items shown in a ContextMenuStrip.</summary>
    public class RadContextMenu : Component
    {
        public RadContextMenu() { }
        public RadContextMenu(IContainer container) { container?.Add(this); }
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public string ThemeName { get; set; }
        public event CancelEventHandler DropDownOpening;
        public event EventHandler DropDownClosed;
        public ContextMenuStrip DropDown
        {
            get
            {
                var strip = new ContextMenuStrip();
                foreach (var i in Items) strip.Items.Add(RadMenuItem.ToToolStripItem(i));
                strip.Closed += (s, e) => DropDownClosed?.Invoke(this, EventArgs.Empty);
                return strip;
            }
        }
        private bool Opening()
        {
            var args = new CancelEventArgs();
            DropDownOpening?.Invoke(this, args);
            return !args.Cancel;
        }
        public void Show(Control control, Point location) { if (Opening()) DropDown.Show(control, location); }
        public void Show(Control control, int x, int y) => Show(control, new Point(x, y));
        public void Show(Point screenLocation) { if (Opening()) DropDown.Show(screenLocation); }
        public void Show(int x, int y) => Show(new Point(x, y));
    }

    /// <summary>Stands in for Telerik's RadContextMenuManager: gives a control a RadContextMenu.</summary>
    [ProvideProperty("RadContextMenu", typeof(Control))]
    public class RadContextMenuManager : Component, IExtenderProvider
    {
        private readonly Dictionary<Control, RadContextMenu> menus = new Dictionary<Control, RadContextMenu>();
        public bool CanExtend(object extendee) => extendee is Control;
        public RadContextMenu GetRadContextMenu(Control control) => menus.TryGetValue(control, out var m) ? m : null;
        public void SetRadContextMenu(Control control, RadContextMenu menu)
        {
            if (menu == null) { menus.Remove(control); control.MouseUp -= OnMouseUp; return; }
            if (!menus.ContainsKey(control)) control.MouseUp += OnMouseUp;
            menus[control] = menu;
        }
        private void OnMouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right && sender is Control c && menus.TryGetValue(c, out var m)) m.Show(c, e.Location);
        }
    }

    /// <summary>Stands in for Telerik's RadStatusStrip: a status strip whose items are elements.</summary>
    public class RadStatusStrip : StatusStrip, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadStatusStrip() { Items.Changed = () => { base.Items.Clear(); foreach (var i in Items) base.Items.Add(new ToolStripControlHost(i.HostControl)); }; }
        public new RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        /// <summary>
        /// SetSpring does nothing in this stub. In Telerik it makes the item stretch to fill the
        /// strip's free space.
        /// </summary>
        public void SetSpring(RadElement item, bool spring) { }
    }

    /// <summary>Stands in for Telerik's RadForm: a Form that keeps the theme's name and runs the items' shortcuts.</summary>
    public class RadForm : Form, System.ComponentModel.ISupportInitialize
    {
        // Telerik's forms take a transparent BackColor (the designers set one).
        public RadForm() { SetStyle(ControlStyles.SupportsTransparentBackColor, true); }
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public bool AllowAero { get; set; }
        public Telerik.WinControls.Enumerations.ImageScaling IconScaling { get; set; }
        public RadFormElement FormElement { get; } = new RadFormElement();
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (ShortcutRegistry.Process(keyData)) return true;
            return base.ProcessCmdKey(ref msg, keyData);
        }
    }
    public class RadFormElement : RadElement
    {
        public RadElement TitleBar { get; } = new RadElement();
    }

    /// <summary>Stands in for Telerik's RadRibbonForm: a RadForm with a ribbon bar at its top.</summary>
    public class RadRibbonForm : RadForm
    {
        private RadRibbonBar ribbon;
        public RadRibbonBar RibbonBar
        {
            get => ribbon;
            set
            {
                if (ribbon != null) Controls.Remove(ribbon);
                ribbon = value;
                if (ribbon != null && !Controls.Contains(ribbon)) { ribbon.Dock = DockStyle.Top; Controls.Add(ribbon); }
            }
        }
    }
}
