// Stand-in for Telerik UI for WinForms: RadTreeView and RadTreeNode, on TreeView/TreeNode. The tree holds and
// finds its nodes, and raises the selection, click, check, formatting, value and drag events the forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Telerik.WinControls.Enumerations;

namespace Telerik.WinControls.UI
{
    public enum DropPosition { None, BeforeNode, AfterNode, AsChildNode }
    public enum ExpandMode { Multiple, Single }

    /// <summary>Stands in for Telerik's RadTreeNode: a TreeNode with a value, a check type and an image.</summary>
    public class RadTreeNode : TreeNode
    {
        private CheckType checkType;
        private object value;
        public RadTreeNode() { }
        public RadTreeNode(string text) : base(text) { }
        public RadTreeNode(string text, bool expanded) : base(text) { if (expanded) Expand(); }
        public RadTreeNode(string text, Image image) : base(text) { Image = image; }
        public RadTreeNode(string text, Image image, bool expanded) : this(text, image) { if (expanded) Expand(); }
        public new RadTreeNodeCollection Nodes => new RadTreeNodeCollection(base.Nodes);
        public new RadTreeNode Parent => base.Parent as RadTreeNode;
        public new RadTreeView TreeView => base.TreeView as RadTreeView;
        public new RadTreeNode PrevNode => base.PrevNode as RadTreeNode;
        public new RadTreeNode NextNode => base.NextNode as RadTreeNode;
        public RadTreeNode RootNode { get { TreeNode n = this; while (n.Parent != null) n = n.Parent; return n as RadTreeNode; } }
        public object Value { get => value; set { var old = this.value; this.value = value; if (!Equals(old, value)) TreeView?.RaiseValueChanged(this); } }
        public object DataBoundItem { get; internal set; }
        public Image Image { get; set; }
        public ContentAlignment TextAlignment { get; set; }
        public string ImageKey2 { get; set; }
        public Font Font { get => NodeFont; set => NodeFont = value; }
        public bool AllowDrop { get; set; } = true;
        /// <summary>
        /// Enabled and Visible are only stored here, so the node still draws and responds. Telerik
        /// greys out a disabled node and hides an invisible one.
        /// </summary>
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool Selected
        {
            get => TreeView != null && TreeView.SelectedNode == this;
            set { if (value && TreeView != null) TreeView.SelectedNode = this; }
        }
        public bool Current => Selected;
        public string ToolTipText2 { get => ToolTipText; set => ToolTipText = value; }
        public RadTreeNodeStyle Style { get; } = new RadTreeNodeStyle();
        public RadContextMenu ContextMenu2 { get; set; }
        public new RadContextMenu ContextMenu { get => ContextMenu2; set => ContextMenu2 = value; }
        public CheckType CheckType
        {
            get => checkType;
            // A WinForms tree has no per-node check boxes, so this turns on check boxes for the
            // whole tree, and only if the node is already in one. Telerik shows a check box only
            // on nodes whose CheckType asks for it.
            set { checkType = value; if (value == CheckType.CheckBox && base.TreeView != null) base.TreeView.CheckBoxes = true; }
        }
        /// <summary>
        /// Only On and Off exist here: Indeterminate is never read back and sets the node to Off,
        /// even with TriStateMode. Telerik keeps the third state in its tri-state mode.
        /// </summary>
        public ToggleState CheckState
        {
            get => Checked ? ToggleState.On : ToggleState.Off;
            set => Checked = value == ToggleState.On;
        }
        public bool Expanded { get => IsExpanded; set { if (value) Expand(); else Collapse(); } }
        public void Expand(bool all) { if (all) ExpandAll(); else Expand(); }
        public void BringIntoView() => EnsureVisible();
        public IEnumerable<RadTreeNode> Descendants()
        {
            foreach (RadTreeNode n in Nodes) { yield return n; foreach (var d in n.Descendants()) yield return d; }
        }
        public override string ToString() => Text;
    }
    public class RadTreeNodeStyle
    {
        public Color ForeColor { get; set; }
        public Color BackColor { get; set; }
        public Font Font { get; set; }
    }

