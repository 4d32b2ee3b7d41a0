// Stand-in for ComponentOne C1.Win.C1Preview: C1PrintPreviewControl, a control with tool bars (file, navigation, zoom,
// page, text, search) over a C1PreviewPane that shows the pages of its C1PrintDocument; the file tool bar prints
// through System.Drawing.Printing. ExportOptions lists the document's export providers.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Linq;
using System.Windows.Forms;
using C1.C1Preview;
using C1.C1Preview.Export;

namespace C1.Win.C1Preview
{
	[Flags] public enum ShowRulersFlags { None = 0, Horizontal = 1, Vertical = 2, Both = 3 }

	public class ExportOption
	{
		internal ExportOption(ExportProvider p) { ExportProvider = p; }
		public ExportProvider ExportProvider { get; private set; }
		public bool Enabled { get; set; } = true;
	}
	public class ExportOptions : ReadOnlyCollection<ExportOption>
	{
		internal ExportOptions() : base(C1.C1Preview.Export.ExportProviders.All.Select(p => new ExportOption(p)).ToList()) { }
	}

	public abstract class PreviewToolBar
	{
		internal ToolStrip Strip;
		internal ToolStripButton Button(string text, EventHandler click)
		{
			// the reports read the last file button's Tag, which names its action
			ToolStripButton b = new ToolStripButton(text) { DisplayStyle = ToolStripItemDisplayStyle.ImageAndText, Tag = "C1PreviewActionEnum." + text.Replace(" ", "") };
			if (click != null) b.Click += click;
			Strip.Items.Add(b);
			return b;
		}
		public bool Visible { get { return Strip.Visible; } set { Strip.Visible = value; } }
		public ToolStrip ToolStrip { get { return Strip; } }
	}

	public class FileToolBar : PreviewToolBar
	{
		internal FileToolBar(C1PrintPreviewControl o)
		{
			Strip = new ToolStrip();
			// Open, Save and Page setup get no click handler in this stub, so clicking them does
			// nothing, unlike the ComponentOne file tool bar, whose buttons open a document, save
			// it and show page setup.
			Open = Button("Open", null);
			Save = Button("Save", null);
			Print = Button("Print", (s, e) => o.PrintDocument());
			PageSetup = Button("Page setup", null);
			Reflow = Button("Reflow", (s, e) => { o.Document?.Reflow(); o.PreviewPane.Invalidate(); });
		}
		public ToolStripButton Open { get; private set; }
		public ToolStripButton Save { get; private set; }
		public ToolStripButton Print { get; private set; }
		public ToolStripButton PageSetup { get; private set; }
		public ToolStripButton Reflow { get; private set; }
		public string ToolTipFileOpen { get { return Open.ToolTipText; } set { Open.ToolTipText = value; } }
		public string ToolTipFileSave { get { return Save.ToolTipText; } set { Save.ToolTipText = value; } }
		public string ToolTipPrint { get { return Print.ToolTipText; } set { Print.ToolTipText = value; } }
		public string ToolTipPageSetup { get { return PageSetup.ToolTipText; } set { PageSetup.ToolTipText = value; } }
		public string ToolTipReflow { get { return Reflow.ToolTipText; } set { Reflow.ToolTipText = value; } }
	}

