// Stand-in for Telerik UI for WinForms: RadPropertyGrid on PropertyGrid, with RadPropertyStore/PropertyStoreItem,
// the grid's items and groups, the item elements the forms derive from, and the editors (text, drop-down list,
// browse, spin) with their events. The WinForms grid shows the items; a value set there goes through
// PropertyValueChanging/PropertyValueChanged; EditorRequired/EditorInitialized decide a drop-down's values or
// a browse dialog; an item element's buttons (CreateItemElement) are offered as the item's "..." editor.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Linq;
using System.Windows.Forms;

namespace Telerik.WinControls.UI
{
    /// <summary>Stands in for Telerik's PropertyStoreItem: a named, typed value in a RadPropertyStore.</summary>
    public class PropertyStoreItem : INotifyPropertyChanged
    {
        private object value;
        public PropertyStoreItem(Type propertyType, string propertyName, object value) { PropertyType = propertyType; PropertyName = propertyName; this.value = value; }
        public PropertyStoreItem(Type propertyType, string propertyName, object value, string description) : this(propertyType, propertyName, value) { Description = description; }
        public PropertyStoreItem(Type propertyType, string propertyName, object value, string description, string category) : this(propertyType, propertyName, value, description) { Category = category; }
        public PropertyStoreItem(Type propertyType, string propertyName, object value, string description, string category, bool readOnly) : this(propertyType, propertyName, value, description, category) { ReadOnly = readOnly; }
        public Type PropertyType { get; set; }
        public string PropertyName { get; set; }
        public string Label { get; set; }
        public string Description { get; set; }
        public string Category { get; set; }
        public bool ReadOnly { get; set; }
        public AttributeCollection Attributes { get; set; } = new AttributeCollection();
        public object Value { get => value; set { this.value = value; PropertyChanged?.Invoke(this, new PropertyChangedEventArgs("Value")); } }
        public event PropertyChangedEventHandler PropertyChanged;
    }

    /// <summary>Stands in for Telerik's RadPropertyStore: a list of items shown as an object's properties.</summary>
    public class RadPropertyStore : ICustomTypeDescriptor, IList<PropertyStoreItem>
    {
        private readonly List<PropertyStoreItem> items = new List<PropertyStoreItem>();
        public PropertyStoreItem this[int index] { get => items[index]; set => items[index] = value; }
        public PropertyStoreItem this[string name] => items.FirstOrDefault(i => string.Equals(i.PropertyName, name, StringComparison.OrdinalIgnoreCase));
        public int Count => items.Count;
        public bool IsReadOnly => false;
        public void Add(PropertyStoreItem item) => items.Add(item);
        public void Add(Type type, string name, object value) => items.Add(new PropertyStoreItem(type, name, value));
        public void AddRange(IEnumerable<PropertyStoreItem> list) => items.AddRange(list);
        public void Clear() => items.Clear();
        public bool Contains(PropertyStoreItem item) => items.Contains(item);
        public bool Contains(string name) => this[name] != null;
        public void CopyTo(PropertyStoreItem[] array, int index) => items.CopyTo(array, index);
        public IEnumerator<PropertyStoreItem> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
        public int IndexOf(PropertyStoreItem item) => items.IndexOf(item);
        public void Insert(int index, PropertyStoreItem item) => items.Insert(index, item);
        public bool Remove(PropertyStoreItem item) => items.Remove(item);
        public void Remove(string name) { var i = this[name]; if (i != null) items.Remove(i); }
        public void RemoveAt(int index) => items.RemoveAt(index);

