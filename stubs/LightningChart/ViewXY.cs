// Stand-in for LightningChart's XY view (LightningChartLib.WinForms.Charting.Views.ViewXY): the
// lists of axes, series, lines, bands, cursors and annotations of one chart, the graph area and
// its Y segments, and the line-series cursors that follow the series.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using LightningChartLib.WinForms.Charting.Axes;
using LightningChartLib.WinForms.Charting.SeriesXY;

namespace LightningChartLib.WinForms.Charting.Views.ViewXY
{
    public class YAxisSegment
    {
        public YAxisSegment(AxisLayout layout) { }

        /// <summary>Relative height: a segment's share of the graph is its Height over the sum of all.</summary>
        public double Height { get; set; } = 1;
    }

    public class AxisLayout
    {
        public YAxisSegmentList Segments { get; } = new YAxisSegmentList();
        public int SegmentsGap { get; set; } = 4;
        /// <summary>
        /// Stacked/Segmented: the Y axes lie in the segments by their SegmentIndex (one row per axis when
        /// there are no segments). Layered/ZoomingStack: all Y axes share the whole graph height.
        /// </summary>
        public YAxesLayout YAxesLayout { get; set; } = YAxesLayout.Layered;
    }

    public class AutoYFit
    {
        public bool Enabled { get; set; }
        public bool TargetAllYAxes { get; set; } = true;
        public int UpdateInterval { get; set; } = 500;
    }

    public class ZoomPanOptions
    {
        public AutoYFit AutoYFit { get; } = new AutoYFit();
        public WheelZooming WheelZooming { get; set; } = WheelZooming.DefaultWheel;
        public AxisWheelAction AxisWheelAction { get; set; } = AxisWheelAction.Zoom;
        public UserInteractiveDeviceButtonAction DevicePrimaryButtonAction { get; set; } = UserInteractiveDeviceButtonAction.Zoom;
        public UserInteractiveDeviceButtonAction DeviceSecondaryButtonAction { get; set; } = UserInteractiveDeviceButtonAction.Pan;
        public UserInteractiveDeviceButtonAction DeviceTertiaryButtonAction { get; set; } = UserInteractiveDeviceButtonAction.None;
        public bool RectangleZoomUnitsLinkYAxes { get; set; } = true;
        public RightToLeftZoomActionXY RightToLeftZoomAction { get; set; } = RightToLeftZoomActionXY.ZoomOut;
    }

    /// <summary>
    /// A vertical cursor line at ValueAtXAxis. It marks the tracked series at its X value: with
    /// SolveYValue set, where that function says; otherwise at the series' Y value there.
    /// </summary>
    public class LineSeriesCursor
    {
        private readonly ViewXY view;
        private double valueAtXAxis;

        public LineSeriesCursor(ViewXY view, AxisX axisX)
        {
            this.view = view;
            AxisX = axisX;
            LineStyle.Color = Color.Red;
        }

        internal AxisX AxisX { get; }
        public bool Visible { get; set; } = true;
        public LineStyle LineStyle { get; } = new LineStyle();
        public PointShapeStyle TrackPoint { get; } = new PointShapeStyle { Shape = Shape.Circle, Width = 7, Height = 7, Color1 = Color.Red };
        public CursorStyle Style { get; set; } = CursorStyle.Line;
        public object Tag { get; set; }
        public bool AllowUserInteraction { get; set; } = true;
        public bool SnapToPoints { get; set; }
        /// <summary>Chooses the series whose track points the cursor shows; all when not set.</summary>
        public Func<ITrackable, bool> TrackLineSeries { get; set; }
        /// <summary>Gives the screen position of a series at the cursor; the cursor solves it itself when not set.</summary>
        public Func<ITrackable, LineSeriesCoordinateSolveResult?> SolveYValue { get; set; }

        public event EventHandler<PositionChangedEventArgs> PositionChanged;

        public double ValueAtXAxis
        {
            get { return valueAtXAxis; }
            set
            {
                if (value == valueAtXAxis) return;
                valueAtXAxis = value;
                PositionChanged?.Invoke(this, new PositionChangedEventArgs(this, value));
                view?.Invalidate();
            }
        }

        public bool IsPositionOver(int x, int y, bool useDIP)
        {
            Rectangle graph = view.GraphRect;
            return Visible && y >= graph.Top && y <= graph.Bottom && Math.Abs(x - AxisX.ValueToCoordD(valueAtXAxis, useDIP)) <= 4;
        }

        /// <summary>Moves the cursor to the X value under the mouse, onto the nearest point if SnapToPoints.</summary>
        internal void MoveTo(int x)
        {
            double value;
            if (!AxisX.CoordToValue(x, out value, false, true)) return;
            if (SnapToPoints)
            {
                foreach (SeriesBaseXY series in view.AllSeries())
                {
                    if (!series.Visible) continue;
                    LineSeriesValueSolveResult r = series.SolveAt(value);
                    if (r.SolveStatus == LineSeriesSolveStatus.OK && r.NearestDataPointIndex >= 0)
                    {
                        value = series.PointAt(r.NearestDataPointIndex).X;
                        break;
                    }
                }
            }
            ValueAtXAxis = value;
        }

