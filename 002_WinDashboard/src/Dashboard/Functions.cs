/*
 * Holds the static helpers behind the dashboard editor and viewer. They build a tab page and its
 * DBPanel for a page, or a placeholder page when there is none. They map live WinForms controls to
 * DashObject models by walking up the parent chain and matching each control's Tag against object
 * or page Ids, then copy a control's position and size back into its model. They pick free default
 * names, numbers and positions, move BulbImage controls between a panel and the ImageBoxes they
 * overlap, and step through parameter numbers. They read map and curve sections from parameter
 * files, show or hide property-grid entries by changing BrowsableAttribute flags, and pack a saved
 * dashboard with its image files into one archive. Most lookups read shared state in Global: the
 * main dashboard's page list, the parameter store, edit mode and the search mask.
 */
using C1.Win.C1Chart;
using System;
using System.ComponentModel;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization.Formatters;
using System.Runtime.Serialization.Formatters.Binary;
using System.Text;
using System.Text.RegularExpressions;
using System.Timers;
using System.Windows.Forms;
using System.Xml.Serialization;
using WinDashboard.Properties;
using WinDashboard.Dashboard.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
using HwParameters;
using ComboboxItem = WinDashboard.UserControls.ComboxItem;
using PixelFormat = System.Drawing.Imaging.PixelFormat;
using Timer = System.Windows.Forms.Timer;
using Label = System.Windows.Forms.Label;
using C1.Win.C1Command;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// Has only static members, so it keeps no state of its own; the shared state lives in Global
    /// and in the Pages objects passed in.
    /// </summary>
    class Functions
    {
        /// <summary>
        /// Builds the content panel for a page and attaches it to the given tab page. With a page,
        /// the panel and tab are tagged with the page Id, and the tab goes into c1DockingTab1 for
        /// Standard pages or c1DockingTab2 for any other page type. With a null page, an untagged
        /// placeholder panel is built that offers add, paste and import links. The caller supplies
        /// an empty C1DockingTabPage; this method adds it to the form.
        /// </summary>
        internal static DBPanel CreatePanel(Helper o, Pages newpage, C1DockingTabPage newTabPage, bool isPanelVisible = true, bool isDublicate = false)
        {
            // Page visibility rules are applied through this helper, but only outside edit mode,
            // so the designer always shows every page.
            Conditions conditions = new Conditions();
            if (newpage != null)
            {

                // The page Id stored in Tag is how FindPageOfControl and the tab handlers map the
                // panel back to its Pages object.
                DBPanel pl = new DBPanel
                {
                    Tag = newpage.Id,
                    Dock = DockStyle.Fill,
                    BackColor = newpage.PanelColor,
                    AutoScroll = true,
                    AllowDrop = true,
                    Visible = isPanelVisible
                };
                // Negative margins are clamped to zero and written back into the page. For
                // example, MarginRight -5 becomes 0 before AutoScrollMargin is built.
                if (newpage.MarginRight < 0) newpage.MarginRight = 0;
                if (newpage.MarginBottom < 0) newpage.MarginBottom = 0;
                pl.AutoScrollMargin = new Size(newpage.MarginRight, newpage.MarginBottom);

                // All mouse, paint, scroll and drag-drop handling is delegated to the Helper, so
                // one Helper serves every panel created through it.
                pl.MouseMove += o.PanelMouseMove;
                pl.Paint += o.PanelPaint;
                pl.MouseDown += o.PanelMouseDown;
                pl.MouseUp += o.PanelMouseUp;
                pl.Scroll += o.PanelScroll;
                pl.DragEnter += o.PanelDragEnter;
                pl.DragDrop += o.PanelDragDrop;
                // The context menu is only attached in edit mode, so a viewer cannot reach editing
                // commands by right-clicking.
                if (Global.IsEditMode)
                    pl.ContextMenuStrip = o.PanelContextMenuStrip();
                newTabPage.Controls.Add(pl);
                newTabPage.TabForeColor = Color.FromName("Black");
                newTabPage.TabForeColorSelected = Color.FromName("Black");
                newTabPage.TabBackColor = ColorTranslator.FromHtml("#EFF6FD");
                newTabPage.TabBackColorSelected = SystemColors.ActiveCaption;
                newTabPage.GotFocus += o.GotFocus;
                if (newpage != null)
                    newTabPage.Text = Translation.GetCaption(newpage);
                newTabPage.Tag = newpage.Id;
                // A real page exists, so the ribbon tabs are enabled; the placeholder branch
                // further down disables them again.
                o.CurrentForm.SetEnabledRibbonTabs(true);
                // Standard pages go to the first docking tab and every other page type to the
                // second, and each tab's visibility follows its own configuration flag.
                if (newpage.PageType == PageType.Standard)
                {
                    o.CurrentForm.c1DockingTab1.TabPages.Add(newTabPage);
                    o.CurrentForm.c1DockingTab1.Visible = true;
                    o.CurrentForm.c1DockingTab1.ShowTabs = Global.MainDashboard.Configuration.ShowTabsStandart;
                    // When a page is duplicated, the untagged placeholder tab (Tag == null) is
                    // removed from the first docking tab if one is there, and the new tab is
                    // selected and scrolled into view.
                    if (isDublicate)
                    {
                        var withoutTagTap = o.CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>()
                            .Where(x => x.Tag == null).FirstOrDefault();
                        if (withoutTagTap != null)
                            o.CurrentForm.c1DockingTab1.TabPages.Remove(withoutTagTap);

                        o.CurrentForm.c1DockingTab1.SelectedTab = newTabPage;
                        o.CurrentForm.c1DockingTab1.ScrollToSelectedTab();
                    }

                }
                else
                {
                    o.CurrentForm.c1DockingTab2.TabPages.Add(newTabPage);
                    o.CurrentForm.c1DockingTab2.Visible = true;
                    o.CurrentForm.c1DockingTab2.ShowTabs = Global.MainDashboard.Configuration.ShowTabsOvewView;
                    if (isDublicate)
                    {
                        o.CurrentForm.c1DockingTab2.SelectedTab = newTabPage;
                        o.CurrentForm.c1DockingTab2.ScrollToSelectedTab();
                    }
                    // Only non-standard pages are listed in the property grid's object selector,
                    // under the page's ControlName followed by the localized page label.
                    o.CurrentForm.userPropertyGrid.AddItem(new ComboboxItem { Text = newpage.ControlName + " " + Properties.Resources.Page, Name = newpage.Name, Id = newpage.Id });
                }
                // Makes sure the page has an entry in the active parameter map, even an empty one,
                // before FillParametersFromConditions runs, so later lookups by page Id find a
                // collection.
                if (!Global.MainParameters.ActivePageParameters.ContainsKey(newpage.Id))
                    Global.MainParameters.ActivePageParameters.TryAdd(newpage.Id, new Collection<ParameterLight>());

                Main.FillParametersFromConditions(newpage);
                // Outside edit mode the page's conditions may hide its tab. If a hidden standard
                // tab is still the selected one, the selection is cleared to -1 so nothing
                // invisible stays selected.
                if (!Global.IsEditMode)
                {
                    conditions.SetConditionPage(pl, newpage);
                    if ((newpage.PageType == PageType.Standard) &&
                        (!newTabPage.TabVisible) && (o.CurrentForm.c1DockingTab1.SelectedIndex == o.CurrentForm.c1DockingTab1.TabPages.IndexOf(newTabPage)))
                        o.CurrentForm.c1DockingTab1.SelectedIndex = -1;
                }

                return pl;

            }

            // Placeholder branch, reached only when newpage is null. The panel has a null Tag,
            // which is how the duplicate path above finds and removes this tab later.
            DBPanel npl = new DBPanel
            {
                Tag = null,
                Dock = DockStyle.Fill,
                BackColor = SystemColors.Control
            };

            newTabPage.Controls.Add(npl);
            newTabPage.GotFocus += o.GotFocus;
            newTabPage.Text = "New tabPage";
            newTabPage.Tag = null;
            newTabPage.TabVisible = true;
            newTabPage.TabForeColor = Color.FromName("Black");
            newTabPage.TabForeColorSelected = Color.FromName("Black");
            newTabPage.TabBackColorSelected = SystemColors.ActiveCaption;
            newTabPage.TabBackColor = ColorTranslator.FromHtml("#EFF6FD");
            o.CurrentForm.c1DockingTab1.Visible = true;
            // Tabs are hidden and the ribbon tabs disabled while only the placeholder exists, so
            // page-specific commands cannot run without a page.
            o.CurrentForm.c1DockingTab1.ShowTabs = false;
            o.CurrentForm.c1DockingTab1.SelectedTab = null;
            o.CurrentForm.c1DockingTab1.TabPages.Add(newTabPage);
            o.CurrentForm.SetEnabledRibbonTabs(false);
            LinkLabel linkLabel = new LinkLabel();
            // The three links are stacked from the panel's centre. Each one sits below the
            // previous one's height plus 10 pixels of spacing (20 in total for the third).
            linkLabel.Location = new Point(npl.DisplayRectangle.Width / 2, npl.DisplayRectangle.Height / 2);
            linkLabel.Name = "newlabel";
            linkLabel.Size = new Size(74, 13);
            linkLabel.Text = "Add new Tab";
            linkLabel.LinkClicked += o.CurrentForm.LinkLabel_LinkClicked;

            LinkLabel pasteLabel = new LinkLabel()
            { Name = "newlabel2", Location = new Point(npl.DisplayRectangle.Width / 2, npl.DisplayRectangle.Height / 2 + linkLabel.DisplayRectangle.Height + 10), Size = new Size(134, 13) };

            // The paste link is only enabled when the clipboard holds data in the "Dashboard.Page"
            // format at the moment the placeholder is built; it is not updated afterwards.
            if (Clipboard.GetData("Dashboard.Page") != null)
                pasteLabel.Enabled = true;
            else
                pasteLabel.Enabled = false;
            pasteLabel.Text = "Paste Tab from Clipboard";
            pasteLabel.LinkClicked += o.pasteLabel_LinkClicked;

            LinkLabel importfromfile = new LinkLabel()
            { Name = "newlabel3", Location = new Point(npl.DisplayRectangle.Width / 2, npl.DisplayRectangle.Height / 2 + linkLabel.DisplayRectangle.Height + pasteLabel.DisplayRectangle.Height + 20), Size = new Size(134, 13) };
            importfromfile.Text = "Import from file";
            importfromfile.LinkClicked += o.importLabel_LinkClicked;

            npl.Controls.Add(linkLabel);
            npl.Controls.Add(pasteLabel);
            npl.Controls.Add(importfromfile);

            if (!Global.IsEditMode)
                conditions.SetConditionPage(npl, newpage);

            return npl;
        }

        /// <summary>
        /// Finds the object with the given Id on a page by searching each typed collection in a
        /// fixed order and returning the first match. It returns null for an empty Id, a null page
        /// or no match. Ids are meant to be unique across collections; if two collections shared an
        /// Id, the one earlier in this order would win.
        /// </summary>
        internal static DashObject GetDashObjectbyId(string id, Pages pg)
        {
            if (!String.IsNullOrEmpty(id) && pg != null)
            {
                DashObject d = pg.Bulbs.Where(x => x.Id == id).FirstOrDefault();

                if (d == null)
                    d = pg.Buttons.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Charts.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Checkboxes.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Circles.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Comboboxes.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.FlowLayoutPanels.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge1s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge2s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge3s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge4s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge5s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge6s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge7s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge9s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge10s.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Images.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Labels.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Lines.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Listboxes.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.NumericUpDowns.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.OnOffs.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Rectangles.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.Textboxes.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.BulbImages.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.LTLcontainers.Where(x => x.Id == id).FirstOrDefault();
                if (d == null)
                    d = pg.LNLcontainers.Where(x => x.Id == id).FirstOrDefault();
                // Rhombuses is the only collection checked for null before it is searched, so a
                // page whose Rhombuses list was never set still resolves its other objects.
                if (pg.Rhombuses != null)
                {
                    if (d == null)
                        d = pg.Rhombuses.Where(x => x.Id == id).FirstOrDefault();
                }

                return d;
            }
            return null;

        }

        /// <summary>
        /// Returns the (int, double) pairs of the button with this Id, or null when the page has no
        /// such button.
        /// </summary>
        internal static List<(int, double)> ButtonParametersValues(string id, Pages pg)
        {
            Button bt = pg.Buttons.Where(x => x.Id == id).FirstOrDefault();
            return bt?.parametersValues;
        }

        /// <summary>
        /// Climbs the WinForms Parent chain until it reaches the DashboardForm. The control must
        /// sit somewhere under a DashboardForm, because a null parent is passed back in and then
        /// dereferenced.
        /// </summary>
        internal static DashboardForm GetForm(Control c)
        {
            if (c.Parent is DashboardForm)
                return (DashboardForm)(c.Parent);
            return GetForm(c.Parent);
        }
        /// <summary>
        /// Returns the current fValue of the parameter bound to the object. It returns 0 when the
        /// object is missing or has no parameter, so callers cannot tell that case apart from a
        /// real value of 0.
        /// </summary>
        internal static double GetfValue(string id, Pages pg)
        {
            DashObject d = GetDashObjectbyId(id, pg);
            if (d == null)
                return 0;
            if (d.Parameter == null)
                return 0;
            return d.Parameter.fValue;
        }
        /// <summary>
        /// Finds a control by its Tag text: first among the panel's direct children, then among the
        /// children of each ImageBox on the panel, because BulbImage controls can be re-parented
        /// into an ImageBox by SetBulbOnImagebox.
        /// </summary>
        internal static Control GetControlbyTag(string tag, DBPanel pl)
        {
            Control c = pl.Controls.OfType<Control>().Where(x => x.Tag.ToString() == tag).FirstOrDefault();
            if (c == null)
            {
                List<ImageBox> li = pl.Controls.OfType<ImageBox>().ToList();

                foreach (ImageBox d in li)
                {

                    c = d.Controls.OfType<Control>().Where(nn => nn.Tag != null && nn.Tag.ToString() == tag).FirstOrDefault();
                    if (c != null)
                        return c;
                }
            }
            return c;
        }

        /// <summary>
        /// Walks up with GetParent, so a TransparentHost's HostParent is followed, until it reaches
        /// a control with a Tag, and returns that Tag as text. It is used to find the owning
        /// dashboard object of a nested child control.
        /// </summary>
        internal static string GetControlId(Control control)
        {
            if (control.Tag != null)
            {
                return control.Tag.ToString();
            }

            return GetControlId(GetParent(control));
        }


        /// <summary>
        /// Same type-by-type search as GetDashObjectbyId, but it matches ControlName instead of Id.
        /// It returns null for an empty name or when nothing matches.
        /// </summary>
        internal static DashObject GetDashObjectbyName(string controlName, Pages pg)
        {
            if (!String.IsNullOrEmpty(controlName))
            {
                DashObject d = pg.Bulbs.Where(x => x.ControlName == controlName).FirstOrDefault();

                if (d == null)
                    d = pg.Buttons.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Charts.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Checkboxes.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Circles.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Comboboxes.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.FlowLayoutPanels.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge1s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge2s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge3s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge4s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge5s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge6s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge7s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge9s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Gauge10s.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Images.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Labels.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Lines.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Listboxes.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.NumericUpDowns.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.OnOffs.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Rectangles.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Textboxes.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.BulbImages.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.LTLcontainers.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.LNLcontainers.Where(x => x.ControlName == controlName).FirstOrDefault();
                if (d == null)
                    d = pg.Rhombuses.Where(x => x.ControlName == controlName).FirstOrDefault();

                return d;
            }
            return null;
        }

        /// <summary>
        /// Tries each per-type dashboard clipboard format in a fixed order and returns the first
        /// non-null payload. The multi-selection format "Dashboard.selectedDashObjects" is checked
        /// last. The result is the raw object, and the caller has to work out its type.
        /// </summary>
        internal static object GetDashObjectFromClibboard()
        {
            object objectName = null;

            objectName = Clipboard.GetData("Dashboard.Textbox");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Label");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge1");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge2");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge3");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge4");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge5");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge6");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge7");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge9");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Gauge10");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Bulb");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.BulbImage");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Line");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Rectangle");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Circle");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.ImageBox");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.OnOff");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Checkbox");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Listbox");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Combobox");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.NumericUpDown");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.FlowLayoutPanel");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.Button");
            if (objectName == null)
                objectName = Clipboard.GetData("Dashboard.selectedDashObjects");
            return objectName;
        }

        /// <summary>
        /// Maps an object type to its localized display name from the resources. SetDashObjName
        /// uses this text as the base of default names, so those names depend on the UI language.
        /// Types without a case here return an empty string.
        /// </summary>
        internal static string GetTypeName(ObjectType t)
        {
            switch (t)
            {
                case ObjectType.BulbImage:
                    return Properties.Resources.BulbImage;
                case ObjectType.Button:
                    return Properties.Resources.Button;
                case ObjectType.Chart:
                    return Properties.Resources.Chart;
                case ObjectType.Checkbox:
                    return Properties.Resources.Checkbox;
                case ObjectType.Circle:
                    return Properties.Resources.Circle;
                case ObjectType.Combobox:
                    return Properties.Resources.Combobox;
                case ObjectType.FlowLayoutPanel:
                    return Properties.Resources.FlowLayoutPanel;
                case ObjectType.Gauge1:
                    return Properties.Resources.GaugeRound;
                case ObjectType.Gauge2:
                    return Properties.Resources.GaugeHalfRound;
                case ObjectType.Gauge3:
                    return Properties.Resources.GageDial;
                case ObjectType.Gauge4:
                    return Properties.Resources.VLineal;
                case ObjectType.Gauge5:
                    return Properties.Resources.Lineal;
                case ObjectType.Gauge6:
                    return Properties.Resources.Thermometer;
                case ObjectType.Gauge7:
                    return Properties.Resources.GaugeHalfRoundR;
                case ObjectType.Gauge9:
                    return Properties.Resources.Synchroscope;
                case ObjectType.Gauge10:
                    return Properties.Resources.Slider;
                case ObjectType.Image:
                    return Properties.Resources.Image;
                case ObjectType.Label:
                    return Properties.Resources.Label;
                case ObjectType.Line:
                    return Properties.Resources.Line;
                case ObjectType.Listbox:
                    return Properties.Resources.Listbox;
                case ObjectType.NumericUpDown:
                    return Properties.Resources.NumericUpDown;
                case ObjectType.OnOff:
                    return Properties.Resources.OnOff;
                case ObjectType.RadioButton:
                    return Properties.Resources.RadioButton;
                case ObjectType.Rectangle:
                    return Properties.Resources.Rectangle;
                case ObjectType.Textbox:
                    return Properties.Resources.Textbox;
                case ObjectType.LTLcontainer:
                    return Properties.Resources.LTLcontainer;
                case ObjectType.LNLcontainer:
                    return Properties.Resources.LNLcontainer;
                case ObjectType.Rhombus:
                    return Properties.Resources.Rhombus;
                default:
                    return "";
            }
        }
        /// <summary>
        /// Gives a new object a default Name ("&lt;type&gt; &lt;n&gt;") and ControlName
        /// ("&lt;type&gt;&lt;n&gt;", without a space). Each n is the smallest number from 1 to the
        /// count of objects of that type on the page that is not already used, or count + 1 when
        /// all are taken. Example: Labels named "Label 1" and "Label 3" (count 2): i=1 is taken,
        /// i=2 is free, so the new Name is "Label 2".
        /// </summary>
        internal static void SetDashObjName(Pages pg, DashObject selectedObject)
        {
            int nameIndex = 0;

            IEnumerable<DashObject> collection = GetApplicableCollection(pg, selectedObject.Type);

            int collectionCount = 0;

            // Types with no collection in GetApplicableCollection (Chart, RadioButton) keep
            // collectionCount 0, skip the loop and always get index 1, e.g. "Chart 1".
            if (collection != null)
                collectionCount = collection.Count();
            for (int i = 1; i <= collectionCount; i++)
                if (collection.Where
                                    (x => x.Name == GetTypeName(selectedObject.Type) + " " + i.ToString()
                                    ).FirstOrDefault() == null)
                {
                    nameIndex = i;
                    break;
                }
            if (nameIndex == 0)
                nameIndex = collectionCount + 1;

            selectedObject.Name = GetTypeName(selectedObject.Type) + " " + nameIndex.ToString();
            // nameIndex is reset because ControlName is numbered on its own and can end up with a
            // different number than Name.
            nameIndex = 0;

            for (int i = 1; i <= collectionCount; i++)
                if (collection.Where
                                    (x => x.ControlName == GetTypeName(selectedObject.Type) + i.ToString()
                                    ).FirstOrDefault() == null)
                {
                    nameIndex = i;
                    break;
                }
            if (nameIndex == 0) nameIndex = collectionCount + 1;

            selectedObject.ControlName = GetTypeName(selectedObject.Type) + nameIndex.ToString();
        }

        /// <summary>
        /// Turns a zero-pattern format into a .NET fixed-point format string: "0.00" gives "F2".
        /// Only 0 to 3 decimal places are recognised; any other input returns null.
        /// </summary>
        internal static string SetCustomFormat(string sFormat)
        {
            switch (sFormat)
            {
                case "0": return "F0";
                case "0.0": return "F1";
                case "0.00": return "F2";
                case "0.000": return "F3";
            }
            return null;
        }

        /// <summary>
        /// Climbs from the sender through GetParent until it reaches a control whose exact runtime
        /// type is DBPanel; a subclass of DBPanel would not match. It returns null at the top of
        /// the chain. Any exception is shown to the user and also results in null.
        /// </summary>
        internal static DBPanel FindPanelOfControl(Object sender)
        {
            Control control = (Control)sender;
            try
            {
                Control parent = GetParent(control);
                if (parent != null)
                {
                    if (parent.GetType() == typeof(DBPanel))
                        return (DBPanel)parent;
                    else
                        return FindPanelOfControl(parent);
                }
                return null;
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return null;
            }
        }

        /// <summary>
        /// Maps an object type to the page collection that holds that type. Chart and RadioButton
        /// have no entry and return null, which callers treat as "no existing objects".
        /// </summary>
        private static IEnumerable<DashObject> GetApplicableCollection(Pages pg, ObjectType selectedObject)
        {
            if (selectedObject == ObjectType.BulbImage)
                return pg.BulbImages;
            if (selectedObject == ObjectType.Button)
                return pg.Buttons;
            if (selectedObject == ObjectType.Checkbox)
                return pg.Checkboxes;
            if (selectedObject == ObjectType.Circle)
                return pg.Circles;
            if (selectedObject == ObjectType.Combobox)
                return pg.Comboboxes;
            if (selectedObject == ObjectType.FlowLayoutPanel)
                return pg.FlowLayoutPanels;
            if (selectedObject == ObjectType.Gauge1)
                return pg.Gauge1s;
            if (selectedObject == ObjectType.Gauge2)
                return pg.Gauge2s;
            if (selectedObject == ObjectType.Gauge3)
                return pg.Gauge3s;
            if (selectedObject == ObjectType.Gauge4)
                return pg.Gauge4s;
            if (selectedObject == ObjectType.Gauge5)
                return pg.Gauge5s;
            if (selectedObject == ObjectType.Gauge6)
                return pg.Gauge6s;
            if (selectedObject == ObjectType.Gauge7)
                return pg.Gauge7s;
            if (selectedObject == ObjectType.Gauge9)
                return pg.Gauge9s;
            if (selectedObject == ObjectType.Gauge10)
                return pg.Gauge10s;
            if (selectedObject == ObjectType.Image)
                return pg.Images;
            if (selectedObject == ObjectType.Label)
                return pg.Labels;
            if (selectedObject == ObjectType.Line)
                return pg.Lines;
            if (selectedObject == ObjectType.Listbox)
                return pg.Listboxes;
            if (selectedObject == ObjectType.LNLcontainer)
                return pg.LNLcontainers;
            if (selectedObject == ObjectType.LTLcontainer)
                return pg.LTLcontainers;
            if (selectedObject == ObjectType.NumericUpDown)
                return pg.NumericUpDowns;
            if (selectedObject == ObjectType.OnOff)
                return pg.OnOffs;
            if (selectedObject == ObjectType.Rectangle)
                return pg.Rectangles;
            if (selectedObject == ObjectType.Textbox)
                return pg.Textboxes;
            if (selectedObject == ObjectType.Rhombus)
                return pg.Rhombuses;
            return null;
        }

        /// <summary>
        /// Climbs from the sender until it reaches an ancestor whose Tag equals the Id of a page in
        /// the main dashboard's page list. Dashboard controls carry object Ids in their Tags, so
        /// the match normally happens at the DBPanel, whose Tag CreatePanel set to the page Id. It
        /// returns null at the top of the chain and on any exception, after showing the error.
        /// </summary>
        internal static Pages FindPageOfControl(Object sender)
        {
            try
            {
                Control parent = GetParent((Control)sender);

                if (parent != null)
                {
                    string id = "";
                    if (parent.Tag != null)
                    {
                        id = parent.Tag.ToString();
                        object page = Global.MainDashboard.PageList.Where(x => x.Id == id).FirstOrDefault();
                        if (page != null)
                            return (Pages)(page);
                        else
                            return FindPageOfControl(parent);
                    }
                    else return FindPageOfControl(parent);
                }

                return null;
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return null;
            }
        }
        /// <summary>
        /// Turns a zero-pattern format into a label format whose decimals are optional. For "0.00",
        /// the dot is at index 1, Substring(2, 2) gives "00", which becomes "##", so the result is
        /// "0.##". A null or dot-free format returns "0", and any exception from Substring also
        /// falls back to "0".
        /// </summary>
        internal static string LabelFormat(string sFormat)
        {
            try
            {
                if (sFormat != null)
                {
                    if (sFormat.Contains("."))
                    {
                        return "0." + sFormat.Substring(sFormat.IndexOf(".") + 1, (sFormat.Length) - 2).Replace("0", "#");
                    }
                    else return "0";
                }
                return "0";
            }
            catch
            {
                return "0";
            }
        }

        /// <summary>
        /// Removes the node keyed by name under the page node in a TreeView. If the page node is
        /// then empty it is removed too; otherwise it becomes the selected node, so the selection
        /// does not fall on an unrelated node.
        /// </summary>
        internal static void DeleteNode(Object sender, string name, string activepageName)
        {
            var tree = (TreeView)sender;
            if (tree.Nodes.ContainsKey(activepageName))
            {
                if (tree.Nodes[activepageName].Nodes.ContainsKey(name))
                {
                    tree.Nodes[activepageName].Nodes.RemoveByKey(name);

                    if (tree.Nodes[activepageName].Nodes.Count == 0)
                        tree.Nodes.RemoveByKey(activepageName);
                    else
                        tree.SelectedNode = tree.Nodes[activepageName];

                }
            }
        }

        /// <summary>
        /// Works out the parameter number to show after a user edits it. Empty input returns null,
        /// non-numeric input keeps the old value, and an unchanged number or 0 is returned as is.
        /// Any other number is snapped to the next existing parameter, searching forward from
        /// number-1 with the global search mask, so the typed number itself is found if it exists.
        /// Example: old "10", new "15" calls SearchNextNumber(14, true, …).
        /// </summary>
        internal static string GetNextParameterNumber(string oldValue, string newvalue)
        {
            int iNewValue = 0;
            int iParameterNumber = 0;

            if (string.IsNullOrEmpty(newvalue))
                return null;

            if (!int.TryParse(newvalue, out iNewValue))
            {              
                return oldValue;
            }

            int iOldValue = string.IsNullOrEmpty(oldValue) ? 0 : Convert.ToInt32(oldValue);
            // not new value
            if (iNewValue == iOldValue)
                return iOldValue.ToString();

            // is first in list
            if (iNewValue == 0)               
                return "0";

            if (iOldValue != iNewValue)
            {
                bool bSearchback;
                iParameterNumber = Global.MainParameters.SearchNextNumber(iNewValue - 1, true, out bSearchback, Global.wSearchMask);
                return iParameterNumber.ToString();
            }

            return null;
        }

        /// <summary>
        /// Copies an object graph by binary-serializing it into memory and deserializing it back,
        /// so every object in the graph must be marked serializable. MyBinder is set as the
        /// formatter's binder to take part in type binding. Passing null returns null.
        /// </summary>
        internal static object DeepClone(object obj)
        {
            object clone = null;
            if (obj != null)
            {
                using (MemoryStream ms = new MemoryStream())
                {
                    BinaryFormatter bf = new BinaryFormatter();
                    bf.Binder = new MyBinder();
                    bf.Serialize(ms, obj);
                    // Rewinds the stream so that Deserialize reads from the start of the bytes
                    // just written.
                    ms.Position = 0;
                    clone = bf.Deserialize(ms);
                }
            }
            return clone;
        }
        /// <summary>
        /// A TransparentHost reports its logical HostParent rather than its WinForms Parent. Every
        /// parent walk in this class that goes through GetParent relies on this redirection.
        /// </summary>
        internal static Control GetParent(Control c)
        {
            if (c is TransparentHost)
                return ((TransparentHost)c).HostParent;
            else
                return c.Parent;
        }
        /// <summary>
        /// Climbs the WinForms Parent chain to the nearest NumericEdit or LNLcontainer, starting
        /// with the control itself. The start control must be inside one, because at the top the
        /// null parent is dereferenced.
        /// </summary>
        internal static System.Windows.Forms.Control GetParentNumericEdit(System.Windows.Forms.Control c)
        {
            if (c is NumericEdit || c is UserControls.LNLcontainer)
                return c;
            else
                return GetParentNumericEdit(c.Parent);
        }
        /// <summary>
        /// Same climb as GetParentNumericEdit, but it stops at a ParameterTextBox or LTLcontainer.
        /// </summary>
        internal static System.Windows.Forms.Control GetParentTextBox(System.Windows.Forms.Control c)
        {
            if (c is ParameterTextBox || c is UserControls.LTLcontainer)
                return c;
            else
                return GetParentTextBox(c.Parent);
        }
        /// <summary>
        /// A TransparentHost reports its HostLocation instead of Location, matching how GetParent
        /// redirects its parent.
        /// </summary>
        internal static Point GetLocation(Control c)
        {
            if (c is TransparentHost)
                return ((TransparentHost)c).HostLocation;
            else
                return c.Location;
        }
        /// <summary>
        /// Converts a control's WinForms size into the size stored in the model. Text boxes and
        /// labels report SizeUC; NumericEdit loses 2 pixels of width, and FlowLayoutPanel loses 2
        /// pixels in both directions. Example: a FlowLayoutPanel of 102x52 is stored as 100x50.
        /// </summary>
        internal static Size GetSize(Control c)
        {
            if (c is ParameterTextBox)
                return ((ParameterTextBox)c).SizeUC;
            else if (c is UserControls.Label)
                return ((UserControls.Label)c).SizeUC;
            else if (c is NumericEdit)
                return new Size(c.Size.Width - 2, c.Size.Height);
            else if (c is UserControls.FlowLayoutPanel)
                return new Size(c.Size.Width - 2, c.Size.Height - 2);
            else
                return c.Size;
        }

        /// <summary>
        /// Adds 2 pixels to both dimensions of the model size, the reverse of the FlowLayoutPanel
        /// case in GetSize: a stored 100x50 gives 102x52.
        /// </summary>
        internal static Size SetSize(DashObject d)
        {
            return new Size(d.Size.Width + 2, d.Size.Height + 2);
        }

        /// <summary>
        /// Picks a start position for a new object of the given type. It begins at (50,50) and
        /// steps 20 pixels down and right until no object of that type sits exactly at the point.
        /// Example: objects at (50,50) and (70,70) give (90,90). Types without a collection get
        /// (0,0).
        /// </summary>
        internal static Point SetMatchedLocation(Pages pg, ObjectType selectedObject)
        {
            IEnumerable<DashObject> collection = GetApplicableCollection(pg, selectedObject);
            if (collection == null)
                return new Point(0, 0);
            Point CheckedLocation = new Point(50, 50);
            while (true)
            {
                if (collection.Where(x => x.Location == CheckedLocation).FirstOrDefault() == null)
                    break;
                else
                    CheckedLocation = new Point(CheckedLocation.X + 20, CheckedLocation.Y + 20);
            }

            return CheckedLocation;
        }

        /// <summary>
        /// Returns the lowest free n (1 up to the group count) for a group Name of the form
        /// "&lt;localized group name&gt; n", or count + 1 when all are used. Example: groups "Group
        /// 1" and "Group 2" give 3. It returns 0 after showing any exception.
        /// </summary>
        internal static int GetNextGoupNameIndex()
        {
            int nameIndex = 0;
            try
            {
                for (int i = 1; i <= Global.MainDashboard.TabGroups.Count; i++)
                    if (Global.MainDashboard.TabGroups.Where
                                        (x => x.Name == Properties.Resources.GroupName + " " + i.ToString()
                                                ).FirstOrDefault() == null)
                    {
                        nameIndex = i;
                        break;
                    }
                if (nameIndex == 0) nameIndex = Global.MainDashboard.TabGroups.Count + 1;

            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return 0;
            }
            return nameIndex;
        }

        /// <summary>
        /// Same search as GetNextGoupNameIndex, but it checks group ControlNames against the same
        /// spaced "&lt;group name&gt; n" pattern.
        /// </summary>
        internal static int GetNextControlNameIndex()
        {
            int nameIndex = 0;
            try
            {
                for (int i = 1; i <= Global.MainDashboard.TabGroups.Count; i++)
                    if (Global.MainDashboard.TabGroups.Where
                                        (x => x.ControlName == Properties.Resources.GroupName + " " + i.ToString()
                                                ).FirstOrDefault() == null)
                    {
                        nameIndex = i;
                        break;
                    }
                if (nameIndex == 0) nameIndex = Global.MainDashboard.TabGroups.Count + 1;

            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return 0;
            }
            return nameIndex;
        }

        /// <summary>
        /// Returns the lowest unused condition head Hid from 1 to the head count, or count + 1 when
        /// all are taken. Example: Hids {1, 2, 4} (count 3) give 3. It returns 0 after showing any
        /// exception.
        /// </summary>
        internal static int GetNextConditionHeadIndex(Pages pg)
        {
            int nameIndex = 0;
            try
            {
                for (int i = 1; i <= pg.ConditionHeads.Count; i++)
                    if (pg.ConditionHeads.Where(x => x.Hid == i).FirstOrDefault() == null)
                    {
                        nameIndex = i;
                        break;
                    }
                if (nameIndex == 0) nameIndex = pg.ConditionHeads.Count + 1;

            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return 0;
            }
            return nameIndex;
        }

        /// <summary>
        /// Treats two images as equal when their PNG encodings, compared as Base64 text, are
        /// identical. Any exception, such as a null image, is shown and counts as not equal.
        /// </summary>
        internal static bool CompareImages(System.Drawing.Image image1, System.Drawing.Image image2)
        {
            try
            {
                string image1b64 = "";
                using (MemoryStream ms = new MemoryStream())
                {
                    image1.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                    image1b64 = Convert.ToBase64String(ms.ToArray());
                    ms.Position = 0;
                }

                string image2b64 = "";
                using (MemoryStream ms = new MemoryStream())
                {
                    image2.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                    image2b64 = Convert.ToBase64String(ms.ToArray());
                }

                if (!image1b64.Equals(image2b64))
                {
                    return false;
                }
                return true;
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);

                return false;
            }
        }
        /// <summary>
        /// Compares two menu lists by Name only: the counts must match and every name in list2 must
        /// appear in list1. Duplicates are not counted, so list1 {A, B} and list2 {A, A} compare
        /// equal, while list1 {A, A} and list2 {A, B} do not.
        /// </summary>
        internal static bool CompareLists(List<DBMenuItem> list1, List<DBMenuItem> list2)
        {
            {
                if (list1.Count != list2.Count)
                    return false;
                if (list2.Where(n =>
                                    !list1.Select(n1 => n1.Name).Contains(n.Name)
                              ).ToList().Count == 0)
                {
                    return true;
                }

                return false;

            }
        }


        /// <summary>
        /// For example, "Untitled_Copy1.dsh", and so on while file doesnt exists in target directory.
        /// </summary>
        /// <param name="fullfileName"></param>
        /// <returns></returns>
        internal static string MakeCopyName(string fullfileName)
        {
            // Builds the copy name from the base name without extension. A name that already
            // contains "_Copy" is cut back to end at "_Copy"; otherwise "_Copy" is appended.
            // Example: "Report_Copy3.dsh" becomes "Report_Copy", and the first free name from
            // "Report_Copy1.dsh" onward in the same folder is returned.
            try
            {
                string fileName = Path.GetFileNameWithoutExtension(fullfileName);
                const int i = 1;

                if (fileName.Contains("_Copy"))
                {
                    int index = fileName.IndexOf("_Copy", 0, fileName.Length);
                    string referenceNumberString = fileName.Substring(index + 5, fileName.Length - (index + 5));
                    if (!String.IsNullOrEmpty(referenceNumberString))
                    {
                        fileName = fileName.Substring(0, fileName.Length - referenceNumberString.Length);
                    }
                }
                else
                {
                    fileName = fileName + "_Copy";
                }

                // Numbers 1 to 100 are tried in order. If all are taken, the bare base name is
                // returned, without folder or extension; any exception returns an empty string
                // after showing it.
                for (int k = i; k <= 100; k++)
                {
                    if (!File.Exists(Path.Combine(Path.GetDirectoryName(fullfileName) + "\\" + fileName + k + ".dsh")))
                    {
                        return Path.Combine(Path.GetDirectoryName(fullfileName) + "\\" + fileName + k + ".dsh");
                    }
                }

                return fileName;
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return "";
            }
        }

        /// <summary>
        /// Copies a control's current position, size and parent back into its DashObject after a
        /// move or resize. It returns true only when the stored location actually changed, so
        /// callers can use the result to detect a real move. It returns false when the panel or
        /// page cannot be found, when nothing moved, or on any exception (which is shown).
        /// </summary>
        internal static bool SetDashObject(object sender, int deltaX = 0)
        {
            try
            {
                var dashControl = (Control)sender;

                DBPanel pl = FindPanelOfControl(sender);
                Pages pg = FindPageOfControl(sender);

                if (pg == null || pl == null)
                    return false;

                string id = "";
                Size size = new Size(0, 0);
                Point prLocation = new Point(0, 0);
                id = dashControl.Tag.ToString();
                // The location is stored relative to the panel's content origin.
                // AutoScrollPosition is zero or negative, so subtracting it adds the scroll offset
                // back. Example: a control shown at (30,40) while the panel is scrolled to
                // (0,-100) is stored as (30,140).
                prLocation = new Point(GetLocation(dashControl).X - pl.AutoScrollPosition.X, GetLocation(dashControl).Y - pl.AutoScrollPosition.Y);
                size = dashControl.Size;

                Control parent = GetParent(dashControl);
                DashObject p = new DashObject();
                DashObject parentObject = new DashObject();
                p = GetDashObjectbyId(id, pg);
                // The parent's Tag is looked up as a dashboard object. For a control sitting
                // directly on the panel, the Tag is the page Id, which matches no object, so the
                // model's Parent becomes null.
                parentObject = GetDashObjectbyId(parent.Tag.ToString(), pg);



                // The container's inner control holds three children in the order name, parameter
                // and unit. Their widths are saved as the column widths, and the height is reduced
                // by 2 pixels before it is stored.
                if (sender.GetType() == typeof(UserControls.LTLcontainer))
                {
                    ((LTLcontainer)p).ParameterWidth = dashControl.Controls[0].Controls[1].Width;
                    ((LTLcontainer)p).NameWidth = dashControl.Controls[0].Controls[0].Width;
                    ((LTLcontainer)p).UnitWidth = dashControl.Controls[0].Controls[2].Width;
                    size = new Size(dashControl.Size.Width, dashControl.Size.Height - 2);
                }

                if (sender.GetType() == typeof(UserControls.LNLcontainer))
                {
                    ((LNLcontainer)p).ParameterWidth = dashControl.Controls[0].Controls[1].Width;
                    ((LNLcontainer)p).NameWidth = dashControl.Controls[0].Controls[0].Width;
                    ((LNLcontainer)p).UnitWidth = dashControl.Controls[0].Controls[2].Width;
                    size = new Size(dashControl.Size.Width, dashControl.Size.Height - 2);
                }

                // These control types report a drawn size that differs from their model size, so
                // GetSize converts it.
                if (sender.GetType() == typeof(ParameterTextBox) || sender.GetType() == (typeof(NumericEdit)) || sender.GetType() == (typeof(UserControls.OnOff)) || sender.GetType() == (typeof(UserControls.Label)) || sender.GetType() == (typeof(UserControls.FlowLayoutPanel)))
                    size = GetSize(dashControl);

                // When the property grid's object has properties, its Location and Size entries
                // are updated so the grid shows the new values. Entries that are still at (0,0)
                // are left untouched.
                if (Global.genObject.Count != 0)
                {
                    CustomProperty l = Global.genObject.GetProperty("Location");
                    if ((Point)l.Value != new Point(0, 0))
                        l.Value = prLocation;
                    CustomProperty s = Global.genObject.GetProperty("Size");
                    if ((Size)s.Value != (new Size(0, 0)))
                        s.Value = size;
                }
                // set Parent for bulbimages
                if (p.GetType() == typeof(Image))
                { 
                    // When an Image moves, every BulbImage model that pointed to it as Parent is
                    // released first. Then each BulbImage control still inside it is linked to it
                    // again, so the model matches the current control tree after bulbs were
                    // dragged in or out.
                    foreach (BulbImage b in pg.BulbImages.ToList().Where(x => x.Parent != null && x.Parent.Id == dashControl.Tag.ToString()))
                        b.Parent = null;
                    foreach (Control c in dashControl.Controls)
                        if (c is UserControls.BulbImage)
                            GetDashObjectbyId(c.Tag.ToString(), pg).Parent = p;
                }

                p.HasCopy = false;
                if (p != null)
                {
                    p.Parent = parentObject;
                    p.Size = size;
                    // Size and parent have already been written at this point; only the location
                    // comparison decides the return value.
                    if (p.Location == prLocation) return false;
                    p.Location = prLocation;

                    return true;
                }
                return false;
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return false;
            }
        }

        /// <summary>
        /// Reports whether controlName is already used by another element. For pages and for page
        /// objects, anything with Selected set is excluded from the search; for groups, the group
        /// with the same Id as s is excluded. Page objects are searched only on currentPage, so
        /// names only have to be unique per page.
        /// </summary>
        internal static bool CheckEqualControlName(object s, string controlName, Pages currentPage)
        {
            object existObject = null;
            if (s.GetType() == typeof(Pages))
            {
                existObject = Global.MainDashboard.PageList.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
            }
            else if (s.GetType() == typeof(Group))
            {
                existObject = Global.MainDashboard.TabGroups.Where(n => n.ControlName == (controlName) && n.Id != ((Group)s).Id).FirstOrDefault();
            }
            else
            {
                existObject = currentPage.Bulbs.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Buttons.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Checkboxes.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Circles.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Comboboxes.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.FlowLayoutPanels.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge1s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge2s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge3s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge4s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge5s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge6s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge7s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge9s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Gauge10s.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Images.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Labels.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Lines.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Listboxes.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.NumericUpDowns.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.OnOffs.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Rectangles.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.LTLcontainers.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.LNLcontainers.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.Textboxes.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null)
                    existObject = currentPage.BulbImages.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
                if (existObject == null && currentPage.Rhombuses != null)
                    existObject = currentPage.Rhombuses.Where(n => n.ControlName == (controlName) && n.Selected == false).FirstOrDefault();
            }
            if (existObject != null)
                return true;
            return false;
        }

        /// <summary>
        /// Moves every BulbImage out of the ImageBox onto the panel, keeping each one's place on
        /// screen. It only acts when the ImageBox has more than one child control.
        /// </summary>
        internal static void RemoveBulbsFromImageboxToPanel(ImageBox imageBox, DBPanel activePanel)
        {
            if (imageBox.Controls.Count > 1)
            {

                foreach (UserControls.BulbImage b in imageBox.Controls.OfType<UserControls.BulbImage>().ToList())
                {
                    SetBulbOnPanel(b, activePanel, b.Location);
                }
            }
        }
        /// <summary>
        /// Moves each BulbImage on the panel that overlaps the ImageBox into it. The bulb's
        /// coordinates are converted from panel to screen to ImageBox space, so it stays in the
        /// same visible place, and the model is then updated through SetDashObject.
        /// </summary>
        internal static void SetImageboxOnBulbs(ImageBox imageBox, DBPanel activePanel)
        {
            foreach (Control b in activePanel.Controls.OfType<UserControls.BulbImage>().ToList())
            {
                if (imageBox.Bounds.IntersectsWith(b.Bounds) && imageBox != b && b.Parent != imageBox)
                {
                    // Changing Parent keeps the numeric Location, so the next line still reads the
                    // panel-relative value for the conversion.
                    b.Parent = imageBox;

                    b.Location = imageBox.PointToClient(activePanel.PointToScreen(b.Location));
                    Functions.SetDashObject(b);
                    b.BringToFront();
                }
            }
        }
        /// <summary>
        /// Moves a bulb from an ImageBox onto the panel, converting location from ImageBox client
        /// coordinates to panel client coordinates. The bulb is hidden during the move and shown
        /// again afterwards. Nothing happens unless its current parent is exactly an ImageBox.
        /// </summary>
        internal static void SetBulbOnPanel(UserControls.BulbImage bulbControl, DBPanel activePanel, Point location)
        {
            if (bulbControl.Parent.GetType() == typeof(ImageBox))
            {
                bulbControl.Visible = false;
                bulbControl.Location = activePanel.PointToClient(bulbControl.Parent.PointToScreen(location));
                bulbControl.Parent = activePanel;
                Functions.SetDashObject(bulbControl);
                bulbControl.Visible = true;
                bulbControl.BringToFront();
            }
        }
        /// <summary>
        /// Moves a bulb that sits directly on the panel into the first ImageBox it overlaps,
        /// converting its location into that ImageBox's coordinates. Only one ImageBox is taken
        /// because of the break, and only that one is redrawn. The model is not updated here.
        /// </summary>
        internal static void SetBulbOnImagebox(UserControls.BulbImage bulbControl, DBPanel activePanel)
        {
            Control c = null;
            if (bulbControl.GetType() == typeof(UserControls.BulbImage) && bulbControl.Parent.GetType() == typeof(DBPanel))
            {
                foreach (Control b in activePanel.Controls.OfType<ImageBox>().ToList())
                {
                    if (bulbControl.Bounds.IntersectsWith(b.Bounds) && bulbControl.Parent != b)
                    {
                        bulbControl.Parent = b;
                        c = bulbControl.Parent;
                        bulbControl.Location = b.PointToClient(activePanel.PointToScreen(bulbControl.Location));
                        bulbControl.BringToFront();
                        break;
                    }
                }
            }
            if (c != null)
            {
                c.Refresh();
            }
        }


        /// <summary>
        /// Finds the next parameter number in a direction. Mask 3 is handled here: it searches with
        /// mask 1 and accepts only bit or hex parameters. When the search returns the same number,
        /// so no further match exists in that direction, it recurses in the opposite direction;
        /// otherwise it continues from the number found. Other masks go straight to the parameter
        /// store with Global.wSearchMask. Errors return 0 with bSearchBack false.
        /// </summary>
        internal static int SearchNextNumber(int iNewValue, bool direction, out bool bSearchBack)
        {
            try
            {
                if (Global.wSearchMask == 3)
                {
                    int search = Global.MainParameters.SearchNextNumber(iNewValue, direction, out bSearchBack, 1);
                    var param = Global.MainParameters.Get(search);
                    if (param.bBit || param.bHexValue)
                    {
                        return search;
                    }
                    else if (search == iNewValue)
                    {
                        return SearchNextNumber(search, !direction, out bSearchBack);
                    }
                    else
                    {
                        return SearchNextNumber(search, direction, out bSearchBack);
                    }
                }
                else
                    return Global.MainParameters.SearchNextNumber(iNewValue, direction, out bSearchBack, Global.wSearchMask);
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                bSearchBack = false;
                return 0;
            }
        }

        /// <summary>
        /// Searches for the next parameter whose unit, minimum and maximum all equal
        /// mainParameter's, so a second gauge pointer can share the first pointer's scale. A search
        /// that returns its start number reverses direction, and any other result is searched on
        /// from. Any exception, including a failed lookup, quietly returns 0.
        /// </summary>
        internal static int SearchNextNumberPointer(Parameter mainParameter, int iNewValue, bool bDirection, out bool bSearchBack)
        {
            try
            {
                int iPara = Functions.SearchNextNumber(iNewValue, bDirection, out bSearchBack);
                Parameter tempParameter = Global.MainParameters.Get(iPara);
                if (tempParameter.sUnit == mainParameter.sUnit)
                {
                    if (tempParameter.fParMin == mainParameter.fParMin &&
                       tempParameter.fParMax == mainParameter.fParMax)
                        return iPara;
                    else if (iPara == iNewValue)
                        return SearchNextNumberPointer(mainParameter, iPara, !bDirection, out bSearchBack);
                    else
                        return SearchNextNumberPointer(mainParameter, iPara, bDirection, out bSearchBack);
                }
                else if (iPara == iNewValue)
                    return SearchNextNumberPointer(mainParameter, iPara, !bDirection, out bSearchBack);
                else
                    return SearchNextNumberPointer(mainParameter, iPara, bDirection, out bSearchBack);

            }
            catch
            {
                bSearchBack = false;
                return 0;
            }
        }

        /// <summary>
        /// Sets or clears one bit of iValue. An iNewValue of 1 sets bit iPos, and any other value
        /// clears it. Example: iValue 5 (binary 101) with iPos 1 and value 1 gives 7; iPos 0 with
        /// value 0 gives 4.
        /// </summary>
        internal static int SetValueInBits(int iValue, int iPos, int iNewValue)
        {
            int result = iValue;

            if (iNewValue == 1)
                result |= (1 << iPos);
            else
                result &= ~(1 << iPos);
            return result;
        }

        internal static string GetStringFromParFile(string sPathToParFile, string funcName)
        {
            try
            {
                bool bMapOrCurve = false;
                int lIndex = 0;
                // The index is the text after the first space. For "Map 3" that is 3, and Map is
                // chosen because the name contains "map". A name that contains neither keyword
                // stays a Curve. Numbers outside the Int16 range throw and return "" after the
                // error is shown.
                lIndex = Convert.ToInt16(funcName.Substring(funcName.IndexOf(" ") + 1, funcName.Length - funcName.IndexOf(" ") - 1));

                if (funcName.ToLower().Contains(FunctionType.Curve.ToString().ToLower()))
                    bMapOrCurve = false;
                if (funcName.ToLower().Contains(FunctionType.Map.ToString().ToLower()))
                    bMapOrCurve = true;

                return GetStringFromParFile(sPathToParFile, bMapOrCurve, lIndex);
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return "";
            }
        }

        /// <summary>
        /// Returns the data line or lines of the Map or Curve section whose number equals lIndex.
        /// It returns an empty string when the file is missing, the path is empty or no section
        /// matches, and "" after showing any exception.
        /// </summary>
        internal static string GetStringFromParFile(string sPathToParFile, bool bMapOrCurve, int lIndex)
        {            
            try
            {
                string s = string.Empty;
                if (string.IsNullOrEmpty(sPathToParFile) || !File.Exists(sPathToParFile))
                    return s;

                // The file is decoded as Windows-1252, one byte per character. Because of that, a
                // regex match's character index can be used directly as the stream's byte position
                // below.
                using (StreamReader sr = new StreamReader(sPathToParFile, Encoding.GetEncoding(1252)))
                {
                    string sFile = sr.ReadToEnd();

                    foreach (Match match in Regex.Matches(sFile, bMapOrCurve ? @"\[Map\]" : @"\[Curve\]"))
                    {
                        // Jumps to the section header. The first ReadLine consumes the header
                        // line, and the next line's leading digits give the section number (0 if
                        // there are none).
                        sr.BaseStream.Position = match.Index;

                        sr.ReadLine();
                        string sLine = sr.ReadLine();
                        int lSectionIndex = 0;
                        string sSectionIndex = Regex.Match(sLine, @"^\d+").Value;
                        if (!string.IsNullOrEmpty(sSectionIndex))
                        {
                            lSectionIndex = Convert.ToInt32(sSectionIndex);
                        }

                        if (lSectionIndex == lIndex)
                        {
                            // A Map section yields the single line after its number. A Curve
                            // section yields the next three lines joined by spaces.
                            if (bMapOrCurve)
                                return sr.ReadLine();
                            else
                                return sr.ReadLine() + " " + sr.ReadLine() + " " + sr.ReadLine();
                        }

                        // Clears the reader's buffered text so that the next seek reads from the
                        // new position rather than from leftover buffered text.
                        sr.DiscardBufferedData();

                    }
                    return s;

                }
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
                return "";
            }
        }
        /// <summary>
        /// Check the Map to be set
        /// </summary>
        /// <param name="sPathToParFile"></param>
        /// <param name="funcName"></param>
        /// <param name="funcParams"></param>
        /// <returns></returns>
        internal static bool CheckCurveMap(string sPathToParFile, string funcName, string funcParams)
        {
            // Reports whether the stored parameters match the file. An empty or null funcParams
            // always counts as a match. Otherwise funcParams must compare equal, case-sensitively,
            // to the section text that GetStringFromParFile reads for funcName.
            string parFileParameter = GetStringFromParFile(sPathToParFile, funcName);
            if (funcParams == null || funcParams.Length == 0)
                return true;
            if (string.Compare(funcParams, parFileParameter) != 0)
                return false;
            else
                return true;
        }

        /// <summary>
        /// For hide and show custom property field  in PropertyWindow
        /// </summary>
        /// <param name="dashObject"></param>
        /// <param name="propertyName"></param>
        /// <param name="bValue"></param>
        internal static void ShowProperty(object dashObject, string propertyName, bool bValue)
        {
            // Flips the private flag field of the property's BrowsableAttribute ("browsable" on
            // .NET, named otherwise on Mono) by reflection. The descriptor comes from the type, so the change applies to every
            // object of that type. The property must carry a Browsable attribute, or attrib is
            // null.
            var MemberDescriptor = TypeDescriptor.GetProperties(dashObject.GetType())[propertyName];
            if (MemberDescriptor != null)
            {
                var attrib = (BrowsableAttribute)MemberDescriptor.Attributes[typeof(BrowsableAttribute)];
                // Only the first bool instance field of the attribute is changed. The property
                // grid has to be refreshed by the caller to show the change.
                attrib.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance).First(f => f.FieldType == typeof(bool)).SetValue(attrib, bValue);
            }
        }

        /// <summary>
        /// Reads the same private bool flag that ShowProperty writes. It returns false when the
        /// type has no property with that name, and assumes the property carries a Browsable
        /// attribute.
        /// </summary>
        internal static bool IsVisibleProperty(object dashObject, string propertyName)
        {
            var MemberDescriptor = TypeDescriptor.GetProperties(dashObject.GetType())[propertyName];
            if (MemberDescriptor != null)
            {
                var attrib = (BrowsableAttribute)MemberDescriptor.Attributes[typeof(BrowsableAttribute)];
                return (bool)attrib.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance).First(f => f.FieldType == typeof(bool)).GetValue(attrib);
            }
            return false;
        }
        /// <summary>
        /// Sets which property-grid entries are visible for the selected object's type and current
        /// settings. Because ShowProperty changes type-wide attributes, this has to run again each
        /// time the selection or a deciding value (AddScale, parameter, gauge type) changes.
        /// </summary>
        internal static void ShowProperties(DashObject selectedObject)
        {
            if (selectedObject is GaugeObject)
            {
                Functions.ShowProperty(((GaugeObject)selectedObject).Pointer, "pointer1", true);
                // With a second scale (AddScale) the second pointer is hidden, and the Parameter2,
                // second-scale interval, colour and font properties below are shown instead.
                Functions.ShowProperty(((GaugeObject)selectedObject).Pointer, "pointer2", !((GaugeObject)selectedObject).AddScale);

                Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer1, "ParameterPointer", false);
                // Without a bound parameter every pointer's ParameterPointer is hidden. With a
                // parameter, pointer1 and pointer2 show it only when there is no second scale.
                if (selectedObject.Parameter == null)
                {
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer, "ParameterPointer", false);
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer2, "ParameterPointer", false);
                }
                else
                {
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer, "ParameterPointer", false);
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer1, "ParameterPointer", !((GaugeObject)selectedObject).AddScale);
                    Functions.ShowProperty(((GaugeObject)selectedObject).Pointer.pointer2, "ParameterPointer", !((GaugeObject)selectedObject).AddScale);
                }

                Functions.ShowProperty(selectedObject, "Parameter2Number", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "Parameter2Name", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "Parameter2Min", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "Parameter2Max", ((GaugeObject)selectedObject).AddScale);

                Functions.ShowProperty(selectedObject, "CalcMinValue02", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "CalcMaxValue02", ((GaugeObject)selectedObject).AddScale);

                Functions.ShowProperty(selectedObject, "IntervalLabel2", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "IntervalMarks1_2", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "IntervalMarks2_2", ((GaugeObject)selectedObject).AddScale);

                Functions.ShowProperty(selectedObject, "Marks1_2Color", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "Marks2_2Color", ((GaugeObject)selectedObject).AddScale);
                Functions.ShowProperty(selectedObject, "Label_2Color", ((GaugeObject)selectedObject).AddScale);

                Functions.ShowProperty(selectedObject, "Font_2Size", ((GaugeObject)selectedObject).AddScale);

                if (selectedObject.GetType() == typeof(Gauge4))
                {
                    // Vertical scale types hide the two single-mark values and their colours;
                    // every other Gauge4 type shows them.
                    if (((Gauge4)selectedObject).GaugeType == GaugeTypes.ScalaVert || ((Gauge4)selectedObject).GaugeType == GaugeTypes.ScalaVertSmall || ((Gauge4)selectedObject).GaugeType == GaugeTypes.ScalaVertAS)
                    {
                        Functions.ShowProperty(selectedObject, "Mark1Value", false);
                        Functions.ShowProperty(selectedObject, "Mark2Value", false);
                        Functions.ShowProperty(selectedObject, "SingleMark1Color", false);
                        Functions.ShowProperty(selectedObject, "SingleMark2Color", false);
                    }
                    else
                    {
                        Functions.ShowProperty(selectedObject, "Mark1Value", true);
                        Functions.ShowProperty(selectedObject, "Mark2Value", true);
                        Functions.ShowProperty(selectedObject, "SingleMark1Color", true);
                        Functions.ShowProperty(selectedObject, "SingleMark2Color", true);
                    }
                }
            }
            else if (selectedObject.GetType() == typeof(Checkbox))
            {
                // The 16 and 32 bit control properties are hidden for an unbound checkbox or a bit
                // parameter. For a hex parameter, fIntMax above 255 selects the 32-bit property,
                // otherwise the 16-bit one. A parameter that is neither bit nor hex leaves the
                // flags as they were.
                if (selectedObject.Parameter == null)
                {
                    Functions.ShowProperty(selectedObject, "ControlBit16", false);
                    Functions.ShowProperty(selectedObject, "ControlBit32", false);
                }
                else if (selectedObject.Parameter.bBit)
                {
                    Functions.ShowProperty(selectedObject, "ControlBit16", false);
                    Functions.ShowProperty(selectedObject, "ControlBit32", false);
                }
                else
                {
                    if (selectedObject.Parameter.bHexValue)
                    {
                        if (selectedObject.Parameter.fIntMax > 255)
                        {
                            Functions.ShowProperty(selectedObject, "ControlBit16", false);
                            Functions.ShowProperty(selectedObject, "ControlBit32", true);
                        }
                        else
                        {
                            Functions.ShowProperty(selectedObject, "ControlBit16", true);
                            Functions.ShowProperty(selectedObject, "ControlBit32", false);
                        }
                    }
                }
            }

            else if (selectedObject.GetType() == typeof(Listbox) || selectedObject.GetType() == typeof(Combobox))
            {
                // Min, max and interval can only be edited when the bound parameter has no list of
                // possible values. Without a parameter they are hidden.
                if (selectedObject.Parameter != null && selectedObject.Parameter.ParPossibleValues.Count == 0)
                {
                    Functions.ShowProperty(selectedObject, "MinValue", true);
                    Functions.ShowProperty(selectedObject, "MaxValue", true);
                    Functions.ShowProperty(selectedObject, "Interval", true);
                }
                else
                {
                    Functions.ShowProperty(selectedObject, "MinValue", false);
                    Functions.ShowProperty(selectedObject, "MaxValue", false);
                    Functions.ShowProperty(selectedObject, "Interval", false);
                }
            }

            else if (selectedObject.GetType() == typeof(BulbImage))
            {
                // Only BulbImage shows ParentName; every other type that reaches the final else
                // hides it. Gauges, checkboxes, listboxes and comboboxes leave the flag unchanged.
                Functions.ShowProperty(selectedObject, "ParentName", true);
            }

            else
                Functions.ShowProperty(selectedObject, "ParentName", false);
        }
        /// <summary>
        /// Returns true when the file can be opened with FileMode.Open, and false on any exception.
        /// The stream is closed again at once.
        /// </summary>
        private static bool IsFileLocked(string file)
        {
            try
            {
                using (FileStream stream = new FileStream(file, FileMode.Open)) { return true; }
            }
            catch
            {
                return false;
            }

        }
        /// <summary>
        /// Packs the saved dashboard into one archive. The copy of the file kept in the temp
        /// folder, config.ini and every existing image file of every page go into "tmpSave.d2h"
        /// next to SaveFile. The archive is then closed, and the file at SaveFile is replaced by
        /// it. The dashboard file and config.ini must already be in Global.TempFolder.
        /// </summary>
        internal static void SaveToZip(string SaveFile)
        {
            try
            {
                C1.Zip.C1ZipFile zipArchive = new C1.Zip.C1ZipFile();
                string path = System.IO.Path.GetDirectoryName(SaveFile);
                zipArchive.Create(System.IO.Path.Combine(path, "tmpSave.d2h"));

                zipArchive.Entries.Add(System.IO.Path.Combine(Global.TempFolder, System.IO.Path.GetFileName(SaveFile)
                ));
                zipArchive.Entries.Add(System.IO.Path.Combine(Global.TempFolder, "config.ini")
                );

                foreach (Pages pg in Global.MainDashboard.PageList)
                {
                    foreach (Image f in pg.Images)
                    {
                        // Image files missing from the temp folder are skipped instead of failing
                        // the whole save.
                        if (System.IO.File.Exists(System.IO.Path.Combine(Global.TempFolder, f.File)))
                        {
                            zipArchive.Entries.Add(System.IO.Path.Combine(Global.TempFolder, f.File)
                            );
                        }
                    }
                }
                // The archive is closed before the move so it is complete on disk. Delete then
                // Move replaces SaveFile, because File.Move does not overwrite an existing target.
                zipArchive.Close();
                System.IO.File.Delete(SaveFile);
                System.IO.File.Move(System.IO.Path.Combine(path, "tmpSave.d2h"), SaveFile);
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
            }
        }
        /// <summary>
        /// Same packing as the full save, but for a single page. SaveFile itself is added as the
        /// first entry, followed by that page's image files found in the temp folder.
        /// </summary>
        internal static void SaveToZip(string SaveFile, Pages page)
        {
            try
            {
                C1.Zip.C1ZipFile zipArchive = new C1.Zip.C1ZipFile();
                string path = System.IO.Path.GetDirectoryName(SaveFile);
                zipArchive.Create(System.IO.Path.Combine(path, "tmpSave.d2h"));
                zipArchive.Entries.Add(SaveFile
                );
                foreach (Image f in page.Images)
                {
                    if (System.IO.File.Exists(System.IO.Path.Combine(Global.TempFolder, f.File)))
                    {
                        zipArchive.Entries.Add(System.IO.Path.Combine(Global.TempFolder, f.File)
                        );
                    }
                }
                zipArchive.Close();

                // SaveFile is deleted only after the archive holding its content has been closed,
                // and the archive then takes its name.
                System.IO.File.Delete(SaveFile);
                System.IO.File.Move(System.IO.Path.Combine(path, "tmpSave.d2h"), SaveFile);
            }
            catch (Exception e)
            {
                Global.ErrorMessageBox(e);
            }
        }
    }
}
