// Stand-in for Nevron Diagram for WinForms (Nevron.Diagram.WinForm): the drawing view, its selection, tools,
// rulers and grid; the library browser with its groups and views; the diagram status bar. Plain WinForms
// controls written from the PLC editor's calls: the view draws the document's shapes and connectors and lets
// the user select and move blocks, draw a connector from port to port (the document's Connecting event may
// refuse it), delete with the Delete key and drop a block dragged from the library.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Nevron.Dom;
using Nevron.Diagram.Filters;
using Nevron.Diagram.WinForm.Commands;
using Nevron.GraphicsCore;
using Nevron.UI.WinForm.Controls;

namespace Nevron.Diagram
{
    public enum LibraryViewStyle { IconsAndDetails, IconsAndNames, IconsOnly, List, Thumbnails, Gallery }

    /// <summary>Names of the view's tools.</summary>
    public static class NDWFR
    {
        public const string ToolHandle = "Handle Tool";
        public const string ToolMove = "Move Tool";
        public const string ToolSelector = "Selector Tool";
        public const string ToolContextMenu = "Context Menu Tool";
        public const string ToolKeyboard = "Keyboard Tool";
        public const string ToolInplaceEdit = "Inplace Edit Tool";
        public const string ToolMouseEventDelegator = "Mouse Event Delegator Tool";
        public const string ToolMouseWheelScrollAndZoom = "Mouse Wheel Scroll And Zoom Tool";
        public const string ToolCreateConnector = "Create Connector Tool";
    }

    public class NSelection
    {
        readonly List<INNode> nodes = new List<INNode>();
        internal event EventHandler Changed;
        /// <summary>
        /// Mode is stored but never read: every click and SingleSelect here leaves at most one node
        /// selected. In the library's view, the multiple mode lets the selector tool select several
        /// nodes at once.
        /// </summary>
        public DiagramSelectionMode Mode { get; set; } = DiagramSelectionMode.Multiple;
        public NNodeList Nodes => new NNodeList(nodes);
        public INNode FirstNode => nodes.FirstOrDefault();
        public void SingleSelect(INNode node)
        {
            nodes.Clear();
            if (node != null) nodes.Add(node);
            Changed?.Invoke(this, EventArgs.Empty);
        }
        public void DeselectAll() { nodes.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
        internal bool Contains(INNode node) => nodes.Contains(node);
        internal void Remove(INNode node) { if (nodes.Remove(node)) Changed?.Invoke(this, EventArgs.Empty); }
    }

    public class NInteractiveAppearance
    {
        public NStrokeStyle SelectedStrokeStyle { get; set; } = new NStrokeStyle(1, Color.Blue);
        public NFillStyle SelectedTextFillStyle { get; set; }
    }

    public class NGlobalVisibility
    {
        public bool ShowPorts { get; set; } = true;
        public bool ShowGuidelines { get; set; } = true;
        public bool ShowArrowheads { get; set; } = true;
        public bool ShowShadows { get; set; }
    }

    public class NGrid
    {
        public bool Visible { get; set; } = true;
    }

    public class NViewEventSinkService
    {
        public event DocumentEventHandler DisplayedDocumentChanged;
        internal void OnDisplayedDocumentChanged(NDocument doc) => DisplayedDocumentChanged?.Invoke(new NDocumentEventArgs(doc));
    }

    public class NStatusBarInfo
    {
        public string Primary { get; set; } = string.Empty;
        public string Secondary { get; set; } = string.Empty;
        public string MeasurementUnit { get; set; } = string.Empty;
        public string MousePosition { get; set; } = string.Empty;
    }
}

namespace Nevron.Diagram.WinForm
{
    public enum ViewLayout { Normal, Fit, Stretch, StretchToWidth, StretchToHeight }

    public class NTool
    {
        internal NTool(string name) { Name = name; }
        public string Name { get; }
        public bool Enabled { get; set; } = true;
    }

