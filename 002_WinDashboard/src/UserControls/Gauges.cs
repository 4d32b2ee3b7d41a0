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
    /// pointer at Value (and the extra pointers at Value1/Value2). The style follows GaugeType.
    /// </summary>
    internal abstract class GaugeControl : Transparent
    {
        private double fValue, fValue1, fValue2;

        internal GaugeObject Model { get; set; }
        internal DashObject DashObject => Model;
        internal string UnitCaption { get; set; }
        internal string UnitCaption2 { get; set; }

        internal double Value { get { return fValue; } set { fValue = value; Invalidate(); } }
        internal double Value1 { get { return fValue1; } set { fValue1 = value; Invalidate(); } }
        internal double Value2 { get { return fValue2; } set { fValue2 = value; Invalidate(); } }

        /// <summary>Takes unit and pointer values from the model and redraws.</summary>
        internal void setupGauge()
        {
            if (Model != null)
            {
                UnitCaption = Model.UnitCaption;
                UnitCaption2 = Model.UnitCaption2;
                fValue = Model.Value;
                fValue1 = Model.Value1;
                fValue2 = Model.Value2;
            }
            Invalidate();
        }

        internal void SetupGauge()
        {
            setupGauge();
        }

        protected double Min => Model?.CalcMinValue ?? 0;
        protected double Max => Model == null || Model.CalcMaxValue <= Model.CalcMinValue ? Min + 100 : Model.CalcMaxValue;

        protected float Fraction(double v)
        {
            return (float)Math.Max(0, Math.Min(1, (v - Min) / (Max - Min)));
        }

        protected string Format(double v)
        {
            string f = Model?.LabelFormat;
            try
            {
                return string.IsNullOrEmpty(f) ? v.ToString("G4", CultureInfo.CurrentCulture) : v.ToString(f, CultureInfo.CurrentCulture);
            }
            catch (FormatException)
            {
                return v.ToString(CultureInfo.CurrentCulture);
            }
        }

        protected bool HasPointer(int i)
        {
            if (Model == null)
                return false;
            var p = i == 1 ? Model.Pointer?.pointer1 : Model.Pointer?.pointer2;
            return p != null && p.IsHasParameter();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias;
            Draw(e.Graphics);
        }

        protected abstract void Draw(Graphics g);

        /// <summary>Round scale from startAngle over sweep degrees.</summary>
        protected void DrawDial(Graphics g, float startAngle, float sweep, RectangleF r)
        {
            using (var pen = new Pen(Color.DimGray, 2))
                g.DrawArc(pen, r, startAngle, sweep);
            var c = new PointF(r.Left + r.Width / 2, r.Top + r.Height / 2);
            float radius = r.Width / 2;
            double interval = Model != null && Model.IntervalLabel > 0 ? Model.IntervalLabel : (Max - Min) / 10;
            int n = (int)Math.Min(50, Math.Round((Max - Min) / interval));
            using (var font = new Font("Microsoft Sans Serif", 7f))
            {
                for (int i = 0; i <= n; i++)
                {
                    double v = Min + i * interval;
                    double a = (startAngle + sweep * Fraction(v)) * Math.PI / 180;
                    var p1 = new PointF(c.X + (float)Math.Cos(a) * radius, c.Y + (float)Math.Sin(a) * radius);
                    var p2 = new PointF(c.X + (float)Math.Cos(a) * (radius - 6), c.Y + (float)Math.Sin(a) * (radius - 6));
                    g.DrawLine(Pens.Black, p1, p2);
                    string s = Format(v);
                    var sz = g.MeasureString(s, font);
                    var pl = new PointF(c.X + (float)Math.Cos(a) * (radius - 14) - sz.Width / 2, c.Y + (float)Math.Sin(a) * (radius - 14) - sz.Height / 2);
                    g.DrawString(s, font, Brushes.Black, pl);
                }
                if (!string.IsNullOrEmpty(UnitCaption))
                {
                    var sz = g.MeasureString(UnitCaption, font);
                    g.DrawString(UnitCaption, font, Brushes.Black, c.X - sz.Width / 2, c.Y + radius / 3);
                }
            }
            DrawNeedle(g, c, radius - 4, startAngle + sweep * Fraction(fValue), Color.Red);
            if (HasPointer(1))
                DrawNeedle(g, c, radius - 10, startAngle + sweep * Fraction(fValue1), Color.Blue);
            if (HasPointer(2))
                DrawNeedle(g, c, radius - 16, startAngle + sweep * Fraction(fValue2), Color.Green);
            g.FillEllipse(Brushes.Black, c.X - 4, c.Y - 4, 8, 8);
        }

        private static void DrawNeedle(Graphics g, PointF c, float len, float angle, Color color)
        {
            double a = angle * Math.PI / 180;
            using (var pen = new Pen(color, 2))
                g.DrawLine(pen, c, new PointF(c.X + (float)Math.Cos(a) * len, c.Y + (float)Math.Sin(a) * len));
        }

        /// <summary>Straight scale (horizontal or vertical bar with marks).</summary>
        protected void DrawBar(Graphics g, bool bVertical)
        {
            var r = bVertical ? new RectangleF(Width / 2f - 8, 8, 16, Height - 16) : new RectangleF(8, Height / 2f - 8, Width - 16, 16);
            g.DrawRectangle(Pens.DimGray, r.X, r.Y, r.Width, r.Height);
            float f = Fraction(fValue);
            var fill = bVertical ? new RectangleF(r.X, r.Bottom - r.Height * f, r.Width, r.Height * f) : new RectangleF(r.X, r.Y, r.Width * f, r.Height);
            g.FillRectangle(Brushes.SteelBlue, fill);
            using (var font = new Font("Microsoft Sans Serif", 7f))
            {
                g.DrawString(Format(Min), font, Brushes.Black, bVertical ? new PointF(r.Right + 2, r.Bottom - 10) : new PointF(r.Left, r.Bottom + 2));
                g.DrawString(Format(Max), font, Brushes.Black, bVertical ? new PointF(r.Right + 2, r.Top) : new PointF(r.Right - 20, r.Bottom + 2));
                g.DrawString(Format(fValue) + " " + UnitCaption, font, Brushes.Black, bVertical ? new PointF(0, 0) : new PointF(r.Left, 0));
            }
        }
    }

    /// <summary>Round gauge.</summary>
    internal class Gauge1 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            float s = Math.Min(Width, Height) - 4;
            DrawDial(g, 135, 270, new RectangleF((Width - s) / 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Half-round gauge opening to the left.</summary>
    internal class Gauge2 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            float s = Math.Min(Width * 2, Height) - 4;
            DrawDial(g, 90, 180, new RectangleF(Width - s / 2 - 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Dial.</summary>
    internal class Gauge3 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            float s = Math.Min(Width, Height) - 4;
            DrawDial(g, 180, 180, new RectangleF((Width - s) / 2, (Height - s) / 2 + s / 4, s, s));
        }
    }

    /// <summary>Vertical scale.</summary>
    internal class Gauge4 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            DrawBar(g, true);
        }
    }

    /// <summary>Horizontal scale.</summary>
    internal class Gauge5 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            DrawBar(g, false);
        }
    }

    /// <summary>Thermometer.</summary>
    internal class Gauge6 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            DrawBar(g, true);
            float r = 12;
            g.FillEllipse(Brushes.SteelBlue, Width / 2f - r, Height - 2 * r, 2 * r, 2 * r);
        }
    }

    /// <summary>Half-round gauge opening to the right.</summary>
    internal class Gauge7 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            float s = Math.Min(Width * 2, Height) - 4;
            DrawDial(g, 270, 180, new RectangleF(2 - s / 2, (Height - s) / 2, s, s));
        }
    }

    /// <summary>Synchroscope: lamp ("Leuchte") with the phase pointer.</summary>
    internal class Gauge9 : GaugeControl
    {
        protected override void Draw(Graphics g)
        {
            float s = Math.Min(Width, Height) - 4;
            DrawDial(g, 270, 360, new RectangleF((Width - s) / 2, (Height - s) / 2, s, s));
        }
    }
}

