#pragma warning restore 108
namespace WinDashboard.SetControls
{
    using System;
    using System.Collections.Generic;
    using System.Windows.Forms;
    using System.Drawing;
    using C1.Win.C1Command;
    using WinDashboard.Dashboard;
    using WinDashboard.Dashboard.Cutting;
    using System.Drawing.Imaging;
    using System.Linq;
    using C1.Win.C1FlexGrid;
    using System.Xml.Serialization;
    using C1.Win.C1Input;
    using C1.C1Zip;
    using C1.Win.C1SplitContainer;
    using C1.Win.C1List;
    using WinDashboard.Dashboard.Classes;
    using System.Text.RegularExpressions;
    using WinDashboard.PropertyForms;
    using WinDashboard.UserControls;
    using WinDashboard.Dashboard.Interfaces;

    /// <summary>
    /// This class overrides some methods performed by the controls.
    /// </summary>
    internal partial class Helper
    {
        /// <summary>
        /// GroupS the control via SelectionRect and sets the selected control property.
        /// </summary>
        /// <param name="sender">Currently selected control object for each left click</param>
        private void SetSelectedControls(object sender)
        {
            try
            {
                DBPanel pnl;
                int grCont = 0;
                Control c;
                System.Drawing.Rectangle rect = Dashboard.Global.groupRectangle;

                // The sender is either the panel itself or a Rectangle control on it; for a
                // Rectangle the selection rectangle is stored relative to that control and has to
                // be mapped into panel coordinates before testing bounds.
                if (sender.GetType() == typeof(DBPanel))
                {
                    pnl = (DBPanel)sender;
                }
                else
                {
                    pnl = (DBPanel)((UserControls.Rectangle)sender).Parent;
                    // Convert test rect location to point of DBPanel
                    rect = new System.Drawing.Rectangle(pnl.PointToClient(((UserControls.Rectangle)sender).PointToScreen(Dashboard.Global.groupRectangle.Location)), Dashboard.Global.groupRectangle.Size);
                }

                // Count number of controls in SelectionRect
                foreach (Control SelectedObject in pnl.Controls)
                {
                    // First pass only counts hits, so the second pass can tell whether exactly one
                    // control was framed (single selection) or several (group).
                    if (rect.IntersectsWith(SelectedObject.Bounds))
                    {
                        // An ImageBox can hold child controls; its children count toward the total
                        // so an ImageBox with content is treated as a group.
                        if (SelectedObject.GetType() == typeof(UserControls.ImageBox))
                        {
                            foreach (object child in SelectedObject.Controls)
                            {
                                grCont = grCont + 1;
                                if (grCont > 1)
                                {
                                    break;
                                }
                            }
                        }
                        // Counting stops once it passes 1, because the second pass only needs to
                        // know "one" versus "more than one".
                        if (grCont > 1)
                        {
                            break;
                        }
                        // The control the frame was drawn from is not counted as a hit.
                        if (SelectedObject != sender)
                        {
                            grCont = grCont + 1;
                        }
                    }
                }

                // Remove SelectedControls Resize Border 
                if (grCont > 0)
                {
                    // Any existing single-selection resize border is removed and the selection
                    // list cleared before a new selection is built from the frame.
                    if (Dashboard.Global.SelectedControls.Count == 1)
                    {
                        pnl.DrawResizeRectangle(WinDashboard.HelperControls.Enums.SizableRectAction.Delete);
                        Dashboard.Global.groupRectangle = new System.Drawing.Rectangle(0, 0, 0, 0);
                        ((Control)sender).Parent.Invalidate();
                    }
                    Dashboard.SelectedControlList.Clear();
                }

                // Get Selected Controls in SelectionRect 
                for (int i = 0; i < pnl.Controls.Count; i++)
                {
                    c = pnl.Controls[i];
                    // Controls that share the sender's Tag are skipped; this excludes the sender
                    // itself.
                    if (rect.IntersectsWith(c.Bounds) && c.Tag != ((Control)sender).Tag)
                    {
                        // Exactly one framed control becomes a plain selection and the method ends
                        // here, without the group state below.
                        if (grCont == 1)
                        {
                            Dashboard.Global.selectionType = WinDashboard.HelperControls.Enums.SelectionType.None;
                            this.SetSelection(c);
                            return;
                        }

                        // Group Several Controls
                        Dashboard.Global.selectionType = WinDashboard.HelperControls.Enums.SelectionType.Group;
                        // For an ImageBox its BulbImage children are selected as well, so they
                        // move together with the box.
                        if (c.GetType() == typeof(ImageBox))
                        {
                            foreach (Control child in c.Controls)
                            {
                                if (child.GetType() == typeof(UserControls.BulbImage))
                                {
                                    this.SetSelection(child);
                                }
                            }
                        }
                        this.SetSelection(c);
                    }
                }

                // With more than one control selected the property grid is emptied, because it can
                // show only one object.
                if (Dashboard.Global.SelectedControls.Count > 1)
                {
                    this.CurrentForm.userPropertyGrid.SetObject((Dashboard.DashObject)null, null);
                    Dashboard.Global.selectionType = WinDashboard.HelperControls.Enums.SelectionType.GroupCtrl;
                }
            }
            catch (Exception Exc)
            {
                Dashboard.Global.ErrorMessageBox(Exc);
            }
        }