	public class NavigationToolBar : PreviewToolBar
	{
		internal readonly ToolStripLabel PageNo = new ToolStripLabel();
		internal NavigationToolBar(C1PreviewPane pane)
		{
			Strip = new ToolStrip();
			GoFirst = Button("|<", (s, e) => pane.Page = 0);
			GoPrev = Button("<", (s, e) => pane.Page--);
			LblPage = new ToolStripLabel("Page");
			Strip.Items.Add(LblPage);
			Strip.Items.Add(PageNo);
			LblOfPages = new ToolStripLabel("of");
			Strip.Items.Add(LblOfPages);
			GoNext = Button(">", (s, e) => pane.Page++);
			GoLast = Button(">|", (s, e) => pane.Page = int.MaxValue);
			// History back and forward only step one page back or forward in this stub, unlike
			// ComponentOne, where they move through the history of visited views.
			HistoryPrev = Button("<<", (s, e) => pane.Page--);
			HistoryNext = Button(">>", (s, e) => pane.Page++);
		}
		public ToolStripButton GoFirst { get; private set; }
		public ToolStripButton GoPrev { get; private set; }
		public ToolStripButton GoNext { get; private set; }
		public ToolStripButton GoLast { get; private set; }
		public ToolStripButton HistoryPrev { get; private set; }
		public ToolStripButton HistoryNext { get; private set; }
		public ToolStripLabel LblPage { get; private set; }
		public ToolStripLabel LblOfPages { get; private set; }
		public string ToolTipGoToFirstPage { get { return GoFirst.ToolTipText; } set { GoFirst.ToolTipText = value; } }
		public string ToolTipGoToPrevPage { get { return GoPrev.ToolTipText; } set { GoPrev.ToolTipText = value; } }
		public string ToolTipGoToNextPage { get { return GoNext.ToolTipText; } set { GoNext.ToolTipText = value; } }
		public string ToolTipGoToLastPage { get { return GoLast.ToolTipText; } set { GoLast.ToolTipText = value; } }
		public string ToolTipHistoryNext { get { return HistoryNext.ToolTipText; } set { HistoryNext.ToolTipText = value; } }
		public string ToolTipHistoryPrev { get { return HistoryPrev.ToolTipText; } set { HistoryPrev.ToolTipText = value; } }
		public string ToolTipPageNo { get { return PageNo.ToolTipText; } set { PageNo.ToolTipText = value; } }
	}

	public class ZoomToolBar : PreviewToolBar
	{
		internal ZoomToolBar(C1PreviewPane pane)
		{
			Strip = new ToolStrip();
			ZoomOut = Button("-", (s, e) => pane.Zoom /= 1.25f);
			ZoomIn = Button("+", (s, e) => pane.Zoom *= 1.25f);
			ZoomInTool = new ToolStripMenuItem("Zoom in", null, (s, e) => pane.Zoom *= 1.25f);
			ZoomOutTool = new ToolStripMenuItem("Zoom out", null, (s, e) => pane.Zoom /= 1.25f);
			ZoomTool = new ToolStripSplitButton("Zoom");
			ZoomTool.DropDownItems.AddRange(new ToolStripItem[] { ZoomInTool, ZoomOutTool });
			Strip.Items.Add(ZoomTool);
		}
		public ToolStripButton ZoomIn { get; private set; }
		public ToolStripButton ZoomOut { get; private set; }
		public ToolStripMenuItem ZoomInTool { get; private set; }
		public ToolStripMenuItem ZoomOutTool { get; private set; }
		public ToolStripSplitButton ZoomTool { get; private set; }
		public string ToolTipZoomIn { get { return ZoomIn.ToolTipText; } set { ZoomIn.ToolTipText = value; } }
		public string ToolTipZoomOut { get { return ZoomOut.ToolTipText; } set { ZoomOut.ToolTipText = value; } }
		public string ToolTipZoomTool { get { return ZoomTool.ToolTipText; } set { ZoomTool.ToolTipText = value; } }
		public string ToolTipToolZoomIn { get { return ZoomInTool.ToolTipText; } set { ZoomInTool.ToolTipText = value; } }
		public string ToolTipToolZoomOut { get { return ZoomOutTool.ToolTipText; } set { ZoomOutTool.ToolTipText = value; } }
		/// <summary>
		/// ToolTipZoomFactor is a plain property tied to no control in this stub, so setting it
		/// shows no tooltip, unlike ComponentOne, where it is the tooltip of the zoom factor box.
		/// </summary>
		public string ToolTipZoomFactor { get; set; }
	}

	public class PageToolBar : PreviewToolBar
	{
		internal PageToolBar()
		{
			Strip = new ToolStrip();
			// The view-mode buttons have no handler and the pane always shows one page, unlike
			// ComponentOne, where these buttons switch between single, continuous and facing page
			// layouts.
			Single = Button("Single", null); Continuous = Button("Continuous", null); Facing = Button("Facing", null); FacingContinuous = Button("Facing continuous", null);
		}
		public ToolStripButton Single { get; private set; }
		public ToolStripButton Continuous { get; private set; }
		public ToolStripButton Facing { get; private set; }
		public ToolStripButton FacingContinuous { get; private set; }
		public string ToolTipViewSinglePage { get { return Single.ToolTipText; } set { Single.ToolTipText = value; } }
		public string ToolTipViewContinuous { get { return Continuous.ToolTipText; } set { Continuous.ToolTipText = value; } }
		public string ToolTipViewFacing { get { return Facing.ToolTipText; } set { Facing.ToolTipText = value; } }
		public string ToolTipViewFacingContinuous { get { return FacingContinuous.ToolTipText; } set { FacingContinuous.ToolTipText = value; } }
	}

