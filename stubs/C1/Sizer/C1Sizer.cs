// Stand-in for ComponentOne C1.Win.C1Sizer: a panel that lays its child controls out on a grid of row and column
// bands (from GridDefinition, AddControl or AutoGenerate), scales the bands with its size and lets splitter bands be
// dragged (SplitterMoved).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1Sizer
{
	public enum AutoSizeEnum { None, Grid, Proportional }
	public enum ImageScaling { Clip, Stretch, Proportional, Tile }

	public class C1SizerEventArgs : EventArgs { }
	public delegate void C1SizerEventHandler(object sender, C1SizerEventArgs e);

	public class Border { public Color Color { get; set; } = Color.Transparent; public int Thickness { get; set; } }

	/// <summary>A row or column of the grid: its size in pixels and its bounds in the sizer.</summary>
	public class Band
	{
		internal C1Sizer Owner;
		internal double fSize;
		public int Size { get { return (int)Math.Round(fSize); } set { fSize = value; Owner?.PerformLayout(); } }
		public Rectangle Bounds { get; internal set; }
		public bool IsSplitter { get; set; }
		public bool IsFixedSize { get; set; }
	}

	public class BandCollection : Collection<Band>
	{
		readonly C1Sizer _owner;
		internal BandCollection(C1Sizer owner) { _owner = owner; }
		protected override void InsertItem(int index, Band item) { item.Owner = _owner; base.InsertItem(index, item); _owner.BandInserted(this, index); }
		/// <summary>Inserts a band at index, splitting the size of its neighbour.</summary>
		public Band Insert(int index)
		{
			Band b = new Band();
			if (Count > 0) { Band n = this[Math.Min(index, Count - 1)]; n.fSize /= 2; b.fSize = n.fSize; }
			else b.fSize = _owner.ClientSize.Height;
			Insert(index, b);
			_owner.PerformLayout();
			return b;
		}
	}

	public class Grid
	{
		readonly C1Sizer _owner;
		internal Grid(C1Sizer owner) { _owner = owner; Rows = new BandCollection(owner); Columns = new BandCollection(owner); }
		public BandCollection Rows { get; private set; }
		public BandCollection Columns { get; private set; }
		public void Clear() { Rows.Clear(); Columns.Clear(); _owner.Cells.Clear(); }
		/// <summary>Makes bands for the controls placed with AddControl, or from the child controls' edges.</summary>
		public void AutoGenerate() { _owner.AutoGenerate(); }
	}

	public class C1Sizer : Panel, ISupportInitialize
	{
		internal readonly Dictionary<Control, Rectangle> Cells = new Dictionary<Control, Rectangle>();
		string _sGridDefinition = "";
		bool _bInit, _bInLayout;
		BandCollection _dragBands;
		int _wDragBand, _dragStart;

		public event C1SizerEventHandler SplitterMoved;

		public C1Sizer() { Grid = new Grid(this); }

		public Grid Grid { get; private set; }
		/// <summary>
		/// Border and ImageScaling are only stored here: this stub paints no border and no scaled
		/// background image, while the library sizer draws both.
		/// </summary>
		public Border Border { get; } = new Border();
		public int SplitterWidth { get; set; } = 4;
		public ImageScaling ImageScaling { get; set; }

		/// <summary>Rows, a tab, then columns; each band "percent:IsSplitter:IsFixed;".</summary>
		public string GridDefinition
		{
			get { return _sGridDefinition; }
			set
			{
				_sGridDefinition = value ?? "";
				Grid.Clear();
				string[] parts = _sGridDefinition.Split('\t');
				ParseBands(Grid.Rows, parts[0], Math.Max(1, Height));
				if (parts.Length > 1) ParseBands(Grid.Columns, parts[1], Math.Max(1, Width));
				if (!_bInit) MapControls();
			}
		}

		static void ParseBands(BandCollection bands, string s, int total)
		{
			foreach (string item in s.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries))
			{
				string[] f = item.Split(':');
				double pct;
				if (!double.TryParse(f[0], NumberStyles.Float, CultureInfo.InvariantCulture, out pct)) continue;
				bands.Add(new Band { fSize = pct * total / 100.0, IsSplitter = f.Length > 1 && f[1] == "True", IsFixedSize = f.Length > 2 && f[2] == "True" });
			}
		}

		public void BeginInit() { _bInit = true; }
		public void EndInit() { _bInit = false; MapControls(); }

		public void AddControl(Control control, int row, int col) { AddControl(control, row, col, 1, 1); }
		public void AddControl(Control control, int row, int col, int rowSpan, int colSpan)
		{
			if (control.Parent != this) Controls.Add(control);
			Cells[control] = new Rectangle(col, row, colSpan, rowSpan);
			PerformLayout();
		}

		internal void BandInserted(BandCollection bands, int index)
		{
			bool bRows = bands == Grid.Rows;
			foreach (Control c in Cells.Keys.ToList())
			{
				Rectangle r = Cells[c];
				if (bRows && r.Y >= index) r.Y++;
				if (!bRows && r.X >= index) r.X++;
				Cells[c] = r;
			}
		}

		internal void AutoGenerate()
		{
			if (Cells.Count > 0)
			{
				int nRows = Cells.Values.Max(r => r.Bottom), nCols = Cells.Values.Max(r => r.Right);
				while (Grid.Rows.Count < nRows) Grid.Rows.Add(new Band());
				while (Grid.Columns.Count < nCols) Grid.Columns.Add(new Band());
				foreach (Band b in Grid.Rows) b.fSize = (double)ClientSize.Height / Grid.Rows.Count;
				foreach (Band b in Grid.Columns) b.fSize = (double)ClientSize.Width / Grid.Columns.Count;
			}
			else
			{
				Grid.Clear();
				MakeBands(Grid.Rows, Controls.Cast<Control>().SelectMany(c => new[] { c.Top, c.Bottom }), ClientSize.Height);
				MakeBands(Grid.Columns, Controls.Cast<Control>().SelectMany(c => new[] { c.Left, c.Right }), ClientSize.Width);
				MapControls();
			}
			PerformLayout();
		}

		static void MakeBands(BandCollection bands, IEnumerable<int> edges, int total)
		{
			List<int> e = edges.Concat(new[] { 0, total }).Distinct().OrderBy(x => x).ToList();
			for (int i = 1; i < e.Count; i++) bands.Add(new Band { fSize = e[i] - e[i - 1] });
		}

		/// <summary>Binds each child control to the bands its centre-lines of its edges fall in.</summary>
		void MapControls()
		{
			if (Grid.Rows.Count == 0 || Grid.Columns.Count == 0) return;
			ComputeBounds();
			foreach (Control c in Controls)
			{
				if (Cells.ContainsKey(c)) continue;
				int r1 = BandAt(Grid.Rows, c.Top + 2, true), r2 = BandAt(Grid.Rows, c.Bottom - 2, true);
				int c1 = BandAt(Grid.Columns, c.Left + 2, false), c2 = BandAt(Grid.Columns, c.Right - 2, false);
				Cells[c] = new Rectangle(c1, r1, Math.Max(1, c2 - c1 + 1), Math.Max(1, r2 - r1 + 1));
			}
			PerformLayout();
		}

		static int BandAt(BandCollection bands, int pos, bool bRows)
		{
			for (int i = 0; i < bands.Count; i++) { Rectangle b = bands[i].Bounds; if (pos < (bRows ? b.Bottom : b.Right)) return i; }
			return bands.Count - 1;
		}

		void ComputeBounds()
		{
			int pos = 0;
			foreach (Band b in Grid.Rows) { b.Bounds = new Rectangle(0, pos, ClientSize.Width, b.Size); pos += b.Size + (b.IsSplitter ? SplitterWidth : 0); }
			pos = 0;
			foreach (Band b in Grid.Columns) { b.Bounds = new Rectangle(pos, 0, b.Size, ClientSize.Height); pos += b.Size + (b.IsSplitter ? SplitterWidth : 0); }
		}

		static void Scale(BandCollection bands, double total)
		{
			double sum = bands.Where(b => !b.IsFixedSize).Sum(b => b.fSize), fixedSum = bands.Where(b => b.IsFixedSize).Sum(b => b.fSize);
			if (sum <= 0) return;
			double f = Math.Max(0, total - fixedSum) / sum;
			foreach (Band b in bands) if (!b.IsFixedSize) b.fSize *= f;
		}

		protected override void OnLayout(LayoutEventArgs levent)
		{
			base.OnLayout(levent);
			if (_bInit || _bInLayout || Grid.Rows.Count == 0 || Grid.Columns.Count == 0) return;
			_bInLayout = true;
			try
			{
				Scale(Grid.Rows, ClientSize.Height - Grid.Rows.Count(b => b.IsSplitter) * SplitterWidth);
				Scale(Grid.Columns, ClientSize.Width - Grid.Columns.Count(b => b.IsSplitter) * SplitterWidth);
				ComputeBounds();
				foreach (KeyValuePair<Control, Rectangle> kv in Cells.ToList())
				{
					Rectangle cell = kv.Value;
					if (kv.Key.Parent != this || cell.Y >= Grid.Rows.Count || cell.X >= Grid.Columns.Count) continue;
					int r2 = Math.Min(cell.Bottom, Grid.Rows.Count) - 1, c2 = Math.Min(cell.Right, Grid.Columns.Count) - 1;
					kv.Key.Bounds = Rectangle.FromLTRB(Grid.Columns[cell.X].Bounds.Left, Grid.Rows[cell.Y].Bounds.Top, Grid.Columns[c2].Bounds.Right, Grid.Rows[r2].Bounds.Bottom);
				}
			}
			finally { _bInLayout = false; }
		}

		protected override void OnControlRemoved(ControlEventArgs e) { Cells.Remove(e.Control); base.OnControlRemoved(e); }

		bool SplitterHit(Point pt, out BandCollection bands, out int wIndex)
		{
			foreach (BandCollection bc in new[] { Grid.Rows, Grid.Columns })
				for (int i = 0; i < bc.Count - 1; i++)
				{
					if (!bc[i].IsSplitter) continue;
					Rectangle b = bc[i].Bounds;
					Rectangle s = bc == Grid.Rows ? new Rectangle(0, b.Bottom, ClientSize.Width, SplitterWidth) : new Rectangle(b.Right, 0, SplitterWidth, ClientSize.Height);
					if (s.Contains(pt)) { bands = bc; wIndex = i; return true; }
				}
			bands = null; wIndex = -1;
			return false;
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left && SplitterHit(e.Location, out _dragBands, out _wDragBand)) { _dragStart = _dragBands == Grid.Rows ? e.Y : e.X; Capture = true; }
			base.OnMouseDown(e);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			BandCollection bc; int w;
			if (_dragBands != null)
			{
				int pos = _dragBands == Grid.Rows ? e.Y : e.X, d = pos - _dragStart;
				Band a = _dragBands[_wDragBand], b = _dragBands[_wDragBand + 1];
				d = Math.Max(-(int)a.fSize, Math.Min(d, (int)b.fSize));
				a.fSize += d; b.fSize -= d; _dragStart += d;
				PerformLayout();
			}
			else Cursor = SplitterHit(e.Location, out bc, out w) ? (bc == Grid.Rows ? Cursors.HSplit : Cursors.VSplit) : Cursors.Default;
			base.OnMouseMove(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			if (_dragBands != null) { _dragBands = null; Capture = false; SplitterMoved?.Invoke(this, new C1SizerEventArgs()); }
			base.OnMouseUp(e);
		}
	}
}