        /// <summary>
        /// Overrides Resize-Event of panel (resize cursor if not in editmode; else set selection rect).
        /// </summary>
        /// <param name="sender">Object where event is triggered</param>
        /// <param name="e">Paint arguments</param>
        internal void PanelMouseMove(object sender, MouseEventArgs e)
        {

            ((Control)this.CurrentForm).Cursor = Cursors.Default;

            // Any mouse move over the empty panel ends a control move.
            Dashboard.Global.bIsMove = false;

            if (Dashboard.Global.IsEditMode)
            {
                // AutoScrollPosition is negative when scrolled, so subtracting it shows the
                // position in unscrolled page coordinates.
                this.CurrentForm.ribbonLabel1.Text = (e.X - ((DBPanel)sender).AutoScrollPosition.X).ToString() + "," + (e.Y - ((DBPanel)sender).AutoScrollPosition.Y).ToString();
                // The selection frame is only updated while the left button is held down on the
                // panel.
                if (!Dashboard.Global.bPanelMouseDown)
                {
                    return;
                }
                Dashboard.Global.DashLineselectionEnd = e.Location;
                this.SetSelectionRect(sender);
            }
        }

        /// <summary>
        /// Sets/Changes the SelectionRect position on mouse down and drag event. 
        /// </summary>
        /// <param name="sender">Related paint object</param>
        private void SetSelectionRect(object sender)
        {
            // Start and end may lie in any order depending on the drag direction; the rectangle is
            // normalized so its origin is the top-left corner and width and height are never
            // negative. Start (50,40) and end (20,70) give (20,40) with size 30×30.
            int upperLeftX, upperLeftY, w, h;
            if (Dashboard.Global.bPanelMouseDown)
            {
                upperLeftX = Dashboard.Global.DashLineselectionStart.X > Dashboard.Global.DashLineselectionEnd.X ? Dashboard.Global.DashLineselectionEnd.X : Dashboard.Global.DashLineselectionStart.X;
                upperLeftY = Dashboard.Global.DashLineselectionStart.Y > Dashboard.Global.DashLineselectionEnd.Y ? Dashboard.Global.DashLineselectionEnd.Y : Dashboard.Global.DashLineselectionStart.Y;
                w = Dashboard.Global.DashLineselectionStart.X > Dashboard.Global.DashLineselectionEnd.X ? Dashboard.Global.DashLineselectionStart.X - Dashboard.Global.DashLineselectionEnd.X : Dashboard.Global.DashLineselectionEnd.X - Dashboard.Global.DashLineselectionStart.X;
                h = Dashboard.Global.DashLineselectionStart.Y > Dashboard.Global.DashLineselectionEnd.Y ? Dashboard.Global.DashLineselectionStart.Y - Dashboard.Global.DashLineselectionEnd.Y : Dashboard.Global.DashLineselectionEnd.Y - Dashboard.Global.DashLineselectionStart.Y;
                Dashboard.Global.groupRectangle = new System.Drawing.Rectangle(upperLeftX, upperLeftY, w, h);

                // The PictureBox is added only once per drag and is removed again in PanelMouseUp.
                if (!((DBPanel)sender).Controls.Contains(groupRamen))
                {
                    // Create PictureBox which avoids blinking effect while mouse up

                    groupRamen = new PictureBox
                    {
                        Location = new Point(0, 0),
                        Size = new Size(0, 0),
                        BorderStyle = BorderStyle.FixedSingle,
                        BackColor = System.Drawing.Color.WhiteSmoke
                    };
                    groupRamen.BringToFront();
                    ((DBPanel)sender).Controls.Add(groupRamen);
                }
            }
            // The same normalization is applied to a frame drawn from a Rectangle control, using
            // that control's own start and end points.
            if (Dashboard.Global.bRectangleMouseDown)
            {
                upperLeftX = DashLineselectionStartRect.X > DashLineselectionEndRect.X ? DashLineselectionEndRect.X : DashLineselectionStartRect.X;
                upperLeftY = DashLineselectionStartRect.Y > DashLineselectionEndRect.Y ? DashLineselectionEndRect.Y : DashLineselectionStartRect.Y;
                w = DashLineselectionStartRect.X > DashLineselectionEndRect.X ? DashLineselectionStartRect.X - DashLineselectionEndRect.X : DashLineselectionEndRect.X - DashLineselectionStartRect.X;
                h = DashLineselectionStartRect.Y > DashLineselectionEndRect.Y ? DashLineselectionStartRect.Y - DashLineselectionEndRect.Y : DashLineselectionEndRect.Y - DashLineselectionStartRect.Y;

                Dashboard.Global.groupRectangle = new System.Drawing.Rectangle(upperLeftX, upperLeftY, w, h);
            }

            // The PictureBox always follows groupRectangle, so it must exist before this line; a
            // call with neither mouse-down flag set relies on an earlier drag having created it.
            this.groupRamen.Location = Dashboard.Global.groupRectangle.Location;
            this.groupRamen.Size = Dashboard.Global.groupRectangle.Size;
        }

