// Stand-in for ComponentOne C1.Win.TreeView: C1TreeView on the WinForms TreeView (C1TreeNode wraps a TreeNode,
// images, selection, expand/collapse, drag and tooltip events) and C1CheckList (a check list with "select all").
// Only the members the parts call; style objects hold colours and fonts that are applied to the control.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.TreeView
{
	public class TreeViewStyle
	{
		public Color BackColor { get; set; } = Color.Empty;
		public Color ForeColor { get; set; } = Color.Empty;
		public Font Font { get; set; }
	}

	public class TreeViewStyles
	{
		public TreeViewStyle Default { get; } = new TreeViewStyle();
		public TreeViewStyle Selected { get; } = new TreeViewStyle();
		public TreeViewStyle UnfocusedSelected { get; } = new TreeViewStyle();
		public TreeViewStyle Header { get; } = new TreeViewStyle();
		public Font Font { get; set; }
	}

	public class C1TreeColumn
	{
		public string HeaderText { get; set; }
		public string Name { get; set; }
		public TreeViewStyles Styles { get; } = new TreeViewStyles();
	}
	public class C1TreeColumnCollection : Collection<C1TreeColumn> { }

	public class C1TreeViewEventArgs : EventArgs
	{
		public C1TreeViewEventArgs(C1TreeNode node) { Node = node; }
		public C1TreeNode Node { get; private set; }
	}
	public delegate void C1TreeViewEventHandler(object sender, C1TreeViewEventArgs e);

	public class C1TreeViewCancelEventArgs : CancelEventArgs
	{
		public C1TreeViewCancelEventArgs(C1TreeNode node) { Node = node; }
		public C1TreeNode Node { get; private set; }
	}
	public delegate void C1TreeViewCancelEventHandler(object sender, C1TreeViewCancelEventArgs e);

	public class C1TreeViewItemDragEventArgs : EventArgs
	{
		public C1TreeViewItemDragEventArgs(IList<C1TreeNode> nodes) { Nodes = new ReadOnlyCollection<C1TreeNode>(nodes); }
		public ReadOnlyCollection<C1TreeNode> Nodes { get; private set; }
	}
	public delegate void C1TreeViewItemDragEventHandler(object sender, C1TreeViewItemDragEventArgs e);

	public class C1TreeViewToolTipTextEventArgs : EventArgs
	{
		public C1TreeViewToolTipTextEventArgs(C1TreeNode node, int columnIndex, string text) { Node = node; ColumnIndex = columnIndex; ToolTipText = text; }
		public C1TreeNode Node { get; private set; }
		public int ColumnIndex { get; private set; }
		public string ToolTipText { get; set; }
	}
	public delegate void C1TreeViewToolTipTextEventHandler(object sender, C1TreeViewToolTipTextEventArgs e);

	/// <summary>Image indexes of a node; the first one is shown.</summary>
	public class C1TreeNodeImageCollection : Collection<int>
	{
		readonly C1TreeNode _node;
		internal C1TreeNodeImageCollection(C1TreeNode node) { _node = node; }
		protected override void InsertItem(int index, int item) { base.InsertItem(index, item); _node.ShowImage(); }
		protected override void RemoveItem(int index) { base.RemoveItem(index); _node.ShowImage(); }
		protected override void ClearItems() { base.ClearItems(); _node.ShowImage(); }
	}

	public class C1TreeNode
	{
		internal readonly TreeNode Node;

		public C1TreeNode() : this("") { }
		public C1TreeNode(string text)
		{
			Node = new TreeNode(text) { Tag = this };
			Images = new C1TreeNodeImageCollection(this);
			Nodes = new C1TreeNodeCollection(this, Node.Nodes);
		}

		public object Tag { get; set; }
		public C1TreeNodeImageCollection Images { get; private set; }
		public C1TreeNodeCollection Nodes { get; private set; }
		public C1TreeNodeCollection ParentCollection { get; internal set; }
		public C1TreeNode Parent { get { return ParentCollection?.Parent; } }
		public bool HasChildren { get { return Node.Nodes.Count > 0; } }
		public object GetValue() { return Node.Text; }
		/// <summary>
		/// The column argument is ignored in this stub, so every column gives the node's text;
		/// C1TreeView keeps a separate value per column.
		/// </summary>
		public object GetValue(int column) { return Node.Text; }
		public void Expand(bool ignoreChildren) { if (ignoreChildren) Node.Expand(); else Node.ExpandAll(); }
		public bool Selected
		{
			get { return Node.TreeView != null && Node.TreeView.SelectedNode == Node; }
			set { if (Node.TreeView == null) return; if (value) Node.TreeView.SelectedNode = Node; else if (Node.TreeView.SelectedNode == Node) Node.TreeView.SelectedNode = null; }
		}
		internal void ShowImage() { int w = Images.Count > 0 ? Images[0] : -1; Node.ImageIndex = w; Node.SelectedImageIndex = w; }
		public override string ToString() { return Node.Text; }
	}

	public class C1TreeNodeCollection : IEnumerable<C1TreeNode>
	{
		readonly TreeNodeCollection _nodes;
		internal C1TreeNodeCollection(C1TreeNode parent, TreeNodeCollection nodes) { Parent = parent; _nodes = nodes; }

		public C1TreeNode Parent { get; private set; }
		public int Count { get { return _nodes.Count; } }
		public C1TreeNode this[int index] { get { return (C1TreeNode)_nodes[index].Tag; } }
		public C1TreeNode Add(string text) { C1TreeNode n = new C1TreeNode(text); Add(n); return n; }
		public void Add(C1TreeNode node) { node.ParentCollection = this; _nodes.Add(node.Node); }
		public void Remove(C1TreeNode node) { _nodes.Remove(node.Node); node.ParentCollection = null; }
		public void Clear() { _nodes.Clear(); }
		public IEnumerator<C1TreeNode> GetEnumerator() { return _nodes.Cast<TreeNode>().Select(n => (C1TreeNode)n.Tag).ToList().GetEnumerator(); }
		IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
	}

	public class C1TreeView : System.Windows.Forms.TreeView, ISupportInitialize
	{
		readonly ToolTip _tip = new ToolTip();

		public event C1TreeViewEventHandler SelectionChanged;
		public event C1TreeViewCancelEventHandler Expanding;
		public event C1TreeViewCancelEventHandler Collapsing;
		public new event C1TreeViewItemDragEventHandler ItemDrag;
		public event C1TreeViewToolTipTextEventHandler ApplyNodeCellToolTipText;

		public C1TreeView()
		{
			Nodes = new C1TreeNodeCollection(null, base.Nodes);
			HideSelection = false;
		}

		public new C1TreeNodeCollection Nodes { get; private set; }
		public ImageList ButtonImageList { get; } = new ImageList();
		public ImageList CheckImageList { get; } = new ImageList();
		public TreeViewStyles Styles { get; } = new TreeViewStyles();
		public C1TreeColumnCollection Columns { get; } = new C1TreeColumnCollection();
		public bool ShowColumnHeaders { get; set; }
		public bool ShowToolTips { get; set; }

		public ReadOnlyCollection<C1TreeNode> SelectedNodes
		{
			// Holds at most the one selected node in this stub, since the WinForms TreeView under
			// it selects a single node; C1TreeView can have several nodes selected.
			get { return new ReadOnlyCollection<C1TreeNode>(SelectedNode == null ? new List<C1TreeNode>() : new List<C1TreeNode> { (C1TreeNode)SelectedNode.Tag }); }
		}

		/// <summary>
		/// The center argument is ignored in this stub: EnsureVisible only scrolls the node into
		/// view, without centering it as C1TreeView can.
		/// </summary>
		public void ScrollToNode(C1TreeNode node, bool select, bool center) { node.Node.EnsureVisible(); if (select) SelectedNode = node.Node; }
		/// <summary>
		/// The column argument is ignored in this stub; the whole node is selected and the tree
		/// focused, with no single cell getting focus.
		/// </summary>
		public void FocusCell(C1TreeNode node, int column) { SelectedNode = node.Node; Focus(); }
		public void BeginInit() { }
		public void EndInit() { }

		protected override void OnAfterSelect(TreeViewEventArgs e) { base.OnAfterSelect(e); SelectionChanged?.Invoke(this, new C1TreeViewEventArgs(e.Node?.Tag as C1TreeNode)); }
		protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
		{
			C1TreeViewCancelEventArgs a = new C1TreeViewCancelEventArgs((C1TreeNode)e.Node.Tag);
			Expanding?.Invoke(this, a);
			e.Cancel = a.Cancel;
			base.OnBeforeExpand(e);
		}
		protected override void OnBeforeCollapse(TreeViewCancelEventArgs e)
		{
			C1TreeViewCancelEventArgs a = new C1TreeViewCancelEventArgs((C1TreeNode)e.Node.Tag);
			Collapsing?.Invoke(this, a);
			e.Cancel = a.Cancel;
			base.OnBeforeCollapse(e);
		}
		protected override void OnItemDrag(ItemDragEventArgs e)
		{
			base.OnItemDrag(e);
			TreeNode n = e.Item as TreeNode;
			// Each drag in this stub carries only the one node that WinForms reports, even when
			// C1TreeView would carry all selected nodes.
			if (n != null) ItemDrag?.Invoke(this, new C1TreeViewItemDragEventArgs(new List<C1TreeNode> { (C1TreeNode)n.Tag }));
		}
		protected override void OnMouseDown(MouseEventArgs e)
		{
			TreeNode n = GetNodeAt(e.Location);
			if (n != null && e.Button == MouseButtons.Right) SelectedNode = n;
			base.OnMouseDown(e);
		}
		protected override void OnNodeMouseHover(TreeNodeMouseHoverEventArgs e)
		{
			base.OnNodeMouseHover(e);
			if (!ShowToolTips || ApplyNodeCellToolTipText == null) return;
			// The column index is always 0 in this stub, because nodes show no columns here;
			// Columns and ShowColumnHeaders are stored but never drawn.
			C1TreeViewToolTipTextEventArgs a = new C1TreeViewToolTipTextEventArgs((C1TreeNode)e.Node.Tag, 0, e.Node.Text);
			ApplyNodeCellToolTipText(this, a);
			if (string.IsNullOrEmpty(a.ToolTipText)) _tip.Hide(this); else _tip.Show(a.ToolTipText, this, e.Node.Bounds.Left, e.Node.Bounds.Bottom, 3000);
		}
		protected override void OnLayout(LayoutEventArgs levent)
		{
			if (!Styles.Default.BackColor.IsEmpty) BackColor = Styles.Default.BackColor;
			if (Styles.Font != null) Font = Styles.Font;
			base.OnLayout(levent);
		}
		protected override void Dispose(bool disposing) { if (disposing) _tip.Dispose(); base.Dispose(disposing); }
	}

	public class C1CheckListItem
	{
		internal C1CheckList Owner;
		object _value;
		public object Value { get { return _value; } set { _value = value; Owner?.Refill(); } }
		public bool Selected { get { return Owner != null && Owner.IsChecked(this); } }
		public override string ToString() { return Convert.ToString(_value); }
	}

	public class C1CheckListItemCollection : Collection<C1CheckListItem>
	{
		readonly C1CheckList _owner;
		internal C1CheckListItemCollection(C1CheckList owner) { _owner = owner; }
		protected override void InsertItem(int index, C1CheckListItem item) { item.Owner = _owner; base.InsertItem(index, item); _owner.Refill(); }
		protected override void RemoveItem(int index) { base.RemoveItem(index); _owner.Refill(); }
		protected override void ClearItems() { base.ClearItems(); _owner.Refill(); }
	}

	/// <summary>Check list with an optional "select all" box; checked items are Selected.</summary>
	public class C1CheckList : UserControl
	{
		readonly CheckedListBox _list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true, IntegralHeight = false, BorderStyle = BorderStyle.None };
		readonly CheckBox _chkAll = new CheckBox { Dock = DockStyle.Top, ThreeState = false };
		readonly HashSet<C1CheckListItem> _checked = new HashSet<C1CheckListItem>();
		bool _bFilling;
		string _sSelectAll = "Select all", _sUnselectAll = "Unselect all";

		public event EventHandler SelectionChanged;

		public C1CheckList()
		{
			Items = new C1CheckListItemCollection(this);
			Controls.Add(_list);
			Controls.Add(_chkAll);
			_chkAll.Visible = false;
			_chkAll.CheckedChanged += (s, e) => { if (_bFilling) return; if (_chkAll.Checked) SelectAll(); else UnselectAll(); };
			_list.ItemCheck += (s, e) =>
			{
				if (_bFilling) return;
				C1CheckListItem it = Items[e.Index];
				if (e.NewValue == CheckState.Checked) _checked.Add(it); else _checked.Remove(it);
				BeginInvokeChanged();
			};
		}

		void BeginInvokeChanged() { if (IsHandleCreated) BeginInvoke((Action)Changed); else Changed(); }
		void Changed() { SyncAll(); SelectionChanged?.Invoke(this, EventArgs.Empty); }

		public C1CheckListItemCollection Items { get; private set; }
		public TreeViewStyles Styles { get; } = new TreeViewStyles();
		public bool ShowSelectAll { get { return _chkAll.Visible; } set { _chkAll.Visible = value; } }
		public string SelectAllCaption { get { return _sSelectAll; } set { _sSelectAll = value; SyncAll(); } }
		public string UnselectAllCaption { get { return _sUnselectAll; } set { _sUnselectAll = value; SyncAll(); } }

		internal bool IsChecked(C1CheckListItem item) { return _checked.Contains(item); }

		public void SelectAll() { foreach (C1CheckListItem it in Items) _checked.Add(it); Refill(); Changed(); }
		public void UnselectAll() { _checked.Clear(); Refill(); Changed(); }

		void SyncAll()
		{
			_bFilling = true;
			bool bAll = Items.Count > 0 && Items.All(i => _checked.Contains(i));
			_chkAll.Checked = bAll;
			_chkAll.Text = bAll ? _sUnselectAll : _sSelectAll;
			_bFilling = false;
		}

		internal void Refill()
		{
			_checked.RemoveWhere(i => !Items.Contains(i));
			_bFilling = true;
			_list.BeginUpdate();
			_list.Items.Clear();
			foreach (C1CheckListItem it in Items) _list.Items.Add(it, _checked.Contains(it));
			_list.EndUpdate();
			_bFilling = false;
			SyncAll();
		}

		protected override void OnLayout(LayoutEventArgs e)
		{
			if (Styles.Font != null) { _list.Font = Styles.Font; _chkAll.Font = Styles.Header.Font ?? Styles.Font; }
			if (!Styles.Default.BackColor.IsEmpty) _list.BackColor = Styles.Default.BackColor;
			base.OnLayout(e);
		}
	}
}
