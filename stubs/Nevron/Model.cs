// Stand-in for the Nevron Diagram document object model (Nevron.Dom, Nevron.Diagram, Nevron.Diagram.Filters):
// documents with layers, 2-D shapes built from primitives, ports, plugs and connectors, labels, masters, the
// document events (node inserted/removed/bounds changed, connecting/connected/disconnected) and a unique-id
// lookup. Written from the PLC editor's calls; the graph really links: plug.Connect(port) sets InwardPort,
// adds the plug to port.Plugs and raises the events; connector.FromShape/ToShape follow the plugs.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using Nevron.Dom;
using Nevron.Diagram.Filters;
using Nevron.GraphicsCore;

namespace Nevron.Dom
{
    public interface INNode
    {
        Guid UniqueId { get; }
    }

    /// <summary>A read-only list of nodes returned by the Children queries.</summary>
    public class NNodeList : IEnumerable<INNode>
    {
        readonly List<INNode> items;
        public NNodeList() { items = new List<INNode>(); }
        public NNodeList(IEnumerable<INNode> nodes) { items = new List<INNode>(nodes); }
        public int Count => items.Count;
        public INNode this[int index] => items[index];
        internal void Add(INNode node) => items.Add(node);
        public IEnumerator<INNode> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => items.GetEnumerator();
    }

    [Serializable]
    public abstract class NElement : INNode
    {
        Guid uniqueId = Guid.NewGuid();
        public Guid UniqueId => uniqueId;
        internal void SetUniqueId(Guid id) { uniqueId = id; }
        public object Tag { get; set; }
        /// <summary>The element that holds this one (collection owner), null when free.</summary>
        public NElement ParentNode { get; internal set; }
        /// <summary>Every element held directly by this one (used for id lookup, cloning and drawing).</summary>
        internal virtual IEnumerable<NElement> OwnedElements() { yield break; }

        internal IEnumerable<NElement> SelfAndDescendants()
        {
            yield return this;
            foreach (var child in OwnedElements())
                foreach (var e in child.SelfAndDescendants())
                    yield return e;
        }
    }
}

namespace Nevron.Diagram.Filters
{
    /// <summary>A predicate on nodes.</summary>
    public class NFilter
    {
        readonly Func<object, bool> test;
        public NFilter(Func<object, bool> test) { this.test = test; }
        public bool Filter(object node) => test(node);
    }

    public static class NFilters
    {
        public static readonly NFilter Shape2D = new NFilter(o => o is Nevron.Diagram.NShape s && !s.Is1D);
        public static readonly NFilter Shape1D = new NFilter(o => o is Nevron.Diagram.NShape s && s.Is1D);
        public static readonly NFilter TypeNPort = new NFilter(o => o is Nevron.Diagram.NPort);
        public static readonly NFilter TypeNMaster = new NFilter(o => o is Nevron.Diagram.NMaster);
        public static readonly NFilter TypeNPrimitiveModel = new NFilter(o => o is Nevron.Diagram.NPrimitiveModel);
        public static readonly NFilter TypeINPoints = new NFilter(o => o is Nevron.Diagram.INPoints);
    }
}

namespace Nevron.Diagram
{
    public enum AbilitiesMask { None = 0, All = 0x7FFFFFFF }
    public enum AutoBoundsMode { None, GrowOnly, CustomNonConstrained, AutoSizeToContent }
    public enum PathType { Line, Polyline, Polygon, Curve, ClosedCurve }
    public enum PointIndexMode { FirstTerminalGluePoint, PathPoint }
    [Flags] public enum ShapeElementsMask { None = 0, Ports = 1, Labels = 2, All = 3 }
    public enum ConnectorType { Line, SideToSide, TopToBottom }
    public enum PersistencyFormat { Binary, Zip, XML }
    public enum DiagramSelectionMode { Single, Multiple, EnhancedSelection }

    /// <summary>Editing abilities: a true flag means the edit is protected (not allowed).</summary>
    [Serializable]
    public struct NAbilities
    {
        public NAbilities(AbilitiesMask mask)
        {
            bool b = mask == AbilitiesMask.All;
            InplaceEdit = ChangeAspectRatio = ResizeX = ResizeY = Decompose = Compose = Rotate = MoveX = MoveY = Delete = b;
        }
        public bool InplaceEdit { get; set; }
        public bool ChangeAspectRatio { get; set; }
        public bool ResizeX { get; set; }
        public bool ResizeY { get; set; }
        public bool Decompose { get; set; }
        public bool Compose { get; set; }
        public bool Rotate { get; set; }
        public bool MoveX { get; set; }
        public bool MoveY { get; set; }
        public bool Delete { get; set; }
    }

