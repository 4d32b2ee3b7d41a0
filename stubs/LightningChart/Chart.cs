// Stand-in for the LightningChart WinForms control (LightningChartLib.WinForms.Charting.LightningChart):
// a UserControl with one XY view. It draws background, axes with ticks, labels and grid, bands,
// series, constant lines, cursors and annotations with GDI+, and handles the mouse: dragging
// cursors, constant lines, bands and annotations (raising their events), wheel zoom and panning.
// SetDeploymentKey takes the licence key and does nothing with it.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using LightningChartLib.WinForms.Charting.Annotations;
using LightningChartLib.WinForms.Charting.Axes;
using LightningChartLib.WinForms.Charting.SeriesXY;
using LightningChartLib.WinForms.Charting.Titles;
using LightningChartLib.WinForms.Charting.Views.ViewXY;

namespace LightningChartLib.WinForms.Charting
{
    public class LightningChart : UserControl
    {
        private int updateCount;
        private ColorTheme colorTheme = ColorTheme.Light;
        private object dragTarget;
        private Point dragLast;

        public LightningChart()
        {
            DoubleBuffered = true;
            ResizeRedraw = true;
            ViewXY = new ViewXY(this);
            ApplyTheme();
        }

        /// <summary>The chart library's licence key; this stand-in needs none.</summary>
        public static void SetDeploymentKey(string key)
        {
        }

        public ViewXY ViewXY { get; }
        public Fill Background { get; } = new Fill();
        public ChartTitle Title { get; } = new ChartTitle { Text = "" };
        public ChartOptions Options { get; } = new ChartOptions();
        public RenderOptionsCommon RenderOptions { get; } = new RenderOptionsCommon();

        /// <summary>Light or dark default colours for background, graph and axes.</summary>
        public ColorTheme ColorTheme
        {
            get { return colorTheme; }
            set { colorTheme = value; ApplyTheme(); RequestRepaint(); }
        }

        private void ApplyTheme()
        {
            bool dark = colorTheme == ColorTheme.Dark;
            Color fore = dark ? Color.White : Color.Black;
            Background.Color = dark ? Color.FromArgb(30, 30, 30) : Color.White;
            ViewXY.GraphBackground.Color = dark ? Color.Black : Color.White;
            Title.Color = fore;
            foreach (AxisBase axis in AllAxes())
            {
                axis.LabelsColor = fore;
                axis.AxisColor = fore;
                axis.MajorDivTickStyle.Color = fore;
                axis.MinorDivTickStyle.Color = fore;
            }
        }

        private IEnumerable<AxisBase> AllAxes()
        {
            foreach (AxisX x in ViewXY.XAxes) yield return x;
            foreach (AxisY y in ViewXY.YAxes) yield return y;
        }

        /// <summary>Holds drawing until the matching EndUpdate.</summary>
        public void BeginUpdate()
        {
            updateCount++;
        }

        public void EndUpdate()
        {
            if (updateCount > 0) updateCount--;
            RequestRepaint();
        }

        internal void RequestRepaint()
        {
            if (updateCount == 0) Invalidate();
        }

        public void FullRepaint()
        {
            Invalidate();
            Update();
        }

        /// <summary>The size of a text in pixels (X width, Y height).</summary>
        public PointInt MeasureText(string text, Font font)
        {
            Size size = TextRenderer.MeasureText(text ?? "", font ?? Font);
            return new PointInt(size.Width, size.Height);
        }

        /// <summary>
        /// Draws the chart into an image of width x height and writes it to the stream, which is left
        /// at its start for reading. A metafile is written as PNG (no metafile encoder here).
        /// </summary>
        public bool SaveToStream(Stream stream, TargetImageFormat format, int width, int height, bool useDIP)
        {
            using (var bitmap = new Bitmap(Math.Max(1, width), Math.Max(1, height)))
            {
                using (Graphics g = Graphics.FromImage(bitmap))
                {
                    if (ClientSize.Width > 0 && ClientSize.Height > 0)
                        g.ScaleTransform((float)width / ClientSize.Width, (float)height / ClientSize.Height);
                    Render(g);
                }
                ImageFormat imageFormat = format == TargetImageFormat.Bmp ? ImageFormat.Bmp : format == TargetImageFormat.Jpeg ? ImageFormat.Jpeg : ImageFormat.Png;
                long start = stream.CanSeek ? stream.Position : 0;
                bitmap.Save(stream, imageFormat);
                if (stream.CanSeek) stream.Position = start;
            }
            return true;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (updateCount > 0) return;
            Render(e.Graphics);
            base.OnPaint(e);
        }