        internal void Draw(Graphics g)
        {
            if (!Visible) return;
            Rectangle graph = view.GraphRect;
            float x = (float)AxisX.ValueToCoordD(valueAtXAxis, false);
            if (x < graph.Left - 1 || x > graph.Right + 1) return;
            using (Pen pen = LineStyle.CreatePen())
                g.DrawLine(pen, x, graph.Top, x, graph.Bottom);
            foreach (SeriesBaseXY series in view.AllSeries())
            {
                var trackable = series as ITrackable;
                var pointSeries = series as PointLineSeriesBase;
                if (trackable == null || !series.Visible || (pointSeries != null && !pointSeries.CursorTrackEnabled)) continue;
                if (TrackLineSeries != null && !TrackLineSeries(trackable)) continue;
                if (SolveYValue != null)
                {
                    LineSeriesCoordinateSolveResult? r = SolveYValue(trackable);
                    if (r.HasValue && r.Value.SolveStatus == LineSeriesSolveStatus.OK)
                    {
                        TrackPoint.Draw(g, x, (float)r.Value.CoordTop);
                        if (r.Value.CoordBottom != r.Value.CoordTop)
                            TrackPoint.Draw(g, x, (float)r.Value.CoordBottom);
                    }
                }
                else
                {
                    LineSeriesValueSolveResult r = series.SolveAt(valueAtXAxis);
                    if (r.SolveStatus == LineSeriesSolveStatus.OK && series.AxisY != null)
                        TrackPoint.Draw(g, x, (float)series.AxisY.ValueToCoordD(r.YMax, false));
                }
            }
        }
    }

    /// <summary>The XY view: what the chart holds and where its graph area lies.</summary>
    public class ViewXY
    {
        private readonly LightningChart chart;

        internal ViewXY(LightningChart chart)
        {
            this.chart = chart;
            Action changed = Invalidate;
            XAxes.Changed = changed;
            YAxes.Changed = changed;
            PointLineSeries.Changed = changed;
            FreeformPointLineSeries.Changed = changed;
            ConstantLines.Changed = changed;
            Bands.Changed = changed;
            LineSeriesCursors.Changed = changed;
            Annotations.Changed = changed;
            AxisLayout.Segments.Changed = changed;
            XAxes.Add(new AxisX(this));
            YAxes.Add(new AxisY(this));
        }

        public AxisXList XAxes { get; } = new AxisXList();
        public AxisYList YAxes { get; } = new AxisYList();
        public PointLineSeriesList PointLineSeries { get; } = new PointLineSeriesList();
        public FreeformPointLineSeriesList FreeformPointLineSeries { get; } = new FreeformPointLineSeriesList();
        public ConstantLineList ConstantLines { get; } = new ConstantLineList();
        public BandList Bands { get; } = new BandList();
        public LineSeriesCursorList LineSeriesCursors { get; } = new LineSeriesCursorList();
        public AnnotationXYList Annotations { get; } = new AnnotationXYList();
        public LegendBoxXYList LegendBoxes { get; } = new LegendBoxXYList();
        public AxisLayout AxisLayout { get; } = new AxisLayout();
        public ZoomPanOptions ZoomPanOptions { get; } = new ZoomPanOptions();
        public Padding Margins { get; set; } = new Padding(70, 30, 20, 40);
        public Border Border { get; } = new Border();
        public Fill GraphBackground { get; } = new Fill { Color = Color.White };

        /// <summary>Raised before a mouse-wheel zoom changes the axis ranges; Cancel stops it.</summary>
        public event EventHandler<BeforeZoomingXYEventArgs> BeforeZooming;

        /// <summary>Axes made while the chart has the dark theme get light labels.</summary>
        internal bool IsDark
        {
            get { return chart.ColorTheme == ColorTheme.Dark; }
        }

        internal Rectangle GraphRect
        {
            get
            {
                Rectangle r = chart.ClientRectangle;
                return new Rectangle(r.Left + Margins.Left, r.Top + Margins.Top,
                    Math.Max(1, r.Width - Margins.Left - Margins.Right), Math.Max(1, r.Height - Margins.Top - Margins.Bottom));
            }
        }

        internal void Invalidate()
        {
            chart.RequestRepaint();
        }

        internal IEnumerable<SeriesBaseXY> AllSeries()
        {
            foreach (var s in PointLineSeries) yield return s;
            foreach (var s in FreeformPointLineSeries) yield return s;
        }