	public class TextToolBar : PreviewToolBar
	{
		internal TextToolBar() { Strip = new ToolStrip(); Hand = Button("Hand", null); }
		public ToolStripButton Hand { get; private set; }
		public string ToolTipToolHand { get { return Hand.ToolTipText; } set { Hand.ToolTipText = value; } }
	}
	public class SearchToolBar : PreviewToolBar { internal SearchToolBar() { Strip = new ToolStrip(); } }

	public class ToolBars
	{
		internal ToolBars(C1PrintPreviewControl o)
		{
			File = new FileToolBar(o); Navigation = new NavigationToolBar(o.PreviewPane); Zoom = new ZoomToolBar(o.PreviewPane);
			Page = new PageToolBar(); Text = new TextToolBar(); Search = new SearchToolBar();
		}
		public FileToolBar File { get; private set; }
		public NavigationToolBar Navigation { get; private set; }
		public ZoomToolBar Zoom { get; private set; }
		public PageToolBar Page { get; private set; }
		public TextToolBar Text { get; private set; }
		public SearchToolBar Search { get; private set; }
		internal IEnumerable<PreviewToolBar> All { get { return new PreviewToolBar[] { File, Navigation, Zoom, Page, Text, Search }; } }
	}

	/// <summary>Shows one page of the document at a time, scaled to Zoom (1 = width of the pane).</summary>
	public class C1PreviewPane : ScrollableControl, ISupportInitialize
	{
		int _wPage;
		float _fZoom = 1;
		internal C1PrintDocument Document;
		Bitmap _cache;
		int _cachePage = -1;
		float _cacheDpi;
		C1Page _cacheDoc;
		internal event EventHandler PageChanged;

		public C1PreviewPane()
		{
			SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
			BackColor = SystemColors.AppWorkspace;
			AutoScroll = true;
		}

		public PrinterSettings PrinterSettings { get; set; } = new PrinterSettings();
		/// <summary>
		/// IntegrateExternalTools and ShowRulers only store their values in this stub, and the pane
		/// draws no rulers, unlike ComponentOne, which shows the rulers chosen by ShowRulers.
		/// </summary>
		public bool IntegrateExternalTools { get; set; }
		public ShowRulersFlags ShowRulers { get; set; }
		public void BeginInit() { }
		public void EndInit() { }

		public int Page
		{
			get { return _wPage; }
			set
			{
				int n = Document?.Pages.Count ?? 0;
				_wPage = Math.Max(0, Math.Min(n - 1, value));
				UpdateScroll();
				Invalidate();
				PageChanged?.Invoke(this, EventArgs.Empty);
			}
		}
		public float Zoom { get { return _fZoom; } set { _fZoom = Math.Max(0.1f, Math.Min(8, value)); UpdateScroll(); Invalidate(); } }

		RectangleF PageRect()
		{
			if (Document == null || _wPage >= Document.Pages.Count) return RectangleF.Empty;
			SizeF mm = Document.Pages[_wPage].SizeMm;
			float w = (ClientSize.Width - 20) * _fZoom, h = w * mm.Height / mm.Width;
			return new RectangleF(10 + AutoScrollPosition.X, 10 + AutoScrollPosition.Y, w, h);
		}

		internal void UpdateScroll() { RectangleF r = PageRect(); AutoScrollMinSize = new Size((int)r.Width + 20, (int)r.Height + 20); }