        /// <summary>
        /// Drawing here goes through GDI+ on the Graphics it is handed, in a fixed order where
        /// later items paint over earlier ones, whereas the LightningChart control renders with
        /// DirectX, so output and speed will not match the library.
        /// </summary>
        private void Render(Graphics g)
        {
            g.SmoothingMode = RenderOptions.AntiAliasLevel > 0 ? System.Drawing.Drawing2D.SmoothingMode.AntiAlias : System.Drawing.Drawing2D.SmoothingMode.None;
            g.Clear(Background.Style == RectFillStyle.None ? BackColor : Background.Color);
            Rectangle graph = ViewXY.GraphRect;
            if (ViewXY.GraphBackground.Style != RectFillStyle.None)
                using (var brush = new SolidBrush(ViewXY.GraphBackground.Color))
                    g.FillRectangle(brush, graph);
            foreach (Band band in ViewXY.Bands)
                if (band.Behind) band.Draw(g);
            foreach (AxisX x in ViewXY.XAxes) DrawXAxis(g, x);
            var labelOffsets = new Dictionary<float, float>();
            foreach (AxisY y in ViewXY.YAxes) DrawYAxis(g, y, labelOffsets);
            foreach (Band band in ViewXY.Bands)
                if (!band.Behind) band.Draw(g);
            foreach (SeriesBaseXY series in ViewXY.AllSeries()) series.Draw(g);
            foreach (ConstantLine line in ViewXY.ConstantLines) line.Draw(g);
            foreach (LineSeriesCursor cursor in ViewXY.LineSeriesCursors) cursor.Draw(g);
            foreach (AnnotationXY annotation in ViewXY.Annotations) annotation.Draw(g);
            if (ViewXY.Border.Visible)
                using (var pen = new Pen(ViewXY.Border.Color))
                    g.DrawRectangle(pen, graph);
            if (Title.Visible && !string.IsNullOrEmpty(Title.Text))
                using (var brush = new SolidBrush(Title.Color))
                {
                    SizeF size = g.MeasureString(Title.Text, Title.Font);
                    g.DrawString(Title.Text, Title.Font, brush, (ClientSize.Width - size.Width) / 2, 2);
                }
        }

        private static Pen GridPen(GridOptions grid)
        {
            var pen = new Pen(grid.Color);
            if (grid.Pattern != LinePattern.Solid)
                pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot;
            return pen;
        }

        private void DrawXAxis(Graphics g, AxisX axis)
        {
            if (!axis.Visible) return;
            Rectangle graph = ViewXY.GraphRect;
            using (Pen gridPen = GridPen(axis.MajorGrid))
            using (var tickPen = new Pen(axis.MajorDivTickStyle.Color))
            using (var labelBrush = new SolidBrush(axis.LabelsColor))
            {
                foreach (double tick in axis.GetMajorTicks())
                {
                    float x = (float)axis.ValueToCoordD(tick, false);
                    if (x < graph.Left - 0.5f || x > graph.Right + 0.5f) continue;
                    if (axis.MajorGrid.Visible) g.DrawLine(gridPen, x, graph.Top, x, graph.Bottom);
                    g.DrawLine(tickPen, x, graph.Bottom, x, graph.Bottom + 4);
                    if (axis.LabelsVisible)
                    {
                        string label = axis.FormatLabel(tick);
                        SizeF size = g.MeasureString(label, axis.LabelsFont);
                        g.DrawString(label, axis.LabelsFont, labelBrush, x - size.Width / 2, graph.Bottom + 5);
                    }
                }
                foreach (ScaleBreak scaleBreak in axis.ScaleBreaks)
                    if (scaleBreak.Enabled)
                        using (Pen breakPen = scaleBreak.LineStyle.CreatePen())
                            foreach (double edge in new[] { scaleBreak.Begin, scaleBreak.End })
                            {
                                float x = (float)axis.ValueToCoordD(edge, false);
                                if (x >= graph.Left && x <= graph.Right) g.DrawLine(breakPen, x, graph.Top, x, graph.Bottom);
                            }
                if (axis.AxisThickness > 0)
                    using (var axisPen = new Pen(axis.AxisColor, axis.AxisThickness))
                        g.DrawLine(axisPen, graph.Left, graph.Bottom, graph.Right, graph.Bottom);
                if (axis.Title.Visible && !string.IsNullOrEmpty(axis.Title.Text))
                {
                    SizeF size = g.MeasureString(axis.Title.Text, axis.Title.Font);
                    using (var brush = new SolidBrush(axis.Title.Color))
                        g.DrawString(axis.Title.Text, axis.Title.Font, brush, graph.Left + (graph.Width - size.Width) / 2, graph.Bottom + 20);
                }
            }
        }

        private void DrawYAxis(Graphics g, AxisY axis, Dictionary<float, float> labelOffsets)
        {
            if (!axis.Visible) return;
            RectangleF row = ViewXY.GetAxisRow(axis);
            if (row.Height <= 0) return;
            float offset;
            labelOffsets.TryGetValue(row.Top, out offset);
            float left = ViewXY.GraphRect.Left - offset;
            float widest = 0;
            using (Pen gridPen = GridPen(axis.MajorGrid))
            using (var tickPen = new Pen(axis.MajorDivTickStyle.Color))
            using (var labelBrush = new SolidBrush(axis.LabelsColor))
            {
                foreach (double tick in axis.GetMajorTicks())
                {
                    float y = (float)axis.ValueToCoordD(tick, false);
                    if (y < row.Top - 0.5f || y > row.Bottom + 0.5f) continue;
                    if (axis.MajorGrid.Visible && offset == 0) g.DrawLine(gridPen, row.Left, y, row.Right, y);
                    g.DrawLine(tickPen, left - 4, y, left, y);
                    if (axis.LabelsVisible)
                    {
                        string label = axis.FormatLabel(tick);
                        SizeF size = g.MeasureString(label, axis.LabelsFont);
                        widest = Math.Max(widest, size.Width);
                        g.DrawString(label, axis.LabelsFont, labelBrush, left - 5 - size.Width, y - size.Height / 2);
                    }
                }
                if (axis.AxisThickness > 0)
                    using (var axisPen = new Pen(axis.AxisColor, axis.AxisThickness))
                        g.DrawLine(axisPen, left, row.Top, left, row.Bottom);
            }
            labelOffsets[row.Top] = offset + widest + 10;
        }

