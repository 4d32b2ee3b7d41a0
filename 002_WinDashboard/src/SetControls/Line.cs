/*
 * Builds, rebuilds and removes line controls on the active dashboard page. Each UserControls.Line
 * is paired with a Dashboard.Line model through a shared Guid string, kept in the control's Tag
 * and the model's Id. Create builds the control with setupLine, mirrors it into a model with
 * setupObject and records the line type, then registers the model in the page's Lines,
 * ZOrderDisplay and ControlNames lists before adding the control to the panel. GetLine and
 * Recreate rebuild a control from a stored model, and Delete removes both halves before the helper
 * clears the remaining references.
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
    internal class Line
    {
        /// <summary>
        /// Adds a line of the given type to the active page and returns the control, or null after
        /// showing the error. With dashObjCopy the line is a paste at the copy's location plus
        /// Global.pastePoint: a copy at (20,30) with pastePoint (5,5) lands at (25,35). Without it,
        /// the line goes to the page's matched location. bClone skips selecting it.
        /// </summary>
        internal UserControls.Line Create(Helper o, LineTypes lineType, Dashboard.Line dashObjCopy = null, bool bClone = false)
        {
            try
            {
                var activePage = o.FindActivePage()[Global.StandardPanelListIndex];
                var bPaste = dashObjCopy != null;
                var matchLocation = activePage.SetMatchedLocation(ObjectType.Line);
                var pasteLocation = bPaste ? Point.Add(dashObjCopy.Location, (Size)Global.pastePoint) : matchLocation;
                var newLine = setupLine(o, lineType, pasteLocation, true);
                var newDbLine = setupObject(newLine);
                // LineType is set here because setupObject does not copy it from the control.
                newDbLine.LineType = lineType;
                var activePanel = o.FindActivePanel()[Global.StandardPanelListIndex];
                if (dashObjCopy != null)
                {
                    dashObjCopy.Copy(ref newDbLine);
                    newDbLine.Update(newLine, bPaste);
                    activePage.SetDashObjName(newDbLine);                    
                    // Converts to unscrolled coordinates. AutoScrollPosition is negative when the
                    // panel is scrolled, so subtracting it moves the stored point down or right by
                    // the scrolled amount.
                    newDbLine.Location -= new Size(activePanel.AutoScrollPosition);
                }
                else
                {
                    // Resetting the scroll keeps the control's location equal to the stored one on
                    // this branch.
                    activePanel.AutoScrollPosition = new Point(0, 0);
                    Global.selectionType = SelectionType.Create;
                    activePage.SetDashObjName(newDbLine);
                    
                    // Only newly created lines are recorded for undo here.
                    Global.ActivePage.UnDoObject.InsertUndoRedo(newDbLine,activePage.Id, newLine.Tag.ToString());
                }

                // The model, its Id and its control name go into the three page lists that Delete
                // and RemoveAllReferences work from.
                activePage.Lines.Add(newDbLine);
                activePage.ZOrderDisplay.Add(newDbLine.Id);
                activePage.ControlNames.Add(newDbLine.ControlName);

                activePanel.Controls.Add(newLine);
                if (!bClone)
                    o.SetSelection(newLine);
                newLine.BringToFront();
                newLine.Focus();
                activePanel.Update();
                return newLine;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Rebuilds a line control from the model in a DashObjectChange and returns it, or null
        /// after showing the error. The control is added to the panel and page lists only when the
        /// change's pageId matches the active panel's Tag. Unlike labels, no parameters or nodes
        /// are restored.
        /// </summary>
        internal Control Recreate(Helper o, DashObjectChange dashObjChange)
        {
            try
            {
                var activePanel = o.FindActivePanel()[Global.StandardPanelListIndex];
                var dbLine = (Dashboard.Line) dashObjChange.dashObject;
                var newLine = GetLine(dbLine, o);
                // Adds the scroll offset back, reversing the subtraction made in Create.
                newLine.Location = Point.Add(dbLine.Location, (Size)activePanel.AutoScrollPosition);

                // FirstOrDefault yields null when no page matches; the result is only used inside
                // the branch below.
                var activePage = Global.MainDashboard.PageList.Where(x => x.Id == dashObjChange.pageId)?.FirstOrDefault();
                if (activePanel.Tag.ToString() == dashObjChange.pageId)
                {
                    activePage.Lines.Add(dbLine);
                    activePage.ZOrderDisplay.Add(dbLine.Id);
                    activePage.ControlNames.Add(dbLine.ControlName);

                    activePanel.Controls.Add(newLine);
                    newLine.BringToFront();
                    activePanel.Update();
                    activePanel.ScrollControlIntoView(newLine);
                }

                return newLine;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }
        /// <summary>
        /// Builds the same menu layout as for labels, with a bold title item, separated DBMenuStrip
        /// groups and the Opening handler attached last.
        /// </summary>
        private ContextMenuStrip createContextMenuStrip(Helper o)
        {
            var dbMenuStrip = new DBMenuStrip(o);
            var contextMenuStrip = new ContextMenuStrip();
            var lineMenuItem = new ToolStripMenuItem();

            lineMenuItem.Text = Resources.Line;
            lineMenuItem.Font = new Font(lineMenuItem.Font.FontFamily, lineMenuItem.Font.Size,
                FontStyle.Bold);
            contextMenuStrip.Items.Add(lineMenuItem);
            var toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);

            dbMenuStrip.MenuFrontBack(lineMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuDeleteCutCopyPaste(lineMenuItem, ref contextMenuStrip);
            dbMenuStrip.MenuAlign(lineMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuConditions(lineMenuItem, ref contextMenuStrip);
            toolStripSeparator = new ToolStripSeparator();
            contextMenuStrip.Items.Add(toolStripSeparator);
            dbMenuStrip.MenuProperties(lineMenuItem, ref contextMenuStrip);
            contextMenuStrip.Opening += dbMenuStrip.OnSubMenuOpening;
            return contextMenuStrip;
        }

        /// <summary>
        /// Removes the control from its panel and the model from the page whose Id equals the
        /// panel's Tag, then leaves the other lists to RemoveAllReferences. Errors are shown rather
        /// than rethrown.
        /// </summary>
        internal static void Delete(UserControls.Line obj, Helper o)
        {
            try
            {
                var activePanel = obj.FindPanelOfControl();
                if (activePanel == null)
                    return;
                var activePage = Global.MainDashboard.PageList.Where(n => n.Id == activePanel.Tag.ToString()).FirstOrDefault();
                var dashObjLine = activePage.Lines.Where(i => i.Id == obj.Tag.ToString()).FirstOrDefault();
                activePanel.Controls.Remove(obj);
                activePage.Lines.Remove(dashObjLine);

                o.RemoveAllReferences(dashObjLine, activePanel, activePage);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Mirrors color, width, location and size into a new model with the control's Id; the line
        /// type is left for Create to set.
        /// </summary>
        private Dashboard.Line setupObject(UserControls.Line newLine)
        {
            try
            {
                var newDashLine = new Dashboard.Line
                {
                    Id = newLine.Tag.ToString(),
                    Type = ObjectType.Line,
                    LineColor = newLine.LineColor,
                    LineWidth = newLine.LineWidth,
                    Location = newLine.Location,
                    Size = newLine.Size
                };
                return newDashLine;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }
        /// <summary>
        /// Builds a control from a stored model without registering it. setupLine first gives the
        /// default size for the type, which the stored size then replaces.
        /// </summary>
        internal UserControls.Line GetLine(Dashboard.Line ln, Helper o)
        {
            try
            {
                var newLine = setupLine(o, ln.LineType);
                newLine.Tag = ln.Id;
                newLine.Location = ln.Location;
                // A line stored as Horiz but narrower than it is tall, such as 5x100, is switched
                // to Vert. This changes the model itself, not just the control.
                if (ln.LineType == LineTypes.Horiz & ln.Size.Width < ln.Size.Height)
                    ln.LineType = LineTypes.Vert;
                newLine.Size = ln.Size;

                newLine.LineWidth = ln.LineWidth;
                newLine.LineColor = ln.LineColor;
                newLine.LineType = ln.LineType;
                // The tooltip is set last, after type, size and colour are applied.
                ln.SetTooltip(newLine, o.CurrentForm);
                return newLine;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Makes a control with a new Guid string as its Tag, black colour and width 5. The
        /// location is pastePoint only when bPaste is true, otherwise (50,50).
        /// </summary>
        private UserControls.Line setupLine(Helper o, LineTypes lineType, Point pastePoint = new Point(),
            bool bPaste = false)
        {
            try
            {
                var newLine = new UserControls.Line();
                newLine.Tag = Guid.NewGuid().ToString();
                newLine.Location = new Point(bPaste?pastePoint.X:50, bPaste ? pastePoint.Y : 50);
                newLine.LineColor = Color.Black;
                newLine.LineWidth = 5;
                newLine.LineType = lineType;
                // The default size follows the type: Horiz 101x6, Vert 5x100, Other 100x100. Any
                // other value leaves the control's own size unchanged.
                switch (lineType)
                {
                    case LineTypes.Horiz:
                        newLine.Size = new Size(101, 6);
                        break;
                    case LineTypes.Vert:
                        newLine.Size = new Size(5, 100);
                        break;
                    case LineTypes.Other:
                        newLine.Size = new Size(100, 100);
                        break;
                }

                // Mouse and focus events go to the helper's handlers, and each line gets its own
                // context menu.
                newLine.MouseMove += o.OnMouseMove;
                newLine.MouseDown += o.OnMouseDown;
                newLine.MouseUp += o.OnMouseUp;
                newLine.GotFocus += o.GotFocus;
                newLine.ContextMenuStrip = createContextMenuStrip(o);
                return newLine;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }
    }
}
