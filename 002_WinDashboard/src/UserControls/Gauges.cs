/*
 * Draws the gauge controls of a dashboard page with GDI+, apart from the slider at the end. A
 * shared static helper maps values onto the scale, formats labels, and paints either a round dial
 * or a straight bar. Each gauge control keeps three pointer values, and setting any of them
 * requests a repaint through Invalidate. setupGauge copies captions and values from the
 * GaugeObject model, and OnPaint then picks the arc angles or bar direction and hands drawing to
 * the helper. The slider instead wraps a C1Gauge linear gauge and forwards its mouse and focus
 * events.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;

namespace WinDashboard.UserControls
{
    /// <summary>
    /// Gauges of a dashboard page, drawn from their model (scale ends, intervals, colours) with the
    /// pointer at Value (and the extra pointers at Value1/Value2). Each gauge derives straight from
    /// Transparent; GaugeDrawing holds the drawing and value handling they share.
    /// </summary>
    internal interface IGaugeControl
    {
        /// <summary>
        /// May be null; every GaugeDrawing helper then falls back to a 0..100 scale and draws no
        /// extra pointers.
        /// </summary>
        GaugeObject Model { get; set; }
        string UnitCaption { get; set; }
        string UnitCaption2 { get; set; }
        double Value { get; set; }
        double Value1 { get; set; }
        double Value2 { get; set; }
        void setupGauge();
        void Invalidate();
    }

    internal static class GaugeDrawing
    {
        /// <summary>
        /// Lower scale end; with no model it is 0.
        /// </summary>
        private static double Min(IGaugeControl g) => g.Model?.CalcMinValue ?? 0;
        /// <summary>
        /// Upper scale end; when there is no model or the range is empty or inverted, it becomes
        /// Min+100, so Fraction never divides by zero. For example, min 20 and max 20 give a
        /// 20..120 scale.
        /// </summary>
        private static double Max(IGaugeControl g) => g.Model == null || g.Model.CalcMaxValue <= g.Model.CalcMinValue ? Min(g) + 100 : g.Model.CalcMaxValue;

        private static float Fraction(IGaugeControl g, double v)
        {
            // Position of v along the scale, clamped to 0..1. With a 0..200 scale, 50 gives 0.25,
            // 250 gives 1 and -10 gives 0, so out-of-range values pin to the scale ends.
            return (float)Math.Max(0, Math.Min(1, (v - Min(g)) / (Max(g) - Min(g))));
        }

        private static string Format(IGaugeControl g, double v)
        {
            string f = g.Model?.LabelFormat;
            try
            {
                // Without a model format, G4 keeps four significant digits: 1234.5 becomes "1235"
                // and 12345 becomes "1.235E+04".
                return string.IsNullOrEmpty(f) ? v.ToString("G4", CultureInfo.CurrentCulture) : v.ToString(f, CultureInfo.CurrentCulture);
            }
            catch (FormatException)
            {
                // An invalid custom format string throws FormatException, so the default number
                // format is used instead of failing the paint.
                return v.ToString(CultureInfo.CurrentCulture);
            }
        }

        private static bool HasPointer(IGaugeControl g, int i)
        {
            if (g.Model == null)
                return false;
            // Index 1 picks pointer1; any other index picks pointer2.
            var p = i == 1 ? g.Model.Pointer?.pointer1 : g.Model.Pointer?.pointer2;
            // An extra needle is drawn only when its pointer exists and IsHasParameter reports
            // true.
            return p != null && p.IsHasParameter();
        }

        /// <summary>Takes unit and pointer values from the model (when there is one), then redraws.</summary>
        internal static void Setup(IGaugeControl g)
        {
            // Each assignment below goes through the control's setter, which already calls
            // Invalidate; WinForms merges these into one pending repaint.
            if (g.Model != null)
            {
                g.UnitCaption = g.Model.UnitCaption;
                g.UnitCaption2 = g.Model.UnitCaption2;
                g.Value = g.Model.Value;
                g.Value1 = g.Model.Value1;
                g.Value2 = g.Model.Value2;
            }
            // Also redraws when there is no model, so the gauge still shows its fallback scale.
            g.Invalidate();
        }

        /// <summary>Stores a pointer value of the gauge and redraws it.</summary>
        internal static void Set(IGaugeControl g, ref double f, double v)
        {
            // Passed by ref so one helper serves the three backing fields of every gauge class.
            f = v;
            g.Invalidate();
        }

        /// <summary>Round scale from startAngle over sweep degrees.</summary>
        internal static void DrawDial(Graphics gr, IGaugeControl g, float startAngle, float sweep, RectangleF r)
        {
            gr.SmoothingMode = SmoothingMode.AntiAlias;
            // Angles are in degrees, measured clockwise from the positive x-axis because GDI+ y
            // grows downward.
            using (var pen = new Pen(Color.DimGray, 2))
                gr.DrawArc(pen, r, startAngle, sweep);
            var c = new PointF(r.Left + r.Width / 2, r.Top + r.Height / 2);
            // Radius is taken from the width; callers pass square rectangles.
            float radius = r.Width / 2;
            // Label step is the model's IntervalLabel if positive, else a tenth of the range
            // (0..200 gives 20, so 11 labels).
            double interval = g.Model != null && g.Model.IntervalLabel > 0 ? g.Model.IntervalLabel : (Max(g) - Min(g)) / 10;
            // Label count is rounded and capped at 50. For example, 0..100 with step 30 gives
            // 3.33, rounded to 3, so labels sit at 0, 30, 60 and 90. A 0..1000 scale with step 5
            // stops at 250.
            int n = (int)Math.Min(50, Math.Round((Max(g) - Min(g)) / interval));
            using (var font = new Font("Microsoft Sans Serif", 7f))
            {
                for (int i = 0; i <= n; i++)
                {
                    double v = Min(g) + i * interval;
                    // Radians for Cos/Sin. On Gauge1 (start 135, sweep 270), the mid-scale value
                    // lands at 270°, which points straight up.
                    double a = (startAngle + sweep * Fraction(g, v)) * Math.PI / 180;
                    var p1 = new PointF(c.X + (float)Math.Cos(a) * radius, c.Y + (float)Math.Sin(a) * radius);
                    // Tick mark runs from the rim 6 px inward.
                    var p2 = new PointF(c.X + (float)Math.Cos(a) * (radius - 6), c.Y + (float)Math.Sin(a) * (radius - 6));
                    gr.DrawLine(Pens.Black, p1, p2);
                    string s = Format(g, v);
                    var sz = gr.MeasureString(s, font);
                    // Label centre sits 14 px inside the rim; half the measured size is subtracted
                    // so the text is centred on that point.
                    var pl = new PointF(c.X + (float)Math.Cos(a) * (radius - 14) - sz.Width / 2, c.Y + (float)Math.Sin(a) * (radius - 14) - sz.Height / 2);
                    gr.DrawString(s, font, Brushes.Black, pl);
                }
                if (!string.IsNullOrEmpty(g.UnitCaption))
                {
                    var sz = gr.MeasureString(g.UnitCaption, font);
                    // Unit caption is centred horizontally, a third of the radius below the hub.
                    gr.DrawString(g.UnitCaption, font, Brushes.Black, c.X - sz.Width / 2, c.Y + radius / 3);
                }
            }
            // The main needle is red and longest. The blue and green needles are shorter and drawn
            // afterwards, so they stay visible where they overlap it.
            DrawNeedle(gr, c, radius - 4, startAngle + sweep * Fraction(g, g.Value), Color.Red);
            if (HasPointer(g, 1))
                DrawNeedle(gr, c, radius - 10, startAngle + sweep * Fraction(g, g.Value1), Color.Blue);
            if (HasPointer(g, 2))
                DrawNeedle(gr, c, radius - 16, startAngle + sweep * Fraction(g, g.Value2), Color.Green);
            // Hub is painted last so it covers the roots of all needles.
            gr.FillEllipse(Brushes.Black, c.X - 4, c.Y - 4, 8, 8);
        }

        private static void DrawNeedle(Graphics gr, PointF c, float len, float angle, Color color)
        {
            // Same degree-to-radian mapping as the ticks, so needles line up with the scale marks.
            double a = angle * Math.PI / 180;
            using (var pen = new Pen(color, 2))
                gr.DrawLine(pen, c, new PointF(c.X + (float)Math.Cos(a) * len, c.Y + (float)Math.Sin(a) * len));
        }

        /// <summary>Straight scale (horizontal or vertical bar with marks).</summary>
        internal static void DrawBar(Graphics gr, IGaugeControl g, Control c, bool bVertical)
        {
            gr.SmoothingMode = SmoothingMode.AntiAlias;
            // Bar is 16 px thick, centred across the control, with an 8 px margin at both ends
            // along its length.
            var r = bVertical ? new RectangleF(c.Width / 2f - 8, 8, 16, c.Height - 16) : new RectangleF(8, c.Height / 2f - 8, c.Width - 16, 16);
            gr.DrawRectangle(Pens.DimGray, r.X, r.Y, r.Width, r.Height);
            float f = Fraction(g, g.Value);
            // Vertical bars fill upward from the bottom. With a height of 100 and f of 0.3, the
            // fill spans the lowest 30 px.
            var fill = bVertical ? new RectangleF(r.X, r.Bottom - r.Height * f, r.Width, r.Height * f) : new RectangleF(r.X, r.Y, r.Width * f, r.Height);
            gr.FillRectangle(Brushes.SteelBlue, fill);
            using (var font = new Font("Microsoft Sans Serif", 7f))
            {
                // Min label sits beside the bottom of a vertical bar, or under the left end of a
                // horizontal one.
                gr.DrawString(Format(g, Min(g)), font, Brushes.Black, bVertical ? new PointF(r.Right + 2, r.Bottom - 10) : new PointF(r.Left, r.Bottom + 2));
                gr.DrawString(Format(g, Max(g)), font, Brushes.Black, bVertical ? new PointF(r.Right + 2, r.Top) : new PointF(r.Right - 20, r.Bottom + 2));
                // Current value and unit are written at the top; Value1 and Value2 are not shown
                // on bars.
                gr.DrawString(Format(g, g.Value) + " " + g.UnitCaption, font, Brushes.Black, bVertical ? new PointF(0, 0) : new PointF(r.Left, 0));
            }
        }
    }

    /// <summary>Round gauge.</summary>
    internal class Gauge1 : Transparent, IGaugeControl
    {
        /// <summary>
        /// Backing fields are written only through GaugeDrawing.Set, via ref.
        /// </summary>
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        /// <summary>
        /// The setter stores the value and invalidates even if the value is unchanged.
        /// </summary>
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            // Side of a centred square with a 2 px margin. The 270° arc starts at lower left
            // (135°) and runs clockwise over the top to lower right.
            float s = Math.Min(Width, Height) - 4;
            GaugeDrawing.DrawDial(e.Graphics, this, 135, 270, new RectangleF((Width - s) / 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Half-round gauge opening to the left.</summary>
    internal class Gauge2 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            // Width may be doubled because only the left half of the circle is inside the control.
            float s = Math.Min(Width * 2, Height) - 4;
            // The circle's centre x is Width-2, so the 180° arc from the bottom (90°) through the
            // left to the top shows the left half. For example, Width 100 and Height 300 give s
            // 196, X 0 and a centre at 98.
            GaugeDrawing.DrawDial(e.Graphics, this, 90, 180, new RectangleF(Width - s / 2 - 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Dial.</summary>
    internal class Gauge3 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            float s = Math.Min(Width, Height) - 4;
            // Upper half-circle from the left (180°) over the top to the right. The square is
            // shifted down by s/4, so the centre sits at Height/2 + s/4.
            GaugeDrawing.DrawDial(e.Graphics, this, 180, 180, new RectangleF((Width - s) / 2, (Height - s) / 2 + s / 4, s, s));
        }
    }

    /// <summary>Vertical scale.</summary>
    internal class Gauge4 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            // Vertical bar; passes itself as the control whose size sets the bar.
            GaugeDrawing.DrawBar(e.Graphics, this, this, true);
        }
    }

    /// <summary>Horizontal scale.</summary>
    internal class Gauge5 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            // Same bar drawing, laid out horizontally.
            GaugeDrawing.DrawBar(e.Graphics, this, this, false);
        }
    }

    /// <summary>Thermometer.</summary>
    internal class Gauge6 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            GaugeDrawing.DrawBar(e.Graphics, this, this, true);
            // A 24 px bulb at the bottom centre, painted after the bar so it covers the bar's
            // lower end (the bar stops 8 px above the bottom).
            e.Graphics.FillEllipse(Brushes.SteelBlue, Width / 2f - 12, Height - 24, 24, 24);
        }
    }

    /// <summary>Half-round gauge opening to the right.</summary>
    internal class Gauge7 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            float s = Math.Min(Width * 2, Height) - 4;
            // X = 2 - s/2 puts the centre at x = 2. The arc from the top (270°) clockwise through
            // the right to the bottom shows the right half.
            GaugeDrawing.DrawDial(e.Graphics, this, 270, 180, new RectangleF(2 - s / 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Synchroscope: lamp ("Leuchte") with the phase pointer.</summary>
    internal class Gauge9 : Transparent, IGaugeControl
    {
        private double fValue, fValue1, fValue2;

        public GaugeObject Model { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public double Value { get { return fValue; } set { GaugeDrawing.Set(this, ref fValue, value); } }
        public double Value1 { get { return fValue1; } set { GaugeDrawing.Set(this, ref fValue1, value); } }
        public double Value2 { get { return fValue2; } set { GaugeDrawing.Set(this, ref fValue2, value); } }
        public void setupGauge() => GaugeDrawing.Setup(this);

        protected override void OnPaint(PaintEventArgs e)
        {
            float s = Math.Min(Width, Height) - 4;
            // Full 360° sweep starting at the top, so the scale minimum and maximum meet at the
            // same top position.
            GaugeDrawing.DrawDial(e.Graphics, this, 270, 360, new RectangleF((Width - s) / 2, (Height - s) / 2, s, s));
        }
    }

}

namespace WinDashboard.UserControls
{
    /// <summary>Slider: a linear C1Gauge (first child) whose pointer the user drags in view mode.</summary>
    internal class Gauge10 : Transparent
    {
        /// <summary>
        /// Child control filling the slider; it receives the mouse input instead of this control.
        /// </summary>
        private readonly C1.Win.C1Gauge.C1Gauge gauge = new C1.Win.C1Gauge.C1Gauge { Dock = DockStyle.Fill };
        private readonly C1.Win.C1Gauge.C1LinearGauge linear = new C1.Win.C1Gauge.C1LinearGauge();

        public Gauge10()
        {
            linear.Decorators.Add(new C1.Win.C1Gauge.C1GaugeMarks());
            linear.Decorators.Add(new C1.Win.C1Gauge.C1GaugeLabels());
            gauge.Gauges.Add(linear);
            Controls.Add(gauge);
            // Re-raises child mouse and focus events on this control, so handlers attached to the
            // slider see input that lands on the C1Gauge.
            gauge.MouseDown += (s, e) => OnMouseDown(e);
            gauge.MouseUp += (s, e) => OnMouseUp(e);
            gauge.MouseMove += (s, e) => OnMouseMove(e);
            gauge.MouseClick += (s, e) => OnMouseClick(e);
            gauge.MouseLeave += (s, e) => OnMouseLeave(e);
            gauge.GotFocus += (s, e) => OnGotFocus(e);
        }

        internal GaugeObject Model { get; set; }
        /// <summary>
        /// The same object as Model, exposed through the DashObject type.
        /// </summary>
        internal DashObject DashObject => Model;
        internal string UnitCaption { get; set; }

        /// <summary>
        /// Stored in the C1 linear gauge itself, so it reflects pointer moves made there; setting
        /// it does not call Invalidate here.
        /// </summary>
        internal double Value
        {
            get { return linear.Value; }
            set { linear.Value = value; }
        }

        /// <summary>Scale and value from the model.</summary>
        internal void SetupGauge()
        {
            // Without a model, scale and value keep their previous settings.
            if (Model == null)
                return;
            linear.Minimum = Model.CalcMinValue;
            // Same empty-range fallback as GaugeDrawing.Max: an empty or inverted range becomes
            // Min..Min+100.
            linear.Maximum = Model.CalcMaxValue > Model.CalcMinValue ? Model.CalcMaxValue : Model.CalcMinValue + 100;
            // Only mark decorators take IntervalMarks1, and only when it is positive; the labels
            // decorator keeps its own interval.
            foreach (var d in linear.Decorators)
                if (d is C1.Win.C1Gauge.C1GaugeMarks m && Model.IntervalMarks1 > 0)
                    m.Interval = Model.IntervalMarks1;
            UnitCaption = Model.UnitCaption;
            linear.Value = Model.Value;
            gauge.Invalidate();
        }

        internal void setupGauge()
        {
            // Lowercase alias with the same name as the other gauges' setup method.
            SetupGauge();
        }
    }
}
