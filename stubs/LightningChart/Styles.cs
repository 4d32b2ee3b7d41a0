// Stand-in for LightningChart (LightningChartLib.WinForms.Charting): the enums and small style
// classes the chart elements carry. They only hold values; the chart's renderer reads them.
using System;
using System.Collections.Generic;
using System.Drawing;

namespace LightningChartLib.WinForms.Charting
{
    public enum LinePattern { Solid = 0, Dot = 1, Dash = 2, DashDot = 3 }
    public enum LineAntialias { None, Normal }
    public enum GradientFill { Solid, Linear, Radial }
    public enum GradientFillPoint { Off, Solid, Linear, Radial }
    public enum Direction { LeftToRight, RightToLeft, TopToBottom, BottomToTop }
    public enum Shape { Rectangle, RoundRectangle, Circle, Triangle, TriangleUp, Cross }
    public enum SeriesMarkerPointShape { Rectangle, Circle, DownArrow, PointingRightDown }
    public enum RectFillStyle { None, ColorOnly }
    public enum CursorStyle { Line, CursorStyleNormal, CursorStyleMaterial }
    public enum AnnotationStyle { Rectangle, Tooltip, RoundedCallout, RectanglePulley }
    public enum AnnotationXYSizing { Automatic, AutoSize, ScreenCoordinates }
    public enum CoordinateSystem { AxisValues, RelativeCoordinates, Ratio, ScreenCoordinates }
    public enum AlignmentHorizontal { Left, Center, Right }
    public enum AlignmentVertical { Top, Center, Bottom }
    public enum Alignment { Negative, Center, Positive }
    public enum AxisBinding { XAxis, YAxis }
    public enum AxisValueType { Number, DateTime, Time }
    public enum ColorTheme { Light, Dark }
    public enum Highlight { None, Simple, Blink }
    public enum YAxesLayout { Layered, Stacked, ZoomingStack, Segmented }
    public enum XAxisScrollMode { None, Scrolling, Sweeping, Stepping }
    public enum WheelZooming { None, DefaultWheel, Horizontal, Vertical }
    public enum AxisWheelAction { None, Zoom, AllAxes }
    public enum UserInteractiveDeviceButtonAction { None, Zoom, Pan }
    public enum RightToLeftZoomActionXY { ZoomOut, ZoomOutWithSelectionBox, PopFromZoomStack }
    public enum FontsRenderingQuality { Low, HighQuality }
    public enum LineAntiAliasingType { Normal, MonitorOptimized }
    public enum SeriesEventMarkerHorizontalPosition { AtXValue, CursorCoordinateY, LeftOfData }
    public enum SeriesEventMarkerVerticalPosition { AtYValue, CursorCoordinateX, AboveData }
    public enum SeriesEventMarkerIndex { CursorCross }
    public enum TargetImageFormat { Bmp, Png, Jpeg, Metafile }
    /// <summary>Results of solving a series at an X value; several names mean "solved".</summary>
    public enum LineSeriesSolveStatus { OK = 0, SourceSeriesNotSet = 1, NoPointsFound = 2 }

    /// <summary>The mouse cursors the chart shows, as WinForms cursors.</summary>
    public static class MouseCursors
    {
        public static System.Windows.Forms.Cursor Default { get { return System.Windows.Forms.Cursors.Default; } }
        public static System.Windows.Forms.Cursor NoMoveHoriz { get { return System.Windows.Forms.Cursors.NoMoveHoriz; } }
        public static System.Windows.Forms.Cursor NoMoveVert { get { return System.Windows.Forms.Cursors.NoMoveVert; } }
    }

    public class LineStyle
    {
        public Color Color { get; set; } = Color.Black;
        public float Width { get; set; } = 1f;
        public LinePattern Pattern { get; set; } = LinePattern.Solid;
        public LineAntialias AntiAliasing { get; set; } = LineAntialias.Normal;

        internal Pen CreatePen(float widthFactor = 1f)
        {
            var pen = new Pen(Color, Math.Max(Width, 0.5f) * widthFactor);
            if (Pattern != LinePattern.Solid)
                pen.DashStyle = Pattern == LinePattern.Dash ? System.Drawing.Drawing2D.DashStyle.Dash
                    : Pattern == LinePattern.DashDot ? System.Drawing.Drawing2D.DashStyle.DashDot : System.Drawing.Drawing2D.DashStyle.Dot;
            return pen;
        }
    }

    public class Fill
    {
        public Color Color { get; set; } = Color.White;
        public Color GradientColor { get; set; } = Color.White;
        public GradientFill GradientFill { get; set; } = GradientFill.Solid;
        public RectFillStyle Style { get; set; } = RectFillStyle.ColorOnly;
    }

    public class PointShapeStyle
    {
        public float Width { get; set; } = 5f;
        public float Height { get; set; } = 5f;
        public Color Color1 { get; set; } = Color.Black;
        public Color Color2 { get; set; } = Color.Black;
        public GradientFillPoint GradientFill { get; set; } = GradientFillPoint.Solid;
        public Direction LinearGradientDirection { get; set; }
        public Shape Shape { get; set; } = Shape.Rectangle;
        public float BodyThickness { get; set; } = 1f;
        public bool Antialiasing { get; set; } = true;
        public float BorderWidth { get; set; } = 1f;

