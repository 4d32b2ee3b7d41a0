// Stand-in for LightningChart's XY annotations (LightningChartLib.WinForms.Charting.Annotations):
// a text box placed relative to a target point given in axis values, with an optional arrow to the
// target; the user may drag the box, and the mouse-over and "changed by user" events are raised.
using System;
using System.Drawing;
using System.Windows.Forms;
using LightningChartLib.WinForms.Charting.Axes;
using LightningChartLib.WinForms.Charting.Views.ViewXY;

namespace LightningChartLib.WinForms.Charting.Annotations
{
    public class PointDoubleXY
    {
        public double X { get; set; }
        public double Y { get; set; }
    }

    public class AnnotationTextStyle
    {
        public Color Color { get; set; } = Color.Black;
        public Font Font { get; set; } = System.Windows.Forms.Control.DefaultFont;
        public AlignmentHorizontal MultiLineTextHorizontalAlign { get; set; } = AlignmentHorizontal.Left;
    }

    public class ArrowLineStyle
    {
        public Color Color { get; set; } = Color.Black;
        public float Width { get; set; } = 1f;
    }

    public class LocationRelativeOffsetChangedByUserEventArgs : EventArgs
    {
        public LocationRelativeOffsetChangedByUserEventArgs(AnnotationXY annotation) { Annotation = annotation; }
        public AnnotationXY Annotation { get; }
    }

    public class AnnotationResizedByUserXYEventArgs : EventArgs
    {
        public AnnotationResizedByUserXYEventArgs(AnnotationXY annotation) { Annotation = annotation; }
        public AnnotationXY Annotation { get; }
    }

    public class LocationAxisValuesChangedByUserXYEventArgs : EventArgs
    {
        public LocationAxisValuesChangedByUserXYEventArgs(AnnotationXY annotation) { Annotation = annotation; }
        public AnnotationXY Annotation { get; }
    }

    public class TargetChangedByUserXYEventArgs : EventArgs
    {
        public TargetChangedByUserXYEventArgs(AnnotationXY annotation) { Annotation = annotation; }
        public AnnotationXY Annotation { get; }
    }

    /// <summary>
    /// An annotation. Where its box lies follows LocationCoordinateSystem: RelativeCoordinates, at the
    /// target (TargetAxisValues on the X axis and the Y axis AssignYAxisIndex) moved by
    /// LocationRelativeOffset pixels; AxisValues, at LocationAxisValues; ScreenCoordinates and Ratio,
    /// at LocationScreenCoords pixels. Anchor (0..1, a share of the box size) tells which point of
    /// the box sits at that location.
    /// </summary>
    public class AnnotationXY
    {
        private readonly ViewXY view;
        private readonly AxisX axisX;
        private readonly AxisY ownAxisY;

        public AnnotationXY(ViewXY view, AxisX axisX, AxisY axisY)
        {
            this.view = view;
            this.axisX = axisX;
            ownAxisY = axisY;
            AssignYAxisIndex = view.YAxes.IndexOf(axisY);
            Fill.Color = Color.FromArgb(230, Color.LightYellow);
            LocationRelativeOffset.Y = -40;
        }

        public PointDoubleXY TargetAxisValues { get; } = new PointDoubleXY();
        public PointDoubleXY LocationRelativeOffset { get; } = new PointDoubleXY();
        public PointDoubleXY LocationScreenCoords { get; } = new PointDoubleXY();
        public PointDoubleXY LocationAxisValues { get; } = new PointDoubleXY();
        public PointDoubleXY Anchor { get; } = new PointDoubleXY { X = 0.5, Y = 0.5 };
        public SizeFloatXY SizeScreenCoords { get; } = new SizeFloatXY();
        public CoordinateSystem LocationCoordinateSystem { get; set; } = CoordinateSystem.RelativeCoordinates;
        public AnnotationXYSizing Sizing { get; set; } = AnnotationXYSizing.Automatic;
        public AnnotationStyle Style { get; set; } = AnnotationStyle.RoundedCallout;
        public string Text { get; set; } = "";
        public AnnotationTextStyle TextStyle { get; } = new AnnotationTextStyle();
        public Fill Fill { get; } = new Fill();
        public LineStyle BorderLineStyle { get; } = new LineStyle { Color = Color.Gray };
        public ArrowLineStyle ArrowLineStyle { get; } = new ArrowLineStyle();
        public Shadow Shadow { get; } = new Shadow();
        public bool Visible { get; set; } = true;
        public int AssignYAxisIndex { get; set; }
        public object Tag { get; set; }
        public bool AllowUserInteraction { get; set; } = true;
        public bool ClipInsideGraph { get; set; } = true;
        public bool AllowTargetMove { get; set; } = true;
        public bool RenderBehindAxes { get; set; }
        public bool KeepVisible { get; set; }
        public float AutoSizePadding { get; set; } = 5f;
        public bool BorderVisible { get; set; } = true;
        public bool AllowRotate { get; set; } = true;
        public bool AllowAnchorAdjust { get; set; } = true;
        public bool AllowResize { get; set; } = true;
        public float CornerRoundRadius { get; set; } = 5f;
        /// <summary>True while the mouse is over the annotation.</summary>
        public bool Selected { get; internal set; }

        public event MouseEventHandler MouseOverOn;
        public event MouseEventHandler MouseOverOff;
        public event EventHandler<LocationRelativeOffsetChangedByUserEventArgs> LocationRelativeOffsetChangedByUser;
        public event EventHandler<AnnotationResizedByUserXYEventArgs> ResizedByUser;
        public event EventHandler<LocationAxisValuesChangedByUserXYEventArgs> LocationAxisValuesChangedByUser;
        public event EventHandler<TargetChangedByUserXYEventArgs> TargetChangedByUser;

