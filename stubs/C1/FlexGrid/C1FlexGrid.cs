// Stand-in for ComponentOne C1.Win.C1FlexGrid: a grid control on WinForms with the members the parts call.
// It holds the cells (data, user data, styles, check boxes, images), draws fixed and scrollable cells with their styles,
// scrolls, selects by mouse and keys, edits in a TextBox or ComboBox and raises the grid's events.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml;

namespace C1.Win.C1FlexGrid
{
	public class C1FlexGrid : Control, ISupportInitialize
	{
		private readonly HScrollBar _hs = new HScrollBar();
		private readonly VScrollBar _vs = new VScrollBar();
		private int _row = -1, _col = -1, _rowSel = -1, _colSel = -1;
		private int _scrollX, _scrollY;
		private int _updating;
		private bool _layoutDirty = true;
		private int[] _rowTop = new int[0], _colLeft = new int[0], _colWidth = new int[0];
		private int _fixedHeight, _fixedWidth, _totalHeight, _totalWidth;
		private Control _editor;
		private bool _ownEditor;
		private Control _editorParent;
		private Rectangle _editorBounds;
		private bool _editorVisible;
		private int _editRow = -1, _editCol = -1;
		private bool _validating;
		private bool _cursorLost;
		private bool _painting;
		private int _mouseRow = -1, _mouseCol = -1;
		private int _resizeCol = -1, _resizeStartX, _resizeStartWidth;
		private bool _selecting;
		private int _anchorRow = -1;
		private DataView _dataView;
		private object _dataSource;
		private Util.BaseControls.BorderStyleEnum _borderStyle = Util.BaseControls.BorderStyleEnum.FixedSingle;
		private ScrollBars _scrollBars = ScrollBars.Both;
		private SelectionModeEnum _selectionMode = SelectionModeEnum.Default;
		private bool _extendLastCol;
		private readonly Glyphs _glyphs = new Glyphs();

		public C1FlexGrid()
		{
			SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.Selectable, true);
			Styles = new CellStyleCollection(this);
			Rows = new RowCollection(this);
			Cols = new ColumnCollection(this);
			MergedRanges = new CellRangeCollection(this);
			ColumnPickerInfo = new ColumnPickerInfo();
			Tree = new GridTree();
			AllowEditing = true;
			AllowSorting = AllowSortingEnum.SingleColumn;
			AllowResizing = AllowResizingEnum.Columns;
			AllowDragging = AllowDraggingEnum.Columns;
			HighLight = HighLightEnum.Always;
			FocusRect = FocusRectEnum.Light;
			KeyActionEnter = KeyActionEnum.MoveDown;
			KeyActionTab = KeyActionEnum.None;
			ShowButtons = ShowButtonsEnum.WithFocus;
			AutoGenerateColumns = true;
			Rows.Count = 50;
			Rows.Fixed = 1;
			Cols.Count = 10;
			Cols.Fixed = 1;
			BackColor = SystemColors.Window;
			_hs.Visible = _vs.Visible = false;
			_hs.Cursor = _vs.Cursor = Cursors.Default;
			_hs.TabStop = _vs.TabStop = false;
			_hs.Scroll += delegate { _scrollX = _hs.Value; ScrollChanged(); };
			_vs.Scroll += delegate { _scrollY = _vs.Value; ScrollChanged(); };
			Controls.Add(_hs);
			Controls.Add(_vs);
			_row = _rowSel = 1;
			_col = _colSel = 1;
		}

		// ---------------------------------------------------------------- collections and appearance

		public RowCollection Rows { get; private set; }
		public ColumnCollection Cols { get; private set; }
		public CellStyleCollection Styles { get; private set; }
		public CellRangeCollection MergedRanges { get; private set; }
		public ColumnPickerInfo ColumnPickerInfo { get; private set; }
		public GridTree Tree { get; private set; }
		public Glyphs Glyphs { get { return _glyphs; } }

		public bool AllowEditing { get; set; }
		public AllowSortingEnum AllowSorting { get; set; }
		public AllowResizingEnum AllowResizing { get; set; }
		/// <summary>
		/// AllowDragging is only stored in this stub, so dragging a column header moves nothing,
		/// unlike C1FlexGrid, which lets users reorder columns by dragging.
		/// </summary>
		public AllowDraggingEnum AllowDragging { get; set; }
		public AllowMergingEnum AllowMerging { get; set; }
		public bool AllowFiltering { get; set; }
		public bool AutoResize { get; set; }
		public AutoSearchEnum AutoSearch { get; set; }
		public double AutoSearchDelay { get; set; }
		/// <summary>
		/// AutoClipboard is only stored in this stub, and Ctrl+C, Ctrl+V and Delete do no clipboard
		/// work, unlike C1FlexGrid, which copies, pastes and clears the selection when it is true.
		/// </summary>
		public bool AutoClipboard { get; set; }
		public bool AutoGenerateColumns { get; set; }
		public DrawModeEnum DrawMode { get { return _drawMode; } set { _drawMode = value; Invalidate(); } }
		private DrawModeEnum _drawMode;
		public DropModeEnum DropMode { get; set; }
		public DragModeEnum DragMode { get; set; }
		public EditFlags EditOptions { get; set; }
		public FocusRectEnum FocusRect { get; set; }
		public HighLightEnum HighLight { get; set; }
		public KeyActionEnum KeyActionEnter { get; set; }
		public KeyActionEnum KeyActionTab { get; set; }
		public ScrollFlags ScrollOptions { get { return _scrollOptions; } set { _scrollOptions = value; LayoutChanged(); } }
		private ScrollFlags _scrollOptions;
		public ShowButtonsEnum ShowButtons { get; set; }
		public bool ShowCellLabels { get; set; }
		public bool ShowErrors { get; set; }
		public ShowSortPositionEnum ShowSortPosition { get; set; }
		public ShowThemedHeadersEnum ShowThemedHeaders { get; set; }
		public VisualStyle VisualStyle { get; set; }
		public bool IgnoreDiacritics { get; set; }
		public bool UseCompatibleTextRendering { get; set; }
		public object Language { get; set; }
		public string GroupHeaderFormat { get; set; }
		public string ComboList { get; set; }
		public object UserData { get; set; }
		public Column SortColumn { get; private set; }

		public Util.BaseControls.BorderStyleEnum BorderStyle
		{
			get { return _borderStyle; }
			set { _borderStyle = value; LayoutChanged(); }
		}

		public ScrollBars ScrollBars
		{
			get { return _scrollBars; }
			set { _scrollBars = value; LayoutChanged(); }
		}

		public bool ExtendLastCol
		{
			get { return _extendLastCol; }
			set { _extendLastCol = value; LayoutChanged(); }
		}

		public SelectionModeEnum SelectionMode
		{
			get { return _selectionMode; }
			set { _selectionMode = value; Select(_row, _col, true); Invalidate(); }
		}

		// designer strings: "cols,fixedCols,...,Columns:0{Width:80;Name:"A";Caption:"A";}\t1{...}"
		public string ColumnInfo
		{
			// The getter gives only the column count and fixed count followed by an empty
			// "Columns:" list, so widths, names and captions are not written back, unlike
			// C1FlexGrid, whose ColumnInfo string carries every column's settings.
			get { return string.Format("{0},{1},0,0,0,-1,Columns:", Cols.Count, Cols.Fixed); }
			set { ParseColumnInfo(value); }
		}

		public string StyleInfo
		{
			// The getter always gives an empty string in this stub, unlike C1FlexGrid, which
			// returns the definitions of its styles; only the setter does any work here.
			get { return ""; }
			set { Styles.ParseInfo(value); }
		}

		protected override Size DefaultSize { get { return new Size(240, 150); } }

		protected override void OnFontChanged(EventArgs e)
		{
			base.OnFontChanged(e);
			LayoutChanged();
		}

		// ---------------------------------------------------------------- events

		public event RowColEventHandler BeforeEdit;
		public event RowColEventHandler StartEdit;
		public event RowColEventHandler SetupEditor;
		public event ValidateEditEventHandler ValidateEdit;
		public event RowColEventHandler AfterEdit;
		public event RowColEventHandler LeaveEdit;
		public event RowColEventHandler CellChecked;
		public event RowColEventHandler CellButtonClick;
		public event RowColEventHandler ComboDropDown;
		/// <summary>
		/// ComboCloseUp is declared but never raised in this stub, while C1FlexGrid raises it when
		/// a cell's drop-down list closes.
		/// </summary>
		public event RowColEventHandler ComboCloseUp;
		public event KeyEditEventHandler KeyDownEdit;
		public event KeyEditEventHandler KeyUpEdit;
		public event KeyPressEditEventHandler KeyPressEdit;
		public event RangeEventHandler BeforeRowColChange;
		public event RangeEventHandler AfterRowColChange;
		public event RangeEventHandler BeforeSelChange;
		public event RangeEventHandler AfterSelChange;
		public event EventHandler RowColChange;
		public event EventHandler SelChange;
		public event BeforeMouseDownEventHandler BeforeMouseDown;
		public event BeforeMouseDownEventHandler BeforeDoubleClick;
		public event SortColEventHandler BeforeSort;
		public event SortColEventHandler AfterSort;
		public event OwnerDrawCellEventHandler OwnerDrawCell;
		public event RowColEventHandler BeforeResizeColumn;
		public event RowColEventHandler AfterResizeColumn;
		public event RowColEventHandler MouseEnterCell;
		public event RowColEventHandler MouseLeaveCell;
		public event ToolTipEventHandler ShowScrollTip;
		public event CancelEventHandler BeforeFilter;
		public event EventHandler AfterFilter;
		/// <summary>
		/// GetCellErrorInfo is never raised and ShowErrors draws nothing in this stub, unlike
		/// C1FlexGrid, which asks this event for each cell's error text and shows an error mark
		/// when ShowErrors is true.
		/// </summary>
		public event GetErrorInfoEventHandler GetCellErrorInfo;
		public event EventHandler AfterDataRefresh;

		protected virtual void OnBeforeEdit(RowColEventArgs e) { BeforeEdit?.Invoke(this, e); }
		protected virtual void OnStartEdit(RowColEventArgs e) { StartEdit?.Invoke(this, e); }
		protected virtual void OnSetupEditor(RowColEventArgs e) { SetupEditor?.Invoke(this, e); }
		protected virtual void OnValidateEdit(ValidateEditEventArgs e) { ValidateEdit?.Invoke(this, e); }
		protected virtual void OnAfterEdit(RowColEventArgs e) { AfterEdit?.Invoke(this, e); }
		protected virtual void OnLeaveEdit(RowColEventArgs e) { LeaveEdit?.Invoke(this, e); }
		protected virtual void OnCellChecked(RowColEventArgs e) { CellChecked?.Invoke(this, e); }
		protected virtual void OnKeyDownEdit(KeyEditEventArgs e) { KeyDownEdit?.Invoke(this, e); }
		protected virtual void OnKeyUpEdit(KeyEditEventArgs e) { KeyUpEdit?.Invoke(this, e); }

		protected internal virtual void OnKeyPressEdit(KeyPressEditEventArgs e)
		{
			KeyPressEdit?.Invoke(this, e);
		}

		protected virtual void OnBeforeRowColChange(RangeEventArgs e) { BeforeRowColChange?.Invoke(this, e); }
		protected virtual void OnAfterRowColChange(RangeEventArgs e) { AfterRowColChange?.Invoke(this, e); RowColChange?.Invoke(this, EventArgs.Empty); }
		protected virtual void OnBeforeSelChange(RangeEventArgs e) { BeforeSelChange?.Invoke(this, e); }
		protected virtual void OnAfterSelChange(RangeEventArgs e) { AfterSelChange?.Invoke(this, e); SelChange?.Invoke(this, EventArgs.Empty); }
		protected virtual void OnBeforeMouseDown(BeforeMouseDownEventArgs e) { BeforeMouseDown?.Invoke(this, e); }
		protected virtual void OnOwnerDrawCell(OwnerDrawCellEventArgs e) { OwnerDrawCell?.Invoke(this, e); }

		// ---------------------------------------------------------------- cell store

		public object this[int row, int col]
		{
			get { return GetData(row, col); }
			set { SetData(row, col, value); }
		}

		public object this[int row, string colName]
		{
			get { return GetData(row, colName); }
			set { SetData(row, colName, value); }
		}

		private Cell CellAt(int row, int col, bool bCreate)
		{
			if (row < 0 || col < 0 || row >= Rows.Count || col >= Cols.Count)
			{
				if (bCreate) throw new IndexOutOfRangeException(string.Format("Cell ({0}, {1}) is outside the grid ({2} x {3}).", row, col, Rows.Count, Cols.Count));
				return null;
			}
			return Rows[row].GetCell(Cols[col], bCreate);
		}

		public object GetData(int row, int col)
		{
			// a cell outside the grid reads as empty: callers read grids that are still being filled
			Cell c = CellAt(row, col, false);
			return c == null ? null : c.Data;
		}

		public object GetData(int row, string colName) { return GetData(row, Cols[colName].Index); }

