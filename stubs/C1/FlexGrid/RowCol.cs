// Stand-in for ComponentOne C1.Win.C1FlexGrid: rows, columns and their collections, cell ranges, hit-test results,
// filters and the small helper objects of the grid. Cells are kept in the Row objects, keyed by Column, so rows and
// columns keep their contents when they are inserted, removed or moved.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;

namespace C1.Win.C1FlexGrid
{
	internal class Cell
	{
		public object Data;
		public object UserData;
		public CellStyle Style;
		public Image Image;
		public CheckEnum Check;
	}

	public abstract class RowCol
	{
		internal C1FlexGrid _grid;
		internal int _index;
		internal int _size = -1;
		private bool _visible = true;
		private CellStyle _style;

		internal RowCol(C1FlexGrid grid) { _grid = grid; AllowEditing = true; AllowSorting = true; AllowResizing = true; AllowDragging = true; }

		public int Index { get { return _index; } }
		public object UserData { get; set; }
		public bool AllowEditing { get; set; }
		public bool AllowMerging { get; set; }
		public bool AllowSorting { get; set; }
		public bool AllowResizing { get; set; }
		public bool AllowDragging { get; set; }
		public bool Visible { get { return _visible; } set { if (_visible != value) { _visible = value; _grid.LayoutChanged(); } } }
		public CellStyle Style { get { return _style; } set { _style = value; _grid.Invalidate(); } }

		public CellStyle StyleNew
		{
			get
			{
				if (_style == null || _style._builtIn) _style = new CellStyle(_grid.Styles, null, _style ?? _grid.Styles.Normal);
				_grid.Invalidate();
				return _style;
			}
		}

		public CellStyle StyleDisplay { get { return _grid.GetStyleDisplay(this as Row, this as Column); } }

		public TextAlignEnum TextAlign { get { return (_style ?? _grid.Styles.Normal).TextAlign; } set { StyleNew.TextAlign = value; } }
		internal TextAlignEnum? _textAlignFixed;
		public TextAlignEnum TextAlignFixed { get { return _textAlignFixed ?? TextAlignEnum.LeftCenter; } set { _textAlignFixed = value; _grid.Invalidate(); } }
		public string Format { get { return _style == null ? null : _style.Format; } set { StyleNew.Format = value; } }
		public string ComboList { get { return _style == null ? null : _style.ComboList; } set { StyleNew.ComboList = value; } }
		public string EditMask { get { return _style == null ? null : _style.EditMask; } set { StyleNew.EditMask = value; } }
		public IDictionary DataMap { get { return _style == null ? null : _style.DataMap; } set { StyleNew.DataMap = value; } }
		public ImageAlignEnum ImageAlign { get { return (_style ?? _grid.Styles.Normal).ImageAlign; } set { StyleNew.ImageAlign = value; } }
		public Type DataType { get { return _style == null ? null : _style.DataType; } set { StyleNew.DataType = value; } }
	}

	public class Row : RowCol
	{
		internal readonly Dictionary<Column, Cell> _cells = new Dictionary<Column, Cell>();
		internal bool _selected;
		internal System.Data.DataRowView _dataItem;

		internal Row(C1FlexGrid grid) : base(grid) { }

		public int Height { get { return _size; } set { _size = value; _grid.LayoutChanged(); } }
		public int HeightDisplay { get { return _grid.RowHeightDisplay(this); } set { Height = value; } }
		public int Top { get { return _grid.RowTop(_index); } }
		public int Bottom { get { return Top + HeightDisplay; } }
		/// <summary>
		/// In this stub, IsVisible returns only the Visible flag. In C1FlexGrid, IsVisible is also
		/// false for a row hidden inside a collapsed outline node.
		/// </summary>
		public bool IsVisible { get { return Visible; } }
		public bool IsNode { get; set; }
		public object DataSource { get { return _dataItem; } }
		public string Caption { get { return Convert.ToString(_grid.GetData(_index, 0)); } set { _grid.SetData(_index, 0, value); } }
		public bool Selected { get { return _selected; } set { if (_selected != value) { _selected = value; _grid.Invalidate(); } } }

		public object this[int col] { get { return _grid.GetData(_index, col); } set { _grid.SetData(_index, col, value); } }
		public object this[string colName] { get { return _grid.GetData(_index, colName); } set { _grid.SetData(_index, colName, value); } }

		internal Cell GetCell(Column col, bool bCreate)
		{
			Cell c;
			if (!_cells.TryGetValue(col, out c) && bCreate) _cells[col] = c = new Cell();
			return c;
		}
	}

	public class Column : RowCol
	{
		private string _caption;
		internal IC1ColumnFilter _filter;

		internal Column(C1FlexGrid grid) : base(grid) { }

