// Stand-in for LightningChart's axes (LightningChartLib.WinForms.Charting.Axes): an X or Y axis
// holds its range and look, converts between values and pixels of the graph area the chart gives
// it, and yields the tick values the renderer labels.
using System;
using System.Collections.Generic;
using System.Drawing;
using LightningChartLib.WinForms.Charting.Titles;
using LightningChartLib.WinForms.Charting.Views.ViewXY;

namespace LightningChartLib.WinForms.Charting.Axes
{
    public class ScaleNibs
    {
        public SizeFloatXY Size { get; } = new SizeFloatXY { Width = 5f, Height = 5f };
    }

    public abstract class AxisBase
    {
        private double minimum, maximum = 10;
        internal readonly ViewXY View;

        protected AxisBase(ViewXY view)
        {
            View = view;
            if (view != null && view.IsDark)
                LabelsColor = AxisColor = MajorDivTickStyle.Color = MinorDivTickStyle.Color = Color.White;
        }

        public double Minimum { get { return minimum; } set { SetRange(value, maximum); } }
        public double Maximum { get { return maximum; } set { SetRange(minimum, value); } }
        public bool Reversed { get; set; }
        public bool Visible { get; set; } = true;
        public bool LabelsVisible { get; set; } = true;
        public Color LabelsColor { get; set; } = Color.Black;
        public Font LabelsFont { get; set; } = System.Windows.Forms.Control.DefaultFont;
        public Color AxisColor { get; set; } = Color.Black;
        public float AxisThickness { get; set; } = 1f;
        public GridOptions MajorGrid { get; } = new GridOptions();
        public AxisTickStyle MajorDivTickStyle { get; } = new AxisTickStyle();
        public AxisTickStyle MinorDivTickStyle { get; } = new AxisTickStyle();
        public ScaleNibs ScaleNibs { get; } = new ScaleNibs();
        public UnitsTitle Units { get; } = new UnitsTitle { Visible = false };
        public bool ZoomingEnabled { get; set; } = true;
        public bool PanningEnabled { get; set; } = true;
        public bool AllowUserInteraction { get; set; } = true;
        public bool AutoDivSpacing { get; set; } = true;
        public int MajorDivCount { get; set; } = 5;
        public double MajorDiv { get; set; }
        public int MinorDivCount { get; set; }
        public bool KeepDivCountOnRangeChange { get; set; }
        public object Tag { get; set; }

        /// <summary>Raised when the range changes (SetRange, Minimum/Maximum, zooming, panning).</summary>
        public event EventHandler<RangeChangedEventArgs> RangeChanged;

        /// <summary>Sets both ends at once; returns whether the range changed.</summary>
        public bool SetRange(double min, double max)
        {
            if (min == minimum && max == maximum)
                return false;
            minimum = min;
            maximum = max;
            RangeChanged?.Invoke(this, new RangeChangedEventArgs(this, min, max));
            View?.Invalidate();
            return true;
        }

        /// <summary>The pixel span (start, length) of this axis on the chart.</summary>
        internal abstract void GetSpan(out double start, out double length, out bool increasingDown);

        /// <summary>
        /// The useDIP argument is ignored in this stub, so the result is always in the view's own
        /// pixels; in LightningChart, useDIP chooses between device-independent pixels and physical
        /// pixels.
        /// </summary>
        public double ValueToCoordD(double value, bool useDIP)
        {
            double start, length;
            bool down;
            GetSpan(out start, out length, out down);
            double range = maximum - minimum;
            double ratio = range == 0 ? 0 : (value - minimum) / range;
            if (Reversed != down)
                ratio = 1 - ratio;
            return start + ratio * length;
        }

        public int ValueToCoord(double value, bool useDIP)
        {
            double coord = ValueToCoordD(value, useDIP);
            if (double.IsNaN(coord)) return 0;
            return (int)Math.Round(Math.Max(int.MinValue / 2, Math.Min(int.MaxValue / 2, coord)));
        }

        /// <summary>Converts a pixel coordinate to an axis value; False when the axis has no span.</summary>
        public bool CoordToValue(int coord, out double value, bool useDIP)
        {
            return CoordToValue(coord, out value, useDIP, false);
        }

        public bool CoordToValue(int coord, out double value, bool useDIP, bool clampToRange)
        {
            double start, length;
            bool down;
            GetSpan(out start, out length, out down);
            value = minimum;
            if (length <= 0)
                return false;
            double ratio = (coord - start) / length;
            if (clampToRange)
                ratio = Math.Max(0, Math.Min(1, ratio));
            if (Reversed != down)
                ratio = 1 - ratio;
            value = minimum + ratio * (maximum - minimum);
            return true;
        }