        private AxisY AxisY
        {
            get { return AssignYAxisIndex >= 0 && AssignYAxisIndex < view.YAxes.Count ? view.YAxes[AssignYAxisIndex] : ownAxisY; }
        }

        internal PointF TargetCoord
        {
            get
            {
                AxisY y = AxisY;
                return new PointF((float)axisX.ValueToCoordD(TargetAxisValues.X, false), y == null ? 0f : (float)y.ValueToCoordD(TargetAxisValues.Y, false));
            }
        }

        internal RectangleF GetBox(Graphics g)
        {
            SizeF size;
            if (Sizing == AnnotationXYSizing.ScreenCoordinates)
                size = new SizeF(SizeScreenCoords.Width, SizeScreenCoords.Height);
            else
            {
                SizeF text = g.MeasureString(Text ?? "", TextStyle.Font);
                size = new SizeF(text.Width + 2 * AutoSizePadding, text.Height + 2 * AutoSizePadding);
                SizeScreenCoords.SetValues(size.Width, size.Height);
            }
            PointF location;
            if (LocationCoordinateSystem == CoordinateSystem.Ratio || LocationCoordinateSystem == CoordinateSystem.ScreenCoordinates)
                location = new PointF((float)LocationScreenCoords.X, (float)LocationScreenCoords.Y);
            else if (LocationCoordinateSystem == CoordinateSystem.AxisValues)
                location = new PointF((float)axisX.ValueToCoordD(LocationAxisValues.X, false), AxisY == null ? 0f : (float)AxisY.ValueToCoordD(LocationAxisValues.Y, false));
            else
            {
                PointF target = TargetCoord;
                location = new PointF((float)(target.X + LocationRelativeOffset.X), (float)(target.Y + LocationRelativeOffset.Y));
            }
            return new RectangleF(location.X - (float)Anchor.X * size.Width, location.Y - (float)Anchor.Y * size.Height, size.Width, size.Height);
        }

        internal bool HitTest(Graphics g, Point p)
        {
            return Visible && GetBox(g).Contains(p);
        }

        internal void SetMouseOver(bool over, MouseEventArgs e)
        {
            if (over == Selected) return;
            Selected = over;
            if (over) MouseOverOn?.Invoke(this, e);
            else MouseOverOff?.Invoke(this, e);
        }

        /// <summary>Moves the box by a pixel distance, as the user drags it.</summary>
        internal void DragBy(int dx, int dy)
        {
            // Only the box moves in this stub; the target cannot be dragged, so AllowTargetMove
            // has no effect, and TargetChangedByUser and ResizedByUser are never raised.
            if (LocationCoordinateSystem == CoordinateSystem.Ratio || LocationCoordinateSystem == CoordinateSystem.ScreenCoordinates)
            {
                LocationScreenCoords.X += dx;
                LocationScreenCoords.Y += dy;
            }
            else if (LocationCoordinateSystem == CoordinateSystem.AxisValues)
            {
                double x, y;
                if (axisX.CoordToValue((int)axisX.ValueToCoordD(LocationAxisValues.X, false) + dx, out x, false)) LocationAxisValues.X = x;
                if (AxisY != null && AxisY.CoordToValue((int)AxisY.ValueToCoordD(LocationAxisValues.Y, false) + dy, out y, false)) LocationAxisValues.Y = y;
                LocationAxisValuesChangedByUser?.Invoke(this, new LocationAxisValuesChangedByUserXYEventArgs(this));
            }
            else
            {
                LocationRelativeOffset.X += dx;
                LocationRelativeOffset.Y += dy;
                LocationRelativeOffsetChangedByUser?.Invoke(this, new LocationRelativeOffsetChangedByUserEventArgs(this));
            }
            view.Invalidate();
        }

        internal void Draw(Graphics g)
        {
            if (!Visible) return;
            RectangleF box = GetBox(g);
            Region oldClip = g.Clip;
            if (ClipInsideGraph) g.SetClip(view.GraphRect);
            // Only these two styles get a connecting line in this stub, drawn straight from the
            // target to the box centre with no arrowhead; for every Style the box is a plain
            // rectangle.
            if (Style == AnnotationStyle.RoundedCallout || Style == AnnotationStyle.RectanglePulley)
            {
                PointF target = TargetCoord;
                var center = new PointF(box.Left + box.Width / 2, box.Top + box.Height / 2);
                if (!box.Contains(target))
                    using (var pen = new Pen(ArrowLineStyle.Color, ArrowLineStyle.Width))
                        g.DrawLine(pen, target, center);
            }
            // Only the solid Fill.Color is painted in this stub, with no gradient or bitmap fill,
            // and Shadow is never drawn.
            if (Fill.Style != RectFillStyle.None)
                using (var brush = new SolidBrush(Fill.Color))
                    g.FillRectangle(brush, box);
            // CornerRoundRadius is not used in this stub: the border always has square corners,
            // even for RoundedCallout.
            if (BorderVisible)
                using (Pen pen = BorderLineStyle.CreatePen())
                    g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height);
            using (var brush = new SolidBrush(TextStyle.Color))
            using (var format = new StringFormat())
            {
                format.Alignment = TextStyle.MultiLineTextHorizontalAlign == AlignmentHorizontal.Center ? StringAlignment.Center
                    : TextStyle.MultiLineTextHorizontalAlign == AlignmentHorizontal.Right ? StringAlignment.Far : StringAlignment.Near;
                format.LineAlignment = StringAlignment.Center;
                RectangleF inner = RectangleF.Inflate(box, -AutoSizePadding / 2, 0);
                g.DrawString(Text ?? "", TextStyle.Font, brush, inner, format);
            }
            g.Clip = oldClip;
        }
    }
}
