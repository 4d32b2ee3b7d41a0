/*
 * A user control wraps one inner TextBox that shows and edits a single hardware parameter reached
 * through its DashObject. Enabled, conditional-enabled, read-only, colour and group-selection
 * state live in fields; most of their setters call setupTextBox, which fits the inner box one
 * pixel inside the control and recomputes enablement, colours and cursor in refresh.
 * SetControlText copies the parameter's current value into the box through setFormat. SetValue
 * works the other way: it parses the typed text, clamps it to the parameter range, writes it back,
 * reformats it and sends it to the host with UpdateToHost.
 */
namespace WinDashboard.UserControls;

using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard;

internal partial class ParameterTextBox : UserControl, IEnabled
{
	private DashObject _dashObject;

	private object _value;

	private bool _selected;

	private bool _enabled;

	private bool _readonly;

	private Color _foreColor;

	private Color _disabledForeColor;

	private Color _backColor;

	internal DashObject DashObject
	{
		get
		{
			return _dashObject;
		}
		set
		{
			_dashObject = value;
		}
	}

	/// <summary>
	/// Starts true, so the condition greys nothing out until a caller sets it to false.
	/// </summary>
	private bool _enabledCond = true;

	internal object Value
	{
		get
		{
			return _value;
		}
		set
		{
			_value = value;
		}
	}

	internal bool GroupSelected
	{
		get
		{
			return _selected;
		}
		set
		{
			_selected = value;
			setupTextBox();
		}
	}

	public bool IsEnabled
	{
		get
		{
			return _enabled;
		}
		set
		{
			_enabled = value;
			setupTextBox();
		}
	}

	internal bool IsEnabledCond
	{
		get
		{
			return _enabledCond;
		}
		set
		{
			_enabledCond = value;
			setupTextBox();
		}
	}

	/// <summary>
	/// Unlike the other state setters, this one does not call setupTextBox, so a change shows only
	/// after the next setupTextBox or Refresh.
	/// </summary>
	internal bool IsReadonly
	{
		get
		{
			return _readonly;
		}
		set
		{
			_readonly = value;
		}
	}

	internal string TextUC
	{
		get
		{
			return textBox1.Text;
		}
		set
		{
			textBox1.Text = value;
		}
	}

	internal Font FontUC
	{
		get
		{
			return textBox1.Font;
		}
		set
		{
			textBox1.Font = value;
		}
	}

	internal Color ForeColorUC
	{
		get
		{
			return _foreColor;
		}
		set
		{
			_foreColor = value;
			setupTextBox();
		}
	}

	internal int SelectionLength
	{
		get
		{
			return textBox1.SelectionLength;
		}
		set
		{
			textBox1.SelectionLength = value;
		}
	}

	internal Size SizeUC => textBox1.Size;

	internal HorizontalAlignment TextAlignUC
	{
		get
		{
			return textBox1.TextAlign;
		}
		set
		{
			textBox1.TextAlign = value;
		}
	}

	internal Color DisabledForeColorUC
	{
		get
		{
			return _disabledForeColor;
		}
		set
		{
			_disabledForeColor = value;
			setupTextBox();
		}
	}

	internal Color BackColorUC
	{
		get
		{
			return _backColor;
		}
		set
		{
			_backColor = value;
			setupTextBox();
		}
	}

	internal BorderStyle BorderStyleUC
	{
		get
		{
			return textBox1.BorderStyle;
		}
		set
		{
			textBox1.BorderStyle = value;
		}
	}

	/// <summary>
	/// Handlers attach straight to the inner box, so the sender they receive is textBox1, not this
	/// control.
	/// </summary>
	public event EventHandler GotFocusUC
	{
		add
		{
			textBox1.GotFocus += value;
		}
		remove
		{
			textBox1.GotFocus -= value;
		}
	}

	public event EventHandler LostFocusUC
	{
		add
		{
			textBox1.LostFocus += value;
		}
		remove
		{
			textBox1.LostFocus -= value;
		}
	}

	public event KeyPressEventHandler KeyPressUC
	{
		add
		{
			textBox1.KeyPress += value;
		}
		remove
		{
			textBox1.KeyPress -= value;
		}
	}

