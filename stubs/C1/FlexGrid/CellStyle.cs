// Stand-in for ComponentOne C1.Win.C1FlexGrid: cell styles (CellStyle, CellBorder, CellStyleCollection) and the
// MultiColumnDictionary data map. A style holds only the elements set on it and takes the rest from the style it is based on.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
	/// <summary>
	/// Each style element is stored under a string key in the style's own dictionary. A read walks
	/// the chain of base styles and then falls back to a fixed table of defaults, while a write
	/// stores the value and repaints the owning grid only when the value actually changes. The
	/// collection creates its built-in styles in its constructor, sets their colors and borders,
	/// and only then marks them built-in, which is what stops them from being removed.
	/// MultiColumnDictionary keeps its keys in insertion order, skips rows whose key is null, and
	/// keeps the first row for a repeated key.
	/// </summary>
	public class CellBorder
	{
		private readonly CellStyle _style;
		internal CellBorder(CellStyle style) { _style = style; }
		public BorderStyleEnum Style { get { return _style.Get<BorderStyleEnum>("Border.Style"); } set { _style.Set("Border.Style", value); } }
		public Color Color { get { return _style.Get<Color>("Border.Color"); } set { _style.Set("Border.Color", value); } }
		public int Width { get { return _style.Get<int>("Border.Width"); } set { _style.Set("Border.Width", value); } }
		public BorderDirEnum Direction { get { return _style.Get<BorderDirEnum>("Border.Direction"); } set { _style.Set("Border.Direction", value); } }
	}

	public class CellStyle
	{
		internal readonly Dictionary<string, object> _values = new Dictionary<string, object>();
		internal CellStyle _basedOn;
		internal CellStyleCollection _owner;
		internal bool _builtIn;
		private CellBorder _border;

		internal CellStyle(CellStyleCollection owner, string name, CellStyle basedOn)
		{
			_owner = owner;
			Name = name;
			_basedOn = basedOn;
		}

		public string Name { get; private set; }

		// the value of an element: set here, else from the base style, else the grid's default
		internal T Get<T>(string key)
		{
			object v;
			for (CellStyle s = this; s != null; s = s._basedOn)
				if (s._values.TryGetValue(key, out v)) return (T)v;
			return (T)Default(key);
		}

		// the value of an element set on this style or on a user style it is based on (not from the grid's built-in styles)
		internal bool TryGetOwn(string key, out object value)
		{
			for (CellStyle s = this; s != null && !s._builtIn; s = s._basedOn)
				if (s._values.TryGetValue(key, out value)) return true;
			value = null;
			return false;
		}

		internal void Set(string key, object value)
		{
			object old;
			if (_values.TryGetValue(key, out old) && Equals(old, value)) return;
			_values[key] = value;
			if (_owner != null && _owner._grid != null) _owner._grid.Invalidate();
		}

		private object Default(string key)
		{
			switch (key)
			{
				case "BackColor": return SystemColors.Window;
				case "ForeColor": return SystemColors.WindowText;
				case "Font": return _owner != null && _owner._grid != null ? _owner._grid.Font : Control_DefaultFont;
				case "TextAlign": return TextAlignEnum.GeneralCenter;
				case "ImageAlign": return ImageAlignEnum.LeftCenter;
				case "Trimming": return StringTrimming.None;
				case "WordWrap": return false;
				case "Display": return DisplayEnum.Overlay;
				case "ImageSpacing": return 2;
				case "Border.Style": return BorderStyleEnum.Flat;
				case "Border.Color": return SystemColors.ControlDark;
				case "Border.Width": return 1;
				case "Border.Direction": return BorderDirEnum.Both;
				default: return null;
			}
		}

		private static Font Control_DefaultFont { get { return System.Windows.Forms.Control.DefaultFont; } }

		public Color BackColor { get { return Get<Color>("BackColor"); } set { Set("BackColor", value); } }
		public Color ForeColor { get { return Get<Color>("ForeColor"); } set { Set("ForeColor", value); } }
		public Font Font { get { return Get<Font>("Font"); } set { Set("Font", value); } }
		public TextAlignEnum TextAlign { get { return Get<TextAlignEnum>("TextAlign"); } set { Set("TextAlign", value); } }
		public ImageAlignEnum ImageAlign { get { return Get<ImageAlignEnum>("ImageAlign"); } set { Set("ImageAlign", value); } }
		public StringTrimming Trimming { get { return Get<StringTrimming>("Trimming"); } set { Set("Trimming", value); } }
		public bool WordWrap { get { return Get<bool>("WordWrap"); } set { Set("WordWrap", value); } }
		public string Format { get { return Get<string>("Format"); } set { Set("Format", value); } }
		public string ComboList { get { return Get<string>("ComboList"); } set { Set("ComboList", value); } }
		public string EditMask { get { return Get<string>("EditMask"); } set { Set("EditMask", value); } }
		public Type DataType { get { return Get<Type>("DataType"); } set { Set("DataType", value); } }
		public IDictionary DataMap { get { return Get<IDictionary>("DataMap"); } set { Set("DataMap", value); } }
		public IDictionary ImageMap { get { return Get<IDictionary>("ImageMap"); } set { Set("ImageMap", value); } }
		public DisplayEnum Display { get { return Get<DisplayEnum>("Display"); } set { Set("Display", value); } }
		public int ImageSpacing { get { return Get<int>("ImageSpacing"); } set { Set("ImageSpacing", value); } }
		public CellBorder Border { get { return _border ?? (_border = new CellBorder(this)); } }

		public CellStyle Clone()
		{
			var s = new CellStyle(_owner, null, _basedOn);
			foreach (var kv in _values) s._values[kv.Key] = kv.Value;
			return s;
		}

		public override string ToString() { return Name ?? base.ToString(); }

		// a StyleInfo entry body: "BackColor:Control;ForeColor:Black;TextAlign:CenterCenter;Border:Flat,1,Gray,Both;"
		internal void ParseInfo(string sBody)
		{
			foreach (string sPart in sBody.Split(';'))
			{
				int i = sPart.IndexOf(':');
				if (i <= 0) continue;
				string sKey = sPart.Substring(0, i).Trim(), sVal = sPart.Substring(i + 1).Trim();
				try
				{
					switch (sKey)
					{
						case "BackColor": BackColor = ParseColor(sVal); break;
						case "ForeColor": ForeColor = ParseColor(sVal); break;
						case "TextAlign": TextAlign = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), sVal); break;
						case "ImageAlign": ImageAlign = (ImageAlignEnum)Enum.Parse(typeof(ImageAlignEnum), sVal); break;
						case "Trimming": Trimming = (StringTrimming)Enum.Parse(typeof(StringTrimming), sVal); break;
						case "WordWrap": WordWrap = bool.Parse(sVal); break;
						case "Format": Format = sVal; break;
						case "Font": Font = (Font)new FontConverter().ConvertFromInvariantString(sVal); break;
						case "Border":
							string[] a = sVal.Split(',');
							Border.Style = (BorderStyleEnum)Enum.Parse(typeof(BorderStyleEnum), a[0]);
							if (a.Length > 1) Border.Width = int.Parse(a[1]);
							if (a.Length > 2) Border.Color = ParseColor(a[2]);
							if (a.Length > 3) Border.Direction = (BorderDirEnum)Enum.Parse(typeof(BorderDirEnum), a[3]);
							break;
					}
				}
				catch (Exception) { }   // an element this stand-in cannot read keeps its default
			}
		}

		private static Color ParseColor(string s)
		{
			return (Color)new ColorConverter().ConvertFromInvariantString(s.Trim());
		}
	}

	public class CellStyleCollection : IEnumerable
	{
		internal C1FlexGrid _grid;
		private readonly List<CellStyle> _list = new List<CellStyle>();

		internal CellStyleCollection(C1FlexGrid grid)
		{
			_grid = grid;
			Normal = AddBuiltIn("Normal", null);
			Alternate = AddBuiltIn("Alternate", Normal);
			Fixed = AddBuiltIn("Fixed", Normal);
			Fixed.BackColor = SystemColors.Control;
			Fixed.ForeColor = SystemColors.ControlText;
			Fixed.TextAlign = TextAlignEnum.LeftCenter;
			Highlight = AddBuiltIn("Highlight", Normal);
			Highlight.BackColor = SystemColors.Highlight;
			Highlight.ForeColor = SystemColors.HighlightText;
			Focus = AddBuiltIn("Focus", Normal);
			Editor = AddBuiltIn("Editor", Normal);
			Search = AddBuiltIn("Search", Highlight);
			Frozen = AddBuiltIn("Frozen", Normal);
			EmptyArea = AddBuiltIn("EmptyArea", Normal);
			EmptyArea.BackColor = SystemColors.AppWorkspace;
			EmptyArea.Border.Style = BorderStyleEnum.None;
			SelectedRowHeader = AddBuiltIn("SelectedRowHeader", Fixed);
			foreach (var s in _list) s._builtIn = true;
		}

		private CellStyle AddBuiltIn(string name, CellStyle basedOn)
		{
			var s = new CellStyle(this, name, basedOn);
			_list.Add(s);
			return s;
		}

		public CellStyle Normal { get; private set; }
		public CellStyle Alternate { get; private set; }
		public CellStyle Fixed { get; private set; }
		public CellStyle Highlight { get; private set; }
		public CellStyle Focus { get; private set; }
		public CellStyle Editor { get; private set; }
		public CellStyle Search { get; private set; }
		public CellStyle Frozen { get; private set; }
		public CellStyle EmptyArea { get; private set; }
		public CellStyle SelectedRowHeader { get; private set; }

		public int Count { get { return _list.Count; } }

		public CellStyle this[string name]
		{
			get { return _list.Find(s => string.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase)); }
		}

		public CellStyle this[int index] { get { return _list[index]; } }

		public CellStyle this[CellStyleEnum style] { get { return this[style.ToString()]; } }

		public bool Contains(string name) { return this[name] != null; }

		public CellStyle Add(string name) { return Add(name, Normal); }

		public CellStyle Add(string name, CellStyle basedOn)
		{
			CellStyle s = this[name];
			if (s != null) return s;
			s = new CellStyle(this, name, basedOn ?? Normal);
			_list.Add(s);
			return s;
		}

		public CellStyle Add(string name, string basedOn) { return Add(name, this[basedOn]); }

		public void Remove(string name)
		{
			CellStyle s = this[name];
			if (s != null && !s._builtIn) _list.Remove(s);
		}

		public void Remove(CellStyle style) { if (style != null && !style._builtIn) _list.Remove(style); }

		public void Remove(int index) { Remove(_list[index]); }

		public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }

		// StyleInfo: "Normal{BackColor:Window;}\tFixed{...}" (entries of styles by name)
		internal void ParseInfo(string sInfo)
		{
			if (string.IsNullOrEmpty(sInfo)) return;
			foreach (string sEntry in sInfo.Split('}'))
			{
				int i = sEntry.IndexOf('{');
				if (i <= 0) continue;
				string sName = sEntry.Substring(0, i).Trim();
				if (sName.Length == 0) continue;
				Add(sName).ParseInfo(sEntry.Substring(i + 1));
			}
		}
	}

	// a data map built from the rows of a table: key column -> text of the display column (0 = the key itself, n = columns[n-1])
	public class MultiColumnDictionary : IDictionary
	{
		private readonly Hashtable _map = new Hashtable();
		private readonly ArrayList _keys = new ArrayList();

		public MultiColumnDictionary(object dataSource, string keyColumn, string[] columns, int displayColumn)
		{
			IEnumerable rows = dataSource is DataTable ? (IEnumerable)((DataTable)dataSource).DefaultView : dataSource as IEnumerable;
			if (rows == null) return;
			foreach (object oRow in rows)
			{
				object oKey = ReadField(oRow, keyColumn);
				object oShow = displayColumn <= 0 || columns == null || displayColumn > columns.Length ? oKey : ReadField(oRow, columns[displayColumn - 1]);
				if (oKey == null || _map.ContainsKey(oKey)) continue;
				_keys.Add(oKey);
				_map[oKey] = oShow;
			}
		}

		private static object ReadField(object oRow, string sName)
		{
			var drv = oRow as DataRowView;
			if (drv != null) return drv[sName];
			var dr = oRow as DataRow;
			if (dr != null) return dr[sName];
			PropertyDescriptor pd = TypeDescriptor.GetProperties(oRow)[sName];
			return pd != null ? pd.GetValue(oRow) : null;
		}

		public object this[object key] { get { return key == null ? null : _map[key]; } set { if (!_map.ContainsKey(key)) _keys.Add(key); _map[key] = value; } }
		public ICollection Keys { get { return _keys; } }
		public ICollection Values { get { var a = new ArrayList(); foreach (object k in _keys) a.Add(_map[k]); return a; } }
		public bool IsReadOnly { get { return false; } }
		public bool IsFixedSize { get { return false; } }
		public int Count { get { return _keys.Count; } }
		public object SyncRoot { get { return this; } }
		public bool IsSynchronized { get { return false; } }
		public void Add(object key, object value) { this[key] = value; }
		public void Clear() { _map.Clear(); _keys.Clear(); }
		public bool Contains(object key) { return _map.ContainsKey(key); }
		public void Remove(object key) { _map.Remove(key); _keys.Remove(key); }
		public void CopyTo(Array array, int index) { foreach (object k in _keys) array.SetValue(new DictionaryEntry(k, _map[k]), index++); }
		public IDictionaryEnumerator GetEnumerator()
		{
			var ht = new System.Collections.Specialized.OrderedDictionary();
			foreach (object k in _keys) ht.Add(k, _map[k]);
			return ht.GetEnumerator();
		}
		IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
	}
}
