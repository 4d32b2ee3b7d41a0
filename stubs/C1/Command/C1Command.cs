// Stand-in for ComponentOne C1.Win.C1Command docking tabs: C1DockingTab (a tab control drawing its own tab strip,
// holding C1DockingTabPage panels, selection events, layout save/restore), C1DockingTabPage, C1CommandDock and
// C1CommandHolder. Only the members the parts call; style-only properties are held and ignored.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1Command
{
	/// <summary>
	/// Imitates a docking tab control whose pages join and leave only through its Controls
	/// collection: the page collection's Add, Insert and Remove call Controls, and OnControlAdded
	/// or OnControlRemoved then update the internal page list and the selected index. Insert passes
	/// its position through PendingInsertIndex, which the next added page consumes. ShowSelected
	/// hides every page but the selected one and sizes that one to the area left by the tab strip
	/// and caption. OnLayout measures each visible tab into TabBounds, which OnPaint draws and
	/// OnMouseDown hit-tests. SaveLayout and RestoreLayout write and read tab selection, size,
	/// auto-hiding and page visibility as XML, matching tabs and pages by Name.
	/// </summary>
	public enum VisualStyle { Custom, System, Classic, Office2003, WindowsXP, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Windows7, RibbonOffice2007Black }
	public enum TabStyleEnum { Default, Classic, Sloping, Rounded, Dot, Office2007, Office2010 }
	public enum TabTextDirectionEnum { Horizontal, VerticalLeft, VerticalRight }
	public enum CloseTabBehavior { Default, JustRemove, Dispose, Hide }
	[Flags] public enum ButtonLookFlags { Default = 0, Text = 1, Image = 2, TextAndImage = 3 }
	public enum TabSizeModeEnum { Default, Fixed, Fit, FillToEnd }
	public enum DockingStyle { Default, Left, Right, Top, Bottom, Float }

	public class SelectedIndexChangingEventArgs : CancelEventArgs
	{
		public SelectedIndexChangingEventArgs(int currentIndex, int newIndex) { CurrentIndex = currentIndex; NewIndex = newIndex; }
		public int CurrentIndex { get; private set; }
		public int NewIndex { get; private set; }
	}
	public delegate void SelectedIndexChangingEventHandler(object sender, SelectedIndexChangingEventArgs e);

	/// <summary>A page of a C1DockingTab: a panel with its tab's text, colours and visibility.</summary>
	public class C1DockingTabPage : Panel
	{
		bool _bTabVisible = true;
		string _sCaptionText = "";

		public event EventHandler TabVisibleChanged;

		public C1DockingTabPage() { Visible = false; }

		internal C1DockingTab OwnerTab { get { return Parent as C1DockingTab; } }

		public bool TabVisible
		{
			get { return _bTabVisible; }
			set
			{
				if (_bTabVisible == value) return;
				_bTabVisible = value;
				OwnerTab?.PageTabVisibleChanged(this);
				TabVisibleChanged?.Invoke(this, EventArgs.Empty);
			}
		}
		public string CaptionText { get { return _sCaptionText; } set { _sCaptionText = value ?? ""; OwnerTab?.Invalidate(); } }
		public bool CaptionVisible { get; set; } = true;
		public Color TabForeColor { get; set; } = Color.Empty;
		public Color TabForeColorSelected { get; set; } = Color.Empty;
		public Color TabBackColor { get; set; } = Color.Empty;
		public Color TabBackColorSelected { get; set; } = Color.Empty;
		public Image Image { get; set; }
		public CloseTabBehavior CloseTabBehavior { get; set; }
		public bool IsSelected { get { C1DockingTab t = OwnerTab; return t != null && t.SelectedTab == this; } }
		public Rectangle TabBounds { get; internal set; }

		protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); OwnerTab?.PerformLayout(); OwnerTab?.Invalidate(); }
	}

	public class C1DockingTabPageCollection : IList<C1DockingTabPage>
	{
		readonly C1DockingTab _owner;
		internal readonly List<C1DockingTabPage> List = new List<C1DockingTabPage>();
		internal C1DockingTabPageCollection(C1DockingTab owner) { _owner = owner; }

		public C1DockingTabPage this[int index] { get { return List[index]; } set { throw new NotSupportedException(); } }
		public C1DockingTabPage this[string name] { get { return List.FirstOrDefault(p => p.Name == name); } }
		public int Count { get { return List.Count; } }
		public bool IsReadOnly { get { return false; } }
		public void Add(C1DockingTabPage page) { _owner.Controls.Add(page); }
		public void Insert(int index, C1DockingTabPage page)
		{
			if (page.Parent == _owner) _owner.Controls.Remove(page);
			_owner.PendingInsertIndex = index;
			_owner.Controls.Add(page);
		}
		public bool Remove(C1DockingTabPage page) { bool b = List.Contains(page); if (b) _owner.Controls.Remove(page); return b; }
		public void RemoveAt(int index) { _owner.Controls.Remove(List[index]); }
		public void Clear() { foreach (C1DockingTabPage p in List.ToArray()) _owner.Controls.Remove(p); }
		public bool Contains(C1DockingTabPage page) { return List.Contains(page); }
		public int IndexOf(C1DockingTabPage page) { return List.IndexOf(page); }
		public void CopyTo(C1DockingTabPage[] array, int arrayIndex) { List.CopyTo(array, arrayIndex); }
		public IEnumerator<C1DockingTabPage> GetEnumerator() { return List.ToList().GetEnumerator(); }
		IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
	}

	/// <summary>Tab control drawing its own tab strip; pages are its child C1DockingTabPage panels.</summary>
	public class C1DockingTab : Control, ISupportInitialize
	{
		int _wSelected = -1;
		const int STRIP = 22;
		internal int PendingInsertIndex = -1;

		public event SelectedIndexChangingEventHandler SelectedIndexChanging;
		public event EventHandler SelectedIndexChanged;
		public event EventHandler SelectedTabChanged;
		public event EventHandler AutoHidingChanged;

		public C1DockingTab()
		{
			TabPages = new C1DockingTabPageCollection(this);
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
			Size = new Size(300, 200);
		}

		public C1DockingTabPageCollection TabPages { get; private set; }
		public int TabCount { get { return TabPages.Count; } }
		public int TabsSpacing { get; set; }
		public VisualStyle VisualStyle { get; set; }
		public VisualStyle VisualStyleBase { get; set; }
		TabStyleEnum _tabStyle;
		public TabStyleEnum TabStyle { get { return _tabStyle; } set { _tabStyle = value; Invalidate(); } }
		bool _bShowTabs = true, _bShowCaption, _bShowSingleTab = true, _bAutoHiding;
		public bool ShowTabs { get { return _bShowTabs; } set { _bShowTabs = value; PerformLayout(); Invalidate(); } }
		public bool ShowCaption { get { return _bShowCaption; } set { _bShowCaption = value; PerformLayout(); Invalidate(); } }
		public bool ShowSingleTab { get { return _bShowSingleTab; } set { _bShowSingleTab = value; PerformLayout(); Invalidate(); } }
		public bool TabsCanFocus { get; set; } = true;
		public bool AutoHiding { get { return _bAutoHiding; } set { if (_bAutoHiding == value) return; _bAutoHiding = value; AutoHidingChanged?.Invoke(this, EventArgs.Empty); } }
		public bool Animate { get; set; }
		public StringAlignment TabTextAlignment { get; set; } = StringAlignment.Center;
		public int Indent { get; set; }
		public bool TabsShowFocusCues { get; set; }
		public bool CanMoveTabs { get; set; }
		TabTextDirectionEnum _textDirection;
		public TabTextDirectionEnum TextDirection { get { return _textDirection; } set { _textDirection = value; PerformLayout(); Invalidate(); } }
		TabAlignment _alignment = TabAlignment.Top;
		public TabAlignment Alignment { get { return _alignment; } set { _alignment = value; PerformLayout(); Invalidate(); } }
		public BorderStyle BorderStyle { get; set; }
		public bool CanCloseTabs { get; set; }
		public bool CanAutoHide { get; set; }
		public Color TabAreaBackColor { get; set; } = SystemColors.Control;
		public ButtonLookFlags TabLook { get; set; }
		public TabSizeModeEnum TabSizeMode { get; set; }
		public Keys DockPreventModifierKey { get; set; }
		public bool ShowTabList { get; set; }
		public bool AlignTabs { get; set; }
		public Size ItemSize { get; set; }
		public bool SelectedTabBold { get; set; }
		public int TabAreaSpacing { get; set; }

		public int SelectedIndex
		{
			get { return _wSelected; }
			set
			{
				if (value < -1 || value >= TabPages.Count) throw new ArgumentOutOfRangeException(nameof(value));
				if (value == _wSelected) return;
				// Between BeginInit and EndInit (the designer's InitializeComponent) the selection is only taken over.
				if (_bInitializing) { _wSelected = value; ShowSelected(); return; }
				SelectedIndexChangingEventArgs e = new SelectedIndexChangingEventArgs(_wSelected, value);
				SelectedIndexChanging?.Invoke(this, e);
				if (e.Cancel) return;
				_wSelected = value;
				ShowSelected();
				SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
				SelectedTabChanged?.Invoke(this, EventArgs.Empty);
			}
		}

		public C1DockingTabPage SelectedTab
		{
			get { return _wSelected >= 0 && _wSelected < TabPages.Count ? TabPages[_wSelected] : null; }
			set { int w = value == null ? -1 : TabPages.IndexOf(value); if (w >= 0 || value == null) SelectedIndex = w; }
		}

		/// <summary>
		/// In this stub this only repaints and never moves the strip: LayoutTabs lays every visible
		/// tab end to end from Indent with no scroll offset, whereas the library's method scrolls
		/// the tab strip so the selected tab is shown.
		/// </summary>
		public void ScrollToSelectedTab() { Invalidate(); }
		bool _bInitializing;
		public void BeginInit() { _bInitializing = true; }
		public void EndInit() { _bInitializing = false; PerformLayout(); }

		void ShowSelected()
		{
			C1DockingTabPage sel = SelectedTab;
			foreach (C1DockingTabPage p in TabPages.List) if (p != sel) p.Visible = false;
			if (sel != null) { sel.Bounds = PageArea(); sel.Visible = true; }
			PerformLayout();
			Invalidate();
		}

		internal void PageTabVisibleChanged(C1DockingTabPage page)
		{
			if (!page.TabVisible && page == SelectedTab)
			{
				int w = TabPages.List.FindIndex(p => p.TabVisible);
				_wSelected = w;
				ShowSelected();
				SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
				SelectedTabChanged?.Invoke(this, EventArgs.Empty);
			}
			else if (page.TabVisible && _wSelected < 0) SelectedIndex = TabPages.IndexOf(page);
			PerformLayout();
			Invalidate();
		}

		protected override void OnControlAdded(ControlEventArgs e)
		{
			base.OnControlAdded(e);
			C1DockingTabPage page = e.Control as C1DockingTabPage;
			if (page == null || TabPages.List.Contains(page)) return;
			int w = PendingInsertIndex >= 0 && PendingInsertIndex <= TabPages.List.Count ? PendingInsertIndex : TabPages.List.Count;
			PendingInsertIndex = -1;
			TabPages.List.Insert(w, page);
			if (_wSelected >= w && _wSelected >= 0) _wSelected++;
			if (_wSelected < 0 && page.TabVisible) _wSelected = w;
			ShowSelected();
		}

		protected override void OnControlRemoved(ControlEventArgs e)
		{
			base.OnControlRemoved(e);
			C1DockingTabPage page = e.Control as C1DockingTabPage;
			if (page == null) return;
			int w = TabPages.List.IndexOf(page);
			if (w < 0) return;
			TabPages.List.RemoveAt(w);
			bool bSelChanged = w == _wSelected;
			if (w < _wSelected) _wSelected--;
			else if (bSelChanged)
			{
				_wSelected = Math.Min(w, TabPages.List.Count - 1);
				while (_wSelected >= 0 && !TabPages.List[_wSelected].TabVisible) _wSelected--;
				if (_wSelected < 0) _wSelected = TabPages.List.FindIndex(p => p.TabVisible);
			}
			ShowSelected();
			if (bSelChanged) { SelectedIndexChanged?.Invoke(this, EventArgs.Empty); SelectedTabChanged?.Invoke(this, EventArgs.Empty); }
		}

		bool StripShown { get { int n = TabPages.List.Count(p => p.TabVisible); return ShowTabs && n > 0 && (n > 1 || ShowSingleTab); } }
		bool Vertical { get { return Alignment == TabAlignment.Left || Alignment == TabAlignment.Right; } }
		int CaptionHeight { get { C1DockingTabPage s = SelectedTab; return ShowCaption && s != null && s.CaptionVisible ? Font.Height + 6 : 0; } }

		Rectangle StripArea()
		{
			if (!StripShown) return Rectangle.Empty;
			Rectangle r = ClientRectangle;
			switch (Alignment)
			{
				case TabAlignment.Bottom: return new Rectangle(r.Left, r.Bottom - STRIP, r.Width, STRIP);
				case TabAlignment.Left: return new Rectangle(r.Left, r.Top, STRIP, r.Height);
				case TabAlignment.Right: return new Rectangle(r.Right - STRIP, r.Top, STRIP, r.Height);
				default: return new Rectangle(r.Left, r.Top, r.Width, STRIP);
			}
		}

		Rectangle PageArea()
		{
			Rectangle r = ClientRectangle;
			if (StripShown)
				switch (Alignment)
				{
					case TabAlignment.Bottom: r.Height -= STRIP; break;
					case TabAlignment.Left: r.X += STRIP; r.Width -= STRIP; break;
					case TabAlignment.Right: r.Width -= STRIP; break;
					default: r.Y += STRIP; r.Height -= STRIP; break;
				}
			int c = CaptionHeight;
			r.Y += c; r.Height -= c;
			r.Width = Math.Max(0, r.Width); r.Height = Math.Max(0, r.Height);
			return r;
		}

		void LayoutTabs()
		{
			Rectangle strip = StripArea();
			int pos = (Vertical ? strip.Top : strip.Left) + Indent;
			using (Graphics g = CreateGraphics())
				foreach (C1DockingTabPage p in TabPages.List)
				{
					if (!p.TabVisible || strip.IsEmpty) { p.TabBounds = Rectangle.Empty; continue; }
					int len = TabSizeMode == TabSizeModeEnum.Fixed && ItemSize.Width > 0 ? ItemSize.Width
						: (int)g.MeasureString(p.Text, Font).Width + 14 + (p.Image != null ? p.Image.Width + 2 : 0);
					p.TabBounds = Vertical ? new Rectangle(strip.Left, pos, strip.Width, len) : new Rectangle(pos, strip.Top, len, strip.Height);
					pos += len + TabsSpacing;
				}
		}

		protected override void OnLayout(LayoutEventArgs levent)
		{
			LayoutTabs();
			C1DockingTabPage sel = SelectedTab;
			if (sel != null) sel.Bounds = PageArea();
			base.OnLayout(levent);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			Rectangle strip = StripArea();
			if (!strip.IsEmpty)
			{
				using (SolidBrush b = new SolidBrush(TabAreaBackColor)) g.FillRectangle(b, strip);
				foreach (C1DockingTabPage p in TabPages.List)
				{
					if (!p.TabVisible) continue;
					bool bSel = p == SelectedTab;
					Color back = bSel ? (p.TabBackColorSelected.IsEmpty ? SystemColors.Window : p.TabBackColorSelected) : (p.TabBackColor.IsEmpty ? SystemColors.Control : p.TabBackColor);
					Color fore = bSel ? (p.TabForeColorSelected.IsEmpty ? ForeColor : p.TabForeColorSelected) : (p.TabForeColor.IsEmpty ? ForeColor : p.TabForeColor);
					Rectangle r = p.TabBounds;
					using (SolidBrush b = new SolidBrush(back)) g.FillRectangle(b, r);
					g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1);
					Rectangle rt = r;
					if (p.Image != null)
					{
						g.DrawImage(p.Image, r.X + 3, r.Y + (r.Height - p.Image.Height) / 2, p.Image.Width, p.Image.Height);
						if (!Vertical) { rt.X += p.Image.Width + 2; rt.Width -= p.Image.Width + 2; }
					}
					using (StringFormat sf = new StringFormat { Alignment = TabTextAlignment, LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter })
					using (SolidBrush fb = new SolidBrush(fore))
					using (Font f = bSel && SelectedTabBold ? new Font(Font, FontStyle.Bold) : (Font)Font.Clone())
					{
						if (Vertical) sf.FormatFlags |= StringFormatFlags.DirectionVertical;
						rt.Inflate(-3, 0);
						g.DrawString(p.Text, f, fb, rt, sf);
					}
				}
			}
			int c = CaptionHeight;
			if (c > 0)
			{
				Rectangle pa = PageArea();
				Rectangle rc = new Rectangle(pa.X, pa.Y - c, pa.Width, c);
				g.FillRectangle(SystemBrushes.ActiveCaption, rc);
				TextRenderer.DrawText(g, SelectedTab.CaptionText, Font, rc, SystemColors.ActiveCaptionText, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
			}
			base.OnPaint(e);
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			foreach (C1DockingTabPage p in TabPages.List)
				if (p.TabVisible && p.TabBounds.Contains(e.Location)) { SelectedTab = p; if (TabsCanFocus) Focus(); break; }
			base.OnMouseDown(e);
		}

		/// <summary>Writes the selection and size of every C1DockingTab under container (by name) as XML.</summary>
		public static void SaveLayout(Control container, Stream stream, C1DockingTab[] exclude)
		{
			XElement root = new XElement("DockLayout");
			foreach (C1DockingTab t in AllTabs(container))
			{
				if (exclude != null && exclude.Contains(t)) continue;
				root.Add(new XElement("Tab", new XAttribute("Name", t.Name), new XAttribute("SelectedIndex", t.SelectedIndex),
					new XAttribute("Width", t.Width), new XAttribute("Height", t.Height), new XAttribute("AutoHiding", t.AutoHiding),
					t.TabPages.List.Select(p => new XElement("Page", new XAttribute("Name", p.Name), new XAttribute("TabVisible", p.TabVisible)))));
			}
			root.Save(stream);
		}

		/// <summary>Restores what SaveLayout wrote; tabs and pages are found by name, unknown ones are skipped.</summary>
		public static void RestoreLayout(Control container, Stream stream)
		{
			XElement root;
			try { root = XElement.Load(stream); } catch (System.Xml.XmlException) { return; }
			List<C1DockingTab> tabs = AllTabs(container).ToList();
			foreach (XElement x in root.Elements("Tab"))
			{
				C1DockingTab t = tabs.FirstOrDefault(c => c.Name == (string)x.Attribute("Name"));
				if (t == null) continue;
				if (t.Dock == DockStyle.Left || t.Dock == DockStyle.Right) t.Width = (int)x.Attribute("Width");
				if (t.Dock == DockStyle.Top || t.Dock == DockStyle.Bottom) t.Height = (int)x.Attribute("Height");
				foreach (XElement xp in x.Elements("Page"))
				{
					C1DockingTabPage p = t.TabPages[(string)xp.Attribute("Name")];
					if (p != null) p.TabVisible = (bool)xp.Attribute("TabVisible");
				}
				int w = (int)x.Attribute("SelectedIndex");
				if (w < t.TabPages.Count) t.SelectedIndex = w;
				t.AutoHiding = (bool)x.Attribute("AutoHiding");
			}
		}

		static IEnumerable<C1DockingTab> AllTabs(Control c)
		{
			foreach (Control child in c.Controls)
			{
				if (child is C1DockingTab) yield return (C1DockingTab)child;
				foreach (C1DockingTab t in AllTabs(child)) yield return t;
			}
		}
	}

	/// <summary>Panel that docks C1DockingTabs to a side of its form.</summary>
	public class C1CommandDock : Panel, ISupportInitialize
	{
		public bool AllowFloat { get; set; }
		public int Id { get; set; }
		public DockingStyle DockingStyle { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}

	/// <summary>Holder of a form's commands; here it only keeps its owner form.</summary>
	public class C1CommandHolder : Component, ISupportInitialize
	{
		public C1CommandHolder() { }
		public C1CommandHolder(IContainer container) { container?.Add(this); }
		public Form Owner { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}
}