        /// <summary>
        /// Only Color1 is painted. GradientFill, Color2, LinearGradientDirection, BodyThickness,
        /// Antialiasing and BorderWidth are not read, and Cross and RoundRectangle come out as
        /// plain rectangles. The library, by contrast, draws gradient fills, borders and each named
        /// shape.
        /// </summary>
        internal void Draw(Graphics g, float x, float y)
        {
            float w = Math.Max(Width, 1f), h = Math.Max(Height, 1f);
            using (var brush = new SolidBrush(Color1))
            {
                switch (Shape)
                {
                    case Shape.Triangle:
                    case Shape.TriangleUp:
                        g.FillPolygon(brush, new[] { new PointF(x, y - h / 2), new PointF(x - w / 2, y + h / 2), new PointF(x + w / 2, y + h / 2) });
                        break;
                    case Shape.Circle:
                        g.FillEllipse(brush, x - w / 2, y - h / 2, w, h);
                        break;
                    default:
                        g.FillRectangle(brush, x - w / 2, y - h / 2, w, h);
                        break;
                }
            }
        }
    }

    public class SeriesMarkerPointShapeStyle
    {
        public Color Color1 { get; set; } = Color.Black;
        public Color Color2 { get; set; } = Color.Black;
        public float Width { get; set; } = 8f;
        public float Height { get; set; } = 8f;
        public SeriesMarkerPointShape Shape { get; set; } = SeriesMarkerPointShape.DownArrow;
        public float Angle { get; set; }
        public float BodyThickness { get; set; } = 1f;
        public GradientFillPoint GradientFill { get; set; } = GradientFillPoint.Solid;

        /// <summary>Draws the symbol with its tip at (x, y).</summary>
        internal void Draw(Graphics g, float x, float y)
        {
            // Angle, Color2, BodyThickness and GradientFill are not read here, and
            // PointingRightDown falls to the same downward triangle as DownArrow, so rotated,
            // gradient or differently shaped markers all look alike in this stub. The library
            // rotates each marker by its Angle and draws every named shape.
            using (var brush = new SolidBrush(Color1))
            {
                if (Shape == SeriesMarkerPointShape.Circle)
                    g.FillEllipse(brush, x - Width / 2, y - Height / 2, Width, Height);
                else if (Shape == SeriesMarkerPointShape.Rectangle)
                    g.FillRectangle(brush, x - Width / 2, y - Height / 2, Width, Height);
                else
                    g.FillPolygon(brush, new[] { new PointF(x, y), new PointF(x - Width / 2, y - Height), new PointF(x + Width / 2, y - Height) });
            }
        }
    }

    public class GridOptions
    {
        public Color Color { get; set; } = Color.FromArgb(80, Color.Gray);
        public LinePattern Pattern { get; set; } = LinePattern.Dot;
        public float PatternScale { get; set; } = 1f;
        public bool Visible { get; set; } = true;
    }

    public class AxisTickStyle
    {
        public Color Color { get; set; } = Color.Black;
        public bool Visible { get; set; } = true;
    }

    public class ChartOptions
    {
        /// <summary>When True the chart sets the mouse cursor itself over movable elements.</summary>
        public bool AllowInternalCursorChange { get; set; } = true;
    }

    public class RenderOptionsCommon
    {
        public int AntiAliasLevel { get; set; } = 1;
        public FontsRenderingQuality FontsQuality { get; set; } = FontsRenderingQuality.HighQuality;
        public LineAntiAliasingType LineAAType2D { get; set; } = LineAntiAliasingType.Normal;
    }

    public class Border
    {
        public bool Visible { get; set; } = true;
        public Color Color { get; set; } = Color.Gray;
        public bool RenderBehindSeries { get; set; }
    }

    public class Shadow
    {
        public bool Visible { get; set; }
    }

    public class DataBreakingOptions
    {
        /// <summary>When True a NaN point breaks the line.</summary>
        public bool Enabled { get; set; }
    }

    public class PointFloatXY
    {
        public float X { get; set; }
        public float Y { get; set; }
    }

    public class PointDouble2D
    {
        public double X { get; set; }
        public double Y { get; set; }
    }

    public struct PointInt
    {
        public int X;
        public int Y;
        public PointInt(int x, int y) { X = x; Y = y; }
    }

    public class SizeFloatXY
    {
        public float Width { get; set; } = 100f;
        public float Height { get; set; } = 30f;
        public void SetValues(float width, float height) { Width = width; Height = height; }
    }

    /// <summary>One data point of a series.</summary>
    public struct SeriesPoint
    {
        public double X;
        public double Y;
        public object Tag;
        public SeriesPoint(double x, double y) { X = x; Y = y; Tag = null; }
    }

