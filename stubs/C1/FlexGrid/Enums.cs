// Stand-in for ComponentOne C1.Win.C1FlexGrid: the enumerations of the grid, with the members the parts use.
using System;

namespace C1.Win.C1FlexGrid.Util.BaseControls
{
	public enum BorderStyleEnum { None, FixedSingle, Fixed3D }
}

namespace C1.Win.C1FlexGrid
{
	public enum TextAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, GeneralTop, GeneralCenter, GeneralBottom }
	public enum ImageAlignEnum { LeftTop, LeftCenter, LeftBottom, CenterTop, CenterCenter, CenterBottom, RightTop, RightCenter, RightBottom, Scale, Stretch, Tile, Hide }
	public enum BorderStyleEnum { None, Flat, Double, Raised, Inset, Groove, Fillet, Dotted }
	public enum BorderDirEnum { Both, Horizontal, Vertical }
	public enum CheckEnum { None, Checked, Unchecked }
	public enum SelectionModeEnum { Default, Cell, CellRange, Row, RowRange, Column, ColumnRange, ListBox }
	public enum FocusRectEnum { None, Light, Heavy, Solid, Inset, Raised }
	public enum HighLightEnum { Never, Always, WithFocus }
	public enum ShowSortPositionEnum { None, Always, Text, AscendingOrder, Ascending }
	public enum HitTestTypeEnum { None, Cell, ColumnHeader, RowHeader, ColumnResize, RowResize, Checkbox, Scroll, FilterIcon, EditButton }
	public enum KeyActionEnum { None, MoveDown, MoveAcross }
	public enum ShowButtonsEnum { WhenEditing, WithFocus, Always, Never }
	public enum ColumnPickerSearchMode { None, Filter, BeginsWith, StartWith, Contains, ListBox, Queued, Off }
	[Flags]
	public enum SortFlags { None = 0, Ascending = 1, Descending = 2, IgnoreCase = 4, UseColSort = 8 }
	public enum AllowDraggingEnum { None, Columns, Rows, Both }
	public enum AllowSortingEnum { None, SingleColumn, Free }
	public enum AllowResizingEnum { None, Columns, Rows, Both }
	[Flags]
	public enum ScrollFlags { None = 0, AlwaysVisible = 1, ShowScrollTips = 2 }
	[Flags]
	public enum ClearFlags { Content = 1, Style = 2, UserData = 4, All = 7 }
	public enum DropModeEnum { None, Manual, Automatic }
	public enum DrawModeEnum { Normal, OwnerDraw }
	[Flags]
	public enum EditFlags { None = 0, AutoSearch = 1, CycleOnDoubleClick = 2, MultiCheck = 4, UseNumericEditor = 8, ExitOnLeftRightKeys = 16, ClearMultipleCells = 32, ClipSelection = 64 }
	public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, Spill, Nodes, FixedOnly, Custom }
	public enum AllowFiltering { Default, None, ByValue, ByCondition, Custom }
	public enum AutoSearchEnum { None, FromTop, FromCursor }
	public enum DragModeEnum { Manual, Automatic }
	[Flags]
	public enum DrawCellFlags { Background = 1, Border = 2, Content = 4, All = 7 }
	public enum VisualStyle { Custom, System }
	public enum ShowThemedHeadersEnum { None, Columns, Rows, Both }
	public enum GlyphEnum { Ascending, Descending, Checked, Unchecked }
	public enum DisplayEnum { TextOnly, ImageOnly, Stack, Overlay, None }
	public enum CellStyleEnum { Normal, Alternate, Fixed, Highlight, Focus, Editor, Search, Frozen, EmptyArea, SelectedRowHeader }
	public enum ConditionOperator { None, Equals, NotEquals, GreaterThan, GreaterThanOrEqualTo, LessThan, LessThanOrEqualTo, Contains, DoesNotContain, BeginsWith, EndsWith }
}
