// Stand-in for Telerik UI for WinForms: the list controls (RadDropDownList and its element, RadCheckedDropDownList,
// RadListControl) and their items, on ComboBox/ListBox. A list fills its items from DataSource with
// DisplayMember/ValueMember (or from Items), shows them, and raises the selection events the forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Telerik.WinControls.UI.Data;

namespace Telerik.WinControls.UI.Data
{
    public class PositionChangedEventArgs : EventArgs
    {
        public PositionChangedEventArgs(int position) { Position = position; }
        public int Position { get; }
    }
    public delegate void PositionChangedEventHandler(object sender, PositionChangedEventArgs e);
    public class PositionChangingCancelEventArgs : CancelEventArgs
    {
        public PositionChangingCancelEventArgs(int position) { Position = position; }
        public int Position { get; }
    }
    public delegate void PositionChangingEventHandler(object sender, PositionChangingCancelEventArgs e);
    public class ValueChangedEventArgs : EventArgs
    {
        public ValueChangedEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; }
    }
}

namespace Telerik.WinControls.UI
{
    public enum SortStyle { None, Ascending, Descending }
    public enum SizingMode { None, RightBottom, UpDown, UpDownAndRightBottom, UpDownAndRight }

    /// <summary>Stands in for Telerik's RadListDataItem: a list entry with text, value and the bound row.</summary>
    public class RadListDataItem
    {
        private string text;
        private object value;
        internal IListItemOwner Owner;
        public RadListDataItem() { }
        public RadListDataItem(string text) { this.text = text; }
        public RadListDataItem(string text, object value) { this.text = text; this.value = value; }
        public string Text { get => text ?? ""; set { text = value; Owner?.ItemChanged(this); } }
        public object Value { get => value ?? (DataBoundItem == null ? text : null); set => this.value = value; }
        public object Tag { get; set; }
        public object DataBoundItem { get; internal set; }
        /// <summary>
        /// Enabled is only stored in this stub, so a disabled item can still be selected and drawn
        /// as usual, unlike Telerik, where a disabled item cannot be selected.
        /// </summary>
        public bool Enabled { get; set; } = true;
        public bool Selected { get => Owner != null && Owner.SelectedItemOf() == this; set { if (value) Owner?.SelectItem(this); } }
        public Image Image { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public int Height { get; set; }
        public TextImageRelation TextImageRelation { get; set; }
        public ContentAlignment TextAlignment { get; set; }
        public ContentAlignment ImageAlignment { get; set; }
        public string DescriptionText { get; set; }
        public int RowIndex => Owner?.IndexOfItem(this) ?? -1;
        public bool Active => Selected;
        public override string ToString() => Text;
    }
    /// <summary>Stands in for Telerik's RadCheckedListDataItem: a list entry with a check mark.</summary>
    public class RadCheckedListDataItem : RadListDataItem
    {
        private bool isChecked;
        public RadCheckedListDataItem() { }
        public RadCheckedListDataItem(string text) : base(text) { }
        public RadCheckedListDataItem(string text, bool isChecked) : base(text) { this.isChecked = isChecked; }
        public bool Checked { get => isChecked; set { if (isChecked == value) return; isChecked = value; Owner?.ItemChecked(this); } }
        public Telerik.WinControls.Enumerations.ToggleState CheckState
        {
            get => Checked ? Telerik.WinControls.Enumerations.ToggleState.On : Telerik.WinControls.Enumerations.ToggleState.Off;
            set => Checked = value == Telerik.WinControls.Enumerations.ToggleState.On;
        }
    }

    internal interface IListItemOwner
    {
        void ItemChanged(RadListDataItem item);
        void ItemChecked(RadCheckedListDataItem item);
        RadListDataItem SelectedItemOf();
        void SelectItem(RadListDataItem item);
        int IndexOfItem(RadListDataItem item);
        void ItemsChanged();
    }