    public class NCreateConnectorTool : NTool
    {
        /// <summary>
        /// The ConnectorType set on this tool is never read. Connectors drawn in this view are
        /// always NStep3Connector, whereas the library's tool creates a connector of the chosen
        /// type.
        /// </summary>
        internal NCreateConnectorTool() : base(NDWFR.ToolCreateConnector) { Enabled = false; }
        public ConnectorType ConnectorType { get; set; } = ConnectorType.Line;
    }

    public class NToolCollection
    {
        readonly List<NTool> tools = new List<NTool>();
        internal NToolCollection()
        {
            foreach (var n in new[] { NDWFR.ToolHandle, NDWFR.ToolMove, NDWFR.ToolSelector, NDWFR.ToolContextMenu, NDWFR.ToolKeyboard,
                NDWFR.ToolInplaceEdit, NDWFR.ToolMouseEventDelegator, NDWFR.ToolMouseWheelScrollAndZoom })
                tools.Add(new NTool(n));
            tools.Add(new NCreateConnectorTool());
        }
        public NTool GetToolByName(string name) => tools.FirstOrDefault(t => t.Name == name);
        public void SingleEnableTools(string[] names) { foreach (var t in tools) t.Enabled = names != null && names.Contains(t.Name); }
        public void DisableAllTools() { foreach (var t in tools) t.Enabled = false; }
        public void EnableAllTools() { foreach (var t in tools) t.Enabled = !(t is NCreateConnectorTool); }
        internal bool IsEnabled(string name) => GetToolByName(name)?.Enabled ?? false;
    }

    public class NController
    {
        public NToolCollection Tools { get; } = new NToolCollection();
    }

    public class NRuler
    {
        public NGraphicsUnit MeasurementUnit { get; set; } = NGraphicsUnit.Pixel;
        public bool Visible { get; set; } = true;
    }

    public class NViewport
    {
        readonly NDrawingView view;
        internal NViewport(NDrawingView view) { this.view = view; }
        public NPointF Center => new NPointF(view.ViewportOrigin.X + view.ClientSize.Width / (2 * view.ScaleX),
            view.ViewportOrigin.Y + view.ClientSize.Height / (2 * view.ScaleY));
    }

    /// <summary>The drawing view: shows a drawing document and edits it with the mouse.</summary>
    public class NDrawingView : Control
    {
        NDrawingDocument document;
        NPointF viewportOrigin;
        const int RulerSize = 16;

        public NDrawingView()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
            AllowDrop = true;
            Viewport = new NViewport(this);
            Selection.Changed += (s, e) => Invalidate();
            Document = new NDrawingDocument();
        }

        public NDrawingDocument Document
        {
            get => document;
            set
            {
                if (document == value) return;
                if (document != null) document.EventSinkService.Refreshed -= Document_Refreshed;
                document = value;
                Selection.DeselectAll();
                if (document != null) document.EventSinkService.Refreshed += Document_Refreshed;
                EventSinkService.OnDisplayedDocumentChanged(document);
                Invalidate();
            }
        }

        void Document_Refreshed(object sender, EventArgs e) { if (!IsDisposed) Invalidate(); }

        public NSelection Selection { get; } = new NSelection();
        public NController Controller { get; } = new NController();
        public float ScaleX { get; set; } = 1f;
        public float ScaleY { get; set; } = 1f;
        public NPointF ViewportOrigin { get => viewportOrigin; set { viewportOrigin = value; Invalidate(); } }
        public NViewport Viewport { get; }
        public NMeasurementUnitConverter MeasurementUnitConverter { get; } = new NMeasurementUnitConverter();
        public NRuler HorizontalRuler { get; } = new NRuler();
        public NRuler VerticalRuler { get; } = new NRuler();
        public NViewEventSinkService EventSinkService { get; } = new NViewEventSinkService();
        public NInteractiveAppearance InteractiveAppearance { get; } = new NInteractiveAppearance();
        public NGrid Grid { get; } = new NGrid();
        /// <summary>
        /// Only ShowPorts is read when painting. Shadows, guidelines and arrowheads do not change
        /// with these flags in this stub, unlike the library's view, which draws or hides each of
        /// them by its flag.
        /// </summary>
        public NGlobalVisibility GlobalVisibility { get; } = new NGlobalVisibility();
        /// <summary>
        /// ViewLayout is stored but never applied: drawing always uses ScaleX, ScaleY and
        /// ViewportOrigin. The library's view fits or stretches the drawing to the window by this
        /// setting.
        /// </summary>
        public ViewLayout ViewLayout { get; set; }
        public bool ShowMessages { get; set; }
        /// <summary>The command bars manager that shows this view's commands (set by the manager).</summary>
        internal NDiagramCommandBarsManager CommandBarsManager { get; set; }
        internal string StatusPrimary = "Ready";
        internal string StatusSecondary = string.Empty;
        internal NPointF MouseDocPosition;
        internal event EventHandler StatusChanged;

