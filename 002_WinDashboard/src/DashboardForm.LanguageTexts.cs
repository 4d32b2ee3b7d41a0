/*
 * Copies strings from the Global.sLanguage table onto the dashboard form's visible text.
 * SetLanguageForm sets the window title, ribbon tabs, groups and buttons, and the docking tab
 * pages. SetLanguageControls sets the tab-group grid, then walks the pages of both docking tabs.
 * It pairs each hosted control with its dashboard object by comparing the control's Tag with the
 * object's Id, and rewrites captions and tooltips through Translation. Both methods read shared
 * state in Global and route any exception to ErrorMessageBox, so a failure partway leaves earlier
 * texts updated and later ones unchanged.
 */
using System;
using System.Data;
using System.Windows.Forms;
using HwParameters;
using HwParameters.HwProfile;
using System.IO;
using C1.Win.C1Command;
using System.Linq;
using WinDashboard.Dashboard;
using C1.Win.C1FlexGrid;
using C1.Win.Ribbon;
using WinDashboard.Dashboard.Payload;
using System.Drawing;
using WinDashboard.UserControls;
using WinDashboard.Dashboard.Forms.Builder;
using C1.Win.C1Input;
using Button = System.Windows.Forms.Button;
using CheckBox = C1.Win.C1Input.C1CheckBox;
using ComboBox = C1.Win.C1Input.C1ComboBox;
using ContextMenu = System.Windows.Forms.ContextMenu;
using DataGrid = System.Windows.Forms.DataGrid;
using Font = System.Drawing.Font;
using Label = System.Windows.Forms.Label;
using ListBox = System.Windows.Forms.ListBox;
using MenuItem = System.Windows.Forms.MenuItem;
using MessageBox = System.Windows.Forms.MessageBox;
using static WinDashboard.Dashboard.Global;
using C1.Win.C1Gauge;
using Point = System.Drawing.Point;
using LNLcontainer = WinDashboard.UserControls.LNLcontainer;
using LTLcontainer = WinDashboard.UserControls.LTLcontainer;

namespace WinDashboard
{
    public partial class DashboardForm
    {

        /// <summary>
        /// Assigns form-level texts by fixed index into Global.sLanguage, so any index missing from
        /// the table throws and stops at that assignment.
        /// </summary>
        private void SetLanguageForm()
        {
            try
            {
                // An empty CurrentFile gives the bare title; otherwise only the file name is
                // appended, so a path ending in plant.xml yields "<title> - plant.xml".
                // CurrentFile must be non-null because Length is read directly.
                if (Global.CurrentFile.Length != 0)
                {
                    Text = (Global.sLanguage[1561] + " - " + Path.GetFileName(Global.CurrentFile));
                }
                else
                {
                    Text = (Global.sLanguage[1561]);
                }

                // Several ribbon items share one index (851, 172, 1576 and 1623 each appear
                // twice), so changing the string at that index relabels every item that uses it.
                ribbonGroup1.Text = Global.sLanguage[153];
                ribbonTab1.Text = Global.sLanguage[546];
                ribbonButton2.Text = Global.sLanguage[851];
                ribbonButton3.Text = Global.sLanguage[172];
                ribbonButton29.Text = Global.sLanguage[1576];
                ribbonButton38.Text = Global.sLanguage[1623];
                ribbonButton4.Text = Global.sLanguage[1623];
                ribbonButton5.Text = Global.sLanguage[851];
                ribbonButton14.Text = Global.sLanguage[172];
                ribbonButton48.Text = Global.sLanguage[1576];
                // CaptionText and Text are both set so the page's caption and its tab header show
                // the same string.
                c1DockingTabPage2.CaptionText = Global.sLanguage[273];
                c1DockingTabPage2.Text = Global.sLanguage[273];
                c1DockingTabPage5.CaptionText = Global.sLanguage[1815];
                c1DockingTabPage5.Text = Global.sLanguage[1815];
                // A language index of exactly 4 turns the vertical tab text to the right; every
                // other index uses VerticalLeft.
                if (Global.MainParameters.wLanguageIndex == 4)
                {
                    c1DockingTab3.TextDirection = C1.Win.C1Command.TabTextDirectionEnum.VerticalRight;
                }
                else
                {
                    c1DockingTab3.TextDirection = C1.Win.C1Command.TabTextDirectionEnum.VerticalLeft;
                }
                // The main page caption and pages 3 and 4 are only relabeled when the form shows
                // its control box; otherwise they keep whatever text they already had.
                if (ControlBox)
                {
                    // RowSel from the grid reached through o.CurrentForm indexes TabGroups
                    // directly, so a selection of -1 or past the end throws and is handled by the
                    // catch below.
                    if (Global.IsEditMode)
                    {
                        // The " - Edit Mode" suffix is a literal rather than a table entry, so it
                        // stays in the same wording for every language.
                        c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " +
                                                        Translation.GetCaption(
                                                            Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel], 0) + " - Edit Mode";
                    }
                    else
                    {
                        // A default tab group shows only the base title. A non-default group gets
                        // its own caption appended, e.g. "<title> - <group caption>".
                        if (Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel].IsDefault)
                        {
                            c1DockingTabPage1.CaptionText = Global.sLanguage[1561];
                        }
                        else
                        {
                            c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " +
                                                            Translation.GetCaption(
                                                                Global.MainDashboard.TabGroups[
                                                                    o.CurrentForm.c1FlexGrid1.RowSel], 0);

                        }
                    }

                    c1DockingTabPage4.Text = Global.sLanguage[1566];
                    c1DockingTabPage3.Text = Global.sLanguage[1750];
                }