		protected override void OnPaint(PaintEventArgs e)
		{
			e.Graphics.Clear(BackColor);
			RectangleF r = PageRect();
			if (r.IsEmpty) return;
			e.Graphics.FillRectangle(Brushes.White, r);
			e.Graphics.DrawRectangle(Pens.Black, r.X, r.Y, r.Width, r.Height);
			float dpi = r.Width / (Document.Pages[_wPage].SizeMm.Width / 25.4f);
			if (_cache == null || _cachePage != _wPage || Math.Abs(_cacheDpi - dpi) > 0.01f || _cacheDoc != Document.Pages[_wPage])
			{
				_cache?.Dispose();
				_cache = Document.PageImage(_wPage, dpi);
				_cachePage = _wPage; _cacheDpi = dpi; _cacheDoc = Document.Pages[_wPage];
			}
			e.Graphics.DrawImageUnscaled(_cache, (int)r.X, (int)r.Y);
		}

		protected override void OnMouseWheel(MouseEventArgs e)
		{
			if ((ModifierKeys & Keys.Control) != 0) Zoom *= e.Delta > 0 ? 1.1f : 1 / 1.1f;
			else base.OnMouseWheel(e);
		}
	}

	public class C1PrintPreviewControl : UserControl, ISupportInitialize
	{
		C1PrintDocument _doc;
		readonly FlowLayoutPanel _top = new FlowLayoutPanel { Dock = DockStyle.Top, AutoSize = true, WrapContents = true };

		public C1PrintPreviewControl()
		{
			PreviewPane = new C1PreviewPane { Dock = DockStyle.Fill };
			ToolBars = new ToolBars(this);
			PreviewProgressBar = new ProgressBar { Dock = DockStyle.Bottom, Height = 12, Visible = false };
			Controls.Add(PreviewPane);
			Controls.Add(PreviewProgressBar);
			Controls.Add(_top);
			foreach (PreviewToolBar t in ToolBars.All) { t.ToolStrip.Dock = DockStyle.None; t.ToolStrip.AutoSize = true; t.ToolStrip.GripStyle = ToolStripGripStyle.Hidden; _top.Controls.Add(t.ToolStrip); }
			PreviewPane.PageChanged += (s, e) => ShowPageNo();
		}

		public ToolBars ToolBars { get; private set; }
		public C1PreviewPane PreviewPane { get; private set; }
		public ProgressBar PreviewProgressBar { get; private set; }
		public ExportOptions ExportOptions { get; } = new ExportOptions();
		/// <summary>
		/// NavigationPanelVisible only stores its value, because this stub has no navigation panel,
		/// unlike the ComponentOne preview, which shows or hides its side panel through it.
		/// </summary>
		public bool NavigationPanelVisible { get; set; }
		public void BeginInit() { }
		public void EndInit() { }

		public C1PrintDocument Document
		{
			get { return _doc; }
			set
			{
				if (_doc != null) _doc.DocumentChanged -= DocChanged;
				_doc = value;
				if (_doc != null) { _doc.DocumentChanged += DocChanged; if (_doc.Pages.Count == 0 && _doc.Body.Children.Count > 0) _doc.Generate(); }
				PreviewPane.Document = _doc;
				PreviewPane.Page = 0;
			}
		}

		void DocChanged(object sender, EventArgs e) { PreviewPane.Page = PreviewPane.Page; }

		void ShowPageNo()
		{
			int n = _doc?.Pages.Count ?? 0;
			ToolBars.Navigation.PageNo.Text = n == 0 ? "" : (PreviewPane.Page + 1).ToString();
			string sOf = ToolBars.Navigation.LblOfPages.Text ?? "";
			int i = sOf.IndexOf(' ');
			ToolBars.Navigation.LblOfPages.Text = (i < 0 ? sOf : sOf.Substring(0, i)) + " " + n;
		}

		internal void PrintDocument()
		{
			if (_doc == null) return;
			using (PrintDialog dlg = new PrintDialog { PrinterSettings = PreviewPane.PrinterSettings, AllowSomePages = true, UseEXDialog = true })
				if (dlg.ShowDialog(FindForm()) == DialogResult.OK)
					_doc.Print(dlg.PrinterSettings, new OutputRange(dlg.PrinterSettings.FromPage > 0 ? dlg.PrinterSettings.FromPage : 1, dlg.PrinterSettings.ToPage > 0 ? dlg.PrinterSettings.ToPage : _doc.Pages.Count), true);
		}
	}
}
