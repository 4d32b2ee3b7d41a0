// Stand-in for ComponentOne C1.C1Preview (C1PrintDocument and its render objects) and C1.C1Preview.Export: a plain
// document renderer. Render objects (text, paragraph, table, image, area, line, polygon) are laid out top to bottom in
// the page body between the page header and footer, split over pages, with an overlay per page; "direct" drawing
// (RenderDirect*) puts objects at fixed places of the current page. Pages are drawn with System.Drawing: on screen,
// to images (PNG/JPEG/BMP/GIF/TIFF), to a PDF of page images, and to a printer through System.Drawing.Printing.
// Lengths are millimetres inside; a Unit is a number in the document unit, a string with unit ("5mm", "0.25cm",
// "100%") or a small expression of page/self/parent width and height and the previous body object's place
// ("page.width/2 - self.width/2", "prev.top + prev.height + 2mm").
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace C1.C1Preview
{
	public enum UnitTypeEnum { Mm, Cm, Inch, Point, Pixel, Document, Percent, Auto, Expression }
	public enum AlignHorzEnum { Left, Center, Right, Justify }
	public enum AlignVertEnum { Top, Center, Bottom }
	public enum TableSizingModeEnum { Fixed, Auto, AutoSize }
	public enum PageBreakBehaviorEnum { Default, Before, After, Never }
	public enum VisibilityEnum { Visible, Hidden, Collapsed }
	public enum SplitBehaviorEnum { Never, SplitIfNeeded, SplitIfLarge }
	public enum BreakEnum { None, Page, Column, Line }

	/// <summary>A length: number in the document unit, value with unit, percent, auto, or an expression.</summary>
	public class Unit
	{
		public static readonly Unit Auto = new Unit(0, UnitTypeEnum.Auto);
		internal string Expression;
		public Unit(double value, UnitTypeEnum type) { Value = value; UnitType = type; }
		public Unit(string text)
		{
			string s = (text ?? "").Trim().ToLowerInvariant();
			Match m = Regex.Match(s, @"^(-?[0-9]*[.,]?[0-9]+)\s*(mm|cm|in|pt|px|%|)$");
			if (s == "auto" || s == "") { UnitType = UnitTypeEnum.Auto; return; }
			if (!m.Success) { UnitType = UnitTypeEnum.Expression; Expression = s; return; }
			Value = double.Parse(m.Groups[1].Value.Replace(',', '.'), CultureInfo.InvariantCulture);
			switch (m.Groups[2].Value)
			{
				case "mm": UnitType = UnitTypeEnum.Mm; break;
				case "cm": UnitType = UnitTypeEnum.Cm; break;
				case "in": UnitType = UnitTypeEnum.Inch; break;
				case "pt": UnitType = UnitTypeEnum.Point; break;
				case "px": UnitType = UnitTypeEnum.Pixel; break;
				case "%": UnitType = UnitTypeEnum.Percent; break;
				default: UnitType = UnitTypeEnum.Document; break;
			}
		}
		public double Value { get; private set; }
		public UnitTypeEnum UnitType { get; private set; }
		internal bool IsAuto { get { return UnitType == UnitTypeEnum.Auto; } }

		public static implicit operator Unit(double value) { return new Unit(value, UnitTypeEnum.Document); }
		public static implicit operator Unit(string text) { return new Unit(text); }
		public static Unit operator +(Unit a, Unit b) { return new Unit(Num(a) + Num(b), UnitTypeEnum.Document); }
		public static Unit operator +(Unit a, double b) { return new Unit(Num(a) + b, UnitTypeEnum.Document); }
		public static Unit operator -(Unit a, Unit b) { return new Unit(Num(a) - Num(b), UnitTypeEnum.Document); }
		public static Unit operator -(Unit a, double b) { return new Unit(Num(a) - b, UnitTypeEnum.Document); }
		public static Unit operator *(Unit a, double b) { return new Unit(Num(a) * b, a == null || a.UnitType == UnitTypeEnum.Auto || a.UnitType == UnitTypeEnum.Expression ? UnitTypeEnum.Document : a.UnitType); }
		public static Unit operator /(Unit a, double b) { return new Unit(Num(a) / b, a == null || a.UnitType == UnitTypeEnum.Auto || a.UnitType == UnitTypeEnum.Expression ? UnitTypeEnum.Document : a.UnitType); }
		public static explicit operator double(Unit u) { return Num(u); }
		static double Num(Unit u) { return u == null || u.IsAuto || u.UnitType == UnitTypeEnum.Expression ? 0 : u.Value; }
		public override string ToString() { return UnitType == UnitTypeEnum.Expression ? Expression : IsAuto ? "auto" : Value.ToString(CultureInfo.InvariantCulture) + (UnitType == UnitTypeEnum.Document ? "" : UnitType.ToString().ToLowerInvariant()); }

		/// <summary>Millimetres; percent of parent; NaN for auto.</summary>
		internal double Mm(LayoutContext c, double parent, double self = double.NaN)
		{
			switch (UnitType)
			{
				case UnitTypeEnum.Auto: return double.NaN;
				case UnitTypeEnum.Mm: return Value;
				case UnitTypeEnum.Cm: return Value * 10;
				case UnitTypeEnum.Inch: return Value * 25.4;
				case UnitTypeEnum.Point: return Value * 25.4 / 72;
				case UnitTypeEnum.Pixel: return Value * 25.4 / 96;
				case UnitTypeEnum.Percent: return parent * Value / 100;
				case UnitTypeEnum.Expression: return new ExprParser(Expression, c, parent, self).Parse();
				default: return Value * c.DocUnitMm;
			}
		}
	}

	/// <summary>Evaluates + - * / ( ) over numbers, page/self/parent .width/.height and prev .left/.top/.width/.height.</summary>
	sealed class ExprParser
	{
		readonly string _s; int _i; readonly LayoutContext _c; readonly double _parent, _self;
		public ExprParser(string s, LayoutContext c, double parent, double self) { _s = s.Replace(" ", ""); _c = c; _parent = parent; _self = self; }
		public double Parse() { try { return Sum(); } catch (FormatException) { return 0; } }
		double Sum() { double v = Product(); while (_i < _s.Length && (_s[_i] == '+' || _s[_i] == '-')) { char o = _s[_i++]; double r = Product(); v = o == '+' ? v + r : v - r; } return v; }
		double Product() { double v = Atom(); while (_i < _s.Length && (_s[_i] == '*' || _s[_i] == '/')) { char o = _s[_i++]; double r = Atom(); v = o == '*' ? v * r : v / r; } return v; }
		double Atom()
		{
			if (_i < _s.Length && _s[_i] == '(') { _i++; double v = Sum(); _i++; return v; }
			if (_i < _s.Length && _s[_i] == '-') { _i++; return -Atom(); }
			Match m = Regex.Match(_s.Substring(_i), @"^([0-9.]+(mm|cm|in|pt)?|[a-z]+\.[a-z]+)");
			if (!m.Success) throw new FormatException();
			_i += m.Length;
			switch (m.Value)
			{
				case "page.width": return _c.ContentWidth;
				case "page.height": return _c.ContentHeight;
				case "parent.width": return _parent;
				case "self.width": return double.IsNaN(_self) ? 0 : _self;
				case "self.height": return double.IsNaN(_self) ? 0 : _self;
				case "prev.left": return _c.Prev.Left;
				case "prev.top": return _c.Prev.Top;
				case "prev.width": return _c.Prev.Width;
				case "prev.height": return _c.Prev.Height;
			}
			if (char.IsLetter(m.Value[0])) throw new FormatException();
			return new Unit(m.Value).Mm(_c, _parent);
		}
	}

	public class UnitPoint
	{
		public UnitPoint() { }
		public UnitPoint(Unit x, Unit y) { X = x; Y = y; }
		public Unit X { get; set; } = 0;
		public Unit Y { get; set; } = 0;
	}

	public class LineDef
	{
		public LineDef() : this("0.5pt", Color.Black) { }
		public LineDef(Color color) : this("0.5pt", color) { }
		public LineDef(Unit width, Color color) { Width = width; Color = color; }
		public LineDef(Unit width, Color color, float[] dashPattern) : this(width, color) { DashPattern = dashPattern; }
		public static LineDef Default { get { return new LineDef(); } }
		public static LineDef Empty { get { return new LineDef(0, Color.Transparent); } }
		public Unit Width { get; set; }
		public Color Color { get; set; }
		public DashStyle DashStyle { get; set; }
		public float[] DashPattern { get; set; }
		public UnitPoint[] Points { get; set; }
		public Unit X1 { get; set; } = 0;
		public Unit Y1 { get; set; } = 0;
		public Unit X2 { get; set; } = 0;
		public Unit Y2 { get; set; } = 0;
		internal bool Visible { get { return Color.A > 0 && (Width == null || Width.IsAuto || Width.Value > 0); } }
		internal Pen MakePen(LayoutContext c)
		{
			float w = (float)Math.Max(0.1, Width == null || Width.IsAuto ? 0.2 : Width.Mm(c, 0));
			Pen p = new Pen(Color, w) { DashStyle = DashStyle };
			if (DashPattern != null && DashPattern.Length > 1 && DashPattern.All(f => f > 0)) p.DashPattern = DashPattern.Select(f => f / w).ToArray();
			return p;
		}
	}

	public class Offsets
	{
		internal Unit L, R, T, B;
		public Unit Left { get { return L ?? 0; } set { L = value; } }
		public Unit Right { get { return R ?? 0; } set { R = value; } }
		public Unit Top { get { return T ?? 0; } set { T = value; } }
		public Unit Bottom { get { return B ?? 0; } set { B = value; } }
		public Unit All { set { L = R = T = B = value; } get { return Left; } }
	}

	public class Borders
	{
		public LineDef Left { get; set; }
		public LineDef Right { get; set; }
		public LineDef Top { get; set; }
		public LineDef Bottom { get; set; }
		public LineDef All { set { Left = Right = Top = Bottom = value; } get { return Left; } }
	}

	public class ImageAlign { public bool BestFit { get; set; } = true; public bool KeepAspectRatio { get; set; } = true; }

	/// <summary>Style of a render object; what is not set comes from the parent style.</summary>
	public class Style
	{
		internal Style Parent;
		internal bool OfObject;
		Font _font; AlignHorzEnum? _alignH; AlignVertEnum? _alignV; bool? _bWrap; Color? _textColor; float? _angle;
		public Font Font { get { return _font ?? Parent?.Font ?? SystemFonts.DefaultFont; } set { _font = value; } }
		public bool FontBold { get { return Font.Bold; } set { Font = new Font(Font, value ? Font.Style | FontStyle.Bold : Font.Style & ~FontStyle.Bold); } }
		public AlignHorzEnum TextAlignHorz { get { return _alignH ?? Parent?.TextAlignHorz ?? AlignHorzEnum.Left; } set { _alignH = value; } }
		public AlignVertEnum TextAlignVert { get { return _alignV ?? Parent?.TextAlignVert ?? AlignVertEnum.Top; } set { _alignV = value; } }
		public bool WordWrap { get { return _bWrap ?? Parent?.WordWrap ?? true; } set { _bWrap = value; } }
		public Color TextColor { get { return _textColor ?? Parent?.TextColor ?? Color.Black; } set { _textColor = value; } }
		public float TextAngle { get { return _angle ?? Parent?.TextAngle ?? 0; } set { _angle = value; } }
		public Color BackColor { get; set; } = Color.Empty;
		/// <summary>A border side from this style or the nearest parent style that sets it.</summary>
		internal LineDef Border(Func<Borders, LineDef> side) { for (Style st = this; st != null && (st == this || !st.OfObject); st = st.Parent) { LineDef l = side(st.Borders); if (l != null) return l; } return null; }
		/// <summary>A padding side in mm from this style or the nearest parent style that sets it.</summary>
		internal double Pad(LayoutContext c, Func<Offsets, Unit> side) { for (Style st = this; st != null && (st == this || !st.OfObject); st = st.Parent) { Unit u = side(st.Padding); if (u != null) return u.Mm(c, 0); } return 0; }
		public Borders Borders { get; } = new Borders();
		public Offsets Padding { get; } = new Offsets();
		public ImageAlign ImageAlign { get; } = new ImageAlign();
	}

	public class DocumentInfo { public string Company { get; set; } = ""; public string Creator { get; set; } = ""; public string Title { get; set; } = ""; }

	/// <summary>Lengths in effect while laying out: document unit and the page content box.</summary>
	sealed class LayoutContext
	{
		public double DocUnitMm = 1, ContentWidth, ContentHeight;
		public RectangleF Prev;   // the previous body object's place (prev.*)
		public Graphics G;
		public int PageNo, PageCount;
		readonly Dictionary<Font, Font> _world = new Dictionary<Font, Font>(), _world10 = new Dictionary<Font, Font>();

		/// <summary>The font with its size in millimetres (world units): G draws millimetres scaled to pixels.</summary>
		public Font World(Font f, int wScale = 1)
		{
			Dictionary<Font, Font> d = wScale == 1 ? _world : _world10;
			Font w;
			if (!d.TryGetValue(f, out w)) { w = new Font(f.FontFamily, f.SizeInPoints * 25.4f / 72 * wScale, f.Style, GraphicsUnit.World); d[f] = w; }
			return w;
		}
		/// <summary>Text size in millimetres, measured ten times larger so that rounding stays below 0.1 mm.</summary>
		public SizeF Measure(string text, Font f, float width, StringFormat sf)
		{
			SizeF s = sf == null ? G.MeasureString(text, World(f, 10), new SizeF(width * 10, 1000000)) : G.MeasureString(text, World(f, 10), new SizeF(width * 10, 1000000), sf);
			return new SizeF(s.Width / 10, s.Height / 10);
		}
		public float LineHeight(Font f) { return World(f).GetHeight(G); }
		/// <summary>Prepares g to take millimetres: pixels per millimetre from its resolution.</summary>
		public static void Scale(Graphics g) { g.PageUnit = GraphicsUnit.Pixel; g.ScaleTransform(g.DpiX / 25.4f, g.DpiY / 25.4f); }
	}

	public class RenderObjectCollection : Collection<RenderObject>
	{
		internal RenderObject Owner;
		protected override void InsertItem(int index, RenderObject item) { item.ParentObject = Owner; base.InsertItem(index, item); }
		public RenderObject FindByName(string name) { foreach (RenderObject o in this) { if (o.Name == name) return o; RenderObject f = o.Children.FindByName(name); if (f != null) return f; } return null; }
	}

	/// <summary>Base of what a document shows; Measure gives its height for a width, Draw paints it.</summary>
	public class RenderObject
	{
		public RenderObject() { Children = new RenderObjectCollection { Owner = this }; Style = new Style { OfObject = true }; }
		internal RenderObject ParentObject;
		public RenderObjectCollection Children { get; private set; }
		public Style Style { get; private set; }
		public string Name { get; set; } = "";
		public Unit X { get; set; } = Unit.Auto;
		public Unit Y { get; set; } = Unit.Auto;
		public Unit Width { get; set; } = "100%";
		public Unit Height { get; set; } = Unit.Auto;
		public VisibilityEnum Visibility { get; set; }
		public BreakEnum BreakBefore { get; set; }
		public RenderObject Clone() { RenderObject o = (RenderObject)MemberwiseClone(); return o; }

		internal double ResolveWidth(LayoutContext c, double parent)
		{
			double w = Width.Mm(c, parent);
			return double.IsNaN(w) ? Math.Min(parent, NaturalWidth(c, parent)) : w;
		}
		internal virtual double NaturalWidth(LayoutContext c, double parent) { return parent; }
		internal double PadL(LayoutContext c) { return Style.Pad(c, o => o.L); }
		internal double PadT(LayoutContext c) { return Style.Pad(c, o => o.T); }
		internal double PadH(LayoutContext c) { return PadL(c) + Style.Pad(c, o => o.R); }
		internal double PadV(LayoutContext c) { return PadT(c) + Style.Pad(c, o => o.B); }

		/// <summary>Height for width w (mm).</summary>
		internal double Measure(LayoutContext c, double w)
		{
			double h = Height.Mm(c, c.ContentHeight);
			return double.IsNaN(h) ? MeasureContent(c, w - PadH(c)) + PadV(c) : h;
		}
		internal virtual double MeasureContent(LayoutContext c, double w) { return ChildrenHeight(c, w); }

		internal double ChildrenHeight(LayoutContext c, double w)
		{
			double y = 0, yMax = 0;
			foreach (RenderObject o in Children)
			{
				if (o.Visibility != VisibilityEnum.Visible) continue;
				double cw = o.ResolveWidth(c, w), ch = o.Measure(c, cw), oy = o.Y.Mm(c, w);
				if (double.IsNaN(oy)) { y += ch; yMax = Math.Max(yMax, y); } else yMax = Math.Max(yMax, oy + ch);
			}
			return yMax;
		}

		internal void Draw(LayoutContext c, RectangleF r)
		{
			if (Visibility != VisibilityEnum.Visible) return;
			if (!Style.BackColor.IsEmpty) using (SolidBrush b = new SolidBrush(Style.BackColor)) c.G.FillRectangle(b, r);
			RectangleF inner = new RectangleF(r.X + (float)PadL(c), r.Y + (float)PadT(c), r.Width - (float)PadH(c), r.Height - (float)PadV(c));
			DrawContent(c, inner);
			DrawBorders(c, r, Style.Borders);
		}

		internal static void DrawBorders(LayoutContext c, RectangleF r, Borders b)
		{
			Action<LineDef, float, float, float, float> line = (l, x1, y1, x2, y2) => { if (l != null && l.Visible) using (Pen p = l.MakePen(c)) c.G.DrawLine(p, x1, y1, x2, y2); };
			line(b.Top, r.Left, r.Top, r.Right, r.Top); line(b.Bottom, r.Left, r.Bottom, r.Right, r.Bottom);
			line(b.Left, r.Left, r.Top, r.Left, r.Bottom); line(b.Right, r.Right, r.Top, r.Right, r.Bottom);
		}

		internal virtual void DrawContent(LayoutContext c, RectangleF r) { DrawChildren(c, r); }

		internal void DrawChildren(LayoutContext c, RectangleF r)
		{
			double y = 0;
			foreach (RenderObject o in Children)
			{
				if (o.Visibility != VisibilityEnum.Visible) continue;
				double cw = o.ResolveWidth(c, r.Width), ch = o.Measure(c, cw);
				double ox = o.X.Mm(c, r.Width, cw), oy = o.Y.Mm(c, r.Height, ch);
				float x = r.X + (float)(double.IsNaN(ox) ? 0 : ox);
				float top = r.Y + (float)(double.IsNaN(oy) ? y : oy);
				o.Draw(c, new RectangleF(x, top, (float)cw, (float)ch));
				if (double.IsNaN(oy)) y += ch;
			}
		}

		internal static string Fields(LayoutContext c, string s)
		{
			if (string.IsNullOrEmpty(s) || s.IndexOf('[') < 0) return s;
			return s.Replace("[PageNo]", c.PageNo.ToString(CultureInfo.InvariantCulture)).Replace("[PageCount]", c.PageCount.ToString(CultureInfo.InvariantCulture));
		}

		internal static StringFormat Format(Style st)
		{
			StringFormat sf = new StringFormat();
			sf.Alignment = st.TextAlignHorz == AlignHorzEnum.Center ? StringAlignment.Center : st.TextAlignHorz == AlignHorzEnum.Right ? StringAlignment.Far : StringAlignment.Near;
			sf.LineAlignment = st.TextAlignVert == AlignVertEnum.Center ? StringAlignment.Center : st.TextAlignVert == AlignVertEnum.Bottom ? StringAlignment.Far : StringAlignment.Near;
			if (!st.WordWrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
			return sf;
		}

		internal static double TextHeight(LayoutContext c, string text, Style st, double w)
		{
			if (string.IsNullOrEmpty(text)) return c.LineHeight(st.Font);
			using (StringFormat sf = Format(st)) return c.Measure(text, st.Font, (float)Math.Max(1, w), sf).Height;
		}

		internal static void DrawText(LayoutContext c, string text, Style st, RectangleF r)
		{
			if (string.IsNullOrEmpty(text)) return;
			using (StringFormat sf = Format(st))
			using (SolidBrush b = new SolidBrush(st.TextColor))
			{
				if (Math.Abs(st.TextAngle) < 0.01) { c.G.DrawString(text, c.World(st.Font), b, r, sf); return; }
				GraphicsState gs = c.G.Save();
				c.G.TranslateTransform(r.X + r.Width / 2, r.Y + r.Height / 2);
				c.G.RotateTransform(-st.TextAngle);
				bool bVert = Math.Abs(Math.Abs(st.TextAngle) - 90) < 1;
				SizeF sz = bVert ? new SizeF(r.Height, r.Width) : r.Size;
				c.G.DrawString(text, c.World(st.Font), b, new RectangleF(-sz.Width / 2, -sz.Height / 2, sz.Width, sz.Height), sf);
				c.G.Restore(gs);
			}
		}
	}

	public class RenderArea : RenderObject { }

	public class RenderText : RenderObject
	{
		public RenderText() { }
		public RenderText(C1PrintDocument doc) { }
		internal RenderText(string text) { Text = text; }
		public string Text { get; set; } = "";
		internal override double NaturalWidth(LayoutContext c, double parent) { return Math.Min(parent, c.Measure(Text ?? "", Style.Font, 100000, null).Width + PadH(c) + 0.5); }
		internal override double MeasureContent(LayoutContext c, double w) { return TextHeight(c, Fields(c, Text), Style, w); }
		internal override void DrawContent(LayoutContext c, RectangleF r) { DrawText(c, Fields(c, Text), Style, r); }
	}

	public class ParagraphObjectsCollection : Collection<KeyValuePair<string, Font>>
	{
		public void AddText(string text) { Add(new KeyValuePair<string, Font>(text, null)); }
		public void AddText(string text, Font font) { Add(new KeyValuePair<string, Font>(text, font)); }
	}

	/// <summary>Text runs with their own fonts, set one after another and wrapped by words.</summary>
	public class RenderParagraph : RenderObject
	{
		public ParagraphObjectsCollection Content { get; } = new ParagraphObjectsCollection();
		IEnumerable<KeyValuePair<string, Font>> Words()
		{
			foreach (KeyValuePair<string, Font> run in Content)
				foreach (Match m in Regex.Matches(run.Key ?? "", @"\S+\s*|\s+")) yield return new KeyValuePair<string, Font>(m.Value, run.Value ?? Style.Font);
		}
		double Flow(LayoutContext c, RectangleF r, bool bDraw)
		{
			float x = 0, y = 0, lineH = 0;
			using (StringFormat sf = new StringFormat(StringFormat.GenericTypographic) { FormatFlags = StringFormatFlags.MeasureTrailingSpaces })
			using (SolidBrush b = new SolidBrush(Style.TextColor))
				foreach (KeyValuePair<string, Font> w in Words())
				{
					SizeF sz = c.Measure(w.Key, w.Value, 100000, sf);
					if (x > 0 && x + sz.Width > r.Width) { x = 0; y += lineH; lineH = 0; }
					if (bDraw) c.G.DrawString(w.Key, c.World(w.Value), b, r.X + x, r.Y + y, sf);
					x += sz.Width; lineH = Math.Max(lineH, c.LineHeight(w.Value));
				}
			return y + lineH;
		}
		internal override double MeasureContent(LayoutContext c, double w) { return Flow(c, new RectangleF(0, 0, (float)w, 0), false); }
		internal override void DrawContent(LayoutContext c, RectangleF r) { Flow(c, r, true); }
	}

	public class RenderImage : RenderObject
	{
		public Image Image { get; set; }
		internal override double MeasureContent(LayoutContext c, double w)
		{
			if (Image == null) return 0;
			return Image.Height * w / Math.Max(1, Image.Width);
		}
		internal override void DrawContent(LayoutContext c, RectangleF r)
		{
			if (Image == null || r.Width <= 0 || r.Height <= 0) return;
			RectangleF d = r;
			if (Style.ImageAlign.KeepAspectRatio)
			{
				float f = Math.Min(r.Width / Image.Width, r.Height / Image.Height);
				d = new RectangleF(r.X + (r.Width - Image.Width * f) / 2, r.Y + (r.Height - Image.Height * f) / 2, Image.Width * f, Image.Height * f);
			}
			c.G.DrawImage(Image, d);
		}
	}

	public class RenderLine : RenderObject
	{
		public RenderLine() { Line = new LineDef(); }
		public LineDef Line { get; set; }
		internal override double MeasureContent(LayoutContext c, double w) { return 0; }
		internal override void DrawContent(LayoutContext c, RectangleF r)
		{
			if (Line == null || !Line.Visible) return;
			using (Pen p = Line.MakePen(c))
				c.G.DrawLine(p, r.X + (float)Line.X1.Mm(c, r.Width), r.Y + (float)Line.Y1.Mm(c, r.Height), r.X + (float)Line.X2.Mm(c, r.Width), r.Y + (float)Line.Y2.Mm(c, r.Height));
		}
	}

	public class RenderPolygon : RenderObject
	{
		public RenderPolygon() { Line = new LineDef(); }
		public LineDef Line { get; set; }
		internal override double MeasureContent(LayoutContext c, double w) { return 0; }
		internal override void DrawContent(LayoutContext c, RectangleF r)
		{
			if (Line?.Points == null || Line.Points.Length < 2 || !Line.Visible) return;
			using (Pen p = Line.MakePen(c))
				c.G.DrawLines(p, Line.Points.Select(pt => new PointF(r.X + (float)pt.X.Mm(c, r.Width), r.Y + (float)pt.Y.Mm(c, r.Height))).ToArray());
		}
	}

	public class TableCell
	{
		internal TableCell(RenderTable t, int row, int col) { Table = t; Row = row; Col = col; Style = new Style(); CellStyle = Style; }
		internal readonly RenderTable Table; internal readonly int Row, Col;
		public string Text { get; set; } = "";
		public Style Style { get; private set; }
		public Style CellStyle { get; private set; }
		public int SpanCols { get; set; } = 1;
		public int SpanRows { get; set; } = 1;
		public RenderObject RenderObject { get; set; }
	}

	public class TableRow
	{
		public Style Style { get; } = new Style();
		public Style CellStyle { get { return Style; } }
		public Unit Height { get; set; } = Unit.Auto;
		public PageBreakBehaviorEnum PageBreakBehavior { get; set; }
		public bool Visible { get; set; } = true;
	}
	public class TableCol
	{
		public Style Style { get; } = new Style();
		public Style CellStyle { get { return Style; } }
		public Unit Width { get; set; } = Unit.Auto;
		public bool Visible { get; set; } = true;
	}

	public class TableRowCollection
	{
		internal readonly List<TableRow> List = new List<TableRow>();
		public int Count { get { return List.Count; } set { while (List.Count < value) List.Add(new TableRow()); if (value < List.Count) List.RemoveRange(value, List.Count - value); } }
		public TableRow this[int index] { get { if (index >= Count) Count = index + 1; return List[index]; } }
	}
	public class TableColCollection
	{
		internal readonly List<TableCol> List = new List<TableCol>();
		public int Count { get { return List.Count; } set { while (List.Count < value) List.Add(new TableCol()); if (value < List.Count) List.RemoveRange(value, List.Count - value); } }
		public TableCol this[int index] { get { if (index >= Count) Count = index + 1; return List[index]; } }
	}
	public class TableVectorGroup
	{
		internal int First, Count;
		public bool PageHeader { get; set; }
		public SplitBehaviorEnum SplitBehavior { get; set; }
	}
	public class TableRowGroups
	{
		internal readonly List<TableVectorGroup> List = new List<TableVectorGroup>();
		public TableVectorGroup this[int first, int count]
		{
			get
			{
				TableVectorGroup g = List.FirstOrDefault(x => x.First == first && x.Count == count);
				if (g == null) { g = new TableVectorGroup { First = first, Count = count }; List.Add(g); }
				return g;
			}
		}
	}

	/// <summary>A grid of cells; rows and columns grow when a cell beyond them is used.</summary>
	public class RenderTable : RenderObject
	{
		readonly Dictionary<long, TableCell> _cells = new Dictionary<long, TableCell>();
		public RenderTable() { CellStyle = new Style(); }
		public RenderTable(C1PrintDocument doc) : this() { }

		public TableRowCollection Rows { get; } = new TableRowCollection();
		public TableColCollection Cols { get; } = new TableColCollection();
		public TableRowGroups RowGroups { get; } = new TableRowGroups();
		public Style CellStyle { get; private set; }
		public TableSizingModeEnum RowSizingMode { get; set; } = TableSizingModeEnum.Auto;
		public TableSizingModeEnum ColumnSizingMode { get; set; }

		public TableCell this[int row, int col] { get { return Cells[row, col]; } }
		public CellIndexer Cells { get { return new CellIndexer(this); } }
		public struct CellIndexer
		{
			readonly RenderTable _t;
			internal CellIndexer(RenderTable t) { _t = t; }
			public TableCell this[int row, int col] { get { return _t.Cell(row, col); } }
		}

		TableCell Cell(int row, int col)
		{
			if (row >= Rows.Count) Rows.Count = row + 1;
			if (col >= Cols.Count) Cols.Count = col + 1;
			long key = ((long)row << 32) | (uint)col;
			TableCell c;
			if (!_cells.TryGetValue(key, out c)) { c = new TableCell(this, row, col); _cells[key] = c; }
			return c;
		}
		TableCell Existing(int row, int col) { TableCell c; _cells.TryGetValue(((long)row << 32) | (uint)col, out c); return c; }

		/// <summary>Style chain for a cell: cell, row, column, table cell style, table style.</summary>
		Style CellChain(TableCell cell)
		{
			Style tableStyle = Style, cellDefault = CellStyle, colStyle = Cols[cell.Col].Style, rowStyle = Rows[cell.Row].Style;
			cellDefault.Parent = tableStyle; colStyle.Parent = cellDefault; rowStyle.Parent = colStyle; cell.Style.Parent = rowStyle;
			return cell.Style;
		}

		internal double[] ColWidths(LayoutContext c, double w)
		{
			int n = Cols.Count;
			double[] cw = new double[n];
			double fixedSum = 0; int nAuto = 0;
			for (int i = 0; i < n; i++)
			{
				if (!Cols[i].Visible) continue;
				double v = Cols[i].Width.Mm(c, w);
				if (double.IsNaN(v)) nAuto++; else { cw[i] = v; fixedSum += v; }
			}
			if (nAuto > 0)
			{
				double[] natural = new double[n];
				foreach (TableCell cell in _cells.Values)
				{
					if (cell.SpanCols != 1 || !double.IsNaN(Cols[cell.Col].Width.Mm(c, w))) continue;
					Style st = CellChain(cell);
					double tw = c.Measure(Fields(c, cell.Text) ?? "", st.Font, 100000, null).Width + st.Pad(c, o => o.L) + st.Pad(c, o => o.R) + 0.5;
					natural[cell.Col] = Math.Max(natural[cell.Col], tw);
				}
				double rest = Math.Max(0, w - fixedSum), natSum = Enumerable.Range(0, n).Where(i => Cols[i].Visible && double.IsNaN(Cols[i].Width.Mm(c, w))).Sum(i => natural[i]);
				for (int i = 0; i < n; i++)
					if (Cols[i].Visible && double.IsNaN(Cols[i].Width.Mm(c, w)))
						cw[i] = ColumnSizingMode == TableSizingModeEnum.Auto && natSum <= rest && natSum > 0 ? natural[i] : natSum > 0 ? rest * natural[i] / natSum : rest / nAuto;
			}
			return cw;
		}

		internal override double NaturalWidth(LayoutContext c, double parent) { return Math.Min(parent, ColWidths(c, parent).Sum()); }

		internal double[] RowHeights(LayoutContext c, double[] cw)
		{
			double[] rh = new double[Rows.Count];
			for (int r = 0; r < Rows.Count; r++)
			{
				if (!Rows[r].Visible) continue;
				double h = Rows[r].Height.Mm(c, c.ContentHeight);
				if (!double.IsNaN(h)) { rh[r] = h; continue; }
				for (int col = 0; col < Cols.Count; col++)
				{
					TableCell cell = Existing(r, col);
					Style st = cell != null ? CellChain(cell) : Rows[r].Style;
					if (cell != null && cell.SpanRows > 1) continue;
					double w = cell == null ? cw[col] : Enumerable.Range(col, Math.Min(cell.SpanCols, Cols.Count - col)).Sum(i => cw[i]);
					double pad = st.Pad(c, o => o.L) + st.Pad(c, o => o.R), padV = st.Pad(c, o => o.T) + st.Pad(c, o => o.B);
					double ch = cell?.RenderObject != null ? cell.RenderObject.Measure(c, w - pad) : TextHeight(c, cell == null ? "" : Fields(c, cell.Text), st, w - pad);
					rh[r] = Math.Max(rh[r], ch + padV);
				}
			}
			return rh;
		}

		internal override double MeasureContent(LayoutContext c, double w) { return RowHeights(c, ColWidths(c, w)).Sum(); }

		internal override void DrawContent(LayoutContext c, RectangleF r) { DrawRows(c, r, Enumerable.Range(0, Rows.Count)); }

		internal List<int> HeaderRows() { return RowGroups.List.Where(g => g.PageHeader).SelectMany(g => Enumerable.Range(g.First, g.Count)).Where(i => i < Rows.Count).ToList(); }

		/// <summary>Draws the given rows one under another from the top of r.</summary>
		internal void DrawRows(LayoutContext c, RectangleF r, IEnumerable<int> rows)
		{
			double[] cw = ColWidths(c, r.Width), rh = RowHeights(c, cw);
			double[] colX = new double[Cols.Count + 1];
			for (int i = 0; i < Cols.Count; i++) colX[i + 1] = colX[i] + cw[i];
			float y = r.Y;
			foreach (int row in rows)
			{
				if (!Rows[row].Visible) continue;
				for (int col = 0; col < Cols.Count; col++)
				{
					TableCell cell = Existing(row, col);
					Style st = cell != null ? CellChain(cell) : Rows[row].Style;
					if (cell == null) { Rows[row].Style.Parent = Cols[col].Style; Cols[col].Style.Parent = CellStyle; CellStyle.Parent = Style; }
					int sc = Math.Max(1, Math.Min(cell?.SpanCols ?? 1, Cols.Count - col)), sr = Math.Max(1, Math.Min(cell?.SpanRows ?? 1, Rows.Count - row));
					float h = (float)Enumerable.Range(row, sr).Where(i => Rows[i].Visible).Sum(i => rh[i]);
					RectangleF cr = new RectangleF(r.X + (float)colX[col], y, (float)(colX[col + sc] - colX[col]), h);
					if (!st.BackColor.IsEmpty) using (SolidBrush sb = new SolidBrush(st.BackColor)) c.G.FillRectangle(sb, cr);
					float pl = (float)st.Pad(c, o => o.L), pt = (float)st.Pad(c, o => o.T);
					RectangleF inner = new RectangleF(cr.X + pl, cr.Y + pt, cr.Width - pl - (float)st.Pad(c, o => o.R), cr.Height - pt - (float)st.Pad(c, o => o.B));
					if (cell?.RenderObject != null) cell.RenderObject.Draw(c, inner);
					else if (cell != null) DrawText(c, Fields(c, cell.Text), st, inner);
					Borders b = new Borders { Left = st.Border(x => x.Left), Right = st.Border(x => x.Right), Top = st.Border(x => x.Top), Bottom = st.Border(x => x.Bottom) };
					DrawBorders(c, cr, b);
					col += sc - 1;
				}
				y += (float)rh[row];
			}
		}
	}

	public class PageLayout
	{
		public C1PageSettings PageSettings { get; set; } = new C1PageSettings();
		public RenderObject PageHeader { get; set; }
		public RenderObject PageFooter { get; set; }
		public RenderObject Overlay { get; set; }
	}

	public class PageLayouts
	{
		public PageLayout FirstPage { get; set; }
		public PageLayout OddPages { get; set; } = new PageLayout();
		public PageLayout EvenPages { get; set; } = new PageLayout();
		public bool PrintFooterOnFirstPage { get; set; } = true;
		public bool PrintHeaderOnFirstPage { get; set; } = true;
	}

	public class C1PageSettings
	{
		public PaperKind PaperKind { get; set; } = PaperKind.A4;
		public bool Landscape { get; set; }
		public bool Color { get; set; } = true;
		public Unit LeftMargin { get; set; } = "10mm";
		public Unit RightMargin { get; set; } = "10mm";
		public Unit TopMargin { get; set; } = "10mm";
		public Unit BottomMargin { get; set; } = "10mm";
		internal SizeF PaperMm()
		{
			SizeF s;
			switch (PaperKind)
			{
				case PaperKind.Letter: s = new SizeF(215.9f, 279.4f); break;
				case PaperKind.Legal: s = new SizeF(215.9f, 355.6f); break;
				case PaperKind.A3: s = new SizeF(297, 420); break;
				case PaperKind.A5: s = new SizeF(148, 210); break;
				// Paper kinds other than Letter, Legal, A3 and A5 get the A4 size in this stub.
				// The ComponentOne page settings use each paper kind's own size.
				default: s = new SizeF(210, 297); break;
			}
			return Landscape ? new SizeF(s.Height, s.Width) : s;
		}
	}

	public class OutputRange
	{
		public OutputRange(int from, int to) { From = from; To = to; }
		public int From { get; private set; }
		public int To { get; private set; }
	}

	/// <summary>One laid-out page: what it draws, in millimetres from the paper's top-left corner.</summary>
	public class C1Page
	{
		internal readonly List<Action<LayoutContext>> Items = new List<Action<LayoutContext>>();
		internal C1PrintDocument Doc;
		internal int Index;
		internal SizeF SizeMm;
		/// <summary>The page drawn into a bitmap (96 dpi).</summary>
		public Image AsMetafile { get { return Doc.PageImage(Index, 96); } }
		internal void Draw(Graphics g)
		{
			LayoutContext c = Doc.Context(g);
			c.PageNo = Index + 1;
			foreach (Action<LayoutContext> a in Items) a(c);
		}
	}

	public class PageCollection : Collection<C1Page>
	{
		public int MinPageNo { get { return Count > 0 ? 1 : 0; } }
		public int MaxPageNo { get { return Count; } }
	}

	/// <summary>Prints the pages of its C1PrintDocument.</summary>
	public class C1PrintDocumentAdapter : PrintDocument
	{
		int _wPage;
		internal C1PrintDocumentAdapter(C1PrintDocument owner) { Owner = owner; }
		public C1PrintDocument Owner { get; private set; }
		public static implicit operator C1PrintDocument(C1PrintDocumentAdapter a) { return a?.Owner; }
		protected override void OnBeginPrint(PrintEventArgs e) { base.OnBeginPrint(e); if (Owner.Pages.Count == 0) Owner.Generate(); _wPage = Math.Max(0, PrinterSettings.PrintRange == PrintRange.SomePages ? PrinterSettings.FromPage - 1 : 0); }
		protected override void OnPrintPage(PrintPageEventArgs e)
		{
			base.OnPrintPage(e);
			int wLast = PrinterSettings.PrintRange == PrintRange.SomePages ? Math.Min(Owner.Pages.Count, PrinterSettings.ToPage) : Owner.Pages.Count;
			if (_wPage >= wLast) { e.HasMorePages = false; return; }
			SizeF mm = Owner.Pages[_wPage].SizeMm;
			// Each page reaches the printer as a 300-dpi bitmap here. The ComponentOne document
			// sends its text and lines to the printer as vector output.
			using (Bitmap bmp = Owner.PageImage(_wPage, 300))
				e.Graphics.DrawImage(bmp, new RectangleF(-e.PageSettings.HardMarginX, -e.PageSettings.HardMarginY, mm.Width / 25.4f * 100, mm.Height / 25.4f * 100));
			_wPage++;
			e.HasMorePages = _wPage < wLast;
		}
	}

	public class C1PrintDocument : Component
	{
		bool _bDirect;
		/// <summary>Items of each page drawn directly between StartDoc and EndDoc (null: none); Generate keeps them.</summary>
		List<int> _directItems;
		static readonly Bitmap MeasureBitmap = MakeMeasureBitmap();
		static Bitmap MakeMeasureBitmap() { Bitmap b = new Bitmap(1, 1); b.SetResolution(96, 96); return b; }

		public C1PrintDocument()
		{
			Body = new RenderArea();
			ExportProviders = new C1.C1Preview.Export.ExportProviderCollection();
		}

		public event C1.Win.LongOperationEventHandler LongOperation;
		public event EventHandler DocumentChanged;

		public RenderArea Body { get; private set; }
		public PageLayout PageLayout { get; set; } = new PageLayout();
		public PageLayouts PageLayouts { get; } = new PageLayouts();
		public PageCollection Pages { get; } = new PageCollection();
		public UnitTypeEnum DefaultUnit { get; set; } = UnitTypeEnum.Mm;
		public UnitTypeEnum ResolvedUnit { get; set; } = UnitTypeEnum.Mm;
		public DocumentInfo DocumentInfo { get; } = new DocumentInfo();
		/// <summary>The document as a System.Drawing.Printing document (printer page settings, printing).</summary>
		public C1PrintDocumentAdapter Document { get { if (_adapter == null) _adapter = new C1PrintDocumentAdapter(this); return _adapter; } }
		C1PrintDocumentAdapter _adapter;
		public C1.C1Preview.Export.ExportProviderCollection ExportProviders { get; private set; }
		public bool OriginAtMargins { get; set; }

		internal LayoutContext Context(Graphics g)
		{
			C1PageSettings ps = PageLayout.PageSettings;
			LayoutContext c = new LayoutContext { G = g, PageCount = Pages.Count };
			c.DocUnitMm = new Unit(1, DefaultUnit == UnitTypeEnum.Document ? UnitTypeEnum.Mm : DefaultUnit).Mm(new LayoutContext(), 0);
			SizeF paper = ps.PaperMm();
			c.ContentWidth = paper.Width - ps.LeftMargin.Mm(c, paper.Width) - ps.RightMargin.Mm(c, paper.Width);
			c.ContentHeight = paper.Height - ps.TopMargin.Mm(c, paper.Height) - ps.BottomMargin.Mm(c, paper.Height);
			return c;
		}

		public void Clear() { Body.Children.Clear(); Pages.Clear(); _bDirect = false; _directItems = null; }
		public void StartDoc() { Pages.Clear(); _bDirect = true; _directItems = null; NewPage(); }
		public void EndDoc() { _bDirect = false; _directItems = Pages.Select(p => p.Items.Count).ToList(); DocumentChanged?.Invoke(this, EventArgs.Empty); }
		internal void NewPage() { Pages.Add(new C1Page { Doc = this, Index = Pages.Count, SizeMm = PageLayout.PageSettings.PaperMm() }); }

		C1Page Current { get { if (Pages.Count == 0) NewPage(); return Pages[Pages.Count - 1]; } }
		PointF Origin(LayoutContext c) { C1PageSettings ps = PageLayout.PageSettings; return new PointF((float)ps.LeftMargin.Mm(c, 0), (float)ps.TopMargin.Mm(c, 0)); }
		static float F(LayoutContext c, Unit u, double parent) { double v = u.Mm(c, parent); return double.IsNaN(v) ? 0 : (float)v; }

		public void RenderDirect(Unit x, Unit y, RenderObject ro, Unit width, Unit height)
		{
			Current.Items.Add(c =>
			{
				PointF o = Origin(c);
				float w = width.IsAuto ? (float)ro.ResolveWidth(c, c.ContentWidth) : F(c, width, c.ContentWidth);
				float h = height.IsAuto ? (float)ro.Measure(c, w) : F(c, height, c.ContentHeight);
				ro.Draw(c, new RectangleF(o.X + F(c, x, c.ContentWidth), o.Y + F(c, y, c.ContentHeight), w, h));
			});
		}
		public void RenderDirect(Unit x, Unit y, RenderObject ro) { RenderDirect(x, y, ro, Unit.Auto, Unit.Auto); }

		public void RenderDirectText(Unit x, Unit y, string text, Unit width = null, Unit height = null, Style style = null)
		{
			RenderText t = new RenderText(text);
			if (style != null) t.Style.Parent = style;
			t.Width = width ?? Unit.Auto;
			RenderDirect(x, y, t, width ?? Unit.Auto, height ?? Unit.Auto);
		}

		public void RenderDirectLine(Unit x1, Unit y1, Unit x2, Unit y2, LineDef line)
		{
			Current.Items.Add(c =>
			{
				if (line == null || !line.Visible) return;
				PointF o = Origin(c);
				using (Pen p = line.MakePen(c)) c.G.DrawLine(p, o.X + F(c, x1, 0), o.Y + F(c, y1, 0), o.X + F(c, x2, 0), o.Y + F(c, y2, 0));
			});
		}

		public void RenderDirectRectangle(Unit x, Unit y, Unit width, Unit height, LineDef line, Brush brush)
		{
			Current.Items.Add(c =>
			{
				PointF o = Origin(c);
				RectangleF r = new RectangleF(o.X + F(c, x, 0), o.Y + F(c, y, 0), F(c, width, c.ContentWidth), F(c, height, c.ContentHeight));
				if (brush != null) c.G.FillRectangle(brush, r);
				if (line != null && line.Visible) using (Pen p = line.MakePen(c)) c.G.DrawRectangle(p, r.X, r.Y, r.Width, r.Height);
			});
		}

		PageLayout LayoutFor(int wPage)
		{
			PageLayout pl = wPage == 0 && PageLayouts.FirstPage != null ? PageLayouts.FirstPage : PageLayout;
			return pl;
		}
		RenderObject HeaderFor(int wPage) { if (wPage == 0 && !PageLayouts.PrintHeaderOnFirstPage) return null; return LayoutFor(wPage).PageHeader ?? PageLayout.PageHeader; }
		RenderObject FooterFor(int wPage) { if (wPage == 0 && !PageLayouts.PrintFooterOnFirstPage) return null; return LayoutFor(wPage).PageFooter ?? PageLayout.PageFooter; }
		RenderObject OverlayFor(int wPage)
		{
			RenderObject o = LayoutFor(wPage).Overlay;
			if (o != null) return o;
			PageLayout odd = wPage % 2 == 0 ? PageLayouts.OddPages : PageLayouts.EvenPages;
			return odd?.Overlay ?? PageLayout.Overlay;
		}

		/// <summary>Lays the body out on pages (after any pages drawn directly), with header, footer and overlay.</summary>
		public void Generate()
		{
			using (Graphics g = Graphics.FromImage(MeasureBitmap))
			{
				LayoutContext.Scale(g);
				LayoutContext c = Context(g);
				if (_directItems != null)
				{
					// pages drawn directly stay as drawn; the body goes on from the last of them
					while (Pages.Count > _directItems.Count) Pages.RemoveAt(Pages.Count - 1);
					for (int i = 0; i < Pages.Count; i++) Pages[i].Items.RemoveRange(_directItems[i], Pages[i].Items.Count - _directItems[i]);
				}
				else if (!_bDirect && Body.Children.Count > 0) Pages.Clear();
				int wFirstBodyPage = _directItems != null && Pages.Count > 0 ? Pages.Count - 1 : Pages.Count;
				List<RenderObject> items = Body.Children.Where(o => o.Visibility == VisibilityEnum.Visible).ToList();
				if (items.Count == 0 && Pages.Count == 0) NewPage();
				double y = 0, top = 0, avail = 0;
				Action newPage = () =>
				{
					NewPage();
					int w = Pages.Count - 1;
					RenderObject hdr = HeaderFor(w), ftr = FooterFor(w);
					top = hdr == null ? 0 : hdr.Measure(c, hdr.ResolveWidth(c, c.ContentWidth));
					avail = c.ContentHeight - top - (ftr == null ? 0 : ftr.Measure(c, ftr.ResolveWidth(c, c.ContentWidth)));
					y = 0;
				};
				if (items.Count > 0 && wFirstBodyPage < Pages.Count)
				{
					RenderObject hdr = HeaderFor(wFirstBodyPage), ftr = FooterFor(wFirstBodyPage);
					top = hdr == null ? 0 : hdr.Measure(c, hdr.ResolveWidth(c, c.ContentWidth));
					avail = c.ContentHeight - top - (ftr == null ? 0 : ftr.Measure(c, ftr.ResolveWidth(c, c.ContentWidth)));
				}
				else if (items.Count > 0) newPage();
				for (int i = 0; i < items.Count; i++)
				{
					RenderObject o = items[i];
					LongOperation?.Invoke(this, new C1.Win.LongOperationEventArgs((double)i / items.Count));
					if (o.BreakBefore == BreakEnum.Page && y > 0) newPage();
					double w = o.ResolveWidth(c, c.ContentWidth), h = o.Measure(c, w);
					double ox = o.X.Mm(c, c.ContentWidth, w), oy = o.Y.Mm(c, c.ContentHeight, h);
					RenderTable t = o as RenderTable;
					if (t != null && double.IsNaN(oy) && h > avail - y && t.Height.IsAuto)
					{
						PlaceTable(c, t, (float)(double.IsNaN(ox) ? 0 : ox), (float)w, ref y, ref top, ref avail, newPage);
						continue;
					}
					if (double.IsNaN(oy) && y > 0 && y + h > avail) newPage();
					float px = (float)(double.IsNaN(ox) ? 0 : ox), py = (float)(top + (double.IsNaN(oy) ? y : oy));
					RenderObject ro = o;
					AddBodyItem(c2 => ro.Draw(c2, new RectangleF(Origin(c2).X + px, Origin(c2).Y + py, (float)w, (float)h)));
					c.Prev = new RectangleF(px, py - (float)top, (float)w, (float)h);
					y = double.IsNaN(oy) ? y + h : Math.Max(y, oy + h);
				}
				for (int wPage = wFirstBodyPage; wPage < Pages.Count; wPage++) AddDecorations(wPage);
				LongOperation?.Invoke(this, new C1.Win.LongOperationEventArgs(1));
			}
			DocumentChanged?.Invoke(this, EventArgs.Empty);
		}

		void AddBodyItem(Action<LayoutContext> a) { Current.Items.Add(a); }

		void PlaceTable(LayoutContext c, RenderTable t, float x, float w, ref double y, ref double top, ref double avail, Action newPage)
		{
			double[] rh = t.RowHeights(c, t.ColWidths(c, w));
			List<int> header = t.HeaderRows();
			double hh = header.Sum(r => rh[r]);
			List<int> chunk = new List<int>();
			double chunkH = 0;
			double yy = y, tt = top;
			Action flush = () =>
			{
				if (chunk.Count == 0) return;
				List<int> rows = chunk.ToList();
				float py = (float)(tt + yy), fh = (float)chunkH;
				AddBodyItem(c2 => { RectangleF rc = new RectangleF(Origin(c2).X + x, Origin(c2).Y + py, w, fh); t.DrawRows(c2, rc, rows); RenderObject.DrawBorders(c2, rc, t.Style.Borders); });
				yy += chunkH; chunk.Clear(); chunkH = 0;
			};
			for (int r = 0; r < t.Rows.Count; r++)
			{
				if (!t.Rows[r].Visible) continue;
				bool bHeader = header.Contains(r);
				if (!bHeader && yy + chunkH + rh[r] > avail && (yy + chunkH) > 0)
				{
					flush();
					newPage(); yy = y; tt = top;
					yy = 0;
					if (header.Count > 0) { chunk.AddRange(header); chunkH = hh; }
				}
				chunk.Add(r); chunkH += rh[r];
				if (t.Rows[r].PageBreakBehavior == PageBreakBehaviorEnum.After) { flush(); newPage(); tt = top; yy = 0; }
			}
			flush();
			y = yy; top = tt;
		}

		void AddDecorations(int wPage)
		{
			C1Page p = Pages[wPage];
			RenderObject hdr = HeaderFor(wPage), ftr = FooterFor(wPage), ov = OverlayFor(wPage);
			p.Items.Add(c =>
			{
				PointF o = Origin(c);
				if (hdr != null) { double w = hdr.ResolveWidth(c, c.ContentWidth); hdr.Draw(c, new RectangleF(o.X, o.Y, (float)w, (float)hdr.Measure(c, w))); }
				if (ftr != null) { double w = ftr.ResolveWidth(c, c.ContentWidth), h = ftr.Measure(c, w); ftr.Draw(c, new RectangleF(o.X, o.Y + (float)(c.ContentHeight - h), (float)w, (float)h)); }
				if (ov != null) ov.Draw(c, new RectangleF(o.X, o.Y, (float)c.ContentWidth, (float)c.ContentHeight));
			});
		}

		public void Reflow() { Generate(); }

		/// <summary>Page wPage drawn into a bitmap at dpi.</summary>
		internal Bitmap PageImage(int wPage, float dpi)
		{
			C1Page p = Pages[wPage];
			Bitmap bmp = new Bitmap(Math.Max(1, (int)(p.SizeMm.Width / 25.4 * dpi)), Math.Max(1, (int)(p.SizeMm.Height / 25.4 * dpi)));
			bmp.SetResolution(dpi, dpi);
			using (Graphics g = Graphics.FromImage(bmp))
			{
				g.Clear(Color.White);
				LayoutContext.Scale(g);
				g.SmoothingMode = SmoothingMode.AntiAlias;
				g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
				p.Draw(g);
			}
			return bmp;
		}

		public void Export(string fileName, C1.C1Preview.Export.ExportProvider provider) { using (FileStream fs = File.Create(fileName)) Export(fs, provider, false); }
		public void Export(Stream stream, C1.C1Preview.Export.ExportProvider provider) { Export(stream, provider, false); }
		public void Export(Stream stream, C1.C1Preview.Export.ExportProvider provider, bool showOptions)
		{
			C1.C1Preview.Export.Exporter e = provider.NewExporter();
			e.Document = this;
			// ShowOptions is only stored, and none of these exporters read it, so no options
			// dialog ever appears. The ComponentOne exporter shows its options dialog when
			// ShowOptions is true.
			e.ShowOptions = showOptions;
			e.Export(stream);
		}

		/// <summary>Prints the pages of range on the printer of settings.</summary>
		public bool Print(PrinterSettings settings, OutputRange range, bool bShowProgress)
		{
			if (Pages.Count == 0) Generate();
			C1PrintDocumentAdapter pd = Document;
			if (settings != null) pd.PrinterSettings = settings;
			pd.DefaultPageSettings.Landscape = PageLayout.PageSettings.Landscape;
			pd.DocumentName = DocumentInfo.Title;
			if (range != null) { pd.PrinterSettings.PrintRange = PrintRange.SomePages; pd.PrinterSettings.FromPage = Math.Max(1, range.From); pd.PrinterSettings.ToPage = Math.Min(Pages.Count, range.To); }
			if (pd.PrinterSettings.PrintRange == PrintRange.SomePages && pd.PrinterSettings.FromPage > pd.PrinterSettings.ToPage) return false;
			pd.Print();
			return true;
		}
	}
}

namespace C1.C1Preview.Export
{

	public class ExportProvider
	{
		internal ExportProvider(string name, string ext, ImageFormat format) { FormatName = name; DefaultExtension = ext; Format = format; }
		internal readonly ImageFormat Format;
		public string FormatName { get; private set; }
		public string DefaultExtension { get; private set; }
		public virtual Exporter NewExporter() { return Format == null ? (Exporter)new PdfExporter(this) : new ImageExporter(this); }
	}
	/// <summary>Native document formats; here they write the pages as PNG images.</summary>
	public class C1dExportProvider : ExportProvider { internal C1dExportProvider() : base("C1 Document", "c1d", ImageFormat.Png) { } }
	public class C1dbExportProvider : ExportProvider { internal C1dbExportProvider() : base("C1 Document Binary", "c1db", ImageFormat.Png) { } }
	public class C1dxExportProvider : ExportProvider { internal C1dxExportProvider() : base("C1 Open XML Document", "c1dx", ImageFormat.Png) { } }
	public class C1mdxExportProvider : ExportProvider { internal C1mdxExportProvider() : base("C1 Multi Document", "c1mdx", ImageFormat.Png) { } }
	public class XpsExportProvider : ExportProvider { internal XpsExportProvider() : base("XPS Document", "xps", ImageFormat.Png) { } }

	public static class ExportProviders
	{
		public static readonly ExportProvider C1dExportProvider = new C1dExportProvider();
		public static readonly ExportProvider PdfExportProvider = new ExportProvider("Adobe PDF", "pdf", null);
		public static readonly ExportProvider PngExportProvider = new ExportProvider("PNG image", "png", ImageFormat.Png);
		public static readonly ExportProvider JpegExportProvider = new ExportProvider("JPEG image", "jpg", ImageFormat.Jpeg);
		public static readonly ExportProvider BmpExportProvider = new ExportProvider("BMP image", "bmp", ImageFormat.Bmp);
		public static readonly ExportProvider GifExportProvider = new ExportProvider("GIF image", "gif", ImageFormat.Gif);
		public static readonly ExportProvider TiffExportProvider = new ExportProvider("TIFF image", "tiff", ImageFormat.Tiff);
		public static readonly ExportProvider C1dbExportProvider = new C1dbExportProvider();
		public static readonly ExportProvider C1dxExportProvider = new C1dxExportProvider();
		public static readonly ExportProvider C1mdxExportProvider = new C1mdxExportProvider();
		public static readonly ExportProvider XpsExportProvider = new XpsExportProvider();
		internal static readonly ExportProvider[] All = { C1dExportProvider, PdfExportProvider, PngExportProvider, JpegExportProvider, BmpExportProvider, GifExportProvider, TiffExportProvider, C1dbExportProvider, C1dxExportProvider, C1mdxExportProvider, XpsExportProvider };
	}

	public class ExportProviderCollection : ReadOnlyCollection<ExportProvider>
	{
		internal ExportProviderCollection() : base(ExportProviders.All) { }
		public ExportProvider this[string extension] { get { return this.FirstOrDefault(p => string.Equals(p.DefaultExtension, extension, StringComparison.OrdinalIgnoreCase) || (extension ?? "").ToLowerInvariant() == "jpeg" && p.DefaultExtension == "jpg" || (extension ?? "").ToLowerInvariant() == "tif" && p.DefaultExtension == "tiff"); } }
	}

	public class Exporter
	{
		internal Exporter(ExportProvider provider) { ExportProvider = provider; }
		public event C1.Win.LongOperationEventHandler LongOperation;
		public ExportProvider ExportProvider { get; private set; }
		public C1PrintDocument Document { get; set; }
		public DocumentInfo DocumentInfo { get; set; }
		public bool ShowOptions { get; set; }
		public OutputRange Range { get; set; }
		public bool Preview { get; set; }
		internal IEnumerable<int> PageIndexes()
		{
			if (Document.Pages.Count == 0) Document.Generate();
			int wFrom = Math.Max(1, Range?.From ?? 1), wTo = Math.Min(Document.Pages.Count, Range?.To ?? Document.Pages.Count);
			return Enumerable.Range(wFrom - 1, Math.Max(0, wTo - wFrom + 1));
		}
		internal void Progress(double f) { LongOperation?.Invoke(this, new C1.Win.LongOperationEventArgs(f)); }
		public void Export(string fileName) { using (FileStream fs = File.Create(fileName)) Export(fs); }
		public virtual void Export(Stream stream) { }
	}

	/// <summary>Writes the first page of the range as an image (every page for TIFF).</summary>
	public class ImageExporter : Exporter
	{
		public ImageExporter() : base(ExportProviders.PngExportProvider) { }
		internal ImageExporter(ExportProvider p) : base(p) { ImageFormat = p.Format; }
		public ImageFormat ImageFormat { get; set; } = ImageFormat.Png;
		public int Resolution { get; set; } = 150;
		public override void Export(Stream stream)
		{
			List<int> pages = PageIndexes().ToList();
			if (pages.Count == 0) return;
			using (Bitmap bmp = Document.PageImage(pages[0], Resolution)) bmp.Save(stream, ImageFormat);
			Progress(1);
		}
	}

	/// <summary>Writes a PDF with one JPEG image per page.</summary>
	public class PdfExporter : Exporter
	{
		internal PdfExporter(ExportProvider p) : base(p) { }
		public override void Export(Stream stream)
		{
			List<int> pages = PageIndexes().ToList();
			List<long> offsets = new List<long>();
			MemoryStream ms = new MemoryStream();
			Action<string> w = s => { byte[] b = Encoding.ASCII.GetBytes(s); ms.Write(b, 0, b.Length); };
			w("%PDF-1.4\n");
			int n = pages.Count;
			string kids = string.Join(" ", Enumerable.Range(0, n).Select(i => (3 + 3 * i) + " 0 R"));
			offsets.Add(ms.Position); w("1 0 obj << /Type /Catalog /Pages 2 0 R >> endobj\n");
			offsets.Add(ms.Position); w("2 0 obj << /Type /Pages /Kids [" + kids + "] /Count " + n + " >> endobj\n");
			for (int i = 0; i < n; i++)
			{
				C1Page p = Document.Pages[pages[i]];
				float wPt = p.SizeMm.Width / 25.4f * 72, hPt = p.SizeMm.Height / 25.4f * 72;
				byte[] jpg;
				int pxW, pxH;
				// Everything on the page becomes pixels at 150 dpi, so this PDF has no selectable
				// or searchable text. The ComponentOne PDF export writes text as text.
				using (Bitmap bmp = Document.PageImage(pages[i], 150)) using (MemoryStream js = new MemoryStream()) { bmp.Save(js, ImageFormat.Jpeg); jpg = js.ToArray(); pxW = bmp.Width; pxH = bmp.Height; }
				int pageObj = 3 + 3 * i, imgObj = pageObj + 1, contObj = pageObj + 2;
				string content = string.Format(CultureInfo.InvariantCulture, "q {0:0.##} 0 0 {1:0.##} 0 0 cm /Im0 Do Q", wPt, hPt);
				offsets.Add(ms.Position);
				w(string.Format(CultureInfo.InvariantCulture, "{0} 0 obj << /Type /Page /Parent 2 0 R /MediaBox [0 0 {1:0.##} {2:0.##}] /Resources << /XObject << /Im0 {3} 0 R >> >> /Contents {4} 0 R >> endobj\n", pageObj, wPt, hPt, imgObj, contObj));
				offsets.Add(ms.Position);
				w(string.Format(CultureInfo.InvariantCulture, "{0} 0 obj << /Type /XObject /Subtype /Image /Width {1} /Height {2} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {3} >> stream\n", imgObj, pxW, pxH, jpg.Length));
				ms.Write(jpg, 0, jpg.Length);
				w("\nendstream endobj\n");
				offsets.Add(ms.Position);
				w(contObj + " 0 obj << /Length " + content.Length + " >> stream\n" + content + "\nendstream endobj\n");
				Progress((i + 1.0) / n);
			}
			long xref = ms.Position;
			w("xref\n0 " + (offsets.Count + 1) + "\n0000000000 65535 f \n");
			foreach (long o in offsets) w(o.ToString("0000000000", CultureInfo.InvariantCulture) + " 00000 n \n");
			w("trailer << /Size " + (offsets.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
			ms.Position = 0;
			ms.CopyTo(stream);
		}
	}

	/// <summary>Options dialog of the image exporters (resolution).</summary>
	public class ImagesOptionsForm : System.Windows.Forms.Form
	{
		public ImagesOptionsForm() { Text = "Image options"; }
	}
}