    /// <summary>The items of a list.</summary>
    public class RadListDataItemCollection : Collection<RadListDataItem>
    {
        private readonly IListItemOwner owner;
        private int updating;
        internal bool Checked;
        internal RadListDataItemCollection(IListItemOwner owner) { this.owner = owner; }
        protected override void InsertItem(int index, RadListDataItem item)
        {
            if (Checked && !(item is RadCheckedListDataItem)) { var c = new RadCheckedListDataItem(item.Text) { Value = item.Value, Tag = item.Tag }; item = c; }
            item.Owner = owner;
            base.InsertItem(index, item);
            if (updating == 0) owner.ItemsChanged();
        }
        protected override void RemoveItem(int index) { base.RemoveItem(index); if (updating == 0) owner.ItemsChanged(); }
        protected override void ClearItems() { base.ClearItems(); if (updating == 0) owner.ItemsChanged(); }
        protected override void SetItem(int index, RadListDataItem item) { item.Owner = owner; base.SetItem(index, item); if (updating == 0) owner.ItemsChanged(); }
        public RadListDataItem Add(string text) { var i = Checked ? new RadCheckedListDataItem(text) : new RadListDataItem(text); Add(i); return i; }
        public void AddRange(IEnumerable<RadListDataItem> items) { BeginUpdate(); foreach (var i in items) Add(i); EndUpdate(); }
        public void AddRange(params string[] texts) { BeginUpdate(); foreach (var t in texts) Add(t); EndUpdate(); }
        public void BeginUpdate() => updating++;
        public void EndUpdate() { if (--updating <= 0) { updating = 0; owner.ItemsChanged(); } }
        public RadListDataItem First => Count > 0 ? this[0] : null;
        public RadListDataItem Last => Count > 0 ? this[Count - 1] : null;
        public void Sort() { var l = this.OrderBy(i => i.Text, StringComparer.CurrentCulture).ToList(); BeginUpdate(); Items.Clear(); foreach (var i in l) Items.Add(i); EndUpdate(); }
    }

    public class RadPopupClosedEventArgs : EventArgs
    {
        public RadPopupClosedEventArgs(RadPopupCloseReason reason) { CloseReason = reason; }
        public RadPopupCloseReason CloseReason { get; }
    }
    public enum RadPopupCloseReason { Keyboard, Mouse, CloseCalled, AppFocusChange, ParentClosed }
    public delegate void RadPopupClosedEventHandler(object sender, RadPopupClosedEventArgs args);
    public class RadPopupOpeningEventArgs : CancelEventArgs { }
    public delegate void RadPopupOpeningEventHandler(object sender, CancelEventArgs args);

    /// <summary>Visual item of a list row, for VisualListItemFormatting.</summary>
    public class RadListVisualItem : RadElement
    {
        public RadListVisualItem(RadListDataItem data) { Data = data; Text = data?.Text; }
        public RadListDataItem Data { get; }
    }
    public class VisualItemFormattingEventArgs : EventArgs
    {
        public VisualItemFormattingEventArgs(RadListVisualItem item) { VisualItem = item; }
        public RadListVisualItem VisualItem { get; }
    }
    public delegate void VisualListItemFormattingEventHandler(object sender, VisualItemFormattingEventArgs args);
    public class ListItemDataBoundEventArgs : EventArgs
    {
        public ListItemDataBoundEventArgs(RadListDataItem item) { NewItem = item; }
        public RadListDataItem NewItem { get; set; }
    }
    public delegate void ListItemDataBoundEventHandler(object sender, ListItemDataBoundEventArgs args);

    /// <summary>The list model shared by the drop-down element, the drop-down list and the list control:
    /// items, binding and selection.</summary>
    public abstract class ListModelElement : PopupEditorElement, IListItemOwner
    {
        private object dataSource;
        private string displayMember = "", valueMember = "", dataMember = "";
        private int selectedIndex = -1;
        private bool binding;
        protected ListModelElement() { Items = new RadListDataItemCollection(this); }

        public RadListDataItemCollection Items { get; }
        public event PositionChangedEventHandler SelectedIndexChanged;
        public event PositionChangingEventHandler SelectedIndexChanging;
        public event EventHandler SelectedValueChanged;
        public event VisualListItemFormattingEventHandler VisualListItemFormatting;
        public event ListItemDataBoundEventHandler ItemDataBound;
        public event ListItemDataBoundEventHandler ItemDataBinding;
        public event EventHandler DataBindingComplete;
        public SortStyle SortStyle { get; set; }
        public bool CaseSensitive { get; set; }
        /// <summary>
        /// Filter and FilterExpression are only stored in this stub and every item stays in the
        /// list, unlike Telerik, which hides the items that the filter rejects.
        /// </summary>
        public Predicate<RadListDataItem> Filter { get; set; }
        public string FilterExpression { get; set; }

