// Stand-in for LightningChart's XY series (LightningChartLib.WinForms.Charting.SeriesXY and
// .EventMarkers): point-line series that hold their points and draw them against their X/Y axes,
// solve Y at an X value and hit-test the mouse; horizontal constant lines and X/Y bands that the
// user may drag; event markers drawn at a point of a series.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using LightningChartLib.WinForms.Charting.Axes;
using LightningChartLib.WinForms.Charting.EventMarkers;
using LightningChartLib.WinForms.Charting.Titles;
using LightningChartLib.WinForms.Charting.Views.ViewXY;

namespace LightningChartLib.WinForms.Charting.SeriesXY
{
    /// <summary>A series a line-series cursor can follow.</summary>
    public interface ITrackable
    {
    }

    /// <summary>What every XY element shares: its view, axes and visibility.</summary>
    public abstract class SeriesBaseXY
    {
        internal readonly ViewXY View;
        private readonly AxisX ownAxisX;
        private readonly AxisY ownAxisY;
        private bool visible = true;

        protected SeriesBaseXY(ViewXY view, AxisX axisX, AxisY axisY)
        {
            View = view;
            ownAxisX = axisX;
            ownAxisY = axisY;
            AssignXAxisIndex = view.XAxes.IndexOf(axisX);
            AssignYAxisIndex = view.YAxes.IndexOf(axisY);
        }

        public bool Visible { get { return visible; } set { visible = value; View?.Invalidate(); } }
        public SeriesTitle Title { get; } = new SeriesTitle();
        public int AssignXAxisIndex { get; set; }
        public int AssignYAxisIndex { get; set; }
        public bool AllowUserInteraction { get; set; } = true;
        public bool LimitYToStackSegment { get; set; }
        public bool ShowInLegendBox { get; set; } = true;
        public LineStyle LineStyle { get; } = new LineStyle();
        public object Tag { get; set; }

        internal AxisX AxisX
        {
            get { return AssignXAxisIndex >= 0 && AssignXAxisIndex < View.XAxes.Count ? View.XAxes[AssignXAxisIndex] : ownAxisX; }
        }

        internal AxisY AxisY
        {
            get { return AssignYAxisIndex >= 0 && AssignYAxisIndex < View.YAxes.Count ? View.YAxes[AssignYAxisIndex] : ownAxisY; }
        }

        public abstract bool IsPositionOver(int x, int y, bool useDIP);

        internal abstract void Draw(Graphics g);

        internal virtual LineSeriesValueSolveResult SolveAt(double x)
        {
            return new LineSeriesValueSolveResult { SolveStatus = LineSeriesSolveStatus.NoPointsFound, NearestDataPointIndex = -1 };
        }

        internal virtual SeriesPoint PointAt(int index)
        {
            return new SeriesPoint();
        }

        /// <summary>Clip rectangle: the series' Y segment when limited to it, else the graph.</summary>
        internal RectangleF ClipRect
        {
            get
            {
                Rectangle graph = View.GraphRect;
                if (!LimitYToStackSegment || AxisY == null) return graph;
                return View.GetAxisRow(AxisY);
            }
        }
    }

    /// <summary>A series of points joined by lines; the base of both point-line series.</summary>
    public abstract class PointLineSeriesBase : SeriesBaseXY, ITrackable
    {
        private SeriesPoint[] points = new SeriesPoint[0];
        private bool highlighted;

        protected PointLineSeriesBase(ViewXY view, AxisX axisX, AxisY axisY) : base(view, axisX, axisY)
        {
            SeriesEventMarkers.Changed = () => View.Invalidate();
        }

        /// <summary>The points (X, Y); a NaN Y breaks the line when DataBreaking is enabled.</summary>
        public SeriesPoint[] Points
        {
            get { return points; }
            set { points = value ?? new SeriesPoint[0]; View.Invalidate(); }
        }

