// Stand-in for Telerik UI for WinForms (Telerik.WinControls): the element model (RadElement, RadItem),
// shortcuts, themes and the message box, on System.Windows.Forms. An element is drawn by the plain
// WinForms control it makes (CreateHostControl); what the control's user does raises the element's events.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Telerik.WinControls
{
    /// <summary>
    /// Imitates the Telerik element model on plain WinForms. Each element keeps its values in
    /// memory. Once HostControl is read, the element builds a WinForms control that shows some of
    /// those values and passes that control's click and mouse events back to the element. Shortcut
    /// keys are matched through a static registry, which clicks the matching item.
    /// </summary>
    public enum ElementVisibility { Visible, Hidden, Collapsed }
    public enum RadAutoSizeMode { Auto, FitToAvailableSize, WrapAroundChildren }
    public enum RadDropDownStyle { DropDown, DropDownList }
    public enum RadGridViewBeginEditMode { BeginEditOnKeystroke, BeginEditOnKeystrokeOrF2, BeginEditOnF2, BeginEditProgrammatically, BeginEditOnEnter }
    public enum ValueResetFlags { None = 0, Local = 1, Animation = 2, Style = 4, All = 7 }
    public enum RadFitToSizeMode { FitToParentBounds, FitToParentPadding, FitToParentContent }

    /// <summary>A named value of an element that can be reset (stands in for Telerik's RadProperty).</summary>
    public class RadProperty
    {
        public string Name { get; }
        public RadProperty(string name) { Name = name; }
    }

    /// <summary>The children of an element.</summary>
    public class RadElementCollection : Collection<RadElement>
    {
        private readonly RadElement owner;
        public RadElementCollection(RadElement owner) { this.owner = owner; }
        protected override void InsertItem(int index, RadElement item)
        {
            base.InsertItem(index, item);
            if (item != null) item.Parent = owner;
            owner?.OnChildrenChanged();
        }
        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            owner?.OnChildrenChanged();
        }
        public void AddRange(params RadElement[] items) { foreach (var i in items) Add(i); }
    }

    /// <summary>Stands in for Telerik's RadElement: a visual element with its own values and events,
    /// shown by a WinForms control made for it.</summary>
    [ToolboxItem(false)]
    public class RadElement : Component
    {
        private ElementVisibility visibility = ElementVisibility.Visible;
        private string text = "";
        private bool enabled = true;
        private Image image;
        protected Control host;

        public RadElement() { Children = new RadElementCollection(this); }

        public string Name { get; set; }
        public object Tag { get; set; }
        public RadElement Parent { get; internal set; }
        public RadElementCollection Children { get; }
        /// <summary>
        /// Margin, Padding, Size, MaxSize, the alignments, Opacity, the border and fill values and
        /// BackColor are only stored in this stub and never reach the host control, unlike Telerik,
        /// where they change the element's layout and painting. Font, ForeColor and MinSize are
        /// copied to the host only once, when it is made.
        /// </summary>
        public Padding Margin { get; set; }
        public Padding Padding { get; set; }
        public Size Size { get; set; }
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public bool AutoSize { get; set; } = true;
        public RadAutoSizeMode AutoSizeMode { get; set; }
        public bool StretchHorizontally { get; set; }
        public bool StretchVertically { get; set; }
        public ContentAlignment Alignment { get; set; }
        public ContentAlignment TextAlignment { get; set; }
        public ContentAlignment ImageAlignment { get; set; }
        public TextImageRelation TextImageRelation { get; set; }
        public bool UseDefaultDisabledPaint { get; set; }
        public bool ApplyShapeToControl { get; set; }
        public bool CanFocus { get; set; } = true;
        public double Opacity { get; set; } = 1.0;
        public RadFitToSizeMode FitToSizeMode { get; set; }
        public bool DrawBorder { get; set; }
        public bool DrawFill { get; set; }
        public Color BorderColor { get; set; }
        public float BorderWidth { get; set; }
        public Font Font { get; set; }
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public string ToolTipText { get; set; }
        public bool IsMouseOver { get; internal set; }
        public ComponentThemableElementTree ElementTree { get; internal set; }

        public virtual string Text
        {
            get => text;
            set { text = value ?? ""; if (host != null) host.Text = text; OnTextChanged(EventArgs.Empty); }
        }
        public virtual Image Image
        {
            get => image;
            set { image = value; if (host is ButtonBase b) b.Image = value; }
        }
        public virtual bool Enabled
        {
            get => enabled;
            set { enabled = value; if (host != null) host.Enabled = value; }
        }
        public virtual ElementVisibility Visibility
        {
            get => visibility;
            // Hidden and Collapsed both just hide the host control in this stub, unlike Telerik,
            // where a Hidden element keeps its layout space and a Collapsed one gives it up.
            set { visibility = value; if (host != null) host.Visible = value == ElementVisibility.Visible; }
        }
        public bool Visible => visibility == ElementVisibility.Visible;

        public event EventHandler Click;
        public event EventHandler DoubleClick;
        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event EventHandler TextChanged;

        public virtual void PerformClick() => OnClick(EventArgs.Empty);
        protected virtual void OnClick(EventArgs e) => Click?.Invoke(this, e);
        protected virtual void OnDoubleClick(EventArgs e) => DoubleClick?.Invoke(this, e);
        protected virtual void OnMouseDown(MouseEventArgs e) => MouseDown?.Invoke(this, e);
        protected virtual void OnMouseUp(MouseEventArgs e) => MouseUp?.Invoke(this, e);
        protected virtual void OnTextChanged(EventArgs e) => TextChanged?.Invoke(this, e);
        internal protected virtual void OnChildrenChanged() { }

        /// <summary>
        /// ResetValue and SetValue do nothing in this stub, unlike Telerik, where they reset or set
        /// the element's value for the given property.
        /// </summary>
        public void ResetValue(RadProperty property, ValueResetFlags flags) { }
        public void SetValue(RadProperty property, object value) { }
        public virtual bool Focus() => host != null && host.Focus();
        public void Invalidate() => host?.Invalidate();

        /// <summary>The control that shows this element (made once).</summary>
        public Control HostControl
        {
            get
            {
                if (host == null)
                {
                    host = CreateHostControl();
                    host.Text = Text;
                    host.Enabled = Enabled;
                    host.Visible = Visibility == ElementVisibility.Visible;
                    if (Font != null) host.Font = Font;
                    if (!ForeColor.IsEmpty) host.ForeColor = ForeColor;
                    if (!MinSize.IsEmpty) host.MinimumSize = MinSize;
                    host.Click += (s, e) => { if (!(host is ButtonBase)) OnClick(e); };
                    host.DoubleClick += (s, e) => OnDoubleClick(e);
                    host.MouseDown += (s, e) => OnMouseDown(e);
                    host.MouseUp += (s, e) => OnMouseUp(e);
                }
                return host;
            }
        }

        protected virtual Control CreateHostControl()
        {
            var panel = new FlowLayoutPanel { AutoSize = true, WrapContents = false, FlowDirection = FlowDirection.LeftToRight };
            foreach (var c in Children) panel.Controls.Add(c.HostControl);
            return panel;
        }
    }

    /// <summary>The element tree of a control (RootElement's owner).</summary>
    public class ComponentThemableElementTree
    {
        public ComponentThemableElementTree(Control control) { Control = control; }
        public Control Control { get; }
    }

    /// <summary>The root element of a Telerik control: values that tune its look.</summary>
    public class RootRadElement : RadElement
    {
    }

    /// <summary>Stands in for Telerik's RadItem: an element that can carry an image and shortcuts.</summary>
    public class RadItem : VisualElement
    {
        public RadItem() { Shortcuts = new RadShortcutCollection(this); }
        public RadShortcutCollection Shortcuts { get; }
        public string AccessibleDescription { get; set; }
        public string AccessibleName { get; set; }
        public string DisplayStyle { get; set; }
        public string Description { get; set; }
    }

    /// <summary>Stands in for Telerik's RadShortcut: modifier keys with keys that start an item.</summary>
    public class RadShortcut
    {
        public RadShortcut() { }
        public RadShortcut(Keys modifiers, params Keys[] keyMappings) { Modifiers = modifiers; KeyMappings = keyMappings ?? new Keys[0]; }
        public Keys Modifiers { get; set; }
        public Keys[] KeyMappings { get; set; } = new Keys[0];
        public bool IsMatch(Keys keyData)
        {
            var mods = keyData & Keys.Modifiers;
            var key = keyData & Keys.KeyCode;
            return mods == Modifiers && KeyMappings.Length > 0 && KeyMappings[KeyMappings.Length - 1] == key;
        }
        public override string ToString()
        {
            var parts = new List<string>();
            if ((Modifiers & Keys.Control) != 0) parts.Add("Ctrl");
            if ((Modifiers & Keys.Shift) != 0) parts.Add("Shift");
            if ((Modifiers & Keys.Alt) != 0) parts.Add("Alt");
            foreach (var k in KeyMappings) parts.Add(k.ToString());
            return string.Join("+", parts);
        }
    }

    public class RadShortcutCollection : Collection<RadShortcut>
    {
        internal readonly RadItem Owner;
        public RadShortcutCollection(RadItem owner) { Owner = owner; }
        protected override void InsertItem(int index, RadShortcut item)
        {
            base.InsertItem(index, item);
            ShortcutRegistry.Register(Owner);
        }
    }

    /// <summary>Items with shortcuts: a form's key press finds the item and clicks it.</summary>
    public static class ShortcutRegistry
    {
        private static readonly List<WeakReference> items = new List<WeakReference>();
        internal static void Register(RadItem item) { if (!items.Exists(w => w.Target == item)) items.Add(new WeakReference(item)); }
        public static bool Process(Keys keyData)
        {
            foreach (var w in items.ToArray())
            {
                if (w.Target is RadItem item && item.Enabled)
                    foreach (var s in item.Shortcuts)
                        if (s.IsMatch(keyData)) { item.PerformClick(); return true; }
            }
            return false;
        }
    }

    /// <summary>Stands in for Telerik's ThemeResolutionService: the theme's name is kept; the controls
    /// draw in the system's look.</summary>
    public static class ThemeResolutionService
    {
        public static string ApplicationThemeName { get; set; } = "";
        public static bool AllowAnimations { get; set; }
    }

    /// <summary>Stands in for Telerik's RadMessageBox, on MessageBox.</summary>
    public static class RadMessageBox
    {
        /// <summary>
        /// The theme name is stored but never used in this stub: the boxes are the system
        /// MessageBox, not Telerik's themed message form.
        /// </summary>
        public static string ThemeName { get; set; }
        public static void SetThemeName(string name) { ThemeName = name; }
        public static DialogResult Show(string text) => MessageBox.Show(text);
        public static DialogResult Show(string text, string caption) => MessageBox.Show(text, caption);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(text, caption, buttons);
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, RadMessageIcon icon) => MessageBox.Show(text, caption, buttons, ToIcon(icon));
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, RadMessageIcon icon, MessageBoxDefaultButton defaultButton) => MessageBox.Show(text, caption, buttons, ToIcon(icon), defaultButton);
        public static DialogResult Show(IWin32Window parent, string text) => MessageBox.Show(parent, text);
        public static DialogResult Show(IWin32Window parent, string text, string caption) => MessageBox.Show(parent, text, caption);
        public static DialogResult Show(IWin32Window parent, string text, string caption, MessageBoxButtons buttons) => MessageBox.Show(parent, text, caption, buttons);
        public static DialogResult Show(IWin32Window parent, string text, string caption, MessageBoxButtons buttons, RadMessageIcon icon) => MessageBox.Show(parent, text, caption, buttons, ToIcon(icon));
        public static DialogResult Show(IWin32Window parent, string text, string caption, MessageBoxButtons buttons, RadMessageIcon icon, MessageBoxDefaultButton defaultButton) => MessageBox.Show(parent, text, caption, buttons, ToIcon(icon), defaultButton);
        private static MessageBoxIcon ToIcon(RadMessageIcon icon)
        {
            switch (icon)
            {
                case RadMessageIcon.Error: return MessageBoxIcon.Error;
                case RadMessageIcon.Exclamation: return MessageBoxIcon.Exclamation;
                case RadMessageIcon.Question: return MessageBoxIcon.Question;
                case RadMessageIcon.Info: return MessageBoxIcon.Information;
                default: return MessageBoxIcon.None;
            }
        }
    }
    public enum RadMessageIcon { None, Info, Question, Exclamation, Error }

    public class ToolTipTextNeededEventArgs : EventArgs
    {
        public ToolTipTextNeededEventArgs(string text) { ToolTipText = text; }
        public string ToolTipText { get; set; }
        public Point Offset { get; set; }
    }
    public delegate void ToolTipTextNeededEventHandler(object sender, ToolTipTextNeededEventArgs e);

    public class NCMouseEventArgs : MouseEventArgs
    {
        public NCMouseEventArgs(MouseButtons button, int clicks, int x, int y, int delta) : base(button, clicks, x, y, delta) { }
    }
}