		public bool SetData(int row, int col, object value) { return SetData(row, col, value, true); }

		public bool SetData(int row, int col, object value, bool coerce)
		{
			Cell c = CellAt(row, col, true);
			object v = value;
			if (v == DBNull.Value) v = null;
			if (coerce && v != null && row >= Rows.Fixed)
			{
				Type t = CellDataType(row, col);
				if (t != null && t != typeof(object) && !t.IsInstanceOfType(v))
				{
					try
					{
						v = ConvertTo(v, t);
					}
					catch (Exception)
					{
						return false;
					}
				}
			}
			c.Data = v;
			WriteBack(row, col, v);
			Invalidate();
			return true;
		}

		public bool SetData(int row, string colName, object value) { return SetData(row, Cols[colName].Index, value); }

		public bool SetData(CellRange range, object value)
		{
			range._grid = this;
			range.Data = value;
			return true;
		}

		private static object ConvertTo(object v, Type t)
		{
			if (t == typeof(bool) && v is string)
			{
				string s = ((string)v).Trim();
				if (s.Length == 0) return false;
				double d;
				if (double.TryParse(s, out d)) return d != 0;
				return bool.Parse(s);
			}
			if (v is string && ((string)v).Trim().Length == 0 && t.IsValueType) return null;
			if (t.IsEnum) return v is string ? Enum.Parse(t, (string)v) : Enum.ToObject(t, v);
			return Convert.ChangeType(v, Nullable.GetUnderlyingType(t) ?? t, CultureInfo.CurrentCulture);
		}

		public string GetDataDisplay(int row, int col)
		{
			return DisplayText(row, col, GetStyleDisplay(row, col));
		}

		public object GetUserData(int row, int col)
		{
			Cell c = CellAt(row, col, false);
			return c == null ? null : c.UserData;
		}

		public object GetUserData(int row, string colName) { return GetUserData(row, Cols[colName].Index); }

		public void SetUserData(int row, int col, object userData) { CellAt(row, col, true).UserData = userData; }

		public void SetUserData(CellRange range, object userData) { range._grid = this; range.UserData = userData; }

		public CellStyle GetCellStyle(int row, int col)
		{
			Cell c = CellAt(row, col, false);
			return c == null ? null : c.Style;
		}

		public void SetCellStyle(int row, int col, CellStyle style) { CellAt(row, col, true).Style = style; Invalidate(); }


		public void SetCellStyle(int row, string colName, CellStyle style) { SetCellStyle(row, Cols[colName].Index, style); }

		public CellStyle GetCellStyleDisplay(int row, int col) { return GetStyleDisplay(row, col); }

		public Image GetCellImage(int row, int col)
		{
			Cell c = CellAt(row, col, false);
			return c == null ? null : c.Image;
		}

		public void SetCellImage(int row, int col, Image image) { CellAt(row, col, true).Image = image; Invalidate(); }

		public void SetCellImage(int row, string colName, Image image) { SetCellImage(row, Cols[colName].Index, image); }

		public CheckEnum GetCellCheck(int row, int col)
		{
			if (IsBoolCell(row, col))
			{
				object o = GetData(row, col);
				return o is bool && (bool)o ? CheckEnum.Checked : CheckEnum.Unchecked;
			}
			Cell c = CellAt(row, col, false);
			return c == null ? CheckEnum.None : c.Check;
		}

		public void SetCellCheck(int row, int col, CheckEnum value)
		{
			if (IsBoolCell(row, col) && value != CheckEnum.None) SetData(row, col, value == CheckEnum.Checked);
			else CellAt(row, col, true).Check = value;
			Invalidate();
		}

		public CellRange GetCellRange(int row, int col) { return new CellRange(this, row, col, row, col); }
		public CellRange GetCellRange(int r1, int c1, int r2, int c2) { return new CellRange(this, r1, c1, r2, c2); }

		public CellRange GetMergedRange(int row, int col)
		{
			CellRange rg;
			// Only ranges held in MergedRanges are merged here, for any AllowMerging other than
			// None, unlike C1FlexGrid, whose Free, RestrictRows and similar settings also merge
			// adjacent cells that hold equal content.
			if (AllowMerging != AllowMergingEnum.None && MergedRanges.Find(row, col, out rg)) return rg;
			return GetCellRange(row, col);
		}

		public void Clear() { Clear(ClearFlags.All); }

		public void Clear(ClearFlags clearFlags) { Clear(clearFlags, 0, 0, Rows.Count - 1, Cols.Count - 1); }

		public void Clear(ClearFlags clearFlags, CellRange rg) { Clear(clearFlags, rg.TopRow, rg.LeftCol, rg.BottomRow, rg.RightCol); }

		public void Clear(ClearFlags clearFlags, int rowstart, int colstart, int rowend, int colend)
		{
			for (int r = Math.Max(0, Math.Min(rowstart, rowend)); r <= Math.Max(rowstart, rowend) && r < Rows.Count; r++)
				for (int c = Math.Max(0, Math.Min(colstart, colend)); c <= Math.Max(colstart, colend) && c < Cols.Count; c++)
				{
					Cell cell = Rows[r].GetCell(Cols[c], false);
					if (cell == null) continue;
					if ((clearFlags & ClearFlags.Content) != 0) { cell.Data = null; cell.Image = null; cell.Check = CheckEnum.None; }
					if ((clearFlags & ClearFlags.Style) != 0) cell.Style = null;
					if ((clearFlags & ClearFlags.UserData) != 0) cell.UserData = null;
				}
			Invalidate();
		}

		// ---------------------------------------------------------------- styles of a cell

		internal Type CellDataType(int row, int col)
		{
			object o;
			Cell c = CellAt(row, col, false);
			if (c != null && c.Style != null && c.Style.TryGetOwn("DataType", out o) && o != null) return (Type)o;
			CellStyle s = Rows[row].Style;
			if (s != null && s.TryGetOwn("DataType", out o) && o != null) return (Type)o;
			s = Cols[col].Style;
			if (s != null && s.TryGetOwn("DataType", out o) && o != null) return (Type)o;
			return null;
		}

		private bool IsBoolCell(int row, int col)
		{
			return row >= Rows.Fixed && row < Rows.Count && col >= 0 && col < Cols.Count && CellDataType(row, col) == typeof(bool);
		}

		internal CellStyle GetStyleDisplay(Row row, Column col)
		{
			if (row != null) return GetStyleDisplay(row.Index, Math.Max(0, Cols.Fixed));
			return GetStyleDisplay(Rows.Fixed, col.Index);
		}

		// the effective style of a cell: its own, the row's and the column's elements over the built-in base style
		internal CellStyle GetStyleDisplay(int row, int col)
		{
			bool bFixed = row < Rows.Fixed || col < Cols.Fixed;
			CellStyle sBase = bFixed ? Styles.Fixed : Styles.Normal;
			var eff = new CellStyle(Styles, null, sBase);
			if (!bFixed)
			{
				if (row >= Rows.Fixed && row < Rows.Fixed + Rows.Frozen || col >= Cols.Fixed && col < Cols.Fixed + Cols.Frozen) CopyOwn(Styles.Frozen, eff, true);
				if ((row - Rows.Fixed) % 2 == 1) CopyOwn(Styles.Alternate, eff, true);
			}
			if (col >= 0 && col < Cols.Count && Cols[col].Style != null && !(bFixed && row < Rows.Fixed)) CopyOwn(Cols[col].Style, eff, false);
			if (row >= 0 && row < Rows.Count && Rows[row].Style != null && !(bFixed && col < Cols.Fixed)) CopyOwn(Rows[row].Style, eff, false);
			Cell c = CellAt(row, col, false);
			if (c != null && c.Style != null) CopyOwn(c.Style, eff, false);
			if (!bFixed && IsHighlighted(row, col))
			{
				bool bCursor = row == _row && col == _col && (_selectionMode == SelectionModeEnum.Default || _selectionMode == SelectionModeEnum.Cell || _selectionMode == SelectionModeEnum.CellRange);
				CopyOwn(bCursor ? Styles.Focus : Styles.Highlight, eff, true);
			}
			if (bFixed && col < Cols.Fixed && row >= Rows.Fixed && IsRowSelected(row)) CopyOwn(Styles.SelectedRowHeader, eff, true);
			return eff;
		}

		private static void CopyOwn(CellStyle from, CellStyle to, bool bBuiltIn)
		{
			if (bBuiltIn)
			{
				foreach (var kv in from._values) to._values[kv.Key] = kv.Value;
				return;
			}
			var chain = new List<CellStyle>();
			for (CellStyle s = from; s != null && !s._builtIn; s = s._basedOn) chain.Insert(0, s);
			foreach (CellStyle s in chain)
				foreach (var kv in s._values) to._values[kv.Key] = kv.Value;
		}

		private bool IsRowSelected(int row)
		{
			if (_selectionMode == SelectionModeEnum.ListBox) return Rows[row]._selected;
			return _row >= 0 && Selection.ContainsRow(row);
		}

		private bool IsHighlighted(int row, int col)
		{
			if (HighLight == HighLightEnum.Never || HighLight == HighLightEnum.WithFocus && !ContainsFocus) return false;
			return IsCellSelected(row, col);
		}

		public bool IsCellSelected(int row, int col)
		{
			if (row < Rows.Fixed || col < Cols.Fixed || row >= Rows.Count || col >= Cols.Count) return false;
			switch (_selectionMode)
			{
				case SelectionModeEnum.ListBox: return Rows[row]._selected;
				case SelectionModeEnum.Row:
				case SelectionModeEnum.RowRange: return _row >= 0 && Selection.ContainsRow(row);
				case SelectionModeEnum.Column:
				case SelectionModeEnum.ColumnRange: return _col >= 0 && Selection.ContainsCol(col);
				case SelectionModeEnum.Cell: return row == _row && col == _col;
				default: return _row >= 0 && _col >= 0 && Selection.Contains(row, col);
			}
		}

		private string DisplayText(int row, int col, CellStyle st)
		{
			object o = GetData(row, col);
			if (o == null) return "";
			IDictionary map = st.DataMap;
			if (map != null && row >= Rows.Fixed)
			{
				object v = map.Contains(o) ? map[o] : null;
				if (v == null) foreach (DictionaryEntry de in map) if (Equals(Convert.ToString(de.Key), Convert.ToString(o))) { v = de.Value; break; }
				if (v != null) return Convert.ToString(v);
			}
			if (o is bool && row >= Rows.Fixed && CellDataType(row, col) == typeof(bool)) return "";
			string sFormat = st.Format;
			var f = o as IFormattable;
			if (!string.IsNullOrEmpty(sFormat) && f != null) return f.ToString(sFormat, CultureInfo.CurrentCulture);
			return Convert.ToString(o, CultureInfo.CurrentCulture);
		}

		// ---------------------------------------------------------------- layout and scrolling

		internal void LayoutChanged()
		{
			_layoutDirty = true;
			ClampCursor();
			if (_updating == 0 && IsHandleCreated) { EnsureLayout(); Invalidate(); }
		}

		// the cursor stays inside the grid; with no scrollable cells left it goes to none (-1) and comes back with them
		private void ClampCursor()
		{
			if (Rows == null || Cols == null) return;
			if (_editor != null && (_editRow >= Rows.Count || _editCol >= Cols.Count)) DropEditor();
			if (_cursorLost && Rows.Count > Rows.Fixed && Cols.Count > Cols.Fixed) { _row = _rowSel = Rows.Fixed; _col = _colSel = Math.Max(_col, Cols.Fixed); _cursorLost = false; }
			if (_row >= Rows.Count && Rows.Count <= Rows.Fixed || _col >= Cols.Count && Cols.Count <= Cols.Fixed) _cursorLost = true;
			_row = ClampIndex(_row, Rows.Count, Rows.Fixed);
			_rowSel = _row < 0 ? _row : Math.Min(_rowSel, Rows.Count - 1);
			_col = ClampIndex(_col, Cols.Count, Cols.Fixed);
			_colSel = _col < 0 ? _col : Math.Min(_colSel, Cols.Count - 1);
			if (_row < 0 || _col < 0) { _row = _rowSel = _col = _colSel = -1; }
		}

		private static int ClampIndex(int i, int count, int fixedCount)
		{
			if (i >= count) i = count > fixedCount ? count - 1 : -1;
			return i;
		}

		public new void Invalidate()
		{
			if (_updating == 0 && !_painting) base.Invalidate();
		}

		internal int ColWidthDisplay(Column col)
		{
			EnsureLayout();
			return col.Index < _colWidth.Length ? _colWidth[col.Index] : (col._size < 0 ? Cols.DefaultSize : col._size);
		}

		internal int RowTop(int row) { EnsureLayout(); return row < _rowTop.Length ? _rowTop[row] : 0; }
		internal int ColLeft(int col) { EnsureLayout(); return col < _colLeft.Length ? _colLeft[col] : 0; }

		private int RowHeight(int r)
		{
			Row row = Rows[r];
			return row.Visible ? RowHeightDisplay(row) : 0;
		}

