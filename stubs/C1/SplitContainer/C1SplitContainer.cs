// Stand-in for ComponentOne C1.Win.C1SplitContainer: a container stacking its C1SplitterPanels from their docked
// sides (size from Width/Height or SizeRatio, the last panel fills), with draggable splitters between them.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1SplitContainer
{
	public enum PanelDockStyle { Top, Bottom, Left, Right }

	public class C1SplitterPanel : Panel
	{
		PanelDockStyle _dock;
		internal Rectangle SplitterBounds { get; set; }

		public new PanelDockStyle Dock { get { return _dock; } set { _dock = value; Parent?.PerformLayout(); } }
		public int MinWidth { get; set; }
		public int MinHeight { get; set; }
		public float SizeRatio { get; set; }
		public bool KeepRelativeSize { get; set; }
		public bool Resizable { get; set; } = true;
		/// <summary>
		/// Collapsible is only stored here: no panel can be collapsed, while the library panel can
		/// be collapsed from the container.
		/// </summary>
		public bool Collapsible { get; set; }
		internal bool Horizontal { get { return _dock == PanelDockStyle.Left || _dock == PanelDockStyle.Right; } }
		internal bool LayingOut;
		internal Size Requested { get; private set; }
		/// <summary>The size set by the form or a splitter drag, kept apart from the size the layout gives.</summary>
		protected override void OnSizeChanged(EventArgs e) { if (!LayingOut) Requested = Size; base.OnSizeChanged(e); }
	}

	public class C1SplitterPanelCollection : Collection<C1SplitterPanel>
	{
		readonly C1SplitContainer _owner;
		internal C1SplitterPanelCollection(C1SplitContainer owner) { _owner = owner; }
		protected override void InsertItem(int index, C1SplitterPanel item) { base.InsertItem(index, item); _owner.Controls.Add(item); _owner.PerformLayout(); }
		protected override void RemoveItem(int index) { _owner.Controls.Remove(this[index]); base.RemoveItem(index); _owner.PerformLayout(); }
	}

	public class C1SplitContainer : Control, ISupportInitialize
	{
		C1SplitterPanel _dragPanel;
		Point _dragStart;
		int _dragSize;
		bool _bInLayout;

		public C1SplitContainer()
		{
			Panels = new C1SplitterPanelCollection(this);
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer, true);
		}

		public C1SplitterPanelCollection Panels { get; private set; }
		public int SplitterWidth { get; set; } = 4;
		/// <summary>
		/// AutoSizeElement, CollapsingCueColor, LineBelowHeader and UseParentVisualStyle are only
		/// stored here and change neither layout nor painting, while the library container uses
		/// them when it draws.
		/// </summary>
		public C1.Framework.AutoSizeElement AutoSizeElement { get; set; }
		public Color CollapsingCueColor { get; set; }
		public bool LineBelowHeader { get; set; }
		public bool UseParentVisualStyle { get; set; }
		public void BeginInit() { }
		public void EndInit() { PerformLayout(); }

		protected override void OnLayout(LayoutEventArgs levent)
		{
			if (_bInLayout) return;
			_bInLayout = true;
			try
			{
				Rectangle rest = ClientRectangle;
				for (int i = 0; i < Panels.Count; i++)
				{
					C1SplitterPanel p = Panels[i];
					p.SplitterBounds = Rectangle.Empty;
					if (!p.Visible && p.Parent == this && i < Panels.Count - 1) continue;
					p.LayingOut = true;
					try { if (i == Panels.Count - 1) { p.Bounds = rest; break; } } finally { p.LayingOut = false; }
					bool bH = p.Horizontal;
					int total = bH ? rest.Width : rest.Height;
					int size = p.SizeRatio > 0 && p.KeepRelativeSize ? (int)(total * p.SizeRatio / 100f) : (bH ? p.Requested.Width : p.Requested.Height);
					p.LayingOut = true;
					size = Math.Max(bH ? p.MinWidth : p.MinHeight, Math.Min(size, Math.Max(0, total - SplitterWidth)));
					switch (p.Dock)
					{
						case PanelDockStyle.Left: p.Bounds = new Rectangle(rest.X, rest.Y, size, rest.Height); p.SplitterBounds = new Rectangle(rest.X + size, rest.Y, SplitterWidth, rest.Height); rest.X += size + SplitterWidth; rest.Width -= size + SplitterWidth; break;
						case PanelDockStyle.Right: p.Bounds = new Rectangle(rest.Right - size, rest.Y, size, rest.Height); p.SplitterBounds = new Rectangle(rest.Right - size - SplitterWidth, rest.Y, SplitterWidth, rest.Height); rest.Width -= size + SplitterWidth; break;
						case PanelDockStyle.Bottom: p.Bounds = new Rectangle(rest.X, rest.Bottom - size, rest.Width, size); p.SplitterBounds = new Rectangle(rest.X, rest.Bottom - size - SplitterWidth, rest.Width, SplitterWidth); rest.Height -= size + SplitterWidth; break;
						default: p.Bounds = new Rectangle(rest.X, rest.Y, rest.Width, size); p.SplitterBounds = new Rectangle(rest.X, rest.Y + size, rest.Width, SplitterWidth); rest.Y += size + SplitterWidth; rest.Height -= size + SplitterWidth; break;
					}
					p.LayingOut = false;
					rest.Width = Math.Max(0, rest.Width); rest.Height = Math.Max(0, rest.Height);
				}
			}
			finally { _bInLayout = false; }
			base.OnLayout(levent);
		}

		C1SplitterPanel SplitterAt(Point pt)
		{
			foreach (C1SplitterPanel p in Panels) if (p.Resizable && p.SplitterBounds.Contains(pt)) return p;
			return null;
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			_dragPanel = e.Button == MouseButtons.Left ? SplitterAt(e.Location) : null;
			if (_dragPanel != null) { _dragStart = e.Location; _dragSize = _dragPanel.Horizontal ? _dragPanel.Width : _dragPanel.Height; Capture = true; }
			base.OnMouseDown(e);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			C1SplitterPanel p = _dragPanel ?? SplitterAt(e.Location);
			Cursor = p == null ? Cursors.Default : p.Horizontal ? Cursors.VSplit : Cursors.HSplit;
			if (_dragPanel != null)
			{
				int d = _dragPanel.Horizontal ? e.X - _dragStart.X : e.Y - _dragStart.Y;
				if (_dragPanel.Dock == PanelDockStyle.Right || _dragPanel.Dock == PanelDockStyle.Bottom) d = -d;
				if (_dragPanel.Horizontal) _dragPanel.Width = Math.Max(_dragPanel.MinWidth, _dragSize + d); else _dragPanel.Height = Math.Max(_dragPanel.MinHeight, _dragSize + d);
				int total = _dragPanel.Horizontal ? ClientSize.Width : ClientSize.Height;
				if (total > 0) _dragPanel.SizeRatio = 100f * (_dragPanel.Horizontal ? _dragPanel.Width : _dragPanel.Height) / total;
				PerformLayout();
			}
			base.OnMouseMove(e);
		}

		protected override void OnMouseUp(MouseEventArgs e) { _dragPanel = null; Capture = false; base.OnMouseUp(e); }
	}
}
