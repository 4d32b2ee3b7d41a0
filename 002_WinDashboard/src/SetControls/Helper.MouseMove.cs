/*
 * Handles mouse movement over the controls on a dashboard page. In edit mode it shows the pointer
 * position in the ribbon and then drags the selection, either one control or a group, and records
 * each move on the active page's undo list. Holding Ctrl during a drag clones the dragged control
 * once per drag, so the drag becomes a copy. Outside edit mode, only list boxes and one gauge type
 * get hover handling. The handler and the cloning code share Global and Helper flags:
 * `_isStripped`, `_isFirstMove`, `Global.bIsMove`, `Global.isMoveCopy` and `_isRemoveSelection`.
 * These flags are set or reset by other handlers around this one, so the order of mouse events
 * matters.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using C1.Win.C1Input;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    /// <summary>
    /// Helper class for nearly All Controls which can be put on a page. Clone, Resize, Movement etc.
    /// </summary>
    partial class Helper
    {
        #region eventhandlers
        /// <summary>
        /// Mouse-move handler attached to the page's controls. Every path runs inside one try
        /// block, so any exception, including a failed cast, goes to Global.ErrorMessageBox and is
        /// not rethrown to WinForms. The handler works out three things from the global flags:
        /// whether a drag is in progress, whether several controls are selected, and which concrete
        /// control type raised the event. It then hands the work to a type-specific mouseOver*
        /// method or to MoveSelectedControls. The third argument of these calls is true during a
        /// drag and false on a plain hover.
        /// </summary>
        internal void OnMouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                // All positioning, dragging and undo work happens only in edit mode. In run mode
                // only the short branch at the end runs.
                if (Global.IsEditMode)
                {
                    int x = 0;
                    int y = 0;
                    Control mouseOverControl = (Control)sender;
                    // The code below expects GetParent to return one of two things: the DBPanel
                    // itself, or a control whose direct Parent is a DBPanel. Any other result
                    // throws at the cast in the else branch.
                    Control movableControl = Functions.GetParent(mouseOverControl);

                    // If a wait cursor is still showing on the control under the pointer, it is
                    // replaced with the default cursor as soon as the mouse moves.
                    if (mouseOverControl.Cursor == Cursors.WaitCursor)
                        mouseOverControl.Cursor = Cursors.Default;

                    UserControls.DBPanel panel;
                    // Exact type equality is used, so a subclass of DBPanel would fall into the
                    // else branch and be treated as a child control.
                    if (movableControl.GetType() == typeof(UserControls.DBPanel))
                    {
                        panel = (UserControls.DBPanel)movableControl;
                        // The two container types report the pointer position through their own
                        // MovePoint rather than through the event arguments. The code uses that
                        // value as already being in panel client coordinates and only removes the
                        // scroll offset.
                        if (sender.GetType() == typeof(UserControls.LNLcontainer))
                        {
                            x = ((UserControls.LNLcontainer)mouseOverControl).MovePoint.X - panel.AutoScrollPosition.X;
                            y = ((UserControls.LNLcontainer)mouseOverControl).MovePoint.Y - panel.AutoScrollPosition.Y;
                        }
                        else if (sender.GetType() == typeof(UserControls.LTLcontainer))
                        {
                            x = ((UserControls.LTLcontainer)mouseOverControl).MovePoint.X - panel.AutoScrollPosition.X;
                            y = ((UserControls.LTLcontainer)mouseOverControl).MovePoint.Y - panel.AutoScrollPosition.Y;
                        }
                        else
                        {
                            // AutoScrollPosition is zero or negative when the panel is scrolled,
                            // so subtracting it adds the scroll distance. Example: pointer at
                            // client (50, 30) with the panel scrolled 100 px down gives
                            // AutoScrollPosition (0, -100), and the label shows 50,130. That is
                            // the position in the panel's full scrollable area rather than its
                            // visible part.
                            x = movableControl.PointToClient(mouseOverControl.PointToScreen(new Point(e.X, e.Y))).X - panel.AutoScrollPosition.X;
                            y = movableControl.PointToClient(mouseOverControl.PointToScreen(new Point(e.X, e.Y))).Y - panel.AutoScrollPosition.Y;
                        }
                        // The status label in the ribbon shows the scroll-adjusted position as
                        // "x,y".
                        CurrentForm.ribbonLabel1.Text = x.ToString() + "," + y.ToString();
                    }
                    else
                    {
                        // Here the panel is the parent of the movable control. If that parent is
                        // not a DBPanel, the cast throws and the catch below reports it. Unlike
                        // the branch above, the coordinates shown here are in the parent's client
                        // space with no scroll adjustment.
                        panel = (UserControls.DBPanel)movableControl.Parent;
                        CurrentForm.ribbonLabel1.Text = movableControl.Parent.PointToClient(mouseOverControl.PointToScreen(new Point(e.X, e.Y))).X.ToString() + "," + movableControl.Parent.PointToClient(mouseOverControl.PointToScreen(new Point(e.X, e.Y))).Y.ToString();
                    }
                    // While _isStripped is true, the pointer position is still shown but no drag
                    // or hover processing takes place.
                    if (!_isStripped)
                    {
                        // When bIsMove is set, the movement is treated as a drag. Otherwise it is
                        // a hover, handled in the else branch further down.
                        if (Global.bIsMove)
                        {
                            // This drag-start check runs only for a plain move. It is skipped
                            // during a resize and after a Ctrl-copy has already started, because
                            // isMoveCopy is true from then on.
                            if (!isResize & Global.IsEditMode & !Global.isMoveCopy)
                            {
                                if (_isFirstMove)
                                {
                                    // Drag threshold: the first move is ignored while the pointer
                                    // stays within 3 px of where it entered on both axes. Example:
                                    // entering at (10, 10) and moving to (13, 12) returns here.
                                    // Moving to (14, 10) continues, because |14 - 10| = 4 is not
                                    // below 4.
                                    if ((Math.Abs(e.X - _mouseEnter.X) < 4) && (Math.Abs(e.Y - _mouseEnter.Y) < 4))
                                    {
                                        // Returning here leaves _isFirstMove set, so the threshold
                                        // is checked again on the next mouse move.
                                        _isStripped = false;
                                        return;
                                    }
                                }
                                // Once the threshold is passed, later moves in the same drag skip
                                // the check. The form shows the four-way move cursor.
                                _isFirstMove = false;
                                ((Control)CurrentForm).Cursor = Cursors.SizeAll;
                            }
                            // Dragging only proceeds once _mouseEnterNew holds a point, that is,
                            // once it is no longer Point.Empty.
                            if (_mouseEnterNew != Point.Empty)
                            {
                                // With several controls selected, the whole group is moved
                                // together. No single-control undo step is recorded on this path.
                                if (Global.SelectedControls.Count > 1)
                                {
                                    _isMoveControls = true;
                                    // _isMoveControls set to true marks that the current drag is a
                                    // group move.
                                    MoveSelectedControls((Control)sender, e, true);
                                }
                                else
                                {
                                    // oldLocation holds the selected control's location before this move,
                                    // in the same scroll-adjusted coordinates. It is compared
                                    // afterwards to decide whether an undo step is needed. With no
                                    // selection or several selected, it stays at (0,0).
                                    Point oldLocation = new Point(0, 0);
                                    ((Control)sender).PointToScreen(e.Location);
                                    // The old position is captured before the type handler below
                                    // changes the location. It is taken from the selected control,
                                    // not from the sender.
                                    if (Global.SelectedControls.Count == 1)
                                    {
                                        if (movableControl.GetType() == typeof(UserControls.DBPanel))
                                        {
                                            // The scroll offset is removed the same way as for the
                                            // status label. Example: a control at (20, 40) on a
                                            // panel scrolled to (0, -60) gives an oldLocation of
                                            // (20, 100).
                                            oldLocation = new Point(Functions.GetLocation(Global.SelectedControls[0]).X - ((UserControls.DBPanel)movableControl).AutoScrollPosition.X,
                                          Functions.GetLocation(Global.SelectedControls[0]).Y - ((UserControls.DBPanel)movableControl).AutoScrollPosition.Y);
                                        }
                                        else
                                        {
                                            // The control's parent is cast to DBPanel here, which
                                            // has the same requirement as the else branch near the
                                            // top.
                                            oldLocation = new Point(Functions.GetLocation(Global.SelectedControls[0]).X - ((UserControls.DBPanel)movableControl.Parent).AutoScrollPosition.X,
                                          Functions.GetLocation(Global.SelectedControls[0]).Y - ((UserControls.DBPanel)movableControl.Parent).AutoScrollPosition.Y);
                                        }
                                    }
                                    // _isMoveControls set to false marks that the current drag is
                                    // a single-control move.
                                    _isMoveControls = false;
                                    // Each check compares exact runtime types, so a subclass of
                                    // any of these controls gets no handler. At most one branch
                                    // matches the sender. The matching mouseOver* method receives
                                    // true, meaning it should move the control.
                                    if (sender.GetType() == typeof(UserControls.ParameterTextBox))
                                    {
                                        mouseOverTextbox(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(ListBox))
                                    {
                                        mouseOverListbox(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Combobox))
                                    {
                                        mouseOverCombo(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Label))
                                    {
                                        mouseOverLabel(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(C1CheckBox))
                                    {
                                        mouseOverCheck(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.ImageBox))
                                    {
                                        mouseOverImage(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Line))
                                    {
                                        mouseOverLine(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Rectangle))
                                    {
                                        mouseOverRect(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Circle))
                                    {
                                        mouseOverCircle(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Rhombus))
                                    {
                                        mouseOverRhomb(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.OnOff))
                                    {
                                        mouseOverOnOff(sender, e, true);
                                    }
                                    // All the gauge types listed here share the single
                                    // mouseOverGauge handler.
                                    if (sender.GetType() == typeof(UserControls.Gauge1))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge2))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge3))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge4))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge5))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge6))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge7))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge9))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Gauge10))
                                    {
                                        mouseOverGauge(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Bulb))
                                    {
                                        mouseOverBulb(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.BulbImage))
                                    {
                                        mouseOverBulbImage(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.NumericEdit))
                                    {
                                        mouseOverNumericUpDown(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.FlowLayoutPanel))
                                    {
                                        mouseOverFlowLayoutPanel(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Button))
                                    {
                                        mouseOverButton(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.Chart))
                                    {
                                        mouseOverChart(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.LTLcontainer))
                                    {
                                        mouseOverLTLcontainer(sender, e, true);
                                    }
                                    if (sender.GetType() == typeof(UserControls.LNLcontainer))
                                    {
                                        mouseOverLNLcontainer(sender, e, true);
                                    }

                                    // For a radio button, the location compared below is the
                                    // location of its parent.
                                    if (mouseOverControl.GetType() == typeof(RadioButton))
                                    {
                                        mouseOverControl = ((Control)sender).Parent;
                                    }
                                    // An undo step is recorded only when the selection frame is
                                    // visible and the control's location differs from oldLocation.
                                    if (panel.isVisibleSelection && oldLocation != Functions.GetLocation(mouseOverControl))
                                    {
                                        ((Control)sender).Refresh();
                                        // The Move undo entry holds the pre-move location and the
                                        // selected control's Tag. It also holds its parent's Tag,
                                        // or null when the control has no parent.
                                        DashObjectChange moveChange = Global.ActivePage.UnDoObject.Move(oldLocation, Global.SelectedControls[0].Tag.ToString(), Global.SelectedControls[0].Parent == null ? null : Global.SelectedControls[0].Parent.Tag.ToString());
                                        List<DashObjectChange> newList = new List<DashObjectChange>() { moveChange };
                                        // The entry is wrapped in a one-element list because the
                                        // undo store takes changes in batches.
                                        Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(newList);

                                        // A BulbImage moved on the panel is passed to
                                        // SetBulbOnPanel with its new location and the panel.
                                        if (mouseOverControl.GetType() == typeof(UserControls.BulbImage))
                                        {
                                            Functions.SetBulbOnPanel(mouseOverControl as UserControls.BulbImage, panel, mouseOverControl.Location);
                                        }

                                        // The resize frame around the moved control is removed.
                                        panel.DrawResizeRectangle(HelperControls.Enums.SizableRectAction.Delete);
                                        // Equality means Ctrl must be the only modifier held, so
                                        // Ctrl+Shift does not start a copy.
                                        if (Control.ModifierKeys == Keys.Control)
                                        {
                                            // After the block near the top of the drag branch
                                            // runs, _isFirstMove is already false. So this
                                            // threshold check only has an effect when that block
                                            // was skipped, during a resize or an earlier copy.
                                            if (_isFirstMove)
                                            {
                                                if ((Math.Abs(e.X - _mouseEnter.X) < 4) && (Math.Abs(e.Y - _mouseEnter.Y) < 4))
                                                {
                                                    return;
                                                }
                                            }
                                            // CloneCreate returns null when the control already
                                            // has a copy or when cloning fails. In both cases no
                                            // undo entry for the copy is added.
                                            DashObjectChange cloneChange = CloneCreate(Global.SelectedControls[0]);
                                            ((Control)CurrentForm).Cursor = new Cursor(new System.IO.MemoryStream(Properties.Resources.move_m));
                                            // Once isMoveCopy is set, the drag-start check near
                                            // the top is skipped for the rest of this drag.
                                            Global.isMoveCopy = true;
                                            _isRemoveSelection = false;
                                            // The insert of the clone gets its own undo batch,
                                            // separate from the move entry added just before it.
                                            if (cloneChange != null)
                                            {
                                                List<DashObjectChange> newListCopy = new List<DashObjectChange>() { cloneChange };
                                                Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(newListCopy);
                                            }
                                            _isFirstMove = false;
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            // Hover branch, with no drag in progress. With several controls
                            // selected, MoveSelectedControls is called with false unless Ctrl
                            // alone is held.
                            if (Global.SelectedControls.Count > 1)
                            {
                                // Ctrl alone is held while controls are added to a
                                // multi-selection, so the group hover update is skipped then.
                                if (Control.ModifierKeys != Keys.Control)
                                {
                                    MoveSelectedControls((Control)sender, e, false);
                                }
                            }
                            else
                            {
                                // This is the same exact-type dispatch as in the drag branch, but
                                // with false, so the handler only reacts to the pointer position
                                // and does not move the control.
                                if (sender.GetType() == typeof(UserControls.ParameterTextBox))
                                {
                                    mouseOverTextbox(sender, e, false);
                                }
                                if (sender.GetType() == typeof(ListBox))
                                {
                                    mouseOverListbox(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Combobox))
                                {
                                    mouseOverCombo(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Label))
                                {
                                    mouseOverLabel(sender, e, false);
                                }
                                if (sender.GetType() == typeof(C1CheckBox))
                                {
                                    mouseOverCheck(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.ImageBox))
                                {
                                    mouseOverImage(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Line))
                                {
                                    mouseOverLine(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Rectangle))
                                {
                                    mouseOverRect(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Circle))
                                {
                                    mouseOverCircle(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Rhombus))
                                {
                                    mouseOverRhomb(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.OnOff))
                                {
                                    mouseOverOnOff(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge1))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge2))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge3))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge4))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge5))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge6))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge7))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge9))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Gauge10))
                                {
                                    mouseOverGauge(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Bulb))
                                {
                                    mouseOverBulb(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.BulbImage))
                                {
                                    mouseOverBulbImage(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.NumericEdit))
                                {
                                    mouseOverNumericUpDown(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.FlowLayoutPanel))
                                {
                                    mouseOverFlowLayoutPanel(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Button))
                                {
                                    mouseOverButton(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.Chart))
                                {
                                    mouseOverChart(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.LTLcontainer))
                                {
                                    mouseOverLTLcontainer(sender, e, false);
                                }
                                if (sender.GetType() == typeof(UserControls.LNLcontainer))
                                {
                                    mouseOverLNLcontainer(sender, e, false);
                                }
                            }
                        }
                    }
                }
                else
                {
                    // In run mode only ListBox and Gauge10 receive hover handling. Events from all
                    // other controls are ignored.
                    if (sender.GetType() == typeof(ListBox))
                    {
                        mouseOverListbox(sender, e, false);
                    }
                    if (sender.GetType() == typeof(UserControls.Gauge10))
                    {
                        mouseOverGauge(sender, e, false);
                    }
                }
            }
            catch(Exception ex)
            {
                // The error is shown to the user, and the handler ends without rethrowing.
                Global.ErrorMessageBox(ex);
            }
        }


        #endregion
        /// <summary>
        /// Creates a copy of the given control's dashboard object on the active page and returns
        /// the undo entry for the insert. It returns null in three cases: the object already has a
        /// copy, the clone fails, or any step throws. Before returning, it swaps identities between
        /// the original and the copy, so the control being dragged carries the new Id, Name,
        /// ControlName and Tag, and the newly created control carries the original ones.
        /// </summary>
        DashObjectChange CloneCreate(Control control)
        {
            try
            {
                string tempName, tempId, tempControlName, tempTag;
                int oldIndex = 0;
                int newIndex = 0;
                Control newControl = null, oldcontrol = null;
                DashObject dNew = null;
                // The model object is found through the control's id on the active page at
                // Global.StandardPanelListIndex. If no object is found, the HasCopy check throws,
                // and the catch returns null.
                DashObject dOld = Functions.GetDashObjectbyId(Functions.GetControlId(control), FindActivePage()[Global.StandardPanelListIndex]);
                Pages pages = FindActivePage()[Global.StandardPanelListIndex];
                DashObjectChange dashChange = null;
                // HasCopy allows only one clone per object. A second Ctrl-drag step on the same
                // object returns null without creating anything.
                if (dOld.HasCopy == false)
                {
                    // The selection type is set before cloning, based on the number of selected
                    // controls: Simple for exactly one, GroupCtrl for any other count, including
                    // zero.
                    if (Global.SelectedControls.Count == 1)
                    {
                        Global.selectionType = HelperControls.Enums.SelectionType.Simple;
                    }
                    else
                    {
                        Global.selectionType = HelperControls.Enums.SelectionType.GroupCtrl;
                    }
                    DBPanel panel = FindActivePanel()[Global.StandardPanelListIndex];
                    // The panel's current scroll position is stored as the global paste point
                    // before the clone is created.
                    Global.pastePoint = panel.AutoScrollPosition;
                    // CloneControl fills oldIndex, newIndex and dNew through its ref parameters.
                    // If dOld's type is not handled, newControl stays null, and reading its Tag
                    // below throws into the catch.
                    newControl = CloneControl(ref oldIndex, ref newIndex, ref dNew, dOld, pages);
                    oldcontrol = control;
                    // The original Tag, Id, ControlName and Name are kept in temporaries so the
                    // two objects can swap values.
                    tempTag = oldcontrol.Tag.ToString();
					tempId = dOld.Id;
					tempControlName = dOld.ControlName;
                    tempName = dOld.Name;
					// Tags are swapped between the dragged control and the new control, so the
					// control under the pointer now holds the clone's Tag.
					oldcontrol.Tag = newControl.Tag;
					newControl.Tag = tempTag;

					// The model objects swap Id, ControlName and Name to match the Tag swap. From
					// here on, dOld describes the moving control under its new identity.
					dOld.Id = dNew.Id;
					dOld.ControlName = dNew.ControlName;
                    dOld.Name = dNew.Name;
					dNew.Id = tempId;
					dNew.ControlName = tempControlName;
                    dNew.Name = tempName;

					// The collection update receives both indices and both objects after the swap.
					rechangeInCollection(oldIndex, newIndex, dNew, dOld, pages);
					// dOld now carries the new name, so that new name is added to the property
					// grid's object selector.
					CurrentForm.userPropertyGrid.AddObjectInCombobox(dOld);
					// ParameterNumber goes through Convert.ToInt32. A value that is not numeric
					// throws, the catch reports it and returns null, and the swaps above stay in
					// place.
					pages.AddParams(Convert.ToInt32(dOld.ParameterNumber)); 
					// The dragged control is brought to the front of the z-order so it stays above
					// the copy left at the original place.
					oldcontrol.BringToFront();
					// The flag is set on the object that is being moved.
					dOld.HasCopy = true;
                    // The undo entry records the moving object as an insert on this page, with its
                    // new Tag and no parent tag.
                    dashChange = pages.UnDoObject.Insert(dOld, pages.Id, oldcontrol.Tag.ToString(), null);
					// _isRemoveSelection is set to false so the selection is not dropped after the
					// copy.
					_isRemoveSelection = false;
                }
                // This is null when HasCopy was already true.
                return dashChange;
            }
            catch (Exception ex)
            {
                // Failures are reported to the user. Returning null tells OnMouseMove not to
                // record a copy step.
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Returns a clone of a control.
        /// </summary>
        private Control CloneControl(ref int indexOld, ref int indexNew, ref  DashObject dNew, DashObject dOld, Pages curPage)
        {
            // The control stays null when dOld's runtime type matches none of the branches below,
            // and null is then returned.
            Control control = null;


            // Each branch matches an exact runtime type and calls that type's Create with true as
            // its last flag. It then reads the page's typed collection for that type. The new
            // model object is read as the last element, so this relies on Create having appended
            // it. indexNew is therefore Count - 1, and indexOld is the original's position in the
            // same collection.
            if (dOld.GetType() == typeof(Dashboard.BulbImage))
            {
                control = new BulbImage().Create(this, (Dashboard.BulbImage)dOld, true, false, null);
                // Example: if the page had 3 BulbImages and the original is at index 1, after
                // Create there are 4. dNew is element 3, indexOld is 1 and indexNew is 3.
                dNew = (DashObject)curPage.BulbImages[curPage.BulbImages.Count - 1];
                indexOld = curPage.BulbImages.IndexOf((Dashboard.BulbImage)dOld);
                indexNew = curPage.BulbImages.Count - 1;
            }
            if (dOld.GetType() == typeof(Dashboard.Button))
            {
                control = new Button().Create(this, (Dashboard.Button)dOld, true);
                dNew = (DashObject)curPage.Buttons[curPage.Buttons.Count - 1];
                indexOld = curPage.Buttons.IndexOf((Dashboard.Button)dOld);
                indexNew = curPage.Buttons.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Checkbox))
            {
                control = new Checkbox().Create(this, (Dashboard.Checkbox)dOld, true);
                dNew = (DashObject)curPage.Checkboxes[curPage.Checkboxes.Count - 1];
                indexOld = curPage.Checkboxes.IndexOf((Dashboard.Checkbox)dOld);
                indexNew = curPage.Checkboxes.Count - 1;
            }
            if (dOld.GetType() == typeof(Dashboard.Circle))
            {
                control = new Circle().Create(this, (Dashboard.Circle)dOld, true);
                dNew = (DashObject)curPage.Circles[curPage.Circles.Count - 1];
                indexOld = curPage.Circles.IndexOf((Dashboard.Circle)dOld);
                indexNew = curPage.Circles.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Combobox))
            {
                control = new Combobox().Create(this, (Dashboard.Combobox)dOld, true);
                dNew = (DashObject)curPage.Comboboxes[curPage.Comboboxes.Count - 1];
                indexOld = curPage.Comboboxes.IndexOf((Dashboard.Combobox)dOld);
                indexNew = curPage.Comboboxes.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.FlowLayoutPanel))
            {
                control = new FlowLayoutPanel().Create(this, (Dashboard.FlowLayoutPanel)dOld, true);
                dNew = (DashObject)curPage.FlowLayoutPanels[curPage.FlowLayoutPanels.Count - 1];
                indexOld = curPage.FlowLayoutPanels.IndexOf((Dashboard.FlowLayoutPanel)dOld);
                indexNew = curPage.FlowLayoutPanels.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge1))
            {
                // Gauge1 to Gauge5 and Gauge7 also pass the GaugeType read through the shared
                // GaugeObject base, so the copy is built with the same gauge type.
                control = new Gauge1().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge1)dOld, true);
                dNew = (DashObject)curPage.Gauge1s[curPage.Gauge1s.Count - 1];
                indexOld = curPage.Gauge1s.IndexOf((Dashboard.Gauge1)dOld);
                indexNew = curPage.Gauge1s.Count - 1;
            }
            if (dOld.GetType() == typeof(Dashboard.Gauge2))
            {
                control = new Gauge2().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge2)dOld, true);
                dNew = (DashObject)curPage.Gauge2s[curPage.Gauge2s.Count - 1];
                indexOld = curPage.Gauge2s.IndexOf((Dashboard.Gauge2)dOld);
                indexNew = curPage.Gauge2s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge3))
            {
                control = new Gauge3().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge3)dOld, true);
                dNew = (DashObject)curPage.Gauge3s[curPage.Gauge3s.Count - 1];
                indexOld = curPage.Gauge3s.IndexOf((Dashboard.Gauge3)dOld);
                indexNew = curPage.Gauge3s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge4))
            {
                control = new Gauge4().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge4)dOld, true);
                dNew = (DashObject)curPage.Gauge4s[curPage.Gauge4s.Count - 1];
                indexOld = curPage.Gauge4s.IndexOf((Dashboard.Gauge4)dOld);
                indexNew = curPage.Gauge4s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge5))
            {
                control = new Gauge5().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge5)dOld, true);
                dNew = (DashObject)curPage.Gauge5s[curPage.Gauge5s.Count - 1];
                indexOld = curPage.Gauge5s.IndexOf((Dashboard.Gauge5)dOld);
                indexNew = curPage.Gauge5s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge6))
            {
                // Gauge6, Gauge9 and Gauge10 use a Create overload without a gauge type.
                control = new Gauge6().Create(this, (Dashboard.Gauge6)dOld, true);
                dNew = (DashObject)curPage.Gauge6s[curPage.Gauge6s.Count - 1];
                indexOld = curPage.Gauge6s.IndexOf((Dashboard.Gauge6)dOld);
                indexNew = curPage.Gauge6s.Count - 1;
            }
            if (dOld.GetType() == typeof(Dashboard.Gauge7))
            {
                control = new Gauge7().Create(this, ((Dashboard.GaugeObject)dOld).GaugeType, (Dashboard.Gauge7)dOld, true);
                dNew = (DashObject)curPage.Gauge7s[curPage.Gauge7s.Count - 1];
                indexOld = curPage.Gauge7s.IndexOf((Dashboard.Gauge7)dOld);
                indexNew = curPage.Gauge7s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge9))
            {
                control = new Gauge9().Create(this, (Dashboard.Gauge9)dOld, true);
                dNew = (DashObject)curPage.Gauge9s[curPage.Gauge9s.Count - 1];
                indexOld = curPage.Gauge9s.IndexOf((Dashboard.Gauge9)dOld);
                indexNew = curPage.Gauge9s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Gauge10))
            {
                control = new Gauge10().Create(this, (Dashboard.Gauge10)dOld, true);
                dNew = (DashObject)curPage.Gauge10s[curPage.Gauge10s.Count - 1];
                indexOld = curPage.Gauge10s.IndexOf((Dashboard.Gauge10)dOld);
                indexNew = curPage.Gauge10s.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Image))
            {
                // The image control is created with only the file name. Its picture is then loaded
                // asynchronously from Global.TempFolder combined with the stored File value, so
                // the file must already be in the temp folder.
                control = new Image().Create(this, Path.GetFileName(((Dashboard.Image)dOld).File), (Dashboard.Image)dOld, true);
                dNew = (DashObject)curPage.Images[curPage.Images.Count - 1];
                ((UserControls.ImageBox)control).LoadAsync(Path.Combine(Global.TempFolder, ((Dashboard.Image)dOld).File));
                indexOld = curPage.Images.IndexOf((Dashboard.Image)dOld);
                indexNew = curPage.Images.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Label))
            {
                control = new Label().Create(this, (Dashboard.Label)dOld, true);
                dNew = (DashObject)curPage.Labels[curPage.Labels.Count - 1];
                indexOld = curPage.Labels.IndexOf((Dashboard.Label)dOld);
                indexNew = curPage.Labels.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Line))
            {
                // A Line passes its LineType so the copy has the same orientation or kind of line.
                control = new Line().Create(this, ((Dashboard.Line)dOld).LineType, (Dashboard.Line)dOld, true);
                dNew = (DashObject)curPage.Lines[curPage.Lines.Count - 1];
                indexOld = curPage.Lines.IndexOf((Dashboard.Line)dOld);
                indexNew = curPage.Lines.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Listbox))
            {
                control = new Listbox().Create(this, (Dashboard.Listbox)dOld, true);
                dNew = (DashObject)curPage.Listboxes[curPage.Listboxes.Count - 1];
                indexOld = curPage.Listboxes.IndexOf((Dashboard.Listbox)dOld);
                indexNew = curPage.Listboxes.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.LNLcontainer))
            {
                control = new LNLcontainer().Create(this, (Dashboard.LNLcontainer)dOld, true);
                dNew = (DashObject)curPage.LNLcontainers[curPage.LNLcontainers.Count - 1];
                indexOld = curPage.LNLcontainers.IndexOf((Dashboard.LNLcontainer)dOld);
                indexNew = curPage.LNLcontainers.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.LTLcontainer))
            {
                control = new LTLcontainer().Create(this, (Dashboard.LTLcontainer)dOld, true);
                dNew = (DashObject)curPage.LTLcontainers[curPage.LTLcontainers.Count - 1];
                indexOld = curPage.LTLcontainers.IndexOf((Dashboard.LTLcontainer)dOld);
                indexNew = curPage.LTLcontainers.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.NumericUpDown))
            {
                control = new NumericUpDown().Create(this, (Dashboard.NumericUpDown)dOld, true);
                dNew = (DashObject)curPage.NumericUpDowns[curPage.NumericUpDowns.Count - 1];
                indexOld = curPage.NumericUpDowns.IndexOf((Dashboard.NumericUpDown)dOld);
                indexNew = curPage.NumericUpDowns.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.OnOff))
            {
                control = new OnOff().Create(this, (Dashboard.OnOff)dOld, true);
                dNew = (DashObject)curPage.OnOffs[curPage.OnOffs.Count - 1];
                indexOld = curPage.OnOffs.IndexOf((Dashboard.OnOff)dOld);
                indexNew = curPage.OnOffs.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Rectangle))
            {
                control = new Rectangle().Create(this, (Dashboard.Rectangle)dOld, true);
                dNew = (DashObject)curPage.Rectangles[curPage.Rectangles.Count - 1];
                indexOld = curPage.Rectangles.IndexOf((Dashboard.Rectangle)dOld);
                indexNew = curPage.Rectangles.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Textbox))
            {
                control = new Textbox().Create(this, (Dashboard.Textbox)dOld, true);
                dNew = (DashObject)curPage.Textboxes[curPage.Textboxes.Count - 1];
                indexOld = curPage.Textboxes.IndexOf((Dashboard.Textbox)dOld);
                indexNew = curPage.Textboxes.Count - 1;

            }
            if (dOld.GetType() == typeof(Dashboard.Rhombus))
            {
                control = new Rhombus().Create(this, (Dashboard.Rhombus)dOld, true);
                dNew = (DashObject)curPage.Rhombuses[curPage.Rhombuses.Count - 1];
                indexOld = curPage.Rhombuses.IndexOf((Dashboard.Rhombus)dOld);
                indexNew = curPage.Rhombuses.Count - 1;
            }
            // Exceptions from any Create call are not caught here. They go to CloneCreate's catch,
            // which reports them and returns null.
            return control;
        }
    }
}