        public object DataSource { get => dataSource; set { dataSource = value; Bind(); } }
        public string DataMember { get => dataMember; set { dataMember = value ?? ""; if (dataSource != null) Bind(); } }
        public string DisplayMember { get => displayMember; set { displayMember = value ?? ""; if (dataSource != null) Bind(); } }
        public string ValueMember { get => valueMember; set { valueMember = value ?? ""; if (dataSource != null) Bind(); } }

        internal static object Member(object row, string member)
        {
            if (row == null || string.IsNullOrEmpty(member)) return null;
            var p = TypeDescriptor.GetProperties(row).Find(member, true);
            return p?.GetValue(row);
        }

        /// <summary>Fills Items from DataSource and selects the first row, as a bound list does.</summary>
        protected void Bind()
        {
            binding = true;
            try
            {
                Items.BeginUpdate();
                Items.Clear();
                if (dataSource != null)
                {
                    var list = ListBindingHelper.GetList(dataSource, dataMember) as IEnumerable;
                    if (list != null)
                        foreach (var row in list)
                        {
                            var text = Member(row, displayMember);
                            var val = string.IsNullOrEmpty(valueMember) ? row : Member(row, valueMember);
                            var item = Items.Checked ? new RadCheckedListDataItem() : new RadListDataItem();
                            item.DataBoundItem = row;
                            item.Text = text == null || text is DBNull ? (string.IsNullOrEmpty(displayMember) ? Convert.ToString(row) : "") : Convert.ToString(text);
                            item.Value = val;
                            ItemDataBinding?.Invoke(this, new ListItemDataBoundEventArgs(item));
                            Items.Add(item);
                            ItemDataBound?.Invoke(this, new ListItemDataBoundEventArgs(item));
                        }
                }
                // Whenever SortStyle is not None, this stub sorts by text in ascending order, so
                // Descending also gives ascending order, unlike Telerik, which sorts descending
                // for Descending.
                if (SortStyle != SortStyle.None) Items.Sort();
                Items.EndUpdate();
            }
            finally { binding = false; }
            selectedIndex = -1;
            if (Items.Count > 0 && !(Items.Checked)) SelectedIndex = 0; else RefreshHost();
            DataBindingComplete?.Invoke(this, EventArgs.Empty);
        }

        public int SelectedIndex
        {
            get => selectedIndex;
            set
            {
                if (value < -1 || value >= Items.Count) value = -1;
                if (value == selectedIndex) return;
                var changing = new PositionChangingCancelEventArgs(value);
                SelectedIndexChanging?.Invoke(this, changing);
                if (changing.Cancel) { RefreshHost(); return; }
                var oldValue = SelectedValue;
                selectedIndex = value;
                if (value >= 0) base.Text = Items[value].Text;
                RefreshHost();
                SelectedIndexChanged?.Invoke(this, new PositionChangedEventArgs(value));
                if (!Equals(oldValue, SelectedValue)) SelectedValueChanged?.Invoke(this, new ValueChangedEventArgs(oldValue, SelectedValue));
            }
        }
        public RadListDataItem SelectedItem
        {
            get => selectedIndex >= 0 && selectedIndex < Items.Count ? Items[selectedIndex] : null;
            set => SelectedIndex = value == null ? -1 : Items.IndexOf(value);
        }
        public object SelectedValue
        {
            get => SelectedItem?.Value;
            set
            {
                for (int i = 0; i < Items.Count; i++)
                    if (Equals(Items[i].Value, value) || (Items[i].Value != null && value != null && Items[i].Value.ToString() == value.ToString() && Items[i].Value.GetType() != value.GetType()))
                    { SelectedIndex = i; return; }
                SelectedIndex = -1;
            }
        }
        public int FindString(string text) => FindString(text, 0);
        public int FindString(string text, int startIndex)
        {
            for (int i = Math.Max(0, startIndex); i < Items.Count; i++)
                if (Items[i].Text.StartsWith(text ?? "", StringComparison.CurrentCultureIgnoreCase)) return i;
            return -1;
        }
        public int FindStringExact(string text) => FindStringExact(text, 0);
        public int FindStringExact(string text, int startIndex)
        {
            for (int i = Math.Max(0, startIndex); i < Items.Count; i++)
                if (string.Equals(Items[i].Text, text, CaseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase)) return i;
            return -1;
        }
        public RadListDataItem FindItemExact(string text, bool caseSensitive)
        {
            foreach (var i in Items) if (string.Equals(i.Text, text, caseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase)) return i;
            return null;
        }
        public void Rebind() => Bind();