		internal int RowHeightDisplay(Row row)
		{
			int h = row._size < 0 ? Rows.DefaultSize : row._size;
			return h < 0 ? Font.Height + 4 : h;
		}

		private Rectangle ViewRect
		{
			get
			{
				Rectangle rc = ClientRectangle;
				if (_borderStyle != Util.BaseControls.BorderStyleEnum.None) rc.Inflate(-1, -1);
				if (_vs.Visible) rc.Width -= _vs.Width;
				if (_hs.Visible) rc.Height -= _hs.Height;
				return rc;
			}
		}

		private void EnsureLayout()
		{
			if (!_layoutDirty) return;
			_layoutDirty = false;
			int nRows = Rows.Count, nCols = Cols.Count;
			_rowTop = new int[nRows + 1];
			int y = 0;
			int iFixR = Math.Min(nRows, Rows.Fixed + Rows.Frozen);
			for (int r = 0; r < nRows; r++)
			{
				_rowTop[r] = y;
				y += RowHeight(r);
				if (r == iFixR - 1) _fixedHeight = y;
			}
			if (iFixR == 0) _fixedHeight = 0;
			_rowTop[nRows] = _totalHeight = y;
			_colLeft = new int[nCols + 1];
			_colWidth = new int[nCols];
			int iFixC = Math.Min(nCols, Cols.Fixed + Cols.Frozen);
			for (int c = 0; c < nCols; c++)
			{
				Column col = Cols[c];
				_colWidth[c] = !col.Visible || !string.IsNullOrEmpty(col.StarWidth) ? 0 : col._size < 0 ? Cols.DefaultSize : col._size;
			}
			// scroll bars: shown when needed (or always, with ScrollFlags.AlwaysVisible)
			Rectangle rcAll = ClientRectangle;
			if (_borderStyle != Util.BaseControls.BorderStyleEnum.None) rcAll.Inflate(-1, -1);
			int wAll = 0;
			foreach (int w in _colWidth) wAll += w;
			bool bAlways = (_scrollOptions & ScrollFlags.AlwaysVisible) != 0;
			bool bV = (_scrollBars & ScrollBars.Vertical) != 0 && (bAlways || _totalHeight > rcAll.Height);
			bool bH = (_scrollBars & ScrollBars.Horizontal) != 0 && (bAlways || wAll > rcAll.Width - (bV ? _vs.Width : 0));
			if (!bV && bH) bV = (_scrollBars & ScrollBars.Vertical) != 0 && _totalHeight > rcAll.Height - _hs.Height;
			_vs.Visible = bV;
			_hs.Visible = bH;
			Rectangle rc = ViewRect;
			// star columns ("*") share the width the other columns leave
			int nStars = Cols.Cast<Column>().Count(k => k.Visible && !string.IsNullOrEmpty(k.StarWidth)), wStar = nStars == 0 ? 0 : Math.Max(0, rc.Width - wAll) / nStars;
			for (int c = 0; c < nCols; c++) if (Cols[c].Visible && !string.IsNullOrEmpty(Cols[c].StarWidth)) { _colWidth[c] = wStar; wAll += wStar; }
			if (_extendLastCol)
			{
				int last = -1;
				for (int c = nCols - 1; c >= 0; c--) if (_colWidth[c] > 0) { last = c; break; }
				if (last >= 0 && wAll < rc.Width) _colWidth[last] += rc.Width - wAll;
			}
			int x = 0;
			for (int c = 0; c < nCols; c++)
			{
				_colLeft[c] = x;
				x += _colWidth[c];
				if (c == iFixC - 1) _fixedWidth = x;
			}
			if (iFixC == 0) _fixedWidth = 0;
			_colLeft[nCols] = _totalWidth = x;
			_vs.SetBounds(rc.Right, rc.Top, _vs.Width, rc.Height);
			_hs.SetBounds(rc.Left, rc.Bottom, rc.Width, _hs.Height);
			int vPage = Math.Max(1, rc.Height - _fixedHeight), hPage = Math.Max(1, rc.Width - _fixedWidth);
			int vMax = Math.Max(0, _totalHeight - _fixedHeight), hMax = Math.Max(0, _totalWidth - _fixedWidth);
			_scrollY = Math.Max(0, Math.Min(_scrollY, vMax - vPage));
			_scrollX = Math.Max(0, Math.Min(_scrollX, hMax - hPage));
			SetBar(_vs, vMax, vPage, Rows.DefaultSize > 0 ? Rows.DefaultSize : 17, _scrollY);
			SetBar(_hs, hMax, hPage, 20, _scrollX);
			PlaceEditor();
		}

		private static void SetBar(ScrollBar sb, int max, int page, int small, int value)
		{
			sb.Enabled = max > page;
			sb.Minimum = 0;
			sb.Maximum = Math.Max(0, max - 1);
			sb.LargeChange = Math.Max(1, Math.Min(page, Math.Max(1, max)));
			sb.SmallChange = Math.Max(1, small);
			sb.Value = Math.Max(0, Math.Min(value, sb.Maximum));
		}

		private void ScrollChanged()
		{
			PlaceEditor();
			base.Invalidate();
			if ((_scrollOptions & ScrollFlags.ShowScrollTips) != 0 && ShowScrollTip != null)
				ShowScrollTip(this, new ToolTipEventArgs(TopRow, LeftCol, ""));
		}

		protected override void OnResize(EventArgs e)
		{
			_layoutDirty = true;
			EnsureLayout();
			base.OnResize(e);
			base.Invalidate();
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			base.OnHandleCreated(e);
			LayoutChanged();
		}

		// screen rectangle of a cell (scrolled cells move, fixed and frozen ones stay)
		private Rectangle CellRect(int row, int col)
		{
			EnsureLayout();
			Rectangle rc = ViewRect;
			bool bScrollR = row >= Rows.Fixed + Rows.Frozen, bScrollC = col >= Cols.Fixed + Cols.Frozen;
			int y = rc.Top + _rowTop[row] - (bScrollR ? _scrollY : 0);
			int x = rc.Left + _colLeft[col] - (bScrollC ? _scrollX : 0);
			return new Rectangle(x, y, _colWidth[col], _rowTop[row + 1] - _rowTop[row]);
		}

		public Rectangle GetCellRect(int row, int col) { return GetCellRect(row, col, false); }

		public Rectangle GetCellRect(int row, int col, bool show)
		{
			if (show) ShowCell(row, col);
			return CellRect(row, col);
		}

		public int TopRow
		{
			get
			{
				EnsureLayout();
				int iFirst = Rows.Fixed + Rows.Frozen;
				if (iFirst >= Rows.Count) return -1;
				int y = _rowTop[iFirst] + _scrollY;
				for (int r = iFirst; r < Rows.Count; r++) if (_rowTop[r + 1] > y) return r;
				return Rows.Count - 1;
			}
			set
			{
				EnsureLayout();
				int iFirst = Rows.Fixed + Rows.Frozen;
				if (value < iFirst || value >= Rows.Count) return;
				_scrollY = _rowTop[value] - _rowTop[iFirst];
				_layoutDirty = true;
				EnsureLayout();
				base.Invalidate();
			}
		}

		public int BottomRow
		{
			get
			{
				EnsureLayout();
				Rectangle rc = ViewRect;
				int iFirst = Rows.Fixed + Rows.Frozen;
				if (iFirst >= Rows.Count) return Rows.Count - 1;
				int yEnd = _rowTop[iFirst] + _scrollY + rc.Height - _fixedHeight;
				int iLast = TopRow;
				for (int r = iLast; r < Rows.Count; r++) if (_rowTop[r] < yEnd) iLast = r;
				return iLast;
			}
		}

		public int LeftCol
		{
			get
			{
				EnsureLayout();
				int iFirst = Cols.Fixed + Cols.Frozen;
				if (iFirst >= Cols.Count) return -1;
				int x = _colLeft[iFirst] + _scrollX;
				for (int c = iFirst; c < Cols.Count; c++) if (_colLeft[c + 1] > x) return c;
				return Cols.Count - 1;
			}
			set
			{
				EnsureLayout();
				int iFirst = Cols.Fixed + Cols.Frozen;
				if (value < iFirst || value >= Cols.Count) return;
				_scrollX = _colLeft[value] - _colLeft[iFirst];
				_layoutDirty = true;
				EnsureLayout();
				base.Invalidate();
			}
		}

		public int RightCol
		{
			get
			{
				EnsureLayout();
				int iFirst = Cols.Fixed + Cols.Frozen;
				if (iFirst >= Cols.Count) return Cols.Count - 1;
				int xEnd = _colLeft[iFirst] + _scrollX + ViewRect.Width - _fixedWidth;
				int iLast = LeftCol;
				for (int c = iLast; c < Cols.Count; c++) if (_colLeft[c] < xEnd) iLast = c;
				return iLast;
			}
		}

		public ScrollBars ScrollBarsVisible
		{
			get
			{
				EnsureLayout();
				return _vs.Visible && _hs.Visible ? ScrollBars.Both : _vs.Visible ? ScrollBars.Vertical : _hs.Visible ? ScrollBars.Horizontal : ScrollBars.None;
			}
		}

		public Point ScrollPosition
		{
			get { return new Point(-_scrollX, -_scrollY); }
			set { _scrollX = -value.X; _scrollY = -value.Y; _layoutDirty = true; EnsureLayout(); base.Invalidate(); }
		}

		public void ShowCell(int row, int col)
		{
			EnsureLayout();
			Rectangle rc = ViewRect;
			if (row >= Rows.Fixed + Rows.Frozen && row < Rows.Count)
			{
				int iFirst = Rows.Fixed + Rows.Frozen;
				int top = _rowTop[row] - _rowTop[iFirst], bottom = _rowTop[row + 1] - _rowTop[iFirst];
				int page = rc.Height - _fixedHeight;
				if (top < _scrollY) _scrollY = top;
				else if (bottom > _scrollY + page) _scrollY = Math.Min(top, bottom - page);
			}
			if (col >= Cols.Fixed + Cols.Frozen && col < Cols.Count)
			{
				int iFirst = Cols.Fixed + Cols.Frozen;
				int left = _colLeft[col] - _colLeft[iFirst], right = _colLeft[col + 1] - _colLeft[iFirst];
				int page = rc.Width - _fixedWidth;
				if (left < _scrollX) _scrollX = left;
				else if (right > _scrollX + page) _scrollX = Math.Min(left, right - page);
			}
			_layoutDirty = true;
			EnsureLayout();
			base.Invalidate();
		}

		public void BeginUpdate() { _updating++; }

		public void EndUpdate()
		{
			if (_updating > 0) _updating--;
			if (_updating == 0) { _layoutDirty = true; if (IsHandleCreated) EnsureLayout(); base.Invalidate(); }
		}

		public void BeginInit() { BeginUpdate(); }
		public void EndInit() { EndUpdate(); }

		// ---------------------------------------------------------------- hit testing

		public HitTestInfo HitTest() { return HitTest(PointToClient(Control.MousePosition)); }
		public HitTestInfo HitTest(int x, int y) { return HitTest(new Point(x, y)); }

		public HitTestInfo HitTest(Point pt)
		{
			EnsureLayout();
			Rectangle rc = ViewRect;
			if (_vs.Visible && _vs.Bounds.Contains(pt) || _hs.Visible && _hs.Bounds.Contains(pt)) return new HitTestInfo(HitTestTypeEnum.Scroll, -1, -1, pt);
			if (!rc.Contains(pt)) return new HitTestInfo(HitTestTypeEnum.None, -1, -1, pt);
			int row = -1, col = -1;
			int yc = pt.Y - rc.Top, xc = pt.X - rc.Left;
			int y = yc < _fixedHeight ? yc : yc + _scrollY;
			int x = xc < _fixedWidth ? xc : xc + _scrollX;
			for (int r = 0; r < Rows.Count; r++)
			{
				if (yc >= _fixedHeight && r < Rows.Fixed + Rows.Frozen) continue;
				if (y >= _rowTop[r] && y < _rowTop[r + 1]) { row = r; break; }
			}
			for (int c = 0; c < Cols.Count; c++)
			{
				if (xc >= _fixedWidth && c < Cols.Fixed + Cols.Frozen) continue;
				if (x >= _colLeft[c] && x < _colLeft[c + 1]) { col = c; break; }
			}
			if (row < 0 || col < 0) return new HitTestInfo(HitTestTypeEnum.None, row, col, pt);
			if (row < Rows.Fixed)
			{
				Rectangle rcCell = CellRect(row, col);
				if (AllowResizing != AllowResizingEnum.None && (AllowResizing == AllowResizingEnum.Columns || AllowResizing == AllowResizingEnum.Both))
				{
					if (pt.X >= rcCell.Right - 3) return new HitTestInfo(HitTestTypeEnum.ColumnResize, row, col, pt);
					if (pt.X <= rcCell.Left + 2 && col > 0) return new HitTestInfo(HitTestTypeEnum.ColumnResize, row, PrevVisibleCol(col), pt);
				}
				return new HitTestInfo(HitTestTypeEnum.ColumnHeader, row, col, pt);
			}
			if (col < Cols.Fixed) return new HitTestInfo(HitTestTypeEnum.RowHeader, row, col, pt);
			if (GetCellCheck(row, col) != CheckEnum.None && CheckRect(CellRect(row, col), GetStyleDisplay(row, col), DisplayText(row, col, GetStyleDisplay(row, col)).Length == 0).Contains(pt))
				return new HitTestInfo(HitTestTypeEnum.Checkbox, row, col, pt);
			return new HitTestInfo(HitTestTypeEnum.Cell, row, col, pt);
		}

