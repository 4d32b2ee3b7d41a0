// Stand-in for ComponentOne C1.Win.C1List: C1Combo on the WinForms ComboBox (list from DataSource or items, text,
// selection, Close and RowChange events). Only the members the parts call; look-only properties are held.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1List
{
	public enum ComboStyleEnum { DropdownCombo, SimpleCombo, DropdownList }
	public enum DataModeEnum { Normal, AddItem, Storage }

	public class C1Combo : ComboBox, ISupportInitialize
	{
		public C1Combo() { DropDownStyle = ComboBoxStyle.DropDown; }

		public event EventHandler Close;
		public event EventHandler RowChange;

		public ComboStyleEnum ComboStyle
		{
			get { return DropDownStyle == ComboBoxStyle.DropDownList ? ComboStyleEnum.DropdownList : DropDownStyle == ComboBoxStyle.Simple ? ComboStyleEnum.SimpleCombo : ComboStyleEnum.DropdownCombo; }
			set { DropDownStyle = value == ComboStyleEnum.DropdownList ? ComboBoxStyle.DropDownList : value == ComboStyleEnum.SimpleCombo ? ComboBoxStyle.Simple : ComboBoxStyle.DropDown; }
		}
		public bool ColumnHeaders { get; set; } = true;
		public int ColumnWidth { get { return DropDownWidth; } set { if (value > 0) DropDownWidth = value; } }
		public BorderStyle BorderStyle { get; set; }
		public HorizontalAlignment TextAlign { get; set; }
		public DataModeEnum DataMode { get; set; }
		public bool RowTracking { get; set; }
		public bool AllowColSelect { get; set; }
		public string Caption { get; set; } = "";
		public CharacterCasing CharacterCasing { get; set; }
		public Color DeadAreaBackColor { get; set; }
		public List<Image> Images { get; } = new List<Image>();
		public long MatchEntryTimeout { get; set; } = 2000;
		public Cursor MouseCursor { get; set; }
		public string PropBag { get; set; }
		public Color RowSubDividerColor { get; set; }

		/// <summary>The list source; a table shows its first column.</summary>
		public new object DataSource
		{
			get { return base.DataSource; }
			set
			{
				// This stub shows only the first column of a table source, as plain combo text.
				// The ComponentOne C1Combo drops down a grid that shows all of the source's
				// columns.
				DataTable table = value as DataTable ?? ((value as BindingSource)?.DataSource as DataTable);
				if (table != null && table.Columns.Count > 0) DisplayMember = table.Columns[0].ColumnName;
				base.DataSource = value;
			}
		}

		public void CloseCombo() { DroppedDown = false; }
		public void BeginInit() { }
		public void EndInit() { }

		protected override void OnDropDownClosed(EventArgs e) { base.OnDropDownClosed(e); Close?.Invoke(this, EventArgs.Empty); }
		protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); RowChange?.Invoke(this, EventArgs.Empty); }
	}
}