        internal void RaiseFormatting(RadListVisualItem item) => VisualListItemFormatting?.Invoke(this, new VisualItemFormattingEventArgs(item));
        internal bool HasFormatting => VisualListItemFormatting != null;

        void IListItemOwner.ItemChanged(RadListDataItem item) => RefreshHost();
        void IListItemOwner.ItemChecked(RadCheckedListDataItem item) => OnItemChecked(item);
        RadListDataItem IListItemOwner.SelectedItemOf() => SelectedItem;
        void IListItemOwner.SelectItem(RadListDataItem item) => SelectedItem = item;
        int IListItemOwner.IndexOfItem(RadListDataItem item) => Items.IndexOf(item);
        void IListItemOwner.ItemsChanged()
        {
            if (binding) return;
            if (selectedIndex >= Items.Count) selectedIndex = -1;
            RefreshHost();
        }
        protected virtual void OnItemChecked(RadCheckedListDataItem item) { RefreshHost(); }
        protected abstract void RefreshHost();
    }

    /// <summary>Stands in for Telerik's RadDropDownListElement: the drop-down list itself, shown by a ComboBox.</summary>
    public class RadDropDownListElement : ListModelElement
    {
        private RadDropDownStyle style = RadDropDownStyle.DropDown;
        private bool syncing;
        internal ComboBox Combo;
        public event RadPopupClosedEventHandler PopupClosed;
        public event EventHandler PopupOpened;
        public event RadPopupOpeningEventHandler PopupOpening;
        public event KeyEventHandler KeyDown;
        public event KeyPressEventHandler KeyPress;
        public event KeyEventHandler KeyUp;
        public RadDropDownStyle DropDownStyle { get => style; set { style = value; if (Combo != null) Combo.DropDownStyle = value == RadDropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown; } }
        public SizingMode DropDownSizingMode { get; set; }
        public int DropDownHeight { get; set; }
        public int DropDownMinSize { get; set; }
        public int DefaultItemsCountInDropDown { get; set; } = 6;
        /// <summary>
        /// AutoCompleteMode is only stored in this stub and is never passed to the ComboBox, unlike
        /// Telerik, which suggests or appends matching items as the user types.
        /// </summary>
        public AutoCompleteMode AutoCompleteMode { get; set; }
        /// <summary>
        /// NullText is only stored in this stub and never shown, unlike Telerik, which shows it as
        /// the prompt while the editor is empty.
        /// </summary>
        public string NullText { get; set; }
        /// <summary>
        /// MaxLength is only stored in this stub, so typed text is not limited, unlike Telerik,
        /// which caps the length of the editable text.
        /// </summary>
        public int MaxLength { get; set; }
        public bool IsPopupOpen => Combo != null && Combo.DroppedDown;
        public RadElement ArrowButton { get; } = new RadElement();
        public override RadListElement ListElement { get; } = new RadListElement();
        public RadTextBoxElement TextBox { get; } = new RadTextBoxElement();
        public string EditableElementText { get => Text; set => Text = value; }
        public int SelectionStart { get => Combo?.SelectionStart ?? 0; set { if (Combo != null) Combo.SelectionStart = value; } }
        public int SelectionLength { get => Combo?.SelectionLength ?? 0; set { if (Combo != null) Combo.SelectionLength = value; } }
        public override string Text
        {
            get => Combo != null ? Combo.Text : base.Text;
            set { if (Combo != null && Combo.Text != value) Combo.Text = value ?? ""; base.Text = value; }
        }
        public void ShowPopup() { if (Combo != null) Combo.DroppedDown = true; }
        public void ClosePopup() { if (Combo != null) Combo.DroppedDown = false; }
        public void SelectAll() => Combo?.SelectAll();