                // Ribbon groups are labeled before their buttons, although the order of these
                // plain assignments does not change the result.
                ribbonGroup4.Text = Global.sLanguage[1575];
                ribbonButton6.Text = Global.sLanguage[1564];
                ribbonButton7.Text = Global.sLanguage[232];
                ribbonButton8.Text = Global.sLanguage[847];

                ribbonGroup5.Text = Global.sLanguage[1579];
                ribbonToggleButton1.Text = Global.sLanguage[1580];
                ribbonTab3.Text = Global.sLanguage[1581];
                ribbonGroup6.Text = Global.sLanguage[1582];
                ribbonButton9.Text = Global.sLanguage[1583];
                ribbonButton10.Text = Global.sLanguage[1584];
                ribbonButton33.Text = Global.sLanguage[1585];
                ribbonGroup7.Text = Global.sLanguage[1586];
                ribbonButton11.Text = Global.sLanguage[1587];
                ribbonButton12.Text = Global.sLanguage[1588];
                ribbonButton13.Text = Global.sLanguage[1589];
                ribbonButton15.Text = Global.sLanguage[1590];
                ribbonGroup8.Text = Global.sLanguage[1591];
                ribbonButton68.Text = Global.sLanguage[1606];
                // Split buttons take the same string as their first drop-down entry (1593, 1661,
                // 1596, 1595, 1587), so the button face and that entry read alike.
                ribbonSplitButton7.Text = Global.sLanguage[1593];
                ribbonButton70.Text = Global.sLanguage[1593];
                ribbonButton71.Text = Global.sLanguage[1911];
                ribbonSplitButton1.Text = Global.sLanguage[1661];
                ribbonButton42.Text = Global.sLanguage[1661];
                ribbonButton43.Text = Global.sLanguage[1594];
                ribbonSplitButton2.Text = Global.sLanguage[1596];
                ribbonButton44.Text = Global.sLanguage[1596];
                ribbonButton45.Text = Global.sLanguage[1592];
                ribbonButton20.Text = Global.sLanguage[1569];
                ribbonButton22.Text = Global.sLanguage[1597];
                ribbonGroup9.Text = Global.sLanguage[1598];
                ribbonButton23.Text = Global.sLanguage[1599];
                ribbonButton24.Text = Global.sLanguage[1600];
                ribbonButton25.Text = Global.sLanguage[1573];
                ribbonButton26.Text = Global.sLanguage[1602];
                ribbonButton27.Text = Global.sLanguage[1603];
                ribbonGroup10.Text = Global.sLanguage[1577];
                ribbonGroup13.Text = Global.sLanguage[1562];
                ribbonToggleButton2.Text = Global.sLanguage[1604];
                ribbonCheckBox1.Text = Global.sLanguage[1814];
                ribbonGroup11.Text = Global.sLanguage[1605];
                // The numeric box exposes its caption through Label instead of Text.
                ribbonNumericBox1.Label = Global.sLanguage[1607];
                ribbonToggleButton7.Text = Global.sLanguage[1566];
                ribbonButton34.Text = Global.sLanguage[1611];
                ribbonButton16.Text = Global.sLanguage[2015];
                ribbonButton36.Text = Global.sLanguage[1622];
                ribbonToggleButton8.Text = Global.sLanguage[1521];
                ribbonButton35.Text = Global.sLanguage[1628];


