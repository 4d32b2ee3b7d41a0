// Stand-in for ComponentOne C1.Win.C1Chart3D: a plain renderer for the 3-D map chart. It holds the view, style and
// contour settings the parts set and a grid of Z values per group (ChartData.SetGrid); it draws its frame
// and, when a grid is present, a zoned colour map of it seen from above: its cells filled (Elevation.IsShaded)
// and/or outlined as a mesh (Elevation.IsMeshed). SaveChartToString/PropBag keep the text.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Chart3D
{
	public enum ColorSetEnum { Rainbow, GrayScale, RevRainbow, RevGrayScale, Custom }
	public enum TextRotationEnum { Horizontal, FaceXY, FaceXZ, FaceYZ }
	public enum BorderStyleEnum { None, Empty, Solid, Dashed, Dotted, Raised, Inset }

	public class Chart3DPoint
	{
		public Chart3DPoint() { }
		public Chart3DPoint(double x, double y, double z) { X = x; Y = y; Z = z; }
		public double X { get; set; }
		public double Y { get; set; }
		public double Z { get; set; }
	}
	public class Chart3DBorder { public BorderStyleEnum BorderStyle { get; set; } = BorderStyleEnum.Solid; }
	public class Chart3DStyle { public Color BackColor { get; set; } = Color.Empty; public Color BackColor2 { get; set; } = Color.Empty; public Chart3DBorder Border { get; } = new Chart3DBorder(); }
	public class Chart3DView
	{
		public double RotationX { get; set; } = 45;
		public double RotationY { get; set; }
		public double RotationZ { get; set; } = 45;
		public double ViewportScale { get; set; } = 1;
		public double ViewportHorizontalShift { get; set; }
		public double ViewportVerticalShift { get; set; }
		public double XScale { get; set; } = 1;
		public double YScale { get; set; } = 1;
		public TextRotationEnum TextRotation { get; set; }
	}
	public class Chart3DArea
	{
		public Chart3DView View { get; } = new Chart3DView();
		public Size Size { get; set; }
		public Chart3DStyle Style { get; } = new Chart3DStyle();
	}
	public class Chart3DContour { public bool IsZoned { get; set; } public int NumLevels { get; set; } = 10; public bool IsContoured { get; set; } }
	/// <summary>How the surface is drawn: its cells filled (shaded) and/or its grid lines (meshed).</summary>
	public class Chart3DElevation { public bool IsMeshed { get; set; } public bool IsShaded { get; set; } = true; }
	public class Chart3DContourStylesCollection { public ColorSetEnum ColorSet { get; set; } }

	/// <summary>A grid of Z values over X and Y ranges.</summary>
	public class Chart3DData
	{
		internal C1Chart3D Owner;
		internal double[,] Z;
		internal double X0, DX = 1, Y0, DY = 1;
		Chart3DDataSetGrid _grid;
		/// <summary>The grid of Z values the chart shows (frmMap.CalculateMap hands over the calculated map).</summary>
		public Chart3DDataSetGrid SetGrid { get { return _grid; } set { _grid = value; if (value != null) { X0 = value.X0; DX = value.DX; Y0 = value.Y0; DY = value.DY; Z = value.Z; } Owner?.Invalidate(); } }
		/// <summary>Data point under a pixel of the chart, from the map seen from above.</summary>
		public bool CoordToDataCoord(int px, int py, ref double x, ref double y, ref double z)
		{
			if (Z == null || Owner == null) return false;
			Rectangle r = Owner.PlotRect;
			if (!r.Contains(px, py)) return false;
			int nx = Z.GetLength(0), ny = Z.GetLength(1);
			int ix = Math.Min(nx - 1, (px - r.Left) * nx / Math.Max(1, r.Width)), iy = Math.Min(ny - 1, (r.Bottom - py) * ny / Math.Max(1, r.Height));
			x = X0 + ix * DX; y = Y0 + iy * DY; z = Z[ix, iy];
			return true;
		}
		/// <summary>The pixel of the chart where the data point x, y lies, on the map seen from above (z is not needed there).</summary>
		public bool DataCoordToCoord(double x, double y, double z, ref int px, ref int py)
		{
			if (Z == null || Owner == null) return false;
			Rectangle r = Owner.PlotRect;
			int nx = Z.GetLength(0), ny = Z.GetLength(1);
			px = r.Left + (int)(((x - X0) / DX + 0.5) * r.Width / nx); py = r.Bottom - (int)(((y - Y0) / DY + 0.5) * r.Height / ny);
			return true;
		}
	}
	/// <summary>Z values over an even grid: X from x0 in steps of dx, Y from y0 in steps of dy.</summary>
	public class Chart3DDataSetGrid
	{
		internal double X0, Y0, DX, DY; internal double[,] Z;
		public Chart3DDataSetGrid(double x0, double y0, double dx, double dy, double[,] z) { X0 = x0; Y0 = y0; DX = dx; DY = dy; Z = z; }
	}
	public class Chart3DGroup { public Chart3DContour Contour { get; } = new Chart3DContour(); public Chart3DElevation Elevation { get; } = new Chart3DElevation(); public Chart3DData ChartData { get; } = new Chart3DData(); }
	public class Chart3DGroups
	{
		readonly List<Chart3DGroup> _groups = new List<Chart3DGroup>();
		internal Chart3DGroups(C1Chart3D owner) { Chart3DGroup g = new Chart3DGroup(); g.ChartData.Owner = owner; _groups.Add(g); }
		public Chart3DGroup this[int index] { get { return _groups[index]; } }
		public Chart3DContourStylesCollection ContourStyles { get; } = new Chart3DContourStylesCollection();
	}

	public class C1Chart3D : Control, ISupportInitialize
	{
		string _sPropBag = "";
		public C1Chart3D()
		{
			ChartGroups = new Chart3DGroups(this);
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
			BackColor = Color.White;
		}
		public Chart3DArea ChartArea { get; } = new Chart3DArea();
		public Chart3DGroups ChartGroups { get; private set; }
		public string PropBag { get { return _sPropBag; } set { _sPropBag = value ?? ""; } }
		public bool AutoScroll { get; set; }
		public string InteractionData { get; set; }
		public BorderStyle BorderStyle { get; set; }
		public string SaveChartToString() { return _sPropBag; }
		public void LoadChartFromString(string s) { PropBag = s; }
		public void BeginInit() { }
		public void EndInit() { }

		internal Rectangle PlotRect { get { Rectangle r = ClientRectangle; r.Inflate(-20, -20); return r; } }

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			if (!ChartArea.Style.BackColor.IsEmpty && ChartArea.Style.BackColor.A > 0) using (SolidBrush b = new SolidBrush(ChartArea.Style.BackColor)) g.FillRectangle(b, ClientRectangle);
			Rectangle r = PlotRect;
			double[,] z = ChartGroups[0].ChartData.Z;
			if (z != null && r.Width > 0 && r.Height > 0)
			{
				int nx = z.GetLength(0), ny = z.GetLength(1);
				double lo = double.MaxValue, hi = double.MinValue;
				foreach (double v in z) { lo = Math.Min(lo, v); hi = Math.Max(hi, v); }
				for (int ix = 0; ix < nx; ix++)
					for (int iy = 0; iy < ny; iy++)
					{
						double f = hi > lo ? (z[ix, iy] - lo) / (hi - lo) : 0;
						Color c = ChartGroups.ContourStyles.ColorSet == ColorSetEnum.GrayScale ? Color.FromArgb((int)(255 * f), (int)(255 * f), (int)(255 * f)) : HueColor(f);
						Rectangle rCell = new Rectangle(r.Left + ix * r.Width / nx, r.Bottom - (iy + 1) * r.Height / ny, r.Width / nx + 1, r.Height / ny + 1);
						if (ChartGroups[0].Elevation.IsShaded) using (SolidBrush b = new SolidBrush(c)) g.FillRectangle(b, rCell);
						if (ChartGroups[0].Elevation.IsMeshed) using (Pen p = new Pen(ChartGroups[0].Elevation.IsShaded ? Color.Black : c)) g.DrawRectangle(p, rCell);
					}
			}
			if (ChartArea.Style.Border.BorderStyle != BorderStyleEnum.None) g.DrawRectangle(Pens.Gray, r);
			base.OnPaint(e);
		}

		static Color HueColor(double f)
		{
			double h = (1 - f) * 240 / 60;
			int i = (int)h; double t = h - i;
			int up = (int)(255 * t), down = (int)(255 * (1 - t));
			switch (i) { case 0: return Color.FromArgb(255, up, 0); case 1: return Color.FromArgb(down, 255, 0); case 2: return Color.FromArgb(0, 255, up); case 3: return Color.FromArgb(0, down, 255); default: return Color.Blue; }
		}
	}
}