        protected override Control CreateHostControl()
        {
            Combo = new ComboBox { Width = 120, DropDownStyle = style == RadDropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown, DrawMode = DrawMode.OwnerDrawFixed };
            Combo.DrawItem += DrawItem;
            Combo.SelectedIndexChanged += (s, e) => { if (!syncing) SelectedIndex = Combo.SelectedIndex; };
            Combo.TextChanged += (s, e) => { if (!syncing) OnTextChanged(e); };
            // In this stub PopupOpening is raised after the ComboBox has already dropped down, and
            // its Cancel flag is ignored, unlike Telerik, where setting Cancel keeps the popup
            // closed.
            Combo.DropDown += (s, e) => { PopupOpening?.Invoke(this, new CancelEventArgs()); PopupOpened?.Invoke(this, e); };
            // This stub always reports Mouse as the close reason, unlike Telerik, which reports
            // the actual cause, such as Keyboard or CloseCalled.
            Combo.DropDownClosed += (s, e) => PopupClosed?.Invoke(this, new RadPopupClosedEventArgs(RadPopupCloseReason.Mouse));
            Combo.KeyDown += (s, e) => KeyDown?.Invoke(this, e);
            Combo.KeyPress += (s, e) => KeyPress?.Invoke(this, e);
            Combo.KeyUp += (s, e) => KeyUp?.Invoke(this, e);
            host = Combo;
            RefreshHost();
            return Combo;
        }
        private void DrawItem(object sender, DrawItemEventArgs e)
        {
            e.DrawBackground();
            if (e.Index < 0 || e.Index >= Items.Count) return;
            var item = Items[e.Index];
            var visual = new RadListVisualItem(item) { ForeColor = item.ForeColor, Font = item.Font };
            if (HasFormatting) RaiseFormatting(visual);
            var color = (e.State & DrawItemState.Selected) != 0 ? SystemColors.HighlightText : (visual.ForeColor.IsEmpty ? e.ForeColor : visual.ForeColor);
            TextRenderer.DrawText(e.Graphics, visual.Text ?? item.Text, visual.Font ?? e.Font, e.Bounds, color, TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
        }
        protected override void RefreshHost()
        {
            if (Combo == null) return;
            syncing = true;
            try
            {
                var text = base.Text;
                Combo.BeginUpdate();
                Combo.Items.Clear();
                foreach (var i in Items) Combo.Items.Add(i);
                Combo.EndUpdate();
                Combo.SelectedIndex = SelectedIndex;
                if (SelectedIndex < 0 && Combo.DropDownStyle == ComboBoxStyle.DropDown) Combo.Text = text;
            }
            finally { syncing = false; }
        }
    }
    public class RadListElement : RadElement
    {
        public int ItemHeight { get; set; }
        public bool AutoSizeItems { get; set; }
    }