    /// <summary>The child nodes of a tree or node; Add(text) makes a RadTreeNode.</summary>
    public class RadTreeNodeCollection : IList<RadTreeNode>, IList
    {
        private readonly TreeNodeCollection nodes;
        internal RadTreeNodeCollection(TreeNodeCollection nodes) { this.nodes = nodes; }
        public int Count => nodes.Count;
        public bool IsReadOnly => false;
        public bool IsFixedSize => false;
        public object SyncRoot => this;
        public bool IsSynchronized => false;
        public RadTreeNode this[int index] { get => (RadTreeNode)nodes[index]; set => nodes[index] = value; }
        object IList.this[int index] { get => nodes[index]; set => nodes[index] = (TreeNode)value; }
        public RadTreeNode this[string name] => (RadTreeNode)nodes.Cast<TreeNode>().FirstOrDefault(n => n.Name == name || (string.IsNullOrEmpty(n.Name) && n.Text == name));
        public RadTreeNode Add(string text) { var n = new RadTreeNode(text); nodes.Add(n); return n; }
        public RadTreeNode Add(string key, string text) { var n = new RadTreeNode(text) { Name = key }; nodes.Add(n); return n; }
        public RadTreeNode Add(string key, string text, int imageIndex) { var n = Add(key, text); n.ImageIndex = imageIndex; return n; }
        public void Add(RadTreeNode node) => nodes.Add(node);
        public void AddRange(params RadTreeNode[] items) => nodes.AddRange(items);
        public void Insert(int index, RadTreeNode node) => nodes.Insert(index, node);
        public bool Remove(RadTreeNode node) { if (!nodes.Contains(node)) return false; nodes.Remove(node); return true; }
        public void Remove(string name) { var n = this[name]; if (n != null) nodes.Remove(n); }
        public void RemoveAt(int index) => nodes.RemoveAt(index);
        public void Clear() => nodes.Clear();
        public bool Contains(RadTreeNode node) => nodes.Contains(node);
        public bool Contains(string name) => this[name] != null;
        public int IndexOf(RadTreeNode node) => nodes.IndexOf(node);
        public void CopyTo(RadTreeNode[] array, int index) { foreach (var n in this) array[index++] = n; }
        public IEnumerator<RadTreeNode> GetEnumerator() => nodes.Cast<TreeNode>().OfType<RadTreeNode>().ToList().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        int IList.Add(object value) { nodes.Add((TreeNode)value); return nodes.Count - 1; }
        bool IList.Contains(object value) => nodes.Contains((TreeNode)value);
        int IList.IndexOf(object value) => nodes.IndexOf((TreeNode)value);
        void IList.Insert(int index, object value) => nodes.Insert(index, (TreeNode)value);
        void IList.Remove(object value) => nodes.Remove((TreeNode)value);
        void ICollection.CopyTo(Array array, int index) { foreach (var n in this) array.SetValue(n, index++); }
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }

    public class RadTreeViewEventArgs : EventArgs
    {
        public RadTreeViewEventArgs(RadTreeNode node) { Node = node; }
        public RadTreeViewEventArgs(RadTreeNode node, TreeViewAction action) { Node = node; Action = action; }
        public RadTreeNode Node { get; }
        public TreeViewAction Action { get; }
    }
    public delegate void RadTreeViewEventHandler(object sender, RadTreeViewEventArgs e);
    public class RadTreeViewCancelEventArgs : CancelEventArgs
    {
        public RadTreeViewCancelEventArgs(RadTreeNode node) { Node = node; }
        public RadTreeNode Node { get; }
    }
    public delegate void RadTreeViewCancelEventHandler(object sender, RadTreeViewCancelEventArgs e);
    public class TreeNodeCheckedEventArgs : RadTreeViewEventArgs
    {
        public TreeNodeCheckedEventArgs(RadTreeNode node) : base(node) { }
    }
    public delegate void TreeNodeCheckedEventHandler(object sender, TreeNodeCheckedEventArgs e);
    public class TreeNodeValueChangedEventArgs : RadTreeViewEventArgs
    {
        public TreeNodeValueChangedEventArgs(RadTreeNode node) : base(node) { }
    }
    public delegate void TreeNodeValueChangedEventHandler(object sender, TreeNodeValueChangedEventArgs e);
    public class TreeNodeEditedEventArgs : RadTreeViewEventArgs
    {
        public TreeNodeEditedEventArgs(RadTreeNode node, bool canceled) : base(node) { Canceled = canceled; }
        public bool Canceled { get; }
    }
    public delegate void TreeNodeEditedEventHandler(object sender, TreeNodeEditedEventArgs e);
    public class TreeNodeElement : RadElement
    {
        public TreeNodeElement(RadTreeNode node) { Data = node; }
        public RadTreeNode Data { get; }
        public RadElement ImageElement { get; } = new RadElement();
        public RadElement ContentElement { get; } = new RadElement();
    }
    public class TreeNodeFormattingEventArgs : EventArgs
    {
        public TreeNodeFormattingEventArgs(TreeNodeElement element) { NodeElement = element; }
        public TreeNodeElement NodeElement { get; }
        public RadTreeNode Node => NodeElement.Data;
    }
    public delegate void TreeNodeFormattingEventHandler(object sender, TreeNodeFormattingEventArgs e);
    public class RadTreeViewDragCancelEventArgs : CancelEventArgs
    {
        public RadTreeViewDragCancelEventArgs(RadTreeNode node, RadTreeNode targetNode, DropPosition position) { Node = node; TargetNode = targetNode; DropPosition = position; }
        public RadTreeNode Node { get; }
        public RadTreeNode TargetNode { get; }
        public DropPosition DropPosition { get; set; }
    }
    public delegate void RadTreeViewDragCancelEventHandler(object sender, RadTreeViewDragCancelEventArgs e);
    public class RadTreeViewDragEventArgs : RadTreeViewEventArgs
    {
        public RadTreeViewDragEventArgs(RadTreeNode node, RadTreeNode targetNode) : base(node) { TargetNode = targetNode; }
        public RadTreeNode TargetNode { get; }
    }
    public delegate void RadTreeViewDragEventHandler(object sender, RadTreeViewDragEventArgs e);
    public class NodesNeededEventArgs : EventArgs
    {
        public NodesNeededEventArgs(RadTreeNode parent, IList<RadTreeNode> nodes) { Parent = parent; Nodes = nodes; }
        public RadTreeNode Parent { get; }
        public IList<RadTreeNode> Nodes { get; }
    }
    public delegate void NodesNeededEventHandler(object sender, NodesNeededEventArgs e);
    public class RadTreeViewMouseEventArgs : MouseEventArgs
    {
        public RadTreeViewMouseEventArgs(RadTreeNode node, MouseEventArgs e) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { Node = node; }
        public RadTreeNode Node { get; }
    }

    /// <summary>The tree's element: its filter and look.</summary>
    public class RadTreeViewElement : RadElement
    {
        internal RadTreeView Owner;
        public Predicate<RadTreeNode> FilterPredicate { get; set; }
        public int ItemHeight { get; set; }
        public int NodeSpacing { get; set; }
        public bool AllowAlternatingRowColor { get; set; }
        public bool ShowLines { get; set; }
        public ExpandMode ExpandMode { get; set; }
        public RadTreeNode GetNodeAt(Point p) => Owner?.GetNodeAt(p) as RadTreeNode;
    }