    [Serializable]
    public struct NMargins
    {
        public NMargins(float left, float right, float top, float bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
    }

    [Serializable]
    public class NStyle
    {
        public NTextStyle TextStyle { get; set; }
        public NFillStyle FillStyle { get; set; }
        public NStrokeStyle StrokeStyle { get; set; }

        public static void SetStrokeStyle(NDiagramElement element, NStrokeStyle strokeStyle)
        {
            if (element.Style == null) element.Style = new NStyle();
            element.Style.StrokeStyle = strokeStyle;
        }
    }

    public interface INDiagramElement : INNode
    {
        NAbilities Protection { get; set; }
    }

    public interface INPoints
    {
        NPointF[] Points { get; }
    }

    [Serializable]
    public abstract class NDiagramElement : NElement, INDiagramElement
    {
        public string Name { get; set; }
        public NAbilities Protection { get; set; }
        public NStyle Style { get; set; } = new NStyle();

        /// <summary>The document that holds this element, or null.</summary>
        public NDocument Document
        {
            get
            {
                for (NElement e = this; e != null; e = e.ParentNode)
                    if (e is NDocument d) return d;
                return null;
            }
        }

        /// <summary>The nearest NShape that holds this element (the shape of a port, plug, label or primitive).</summary>
        internal NShape OwnerShape
        {
            get
            {
                for (NElement e = ParentNode; e != null; e = e.ParentNode)
                    if (e is NShape s) return s;
                return null;
            }
        }
        public override string ToString() => GetType().Name + (Name != null ? " " + Name : "");
    }

    /// <summary>A collection of child nodes owned by an element.</summary>
    [Serializable]
    public class NNodeCollection<T> : NDiagramElement, IEnumerable<INNode> where T : class, INNode
    {
        internal readonly List<T> items = new List<T>();

        internal NNodeCollection(NElement owner) { ParentNode = owner; }

        internal override IEnumerable<NElement> OwnedElements() => items.OfType<NElement>();

        public int ChildrenCount(NFilter filter) => filter == null ? items.Count : items.Count(i => filter.Filter(i));
        public NNodeList Children(NFilter filter) => new NNodeList(items.Where(i => filter == null || filter.Filter(i)));
        public INNode GetChildAt(int index) => index >= 0 && index < items.Count ? items[index] : null;
        public INNode GetChildByName(string name) => items.OfType<NDiagramElement>().FirstOrDefault(e => e.Name == name);
        public INNode GetChildFromUniqueId(Guid id) => items.FirstOrDefault(i => i.UniqueId == id);
        public int Count => items.Count;

        public virtual void AddChild(INNode node)
        {
            var t = node as T;
            if (t == null || items.Contains(t)) return;
            if (t is NElement e) e.ParentNode = this;
            items.Add(t);
            OnChildAdded(t);
        }

        public virtual void RemoveChild(INNode node)
        {
            var t = node as T;
            if (t == null || !items.Contains(t)) return;
            OnChildRemoving(t);
            items.Remove(t);
            if (t is NElement e) e.ParentNode = null;
            OnChildRemoved(t);
        }

        public void RemoveAllChildren()
        {
            foreach (var t in items.ToArray()) RemoveChild(t);
        }

        protected virtual void OnChildAdded(T child) { }
        protected virtual void OnChildRemoving(T child) { }
        protected virtual void OnChildRemoved(T child) { }

        public IEnumerator<INNode> GetEnumerator() => items.Cast<INNode>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    // ------------------------------------------------------------------ primitives

    [Serializable]
    public abstract class NModel : NDiagramElement { }

    /// <summary>A drawing primitive; its points are in the coordinates of the shape that holds it.</summary>
    [Serializable]
    public abstract class NPrimitiveModel : NModel
    {
        /// <summary>The outline points used for bounds, ports and hit testing.</summary>
        internal abstract PointF[] GetPoints();
        /// <summary>Draws the primitive moved by the given offset.</summary>
        internal abstract void Paint(System.Drawing.Graphics g, PointF offset, Pen pen, Brush fill);

        internal RectangleF LocalBounds()
        {
            var pts = GetPoints();
            if (pts.Length == 0) return RectangleF.Empty;
            float x0 = pts.Min(p => p.X), y0 = pts.Min(p => p.Y), x1 = pts.Max(p => p.X), y1 = pts.Max(p => p.Y);
            return new RectangleF(x0, y0, x1 - x0, y1 - y0);
        }
    }