namespace WinDashboard.UserControls
{
    /// <summary>Slider: a linear C1Gauge (first child) whose pointer the user drags in view mode.</summary>
    internal class Gauge10 : Transparent
    {
        private readonly C1.Win.C1Gauge.C1Gauge gauge = new C1.Win.C1Gauge.C1Gauge { Dock = DockStyle.Fill };
        private readonly C1.Win.C1Gauge.C1LinearGauge linear = new C1.Win.C1Gauge.C1LinearGauge();

        public Gauge10()
        {
            linear.Decorators.Add(new C1.Win.C1Gauge.C1GaugeMarks());
            linear.Decorators.Add(new C1.Win.C1Gauge.C1GaugeLabels());
            gauge.Gauges.Add(linear);
            Controls.Add(gauge);
            gauge.MouseDown += (s, e) => OnMouseDown(e);
            gauge.MouseUp += (s, e) => OnMouseUp(e);
            gauge.MouseMove += (s, e) => OnMouseMove(e);
            gauge.MouseClick += (s, e) => OnMouseClick(e);
            gauge.MouseLeave += (s, e) => OnMouseLeave(e);
            gauge.GotFocus += (s, e) => OnGotFocus(e);
        }

        internal GaugeObject Model { get; set; }
        internal DashObject DashObject => Model;
        internal string UnitCaption { get; set; }

        internal double Value
        {
            get { return linear.Value; }
            set { linear.Value = value; }
        }

        /// <summary>Scale and value from the model.</summary>
        internal void SetupGauge()
        {
            if (Model == null)
                return;
            linear.Minimum = Model.CalcMinValue;
            linear.Maximum = Model.CalcMaxValue > Model.CalcMinValue ? Model.CalcMaxValue : Model.CalcMinValue + 100;
            foreach (var d in linear.Decorators)
                if (d is C1.Win.C1Gauge.C1GaugeMarks m && Model.IntervalMarks1 > 0)
                    m.Interval = Model.IntervalMarks1;
            UnitCaption = Model.UnitCaption;
            linear.Value = Model.Value;
            gauge.Invalidate();
        }

        internal void setupGauge()
        {
            SetupGauge();
        }
    }
}