        public int PointCount { get { return points.Length; } }
        public SeriesEventMarkerList SeriesEventMarkers { get; } = new SeriesEventMarkerList();
        public DataBreakingOptions DataBreaking { get; } = new DataBreakingOptions();
        public PointShapeStyle PointStyle { get; } = new PointShapeStyle { Width = 3, Height = 3 };
        public bool PointsVisible { get; set; }
        public bool LineVisible { get; set; } = true;
        public bool CursorTrackEnabled { get; set; } = true;

        public void AddPoints(SeriesPoint[] newPoints, bool invalidateChart)
        {
            var all = new SeriesPoint[points.Length + newPoints.Length];
            points.CopyTo(all, 0);
            newPoints.CopyTo(all, points.Length);
            points = all;
            if (invalidateChart) View.Invalidate();
        }

        public void Clear()
        {
            Points = new SeriesPoint[0];
        }

        public void SetHighlight() { highlighted = true; View.Invalidate(); }
        public void RemoveHighlight() { highlighted = false; View.Invalidate(); }

        internal override SeriesPoint PointAt(int index) { return points[index]; }

        /// <summary>The smallest and largest Y of the points with xMin &lt;= X &lt;= xMax; False when there are none.</summary>
        public bool GetMinMaxFromXRange(out double yMin, out double yMax, double xMin, double xMax, bool includeOutsideNeighbours)
        {
            yMin = double.MaxValue;
            yMax = double.MinValue;
            bool found = false;
            foreach (SeriesPoint p in points)
            {
                if (p.X < xMin || p.X > xMax || double.IsNaN(p.Y)) continue;
                yMin = Math.Min(yMin, p.Y);
                yMax = Math.Max(yMax, p.Y);
                found = true;
            }
            if (!found) { yMin = 0; yMax = 0; }
            return found;
        }

        /// <summary>The Y value(s) of every line segment that crosses x.</summary>
        internal List<LineSeriesValueSolveResult> SolveAll(double x)
        {
            var results = new List<LineSeriesValueSolveResult>();
            for (int i = 0; i < points.Length; i++)
            {
                SeriesPoint a = points[i];
                if (double.IsNaN(a.Y)) continue;
                if (a.X == x)
                {
                    results.Add(new LineSeriesValueSolveResult { YMin = a.Y, YMax = a.Y, NearestDataPointIndex = i });
                    continue;
                }
                if (i + 1 >= points.Length) continue;
                SeriesPoint b = points[i + 1];
                if (double.IsNaN(b.Y) || b.X == x) continue;
                if ((a.X < x && x < b.X) || (b.X < x && x < a.X))
                {
                    double y = a.Y + (b.Y - a.Y) * (x - a.X) / (b.X - a.X);
                    int nearest = Math.Abs(a.X - x) <= Math.Abs(b.X - x) ? i : i + 1;
                    results.Add(new LineSeriesValueSolveResult { YMin = y, YMax = y, NearestDataPointIndex = nearest });
                }
            }
            return results;
        }

        internal override LineSeriesValueSolveResult SolveAt(double x)
        {
            List<LineSeriesValueSolveResult> all = SolveAll(x);
            if (all.Count == 0)
                return base.SolveAt(x);
            LineSeriesValueSolveResult r = all[0];
            foreach (LineSeriesValueSolveResult o in all)
            {
                r.YMin = Math.Min(r.YMin, o.YMin);
                r.YMax = Math.Max(r.YMax, o.YMax);
            }
            r.SolveStatus = LineSeriesSolveStatus.OK;
            return r;
        }

        /// <summary>
        /// useDIP is ignored here as well, so x and y are always taken as the view's pixels;
        /// LightningChart reads them as device-independent pixels when useDIP is true.
        /// </summary>
        public override bool IsPositionOver(int x, int y, bool useDIP)
        {
            if (!Visible || points.Length == 0 || AxisX == null || AxisY == null) return false;
            PointF prev = PointF.Empty;
            bool hasPrev = false;
            foreach (SeriesPoint p in points)
            {
                if (double.IsNaN(p.Y)) { hasPrev = false; continue; }
                var cur = new PointF((float)AxisX.ValueToCoordD(p.X, false), (float)AxisY.ValueToCoordD(p.Y, false));
                if (Math.Abs(cur.X - x) <= 4 && Math.Abs(cur.Y - y) <= 4) return true;
                if (hasPrev && LineVisible && DistanceToSegment(x, y, prev, cur) <= 4) return true;
                prev = cur;
                hasPrev = true;
            }
            return false;
        }