    [Serializable]
    public class NRectanglePath : NPrimitiveModel
    {
        readonly RectangleF rect;
        public NRectanglePath(float x, float y, float width, float height) { rect = new RectangleF(x, y, width, height); }
        internal override PointF[] GetPoints() => new[] { rect.Location, new PointF(rect.Right, rect.Top), new PointF(rect.Right, rect.Bottom), new PointF(rect.Left, rect.Bottom) };
        internal override void Paint(System.Drawing.Graphics g, PointF o, Pen pen, Brush fill)
        {
            var r = new RectangleF(rect.X + o.X, rect.Y + o.Y, rect.Width, rect.Height);
            if (fill != null) g.FillRectangle(fill, r);
            g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height);
        }
    }

    /// <summary>A path primitive; Points are the path's points in the order the figures were added.</summary>
    [Serializable]
    public class NCustomPath : NPrimitiveModel
    {
        readonly PointF[] pathPoints;
        readonly byte[] pathTypes;

        public NCustomPath(GraphicsPath path, PathType type)
        {
            pathPoints = path.PointCount > 0 ? path.PathPoints : new PointF[0];
            pathTypes = path.PointCount > 0 ? path.PathTypes : new byte[0];
            Type = type;
        }
        public PathType Type { get; }
        public NPointF[] Points => pathPoints.Select(p => new NPointF(p.X, p.Y)).ToArray();
        internal override PointF[] GetPoints() => pathPoints;
        internal override void Paint(System.Drawing.Graphics g, PointF o, Pen pen, Brush fill)
        {
            if (pathPoints.Length == 0) return;
            var pts = pathPoints.Select(p => new PointF(p.X + o.X, p.Y + o.Y)).ToArray();
            using (var path = new GraphicsPath(pts, pathTypes))
                g.DrawPath(pen, path);
        }
    }

    /// <summary>A text block; placed on a layer it lies in document coordinates.</summary>
    [Serializable]
    public class NTextPrimitive : NPrimitiveModel
    {
        float x, y;
        public NTextPrimitive(string text, float x, float y, float width, float height)
        {
            Text = text; this.x = x; this.y = y; Width = width; Height = height;
        }
        string text;
        /// <summary>A changed text marks the document modified, as every change of a document element does.</summary>
        public string Text { get => text; set { if (text == value) return; text = value; var doc = Document; if (doc != null) doc.IsModified = true; } }
        public float Width { get; set; }
        public float Height { get; set; }
        public NPointF Location
        {
            get => new NPointF(x, y);
            set { x = value.X; y = value.Y; (Document as NDrawingDocument)?.RaiseBoundsChanged(this); }
        }
        public NRectangleF Bounds => new NRectangleF(x, y, Width, Height);
        internal override PointF[] GetPoints() => new[] { new PointF(x, y), new PointF(x + Width, y + Height) };
        internal override void Paint(System.Drawing.Graphics g, PointF o, Pen pen, Brush fill)
        {
            var ts = Style?.TextStyle ?? new NTextStyle();
            var r = new RectangleF(x + o.X + ts.OffsetX.Value, y + o.Y + ts.OffsetY.Value, Width, Height);
            NShape.DrawText(g, Text, ts, r);
        }
    }

    [Serializable]
    public class NPrimitiveModelCollection : NNodeCollection<NPrimitiveModel>
    {
        internal NPrimitiveModelCollection(NElement owner) : base(owner) { }
    }

    // ------------------------------------------------------------------ labels

    [Serializable]
    public class NBoundsLabel : NDiagramElement
    {
        public NBoundsLabel(string text, Guid shapeId, NMargins margins) { Text = text; ShapeId = shapeId; Margins = margins; Style = null; }
        string text;
        /// <summary>A changed text marks the document modified, as every change of a document element does.</summary>
        public string Text { get => text; set { if (text == value) return; text = value; var doc = Document; if (doc != null) doc.IsModified = true; } }
        public Guid ShapeId { get; }
        public NMargins Margins { get; set; }
        public bool Visible { get; set; } = true;
        public override string ToString() => Text ?? string.Empty;
    }

    /// <summary>The default label a shape gets with CreateShapeElements(Labels): it shows the shape's Text.</summary>
    [Serializable]
    public class NRotatedBoundsLabel : NBoundsLabel
    {
        public NRotatedBoundsLabel(Guid shapeId) : base(null, shapeId, new NMargins(0, 0, 0, 0)) { }
    }

    [Serializable]
    public class NLabelCollection : NNodeCollection<NBoundsLabel>
    {
        internal NLabelCollection(NElement owner) : base(owner) { }
    }

    // ------------------------------------------------------------------ ports and plugs

    [Serializable]
    public abstract class NPort : NDiagramElement
    {
        internal readonly List<NPlug> plugs = new List<NPlug>();
        /// <summary>The plugs connected to this port; null when none is connected.</summary>
        public NNodeList Plugs => plugs.Count == 0 ? null : new NNodeList(plugs);
        /// <summary>The shape the port belongs to.</summary>
        public NShape Shape => OwnerShape;
        /// <summary>The port's position in document coordinates.</summary>
        public abstract NPointF Location { get; }
    }