        /// <summary>
        /// Overrides MouseDown-Event of panel.
        /// </summary>
        /// <param name="sender">Related mouse event</param>
        ///<param name="e">Mouse event arguments</param>
        internal void PanelMouseDown(object sender, MouseEventArgs e)
        {
            if (Dashboard.Global.IsEditMode)
            {
                if (e.Button == MouseButtons.Left)
                {
                    // A left press starts a panel frame and cancels a frame that a Rectangle
                    // control may have begun.
                    Dashboard.Global.bPanelMouseDown = true;
                    Dashboard.Global.bRectangleMouseDown = false;
                    Dashboard.Global.DashLineselectionStart = e.Location;
                }
                else
                {
                    // Other buttons only record the screen position of the press.
                    this._mouseDown = ((Control)sender).PointToScreen(e.Location);
                }

                this.PanelClick(sender, e);
            }
            // When focus is on the property grid, a docking tab page or an unnamed control, the
            // panel takes focus so later key input goes to the designer.
            if (this.CurrentForm.ActiveControl != null)
            {
                if (this.CurrentForm.ActiveControl.Name == "userPropertyGrid" || String.IsNullOrEmpty(this.CurrentForm.ActiveControl.Name) ||
                    this.CurrentForm.ActiveControl.GetType() == typeof(C1DockingTabPage))
                {
                    ((DBPanel)sender).Focus();
                }
            }
        }

