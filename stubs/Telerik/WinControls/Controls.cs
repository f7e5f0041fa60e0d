// Stand-in for Telerik UI for WinForms: the simple controls (RadButton, RadCheckBox, RadRadioButton,
// RadToggleButton, RadLabel, RadTextBox, RadTextBoxControl, RadMaskedEditBox, RadDateTimePicker, RadColorBox,
// RadTrackBar, RadPageView, RadSplitContainer/SplitPanel, RadBindingNavigator, the command bar), each on the
// WinForms control that does the same work.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Telerik.WinControls.Enumerations;
using Telerik.WinControls.UI.Docking;

namespace Telerik.WinControls.UI
{
    /// <summary>Stands in for Telerik's RadButton.</summary>
    public class RadButton : Button, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadButton() { ButtonElement = new RadButtonElement(); }
        /// <summary>
        /// ThemeName is only stored and paints nothing in this stub, whereas Telerik applies the
        /// named theme when it is set.
        /// </summary>
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadButtonElement ButtonElement { get; }
        public Telerik.WinControls.Enumerations.ImageScaling ImageScaling { get; set; }
        public ContentAlignment TextAlignment { get => TextAlign; set => TextAlign = value; }
        public bool ShowItemToolTips { get; set; }
        public ElementVisibility Visibility { get => Visible ? ElementVisibility.Visible : ElementVisibility.Collapsed; set => Visible = value == ElementVisibility.Visible; }
    }

    /// <summary>Stands in for Telerik's RadCheckBox: a CheckBox that also speaks in ToggleState.</summary>
    public class RadCheckBox : CheckBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadCheckBox() { CheckStateChanged += (s, e) => ToggleStateChanged?.Invoke(this, new StateChangedEventArgs(ToggleState)); }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadCheckBoxElement ButtonElement { get; } = new RadCheckBoxElement();
        public event StateChangedEventHandler ToggleStateChanged;
        /// <summary>
        /// This stub raises ToggleStateChanging only when code sets ToggleState, not when the user
        /// clicks the box. Telerik raises it before every toggle and lets a handler cancel the
        /// change.
        /// </summary>
        public event StateChangingEventHandler ToggleStateChanging;
        public ToggleState ToggleState
        {
            get => CheckState == CheckState.Checked ? ToggleState.On : CheckState == CheckState.Indeterminate ? ToggleState.Indeterminate : ToggleState.Off;
            set
            {
                var args = new StateChangingEventArgs(ToggleState, value, false);
                ToggleStateChanging?.Invoke(this, args);
                if (!args.Cancel) CheckState = value == ToggleState.On ? CheckState.Checked : value == ToggleState.Indeterminate ? CheckState.Indeterminate : CheckState.Unchecked;
            }
        }
        public bool IsChecked { get => Checked; set => Checked = value; }
    }

    /// <summary>Stands in for Telerik's RadRadioButton.</summary>
    public class RadRadioButton : RadioButton, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadRadioButton() { CheckedChanged += (s, e) => ToggleStateChanged?.Invoke(this, new StateChangedEventArgs(ToggleState)); }
        public string ThemeName { get; set; }
        public event StateChangedEventHandler ToggleStateChanged;
        public ToggleState ToggleState { get => Checked ? ToggleState.On : ToggleState.Off; set => Checked = value == ToggleState.On; }
        public bool IsChecked { get => Checked; set => Checked = value; }
    }

    /// <summary>Stands in for Telerik's RadToggleButton: a CheckBox drawn as a button.</summary>
    public class RadToggleButton : CheckBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadToggleButton() { Appearance = Appearance.Button; CheckStateChanged += (s, e) => ToggleStateChanged?.Invoke(this, new StateChangedEventArgs(ToggleState)); }
        public string ThemeName { get; set; }
        public event StateChangedEventHandler ToggleStateChanged;
        /// <summary>
        /// WinForms reports Checked as true for an indeterminate CheckBox, so an indeterminate
        /// state reads as On here. Setting Indeterminate leaves the button unchecked. Telerik's
        /// RadToggleButton keeps Indeterminate as a state of its own.
        /// </summary>
        public ToggleState ToggleState { get => Checked ? ToggleState.On : ToggleState.Off; set => Checked = value == ToggleState.On; }
        public bool IsChecked { get => Checked; set => Checked = value; }
    }

    /// <summary>Stands in for Telerik's RadLabel.</summary>
    public class RadLabel : Label, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadLabel() { AutoSize = true; }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadLabelElement LabelElement { get; } = new RadLabelElement();
        public ContentAlignment TextAlignment { get => TextAlign; set => TextAlign = value; }
        public bool BorderVisible { get => BorderStyle != BorderStyle.None; set => BorderStyle = value ? BorderStyle.FixedSingle : BorderStyle.None; }
    }

    /// <summary>Stands in for Telerik's RadTextBox.</summary>
    public class RadTextBox : TextBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadTextBox() { TextBoxElement = new RadTextBoxElement(this); }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadTextBoxElement TextBoxElement { get; }
        /// <summary>
        /// NullText is only stored here. Telerik draws it as a hint while the box is empty.
        /// </summary>
        public string NullText { get; set; }
        public bool ShowClearButton { get; set; }
        public bool ShowEmbeddedLabel { get; set; }
    }

    /// <summary>Stands in for Telerik's RadTextBoxControl.</summary>
    public class RadTextBoxControl : TextBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public string ThemeName { get; set; }
        public string NullText { get; set; }
    }

    /// <summary>Stands in for Telerik's RadMaskedEditBox: a MaskedTextBox whose Value is the typed text.</summary>
    public class RadMaskedEditBox : MaskedTextBox, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private MaskType maskType;
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        /// <summary>
        /// A mask type other than Standard clears the real mask and only keeps the mask string, so
        /// input is neither restricted nor formatted the way Telerik's RadMaskedEditBox does it.
        /// </summary>
        public MaskType MaskType { get => maskType; set { maskType = value; if (value != MaskType.Standard) base.Mask = ""; } }
        public new string Mask
        {
            get => maskType == MaskType.Standard ? base.Mask : numericMask;
            set { if (maskType == MaskType.Standard) base.Mask = value; else numericMask = value; }
        }
        private string numericMask = "";
        public object Value
        {
            get
            {
                if (maskType == MaskType.Numeric) return double.TryParse(Text, out var d) ? (object)d : null;
                return Text;
            }
            set => Text = value == null || value is DBNull ? "" : Convert.ToString(value);
        }
        /// <summary>
        /// ValueChanging is never raised in this stub, while Telerik raises it before the value
        /// changes and honours Cancel.
        /// </summary>
        public event CancelEventHandler ValueChanging;
        public event EventHandler ValueChanged;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); ValueChanged?.Invoke(this, e); }
        public string NullText { get; set; }
    }

    /// <summary>Stands in for Telerik's RadDateTimePicker.</summary>
    public class RadDateTimePicker : DateTimePicker, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadDateTimePickerElement DateTimePickerElement { get; } = new RadDateTimePickerElement();
        /// <summary>
        /// Setting null clears the value only when ShowCheckBox is on, and does it by unchecking
        /// the box. With no check box, a null is ignored and the old date stays, whereas Telerik
        /// clears the value and shows NullText.
        /// </summary>
        public DateTime? NullableValue { get => Checked || !ShowCheckBox ? (DateTime?)Value : null; set { if (value.HasValue) Value = value.Value; else if (ShowCheckBox) Checked = false; } }
        public string NullText { get; set; }
        public bool ReadOnly { get => !Enabled; set => Enabled = !value; }
        /// <summary>Text that reads as a date sets the value; other text (a designer's date in another locale) is ignored.</summary>
        public override string Text { get => base.Text; set { if (DateTime.TryParse(value, out var d)) Value = d; } }
        public event EventHandler ValueChanging;
    }
    public class RadDateTimePickerElement : RadElement
    {
        public RadDateTimePickerCalendar CurrentBehavior { get; set; } = new RadDateTimePickerCalendar();
        public RadDateTimePickerCalendar Calendar => CurrentBehavior;
    }
    public class RadDateTimePickerCalendar
    {
        public bool ShowTimePicker { get; set; }
        public RadDateTimePickerCalendar Calendar => this;
        public bool ShowFooter { get; set; }
        public Size DropDownMinSize { get; set; }
        public Size DropDownMaxSize { get; set; }
    }

    /// <summary>Stands in for Telerik's RadColorBox: shows a colour and lets the user pick another.</summary>
    public class RadColorBox : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private Color value = Color.Empty;
        private readonly TextBox text = new TextBox { ReadOnly = true, Dock = DockStyle.Fill };
        private readonly Button pick = new Button { Text = "...", Dock = DockStyle.Right, Width = 24 };
        public RadColorBox()
        {
            Height = 22;
            Controls.Add(text); Controls.Add(pick);
            pick.Click += (s, e) =>
            {
                using (var d = new ColorDialog { Color = value })
                    if (d.ShowDialog(this) == DialogResult.OK) Value = d.Color;
            };
        }
        public string ThemeName { get; set; }
        public event EventHandler ValueChanged;
        /// <summary>
        /// ValueChanging is never raised here; Telerik raises it before a new colour is taken.
        /// </summary>
        public event EventHandler ValueChanging;
        public Color Value
        {
            get => value;
            set
            {
                if (this.value == value) return;
                this.value = value; text.BackColor = value.IsEmpty ? SystemColors.Window : Color.FromArgb(255, value);
                text.Text = value.IsNamedColor ? value.Name : $"{value.R};{value.G};{value.B}";
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public override string Text { get => text.Text; set => text.Text = value; }
    }

    /// <summary>Stands in for Telerik's RadTrackBar.</summary>
    public class RadTrackBar : TrackBar
    {
        public string ThemeName { get; set; }
        /// <summary>
        /// Limits are cast to int and Value is rounded, so the fractions that Telerik's float-based
        /// track bar keeps are lost. For example, Maximum 9.9 becomes 9, and Value 2.6 becomes 3.
        /// </summary>
        public new float Value { get => base.Value; set => base.Value = (int)Math.Round(Math.Max(Minimum, Math.Min(Maximum, value))); }
        public new float Maximum { get => base.Maximum; set => base.Maximum = (int)value; }
        public new float Minimum { get => base.Minimum; set => base.Minimum = (int)value; }
        public int LargeTickFrequency { get => LargeChange; set => LargeChange = value; }
        public int SmallTickFrequency { get => SmallChange; set => SmallChange = value; }
        public new TickStyles TickStyle { get => (TickStyles)(int)base.TickStyle; set => base.TickStyle = (System.Windows.Forms.TickStyle)(int)value; }
        public TrackBarLabelStyle LabelStyle { get; set; }
        public bool ShowButtons { get; set; }
    }
    public enum TrackBarLabelStyle { None, TopLeft, BottomRight, Both }

    /// <summary>Stands in for Telerik's RadPageView: its pages shown as tab pages.</summary>
    public class RadPageView : TabControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadPageView() { Pages = new RadPageViewPageCollection(this); }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadPageViewPageCollection Pages { get; }
        public RadPageViewStripElement ViewElement { get; } = new RadPageViewStripElement();
        /// <summary>
        /// The index is ignored and the strip element is always returned, unlike Telerik, which
        /// returns the root element's child at that index.
        /// </summary>
        public RadElement GetChildAt(int index) => ViewElement;
        /// <summary>
        /// ViewMode is only stored and the pages always show as tabs, whereas Telerik switches to
        /// the stack, outlook and other layouts.
        /// </summary>
        public PageViewMode ViewMode { get; set; }
        public RadPageViewPage SelectedPage { get => SelectedTab as RadPageViewPage; set => SelectedTab = value; }
        public event EventHandler SelectedPageChanged;
        public event EventHandler<RadPageViewCancelEventArgs> SelectedPageChanging;
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); SelectedPageChanged?.Invoke(this, e); }
        protected override void OnSelecting(TabControlCancelEventArgs e)
        {
            base.OnSelecting(e);
            var args = new RadPageViewCancelEventArgs(e.TabPage as RadPageViewPage);
            SelectedPageChanging?.Invoke(this, args);
            e.Cancel = args.Cancel;
        }
    }
    public enum PageViewMode { Strip, Stack, Outlook, ExplorerBar, Backstage }
    public class RadPageViewCancelEventArgs : CancelEventArgs
    {
        public RadPageViewCancelEventArgs(RadPageViewPage page) { Page = page; }
        public RadPageViewPage Page { get; }
    }
    public class RadPageViewPageCollection : IEnumerable<RadPageViewPage>
    {
        private readonly RadPageView owner;
        internal RadPageViewPageCollection(RadPageView owner) { this.owner = owner; }
        public int Count => owner.TabPages.Count;
        public RadPageViewPage this[int index] => owner.TabPages[index] as RadPageViewPage;
        public RadPageViewPage this[string name] => owner.TabPages.Cast<TabPage>().OfType<RadPageViewPage>().FirstOrDefault(p => p.Name == name);
        public void Add(RadPageViewPage page) => owner.TabPages.Add(page);
        public void Remove(RadPageViewPage page) => owner.TabPages.Remove(page);
        public void Insert(int index, RadPageViewPage page) => owner.TabPages.Insert(index, page);
        public void Clear() => owner.TabPages.Clear();
        public int IndexOf(RadPageViewPage page) => owner.TabPages.IndexOf(page);
        public bool Contains(RadPageViewPage page) => owner.TabPages.Contains(page);
        public IEnumerator<RadPageViewPage> GetEnumerator() => owner.TabPages.Cast<TabPage>().OfType<RadPageViewPage>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    /// <summary>Stands in for Telerik's RadPageViewPage.</summary>
    public class RadPageViewPage : TabPage
    {
        public RadPageViewPage() { }
        public RadPageViewPage(string text) : base(text) { }
        public SizeF ItemSize { get; set; }
        public RadPageViewItem Item { get; } = new RadPageViewItem();
        public bool IsContentVisible => Visible;
        public string Description { get; set; }
        public Image Image { get; set; }
    }
    public class RadPageViewItem : RadElement { }
    public class RadPageViewElement : LightVisualElement
    {
        public RadElement ContentArea { get; } = new RadElement();
        /// <summary>
        /// These strip settings are stored but do not change the tab control's layout as they do in
        /// Telerik.
        /// </summary>
        public StripViewButtons StripButtons { get; set; }
        public StripViewAlignment StripAlignment { get; set; }
        public StripViewItemAlignment ItemAlignment { get; set; }
        public StripViewItemFitMode ItemFitMode { get; set; }
        public bool ShowItemCloseButton { get; set; }
    }
    /// <summary>The strip's element tree as the program indexes it: Children(0) the item container (its
    /// Children(0) the item layout, Children(1) the buttons panel), Children(1) the content area.</summary>
    public class RadPageViewStripElement : RadPageViewElement
    {
        public RadPageViewStripElement()
        {
            var itemContainer = new RadElement();
            itemContainer.Children.AddRange(new RadElement(), new RadElement());
            Children.AddRange(itemContainer, ContentArea);
        }
    }
    [Flags] public enum StripViewButtons { None = 0, Scroll = 1, ItemList = 2, Close = 4, Auto = 8, All = 15, LeftScroll = 16, RightScroll = 32, VS = 64 }
    public enum StripViewAlignment { Top, Bottom, Left, Right }
    public enum StripViewItemAlignment { Near, Center, Far }
    public enum StripViewItemFitMode { None, Fill, Shrink, FillHeight, ShrinkAndFill }

    /// <summary>Stands in for Telerik's SplitPanel: a panel that a RadSplitContainer sizes.</summary>
    public class SplitPanel : Panel, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public SplitPanelSizeInfo SizeInfo { get; } = new SplitPanelSizeInfo();
        private bool collapsed;
        public bool Collapsed { get => collapsed; set { collapsed = value; Visible = !value; Parent?.PerformLayout(); } }
        public RadSplitContainer SplitContainer => Parent as RadSplitContainer;
    }

    /// <summary>Stands in for Telerik's RadSplitContainer: lays its SplitPanels side by side (or stacked),
    /// absolute panels at their size and the rest sharing what is left; the user drags the gaps.</summary>
    public class RadSplitContainer : SplitPanel
    {
        private Orientation orientation = Orientation.Vertical;
        private int dragIndex = -1, dragStart;
        public RadSplitContainer()
        {
            SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill;
        }
        /// <summary>Vertical: panels side by side with vertical splitters (Telerik's meaning).</summary>
        public Orientation Orientation { get => orientation; set { orientation = value; PerformLayout(); } }
        public int SplitterWidth { get; set; } = 4;
        /// <summary>
        /// UseSplitterButtons and EnableCollapsing are only stored, no collapse buttons are drawn,
        /// and PanelCollapsedChanged is never raised.
        /// </summary>
        public bool UseSplitterButtons { get; set; }
        public bool EnableCollapsing { get; set; }
        public bool IsCleanUpTarget { get; set; }
        public SplitPanelCollection SplitPanels => new SplitPanelCollection(this);
        public event SplitterEventHandler SplitterMoved;
        public event SplitterCancelEventHandler SplitterMoving;
        public event ControlEventHandler PanelCollapsedChanged;

        internal List<SplitPanel> VisiblePanels() => Controls.OfType<SplitPanel>().Where(p => p.Visible && !p.Collapsed).ToList();

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            var panels = VisiblePanels();
            if (panels.Count == 0) return;
            bool horizontal = orientation == Orientation.Vertical;
            int total = (horizontal ? ClientSize.Width : ClientSize.Height) - SplitterWidth * (panels.Count - 1);
            var sizes = new int[panels.Count];
            int fixedTotal = 0; float relTotal = 0; int flexible = 0;
            for (int i = 0; i < panels.Count; i++)
            {
                var info = panels[i].SizeInfo;
                // Relative mode and RelativeRatio are not read here. Every panel that is not
                // Absolute shares the remaining space by 1 + AutoSizeScale, and MinimumSize and
                // MaximumSize are not applied. Telerik instead sizes Relative panels by
                // RelativeRatio.
                if (info.SizeMode == Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute)
                { sizes[i] = horizontal ? info.AbsoluteSize.Width : info.AbsoluteSize.Height; fixedTotal += sizes[i]; }
                else { flexible++; relTotal += Math.Max(0.0001f, 1f + (horizontal ? info.AutoSizeScale.Width : info.AutoSizeScale.Height)); }
            }
            int rest = Math.Max(0, total - fixedTotal);
            for (int i = 0; i < panels.Count; i++)
            {
                var info = panels[i].SizeInfo;
                if (info.SizeMode != Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute)
                    sizes[i] = (int)(rest * Math.Max(0.0001f, 1f + (horizontal ? info.AutoSizeScale.Width : info.AutoSizeScale.Height)) / relTotal);
            }
            if (flexible == 0) sizes[sizes.Length - 1] += total - sizes.Sum();
            int pos = 0;
            for (int i = 0; i < panels.Count; i++)
            {
                panels[i].Dock = DockStyle.None;
                panels[i].Bounds = horizontal ? new Rectangle(pos, 0, Math.Max(0, sizes[i]), ClientSize.Height) : new Rectangle(0, pos, ClientSize.Width, Math.Max(0, sizes[i]));
                pos += sizes[i] + SplitterWidth;
            }
        }
        private int GapAt(Point p)
        {
            var panels = VisiblePanels();
            bool horizontal = orientation == Orientation.Vertical;
            for (int i = 0; i < panels.Count - 1; i++)
            {
                int edge = horizontal ? panels[i].Right : panels[i].Bottom;
                int v = horizontal ? p.X : p.Y;
                if (v >= edge && v <= edge + SplitterWidth) return i;
            }
            return -1;
        }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (dragIndex >= 0)
            {
                var panels = VisiblePanels();
                bool horizontal = orientation == Orientation.Vertical;
                int delta = (horizontal ? e.X : e.Y) - dragStart;
                var a = panels[dragIndex]; var b = panels[dragIndex + 1];
                var args = new SplitterCancelEventArgs(e.X, e.Y, e.X, e.Y);
                SplitterMoving?.Invoke(this, args);
                if (args.Cancel) return;
                int sa = (horizontal ? a.Width : a.Height) + delta, sb = (horizontal ? b.Width : b.Height) - delta;
                if (sa < 10 || sb < 10) return;
                a.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute;
                a.SizeInfo.AbsoluteSize = horizontal ? new Size(sa, a.Height) : new Size(a.Width, sa);
                if (b.SizeInfo.SizeMode == Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute)
                    b.SizeInfo.AbsoluteSize = horizontal ? new Size(sb, b.Height) : new Size(b.Width, sb);
                dragStart += delta;
                PerformLayout();
            }
            else Cursor = GapAt(e.Location) >= 0 ? (orientation == Orientation.Vertical ? Cursors.VSplit : Cursors.HSplit) : Cursors.Default;
        }
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            dragIndex = GapAt(e.Location);
            dragStart = orientation == Orientation.Vertical ? e.X : e.Y;
        }
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (dragIndex >= 0) SplitterMoved?.Invoke(this, new SplitterEventArgs(e.X, e.Y, e.X, e.Y));
            dragIndex = -1;
        }
    }
    public class SplitPanelCollection : IEnumerable<SplitPanel>
    {
        private readonly RadSplitContainer owner;
        internal SplitPanelCollection(RadSplitContainer owner) { this.owner = owner; }
        public int Count => owner.Controls.OfType<SplitPanel>().Count();
        public SplitPanel this[int index] => owner.Controls.OfType<SplitPanel>().ElementAt(index);
        public SplitPanel this[string name] => owner.Controls.OfType<SplitPanel>().FirstOrDefault(p => p.Name == name);
        public void Add(SplitPanel panel) => owner.Controls.Add(panel);
        public void AddRange(params SplitPanel[] panels) { foreach (var p in panels) Add(p); }
        public void Remove(SplitPanel panel) => owner.Controls.Remove(panel);
        public void Insert(int index, SplitPanel panel) { owner.Controls.Add(panel); owner.Controls.SetChildIndex(panel, index); }
        public IEnumerator<SplitPanel> GetEnumerator() => owner.Controls.OfType<SplitPanel>().ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>Stands in for Telerik's RadBindingNavigator: a BindingNavigator.</summary>
    public class RadBindingNavigator : BindingNavigator, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadBindingNavigator() : base(true) { }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public List<CommandBarRowElement> Rows { get; } = new List<CommandBarRowElement>();
    }

    /// <summary>Stands in for Telerik's RadCommandBar pieces: items shown on a ToolStrip.</summary>
    public class RadCommandBar : ToolStripContainer, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public string ThemeName { get; set; }
        public RadItemOwnerCollection Rows { get; } = new RadItemOwnerCollection();
    }
    public class CommandBarRowElement : RadElement
    {
        public List<CommandBarStripElement> Strips { get; } = new List<CommandBarStripElement>();
    }
    public class RadCommandBarBaseItem : RadItem
    {
        public bool DrawText { get; set; }
        public bool VisibleInOverflowMenu { get; set; } = true;
    }
    public class CommandBarStripElement : RadElement
    {
        public RadItemOwnerCollection Items { get; } = new RadItemOwnerCollection();
        public RadElement OverflowButton { get; } = new RadElement();
        public RadElement Grip { get; } = new RadElement();
        public string DisplayName { get; set; }
        public bool EnableDragging { get; set; }
        public RadElement GetChildAt(int index) => index < Items.Count ? Items[index] : new RadElement();
        protected override Control CreateHostControl()
        {
            var strip = new FlowLayoutPanel { AutoSize = true, WrapContents = false };
            foreach (var i in Items) strip.Controls.Add(i.HostControl);
            return strip;
        }
    }
    public class CommandBarButton : RadCommandBarBaseItem
    {
        protected override Control CreateHostControl()
        {
            var b = new Button { AutoSize = true, Image = Image, Text = DrawText ? Text : "" };
            b.Click += (s, e) => OnClick(e);
            return b;
        }
    }
    public class CommandBarLabel : RadCommandBarBaseItem
    {
        protected override Control CreateHostControl() => new Label { AutoSize = true };
    }
    public class CommandBarSeparator : RadCommandBarBaseItem
    {
        protected override Control CreateHostControl() => new Label { Width = 2, BorderStyle = BorderStyle.Fixed3D, Height = 20 };
    }
    public class CommandBarTextBox : RadCommandBarBaseItem
    {
        protected override Control CreateHostControl() { var t = new TextBox { Width = 100 }; t.TextChanged += (s, e) => base.Text = t.Text; return t; }
    }
}

namespace Telerik.WinControls.UI.Docking
{
    using System.Drawing;
    /// <summary>Stands in for Telerik's SplitPanelSizeInfo: how a panel takes its share of a split container.</summary>
    public class SplitPanelSizeInfo
    {
        public Telerik.WinControls.UI.Docking.SplitPanelSizeMode SizeMode { get; set; } = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Auto;
        public Size AbsoluteSize { get; set; } = new Size(200, 200);
        public SizeF RelativeRatio { get; set; }
        public SizeF AutoSizeScale { get; set; }
        public Size SplitterCorrection { get; set; }
        public Size MinimumSize { get; set; }
        public Size MaximumSize { get; set; }
    }

}
