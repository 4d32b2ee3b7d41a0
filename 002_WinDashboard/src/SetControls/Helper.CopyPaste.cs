/*
 * Copies and pastes dashboard controls and whole pages, and holds helpers for the clone-effect
 * colouring and for swapping two objects in a page's typed collections. CopyObject packs each
 * selected control's page object, its condition heads, its conditions and its button parameter
 * values into a list on the clipboard under "Dashboard.selectedDashObjects". A later call with
 * bCopyPaste false reads that list back, creates each figure through PasteObject, adds parameters,
 * conditions and one batch of undo entries to the target page, and then puts the new copies back
 * on the clipboard. The minPoint field, Global.pastePoint and CurrentForm.s.PrevPage carry the
 * offset and the source page from one call to the next. Pages travel through the "Dashboard.Page"
 * clipboard format or through .dsf files.
 */
using C1.Win.C1FlexGrid;
using HwParameters;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Text;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls.Enums;
using WinDashboard.Properties;

namespace WinDashboard.SetControls
{
    /// <summary>
    /// Helper class for set controls
    /// </summary>
    internal partial class Helper
    {
        /// <summary>
        /// Set background for cloned control in clone effect
        /// </summary>
        private void setBackgroundCloneColor(Control sender, Color prevColor, bool bSetCloneColor = true)
        {
            // The type checks use exact GetType equality, so a class derived from any of these
            // types takes the final fallback branch. NumericEdit and Combobox colour their first
            // child control, Controls[0], rather than themselves. The two container types go
            // through BackColorUC.
            if (sender.GetType() == typeof(UserControls.NumericEdit) || sender.GetType() == typeof(UserControls.Combobox))
            {
                // With bSetCloneColor true the current colour is lightened. With it false,
                // prevColor is written back, so the caller must keep the colour it had before the
                // clone effect began.
                if (bSetCloneColor)
                    sender.Controls[0].BackColor = Lighten(sender.Controls[0].BackColor);
                else
                    sender.Controls[0].BackColor = prevColor;
            }
            else
                if (sender.GetType() == typeof(UserControls.LNLcontainer))
                if (bSetCloneColor)
                    ((UserControls.LNLcontainer)sender).BackColorUC = Lighten(((UserControls.LNLcontainer)sender).BackColorUC);
                else
                    ((UserControls.LNLcontainer)sender).BackColorUC = prevColor;
            else
                    if (sender.GetType() == typeof(UserControls.LTLcontainer))
                if (bSetCloneColor)
                    ((UserControls.LTLcontainer)sender).BackColorUC = Lighten(((UserControls.LTLcontainer)sender).BackColorUC);
                else
                    ((UserControls.LTLcontainer)sender).BackColorUC = prevColor;
            else
                        if (sender.GetType() == typeof(UserControls.OnOff) || sender.GetType() == typeof(UserControls.Button) || sender.GetType() == typeof(ListBox) || sender.GetType() == typeof(UserControls.FlowLayoutPanel))
            {
                // These types get a fixed WhiteSmoke instead of a lightened colour. On restore
                // they become LightGreen while more than one control is selected, and prevColor
                // only when the selection holds one control or none.
                if (bSetCloneColor)
                    sender.BackColor = Color.WhiteSmoke;
                else if (WinDashboard.Dashboard.Global.SelectedControls.Count > 1)
                    sender.BackColor = Color.FromName("LightGreen");
                else
                    sender.BackColor = prevColor;
            }
            else
            {
                // Any other control lightens or restores its own BackColor.
                if (bSetCloneColor)
                    sender.BackColor = Lighten(sender.BackColor);
                else
                    sender.BackColor = prevColor;
            }

        }

        /// <summary>
        /// change between two object in object collection
        /// </summary>
        /// <param name="indexOld">old index to change</param>
        /// <param name="indexNew">new index to change</param>
        /// <param name="dNew">new object</param>
        /// <param name="dOld">old object to find type</param>
        /// <param name="curPage">currentpages with collections</param>
        private void rechangeInCollection(int indexOld, int indexNew, DashObject dNew, DashObject dOld, Pages curPage)
        {
            // Writes dNew at indexOld and dOld at indexNew in the list matching dOld's exact type.
            // Example: with indexOld 2 and indexNew 5, list[2] becomes dNew and list[5] becomes
            // dOld, which is a swap when dOld was at 2 and dNew at 5. No more than one branch can
            // match. A type without a branch leaves the page unchanged, and a dNew of another type
            // fails its cast.
            if (dOld.GetType() == typeof(BulbImage))
            {
                curPage.BulbImages[indexOld] = (Dashboard.BulbImage)dNew;
                curPage.BulbImages[indexNew] = (Dashboard.BulbImage)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.Button))
            {
                curPage.Buttons[indexOld] = (Dashboard.Button)dNew;
                curPage.Buttons[indexNew] = (Dashboard.Button)dOld;
            }

