/*
 * Removes dashboard controls and their page bookkeeping, and filters and commits keyboard input
 * for the parameter-bound numeric edits and text boxes. It also reports a control's panel position
 * on the ribbon, stacks two images into one bitmap, checks whether a file can be opened, and
 * applies the docking-tab layout for run or edit mode. The input handlers take a DashObject from
 * the owning NumericEdit/LNLcontainer or ParameterTextBox/LTLcontainer and do nothing if it has no
 * Parameter. In edit mode they swallow keys or skip work. The numeric handlers share the bIsEnter
 * field: NumericUpDownKeyDown sets it on Enter, NumericUpDownValueChanged reads it to choose how a
 * clear-text value is committed, then clears it.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.IO;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using C1.Win.C1FlexGrid;
using WinDashboard.Dashboard;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    partial class Helper
    {
        #region Methods
        /// <summary>
        /// Sends the control to the Delete method of its SetControls class, passing this helper.
        /// Only ImageBox also receives isUndo. A control whose type matches none of the checks is
        /// left alone.
        /// </summary>
        internal void DeleteControl(object sender, bool isUndo = false)
        {
            object target = null;
            try
            {
                // A context-menu click arrives as the MenuItem. The control actually right-clicked
                // is the menu's SourceControl.
                if (sender.GetType() == typeof(MenuItem))
                {
                    target = ((MenuItem)sender).GetContextMenu().SourceControl;
                }
                else
                {
                    target = sender;
                }

                // The exact type is compared, not 'is', so a subclass of any listed control type
                // matches no branch.
                if (target.GetType() == typeof(ParameterTextBox))
                {
                    Textbox.Delete((ParameterTextBox)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Label))
                {
                    SetControls.Label.Delete((WinDashboard.UserControls.Label)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Line))
                {
                    SetControls.Line.Delete((WinDashboard.UserControls.Line)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Rectangle))
                {
                    SetControls.Rectangle.Delete((WinDashboard.UserControls.Rectangle)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.BulbImage))
                {
                    SetControls.BulbImage.Delete((WinDashboard.UserControls.BulbImage)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.OnOff))
                {
                    SetControls.OnOff.Delete((WinDashboard.UserControls.OnOff)target, this);
                }

                if (target.GetType() == typeof(C1.Win.C1Input.C1CheckBox))
                {
                    SetControls.Checkbox.Delete((C1.Win.C1Input.C1CheckBox)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Circle))
                {
                    SetControls.Circle.Delete((WinDashboard.UserControls.Circle)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Combobox))
                {
                    SetControls.Combobox.Delete((WinDashboard.UserControls.Combobox)target, this);
                }

                if (target.GetType() == typeof(ListBox))
                {
                    SetControls.Listbox.Delete((ListBox)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge1))
                {
                    SetControls.Gauge1.Delete((WinDashboard.UserControls.Gauge1)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge2))
                {
                    SetControls.Gauge2.Delete((WinDashboard.UserControls.Gauge2)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge3))
                {
                    SetControls.Gauge3.Delete((WinDashboard.UserControls.Gauge3)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge4))
                {
                    SetControls.Gauge4.Delete((WinDashboard.UserControls.Gauge4)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge5))
                {
                    SetControls.Gauge5.Delete((WinDashboard.UserControls.Gauge5)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge6))
                {
                    SetControls.Gauge6.Delete((WinDashboard.UserControls.Gauge6)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge7))
                {
                    SetControls.Gauge7.Delete((WinDashboard.UserControls.Gauge7)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge9))
                {
                    SetControls.Gauge9.Delete((WinDashboard.UserControls.Gauge9)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Gauge10))
                {
                    SetControls.Gauge10.Delete((WinDashboard.UserControls.Gauge10)target, this);
                }

                if (target.GetType() == typeof(ImageBox))
                {
                    Image.Delete((ImageBox)target, this, isUndo);
                }

                if (target.GetType() == typeof(NumericEdit))
                {
                    NumericUpDown.Delete((NumericEdit)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.FlowLayoutPanel))
                {
                    FlowLayoutPanel.Delete((WinDashboard.UserControls.FlowLayoutPanel)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Button))
                {
                    SetControls.Button.Delete((WinDashboard.UserControls.Button)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.LTLcontainer))
                {
                    LTLcontainer.Delete((WinDashboard.UserControls.LTLcontainer)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.LNLcontainer))
                {
                    LNLcontainer.Delete((WinDashboard.UserControls.LNLcontainer)target, this);
                }

                if (target.GetType() == typeof(WinDashboard.UserControls.Rhombus))
                {
                    WinDashboard.SetControls.Rhombus.Delete((WinDashboard.UserControls.Rhombus)target, this);
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Removes everything on page pg that refers to d: its parameter entry, its conditions, its
        /// z-order and name registrations, its property-grid combo entry and, when the bound view
        /// is shown, its tree node. Any exception is shown in a message box, so the steps after the
        /// failing one are skipped.
        /// </summary>
        public void RemoveAllReferences(DashObject d, DBPanel activePanel, Pages pg)
        {
            try
            {
                if (d.Parameter != null)
                {
                    // Only controls bound to a parameter have a page parameter entry, keyed by the
                    // parameter number.
                    pg.deletePageParamsList(d.Parameter.lNumber, true);
                }

                Global.bIsByComboChange = false;
                WinDashboard.Dashboard.Conditions.DeleteConditions(pg, d.ControlName);
                // The z-order list is keyed by the object Id, while the name list and the
                // conditions use ControlName.
                pg.ZOrderDisplay.Remove(d.Id);
                pg.ControlNames.Remove(d.ControlName);

                // The combo entries have the form "ControlName TypeName". FindString returns the
                // index of the first item that starts with that text, or -1. Only that first match
                // is removed.
                if (CurrentForm.userPropertyGrid.combo1.FindString(d.ControlName + " " + WinDashboard.Dashboard.Functions.GetTypeName(d.Type)) != -1)
                {
                    CurrentForm.userPropertyGrid.combo1.Items.RemoveAt(CurrentForm.userPropertyGrid.combo1.FindString(d.ControlName + " " + WinDashboard.Dashboard.Functions.GetTypeName(d.Type)));
                }

                // The tree node is looked up by d.Name, not by ControlName.
                if (Global.bBoundVisible)
                {
                    CurrentForm.DeleteNode(d.Name);
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Reports true when the file cannot be opened with FileMode.Open, which defaults to
        /// read/write access. Any failure counts, including a missing file or denied access. On
        /// success the stream is disposed at once and false is returned.
        /// </summary>
        internal bool IsLocked(string filename)
        {
            try
            {
                using (FileStream fs = new FileStream(filename, FileMode.Open))
                {
                    return false;
                }
            }
            catch
            {
                return true;
            }
        }

        /// <summary>
        /// Shows the control's position in the panel's scrolled content as "x,y" on two ribbon
        /// labels.
        /// </summary>
        internal void showLocation(Control control)
        {
            try
            {
                DBPanel activePanel = Functions.FindPanelOfControl(control);

                if (control != null)
                {
                    // AutoScrollPosition is zero or negative once the panel is scrolled.
                    // Subtracting it gives content coordinates: Left 50 with the panel scrolled
                    // 100 pixels right (X = -100) shows 150.
                    CurrentForm.ribbonLabel1.Text = (control.Left - activePanel.AutoScrollPosition.X).ToString() + "," + (control.Top - activePanel.AutoScrollPosition.Y).ToString();
                    CurrentForm.ribbonLabel3.Text = (control.Left - activePanel.AutoScrollPosition.X).ToString() + "," + (control.Top - activePanel.AutoScrollPosition.Y).ToString();
                }
                else
                {
                    // Only ribbonLabel1 is reset here; ribbonLabel3 keeps its last text.
                    CurrentForm.ribbonLabel1.Text = "0,0";
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Stacks firstImage above secondImage with a one-pixel gap and returns a new bitmap, which
        /// the caller owns and must dispose. Null inputs throw ArgumentNullException.
        /// </summary>
        public static Bitmap MergeTwoImages(System.Drawing.Image firstImage, System.Drawing.Image secondImage)
        {
            if (firstImage == null)
            {
                throw new ArgumentNullException("firstImage");
            }

            if (secondImage == null)
            {
                throw new ArgumentNullException("secondImage");
            }

            // The output width is the wider of the two images. The narrower image is drawn from
            // the left edge, and the strip to its right stays empty.
            int outputImageWidth = firstImage.Width > secondImage.Width ? firstImage.Width : secondImage.Width;

            // The extra row is the gap between the images. For example, 100x40 over 80x30 gives a
            // 100x71 bitmap with the second image starting at y = 41.
            int outputImageHeight = firstImage.Height + secondImage.Height + 1;

            // Format32bppArgb starts out fully transparent, so the gap and any uncovered areas
            // stay see-through.
            Bitmap outputImage = new Bitmap(outputImageWidth, outputImageHeight, PixelFormat.Format32bppArgb);

            using (Graphics graphics = Graphics.FromImage(outputImage))
            {
                // Source and destination rectangles are the same size in pixels, so each image is
                // copied unscaled, whatever its DPI.
                graphics.DrawImage(firstImage, new System.Drawing.Rectangle(new Point(), firstImage.Size), new System.Drawing.Rectangle(new Point(), firstImage.Size), GraphicsUnit.Pixel);
                graphics.DrawImage(secondImage, new System.Drawing.Rectangle(new Point(0, firstImage.Height + 1), secondImage.Size), new System.Drawing.Rectangle(new Point(), secondImage.Size), GraphicsUnit.Pixel);
            }

            return outputImage;
        }

        /// <summary>
        /// In run mode, applies the dashboard's saved Configuration to the docking tabs. In edit
        /// mode, forces every tab visible and pinned so all pages can be designed.
        /// </summary>
        internal void LoadConfiguration()
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    CurrentForm.c1DockingTab1.ShowTabs = WinDashboard.Dashboard.Global.MainDashboard.Configuration.ShowTabsStandart;
                    CurrentForm.c1DockingTab2.ShowTabs = WinDashboard.Dashboard.Global.MainDashboard.Configuration.ShowTabsOvewView;
                    CurrentForm.c1DockingTabPage2.TabVisible = WinDashboard.Dashboard.Global.MainDashboard.Configuration.ShowOvewView;
                    CurrentForm.c1DockingTabPage5.TabVisible = WinDashboard.Dashboard.Global.MainDashboard.Configuration.ShowGroups;
                    // This reads the TabVisible value set on the line above, so the two lines must
                    // stay in this order. The third tab strip shows its tabs only when the groups
                    // page is visible.
                    CurrentForm.c1DockingTab3.ShowTabs = CurrentForm.c1DockingTabPage5.TabVisible;
                    // The left docking tab auto-hides when Global.LeftPanelVisible is false.
                    CurrentForm.c1DockingTab3.AutoHiding = !Global.LeftPanelVisible;
                }
                else
                {
                    CurrentForm.c1DockingTab1.ShowTabs = true;
                    CurrentForm.c1DockingTab2.ShowTabs = true;
                    CurrentForm.c1DockingTabPage5.TabVisible = true;
                    CurrentForm.c1DockingTabPage2.TabVisible = true;
                    CurrentForm.c1DockingTab3.AutoHiding = false;
                    CurrentForm.c1DockingTab3.ShowTabs = true;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        #endregion

        #region NumericUpDown

        /// <summary>
        /// Filters typed characters for a numeric edit in run mode. In edit mode every character is
        /// swallowed so the designer cannot change values.
        /// </summary>
        internal void NumericUpDownKeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    DashObject d = null;
                    // The event may come from the inner spin control. GetParentNumericEdit returns
                    // the owning control. Anything that is not a NumericEdit is treated as an
                    // LNLcontainer, and a failed cast is caught below.
                    Control sctl = WinDashboard.Dashboard.Functions.GetParentNumericEdit((Control)sender);

                    if (sctl is NumericEdit)
                        d = ((NumericEdit)sctl).DashObject;
                    else
                        d = ((WinDashboard.UserControls.LNLcontainer)sctl).DashObject;

                    if (d == null)
                    {
                        return;
                    }

                    if (d.Parameter == null)
                    {
                        return;
                    }

                    System.Windows.Forms.NumericUpDown n = (System.Windows.Forms.NumericUpDown)sender;

                    if (!Global.IsEditMode)
                    {
                        if (d.Parameter.bHexValue)
                        {
                            // Hex parameters accept only hex digits, space and backspace.
                            string match = Regex.Match(e.KeyChar.ToString(), "[0-9A-Fa-f \b]").ToString();
                            if (match != string.Empty)
                            {
                                e.Handled = false;
                            }
                            else
                            {
                                e.Handled = true;
                            }
                        }
                        else
                        {
                            // For decimal input the character class admits minus, digits, '^',
                            // '.', ',' and backspace. Any other character is marked handled and
                            // dropped.
                            string match = Regex.Match(e.KeyChar.ToString(), @"[-0-9^.^,\b]").ToString();
                            if (match != string.Empty)
                            {
                                // Either separator key is rewritten to the current culture's
                                // decimal separator. Under a comma culture, typing '.' inserts
                                // ','.
                                if (e.KeyChar.Equals('.') || e.KeyChar.Equals(','))
                                    e.KeyChar = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()[0];
                                e.Handled = false;
                            }
                            else
                            {
                                e.Handled = true;
                            }
                        }
                    }
                }
                else
                {
                    e.Handled = true;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// When the parameter is shown as clear text, the displayed text switches between the raw
        /// number (while focused) and the label for the current value (otherwise).
        /// </summary>
        internal void NumericUpDownLeave(object sender, EventArgs e)
        {
            try
            {
                DashObject d = null;
                Control sctl = WinDashboard.Dashboard.Functions.GetParentNumericEdit((Control)sender);
                NumericEdit num = (NumericEdit)sender;
                decimal dOldValue;

                if (sctl is NumericEdit)
                {
                    d = ((NumericEdit)sender).DashObject;
                    dOldValue = ((NumericEdit)sender).OldValue;
                }
                else
                {
                    d = ((WinDashboard.UserControls.LNLcontainer)sctl).DashObject;
                    dOldValue = ((NumericEdit)sender).OldValue;
                }

                if (d == null)
                {
                    return;
                }

                if (d.Parameter == null)
                {
                    return;
                }

                // Clear text applies to bit parameters when bBitParamsInClearText is set, or to
                // any parameter that has a non-empty ClearTextValues list.
                if ((Global.bBitParamsInClearText && d.Parameter.bBit) || (d.Parameter.ClearTextValues != null && (d.Parameter.ClearTextValues.Count != 0)))
                {
                    if (num.Focused)
                    {
                        num.Text = num.Value.ToString();
                    }
                    else
                    {
                        try
                        {
                            // The value is converted to an int key. Convert.ToInt32 rounds half to
                            // even, so 2.5 looks up key 2.
                            num.Text = d.Parameter.ClearTextValues[Convert.ToInt32(num.Value)];
                        }
                        catch (Exception)
                        {
                            // If the label lookup or the conversion throws, the numeric value is
                            // shown instead.
                            num.Text = num.Value.ToString();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Pushes a changed value to the host in run mode. It is ignored until
        /// CurrentForm.bIsAllLoaded, so values set while the form loads are not sent. Clear-text
        /// parameters are moved onto one of their defined keys before sending. Other parameters are
        /// sent as they are.
        /// </summary>
        internal void NumericUpDownValueChanged(object sender, EventArgs e)
        {
            if (!Global.IsEditMode)
            {
                try
                {
                    if (CurrentForm.bIsAllLoaded)
                    {
                        DashObject d = null;
                        decimal dOldValue;
                        Control sctl = WinDashboard.Dashboard.Functions.GetParentNumericEdit((Control)sender);
                        System.Windows.Forms.NumericUpDown num = (System.Windows.Forms.NumericUpDown)sender;

                        if (sctl is NumericEdit)
                        {
                            d = ((NumericEdit)sender).DashObject;
                            dOldValue = ((NumericEdit)sender).OldValue;
                        }
                        else
                        {
                            d = ((WinDashboard.UserControls.LNLcontainer)sctl).DashObject;
                            dOldValue = ((NumericEdit)sender).OldValue;
                        }

                        if (d == null)
                        {
                            return;
                        }

                        if (d.Parameter == null)
                        {
                            return;
                        }

                        // The clear-text path runs only when the parameter's stored fValue differs
                        // from the control value. This keeps values that already agree from being
                        // sent again.
                        if (d.Parameter != null && d.Parameter.ClearTextValues != null && (d.Parameter.ClearTextValues.Count != 0))
                        {
                            if (d.Parameter.fValue != Convert.ToDouble(num.Value))
                            {
                                decimal dCurValue = 0;
                                NumericEdit numEdit = ((NumericEdit)sctl);

                                try
                                {
                                    // A change made while the control has no focus is treated like
                                    // an Enter commit.
                                    if (!num.Focused)
                                    {
                                        bIsEnter = true;
                                    }
                                    // The text may hold a label rather than a number. Then the
                                    // conversion throws, and the key whose label equals the text
                                    // is used instead. If no label matches, the default key 0 is
                                    // used.
                                    dCurValue = Convert.ToDecimal(numEdit.Text);
                                }
                                catch (Exception)
                                {
                                    dCurValue = numEdit.DashObject.Parameter.ClearTextValues.Where(x => x.Value == numEdit.Text).FirstOrDefault().Key;
                                }

                                // Commit path: a value that is not a defined key moves to the
                                // first key above it in the list's enumeration order. With keys
                                // enumerated 0, 1, 5, a typed 3 becomes 5. If no key is higher,
                                // FirstOrDefault gives 0.
                                if (bIsEnter)
                                {
                                    if (sctl is NumericEdit)
                                    {
                                        // The key test converts the value to Int16, so it expects
                                        // keys within the short range.
                                        if (!numEdit.DashObject.Parameter.ClearTextValues.ContainsKey(Convert.ToInt16(dCurValue)))
                                        {
                                            dCurValue = numEdit.DashObject.Parameter.ClearTextValues.Where(x => x.Key > dCurValue).FirstOrDefault().Key;
                                            numEdit.OldValue = dCurValue;
                                            num.Text = dCurValue.ToString();
                                            num.Value = dCurValue;

                                            d.Parameter.fValue = Convert.ToDouble(num.Value);
                                            Global.MainParameters.UpdateToHost(d.Parameter, null);
                                        }
                                        else
                                        {
                                            num.Value = dCurValue;
                                            d.Parameter.fValue = Convert.ToDouble(num.Value);
                                            Global.MainParameters.UpdateToHost(d.Parameter, null);
                                        }
                                    }
                                    else
                                    {
                                        // Container branch. As in the NumericEdit branch, a value
                                        // that is not a key is moved and sent. An existing key
                                        // only updates the control here and is not sent to the
                                        // host.
                                        if (!numEdit.DashObject.Parameter.ClearTextValues.ContainsKey(Convert.ToInt16(dCurValue)))
                                        {
                                            dCurValue = numEdit.DashObject.Parameter.ClearTextValues.Where(x => x.Key > dCurValue).FirstOrDefault().Key;
                                            numEdit.OldValue = dCurValue;
                                            num.Value = dCurValue;

                                            d.Parameter.fValue = Convert.ToDouble(num.Value);
                                            Global.MainParameters.UpdateToHost(d.Parameter, null);
                                        }
                                        else
                                        {
                                            num.Value = dCurValue;
                                        }
                                    }
                                }
                                else
                                {
                                    // Spin path: the direction comes from comparing the value with
                                    // OldValue. Up takes the first key above the value read from
                                    // the text, down the last key below it. With keys 0, 1, 5:
                                    // text 2 after stepping up gives 5, and text 4 after stepping
                                    // down gives 1. If no such key exists, 0 is used.
                                    if (num.Value != dOldValue)
                                    {
                                        if (num.Value > dOldValue)
                                            dCurValue = numEdit.DashObject.Parameter.ClearTextValues.Keys.Where(x => x > dCurValue).FirstOrDefault();
                                        else
                                            dCurValue = numEdit.DashObject.Parameter.ClearTextValues.Keys.Where(x => x < dCurValue).LastOrDefault();

                                        num.Value = dCurValue;
                                        d.Parameter.fValue = Convert.ToDouble(num.Value);
                                        Global.MainParameters.UpdateToHost(d.Parameter, null);
                                    }

                                }

                                // Recording the value as OldValue lets the next change tell up
                                // from down.
                                if (sctl is NumericEdit)
                                {
                                    ((NumericEdit)sender).OldValue = num.Value;
                                }
                                else
                                {
                                    ((WinDashboard.UserControls.LNLcontainer)sender).OldValue = num.Value;
                                }
                            }
                        }
                        else
                        {
                            // Parameters without clear text are sent only when the value really
                            // changed and the previous value lies between the control's Minimum
                            // and Maximum.
                            if (Convert.ToDecimal(d.Parameter.fValue) != num.Value && (dOldValue >= num.Minimum && dOldValue <= num.Maximum))
                            {
                                d.Parameter.fValue = Convert.ToDouble(num.Value);
                                Global.MainParameters.UpdateToHost(d.Parameter, null);
                            }
                        }

                        if (sctl is NumericEdit)
                        {
                            ((NumericEdit)sender).OldValue = num.Value;
                        }
                        else
                        {
                            ((WinDashboard.UserControls.LNLcontainer)sender).OldValue = num.Value;
                        }

                        // Selecting all the text lets the next typed digits replace the value
                        // rather than append to it.
                        num.Select(0, num.Text.Length);
                        // Clearing the flag means a later change without Enter is handled as a
                        // spin step, unless the control lacks focus.
                        bIsEnter = false;
                    }
                }
                catch (Exception ex)
                {
                    Global.ErrorMessageBox(ex);
                }
            }
        }

        /// <summary>
        /// Handles keys in run mode. It resets bIsEnter on every key and sets it again only for
        /// Enter, for NumericUpDownValueChanged to read. It then filters the key by its name.
        /// </summary>
        internal void NumericUpDownKeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    bIsEnter = false;
                    System.Windows.Forms.NumericUpDown num = (System.Windows.Forms.NumericUpDown)sender;

                    switch (e.KeyCode)
                    {
                        // Enter is suppressed so the default key action does not run. The text is
                        // selected so the next entry replaces it.
                        case Keys.Enter:
                            try
                            {
                                bIsEnter = true;
                            }
                            catch
                            {
                                MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
                            }

                            num.Select(0, num.Text.Length);
                            e.Handled = true;
                            e.SuppressKeyPress = true;
                            break;
                        // Shift and Control are marked handled by themselves. The name filter
                        // below sets Handled again in every case.
                        case Keys.ShiftKey:
                            e.Handled = true;
                            break;
                        case Keys.ControlKey:
                            e.Handled = true;
                            break;
                    }

                    DashObject d = null;
                    Control sctl = WinDashboard.Dashboard.Functions.GetParentNumericEdit((Control)sender);

                    if (sctl is NumericEdit)
                        d = ((NumericEdit)sctl).DashObject;
                    else
                        d = ((WinDashboard.UserControls.LNLcontainer)sctl).DashObject;

                    if (d == null)
                    {
                        return;
                    }

                    if (d.Parameter == null)
                    {
                        return;
                    }

                    // KeysConverter gives the key's display name, and Regex.Match searches that
                    // whole name. A key passes when any single character of its name is in the
                    // character class.
                    KeysConverter kc = new KeysConverter();

                    if (d.Parameter.bHexValue)
                    {
                        // Rejected keys are also suppressed, so no KeyPress event follows for
                        // them.
                        string match = Regex.Match(kc.ConvertToString(e.KeyCode), "[0-9A-Fa-f \b]").ToString();
                        if (match != string.Empty)
                        {
                            e.Handled = false;
                        }
                        else
                        {
                            e.Handled = true;
                            e.SuppressKeyPress = true;
                        }
                    }
                    else
                    {
                        // The concatenation inserts the enum names Back, Delete, Right and Left,
                        // so their letters become members of the character class, next to digits,
                        // '^', '.' and ','.
                        string match = Regex.Match(kc.ConvertToString(e.KeyCode), "[0-9^.^," + Keys.Back + Keys.Delete + Keys.Right + Keys.Left + "]").ToString();
                        if (match != string.Empty)
                        {
                            e.Handled = false;
                        }
                        else
                        {
                            e.Handled = true;
                            e.SuppressKeyPress = true;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// In edit mode, key-up events are marked handled so the control does not react to them.
        /// </summary>
        internal void NumericUpDownKeyUp(object sender, KeyEventArgs e)
        {
            if (Global.IsEditMode)
            {
                e.Handled = true;
            }
        }


        #endregion

        #region TexBox

        /// <summary>
        /// Handles Enter, Up and Down for parameter text boxes in run mode. It does nothing unless
        /// the parameter number is registered in Global.MainParameters.
        /// </summary>
        internal void TextBoxKeyDown(object sender, KeyEventArgs e)
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    DashObject d = null;
                    // GetParentTextBox returns the owning control. Anything that is not a
                    // ParameterTextBox is cast to LTLcontainer, and a failed cast is caught below.
                    Control sctl = WinDashboard.Dashboard.Functions.GetParentTextBox((Control)sender);
                    TextBox tb = (TextBox)sender;

                    if (sctl is WinDashboard.UserControls.ParameterTextBox)
                        d = ((ParameterTextBox)sctl).DashObject;
                    else
                        d = ((WinDashboard.UserControls.LTLcontainer)sctl).DashObject;

                    if (d == null)
                    {
                        return;
                    }

                    if (d.Parameter == null)
                    {
                        return;
                    }

                    if (!Global.MainParameters.NumberExist(d.Parameter.lNumber))
                    {
                        return;
                    }

                    switch (e.KeyCode)
                    {
                        // Enter commits the typed text through SetValue after the property grid
                        // refreshes. The key is suppressed so it has no default effect. If the
                        // commit throws, a localized error box is shown.
                        case Keys.Enter:
                            e.SuppressKeyPress = true;
                            CurrentForm.userPropertyGrid.RefreshPG();
                            try
                            {
                                if (sctl is WinDashboard.UserControls.ParameterTextBox)
                                {
                                    ((ParameterTextBox)sctl).SetValue();
                                    ((ParameterTextBox)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                }
                                else
                                {
                                    ((WinDashboard.UserControls.LTLcontainer)sctl).SetValue();
                                    ((WinDashboard.UserControls.LTLcontainer)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                }
                            }
                            catch
                            {
                                MessageBox.Show(Global.sLanguage[1647], Global.sLanguage[75], MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1);
                            }

                            e.Handled = true;
                            e.SuppressKeyPress = true;
                            break;
                        // Up steps the value. Text parameters are not stepped, but the selection
                        // is still adjusted.
                        case Keys.Up:
                            {
                                if (d.Parameter != null)
                                {
                                    if (!d.Parameter.bText)
                                    {
                                        // Unlike NumericUpDownLeave, this requires
                                        // bBitParamsInClearText for any clear-text list.
                                        // GetClearTextValues(true) gives the next value in the
                                        // list. Other parameters step through
                                        // ParamValueStepChange, which receives the key event.
                                        if ((Global.bBitParamsInClearText && d.Parameter != null) && (d.Parameter.ClearTextValues != null && (d.Parameter.ClearTextValues.Count != 0)))
                                        {
                                            if (sctl is UserControls.ParameterTextBox)
                                            {
                                                ((ParameterTextBox)sctl).Value = d.GetClearTextValues(true);
                                                tb.Text = ((ParameterTextBox)sctl).Value.ToString();
                                            }
                                            else
                                            {
                                                ((WinDashboard.UserControls.LTLcontainer)sctl).Value = d.GetClearTextValues(true);
                                                tb.Text = ((WinDashboard.UserControls.LTLcontainer)sctl).Value.ToString();
                                            }
                                        }
                                        else
                                            tb.Text = Global.MainParameters.ParamValueStepChange(d.Parameter.lNumber, e).ToString();
                                    }
                                }

                                if (sctl is UserControls.ParameterTextBox)
                                {
                                    ((ParameterTextBox)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                }
                                else
                                {
                                    ((WinDashboard.UserControls.LTLcontainer)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                }

                                e.Handled = true;
                            }
                            break;
                        // Down mirrors Up: GetClearTextValues(false) gives the previous clear-text
                        // value. Errors here are reported before the outer handler sees them.
                        case Keys.Down:
                            {
                                try
                                {
                                    if (d.Parameter != null)
                                    {
                                        if (!d.Parameter.bText)
                                        {
                                            if ((Global.bBitParamsInClearText && d.Parameter != null) && (d.Parameter.ClearTextValues != null && (d.Parameter.ClearTextValues.Count != 0)))
                                            {
                                                if (sctl is WinDashboard.UserControls.ParameterTextBox)
                                                {
                                                    ((ParameterTextBox)sctl).Value = d.GetClearTextValues(false);
                                                    tb.Text = ((ParameterTextBox)sctl).Value.ToString();
                                                }
                                                else
                                                {
                                                    ((WinDashboard.UserControls.LTLcontainer)sctl).Value = d.GetClearTextValues(false);
                                                    tb.Text = ((WinDashboard.UserControls.LTLcontainer)sctl).Value.ToString();
                                                }
                                            }

                                            else
                                                tb.Text = Global.MainParameters.ParamValueStepChange(d.Parameter.lNumber, e).ToString();
                                        }
                                    }

                                    // Same selection toggle as for Enter: select all if nothing is
                                    // selected, otherwise collapse.
                                    if (sctl is WinDashboard.UserControls.ParameterTextBox)
                                    {
                                        ((ParameterTextBox)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                    }
                                    else
                                    {
                                        ((WinDashboard.UserControls.LTLcontainer)sctl).Select(0, tb.SelectionLength == 0 ? tb.Text.Length : 0);
                                    }

                                    e.Handled = true;
                                }
                                catch (Exception ex)
                                {
                                    Global.ErrorMessageBox(ex);
                                }
                            }
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Filters typed characters for parameter text boxes in run mode. In edit mode every
        /// character is swallowed.
        /// </summary>
        internal void TextBoxKeyPress(object sender, KeyPressEventArgs e)
        {
            try
            {
                if (!Global.IsEditMode)
                {
                    DashObject d = null;
                    Control sctl = WinDashboard.Dashboard.Functions.GetParentTextBox((Control)sender);
                    string currentText = string.Empty;

                    if (sctl is WinDashboard.UserControls.ParameterTextBox)
                    {
                        d = ((ParameterTextBox)sctl).DashObject;
                        // TextUC holds the text typed before this key. The duplicate-character
                        // check below uses it.
                        currentText = ((ParameterTextBox)sctl).TextUC;
                    }
                    else
                    {
                        d = ((WinDashboard.UserControls.LTLcontainer)sctl).DashObject;
                        currentText = ((WinDashboard.UserControls.LTLcontainer)sctl).TextUC;
                    }

                    if (d == null)
                    {
                        return;
                    }

                    if (d.Parameter == null)
                    {
                        return;
                    }

                    if (d.Parameter.bHexValue)
                    {
                        // Hex parameters accept only hex digits, space and backspace.
                        string match = Regex.Match(e.KeyChar.ToString(), "[0-9A-Fa-f \b]").ToString();
                        if (match != string.Empty)
                        {
                            e.Handled = false;
                        }
                        else
                        {
                            e.Handled = true;
                        }
                    }
                    else
                    {
                        // A text parameter whose number equals its lFieldRefNumber is checked
                        // character by character with IsCharForTextParameterValid.
                        if (d.Parameter.bText && d.Parameter.lNumber == d.Parameter.lFieldRefNumber)
                        {
                            e.Handled = !HwParameters.Parameters.IsCharForTextParameterValid(e.KeyChar);
                        }
                        else
                        {
                            // The character class admits minus, digits, '^', '.', ',' and
                            // backspace. Everything else is dropped.
                            string match = Regex.Match(e.KeyChar.ToString(), @"[-0-9^.^,\b]").ToString();
                            if (match != string.Empty)
                            {
                                // The separator is normalised before the duplicate check, so under
                                // a comma culture a typed '.' is tested as ','.
                                if (e.KeyChar.Equals('.') || e.KeyChar.Equals(','))
                                    e.KeyChar = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator.ToCharArray()[0];

                                // A separator or minus is refused if the text already has one. For
                                // example, "1,5" rejects a second ',', and "-3" rejects another
                                // '-'.
                                if (e.KeyChar.Equals('.') || e.KeyChar.Equals(',') || e.KeyChar.Equals('-'))
                                {
                                    if (currentText.Contains(e.KeyChar))
                                        e.Handled = true;
                                    else
                                        e.Handled = false;
                                }
                                else
                                {
                                    e.Handled = false;
                                }
                            }
                            else
                            {
                                e.Handled = true;
                            }
                        }
                    }
                }
                else
                {
                    e.Handled = true;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        #endregion
    }
}