    /// <summary>A port at one point of a primitive of its shape.</summary>
    [Serializable]
    public class NPointPort : NPort
    {
        public NPointPort(Guid primitiveId, PointIndexMode mode, int pointIndex)
        {
            PrimitiveId = primitiveId; Mode = mode; PointIndex = pointIndex;
        }
        public Guid PrimitiveId { get; internal set; }
        public PointIndexMode Mode { get; }
        public int PointIndex { get; }

        public override NPointF Location
        {
            get
            {
                var shape = Shape;
                if (shape == null) return new NPointF();
                var prim = shape.Primitives.GetChildFromUniqueId(PrimitiveId) as NPrimitiveModel;
                var pts = prim?.GetPoints();
                var o = shape.Offset;
                if (pts == null || PointIndex < 0 || PointIndex >= pts.Length)
                    return shape.Center;
                return new NPointF(pts[PointIndex].X + o.X, pts[PointIndex].Y + o.Y);
            }
        }
    }

    [Serializable]
    public class NPortCollection : NNodeCollection<NPort>
    {
        internal NPortCollection(NElement owner) : base(owner) { }
    }

    [Serializable]
    public abstract class NPlug : NDiagramElement
    {
        /// <summary>The port this plug is connected to, or null.</summary>
        public NPort InwardPort { get; private set; }
        /// <summary>The connector the plug belongs to.</summary>
        public NShape Shape => OwnerShape;

        /// <summary>Connects the plug to the port. The document's Connecting event may cancel it.</summary>
        public bool Connect(NPort port)
        {
            if (port == null) return false;
            if (InwardPort == port) return true;
            var doc = (Shape?.Document ?? port.Document) as NDrawingDocument;
            if (doc != null)
            {
                var args = new NConnectionCancelEventArgs(doc, UniqueId, port.UniqueId);
                doc.EventSinkService.OnConnecting(args);
                if (args.Cancel) return false;
            }
            if (InwardPort != null) Disconnect();
            InwardPort = port;
            port.plugs.Add(this);
            if (doc != null)
            {
                doc.IsModified = true;
                doc.EventSinkService.OnConnected(new NConnectionEventArgs(doc, UniqueId, port.UniqueId));
            }
            return true;
        }

        /// <summary>Disconnects the plug; raises Disconnected when asked to.</summary>
        public void Disconnect() => Disconnect(true);

        internal void Disconnect(bool raiseEvent)
        {
            var port = InwardPort;
            if (port == null) return;
            var doc = (Shape?.Document ?? port.Document) as NDrawingDocument;
            port.plugs.Remove(this);
            InwardPort = null;
            if (doc != null)
            {
                doc.IsModified = true;
                if (raiseEvent)
                    doc.EventSinkService.OnDisconnected(new NConnectionEventArgs(doc, UniqueId, port.UniqueId));
            }
        }
    }

    [Serializable] public class NStartPlug : NPlug { }
    [Serializable] public class NEndPlug : NPlug { }

    [Serializable]
    public class NPlugCollection : NNodeCollection<NPlug>
    {
        internal NPlugCollection(NElement owner) : base(owner) { }
    }

    // ------------------------------------------------------------------ shapes

    [Serializable]
    public abstract class NAggregateModel : NModel
    {
        public abstract void UpdateModelBounds();
    }

    /// <summary>
    /// A shape: primitives in its own coordinates, moved by Offset into the document; ports, labels, text.
    /// </summary>
    [Serializable]
    public class NShape : NAggregateModel
    {
        NPortCollection ports;
        NLabelCollection labels;
        readonly NPrimitiveModelCollection primitives;
        RectangleF modelBounds;
        PointF offset;
        string text;

        public NShape() { primitives = new NPrimitiveModelCollection(this); }

        internal virtual bool Is1D => false;
        internal PointF Offset => offset;

        public NPrimitiveModelCollection Primitives => primitives;
        public NPortCollection Ports => ports ?? (ports = new NPortCollection(this));
        public NLabelCollection Labels => labels;
        public virtual NPlugCollection Plugs => null;
        public virtual NPlug StartPlug => null;
        public virtual NPlug EndPlug => null;
        public virtual NShape FromShape => null;
        public virtual NShape ToShape => null;

        public string Text
        {
            get => text;
            set { text = value; }
        }

        public void CreateShapeElements(ShapeElementsMask mask)
        {
            if ((mask & ShapeElementsMask.Ports) != 0 && ports == null) ports = new NPortCollection(this);
            if ((mask & ShapeElementsMask.Labels) != 0 && labels == null)
            {
                labels = new NLabelCollection(this);
                labels.AddChild(new NRotatedBoundsLabel(UniqueId));
            }
        }