    /// <summary>Stands in for Telerik's RadDropDownList: a control showing a RadDropDownListElement.</summary>
    public class RadDropDownList : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        public RadDropDownList() : this(new RadDropDownListElement()) { }
        protected RadDropDownList(RadDropDownListElement element)
        {
            DropDownListElement = element;
            var c = element.HostControl;
            c.Dock = DockStyle.Fill;
            Controls.Add(c);
            Height = c.PreferredSize.Height;
            element.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e);
            element.SelectedIndexChanging += (s, e) => SelectedIndexChanging?.Invoke(this, e);
            element.SelectedValueChanged += (s, e) => SelectedValueChanged?.Invoke(this, e);
            element.TextChanged += (s, e) => OnTextChanged(e);
            element.VisualListItemFormatting += (s, e) => VisualListItemFormatting?.Invoke(this, e);
            element.ItemDataBound += (s, e) => ItemDataBound?.Invoke(this, e);
            element.PopupClosed += (s, e) => PopupClosed?.Invoke(this, e);
            element.PopupOpened += (s, e) => PopupOpened?.Invoke(this, e);
            element.KeyDown += (s, e) => OnKeyDown(e);
            element.KeyPress += (s, e) => OnKeyPress(e);
            element.KeyUp += (s, e) => OnKeyUp(e);
            c.Click += (s, e) => OnClick(e);
            c.DoubleClick += (s, e) => OnDoubleClick(e);
            c.MouseDown += (s, e) => OnMouseDown(e);
            c.DragEnter += (s, e) => OnDragEnter(e);
            c.DragDrop += (s, e) => OnDragDrop(e);
            c.GotFocus += (s, e) => OnGotFocus(e);
            c.LostFocus += (s, e) => OnLostFocus(e);
        }
        public RadDropDownListElement DropDownListElement { get; }
        public RadDropDownListElement ListElement => DropDownListElement;
        /// <summary>
        /// ThemeName is only stored in this stub and changes no appearance, unlike Telerik, which
        /// applies the named theme to the control.
        /// </summary>
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public event PositionChangedEventHandler SelectedIndexChanged;
        public event PositionChangingEventHandler SelectedIndexChanging;
        public event EventHandler SelectedValueChanged;
        public event VisualListItemFormattingEventHandler VisualListItemFormatting;
        public event ListItemDataBoundEventHandler ItemDataBound;
        public event RadPopupClosedEventHandler PopupClosed;
        public event EventHandler PopupOpened;
        public RadListDataItemCollection Items => DropDownListElement.Items;
        public object DataSource { get => DropDownListElement.DataSource; set => DropDownListElement.DataSource = value; }
        public string DataMember { get => DropDownListElement.DataMember; set => DropDownListElement.DataMember = value; }
        public string DisplayMember { get => DropDownListElement.DisplayMember; set => DropDownListElement.DisplayMember = value; }
        public string ValueMember { get => DropDownListElement.ValueMember; set => DropDownListElement.ValueMember = value; }
        public int SelectedIndex { get => DropDownListElement.SelectedIndex; set => DropDownListElement.SelectedIndex = value; }
        public RadListDataItem SelectedItem { get => DropDownListElement.SelectedItem; set => DropDownListElement.SelectedItem = value; }
        public object SelectedValue { get => DropDownListElement.SelectedValue; set => DropDownListElement.SelectedValue = value; }
        public RadDropDownStyle DropDownStyle { get => DropDownListElement.DropDownStyle; set => DropDownListElement.DropDownStyle = value; }
        public SizingMode DropDownSizingMode { get => DropDownListElement.DropDownSizingMode; set => DropDownListElement.DropDownSizingMode = value; }
        public AutoCompleteMode AutoCompleteMode { get => DropDownListElement.AutoCompleteMode; set => DropDownListElement.AutoCompleteMode = value; }
        public string AutoCompleteDisplayMember { get; set; }
        public string AutoCompleteValueMember { get; set; }
        public SortStyle SortStyle { get => DropDownListElement.SortStyle; set => DropDownListElement.SortStyle = value; }
        public bool CaseSensitive { get => DropDownListElement.CaseSensitive; set => DropDownListElement.CaseSensitive = value; }
        public string NullText { get => DropDownListElement.NullText; set => DropDownListElement.NullText = value; }
        public int MaxDropDownItems { get; set; }
        public bool DropDownAnimationEnabled { get; set; }
        public int DefaultItemsCountInDropDown { get => DropDownListElement.DefaultItemsCountInDropDown; set => DropDownListElement.DefaultItemsCountInDropDown = value; }
        public int DropDownHeight { get; set; }
        public bool ReadOnly { get; set; }
        public bool IsPopupOpen => DropDownListElement.IsPopupOpen;
        public Predicate<RadListDataItem> Filter { get => DropDownListElement.Filter; set => DropDownListElement.Filter = value; }
        public int SelectionStart { get => DropDownListElement.SelectionStart; set => DropDownListElement.SelectionStart = value; }
        public int SelectionLength { get => DropDownListElement.SelectionLength; set => DropDownListElement.SelectionLength = value; }
        [Browsable(true)]
        public override string Text { get => DropDownListElement.Text; set => DropDownListElement.Text = value; }
        public int FindString(string text) => DropDownListElement.FindString(text);
        public int FindString(string text, int startIndex) => DropDownListElement.FindString(text, startIndex);
        public int FindStringExact(string text) => DropDownListElement.FindStringExact(text);
        public int FindStringExact(string text, int startIndex) => DropDownListElement.FindStringExact(text, startIndex);
        public void ShowDropDown() => DropDownListElement.ShowPopup();
        public void CloseDropDown() => DropDownListElement.ClosePopup();
        public void SelectAll() => DropDownListElement.SelectAll();
        public void BeginUpdate() => Items.BeginUpdate();
        public void EndUpdate() => Items.EndUpdate();
        public void Rebind() => DropDownListElement.Rebind();
    }