        // ----- mouse -------------------------------------------------------------------------

        protected override void OnMouseDown(MouseEventArgs e)
        {
            dragTarget = null;
            dragLast = e.Location;
            if (e.Button == MouseButtons.Left)
                dragTarget = FindDragTarget(e);
            else if (e.Button == MouseButtons.Right && ViewXY.ZoomPanOptions.DeviceSecondaryButtonAction == UserInteractiveDeviceButtonAction.Pan)
                dragTarget = ViewXY;
            var line = dragTarget as ConstantLine;
            if (line != null) line.OnMouseDown(e);
            base.OnMouseDown(e);
        }

        private object FindDragTarget(MouseEventArgs e)
        {
            using (Graphics g = CreateGraphics())
                for (int i = ViewXY.Annotations.Count - 1; i >= 0; i--)
                    if (ViewXY.Annotations[i].AllowUserInteraction && ViewXY.Annotations[i].HitTest(g, e.Location))
                        return ViewXY.Annotations[i];
            foreach (LineSeriesCursor cursor in ViewXY.LineSeriesCursors)
                if (cursor.AllowUserInteraction && cursor.IsPositionOver(e.X, e.Y, false)) return cursor;
            foreach (ConstantLine line in ViewXY.ConstantLines)
                if (line.AllowUserInteraction && line.IsPositionOver(e.X, e.Y, false)) return line;
            foreach (Band band in ViewXY.Bands)
                if (band.AllowUserInteraction && band.AllowMoveByUser && band.IsPositionOver(e.X, e.Y, false)) return band;
            // Of the primary button actions, only Pan is acted on here; any other setting leaves
            // the left drag on empty graph area doing nothing, whereas LightningChart also zooms
            // with a dragged rectangle through this option.
            if (ViewXY.ZoomPanOptions.DevicePrimaryButtonAction == UserInteractiveDeviceButtonAction.Pan && ViewXY.GraphRect.Contains(e.Location))
                return ViewXY;
            return null;
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            int dx = e.X - dragLast.X, dy = e.Y - dragLast.Y;
            dragLast = e.Location;
            if (dragTarget is LineSeriesCursor)
                ((LineSeriesCursor)dragTarget).MoveTo(e.X);
            else if (dragTarget is ConstantLine)
            {
                var line = (ConstantLine)dragTarget;
                double value;
                if (line.AllowMoveByUser && line.AxisY != null && line.AxisY.CoordToValue(e.Y, out value, false)) line.Value = value;
            }
            else if (dragTarget is Band)
                ((Band)dragTarget).MoveBy(dx, dy);
            else if (dragTarget is AnnotationXY)
                ((AnnotationXY)dragTarget).DragBy(dx, dy);
            else if (dragTarget is ViewXY)
                ViewXY.Pan(dx, dy);
            else
                UpdateHover(e);
            base.OnMouseMove(e);
        }

        private void UpdateHover(MouseEventArgs e)
        {
            using (Graphics g = CreateGraphics())
                foreach (AnnotationXY annotation in ViewXY.Annotations)
                    annotation.SetMouseOver(annotation.HitTest(g, e.Location), e);
            if (!Options.AllowInternalCursorChange) return;
            Cursor shape = Cursors.Default;
            foreach (LineSeriesCursor cursor in ViewXY.LineSeriesCursors)
                if (cursor.AllowUserInteraction && cursor.IsPositionOver(e.X, e.Y, false)) shape = Cursors.SizeWE;
            foreach (ConstantLine line in ViewXY.ConstantLines)
                if (line.AllowUserInteraction && line.AllowMoveByUser && line.IsPositionOver(e.X, e.Y, false)) shape = Cursors.SizeNS;
            Cursor = shape;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            var line = dragTarget as ConstantLine;
            dragTarget = null;
            if (line != null) line.OnMouseUp(e);
            base.OnMouseUp(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            foreach (AnnotationXY annotation in ViewXY.Annotations)
                annotation.SetMouseOver(false, new MouseEventArgs(MouseButtons.None, 0, -1, -1, 0));
            base.OnMouseLeave(e);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            if (ViewXY.GraphRect.Contains(e.Location))
                ViewXY.WheelZoom(e.Location, e.Delta);
            base.OnMouseWheel(e);
        }
    }
}
