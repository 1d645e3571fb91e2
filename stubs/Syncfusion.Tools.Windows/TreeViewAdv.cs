// Stand-in for the component vendor's tree view (Syncfusion.Windows.Forms.Tools): TreeViewAdv and
// TreeNodeAdv derive from the standard WinForms TreeView and TreeNode; node styles set the node's
// font, the left image index picks the node's image, and BeforeExpand is raised as the vendor's
// cancelable event. Only the members this project calls are here.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Syncfusion.Windows.Forms.Tools
{
    public class TreeNodeAdvStyleInfo
    {
        private Font _font;
        internal Action Changed;
        public Font Font { get => _font ?? Control.DefaultFont; set { _font = value; Changed?.Invoke(); } }
        public int Height { get; set; }
        public int CheckBoxTickThickness { get; set; }
        /// <summary>
        /// Height and the check and option button colours from here down are only stored in this
        /// stub and change nothing on screen, whereas the vendor's tree uses them when it draws
        /// nodes; only Font reaches the WinForms node.
        /// </summary>
        public Color CheckColor { get; set; }
        public bool EnsureDefaultOptionedChild { get; set; }
        public Color IntermediateCheckColor { get; set; }
        public Color OptionButtonColor { get; set; }
        public Color SelectedOptionButtonColor { get; set; }
    }

    public class StyleNamePair
    {
        public StyleNamePair(string name, TreeNodeAdvStyleInfo style) { Name = name; Style = style; }
        public string Name { get; }
        public TreeNodeAdvStyleInfo Style { get; }
    }

    public class StyleNamePairCollection : CollectionBase
    {
        public void AddRange(StyleNamePair[] pairs) { foreach (var p in pairs) List.Add(p); }
    }

    public class TreeViewAdvThemeStyle
    {
        public TreeNodeAdvStyleInfo TreeNodeAdvStyle { get; } = new TreeNodeAdvStyleInfo();
    }

    /// <summary>A helper popup of the tree (help text or tool tip).</summary>
    public class TreeViewAdvPopup
    {
        /// <summary>
        /// None of these popup settings shows anything in this stub, which only keeps the values,
        /// while the vendor's tree shows its help text and tool tips as popups.
        /// </summary>
        public string BaseThemeName { get; set; }
        public Point Location { get; set; }
        public string Name { get; set; }
        public Size Size { get; set; }
        public int TabIndex { get; set; }
        public bool Visible { get; set; }
    }

    public class TreeNodeAdvCollection : IEnumerable
    {
        private readonly TreeNodeCollection _nodes;
        internal TreeNodeAdvCollection(TreeNodeCollection nodes) { _nodes = nodes; }
        public int Count => _nodes.Count;
        public TreeNodeAdv this[int index] => (TreeNodeAdv)_nodes[index];
        public int Add(TreeNodeAdv node) => _nodes.Add(node);
        public void Remove(TreeNodeAdv node) => _nodes.Remove(node);
        public void Clear() => _nodes.Clear();
        public Array ToArray(Type type)
        {
            var a = Array.CreateInstance(type, _nodes.Count);
            for (int i = 0; i < _nodes.Count; i++) a.SetValue(_nodes[i], i);
            return a;
        }
        public IEnumerator GetEnumerator() => _nodes.GetEnumerator();
    }

    public class TreeNodeAdv : TreeNode
    {
        private int[] _left = new int[0];

        public TreeNodeAdv()
        {
            NodeStyle.Changed = () => NodeFont = NodeStyle.Font;
        }
        public TreeNodeAdv(string text) : this() { Text = text; }

        public object TagObject { get; set; }
        public TreeNodeAdvStyleInfo NodeStyle { get; } = new TreeNodeAdvStyleInfo();
        public new TreeNodeAdvCollection Nodes => new TreeNodeAdvCollection(base.Nodes);

        /// <summary>Set once the node has been expanded the first time.</summary>
        public bool ExpandedOnce { get; internal set; }

        public bool Expanded
        {
            get => IsExpanded;
            set { if (value) Expand(); else Collapse(); }
        }

        public int[] LeftImageIndices
        {
            get => _left;
            set
            {
                _left = value ?? new int[0];
                if (_left.Length > 0) ImageIndex = SelectedImageIndex = _left[0];
            }
        }
    }

    public class TreeViewAdvCancelableNodeEventArgs : CancelEventArgs
    {
        public TreeViewAdvCancelableNodeEventArgs(TreeNodeAdv node) { Node = node; }
        public TreeNodeAdv Node { get; }
    }

    public delegate void TreeViewAdvCancelableNodeEventHandler(object sender, TreeViewAdvCancelableNodeEventArgs e);

    public class TreeViewAdv : TreeView, ISupportInitialize
    {
        public new event TreeViewAdvCancelableNodeEventHandler BeforeExpand;
        public new event EventHandler AfterSelect;

        public TreeViewAdv()
        {
            ThemeStyle.TreeNodeAdvStyle.Changed = () => Font = ThemeStyle.TreeNodeAdvStyle.Font;
        }

        public new TreeNodeAdvCollection Nodes => new TreeNodeAdvCollection(base.Nodes);
        public new TreeNodeAdv SelectedNode { get => (TreeNodeAdv)base.SelectedNode; set => base.SelectedNode = value; }
        public TreeViewAdvThemeStyle ThemeStyle { get; } = new TreeViewAdvThemeStyle();
        public StyleNamePairCollection BaseStylePairs { get; } = new StyleNamePairCollection();
        public TreeViewAdvPopup HelpTextControl { get; } = new TreeViewAdvPopup();
        public TreeViewAdvPopup ToolTipControl { get; } = new TreeViewAdvPopup();
        public string ThemeName { get; set; }
        /// <summary>
        /// CanOverrideStyle, BeforeTouchSize and the colour settings below are only kept here and
        /// leave drawing to the standard WinForms TreeView, whereas the vendor's tree paints
        /// selected nodes and its theme from them.
        /// </summary>
        public bool CanOverrideStyle { get; set; }
        public int GutterSpace { get => Indent; set => Indent = Math.Max(value, 1); }
        public Size BeforeTouchSize { get; set; }
        public Color InactiveSelectedNodeForeColor { get; set; }
        public Color SelectedNodeForeColor { get; set; }
        public Color MetroColor { get; set; }
        public ImageList LeftImageList { get => ImageList; set => ImageList = value; }

        /// <summary>With load on demand, a node can be expanded before it has children.</summary>
        public bool LoadOnDemand { get; set; }

        protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
        {
            base.OnBeforeExpand(e);
            if (e.Node is TreeNodeAdv node)
            {
                var args = new TreeViewAdvCancelableNodeEventArgs(node);
                BeforeExpand?.Invoke(this, args);
                e.Cancel = args.Cancel;
                if (!e.Cancel) node.ExpandedOnce = true;
            }
        }

        protected override void OnAfterSelect(TreeViewEventArgs e)
        {
            base.OnAfterSelect(e);
            AfterSelect?.Invoke(this, EventArgs.Empty);
        }

        public void BeginInit() { BeginUpdate(); }
        public void EndInit() { EndUpdate(); }
    }
}