		public string Name { get; set; }
		public int Width { get { return string.IsNullOrEmpty(StarWidth) ? (_size < 0 ? _grid.Cols.DefaultSize : _size) : WidthDisplay; } set { _size = value; _grid.LayoutChanged(); } }
		public int WidthDisplay { get { return _grid.ColWidthDisplay(this); } set { Width = value; } }
		public int Left { get { return _grid.ColLeft(_index); } }
		public int Right { get { return Left + WidthDisplay; } }
		private string _starWidth;
		public string StarWidth { get { return _starWidth; } set { _starWidth = value; _grid.LayoutChanged(); } }
		public bool ImageAndText { get; set; }
		public int MaxLength { get; set; }
		public AllowFiltering AllowFiltering { get; set; }
		public SortFlags Sort { get; internal set; }
		public IC1ColumnFilter Filter { get { return _filter; } set { _filter = value; } }

		// the caption is the text of the first fixed row
		public string Caption
		{
			get { return _grid.Rows.Count > 0 && _grid.Rows.Fixed > 0 ? Convert.ToString(_grid.GetData(0, _index)) : _caption; }
			set { _caption = value; if (_grid.Rows.Count > 0 && _grid.Rows.Fixed > 0) _grid.SetData(0, _index, value); }
		}

		internal string StoredCaption { get { return _caption; } }
		public override string ToString() { return Name ?? Caption ?? base.ToString(); }
	}

	public abstract class RowColCollection : IEnumerable
	{
		internal readonly C1FlexGrid _grid;
		internal readonly List<RowCol> _items = new List<RowCol>();
		private int _fixed;
		private int _frozen;
		private int _defaultSize;

		internal RowColCollection(C1FlexGrid grid, int defaultSize) { _grid = grid; _defaultSize = defaultSize; }

		internal abstract RowCol Create();
		internal virtual void OnRemoved(RowCol item) { }

		public int Count
		{
			get { return _items.Count; }
			set
			{
				if (value < 0) value = 0;
				while (_items.Count > value) { RowCol rc = _items[_items.Count - 1]; _items.RemoveAt(_items.Count - 1); OnRemoved(rc); }
				while (_items.Count < value) { RowCol rc = Create(); rc._index = _items.Count; _items.Add(rc); }
				_grid.LayoutChanged();
			}
		}

		public int Fixed
		{
			get { return _fixed; }
			set { _fixed = Math.Max(0, value); if (Count < _fixed) Count = _fixed; _grid.LayoutChanged(); }
		}

		public int Frozen { get { return _frozen; } set { _frozen = Math.Max(0, value); _grid.LayoutChanged(); } }
		public int DefaultSize { get { return _defaultSize; } set { _defaultSize = value; _grid.LayoutChanged(); } }
		public int MinSize { get; set; }
		public int MaxSize { get; set; }

		internal RowCol AddItem()
		{
			RowCol rc = Create();
			rc._index = _items.Count;
			_items.Add(rc);
			_grid.LayoutChanged();
			return rc;
		}

		internal RowCol InsertItem(int index)
		{
			RowCol rc = Create();
			_items.Insert(Math.Max(0, Math.Min(index, _items.Count)), rc);
			Renumber();
			_grid.LayoutChanged();
			return rc;
		}

		public void Remove(int index)
		{
			RowCol rc = _items[index];
			_items.RemoveAt(index);
			Renumber();
			OnRemoved(rc);
			_grid.LayoutChanged();
		}

		public void RemoveRange(int index, int count) { for (int i = 0; i < count; i++) Remove(index); }

		public void Move(int indexOld, int indexNew)
		{
			RowCol rc = _items[indexOld];
			_items.RemoveAt(indexOld);
			_items.Insert(Math.Max(0, Math.Min(indexNew, _items.Count)), rc);
			Renumber();
			_grid.LayoutChanged();
		}

		internal void Renumber() { for (int i = 0; i < _items.Count; i++) _items[i]._index = i; }

		public IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
	}

	public class RowCollection : RowColCollection
	{
		internal RowCollection(C1FlexGrid grid) : base(grid, 19) { }
		internal override RowCol Create() { return new Row(_grid); }

		public Row this[int index] { get { return (Row)_items[index]; } }
		public Row Add() { return (Row)AddItem(); }
		public Row Insert(int index) { return (Row)InsertItem(index); }
		public Row Add(int count) { Row r = null; for (int i = 0; i < count; i++) r = Add(); return r; }
		public void Remove(Row row) { if (row != null && _items.Contains(row)) Remove(row.Index); }
		public int IndexOf(Row row) { return _items.IndexOf(row); }
		public int GlyphRow { get; set; }

