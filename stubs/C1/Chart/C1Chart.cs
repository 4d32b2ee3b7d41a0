// Stand-in for ComponentOne C1.Win.C1Chart: a plain 2-D chart renderer. C1Chart holds chart groups (Group0 on
// AxisY, Group1 on AxisY2) of data series (X/Y/Y1 arrays) and draws them as lines (XYPlot, Step), bars (Bar from the
// origin to Y, Gantt from Y to Y1) or polar lines, with axes (min/max, major units, value labels, grid), point styles
// and data labels; it converts between pixel and data coordinates. SaveChartToString/LoadChartFromString/PropBag use
// this stand-in's own XML (axes and series).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace C1.Win.C1Chart
{
	/// <summary>
	/// Editing the axis ranges, the data arrays or the series lists calls C1Chart.Changed, which
	/// invalidates the control while Repaint is true. Painting and each coordinate conversion first
	/// run Layout. Layout fits the plot rectangle into the client area and takes each axis range
	/// from its Min/Max or, where that is NaN, from the values of the shown series. Several
	/// settings below are only stored and never read while drawing.
	/// </summary>
	public enum Chart2DTypeEnum { XYPlot, Bar, Pie, Polar, Radar, Area, HiLo, HiLoOpenClose, Candle, Gantt, Step, Bubble }
	public enum SeriesDisplayEnum { Show, Hide, Hidden, Exclude }
	public enum AnnotationMethodEnum { Values, ValueLabels, DateTimeFormat, Mixed }
	public enum FormatEnum { NumericGeneral, NumericManual, DateManual }
	public enum FitTypeEnum { Line, Spline, Beziers }
	public enum BorderStyleEnum { None, Empty, Solid, Dashed, Dotted, DashDot, Double, Groove, Ridge, Inset, Outset, Raised, RaisedBevel, Fillet }
	public enum CompassEnum { North, South, East, West }
	public enum LabelCompassEnum { Auto, North, NorthEast, East, SouthEast, South, SouthWest, West, NorthWest, Center, Radial, Orthogonal }
	public enum LinePatternEnum { None, Solid, Dash, Dot, DashDot, DashDotDot }
	public enum TickLabelsEnum { None, Low, High, NextToAxis }
	public enum TickMarksEnum { None, Cross, Inside, Outside }
	public enum HatchStyleEnum { None, DarkDownwardDiagonal, DarkUpwardDiagonal, Cross, DiagonalCross }
	public enum AttachMethodEnum { Coordinate, ChartCoordinate, DataCoordinate, DataIndex }
	public enum FillTypeEnum { Solid, Pattern, Gradient, Texture }
	public enum PointStyleSelectionEnum { None, PointIndex, SeriesPointIndex, SeriesIndex, AllPoints }
	public enum SymbolShapeEnum { None, Dot, Box, Tri, Diamond, Star, VerticalLine, HorizontalLine, Cross, Circle, Square, InvertedTri }
	public enum CoordinateFocusEnum { XCoord, YCoord, XandYCoord }

	public class Border { public BorderStyleEnum BorderStyle { get; set; } = BorderStyleEnum.None; public Color Color { get; set; } = Color.Black; public int Thickness { get; set; } = 1; }
	public class Style
	{
		public Border Border { get; } = new Border();
		public Color BackColor { get; set; } = Color.Empty;
		public Color BackColor2 { get; set; } = Color.Empty;
		public Color ForeColor { get; set; } = Color.Empty;
		public Font Font { get; set; }
		public bool Autowrap { get; set; }
	}
	public class Margins { public int Top { get; set; } public int Bottom { get; set; } public int Left { get; set; } public int Right { get; set; } }
	public class ChartGridStyle { public bool Visible { get; set; } public Color Color { get; set; } = Color.LightGray; }
	public class ChartLineStyle { public float Thickness { get; set; } = 1; public LineJoin LineJoin { get; set; } public Color Color { get; set; } = Color.Empty; public LinePatternEnum Pattern { get; set; } = LinePatternEnum.Solid; }
	public class ChartSymbolStyle { public SymbolShapeEnum Shape { get; set; } = SymbolShapeEnum.Box; public int Size { get; set; } = 5; public Color Color { get; set; } = Color.Empty; public Color OutlineColor { get; set; } = Color.Empty; public int OutlineWidth { get; set; } = 1; }
	public class FillStyle { public Color Color1 { get; set; } = Color.Empty; public Color Color2 { get; set; } = Color.Empty; public Color OutlineColor { get; set; } = Color.Empty; public FillTypeEnum FillType { get; set; } public HatchStyleEnum HatchStyle { get; set; } }
	/// <summary>
	/// Depth, Elevation and Rotation are never read, so this stub draws no 3-D view.
	/// </summary>
	public class View3D { public int Depth { get; set; } public int Elevation { get; set; } public int Rotation { get; set; } }
	public class PlotArea { public Color BackColor { get; set; } = Color.Empty; public Color BackColor2 { get; set; } = Color.Empty; public View3D View3D { get; } = new View3D(); }
	/// <summary>
	/// Nothing in this stub reads Enabled, so no tooltips appear, unlike C1Chart, which turns its
	/// chart tooltips on with it.
	/// </summary>
	public class ToolTip { public bool Enabled { get; set; } }
	/// <summary>
	/// Enabled is only stored here; in C1Chart it lets the user zoom and scroll the chart with the
	/// mouse.
	/// </summary>
	public class Interaction { public bool Enabled { get; set; } }
	public class Bar { public int ClusterWidth { get; set; } = 50; }
	public class Circular { public int Degrees { get; set; } = 360; public int StartDegrees { get; private set; } public void SetStartDegrees(int degrees) { StartDegrees = degrees; } }

	public class ValueLabel { public ValueLabel(double value, string text) { NumericValue = value; Text = text; } public double NumericValue { get; set; } public string Text { get; set; } }
	public class ValueLabelsCollection : Collection<ValueLabel>
	{
		public ValueLabel Add(object value, string text) { ValueLabel v = new ValueLabel(Convert.ToDouble(value, CultureInfo.CurrentCulture), text); Add(v); return v; }
	}

	public class Axis
	{
		internal C1Chart Owner;
		internal Rectangle Rect;
		internal readonly bool Vertical;
		double _min = double.NaN, _max = double.NaN;
		internal Axis(bool vertical, bool visible) { Vertical = vertical; Visible = visible; }

		public double Min { get { return _min; } set { _min = value; Owner?.Changed(); } }
		public double Max { get { return _max; } set { _max = value; Owner?.Changed(); } }
		public ValueLabelsCollection ValueLabels { get; } = new ValueLabelsCollection();
		public string Text { get; set; } = "";
		public double UnitMajor { get; set; }
		public double UnitMinor { get; set; }
		public bool AutoMajor { get; set; } = true;
		public bool AutoMinor { get; set; } = true;
		public StringAlignment Alignment { get; set; } = StringAlignment.Center;
		public string AnnoFormatString { get; set; } = "";
		public FormatEnum AnnoFormat { get; set; }
		public bool Reversed { get; set; }
		public AnnotationMethodEnum AnnoMethod { get; set; }
		public ChartGridStyle GridMajor { get; } = new ChartGridStyle();
		public double Origin { get; set; } = double.NaN;
		public Color ForeColor { get; set; } = Color.Black;
		public bool Visible { get; set; }
		public int Thickness { get; set; } = 1;
		public bool OnTop { get; set; }
		public CompassEnum Compass { get; set; }
		public TickLabelsEnum TickLabels { get; set; } = TickLabelsEnum.NextToAxis;
		public TickMarksEnum TickMajor { get; set; } = TickMarksEnum.Outside;
		public Rectangle GetAxisRect() { return Rect; }

		internal double Lo, Hi;
		internal void Resolve(IEnumerable<double> data)
		{
			List<double> v = data.Where(d => !double.IsNaN(d) && !double.IsInfinity(d) && d != double.MaxValue).ToList();
			Lo = !double.IsNaN(_min) ? _min : v.Count > 0 ? v.Min() : 0;
			Hi = !double.IsNaN(_max) ? _max : v.Count > 0 ? v.Max() : 1;
			if (Hi == Lo) { Hi = Lo + 1; }
		}
		internal double Unit()
		{
			if (!AutoMajor && UnitMajor > 0) return UnitMajor;
			double span = Math.Abs(Hi - Lo), raw = span / 6, p = Math.Pow(10, Math.Floor(Math.Log10(raw)));
			double m = raw / p;
			return (m < 1.5 ? 1 : m < 3 ? 2 : m < 7 ? 5 : 10) * p;
		}
		internal string Format(double v)
		{
			try { return v.ToString(string.IsNullOrEmpty(AnnoFormatString) ? "G5" : AnnoFormatString, CultureInfo.CurrentCulture); }
			catch (FormatException) { return v.ToString("G5", CultureInfo.CurrentCulture); }
		}
		/// <summary>Data value to pixel along this axis, inside the plot rectangle.</summary>
		internal float ToPixel(double v, Rectangle plot)
		{
			double f = (v - Lo) / (Hi - Lo);
			if (Reversed) f = 1 - f;
			return Vertical ? (float)(plot.Bottom - f * plot.Height) : (float)(plot.Left + f * plot.Width);
		}
		internal double FromPixel(int px, Rectangle plot)
		{
			double f = Vertical ? (plot.Bottom - px) / (double)Math.Max(1, plot.Height) : (px - plot.Left) / (double)Math.Max(1, plot.Width);
			if (Reversed) f = 1 - f;
			return Lo + f * (Hi - Lo);
		}
	}

	public class Area
	{
		internal Area(C1Chart owner)
		{
			AxisX = new Axis(false, true) { Owner = owner }; AxisY = new Axis(true, true) { Owner = owner }; AxisY2 = new Axis(true, false) { Owner = owner };
		}
		public Axis AxisX { get; private set; }
		public Axis AxisY { get; private set; }
		public Axis AxisY2 { get; private set; }
		public Style Style { get; } = new Style();
		public PlotArea PlotArea { get; } = new PlotArea();
		public Margins Margins { get; } = new Margins();
		public Point Location { get; set; }
		public Size Size { get; set; }
	}

	/// <summary>Values of one coordinate of a series; any index written extends it.</summary>
	public class ChartDataArray : IEnumerable
	{
		readonly List<object> _values = new List<object>();
		internal C1Chart Owner;
		public object this[int index]
		{
			get { return index < _values.Count ? _values[index] : null; }
			set { while (_values.Count <= index) _values.Add(0.0); _values[index] = value; Owner?.Changed(); }
		}
		public int Length
		{
			get { return _values.Count; }
			set { value = Math.Max(0, value); if (value < _values.Count) _values.RemoveRange(value, _values.Count - value); while (_values.Count < value) _values.Add(0.0); Owner?.Changed(); }
		}
		public void CopyDataIn(object data)
		{
			_values.Clear();
			if (data is IEnumerable && !(data is string)) foreach (object o in (IEnumerable)data) _values.Add(o);
			Owner?.Changed();
		}
		public object[] CopyDataOut() { return _values.ToArray(); }
		public void Insert(int index, object value) { _values.Insert(index, value); Owner?.Changed(); }
		public void Add(object value) { _values.Add(value); Owner?.Changed(); }
		public void RemoveAt(int index) { _values.RemoveAt(index); Owner?.Changed(); }
		public void Clear() { _values.Clear(); Owner?.Changed(); }
		internal double Value(int index)
		{
			object o = this[index];
			if (o == null || o is DBNull) return double.NaN;
			if (o is DateTime) return ((DateTime)o).ToOADate();
			try { return Convert.ToDouble(o, CultureInfo.CurrentCulture); } catch { return double.NaN; }
		}
		public IEnumerator GetEnumerator() { return _values.GetEnumerator(); }
	}

	/// <summary>The number of points of a series: setting Length sizes X and Y together.</summary>
	public class PointDataArray
	{
		readonly ChartDataSeries _series;
		internal PointDataArray(ChartDataSeries s) { _series = s; }
		public int Length { get { return Math.Min(_series.X.Length, _series.Y.Length); } set { _series.X.Length = value; _series.Y.Length = value; } }
	}

	public class ChartDataSeries
	{
		internal ChartDataSeries(C1Chart owner)
		{
			X = new ChartDataArray { Owner = owner }; Y = new ChartDataArray { Owner = owner }; Y1 = new ChartDataArray { Owner = owner };
			PointData = new PointDataArray(this);
		}
		public ChartDataArray X { get; private set; }
		public ChartDataArray Y { get; private set; }
		public ChartDataArray Y1 { get; private set; }
		public PointDataArray PointData { get; private set; }
		public SeriesDisplayEnum Display { get; set; }
		public FillStyle FillStyle { get; } = new FillStyle();
		public ChartLineStyle LineStyle { get; } = new ChartLineStyle();
		public ChartSymbolStyle SymbolStyle { get; } = new ChartSymbolStyle();
		/// <summary>
		/// FitType is never read, so lines are always drawn as straight segments between points,
		/// unlike C1Chart, which curves Spline and Beziers series.
		/// </summary>
		public FitTypeEnum FitType { get; set; }
		public int Length { get { return PointData.Length; } }
		public bool IsHole(object value)
		{
			if (value == null || value is DBNull) return true;
			double d;
			return double.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, out d) && (double.IsNaN(d) || d == double.MaxValue);
		}
	}

	public class ChartDataSeriesCollection : Collection<ChartDataSeries>
	{
		internal C1Chart Owner;
		public ChartDataSeriesCollection() { }
		public ChartDataSeries AddNewSeries() { ChartDataSeries s = new ChartDataSeries(Owner); Add(s); return s; }
		protected override void InsertItem(int index, ChartDataSeries item) { base.InsertItem(index, item); Owner?.Changed(); }
		protected override void RemoveItem(int index) { base.RemoveItem(index); Owner?.Changed(); }
		protected override void ClearItems() { base.ClearItems(); Owner?.Changed(); }
	}

	public class PointStyle
	{
		public FillStyle FillStyle { get; } = new FillStyle();
		public ChartSymbolStyle SymbolStyle { get; } = new ChartSymbolStyle();
		public ChartLineStyle LineStyle { get; } = new ChartLineStyle();
		public PointStyleSelectionEnum Selection { get; set; }
		public int SeriesIndex { get; set; } = -1;
		public int PointIndex { get; set; } = -1;
		internal bool Matches(int s, int p)
		{
			switch (Selection)
			{
				case PointStyleSelectionEnum.PointIndex: return p == PointIndex;
				case PointStyleSelectionEnum.SeriesPointIndex: return s == SeriesIndex && p == PointIndex;
				case PointStyleSelectionEnum.SeriesIndex: return s == SeriesIndex;
				case PointStyleSelectionEnum.AllPoints: return true;
				default: return false;
			}
		}
	}
	public class PointStylesCollection : Collection<PointStyle> { }

	public class ChartData
	{
		internal ChartData(C1Chart owner) { SeriesList = new ChartDataSeriesCollection { Owner = owner }; }
		public ChartDataSeriesCollection SeriesList { get; private set; }
		/// <summary>
		/// Hole is stored but never compared. IsHole treats null, DBNull, NaN and double.MaxValue
		/// as gaps whatever Hole holds, whereas C1Chart leaves a gap wherever a value equals Hole.
		/// </summary>
		public object Hole { get; set; } = double.MaxValue;
		public PointStylesCollection PointStylesList { get; } = new PointStylesCollection();
		// the designers' series come from property bags this stand-in does not read: a series asked for by index is made on first use
		public ChartDataSeries this[int index] { get { while (SeriesList.Count <= index) SeriesList.AddNewSeries(); return SeriesList[index]; } }
	}

	public class ChartGroup
	{
		readonly C1Chart _chart;
		internal readonly int Index;
		internal ChartGroup(C1Chart chart, int index) { _chart = chart; Index = index; ChartData = new ChartData(chart); }
		public ChartData ChartData { get; private set; }
		public Chart2DTypeEnum ChartType { get; set; }
		public Bar Bar { get; } = new Bar();
		public Circular Polar { get; } = new Circular();
		public Color OutlineColor { get; set; } = Color.Empty;
		/// <summary>
		/// Use3D is ignored, and this stub always draws flat.
		/// </summary>
		public bool Use3D { get; set; }
		internal Axis YAxis { get { return Index == 0 ? _chart.ChartArea.AxisY : _chart.ChartArea.AxisY2; } }

		/// <summary>Data point to pixel of the chart control.</summary>
		public bool DataCoordToCoord(double x, double y, ref int px, ref int py)
		{
			_chart.PrepareLayout();
			Rectangle plot = _chart.PlotRect;
			px = (int)Math.Round(_chart.ChartArea.AxisX.ToPixel(x, plot));
			py = (int)Math.Round(YAxis.ToPixel(y, plot));
			return plot.Contains(px, py);
		}

		/// <summary>Pixel of the chart control to data values.</summary>
		public bool CoordToDataCoord(int px, int py, ref double x, ref double y)
		{
			_chart.PrepareLayout();
			Rectangle plot = _chart.PlotRect;
			x = _chart.ChartArea.AxisX.FromPixel(px, plot);
			y = YAxis.FromPixel(py, plot);
			return plot.Contains(px, py);
		}

		/// <summary>The series and point nearest to a pixel, with its pixel distance.</summary>
		public bool CoordToDataIndex(int px, int py, CoordinateFocusEnum focus, ref int series, ref int point, ref int distance)
		{
			_chart.PrepareLayout();
			Rectangle plot = _chart.PlotRect;
			double best = double.MaxValue;
			series = -1; point = -1;
			for (int s = 0; s < ChartData.SeriesList.Count; s++)
			{
				ChartDataSeries d = ChartData.SeriesList[s];
				if (d.Display != SeriesDisplayEnum.Show) continue;
				for (int i = 0; i < d.PointData.Length; i++)
				{
					PointF p = _chart.PointPixel(this, d, i, plot);
					if (float.IsNaN(p.X) || float.IsNaN(p.Y)) continue;
					double dx = p.X - px, dy = p.Y - py;
					double dist = focus == CoordinateFocusEnum.XCoord ? Math.Abs(dx) : focus == CoordinateFocusEnum.YCoord ? Math.Abs(dy) : Math.Sqrt(dx * dx + dy * dy);
					if (dist < best) { best = dist; series = s; point = i; }
				}
			}
			distance = best == double.MaxValue ? int.MaxValue : (int)best;
			return series >= 0;
		}
	}

	public class ChartGroups
	{
		readonly List<ChartGroup> _groups;
		internal ChartGroups(C1Chart chart) { _groups = new List<ChartGroup> { new ChartGroup(chart, 0), new ChartGroup(chart, 1) }; }
		public ChartGroup Group0 { get { return _groups[0]; } }
		public ChartGroup Group1 { get { return _groups[1]; } }
		public ChartGroup this[int index] { get { return _groups[index]; } }
		public int Count { get { return _groups.Count; } }
	}

	public class AttachMethodData { public int GroupIndex { get; set; } public int SeriesIndex { get; set; } public int PointIndex { get; set; } public double X { get; set; } public double Y { get; set; } }
	public class Label
	{
		public AttachMethodData AttachMethodData { get; } = new AttachMethodData();
		public AttachMethodEnum AttachMethod { get; set; }
		public Style Style { get; } = new Style();
		public bool Visible { get; set; }
		public LabelCompassEnum Compass { get; set; }
		public int Offset { get; set; }
		public string Text { get; set; } = "";
	}
	public class LabelsCollection : Collection<Label> { public Label AddNewLabel() { Label l = new Label(); Add(l); return l; } }
	public class ChartLabels { public LabelsCollection LabelsCollection { get; } = new LabelsCollection(); }

	public class C1Chart : Control, ISupportInitialize
	{
		static readonly Color[] Palette = { Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Magenta, Color.Teal, Color.Brown, Color.Olive, Color.Navy, Color.Maroon };
		bool _bRepaint = true;
		internal Rectangle PlotRect;

		public C1Chart()
		{
			ChartArea = new Area(this);
			ChartGroups = new ChartGroups(this);
			SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint | ControlStyles.SupportsTransparentBackColor, true);
			BackColor = Color.White;
		}

		public ChartGroups ChartGroups { get; private set; }
		public Area ChartArea { get; private set; }
		public Style Style { get; } = new Style();
		public ToolTip ToolTip { get; } = new ToolTip();
		public Interaction Interaction { get; } = new Interaction();
		public ChartLabels ChartLabels { get; } = new ChartLabels();
		public bool UseDoubleBuffer { get; set; } = true;
		public bool UseAntiAliasedGraphics { get; set; }
		public BorderStyle BorderStyle { get; set; }
		public bool Repaint { get { return _bRepaint; } set { _bRepaint = value; if (value) Invalidate(); } }
		public string PropBag { get { return SaveChartToString(); } set { LoadChartFromString(value); } }
		public void BeginInit() { }
		public void EndInit() { }

		internal void Changed() { if (_bRepaint) Invalidate(); }

		IEnumerable<ChartGroup> Groups { get { return new[] { ChartGroups.Group0, ChartGroups.Group1 }; } }
		static IEnumerable<ChartDataSeries> Shown(ChartGroup g) { return g.ChartData.SeriesList.Where(s => s.Display == SeriesDisplayEnum.Show); }

		internal void PrepareLayout() { Layout(ClientRectangle); }

		void Layout(Rectangle client)
		{
			Area a = ChartArea;
			Rectangle area = a.Size.Width > 0 && a.Size.Height > 0 ? new Rectangle(client.X + a.Location.X, client.Y + a.Location.Y, a.Size.Width, a.Size.Height) : client;
			bool bY2 = a.AxisY2.Visible && ChartGroups.Group1.ChartData.SeriesList.Count > 0 || a.AxisY2.Visible && !double.IsNaN(a.AxisY2.Max);
			int left = 8 + (a.AxisY.Visible ? 48 : 0) + a.Margins.Left, right = 12 + (bY2 ? 48 : 0) + a.Margins.Right;
			int top = 8 + a.Margins.Top, bottom = 8 + (a.AxisX.Visible ? 30 : 0) + a.Margins.Bottom;
			PlotRect = Rectangle.FromLTRB(area.Left + left, area.Top + top, Math.Max(area.Left + left + 1, area.Right - right), Math.Max(area.Top + top + 1, area.Bottom - bottom));
			a.AxisX.Resolve(Groups.SelectMany(g => Shown(g)).SelectMany(s => Enumerable.Range(0, s.PointData.Length).Select(i => s.X.Value(i))));
			a.AxisY.Resolve(Shown(ChartGroups.Group0).SelectMany(s => Enumerable.Range(0, s.PointData.Length).Select(i => s.Y.Value(i))));
			a.AxisY2.Resolve(Shown(ChartGroups.Group1).SelectMany(s => Enumerable.Range(0, s.PointData.Length).Select(i => s.Y.Value(i))));
			a.AxisX.Rect = new Rectangle(PlotRect.Left, PlotRect.Bottom, PlotRect.Width, bottom - 8);
			a.AxisY.Rect = new Rectangle(area.Left + 8, PlotRect.Top, left - 8, PlotRect.Height);
			a.AxisY2.Rect = new Rectangle(PlotRect.Right, PlotRect.Top, right - 12, PlotRect.Height);
		}

		internal PointF PointPixel(ChartGroup g, ChartDataSeries s, int i, Rectangle plot)
		{
			double x = s.X.Value(i), y = s.Y.Value(i);
			if (s.IsHole(s.X[i]) || s.IsHole(s.Y[i])) return new PointF(float.NaN, float.NaN);
			if (g.ChartType == Chart2DTypeEnum.Polar)
			{
				Axis ay = g.YAxis;
				double r = Math.Max(0, (y - ay.Lo) / (ay.Hi - ay.Lo)) * Math.Min(plot.Width, plot.Height) / 2;
				double ang = (x + g.Polar.StartDegrees) * Math.PI / 180;
				return new PointF((float)(plot.Left + plot.Width / 2.0 + r * Math.Cos(ang)), (float)(plot.Top + plot.Height / 2.0 - r * Math.Sin(ang)));
			}
			return new PointF(ChartArea.AxisX.ToPixel(x, plot), g.YAxis.ToPixel(y, plot));
		}

		Color SeriesColor(ChartDataSeries s, int wIndex)
		{
			if (!s.LineStyle.Color.IsEmpty) return s.LineStyle.Color;
			if (!s.FillStyle.Color1.IsEmpty) return s.FillStyle.Color1;
			return Palette[wIndex % Palette.Length];
		}

		/// <summary>Draws the whole chart into rect.</summary>
		internal void DrawChart(Graphics g, Rectangle rect)
		{
			Layout(rect);
			g.SmoothingMode = UseAntiAliasedGraphics ? SmoothingMode.AntiAlias : SmoothingMode.None;
			Color back = !Style.BackColor.IsEmpty ? Style.BackColor : BackColor;
			if (back.A > 0) using (SolidBrush b = new SolidBrush(back)) g.FillRectangle(b, rect);
			if (!ChartArea.Style.BackColor.IsEmpty && ChartArea.Style.BackColor.A > 0) using (SolidBrush b = new SolidBrush(ChartArea.Style.BackColor)) g.FillRectangle(b, rect);
			Rectangle plot = PlotRect;
			if (!ChartArea.PlotArea.BackColor.IsEmpty) using (SolidBrush b = new SolidBrush(ChartArea.PlotArea.BackColor)) g.FillRectangle(b, plot);
			Font font = Style.Font ?? Font;
			DrawAxis(g, ChartArea.AxisX, plot, font);
			DrawAxis(g, ChartArea.AxisY, plot, font);
			if (ChartArea.AxisY2.Visible) DrawAxis(g, ChartArea.AxisY2, plot, font);
			Region clip = g.Clip;
			g.SetClip(Rectangle.Inflate(plot, 1, 1));
			foreach (ChartGroup grp in Groups) DrawGroup(g, grp, plot);
			g.Clip = clip;
			g.DrawRectangle(Pens.Gray, plot);
			DrawLabels(g, plot, font);
			// Any border style other than None or Empty draws the same one-pixel DimGray frame,
			// ignoring the border's Color and Thickness, unlike C1Chart, which draws each style.
			if (Style.Border.BorderStyle != BorderStyleEnum.None && Style.Border.BorderStyle != BorderStyleEnum.Empty || BorderStyle != BorderStyle.None)
				g.DrawRectangle(Pens.DimGray, rect.X, rect.Y, rect.Width - 1, rect.Height - 1);
		}

		void DrawAxis(Graphics g, Axis ax, Rectangle plot, Font font)
		{
			if (!ax.Visible) return;
			bool bRight = ax == ChartArea.AxisY2;
			using (Pen pen = new Pen(ax.ForeColor, Math.Max(1, ax.Thickness)))
			using (Pen grid = new Pen(ax.GridMajor.Color) { DashStyle = DashStyle.Dot })
			using (SolidBrush br = new SolidBrush(ax.ForeColor))
			{
				if (ax.Vertical) g.DrawLine(pen, bRight ? plot.Right : plot.Left, plot.Top, bRight ? plot.Right : plot.Left, plot.Bottom);
				else g.DrawLine(pen, plot.Left, plot.Bottom, plot.Right, plot.Bottom);
				List<KeyValuePair<double, string>> ticks = new List<KeyValuePair<double, string>>();
				if (ax.AnnoMethod == AnnotationMethodEnum.ValueLabels) ticks.AddRange(ax.ValueLabels.Select(v => new KeyValuePair<double, string>(v.NumericValue, v.Text)));
				else
				{
					double u = ax.Unit(), lo = Math.Min(ax.Lo, ax.Hi), hi = Math.Max(ax.Lo, ax.Hi);
					if (u > 0 && (hi - lo) / u < 500) for (double v = Math.Ceiling(lo / u - 1e-9) * u; v <= hi + u * 1e-9; v += u) ticks.Add(new KeyValuePair<double, string>(v, ax.Format(Math.Abs(v) < u * 1e-9 ? 0 : v)));
				}
				foreach (KeyValuePair<double, string> t in ticks)
				{
					float p = ax.ToPixel(t.Key, plot);
					if (ax.Vertical)
					{
						if (p < plot.Top - 1 || p > plot.Bottom + 1) continue;
						if (ax.GridMajor.Visible) g.DrawLine(grid, plot.Left, p, plot.Right, p);
						float x = bRight ? plot.Right : plot.Left;
						// Cross, Inside and Outside all draw the same short tick on the outer side
						// of the axis; C1Chart places Inside ticks within the plot and Cross ticks
						// across the axis.
						if (ax.TickMajor != TickMarksEnum.None) g.DrawLine(pen, x - (bRight ? 0 : 4), p, x + (bRight ? 4 : 0), p);
						if (ax.TickLabels == TickLabelsEnum.None) continue;
						SizeF sz = g.MeasureString(t.Value, font);
						g.DrawString(t.Value, font, br, bRight ? x + 5 : x - 5 - sz.Width, p - sz.Height / 2);
					}
					else
					{
						if (p < plot.Left - 1 || p > plot.Right + 1) continue;
						if (ax.GridMajor.Visible) g.DrawLine(grid, p, plot.Top, p, plot.Bottom);
						if (ax.TickMajor != TickMarksEnum.None) g.DrawLine(pen, p, plot.Bottom, p, plot.Bottom + 4);
						if (ax.TickLabels == TickLabelsEnum.None) continue;
						SizeF sz = g.MeasureString(t.Value, font);
						g.DrawString(t.Value, font, br, p - sz.Width / 2, plot.Bottom + 5);
					}
				}
				if (!string.IsNullOrEmpty(ax.Text))
				{
					SizeF sz = g.MeasureString(ax.Text, font);
					if (ax.Vertical)
					{
						float y = ax.Alignment == StringAlignment.Far ? plot.Top - sz.Height - 1 : plot.Top + (plot.Height - sz.Height) / 2;
						if (ax.Alignment == StringAlignment.Far) g.DrawString(ax.Text, font, br, bRight ? plot.Right - sz.Width : plot.Left, Math.Max(0, y));
						else g.DrawString(ax.Text, font, br, bRight ? ax.Rect.Right - sz.Width : ax.Rect.Left, y);
					}
					else
					{
						float x = ax.Alignment == StringAlignment.Far ? plot.Right - sz.Width : plot.Left + (plot.Width - sz.Width) / 2;
						g.DrawString(ax.Text, font, br, x, plot.Bottom + 5 + sz.Height);
					}
				}
			}
		}

		void DrawGroup(Graphics g, ChartGroup grp, Rectangle plot)
		{
			List<ChartDataSeries> list = grp.ChartData.SeriesList.ToList();
			int nShown = list.Count(s => s.Display == SeriesDisplayEnum.Show), wShown = 0;
			for (int si = 0; si < list.Count; si++)
			{
				ChartDataSeries s = list[si];
				if (s.Display != SeriesDisplayEnum.Show) continue;
				Color c = SeriesColor(s, si + grp.Index * 5);
				int n = s.PointData.Length;
				if (grp.ChartType == Chart2DTypeEnum.Bar || grp.ChartType == Chart2DTypeEnum.Gantt)
				{
					float zero = grp.YAxis.ToPixel(Math.Max(grp.YAxis.Lo, Math.Min(grp.YAxis.Hi, double.IsNaN(grp.YAxis.Origin) ? 0 : grp.YAxis.Origin)), plot);
					double step = n > 1 ? Math.Abs(ChartArea.AxisX.ToPixel(s.X.Value(1), plot) - ChartArea.AxisX.ToPixel(s.X.Value(0), plot)) : plot.Width / 4.0;
					float wBar = (float)Math.Max(1, step * grp.Bar.ClusterWidth / 100.0 / Math.Max(1, nShown));
					for (int i = 0; i < n; i++)
					{
						PointF p = PointPixel(grp, s, i, plot);
						if (float.IsNaN(p.X)) continue;
						Color cc = c;
						foreach (PointStyle ps in grp.ChartData.PointStylesList) if (ps.Matches(si, i) && !ps.FillStyle.Color1.IsEmpty) cc = ps.FillStyle.Color1;
						float x = p.X - wBar * nShown / 2 + wShown * wBar, y0 = grp.ChartType == Chart2DTypeEnum.Gantt ? grp.YAxis.ToPixel(s.Y1.Value(i), plot) : zero;
						RectangleF r = RectangleF.FromLTRB(x, Math.Min(p.Y, y0), x + wBar, Math.Max(p.Y, y0));
						using (SolidBrush b = new SolidBrush(cc)) g.FillRectangle(b, r);
						if (!grp.OutlineColor.IsEmpty) using (Pen op = new Pen(grp.OutlineColor)) g.DrawRectangle(op, r.X, r.Y, r.Width, r.Height);
					}
				}
				else
				{
					using (Pen pen = new Pen(c, Math.Max(1, s.LineStyle.Thickness)) { LineJoin = s.LineStyle.LineJoin })
					{
						if (s.LineStyle.Pattern == LinePatternEnum.Dash) pen.DashStyle = DashStyle.Dash;
						else if (s.LineStyle.Pattern == LinePatternEnum.Dot) pen.DashStyle = DashStyle.Dot;
						List<PointF> run = new List<PointF>();
						Action flush = () => { if (run.Count > 1 && s.LineStyle.Pattern != LinePatternEnum.None && s.LineStyle.Thickness > 0) g.DrawLines(pen, run.ToArray()); run.Clear(); };
						for (int i = 0; i < n; i++)
						{
							PointF p = PointPixel(grp, s, i, plot);
							if (float.IsNaN(p.X) || float.IsNaN(p.Y) || Math.Abs(p.X) > 1e6 || Math.Abs(p.Y) > 1e6) { flush(); continue; }
							if (grp.ChartType == Chart2DTypeEnum.Step && run.Count > 0) run.Add(new PointF(p.X, run[run.Count - 1].Y));
							run.Add(p);
						}
						flush();
					}
					for (int i = 0; i < n; i++)
					{
						ChartSymbolStyle sym = s.SymbolStyle;
						foreach (PointStyle ps in grp.ChartData.PointStylesList) if (ps.Matches(si, i)) sym = ps.SymbolStyle;
						if (sym.Shape == SymbolShapeEnum.None || sym.Size <= 0) continue;
						PointF p = PointPixel(grp, s, i, plot);
						if (float.IsNaN(p.X) || float.IsNaN(p.Y)) continue;
						float h = sym.Size / 2f;
						using (SolidBrush b = new SolidBrush(sym.Color.IsEmpty ? c : sym.Color))
						{
							// Only Dot and Circle are drawn round; every other shape, such as Tri,
							// Diamond or Star, becomes a filled square with no outline. C1Chart
							// draws each shape and uses OutlineColor and OutlineWidth.
							if (sym.Shape == SymbolShapeEnum.Dot || sym.Shape == SymbolShapeEnum.Circle) g.FillEllipse(b, p.X - h, p.Y - h, 2 * h, 2 * h);
							else g.FillRectangle(b, p.X - h, p.Y - h, 2 * h, 2 * h);
						}
					}
				}
				wShown++;
			}
		}

		void DrawLabels(Graphics g, Rectangle plot, Font font)
		{
			foreach (Label l in ChartLabels.LabelsCollection)
			{
				if (!l.Visible || string.IsNullOrEmpty(l.Text)) continue;
				AttachMethodData d = l.AttachMethodData;
				PointF p;
				ChartGroup grp = d.GroupIndex == 1 ? ChartGroups.Group1 : ChartGroups.Group0;
				if (l.AttachMethod == AttachMethodEnum.DataIndex && d.SeriesIndex < grp.ChartData.SeriesList.Count) p = PointPixel(grp, grp.ChartData.SeriesList[d.SeriesIndex], d.PointIndex, plot);
				else if (l.AttachMethod == AttachMethodEnum.DataCoordinate) p = new PointF(ChartArea.AxisX.ToPixel(d.X, plot), grp.YAxis.ToPixel(d.Y, plot));
				else p = new PointF((float)d.X, (float)d.Y);
				if (float.IsNaN(p.X)) continue;
				Font f = l.Style.Font ?? font;
				SizeF sz = g.MeasureString(l.Text, f);
				float x = p.X - sz.Width / 2, y = p.Y - sz.Height / 2;
				// Auto, Center, Radial, Orthogonal, SouthWest and NorthWest all leave the label
				// centred on its point. In C1Chart, SouthWest and NorthWest place it below-left
				// and above-left.
				switch (l.Compass)
				{
					case LabelCompassEnum.NorthEast: x = p.X + l.Offset; y = p.Y - sz.Height - l.Offset; break;
					case LabelCompassEnum.SouthEast: x = p.X + l.Offset; y = p.Y + l.Offset; break;
					case LabelCompassEnum.North: y = p.Y - sz.Height - l.Offset; break;
					case LabelCompassEnum.South: y = p.Y + l.Offset; break;
					case LabelCompassEnum.East: x = p.X + l.Offset; break;
					case LabelCompassEnum.West: x = p.X - sz.Width - l.Offset; break;
				}
				if (!l.Style.BackColor.IsEmpty) using (SolidBrush b = new SolidBrush(l.Style.BackColor)) g.FillRectangle(b, x, y, sz.Width, sz.Height);
				using (SolidBrush b = new SolidBrush(l.Style.ForeColor.IsEmpty ? ForeColor : l.Style.ForeColor)) g.DrawString(l.Text, f, b, x, y);
			}
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			DrawChart(e.Graphics, ClientRectangle);
			base.OnPaint(e);
		}

		/// <summary>The chart drawn into a bitmap of the given size (every format gives a bitmap here).</summary>
		public Image GetImage(ImageFormat format, Size size)
		{
			Bitmap bmp = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
			using (Graphics g = Graphics.FromImage(bmp)) DrawChart(g, new Rectangle(Point.Empty, bmp.Size));
			PrepareLayout();
			return bmp;
		}

		static string ColorText(Color c) { return c.IsEmpty ? "" : c.ToArgb().ToString(CultureInfo.InvariantCulture); }
		static Color ColorOf(string s) { return string.IsNullOrEmpty(s) ? Color.Empty : Color.FromArgb(int.Parse(s, CultureInfo.InvariantCulture)); }

		static XElement AxisXml(string name, Axis a)
		{
			return new XElement(name, new XAttribute("Min", a.Min), new XAttribute("Max", a.Max), new XAttribute("Text", a.Text), new XAttribute("Visible", a.Visible),
				new XAttribute("Format", a.AnnoFormatString), new XAttribute("Reversed", a.Reversed), new XAttribute("Grid", a.GridMajor.Visible));
		}

		static void AxisFromXml(XElement x, Axis a)
		{
			if (x == null) return;
			a.Min = (double)x.Attribute("Min"); a.Max = (double)x.Attribute("Max"); a.Text = (string)x.Attribute("Text"); a.Visible = (bool)x.Attribute("Visible");
			a.AnnoFormatString = (string)x.Attribute("Format"); a.Reversed = (bool)x.Attribute("Reversed"); a.GridMajor.Visible = (bool)x.Attribute("Grid");
		}

		/// <summary>Axes, groups and series (data and line/symbol style) as XML.</summary>
		public string SaveChartToString()
		{
			XElement root = new XElement("Chart2D", AxisXml("AxisX", ChartArea.AxisX), AxisXml("AxisY", ChartArea.AxisY), AxisXml("AxisY2", ChartArea.AxisY2),
				Groups.Select(grp => new XElement("Group", new XAttribute("Type", grp.ChartType),
					grp.ChartData.SeriesList.Select(s => new XElement("Series", new XAttribute("Display", s.Display), new XAttribute("Color", ColorText(s.LineStyle.Color)),
						new XAttribute("Fill", ColorText(s.FillStyle.Color1)), new XAttribute("Thickness", s.LineStyle.Thickness), new XAttribute("Symbol", s.SymbolStyle.Shape),
						new XElement("X", string.Join(";", Enumerable.Range(0, s.X.Length).Select(i => s.X.Value(i).ToString("R", CultureInfo.InvariantCulture)))),
						new XElement("Y", string.Join(";", Enumerable.Range(0, s.Y.Length).Select(i => s.Y.Value(i).ToString("R", CultureInfo.InvariantCulture)))))))));
			return root.ToString(SaveOptions.DisableFormatting);
		}

		/// <summary>Reads what SaveChartToString wrote; other text leaves the chart as it is.</summary>
		public void LoadChartFromString(string s)
		{
			XElement root;
			try { root = XElement.Parse(s ?? ""); } catch (System.Xml.XmlException) { return; }
			if (root.Name != "Chart2D") return;
			AxisFromXml(root.Element("AxisX"), ChartArea.AxisX); AxisFromXml(root.Element("AxisY"), ChartArea.AxisY); AxisFromXml(root.Element("AxisY2"), ChartArea.AxisY2);
			int wGroup = 0;
			foreach (XElement xg in root.Elements("Group").Take(2))
			{
				ChartGroup grp = ChartGroups[wGroup++];
				grp.ChartType = (Chart2DTypeEnum)Enum.Parse(typeof(Chart2DTypeEnum), (string)xg.Attribute("Type"));
				grp.ChartData.SeriesList.Clear();
				foreach (XElement xs in xg.Elements("Series"))
				{
					ChartDataSeries d = grp.ChartData.SeriesList.AddNewSeries();
					d.Display = (SeriesDisplayEnum)Enum.Parse(typeof(SeriesDisplayEnum), (string)xs.Attribute("Display"));
					d.LineStyle.Color = ColorOf((string)xs.Attribute("Color"));
					d.FillStyle.Color1 = ColorOf((string)xs.Attribute("Fill"));
					d.LineStyle.Thickness = (float)xs.Attribute("Thickness");
					d.SymbolStyle.Shape = (SymbolShapeEnum)Enum.Parse(typeof(SymbolShapeEnum), (string)xs.Attribute("Symbol"));
					Func<string, object[]> parse = t => string.IsNullOrEmpty(t) ? new object[0] : t.Split(';').Select(v => (object)double.Parse(v, CultureInfo.InvariantCulture)).ToArray();
					d.X.CopyDataIn(parse((string)xs.Element("X")));
					d.Y.CopyDataIn(parse((string)xs.Element("Y")));
				}
			}
			Changed();
		}
	}
}