    /// <summary>What a cursor's SolveYValue returns: where on screen the series is at the cursor.</summary>
    public struct LineSeriesCoordinateSolveResult
    {
        public LineSeriesSolveStatus SolveStatus { get; set; }
        public double NearestX { get; set; }
        public double CoordTop { get; set; }
        public double CoordBottom { get; set; }
        public int MinIndex { get; set; }
        public int PointCount { get; set; }
    }

    /// <summary>A series solved at one X value: the Y range there and the nearest point.</summary>
    public struct LineSeriesValueSolveResult
    {
        public LineSeriesSolveStatus SolveStatus { get; set; }
        public double YMin { get; set; }
        public double YMax { get; set; }
        public int NearestDataPointIndex { get; set; }
    }

    /// <summary>Where the graph and its Y segments lie on the control, in pixels.</summary>
    public class GraphSegmentInfo
    {
        public double GraphX { get; internal set; }
        public double GraphY { get; internal set; }
        public double GraphWidth { get; internal set; }
        public double GraphHeight { get; internal set; }
        public double[] SegmentTops { get; internal set; }
        public double[] SegmentBottoms { get; internal set; }
    }

    public class PositionChangedEventArgs : EventArgs
    {
        public PositionChangedEventArgs(Views.ViewXY.LineSeriesCursor cursor, double newValue)
        {
            Cursor = cursor;
            NewValue = newValue;
        }
        public Views.ViewXY.LineSeriesCursor Cursor { get; }
        public double NewValue { get; }
        public bool CancelRendering { get; set; }
    }

    public class RangeChangedEventArgs : EventArgs
    {
        public RangeChangedEventArgs(Axes.AxisBase axis, double newMin, double newMax)
        {
            Axis = axis;
            NewMin = newMin;
            NewMax = newMax;
        }
        public Axes.AxisBase Axis { get; }
        public double NewMin { get; }
        public double NewMax { get; }
        public bool CancelRendering { get; set; }
    }

    public class BeforeZoomingXYEventArgs : EventArgs
    {
        public BeforeZoomingXYEventArgs(IList<RangeChangedEventArgs> xRanges, IList<RangeChangedEventArgs> yRanges)
        {
            XRanges = xRanges;
            YRanges = yRanges;
        }
        public IList<RangeChangedEventArgs> XRanges { get; }
        public IList<RangeChangedEventArgs> YRanges { get; }
        public bool Cancel { get; set; }
    }

    public class ValueChangedEventArgs : EventArgs
    {
        public ValueChangedEventArgs(double newValue) { NewValue = newValue; }
        public double NewValue { get; }
        public bool CancelRendering { get; set; }
    }

    /// <summary>A list of chart elements; adding or removing one redraws the chart.</summary>
    public class ChartList<T> : System.Collections.ObjectModel.Collection<T>
    {
        internal Action Changed;

        protected override void InsertItem(int index, T item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void SetItem(int index, T item) { base.SetItem(index, item); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    public class AxisXList : ChartList<Axes.AxisX> { }
    public class AxisYList : ChartList<Axes.AxisY> { }
    public class PointLineSeriesList : ChartList<SeriesXY.PointLineSeries> { }
    public class FreeformPointLineSeriesList : ChartList<SeriesXY.FreeformPointLineSeries> { }
    public class ConstantLineList : ChartList<SeriesXY.ConstantLine> { }
    public class BandList : ChartList<SeriesXY.Band> { }
    public class LineSeriesCursorList : ChartList<Views.ViewXY.LineSeriesCursor> { }
    public class AnnotationXYList : ChartList<Annotations.AnnotationXY> { }
    public class SeriesEventMarkerList : ChartList<EventMarkers.SeriesEventMarker> { }
    public class YAxisSegmentList : ChartList<Views.ViewXY.YAxisSegment> { }
    public class ScaleBreakList : ChartList<ScaleBreak> { }
    /// <summary>Legend boxes are not drawn by this stand-in; the list only holds them.</summary>
    public class LegendBoxXYList : ChartList<object> { }

    /// <summary>A gap in the X axis (begin/end value); drawn as a break line.</summary>
    public class ScaleBreak
    {
        public bool Enabled { get; set; } = true;
        public double Begin { get; set; }
        public double End { get; set; }
        public LineStyle LineStyle { get; } = new LineStyle();
    }
}

namespace LightningChartLib.WinForms.Charting.Titles
{
    public class TitleBase
    {
        public bool Visible { get; set; } = true;
        public string Text { get; set; } = "";
        public Color Color { get; set; } = Color.Black;
        public Font Font { get; set; } = System.Windows.Forms.Control.DefaultFont;
        public AlignmentHorizontal HorizontalAlign { get; set; } = AlignmentHorizontal.Center;
        public bool AllowUserInteraction { get; set; }
    }
    public class ChartTitle : TitleBase { }
    public class SeriesTitle : TitleBase { }
    public class AxisXTitle : TitleBase { }
    public class AxisYTitle : TitleBase { }
    public class UnitsTitle : TitleBase { }
}