        private static double DistanceToSegment(double x, double y, PointF a, PointF b)
        {
            double dx = b.X - a.X, dy = b.Y - a.Y;
            double len = dx * dx + dy * dy;
            double t = len == 0 ? 0 : Math.Max(0, Math.Min(1, ((x - a.X) * dx + (y - a.Y) * dy) / len));
            double px = a.X + t * dx - x, py = a.Y + t * dy - y;
            return Math.Sqrt(px * px + py * py);
        }

        internal override void Draw(Graphics g)
        {
            if (!Visible || AxisX == null || AxisY == null) return;
            Region oldClip = g.Clip;
            g.SetClip(ClipRect);
            using (Pen pen = LineStyle.CreatePen(highlighted ? 2f : 1f))
            {
                var run = new List<PointF>();
                foreach (SeriesPoint p in points)
                {
                    if (double.IsNaN(p.Y) || double.IsNaN(p.X))
                    {
                        DrawRun(g, pen, run);
                        run.Clear();
                        continue;
                    }
                    var cur = new PointF(Clamp(AxisX.ValueToCoordD(p.X, false)), Clamp(AxisY.ValueToCoordD(p.Y, false)));
                    // Points on the same pixel column are drawn once, as the span between them.
                    if (run.Count >= 2 && (int)run[run.Count - 1].X == (int)cur.X && (int)run[run.Count - 2].X == (int)cur.X)
                    {
                        float lo = Math.Min(run[run.Count - 2].Y, run[run.Count - 1].Y), hi = Math.Max(run[run.Count - 2].Y, run[run.Count - 1].Y);
                        run[run.Count - 2] = new PointF(cur.X, Math.Min(lo, cur.Y));
                        run[run.Count - 1] = new PointF(cur.X, Math.Max(hi, cur.Y));
                        continue;
                    }
                    run.Add(cur);
                }
                DrawRun(g, pen, run);
            }
            g.Clip = oldClip;
            foreach (SeriesEventMarker marker in SeriesEventMarkers)
                marker.Draw(g, this);
        }

        private void DrawRun(Graphics g, Pen pen, List<PointF> run)
        {
            if (run.Count == 0) return;
            if (LineVisible && run.Count > 1)
                g.DrawLines(pen, run.ToArray());
            if (PointsVisible || (LineVisible && run.Count == 1))
                foreach (PointF p in run)
                    PointStyle.Draw(g, p.X, p.Y);
        }

        private static float Clamp(double v)
        {
            return (float)Math.Max(-1e6, Math.Min(1e6, double.IsNaN(v) ? 0 : v));
        }
    }

    /// <summary>A point-line series whose X values rise with the index (a time series).</summary>
    public class PointLineSeries : PointLineSeriesBase
    {
        public PointLineSeries(ViewXY view, AxisX axisX, AxisY axisY) : base(view, axisX, axisY)
        {
        }

        public bool ScrollingStabilizing { get; set; }

        /// <summary>The series' Y value at x (interpolated between the points around it).</summary>
        public LineSeriesValueSolveResult SolveYValueAtXValue(double x)
        {
            return SolveAt(x);
        }
    }

    /// <summary>A point-line series whose points may lie in any order.</summary>
    public class FreeformPointLineSeries : PointLineSeriesBase
    {
        public FreeformPointLineSeries(ViewXY view, AxisX axisX, AxisY axisY) : base(view, axisX, axisY)
        {
        }