namespace Telerik.WinControls.Enumerations
{
    public enum ToggleState { Off, On, Indeterminate }
    public enum ImageScaling { None, SizeToFit }
    public enum TickStyles { None, TopLeft, BottomRight, Both }
}

namespace Telerik.WinControls.Themes
{
    /// <summary>Stands in for Telerik's Windows8 theme component: it names the theme.</summary>
    public class Windows8Theme : System.ComponentModel.Component
    {
        public string ThemeName { get; } = "Windows8";
    }
}

namespace Telerik.WinControls
{
    /// <summary>Stands in for Telerik's VisualElement: the names of the values an element's look resets.</summary>
    public class VisualElement : RadElement
    {
        public static readonly RadProperty BackColorProperty = new RadProperty("BackColor");
        public static readonly RadProperty ForeColorProperty = new RadProperty("ForeColor");
        public static readonly RadProperty FontProperty = new RadProperty("Font");
    }

}


namespace Telerik.WinControls.UI
{
    public class LightVisualElement : RadItem
    {
        public static readonly RadProperty DrawFillProperty = new RadProperty("DrawFill");
        public static readonly RadProperty GradientStyleProperty = new RadProperty("GradientStyle");
    }
    /// <summary>Stands in for Telerik's PopupEditorElement: an editor element with a drop-down list.</summary>
    public class PopupEditorElement : RadItem
    {
        public virtual RadListElement ListElement { get; } = new RadListElement();
    }
    /// <summary>Stands in for Telerik's TabPanel: a panel shown as a tab of a strip.</summary>
    public class TabPanel : UserControl
    {
    }
}