        /// <summary>The values of the major ticks within the range.</summary>
        public double[] GetMajorTicks()
        {
            var ticks = new List<double>();
            double min = Math.Min(minimum, maximum), max = Math.Max(minimum, maximum);
            double range = max - min;
            if (range <= 0 || double.IsNaN(range) || double.IsInfinity(range))
                return new[] { min };
            double step;
            if (!AutoDivSpacing && MajorDiv > 0)
                step = MajorDiv;
            else if (!AutoDivSpacing && MajorDivCount > 0)
                step = range / MajorDivCount;
            else
                step = NiceStep(range / Math.Max(2, MajorDivCount));
            if (range / step > 1000)
                step = range / 1000;
            double first = Math.Ceiling(min / step - 1e-9) * step;
            for (double v = first; v <= max + step * 1e-9; v += step)
                ticks.Add(Math.Abs(v) < step * 1e-9 ? 0 : v);
            return ticks.ToArray();
        }

        internal static double NiceStep(double rough)
        {
            double exp = Math.Pow(10, Math.Floor(Math.Log10(rough)));
            double f = rough / exp;
            return (f < 1.5 ? 1 : f < 3 ? 2 : f < 7 ? 5 : 10) * exp;
        }

        internal virtual string FormatLabel(double value)
        {
            return value.ToString("G6");
        }

        /// <summary>Whether the point lies on the axis's own strip beside the graph.</summary>
        public abstract bool IsPositionOver(int x, int y, bool useDIP);

        internal void Zoom(double factor, double center)
        {
            SetRange(center - (center - Minimum) * factor, center + (Maximum - center) * factor);
        }
    }

    public class AxisX : AxisBase
    {
        private DateTime dateOrigin = new DateTime(1, 1, 1);

        public AxisX(ViewXY view) : base(view) { }

        public AxisXTitle Title { get; } = new AxisXTitle();
        public AxisValueType ValueType { get; set; } = AxisValueType.Number;
        public string LabelsTimeFormat { get; set; } = "HH:mm:ss";
        public bool AutoFormatLabels { get; set; } = true;
        public ScaleBreakList ScaleBreaks { get; } = new ScaleBreakList();
        public bool EndPointLabelsVisible { get; set; }
        public bool PreferEndPointLabelsOverNearbyMajorTick { get; set; }
        public XAxisScrollMode ScrollMode { get; set; } = XAxisScrollMode.None;
        public double SweepingGap { get; set; }
        public Alignment LabelsPosition { get; set; } = Alignment.Positive;

        /// <summary>DateTime axis values count seconds from this date.</summary>
        public void SetDateOrigin(DateTime origin)
        {
            dateOrigin = origin;
        }

        public DateTime AxisValueToDateTime(double value)
        {
            return dateOrigin.AddSeconds(value);
        }

        internal override string FormatLabel(double value)
        {
            if (ValueType == AxisValueType.DateTime || ValueType == AxisValueType.Time)
            {
                try { return AxisValueToDateTime(value).ToString(string.IsNullOrEmpty(LabelsTimeFormat) ? "HH:mm:ss" : LabelsTimeFormat); }
                catch (ArgumentOutOfRangeException) { return ""; }
                catch (FormatException) { return ""; }
            }
            return base.FormatLabel(value);
        }

        internal override void GetSpan(out double start, out double length, out bool increasingDown)
        {
            Rectangle graph = View != null ? View.GraphRect : Rectangle.Empty;
            start = graph.Left;
            length = graph.Width;
            increasingDown = false;
        }

        public override bool IsPositionOver(int x, int y, bool useDIP)
        {
            Rectangle graph = View.GraphRect;
            return Visible && x >= graph.Left && x <= graph.Right && y > graph.Bottom && y <= graph.Bottom + 30;
        }
    }

    public class AxisY : AxisBase
    {
        public AxisY(ViewXY view) : base(view) { }

        public AxisYTitle Title { get; } = new AxisYTitle();
        /// <summary>The Y segment (row) of the graph the axis is drawn in, for a segmented layout.</summary>
        public int SegmentIndex { get; set; }
        public bool AllowAutoYFit { get; set; } = true;

        internal override void GetSpan(out double start, out double length, out bool increasingDown)
        {
            RectangleF row = View != null ? View.GetAxisRow(this) : RectangleF.Empty;
            // Values grow upwards: the top of the row is the maximum.
            start = row.Top;
            length = row.Height;
            increasingDown = true;
        }

        public override bool IsPositionOver(int x, int y, bool useDIP)
        {
            RectangleF row = View.GetAxisRow(this);
            return Visible && y >= row.Top && y <= row.Bottom && x < View.GraphRect.Left && x >= View.GraphRect.Left - 50;
        }
    }
}