        internal override IEnumerable<NElement> OwnedElements()
        {
            yield return primitives;
            if (ports != null) yield return ports;
            if (labels != null) yield return labels;
        }

        public override void UpdateModelBounds()
        {
            var rects = primitives.items.Select(p => p.LocalBounds()).Where(r => !r.IsEmpty || r.Width > 0 || r.Height > 0).ToList();
            if (rects.Count == 0) { modelBounds = new RectangleF(0, 0, 0, 0); return; }
            float x0 = rects.Min(r => r.Left), y0 = rects.Min(r => r.Top), x1 = rects.Max(r => r.Right), y1 = rects.Max(r => r.Bottom);
            modelBounds = new RectangleF(x0, y0, x1 - x0, y1 - y0);
        }

        public virtual NRectangleF Bounds
        {
            get => new NRectangleF(modelBounds.X + offset.X, modelBounds.Y + offset.Y, modelBounds.Width, modelBounds.Height);
            set => MoveTo(value.X - modelBounds.X, value.Y - modelBounds.Y);
        }

        public NPointF Location
        {
            get => Bounds.Location;
            set => MoveTo(value.X - modelBounds.X, value.Y - modelBounds.Y);
        }

        public NPointF Center => Bounds.Center;

        internal void MoveTo(float ox, float oy)
        {
            if (offset.X == ox && offset.Y == oy) return;
            offset = new PointF(ox, oy);
            (Document as NDrawingDocument)?.RaiseBoundsChanged(this);
        }

        internal virtual void Paint(System.Drawing.Graphics g, Pen selectedPen, bool selected, bool showPorts)
        {
            var stroke = Style?.StrokeStyle;
            using (var pen = selected && selectedPen != null ? (Pen)selectedPen.Clone() : (stroke != null ? stroke.CreatePen() : new Pen(Color.Black, 1)))
            {
                var b = Bounds;
                Brush fill = null;
                if (Style?.FillStyle != null) fill = Style.FillStyle.CreateBrush(b.ToRectangleF());
                foreach (var p in primitives.items)
                {
                    var pfill = p is NRectanglePath ? fill : null;
                    p.Paint(g, offset, pen, pfill);
                }
                fill?.Dispose();
            }
            var bounds = Bounds.ToRectangleF();
            if (labels != null)
            {
                foreach (var l in labels.items)
                {
                    if (!l.Visible) continue;
                    string t = l is NRotatedBoundsLabel ? (l.Text ?? text) : l.Text;
                    var ts = l.Style?.TextStyle ?? Style?.TextStyle ?? new NTextStyle();
                    var r = new RectangleF(bounds.X + l.Margins.Left + ts.OffsetX.Value, bounds.Y + l.Margins.Top + ts.OffsetY.Value,
                        Math.Max(10, bounds.Width - l.Margins.Left + l.Margins.Right), Math.Max(10, bounds.Height));
                    DrawText(g, t, ts, r);
                }
            }
            else if (!string.IsNullOrEmpty(text))
                DrawText(g, text, Style?.TextStyle ?? new NTextStyle(), bounds);
            if (showPorts && ports != null)
                foreach (var port in ports.items)
                {
                    var l = port.Location;
                    using (var pp = new Pen(port.plugs.Count > 0 ? Color.Green : Color.Blue))
                    {
                        g.DrawLine(pp, l.X - 3, l.Y - 3, l.X + 3, l.Y + 3);
                        g.DrawLine(pp, l.X - 3, l.Y + 3, l.X + 3, l.Y - 3);
                    }
                }
        }

        internal static void DrawText(System.Drawing.Graphics g, string t, NTextStyle ts, RectangleF r)
        {
            if (string.IsNullOrEmpty(t)) return;
            using (var font = (ts.FontStyle ?? new NFontStyle("Arial", 9)).CreateFont())
            using (var brush = (ts.FillStyle ?? new NColorFillStyle(Color.Black)).CreateBrush(r))
            using (var sf = new StringFormat())
            {
                var sfs = ts.StringFormatStyle ?? new NStringFormatStyle();
                sf.Alignment = sfs.HorzAlign == HorzAlign.Left ? StringAlignment.Near : sfs.HorzAlign == HorzAlign.Right ? StringAlignment.Far : StringAlignment.Center;
                sf.LineAlignment = sfs.VertAlign == VertAlign.Top ? StringAlignment.Near : sfs.VertAlign == VertAlign.Bottom ? StringAlignment.Far : StringAlignment.Center;
                g.DrawString(t, font, brush, r, sf);
            }
        }
    }