		// the rows selected in ListBox mode, or the rows of the selection in the other modes
		public List<Row> Selected
		{
			get
			{
				var l = new List<Row>();
				if (_grid.SelectionMode == SelectionModeEnum.ListBox)
				{
					foreach (Row r in _items) if (r._selected) l.Add(r);
				}
				else if (_grid.Row >= 0)
				{
					CellRange rg = _grid.Selection;
					for (int i = rg.TopRow; i <= rg.BottomRow && i < Count; i++) if (i >= Fixed) l.Add(this[i]);
				}
				return l;
			}
		}
	}

	public class ColumnCollection : RowColCollection
	{
		internal ColumnCollection(C1FlexGrid grid) : base(grid, 64) { }
		internal override RowCol Create() { return new Column(_grid); }

		internal override void OnRemoved(RowCol item)
		{
			foreach (Row r in _grid.Rows._items) r._cells.Remove((Column)item);
		}

		public Column this[int index] { get { return (Column)_items[index]; } }

		public Column this[string name]
		{
			get
			{
				int i = IndexOf(name);
				return i < 0 ? null : this[i];
			}
		}

		public Column Add() { return (Column)AddItem(); }
		public Column Add(int count) { Column c = null; for (int i = 0; i < count; i++) c = Add(); return c; }
		public Column Insert(int index) { return (Column)InsertItem(index); }
		public void Remove(Column col) { if (col != null && _items.Contains(col)) Remove(col.Index); }
		public bool Contains(string name) { return IndexOf(name) >= 0; }
		public int IndexOf(Column col) { return _items.IndexOf(col); }

		public int IndexOf(string name)
		{
			for (int i = 0; i < _items.Count; i++)
				if (string.Equals(((Column)_items[i]).Name, name, StringComparison.OrdinalIgnoreCase)) return i;
			return -1;
		}
	}

	public struct CellRange
	{
		internal C1FlexGrid _grid;
		public int r1, c1, r2, c2;

		internal CellRange(C1FlexGrid grid, int row1, int col1, int row2, int col2) { _grid = grid; r1 = row1; c1 = col1; r2 = row2; c2 = col2; }

		public int TopRow { get { return Math.Min(r1, r2); } }
		public int BottomRow { get { return Math.Max(r1, r2); } }
		public int LeftCol { get { return Math.Min(c1, c2); } }
		public int RightCol { get { return Math.Max(c1, c2); } }
		public bool IsValid { get { return _grid != null && TopRow >= 0 && LeftCol >= 0 && BottomRow < _grid.Rows.Count && RightCol < _grid.Cols.Count; } }
		public bool IsSingleCell { get { return r1 == r2 && c1 == c2; } }
		public bool ContainsRow(int row) { return row >= TopRow && row <= BottomRow; }
		public bool ContainsCol(int col) { return col >= LeftCol && col <= RightCol; }
		public bool Contains(int row, int col) { return ContainsRow(row) && ContainsCol(col); }
		public void Normalize() { int t = TopRow, b = BottomRow, l = LeftCol, r = RightCol; r1 = t; r2 = b; c1 = l; c2 = r; }

		public object Data
		{
			get { return _grid.GetData(TopRow, LeftCol); }
			set { C1FlexGrid g = _grid; ForEach((r, c) => g.SetData(r, c, value)); }
		}

		public object UserData
		{
			get { return _grid.GetUserData(TopRow, LeftCol); }
			set { C1FlexGrid g = _grid; ForEach((r, c) => g.SetUserData(r, c, value)); }
		}

		public CellStyle Style
		{
			get { return _grid.GetCellStyle(TopRow, LeftCol); }
			set { C1FlexGrid g = _grid; ForEach((r, c) => g.SetCellStyle(r, c, value)); }
		}

		// a new style for the cells of the range, based on the style of its first cell
		public CellStyle StyleNew
		{
			get
			{
				CellStyle s = _grid.GetCellStyle(TopRow, LeftCol);
				if (s == null || s.Name != null) s = new CellStyle(_grid.Styles, null, s ?? _grid.Styles.Normal);
				CellStyle sNew = s;
				C1FlexGrid g = _grid;
				ForEach((r, c) => g.SetCellStyle(r, c, sNew));
				return s;
			}
		}

		/// <summary>
		/// This stub gives Checkbox only a bool setter with an empty body, so setting it changes no
		/// cell's check state. In C1FlexGrid, Checkbox is a CheckEnum property that reads and sets
		/// the checkbox of the range's cells.
		/// </summary>
		public bool Checkbox { set { } }

		private void ForEach(Action<int, int> a)
		{
			for (int r = TopRow; r <= BottomRow; r++)
				for (int c = LeftCol; c <= RightCol; c++) a(r, c);
		}
	}