                // Index 858 labels three separate items, one of them a split button and another
                // its entry.
                ribbonButton39.Text = Global.sLanguage[858];
                ribbonSplitButton6.Text = Global.sLanguage[858];
                ribbonButton62.Text = Global.sLanguage[858];
                ribbonButton63.Text = Global.sLanguage[1854];
                ribbonButton40.Text = Global.sLanguage[860];
                ribbonButton41.Text = Global.sLanguage[859];

                ribbonButton46.Text = Global.sLanguage[1665];
                ribbonButton47.Text = Global.sLanguage[1666];

                ribbonButton49.Text = Global.sLanguage[570];
                ribbonButton50.Text = Global.sLanguage[1682];

                ribbonToggleButton4.Text = Global.sLanguage[1750];

                ribbonButton56.Text = Global.sLanguage[210];
                ribbonSplitButton3.Text = Global.sLanguage[1595];
                ribbonButton53.Text = Global.sLanguage[1595];
                ribbonButton54.Text = Global.sLanguage[1777];
                ribbonButton55.Text = Global.sLanguage[1778];
                ribbonButton52.Text = Global.sLanguage[1779];
                ribbonSplitButton4.Text = Global.sLanguage[1587];
                ribbonButton17.Text = Global.sLanguage[1587];
                ribbonButton18.Text = Global.sLanguage[1588];
                // The application menu caption is set here; its right pane is handled separately
                // at the end because it may be empty.
                ribbonApplicationMenu1.Text = Global.sLanguage[186];
                ribbonButton51.Text = Global.sLanguage[1780];
                ribbonButton57.Text = Global.sLanguage[1798];
                ribbonButton58.Text = Global.sLanguage[1781];

                ribbonButton73.Text = Global.sLanguage[1916];
                ribbonButton75.Text = Global.sLanguage[1912];
                ribbonButton74.Text = Global.sLanguage[1913];
                ribbonButton72.Text = Global.sLanguage[1914];
                ribbonButton76.Text = Global.sLanguage[1915];

                ribbonSplitButton5.Text = Global.sLanguage[1577];
                ribbonButton60.Text = Global.sLanguage[272];
                ribbonButton61.Text = Global.sLanguage[1815];

                ribbonButton59.Text = Global.sLanguage[1566];
                ribbonButton37.Text = Global.sLanguage[1750];


                ribbonButton69.Text = Global.sLanguage[1871];