        private bool Segmented
        {
            get { return AxisLayout.YAxesLayout == YAxesLayout.Stacked || AxisLayout.YAxesLayout == YAxesLayout.Segmented; }
        }

        /// <summary>The rows (tops and bottoms in pixels) the graph is split into.</summary>
        internal List<RectangleF> GetRows()
        {
            var rows = new List<RectangleF>();
            Rectangle graph = GraphRect;
            var heights = new List<double>();
            if (AxisLayout.Segments.Count > 0)
                foreach (YAxisSegment s in AxisLayout.Segments) heights.Add(Math.Max(0, s.Height));
            else if (Segmented)
                foreach (AxisY y in YAxes) heights.Add(y.Visible ? 1 : 0);
            if (heights.Count == 0)
                heights.Add(1);
            double sum = 0;
            foreach (double h in heights) sum += h;
            if (sum <= 0) sum = 1;
            double gaps = AxisLayout.SegmentsGap * (heights.Count - 1);
            double free = Math.Max(1, graph.Height - gaps);
            double top = graph.Top;
            foreach (double h in heights)
            {
                double height = free * h / sum;
                rows.Add(new RectangleF(graph.Left, (float)top, graph.Width, (float)height));
                top += height + (h > 0 ? AxisLayout.SegmentsGap : 0);
            }
            return rows;
        }

        internal RectangleF GetAxisRow(AxisY axis)
        {
            List<RectangleF> rows = GetRows();
            int index = 0;
            if (AxisLayout.Segments.Count > 0)
                index = axis.SegmentIndex;
            else if (Segmented)
                index = YAxes.IndexOf(axis);
            if (index < 0 || index >= rows.Count) index = 0;
            return rows[index];
        }

        public GraphSegmentInfo GetGraphSegmentInfo()
        {
            Rectangle graph = GraphRect;
            List<RectangleF> rows = GetRows();
            var info = new GraphSegmentInfo
            {
                GraphX = graph.X,
                GraphY = graph.Y,
                GraphWidth = graph.Width,
                GraphHeight = graph.Height,
                SegmentTops = new double[rows.Count],
                SegmentBottoms = new double[rows.Count],
            };
            for (int i = 0; i < rows.Count; i++)
            {
                info.SegmentTops[i] = rows[i].Top;
                info.SegmentBottoms[i] = rows[i].Bottom;
            }
            return info;
        }

        /// <summary>Zooms the X axes (and, for AllAxes, the Y axes) around a point by a factor.</summary>
        internal void WheelZoom(Point p, int delta)
        {
            // Only WheelZooming.None is told apart here: every other mode zooms the X axes, and Y
            // axes join in only when AxisWheelAction is AllAxes. In the library, Horizontal and
            // Vertical limit wheel zooming to the X axes or the Y axes.
            if (ZoomPanOptions.WheelZooming == WheelZooming.None) return;
            double factor = delta > 0 ? 0.8 : 1.25;
            var xRanges = new List<RangeChangedEventArgs>();
            var yRanges = new List<RangeChangedEventArgs>();
            var xCenters = new List<double>();
            foreach (AxisX x in XAxes)
            {
                double c;
                if (!x.ZoomingEnabled || !x.CoordToValue(p.X, out c, false)) continue;
                xRanges.Add(new RangeChangedEventArgs(x, c - (c - x.Minimum) * factor, c + (x.Maximum - c) * factor));
            }
            if (ZoomPanOptions.AxisWheelAction == AxisWheelAction.AllAxes)
            {
                foreach (AxisY y in YAxes)
                {
                    double c;
                    if (!y.ZoomingEnabled || !y.Visible || !y.CoordToValue(p.Y, out c, false)) continue;
                    RectangleF row = GetAxisRow(y);
                    if (p.Y < row.Top || p.Y > row.Bottom) continue;
                    yRanges.Add(new RangeChangedEventArgs(y, c - (c - y.Minimum) * factor, c + (y.Maximum - c) * factor));
                }
            }
            var args = new BeforeZoomingXYEventArgs(xRanges, yRanges);
            BeforeZooming?.Invoke(this, args);
            if (args.Cancel) return;
            foreach (RangeChangedEventArgs r in xRanges) r.Axis.SetRange(r.NewMin, r.NewMax);
            foreach (RangeChangedEventArgs r in yRanges) r.Axis.SetRange(r.NewMin, r.NewMax);
        }

        /// <summary>
        /// dy is not used and only X axes move, so dragging never shifts a Y range in this stub. In
        /// the library, panning with the mouse shifts the Y axes as well.
        /// </summary>
        internal void Pan(int dx, int dy)
        {
            foreach (AxisX x in XAxes)
            {
                if (!x.PanningEnabled) continue;
                double a, b;
                if (x.CoordToValue(0, out a, false) && x.CoordToValue(dx, out b, false))
                    x.SetRange(x.Minimum - (b - a), x.Maximum - (b - a));
            }
        }
    }
}