	public class CellRangeCollection : IEnumerable
	{
		private readonly C1FlexGrid _grid;
		private readonly List<CellRange> _list = new List<CellRange>();
		internal CellRangeCollection(C1FlexGrid grid) { _grid = grid; }
		public int Count { get { return _list.Count; } }
		public CellRange this[int index] { get { return _list[index]; } }
		public int Add(CellRange range) { range.Normalize(); range._grid = _grid; _list.Add(range); _grid.Invalidate(); return _list.Count - 1; }
		public int Add(int r1, int c1, int r2, int c2) { return Add(new CellRange(_grid, r1, c1, r2, c2)); }
		public void Clear() { _list.Clear(); _grid.Invalidate(); }
		public void RemoveAt(int index) { _list.RemoveAt(index); _grid.Invalidate(); }
		public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }

		internal bool Find(int row, int col, out CellRange rg)
		{
			foreach (CellRange r in _list) if (r.Contains(row, col)) { rg = r; return true; }
			rg = new CellRange();
			return false;
		}
	}

	public class HitTestInfo
	{
		internal HitTestInfo(HitTestTypeEnum type, int row, int col, Point pt) { Type = type; Row = row; Column = col; Point = pt; }
		public HitTestTypeEnum Type { get; private set; }
		public int Row { get; private set; }
		public int Column { get; private set; }
		public Point Point { get; private set; }
		public int X { get { return Point.X; } }
		public int Y { get { return Point.Y; } }
	}

	public class ColumnPickerInfo
	{
		public ColumnPickerSearchMode SearchMode { get; set; }
		public bool ShowColumnMenuItem { get; set; }
		public bool ShowToolButton { get; set; }
	}

	public class GridTree
	{
		public int Indent { get; set; }
		public Color LineColor { get; set; }
		public int Column { get; set; }
	}

	// column filters: a row stays visible when every active filter of its columns applies to its cell value
	public interface IC1ColumnFilter
	{
		bool IsActive { get; }
		void Reset();
		bool Apply(object value);
	}

	public class FilterCondition
	{
		public ConditionOperator Operator { get; set; }
		public object Parameter { get; set; }

		public bool IsActive { get { return Operator != ConditionOperator.None; } }

		public bool Apply(object value)
		{
			string s = Convert.ToString(value) ?? "", p = Convert.ToString(Parameter) ?? "";
			int iCmp = CompareTo(value, Parameter);
			switch (Operator)
			{
				case ConditionOperator.Equals: return iCmp == 0;
				case ConditionOperator.NotEquals: return iCmp != 0;
				case ConditionOperator.GreaterThan: return iCmp > 0;
				case ConditionOperator.GreaterThanOrEqualTo: return iCmp >= 0;
				case ConditionOperator.LessThan: return iCmp < 0;
				case ConditionOperator.LessThanOrEqualTo: return iCmp <= 0;
				case ConditionOperator.Contains: return s.IndexOf(p, StringComparison.OrdinalIgnoreCase) >= 0;
				case ConditionOperator.DoesNotContain: return s.IndexOf(p, StringComparison.OrdinalIgnoreCase) < 0;
				case ConditionOperator.BeginsWith: return s.StartsWith(p, StringComparison.OrdinalIgnoreCase);
				case ConditionOperator.EndsWith: return s.EndsWith(p, StringComparison.OrdinalIgnoreCase);
				default: return true;
			}
		}

		private static int CompareTo(object a, object b)
		{
			double da, db;
			if (double.TryParse(Convert.ToString(a), out da) && double.TryParse(Convert.ToString(b), out db)) return da.CompareTo(db);
			return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.OrdinalIgnoreCase);
		}
	}

	public class ConditionFilter : IC1ColumnFilter
	{
		public ConditionFilter() { Condition1 = new FilterCondition(); Condition2 = new FilterCondition(); AndConditions = true; }
		public FilterCondition Condition1 { get; private set; }
		public FilterCondition Condition2 { get; private set; }
		public bool AndConditions { get; set; }

		public virtual bool IsActive { get { return Condition1.IsActive || Condition2.IsActive; } }
		public virtual void Reset() { Condition1 = new FilterCondition(); Condition2 = new FilterCondition(); }

		public virtual bool Apply(object value)
		{
			if (!Condition2.IsActive) return Condition1.Apply(value);
			if (!Condition1.IsActive) return Condition2.Apply(value);
			return AndConditions ? Condition1.Apply(value) && Condition2.Apply(value) : Condition1.Apply(value) || Condition2.Apply(value);
		}
	}

	public class ValueFilter : IC1ColumnFilter
	{
		public object[] ShowValues { get; set; }
		public virtual bool IsActive { get { return ShowValues != null; } }
		public virtual void Reset() { ShowValues = null; }
		public virtual bool Apply(object value)
		{
			if (ShowValues == null) return true;
			foreach (object o in ShowValues) if (Equals(o, value) || string.Equals(Convert.ToString(o), Convert.ToString(value))) return true;
			return false;
		}
	}
}
