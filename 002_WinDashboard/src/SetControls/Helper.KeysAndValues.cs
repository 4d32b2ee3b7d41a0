/*
 * Builds WinForms controls from dashboard objects for paste and duplicate, handles edit-mode
 * keyboard shortcuts, writes run-mode input from on/off switches, check boxes, list boxes and
 * combo boxes back to bound parameters, and manages focus text selection and control selection.
 * Global.IsEditMode picks the path: in edit mode keys act on Global.SelectedControls and the
 * Selection held in CurrentForm.s, while in run mode each value handler finds its model object by
 * the control's Tag id on the page that owns the control. A value reaches the host only after
 * Global.MainParameters.NumberExist confirms the parameter number, and then through UpdateToHost.
 * SetSelection records CurPage, PrevPage and CurControl on that shared Selection before running
 * the selection routine chosen by Global.selectionType.
 */
using HqCommProtocol;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls.Enums;
using WinDashboard.Properties;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    internal partial class Helper
    {
		#region private functions

        /// <summary>
        ///  Paste an object from _pasteObj to _toPaste; Paste and Duplicate uses this function.
        /// </summary>
        /// <param name="pasteObj">Object to paste</param>
        /// <param name="bFromMenu">Called via Duplicate from the right click</param>
        /// <param name="ToPasteControl">Control in which to paste. If this is set pasteObj is the new object</param>
        /// <returns>The pasted object (Control)</returns>
        internal Control PasteObject(DashObject pasteObj, bool bFromMenu = false, Control ToPasteControl = null)
        {
            // Stays null when the exact runtime type of pasteObj matches none of the checks below;
            // because GetType() is compared with typeof, a subclass of a listed type does not
            // match, so callers must handle a null return.
            Control oPasted = null;
            
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Label))
            {
                // The checks are separate ifs, not else-ifs, but exact type equality means at most
                // one branch can match. Each branch passes this helper, the source object and
                // false for the same boolean argument.
                oPasted = new Label().Create(this, (global::WinDashboard.Dashboard.Label)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Textbox))
            {
                oPasted = new Textbox().Create(this, (global::WinDashboard.Dashboard.Textbox)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge1))
            {
                // Gauge1 to Gauge5 and Gauge7 also pass their GaugeType to Create, while Gauge6,
                // Gauge9 and Gauge10 do not.
                oPasted = new Gauge1().Create(this, ((global::WinDashboard.Dashboard.Gauge1)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge1)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge2))
            {
                oPasted = new Gauge2().Create(this, ((global::WinDashboard.Dashboard.Gauge2)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge2)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge3))
            {
                oPasted = new Gauge3().Create(this, ((global::WinDashboard.Dashboard.Gauge3)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge3)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge4))
            {
                oPasted = new Gauge4().Create(this, ((global::WinDashboard.Dashboard.Gauge4)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge4)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge5))
            {
                oPasted = new Gauge5().Create(this, ((global::WinDashboard.Dashboard.Gauge5)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge5)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge6))
            {
                oPasted = new Gauge6().Create(this, (global::WinDashboard.Dashboard.Gauge6)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge7))
            {
                oPasted = new Gauge7().Create(this, ((global::WinDashboard.Dashboard.Gauge7)pasteObj).GaugeType, (global::WinDashboard.Dashboard.Gauge7)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge9))
            {
                oPasted = new Gauge9().Create(this, (global::WinDashboard.Dashboard.Gauge9)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Gauge10))
            {
                oPasted = new Gauge10().Create(this, (global::WinDashboard.Dashboard.Gauge10)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.BulbImage))
            {
                // BulbImage is the only type that receives bFromMenu and ToPasteControl; for every
                // other type these two parameters have no effect.
                oPasted = new BulbImage().Create(this, (global::WinDashboard.Dashboard.BulbImage)pasteObj, false, 
                    bFromMenu, ToPasteControl);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Line))
            {
                oPasted = new Line().Create(this, ((global::WinDashboard.Dashboard.Line)pasteObj).LineType, (global::WinDashboard.Dashboard.Line)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Rectangle))
            {
                oPasted = new Rectangle().Create(this, (global::WinDashboard.Dashboard.Rectangle)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Circle))
            {
                oPasted = new Circle().Create(this, (global::WinDashboard.Dashboard.Circle)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Image))
            {
                ImageBox imgBox = new Image().Create(this, ((global::WinDashboard.Dashboard.Image)pasteObj).File, (global::WinDashboard.Dashboard.Image)pasteObj, false);
				// added to avoid 'Access to the GDI+(Graphics device interface plus ) object is writing into a file 
  				// that is already being used by another piece of processing code' 
               	imgBox.LoadAsync(((global::WinDashboard.Dashboard.Image)pasteObj).File);
				// The ImageBox is returned as the pasted control after its asynchronous load has
				// started.
				oPasted = imgBox;
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.OnOff))
            {
                oPasted = new OnOff().Create(this, (global::WinDashboard.Dashboard.OnOff)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Checkbox))
            {
                oPasted = new Checkbox().Create(this, (global::WinDashboard.Dashboard.Checkbox)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Listbox))
            {
                oPasted = new Listbox().Create(this, (global::WinDashboard.Dashboard.Listbox)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Combobox))
            {
                oPasted = new Combobox().Create(this, (global::WinDashboard.Dashboard.Combobox)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.NumericUpDown))
            {
                oPasted = new NumericUpDown().Create(this, (global::WinDashboard.Dashboard.NumericUpDown)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.FlowLayoutPanel))
            {
                oPasted = new FlowLayoutPanel().Create(this, (WinDashboard.Dashboard.FlowLayoutPanel)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Button))
            {
                oPasted = new Button().Create(this, (global::WinDashboard.Dashboard.Button)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.LTLcontainer))
            {
                oPasted = new LTLcontainer().Create(this, (global::WinDashboard.Dashboard.LTLcontainer)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.LNLcontainer))
            {
                oPasted = new LNLcontainer().Create(this, (global::WinDashboard.Dashboard.LNLcontainer)pasteObj, false);
            }
            if (pasteObj.GetType() == typeof(global::WinDashboard.Dashboard.Rhombus))
            {
                oPasted = new Rhombus().Create(this, (global::WinDashboard.Dashboard.Rhombus)pasteObj, false);
            }
            // Null here means pasteObj had an unlisted type.
            return oPasted;
        }

        /// <summary>
        /// On KeyDown: keyboard shortcuts in edit mode (delete, copy, paste, cut, undo, redo, 
        /// property grid, escape) and F2 for the parameters
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        /// <param name="e">Args</param>
        internal void GlobalKeyHandler(Object sender, KeyEventArgs e)
        {
            // Every shortcut below except F2 acts only in edit mode.
            if (Global.IsEditMode)
            {
                List<Pages> PageList = FindActivePage();
                // CurPage becomes the first page marked Selected among those from FindActivePage,
                // or null if none is; the Escape branch later looks up dashboard objects on this
                // page.
                CurrentForm.s.CurPage = PageList.Where(c => c.Selected == true).FirstOrDefault();
                switch (e.KeyCode)
                {
                    case Keys.Return: //Handled by keypress
                        e.SuppressKeyPress = true;
                        break;
                    case Keys.Delete:
                        // Delete is left alone when the property grid has focus, when the focused
                        // control's parent is the ribbon, or when nothing is selected, so those
                        // controls keep their normal Delete behaviour.
                        if (CurrentForm.ActiveControl.Name == "userPropertyGrid" ||
                            Functions.GetParent(CurrentForm.ActiveControl).GetType() == typeof(C1.Win.Ribbon.C1Ribbon) ||
                            Global.SelectedControls.Count == 0)
                            return;

                        // Objects are removed only if the user answers Yes. The key press is
                        // suppressed whichever answer is given.
                        if (MessageBox.Show(Global.sLanguage[1644], Global.sLanguage[847], MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) == DialogResult.Yes)
                        {
                            DeleteAll();
                            CutCopyButtonEnabled(false);
                        }
                        e.SuppressKeyPress = true;
                        break;
                    default:
                        break;
                }
                // Modifiers must equal Control exactly, so Ctrl+Shift+C or Ctrl+Alt+C does not
                // copy. The same holds for V, X, Z and Y below.
                if (e.KeyCode == Keys.C && e.Modifiers == Keys.Control)
                {
                    if (CurrentForm.ActiveControl == CurrentForm.userPropertyGrid ||
                            Global.SelectedControls.Count == 0)
                        return;
                    // Copy and cut pass true as the third argument of CopyObject, paste passes
                    // false; otherwise the calls are the same.
                    CopyObject(null, false, true, false);
                    PasteButtonEnabled(true);
                }
                if (e.KeyCode == Keys.V && e.Modifiers == Keys.Control)
                {
                    // Paste needs a focused control that carries a Tag, and not the property grid.
                    if (CurrentForm.ActiveControl == CurrentForm.userPropertyGrid ||
                            CurrentForm.ActiveControl.Tag == null)
                        return;
                    CopyObject(null, false, false, false);
                }
                if (e.KeyCode == Keys.X && e.Modifiers == Keys.Control)
                {
                    if (CurrentForm.ActiveControl == CurrentForm.userPropertyGrid ||
                            Global.SelectedControls.Count == 0)
                        return;
                    // Cut copies first and then deletes, because DeleteAll would remove the
                    // selection that CopyObject reads. Unlike Delete, it asks for no confirmation.
                    CopyObject(null, false, true, false);
                    DeleteAll();
                    PasteButtonEnabled(true);
                    CutCopyButtonEnabled(false);
                }
                if (e.KeyCode == Keys.Z && e.Modifiers == Keys.Control)
                {
                    CurrentForm.Undo();
                }
                if (e.KeyCode == Keys.Y && e.Modifiers == Keys.Control)
                {
                    CurrentForm.Redo();
                }
                if (e.KeyCode == Keys.F4)
                {
                    // The visibility flag is set before ShowPropertyGrid is called.
                    Global.bGridPropertyVisible = true;
                    CurrentForm.ShowPropertyGrid();
                }
                //ESC - go one control back if possible
                if (e.KeyCode == Keys.Escape && 
                    Global.SelectedControls.Count > 0)
                {
                    // Escape during a move puts each selected control back at the Location stored
                    // on its DashObject, found by the control's Tag id on CurPage, then clears the
                    // move flags.
                    if (Global.bIsMove)
                    {
                        foreach (var item in Global.SelectedControls)
                        {
                            DashObject dashObject = Functions.GetDashObjectbyId(item.Tag.ToString(), CurrentForm.s.CurPage);
                            item.Location = dashObject.Location;
                        }
                        // With exactly one control selected, the resize rectangle is restored from
                        // Global.prevState: Hide becomes Show and Delete becomes Create. Any other
                        // state leaves the rectangle untouched.
                        if (Global.SelectedControls.Count == 1)
                        {
                            DBPanel panel = Functions.FindPanelOfControl(Global.SelectedControls[0]);
                            if(Global.prevState == SizableRectAction.Hide)
                                panel.DrawResizeRectangle(SizableRectAction.Show);
                            if (Global.prevState == SizableRectAction.Delete)
                                panel.DrawResizeRectangle(SizableRectAction.Create);
                        }
                        Global.bIsMove = false;
                        _isRemoveSelection = false;
                    }
                    else
                    {
                        // Without a move in progress, Escape selects the page itself. The current
                        // page is stored as PrevPage first.
                        CurrentForm.s.PrevPage = CurrentForm.s.CurPage;
                        CurrentForm.s.SelectionPage();
                    }
                }
                // Holding Ctrl during a move, once past the first move step, swaps in the cursor
                // loaded from the move_m resource. Its Tag "cloneCursor" marks that cursor.
                if (e.Modifiers == Keys.Control && Global.bIsMove && !_isFirstMove)
                {
                    CurrentForm.Cursor = new Cursor(new MemoryStream(Properties.Resources.move_m)) { Tag = "cloneCursor" };
                }
            }
            // F2 works in both edit and run mode, but not when kProgramLightVersion is set. The
            // key event and the current form are passed to MainParameters.
            if (e.KeyCode == Keys.F2 && !Global.kProgramLightVersion)
            {
                Form xForm = CurrentForm;
                Global.MainParameters.GlobalKeyHandler(e, out xForm);
                e.SuppressKeyPress = true;
            }
        }

        /// <summary>
        /// on Value change the Parameter; OnOff
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        /// <param name="e">Args</param>
        internal void OffValueChanged(Object sender, EventArgs e)
        {
            // The outer catch swallows every exception without a message, for example a parent
            // without a Tag or no OnOff with a matching id.
            try
            {
                if (Global.IsEditMode == false)
                {
                    // The id comes from the TrackBar's parent, not the TrackBar itself, so the
                    // switch's container must carry the Tag.
                    string id = ((TrackBar)sender).Parent.Tag.ToString();
                    global::WinDashboard.Dashboard.OnOff onOff = Functions.FindPageOfControl(sender).OnOffs.Where(x => x.Id == id).FirstOrDefault();
                    if (onOff.Parameter != null)
                    {
                        try
                        {
                            // A parameter number that MainParameters does not know ends the
                            // handler silently, and nothing is sent.
                            if (Global.MainParameters.NumberExist(onOff.Parameter.lNumber) == false)
                                return;

                            // Only a TrackBar value of 1 writes 1. Any other value writes 0, so a
                            // value of 2 would also send 0.
                            if (((TrackBar)sender).Value == 1)
                                onOff.Parameter.fValue = 1;
                            else
                                onOff.Parameter.fValue = 0;
                            
                            Global.MainParameters.UpdateToHost(onOff.Parameter);
                        }
                        catch
                        {
                            // A failure in the check or the update shows message 1647. The
                            // no-parameter case below shows a different, resource-based message
                            // instead.
                            MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1);
                        }
                    }
                    else
                        MessageBox.Show(Resources.ParameterNotSet, Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1);

                }
            }
            catch
            { }
        }

        /// <summary>
        /// on Value change the Parameter; Checkbox
        /// </summary>
        /// <param name="sender">Object sending the event</param> 
        /// <param name="e">Args</param>
        internal void CheckBoxCheckChanged(Object sender, EventArgs e)
        {
            // The cast and the OnOff-style lookup below are outside any try, so only the block
            // that checks and sends the value is guarded.
            C1.Win.C1Input.C1CheckBox checkBox = (C1.Win.C1Input.C1CheckBox)sender;
            if (Global.IsEditMode == false)
            {
                string id = checkBox.Tag.ToString();
                global::WinDashboard.Dashboard.Checkbox checkB = Functions.FindPageOfControl(sender).Checkboxes.Where(x => x.Id == id).FirstOrDefault();
                if (checkB.Parameter != null)
                {
                    try
                    {
                        if (Global.MainParameters.NumberExist(checkB.Parameter.lNumber) == false)
                            return;

                        // Hex parameters are treated as bit fields, and the box changes one bit.
                        // The bit number is 1-based: it comes from ControlBit32 when fIntMax
                        // exceeds 255, otherwise from ControlBit16. For example, a ControlBit16 of
                        // 3 gives bit index 2.
                        if (checkB.Parameter.bHexValue)
                        {
                            int bit;
                            if (checkB.Parameter.fIntMax > 255)
                                bit = Convert.ToInt16(checkB.ControlBit32) - 1;
                            else
                                bit = Convert.ToInt16(checkB.ControlBit16) - 1;

                            // The bit takes the value 1 or 0 from Checked, reversed when bIsInvert
                            // is set; for example, a checked inverted box writes 0. All other bits
                            // come from the current fValue converted to an integer.
                            int newValue =  Functions.SetValueInBits(Convert.ToInt32(checkB.Parameter.fValue), bit,
                                checkB.bIsInvert ? Convert.ToByte(!checkBox.Checked) : Convert.ToByte(checkBox.Checked));

                            // A result above fParMax is rejected: the message is shown, the box
                            // returns to its unset state (checked when inverted, unchecked
                            // otherwise), and nothing is sent to the host.
                            if (newValue > checkB.Parameter.fParMax)
                            {
                                MessageBox.Show(Global.sLanguage[1838], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1);
                                checkBox.Checked = checkB.bIsInvert ? true : false;
                                return;
                            }
                            checkB.Parameter.fValue = newValue;
                            Global.MainParameters.UpdateToHost(checkB.Parameter);
                        }
                        else //ORIGINAL
                        {
                            // Non-hex parameters are written only when the box state differs from
                            // the state the stored value implies. Example: with bIsInvert and
                            // fValue 0 the expected state is checked; unchecking gives Checked
                            // false, which differs, so fValue becomes 1 and is sent.
                            if (checkBox.Checked != (checkB.bIsInvert ? 
                                !Convert.ToBoolean(checkB.Parameter.fValue) : Convert.ToBoolean(checkB.Parameter.fValue)))
                            {
                                checkB.Parameter.fValue = checkB.bIsInvert ? 
                                    Convert.ToByte(!checkBox.Checked) : Convert.ToByte(checkBox.Checked);
                                Global.MainParameters.UpdateToHost(checkB.Parameter);
                            }
                        }
                    }
                    catch
                    {
                        MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1);
                    }
                }
                else
                    MessageBox.Show(Resources.ParameterNotSet, Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1);
            }
        }

        /// <summary>
        /// on Selection change the Parameter; Listbox and Combobox
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        /// <param name="e">Args</param>
        internal void ListboxSelectionChanged(Object sender, EventArgs e)
        {
            // ListBox and C1ComboBox are handled in two separate try blocks, matched by exact
            // type, and each block swallows its exceptions silently. A selection index of -1 or a
            // failed id lookup therefore ends without a message.
            if (Global.IsEditMode == false)
            {
                string key = "";
                bool possibleValues = true;
                Pages page = Functions.FindPageOfControl(sender);
                string id = "";
                try
                {
                    if (sender.GetType() == typeof(ListBox))
                    {
                        ListBox listBox = (ListBox)sender;
                        id = listBox.Tag.ToString();
                        // The key is the text of the selected item.
                        key = listBox.Items[listBox.SelectedIndex].ToString();

                        global::WinDashboard.Dashboard.Listbox listBoxTLL = page.Listboxes.Where(x => x.Id == id).FirstOrDefault();

                        // possibleValues is true only when a parameter is bound and it has at
                        // least one possible value.
                        if (listBoxTLL.Parameter == null || listBoxTLL.Parameter.ParPossibleValues.Count == 0)
                            possibleValues = false;
                        else
                            possibleValues = true;

                        if (possibleValues)
                        {
                            // With possible values, items start with a bracketed number, and the
                            // text between the first character and the first ']' is kept. For
                            // example, "[3] Fast" gives "3", which is parsed into Key.
                            if (!string.IsNullOrEmpty(key))
                                key = key.Substring(1, key.IndexOf(']') - 1);

                            listBoxTLL.Key = Convert.ToInt32(key);
                        }

                        if (listBoxTLL.Parameter != null)
                        {
                            try
                            {
                                if (Global.MainParameters.NumberExist(listBoxTLL.Parameter.lNumber) == false)
                                    return;

                                // With possible values the parsed Key is sent. Otherwise the whole
                                // item text must parse as a number, for example "12.5"; if it does
                                // not, message 1647 is shown.
                                if (possibleValues)
                                    listBoxTLL.Parameter.fValue = Convert.ToDouble(listBoxTLL.Key);
                                else
                                    listBoxTLL.Parameter.fValue = Convert.ToDouble(key);
                                
                                Global.MainParameters.UpdateToHost(listBoxTLL.Parameter);
                            }
                            catch
                            {
                                MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1);
                            }

                        }
                        else
                            MessageBox.Show(Resources.ParameterNotSet, Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1);
                    }
                }
                catch { }
                try
                {
                    if (sender.GetType() == typeof(C1.Win.C1Input.C1ComboBox))
                    {
                        C1.Win.C1Input.C1ComboBox comboBox = (C1.Win.C1Input.C1ComboBox)sender;

                        // Unlike the ListBox, the combo box takes its id from its parent's Tag.
                        id = comboBox.Parent.Tag.ToString();
                        // The key is the combo box's Value as text, and it is parsed the same way
                        // as the ListBox item above.
                        key = ((C1.Win.C1Input.C1TextBox)comboBox).Value.ToString();

                        global::WinDashboard.Dashboard.Combobox comboBoxTLL = page.Comboboxes.Where(x => x.Id == id).FirstOrDefault();

                        if (comboBoxTLL.Parameter == null || comboBoxTLL.Parameter.ParPossibleValues.Count == 0)
                            possibleValues = false;
                        else
                            possibleValues = true;
                        if (possibleValues)
                        {
                            if (!string.IsNullOrEmpty(key))
                                key = key.Substring(1, key.IndexOf(']') - 1);

                            comboBoxTLL.Key = Convert.ToInt32(key);
                        }

                        if (comboBoxTLL.Parameter != null)
                        {
                            try
                            {
                                if (Global.MainParameters.NumberExist(comboBoxTLL.Parameter.lNumber) == false)
                                    return;

                                if (possibleValues)
                                    comboBoxTLL.Parameter.fValue = Convert.ToDouble(comboBoxTLL.Key);
                                else
                                    comboBoxTLL.Parameter.fValue = Convert.ToDouble(key);
                                
                                Global.MainParameters.UpdateToHost(comboBoxTLL.Parameter);
                            }
                            catch
                            {
                                MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1);
                            }

                        }
                        else
                            MessageBox.Show(Resources.ParameterNotSet, Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1);
                    }
                }
                catch { }
            }
        }

        /// <summary>
        /// Select the text on GotFocus for Textboxes and NumericEdits; if edit mode is Active hide the caret in Control
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        /// <param name="e">Args</param>
        internal void GotFocus(Object sender, EventArgs e)
        {
            try
            {
                // Only controls whose exact type is TextBox take this branch; a subclass does not.
                if (sender.GetType() == typeof(TextBox))
                {
                    TextBox textbox = (TextBox)sender;

                    // In edit mode the caret is hidden, but the text is still selected below
                    // unless the box is read-only.
                    if (Global.IsEditMode == true)
                        HideCaret(textbox.Handle);
                    else
                    {
                        // In run mode the enclosing ParameterTextBox or LTLcontainer supplies the
                        // DashObject. Any other parent makes the cast throw, and the error is
                        // reported through ErrorMessageBox.
                        Control parent = Functions.GetParentTextBox((Control)sender);
                        DashObject dash;
                        if (parent is ParameterTextBox pTxt)
                        {
                            dash = pTxt.DashObject;
                            // A disabled or condition-disabled box hides its caret but still goes
                            // on to the parameter checks.
                            if (!pTxt.IsEnabled || !pTxt.IsEnabledCond)
                                HideCaret(textbox.Handle);
                        }
                        else
                        {
                            var lttl = (global::WinDashboard.UserControls.LTLcontainer)parent;
                            dash = lttl.DashObject;
                            if (!lttl.IsEnabled || !lttl.IsEnabledCond)
                                HideCaret(textbox.Handle);
                        }
                        // These returns skip the text selection, so in run mode text is selected
                        // only for boxes bound to a parameter number that MainParameters knows.
                        if (dash == null)
                            return;
                        if (dash.Parameter == null)
                            return;
                        if (Global.MainParameters.NumberExist(dash.Parameter.lNumber) == false)
                            return;
                    }

                    // BeginInvoke posts the selection to the message queue, so it runs after the
                    // current focus handling has finished instead of inside it.
                    if (!textbox.ReadOnly)
                        textbox.BeginInvoke(new Action(() => textbox.Select(0, textbox.TextLength)));
                }

                // NumericEdit skips the parameter checks. In run mode the caret is hidden on its
                // second child control, which is cast to TextBox below for the text length.
                if (sender.GetType() == typeof(NumericEdit))
                {
                    NumericEdit numeric = (NumericEdit)sender;

                    if (Global.IsEditMode == true)
                        HideCaret(numeric.Handle);
                    else
                    {
                        if (!numeric.IsEnabled || !numeric.IsEnabledCond)
                            HideCaret(numeric.Controls[1].Handle);
                    }

                    // Selects all the text of that inner TextBox, again deferred with BeginInvoke.
                    if (!numeric.ReadOnly)
                        numeric.BeginInvoke(new Action(() => numeric.Select(0, ((TextBox)numeric.Controls[1]).TextLength)));
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Handler for LostFocus of Textboxes and NumericEdits
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        /// <param name="e">Args</param>
        internal void LostFocus(Object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Global public function; set selection and implements all the controls pasted on selected page
        /// </summary>
        /// <param name="sender">Object sending the event</param>
        internal void SetSelection(Object sender)
        {
            try
            {
                Selection selectionPage = CurrentForm.s;

                // toSet records whether RemoveSelectionGroups reported a change; it decides below
                // whether the control or group combo is refilled.
                bool toSet = Selection.RemoveSelectionGroups();

                // CurPage is the page that owns the clicked control. PrevPage is the page still
                // marked Selected in the dashboard, read before any selection change marks the new
                // page.
                selectionPage.CurPage = Functions.FindPageOfControl(sender);
                selectionPage.PrevPage = Global.MainDashboard.PageList.Where(n => n.Selected == true).FirstOrDefault();
                selectionPage.CurControl = null;

                
                CurrentForm.SetPageButtonsEnabled(true);

                // A click on the page panel itself, matched by exact type DBPanel, selects the
                // page instead of a control.
                if (sender.GetType() == typeof(DBPanel))
                {
                    //SELECTION PAGE
                    selectionPage.CurControl = (DBPanel)sender;
                    selectionPage.SelectionPage();
                }
                else
                {
                    //CONTROL CLICKED
                    CutCopyButtonEnabled(true);
                    // A RadioButton stands for its parent, so the containing control becomes
                    // CurControl and is looked up by id.
                    if (sender.GetType() == typeof(RadioButton))
                        selectionPage.CurControl = ((Control)sender).Parent;
                    else
                        selectionPage.CurControl = (Control)sender;

                    selectionPage.CurDashObject = Functions.GetDashObjectbyId(Functions.GetControlId(selectionPage.CurControl), selectionPage.CurPage);

                    // wSearchMask is set from the object type: FlowLayoutPanel and OnOff give 2,
                    // Checkbox and BulbImage give 3, and all other types give 1.
                    if (selectionPage.CurDashObject.GetType() == typeof(global::WinDashboard.Dashboard.FlowLayoutPanel)
                        || selectionPage.CurDashObject.GetType() == typeof(global::WinDashboard.Dashboard.OnOff))
                        Global.wSearchMask = 2;
                    else if (selectionPage.CurDashObject.GetType() == typeof(global::WinDashboard.Dashboard.Checkbox)
                        || selectionPage.CurDashObject.GetType() == typeof(global::WinDashboard.Dashboard.BulbImage))
                        Global.wSearchMask = 3;
                    else
                        Global.wSearchMask = 1;

                    if (selectionPage.PrevPage != null)
                    {
                        // Moving between pages of different PageType changes the page selection.
                        // After groups were removed, the control or group combo is refilled and
                        // the current page is selected if it is not already.
                        if (selectionPage.PrevPage.PageType != selectionPage.CurPage.PageType)
                        {
                            selectionPage.ChangePageSelection(false);
                        }
                        if (toSet)
                        {
                            CurrentForm.userPropertyGrid.FillComboBoxControlsOrGroups(false);
                            if (!selectionPage.CurPage.Selected)
                                selectionPage.ChangePageSelection(false);
                        }
                    }

                    // Runs the selection routine for Global.selectionType; a value not listed here
                    // runs none of them.
                    switch (Global.selectionType)
                    {
                        case SelectionType.None:
                            selectionPage.SelectionNone();
                            break;
                        case SelectionType.Create:
                            selectionPage.SelectionCreate();
                            break;
                        case SelectionType.Simple:
                            selectionPage.SelectionSimple();
                            break;
                        case SelectionType.GroupCtrl:
                            selectionPage.SelectionGroupCtrl();
                            break;
                        case SelectionType.Group:
                            selectionPage.SelectionGroup();
                            break;
                    }
                }

                // This runs for both the page branch and the control branch whenever the sender is
                // a TransparentHost.
                if (sender is TransparentHost)
                {
                    ((TransparentHost)sender).ActivateHostParent();
                }

                // The status shows the size and location of CurControl, which is the panel for a
                // page click and the selected control otherwise.
                CurrentForm.ShowSizeLocationInStatus(selectionPage.CurControl);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        #endregion
    }
}
