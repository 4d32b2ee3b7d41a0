/*
 * Handles mouse input on dashboard controls in edit mode and finds the panels and pages shown in
 * the current form's two docking-tab areas. FindActivePanel picks one panel per area,
 * FindActivePage maps those panels to pages through their Tag ids, and FillCurrentPagesId copies
 * the two page ids into Global.CurrentPagesId. OnMouseDown sets Global.bIsMove, records where the
 * press happened and updates the selection. OnMouseUp then finishes any move, resize or strip drag
 * by writing control state back to the dash objects and recording undo entries, after which it
 * resets the drag flags. The private fields carry this drag state from press to release, and
 * OnMouseLeave clears the strip flag.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using C1.Win.C1Command;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls.Helpers;
using System.IO;
using WinDashboard.HelperControls.Enums;
using WinDashboard.UserControls;
using WinDashboard.Forms;

namespace WinDashboard.SetControls
{
    partial class Helper
    {
        #region VARIABLES
        private bool _isMoveControls = false;
        /// <summary>
        /// Set by OnMouseDown when Ctrl is held on a control that is already selected; OnMouseUp
        /// then calls SetSelection on release instead of on press.
        /// </summary>
        private bool _isRemoveSelection = false;
        private PictureBox groupRamen;

        /// <summary>
        /// Read by both press and release: while true, a left press does not start a first move and
        /// the release leaves the cursor as it is.
        /// </summary>
        private bool isResize = false;
        /// <summary>
        /// Set on a left press that starts a plain move, and cleared again at the end of OnMouseUp.
        /// </summary>
        private bool _isFirstMove = false;
        /// <summary>
        /// While true at release, the width columns of LTL and LNL containers are compared and
        /// recorded for undo; OnMouseLeave clears it in edit mode.
        /// </summary>
        private bool _isStripped = false;
        /// <summary>
        /// Press position in the sender's client coordinates, recorded for left presses only.
        /// </summary>
        private Point _mouseEnter;
        /// <summary>
        /// The same left-press position converted to screen coordinates.
        /// </summary>
        private Point _mouseEnterNew;
        /// <summary>
        /// Screen position of a press with any button other than the left one.
        /// </summary>
        private Point _mouseDown;
        #endregion

        #region MOUSE EVENTS
        //Mouse events

        internal DashboardForm CurrentForm { get; set; }

        [DllImport("User32.dll")]
        public static extern void mouse_event(int dwFlags, int dx, int dy, int cButtons, int dwExtraInfo);

        Point DashLineselectionStartRect;
        Point DashLineselectionEndRect;

        [DllImport("user32.dll", ExactSpelling = true, CharSet = CharSet.Auto)]
        public static extern short GetAsyncKeyState(int vkey);
        bool bIsEnter = false;

        /// <summary>
        /// Returns two entries: index 0 for the first docking area and index 1 for the second. An
        /// area with no selection or no pages gives a new untagged DBPanel, so callers can always
        /// index both slots. An entry is null when no panel matches, and any exception makes the
        /// whole result null.
        /// </summary>
        internal List<DBPanel> FindActivePanel()
        {
            try
            {
                List<DBPanel> lstPanels = new List<DBPanel>();
                // A SelectedIndex of -1 means no tab is selected in the first area.
                if (CurrentForm.c1DockingTab1.SelectedIndex == -1)
                {
                    lstPanels.Add(new DBPanel());
                }
                else
                {
                    // An untagged tab page is matched to its untagged panel, and a tagged page to
                    // the panel with the same Tag text. For example, a tab tagged "P2" picks the
                    // DBPanel tagged "P2".
                    if (CurrentForm.c1DockingTab1.TabPages[CurrentForm.c1DockingTab1.SelectedIndex].Tag == null)
                    {
                        lstPanels.Add(CurrentForm.c1DockingTab1.TabPages[CurrentForm.c1DockingTab1.SelectedIndex].Controls.OfType<DBPanel>().Where(x => x.Tag == null).FirstOrDefault());
                    }
                    else
                    {
                        lstPanels.Add(CurrentForm.c1DockingTab1.TabPages[CurrentForm.c1DockingTab1.SelectedIndex].Controls.OfType<DBPanel>().Where(x => x.Tag.ToString() == CurrentForm.c1DockingTab1.TabPages[CurrentForm.c1DockingTab1.SelectedIndex].Tag.ToString()).FirstOrDefault());
                    }

                }

                // The second area is tested by page count rather than by SelectedIndex.
                if (CurrentForm.c1DockingTab2.TabPages.Count == 0)
                {
                    lstPanels.Add(new DBPanel());
                }
                else
                {
                    // Every tab of the second area carries its page id (Functions.CreatePanel tags
                    // it), so its Tag is never null here.
                    lstPanels.Add(CurrentForm.c1DockingTab2.TabPages[CurrentForm.c1DockingTab2.SelectedIndex].Controls.OfType<DBPanel>().Where(x => x.Tag.ToString() == CurrentForm.c1DockingTab2.TabPages[CurrentForm.c1DockingTab2.SelectedIndex].Tag.ToString()).FirstOrDefault());
                }

                return lstPanels;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Keeps the order and length of FindActivePanel's list. An untagged placeholder panel
        /// becomes a fresh Pages, and a tagged panel becomes the page in
        /// Global.MainDashboard.PageList whose Id equals the Tag text. If no page has that Id, the
        /// entry is null.
        /// </summary>
        internal List<Dashboard.Pages> FindActivePage()
        {
            Dashboard.Pages page;
            List<Dashboard.Pages> lstPage = new List<Dashboard.Pages>();
            foreach (DBPanel item in FindActivePanel())
            {
                if (item.Tag == null)
                {
                    lstPage.Add(new Dashboard.Pages());
                }
                else
                {
                    page = Global.MainDashboard.PageList.Where(x => x.Id == item.Tag.ToString()).FirstOrDefault();
                    lstPage.Add(page);
                }
            }
            return lstPage;
        }

        /// <summary>
        /// Searches every tab of the first area and then every tab of the second for a DBPanel
        /// whose Tag text equals id, and returns the first match. On an exception the error is
        /// shown and null is returned.
        /// </summary>
        internal DBPanel FindPanelofPage(string id)
        {
            try
            {
                DBPanel db = null;
                foreach (C1DockingTabPage tab in CurrentForm.c1DockingTab1.TabPages)
                {
                    // The null check here skips untagged panels in the first area.
                    db = tab.Controls.OfType<DBPanel>().Where(x => x.Tag != null && x.Tag.ToString() == id).FirstOrDefault();
                    if (db != null)
                    {
                        return db;
                    }
                }
                // When the second area has no pages and the first area has no match, a new
                // untagged panel is returned.
                if (CurrentForm.c1DockingTab2.TabPages.Count == 0)
                {
                    db = new DBPanel();
                }
                else
                {
                    foreach (C1DockingTabPage tab in CurrentForm.c1DockingTab2.TabPages)
                    {
                        db = tab.Controls.OfType<DBPanel>().Where(x => x.Tag.ToString() == id).FirstOrDefault();
                        if (db != null)
                        {
                            return db;
                        }
                    }
                }
                // Reached only without a match: db is null if the second area had tabs, or the new
                // panel if it had none.
                return db;
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Replaces the global list with the active page ids, first area then second. It depends on
        /// FindActivePage always returning two entries.
        /// </summary>
        internal void FillCurrentPagesId()
        {
            List<Dashboard.Pages> lstPages = FindActivePage();
            Global.CurrentPagesId.Clear();
            Global.CurrentPagesId.Add(lstPages[0].Id);
            Global.CurrentPagesId.Add(lstPages[1].Id);
        }

        /// <summary>
        /// Looks for the tab page with this Tag text among the first area's child controls and
        /// returns its TabPages index; otherwise it uses its index in the second area. Any
        /// exception returns 0, the same value as the first tab.
        /// </summary>
        internal int GetIndexTabpage(string id)
        {
            try
            {
                C1DockingTabPage cdtp = null;
                int iRetIndex = 0;
                cdtp = CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == id).FirstOrDefault();
                if (cdtp != null)
                {
                    iRetIndex = CurrentForm.c1DockingTab1.TabPages.IndexOf(cdtp);
                }
                else
                {
                    cdtp = CurrentForm.c1DockingTab2.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == id).FirstOrDefault();
                    iRetIndex = CurrentForm.c1DockingTab2.TabPages.IndexOf(cdtp);
                }
                return iRetIndex;
            }
            catch
            {
                return 0;
            }

        }

        /// <summary>
        /// Ends a press begun in OnMouseDown, and does nothing outside edit mode. If a move, resize
        /// or strip drag is under way, it commits positions or widths to the dash objects with undo
        /// entries. It then clears the drag flags, restores the cursor, applies any deferred Ctrl
        /// deselection, restores the resize rectangle and brings the sender to the front.
        /// </summary>
        internal void OnMouseUp(object sender, MouseEventArgs e)
        {
            try
            {
                if (Global.IsEditMode)
                {
                    DBPanel pnl = WinDashboard.Dashboard.Functions.FindPanelOfControl(sender);
                    Dashboard.Pages page = WinDashboard.Dashboard.Functions.FindPageOfControl(sender);
                    List<DashObjectChange> lstChanges = new List<DashObjectChange>();

                    // A control that belongs to no page is ignored entirely, including the
                    // BringToFront at the end.
                    if (page == null)
                    {
                        return;
                    }
                    else
                    {
                        // The non-short-circuit | evaluates all three flags; any one of them being
                        // true commits the drag.
                        if (Global.bIsMove | isResize | _isStripped)
                        {
                            int iX, iY, iXa = 0, iYa = 0;
                            // With several controls selected, the smallest left and top edges are
                            // found in panel content coordinates. AutoScrollPosition is subtracted
                            // because it is negative when scrolled: scrolled 100 down, a control
                            // drawn at Y -20 sits at content Y 80.
                            if (Global.SelectedControls.Count > 1)
                            {
                                //Find out first where control to location.
                                iX = Functions.GetLocation(Global.SelectedControls[0]).X - pnl.AutoScrollPosition.X;
                                iY = Functions.GetLocation(Global.SelectedControls[0]).Y - pnl.AutoScrollPosition.Y;
                                foreach (Control item in Global.SelectedControls)
                                {
                                    if (iX > (Functions.GetLocation(item).X - pnl.AutoScrollPosition.X))
                                    {
                                        iX = Functions.GetLocation(item).X - pnl.AutoScrollPosition.X;
                                    }
                                    if (iY > (Functions.GetLocation(item).Y - pnl.AutoScrollPosition.Y))
                                    {
                                        iY = Functions.GetLocation(item).Y - pnl.AutoScrollPosition.Y;
                                    }
                                }
                                // Offsets that bring the leftmost or topmost edge back to 5. For
                                // example, iX = 2 gives iXa = 3, so every selected control shifts
                                // right by 3 and the group keeps its layout; the shift is applied
                                // only when the edge is below 5.
                                iXa = 5 - iX;
                                iYa = 5 - iY;
                                foreach (Control item in Global.SelectedControls)
                                {
                                    // The dash object still holds the pre-drag location here,
                                    // because SetDashObject runs later in this loop. That is what
                                    // lets the comparison below detect a move.
                                    DashObject dbo = WinDashboard.Dashboard.Functions.GetDashObjectbyId(item.Tag.ToString(), page);
                                    if (iX < 5)
                                    {
                                        // A TransparentHost is positioned through HostLocation
                                        // rather than Location.
                                        if (item is UserControls.TransparentHost)
                                        {
                                            UserControls.TransparentHost th = (UserControls.TransparentHost)item;
                                            th.HostLocation = new Point(Functions.GetLocation(item).X + iXa, Functions.GetLocation(item).Y);
                                        }
                                        else
                                        {
                                            item.Location = new Point(Functions.GetLocation(item).X + iXa, Functions.GetLocation(item).Y);
                                        }
                                    }
                                    if (iY < 5)
                                    {
                                        if (item is UserControls.TransparentHost)
                                        {
                                            UserControls.TransparentHost th = (UserControls.TransparentHost)item;
                                            th.HostLocation = new Point(Functions.GetLocation(item).X, (Functions.GetLocation(item).Y) + iYa);
                                        }
                                        else
                                        {
                                            item.Location = new Point(Functions.GetLocation(item).X, (Functions.GetLocation(item).Y) + iYa);
                                        }
                                    }
                                    // Only controls whose position changed get an undo entry,
                                    // which stores the old location together with the parent's
                                    // tag.
                                    if (Functions.GetLocation(item) != dbo.Location)
                                    {
                                        DashObjectChange moveChange = page.UnDoObject.Move(dbo.Location, item.Tag.ToString(), item.Parent == null ? null : item.Parent.Tag.ToString());
                                        lstChanges.Add(moveChange);
                                    }
                                    // A moved bulb image is passed to Functions.SetBulbOnImagebox
                                    // with its panel.
                                    if (item.GetType() == typeof(UserControls.BulbImage))
                                    {
                                        Functions.SetBulbOnImagebox((UserControls.BulbImage)item, pnl);
                                    }

                                    // Writes the control's current state back into its DashObject,
                                    // after its undo entry has captured the old location.
                                    WinDashboard.Dashboard.Functions.SetDashObject(item, 0);
                                }
                                // All move entries from one release are passed together as one
                                // list, and only when at least one control actually moved.
                                if (lstChanges.Count > 0)
                                {
                                    Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(lstChanges);
                                }
                            }
                            else
                            {
                                // Single selection: after a move-copy, HasCopy is cleared on the
                                // selected dash object unless the grid shows a panel, and then the
                                // grid is refreshed.
                                if (Global.isMoveCopy)
                                {
                                    if (CurrentForm.userPropertyGrid.SelectedObject.GetType() != typeof(DBPanel))
                                    {
                                        ((DashObject)CurrentForm.userPropertyGrid.SelectedObject).HasCopy = false;
                                    }
                                    CurrentForm.userPropertyGrid.RefreshPG();
                                }

                                // During a strip drag, the stored object still holds the old
                                // column widths. NameWidth is checked first, so at most one width
                                // change is recorded per release, and the old value is the one
                                // saved for undo.
                                if (_isStripped)
                                {
                                    if (Global.SelectedControls[0] is WinDashboard.UserControls.LTLcontainer)
                                    {
                                        Dashboard.LTLcontainer ltlObject;
                                        ltlObject = Functions.GetDashObjectbyId(Global.SelectedControls[0].Tag.ToString(), Global.ActivePage) as Dashboard.LTLcontainer;
                                        if (ltlObject.NameWidth != (Global.SelectedControls[0] as UserControls.LTLcontainer).NameWidth)
                                        {
                                            Global.ActivePage.UnDoObject.ChangePropertyUndoRedo(ltlObject, "NameWidth", ltlObject.NameWidth, Global.SelectedControls[0].Tag.ToString());
                                        }
                                        else if (ltlObject.ParameterWidth != (Global.SelectedControls[0] as UserControls.LTLcontainer).ParameterWidth)
                                        {
                                            Global.ActivePage.UnDoObject.ChangePropertyUndoRedo(ltlObject, "ParameterWidth", ltlObject.ParameterWidth, Global.SelectedControls[0].Tag.ToString());
                                        }
                                    }
                                    if (Global.SelectedControls[0] is WinDashboard.UserControls.LNLcontainer)
                                    {
                                        Dashboard.LNLcontainer lnlObject;
                                        lnlObject = Functions.GetDashObjectbyId(Global.SelectedControls[0].Tag.ToString(), Global.ActivePage) as Dashboard.LNLcontainer;
                                        if (lnlObject.NameWidth != (Global.SelectedControls[0] as UserControls.LNLcontainer).NameWidth)
                                        {
                                            Global.ActivePage.UnDoObject.ChangePropertyUndoRedo(lnlObject, "NameWidth", lnlObject.NameWidth, Global.SelectedControls[0].Tag.ToString());
                                        }
                                        else if (lnlObject.ParameterWidth != (Global.SelectedControls[0] as UserControls.LNLcontainer).ParameterWidth)
                                        {
                                            Global.ActivePage.UnDoObject.ChangePropertyUndoRedo(lnlObject, "ParameterWidth", lnlObject.ParameterWidth, Global.SelectedControls[0].Tag.ToString());
                                        }
                                    }
                                }

                                // A bulb sender is synced with the image boxes and its size and
                                // location are shown in the status bar. An image box sender is
                                // synced with the bulbs, and then the first selected control is
                                // written back.
                                if (Global.SelectedControls.Count > 0)
                                {
                                    if (sender.GetType() == typeof(UserControls.BulbImage))
                                    {
                                        Functions.SetBulbOnImagebox((UserControls.BulbImage)sender, pnl);
                                        CurrentForm.ShowSizeLocationInStatus((UserControls.BulbImage)sender);
                                    }

                                    if (sender.GetType() == typeof(UserControls.ImageBox))
                                    {
                                        Functions.SetImageboxOnBulbs((UserControls.ImageBox)sender, pnl);
                                    }

                                    WinDashboard.Dashboard.Functions.SetDashObject(Global.SelectedControls[0], 0);
                                }
                            }
                        }
                        // These flags are cleared whether or not a drag happened, so the next
                        // press starts fresh.
                        Global.bIsMove = false;
                        Global.isMoveCopy = false;
                        if (!isResize)
                        {
                            CurrentForm.Cursor = System.Windows.Forms.Cursors.Hand;
                        }
                        if (!_isStripped)
                        {
                            // Applies the Ctrl toggle that OnMouseDown deferred until release.
                            if (_isRemoveSelection)
                            {
                                SetSelection(sender);
                            }

                            // With exactly one control selected, the resize rectangle is restored
                            // from Global.prevState: Hide becomes Show and Delete becomes Create.
                            if (Global.SelectedControls.Count == 1)
                            {
                                if (Global.prevState == SizableRectAction.Hide)
                                {
                                    pnl.DrawResizeRectangle(SizableRectAction.Show);
                                }
                                if (Global.prevState == SizableRectAction.Delete)
                                {
                                    pnl.DrawResizeRectangle(SizableRectAction.Create);
                                }
                            }
                        }
                        if (Global.bGridPropertyVisible)
                        {
                            CurrentForm.userPropertyGrid.RefreshPG();
                        }
                        _isFirstMove = false;
                    }

                    ((Control)sender).BringToFront();

                }


            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Clears any selection in a ParameterTextBox after a click.
        /// </summary>
        internal void OnMouseClick(object sender, MouseEventArgs e)
        {
            if (sender.GetType() == typeof(UserControls.ParameterTextBox))
            {
                ((UserControls.ParameterTextBox)sender).SelectionLength = 0;
            }
        }

        /// <summary>
        /// Leaving a control in edit mode ends the strip state, so a later release is not treated
        /// as a column resize.
        /// </summary>
        internal void OnMouseLeave(object sender, EventArgs e)
        {
            try
            {
                if (Global.IsEditMode)
                {
                    _isStripped = false;
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// In edit mode, a left press starts a move and records the press point in client and
        /// screen coordinates, while other buttons record only the screen point. The selection is
        /// then updated. Outside edit mode, the press only calls SetTextValue.
        /// </summary>
        internal void OnMouseDown(object sender, MouseEventArgs e)
        {
            try
            {
                DBPanel pnl = WinDashboard.Dashboard.Functions.FindPanelOfControl(sender);
                Control control = (Control)sender;
                if (Global.IsEditMode)
                {
                    if (e.Button == MouseButtons.Left)
                    {
                        Global.bIsMove = true;
                        if (!_isStripped)
                        {
                            // The non-short-circuit & evaluates both flags. When neither a resize
                            // nor a move-copy is pending, this is a plain move and the cursor
                            // shows SizeAll.
                            if (!isResize & !Global.isMoveCopy)
                            {
                                _isFirstMove = true;
                                CurrentForm.Cursor = System.Windows.Forms.Cursors.SizeAll;
                            }
                            else
                            {
                                _isStripped = false;
                            }
                        }
                        _mouseEnterNew = ((Control)sender).PointToScreen(e.Location);
                        _mouseEnter = new Point(e.X, e.Y);
                    }
                    else
                    {
                        _mouseDown = ((Control)sender).PointToScreen(e.Location);
                    }

                    Control ctrl = (Control)sender;
                    // A NumericEdit becomes the form's active control on press.
                    if (ctrl.GetType() == typeof(UserControls.NumericEdit))
                    {
                        CurrentForm.ActiveControl = ctrl;
                    }
                    // For a RadioButton, the selection test uses its parent container rather than
                    // the button itself.
                    if (ctrl.GetType() == typeof(RadioButton))
                    {
                        ctrl = ((Control)sender).Parent;
                    }
                    // Ctrl on an already selected control defers the change to mouse up. Any other
                    // press selects at once, passing the original sender rather than a radio
                    // button's parent.
                    if (Control.ModifierKeys == Keys.Control & Global.SelectedControls.Contains(ctrl))
                    {
                        _isRemoveSelection = true;
                    }
                    else
                    {
                        SetSelection(sender);
                        _isRemoveSelection = false;
                    }



                }
                // This is a separate check, so it runs after the edit-mode branch only when edit
                // mode is off.
                if (!Global.IsEditMode)
                {
                    SetTextValue(sender);
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }
        #endregion
        #region KEYBOARD EVENTS
        // Keyboard events

        // user32's HideCaret, done managed (Mono has no user32): the text box of the window
        // shows no caret because it takes no selection and no typing.
        private static bool HideCaret(IntPtr hWnd)
        {
            // Returns true only when the handle belongs to a TextBoxBase; collapsing its selection
            // to zero length leaves nothing highlighted.
            if (Control.FromHandle(hWnd) is TextBoxBase tb)
            {
                tb.SelectionLength = 0;
                return true;
            }
            return false;
        }
        #endregion
    }
}
