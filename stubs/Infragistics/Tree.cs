// Stand-in for Infragistics.Win.UltraWinTree: a control around a TreeView whose nodes carry keys,
// per-node image (NodeAppearance.Image as an index of the tree's ImageList) and an expansion
// indicator that can be shown before the children are loaded.
using System;
using System.Collections;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTree
{
    /// <summary>
    /// Wraps a WinForms TreeView so that keyed nodes, per-node image indexes, expansion indicators
    /// and expand and select events of the tree map onto plain TreeNodes, each of whose Tag points
    /// back to its UltraTreeNode.
    /// </summary>
    public enum ShowExpansionIndicator { Default = 0, Always = 1, Never = 2 }

    public class NodeEventArgs : EventArgs
    {
        public NodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; }
    }

    public class CancelableNodeEventArgs : CancelEventArgs
    {
        public CancelableNodeEventArgs(UltraTreeNode node) { TreeNode = node; }
        public UltraTreeNode TreeNode { get; }
    }

    public class SelectedNodesCollection
    {
        readonly UltraTreeNode[] nodes;
        internal SelectedNodesCollection(params UltraTreeNode[] nodes) { this.nodes = nodes; }
        public UltraTreeNode this[int index] => nodes[index];
    }

    public class SelectEventArgs : EventArgs
    {
        public SelectEventArgs(SelectedNodesCollection newSelections) { NewSelections = newSelections; }
        public SelectedNodesCollection NewSelections { get; }
    }

    public class Override
    {
        readonly UltraTreeNode node;
        ShowExpansionIndicator indicator;
        internal Override(UltraTreeNode node)
        {
            this.node = node;
            NodeAppearance.Changed += () => node.Node.ImageIndex = node.Node.SelectedImageIndex = NodeAppearance.Image is int i ? i : -1;
        }
        public AppearanceBase NodeAppearance { get; } = new Appearance();
        /// <summary>
        /// ReserveImageSpace is only stored in this stub and changes nothing on screen.
        /// </summary>
        public DefaultableBoolean ReserveImageSpace { get; set; }
        public ShowExpansionIndicator ShowExpansionIndicator { get => indicator; set { indicator = value; node.UpdateIndicator(); } }
    }

    /// <summary>The keyed child nodes of a tree or node (a placeholder that shows the expander is skipped).</summary>
    public class TreeNodesCollection : IEnumerable
    {
        readonly TreeNodeCollection nodes;
        readonly UltraTreeNode owner;
        internal TreeNodesCollection(TreeNodeCollection nodes, UltraTreeNode owner) { this.nodes = nodes; this.owner = owner; }

        public UltraTreeNode[] All => nodes.Cast<TreeNode>().Select(n => n.Tag).OfType<UltraTreeNode>().ToArray();
        public int Count => All.Length;
        public UltraTreeNode this[int index] => All[index];
        public UltraTreeNode this[string key] => All.FirstOrDefault(n => string.Equals(n.Key, key, StringComparison.OrdinalIgnoreCase));
        public bool Exists(string key) => this[key] != null;

        public UltraTreeNode Add(string key, string text)
        {
            var n = new UltraTreeNode(key, text);
            nodes.Add(n.Node);
            owner?.UpdateIndicator();
            return n;
        }

        public void Clear() { nodes.Clear(); owner?.UpdateIndicator(); }
        public void Remove(UltraTreeNode node) { nodes.Remove(node.Node); owner?.UpdateIndicator(); }
        public IEnumerator GetEnumerator() => All.GetEnumerator();
    }

    public class UltraTreeNode
    {
        internal readonly TreeNode Node;

        public UltraTreeNode(string key, string text)
        {
            Node = new TreeNode(text) { Name = key, Tag = this };
            Nodes = new TreeNodesCollection(Node.Nodes, this);
            Override = new Override(this);
        }

        public string Key => Node.Name;
        public TreeNodesCollection Nodes { get; }
        public Override Override { get; }
        public object Tag { get; set; }
        public string Text { get => Node.Text; set => Node.Text = value; }
        public bool Expanded { get => Node.IsExpanded; set { if (value) Node.Expand(); else Node.Collapse(); } }
        public bool Selected { get => Node.IsSelected; set { if (value && Node.TreeView != null) Node.TreeView.SelectedNode = Node; } }
        public void BringIntoView() => Node.EnsureVisible();

        /// <summary>An empty node marked Always gets a placeholder child so that it shows an expander.</summary>
        internal void UpdateIndicator()
        {
            var placeholder = Node.Nodes.Cast<TreeNode>().FirstOrDefault(n => n.Tag == null);
            bool want = Override?.ShowExpansionIndicator == ShowExpansionIndicator.Always && Nodes.Count == 0;
            // Unlike the real tree, which draws the indicator with no child, this stub adds an
            // untagged TreeNode, so the inner TreeView holds one more node than Nodes.Count
            // reports.
            if (want && placeholder == null) Node.Nodes.Add(new TreeNode());
            if (!want && placeholder != null) Node.Nodes.Remove(placeholder);
        }
    }

    public class UltraTree : Control, ISupportInitialize
    {
        readonly TreeView view = new TreeView { Dock = DockStyle.Fill };

        public UltraTree()
        {
            Nodes = new TreeNodesCollection(view.Nodes, null);
            Controls.Add(view);
            view.BeforeExpand += (s, e) =>
            {
                if (!(e.Node.Tag is UltraTreeNode n)) return;
                var a = new CancelableNodeEventArgs(n);
                BeforeExpand?.Invoke(this, a);
                e.Cancel = a.Cancel;
            };
            view.AfterExpand += (s, e) => { if (e.Node.Tag is UltraTreeNode n) AfterExpand?.Invoke(this, new NodeEventArgs(n)); };
            view.AfterSelect += (s, e) => { if (e.Node?.Tag is UltraTreeNode n) AfterSelect?.Invoke(this, new SelectEventArgs(new SelectedNodesCollection(n))); };
        }

        /// <summary>
        /// Appearance is write-only in this stub, unlike the real control's property, and only its
        /// colours and font reach the inner TreeView.
        /// </summary>
        public AppearanceBase Appearance { set => Infragistics.Win.Appearance.ApplyTo(value, view); }
        public UIElementBorderStyle BorderStyle { set => view.BorderStyle = value == UIElementBorderStyle.None ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        public bool HideSelection { get => view.HideSelection; set => view.HideSelection = value; }
        public ImageList ImageList { get => view.ImageList; set => view.ImageList = value; }
        public TreeNodesCollection Nodes { get; }

        public event EventHandler<NodeEventArgs> AfterExpand;
        public event EventHandler<SelectEventArgs> AfterSelect;
        public event EventHandler<CancelableNodeEventArgs> BeforeExpand;

        public void BeginUpdate() => view.BeginUpdate();
        public void EndUpdate() => view.EndUpdate();
        public UltraTreeNode GetNodeByKey(string key) => view.Nodes.Find(key, true).Select(n => n.Tag).OfType<UltraTreeNode>().FirstOrDefault();

        public void BeginInit() { }
        public void EndInit() { }
    }
}