    [Serializable]
    public class NCompositeShape : NShape
    {
        public NCompositeShape() { }
    }

    /// <summary>A connector: two plugs; its ends follow the ports they are connected to.</summary>
    [Serializable]
    public abstract class NConnector : NShape, INPoints
    {
        readonly NPlugCollection plugs;
        readonly NStartPlug startPlug = new NStartPlug();
        readonly NEndPlug endPlug = new NEndPlug();
        internal NPointF startPoint = new NPointF(0, 0), endPoint = new NPointF(60, 0);

        protected NConnector()
        {
            plugs = new NPlugCollection(this);
            plugs.AddChild(startPlug);
            plugs.AddChild(endPlug);
        }
        internal override bool Is1D => true;
        public override NPlugCollection Plugs => plugs;
        public override NPlug StartPlug => startPlug;
        public override NPlug EndPlug => endPlug;
        public override NShape FromShape => startPlug.InwardPort?.Shape;
        public override NShape ToShape => endPlug.InwardPort?.Shape;

        internal override IEnumerable<NElement> OwnedElements()
        {
            foreach (var e in base.OwnedElements()) yield return e;
            yield return plugs;
        }

        public NPointF StartPoint => startPlug.InwardPort != null ? startPlug.InwardPort.Location : startPoint;
        public NPointF EndPoint => endPlug.InwardPort != null ? endPlug.InwardPort.Location : endPoint;
        public virtual NPointF[] Points => new[] { StartPoint, EndPoint };

        public override NRectangleF Bounds
        {
            get
            {
                var pts = Points;
                float x0 = pts.Min(p => p.X), y0 = pts.Min(p => p.Y), x1 = pts.Max(p => p.X), y1 = pts.Max(p => p.Y);
                return new NRectangleF(x0, y0, x1 - x0, y1 - y0);
            }
            // Setting Bounds on a connector does nothing in this stub, unlike Nevron, where
            // setting a shape's bounds moves and sizes it. Here a connector's ends change only
            // through its plugs' ports or SetEndPoints.
            set { }
        }

        internal override void Paint(System.Drawing.Graphics g, Pen selectedPen, bool selected, bool showPorts)
        {
            var pts = Points.Select(p => p.ToPointF()).ToArray();
            using (var pen = selected && selectedPen != null ? (Pen)selectedPen.Clone() : (Style?.StrokeStyle?.CreatePen() ?? new Pen(Color.Black, 1)))
                g.DrawLines(pen, pts);
        }
    }

    /// <summary>A three-segment (horizontal, vertical, horizontal) connector.</summary>
    [Serializable]
    public class NStep3Connector : NConnector
    {
        public NStep3Connector(bool firstVertical) : this(firstVertical, 0f, 0.5f, false) { }
        public NStep3Connector(bool firstVertical, float minStep, float percent, bool usePercent)
        {
            FirstVertical = firstVertical; MinStep = minStep; Percent = percent; UsePercent = usePercent;
        }
        public bool FirstVertical { get; }
        public float MinStep { get; }
        public float Percent { get; }
        public bool UsePercent { get; }

        /// <summary>
        /// This stub ignores MinStep, Percent and UsePercent and always puts the middle segment
        /// halfway between the ends. Nevron uses Percent to place that segment when UsePercent is
        /// set. For example, from (0,0) to (100,40) with FirstVertical false, the points are (0,0),
        /// (50,0), (50,40), (100,40).
        /// </summary>
        public override NPointF[] Points
        {
            get
            {
                NPointF s = StartPoint, e = EndPoint;
                if (FirstVertical)
                {
                    float my = s.Y + (e.Y - s.Y) * 0.5f;
                    return new[] { s, new NPointF(s.X, my), new NPointF(e.X, my), e };
                }
                float mx = s.X + (e.X - s.X) * 0.5f;
                return new[] { s, new NPointF(mx, s.Y), new NPointF(mx, e.Y), e };
            }
        }

        /// <summary>Sets the free ends (used by the view while the user draws a connector).</summary>
        public void SetEndPoints(NPointF start, NPointF end) { startPoint = start; endPoint = end; }
    }

    // ------------------------------------------------------------------ layers and documents

    [Serializable]
    public class NLayer : NNodeCollection<INNode>
    {
        internal NLayer(NElement owner) : base(owner) { }

        protected override void OnChildAdded(INNode child)
        {
            var doc = Document;
            if (doc == null) return;
            doc.IsModified = true;
            doc.EventSinkService.OnNodeInserted(new NChildNodeEventArgs(child));
        }

