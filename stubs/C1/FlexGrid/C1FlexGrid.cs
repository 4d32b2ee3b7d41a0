// Stand-in for ComponentOne C1.Win.C1FlexGrid: a grid control on WinForms with the members the parts call.
using System;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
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

	public delegate void KeyPressEditEventHandler(object sender, KeyPressEditEventArgs e);

	public class C1FlexGrid : Control
	{
		public event KeyPressEditEventHandler KeyPressEdit;

		protected internal virtual void OnKeyPressEdit(KeyPressEditEventArgs e)
		{
			KeyPressEdit?.Invoke(this, e);
		}
	}
}