	public event KeyEventHandler KeyDownUC
	{
		add
		{
			textBox1.KeyDown += value;
		}
		remove
		{
			textBox1.KeyDown -= value;
		}
	}

	public event EventHandler LeaveUC
	{
		add
		{
			textBox1.Leave += value;
		}
		remove
		{
			textBox1.Leave -= value;
		}
	}

	public ParameterTextBox()
	{
		InitializeComponent();
		Paint += ParameterTextBox_Paint;
	}

	protected override void OnLoad(EventArgs e)
	{
		setupTextBox();
		base.OnLoad(e);
	}

	/// <summary>
	/// Keeps the inner box inset by one pixel on each side: a 104x22 control gives a 102x20 box at
	/// (1,1), leaving the frame that ParameterTextBox_Paint draws into.
	/// </summary>
	protected override void OnResize(EventArgs e)
	{
		textBox1.Size = new Size(Width - 2, Height - 2);
		textBox1.Location = new Point(1, 1);
		base.OnResize(e);
	}

	protected override void OnMove(EventArgs e)
	{
		base.OnMove(e);
	}

	public override void Refresh()
	{
		base.Refresh();
		refresh();
	}

	private void refresh()
	{
		try
		{
			// Edit mode forces the box enabled but read-only, so it can be clicked and
			// right-clicked while its text cannot be typed into.
			textBox1.Enabled = Global.IsEditMode || _enabled || _readonly;
			textBox1.ReadOnly = Global.IsEditMode || _readonly;
			// An empty strip replaces the TextBox's built-in edit menu; in edit mode
			// textBox1_MouseDown shows the control's own menu instead.
			textBox1.ContextMenuStrip = new ContextMenuStrip();

			// Active and condition met uses the configured colours, with the disabled colour for
			// read-only text. Active but condition unmet greys the box and disables it, overriding
			// the edit-mode enable above. Inactive only greys it.
			if (_enabled || _readonly)
			{
				if (_enabledCond)
				{
					textBox1.BackColor = BackColorUC;
					textBox1.ForeColor = _readonly ? DisabledForeColorUC : ForeColorUC;
				}
				else
				{
					textBox1.BackColor = SystemColors.ControlLight;
					textBox1.ForeColor = DisabledForeColorUC;
					textBox1.Enabled = false;
				}
			}
			else
			{
				textBox1.BackColor = SystemColors.ControlLight;
				textBox1.ForeColor = DisabledForeColorUC;
			}

			if (Global.IsEditMode)
			{
				textBox1.Cursor = Cursors.Hand;
			}

			// Outside edit mode the cursor shows whether typing is possible: an arrow when
			// read-only or not enabled, an I-beam otherwise. In edit mode it stays a hand.
			if (textBox1.ReadOnly || !IsEnabled)
			{
				if (!Global.IsEditMode)
				{
					textBox1.Cursor = Cursors.Arrow;
				}
			}
			else
			{
				if (!Global.IsEditMode)
				{
					textBox1.Cursor = Cursors.IBeam;
				}
			}
		}
		catch
		{ }
	}

	/// <summary>
	/// Repeats the OnResize sizing so the inset holds even when state changes before any resize.
	/// </summary>
	private void setupTextBox()
	{
		textBox1.Size = new Size(Width - 2, Height - 2);
		textBox1.Location = new Point(1, 1);
		refresh();
	}

	/// <summary>
	/// When group-selected, the control's own border is cleared and a light green line is drawn
	/// around the client area, inside the one-pixel margin around textBox1.
	/// </summary>
	private void ParameterTextBox_Paint(object sender, PaintEventArgs e)
	{
		if (GroupSelected)
		{
			this.BorderStyle = BorderStyle.None;
			ControlPaint.DrawBorder(e.Graphics, this.ClientRectangle, Color.LightGreen, ButtonBorderStyle.Solid);
		}
	}

	/// <summary>
	/// Re-raises the inner box's mouse events as this control's events; the coordinates stay
	/// relative to textBox1, which sits one pixel in from the control's corner.
	/// </summary>
	private void textBox1_MouseUp(object sender, MouseEventArgs e)
	{
		base.OnMouseUp(e);
	}