        protected override void OnChildRemoving(INNode child)
        {
            // A removed shape leaves its connectors; a removed connector lets go of its ports.
            if (child is NConnector c)
            {
                // One Disconnected event for the connector (raised while its other end still holds), the
                // other end is let go without an event.
                bool first = true;
                foreach (var plug in new[] { c.StartPlug, c.EndPlug })
                {
                    if (plug.InwardPort == null) continue;
                    var other = plug == c.StartPlug ? c.EndPlug : c.StartPlug;
                    plug.Disconnect(first && other.InwardPort != null);
                    first = false;
                }
            }
            else if (child is NShape s && !s.Is1D)
            {
                foreach (NPort port in s.Ports.items.ToArray())
                    foreach (var plug in port.plugs.ToArray())
                    {
                        var conn = plug.Shape;
                        var other = conn == null ? null : (plug == conn.StartPlug ? conn.EndPlug : conn.StartPlug);
                        plug.Disconnect(other != null && other.InwardPort != null);
                    }
            }
        }

        protected override void OnChildRemoved(INNode child)
        {
            var doc = OwnerDocument;
            if (doc == null) return;
            doc.IsModified = true;
            doc.EventSinkService.OnNodeRemoved(new NChildNodeEventArgs(child));
        }

        NDocument OwnerDocument => Document;
    }

    public delegate void ChildNodeEventHandler(NChildNodeEventArgs args);
    public delegate void NodeEventHandler(NNodeEventArgs args);
    public delegate void ConnectionEventHandler(NConnectionEventArgs args);
    public delegate void ConnectionCancelEventHandler(NConnectionCancelEventArgs args);
    public delegate void DocumentEventHandler(NDocumentEventArgs args);

    public class NChildNodeEventArgs : EventArgs
    {
        public NChildNodeEventArgs(INNode child) { Child = child; }
        public INNode Child { get; }
    }

    public class NNodeEventArgs : EventArgs
    {
        public NNodeEventArgs(INNode node) { Node = node; }
        public INNode Node { get; }
    }

    public class NConnectionEventArgs : EventArgs
    {
        public NConnectionEventArgs(NDrawingDocument document, Guid id1, Guid id2) { Document = document; UniqueId1 = id1; UniqueId2 = id2; }
        public NDrawingDocument Document { get; }
        /// <summary>The plug.</summary>
        public Guid UniqueId1 { get; }
        /// <summary>The port.</summary>
        public Guid UniqueId2 { get; }
    }

    public class NConnectionCancelEventArgs : NConnectionEventArgs
    {
        public NConnectionCancelEventArgs(NDrawingDocument document, Guid id1, Guid id2) : base(document, id1, id2) { }
        public bool Cancel { get; set; }
    }

    public class NDocumentEventArgs : EventArgs
    {
        public NDocumentEventArgs(NDocument document) { Document = document; }
        public NDocument Document { get; }
    }

    /// <summary>The events a document raises.</summary>
    public class NDocumentEventSinkService
    {
        public event ChildNodeEventHandler NodeInserted;
        public event ChildNodeEventHandler NodeRemoved;
        public event NodeEventHandler NodeBoundsChanged;
        public event ConnectionCancelEventHandler Connecting;
        public event ConnectionEventHandler Connected;
        public event ConnectionEventHandler Disconnected;
        /// <summary>Raised when anything in the document changes that views should repaint.</summary>
        public event EventHandler Refreshed;

        internal void OnNodeInserted(NChildNodeEventArgs a) => NodeInserted?.Invoke(a);
        internal void OnNodeRemoved(NChildNodeEventArgs a) => NodeRemoved?.Invoke(a);
        internal void OnNodeBoundsChanged(NNodeEventArgs a) => NodeBoundsChanged?.Invoke(a);
        internal void OnConnecting(NConnectionCancelEventArgs a) => Connecting?.Invoke(a);
        internal void OnConnected(NConnectionEventArgs a) => Connected?.Invoke(a);
        internal void OnDisconnected(NConnectionEventArgs a) => Disconnected?.Invoke(a);
        internal void OnRefreshed(object sender) => Refreshed?.Invoke(sender, EventArgs.Empty);
    }

    [Serializable]
    public class NBackgroundStyle
    {
        public NFillStyle FillStyle { get; set; }
    }

    [Serializable]
    public abstract class NDocument : NDiagramElement
    {
        [NonSerialized] NDocumentEventSinkService eventSinkService;
        [NonSerialized] bool isModified;

        public NDocumentEventSinkService EventSinkService => eventSinkService ?? (eventSinkService = new NDocumentEventSinkService());
        public bool IsModified { get => isModified; set => isModified = value; }
        public NBackgroundStyle BackgroundStyle { get; } = new NBackgroundStyle();