        public void BeginInit() { }
        public void EndInit() { Invalidate(); }

        public void UpdateStatusBarInfo(NStatusBarInfo info)
        {
            info.Primary = StatusPrimary;
            info.Secondary = StatusSecondary;
            info.MeasurementUnit = HorizontalRuler.MeasurementUnit.ToString();
            info.MousePosition = "Mouse pos: " + MouseDocPosition.X.ToString("0") + ", " + MouseDocPosition.Y.ToString("0");
        }

        // ------------------------------------------------------------ coordinates

        float OffsetPx => HorizontalRuler.Visible ? RulerSize : 0;
        /// <summary>
        /// Both axes are shifted by the ruler band when the horizontal ruler is visible, and
        /// VerticalRuler.Visible is never consulted. In the library each ruler shows or hides on
        /// its own.
        /// </summary>
        internal PointF ToDoc(Point p) => new PointF((p.X - OffsetPx) / ScaleX + viewportOrigin.X, (p.Y - OffsetPx) / ScaleY + viewportOrigin.Y);

        IEnumerable<NShape> Shapes2D => document?.ActiveLayer.Children(NFilters.Shape2D).OfType<NShape>() ?? Enumerable.Empty<NShape>();
        IEnumerable<NConnector> Connectors => document?.ActiveLayer.Children(NFilters.Shape1D).OfType<NConnector>() ?? Enumerable.Empty<NConnector>();

        NPort HitPort(PointF p)
        {
            foreach (var s in Shapes2D.Reverse())
                foreach (NPort port in s.Ports.Children(NFilters.TypeNPort))
                {
                    var l = port.Location;
                    if (Math.Abs(l.X - p.X) <= 5 && Math.Abs(l.Y - p.Y) <= 5) return port;
                }
            return null;
        }

        INNode HitNode(PointF p)
        {
            foreach (var c in Connectors.Reverse())
            {
                var pts = c.Points;
                for (int i = 0; i + 1 < pts.Length; i++)
                    if (DistanceToSegment(p, pts[i].ToPointF(), pts[i + 1].ToPointF()) <= 4) return c;
            }
            foreach (var s in Shapes2D.Reverse())
                if (s.Bounds.Contains(p.X, p.Y)) return s;
            foreach (var t in document?.ActiveLayer.Children(NFilters.TypeNPrimitiveModel).OfType<NTextPrimitive>() ?? Enumerable.Empty<NTextPrimitive>())
                if (t.Bounds.Contains(p.X, p.Y)) return t;
            return null;
        }