            if (dOld.GetType() == typeof(Checkbox))
            {
                curPage.Checkboxes[indexOld] = (Dashboard.Checkbox)dNew;
                curPage.Checkboxes[indexNew] = (Dashboard.Checkbox)dOld;
            }

            if (dOld.GetType() == typeof(Circle))
            {
                curPage.Circles[indexOld] = (Dashboard.Circle)dNew;
                curPage.Circles[indexNew] = (Dashboard.Circle)dOld;
            }

            if (dOld.GetType() == typeof(Combobox))
            {
                curPage.Comboboxes[indexOld] = (Dashboard.Combobox)dNew;
                curPage.Comboboxes[indexNew] = (Dashboard.Combobox)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.FlowLayoutPanel))
            {
                curPage.FlowLayoutPanels[indexOld] = (Dashboard.FlowLayoutPanel)dNew;
                curPage.FlowLayoutPanels[indexNew] = (Dashboard.FlowLayoutPanel)dOld;
            }

            if (dOld.GetType() == typeof(Gauge1))
            {
                curPage.Gauge1s[indexOld] = (Dashboard.Gauge1)dNew;
                curPage.Gauge1s[indexNew] = (Dashboard.Gauge1)dOld;
            }

            if (dOld.GetType() == typeof(Gauge2))
            {
                curPage.Gauge2s[indexOld] = (Dashboard.Gauge2)dNew;
                curPage.Gauge2s[indexNew] = (Dashboard.Gauge2)dOld;
            }

            if (dOld.GetType() == typeof(Gauge3))
            {
                curPage.Gauge3s[indexOld] = (Dashboard.Gauge3)dNew;
                curPage.Gauge3s[indexNew] = (Dashboard.Gauge3)dOld;
            }

            if (dOld.GetType() == typeof(Gauge4))
            {
                curPage.Gauge4s[indexOld] = (Dashboard.Gauge4)dNew;
                curPage.Gauge4s[indexNew] = (Dashboard.Gauge4)dOld;
            }

            if (dOld.GetType() == typeof(Gauge5))
            {
                curPage.Gauge5s[indexOld] = (Dashboard.Gauge5)dNew;
                curPage.Gauge5s[indexNew] = (Dashboard.Gauge5)dOld;
            }

            if (dOld.GetType() == typeof(Gauge6))
            {
                curPage.Gauge6s[indexOld] = (Dashboard.Gauge6)dNew;
                curPage.Gauge6s[indexNew] = (Dashboard.Gauge6)dOld;
            }

            if (dOld.GetType() == typeof(Gauge7))
            {
                curPage.Gauge7s[indexOld] = (Dashboard.Gauge7)dNew;
                curPage.Gauge7s[indexNew] = (Dashboard.Gauge7)dOld;
            }