        /// <summary>One result for every place where the series crosses x.</summary>
        public IList<LineSeriesValueSolveResult> SolveYValuesAtXValue(double x)
        {
            List<LineSeriesValueSolveResult> all = SolveAll(x);
            for (int i = 0; i < all.Count; i++)
            {
                LineSeriesValueSolveResult r = all[i];
                r.SolveStatus = LineSeriesSolveStatus.OK;
                all[i] = r;
            }
            return all;
        }
    }

    /// <summary>A horizontal line at Value of its Y axis; the user may drag it when AllowMoveByUser.</summary>
    public class ConstantLine : SeriesBaseXY
    {
        private double value;

        public ConstantLine(ViewXY view, AxisX axisX, AxisY axisY) : base(view, axisX, axisY)
        {
            LineStyle.Color = Color.Gray;
        }

        public bool AllowMoveByUser { get; set; }
        public bool IncludeInAutoFit { get; set; } = true;

        public double Value
        {
            get { return value; }
            set
            {
                if (this.value == value) return;
                this.value = value;
                ValueChanged?.Invoke(this, new ValueChangedEventArgs(value));
                View.Invalidate();
            }
        }

        public event MouseEventHandler MouseDown;
        public event MouseEventHandler MouseUp;
        public event EventHandler<ValueChangedEventArgs> ValueChanged;

        internal void OnMouseDown(MouseEventArgs e) { MouseDown?.Invoke(this, e); }
        internal void OnMouseUp(MouseEventArgs e) { MouseUp?.Invoke(this, e); }

        public override bool IsPositionOver(int x, int y, bool useDIP)
        {
            if (!Visible || AxisY == null) return false;
            Rectangle graph = View.GraphRect;
            return x >= graph.Left && x <= graph.Right && Math.Abs(y - AxisY.ValueToCoordD(value, useDIP)) <= Math.Max(4, LineStyle.Width);
        }

        internal override void Draw(Graphics g)
        {
            if (!Visible || AxisY == null) return;
            Rectangle graph = View.GraphRect;
            float y = (float)AxisY.ValueToCoordD(value, false);
            if (y < graph.Top - 1 || y > graph.Bottom + 1) return;
            using (Pen pen = LineStyle.CreatePen())
                g.DrawLine(pen, graph.Left, y, graph.Right, y);
        }
    }

    /// <summary>A filled band between ValueBegin and ValueEnd of the X axis (Binding XAxis) or Y axis.</summary>
    public class Band : SeriesBaseXY
    {
        private double valueBegin, valueEnd;

        public Band(ViewXY view, AxisX axisX, AxisY axisY) : base(view, axisX, axisY)
        {
            Fill.Color = Color.FromArgb(60, Color.SteelBlue);
        }

        public Fill Fill { get; } = new Fill();
        public float BorderWidth { get; set; } = 1f;
        public bool Behind { get; set; }
        public AxisBinding Binding { get; set; } = AxisBinding.XAxis;
        public Highlight Highlight { get; set; } = Highlight.None;
        public bool AllowMoveByUser { get; set; } = true;
        /// <summary>
        /// Nothing in this stub lets the user resize a band by dragging, whatever this is set to;
        /// in LightningChart, a true value lets the user drag the band's edges.
        /// </summary>
        public bool AllowResizeByUser { get; set; } = true;
        public double ValueBegin { get { return valueBegin; } set { valueBegin = value; View.Invalidate(); } }
        public double ValueEnd { get { return valueEnd; } set { valueEnd = value; View.Invalidate(); } }

        public void SetValues(double begin, double end)
        {
            valueBegin = begin;
            valueEnd = end;
            View.Invalidate();
        }

        internal RectangleF Bounds
        {
            get
            {
                Rectangle graph = View.GraphRect;
                if (Binding == AxisBinding.XAxis)
                {
                    double a = AxisX.ValueToCoordD(valueBegin, false), b = AxisX.ValueToCoordD(valueEnd, false);
                    return RectangleF.FromLTRB((float)Math.Max(graph.Left, Math.Min(a, b)), graph.Top, (float)Math.Min(graph.Right, Math.Max(a, b)), graph.Bottom);
                }
                double c = AxisY.ValueToCoordD(valueBegin, false), d = AxisY.ValueToCoordD(valueEnd, false);
                return RectangleF.FromLTRB(graph.Left, (float)Math.Max(graph.Top, Math.Min(c, d)), graph.Right, (float)Math.Min(graph.Bottom, Math.Max(c, d)));
            }
        }

