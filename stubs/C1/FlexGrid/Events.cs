// Stand-in for ComponentOne C1.Win.C1FlexGrid: the event arguments and delegates the grid raises and the parts build.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
	public class RowColEventArgs : EventArgs
	{
		public RowColEventArgs(int row, int col) { Row = row; Col = col; }
		public int Row { get; private set; }
		public int Col { get; private set; }
		public bool Cancel { get; set; }
	}

	public class ValidateEditEventArgs : RowColEventArgs
	{
		public ValidateEditEventArgs(int row, int col, CheckEnum checkbox) : base(row, col) { Checkbox = checkbox; }
		public CheckEnum Checkbox { get; private set; }
	}

	public class RangeEventArgs : EventArgs
	{
		public RangeEventArgs(CellRange oldRange, CellRange newRange) { OldRange = oldRange; NewRange = newRange; }
		public CellRange OldRange { get; private set; }
		public CellRange NewRange { get; private set; }
		public bool Cancel { get; set; }
	}

	public class KeyEditEventArgs : KeyEventArgs
	{
		public KeyEditEventArgs(int row, int col, KeyEventArgs e) : base(e.KeyData) { Row = row; Col = col; }
		public int Row { get; private set; }
		public int Col { get; private set; }
	}

	public class KeyPressEditEventArgs : KeyPressEventArgs
	{
		public KeyPressEditEventArgs(int row, int col, char keyChar) : base(keyChar)
		{
			Row = row;
			Col = col;
		}

		public int Row { get; private set; }
		public int Col { get; private set; }
	}

	public class BeforeMouseDownEventArgs : MouseEventArgs
	{
		public BeforeMouseDownEventArgs(MouseEventArgs e) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { }
		public bool Cancel { get; set; }
	}

	public class SortColEventArgs : EventArgs
	{
		public SortColEventArgs(int col, SortFlags order) { Col = col; Order = order; }
		public int Col { get; private set; }
		public SortFlags Order { get; set; }
		public bool Cancel { get; set; }
		public bool Handled { get; set; }
	}

	public class ToolTipEventArgs : EventArgs
	{
		public ToolTipEventArgs(int row, int col, string text) { Row = row; Col = col; ToolTipText = text; }
		public int Row { get; private set; }
		public int Col { get; private set; }
		public string ToolTipText { get; set; }
		public bool Cancel { get; set; }
	}

	public class GetErrorInfoEventArgs : EventArgs
	{
		public GetErrorInfoEventArgs(int row, int col) { Row = row; Col = col; }
		public int Row { get; private set; }
		public int Col { get; private set; }
		public string ErrorText { get; set; }
	}

	public class OwnerDrawCellEventArgs : EventArgs
	{
		private readonly C1FlexGrid _grid;

		internal OwnerDrawCellEventArgs(C1FlexGrid grid, Graphics graphics, int row, int col, CellStyle style, Rectangle bounds, string text, Image image, bool measuring)
		{
			_grid = grid; Graphics = graphics; Row = row; Col = col; Style = style; Bounds = bounds; Text = text; Image = image; Measuring = measuring;
		}

		public Graphics Graphics { get; private set; }
		public int Row { get; private set; }
		public int Col { get; private set; }
		public Rectangle Bounds { get; private set; }
		public bool Measuring { get; private set; }
		public CellStyle Style { get; set; }
		public string Text { get; set; }
		public Image Image { get; set; }
		public bool Handled { get; set; }

		public void DrawCell() { DrawCell(DrawCellFlags.All); }

		public void DrawCell(DrawCellFlags flags)
		{
			_grid.PaintCell(Graphics, Row, Col, Bounds, Style, Text, Image, flags);
			if (flags == DrawCellFlags.All) Handled = true;
		}
	}

	public delegate void RowColEventHandler(object sender, RowColEventArgs e);
	public delegate void ValidateEditEventHandler(object sender, ValidateEditEventArgs e);
	public delegate void RangeEventHandler(object sender, RangeEventArgs e);
	public delegate void KeyEditEventHandler(object sender, KeyEditEventArgs e);
	public delegate void KeyPressEditEventHandler(object sender, KeyPressEditEventArgs e);
	public delegate void BeforeMouseDownEventHandler(object sender, BeforeMouseDownEventArgs e);
	public delegate void SortColEventHandler(object sender, SortColEventArgs e);
	public delegate void ToolTipEventHandler(object sender, ToolTipEventArgs e);
	public delegate void GetErrorInfoEventHandler(object sender, GetErrorInfoEventArgs e);
	public delegate void OwnerDrawCellEventHandler(object sender, OwnerDrawCellEventArgs e);
}