		private int PrevVisibleCol(int col)
		{
			for (int c = col - 1; c >= 0; c--) if (_colWidth[c] > 0) return c;
			return col;
		}

		public int MouseRow { get { return _mouseRow; } }
		public int MouseCol { get { return _mouseCol; } }

		// ---------------------------------------------------------------- painting

		protected override void OnPaint(PaintEventArgs e)
		{
			_painting = true;
			try { PaintGrid(e); }
			finally { _painting = false; }
			base.OnPaint(e);
		}

		private void PaintGrid(PaintEventArgs e)
		{
			EnsureLayout();
			Graphics g = e.Graphics;
			Rectangle rc = ViewRect;
			using (var br = new SolidBrush(Styles.EmptyArea.BackColor)) g.FillRectangle(br, ClientRectangle);
			int iFixR = Math.Min(Rows.Count, Rows.Fixed + Rows.Frozen), iFixC = Math.Min(Cols.Count, Cols.Fixed + Cols.Frozen);
			var scrollRows = VisibleRange(iFixR, Rows.Count, _rowTop, _scrollY, rc.Height - _fixedHeight);
			var scrollCols = VisibleRange(iFixC, Cols.Count, _colLeft, _scrollX, rc.Width - _fixedWidth);
			var fixRows = Enumerable.Range(0, iFixR).ToList();
			var fixCols = Enumerable.Range(0, iFixC).ToList();
			var drawnMerges = new HashSet<string>();
			PaintArea(g, scrollRows, scrollCols, new Rectangle(rc.Left + _fixedWidth, rc.Top + _fixedHeight, rc.Width - _fixedWidth, rc.Height - _fixedHeight), drawnMerges);
			PaintArea(g, scrollRows, fixCols, new Rectangle(rc.Left, rc.Top + _fixedHeight, _fixedWidth, rc.Height - _fixedHeight), drawnMerges);
			PaintArea(g, fixRows, scrollCols, new Rectangle(rc.Left + _fixedWidth, rc.Top, rc.Width - _fixedWidth, _fixedHeight), drawnMerges);
			PaintArea(g, fixRows, fixCols, new Rectangle(rc.Left, rc.Top, _fixedWidth, _fixedHeight), drawnMerges);
			if (_vs.Visible && _hs.Visible)
				g.FillRectangle(SystemBrushes.Control, _vs.Left, _hs.Top, _vs.Width, _hs.Height);
			if (_borderStyle == Util.BaseControls.BorderStyleEnum.FixedSingle)
				ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid);
			else if (_borderStyle == Util.BaseControls.BorderStyleEnum.Fixed3D)
				ControlPaint.DrawBorder3D(g, ClientRectangle, Border3DStyle.Sunken);
		}

		private static List<int> VisibleRange(int iFirst, int iCount, int[] pos, int scroll, int page)
		{
			var l = new List<int>();
			if (iFirst >= iCount) return l;
			int start = pos[iFirst] + scroll, end = start + page;
			for (int i = iFirst; i < iCount; i++)
			{
				if (pos[i + 1] <= start || pos[i + 1] == pos[i]) continue;
				if (pos[i] >= end) break;
				l.Add(i);
			}
			return l;
		}

		private void PaintArea(Graphics g, List<int> rows, List<int> cols, Rectangle clip, HashSet<string> drawnMerges)
		{
			if (clip.Width <= 0 || clip.Height <= 0 || rows.Count == 0 || cols.Count == 0) return;
			System.Drawing.Drawing2D.GraphicsState gs = g.Save();
			g.SetClip(clip);
			foreach (int r in rows)
				foreach (int c in cols)
				{
					Rectangle rcCell = CellRect(r, c);
					int rr = r, cc = c;
					CellRange mr;
					if (AllowMerging != AllowMergingEnum.None && MergedRanges.Count > 0 && MergedRanges.Find(r, c, out mr) && !mr.IsSingleCell)
					{
						string sKey = mr.TopRow + "," + mr.LeftCol + "," + clip.X + "," + clip.Y;
						if (!drawnMerges.Add(sKey)) continue;
						rr = mr.TopRow; cc = mr.LeftCol;
						rcCell = Rectangle.Union(CellRect(mr.TopRow, mr.LeftCol), CellRect(Math.Min(mr.BottomRow, Rows.Count - 1), Math.Min(mr.RightCol, Cols.Count - 1)));
					}
					DrawOneCell(g, rr, cc, rcCell);
				}
			g.Restore(gs);
		}

		/// <summary>
		/// Column headers get no sort glyph in this stub, whatever ShowSortPosition says, unlike
		/// C1FlexGrid, which draws one in the header of the sorted column.
		/// </summary>
		private void DrawOneCell(Graphics g, int r, int c, Rectangle rcCell)
		{
			CellStyle st = GetStyleDisplay(r, c);
			string sText = DisplayText(r, c, st);
			Image img = GetCellImage(r, c);
			IDictionary imap = st.ImageMap;
			if (img == null && imap != null)
			{
				object o = GetData(r, c);
				if (o != null && imap.Contains(o)) img = imap[o] as Image;
			}
			if (_drawMode == DrawModeEnum.OwnerDraw && OwnerDrawCell != null)
			{
				var e = new OwnerDrawCellEventArgs(this, g, r, c, st, rcCell, sText, img, false);
				OnOwnerDrawCell(e);
				if (!e.Handled) PaintCell(g, r, c, rcCell, e.Style ?? st, e.Text, e.Image, DrawCellFlags.All);
			}
			else PaintCell(g, r, c, rcCell, st, sText, img, DrawCellFlags.All);
			if (r == _row && c == _col && _editor == null && ShowButtons != ShowButtonsEnum.WhenEditing && r >= Rows.Fixed && c >= Cols.Fixed && HasButton(r, c))
			{
				var rb = new Rectangle(rcCell.Right - 18, rcCell.Top, 17, rcCell.Height - 1);
				ControlPaint.DrawButton(g, rb, ButtonState.Normal);
				TextRenderer.DrawText(g, "...", Font, rb, SystemColors.ControlText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
			}
			if (r == _row && c == _col && FocusRect != FocusRectEnum.None && Focused && _editor == null && r >= Rows.Fixed && c >= Cols.Fixed)
			{
				Rectangle rf = rcCell;
				rf.Width -= 2; rf.Height -= 2;
				if (FocusRect == FocusRectEnum.Heavy || FocusRect == FocusRectEnum.Solid)
					using (var p = new Pen(st.ForeColor, FocusRect == FocusRectEnum.Heavy ? 2 : 1)) g.DrawRectangle(p, rf);
				else ControlPaint.DrawFocusRectangle(g, rf);
			}
		}

		internal void PaintCell(Graphics g, int r, int c, Rectangle rc, CellStyle st, string sText, Image img, DrawCellFlags flags)
		{
			if (rc.Width <= 0 || rc.Height <= 0) return;
			if ((flags & DrawCellFlags.Background) != 0)
				using (var br = new SolidBrush(st.BackColor)) g.FillRectangle(br, rc);
			Rectangle rcIn = rc;
			if ((flags & DrawCellFlags.Border) != 0 && st.Border.Style != BorderStyleEnum.None)
			{
				int w = Math.Max(1, st.Border.Width);
				using (var p = new Pen(st.Border.Color, w))
				{
					BorderDirEnum d = st.Border.Direction;
					if (d != BorderDirEnum.Horizontal) g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1);
					if (d != BorderDirEnum.Vertical) g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1);
				}
				rcIn.Width -= w; rcIn.Height -= w;
			}
			if ((flags & DrawCellFlags.Content) == 0) return;
			rcIn.Inflate(-2, 0);
			if (r >= 0 && c >= 0 && r < Rows.Count && c < Cols.Count)
			{
				CheckEnum chk = GetCellCheck(r, c);
				if (chk != CheckEnum.None)
				{
					Rectangle rcChk = CheckRect(rc, st, string.IsNullOrEmpty(sText));
					ControlPaint.DrawCheckBox(g, rcChk, ButtonState.Flat | (chk == CheckEnum.Checked ? ButtonState.Checked : ButtonState.Normal));
					if (string.IsNullOrEmpty(sText)) return;
					rcIn.X += rcChk.Width + 3; rcIn.Width -= rcChk.Width + 3;
				}
			}
			if (img != null && st.Display != DisplayEnum.TextOnly)
			{
				Rectangle rcImg = AlignImage(img, rcIn, st.ImageAlign);
				g.DrawImage(img, rcImg);
				if (st.Display == DisplayEnum.ImageOnly) return;
				if (st.ImageAlign == ImageAlignEnum.LeftCenter || st.ImageAlign == ImageAlignEnum.LeftTop || st.ImageAlign == ImageAlignEnum.LeftBottom)
				{
					rcIn.X += rcImg.Width + st.ImageSpacing; rcIn.Width -= rcImg.Width + st.ImageSpacing;
				}
			}
			if (string.IsNullOrEmpty(sText) || rcIn.Width <= 0) return;
			using (var sf = new StringFormat())
			using (var br = new SolidBrush(st.ForeColor))
			{
				TextAlignEnum ta = st.TextAlign;
				if (r >= 0 && r < Rows.Fixed && c >= 0 && c < Cols.Count && Cols[c]._textAlignFixed.HasValue) ta = Cols[c].TextAlignFixed;
				int h = (int)ta % 3, v = (int)ta / 3;
				if (ta >= TextAlignEnum.GeneralTop)
				{
					object o = r >= 0 && c >= 0 && r < Rows.Count && c < Cols.Count ? GetData(r, c) : null;
					h = o != null && !(o is string) && !(o is bool) && o is IConvertible ? 2 : 0;
					v = ta - TextAlignEnum.GeneralTop;
				}
				else { h = (int)ta / 3; v = (int)ta % 3; }
				sf.Alignment = h == 0 ? StringAlignment.Near : h == 1 ? StringAlignment.Center : StringAlignment.Far;
				sf.LineAlignment = v == 0 ? StringAlignment.Near : v == 1 ? StringAlignment.Center : StringAlignment.Far;
				sf.Trimming = st.Trimming;
				if (!st.WordWrap) sf.FormatFlags |= StringFormatFlags.NoWrap;
				g.DrawString(sText, st.Font ?? Font, br, rcIn, sf);
			}
		}

		private static Rectangle CheckRect(Rectangle rc, CellStyle st, bool bAlone)
		{
			int s = Math.Min(13, Math.Max(6, rc.Height - 4));
			TextAlignEnum ta = st.TextAlign;
			if (bAlone && ta >= TextAlignEnum.GeneralTop) ta = TextAlignEnum.CenterCenter;   // a check box without text sits in the middle
			int x = ta == TextAlignEnum.CenterCenter || ta == TextAlignEnum.CenterTop || ta == TextAlignEnum.CenterBottom ? rc.Left + (rc.Width - s) / 2
				: ta == TextAlignEnum.RightCenter || ta == TextAlignEnum.RightTop || ta == TextAlignEnum.RightBottom ? rc.Right - s - 4 : rc.Left + 3;
			return new Rectangle(x, rc.Top + (rc.Height - s) / 2, s, s);
		}

		private static Rectangle AlignImage(Image img, Rectangle rc, ImageAlignEnum a)
		{
			if (a == ImageAlignEnum.Stretch) return rc;
			int w = img.Width, h = img.Height;
			if (a == ImageAlignEnum.Scale || w > rc.Width || h > rc.Height)
			{
				double f = Math.Min((double)rc.Width / Math.Max(1, w), (double)rc.Height / Math.Max(1, h));
				if (a == ImageAlignEnum.Scale || f < 1) { w = (int)(w * f); h = (int)(h * f); }
				if (a == ImageAlignEnum.Scale) a = ImageAlignEnum.CenterCenter;
			}
			int i = (int)a;
			int hz = i <= 8 ? i / 3 : 1, vt = i <= 8 ? i % 3 : 1;
			int x = hz == 0 ? rc.Left : hz == 1 ? rc.Left + (rc.Width - w) / 2 : rc.Right - w;
			int y = vt == 0 ? rc.Top : vt == 1 ? rc.Top + (rc.Height - h) / 2 : rc.Bottom - h;
			return new Rectangle(x, y, w, h);
		}

		// ---------------------------------------------------------------- selection

		public int Row
		{
			get { return _row; }
			set { Select(value, value >= 0 && _col < 0 ? Math.Min(Cols.Fixed, Cols.Count - 1) : _col, true); }
		}

		public int Col
		{
			get { return _col; }
			set { Select(value >= 0 && _row < 0 ? Math.Min(Rows.Fixed, Rows.Count - 1) : _row, value, true); }
		}

		public int RowSel
		{
			get { return _rowSel; }
			set { SetSelection(_row, _col, value, _colSel, false); }
		}

		public int ColSel
		{
			get { return _colSel; }
			set { SetSelection(_row, _col, _rowSel, value, false); }
		}

		public CellRange Selection { get { return new CellRange(this, _row, _col, _rowSel, _colSel); } }

		public CellRange CursorCell { get { return GetCellRange(_row, _col); } }

		public void Select(int row, int col) { Select(row, col, true); }

		public void Select(int row, int col, bool show) { SetSelection(row, col, row, col, show); }

		public void Select(int row, string colName) { Select(row, Cols[colName].Index, true); }

		public void Select(int row1, int col1, int row2, int col2) { SetSelection(row1, col1, row2, col2, true); }

		public void Select(int row1, int col1, int row2, int col2, bool show) { SetSelection(row1, col1, row2, col2, show); }

		public void Select(CellRange range) { Select(range, true); }

		public void Select(CellRange range, bool show) { SetSelection(range.r1, range.c1, range.r2, range.c2, show); }

		private void SetSelection(int row, int col, int rowSel, int colSel, bool show)
		{
			row = Math.Min(row, Rows.Count - 1); rowSel = Math.Min(rowSel, Rows.Count - 1);
			col = Math.Min(col, Cols.Count - 1); colSel = Math.Min(colSel, Cols.Count - 1);
			if (row < -1) row = -1;
			if (col < -1) col = -1;
			switch (_selectionMode)
			{
				case SelectionModeEnum.Cell: rowSel = row; colSel = col; break;
				case SelectionModeEnum.Row:
				case SelectionModeEnum.ListBox: rowSel = row; colSel = col; break;
				case SelectionModeEnum.Column: rowSel = row; colSel = col; break;
			}
			_cursorLost = false;
			CellRange oldSel = Selection;
			var newSel = new CellRange(this, row, col, rowSel, colSel);
			bool bCursor = row != _row || col != _col;
			bool bSel = bCursor || rowSel != _rowSel || colSel != _colSel;
			if (!bSel) { if (show && row >= 0 && col >= 0) ShowCell(row, col); return; }
			if (bCursor)
			{
				var e = new RangeEventArgs(oldSel, newSel);
				OnBeforeRowColChange(e);
				if (e.Cancel) return;
			}
			var es = new RangeEventArgs(oldSel, newSel);
			OnBeforeSelChange(es);
			if (es.Cancel) return;
			if (_editor != null && bCursor && !FinishEditing(false)) return;
			_row = row; _col = col; _rowSel = rowSel; _colSel = colSel;
			if (show && row >= 0 && col >= 0) ShowCell(row, col);
			base.Invalidate();
			if (bCursor) OnAfterRowColChange(new RangeEventArgs(oldSel, newSel));
			OnAfterSelChange(new RangeEventArgs(oldSel, newSel));
		}

		private void ListBoxSelect(int row, bool bCtrl, bool bShift)
		{
			if (_selectionMode != SelectionModeEnum.ListBox || row < Rows.Fixed) return;
			if (bCtrl) Rows[row]._selected = !Rows[row]._selected;
			else
			{
				foreach (Row r in Rows._items) r._selected = false;
				if (bShift && _anchorRow >= Rows.Fixed)
					for (int i = Math.Min(_anchorRow, row); i <= Math.Max(_anchorRow, row) && i < Rows.Count; i++) Rows[i]._selected = true;
				else Rows[row]._selected = true;
			}
			if (!bShift) _anchorRow = row;
			base.Invalidate();
			SelChange?.Invoke(this, EventArgs.Empty);
		}

		private void MoveCursor(int row, int col, bool bExtend)
		{
			row = Math.Max(Rows.Fixed, Math.Min(row, Rows.Count - 1));
			col = Math.Max(Cols.Fixed, Math.Min(col, Cols.Count - 1));
			if (row < Rows.Fixed || col < Cols.Fixed) return;
			bool bRange = _selectionMode == SelectionModeEnum.Default || _selectionMode == SelectionModeEnum.CellRange || _selectionMode == SelectionModeEnum.RowRange || _selectionMode == SelectionModeEnum.ColumnRange;
			if (bExtend && bRange) SetSelection(_row, _col, row, col, true);
			else
			{
				if (_selectionMode == SelectionModeEnum.ListBox) ListBoxSelect(row, false, bExtend);
				SetSelection(row, col, row, col, true);
			}
		}

		private int NextVisibleRow(int row, int step)
		{
			for (int r = row + step; r >= Rows.Fixed && r < Rows.Count; r += step) if (Rows[r].Visible) return r;
			return row;
		}

		private int NextVisibleCol(int col, int step)
		{
			for (int c = col + step; c >= Cols.Fixed && c < Cols.Count; c += step) if (Cols[c].Visible) return c;
			return col;
		}

		// ---------------------------------------------------------------- keyboard

		protected override bool IsInputKey(Keys keyData)
		{
			switch (keyData & Keys.KeyCode)
			{
				case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right:
				case Keys.PageUp: case Keys.PageDown: case Keys.Home: case Keys.End: case Keys.Enter:
					return true;
				case Keys.Tab:
					return KeyActionTab != KeyActionEnum.None && (keyData & (Keys.Control | Keys.Alt)) == 0;
			}
			return base.IsInputKey(keyData);
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			base.OnKeyDown(e);
			if (e.Handled || Rows.Count == 0 || Cols.Count == 0) return;
			int row = Math.Max(_row, Rows.Fixed - 1), col = Math.Max(_col, Cols.Fixed);
			int iCurR = _selectionMode == SelectionModeEnum.Default || _selectionMode == SelectionModeEnum.CellRange || _selectionMode == SelectionModeEnum.RowRange ? (e.Shift ? _rowSel : _row) : _row;
			int iCurC = e.Shift ? _colSel : _col;
			int page = Math.Max(1, BottomRow - TopRow);
			switch (e.KeyCode)
			{
				case Keys.Up: MoveCursor(NextVisibleRow(iCurR, -1), iCurC, e.Shift); break;
				case Keys.Down: MoveCursor(NextVisibleRow(Math.Max(iCurR, Rows.Fixed - 1), 1), Math.Max(iCurC, Cols.Fixed), e.Shift); break;
				case Keys.Left: MoveCursor(iCurR, NextVisibleCol(iCurC, -1), e.Shift); break;
				case Keys.Right: MoveCursor(iCurR, NextVisibleCol(iCurC, 1), e.Shift); break;
				case Keys.PageUp: MoveCursor(iCurR - page, iCurC, e.Shift); break;
				case Keys.PageDown: MoveCursor(iCurR + page, iCurC, e.Shift); break;
				case Keys.Home: MoveCursor(e.Control ? Rows.Fixed : iCurR, e.Control ? iCurC : Cols.Fixed, e.Shift); break;
				case Keys.End: MoveCursor(e.Control ? Rows.Count - 1 : iCurR, e.Control ? iCurC : Cols.Count - 1, e.Shift); break;
				case Keys.F2: StartEditingByUser(row, col, null); break;
				case Keys.Enter: DoKeyAction(KeyActionEnter); break;
				case Keys.Tab:
					if (KeyActionTab != KeyActionEnum.None) DoKeyAction(KeyActionTab, e.Shift);
					break;
				case Keys.Space:
					if (_row >= Rows.Fixed && _col >= Cols.Fixed && GetCellCheck(_row, _col) != CheckEnum.None) { ToggleCheck(_row, _col); e.Handled = true; }
					break;
				case Keys.Delete:
					if ((EditOptions & EditFlags.ClearMultipleCells) != 0 && CanEdit(_row, _col)) Clear(ClearFlags.Content, Selection);
					break;
				default: return;
			}
			if (e.KeyCode != Keys.Delete && e.KeyCode != Keys.F2) e.Handled = true;
		}

		private void DoKeyAction(KeyActionEnum a, bool bBack = false)
		{
			if (_row < 0 || _col < 0) return;
			if (a == KeyActionEnum.MoveDown) MoveCursor(NextVisibleRow(_row, bBack ? -1 : 1), _col, false);
			else if (a == KeyActionEnum.MoveAcross)
			{
				int c = NextVisibleCol(_col, bBack ? -1 : 1);
				if (c == _col) MoveCursor(NextVisibleRow(_row, bBack ? -1 : 1), bBack ? Cols.Count - 1 : Cols.Fixed, false);
				else MoveCursor(_row, c, false);
			}
		}

		protected override void OnKeyPress(KeyPressEventArgs e)
		{
			base.OnKeyPress(e);
			if (e.Handled || _editor != null) return;
			if (e.KeyChar < ' ' || e.KeyChar == ' ' && GetCellCheck(_row, _col) != CheckEnum.None) return;
			if (_row < Rows.Fixed || _col < Cols.Fixed) return;
			if (!CanEdit(_row, _col) && AutoSearch != AutoSearchEnum.None) { DoAutoSearch(e.KeyChar); e.Handled = true; return; }
			StartEditingByUser(_row, _col, e.KeyChar);
			e.Handled = true;
		}

		private string _searchText = "";
		private DateTime _searchTime;

		// typing in a cell that cannot be edited moves to the next row whose text starts with the typed letters
		private void DoAutoSearch(char ch)
		{
			double fDelay = AutoSearchDelay > 0 ? AutoSearchDelay : 1;
			if ((DateTime.Now - _searchTime).TotalSeconds > fDelay) _searchText = "";
			_searchTime = DateTime.Now;
			_searchText += ch;
			int iStart = AutoSearch == AutoSearchEnum.FromTop ? Rows.Fixed : Math.Max(_row, Rows.Fixed);
			for (int i = 0; i < Rows.Count - Rows.Fixed; i++)
			{
				int r = Rows.Fixed + (iStart - Rows.Fixed + i) % (Rows.Count - Rows.Fixed);
				if (!Rows[r].Visible) continue;
				if (GetDataDisplay(r, _col).StartsWith(_searchText, StringComparison.CurrentCultureIgnoreCase))
				{
					MoveCursor(r, _col, false);
					return;
				}
			}
		}

		// ---------------------------------------------------------------- mouse

		protected override void OnMouseDown(MouseEventArgs e)
		{
			if (!Focused && CanFocus && !(_editor != null && _editor.ContainsFocus)) Focus();
			HitTestInfo htm = HitTest(e.X, e.Y);
			_mouseRow = htm.Row; _mouseCol = htm.Column;
			var be = new BeforeMouseDownEventArgs(e);
			OnBeforeMouseDown(be);
			if (!be.Cancel)
			{
				HitTestInfo hti = HitTest(e.X, e.Y);
				if (_editor != null && hti.Type != HitTestTypeEnum.Scroll) FinishEditing(false);
				if (e.Button == MouseButtons.Left && _editor == null) MouseDownAction(hti, e);
			}
			base.OnMouseDown(e);
		}

		private void MouseDownAction(HitTestInfo hti, MouseEventArgs e)
		{
			bool bShift = (ModifierKeys & Keys.Shift) != 0, bCtrl = (ModifierKeys & Keys.Control) != 0;
			switch (hti.Type)
			{
				case HitTestTypeEnum.ColumnResize:
					var re = new RowColEventArgs(-1, hti.Column);
					BeforeResizeColumn?.Invoke(this, re);
					if (re.Cancel || !Cols[hti.Column].AllowResizing) break;
					_resizeCol = hti.Column; _resizeStartX = e.X; _resizeStartWidth = Cols[hti.Column].WidthDisplay;
					break;
				case HitTestTypeEnum.ColumnHeader:
					if (hti.Column >= Cols.Fixed && AllowSorting != AllowSortingEnum.None && Cols[hti.Column].AllowSorting)
						SortByHeader(hti.Column);
					break;
				case HitTestTypeEnum.RowHeader:
					if (_selectionMode == SelectionModeEnum.ListBox) { ListBoxSelect(hti.Row, bCtrl, bShift); SetSelection(hti.Row, Math.Max(_col, Cols.Fixed), hti.Row, Math.Max(_col, Cols.Fixed), true); }
					else if (Cols.Count > Cols.Fixed) SetSelection(hti.Row, Cols.Fixed, hti.Row, Cols.Count - 1, true);
					break;
				case HitTestTypeEnum.Checkbox:
				case HitTestTypeEnum.Cell:
					bool bRange = _selectionMode == SelectionModeEnum.Default || _selectionMode == SelectionModeEnum.CellRange || _selectionMode == SelectionModeEnum.RowRange;
					if (_selectionMode == SelectionModeEnum.ListBox)
					{
						ListBoxSelect(hti.Row, bCtrl, bShift);
						SetSelection(hti.Row, hti.Column, hti.Row, hti.Column, true);
					}
					else if (bShift && bRange) SetSelection(_row, _col, hti.Row, hti.Column, true);
					else SetSelection(hti.Row, hti.Column, hti.Row, hti.Column, true);
					_selecting = bRange || _selectionMode == SelectionModeEnum.ListBox;
					if (hti.Type == HitTestTypeEnum.Checkbox && _row == hti.Row && _col == hti.Column) { _selecting = false; ToggleCheck(hti.Row, hti.Column); }
					else if (_row == hti.Row && _col == hti.Column && HasButton(hti.Row, hti.Column) && e.X >= CellRect(hti.Row, hti.Column).Right - 18)
						CellButtonClick?.Invoke(this, new RowColEventArgs(hti.Row, hti.Column));
					break;
			}
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			if (_resizeCol >= 0)
			{
				Cols[_resizeCol].Width = Math.Max(2, _resizeStartWidth + e.X - _resizeStartX);
			}
			else
			{
				HitTestInfo hti = HitTest(e.X, e.Y);
				Cursor = hti.Type == HitTestTypeEnum.ColumnResize ? Cursors.VSplit : Cursors.Default;
				if (hti.Row != _mouseRow || hti.Column != _mouseCol)
				{
					if (_mouseRow >= 0 && _mouseCol >= 0) MouseLeaveCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
					_mouseRow = hti.Row; _mouseCol = hti.Column;
					if (_mouseRow >= 0 && _mouseCol >= 0) MouseEnterCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
				}
				if (_selecting && e.Button == MouseButtons.Left && hti.Row >= Rows.Fixed && hti.Column >= Cols.Fixed && _editor == null)
				{
					if (_selectionMode == SelectionModeEnum.ListBox)
					{
						if (hti.Row != _row) { SetSelection(hti.Row, hti.Column, hti.Row, hti.Column, true); ListBoxSelect(hti.Row, false, true); }
					}
					else SetSelection(_row, _col, hti.Row, hti.Column, true);
				}
			}
			base.OnMouseMove(e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			_selecting = false;
			if (_resizeCol >= 0)
			{
				int c = _resizeCol;
				_resizeCol = -1;
				AfterResizeColumn?.Invoke(this, new RowColEventArgs(-1, c));
			}
			base.OnMouseUp(e);
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			if (_mouseRow >= 0 && _mouseCol >= 0) MouseLeaveCell?.Invoke(this, new RowColEventArgs(_mouseRow, _mouseCol));
			_mouseRow = _mouseCol = -1;
			base.OnMouseLeave(e);
		}

		protected override void OnMouseWheel(MouseEventArgs e)
		{
			base.OnMouseWheel(e);
			if (!_vs.Visible) return;
			_scrollY -= e.Delta / 120 * 3 * Math.Max(1, Rows.DefaultSize > 0 ? Rows.DefaultSize : 17);
			_layoutDirty = true;
			EnsureLayout();
			ScrollChanged();
		}

		protected override void OnDoubleClick(EventArgs e)
		{
			Point pt = PointToClient(MousePosition);
			var be = new BeforeMouseDownEventArgs(new MouseEventArgs(MouseButtons.Left, 2, pt.X, pt.Y, 0));
			BeforeDoubleClick?.Invoke(this, be);
			base.OnDoubleClick(e);
			if (be.Cancel) return;
			HitTestInfo hti = HitTest(pt);
			if (hti.Type == HitTestTypeEnum.ColumnResize && hti.Column >= 0) { AutoSizeCol(hti.Column); return; }
			if (hti.Type == HitTestTypeEnum.Cell && hti.Row == _row && hti.Column == _col && _editor == null)
				StartEditingByUser(hti.Row, hti.Column, null);
		}

		protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); base.Invalidate(); }
		// the grid and its cell editor hold the focus as one: the editor taking it is no loss of the grid's focus
		protected override void OnLostFocus(EventArgs e) { if (_editor == null || !_editor.ContainsFocus) base.OnLostFocus(e); base.Invalidate(); }

		// ---------------------------------------------------------------- check boxes

		private void ToggleCheck(int row, int col)
		{
			if (!CanEdit(row, col)) return;
			var e = new RowColEventArgs(row, col);
			OnBeforeEdit(e);
			if (e.Cancel) return;
			SetCellCheck(row, col, GetCellCheck(row, col) == CheckEnum.Checked ? CheckEnum.Unchecked : CheckEnum.Checked);
			OnCellChecked(new RowColEventArgs(row, col));
			OnAfterEdit(new RowColEventArgs(row, col));
		}

		// ---------------------------------------------------------------- editing

		public Control Editor
		{
			get { return _editor; }
			set
			{
				if (value == _editor) return;
				if (_editor != null && !_ownEditor) ReleaseEditor();
				_editor = value;
				_ownEditor = false;
				if (value != null)
				{
					_editorParent = value.Parent;
					_editorBounds = value.Bounds;
					_editorVisible = value.Visible;
				}
			}
		}

		public ComboBox ComboBoxEditor { get { return _editor as ComboBox; } }

		private bool CanEdit(int row, int col)
		{
			return AllowEditing && row >= Rows.Fixed && col >= Cols.Fixed && row < Rows.Count && col < Cols.Count && Rows[row].AllowEditing && Cols[col].AllowEditing;
		}

		private bool HasButton(int row, int col)
		{
			string s = GetStyleDisplay(row, col).ComboList ?? Cols[col].ComboList ?? ComboList;
			return s == "..." && ShowButtons != ShowButtonsEnum.Never;
		}

		private void StartEditingByUser(int row, int col, char? ch)
		{
			if (!CanEdit(row, col)) return;
			if (GetCellCheck(row, col) != CheckEnum.None) return;
			if (!StartEditing(row, col)) return;
			if (ch == null || _editor == null) return;
			var ke = new KeyPressEditEventArgs(row, col, ch.Value);
			OnKeyPressEdit(ke);
			if (ke.Handled || _editor == null) return;
			var tb = _editor as TextBoxBase;
			var cb = _editor as ComboBox;
			if (tb != null) { tb.Text = ke.KeyChar.ToString(); tb.SelectionStart = tb.Text.Length; }
			else if (cb != null && cb.DropDownStyle != ComboBoxStyle.DropDownList) { cb.Text = ke.KeyChar.ToString(); cb.SelectionStart = 1; }
		}

		public bool StartEditing() { return StartEditing(_row, _col); }

		public bool StartEditing(int row, int col)
		{
			if (row < 0 || col < 0 || row >= Rows.Count || col >= Cols.Count) return false;
			if (_editor != null && !FinishEditing(false)) return false;
			if (row != _row || col != _col) SetSelection(row, col, row, col, true);
			if (row != _row || col != _col) return false;
			if (_editor != null && _editRow == row && _editCol == col) return true;   // a RowColChange handler began this edit already
			ShowCell(row, col);
			_editRow = row; _editCol = col;
			var e = new RowColEventArgs(row, col);
			OnBeforeEdit(e);
			if (e.Cancel) { DropEditor(); return false; }
			if (_editor == null) CreateEditor(row, col);
			var es = new RowColEventArgs(row, col);
			OnStartEdit(es);
			if (es.Cancel || _editor == null) { DropEditor(); return false; }
			Control ed = _editor;
			if (ed.Parent != this) { Controls.Add(ed); ed.BringToFront(); }
			PlaceEditor();
			ed.KeyDown += Editor_KeyDown;
			ed.KeyPress += Editor_KeyPress;
			ed.KeyUp += Editor_KeyUp;
			ed.Leave += Editor_Leave;
			ed.LostFocus += Editor_LostFocus;
			var cb = ed as ComboBox;
			if (cb != null) cb.DropDown += Editor_DropDown;
			OnSetupEditor(new RowColEventArgs(row, col));
			if (_editor == null) return false;
			ed.Visible = true;
			ed.Focus();
			var tb = ed as TextBoxBase;
			if (tb != null) tb.SelectAll();
			base.Invalidate();
			return true;
		}

		private void CreateEditor(int row, int col)
		{
			CellStyle st = GetStyleDisplay(row, col);
			string sList = st.ComboList;
			if (string.IsNullOrEmpty(sList)) sList = Cols[col].ComboList;
			if (string.IsNullOrEmpty(sList)) sList = ComboList;
			IDictionary map = st.DataMap;
			string sText = DisplayText(row, col, st);
			Control ed;
			if (map != null || !string.IsNullOrEmpty(sList) && sList != "...")
			{
				var cb = new EditorComboBox();
				cb.IntegralHeight = false;
				if (map != null)
				{
					cb.DropDownStyle = ComboBoxStyle.DropDownList;
					foreach (DictionaryEntry de in map) cb.Items.Add(new MapItem(de.Key, Convert.ToString(de.Value)));
					object o = GetData(row, col);
					for (int i = 0; i < cb.Items.Count; i++) if (Equals(((MapItem)cb.Items[i]).Key, o) || Convert.ToString(((MapItem)cb.Items[i]).Key) == Convert.ToString(o)) cb.SelectedIndex = i;
				}
				else
				{
					bool bEditable = sList.StartsWith("|");
					cb.DropDownStyle = bEditable ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
					foreach (string s in sList.TrimStart('|').Split('|')) cb.Items.Add(s);
					int i = cb.Items.IndexOf(sText);
					if (i >= 0) cb.SelectedIndex = i;
					else if (bEditable) cb.Text = sText;
				}
				ed = cb;
			}
			else
			{
				var tb = new EditorTextBox();
				tb.BorderStyle = System.Windows.Forms.BorderStyle.None;
				tb.AutoSize = false;
				tb.Text = sText;
				if (Cols[col].MaxLength > 0) tb.MaxLength = Cols[col].MaxLength;
				tb.TextAlign = st.TextAlign == TextAlignEnum.RightCenter || st.TextAlign == TextAlignEnum.RightTop || st.TextAlign == TextAlignEnum.RightBottom ? HorizontalAlignment.Right
					: st.TextAlign == TextAlignEnum.CenterCenter || st.TextAlign == TextAlignEnum.CenterTop || st.TextAlign == TextAlignEnum.CenterBottom ? HorizontalAlignment.Center : HorizontalAlignment.Left;
				ed = tb;
			}
			ed.Font = st.Font ?? Font;
			Color cBack = Styles.Editor._values.ContainsKey("BackColor") ? Styles.Editor.BackColor : st.BackColor;
			Color cFore = Styles.Editor._values.ContainsKey("ForeColor") ? Styles.Editor.ForeColor : st.ForeColor;
			ed.BackColor = cBack == SystemColors.Highlight ? SystemColors.Window : cBack;
			ed.ForeColor = cFore == SystemColors.HighlightText ? SystemColors.WindowText : cFore;
			ed.Visible = false;
			_editor = ed;
			_ownEditor = true;
		}

		// the grid's editors keep Enter, Escape, Tab and the arrows, so the grid (not the form's buttons) handles them
		private static bool IsEditorKey(Keys keyData)
		{
			switch (keyData & Keys.KeyCode)
			{
				case Keys.Enter: case Keys.Escape: case Keys.Tab: case Keys.Up: case Keys.Down:
					return (keyData & (Keys.Control | Keys.Alt)) == 0;
			}
			return false;
		}

		private sealed class EditorTextBox : TextBox
		{
			protected override bool IsInputKey(Keys keyData) { return IsEditorKey(keyData) || base.IsInputKey(keyData); }
			// Mono's TextBox keeps its own menu, which a right click shows before an assigned ContextMenuStrip; on Windows the strip shows
			protected override void OnContextMenuStripChanged(EventArgs e) { ContextMenu = null; base.OnContextMenuStripChanged(e); }
		}

		private sealed class EditorComboBox : ComboBox
		{
			protected override bool IsInputKey(Keys keyData) { return IsEditorKey(keyData) || base.IsInputKey(keyData); }
		}

		private sealed class MapItem
		{
			public MapItem(object key, string text) { Key = key; Text = text; }
			public object Key;
			public string Text;
			public override string ToString() { return Text; }
		}

		private void PlaceEditor()
		{
			if (_editor == null || _editRow < 0 || _editRow >= Rows.Count || _editCol >= Cols.Count || _layoutDirty) return;
			Rectangle rc = CellRect(_editRow, _editCol);
			rc.Width -= 1; rc.Height -= 1;
			if (_editor is ComboBox) _editor.SetBounds(rc.X, rc.Y, rc.Width, rc.Height, BoundsSpecified.Location | BoundsSpecified.Width);
			else _editor.Bounds = rc;
		}

		public bool FinishEditing() { return FinishEditing(false); }

		public bool FinishEditing(bool cancel)
		{
			if (_editor == null || _editRow < 0) { if (_editor != null && !_ownEditor) DropEditor(); return true; }
			if (_validating) return false;
			int row = _editRow, col = _editCol;
			if (!cancel)
			{
				var ve = new ValidateEditEventArgs(row, col, CheckEnum.None);
				_validating = true;
				try { OnValidateEdit(ve); }
				finally { _validating = false; }
				if (ve.Cancel) return false;
				if (_editor == null) return true;
				object v = EditorValue(_editor);
				SetData(row, col, v);
			}
			_validating = true;   // LeaveEdit while the editor is still there (its handler ends no edit), then AfterEdit
			try { OnLeaveEdit(new RowColEventArgs(row, col)); }
			finally { _validating = false; }
			if (_editor == null) return true;
			bool bFocus = _editor.ContainsFocus;
			DropEditor();
			if (bFocus && CanFocus) Focus();
			if (!cancel) OnAfterEdit(new RowColEventArgs(row, col));
			base.Invalidate();
			return true;
		}

		private static object EditorValue(Control ed)
		{
			var cb = ed as ComboBox;
			if (cb != null && cb.SelectedItem is MapItem) return ((MapItem)cb.SelectedItem).Key;
			if (cb != null) return cb.Text;
			var nud = ed as NumericUpDown;
			if (nud != null) return nud.Value;
			var dtp = ed as DateTimePicker;
			if (dtp != null) return dtp.Value;
			var chk = ed as CheckBox;
			if (chk != null) return chk.Checked;
			return ed.Text;
		}

		private void DropEditor()
		{
			Control ed = _editor;
			_editor = null;
			_editRow = _editCol = -1;
			if (ed == null) return;
			ed.KeyDown -= Editor_KeyDown;
			ed.KeyPress -= Editor_KeyPress;
			ed.KeyUp -= Editor_KeyUp;
			ed.Leave -= Editor_Leave;
			ed.LostFocus -= Editor_LostFocus;
			var cb = ed as ComboBox;
			if (cb != null) cb.DropDown -= Editor_DropDown;
			if (_ownEditor)
			{
				ed.Visible = false;
				Controls.Remove(ed);
				if (IsHandleCreated) BeginInvoke((MethodInvoker)ed.Dispose);   // it may be inside its own key event
				else ed.Dispose();
			}
			else
			{
				_editor = ed;
				ReleaseEditor();
				_editor = null;
			}
			_ownEditor = false;
		}

		// a control the code handed in as editor goes back where it came from
		private void ReleaseEditor()
		{
			Control ed = _editor;
			if (ed == null) return;
			if (ed.Parent != _editorParent)
			{
				if (ed.Parent != null) ed.Parent.Controls.Remove(ed);
				if (_editorParent != null) _editorParent.Controls.Add(ed);
			}
			ed.Bounds = _editorBounds;
			ed.Visible = _editorVisible;
			_editorParent = null;
		}

		private void Editor_KeyDown(object sender, KeyEventArgs e)
		{
			if (_editor == null) return;
			var ke = new KeyEditEventArgs(_editRow, _editCol, e);
			OnKeyDownEdit(ke);
			if (ke.Handled) { e.Handled = true; return; }
			bool bCombo = _editor is ComboBox && ((ComboBox)_editor).DroppedDown;
			switch (e.KeyCode)
			{
				case Keys.Escape:
					FinishEditing(true);
					e.Handled = true;
					break;
				case Keys.Enter:
					if (FinishEditing(false)) DoKeyAction(KeyActionEnter);
					e.Handled = true;
					break;
				case Keys.Tab:
					if (!FinishEditing(false)) { }
					else if (KeyActionTab != KeyActionEnum.None) DoKeyAction(KeyActionTab, e.Shift);
					else if (Parent != null) Parent.SelectNextControl(this, !e.Shift, true, true, true);
					e.Handled = true;
					break;
				case Keys.Up:
				case Keys.Down:
					if (_editor is ComboBox || _editor is NumericUpDown) break;
					int r = NextVisibleRow(_editRow, e.KeyCode == Keys.Up ? -1 : 1), c = _editCol;
					if (FinishEditing(false)) MoveCursor(r, c, false);
					e.Handled = true;
					break;
				case Keys.Left:
				case Keys.Right:
					if ((EditOptions & EditFlags.ExitOnLeftRightKeys) == 0 || bCombo) break;
					var tb = _editor as TextBoxBase;
					if (tb != null && (e.KeyCode == Keys.Left ? tb.SelectionStart > 0 : tb.SelectionStart < tb.TextLength)) break;
					int cc = NextVisibleCol(_editCol, e.KeyCode == Keys.Left ? -1 : 1), rr = _editRow;
					if (FinishEditing(false)) MoveCursor(rr, cc, false);
					e.Handled = true;
					break;
			}
			if (e.Handled) e.SuppressKeyPress = true;
		}

		private void Editor_KeyPress(object sender, KeyPressEventArgs e)
		{
			if (_editor == null) return;
			var ke = new KeyPressEditEventArgs(_editRow, _editCol, e.KeyChar);
			OnKeyPressEdit(ke);
			if (ke.Handled) e.Handled = true;
			else if (e.KeyChar == '\r' || e.KeyChar == '\t' || e.KeyChar == (char)27) e.Handled = true;
		}

		private void Editor_KeyUp(object sender, KeyEventArgs e)
		{
			if (_editor == null) return;
			var ke = new KeyEditEventArgs(_editRow, _editCol, e);
			OnKeyUpEdit(ke);
			if (ke.Handled) e.Handled = true;
		}

		// the focus going from the editor out of the grid is the grid's loss of focus; gone to another control of the window
		// (Mono makes it the active one before it moves) it ends the edit at once, as on Windows, before that control's click
		private void Editor_LostFocus(object sender, EventArgs e)
		{
			if (ContainsFocus || sender is ComboBox && ((ComboBox)sender).DroppedDown) return;
			base.OnLostFocus(e);
			Control a = FindForm();
			while (a is ContainerControl && ((ContainerControl)a).ActiveControl != null) a = ((ContainerControl)a).ActiveControl;
			if (_editor != null && a != null && a != this && !Contains(a)) FinishEditing(false);
		}

		private void Editor_Leave(object sender, EventArgs e)
		{
			if (_editor != null && !(_editor is ComboBox && ((ComboBox)_editor).DroppedDown)) BeginInvokeFinish();
		}

		private void BeginInvokeFinish()
		{
			if (!IsHandleCreated) { FinishEditing(false); return; }
			Control ed = _editor;
			BeginInvoke((MethodInvoker)delegate { if (_editor != null && _editor == ed && !ed.ContainsFocus) FinishEditing(false); });
		}

		private void Editor_DropDown(object sender, EventArgs e)
		{
			if (_editor != null) ComboDropDown?.Invoke(this, new RowColEventArgs(_editRow, _editCol));
		}

		// ---------------------------------------------------------------- sorting, searching, sizing

		private void SortByHeader(int col)
		{
			SortFlags order = Cols[col].Sort == SortFlags.Ascending ? SortFlags.Descending : SortFlags.Ascending;
			var e = new SortColEventArgs(col, order);
			BeforeSort?.Invoke(this, e);
			if (e.Cancel) return;
			if (!e.Handled) Sort(e.Order, col);
			AfterSort?.Invoke(this, new SortColEventArgs(col, e.Order));
		}

		public void Sort(SortFlags order, int col) { Sort(order, col, col); }

		public void Sort(SortFlags order, int col1, int col2)
		{
			if (col1 < 0 || col1 >= Cols.Count) return;
			int c1 = Math.Min(col1, col2), c2 = Math.Min(Math.Max(col1, col2), Cols.Count - 1);
			bool bDesc = (order & SortFlags.Descending) != 0;
			bool bCase = (order & SortFlags.IgnoreCase) == 0;
			SortRows(new Comparison<Row>((a, b) =>
			{
				for (int c = c1; c <= c2; c++)
				{
					int i = CompareValues(a.GetCell(Cols[c], false), b.GetCell(Cols[c], false), bCase);
					if (i != 0) return bDesc ? -i : i;
				}
				return 0;
			}));
			foreach (Column col in Cols) col.Sort = SortFlags.None;
			Cols[col1].Sort = bDesc ? SortFlags.Descending : SortFlags.Ascending;
			SortColumn = Cols[col1];
		}

		public void Sort(IComparer comparer) { SortRows((a, b) => comparer.Compare(a, b)); }

		public void ShowSortAt(SortFlags order, int col)
		{
			foreach (Column c in Cols) c.Sort = SortFlags.None;
			if (col >= 0 && col < Cols.Count) { Cols[col].Sort = order; SortColumn = Cols[col]; }
			base.Invalidate();
		}

		private void SortRows(Comparison<Row> cmp)
		{
			if (_editor != null) FinishEditing(false);
			int iFirst = Rows.Fixed;
			if (Rows.Count - iFirst < 2) return;
			Row cur = _row >= iFirst && _row < Rows.Count ? Rows[_row] : null;
			var l = Rows._items.Skip(iFirst).Cast<Row>().ToList();
			var sorted = l.OrderBy(r => r, Comparer<Row>.Create(cmp)).ToList();
			for (int i = 0; i < sorted.Count; i++) Rows._items[iFirst + i] = sorted[i];
			Rows.Renumber();
			if (cur != null) { _row = _rowSel = cur.Index; }
			LayoutChanged();
			base.Invalidate();
		}

		private static int CompareValues(Cell a, Cell b, bool bCaseSensitive)
		{
			object x = a == null ? null : a.Data, y = b == null ? null : b.Data;
			if (x == null || y == null) return x == null ? (y == null ? 0 : -1) : 1;
			if (x.GetType() == y.GetType() && x is IComparable && !(x is string)) return ((IComparable)x).CompareTo(y);
			double dx, dy;
			if (!(x is string && y is string) && double.TryParse(Convert.ToString(x), out dx) && double.TryParse(Convert.ToString(y), out dy)) return dx.CompareTo(dy);
			return string.Compare(Convert.ToString(x), Convert.ToString(y), bCaseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase);
		}

		public int FindRow(object objFind, int rowStart, int col, bool wrap)
		{
			return Find(rowStart, col, wrap, o => Equals(o, objFind) || o != null && objFind != null && Convert.ToString(o) == Convert.ToString(objFind));
		}

		public int FindRow(string strFind, int rowStart, int col, bool caseSensitive, bool fullMatch, bool wrap)
		{
			StringComparison sc = caseSensitive ? StringComparison.CurrentCulture : StringComparison.CurrentCultureIgnoreCase;
			return Find(rowStart, col, wrap, o =>
			{
				string s = Convert.ToString(o) ?? "";
				return fullMatch ? string.Equals(s, strFind ?? "", sc) : s.StartsWith(strFind ?? "", sc);
			});
		}

		private int Find(int rowStart, int col, bool wrap, Func<object, bool> match)
		{
			if (col < 0 || col >= Cols.Count) return -1;
			int n = Rows.Count;
			for (int i = 0; i < n; i++)
			{
				int r = rowStart + i;
				if (r >= n) { if (!wrap) break; r -= n; }
				if (r < 0) continue;
				Cell c = Rows[r].GetCell(Cols[col], false);
				if (match(c == null ? null : c.Data)) return r;
			}
			return -1;
		}

		public void AutoSizeCols() { AutoSizeCols(0, Cols.Count - 1, 0); }

		public void AutoSizeCols(int col1, int col2, int extraSpace)
		{
			BeginUpdate();
			for (int c = Math.Max(0, col1); c <= col2 && c < Cols.Count; c++) AutoSizeCol(c, extraSpace);
			EndUpdate();
		}

		public void AutoSizeCol(int col) { AutoSizeCol(col, 0); }

		public void AutoSizeCol(int col, int extraSpace)
		{
			if (col < 0 || col >= Cols.Count || !Cols[col].Visible) return;
			int w = 0;
			using (Graphics g = CreateGraphics())
			{
				for (int r = 0; r < Rows.Count; r++)
				{
					if (!Rows[r].Visible) continue;
					CellStyle st = GetStyleDisplay(r, col);
					string s = DisplayText(r, col, st);
					int wc = s.Length == 0 ? 0 : (int)Math.Ceiling(g.MeasureString(s, st.Font ?? Font).Width) + 6;
					if (GetCellCheck(r, col) != CheckEnum.None) wc += 18;
					Image img = GetCellImage(r, col);
					if (img != null) wc += img.Width + 4;
					w = Math.Max(w, wc);
				}
			}
			if (w > 0) Cols[col].Width = w + extraSpace;
		}

		public void AutoSizeRows() { AutoSizeRows(0, 0, Rows.Count - 1, Cols.Count - 1, 0, AutoSizeFlags.None); }

		/// <summary>
		/// The flags argument is ignored in this stub, so IgnoreHidden and SameSize change nothing,
		/// unlike C1FlexGrid, which honours them when it measures the rows.
		/// </summary>
		public void AutoSizeRows(int row1, int col1, int row2, int col2, int extraSpace, AutoSizeFlags flags)
		{
			BeginUpdate();
			using (Graphics g = CreateGraphics())
			{
				for (int r = Math.Max(0, row1); r <= row2 && r < Rows.Count; r++)
				{
					int h = 0;
					for (int c = Math.Max(0, col1); c <= col2 && c < Cols.Count; c++)
					{
						if (!Cols[c].Visible) continue;
						CellStyle st = GetStyleDisplay(r, c);
						string s = DisplayText(r, c, st);
						if (s.Length == 0) continue;
						SizeF sz = st.WordWrap ? g.MeasureString(s, st.Font ?? Font, Math.Max(1, ColWidthDisplay(Cols[c]) - 4)) : g.MeasureString(s, st.Font ?? Font);
						h = Math.Max(h, (int)Math.Ceiling(sz.Height) + 4);
					}
					if (h > 0) Rows[r].Height = h + extraSpace;
				}
			}
			EndUpdate();
		}

		public void AutoSizeRow(int row) { AutoSizeRows(row, 0, row, Cols.Count - 1, 0, AutoSizeFlags.None); }

		// ---------------------------------------------------------------- rows by item, filters

		public void RemoveItem(int index)
		{
			if (index < 0 || index >= Rows.Count) return;
			DataRowView drv = Rows[index]._dataItem;
			if (_dataView != null && drv != null && index >= Rows.Fixed) { drv.Delete(); return; }
			Rows.Remove(index);
		}

		public void RemoveItem() { RemoveItem(Rows.Count - 1); }

		public Row AddItem(string item)
		{
			Row r = Rows.Add();
			string[] a = (item ?? "").Split('\t');
			for (int c = 0; c < a.Length && c < Cols.Count; c++) SetData(r.Index, c, a[c]);
			return r;
		}

		public void ApplyFilters()
		{
			var ce = new CancelEventArgs();
			BeforeFilter?.Invoke(this, ce);
			if (ce.Cancel) return;
			BeginUpdate();
			for (int r = Rows.Fixed; r < Rows.Count; r++)
			{
				bool bShow = true;
				for (int c = 0; c < Cols.Count && bShow; c++)
				{
					IC1ColumnFilter f = Cols[c]._filter;
					if (f != null && f.IsActive && !f.Apply(GetData(r, c))) bShow = false;
				}
				Rows[r].Visible = bShow;
			}
			EndUpdate();
			AfterFilter?.Invoke(this, EventArgs.Empty);
		}

		public void ClearFilter()
		{
			foreach (Column c in Cols) c._filter = null;
			ApplyFilters();
		}

		// ---------------------------------------------------------------- data binding (a DataTable or DataView)

		public object DataSource
		{
			get { return _dataSource; }
			set
			{
				if (_dataView != null) _dataView.ListChanged -= DataView_ListChanged;
				_dataSource = value;
				// Only a DataTable or DataView binds in this stub; any other source, such as a
				// list or a BindingSource, leaves _dataView null and loads no rows, unlike
				// C1FlexGrid, which binds to those sources as well.
				_dataView = value is DataTable ? ((DataTable)value).DefaultView : value as DataView;
				if (_dataView != null) _dataView.ListChanged += DataView_ListChanged;
				LoadFromDataView(true);
			}
		}

		private bool _loadingData;

		private void DataView_ListChanged(object sender, ListChangedEventArgs e)
		{
			if (_loadingData) return;
			if (e.ListChangedType == ListChangedType.ItemChanged && e.NewIndex >= 0 && e.NewIndex < Rows.Count - Rows.Fixed)
			{
				LoadRow(Rows.Fixed + e.NewIndex, _dataView[e.NewIndex]);
				Invalidate();
				return;
			}
			LoadFromDataView(e.ListChangedType == ListChangedType.PropertyDescriptorChanged || e.ListChangedType == ListChangedType.PropertyDescriptorAdded || e.ListChangedType == ListChangedType.PropertyDescriptorDeleted);
		}

		private void LoadFromDataView(bool bColumns)
		{
			if (_dataView == null) return;
			_loadingData = true;
			BeginUpdate();
			try
			{
				if (_editor != null) FinishEditing(true);
				DataTable t = _dataView.Table;
				if (bColumns && AutoGenerateColumns)
				{
					int iFix = Math.Min(Cols.Fixed, 1);
					Cols.Count = 0;
					Cols.Count = iFix + t.Columns.Count;
					Cols.Fixed = iFix;
					for (int i = 0; i < t.Columns.Count; i++)
					{
						Column col = Cols[iFix + i];
						col.Name = t.Columns[i].ColumnName;
						if (t.Columns[i].DataType != typeof(string)) col.DataType = t.Columns[i].DataType;
					}
				}
				int iFixR = Math.Max(Rows.Fixed, 0);
				Rows.Count = iFixR + _dataView.Count;
				if (iFixR > 0)
					for (int c = 0; c < Cols.Count; c++) if (Cols[c].Name != null) Rows[0].GetCell(Cols[c], true).Data = t.Columns.Contains(Cols[c].Name) ? t.Columns[Cols[c].Name].Caption : Cols[c].Name;
				for (int i = 0; i < _dataView.Count; i++) LoadRow(iFixR + i, _dataView[i]);
				if (_row >= Rows.Count) _row = _rowSel = Rows.Count - 1;
			}
			finally
			{
				EndUpdate();
				_loadingData = false;
			}
			AfterDataRefresh?.Invoke(this, EventArgs.Empty);
		}

		private void LoadRow(int r, DataRowView drv)
		{
			Row row = Rows[r];
			row._dataItem = drv;
			for (int c = 0; c < Cols.Count; c++)
			{
				Column col = Cols[c];
				if (col.Name == null || !drv.Row.Table.Columns.Contains(col.Name)) continue;
				object o = drv[col.Name];
				row.GetCell(col, true).Data = o == DBNull.Value ? null : o;
			}
		}

		private void WriteBack(int row, int col, object value)
		{
			if (_dataView == null || _loadingData || row < Rows.Fixed) return;
			DataRowView drv = Rows[row]._dataItem;
			string sName = Cols[col].Name;
			if (drv == null || sName == null || !drv.Row.Table.Columns.Contains(sName)) return;
			_loadingData = true;
			try
			{
				drv.BeginEdit();
				drv[sName] = value ?? DBNull.Value;
				drv.EndEdit();
			}
			finally { _loadingData = false; }
		}

		// ---------------------------------------------------------------- designer column info, xml

		private void ParseColumnInfo(string sInfo)
		{
			if (string.IsNullOrEmpty(sInfo)) return;
			int iCols = sInfo.IndexOf("Columns:", StringComparison.Ordinal);
			string[] head = (iCols >= 0 ? sInfo.Substring(0, iCols) : sInfo).Split(',');
			int n;
			if (head.Length > 0 && int.TryParse(head[0], out n)) Cols.Count = n;
			if (head.Length > 1 && int.TryParse(head[1], out n)) Cols.Fixed = Math.Min(n, Cols.Count);
			if (head.Length > 5 && int.TryParse(head[5], out n) && n >= 0) Cols.DefaultSize = n;
			if (iCols < 0) return;
			foreach (string sEntry in sInfo.Substring(iCols + 8).Split('\t'))
			{
				int i = sEntry.IndexOf('{');
				int iCol;
				if (i <= 0 || !int.TryParse(sEntry.Substring(0, i), out iCol) || iCol >= Cols.Count) continue;
				Column col = Cols[iCol];
				foreach (string sPart in sEntry.Substring(i + 1).TrimEnd('}').Split(';'))
				{
					int j = sPart.IndexOf(':');
					if (j <= 0) continue;
					string sKey = sPart.Substring(0, j).Trim(), sVal = sPart.Substring(j + 1).Trim().Trim('"');
					bool b;
					switch (sKey)
					{
						case "Width": if (int.TryParse(sVal, out n)) col.Width = n; break;
						case "Name": col.Name = sVal; break;
						case "Caption": col.Caption = sVal; break;
						case "Visible": if (bool.TryParse(sVal, out b)) col.Visible = b; break;
						case "AllowEditing": if (bool.TryParse(sVal, out b)) col.AllowEditing = b; break;
						case "AllowSorting": if (bool.TryParse(sVal, out b)) col.AllowSorting = b; break;
						case "AllowResizing": if (bool.TryParse(sVal, out b)) col.AllowResizing = b; break;
						case "AllowDragging": if (bool.TryParse(sVal, out b)) col.AllowDragging = b; break;
						case "TextAlign": try { col.TextAlign = (TextAlignEnum)Enum.Parse(typeof(TextAlignEnum), sVal); } catch (ArgumentException) { } break;
						case "DataType": Type t = Type.GetType(sVal); if (t != null) col.DataType = t; break;
						case "Format": col.Format = sVal; break;
						case "ComboList": col.ComboList = sVal; break;
					}
				}
			}
		}

		/// <summary>
		/// This stub writes only the counts, each column's name, width and visibility, and the
		/// non-null cell data with its type name, in a layout of its own; styles, user data, images
		/// and checks are not saved, unlike C1FlexGrid, whose XML keeps far more of the grid.
		/// </summary>
		public void WriteXml(Stream stream)
		{
			var doc = new XmlDocument();
			XmlElement root = doc.CreateElement("C1FlexGrid");
			root.SetAttribute("Rows", Rows.Count.ToString(CultureInfo.InvariantCulture));
			root.SetAttribute("Cols", Cols.Count.ToString(CultureInfo.InvariantCulture));
			root.SetAttribute("FixedRows", Rows.Fixed.ToString(CultureInfo.InvariantCulture));
			root.SetAttribute("FixedCols", Cols.Fixed.ToString(CultureInfo.InvariantCulture));
			doc.AppendChild(root);
			for (int c = 0; c < Cols.Count; c++)
			{
				XmlElement ec = doc.CreateElement("Column");
				ec.SetAttribute("Index", c.ToString(CultureInfo.InvariantCulture));
				if (Cols[c].Name != null) ec.SetAttribute("Name", Cols[c].Name);
				ec.SetAttribute("Width", Cols[c].Width.ToString(CultureInfo.InvariantCulture));
				ec.SetAttribute("Visible", Cols[c].Visible.ToString());
				root.AppendChild(ec);
			}
			for (int r = 0; r < Rows.Count; r++)
				for (int c = 0; c < Cols.Count; c++)
				{
					object o = GetData(r, c);
					if (o == null) continue;
					XmlElement e = doc.CreateElement("Cell");
					e.SetAttribute("Row", r.ToString(CultureInfo.InvariantCulture));
					e.SetAttribute("Col", c.ToString(CultureInfo.InvariantCulture));
					e.SetAttribute("Type", o.GetType().FullName);
					e.InnerText = Convert.ToString(o, CultureInfo.InvariantCulture);
					root.AppendChild(e);
				}
			doc.Save(stream);
		}

		public void ReadXml(Stream stream)
		{
			var doc = new XmlDocument();
			doc.Load(stream);
			XmlElement root = doc.DocumentElement;
			BeginUpdate();
			try
			{
				Rows.Count = int.Parse(root.GetAttribute("Rows"), CultureInfo.InvariantCulture);
				Cols.Count = int.Parse(root.GetAttribute("Cols"), CultureInfo.InvariantCulture);
				Rows.Fixed = int.Parse(root.GetAttribute("FixedRows"), CultureInfo.InvariantCulture);
				Cols.Fixed = int.Parse(root.GetAttribute("FixedCols"), CultureInfo.InvariantCulture);
				Clear(ClearFlags.Content);
				foreach (XmlElement ec in root.GetElementsByTagName("Column"))
				{
					Column col = Cols[int.Parse(ec.GetAttribute("Index"), CultureInfo.InvariantCulture)];
					if (ec.HasAttribute("Name")) col.Name = ec.GetAttribute("Name");
					col.Width = int.Parse(ec.GetAttribute("Width"), CultureInfo.InvariantCulture);
					col.Visible = bool.Parse(ec.GetAttribute("Visible"));
				}
				foreach (XmlElement e in root.GetElementsByTagName("Cell"))
				{
					Type t = Type.GetType(e.GetAttribute("Type")) ?? typeof(string);
					object o = e.InnerText;
					try { o = Convert.ChangeType(e.InnerText, t, CultureInfo.InvariantCulture); } catch (Exception) { }
					Rows[int.Parse(e.GetAttribute("Row"), CultureInfo.InvariantCulture)].GetCell(Cols[int.Parse(e.GetAttribute("Col"), CultureInfo.InvariantCulture)], true).Data = o;
				}
			}
			finally { EndUpdate(); }
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && _dataView != null) _dataView.ListChanged -= DataView_ListChanged;
			base.Dispose(disposing);
		}
	}

	[Flags]
	public enum AutoSizeFlags { None = 0, IgnoreHidden = 1, SameSize = 2 }

	// the sort glyphs the grid draws; callers draw them themselves in owner-drawn headers
	public class Glyphs
	{
		private readonly Dictionary<GlyphEnum, Image> _images = new Dictionary<GlyphEnum, Image>();

		public Image this[GlyphEnum glyph]
		{
			get
			{
				Image img;
				if (_images.TryGetValue(glyph, out img)) return img;
				var bmp = new Bitmap(9, 5);
				using (Graphics g = Graphics.FromImage(bmp))
				{
					Point[] pts = glyph == GlyphEnum.Descending ? new[] { new Point(0, 0), new Point(8, 0), new Point(4, 4) } : new[] { new Point(0, 4), new Point(8, 4), new Point(4, 0) };
					g.FillPolygon(SystemBrushes.ControlDarkDark, pts);
				}
				_images[glyph] = bmp;
				return bmp;
			}
			set { _images[glyph] = value; }
		}
	}
}