        static float DistanceToSegment(PointF p, PointF a, PointF b)
        {
            float dx = b.X - a.X, dy = b.Y - a.Y;
            float len = dx * dx + dy * dy;
            float t = len == 0 ? 0 : Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len));
            float x = a.X + t * dx - p.X, y = a.Y + t * dy - p.Y;
            return (float)Math.Sqrt(x * x + y * y);
        }

        // ------------------------------------------------------------ mouse and keys

        NPort dragFromPort;
        NShape dragShape;
        PointF dragStart, dragShapeStart, mouseDoc;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            if (document == null) return;
            var p = ToDoc(e.Location);
            if (e.Button == MouseButtons.Left)
            {
                var port = HitPort(p);
                if (port != null && (Controller.Tools.IsEnabled(NDWFR.ToolCreateConnector) || Controller.Tools.IsEnabled(NDWFR.ToolHandle)))
                {
                    dragFromPort = port;
                    mouseDoc = p;
                    StatusPrimary = "Create connector tool";
                    return;
                }
                if (!Controller.Tools.IsEnabled(NDWFR.ToolSelector)) return;
                var node = HitNode(p);
                Selection.SingleSelect(node);
                StatusPrimary = "Selector tool";
                if (node is NShape s && !(s is NConnector) && Controller.Tools.IsEnabled(NDWFR.ToolMove))
                {
                    dragShape = s;
                    dragStart = p;
                    dragShapeStart = s.Bounds.Location.ToPointF();
                }
            }
            else if (e.Button == MouseButtons.Right && Controller.Tools.IsEnabled(NDWFR.ToolContextMenu))
            {
                var node = HitNode(p);
                if (node != null && !Selection.Contains(node)) Selection.SingleSelect(node);
                CommandBarsManager?.ShowContextMenu(this, e.Location);
            }
            StatusChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            var p = ToDoc(e.Location);
            MouseDocPosition = new NPointF(p.X, p.Y);
            if (dragFromPort != null) { mouseDoc = p; Invalidate(); }
            else if (dragShape != null)
            {
                dragShape.Location = new NPointF(dragShapeStart.X + p.X - dragStart.X, dragShapeStart.Y + p.Y - dragStart.Y);
                StatusPrimary = "Move tool";
                StatusSecondary = "Moved bounds";
                Invalidate();
            }
            StatusChanged?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            if (dragFromPort != null && document != null)
            {
                var target = HitPort(ToDoc(e.Location));
                var from = dragFromPort;
                dragFromPort = null;
                if (target != null && target != from && target.Shape != from.Shape)
                {
                    // The connector type is fixed here, and the create connector tool's
                    // ConnectorType setting does not affect it.
                    var connector = new NStep3Connector(false);
                    connector.SetEndPoints(from.Location, target.Location);
                    document.ActiveLayer.AddChild(connector);
                    bool ok = connector.StartPlug.Connect(from) && connector.EndPlug.Connect(target);
                    if (!ok)
                    {
                        // A refused link leaves no connector behind.
                        connector.StartPlug.Disconnect(false);
                        connector.EndPlug.Disconnect(false);
                        document.ActiveLayer.RemoveChild(connector);
                    }
                }
                StatusPrimary = "Ready";
            }
            dragShape = null;
            Invalidate();
            StatusChanged?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// A double click does nothing beyond the base control. The in-place edit tool named in
        /// NDWFR has no behaviour in this stub, while the library's view opens text editing on a
        /// shape when it is double-clicked.
        /// </summary>
        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
        }

        protected override bool IsInputKey(Keys keyData) => keyData == Keys.Delete || base.IsInputKey(keyData);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (!Controller.Tools.IsEnabled(NDWFR.ToolKeyboard)) return;
            int id = -1;
            if (e.KeyCode == Keys.Delete) id = NDiagramCommandIds.Delete;
            else if (e.Control && e.KeyCode == Keys.C) id = NDiagramCommandIds.Copy;
            else if (e.Control && e.KeyCode == Keys.X) id = NDiagramCommandIds.Cut;
            else if (e.Control && e.KeyCode == Keys.V) id = NDiagramCommandIds.Paste;
            if (id >= 0)
            {
                if (CommandBarsManager != null) CommandBarsManager.ExecuteCommand(id);
                else if (id == NDiagramCommandIds.Delete) NDiagramEditing.DeleteSelection(this);
                e.Handled = true;
            }
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!Controller.Tools.IsEnabled(NDWFR.ToolMouseWheelScrollAndZoom)) return;
            // The wheel only scrolls the page vertically, by a quarter of the wheel delta in
            // document units, and the scale never changes. The library's tool of this name also
            // zooms the view.
            viewportOrigin = new NPointF(viewportOrigin.X, viewportOrigin.Y - e.Delta / 4f / ScaleY);
            Invalidate();
        }

        // ------------------------------------------------------------ drag from the library

        protected override void OnDragEnter(DragEventArgs e)
        {
            base.OnDragEnter(e);
            e.Effect = e.Data.GetDataPresent(typeof(NMaster)) && Enabled ? DragDropEffects.Copy : DragDropEffects.None;
        }

        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);
            e.Effect = e.Data.GetDataPresent(typeof(NMaster)) && Enabled ? DragDropEffects.Copy : DragDropEffects.None;
        }

        protected override void OnDragDrop(DragEventArgs e)
        {
            base.OnDragDrop(e);
            var master = e.Data.GetData(typeof(NMaster)) as NMaster;
            if (master == null || document == null) return;
            DropMaster(master, ToDoc(PointToClient(new Point(e.X, e.Y))));
        }

        /// <summary>Places copies of the master's shapes with their top-left corner at the point.</summary>
        public void DropMaster(NMaster master, PointF docPoint)
        {
            foreach (var node in master.CreateInstances())
            {
                if (node is NShape s) s.Location = new NPointF(docPoint.X, docPoint.Y);
                document.ActiveLayer.AddChild(node);
                Selection.SingleSelect(node);
            }
            document.SmartRefreshAllViews();
        }

        // ------------------------------------------------------------ painting

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            g.Clear(Enabled ? BackColor : Color.WhiteSmoke);
            if (document == null) return;
            var state = g.Save();
            g.TranslateTransform(OffsetPx, OffsetPx);
            g.ScaleTransform(ScaleX, ScaleY);
            g.TranslateTransform(-viewportOrigin.X, -viewportOrigin.Y);
            using (var pageBrush = new SolidBrush(Color.White))
                g.FillRectangle(pageBrush, 0, 0, document.Width, document.Height);
            if (Grid.Visible)
                using (var gp = new Pen(Color.Gainsboro))
                {
                    for (float x = 0; x <= document.Width; x += 20) g.DrawLine(gp, x, 0, x, document.Height);
                    for (float y = 0; y <= document.Height; y += 20) g.DrawLine(gp, 0, y, document.Width, y);
                }
            using (var selPen = InteractiveAppearance.SelectedStrokeStyle?.CreatePen() ?? new Pen(Color.Blue))
            {
                selPen.Width = Math.Max(2, selPen.Width);
                foreach (var node in document.ActiveLayer)
                {
                    bool sel = Selection.Contains(node);
                    if (node is NShape s)
                    {
                        s.Paint(g, selPen, sel, GlobalVisibility.ShowPorts);
                        if (sel && !(s is NConnector))
                        {
                            var b = s.Bounds;
                            using (var dash = new Pen(Color.Blue) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dot })
                                g.DrawRectangle(dash, b.X - 2, b.Y - 2, b.Width + 4, b.Height + 4);
                        }
                    }
                    else if (node is NTextPrimitive t)
                        t.Paint(g, PointF.Empty, null, null);
                }
            }
            if (dragFromPort != null)
                using (var p = new Pen(Color.Gray) { DashStyle = System.Drawing.Drawing2D.DashStyle.Dash })
                    g.DrawLine(p, dragFromPort.Location.ToPointF(), mouseDoc);
            g.Restore(state);
            if (HorizontalRuler.Visible)
                using (var rb = new SolidBrush(Color.LightGray))
                {
                    g.FillRectangle(rb, 0, 0, Width, RulerSize);
                    g.FillRectangle(rb, 0, 0, RulerSize, Height);
                    using (var tp = new Pen(Color.Gray))
                        for (int x = 0; x < Width; x += 10)
                        {
                            // Only tick marks are drawn on the horizontal ruler, and the vertical
                            // band is filled but left blank. The library's rulers show labelled
                            // scales in the ruler's measurement unit.
                            float dx = x * ScaleX + OffsetPx - (viewportOrigin.X * ScaleX) % (10 * ScaleX);
                            g.DrawLine(tp, dx, RulerSize - 4, dx, RulerSize);
                        }
                }
        }
    }

    /// <summary>Stock editing steps shared by the view and the stock commands.</summary>
    public static class NDiagramEditing
    {
        static List<NElement> clipboard = new List<NElement>();

        public static bool HasSelection(NDrawingView view) => view?.Document != null && view.Selection.Nodes.Count > 0;
        public static bool CanPaste => clipboard.Count > 0;

        public static void DeleteSelection(NDrawingView view)
        {
            if (!HasSelection(view)) return;
            foreach (var node in view.Selection.Nodes.ToList())
                view.Document.ActiveLayer.RemoveChild(node);
            view.Selection.DeselectAll();
            view.Document.SmartRefreshAllViews();
        }

        public static void CopySelection(NDrawingView view)
        {
            if (!HasSelection(view)) return;
            clipboard = view.Selection.Nodes.OfType<NShape>().Where(s => !(s is NConnector)).Select(s => NCloner.Clone(s)).ToList();
        }

        public static void Paste(NDrawingView view)
        {
            if (view?.Document == null) return;
            INNode last = null;
            foreach (var e in clipboard)
            {
                var copy = NCloner.Clone(e);
                if (copy is NShape s) s.Location = new NPointF(s.Location.X + 20, s.Location.Y + 20);
                view.Document.ActiveLayer.AddChild(copy);
                last = copy;
            }
            if (last != null) view.Selection.SingleSelect(last);
            view.Document.SmartRefreshAllViews();
        }
    }

    // ------------------------------------------------------------ library

    public class NItemLayout
    {
        public NSizeF ThumbnailSpacing { get; set; } = new NSizeF(4, 4);
        public int ThumbnailImagePadding { get; set; }
        public NSizeF ThumbnailImageSize { get; set; } = new NSizeF(48, 48);
        public NSizeF ThumbnailsSize { get; set; } = new NSizeF(48, 48);
    }

    /// <summary>Shows the masters of a library document as thumbnails; a master is dragged onto a drawing view.</summary>
    public class NLibraryView : Control
    {
        NLibraryDocument document;
        Point downAt;
        NMaster downMaster;

        public NLibraryView() { DoubleBuffered = true; BackColor = Color.White; }

        public NLibraryDocument Document
        {
            get => document;
            set
            {
                if (document != null) document.EventSinkService.Refreshed -= Doc_Refreshed;
                document = value;
                if (document != null) document.EventSinkService.Refreshed += Doc_Refreshed;
                Invalidate();
            }
        }
        void Doc_Refreshed(object s, EventArgs e) { if (!IsDisposed) Invalidate(); }

        public ContentAlignment NonScrollableSceneAlignment { get; set; }
        public object DelegateBuildContextMenu { get; set; }
        public bool ShowMessages { get; set; }
        public NSelection Selection { get; } = new NSelection();
        public NItemLayout ItemLayout { get; } = new NItemLayout();

        public void SmartRefresh() => Invalidate();
        public Point GetMousePositionInDevice() => PointToClient(Cursor.Position);

        IEnumerable<(NMaster master, Rectangle rect)> Items()
        {
            if (document == null) yield break;
            int w = (int)Math.Max(32, ItemLayout.ThumbnailsSize.Width), h = (int)Math.Max(32, ItemLayout.ThumbnailsSize.Height) + 16;
            int sx = (int)Math.Max(2, ItemLayout.ThumbnailSpacing.Width), sy = (int)Math.Max(2, ItemLayout.ThumbnailSpacing.Height);
            int perRow = Math.Max(1, (Width - sx) / (w + sx));
            int i = 0;
            foreach (NMaster m in document.Children(NFilters.TypeNMaster))
            {
                int col = i % perRow, row = i / perRow;
                yield return (m, new Rectangle(sx + col * (w + sx), sy + row * (h + sy), w, h));
                i++;
            }
        }

        public NMaster LastHitMaster(Point point, NFilter filter)
        {
            foreach (var it in Items())
                if (it.rect.Contains(point) && (filter == null || filter.Filter(it.master))) return it.master;
            return null;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            if (document?.BackgroundStyle.FillStyle != null)
                using (var b = document.BackgroundStyle.FillStyle.CreateBrush(ClientRectangle)) g.FillRectangle(b, ClientRectangle);
            foreach (var it in Items())
            {
                var r = it.rect;
                var img = it.master.IconImage ?? (it.master.IconImage = document.MasterImageGenerator.GenerateImage(it.master, new Size(r.Width, r.Height - 16)));
                g.DrawImage(img, r.X, r.Y, r.Width, r.Height - 16);
                if (Selection.Contains(it.master)) g.DrawRectangle(Pens.Blue, r);
                using (var sf = new StringFormat { Alignment = StringAlignment.Center })
                    g.DrawString(it.master.Name ?? string.Empty, Font, Brushes.Black, new RectangleF(r.X - 8, r.Bottom - 16, r.Width + 16, 16), sf);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            downAt = e.Location;
            downMaster = LastHitMaster(e.Location, NFilters.TypeNMaster);
            Selection.SingleSelect(downMaster);
            Invalidate();
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button == MouseButtons.Left && downMaster != null && Enabled &&
                (Math.Abs(e.X - downAt.X) > 4 || Math.Abs(e.Y - downAt.Y) > 4))
            {
                var m = downMaster;
                downMaster = null;
                DoDragDrop(new DataObject(typeof(NMaster).FullName, m), DragDropEffects.Copy);
            }
        }

        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); downMaster = null; }
    }

    public class NLibraryGroup : NBand
    {
        internal NLibraryGroup(NLibraryBrowser browser)
        {
            Browser = browser;
            View = new NLibraryView { Dock = DockStyle.Fill };
            Document = new NLibraryDocument();
            View.Document = Document;
        }
        public string Name { get; set; }
        public string TooltipText { get; set; }
        public NLibraryDocument Document { get; }
        public NLibraryView View { get; }
        public bool ShowCaptionImage { get; set; } = true;
        public Image Image { get; set; }
        public NLibraryBrowser Browser { get; }
        internal Button CaptionButton;
    }

    /// <summary>A stack of library groups: one caption button per group, the chosen group's view below.</summary>
    public class NLibraryBrowser : Control
    {
        NLibraryGroup current;
        public NLibraryBrowser() { }
        public bool IsCollapsible { get; set; } = true;
        public bool HasBandExpander { get; set; } = true;
        /// <summary>
        /// ViewStyle, IsCollapsible and HasBandExpander are stored but not used: each group's view
        /// always lays its masters out as a grid of thumbnails. The library's browser changes the
        /// item layout by ViewStyle.
        /// </summary>
        public LibraryViewStyle ViewStyle { get; set; }
        public bool DisplayOptionsCommand { get; set; } = true;
        public int MinCaptionHeight { get; set; } = 20;
        public Font ButtonFont { get; set; }
        public NImageAndTextItem CaptionItem { get; } = new NImageAndTextItem();
        public NBandCollection Bands { get; } = new NBandCollection();
        public int ButtonsPreferredHeight { get; set; }

        public NLibraryGroup NewEmptyLibraryGroup(string name)
        {
            var group = new NLibraryGroup(this) { Name = name, Text = name };
            group.Height = Math.Max(MinCaptionHeight, 25);
            Bands.Add(group);
            var button = new Button { Dock = DockStyle.Top, Height = group.Height, FlatStyle = FlatStyle.Flat, Font = ButtonFont ?? Font };
            button.Click += (s, e) => Select(group);
            group.CaptionButton = button;
            group.View.Visible = false;
            Controls.Add(group.View);
            Controls.Add(button);
            if (current == null) Select(group);
            LayoutGroups();
            return group;
        }

        void Select(NLibraryGroup group)
        {
            current = group;
            foreach (NLibraryGroup g in Bands) g.View.Visible = g == group;
            LayoutGroups();
        }

        void LayoutGroups()
        {
            // Caption buttons of the groups above the chosen one sit on top, the rest at the bottom.
            SuspendLayout();
            int idx = 0;
            var bands = Bands.OfType<NLibraryGroup>().ToList();
            int cur = bands.IndexOf(current);
            foreach (var g in bands)
            {
                g.CaptionButton.Text = g.Text;
                g.CaptionButton.Dock = idx <= cur ? DockStyle.Top : DockStyle.Bottom;
                idx++;
            }
            // Docking order: the last added control docks first.
            Controls.Clear();
            if (current != null) Controls.Add(current.View);
            for (int i = bands.Count - 1; i >= 0; i--)
                if (i <= cur) Controls.Add(bands[i].CaptionButton);
            for (int i = cur + 1; i < bands.Count; i++)
                Controls.Add(bands[i].CaptionButton);
            ResumeLayout();
        }

        public override void Refresh()
        {
            foreach (NLibraryGroup g in Bands)
            {
                if (g.CaptionButton != null) { g.CaptionButton.Text = g.Text; if (ButtonFont != null) g.CaptionButton.Font = ButtonFont; }
            }
            base.Refresh();
        }

        protected override void OnEnabledChanged(EventArgs e)
        {
            base.OnEnabledChanged(e);
            foreach (NLibraryGroup g in Bands) g.View.Enabled = Enabled;
        }
    }

    // ------------------------------------------------------------ status bar

    public class NDiagramStatusBar : StatusStrip
    {
        NDrawingView view;
        readonly Timer timer = new Timer { Interval = 500 };

        public NDiagramStatusBar()
        {
            PrimaryPanel = new NStatusBarPanel { Text = "Ready" };
            SecondaryPanel = new NStatusBarPanel();
            MousePositionPanel = new NStatusBarPanel();
            MeasurementUnitPanel = new NStatusBarPanel();
            // ControlPanel and ShiftPanel are added but never given text by UpdateStatusBar. In
            // the library's status bar these panels show the state of the Ctrl and Shift keys.
            ControlPanel = new NStatusBarPanel();
            ShiftPanel = new NStatusBarPanel();
            Items.AddRange(new ToolStripItem[] { PrimaryPanel, SecondaryPanel, MousePositionPanel, MeasurementUnitPanel, ControlPanel, ShiftPanel });
            timer.Tick += (s, e) => { if (AutoRefresh && view != null && Visible) UpdateStatusBar(); };
        }

        public NStatusBarPanel PrimaryPanel { get; }
        public NStatusBarPanel SecondaryPanel { get; }
        public NStatusBarPanel MousePositionPanel { get; }
        public NStatusBarPanel MeasurementUnitPanel { get; }
        public NStatusBarPanel ControlPanel { get; }
        public NStatusBarPanel ShiftPanel { get; }
        public bool AutoRefresh { get; set; } = true;
        /// <summary>
        /// Palette is stored and never applied, so the bar keeps the default StatusStrip look.
        /// </summary>
        public object Palette { get; set; }

        public NDrawingView View
        {
            get => view;
            set
            {
                if (view != null) view.StatusChanged -= View_StatusChanged;
                view = value;
                if (view != null) { view.StatusChanged += View_StatusChanged; UpdateStatusBar(); }
                timer.Enabled = view != null;
            }
        }

        void View_StatusChanged(object sender, EventArgs e) { if (AutoRefresh) UpdateStatusBar(); }

        public virtual void UpdateStatusBar()
        {
            if (view == null) return;
            var info = new NStatusBarInfo();
            view.UpdateStatusBarInfo(info);
            PrimaryPanel.Text = info.Primary;
            SecondaryPanel.Text = info.Secondary;
            MousePositionPanel.Text = info.MousePosition;
            MeasurementUnitPanel.Text = info.MeasurementUnit;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { timer.Dispose(); if (view != null) view.StatusChanged -= View_StatusChanged; }
            base.Dispose(disposing);
        }
    }
}