                // The first right-pane item is cast to RibbonListItem and its first child to
                // RibbonLabel. If either has another type, the cast throws and the catch reports
                // it. An empty pane is skipped.
                if (c1Ribbon1.ApplicationMenu.RightPaneItems.Count != 0)
                {
                    ((RibbonLabel)((RibbonListItem)c1Ribbon1.ApplicationMenu.RightPaneItems[0]).Items[0]).Text =
                        Global.sLanguage[1767];
                }
            }
            catch (Exception ex)
            {
                // Any exception above ends the method early, leaving the remaining items with
                // their previous text.
                ErrorMessageBox(ex);
            }
        }
        /// <summary>
        /// Relabels the tab-group grid and the dashboard controls hosted on both docking tabs, then
        /// refreshes the property grid. Dashboard objects are found by matching each control's Tag
        /// string to an object's Id.
        /// </summary>
        private void SetLanguageControls()
        {
            try
            {
                DBPanel panel;
                // Grid row i is paired with TabGroups[i], so TabGroups must hold at least as many
                // entries as the grid has rows.
                for (int i = 0; i < c1FlexGrid1.Rows.Count; i++)
                {
                    if (Global.IsEditMode)
                    {
                        // In edit mode the control name is appended in brackets, e.g. a group
                        // captioned Pumps named grpPumps shows "Pumps [grpPumps]".
                        c1FlexGrid1[i, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[i], 0) + " [" +
                                            Global.MainDashboard.TabGroups[i].ControlName + "]";
                    }
                    else
                    {
                        c1FlexGrid1[i, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[i], 0);
                    }

                    // The tooltip text is stored as user data on the cell instead of being
                    // displayed, so cell text and tooltip are updated together per row.
                    c1FlexGrid1.SetUserData(i, 0, Translation.GetTooltipText(Global.MainDashboard.TabGroups[i]));
                    // rowIndex is reset to -1 on every pass; after the loop it is -1 whatever the
                    // row count, and it is left unchanged when the grid has no rows.
                    rowIndex = -1;
                }
                // Pages are expected to carry their page Id in Tag.
                foreach (C1DockingTabPage tp in c1DockingTab1.TabPages)
                {
                    // The first page without a Tag ends this loop, so any tagged pages after it
                    // are not relabeled.
                    if (tp.Tag == null) break;
                    // If no page in PageList has this Id, pageLayout is null and the page is
                    // skipped.
                    var pageLayout = Global.MainDashboard.PageList.Where(n => n.Id == tp.Tag.ToString()).FirstOrDefault();

                    // The page's first control is cast to DBPanel; a different control type there
                    // throws. A page with no controls gives a null panel and is skipped.
                    panel = (DBPanel)(tp.Controls.Count == 0 ? null : tp.Controls[0]);

                    if (pageLayout != null && panel != null)
                    {
                        tp.Text = Translation.GetCaption(pageLayout, 0);
                        // Tree nodes are keyed by page Name, not Id, so a node is renamed only if
                        // its key equals the page's Name.
                        if (treeView1.Nodes.ContainsKey(pageLayout.Name))
                            treeView1.Nodes[pageLayout.Name].Text = Translation.GetCaption(pageLayout, 0);

                        // Every control on the panel gets its tooltip from the dashboard object
                        // whose Id equals its Tag. This requires a non-null Tag and a matching
                        // object, or the call throws.
                        foreach (Control ctrl in panel.Controls)
                        {
                            // The check compares exact types with the WinForms Label, so only
                            // controls of exactly that type are left out; subclasses still get a
                            // tooltip.
                            if (ctrl.GetType() != typeof(Label))
                                Functions.GetDashObjectbyId(ctrl.Tag.ToString(), pageLayout).SetTooltip(ctrl, this);
                        }
                        // Labels is iterated without a null check, so pages are expected to always
                        // have a Labels list. Only the first control with a matching Tag is
                        // updated; duplicates keep their old text.
                        foreach (Dashboard.Label l in pageLayout.Labels)
                        {
                            UserControls.Label label = panel.Controls.OfType<UserControls.Label>().Where(u => u.Tag.ToString() == l.Id)
                                                                .FirstOrDefault();


                            if (label != null)
                            {
                                // Only free-text labels get a translated caption; labels in any
                                // other display mode keep their current text.
                                if (l.ParameterDisplay == Dashboard.Enums.ParameterDisplay.Freetext)
                                {
                                    label.TextUC = Translation.GetCaption(l, 0);
                                }
                            }
                        }
                        // Buttons may be null on a page, in which case button captions are left as
                        // they are.
                        if(pageLayout.Buttons != null)
                        {
                            foreach (Dashboard.Button l in pageLayout.Buttons)
                            {
                                // Each dashboard button is matched by Tag to Id; a button with no
                                // control on the panel is skipped.
                                UserControls.Button button = panel.Controls.OfType<UserControls.Button>().Where(u => u.Tag.ToString() == l.Id)
                                                                    .FirstOrDefault();


                                if (button != null)
                                {                                   
                                    button.Text = Translation.GetCaption(l, 0);                                   
                                }
                            }
                        }
                        
                        // Checkboxes, like Labels, is read without a null check, while the other
                        // object lists below are guarded.
                        foreach (Dashboard.Checkbox l in pageLayout.Checkboxes)
                        {
                            CheckBox checkbox = panel.Controls.OfType<CheckBox>().Where(u => u.Tag.ToString() == l.Id)
                                                               .FirstOrDefault();


                            if (checkbox != null)
                            {
                                checkbox.Text = Translation.GetCaption(l, 0);
                            }
                        }
                        // The LNL and LTL containers take the translated caption through
                        // NameCaption, not Text.
                        if (pageLayout.LNLcontainers != null)
                        {
                            foreach (Dashboard.LNLcontainer l in pageLayout.LNLcontainers)
                            {
                                LNLcontainer lnl = panel.Controls.OfType<LNLcontainer>().Where(u => u.Tag.ToString() == l.Id)
                                                            .FirstOrDefault();


                                if (lnl != null)
                                {
                                    lnl.NameCaption = Translation.GetCaption(l, 0);

                                }
                            }
                        }

                        if (pageLayout.LTLcontainers != null)
                        {
                            foreach (Dashboard.LTLcontainer l in pageLayout.LTLcontainers)
                            {
                                LTLcontainer ltl = panel.Controls.OfType<LTLcontainer>().Where(u => u.Tag.ToString() == l.Id)
                                                            .FirstOrDefault();


                                if (ltl != null)
                                {
                                    ltl.NameCaption = Translation.GetCaption(l, 0);
                                }
                            }
                        }


                        // Flow layout panels carry two captions, read from translation slots 0 and
                        // 1.
                        if (pageLayout.FlowLayoutPanels != null)
                        {
                            foreach (Dashboard.FlowLayoutPanel l in pageLayout.FlowLayoutPanels)
                            {

                                UserControls.FlowLayoutPanel fp = panel.Controls.OfType<UserControls.FlowLayoutPanel>().Where(u => u.Tag.ToString() == l.Id)
                                                        .FirstOrDefault();

                                if (fp != null)
                                {
                                    fp.Caption0 = Translation.GetCaption(l, 0);
                                    fp.Caption1 = Translation.GetCaption(l, 1);
                                }
                            }
                        }


                    }
                }

                // Repeats the first docking-tab pass for the second docking tab. The same
                // Tag-to-Id matching applies, including the early stop at the first untagged page.
                foreach (C1DockingTabPage tp in c1DockingTab2.TabPages)
                {
                    if (tp.Tag == null) break;
                    var pageLayout = Global.MainDashboard.PageList.Where(n => n.Id == tp.Tag.ToString()).FirstOrDefault();

                    panel = (DBPanel)(tp.Controls.Count == 0 ? null : tp.Controls[0]);

                    // As in the first pass, both a matching layout and a DBPanel are required
                    // before anything on the page is touched.
                    if (pageLayout != null && panel != null)
                    {
                        tp.Text = Translation.GetCaption(pageLayout, 0);
                        if (treeView1.Nodes.ContainsKey(pageLayout.Name))
                            treeView1.Nodes[pageLayout.Name].Text = Translation.GetCaption(pageLayout, 0);
                        // Tooltip assignment here carries the same requirements as above: non-null
                        // Tags and a dashboard object for each.
                        foreach (Control ctrl in panel.Controls)
                        {
                            if (ctrl.GetType() != typeof(Label))
                                Functions.GetDashObjectbyId(ctrl.Tag.ToString(), pageLayout).SetTooltip(ctrl, this);
                        }
                        // Only free-text labels are rewritten, and only the first control matching
                        // each Id.
                        foreach (Dashboard.Label l in pageLayout.Labels)
                        {
                            UserControls.Label label = panel.Controls.OfType<UserControls.Label>().Where(u => u.Tag.ToString() == l.Id)
                                                                .FirstOrDefault();


                            if (label != null)
                            {
                                if (l.ParameterDisplay == Dashboard.Enums.ParameterDisplay.Freetext)
                                {
                                    label.TextUC = Translation.GetCaption(l, 0);
                                }
                            }
                        }
                        if(pageLayout.Buttons != null)
                        {
                            foreach (Dashboard.Button l in pageLayout.Buttons)
                            {
                                UserControls.Button button = panel.Controls.OfType<UserControls.Button>().Where(u => u.Tag.ToString() == l.Id)
                                                                    .FirstOrDefault();


                                if (button != null)
                                {                                  
                                    button.Text = Translation.GetCaption(l, 0);                                   
                                }
                            }
                        }
                        
                        // Checkbox captions use translation slot 0 only.
                        foreach (Dashboard.Checkbox l in pageLayout.Checkboxes)
                        {
                            CheckBox checkbox = panel.Controls.OfType<CheckBox>().Where(u => u.Tag.ToString() == l.Id)
                                                               .FirstOrDefault();


                            if (checkbox != null)
                            {
                                checkbox.Text = Translation.GetCaption(l, 0);
                            }
                        }
                        if (pageLayout.LNLcontainers != null)
                        {
                            foreach (Dashboard.LNLcontainer l in pageLayout.LNLcontainers)
                            {
                                LNLcontainer lnl = panel.Controls.OfType<LNLcontainer>().Where(u => u.Tag.ToString() == l.Id)
                                                            .FirstOrDefault();


                                if (lnl != null)
                                {
                                    lnl.NameCaption = Translation.GetCaption(l, 0);

                                }
                            }
                        }

                        if (pageLayout.LTLcontainers != null)
                        {
                            foreach (Dashboard.LTLcontainer l in pageLayout.LTLcontainers)
                            {
                                LTLcontainer ltl = panel.Controls.OfType<LTLcontainer>().Where(u => u.Tag.ToString() == l.Id)
                                                            .FirstOrDefault();


                                if (ltl != null)
                                {
                                    ltl.NameCaption = Translation.GetCaption(l, 0);
                                }
                            }
                        }
                        // Both flow-panel captions are refreshed so the panel shows consistent
                        // text in either caption.
                        if (pageLayout.FlowLayoutPanels != null)
                        {
                            foreach (Dashboard.FlowLayoutPanel l in pageLayout.FlowLayoutPanels)
                            {

                                UserControls.FlowLayoutPanel fp = panel.Controls.OfType<UserControls.FlowLayoutPanel>().Where(u => u.Tag.ToString() == l.Id)
                                                        .FirstOrDefault();

                                if (fp != null)
                                {
                                    fp.Caption0 = Translation.GetCaption(l, 0);
                                    fp.Caption1 = Translation.GetCaption(l, 1);
                                }
                            }
                        }
                    }
                }

                // The property grid is refreshed last so it shows the updated captions. It is
                // skipped if any earlier step threw.
                userPropertyGrid.RefreshPG();

            }
            catch (Exception ex)
            {
                // An exception here leaves the grid, pages and controls partly relabeled,
                // depending on where it occurred.
                ErrorMessageBox(ex);
            }


        }

    }
}
