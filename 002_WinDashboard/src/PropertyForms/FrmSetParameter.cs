/*
 * Edits the list of (parameter number, value) pairs stored on one dashboard button model. Load
 * finds that model by matching the Tag of CurrentObject against the Ids of the buttons on its
 * page, then fills the grid with a header row, one row per pair and a blank row for new entries.
 * Mouse and edit events on the grid funnel into setParamNumber and setParamValue, which look
 * numbers up in Global.MainParameters.ParameterCollection, clamp values into each parameter's
 * Min/Max and raise isChanged. save rebuilds a new list from the grid and stores it only if every
 * numbered row has a value. FormClosing offers that save while isChanged is set. The fields
 * oldParamNumber and oldValue carry state from one grid event to the next.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Input;
using C1.Win.C1FlexGrid;
using System.Text.RegularExpressions;
using WinDashboard.Dashboard;
using HwParameters;
using VisualStyle = C1.Win.C1FlexGrid.VisualStyle;

namespace WinDashboard.PropertyForms
{
    public partial class FrmSetParameter : Form
    {
        /// <summary>
        /// Set by number edits, value edits and row deletion, and cleared by a successful save;
        /// FormClosing prompts only while it is true.
        /// </summary>
        private Boolean isChanged = false;
        /// <summary>
        /// Red-background style that save puts on an empty Value cell in a row that has a parameter
        /// number; setParamValue replaces it with DefaultStyle once a valid value is entered.
        /// </summary>
        private CellStyle CustomStyle;
        private CellStyle DefaultStyle;
        /// <summary>
        /// Number that was in the clicked row's ParamNumber cell, captured by BeforeMouseDown
        /// before column 1 is edited, so setParamNumber can tell whether the number really changed.
        /// </summary>
        private int oldParamNumber;
        /// <summary>
        /// Last value seen: InitFlexGrid leaves it at the last loaded row's value, setParamValue
        /// updates it, and setParamNumber uses it as the starting value to clamp into a newly
        /// chosen parameter's limits. It is reset to 0 when a Value cell is emptied.
        /// </summary>
        private Double oldValue;
        /// <summary>
        /// Dashboard button control being edited; its Tag must hold the Id of a button model on its
        /// page, and it must be set before the form loads because Load and save both look it up.
        /// </summary>
        internal C1Button CurrentObject { get; set; }

        public FrmSetParameter()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Header captions are written by column name into row 0, so the grid's ColumnInfo must
        /// define ParamName, ParamNumber, Min, Max and Value. A missing index or column jumps to
        /// the catch and leaves the remaining captions as they were.
        /// </summary>
        public void SetLanguageText()
        {
            try
            {

                c1Button1.Text = Global.sLanguage[1560];	//Cancel
                c1Button2.Text = Global.sLanguage[1980];	//OK
                this.Text = Global.sLanguage[1744];		//Set Parameter
                this.toolStripButton8.Text = Global.sLanguage[847];	//Delete

                c1FlexGrid1[0, "ParamName"] = Global.sLanguage[1634];	//New Parameter
                c1FlexGrid1[0, "ParamNumber"] = Global.sLanguage[1627];	//Parameter Number
                c1FlexGrid1[0, "Min"] = Global.sLanguage[366];	//Min
                c1FlexGrid1[0, "Max"] = Global.sLanguage[367];	//Max
                c1FlexGrid1[0, "Value"] = Global.sLanguage[1632];	//New Value


            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        private void FrmSetParameter_Load(object sender, EventArgs e)
        {
            try
            {
                List<(int lNumber, double fValue)> paraValuelist = new List<(int lNumber, double fValue)>();
                Pages CurrentPage;

                // If no page is returned, the next lookup throws, the catch shows the error and
                // InitFlexGrid is not reached.
                CurrentPage = Functions.FindPageOfControl(CurrentObject);
                // Enter runs save through c1Button2 and Esc closes through c1Button1.
                this.AcceptButton = c1Button2;	//Default button if press enter
                this.CancelButton = c1Button1;	//Default button if press esc

                SetLanguageText();
                // A button model with no match leaves the list empty, so the grid shows only the
                // header and the blank entry row.
                WinDashboard.Dashboard.Button button = CurrentPage.Buttons.Where(n => n.Id == this.CurrentObject.Tag.ToString()).FirstOrDefault();
                if (button != null)
                {
                    if (button.parametersValues != null)
                    {
                        // InitFlexGrid only reads this list; save later assigns a new list to the
                        // button instead of changing this one.
                        paraValuelist = button.parametersValues;
                    }
                }
                InitFlexGrid(paraValuelist);
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }

        /// <summary>
        /// Lays out the grid and fills one row per stored pair. Example: 3 pairs give 5 rows, the
        /// header at index 0, the pairs at 1 to 3 and the blank entry row at 4.
        /// </summary>
        private void InitFlexGrid(List<(int lNumber, double fValue)> parametersValues)
        {

            try
            {
                //row header			
                c1FlexGrid1.Rows.Count = parametersValues.Count + 1 + 1; //(Anzahl Row Config) +1 header +1 new ROW(EMPTY) 
                // Code elsewhere reads columns both by name and by index (1 for the number, 5 for
                // the value), so the ColumnInfo layout must keep ParamNumber at index 1 and Value
                // at index 5.
                c1FlexGrid1.Cols.Count = 6;

                c1FlexGrid1.DrawMode = DrawModeEnum.OwnerDraw; //necessary to use own coloring
                c1FlexGrid1.SelectionMode = SelectionModeEnum.Default;
                c1FlexGrid1.HighLight = HighLightEnum.Never;
                c1FlexGrid1.VisualStyle = VisualStyle.Custom;

                c1FlexGrid1.AllowEditing = true;
                c1FlexGrid1.Cols[1].AllowEditing = true;
                c1FlexGrid1.Cols[5].AllowEditing = true;

                // The Contains checks keep a repeated call from adding a second style under the
                // same name.
                if (!c1FlexGrid1.Styles.Contains("DefaultStyle"))
                {
                    DefaultStyle = c1FlexGrid1.Styles.Add("DefaultStyle");
                    DefaultStyle.ForeColor = Color.Black;
                    DefaultStyle.BackColor = Color.White;
                }
                if (!c1FlexGrid1.Styles.Contains("CustomStyle"))
                {
                    this.CustomStyle = c1FlexGrid1.Styles.Add("CustomStyle");
                    CustomStyle.ForeColor = Color.Black;
                    CustomStyle.BackColor = Color.Red;
                }
                // With no stored pairs there is no row to delete yet.
                if (parametersValues.Count == 0)
                {
                    toolStripButton8.Enabled = false;
                }

                for (int i = 0; i < parametersValues.Count; i++)
                {
                    c1FlexGrid1[i + 1, "ParamNumber"] = parametersValues[i].lNumber.ToString();
                    // The stored value is shown through Conditions.setHexValue, the same formatter
                    // FillCols uses for Min and Max. After the loop oldValue holds the last row's
                    // value.
                    c1FlexGrid1[i + 1, "Value"] = Conditions.setHexValue(parametersValues[i].lNumber, parametersValues[i].fValue, false, false);
                    oldValue = parametersValues[i].fValue;
                    FillCols(parametersValues[i].lNumber, i + 1);
                }
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }




        /// <summary>
        /// FormClosing still runs and will prompt if isChanged is set.
        /// </summary>
        private void c1Button1_Click(object sender, EventArgs e)
        {
            this.Close();	//Don't save infomation and close the dialog
        }

        private void c1Button2_Click(object sender, EventArgs e)
        {

            save();
        }

        /// <summary>
        /// Reads rows 1 to the end and skips any row whose number cell is empty, including the
        /// blank entry row. A numbered row with an empty value turns red and makes the whole save
        /// fail with a warning, leaving the button's stored list untouched. Returns true only after
        /// storing the list and closing the form.
        /// </summary>
        private bool save()
        {
            try
            {
                Boolean isValuleValid = true;
                int hexValue = 0;
                Pages CurrentPage = Functions.FindPageOfControl(CurrentObject);
                WinDashboard.Dashboard.Button button = CurrentPage.Buttons.Where(n => n.Id == this.CurrentObject.Tag.ToString()).FirstOrDefault();
                if (button != null)
                {
                    // Gathered apart and stored only when every row is valid.
                    List<(int lNumber, double fValue)> parametersValues = new List<(int lNumber, double fValue)>();
                    for (int rowindex = 1; rowindex < c1FlexGrid1.Rows.Count; rowindex++) //first row =header
                    {
                        if (!FGFunctions.isEmptyCell(c1FlexGrid1[rowindex, 1]))
                        {
                            if (!FGFunctions.isEmptyCell(c1FlexGrid1[rowindex, 5]))
                            {
                                // A number with no entry in the parameter collection makes this
                                // lookup throw; the catch then shows the error and save returns
                                // false.
                                if (Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(c1FlexGrid1[rowindex, 1])).FirstOrDefault().bHexValue)
                                {
                                    // Hex parameters read the cell as hexadecimal text: "1F"
                                    // becomes 31 and "FF" becomes 255.
                                    hexValue = Int32.Parse(c1FlexGrid1[rowindex, 5].ToString(), System.Globalization.NumberStyles.HexNumber);
                                    parametersValues.Add((Convert.ToInt32(c1FlexGrid1[rowindex, 1]), hexValue));
                                }
                                else
                                {
                                    parametersValues.Add((Convert.ToInt32(c1FlexGrid1[rowindex, 1]), Convert.ToDouble(c1FlexGrid1[rowindex, 5])));
                                }

                            }
                            else
                            {
                                // Checking continues after a failure, so every offending row in
                                // one pass is marked.
                                c1FlexGrid1.SetCellStyle(rowindex, 5, this.CustomStyle);
                                isValuleValid = false;
                            }
                        }
                    }
                    if (!isValuleValid)
                    {
                        MessageBox.Show(Global.sLanguage[1822], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
                        return false;
                    }
                    // Replaces the stored list in one step, so rows deleted in the grid disappear
                    // from the button as well.
                    button.parametersValues = parametersValues;
                    // With every row removed, the button returns to its plain state: caption
                    // "Button", no function name and empty texts for the other languages.
                    if (button.parametersValues.Count == 0)
                    {
                        button.FuncName = "";
                        button.FuncNameDisplay = null;
                        this.CurrentObject.Text = "Button";
                        button.English = "Button";
                        button.Chinese = "";
                        button.French = "";
                        button.German = "";
                        button.Russian = "";
                    }

                    // Cleared before Close so the FormClosing raised by that Close does not prompt
                    // again and call save a second time.
                    isChanged = false;
                    if (isValuleValid)
                    {
                        this.Close();
                        return true;
                    }
                    else { return false; }

                }
                // No matching button model: nothing is stored and the form stays open.
                return false;
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
                return false;
            }


        }

        private void FrmSetParameter_KeyDown(object sender, KeyEventArgs e)
        {
            // KeyPreview is set on the form, so Ctrl+Q reaches this handler even while the grid
            // has focus.
            if (e.KeyCode == Keys.Q && e.Modifiers == Keys.Control)
            {
                Form frm = this;
                Global.MainParameters.GlobalKeyHandler(e, out frm);
            }
        }

        /// <summary>
        /// Acts only on unsaved changes. "No" discards them and closes, while "Yes" saves; a failed
        /// save cancels the close so the user can fix the red cells.
        /// </summary>
        private void FrmSetParameter_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (isChanged == true)
            {
                // The first button, Yes, is the default, so pressing Enter here saves.
                if (MessageBox.Show(Global.sLanguage[1953], Global.sLanguage[1648], MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) == DialogResult.No)
                {
                    e.Cancel = false;
                }
                else
                {
                    // On success save has already cleared isChanged, so the nested closing raised
                    // by its own Close does not prompt.
                    if (save() == false)
                    {
                        e.Cancel = true;
                    }
                    else
                    {
                        e.Cancel = false;
                    }
                }
            }
        }

        /// <summary>
        /// After any edit this keeps exactly one blank row at the bottom for new entries, then
        /// passes the change to setParamNumber or setParamValue by column.
        /// </summary>
        private void c1FlexGrid1_AfterEdit(object sender, RowColEventArgs e)
        {
            try
            {
                // Index 1 is handled here as the number column, matching the index save reads.
                if (e.Col == 1)
                {
                    if (FGFunctions.isEmptyCell(c1FlexGrid1[e.Row, "ParamNumber"]))
                    {
                        // An emptied number clears the whole row; the early return skips
                        // setParamNumber and leaves Delete disabled.
                        FGFunctions.setEmptyRow(e.Row, c1FlexGrid1);
                        toolStripButton8.Enabled = false;
                        // The bottom row is kept as the blank entry row, and any other emptied row
                        // is removed.
                        if (e.Row != c1FlexGrid1.Rows.Count - 1)
                        {
                            c1FlexGrid1.Rows.Remove(e.Row);
                            // If removal leaves a numbered row at the bottom, a new blank row is
                            // appended.
                            if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Rows.Count - 1, "ParamNumber"]))
                            {
                                c1FlexGrid1.Rows.Add();
                            }
                        }
                        return;
                    }
                    else
                    {

                        if (c1FlexGrid1[c1FlexGrid1.Rows.Count - 1, "ParamNumber"] != null)
                        {
                            if ((c1FlexGrid1[c1FlexGrid1.Rows.Count - 1, "ParamNumber"]).ToString() != string.Empty) //Add a new row if last row number not empty
                            {
                                // Growing Count by one appends a single row at the bottom.
                                ++c1FlexGrid1.Rows.Count;

                                FGFunctions.setEmptyRow((c1FlexGrid1.Rows.Count - 1), c1FlexGrid1); //ignore the first row
                            }
                        }
                    }
                }

                // Both helpers work on the grid's current row (Row), not on e.Row.
                if (e.Col == c1FlexGrid1.Cols["ParamNumber"].Index)
                { setParamNumber(); }

                if (e.Col == c1FlexGrid1.Cols["Value"].Index)
                { setParamValue(); }

                toolStripButton8.Enabled = true;
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }
        /// <summary>
        /// Resolves a typed number to a parameter, fills name and limits, and re-clamps an existing
        /// value into the new limits. Non-numeric text makes Convert.ToInt32 throw; the catch shows
        /// the error and the cell keeps the typed text.
        /// </summary>
        private void setParamNumber()
        {
            try
            {

                //search the Parameter from screen parameterNumber
                Parameter param = null;
                // The search starts one below the typed number: typing 120 searches from 119.
                int UserInputParameterId = Convert.ToInt32(c1FlexGrid1[c1FlexGrid1.Row, "ParamNumber"]);
                Boolean bwrap = false;
                //search the parameter with range begin at number
                int foundParameter = Global.MainParameters.SearchNextNumber(UserInputParameterId - 1, true, out bwrap, Global.wSearchMask);



                // This is false only when the search returns exactly the entered number and that
                // number was already in the row before editing. Re-entering the same number
                // therefore leaves name, limits, value and isChanged alone.
                if (foundParameter != oldParamNumber || foundParameter != UserInputParameterId)
                {
                    // The cell gets the number the search returned, which may differ from what was
                    // typed.
                    c1FlexGrid1[c1FlexGrid1.Row, "ParamNumber"] = foundParameter;
                    isChanged = true;
                }
                else
                {
                    return;
                }

                if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Row, "ParamNumber"]) && isChanged == true)
                {
                    FillCols(foundParameter, c1FlexGrid1.Row);
                    if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Row, "Value"]) && isChanged == true)
                    {
                        param = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == foundParameter).FirstOrDefault();
                        // An unknown number leaves the row's value as it was.
                        if (param == null)
                        {return;}
                        // The clamp starts from oldValue, not from the cell text. Example:
                        // oldValue 500 and new limits 0 to 100 give 100.
                        Double Value = oldValue;
                        if (Value < param.fParMin)
                        {
                            Value = param.fParMin;
                        }

                        if (Value > param.fParMax)
                        {
                            Value = param.fParMax;
                        }
                        // Hex parameters are formatted by setHexValue (last argument true here),
                        // and the others with the parameter's sFormat string.
                        if (param.bHexValue)
                        {
                            c1FlexGrid1[c1FlexGrid1.Row, "Value"] = Conditions.setHexValue(param.lNumber, Value, false, true);
                        }
                        else
                        {
                            c1FlexGrid1[c1FlexGrid1.Row, "Value"] = Value.ToString(param.sFormat);
                        }
                    }
                }
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }
        /// <summary>
        /// Parses the current row's Value cell as hex or decimal according to its parameter and
        /// clamps it into fParMin to fParMax. Example: limits -10 to 50 and typed 75 give 50; hex
        /// "FF" with a maximum of 100 gives 100. The result is then written back through
        /// setHexValue.
        /// </summary>
        private void setParamValue()
        {
            try
            {
                Double fValue = 0;
                if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Row, "Value"]))
                {
                    if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Row, "ParamNumber"]))
                    {
                        Parameter param = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(c1FlexGrid1[c1FlexGrid1.Row, "ParamNumber"])).FirstOrDefault();
                        if (param != null)
                        {
                            if (param.bHexValue)
                            {
                                // Text that is not valid hex throws here; the catch shows the
                                // error and the cell keeps its text.
                                fValue = Int32.Parse(c1FlexGrid1[c1FlexGrid1.Row, "Value"].ToString(), System.Globalization.NumberStyles.HexNumber);
                            }
                            else
                            {
                                fValue = Convert.ToDouble(c1FlexGrid1[c1FlexGrid1.Row, "Value"]);
                            }

                            if (fValue < param.fParMin)
                            {
                                fValue = param.fParMin;
                            }

                            if (fValue > param.fParMax)
                            {
                                fValue = param.fParMax;
                            }
                            // The clamped value is always written back. Only a value that differs
                            // from the previous one marks the form as changed. An unchanged value
                            // leaves isChanged as an earlier edit set it.
                            c1FlexGrid1[c1FlexGrid1.Row, "Value"] = Conditions.setHexValue(param.lNumber, fValue, false, false);
                            // Clears a red mark left by a failed save.
                            c1FlexGrid1.SetCellStyle(c1FlexGrid1.Row, "Value", this.DefaultStyle);
                            if (fValue != oldValue)
                            {
                                isChanged = true;
                            }
                            oldValue = fValue;
                        }

                    }
                }
                else
                {
                    // An emptied value resets oldValue, so a later number change clamps from 0.
                    oldValue = 0;
                }
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }

        /// <summary>
        /// Takes over mouse clicks before the grid handles them. Column 0 selects the whole row for
        /// Delete, while columns 1 and 5 open the editor at once. Clicks on the header or outside
        /// any cell (-1) are ignored.
        /// </summary>
        private void c1FlexGrid1_BeforeMouseDown(object sender, BeforeMouseDownEventArgs e)
        {
            try
            {
                int iRow = c1FlexGrid1.HitTest(e.X, e.Y).Row;
                int iCol = c1FlexGrid1.HitTest(e.X, e.Y).Column;

                if (iRow == -1 || iRow == 0)
                {
                    return;
                } //not allow selecte the First Fixed first Row (index 0)
                if (!c1FlexGrid1.Rows[iRow].AllowEditing)
                {
                    return;
                }

                //Select the row
                if (iCol == 0 && iRow > 0)
                {
                    // The selection covers the merged range around the clicked cell, rows r1 to
                    // r2, across every column; RowSel from this selection is what Delete removes.
                    CellRange r = c1FlexGrid1.GetMergedRange(iRow, 0);
                    c1FlexGrid1.Select(r.r1, 0, r.r2, c1FlexGrid1.Cols.Count - 1, true);
                    c1FlexGrid1.HighLight = HighLightEnum.Always;
                    // Delete is offered only for a row that has a number, so the blank entry row
                    // cannot be deleted this way.
                    if (FGFunctions.isEmptyCell(c1FlexGrid1[iRow, "ParamNumber"]))
                    {
                        toolStripButton8.Enabled = false;
                    }
                    else
                    {
                        toolStripButton8.Enabled = true;
                    }
                    return;
                }
                else
                {
                    // A click in any other column drops the row highlight shown by a column-0
                    // selection.
                    c1FlexGrid1.HighLight = HighLightEnum.Never;
                }

                //Allow editing
                if (iCol == 1)//PV parameter id
                {
                    c1FlexGrid1.StartEditing(iRow, iCol);
                    toolStripButton8.Enabled = false;
                    if (!FGFunctions.isEmptyCell(c1FlexGrid1[iRow, "ParamNumber"]))
                    {
                        // Taken before the edit starts so setParamNumber can compare the new
                        // number against it.
                        oldParamNumber = Convert.ToInt32(c1FlexGrid1[iRow, "ParamNumber"]); //backup old parameter for the checking if nedded
                    }
                    if (iRow != 0)	//block editing of first Row
                    {
                        // Cancelling stops the grid's own click handling after StartEditing has
                        // already opened the editor.
                        e.Cancel = true;
                    }
                }

                if (iCol == 5)//PV parameter value
                {
                    c1FlexGrid1.StartEditing(iRow, iCol);
                    toolStripButton8.Enabled = false;
                    if (iRow != 0)	//block editing of first Row
                    {
                        e.Cancel = true;
                    }

                }
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }

        private void toolStripButton8_Click(object sender, EventArgs e)
        {
            //delete the selected Row
            try
            {
                // Removes the row picked by a column-0 click, then adds a blank row if the new
                // bottom row holds a number.
                c1FlexGrid1.RemoveItem(c1FlexGrid1.RowSel);
                if (!FGFunctions.isEmptyCell(c1FlexGrid1[c1FlexGrid1.Rows.Count - 1, "ParamNumber"]))
                {
                    c1FlexGrid1.Rows.Add();
                    toolStripButton8.Enabled = false;
                }
                isChanged = true;
            }
            catch (Exception exp)
            {
                Global.ErrorMessageBox(exp);
            }
        }

        /// <summary>
        /// Filters keys typed into the Value editor using the row's parameter. A parameter that is
        /// not in the collection gets no filtering, and an editor that is not a TextBox rejects
        /// every key.
        /// </summary>
        private void C1FlexGrid1_KeyPressEdit(object sender, KeyPressEditEventArgs e)
        {
            if (e.Col == c1FlexGrid1.Cols["Value"].Index)
            {
                TextBox textbox = c1FlexGrid1.Editor as TextBox;

                if (textbox == null)
                {
                    e.Handled = true;
                    return;
                }
                Parameter param = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(c1FlexGrid1[e.Row, "ParamNumber"])).FirstOrDefault();
                if (param != null)
                {
                    switch (e.KeyChar)
                    {
                        case '\r':
                            break;
                        case (char)45:	//-
                            // Minus is accepted only when the minimum is negative and the caret is
                            // at the start.
                            if (param.fParMin < 0)//only If Min Value smaller than 0
                            {
                                // With all text selected, the typed character replaces it, so it
                                // lands first.
                                if (textbox.SelectionLength == textbox.TextLength) { break; }
                                if (textbox.SelectionStart > 0)
                                {
                                    e.Handled = true;
                                    return;
                                }
                                break;
                            }
                            else
                            {
                                e.Handled = true;
                                return;
                            }
                        case (char)44:	//,
                        case (char)46://.
                            // A separator is rejected when param.fNk equals 1 or when the text
                            // already holds '.' or ','.
                            if (param.fNk != 1)
                            {
                                if (textbox.SelectionLength == textbox.TextLength) { break; }
                                if (textbox.Text.Contains('.') || textbox.Text.Contains(','))
                                {
                                    e.Handled = true;
                                    return;
                                }

                                break;
                            }
                            else
                            {
                                e.Handled = true;
                                return;
                            }
                        // Backspace is accepted for every parameter.
                        case (char)Keys.Back: //for allowing backspace
                            e.Handled = false;
                            return;
                        default:
                            //UTF8-english code English[ 0 -TO- 127] unlike Chinese[ 128 -TO Unicode]
                            //english number  =(char)48 TO (char)57
                            if (!Regex.Match(e.KeyChar.ToString(), "[A-Fa-f-0-9.," + Convert.ToChar(Keys.Back).ToString() + "]").Success)
                            { e.Handled = true; return; } //if char is Number or minus, dot or Comma
                            // Hex parameters accept only hex digits here, so minus and separators
                            // come only from the cases above.
                            if (param.bHexValue)
                            {
                                if (!Regex.Match(e.KeyChar.ToString(), "[0-9A-Fa-f]").Success)
                                {
                                    e.Handled = true;
                                    return;
                                }
                            }
                            else
                            {

                                // Decimal parameters accept only digits in this branch.
                                if (!Regex.Match(e.KeyChar.ToString(), "[0-9]").Success)
                                { e.Handled = true; } //if char is Number or minus, dot or Comma
                                // Blocks typing a digit in front of an existing minus sign.
                                if (textbox.Text.Contains('-') && textbox.SelectionStart == 0)
                                {
                                    e.Handled = true;
                                }
                            }
                            break;
                    }
                }
            }
        }

        private void c1FlexGrid1_LeaveEdit(object sender, RowColEventArgs e)
        {
            // Re-enabled after every edit ends, whatever row was edited.
            toolStripButton8.Enabled = true;
        }

        /// <summary>
        /// Before an edit starts, this sets the Value column's EditMask for the row's parameter. A
        /// hex parameter with fIntMax 1000 gets "&amp;&amp;&amp;&amp;", one with 200 gets
        /// "&amp;&amp;", and decimal parameters get no mask. The mask belongs to the whole column,
        /// so it is set again for each edit.
        /// </summary>
        private void c1FlexGrid1_StartEdit(object sender, RowColEventArgs e)
        {
            toolStripButton8.Enabled = false;
            if (!FGFunctions.isEmptyCell(c1FlexGrid1[e.Row, "ParamNumber"]))
            {
                Parameter param = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(c1FlexGrid1[e.Row, "ParamNumber"])).FirstOrDefault();
                if (param != null)
                {
                    if (param.bHexValue)
                    {
                        if (param.fIntMax > 255)
                        {
                            c1FlexGrid1.Cols["Value"].EditMask = "&&&&";
                        }
                        else
                        {
                            c1FlexGrid1.Cols["Value"].EditMask = "&&";
                        }
                    }
                    else
                    {
                        c1FlexGrid1.Cols["Value"].EditMask = "";
                    }
                }
            }
            else
            {
                // A row without a number can edit only its number column.
                if (e.Col != 1)//parameter number
                {
                    e.Cancel = true;
                }
            }
        }

        /// <summary>
        /// Writes name, Min and Max from the parameter collection; an unknown number leaves those
        /// cells as they were.
        /// </summary>
        private void FillCols(int paramNumber, int iRow)
        {
            Parameter param = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == paramNumber).FirstOrDefault();
            if (param == null){return;}

            c1FlexGrid1[iRow, "ParamName"] = param.sName;
            c1FlexGrid1[iRow, "Min"] = Conditions.setHexValue(paramNumber, param.fParMin, false, false);
            c1FlexGrid1[iRow, "Max"] = Conditions.setHexValue(paramNumber, param.fParMax, false, false);
        }
    }
}
