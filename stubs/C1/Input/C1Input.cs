// Stand-in for ComponentOne C1.Win.C1Input (C1TextBox, C1ComboBox, C1DropDownControl, C1CheckBox, C1Button,
// C1Label, C1SplitButton and their helper types) and C1.Win.Calendar (C1DateEdit): thin WinForms controls that hold
// a Value, show it as text and raise the events the parts handle. Only the members the parts call.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace C1.Win.C1Input
{
	public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black, Windows7, VS2012Like }
	public enum FormatTypeEnum { DefaultFormat, UseEvent, CustomFormat, GeneralNumber, Currency, FixedPoint, StandardNumber, Percent, Scientific, Integer, Hexadecimal, YesNo, TrueFalse, OnOff, GeneralDate, LongDate, ShortDate, LongTime, ShortTime }
	[Flags] public enum FormatInfoInheritFlags { None = 0, CustomFormat = 1, FormatType = 2, NullText = 4, EmptyAsNull = 8, TrimStart = 16, TrimEnd = 32, CaseSensitive = 64, MaxLength = 128, All = 511 }
	[Flags] public enum DropDownControlButtonFlags { None = 0, UpDown = 1, DropDown = 2, Modal = 4, Custom = 8 }
	public enum DropDownStyle { Default, DropDownList }
	public enum DropDownFormAlignmentEnum { Default, Left, Right }
	public enum InitialSelectionEnum { Default, SelectAll, CaretAtEnd, CaretAtStart, Select }
	public enum PreValidationTypeEnum { ExactList, Wildcards, RegexPattern, Number }
	[Flags] public enum NumericInputKeyFlags { None = 0, F9 = 1, Minus = 2, Plus = 4, Decimal = 8, X = 16, All = 31 }
	public enum FormatTargetEnum { ValueForDisplay, ValueForEdit }

	public class FormatInfo
	{
		public FormatTypeEnum FormatType { get; set; }
		public string CustomFormat { get; set; } = "";
		public FormatInfoInheritFlags Inherit { get; set; } = FormatInfoInheritFlags.All;
	}
	public class ErrorInfo { public bool ShowErrorMessage { get; set; } = true; }
	public class PreValidation { public PreValidationTypeEnum Validation { get; set; } }
	public class InputStyle { public Color HotItemBackColor { get; set; } public Color HotItemBorderColor { get; set; } public Color HotItemForeColor { get; set; } }
	public class ButtonImages { public Image DropImage { get; set; } }
	public class DropDownCalendar { public RightToLeft RightToLeft { get; set; } public VisualStyle VisualStyle { get; set; } }

	public class FormatEventArgs : EventArgs
	{
		public FormatEventArgs(FormatTargetEnum target, object value, string text) { Target = target; Value = value; Text = text; }
		public FormatTargetEnum Target { get; private set; }
		public object Value { get; private set; }
		public string Text { get; set; }
	}
	public delegate void FormatEventHandler(object sender, FormatEventArgs e);

	public class UpDownButtonClickEventArgs : EventArgs
	{
		public UpDownButtonClickEventArgs(int delta) { Delta = delta; }
		public int Delta { get; private set; }
		public bool Done { get; set; }
	}
	public delegate void UpDownButtonClickEventHandler(object sender, UpDownButtonClickEventArgs e);

	public class TooltipShowingEventArgs : EventArgs
	{
		public TooltipShowingEventArgs(int index, Rectangle bounds, string text, C1.Win.C1SuperTooltip.C1SuperTooltip tooltip)
		{ Index = index; Bounds = bounds; Text = text; Tooltip = tooltip; X = bounds.Right; Y = bounds.Top; }
		public int Index { get; private set; }
		public Rectangle Bounds { get; private set; }
		public string Text { get; set; }
		public C1.Win.C1SuperTooltip.C1SuperTooltip Tooltip { get; private set; }
		public int X { get; set; }
		public int Y { get; set; }
		public bool Cancel { get; set; }
	}
	public delegate void TooltipShowingEventHandler(object sender, TooltipShowingEventArgs e);

	/// <summary>Text box holding a typed Value; shows it through DisplayFormat (or the Formatting event).</summary>
	public class C1TextBox : TextBox, ISupportInitialize
	{
		object _value = "";
		bool _bSetting;

		public C1TextBox() { base.Text = ""; }

		public event EventHandler ValueChanged;
		public event FormatEventHandler Formatting;

		public Type DataType { get; set; } = typeof(string);
		/// <summary>
		/// EditMask is only stored in this stub and never restricts or shapes what is typed, unlike
		/// C1TextBox, which applies the mask to input.
		/// </summary>
		public string EditMask { get; set; } = "";
		public FormatInfo DisplayFormat { get; } = new FormatInfo();
		public FormatInfo EditFormat { get; } = new FormatInfo();
		public ErrorInfo ErrorInfo { get; } = new ErrorInfo();
		public PreValidation PreValidation { get; } = new PreValidation();
		public InitialSelectionEnum InitialSelection { get; set; }
		public NumericInputKeyFlags NumericInputKeys { get; set; }
		public VisualStyle VisualStyle { get; set; }
		public bool TrimStart { get; set; }

		[Bindable(true)]
		public object Value
		{
			get { return _value; }
			set
			{
				object v = Coerce(value);
				bool bChanged = !Equals(v, _value);
				_value = v;
				_bSetting = true;
				try { base.Text = FormatValue(v); } finally { _bSetting = false; }
				if (bChanged) OnValueChanged(EventArgs.Empty);
			}
		}

		object Coerce(object value)
		{
			if (value == null || value is DBNull || DataType == null || DataType == typeof(string)) return value is string || value == null ? value : Convert.ToString(value, CultureInfo.CurrentCulture);
			if (DataType.IsInstanceOfType(value)) return value;
			try { return Convert.ChangeType(value, DataType, CultureInfo.CurrentCulture); } catch { return value; }
		}

		/// <summary>
		/// Number formats such as Currency, Percent, FixedPoint or Integer fall through to plain
		/// Convert.ToString here, and EditFormat is never consulted while editing, unlike
		/// C1TextBox, which formats the value by the chosen type for both display and edit.
		/// </summary>
		protected virtual string FormatValue(object v)
		{
			string sText = v == null || v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);
			if (DisplayFormat.FormatType == FormatTypeEnum.UseEvent)
			{
				FormatEventArgs e = new FormatEventArgs(FormatTargetEnum.ValueForDisplay, v, sText);
				Formatting?.Invoke(this, e);
				return e.Text;
			}
			if (DisplayFormat.FormatType == FormatTypeEnum.CustomFormat && v is IFormattable && !string.IsNullOrEmpty(DisplayFormat.CustomFormat))
				return ((IFormattable)v).ToString(DisplayFormat.CustomFormat, CultureInfo.CurrentCulture);
			if (v is DateTime)
			{
				DateTime d = (DateTime)v;
				switch (DisplayFormat.FormatType)
				{
					case FormatTypeEnum.LongDate: return d.ToLongDateString();
					case FormatTypeEnum.LongTime: return d.ToLongTimeString();
					case FormatTypeEnum.ShortTime: return d.ToShortTimeString();
					case FormatTypeEnum.GeneralDate: return d.ToString(CultureInfo.CurrentCulture);
					default: return d.ToShortDateString();
				}
			}
			return sText;
		}

		protected override void OnTextChanged(EventArgs e)
		{
			if (!_bSetting)
			{
				object v = Coerce(base.Text);
				if (!Equals(v, _value)) { _value = v; base.OnTextChanged(e); OnValueChanged(EventArgs.Empty); return; }
			}
			base.OnTextChanged(e);
		}

		protected virtual void OnValueChanged(EventArgs e) { ValueChanged?.Invoke(this, e); }

		public void BeginInit() { }
		public void EndInit() { }
	}

	/// <summary>Form shown under a C1DropDownControl when its drop button is pressed.</summary>
	public class DropDownForm : Form
	{
		public DropDownForm()
		{
			FormBorderStyle = FormBorderStyle.None;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.Manual;
			Size = new Size(150, 150);
		}
		internal C1DropDownControl OwnerControl { get; set; }
		protected override void OnDeactivate(EventArgs e) { base.OnDeactivate(e); Hide(); }
	}

	/// <summary>Text box with a drop button that opens its DropDownForm.</summary>
	public class C1DropDownControl : C1TextBox
	{
		readonly Button _btnDrop = new Button();
		DropDownForm _frmDropDown;

		public C1DropDownControl()
		{
			_btnDrop.Dock = DockStyle.Right;
			_btnDrop.Width = 16;
			_btnDrop.Image = ArrowImage();
			_btnDrop.FlatStyle = FlatStyle.Flat;
			_btnDrop.Cursor = Cursors.Arrow;
			_btnDrop.TabStop = false;
			_btnDrop.Click += (s, e) => { if (DroppedDown) CloseDropDown(); else OpenDropDown(); };
			Controls.Add(_btnDrop);
		}

		static Bitmap ArrowImage()
		{
			Bitmap b = new Bitmap(9, 5);
			using (Graphics g = Graphics.FromImage(b)) g.FillPolygon(Brushes.Black, new[] { new Point(0, 0), new Point(8, 0), new Point(4, 4) });
			return b;
		}

		public event CancelEventHandler BeforeDropDownOpen;
		public event EventHandler ModalButtonClick;

		public DropDownForm DropDownForm
		{
			get { return _frmDropDown; }
			set { _frmDropDown = value; if (value != null) value.OwnerControl = this; }
		}
		public DropDownFormAlignmentEnum DropDownFormAlign { get; set; }
		public DropDownStyle DropDownStyle { get { return ReadOnly ? DropDownStyle.DropDownList : DropDownStyle.Default; } set { ReadOnly = value == DropDownStyle.DropDownList; if (ReadOnly) BackColor = SystemColors.Window; } }
		public Padding ImagePadding { get; set; }
		/// <summary>
		/// TextDetached is only stored here, so the text always follows Value, unlike
		/// C1DropDownControl, where setting it detaches the text from the value.
		/// </summary>
		public bool TextDetached { get; set; }
		public int GapHeight { get; set; }
		public ButtonImages ButtonImages { get; } = new ButtonImages();
		internal void ShowDropImage() { if (ButtonImages.DropImage != null) _btnDrop.Image = ButtonImages.DropImage; }
		DropDownControlButtonFlags _visibleButtons = DropDownControlButtonFlags.DropDown;
		public DropDownControlButtonFlags VisibleButtons
		{
			get { return _visibleButtons; }
			set { _visibleButtons = value; _btnDrop.Visible = (value & (DropDownControlButtonFlags.DropDown | DropDownControlButtonFlags.Modal)) != 0; }
		}
		public bool DroppedDown
		{
			get { return _frmDropDown != null && _frmDropDown.Visible; }
			set { if (value) OpenDropDown(); else CloseDropDown(); }
		}

		public virtual void OpenDropDown()
		{
			if ((VisibleButtons & DropDownControlButtonFlags.Modal) != 0 && (VisibleButtons & DropDownControlButtonFlags.DropDown) == 0)
			{ ModalButtonClick?.Invoke(this, EventArgs.Empty); return; }
			ShowDropImage();
			CancelEventArgs e = new CancelEventArgs();
			BeforeDropDownOpen?.Invoke(this, e);
			if (e.Cancel || _frmDropDown == null) return;
			Point pt = PointToScreen(new Point(0, Height));
			if (DropDownFormAlign == DropDownFormAlignmentEnum.Right) pt.X = PointToScreen(new Point(Width, 0)).X - _frmDropDown.Width;
			_frmDropDown.Location = pt;
			_frmDropDown.Show(FindForm());
			_frmDropDown.Activate();
		}

		public virtual void CloseDropDown() { _frmDropDown?.Hide(); }

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (e.Button == MouseButtons.Left && DropDownStyle == DropDownStyle.DropDownList && _btnDrop.Visible) { if (DroppedDown) CloseDropDown(); else OpenDropDown(); }
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && _frmDropDown != null && !_frmDropDown.IsDisposed) _frmDropDown.Dispose();
			base.Dispose(disposing);
		}
	}

	/// <summary>Drop-down combo: an item list shown in an XView on its DropDownForm; Value/Text follow the selected item.</summary>
	public class C1ComboBox : C1DropDownControl
	{
		readonly ComboItemView _view;
		int _wSelectedIndex = -1;

		public C1ComboBox()
		{
			Items = new ComboBoxItemList(this);
			_view = new ComboItemView(this) { Dock = DockStyle.Fill };
			DropDownForm frm = new DropDownForm();
			frm.Controls.Add(_view);
			DropDownForm = frm;
		}

		public event EventHandler SelectedIndexChanged;
		public event EventHandler SelectedItemChanged;
		public event TooltipShowingEventHandler TooltipShowing;

		public ComboBoxItemList Items { get; private set; }
		public bool AllowSpinLoop { get; set; }
		public InputStyle Style { get; } = new InputStyle();
		/// <summary>
		/// Neither image list is ever drawn in this stub's item list, unlike C1ComboBox, which
		/// shows item images from them.
		/// </summary>
		public ImageList ImageList { get; set; }
		public ImageList ItemsImageList { get; set; }
		/// <summary>
		/// ItemsDisplayMember and ItemsValueMember are ignored here, and every item is shown and
		/// matched by Convert.ToString of the whole item, unlike C1ComboBox, which reads the named
		/// members for display text and value.
		/// </summary>
		public string ItemsDisplayMember { get; set; } = "";
		public string ItemsValueMember { get; set; } = "";
		public bool ShowTooltip { get; set; }
		public bool InterceptArrowKeys { get; set; } = true;
		public int DropDownWidth { get; set; }

		public int SelectedIndex
		{
			get { return _wSelectedIndex; }
			set
			{
				if (value < -1 || value >= Items.Count) throw new ArgumentOutOfRangeException(nameof(value));
				if (value == _wSelectedIndex) return;
				_wSelectedIndex = value;
				Value = value < 0 ? (object)"" : ItemText(Items[value]);
				SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
				SelectedItemChanged?.Invoke(this, EventArgs.Empty);
			}
		}

		public object SelectedItem
		{
			get { return _wSelectedIndex >= 0 && _wSelectedIndex < Items.Count ? Items[_wSelectedIndex] : null; }
			set { SelectedIndex = value == null ? -1 : Items.IndexOf(value); }
		}

		internal string ItemText(object item) { return Convert.ToString(item, CultureInfo.CurrentCulture); }

		internal void ItemsChanged()
		{
			if (_wSelectedIndex >= Items.Count) _wSelectedIndex = -1;
			_view.Invalidate();
		}

		protected override void OnValueChanged(EventArgs e)
		{
			int wIndex = -1;
			for (int i = 0; i < Items.Count; i++) if (ItemText(Items[i]) == Convert.ToString(Value)) { wIndex = i; break; }
			if (wIndex != _wSelectedIndex) { _wSelectedIndex = wIndex; SelectedIndexChanged?.Invoke(this, EventArgs.Empty); SelectedItemChanged?.Invoke(this, EventArgs.Empty); }
			base.OnValueChanged(e);
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			if (InterceptArrowKeys && Items.Count > 0 && (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down))
			{
				int w = SelectedIndex + (e.KeyCode == Keys.Down ? 1 : -1);
				if (AllowSpinLoop) w = (w + Items.Count) % Items.Count; else w = Math.Max(0, Math.Min(Items.Count - 1, w));
				SelectedIndex = w;
				e.Handled = true;
			}
			base.OnKeyDown(e);
		}

		public override void OpenDropDown()
		{
			DropDownForm.Width = Math.Max(DropDownWidth, Width);
			DropDownForm.Height = Math.Min(Math.Max(1, Items.Count), 12) * _view.RowHeight + 4;
			_view.Hover(SelectedIndex);
			base.OpenDropDown();
		}

		internal void Pick(int wIndex) { CloseDropDown(); SelectedIndex = wIndex; Focus(); }

		internal void RaiseTooltipShowing(int wIndex, Rectangle rect)
		{
			if (!ShowTooltip || TooltipShowing == null) return;
			C1.Win.C1SuperTooltip.C1SuperTooltip tip = _view.Tooltip;
			TooltipShowingEventArgs e = new TooltipShowingEventArgs(wIndex, rect, ItemText(Items[wIndex]), tip);
			TooltipShowing(this, e);
			if (e.Cancel) tip.Hide(); else tip.Show(e.Text, _view, new Point(e.X, e.Y));
		}

		/// <summary>The list drawn on the drop-down form.</summary>
		sealed class ComboItemView : C1.Framework.XView
		{
			readonly C1ComboBox _owner;
			internal readonly C1.Win.C1SuperTooltip.C1SuperTooltip Tooltip = new C1.Win.C1SuperTooltip.C1SuperTooltip();
			public ComboItemView(C1ComboBox owner) { _owner = owner; BackColor = SystemColors.Window; }
			internal int RowHeight { get { return Font.Height + 2; } }
			protected override int ElementCount { get { return _owner.Items.Count; } }
			protected override Rectangle ElementBounds(int wIndex) { return new Rectangle(0, wIndex * RowHeight, ClientSize.Width, RowHeight); }
			protected override void OnElementHovered(int wIndex) { if (wIndex >= 0) _owner.RaiseTooltipShowing(wIndex, ElementBounds(wIndex)); }
			internal void Hover(int wIndex) { SetHovered(wIndex); }
			protected override void OnMouseClick(MouseEventArgs e) { base.OnMouseClick(e); int w = e.Y / RowHeight; if (w < _owner.Items.Count) _owner.Pick(w); }
			protected override void OnPaint(PaintEventArgs e)
			{
				for (int i = 0; i < _owner.Items.Count; i++)
				{
					Rectangle r = ElementBounds(i);
					bool bHot = i == HoveredIndex;
					if (bHot) e.Graphics.FillRectangle(SystemBrushes.Highlight, r);
					TextRenderer.DrawText(e.Graphics, _owner.ItemText(_owner.Items[i]), Font, r, bHot ? SystemColors.HighlightText : ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
				}
			}
		}
	}

	public class ComboBoxItemList : Collection<object>
	{
		readonly C1ComboBox _owner;
		internal ComboBoxItemList(C1ComboBox owner) { _owner = owner; }
		protected override void InsertItem(int index, object item) { base.InsertItem(index, item); _owner.ItemsChanged(); }
		protected override void RemoveItem(int index) { base.RemoveItem(index); _owner.ItemsChanged(); }
		protected override void SetItem(int index, object item) { base.SetItem(index, item); _owner.ItemsChanged(); }
		protected override void ClearItems() { base.ClearItems(); _owner.ItemsChanged(); }
	}

	public class C1Label : Label, ISupportInitialize
	{
		object _value;
		public object Value { get { return _value; } set { _value = value; Text = Convert.ToString(value, CultureInfo.CurrentCulture); } }
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class C1CheckBox : CheckBox, ISupportInitialize
	{
		public void BeginInit() { }
		public void EndInit() { }
		public object Value { get { return Checked; } set { Checked = value != null && !(value is DBNull) && Convert.ToBoolean(value, CultureInfo.CurrentCulture); } }
		public Color BorderColor { get; set; }
		public BorderStyle BorderStyle { get; set; }
	}

	public class C1Button : Button, ISupportInitialize
	{
		public void BeginInit() { }
		public void EndInit() { }
		public VisualStyle VisualStyle { get; set; }
		public VisualStyle VisualStyleBaseStyle { get; set; }
	}

	public class DropDownItem : Component
	{
		public string Text { get; set; } = "";
		public object Tag { get; set; }
	}
	public class DropDownItemCollection : Collection<DropDownItem> { }
	public class DropDownItemClickedEventArgs : EventArgs
	{
		public DropDownItemClickedEventArgs(DropDownItem item) { ClickedItem = item; }
		public DropDownItem ClickedItem { get; private set; }
	}
	public delegate void DropDownItemClickedEventHandler(object sender, DropDownItemClickedEventArgs e);

	/// <summary>Button whose right part opens a menu of its Items; a chosen item raises DropDownItemClicked.</summary>
	public class C1SplitButton : Button, ISupportInitialize
	{
		public void BeginInit() { }
		public void EndInit() { }
		const int ARROW_WIDTH = 16;
		ContextMenuStrip _menu;

		public event DropDownItemClickedEventHandler DropDownItemClicked;

		public DropDownItemCollection Items { get; } = new DropDownItemCollection();
		public bool UseVisualStyleForeColor { get; set; }
		public ImageList DropDownImageList { get; set; }

		public bool DroppedDown
		{
			get { return _menu != null && _menu.Visible; }
			set
			{
				if (!value) { _menu?.Close(); return; }
				_menu?.Dispose();
				_menu = new ContextMenuStrip();
				foreach (DropDownItem item in Items)
				{
					DropDownItem it = item;
					_menu.Items.Add(it.Text, null, (s, e) => DropDownItemClicked?.Invoke(this, new DropDownItemClickedEventArgs(it)));
				}
				_menu.Show(this, new Point(0, Height));
			}
		}

		protected override void OnMouseUp(MouseEventArgs mevent)
		{
			if (mevent.Button == MouseButtons.Left && mevent.X >= Width - ARROW_WIDTH && Items.Count > 0) { DroppedDown = true; return; }
			base.OnMouseUp(mevent);
		}

		protected override void OnClick(EventArgs e)
		{
			if (PointToClient(Cursor.Position).X >= Width - ARROW_WIDTH && Items.Count > 0) return;
			base.OnClick(e);
		}

		protected override void OnPaint(PaintEventArgs pevent)
		{
			base.OnPaint(pevent);
			int x = Width - ARROW_WIDTH;
			pevent.Graphics.DrawLine(SystemPens.ControlDark, x, 4, x, Height - 4);
			Point[] pts = { new Point(x + 4, Height / 2 - 2), new Point(x + 12, Height / 2 - 2), new Point(x + 8, Height / 2 + 2) };
			pevent.Graphics.FillPolygon(Enabled ? SystemBrushes.ControlText : SystemBrushes.GrayText, pts);
		}
	}
}

namespace C1.Win.Calendar
{
	using C1.Win.C1Input;

	/// <summary>Date box: Value is a DateTime shown in the text; the up/down keys step the date by one day.</summary>
	public class C1DateEdit : C1DropDownControl
	{
		readonly MonthCalendar _calendar = new MonthCalendar();

		public C1DateEdit()
		{
			DataType = typeof(DateTime);
			DropDownForm frm = new DropDownForm();
			_calendar.Dock = DockStyle.Fill;
			_calendar.MaxSelectionCount = 1;
			_calendar.DateSelected += (s, e) => { Value = _calendar.SelectionStart.Date + ValueTime(); CloseDropDown(); };
			frm.Controls.Add(_calendar);
			frm.Size = _calendar.Size;
			DropDownForm = frm;
			Value = DateTime.Today;
		}

		public event UpDownButtonClickEventHandler UpDownButtonClick;

		TimeSpan ValueTime() { return Value is DateTime ? ((DateTime)Value).TimeOfDay : TimeSpan.Zero; }

		public DropDownCalendar Calendar { get; } = new DropDownCalendar();
		public bool AutoChangePosition { get; set; }
		public FormatTypeEnum FormatType { get { return DisplayFormat.FormatType; } set { DisplayFormat.FormatType = value; } }
		public bool WrapDateTimeFields { get; set; }
		public Color BorderColor { get; set; }

		public override void OpenDropDown()
		{
			if (Value is DateTime) _calendar.SetDate((DateTime)Value);
			base.OpenDropDown();
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			if ((e.KeyCode == Keys.Up || e.KeyCode == Keys.Down) && (VisibleButtons & DropDownControlButtonFlags.UpDown) != 0)
			{
				UpDownButtonClickEventArgs a = new UpDownButtonClickEventArgs(e.KeyCode == Keys.Up ? 1 : -1);
				UpDownButtonClick?.Invoke(this, a);
				if (!a.Done && Value is DateTime) Value = ((DateTime)Value).AddDays(a.Delta);
				e.Handled = true;
			}
			base.OnKeyDown(e);
		}
	}
}