    /// <summary>Stands in for Telerik's RadCheckedDropDownList: a drop-down whose items carry check marks;
    /// its text lists the checked items.</summary>
    public class RadCheckedDropDownList : RadDropDownList
    {
        public RadCheckedDropDownList() : base(new CheckedElement())
        {
            ((CheckedElement)DropDownListElement).Owner = this;
            Items.Checked = true;
        }
        public event RadCheckedListDataItemEventHandler ItemCheckedChanged;
        /// <summary>
        /// ShowCheckAllItems is only stored in this stub and no check-all entry is added to the
        /// popup, unlike Telerik, which shows an item that checks or unchecks all items.
        /// </summary>
        public bool ShowCheckAllItems { get; set; }
        public IEnumerable<RadCheckedListDataItem> CheckedItems => Items.OfType<RadCheckedListDataItem>().Where(i => i.Checked).ToList();
        internal void RaiseChecked(RadCheckedListDataItem item) => ItemCheckedChanged?.Invoke(this, new RadCheckedListDataItemEventArgs(item));

        private class CheckedElement : RadDropDownListElement
        {
            internal RadCheckedDropDownList Owner;
            private CheckedListBox list;
            private ToolStripDropDown popup;
            private bool syncing;
            protected override Control CreateHostControl()
            {
                var c = base.CreateHostControl();
                Combo.DropDownHeight = 1;
                Combo.DropDown += (s, e) => ShowList();
                return c;
            }
            private void ShowList()
            {
                list = new CheckedListBox { CheckOnClick = true, Width = Math.Max(Combo.Width, 150), Height = Math.Min(300, Items.Count * 18 + 6) };
                syncing = true;
                foreach (var i in Items) list.Items.Add(i, (i as RadCheckedListDataItem)?.Checked == true);
                syncing = false;
                list.ItemCheck += (s, e) =>
                {
                    if (syncing) return;
                    if (Items[e.Index] is RadCheckedListDataItem ci) ci.Checked = e.NewValue == CheckState.Checked;
                };
                popup = new ToolStripDropDown { Padding = Padding.Empty };
                popup.Items.Add(new ToolStripControlHost(list) { Padding = Padding.Empty });
                popup.Closed += (s, e) => Combo.DroppedDown = false;
                Combo.BeginInvoke(new Action(() => { Combo.DroppedDown = false; popup.Show(Combo, new Point(0, Combo.Height)); }));
            }
            protected override void OnItemChecked(RadCheckedListDataItem item)
            {
                var old = Text;
                Text = string.Join(";", Items.OfType<RadCheckedListDataItem>().Where(i => i.Checked).Select(i => i.Text));
                Owner?.RaiseChecked(item);
            }
        }
    }
    public class RadCheckedListDataItemEventArgs : EventArgs
    {
        public RadCheckedListDataItemEventArgs(RadCheckedListDataItem item) { Item = item; }
        public RadCheckedListDataItem Item { get; }
    }
    public delegate void RadCheckedListDataItemEventHandler(object sender, RadCheckedListDataItemEventArgs e);