    /// <summary>Stands in for Telerik's RadTreeView, on TreeView.</summary>
    public class RadTreeView : TreeView, System.ComponentModel.ISupportInitialize
    {
        void System.ComponentModel.ISupportInitialize.BeginInit() { }
        void System.ComponentModel.ISupportInitialize.EndInit() { }
        private object filter;
        private readonly Dictionary<RadTreeNode, bool> hidden = new Dictionary<RadTreeNode, bool>();
        private TreeNode dragged;
        public RadTreeView()
        {
            TreeViewElement = new RadTreeViewElement { Owner = this };
            HideSelection = false;
        }
        public string ThemeName { get; set; }
        public RootRadElement RootElement { get; } = new RootRadElement();
        public RadTreeViewElement TreeViewElement { get; }
        public new RadTreeNodeCollection Nodes => new RadTreeNodeCollection(base.Nodes);
        public new RadTreeNode SelectedNode { get => base.SelectedNode as RadTreeNode; set => base.SelectedNode = value; }
        /// <summary>
        /// Holds at most the one selected node, even when MultiSelect is set. Telerik's tree can
        /// select several nodes and returns them all.
        /// </summary>
        public IList<RadTreeNode> SelectedNodes => SelectedNode == null ? new List<RadTreeNode>() : new List<RadTreeNode> { SelectedNode };
        public IList<RadTreeNode> CheckedNodes => AllNodes().Where(n => n.Checked).ToList();
        public bool AllowDragDrop { get => AllowDrop; set => AllowDrop = value; }
        public bool AllowEdit { get => LabelEdit; set => LabelEdit = value; }
        public bool MultiSelect { get; set; }
        /// <summary>
        /// AllowRemove, TriStateMode, LazyMode, ShowExpandCollapse, ExpandAnimation and the
        /// data-binding members are stored but have no effect here. Setting DataSource builds no
        /// nodes, unlike Telerik, which creates the tree's nodes from the bound data.
        /// </summary>
        public bool AllowRemove { get; set; }
        public RadContextMenu RadContextMenu { get; set; }
        public bool TriStateMode { get; set; }
        public bool ShowExpandCollapse { get; set; } = true;
        public bool LazyMode { get; set; }
        public bool FullRowSelect2 { get; set; }
        public int SpacingBetweenNodes { get; set; }
        public ExpandAnimation ExpandAnimation { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public string ChildMember { get; set; }
        public string ParentMember { get; set; }
        public object DataSource { get; set; }

        public event RadTreeViewEventHandler SelectedNodeChanged;
        public event RadTreeViewCancelEventHandler SelectedNodeChanging;
        public new event RadTreeViewEventHandler NodeMouseClick;
        public new event RadTreeViewEventHandler NodeMouseDoubleClick;
        public event TreeNodeCheckedEventHandler NodeCheckedChanged;
        public event RadTreeViewCancelEventHandler NodeCheckedChanging;
        public event RadTreeViewEventHandler NodeExpandedChanged;
        public event RadTreeViewCancelEventHandler NodeExpandedChanging;
        public event TreeNodeFormattingEventHandler NodeFormatting;
        public event TreeNodeValueChangedEventHandler ValueChanged;
        public event RadTreeViewDragCancelEventHandler DragEnding;
        public event RadTreeViewDragEventHandler DragEnded;
        public event RadTreeViewDragCancelEventHandler DragOverNode;
        public event RadTreeViewDragCancelEventHandler DragStarting;
        public event NodesNeededEventHandler NodesNeeded;
        /// <summary>
        /// This stub never raises NodeAdded or NodeRemoved, though Telerik raises them as nodes are
        /// added to or removed from the tree.
        /// </summary>
        public event RadTreeViewEventHandler NodeAdded;
        public event RadTreeViewEventHandler NodeRemoved;
        public event TreeNodeEditedEventHandler Edited;

        internal void RaiseValueChanged(RadTreeNode node) => ValueChanged?.Invoke(this, new TreeNodeValueChangedEventArgs(node));

        public IEnumerable<RadTreeNode> AllNodes()
        {
            foreach (RadTreeNode n in Nodes) { yield return n; foreach (var d in n.Descendants()) yield return d; }
        }
        public RadTreeNode Find(string text) => AllNodes().FirstOrDefault(n => n.Text == text);
        public RadTreeNode Find(Predicate<RadTreeNode> match) => AllNodes().FirstOrDefault(n => match(n));
        public RadTreeNode[] FindNodes(string text) => AllNodes().Where(n => n.Text == text).ToArray();
        public RadTreeNode[] FindNodes(Predicate<RadTreeNode> match) => AllNodes().Where(n => match(n)).ToArray();
        public RadTreeNode GetNodeByName(string name) => AllNodes().FirstOrDefault(n => n.Name == name);
        public RadTreeNode GetNodeByPath(string path) => AllNodes().FirstOrDefault(n => n.FullPath == path);
        public new RadTreeNode GetNodeAt(Point pt) => base.GetNodeAt(pt) as RadTreeNode;
        public new RadTreeNode GetNodeAt(int x, int y) => base.GetNodeAt(x, y) as RadTreeNode;
        public void BringIntoView(RadTreeNode node) => node?.EnsureVisible();
        public void ClearSelection() => base.SelectedNode = null;
        public void Refresh2() => Refresh();

        /// <summary>Filter: a string matches a node's text; the tree element's FilterPredicate decides when set.
        /// Nodes that don't pass are taken out of view and brought back when the filter clears.</summary>
        public object Filter
        {
            get => filter;
            set { filter = value; ApplyFilter(); }
        }
        private void ApplyFilter()
        {
            BeginUpdate();
            try
            {
                // The WinForms tree cannot hide a node: it is shown by its text only when it passes.
                foreach (var n in AllNodes().ToList())
                {
                    bool pass = filter == null || (TreeViewElement.FilterPredicate != null ? TreeViewElement.FilterPredicate(n)
                                : n.Text.IndexOf(Convert.ToString(filter), StringComparison.CurrentCultureIgnoreCase) >= 0);
                    // Visible only records the result here: a node that fails stays in the tree,
                    // drawn in grey text, whereas Telerik's filter hides it.
                    n.Visible = pass;
                    n.ForeColor = pass ? Color.Empty : SystemColors.GrayText;
                }
            }
            finally { EndUpdate(); }
        }

        protected override void OnBeforeSelect(TreeViewCancelEventArgs e)
        {
            base.OnBeforeSelect(e);
            if (e.Node is RadTreeNode n)
            {
                var args = new RadTreeViewCancelEventArgs(n);
                SelectedNodeChanging?.Invoke(this, args);
                e.Cancel = args.Cancel;
            }
        }
        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            SelectedNodeChanged?.Invoke(this, new RadTreeViewEventArgs(e.Node as RadTreeNode, e.Action));
        }
        protected override void OnNodeMouseClick(TreeNodeMouseClickEventArgs e)
        {
            base.OnNodeMouseClick(e);
            // The click on a node (not on its expander) selects it before NodeMouseClick, as the handlers read SelectedNode.
            if (e.Button == MouseButtons.Right || e.Node.Bounds.Contains(e.Location)) base.SelectedNode = e.Node;
            NodeMouseClick?.Invoke(this, new RadTreeViewEventArgs(e.Node as RadTreeNode));
            if (e.Button == MouseButtons.Right && e.Node is RadTreeNode n && n.ContextMenu != null) n.ContextMenu.Show(this, e.Location);
        }
        protected override void OnNodeMouseDoubleClick(TreeNodeMouseClickEventArgs e)
        {
            base.OnNodeMouseDoubleClick(e);
            NodeMouseDoubleClick?.Invoke(this, new RadTreeViewEventArgs(e.Node as RadTreeNode));
        }
        protected override void OnBeforeCheck(TreeViewCancelEventArgs e)
        {
            base.OnBeforeCheck(e);
            if (e.Node is RadTreeNode n) { var a = new RadTreeViewCancelEventArgs(n); NodeCheckedChanging?.Invoke(this, a); e.Cancel = a.Cancel; }
        }
        protected override void OnAfterCheck(TreeViewEventArgs e)
        {
            base.OnAfterCheck(e);
            NodeCheckedChanged?.Invoke(this, new TreeNodeCheckedEventArgs(e.Node as RadTreeNode));
        }
        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            if (e.Node is RadTreeNode n)
            {
                var a = new RadTreeViewCancelEventArgs(n); NodeExpandedChanging?.Invoke(this, a); e.Cancel = a.Cancel;
                if (NodesNeeded != null && n.Nodes.Count == 0)
                {
                    var list = new List<RadTreeNode>();
                    NodesNeeded(this, new NodesNeededEventArgs(n, list));
                    foreach (var c in list) n.Nodes.Add(c);
                }
            }
        }
        protected override void OnAfterExpand(TreeViewEventArgs e) { base.OnAfterExpand(e); NodeExpandedChanged?.Invoke(this, new RadTreeViewEventArgs(e.Node as RadTreeNode)); }
        protected override void OnAfterCollapse(TreeViewEventArgs e) { base.OnAfterCollapse(e); NodeExpandedChanged?.Invoke(this, new RadTreeViewEventArgs(e.Node as RadTreeNode)); }
        protected override void OnAfterLabelEdit(NodeLabelEditEventArgs e)
        {
            base.OnAfterLabelEdit(e);
            if (!e.CancelEdit && e.Label != null && e.Node is RadTreeNode n) { n.Text = e.Label; RaiseValueChanged(n); }
            if (e.Node is RadTreeNode en) Edited?.Invoke(this, new TreeNodeEditedEventArgs(en, e.CancelEdit || e.Label == null));
        }
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (NodeFormatting != null) FormatAll();
        }
        /// <summary>Lets the form set each node's look (NodeFormatting) and applies it.</summary>
        public void FormatAll()
        {
            foreach (var n in AllNodes())
            {
                var el = new TreeNodeElement(n) { ForeColor = n.ForeColor, BackColor = n.BackColor, Font = n.NodeFont };
                NodeFormatting?.Invoke(this, new TreeNodeFormattingEventArgs(el));
                if (!el.ForeColor.IsEmpty) n.ForeColor = el.ForeColor;
                if (!el.BackColor.IsEmpty) n.BackColor = el.BackColor;
                if (el.Font != null) n.NodeFont = el.Font;
            }
        }

        // Drag and drop of nodes inside the tree: DragOverNode/DragEnding may refuse; the node moves.
        protected override void OnItemDrag(ItemDragEventArgs e)
        {
            base.OnItemDrag(e);
            if (!AllowDrop || !(e.Item is RadTreeNode n)) return;
            var a = new RadTreeViewDragCancelEventArgs(n, null, DropPosition.None);
            DragStarting?.Invoke(this, a);
            if (a.Cancel) return;
            dragged = n;
            DoDragDrop(n, DragDropEffects.Move);
        }
        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);
            if (dragged == null) return;
            var target = GetNodeAt(PointToClient(new Point(e.X, e.Y)));
            // Every target is offered as AsChildNode, and a drop goes in as a child unless a
            // DragEnding handler changes DropPosition. Telerik works out BeforeNode, AfterNode or
            // AsChildNode from where the pointer is over the node.
            var a = new RadTreeViewDragCancelEventArgs((RadTreeNode)dragged, target, target == null ? DropPosition.None : DropPosition.AsChildNode);
            DragOverNode?.Invoke(this, a);
            e.Effect = a.Cancel || (target != null && !target.AllowDrop) ? DragDropEffects.None : DragDropEffects.Move;
        }
        protected override void OnDragDrop(DragEventArgs e)
        {
            base.OnDragDrop(e);
            if (dragged == null) return;
            var node = (RadTreeNode)dragged; dragged = null;
            var target = GetNodeAt(PointToClient(new Point(e.X, e.Y)));
            if (target == null || target == node) return;
            for (TreeNode p = target; p != null; p = p.Parent) if (p == node) return;
            var a = new RadTreeViewDragCancelEventArgs(node, target, DropPosition.AsChildNode);
            DragEnding?.Invoke(this, a);
            if (a.Cancel) return;
            node.Remove();
            switch (a.DropPosition)
            {
                case DropPosition.BeforeNode: (target.Parent?.Nodes ?? Nodes).Insert(target.Index, node); break;
                case DropPosition.AfterNode: (target.Parent?.Nodes ?? Nodes).Insert(target.Index + 1, node); break;
                default: target.Nodes.Add(node); break;
            }
            DragEnded?.Invoke(this, new RadTreeViewDragEventArgs(node, target));
        }
    }
    public enum ExpandAnimation { None, Opacity }
}