        public override bool IsPositionOver(int x, int y, bool useDIP)
        {
            return Visible && Bounds.Contains(x, y);
        }

        /// <summary>Shifts the band by a pixel distance along its axis.</summary>
        internal void MoveBy(int dx, int dy)
        {
            double a, b;
            if (Binding == AxisBinding.XAxis)
            {
                if (!AxisX.CoordToValue(0, out a, false) || !AxisX.CoordToValue(dx, out b, false)) return;
            }
            else if (!AxisY.CoordToValue(0, out a, false) || !AxisY.CoordToValue(dy, out b, false)) return;
            SetValues(valueBegin + (b - a), valueEnd + (b - a));
        }

        internal override void Draw(Graphics g)
        {
            if (!Visible) return;
            RectangleF r = Bounds;
            if (r.Width <= 0 || r.Height <= 0) return;
            if (Fill.Style != RectFillStyle.None)
                using (var brush = new SolidBrush(Fill.Color))
                    g.FillRectangle(brush, r);
            if (BorderWidth > 0)
                using (var pen = new Pen(Color.FromArgb(255, Fill.Color), BorderWidth))
                    g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height);
            if (Title.Visible && !string.IsNullOrEmpty(Title.Text))
                using (var brush = new SolidBrush(Title.Color))
                    g.DrawString(Title.Text, Title.Font, brush, Title.HorizontalAlign == AlignmentHorizontal.Right ? r.Right - g.MeasureString(Title.Text, Title.Font).Width : r.Left, r.Top);
        }
    }
}

namespace LightningChartLib.WinForms.Charting.EventMarkers
{
    public class EventMarkerTitle
    {
        public bool Visible { get; set; } = true;
        public string Text { get; set; } = "";
        public Color Color { get; set; } = Color.Black;
        public Font Font { get; set; } = System.Windows.Forms.Control.DefaultFont;
        public AlignmentHorizontal HorizontalAlign { get; set; } = AlignmentHorizontal.Center;
        public AlignmentVertical VerticalAlign { get; set; } = AlignmentVertical.Top;
    }

    /// <summary>A symbol (and label) at XValue/YValue of the series it belongs to.</summary>
    public class SeriesEventMarker
    {
        public SeriesEventMarker(SeriesXY.SeriesBaseXY series) { }

        public EventMarkerTitle Label { get; } = new EventMarkerTitle();
        public SeriesMarkerPointShapeStyle Symbol { get; } = new SeriesMarkerPointShapeStyle();
        public bool Visible { get; set; } = true;
        public double XValue { get; set; }
        public double YValue { get; set; }
        public SeriesEventMarkerHorizontalPosition HorizontalPosition { get; set; }
        public SeriesEventMarkerVerticalPosition VerticalPosition { get; set; }
        public bool ClipInsideGraph { get; set; }

        internal void Draw(Graphics g, SeriesXY.SeriesBaseXY series)
        {
            if (!Visible || series.AxisX == null || series.AxisY == null) return;
            float x = (float)series.AxisX.ValueToCoordD(XValue, false), y = (float)series.AxisY.ValueToCoordD(YValue, false);
            RectangleF graph = series.View.GraphRect;
            if (ClipInsideGraph && !graph.Contains(x, y)) return;
            Symbol.Draw(g, x, y);
            if (Label.Visible && !string.IsNullOrEmpty(Label.Text))
            {
                SizeF size = g.MeasureString(Label.Text, Label.Font);
                using (var brush = new SolidBrush(Label.Color))
                    g.DrawString(Label.Text, Label.Font, brush, x - size.Width / 2, y - Symbol.Height - size.Height);
            }
        }
    }
}