            if (dOld.GetType() == typeof(Gauge9))
            {
                curPage.Gauge9s[indexOld] = (Dashboard.Gauge9)dNew;
                curPage.Gauge9s[indexNew] = (Dashboard.Gauge9)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.Image))
            {
                curPage.Images[indexOld] = (Dashboard.Image)dNew;
                curPage.Images[indexNew] = (Dashboard.Image)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.Label))
            {
                curPage.Labels[indexOld] = (Dashboard.Label)dNew;
                curPage.Labels[indexNew] = (Dashboard.Label)dOld;
            }

            if (dOld.GetType() == typeof(Line))
            {
                curPage.Lines[indexOld] = (Dashboard.Line)dNew;
                curPage.Lines[indexNew] = (Dashboard.Line)dOld;
            }

            if (dOld.GetType() == typeof(Listbox))
            {
                curPage.Listboxes[indexOld] = (Dashboard.Listbox)dNew;
                curPage.Listboxes[indexNew] = (Dashboard.Listbox)dOld;
            }

            if (dOld.GetType() == typeof(LNLcontainer))
            {
                curPage.LNLcontainers[indexOld] = (Dashboard.LNLcontainer)dNew;
                curPage.LNLcontainers[indexNew] = (Dashboard.LNLcontainer)dOld;
            }

            if (dOld.GetType() == typeof(LTLcontainer))
            {
                curPage.LTLcontainers[indexOld] = (Dashboard.LTLcontainer)dNew;
                curPage.LTLcontainers[indexNew] = (Dashboard.LTLcontainer)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.NumericUpDown))
            {
                curPage.NumericUpDowns[indexOld] = (Dashboard.NumericUpDown)dNew;
                curPage.NumericUpDowns[indexNew] = (Dashboard.NumericUpDown)dOld;
            }

            if (dOld.GetType() == typeof(OnOff))
            {
                curPage.OnOffs[indexOld] = (Dashboard.OnOff)dNew;
                curPage.OnOffs[indexNew] = (Dashboard.OnOff)dOld;
            }

            if (dOld.GetType() == typeof(Dashboard.Rectangle))
            {
                curPage.Rectangles[indexOld] = (Dashboard.Rectangle)dNew;
                curPage.Rectangles[indexNew] = (Dashboard.Rectangle)dOld;
            }

            if (dOld.GetType() == typeof(Textbox))
            {
                curPage.Textboxes[indexOld] = (Dashboard.Textbox)dNew;
                curPage.Textboxes[indexNew] = (Dashboard.Textbox)dOld;
            }
        }

        /// <summary>
        /// min point from minPoint property for selected control after copy
        /// </summary>
        /// <param name="autoscrollPosition">position of scroll</param>
        private void setMinPoint(Point autoscrollPosition)
        {
            // Counts the loop's passes so that the first selected control, which seeds minPoint,
            // is skipped when narrowing.
            int index = 0;

            // With nothing selected, minPoint becomes (0,0) and the loop below does nothing.
            if (WinDashboard.Dashboard.Global.SelectedControls.Count > 0)
                if (WinDashboard.Dashboard.Global.SelectedControls[0].Parent != null)
                {
                    // A child of an ImageBox is mapped through screen coordinates into the client
                    // space of the ImageBox's parent, which is cast to DBPanel, and no scroll
                    // offset is applied. Other controls use GetLocation minus the scroll offset. A
                    // control without a parent uses GetLocation unchanged.
                    if (WinDashboard.Dashboard.Global.SelectedControls[0].Parent.GetType() == typeof(WinDashboard.UserControls.ImageBox))
                        minPoint = ((WinDashboard.UserControls.DBPanel)WinDashboard.Dashboard.Global.SelectedControls[0].Parent.Parent).PointToClient(WinDashboard.Dashboard.Global.SelectedControls[0].Parent.PointToScreen(WinDashboard.Dashboard.Global.SelectedControls[0].Location));
                    else
                        minPoint = new Point(WinDashboard.Dashboard.Functions.GetLocation(WinDashboard.Dashboard.Global.SelectedControls[0]).X - autoscrollPosition.X, WinDashboard.Dashboard.Functions.GetLocation(WinDashboard.Dashboard.Global.SelectedControls[0]).Y - autoscrollPosition.Y);
                }
                else
                    minPoint = new Point(WinDashboard.Dashboard.Functions.GetLocation(WinDashboard.Dashboard.Global.SelectedControls[0]).X, WinDashboard.Dashboard.Functions.GetLocation(WinDashboard.Dashboard.Global.SelectedControls[0]).Y);

            else
                minPoint = new Point(0, 0);

            // Narrows minPoint to the top-left corner of the selection. Both the comparison and
            // the value assigned subtract the scroll offset. For example, with
            // AutoScrollPosition (0,-40) a control at panel Y 100 is compared and stored as 140.
            foreach (Control c in WinDashboard.Dashboard.Global.SelectedControls)
            {
                // Index 0 is already in minPoint from the seeding above.
                if (index != 0)
                {
                    if (WinDashboard.Dashboard.Functions.GetLocation(c).X - autoscrollPosition.X < minPoint.X)
                        minPoint.X = WinDashboard.Dashboard.Functions.GetLocation(c).X - autoscrollPosition.X;

                    if (WinDashboard.Dashboard.Functions.GetLocation(c).Y - autoscrollPosition.Y < minPoint.Y)
                        minPoint.Y = WinDashboard.Dashboard.Functions.GetLocation(c).Y - autoscrollPosition.Y;
                }
                index++;
            }
        }

        #region Copy/paste object

        /// <summary>
        /// Copy object from figure after ctrl+c
        /// </summary>
        /// <param name="sender">Mouse down object</param>
        /// <param name="bFromMenu">from context menu</param>
        /// <param name="bCopyPaste">copy if true, paste otherwise</param>
        /// <param name="bPasteWithConditions">paste the conditions too</param>
        internal void CopyObject(object sender, bool bFromMenu, bool bCopyPaste, bool bPasteWithConditions = false)
        {
            // Any exception in copy or paste is shown through ErrorMessageBox and goes no further.
            try
            {
                WinDashboard.UserControls.DBPanel ap = null;
                // spage is the page of the last copy, because the copy branch sets PrevPage to
                // CurPage. On a paste, spage different from tpage therefore means the target page
                // is not the page the objects came from.
                WinDashboard.Dashboard.Pages spage = CurrentForm.s.PrevPage;
                WinDashboard.Dashboard.Pages tpage = CurrentForm.s.CurPage;
                // Default paste position used when the call does not come from the context menu.
                Point point = new Point(5, 5);
                Point autoscrollPosition = new Point(0, 0);
                object pasteObject = null;
                Control figure = null;
                Control cto = null;
                WinDashboard.Dashboard.DashObject dashObjectTo = null;
                List<DashObjectWithConditions> lstdashObjectWithConditions = new List<DashObjectWithConditions>();

                // check index of current standard panel
                int savedStandardPanelListIndex = WinDashboard.Dashboard.Global.StandardPanelListIndex;

                // For a context-menu call, point starts as the stored _mouseDown and is turned
                // into panel coordinates further down. sender is replaced by the control the menu
                // was opened on.
                if (bFromMenu)
                {
                    point = _mouseDown;
                    sender = ((ContextMenuStrip)sender).SourceControl;
                }

                if (bCopyPaste)
                {
                    // Indexes the first selected control, so a copy needs a non-empty selection.
                    // If no panel is found, the scroll offset stays (0,0).
                    ap = WinDashboard.Dashboard.Functions.FindPanelOfControl(WinDashboard.Dashboard.Global.SelectedControls[0]);

                    if (ap != null)
                        autoscrollPosition = ap.AutoScrollPosition;

                    // Seeds minPoint from the selection, and the loop below narrows it again while
                    // collecting the objects.
                    setMinPoint(autoscrollPosition);

                    foreach (Control c in WinDashboard.Dashboard.Global.SelectedControls)
                    {
                        // For an ImageBox child the test uses the position mapped into the
                        // DBPanel, but a lower value is stored as c.Location, the position inside
                        // the ImageBox.
                        if (c.Parent.GetType() == typeof(WinDashboard.UserControls.ImageBox))
                        {
                            //take point  inside
                            if (((WinDashboard.UserControls.DBPanel)c.Parent.Parent).PointToClient(c.Parent.PointToScreen(c.Location)).X - autoscrollPosition.X < minPoint.X)
                                minPoint.X = c.Location.X;

                            if (((WinDashboard.UserControls.DBPanel)c.Parent.Parent).PointToClient(c.Parent.PointToScreen(c.Location)).Y - autoscrollPosition.Y < minPoint.Y)
                                minPoint.Y = c.Location.Y;
                        }
                        else
                        {
                            if (WinDashboard.Dashboard.Functions.GetLocation(c).X - autoscrollPosition.X < minPoint.X)
                                minPoint.X = WinDashboard.Dashboard.Functions.GetLocation(c).X - autoscrollPosition.X;

                            if (WinDashboard.Dashboard.Functions.GetLocation(c).Y - autoscrollPosition.Y < minPoint.Y)
                                minPoint.Y = WinDashboard.Dashboard.Functions.GetLocation(c).Y - autoscrollPosition.Y;
                        }

                        // The control's Tag holds the id used to find its page object, so every
                        // selected control needs a non-null Tag.
                        DashObjectWithConditions additionDashObject = new DashObjectWithConditions(WinDashboard.Dashboard.Functions.GetDashObjectbyId(c.Tag.ToString(), tpage));
                        // Heads and conditions are taken by ControlName from the current page.
                        // They travel with the object even when the paste does not copy
                        // conditions.
                        additionDashObject.lstConditionHeads = tpage.ConditionHeads.Where(x => x.ControlName == additionDashObject.CommonDashObject.ControlName).ToList();
                        additionDashObject.lstConditions = tpage.Conditions.Where(x => x.ControlName == additionDashObject.CommonDashObject.ControlName).ToList();

                        additionDashObject.parametersValues = WinDashboard.Dashboard.Functions.ButtonParametersValues(c.Tag.ToString(), tpage);

                        lstdashObjectWithConditions.Add(additionDashObject);
                    }

                    // Records the copy's source page so that the paste branch can tell a paste
                    // onto another page.
                    if (CurrentForm.s.PrevPage != CurrentForm.s.CurPage)
                        CurrentForm.s.PrevPage = CurrentForm.s.CurPage;
                }
                else
                {
                    // Pastes go into the active panel at StandardPanelListIndex. A panel with a
                    // null Tag ends the call before anything is read from the clipboard.
                    ap = FindActivePanel()[WinDashboard.Dashboard.Global.StandardPanelListIndex];

                    if (ap.Tag == null)
                        return;

                    // May return either a list of DashObjectWithConditions or a single DashObject;
                    // the branches below handle each.
                    pasteObject = WinDashboard.Dashboard.Functions.GetDashObjectFromClibboard();
                    autoscrollPosition = ap.AutoScrollPosition;

                }

                //Point point of mouse click in standard panel if copy by menu
                if (bFromMenu)
                {
                    // Converts the stored click point into panel client coordinates and clamps
                    // each axis to at least 5. Example: a click mapping to (-3, 40) becomes (5,
                    // 40).
                    point = new Point(ap.PointToClient(point).X, ap.PointToClient(point).Y);

                    if (point.X < 5)
                        point.X = 5;
                    if (point.Y < 5)
                        point.Y = 5;
                }

                if (bCopyPaste)
                {
                    if (lstdashObjectWithConditions.Count > 0)
                    {
                        // Resets pastePoint so that the first keyboard paste of a fresh copy
                        // starts from a zero offset.
                        Clipboard.SetData("Dashboard.selectedDashObjects", lstdashObjectWithConditions);
                        WinDashboard.Dashboard.Global.pastePoint = new Point();
                    }
                }
                else
                {
                    // Offset in pixels that each keyboard paste adds on both axes.
                    int counter = 10;

                    // Returns when the clipboard holds no dashboard data, before the panel index
                    // is restored and the panel refreshed.
                    if (pasteObject == null)
                        return;

                    if (pasteObject.GetType() == typeof(List<DashObjectWithConditions>))
                    {
                        // On another page the group is placed relative to minPoint, the top-left
                        // of the last copied selection. Example: minPoint (120, 80) and a keyboard
                        // paste give pastePoint (-115, -75) here, then (-105, -65) after the
                        // counter step below, with no scroll.
                        if (spage != tpage)
                        {
                            if (bFromMenu)
                                WinDashboard.Dashboard.Global.pastePoint = new Point(point.X - minPoint.X, point.Y - minPoint.Y);
                            else
                                WinDashboard.Dashboard.Global.pastePoint = new Point(5 - minPoint.X, 5 - minPoint.Y);
                        }
                        else
                            WinDashboard.Dashboard.Global.pastePoint = bFromMenu ? new Point(point.X - minPoint.X, point.Y - minPoint.Y) : WinDashboard.Dashboard.Global.pastePoint;

                        // One object is pasted in Create mode. For several, a lone selected
                        // control is kept as cto and passed to PasteObject, and the selection is
                        // cleared before Group mode begins.
                        if (((List<DashObjectWithConditions>)pasteObject).Count == 1)
                        {
                            WinDashboard.Dashboard.Global.selectionType = SelectionType.Create;
                        }
                        else
                        {
                            if (WinDashboard.Dashboard.Global.SelectedControls.Count == 1)
                                cto = WinDashboard.Dashboard.Global.SelectedControls[0];

                            CurrentForm.s.RemoveSelection();
                            WinDashboard.Dashboard.Global.selectionType = SelectionType.Group;
                        }

                        List<DashObjectChange> doChangeForUndo = new List<DashObjectChange>();

                        // Keyboard pastes add the 10-pixel counter plus the scroll offset. Menu
                        // pastes use the click position as it is.
                        if (!bFromMenu)
                            WinDashboard.Dashboard.Global.pastePoint += new Size(counter + autoscrollPosition.X, counter + autoscrollPosition.Y);

                        // The list is reused to collect the newly created copies, which end up on
                        // the clipboard.
                        lstdashObjectWithConditions.Clear();

                        foreach (DashObjectWithConditions doc in (List<DashObjectWithConditions>)pasteObject)
                        {
                            DashObject dao = doc.CommonDashObject;
                            // PasteObject builds the figure. Its Tag id is then used to look up
                            // the page object that was created for it.
                            figure = PasteObject(dao, bFromMenu, cto);
                            dashObjectTo = WinDashboard.Dashboard.Functions.GetDashObjectbyId(figure.Tag.ToString(), tpage);

                            // The new object keeps the source's heads and conditions, still under
                            // the source ControlName. copyConditions renames them whenever they
                            // are copied.
                            lstdashObjectWithConditions.Add(new DashObjectWithConditions(dashObjectTo, doc.lstConditionHeads, doc.lstConditions));

                            // Each insert is collected so that the whole paste is registered with
                            // undo in one call after the loop. A parent without a Tag passes null.
                            DashObjectChange insertChange = tpage.UnDoObject.Insert(dashObjectTo, tpage.Id, figure.Tag.ToString(), figure.Parent.Tag?.ToString());
                            doChangeForUndo.Add(insertChange);

                            // Gauges add their parameters with Dashboard priority; other objects
                            // use the default overload.
                            if (dao.Parameter != null)
                            {
                                if (dao is GaugeObject)
                                {
                                    ((GaugeObject)dao).AddParametersToPage(tpage.Id, priorityType.Dashboard);
                                }
                                else
                                {
                                    dao.AddParametersToPage(tpage.Id);
                                }
                            }

                            // Conditions are copied only on request, and always onto the new
                            // object's ControlName.
                            if (bPasteWithConditions)
                                copyConditions(doc.lstConditionHeads, doc.lstConditions, tpage, dashObjectTo.ControlName);

                            if (dao != null)
                                tpage.AddParams(Convert.ToInt32(dao.ParameterNumber));

                            // Button parameter values captured at copy time are copied onto the
                            // new button.
                            if (dashObjectTo is WinDashboard.Dashboard.Button)
                                ((WinDashboard.Dashboard.Button)dashObjectTo).parametersValues = doc.parametersValues;
                        }

                        // Registers the collected inserts on Global.ActivePage's undo object, not
                        // through tpage.
                        Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(doChangeForUndo);

                        // A paste that leaves more than one control selected switches to GroupCtrl
                        // mode.
                        if (WinDashboard.Dashboard.Global.SelectedControls.Count > 1)
                            WinDashboard.Dashboard.Global.selectionType = SelectionType.GroupCtrl;

                        // Recomputes minPoint from whatever SelectedControls now holds, so that
                        // the next paste measures from it.
                        setMinPoint(autoscrollPosition);

                        // Putting the new copies on the clipboard makes each repeated paste start
                        // from the previous copies, 10 pixels further on.
                        if (lstdashObjectWithConditions.Count > 0)
                        {
                            Clipboard.SetData("Dashboard.selectedDashObjects", lstdashObjectWithConditions);
                            WinDashboard.Dashboard.Global.pastePoint = new Point();
                        }
                    }
                    else
                    {
                        // Single-object clipboard contents, as stored by this branch, move by the
                        // counter only, without the scroll offset.
                        WinDashboard.Dashboard.Global.pastePoint += new Size(counter, counter);

                        if (pasteObject is WinDashboard.Dashboard.DashObject)
                            figure = PasteObject((WinDashboard.Dashboard.DashObject)pasteObject, bFromMenu);

                        // The page registers the pasted object's parameter number.
                        tpage.AddParams(Convert.ToInt32(((DashObject)pasteObject).ParameterNumber));

                        dashObjectTo = WinDashboard.Dashboard.Functions.GetDashObjectbyId(figure.Tag.ToString(), tpage);

                        // As in the list branch, the clipboard now holds the new copy so that
                        // repeated pastes step onward from it.
                        Clipboard.SetData("Dashboard.selectedDashObjects", dashObjectTo);
                        // This overload reads the conditions from the source page, spage, using
                        // the source ControlName.
                        if (bPasteWithConditions)
                            copyConditions(spage, tpage, ((DashObject)pasteObject).ControlName, dashObjectTo.ControlName);

                        setMinPoint(autoscrollPosition);
                    }
                }

                // After a paste, puts back the panel index read at the start, whatever the paste
                // steps set it to, and redraws the panel.
                if (!bCopyPaste)
                {
                    WinDashboard.Dashboard.Global.StandardPanelListIndex = savedStandardPanelListIndex;
                    ap.Refresh();
                }
            }
            catch (Exception ex)
            {
                WinDashboard.Dashboard.Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Copy conditions from to page
        /// </summary>
        private void copyConditions(Pages spage, Pages tpage, string oldControlName, string newControlName)
        {
            // Collects the source control's heads and conditions by ControlName before copying
            // them under the new name.
            var conditionHeads = spage.ConditionHeads.Where(x => x.ControlName == oldControlName).ToList();
            var conditions = spage.Conditions.Where(x => x.ControlName == oldControlName).ToList();

            copyConditions(conditionHeads, conditions, tpage, newControlName);
        }

        private void copyConditions(List<ConditionHead> lstConditionHeads, List<Condition> lstConditions, Pages tpage, string newControlName)
        {
            // Each condition takes the new Hid of the head it belonged to, or of the last head
            // created when none matches. With no heads, every condition gets Hid 0.
            int hid = 0;
            List<ConditionHead> newHeads = new List<ConditionHead>();

            // Each head gets a fresh Hid from the target page. The head is added to tpage before
            // the next index is requested.
            foreach (var conditionHead in lstConditionHeads)
            {
                ConditionHead chd = new ConditionHead();
                hid = Functions.GetNextConditionHeadIndex(tpage);
                chd.Hid = hid;
                chd.ControlName = newControlName;
                chd.ControlProperty = conditionHead.ControlProperty;
                tpage.ConditionHeads.Add(chd);
                newHeads.Add(chd);
            }
            foreach (var cnd in lstConditions)
            {
                // newHeads is built in the same order as lstConditionHeads, so the old head's
                // position gives its copy. Example: old Hids 4 and 7 become 12 and 13; a condition
                // with Hid 7 gets 13; one with Hid 9 matches nothing and takes hid, 13.
                int headIndex = lstConditionHeads.FindIndex(h => h.Hid == cnd.Hid);
                // Cid and every other field are copied unchanged; only ControlName and Hid change.
                Condition cd = new Condition
                {
                    Cid = cnd.Cid,
                    ControlName = newControlName,
                    ParamNumber = cnd.ParamNumber,
                    Sign = cnd.Sign,
                    ParamValue = cnd.ParamValue,
                    PropValue = cnd.PropValue,
                    GroupId = cnd.GroupId,
                    ControlProperty = cnd.ControlProperty,
                    AndOr = cnd.AndOr,
                    BoundId = cnd.BoundId,
                    Hid = headIndex >= 0 ? newHeads[headIndex].Hid : hid
                };
                // When the condition's parameter exists in the main collection, a light copy with
                // Dschbd priority is added to the target page's parameters. The condition itself
                // is added either way.
                var p = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == cnd.ParamNumber).FirstOrDefault();
                if (p != null)
                {
                    Global.MainParameters.ActivePageParametersAdd(tpage.Id, p.CopyLight(HwParameters.priorityType.Dschbd));
                    tpage.AddParams(cnd.ParamNumber);
                }
                tpage.Conditions.Add(cd);
            }
        }

        #endregion

        #region Copy/paste page

        /// <summary>
        /// Copy page from treelist
        /// </summary>
        /// <param name="id">id of selected page</param>
        internal void CopyPage(string id)
        {
            // Puts the page with this id on the clipboard under "Dashboard.Page"; FirstOrDefault
            // gives null when no page has the id.
            Pages copyPage = Global.MainDashboard.PageList.Where(x => x.Id == id).FirstOrDefault();
            Clipboard.SetData("Dashboard.Page", copyPage);

            // When the selected tab has no Tag, the control at a fixed child position is enabled,
            // so reordering those children changes which control this enables.
            if (CurrentForm.c1DockingTab1.SelectedTab.Tag == null)
            {
                CurrentForm.c1DockingTab1.SelectedTab.Controls[0].Controls[1].Enabled = true;
            }
        }

        /// <summary>
        /// Paste page from memory to form
        /// </summary>
        internal void PastePage(WinDashboard.Dashboard.Enums.PageType pagetype, Object pageSource)
        {
            // A null source does nothing. Otherwise a new page of the given type is filled by
            // CreateDuplicate.
            if (pageSource != null)
            {
                Pages pagetopaste = new Pages() { PageType = pagetype };
                pagetopaste.CreateDuplicate(this, (Pages)pageSource);
                // Standard pages join the tab group at the grid's selected row. Other page types
                // get no group.
                if (pagetype == Dashboard.Enums.PageType.Standard)
                {
                    pagetopaste.GroupName = Global.MainDashboard.TabGroups[CurrentForm.c1FlexGrid1.RowSel].ControlName;
                }
                else
                {
                    pagetopaste.GroupName = null;
                }
                CurrentForm.s.ChangePageSelection();
            }
        }

        /// <summary>
        /// Reads a .dsf file chosen by the user, either as a zip archive or as a plain file, and
        /// pastes it as a new page.
        /// </summary>
        internal void ImportPage(WinDashboard.Dashboard.Enums.PageType pagetype)
        {
            if (CurrentForm.OpenFileDialog(".dsf", Resources.DashboardOpen, "Function (*.dsf)|*.dsf") != DialogResult.Cancel)
            {
                Pages importPage;

                // The chosen file is first tried as a zip archive.
                C1.Zip.C1ZipFile c1Zip = new C1.Zip.C1ZipFile();

                try
                {
                    string fileToImportDsf = "";
                    c1Zip.Open(CurrentForm.openFileDialog1.FileName);
                    c1Zip.OverwriteHidden = true;
                    c1Zip.OverwriteReadOnly = true;
                    c1Zip.OverwriteSystem = true;
                    // Every entry is extracted flat into TempFolder under its bare file name. The
                    // last entry ending in .dsf is the one that gets loaded.
                    foreach (C1.Zip.C1ZipEntry c1Entry in c1Zip.Entries)
                    {
                        if (System.IO.Path.GetExtension(c1Entry.FileName) == ".dsf")
                            fileToImportDsf = c1Entry.FileName;
                        c1Entry.Extract(System.IO.Path.Combine(System.IO.Path.Combine(Dashboard.Global.TempFolder, System.IO.Path.GetFileName(c1Entry.FileName))));
                    }

                    importPage = Global.MainDashboard.LoadDsf(System.IO.Path.Combine(Dashboard.Global.TempFolder, System.IO.Path.GetFileName(fileToImportDsf)));
                }
                catch
                {
                    importPage = Global.MainDashboard.LoadDsf(CurrentForm.openFileDialog1.FileName);
                }
                // PastePage duplicates the loaded page, so the page object read from the file is
                // not added itself.
                PastePage(pagetype, importPage);
            }
        }

        /// <summary>
        /// Writes the page whose id matches pp to the file chosen in the save dialog.
        /// </summary>
        internal void ExportPage(PageLight pp)
        {
            if (CurrentForm.SaveFileDialog(".dsf", Resources.DashboardSave, "Function (*.dsf)|*.dsf" , "") != DialogResult.Cancel)
            {
                Pages exportPage = Global.MainDashboard.PageList.Where(x => x.Id == pp.id).FirstOrDefault();
                Global.MainDashboard.SaveDsf(CurrentForm.saveFileDialog1.FileName, exportPage);
            }
        }
        #endregion

        #region Label events
        /// <summary>
        /// Pastes whatever the "Dashboard.Page" clipboard format holds as a Standard page; empty
        /// clipboard data reaches PastePage as null.
        /// </summary>
        internal void pasteLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            PastePage(Dashboard.Enums.PageType.Standard, Clipboard.GetData("Dashboard.Page"));
        }

        /// <summary>
        /// Imports a .dsf file as a Standard page.
        /// </summary>
        internal void importLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            ImportPage(Dashboard.Enums.PageType.Standard);
        }
        #endregion

   


    }
}
