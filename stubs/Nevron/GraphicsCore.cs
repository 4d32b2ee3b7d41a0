// Stand-in for Nevron's graphics core (Nevron.GraphicsCore and the Nevron root namespace): geometry values,
// fill, stroke and text styles, written from the calls of the PLC editor. The styles only hold their settings;
// the stand-in view (DiagramView.cs) reads them when it draws.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace Nevron
{
    public enum HorzAlign { Left, Center, Right }
    public enum VertAlign { Top, Center, Bottom }

    /// <summary>Stands in for Nevron's licence object; holds the key it is given.</summary>
    public class NLicense
    {
        public NLicense(string key) { Key = key; }
        public string Key { get; }
    }

    /// <summary>Stands in for Nevron's licence manager: keeps the licence set on it, checks nothing.</summary>
    public class NLicenseManager
    {
        public static NLicenseManager Instance { get; } = new NLicenseManager();
        public NLicense License { get; private set; }
        public bool LockLicense { get; set; }
        public void SetLicense(NLicense license) { if (!LockLicense) License = license; }
    }
}

namespace Nevron.GraphicsCore
{
    public enum NGraphicsUnit { Pixel, Point, Millimeter, Inch }
    public enum LinePattern { Solid, Dash, Dot }

    [Serializable]
    public struct NPointF
    {
        public float X { get; set; }
        public float Y { get; set; }
        public NPointF(float x, float y) { X = x; Y = y; }
        public PointF ToPointF() => new PointF(X, Y);
        public static NPointF operator -(NPointF a, NPointF b) => new NPointF(a.X - b.X, a.Y - b.Y);
        public static NPointF operator +(NPointF a, NPointF b) => new NPointF(a.X + b.X, a.Y + b.Y);
        public override string ToString() => "{" + X + ", " + Y + "}";
    }

    [Serializable]
    public struct NSizeF
    {
        public float Width { get; set; }
        public float Height { get; set; }
        public NSizeF(float width, float height) { Width = width; Height = height; }
    }

    [Serializable]
    public struct NRectangleF
    {
        public float X { get; set; }
        public float Y { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public NRectangleF(float x, float y, float width, float height) { X = x; Y = y; Width = width; Height = height; }
        public float Right => X + Width;
        public float Bottom => Y + Height;
        public NPointF Location => new NPointF(X, Y);
        public NSizeF Size => new NSizeF(Width, Height);
        public NPointF Center => new NPointF(X + Width / 2, Y + Height / 2);
        public RectangleF ToRectangleF() => new RectangleF(X, Y, Width, Height);
        public bool Contains(float x, float y) => x >= X && x <= Right && y >= Y && y <= Bottom;
    }

    [Serializable]
    public struct NLength
    {
        public float Value { get; set; }
        public NGraphicsUnit Unit { get; set; }
        public NLength(float value) { Value = value; Unit = NGraphicsUnit.Pixel; }
        public NLength(float value, NGraphicsUnit unit) { Value = value; Unit = unit; }
    }

    [Serializable]
    public abstract class NFillStyle
    {
        /// <summary>Brush the view paints with.</summary>
        public abstract Brush CreateBrush(RectangleF bounds);
    }

    [Serializable]
    public class NColorFillStyle : NFillStyle
    {
        public NColorFillStyle(Color color) { Color = color; }
        public Color Color { get; set; }
        public override Brush CreateBrush(RectangleF bounds) => new SolidBrush(Color);
    }

    public enum GradientStyle { Horizontal, Vertical }
    public enum GradientVariant { Variant1, Variant2 }

    [Serializable]
    public class NGradientFillStyle : NFillStyle
    {
        public NGradientFillStyle(GradientStyle style, GradientVariant variant, Color beginColor, Color endColor)
        {
            Style = style; Variant = variant; BeginColor = beginColor; EndColor = endColor;
        }
        public GradientStyle Style { get; set; }
        public GradientVariant Variant { get; set; }
        public Color BeginColor { get; set; }
        public Color EndColor { get; set; }
        /// <summary>
        /// Variant is never read here, so every gradient is a plain two-colour linear one,
        /// horizontal or vertical; in Nevron the gradient variant changes how the colours run
        /// across the shape.
        /// </summary>
        public override Brush CreateBrush(RectangleF bounds)
        {
            if (bounds.Width <= 0 || bounds.Height <= 0) return new SolidBrush(BeginColor);
            return new LinearGradientBrush(bounds, BeginColor, EndColor,
                Style == GradientStyle.Horizontal ? LinearGradientMode.Horizontal : LinearGradientMode.Vertical);
        }
    }

    [Serializable]
    public class NStrokeStyle
    {
        public NStrokeStyle(Color color) : this(1, color) { }
        public NStrokeStyle(float width, Color color) : this(width, color, LinePattern.Solid) { }
        public NStrokeStyle(float width, Color color, LinePattern pattern) { Width = width; Color = color; Pattern = pattern; }
        public float Width { get; set; }
        public Color Color { get; set; }
        public LinePattern Pattern { get; set; }
        public Pen CreatePen()
        {
            var pen = new Pen(Color, Width);
            if (Pattern == LinePattern.Dash) pen.DashStyle = DashStyle.Dash;
            else if (Pattern == LinePattern.Dot) pen.DashStyle = DashStyle.Dot;
            return pen;
        }
    }

    [Serializable]
    public class NFontStyle
    {
        public NFontStyle(string name, float emSize) { Name = name; EmSize = emSize; }
        public string Name { get; set; }
        public float EmSize { get; set; }
        public Font CreateFont() => new Font(Name, EmSize <= 0 ? 9 : EmSize);
    }

    [Serializable]
    public class NStringFormatStyle
    {
        public HorzAlign HorzAlign { get; set; } = HorzAlign.Center;
        public VertAlign VertAlign { get; set; } = VertAlign.Center;
    }

    [Serializable]
    public class NTextStyle
    {
        public NFontStyle FontStyle { get; set; } = new NFontStyle("Arial", 9);
        public NStringFormatStyle StringFormatStyle { get; set; } = new NStringFormatStyle();
        public NFillStyle FillStyle { get; set; } = new NColorFillStyle(Color.Black);
        public NLength OffsetX { get; set; }
        public NLength OffsetY { get; set; }
    }

    /// <summary>Converts sizes between measurement units (pixels at 96 dpi).</summary>
    public class NMeasurementUnitConverter
    {
        static float PerPixel(NGraphicsUnit unit)
        {
            switch (unit)
            {
                case NGraphicsUnit.Point: return 72f / 96f;
                case NGraphicsUnit.Millimeter: return 25.4f / 96f;
                case NGraphicsUnit.Inch: return 1f / 96f;
                default: return 1f;
            }
        }
        public NSizeF ConvertSize(NGraphicsUnit from, NGraphicsUnit to, NSizeF size)
        {
            float f = PerPixel(to) / PerPixel(from);
            return new NSizeF(size.Width * f, size.Height * f);
        }
    }
}