	private void textBox1_MouseMove(object sender, MouseEventArgs e)
	{
		base.OnMouseMove(e);
	}

	/// <summary>
	/// Only a right click in edit mode on an enabled box opens the control's ContextMenuStrip, at
	/// the click point.
	/// </summary>
	private void textBox1_MouseDown(object sender, MouseEventArgs e)
	{
		base.OnMouseDown(e);

		if (Global.IsEditMode && textBox1.Enabled && e.Button == MouseButtons.Right)
		{
			this.ContextMenuStrip?.Show(this, e.Location);
		}
	}

	/// <summary>
	/// Without both a parameter number and a parameter, the box and Value are cleared. Otherwise
	/// Value takes the parameter's fValue and setFormat chooses the text.
	/// </summary>
	internal void SetControlText()
	{
		string sValue = string.Empty;

		if (_dashObject.ParameterNumber != null && _dashObject.Parameter != null)
		{
			sValue = Global.MainParameters.GetParamFormat.Invoke(_dashObject.Parameter.lNumber, _dashObject.Parameter.fValue, true);
			Value = _dashObject.Parameter.fValue;

			if (this != null)				
				setFormat(Value);
		}
		else
		{
			TextUC = "";
			Value = string.Empty;
		}
	}

	/// <summary>
	/// For hex error-number parameters, bit 15 (32768) turns the text red and clears bits 15 and 14
	/// (49152). Otherwise bit 14 (16384) turns it magenta and is cleared, and with neither bit the
	/// fore colour is black. Example: 0x8012 shows red as "0012".
	/// </summary>
	private void setFormat(object oValue)
	{
		if (_dashObject.Parameter.bHexValue)
		{
			int i = Convert.ToInt32(oValue);

			if (Global.MainParameters.IsErrorNumber.Invoke(_dashObject.Parameter.lNumber))
			{
				if ((i & 32768) > 0)
				{
					this.DisabledForeColorUC = Color.Red;
					this.ForeColorUC = Color.Red;
					i = i & ~49152;
				}
				else
				{
					if ((i & 16384) > 0)
					{
						this.DisabledForeColorUC = Color.Magenta;
						this.ForeColorUC = Color.Magenta;
						i = i & ~16384;
					}
					else
					{
						this.ForeColorUC = Color.Black;
					}
				}
			}

			// The digit count follows the parameter's integer maximum: above 255 gives four
			// digits, so 10 shows as "000A"; otherwise two, "0A".
			if (_dashObject.Parameter.fIntMax > 255)
			{
				textBox1.MaxLength = 4;
				TextUC = string.Format("{0:X4}", i);
			}
			else
			{
				textBox1.MaxLength = 2;
				TextUC = string.Format("{0:X2}", i);
			}
		}
		else
		{
			// When the global clear-text flag is set, bit and clear-text parameters show the
			// ClearTextValues entry keyed by Value. A failed lookup leaves the text unchanged.
			textBox1.MaxLength = Parameters.MaxLengthParametersValue(_dashObject.Parameter);

			if (_dashObject.Parameter.bBit || (_dashObject.Parameter.ClearTextValues != null && _dashObject.Parameter.ClearTextValues.Count != 0))
			{
				if (Global.bBitParamsInClearText)
				{
					try
					{
						TextUC = DashObject.Parameter.ClearTextValues[Convert.ToInt32(Value)];
					}
					catch { }
				}
				else
				{
					TextUC = oValue.ToString();
				}
			}
			else
			{
				// Formats the parameter's stored fValue, not oValue.
				TextUC = Global.MainParameters.GetParamFormat.Invoke(_dashObject.Parameter.lNumber, _dashObject.Parameter.fValue, true);
				Value = oValue;
			}
		}
	}

	/// <summary>
	/// Requests are ignored while the inner box is read-only.
	/// </summary>
	internal void Select(int start, int length)
	{
		if (!textBox1.ReadOnly)
		{
			textBox1.Select(start, length);
		}
	}