        AttributeCollection ICustomTypeDescriptor.GetAttributes() => AttributeCollection.Empty;
        string ICustomTypeDescriptor.GetClassName() => null;
        string ICustomTypeDescriptor.GetComponentName() => null;
        TypeConverter ICustomTypeDescriptor.GetConverter() => new TypeConverter();
        EventDescriptor ICustomTypeDescriptor.GetDefaultEvent() => null;
        PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty() => null;
        object ICustomTypeDescriptor.GetEditor(Type editorBaseType) => null;
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents() => EventDescriptorCollection.Empty;
        EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes) => EventDescriptorCollection.Empty;
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties() => new PropertyDescriptorCollection(items.Select(i => (PropertyDescriptor)new StoreItemDescriptor(i)).ToArray());
        PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes) => ((ICustomTypeDescriptor)this).GetProperties();
        object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd) => this;

        private class StoreItemDescriptor : PropertyDescriptor
        {
            private readonly PropertyStoreItem item;
            public StoreItemDescriptor(PropertyStoreItem item) : base(item.PropertyName, item.Attributes.Cast<Attribute>().ToArray()) { this.item = item; }
            public override Type ComponentType => typeof(RadPropertyStore);
            public override bool IsReadOnly => item.ReadOnly;
            public override Type PropertyType => item.PropertyType ?? typeof(object);
            public override string DisplayName => item.Label ?? item.PropertyName;
            public override string Description => item.Description;
            public override string Category => item.Category ?? base.Category;
            public override bool CanResetValue(object component) => false;
            public override object GetValue(object component) => item.Value;
            public override void ResetValue(object component) { }
            public override void SetValue(object component, object value) { item.Value = value; OnValueChanged(component, EventArgs.Empty); }
            public override bool ShouldSerializeValue(object component) => false;
        }
    }

    /// <summary>Stands in for Telerik's PropertyGridItemBase: an entry of the grid.</summary>
    public class PropertyGridItemBase
    {
        internal RadPropertyGrid Grid;
        public string Name { get; protected set; }
        public virtual string Label { get; set; }
        public string Description { get; set; }
        public object Tag { get; set; }
        public bool Visible { get; set; } = true;
        public bool Expanded { get; set; }
        public bool Selected { get => Grid?.SelectedGridItem == this; set { if (value && Grid != null) Grid.SelectedGridItem = this as PropertyGridItem; } }
        public PropertyGridItemBase Parent { get; internal set; }
        public virtual string Text => Label ?? Name;
        public PropertyGridTableElement PropertyGridTableElement => Grid?.PropertyGridElement.PropertyTableElement;
        /// <summary>
        /// Expand and Collapse only set the Expanded flag here. The WinForms grid shown by this
        /// stub does not react to it, unlike Telerik, which opens or closes the group on screen.
        /// </summary>
        public void Expand() => Expanded = true;
        public void Collapse() => Expanded = false;
        public void Select() => Selected = true;
    }

    /// <summary>Stands in for Telerik's PropertyGridItem: a property of the selected object.</summary>
    public class PropertyGridItem : PropertyGridItemBase
    {
        internal readonly PropertyDescriptor Descriptor;
        internal readonly object Component;
        internal PropertyGridItem(RadPropertyGrid grid, PropertyDescriptor descriptor, object component)
        {
            Grid = grid; Descriptor = descriptor; Component = component; Name = descriptor.Name;
            Description = descriptor.Description;
            Category = descriptor.Category;
            readOnly = descriptor.IsReadOnly;
        }
        private bool readOnly;
        public override string Label { get => base.Label ?? Descriptor.DisplayName; set => base.Label = value; }
        public object Value { get => Descriptor.GetValue(Component); set { Descriptor.SetValue(Component, value); Grid?.Refresh(); } }
        /// <summary>The value as text; text set here is turned into the property's type.</summary>
        public object FormattedValue { get => Convert.ToString(Value); set => Value = value is string s ? Descriptor.Converter.ConvertFromString(s) : value; }
        public Type PropertyType => Descriptor.PropertyType;
        public string Category { get; set; }
        public bool ReadOnly { get => readOnly; set { readOnly = value; Grid?.RefreshItems(); } }
        public bool Enabled { get; set; } = true;
        /// <summary>
        /// This stub always reports false. Telerik reports whether the item's value differs from
        /// its default.
        /// </summary>
        public bool IsModified => false;
        public PropertyDescriptor PropertyDescriptor => Descriptor;
        public IList<PropertyGridItem> GridItems { get; } = new List<PropertyGridItem>();
        public TypeConverter TypeConverter => Descriptor.Converter;
        public string ErrorMessage { get; set; }
    }

    /// <summary>Stands in for Telerik's PropertyGridGroupItem: a category and its items.</summary>
    public class PropertyGridGroupItem : PropertyGridItemBase
    {
        internal PropertyGridGroupItem(RadPropertyGrid grid, string name) { Grid = grid; Name = name; }
        public IList<PropertyGridItem> GridItems { get; } = new List<PropertyGridItem>();
        public PropertyGridItemBase Group => this;
    }

    public class PropertyGridItemCollection : IEnumerable<PropertyGridItem>
    {
        private readonly List<PropertyGridItem> items;
        internal PropertyGridItemCollection(List<PropertyGridItem> items) { this.items = items; }
        public int Count => items.Count;
        public PropertyGridItem this[int index] => items[index];
        public PropertyGridItem this[string name] => items.FirstOrDefault(i => string.Equals(i.Name, name, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string name) => this[name] != null;
        public IEnumerator<PropertyGridItem> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }
    public class PropertyGridGroupItemCollection : IEnumerable<PropertyGridGroupItem>
    {
        private readonly List<PropertyGridGroupItem> groups;
        internal PropertyGridGroupItemCollection(List<PropertyGridGroupItem> groups) { this.groups = groups; }
        public int Count => groups.Count;
        public PropertyGridGroupItem this[int index] => groups[index];
        public PropertyGridGroupItem this[string name] => groups.FirstOrDefault(g => g.Name == name);
        public IEnumerator<PropertyGridGroupItem> GetEnumerator() => groups.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => groups.GetEnumerator();
    }

    // Event arguments of the property grid.
    public class PropertyGridItemValueChangedEventArgs : RadPropertyGridEventArgs
    {
        public PropertyGridItemValueChangedEventArgs(PropertyGridItemBase item) : base(item) { }
        
    }
    public delegate void PropertyGridItemValueChangedEventHandler(object sender, PropertyGridItemValueChangedEventArgs e);
    public class PropertyGridItemValueChangingEventArgs : CancelEventArgs
    {
        public PropertyGridItemValueChangingEventArgs(PropertyGridItemBase item, object newValue, object oldValue) { Item = item; NewValue = newValue; OldValue = oldValue; }
        public PropertyGridItemBase Item { get; }
        public object NewValue { get; set; }
        public object OldValue { get; }
    }
    public delegate void PropertyGridItemValueChangingEventHandler(object sender, PropertyGridItemValueChangingEventArgs e);
    public class PropertyGridEditorRequiredEventArgs : RadPropertyGridEventArgs
    {
        public PropertyGridEditorRequiredEventArgs(PropertyGridItemBase item, Type editorType) : base(item) { EditorType = editorType; }
        
        public Type EditorType { get; set; }
        public IInputEditor Editor { get; set; }
    }
    public delegate void PropertyGridEditorRequiredEventHandler(object sender, PropertyGridEditorRequiredEventArgs e);
    public class PropertyGridItemEditorInitializedEventArgs : RadPropertyGridEventArgs
    {
        public PropertyGridItemEditorInitializedEventArgs(PropertyGridItemBase item, IInputEditor editor) : base(item) { Editor = editor; }
        
        public IInputEditor Editor { get; }
    }
    public delegate void PropertyGridItemEditorInitializedEventHandler(object sender, PropertyGridItemEditorInitializedEventArgs e);
    public class PropertyGridItemFormattingEventArgs : EventArgs
    {
        public PropertyGridItemFormattingEventArgs(PropertyGridItemElementBase element) { VisualElement = element; }
        public PropertyGridItemElementBase VisualElement { get; }
        public PropertyGridItemBase Item => VisualElement.Data;
    }
    public delegate void PropertyGridItemFormattingEventHandler(object sender, PropertyGridItemFormattingEventArgs e);
    public class PropertyGridItemEditingEventArgs : RadPropertyGridCancelEventArgs
    {
        public PropertyGridItemEditingEventArgs(PropertyGridItemBase item) : base(item) { }
    }
    public delegate void PropertyGridItemEditingEventHandler(object sender, PropertyGridItemEditingEventArgs e);
    public class RadPropertyGridEventArgs : EventArgs
    {
        public RadPropertyGridEventArgs(PropertyGridItemBase item) { Item = item; }
        public PropertyGridItemBase Item { get; }
    }
    public class RadPropertyGridCancelEventArgs : CancelEventArgs
    {
        public RadPropertyGridCancelEventArgs(PropertyGridItemBase item) { Item = item; }
        public PropertyGridItemBase Item { get; }
    }
    public delegate void RadPropertyGridEventHandler(object sender, RadPropertyGridEventArgs e);
    public class CreatePropertyGridItemElementEventArgs : EventArgs
    {
        public CreatePropertyGridItemElementEventArgs(PropertyGridItemBase item, Type type) { Item = item; ItemElementType = type; }
        public PropertyGridItemBase Item { get; }
        public Type ItemElementType { get; set; }
    }
    public delegate void CreatePropertyGridItemElementEventHandler(object sender, CreatePropertyGridItemElementEventArgs e);

    /// <summary>Stands in for Telerik's PropertyGridItemElementBase / PropertyGridItemElement: the visual of an item.
    /// A form's subclass adds elements (CreateChildElements); its buttons become the item's editor.</summary>
    public class PropertyGridItemElementBase : RadElement
    {
        public PropertyGridItemBase Data { get; internal set; }
        public PropertyGridTableElement PropertyTableElement { get; internal set; }
        public virtual bool IsCompatible(PropertyGridItemBase data, object context) => true;
        protected virtual void CreateChildElements() { }
        protected virtual void DisposeManagedResources() { }
        protected virtual Type ThemeEffectiveType => GetType();
        internal void Build() => CreateChildElements();
        protected override void Dispose(bool disposing) { if (disposing) DisposeManagedResources(); base.Dispose(disposing); }
    }
    public class PropertyGridItemElement : PropertyGridItemElementBase
    {
        public PropertyGridValueElement ValueElement { get; } = new PropertyGridValueElement();
        public PropertyGridTextElement TextElement { get; } = new PropertyGridTextElement();
        public RadElement IndentElement { get; } = new RadElement();
        public RadElement ExpanderElement { get; } = new RadElement();
        public IInputEditor Editor { get; private set; }
        public virtual void AddEditor(IInputEditor editor) { Editor = editor; }
        public virtual void RemoveEditor(IInputEditor editor) { if (Editor == editor) Editor = null; }
        public PropertyGridTableElement PropertyGridTableElement => PropertyTableElement;
    }
    public class PropertyGridValueElement : RadElement { }
    public class PropertyGridTextElement : RadElement { }
    public class PropertyGridGroupElement : PropertyGridItemElementBase { }

    public class PropertyGridTableElement : RadElement
    {
        private readonly RadPropertyGrid grid;
        internal PropertyGridTableElement(RadPropertyGrid grid) { this.grid = grid; }
        public int ValueColumnWidth { get; set; }
        public IInputEditor ActiveEditor => grid.LastEditor;
        public int ItemHeight { get; set; }
        public RadPropertyGrid PropertyGrid => grid;
        /// <summary>
        /// EndEdit and CancelEdit do nothing in this stub. In Telerik they commit or drop the value
        /// of the active editor.
        /// </summary>
        public void EndEdit() { }
        public void CancelEdit() { }
        public PropertyGridItemBase SelectedGridItem => grid.SelectedGridItem;
    }
    public class PropertyGridElement : RadElement
    {
        internal PropertyGridElement(RadPropertyGrid grid) { PropertyTableElement = new PropertyGridTableElement(grid); }
        public PropertyGridTableElement PropertyTableElement { get; }
        public RadElement ToolbarElement { get; } = new RadElement();
        public RadElement HelpElement { get; } = new RadElement();
    }

    /// <summary>Stands in for Telerik's RadPropertyGrid, on PropertyGrid.</summary>
    public class RadPropertyGrid : PropertyGrid, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private object selected;
        private readonly List<PropertyGridItem> items = new List<PropertyGridItem>();
        private readonly List<PropertyGridGroupItem> groups = new List<PropertyGridGroupItem>();
        private bool readOnly;
        public RadPropertyGrid()
        {
            PropertyGridElement = new PropertyGridElement(this);
            base.SelectedGridItemChanged += (s, e) =>
            {
                var item = SelectedGridItem;
                SelectedGridItemChanged?.Invoke(this, new RadPropertyGridEventArgs(item));
                // Telerik raises Editing when an edit of the item begins, and setting Cancel there
                // stops the edit. This stub raises it only when the selected item changes, and it
                // ignores Cancel.
                if (item != null && Editing != null)
                {
                    var a = new PropertyGridItemEditingEventArgs(item);
                    Editing(this, a);
                }
            };
        }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public PropertyGridElement PropertyGridElement { get; }
        /// <summary>
        /// EnableFiltering, EnableSorting, EnableTheming, ThemeName, ItemHeight and HelpBarHeight
        /// are only stored here and change nothing on screen. In Telerik they switch on the search
        /// box, sorting and theming, and size the rows and help bar. Only EnableGrouping has an
        /// effect, through the WinForms grid's PropertySort.
        /// </summary>
        public bool EnableFiltering { get; set; }
        public bool EnableGrouping { get => PropertySort != PropertySort.Alphabetical && PropertySort != PropertySort.NoSort; set => PropertySort = value ? PropertySort.Categorized : PropertySort.NoSort; }
        public bool EnableSorting { get; set; }
        public bool EnableTheming { get; set; }
        public bool EnableKineticScrolling { get; set; }
        public int HelpBarHeight { get; set; }
        public bool ShowItemToolTips { get; set; } = true;
        public int ItemHeight { get; set; }
        public bool ReadOnly { get => readOnly; set { readOnly = value; RefreshItems(); } }
        public new PropertyGridItem SelectedGridItem
        {
            get => base.SelectedGridItem?.PropertyDescriptor is ItemDescriptor d ? d.Item : null;
            set
            {
                if (value == null) return;
                var root = base.SelectedGridItem;
                while (root?.Parent != null) root = root.Parent;
                var found = root == null ? null : Find(root, value.Name);
                if (found != null) base.SelectedGridItem = found;
            }
        }
        private static GridItem Find(GridItem root, string name)
        {
            foreach (GridItem g in root.GridItems)
            {
                if (g.PropertyDescriptor?.Name == name) return g;
                var f = Find(g, name); if (f != null) return f;
            }
            return null;
        }
        public PropertyGridItemCollection Items => new PropertyGridItemCollection(items);
        public PropertyGridGroupItemCollection Groups => new PropertyGridGroupItemCollection(groups);

        public new event PropertyGridItemValueChangedEventHandler PropertyValueChanged;
        public event PropertyGridItemValueChangingEventHandler PropertyValueChanging;
        public event PropertyGridEditorRequiredEventHandler EditorRequired;
        public event PropertyGridItemEditorInitializedEventHandler EditorInitialized;
        public event PropertyGridItemFormattingEventHandler ItemFormatting;
        public event PropertyGridItemEditingEventHandler Editing;
        public event PropertyGridItemEditedEventHandler Edited;
        public new event RadPropertyGridEventHandler SelectedGridItemChanged;
        public event CreatePropertyGridItemElementEventHandler CreateItemElement;
        public event EventHandler ValueChanged;

        /// <summary>The object shown; its properties become the grid's items.</summary>
        public new object SelectedObject
        {
            get => selected;
            set
            {
                selected = value;
                items.Clear(); groups.Clear();
                if (value != null)
                {
                    foreach (PropertyDescriptor pd in TypeDescriptor.GetProperties(value))
                    {
                        if (!pd.IsBrowsable) continue;
                        var item = new PropertyGridItem(this, pd, value);
                        items.Add(item);
                        var cat = item.Category ?? "Misc";
                        var g = groups.FirstOrDefault(x => x.Name == cat);
                        if (g == null) { g = new PropertyGridGroupItem(this, cat); groups.Add(g); }
                        g.GridItems.Add(item); item.Parent = g;
                    }
                    foreach (var item in items)
                    {
                        var el = NewElement(item);
                        ItemFormatting?.Invoke(this, new PropertyGridItemFormattingEventArgs(el));
                    }
                }
                RefreshItems();
            }
        }
        internal void RefreshItems() => base.SelectedObject = selected == null ? null : new ItemsView(this);

        private PropertyGridItemElementBase NewElement(PropertyGridItem item)
        {
            Type type = typeof(PropertyGridItemElement);
            if (CreateItemElement != null)
            {
                var a = new CreatePropertyGridItemElementEventArgs(item, type);
                CreateItemElement(this, a);
                type = a.ItemElementType ?? type;
            }
            var el = (PropertyGridItemElementBase)Activator.CreateInstance(type);
            el.Data = item;
            el.PropertyTableElement = PropertyGridElement.PropertyTableElement;
            el.Build();
            return el;
        }
        /// <summary>
        /// BeginUpdate does nothing in this stub, and EndUpdate rebuilds the grid's view each time
        /// it is called. Telerik instead holds back refreshes between the two calls.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() => RefreshItems();

        internal bool SetItemValue(PropertyGridItem item, object value)
        {
            var old = item.Descriptor.GetValue(item.Component);
            var a = new PropertyGridItemValueChangingEventArgs(item, value, old);
            PropertyValueChanging?.Invoke(this, a);
            if (a.Cancel) return false;
            item.Descriptor.SetValue(item.Component, a.NewValue);
            ValueChanged?.Invoke(this, EventArgs.Empty);
            PropertyValueChanged?.Invoke(this, new PropertyGridItemValueChangedEventArgs(item));
            Edited?.Invoke(this, new PropertyGridItemEditedEventArgs(item));
            return true;
        }
        internal IInputEditor LastEditor;
        internal IInputEditor RequireEditor(PropertyGridItem item)
        {
            if (EditorRequired == null) return null;
            Type t = item.PropertyType == typeof(bool) || item.PropertyType.IsEnum ? typeof(PropertyGridDropDownListEditor) : typeof(PropertyGridTextBoxEditor);
            var a = new PropertyGridEditorRequiredEventArgs(item, t);
            EditorRequired(this, a);
            var editor = LastEditor = a.Editor ?? (a.EditorType != null && a.EditorType != t && typeof(IInputEditor).IsAssignableFrom(a.EditorType) ? (IInputEditor)Activator.CreateInstance(a.EditorType) : null);
            if (editor != null)
            {
                (editor as BaseInputEditor)?.Init(item);
                EditorInitialized?.Invoke(this, new PropertyGridItemEditorInitializedEventArgs(item, editor));
            }
            return editor;
        }
        internal PropertyGridItemElementBase ElementOf(PropertyGridItem item) => NewElement(item);

        /// <summary>What the WinForms grid shows: the visible items, with the grid's read-only state.</summary>
        private class ItemsView : ICustomTypeDescriptor
        {
            private readonly RadPropertyGrid grid;
            public ItemsView(RadPropertyGrid grid) { this.grid = grid; }
            public AttributeCollection GetAttributes() => AttributeCollection.Empty;
            public string GetClassName() => null;
            public string GetComponentName() => null;
            public TypeConverter GetConverter() => new TypeConverter();
            public EventDescriptor GetDefaultEvent() => null;
            public PropertyDescriptor GetDefaultProperty() => null;
            public object GetEditor(Type editorBaseType) => null;
            public EventDescriptorCollection GetEvents() => EventDescriptorCollection.Empty;
            public EventDescriptorCollection GetEvents(Attribute[] attributes) => EventDescriptorCollection.Empty;
            public PropertyDescriptorCollection GetProperties() => new PropertyDescriptorCollection(grid.items.Where(i => i.Visible).Select(i => (PropertyDescriptor)new ItemDescriptor(grid, i)).ToArray());
            public PropertyDescriptorCollection GetProperties(Attribute[] attributes) => GetProperties();
            public object GetPropertyOwner(PropertyDescriptor pd) => this;
        }
    }
    public class PropertyGridItemEditedEventArgs : EventArgs
    {
        public PropertyGridItemEditedEventArgs(PropertyGridItemBase item) { Item = item; }
        public PropertyGridItemBase Item { get; }
    }
    public delegate void PropertyGridItemEditedEventHandler(object sender, PropertyGridItemEditedEventArgs e);

    /// <summary>One item as the WinForms grid sees it.</summary>
    internal class ItemDescriptor : PropertyDescriptor
    {
        private readonly RadPropertyGrid grid;
        public readonly PropertyGridItem Item;
        public ItemDescriptor(RadPropertyGrid grid, PropertyGridItem item) : base(item.Name, new Attribute[0]) { this.grid = grid; Item = item; }
        public override Type ComponentType => typeof(object);
        public override bool IsReadOnly => Item.ReadOnly || grid.ReadOnly || !Item.Enabled;
        public override Type PropertyType => Item.PropertyType;
        public override string DisplayName => Item.Label;
        public override string Description => Item.Description;
        public override string Category => Item.Category ?? "Misc";
        public override bool CanResetValue(object component) => false;
        public override object GetValue(object component) => Item.Descriptor.GetValue(Item.Component);
        public override void ResetValue(object component) { }
        public override void SetValue(object component, object value) => grid.SetItemValue(Item, value);
        public override bool ShouldSerializeValue(object component) => false;
        public override TypeConverter Converter => new ItemConverter(grid, Item, Item.Descriptor.Converter);
        public override object GetEditor(Type editorBaseType)
        {
            if (editorBaseType == typeof(UITypeEditor))
            {
                var el = grid.ElementOf(Item) as PropertyGridItemElement;
                var button = el?.ValueElement.Children.OfType<RadButtonElement>().FirstOrDefault();
                if (button != null) return new ButtonEditor(button);
                var editor = grid.RequireEditor(Item);
                if (editor is PropertyGridBrowseEditor b) return new BrowseEditor(b);
            }
            return Item.Descriptor.GetEditor(editorBaseType);
        }
    }
    /// <summary>A drop-down editor's items as the property's standard values.</summary>
    internal class ItemConverter : TypeConverter
    {
        private readonly RadPropertyGrid grid; private readonly PropertyGridItem item; private readonly TypeConverter inner;
        public ItemConverter(RadPropertyGrid grid, PropertyGridItem item, TypeConverter inner) { this.grid = grid; this.item = item; this.inner = inner ?? new TypeConverter(); }
        private RadDropDownListElement List() => (grid.RequireEditor(item) as PropertyGridDropDownListEditor)?.EditorElement as RadDropDownListElement;
        public override bool GetStandardValuesSupported(ITypeDescriptorContext context) => List() != null || inner.GetStandardValuesSupported(context);
        public override bool GetStandardValuesExclusive(ITypeDescriptorContext context) { var l = List(); return l != null ? l.DropDownStyle == RadDropDownStyle.DropDownList : inner.GetStandardValuesExclusive(context); }
        public override StandardValuesCollection GetStandardValues(ITypeDescriptorContext context)
        {
            var l = List();
            if (l != null) return new StandardValuesCollection(l.Items.Select(i => i.Value).ToArray());
            return inner.GetStandardValues(context);
        }
        public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) => sourceType == typeof(string) || inner.CanConvertFrom(context, sourceType);
        public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
        {
            var l = List();
            if (l != null && value is string s) { var found = l.Items.FirstOrDefault(i => i.Text == s); if (found != null) return found.Value; }
            if (item.PropertyType == typeof(object) || item.PropertyType == typeof(string)) return value;
            return inner.ConvertFrom(context, culture, value);
        }
        public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType) => destinationType == typeof(string) || inner.CanConvertTo(context, destinationType);
        public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destinationType)
        {
            if (destinationType == typeof(string))
            {
                var l = List();
                if (l != null) { var found = l.Items.FirstOrDefault(i => Equals(i.Value, value)); if (found != null) return found.Text; }
                if (value == null || value is DBNull) return "";
            }
            return inner.ConvertTo(context, culture, value, destinationType);
        }
    }
    /// <summary>An item element's button as the item's "..." editor: a click runs the button's handler.</summary>
    internal class ButtonEditor : UITypeEditor
    {
        private readonly RadButtonElement button;
        public ButtonEditor(RadButtonElement button) { this.button = button; }
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => UITypeEditorEditStyle.Modal;
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            button.PerformClick();
            return context?.PropertyDescriptor?.GetValue(context.Instance) ?? value;
        }
    }
    /// <summary>A browse editor: a file, folder or font dialog.</summary>
    internal class BrowseEditor : UITypeEditor
    {
        private readonly PropertyGridBrowseEditor editor;
        public BrowseEditor(PropertyGridBrowseEditor editor) { this.editor = editor; }
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => UITypeEditorEditStyle.Modal;
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            var el = (RadBrowseEditorElement)editor.EditorElement;
            CommonDialog d = el.Dialog as CommonDialog;
            if (d == null)
                d = el.DialogType == BrowseEditorDialogType.FolderBrowseDialog ? (CommonDialog)new FolderBrowserDialog() : el.DialogType == BrowseEditorDialogType.FontDialog ? new FontDialog() : new OpenFileDialog();
            if (d.ShowDialog() != DialogResult.OK) return value;
            if (d is FileDialog f) return f.FileName;
            if (d is FolderBrowserDialog fb) return fb.SelectedPath;
            if (d is FontDialog fd) return fd.Font;
            return value;
        }
    }

    /// <summary>Stands in for Telerik's IInputEditor.</summary>
    public interface IInputEditor
    {
        object Value { get; set; }
        void BeginEdit();
        bool EndEdit();
        RadElement EditorElement { get; }
    }
    public class ValueChangingEventArgs : CancelEventArgs
    {
        public ValueChangingEventArgs(object newValue, object oldValue) { NewValue = newValue; OldValue = oldValue; }
        public object NewValue { get; set; }
        public object OldValue { get; }
    }
    public delegate void ValueChangingEventHandler(object sender, ValueChangingEventArgs e);

    /// <summary>Stands in for Telerik's BaseInputEditor: an editor with its element and value.</summary>
    public abstract class BaseInputEditor : IInputEditor
    {
        private RadElement element;
        public RadElement EditorElement => element ?? (element = CreateEditorElement());
        protected abstract RadElement CreateEditorElement();
        public abstract object Value { get; set; }
        public virtual Type DataType => typeof(object);
        public object OwnerElement { get; internal set; }
        public PropertyGridItemBase Item { get; private set; }
        public bool IsModified { get; protected set; }
        public bool IsInitalizing { get; protected set; }
        internal void Init(PropertyGridItem item) { Item = item; IsInitalizing = true; try { Value = item.Value; } catch { } IsInitalizing = false; }
        public event EventHandler ValueChanged;
        public event ValueChangingEventHandler ValueChanging;
        public event CancelEventHandler Validating;
        public event EventHandler Validated;
        public virtual void BeginEdit() { }
        public virtual bool EndEdit() => true;
        public virtual void Initialize(object owner, object value) { OwnerElement = owner; Value = value; }
        protected virtual void OnValueChanged() => ValueChanged?.Invoke(this, EventArgs.Empty);
        protected virtual void OnValueChanging(ValueChangingEventArgs e) => ValueChanging?.Invoke(this, e);
        public virtual bool Validate() { var c = new CancelEventArgs(); Validating?.Invoke(this, c); if (!c.Cancel) Validated?.Invoke(this, EventArgs.Empty); return !c.Cancel; }
    }
    public abstract class BaseGridEditor : BaseInputEditor { }
    public abstract class BaseTextBoxEditor : BaseInputEditor { }

    /// <summary>Stands in for Telerik's RadHostItem: an element showing a WinForms control.</summary>
    public class RadHostItem : RadItem
    {
        public RadHostItem(Control control) { HostedControl = control; host = control; }
        public Control HostedControl { get; }
        protected override Control CreateHostControl() => HostedControl;
    }

    /// <summary>Editor element of text editors.</summary>
    public class RadTextBoxEditorElement : RadTextBoxElement
    {
        public bool AcceptsReturn { get; set; }
        public bool AcceptsTab { get; set; }
        public bool Multiline { get; set; }
        public CharacterCasing CharacterCasing { get; set; }
        public int MaxLength { get; set; }
        public string NullText { get; set; }
    }
    /// <summary>Stands in for Telerik's RadTextBoxEditor.</summary>
    public class RadTextBoxEditor : BaseGridEditor
    {
        private readonly TextBox box;
        public RadTextBoxEditor() { }
        internal RadTextBoxEditor(TextBox box) { this.box = box; }
        protected override RadElement CreateEditorElement() => new RadTextBoxEditorElement();
        public override object Value
        {
            get => box != null ? box.Text : EditorElement.Text;
            set { var s = value == null || value is DBNull ? "" : Convert.ToString(value); if (box != null) box.Text = s; else EditorElement.Text = s; }
        }
        public bool Multiline { get => box?.Multiline ?? ((RadTextBoxEditorElement)EditorElement).Multiline; set { if (box != null) box.Multiline = value; else ((RadTextBoxEditorElement)EditorElement).Multiline = value; } }
        public bool AcceptsReturn { get; set; }
        public bool AcceptsTab { get; set; }
    }
    /// <summary>Editor element of drop-down editors.</summary>
    public class RadDropDownListEditorElement : RadDropDownListElement { }
    public class BaseDropDownListEditorElement : RadDropDownListEditorElement
    {
        public bool AcceptsReturn { get; set; }
        public bool AcceptsTab { get; set; }
        public bool Multiline { get; set; }
        public int DecimalPlaces { get; set; }
        public bool ShowUpDownButtons { get; set; }
        public object Dialog { get; set; }
        public BrowseEditorDialogType DialogType { get; set; }
    }
    /// <summary>Stands in for Telerik's RadDropDownListEditor (the grid's combo editor).</summary>
    public class RadDropDownListEditor : BaseGridEditor
    {
        private readonly ComboBox combo;
        public RadDropDownListEditor() { }
        internal RadDropDownListEditor(ComboBox combo) { this.combo = combo; }
        protected override RadElement CreateEditorElement() => new RadDropDownListEditorElement();
        public override object Value
        {
            get => combo != null ? (combo.SelectedValue ?? combo.Text) : ((RadDropDownListElement)EditorElement).SelectedValue;
            set { if (combo != null) { try { combo.SelectedValue = value; } catch { combo.Text = Convert.ToString(value); } } else ((RadDropDownListElement)EditorElement).SelectedValue = value; }
        }
        public RadDropDownStyle DropDownStyle { get; set; }
        public SizingMode DropDownSizingMode { get; set; }
    }

    /// <summary>Stands in for Telerik's PropertyGridTextBoxEditor.</summary>
    public class PropertyGridTextBoxEditor : BaseInputEditor
    {
        protected override RadElement CreateEditorElement() => new RadTextBoxEditorElement();
        public override object Value { get => EditorElement.Text; set => EditorElement.Text = value == null || value is DBNull ? "" : Convert.ToString(value); }
    }
    /// <summary>Stands in for Telerik's PropertyGridDropDownListEditor: the values a form puts in its element
    /// are the item's choices.</summary>
    public class PropertyGridDropDownListEditor : BaseInputEditor
    {
        protected override RadElement CreateEditorElement() => new BaseDropDownListEditorElement { DropDownStyle = RadDropDownStyle.DropDownList };
        public override object Value { get => ((RadDropDownListElement)EditorElement).SelectedValue; set => ((RadDropDownListElement)EditorElement).SelectedValue = value; }
        public RadDropDownStyle DropDownStyle { get => ((RadDropDownListElement)EditorElement).DropDownStyle; set => ((RadDropDownListElement)EditorElement).DropDownStyle = value; }
        public SizingMode DropDownSizingMode { get; set; }
        public bool AcceptsReturn { get; set; }
        public bool AcceptsTab { get; set; }
        public bool Multiline { get; set; }
    }
    public enum BrowseEditorDialogType { OpenFileDialog, SaveFileDialog, FolderBrowseDialog, FontDialog, ColorDialog }
    /// <summary>Element of the browse editor: which dialog it opens.</summary>
    public class RadBrowseEditorElement : RadItem
    {
        public object Dialog { get; set; }
        public BrowseEditorDialogType DialogType { get; set; }
        public string Value { get => Text; set => Text = value; }
    }
    /// <summary>Stands in for Telerik's PropertyGridBrowseEditor.</summary>
    public class PropertyGridBrowseEditor : BaseInputEditor
    {
        protected override RadElement CreateEditorElement() => new RadBrowseEditorElement();
        public override object Value { get => EditorElement.Text; set => EditorElement.Text = Convert.ToString(value); }
    }
    /// <summary>Stands in for Telerik's RadSpinElement: a number with its bounds, step and decimals.</summary>
    public class RadSpinElement : RadItem
    {
        private decimal value;
        public decimal Value { get => value; set { this.value = Math.Max(MinValue, Math.Min(MaxValue, value)); ValueChanged?.Invoke(this, EventArgs.Empty); } }
        public decimal MinValue { get; set; } = decimal.MinValue;
        public decimal MaxValue { get; set; } = decimal.MaxValue;
        public decimal Minimum { get => MinValue; set => MinValue = value; }
        public decimal Maximum { get => MaxValue; set => MaxValue = value; }
        public decimal Step { get; set; } = 1;
        public int DecimalPlaces { get; set; }
        public bool ShowUpDownButtons { get; set; } = true;
        public bool ThousandsSeparator { get; set; }
        public event EventHandler ValueChanged;
    }
    public class RadSpinEditorElement : RadSpinElement { }
    public class BaseSpinEditorElement : RadSpinEditorElement
    {
        // Forms set the drop-down values on a spin editor's element too; they are kept here.
        public object DataSource { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public object SelectedValue { get; set; }
        public object SelectedItem { get; set; }
        public SizingMode DropDownSizingMode { get; set; }
    }
    /// <summary>Stands in for Telerik's PropertyGridSpinEditor.</summary>
    public class PropertyGridSpinEditor : BaseInputEditor
    {
        protected override RadElement CreateEditorElement() => new BaseSpinEditorElement();
        private BaseSpinEditorElement Spin => (BaseSpinEditorElement)EditorElement;
        public override object Value { get => Spin.Value; set { try { Spin.Value = Convert.ToDecimal(value); } catch { } } }
        public decimal MinValue { get => Spin.MinValue; set => Spin.MinValue = value; }
        public decimal MaxValue { get => Spin.MaxValue; set => Spin.MaxValue = value; }
        public decimal Step { get => Spin.Step; set => Spin.Step = value; }
        public int DecimalPlaces { get => Spin.DecimalPlaces; set => Spin.DecimalPlaces = value; }
    }
    /// <summary>Stands in for Telerik's GridSpinEditor: the grid's number editor.</summary>
    public class GridSpinEditor : BaseGridEditor
    {
        private readonly NumericUpDown box;
        public GridSpinEditor() { }
        internal GridSpinEditor(NumericUpDown box) { this.box = box; }
        protected override RadElement CreateEditorElement() => new RadSpinEditorElement();
        public override object Value
        {
            get => box != null ? box.Value : ((RadSpinEditorElement)EditorElement).Value;
            set { try { var d = Convert.ToDecimal(value); if (box != null) box.Value = d; else ((RadSpinEditorElement)EditorElement).Value = d; } catch { } }
        }
    }
    /// <summary>Stands in for Telerik's PropertyGridColorEditor.</summary>
    public class PropertyGridColorEditor : BaseInputEditor
    {
        /// <summary>
        /// In Telerik the color editor shows a color picker. This stub gives it a plain element and
        /// only keeps the value it is given, so no color dialog opens.
        /// </summary>
        protected override RadElement CreateEditorElement() => new RadItem();
        private object value;
        public override object Value { get => value; set => this.value = value; }
    }
}