        /// <summary>Finds any element of the document (shapes, ports, plugs, labels, primitives) by its id.</summary>
        public NElement GetElementFromUniqueId(Guid id) => SelfAndDescendants().FirstOrDefault(e => e.UniqueId == id);

        /// <summary>
        /// In Nevron, SmartRefreshAllViews, UpdateAllViews and RefreshAllViews differ in how much
        /// of each view they redraw. In this stub, all three only raise the same Refreshed event.
        /// </summary>
        public void SmartRefreshAllViews() => EventSinkService.OnRefreshed(this);
        public void UpdateAllViews() => EventSinkService.OnRefreshed(this);
        public void RefreshAllViews() => EventSinkService.OnRefreshed(this);
    }

    [Serializable]
    public class NDrawingDocument : NDocument
    {
        readonly NLayer activeLayer;

        public NDrawingDocument()
        {
            activeLayer = new NLayer(this) { Name = "Layer 1" };
        }
        public float Width { get; set; } = 800;
        public float Height { get; set; } = 600;
        public AutoBoundsMode AutoBoundsMode { get; set; }
        public NLayer ActiveLayer => activeLayer;

        internal override IEnumerable<NElement> OwnedElements() { yield return activeLayer; }

        internal void RaiseBoundsChanged(INNode node)
        {
            IsModified = true;
            EventSinkService.OnNodeBoundsChanged(new NNodeEventArgs(node));
            EventSinkService.OnRefreshed(this);
        }
    }

    // ------------------------------------------------------------------ masters and library documents

    /// <summary>A library item: a shape and its name; the view places copies of it.</summary>
    [Serializable]
    public class NMaster : NDiagramElement
    {
        public static Size DefaultIconImageSize { get; set; } = new Size(32, 32);
        readonly NNodeCollection<INNode> content;

        public NMaster(INDiagramElement shape, NGraphicsUnit unit, string name, string description)
        {
            content = new NNodeCollection<INNode>(this);
            content.AddChild(shape);
            Name = name;
            Description = description;
            MeasurementUnit = unit;
        }
        public string Description { get; set; }
        public NGraphicsUnit MeasurementUnit { get; }
        public Image IconImage { get; set; }
        public NNodeList Children(NFilter filter) => content.Children(filter);
        internal override IEnumerable<NElement> OwnedElements() { yield return content; }

        /// <summary>New copies (with new ids) of the master's nodes.</summary>
        public List<INNode> CreateInstances() => content.items.OfType<NElement>().Select(e => (INNode)NCloner.Clone(e)).ToList();
    }

    [Serializable]
    public class NMasterImageGenerator
    {
        public Image GenerateImage(NMaster master, Size size)
        {
            var bmp = new Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height));
            using (var g = System.Drawing.Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                var shape = master.Children(NFilters.Shape2D).OfType<NShape>().FirstOrDefault();
                if (shape != null)
                {
                    var b = shape.Bounds;
                    float s = Math.Min(size.Width / Math.Max(1, b.Width + 10), size.Height / Math.Max(1, b.Height + 10));
                    g.ScaleTransform(s, s);
                    g.TranslateTransform(-b.X + 5, -b.Y + 5);
                    shape.Paint(g, null, false, false);
                }
            }
            return bmp;
        }
    }

    [Serializable]
    public class NLibraryDocument : NDocument
    {
        readonly NNodeCollection<INNode> masters;
        public NLibraryDocument() { masters = new NNodeCollection<INNode>(this); }
        public NMasterImageGenerator MasterImageGenerator { get; } = new NMasterImageGenerator();
        public void AddChild(INNode node) { masters.AddChild(node); SmartRefreshAllViews(); }
        public NNodeList Children(NFilter filter) => masters.Children(filter);
        internal override IEnumerable<NElement> OwnedElements() { yield return masters; }
    }

    /// <summary>Deep copies of elements with new unique ids (ports keep pointing at their copied primitive).</summary>
    public static class NCloner
    {
        public static NElement Clone(NElement source)
        {
            var parent = source.ParentNode;
            source.ParentNode = null;
            NElement copy;
            try
            {
                var bf = new BinaryFormatter();
                using (var ms = new MemoryStream())
                {
                    bf.Serialize(ms, source);
                    ms.Position = 0;
                    copy = (NElement)bf.Deserialize(ms);
                }
            }
            finally { source.ParentNode = parent; }
            var map = new Dictionary<Guid, Guid>();
            foreach (var e in copy.SelfAndDescendants())
            {
                var id = Guid.NewGuid();
                map[e.UniqueId] = id;
                e.SetUniqueId(id);
            }
            foreach (var p in copy.SelfAndDescendants().OfType<NPointPort>())
                if (map.TryGetValue(p.PrimitiveId, out Guid nid)) p.PrimitiveId = nid;
            return copy;
        }
    }
}