	/// <summary>
	/// Empty text redisplays the parameter's current value without sending anything, except for a
	/// text parameter whose lNumber equals lFieldRefNumber, where the empty string is sent.
	/// Otherwise text parameters send the raw text, hex text is parsed as hex, and other text
	/// accepts a comma as decimal separator ("1,5" gives 1.5). Unparseable decimal text falls back
	/// to the current fValue.
	/// </summary>
	internal void SetValue()
	{
		try
		{
			double dCurValue;
			string sValue = "";

			if (!Global.MainParameters.NumberExist(DashObject.Parameter.lNumber))
				return;

			if (TextUC.Length == 0)
			{
				if (_dashObject.Parameter.bHexValue)
				{
					if (DashObject.Parameter.fIntMax > 255)
						TextUC = Convert.ToInt32(DashObject.Parameter.fValue).ToString("X4");
					else
						TextUC = Convert.ToInt32(DashObject.Parameter.fValue).ToString("X2");

					Value = TextUC;
				}
				else
				{
					if (DashObject.Parameter.ClearTextValues != null)
					{
						Value = DashObject.Parameter.fValue;
					}
					else
					{
						if ((DashObject.Parameter.bText) && (DashObject.Parameter.lNumber == DashObject.Parameter.lFieldRefNumber))
						{
							TextUC = string.Empty;
							Value = TextUC;
							Global.MainParameters.UpdateToHost(DashObject.Parameter, Value.ToString());
							return;
						}

						TextUC = DashObject.Parameter.fValue.ToString(DashObject.Parameter.sFormat);
						Value = TextUC;
					}
				}
			}
			else
			{
				if ((DashObject.Parameter.bText) && (DashObject.Parameter.lNumber == DashObject.Parameter.lFieldRefNumber))
				{
					Value = TextUC;
				}
				else
				{
					if (DashObject.Parameter.bHexValue)
					{
						sValue = TextUC;
						dCurValue = int.Parse(sValue, NumberStyles.HexNumber);
					}
					else
					{
						try
						{
							dCurValue = double.Parse(TextUC.Replace(",", "."), CultureInfo.InvariantCulture);
						}
						catch
						{
							dCurValue = DashObject.Parameter.fValue;
						}
					}

					// In range, with clear text active, a value that is not a key moves to the
					// first larger key in enumeration order: keys {0,2,4} and input 3 give 4. With
					// no larger key, FirstOrDefault yields key 0.
					if ((dCurValue <= DashObject.Parameter.fParMax) && (dCurValue >= DashObject.Parameter.fParMin))
					{
						if (Global.bBitParamsInClearText && DashObject.Parameter.ClearTextValues != null && DashObject.Parameter.ClearTextValues.Count != 0)
						{
							// if not exact match switch to closest larger value
							if (!DashObject.Parameter.ClearTextValues.ContainsKey(Convert.ToInt16(dCurValue)))
							{
								dCurValue = DashObject.Parameter.ClearTextValues.Where(x => x.Key > dCurValue).FirstOrDefault().Key;

								Value = dCurValue;
							}
							else
							{
								Value = dCurValue;
							}
						}
						else
						{
							Value = dCurValue;
						}
					}
					else
					{
						// Out of range values are clamped: with a 0..100 range, 150 becomes "100",
						// which is converted back to the double 100.
						if (dCurValue < DashObject.Parameter.fParMin)
						{
							Value = DashObject.Parameter.fParMin.ToString();
						}

						if (dCurValue > DashObject.Parameter.fParMax)
						{
							Value = DashObject.Parameter.fParMax.ToString();
						}

						DashObject.Parameter.fValue = Convert.ToDouble(Value);
					}

					DashObject.Parameter.fValue = Convert.ToDouble(Value);
					setFormat(Value.ToString());
				}

				// Parse failures, for example invalid hex, are caught below and shown by
				// ErrorMessageBox, and nothing is sent to the host.
				Global.MainParameters.UpdateToHost(DashObject.Parameter, Value.ToString());
			}
		}
		catch (Exception e)
		{
			Global.ErrorMessageBox(e);
		}
	}
}