    /// <summary>Stands in for Telerik's RadListControl: a list box of RadListDataItems.</summary>
    public class RadListControl : UserControl, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private readonly ListElementModel model;
        public RadListControl()
        {
            model = new ListElementModel();
            var c = model.HostControl; c.Dock = DockStyle.Fill; Controls.Add(c);
            model.SelectedIndexChanged += (s, e) => SelectedIndexChanged?.Invoke(this, e);
            model.SelectedValueChanged += (s, e) => SelectedValueChanged?.Invoke(this, e);
            c.DoubleClick += (s, e) => OnDoubleClick(e);
            c.Click += (s, e) => OnClick(e);
        }
        public string ThemeName { get; set; }
        public event PositionChangedEventHandler SelectedIndexChanged;
        public event EventHandler SelectedValueChanged;
        public RadListDataItemCollection Items => model.Items;
        public object DataSource { get => model.DataSource; set => model.DataSource = value; }
        public string DisplayMember { get => model.DisplayMember; set => model.DisplayMember = value; }
        public string ValueMember { get => model.ValueMember; set => model.ValueMember = value; }
        public int SelectedIndex { get => model.SelectedIndex; set => model.SelectedIndex = value; }
        public RadListDataItem SelectedItem { get => model.SelectedItem; set => model.SelectedItem = value; }
        public object SelectedValue { get => model.SelectedValue; set => model.SelectedValue = value; }
        /// <summary>
        /// SelectionMode is only stored in this stub and the ListBox keeps single selection, unlike
        /// Telerik, which allows multiple selected items in the multi-select modes.
        /// </summary>
        public SelectionMode SelectionMode { get; set; }
        public SortStyle SortStyle { get => model.SortStyle; set => model.SortStyle = value; }

        private class ListElementModel : ListModelElement
        {
            private ListBox box; private bool syncing;
            protected override Control CreateHostControl()
            {
                box = new ListBox { IntegralHeight = false };
                box.SelectedIndexChanged += (s, e) => { if (!syncing) SelectedIndex = box.SelectedIndex; };
                host = box; RefreshHost(); return box;
            }
            protected override void RefreshHost()
            {
                if (box == null) return;
                syncing = true;
                box.BeginUpdate(); box.Items.Clear(); foreach (var i in Items) box.Items.Add(i); box.EndUpdate();
                box.SelectedIndex = SelectedIndex; syncing = false;
            }
        }
    }
}

namespace Telerik.WinControls.UI
{
    /// <summary>Stands in for Telerik's RadMultiColumnComboBoxElement: a drop-down of rows; the rows are also
    /// in a grid (EditorControl) bound to the same data.</summary>
    public class RadMultiColumnComboBoxElement : RadDropDownListElement
    {
        public RadMultiColumnComboBoxElement()
        {
            EditorControl = new RadGridView { ReadOnly = true, AllowUserToAddRows = false };
            MultiColumnPopupForm = new Form { FormBorderStyle = FormBorderStyle.None, ShowInTaskbar = false };
            EditorControl.Dock = DockStyle.Fill;
            MultiColumnPopupForm.Controls.Add(EditorControl);
        }
        public RadGridView EditorControl { get; }
        public Form MultiColumnPopupForm { get; }
        /// <summary>
        /// AutoFilter is only stored in this stub and the grid rows are not narrowed as the user
        /// types, unlike Telerik, which filters the popup rows by the typed text.
        /// </summary>
        public bool AutoFilter { get; set; }
        public new object DataSource
        {
            get => base.DataSource;
            set { base.DataSource = value; EditorControl.BindingContext = MultiColumnPopupForm.BindingContext ?? new BindingContext(); EditorControl.DataSource = value; }
        }
    }
    /// <summary>Stands in for Telerik's RadMultiColumnComboBox.</summary>
    public class RadMultiColumnComboBox : RadDropDownList
    {
        public RadMultiColumnComboBox() : base(new RadMultiColumnComboBoxElement()) { }
        public RadMultiColumnComboBoxElement MultiColumnComboBoxElement => (RadMultiColumnComboBoxElement)DropDownListElement;
        public RadGridView EditorControl => MultiColumnComboBoxElement.EditorControl;
        public new object DataSource { get => MultiColumnComboBoxElement.DataSource; set => MultiColumnComboBoxElement.DataSource = value; }
        public bool AutoFilter { get => MultiColumnComboBoxElement.AutoFilter; set => MultiColumnComboBoxElement.AutoFilter = value; }
    }
}
