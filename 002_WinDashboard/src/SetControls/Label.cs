/*
 * Builds, rebuilds and removes label controls on the active dashboard page. Each on-screen
 * UserControls.Label is paired with a Dashboard.Label model through a shared Guid string, kept in
 * the control's Tag and the model's Id. Create goes from control to model: setupLabel builds a
 * control with defaults, handlers and a context menu, and setupObject mirrors it into a model.
 * Both are then registered in the page's Labels, ZOrderDisplay and ControlNames lists before the
 * control joins the panel. GetLabel and Recreate go the other way, building a control from a
 * stored model, and Delete removes both halves before the helper clears the remaining references.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.HelperControls.Enums;
using WinDashboard.Properties;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    internal class Label
    {
        /// <summary>
        /// Adds a label to the active page and returns the control, or null after showing the
        /// error. With dashObjCopy the label is a paste, placed at the copy's location shifted by
        /// Global.pastePoint: a copy at (60,40) with pastePoint (10,10) lands at (70,50). Without
        /// it, the label goes to the page's matched location. bClone only skips making the new
        /// label the current selection.
        /// </summary>
        internal UserControls.Label Create(Helper o, Dashboard.Label dashObjCopy = null, bool bClone = false)
        {
            try
            {
                var activePage = o.FindActivePage()[Global.StandardPanelListIndex];
                var bPaste = dashObjCopy != null;
                var matchLocation = activePage.SetMatchedLocation(ObjectType.Label);
                var pasteLocation = bPaste ? Point.Add(dashObjCopy.Location, (Size)Global.pastePoint) : matchLocation;
                // bPaste is passed as true on both paths, so the computed location is always used
                // and the (50,50) default in setupLabel never applies here.
                var newLabel = setupLabel(o, pasteLocation, true);
                var newDbLabel = setupObject(newLabel);
                var activePanel = o.FindActivePanel()[Global.StandardPanelListIndex];
                if (dashObjCopy != null)
                {
                    // The source's values are copied onto the fresh model first, and only then are
                    // Update and SetDashObjName run on it, so they see the copied values.
                    dashObjCopy.Copy(ref newDbLabel);
                    newDbLabel.Update(newLabel, bPaste);
                    activePage.SetDashObjName(newDbLabel);
                    // The model keeps locations in unscrolled panel coordinates.
                    // AutoScrollPosition is negative when the panel is scrolled, so (70,50) with a
                    // scroll of (0,-100) is stored as (70,150). Recreate reverses this by adding
                    // the offset back.
                    newDbLabel.Location -= new Size(activePanel.AutoScrollPosition);
                    newLabel.IsEnabled = newDbLabel.Enabled();
                }
                else
                {
                    // With the panel scrolled to the origin, the control's location already equals
                    // unscrolled coordinates, so this branch needs no offset correction.
                    activePanel.AutoScrollPosition = new Point(0, 0);
                    Global.selectionType = SelectionType.Create;
                    activePage.SetDashObjName(newDbLabel);

                    // Only newly created labels are recorded for undo on this path; pastes are
                    // not.
                    Global.ActivePage.UnDoObject.InsertUndoRedo(newDbLabel, activePage.Id, newLabel.Tag.ToString());
                }

                // The three page lists are kept in step: Labels holds the model, ZOrderDisplay its
                // Id and ControlNames its control name. Delete and RemoveAllReferences rely on
                // these entries.
                activePage.Labels.Add(newDbLabel);
                activePage.ZOrderDisplay.Add(newDbLabel.Id);
                activePage.ControlNames.Add(newDbLabel.ControlName);
                Global.wSearchMask = 1;

                activePanel.Controls.Add(newLabel);
                newLabel.BringToFront();
                newLabel.Focus();
                if (!bClone)
                    o.SetSelection(newLabel);
                activePanel.Update();
                return newLabel;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Rebuilds the control for a label model carried by a DashObjectChange and returns it, or
        /// null after showing the error. The control is built and returned in every case. It is
        /// only added to the panel and the page lists when the change's pageId matches the Tag of
        /// the active panel.
        /// </summary>
        internal Control Recreate(Helper o, DashObjectChange dashObjChange)
        {
            try
            {
                var activePanel = o.FindActivePanel()[Global.StandardPanelListIndex];
                var dbLabel = (Dashboard.Label) dashObjChange.dashObject;
                var activeLabel = GetLabel(dbLabel, o);
                // Adds the scroll offset back onto the stored location, the reverse of the
                // subtraction in Create.
                activeLabel.Location = Point.Add(dbLabel.Location, (Size)activePanel.AutoScrollPosition);
                dbLabel.Selected = false;

                // FirstOrDefault yields null when no page has this id; the result is only used
                // inside the matching branch below.
                var activePage = Global.MainDashboard.PageList.Where(x => x.Id == dashObjChange.pageId)?.FirstOrDefault();
                if (activePanel.Tag.ToString() == dashObjChange.pageId)
                {
                    activePage.Labels.Add(dbLabel);
                    activePage.ZOrderDisplay.Add(dbLabel.Id);
                    activePage.ControlNames.Add(dbLabel.ControlName);
                    // A parameter-bound label also puts its parameter number back on the page and
                    // adds a light copy of the parameter, with priority Undefined, to the global
                    // parameter list for that page.
                    if (dbLabel.Parameter != null)
                    {
                        activePage.AddParams(dbLabel.Parameter.lNumber);
                        Global.MainParameters.ActivePageParametersAdd(activePage.Id,
                            dbLabel.Parameter.CopyLight(HwParameters.priorityType.Undefined));
                    }

                    // A node is created through the current form only while bound objects are
                    // shown, and only for labels with no parameter number whose display is not
                    // free text.
                    if (Global.bBoundVisible && dbLabel.ParameterNumber == null && dbLabel.ParameterDisplay != ParameterDisplay.Freetext)
                        o.CurrentForm.CreateNode(dbLabel.Id, dbLabel.Name, dbLabel.Type.ToString());

                    activePanel.Controls.Add(activeLabel);
                    activeLabel.BringToFront();
                    activePanel.Update();
                    activePanel.ScrollControlIntoView(activeLabel);
                }

                return activeLabel;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }
        /// <summary>
        /// Builds the right-click menu. It starts with a bold title item, followed by separated
        /// groups from DBMenuStrip: front/back, then delete/cut/copy/paste with align, then
        /// conditions, then properties. Each builder receives the title item and the strip by ref,
        /// and the Opening handler is attached last.
        /// </summary>
        private ContextMenuStrip createContextMenuStrip(Helper o)
        {
            var contextMenuStrip = new ContextMenuStrip();
            var dbMenuStrip = new DBMenuStrip(o);
            var labelMenuItem = new ToolStripMenuItem();
            labelMenuItem.Text = Resources.Label;
            labelMenuItem.Font = new Font(labelMenuItem.Font.FontFamily, labelMenuItem.Font.Size,
                FontStyle.Bold);
            contextMenuStrip.Items.Add(labelMenuItem);
            var toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);

            dbMenuStrip.MenuFrontBack(labelMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuDeleteCutCopyPaste(labelMenuItem, ref contextMenuStrip);
            dbMenuStrip.MenuAlign(labelMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuConditions(labelMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuProperties(labelMenuItem, ref contextMenuStrip);
            contextMenuStrip.Opening += dbMenuStrip.OnSubMenuOpening;
            return contextMenuStrip;
        }

        /// <summary>
        /// Removes a label control from its panel and its model from the page whose Id equals the
        /// panel's Tag, then passes the model to RemoveAllReferences for the remaining lists. It
        /// returns without doing anything when the control is not on a panel.
        /// </summary>
        internal static void Delete(UserControls.Label obj, Helper o)
        {
            var activePanel = obj.FindPanelOfControl();
            if (activePanel == null)
                return;
            var activePage = Global.MainDashboard.PageList.Where(n => n.Id == activePanel.Tag.ToString()).FirstOrDefault();
            var dashObjLabel = activePage.Labels.Where(i => i.Id == obj.Tag.ToString()).FirstOrDefault();
            activePanel.Controls.Remove(obj);
            activePage.Labels.Remove(dashObjLabel);

            o.RemoveAllReferences(dashObjLabel, activePanel, activePage);
        }

        /// <summary>
        /// Builds a control from a stored model without registering it anywhere; Recreate does the
        /// registering. The Tag takes the model's Id so the two stay paired.
        /// </summary>
        internal UserControls.Label GetLabel(Dashboard.Label dbLabel, Helper o)
        {
            try
            {
               var newLabel = setupLabel(o);
               var fontStyle = FontStyle.Regular;
                newLabel.Tag = dbLabel.Id;
                // This is the raw stored location; Recreate adds the scroll offset afterwards.
                newLabel.Location = dbLabel.Location;
                newLabel.Size = dbLabel.SetSize();
                // Style flags are combined with OR, so Bold plus Underline gives FontStyle.Bold |
                // FontStyle.Underline. The font family is fixed and only the size comes from the
                // model.
                if (dbLabel.Bold)
                    fontStyle = FontStyle.Bold;
                if (dbLabel.Italic)
                    fontStyle = FontStyle.Italic | fontStyle;
                if (dbLabel.Underline)
                    fontStyle = FontStyle.Underline | fontStyle;
                if (dbLabel.Strikeout)
                    fontStyle = FontStyle.Strikeout | fontStyle;
                newLabel.FontUC = new Font("Microsoft Sans Serif", dbLabel.FontSize, fontStyle);
                newLabel.ForeColorUC = dbLabel.ForeColor;
                newLabel.BackColorUC = dbLabel.BackColor;
                newLabel.BorderStyleUC = dbLabel.BorderStyle;
                newLabel.TextAlignUC = dbLabel.TextAlign;
                newLabel.IsEnabled = dbLabel.Enabled();
                
                // Text and tooltip are applied last, once the control's look is complete.
                dbLabel.SetText(newLabel);
                dbLabel.SetTooltip(newLabel, o.CurrentForm);
              return newLabel;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Mirrors the control's current values into a new model with the same Id. A new label
        /// starts as free text, and the control's text is stored as English.
        /// </summary>
        private Dashboard.Label setupObject(UserControls.Label newLabel)
        {
            try
            {
                var newDashLabel = new Dashboard.Label
                {
                    Id = newLabel.Tag.ToString(),
                    Type = ObjectType.Label,
                    FontSize = newLabel.FontUC.Size,
                    Location = newLabel.Location,
                    Size = newLabel.SizeUC,
                    English = newLabel.TextUC,
                    ParameterDisplay = ParameterDisplay.Freetext,
                    TextAlign = newLabel.TextAlignUC,
                    BorderStyle = newLabel.BorderStyleUC,
                    ForeColor = newLabel.ForeColorUC,
                    BackColor = newLabel.BackColorUC
                };
                return newDashLabel;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Makes a control with a new Guid string as its Tag and a default look: 3D border,
        /// middle-left text, black on white, 9-point font and 102x23 size. The location is
        /// pastePoint only when bPaste is true, otherwise (50,50).
        /// </summary>
        private UserControls.Label setupLabel(Helper o, Point pastePoint = new Point(), bool bPaste = false)
        {
            try
            {
                var newLabel = new UserControls.Label
                {
                    Tag = Guid.NewGuid().ToString(),
                    AutoSize = false,
                    IsEnabled = true,
                    BorderStyleUC = BorderStyle.Fixed3D
                };
              newLabel.Location = (new Point(bPaste ? pastePoint.X : 50, bPaste ? pastePoint.Y : 50));
                newLabel.TextAlignUC = ContentAlignment.MiddleLeft;
                newLabel.BackColorUC = Color.FromName("White");
                newLabel.ForeColorUC = Color.FromName("Black");
                newLabel.FontUC = new Font("Microsoft Sans Serif", 9);
                newLabel.Size = new Size(102, 23);
                // Mouse and focus events go to the helper's handlers, and each label gets its own
                // context menu.
                newLabel.MouseMove += o.OnMouseMove;
                newLabel.MouseDown += o.OnMouseDown;
                newLabel.MouseUp += o.OnMouseUp;
                newLabel.GotFocus += o.GotFocus;
                newLabel.ContextMenuStrip = createContextMenuStrip(o);
                return newLabel;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }
    }
}