        /// <summary>
        /// Overrides Paint-Event of panel.
        /// </summary>
        /// <param name="sender">Paint object</param>
        /// <param name="e">Paint arguments</param>
        internal void PanelPaint(object sender, PaintEventArgs e)
        {
            Color cSelect = Color.DarkGray;
            Color cRaster = Color.LightGray;

            // Colors are chosen by background brightness so the grid and frame stay visible on
            // light and dark pages.
            if (((DBPanel)sender).BackColor.GetBrightness() > 0.5)
            {
                cSelect = Color.DimGray;
                cRaster = Color.DarkGray;
            }
            else
            {
                cSelect = Color.WhiteSmoke;
                cRaster = Color.WhiteSmoke;
            }

            if (Dashboard.Global.IsEditMode)
            {
                // Set SelectionRect
                if (Dashboard.Global.bPanelMouseDown)
                {
                    using (Pen p = new Pen(cSelect, 1.0F))
                    {
                        p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
                        e.Graphics.DrawRectangle(p, Dashboard.Global.groupRectangle);
                    }
                }

                // Set Raster
                using (Pen p = new Pen(cRaster, 1.0F))
                {
                    p.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash;
                    // The grid uses the larger of the width and height counts and draws a square
                    // grid, so both directions are fully covered. A 800×600 panel with RasterPixel
                    // 10 gives n = 80 lines each way up to 800 px. Convert.ToInt16 throws if the
                    // count exceeds 32767.
                    int n = Convert.ToInt16(Math.Max(((DBPanel)sender).Width / Dashboard.Global.RasterPixel, ((DBPanel)sender).Height / Dashboard.Global.RasterPixel));
                    // Filter
                    if (Dashboard.Global.RasterVisible)
                    {
                        for (int i = 0; i < n; i++)
                        {
                            e.Graphics.DrawLine(p, i * Dashboard.Global.RasterPixel, 0, i * Dashboard.Global.RasterPixel, n * Dashboard.Global.RasterPixel);
                            e.Graphics.DrawLine(p, 0, i * Dashboard.Global.RasterPixel, n * Dashboard.Global.RasterPixel, i * Dashboard.Global.RasterPixel);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Overrides Mouseup-Event of panel.
        /// </summary>
        /// <param name="sender">Related mouse event</param>
        ///<param name="e">Mouse event arguments</param>
        internal void PanelMouseUp(object sender, MouseEventArgs e)
        {
            if (Dashboard.Global.IsEditMode)
            {
                // The temporary frame PictureBox is taken off the panel before the selection is
                // evaluated, so it is not counted as a framed control.
                if (((DBPanel)sender).Controls.Contains(this.groupRamen))
                {
                    ((DBPanel)sender).Controls.Remove(this.groupRamen);
                }

                // Group controls
                if (Dashboard.Global.groupRectangle.Size != new Size(0, 0))
                {
                    this.SetSelectedControls(sender);
                    Dashboard.Global.groupRectangle = new System.Drawing.Rectangle(0, 0, 0, 0);
                    isResize = false;
                }

                // Remove SelectedControls Resize Border 
                else if (Dashboard.Global.bPanelMouseDown)
                {
                    if (Dashboard.Global.SelectedControls.Count == 1)
                    {
                        ((DBPanel)sender).DrawResizeRectangle(WinDashboard.HelperControls.Enums.SizableRectAction.Delete);
                    }
                    Dashboard.SelectedControlList.Clear();
                }
                // The flag is reset in every edit-mode case so the next mouse move does not extend
                // a finished frame.
                Dashboard.Global.bPanelMouseDown = false;
            }
        }

        /// <summary>
        /// Overrides Scroll-Event of panel.
        /// </summary>
        /// <param name="sender">Related scroll event</param>
        ///<param name="e">Scroll event arguments</param>
        internal void PanelScroll(object sender, ScrollEventArgs e)
        {
        }

        /// <summary>
        /// Overrides DragEnter-Event of panel.
        /// </summary>
        /// <param name="sender">Related drag event</param>
        ///<param name="e">Drag event arguments</param>
        internal void PanelDragEnter(object sender, DragEventArgs e)
        {
            e.Effect = DragDropEffects.Copy;
        }

        /// <summary>
        /// Overrides DragDrop-Event of panel.
        /// </summary>
        /// <param name="sender">Related drag event</param>
        ///<param name="e">Drag event arguments</param>
        internal void PanelDragDrop(object sender, DragEventArgs e)
        {
            // Only file drops are handled; other data dropped after DragEnter accepted it as Copy
            // is ignored.
            if (e.Data.GetData(DataFormats.FileDrop) != null)
            {
                Dashboard.Global.MainParameters.FileDrop(ref e);
            }
        }

        /// <summary>
        /// Overrides Click-Event of panel.
        /// </summary>
        /// <param name="sender">Related click event</param>
        /// <param name="e">Event arguments</param>
        internal void PanelClick(object sender, EventArgs e)
        {
            try
            {
                Selection sel = this.CurrentForm.s;
                ((Control)this.CurrentForm).Cursor = Cursors.Default;
                Dashboard.Global.bIsByComboChange = false;

                // The page is looked up by the panel's Tag; CurPage is null when no page has that
                // Id, and a null Tag throws here.
                sel.CurPage = Dashboard.Global.MainDashboard.PageList.Where(n => n.Id == ((Control)sender).Tag.ToString()).FirstOrDefault();
                if (Dashboard.Global.IsEditMode)
                {
                    // Set CurPage Selection Changed on selected pages

                    if (Dashboard.Global.selectionType == WinDashboard.HelperControls.Enums.SelectionType.None)
                    {
                        Pages page = Dashboard.Global.MainDashboard.PageList.Where(n => n.Selected).FirstOrDefault();
                        if (sel.CurPage != page)
                        {
                            sel.ChangePageSelection(false);
                        }
                        else if (Dashboard.Global.MainDashboard.TabGroups.Where(x => x.Selected).FirstOrDefault() != null)
                        {
                            Dashboard.Selection.RemoveSelectionGroups();
                            this.CurrentForm.userPropertyGrid.FillComboBoxControlsOrGroups(false);
                            this.CurrentForm.userPropertyGrid.SetObject(sel.CurPage);
                            ((Control)CurrentForm.c1DockingTab1.SelectedTab).Focus();
                        }
                    }
                    else
                    {
                        this.SetSelection(sender);
                    }

                    this.CutCopyButtonEnabled(false);

                    // The selection type is reset after every click so the next click starts from
                    // a plain page selection.
                    Dashboard.Global.selectionType = WinDashboard.HelperControls.Enums.SelectionType.None;

                    this.CurrentForm.SetPageButtonsEnabled(true);
                    this.CurrentForm.SetEnabledRibbonTabs(true);
                }
                Dashboard.Global.bIsMove = false;
            }
            catch (Exception ex)
            {
                Dashboard.Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Sets the context menu for a panel control.
        /// </summary>
        /// <returns>Opens context menu.</returns>
        internal ContextMenuStrip PanelContextMenuStrip()
        {
            // One DBMenuStrip handles every item; each item's Tag tells OnMenuClick which action
            // to run.
            DBMenuStrip dmx = new DBMenuStrip(this);
            var context = new ContextMenuStrip();

            ToolStripMenuItem menu = new ToolStripMenuItem
            {
                Text = Properties.Resources.Page,
                Tag = WinDashboard.PropertyForms.Enums.SidebarType.Name
            };
            menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size, FontStyle.Bold);

            context.Items.Add(menu);
            ToolStripSeparator toolStripSeparator;
            toolStripSeparator = new ToolStripSeparator();
            context.Items.Add(toolStripSeparator);
            menu = new ToolStripMenuItem
            {
                Text = Dashboard.Global.sLanguage[858],
                Tag = WinDashboard.PropertyForms.Enums.SidebarType.PasteControl,
                Image = Properties.Resources.PasteHS,
                Name = "pasteControl"
            };

            menu.Click += dmx.OnMenuClick;

            context.Items.Add(menu);

            // Both paste items share the Name "pasteControl", presumably so the Opening handler
            // can find both by that name.
            menu = new ToolStripMenuItem
            {
                Text = Dashboard.Global.sLanguage[1854],
                Tag = WinDashboard.PropertyForms.Enums.SidebarType.PasteControlWithConditions,
                Image = Properties.Resources.PasteHSCond,
                Name = "pasteControl"
            };

            menu.Click += dmx.OnMenuClick;

            context.Items.Add(menu);
            toolStripSeparator = new ToolStripSeparator();
            context.Items.Add(toolStripSeparator);

            dmx.MenuSelectAll(menu, ref context);

            dmx.MenuConditions(menu, ref context);

            dmx.MenuProperties(menu, ref context);

            // register for menu 'Opening' event so we can revise the submenu items visibility
            context.Opening += dmx.OnSubMenuOpening;

            return context;
        }

        /// <summary>
        /// Sets the context menu for a page.
        /// </summary>
        /// <param name="tabTag">Tag associated with the page.</param>
        /// <param name="pagetype">the type of the page, in the form of <see cref="WinDashboard.Dashboard.Enums.PageType"/></param>
        /// <returns>Opens context menu.</returns>
        internal ContextMenuStrip TabContextMenuStrip(string tabTag, WinDashboard.Dashboard.Enums.PageType pagetype)
        {
            ContextMenuStrip context = new ContextMenuStrip();
            ToolStripMenuItem menu = new ToolStripMenuItem();
            DBMenuStrip dmx = new DBMenuStrip(this);

            PageLight pl = new PageLight { id = tabTag, pageType = pagetype };
            context.Tag = pl;

            // Duplicate, delete and copy need an existing page, so they are offered only when a
            // page tag is given.
            if (tabTag != null)
            {
                menu.Text = Dashboard.Global.sLanguage[1801];
                menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.Duplicate;
                menu.Image = WinDashboard.Properties.Resources.CloneHS;
                menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);

                menu.Click += dmx.OnMenuClick;

                context.Items.Add(menu);

                menu = new ToolStripMenuItem();
                dmx = new DBMenuStrip(this);
                menu.Text = Dashboard.Global.sLanguage[258];
                menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.DeletePage;
                menu.Image = Properties.Resources.DeleteHS;
                menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);

                menu.Click += dmx.OnMenuClick;

                context.Items.Add(menu);

                menu = new ToolStripMenuItem();
                dmx = new DBMenuStrip(this);
                menu.Text = Dashboard.Global.sLanguage[1629];
                menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.CopyPage;
                menu.Image = Properties.Resources.CopyHS;
                menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);

                menu.Click += dmx.OnMenuClick;

                context.Items.Add(menu);  
            }

            menu = new ToolStripMenuItem();
            dmx = new DBMenuStrip(this);

            // Page paste is enabled only when the clipboard holds data in the "Dashboard.Page"
            // format.
            if (Clipboard.GetData("Dashboard.Page") != null)
            {
                menu.Enabled = true;
            }
            else
            {
                menu.Enabled = false;
            }

            menu.Text = Dashboard.Global.sLanguage[1630];
            menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.PastePage;
            menu.Image = Properties.Resources.PasteHS;
            menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);

            menu.Click += dmx.OnMenuClick;
            context.Items.Add(menu);

            // Export Page
            if(tabTag != null)
            {
                menu = new ToolStripMenuItem();
                dmx = new DBMenuStrip(this);
                menu.Text = Dashboard.Global.sLanguage[1881];
                menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.ExportPage;
                menu.Image = Properties.Resources.FileExport;
                menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);
                menu.Click += dmx.OnMenuClick;
                context.Items.Add(menu);
            }

            // Import Page
            menu = new ToolStripMenuItem();
            dmx = new DBMenuStrip(this);
            menu.Text = Dashboard.Global.sLanguage[1882];
            menu.Tag = WinDashboard.PropertyForms.Enums.SidebarType.ImportPage;
            menu.Image = Properties.Resources.FileImport;
            menu.Font = new Font(menu.Font.FontFamily, menu.Font.Size);
            menu.Click += dmx.OnMenuClick;
            context.Items.Add(menu);

            return context;
        }

        /// <summary>
        /// Delta value for changing the position of the control, defining the way in which a control should change its size, on mouse based events.
        /// </summary>
        /// <param name="width">Object's width</param>
        /// <param name="height">Object's height</param>
        /// <param name="location">Object's location</param>
        /// <param name="e">Mouse event related to a control</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        /// <param name="bCanResize">Defines whether an object can be resized or not</param>
        /// <param name="isLine">Defines whether an object is a line/multiline, defined by a couple of <see cref="Point"/></param>
        internal void GetControlDimension(ref int width, ref int height, ref Point location, MouseEventArgs e, bool isMove, bool bCanResize = true, bool isLine = false)
        {
            bool isRasterActive = Dashboard.Global.RasterActive;

            if (isMove)
            {
                DBPanel pnl = Dashboard.Functions.FindPanelOfControl(Dashboard.Global.SelectedControls[0]);

                Point newLocation = location;
                newLocation.X += (e.X - this._mouseEnter.X);
                newLocation.Y += (e.Y - this._mouseEnter.Y);
                // The dragged position is the control's location plus the mouse offset since the
                // move began (_mouseEnter), so the control keeps its grab point under the cursor.
                if (newLocation.X - pnl.AutoScrollPosition.X <= 5 & !this._isMoveControls)
                {
                    newLocation.X = 5;
                }
                if (newLocation.Y - pnl.AutoScrollPosition.Y <= 5 & !this._isMoveControls)
                {
                    newLocation.Y = 5;
                }

                // Snapping runs only when the position actually changed, so a control that is
                // merely hovered isn't realigned to the grid.
                if (isRasterActive & location != newLocation)
                {
                    // Alignment controls with raster
                    decimal dX = newLocation.X, dY = newLocation.Y;

                    // Rounds to the nearest grid multiple in decimal to avoid floating rounding.
                    // With RasterPixel 10, X 23 gives 20 and X 27 gives 30; Math.Round uses
                    // banker's rounding, so X 25 gives 20 and X 35 gives 40.
                    newLocation.X = Convert.ToInt32(Dashboard.Global.RasterPixel * Math.Round(dX / Dashboard.Global.RasterPixel, 0));
                    newLocation.Y = Convert.ToInt32(Dashboard.Global.RasterPixel * Math.Round(dY / Dashboard.Global.RasterPixel, 0));

                    // Snapping can round a position back under the 5 px margin (for example X 6
                    // with RasterPixel 10 gives 10, but X 4 gives 0), so the margin clamp is
                    // applied again after snapping.
                    if (newLocation.X - pnl.AutoScrollPosition.X <= 5 & !this._isMoveControls)
                    {
                        newLocation.X = 5;
                    }
                    if (newLocation.Y - pnl.AutoScrollPosition.Y <= 5 & !this._isMoveControls)
                    {
                        newLocation.Y = 5;
                    }
                }

                // The position readout only makes sense for a single control; with a group each
                // member has its own location.
                if (Dashboard.Global.SelectedControls.Count == 1)
                {
                    this.CurrentForm.ribbonLabel3.Text = (newLocation.X - pnl.AutoScrollPosition.X).ToString() + "," + (newLocation.Y - pnl.AutoScrollPosition.Y).ToString();
                }
                // Only the location is written back on a move; width and height come back
                // unchanged to the caller.
                location = newLocation;
                return;
            }

            // When not moving, the only effect is the hand cursor; a wait cursor is left alone so
            // a running operation stays visible.
            if (!this._isStripped)
            {
                if (((Control)this.CurrentForm).Cursor != Cursors.WaitCursor)
                {
                    ((Control)this.CurrentForm).Cursor = Cursors.Hand;
                }
                this._isStripped = false;
            }
        }

        #region MouseOver Controls

        /// <summary>
        /// Mouseover event for MoveTextBox control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverTextbox(object sender, MouseEventArgs e, bool isMove)
        {
            try
            {
                ParameterTextBox ctrl = (ParameterTextBox)sender;
                int width = ctrl.Width;
                int height = ctrl.Height;
                Point location = ctrl.Location;

                ((Control)sender).PointToScreen(e.Location);
                this.GetControlDimension(ref width, ref height, ref location, e, isMove);

                ctrl.Width = width;
                ctrl.Height = height;
                ctrl.Location = location;
            }
            catch (Exception Exc)
            {
                Dashboard.Global.ErrorMessageBox(Exc);
            }
        }

        /// <summary>
        /// Mouseover event for MovePanel control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverMovePanel(object sender, MouseEventArgs e, bool isMove)
        {
            try
            {
                var ctrl = (MovePanel)sender;
                int width = ctrl.Width;
                int height = ctrl.Height;
                Point location = ctrl.Location;

                this.GetControlDimension(ref width, ref height, ref location, e, isMove);

                ctrl.Width = width;
                ctrl.Height = height;
                ctrl.Location = location;
            }
            catch (Exception Exc)
            {
                Dashboard.Global.ErrorMessageBox(Exc);
            }
        }

        /// <summary>
        /// Mouseover event for OnOff control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverOnOff(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.OnOff)sender;
            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            // The OnOff control's size is fixed; only its location is taken back.
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveListbox control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverListbox(object sender, MouseEventArgs e, bool isMove)
        {
            // Outside move mode the tooltip follows the item under the cursor; it is reset only
            // when the text differs, to avoid flicker.
            var ctrl = (ListBox)sender;
            if (!isMove)
            {
                int idx = ctrl.IndexFromPoint(e.Location);
                // IndexFromPoint returns -1 (ListBox.NoMatches) below the last item, so the
                // tooltip is cleared there.
                if (idx != -1 && idx < ctrl.Items.Count)
                {
                    if (this.CurrentForm.toolTip1.GetToolTip(ctrl) != ((ItemToopTip)ctrl.Items[idx]).toolTip)
                    {
                        this.CurrentForm.toolTip1.SetToolTip(ctrl, ((ItemToopTip)ctrl.Items[idx]).toolTip);
                    }
                }
                else
                {
                    this.CurrentForm.toolTip1.SetToolTip(ctrl, String.Empty);
                }
            }
            // The list box is repositioned only in edit mode, because its tooltip handling also
            // runs at runtime.
            if (Dashboard.Global.IsEditMode)
            {
                int width = ctrl.Width;
                int height = ctrl.Height;
                Point location = ctrl.Location;
                this.GetControlDimension(ref width, ref height, ref location, e, isMove);
                ctrl.Width = width;
                ctrl.Height = height;
                ctrl.Location = location;
            }
        }

        /// <summary>
        /// Mouseover event for MoveCombobox control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverCombo(object sender, MouseEventArgs e, bool isMove)
        {

            var ctrl = (UserControls.Combobox)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveLabel control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverLabel(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Label)sender;
            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;

            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveLine control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverLine(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Line)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveRectangle control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverRect(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Rectangle)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveCircle control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverCircle(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Circle)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveRhombus control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverRhomb(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Rhombus)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveImage control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverImage(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.ImageBox)sender;

            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for MoveCheckbox control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverCheck(object sender, MouseEventArgs e, bool isMove)
        {
            Control ctrl = (C1CheckBox)sender;
            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;
            ((Control)sender).PointToScreen(e.Location);
            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        /// <summary>
        /// Mouseover event for Bulb image control.
        /// </summary>
        /// <param name="sender">Object is sent to mouseover event</param>
        /// <param name="e">Mouse event arguments</param>
        /// <param name="isMove">Defines whether an object can be moved or not</param>
        private void mouseOverBulb(object sender, MouseEventArgs e, bool isMove)
        {
            var ctrl = (UserControls.Bulb)sender;
            int width = ctrl.Width;
            int height = ctrl.Height;
            Point location = ctrl.Location;

            ((Control)sender).PointToScreen(e.Location);

            this.GetControlDimension(ref width, ref height, ref location, e, isMove);
            ctrl.Width = width;
            ctrl.Height = height;
            ctrl.Location = location;
        }

        #endregion
    }
}
