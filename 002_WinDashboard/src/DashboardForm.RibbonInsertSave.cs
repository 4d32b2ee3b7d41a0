/*
 * Handles the ribbon commands that insert gauges onto the dashboard and the commands that save it.
 * Each gauge item handler stores its gauge type in its split button's Tag and copies over its text
 * and images. It then creates the gauge through Create on the shared field o and calls
 * RefreshPanel(true). Clicking the split button itself reads that Tag back to repeat the last
 * choice, without refreshing the panel. SaveFile asks for a path only when no file is current, and
 * rebuilds the page list through SavePageListOrder. It clears three parameter references around
 * the write, restores them from _parRemember afterwards and finally calls Functions.SaveToZip.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Resources;
using System.Windows.Forms;
using C1.Win.C1Command;
using C1.Win.C1Input;
using C1.Win.C1FlexGrid;
using C1.Win.C1FlexGrid.Util;
using WinDashboard.Controls;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.InsertForms;
using WinDashboard.SetControls;
using HwParameters;
using Gauge2 = WinDashboard.SetControls.Gauge2;
using Gauge3 = WinDashboard.SetControls.Gauge3;
using Gauge4 = WinDashboard.SetControls.Gauge4;
using Gauge5 = WinDashboard.SetControls.Gauge5;
using Gauge7 = WinDashboard.SetControls.Gauge7;
using Gauge9 = WinDashboard.SetControls.Gauge9;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        #region Ribbon-Setup
        /// <summary>
        /// Symbol
        /// </summary>
        #region Symbol 1

        private void RibbonButton43_Click(object sender, EventArgs e)
        {
            // Right half-round gauges are built with Gauge7; setting Tag, Text and images
            // afterwards makes this the default that RibbonSplitButton1_Click repeats.
            Gauge7 g = new Gauge7();
            g.Create(o, GaugeTypes.HalfRoundRight, null, false);
            RefreshPanel(true);
            this.ribbonSplitButton1.Tag = GaugeTypes.HalfRoundRight;
            this.ribbonSplitButton1.Text = this.ribbonButton43.Text;
            this.ribbonSplitButton1.LargeImage = this.ribbonButton43.LargeImage;
            this.ribbonSplitButton1.SmallImage = this.ribbonButton43.SmallImage;
        }

        /// <summary>
        /// Left-facing half-round types go to Gauge2, the same mapping that
        /// RibbonSplitButton1_Click applies to HalfRoundLeft and HalfRoundLeftAS.
        /// </summary>
        private void RibbonButton73_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton1.Tag = GaugeTypes.HalfRoundLeftAS;
            this.ribbonSplitButton1.Text = this.ribbonButton73.Text;
            this.ribbonSplitButton1.LargeImage = this.ribbonButton73.LargeImage;
            this.ribbonSplitButton1.SmallImage = this.ribbonButton73.SmallImage;

            Gauge2 g = new Gauge2();
            g.Create(o, GaugeTypes.HalfRoundLeftAS, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Same pattern as the other half-round handlers; this type is right-facing, so it is
        /// created with Gauge7.
        /// </summary>
        private void RibbonButton74_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton1.Tag = GaugeTypes.HalfRoundRightAS;
            this.ribbonSplitButton1.Text = this.ribbonButton74.Text;
            this.ribbonSplitButton1.LargeImage = this.ribbonButton74.LargeImage;
            this.ribbonSplitButton1.SmallImage = this.ribbonButton74.SmallImage;

            Gauge7 g = new Gauge7();
            g.Create(o, GaugeTypes.HalfRoundRightAS, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Repeats the gauge last picked from this split button's menu. The unboxing cast requires
        /// Tag to already hold a GaugeTypes value. Only HalfRoundLeft and HalfRoundLeftAS go to
        /// Gauge2, and every other value goes to Gauge7. Unlike the item handlers, this handler
        /// does not call RefreshPanel.
        /// </summary>
        private void RibbonSplitButton1_Click(object sender, EventArgs e)
        {
            if ((GaugeTypes)this.ribbonSplitButton1.Tag == GaugeTypes.HalfRoundLeft || (GaugeTypes)this.ribbonSplitButton1.Tag == GaugeTypes.HalfRoundLeftAS)
            {
                Gauge2 g = new Gauge2();
                g.Create(o, (GaugeTypes)this.ribbonSplitButton1.Tag, null, false);
            }
            else
            {
                Gauge7 g = new Gauge7();
                g.Create(o, (GaugeTypes)this.ribbonSplitButton1.Tag, null, false);
            }
        }

        #endregion

        #region Symbol 2
        /// <summary>
        /// Symbol 2 covers scale gauges: horizontal types are created with Gauge5 and vertical
        /// types with Gauge4, and this handler follows the horizontal mapping.
        /// </summary>
        private void RibbonButton44_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaHoriz;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton44.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton44.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton44.Text;

            Gauge5 g = new Gauge5();
            g.Create(o, GaugeTypes.ScalaHoriz, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Vertical scale: stored as the split button default, then created with Gauge4.
        /// </summary>
        private void RibbonButton45_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaVert;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton45.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton45.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton45.Text;

            Gauge4 g = new Gauge4();
            g.Create(o, GaugeTypes.ScalaVert, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// The small vertical scale variant shares Gauge4 with the other vertical types; only the
        /// GaugeTypes value passed to Create differs.
        /// </summary>
        private void RibbonButton52_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaVertSmall;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton52.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton52.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton52.Text;

            Gauge4 g = new Gauge4();
            g.Create(o, GaugeTypes.ScalaVertSmall, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Vertical scale with medium marks, again Gauge4, selected by its GaugeTypes value.
        /// </summary>
        private void RibbonButton57_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaVertMarksMedium;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton57.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton57.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton57.Text;
            Gauge4 g = new Gauge4();
            g.Create(o, GaugeTypes.ScalaVertMarksMedium, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Vertical scale with marks; same sequence of Tag, images, Text, then Create and
        /// RefreshPanel.
        /// </summary>
        private void RibbonButton58_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaVertMarks;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton58.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton58.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton58.Text;
            Gauge4 g = new Gauge4();
            g.Create(o, GaugeTypes.ScalaVertMarks, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// The horizontal AS variant stays on Gauge5 like ScalaHoriz, so the split button switch
        /// must map both to the same class.
        /// </summary>
        private void RibbonButton72_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaHorizAS;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton72.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton72.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton72.Text;

            Gauge5 g = new Gauge5();
            g.Create(o, GaugeTypes.ScalaHorizAS, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// The vertical AS variant is created with Gauge4, matching its case in
        /// RibbonSplitButton2_Click.
        /// </summary>
        private void RibbonButton76_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton2.Tag = GaugeTypes.ScalaVertAS;
            this.ribbonSplitButton2.LargeImage = this.ribbonButton76.LargeImage;
            this.ribbonSplitButton2.SmallImage = this.ribbonButton76.SmallImage;
            this.ribbonSplitButton2.Text = this.ribbonButton76.Text;

            Gauge4 g = new Gauge4();
            g.Create(o, GaugeTypes.ScalaVertAS, null, false);
            RefreshPanel(true);
        }
        /// <summary>
        /// Rebuilds the last chosen scale from Tag with the same class mapping as the item
        /// handlers, for example ScalaHorizAS goes to Gauge5 and ScalaVertMarks to Gauge4. A Tag
        /// value with no matching case creates nothing. As with split button 1, the panel is not
        /// refreshed here.
        /// </summary>
        private void RibbonSplitButton2_Click(object sender, EventArgs e)
        {
            switch ((GaugeTypes)this.ribbonSplitButton2.Tag)
            {
                case GaugeTypes.ScalaHoriz:
                    Gauge5 gaugeScalaHoriz = new Gauge5();
                    gaugeScalaHoriz.Create(o, GaugeTypes.ScalaHoriz, null, false);
                    break;
                case GaugeTypes.ScalaVert:
                    Gauge4 gaugeScalaVert = new Gauge4();
                    gaugeScalaVert.Create(o, GaugeTypes.ScalaVert, null, false);
                    break;

                case GaugeTypes.ScalaVertSmall:
                    Gauge4 gaugeScalaVertSmall = new Gauge4();
                    gaugeScalaVertSmall.Create(o, GaugeTypes.ScalaVertSmall, null, false);
                    break;

                case GaugeTypes.ScalaVertMarks:
                    Gauge4 gaugeScalaVertMarks = new Gauge4();
                    gaugeScalaVertMarks.Create(o, GaugeTypes.ScalaVertMarks, null, false);
                    break;

                case GaugeTypes.ScalaVertMarksMedium:
                    Gauge4 gaugeScalaVertMarksMedium = new Gauge4();
                    gaugeScalaVertMarksMedium.Create(o, GaugeTypes.ScalaVertMarksMedium, null, false);
                    break;

                case GaugeTypes.ScalaVertAS:
                    Gauge4 gaugeScalaVertAS = new Gauge4();
                    gaugeScalaVertAS.Create(o, GaugeTypes.ScalaVertAS, null, false);
                    break;

                case GaugeTypes.ScalaHorizAS:
                    Gauge5 gaugeScalaHorizAS = new Gauge5();
                    gaugeScalaHorizAS.Create(o, GaugeTypes.ScalaHorizAS, null, false);
                    break;

                // These three cases create no gauge.
                case GaugeTypes.Thermometer:
                    
                    break;

                case GaugeTypes.Round:
                    
                    break;

                case GaugeTypes.RoundAS:
                    
                    break;
            }
        }
        #endregion

        #region Symbol 3
        /// <summary>
        /// Every type on this split button is a dial created by Gauge3, so the stored Tag is passed
        /// straight through without a switch.
        /// </summary>
        private void RibbonSplitButton3_Click(object sender, EventArgs e)
        {
          Gauge3 g = new Gauge3();
          g.Create(o, (GaugeTypes)this.ribbonSplitButton3.Tag, null, false);
        }

        /// <summary>
        /// Grey dial: becomes the split button 3 default and is created with Gauge3.
        /// </summary>
        private void RibbonButton53_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton3.Tag = GaugeTypes.GageDialGrey;
            this.ribbonSplitButton3.LargeImage = this.ribbonButton53.LargeImage;
            this.ribbonSplitButton3.SmallImage = this.ribbonButton53.SmallImage;
            this.ribbonSplitButton3.Text = this.ribbonButton53.Text;

            Gauge3 g = new Gauge3();
            g.Create(o, GaugeTypes.GageDialGrey, null, false);
            RefreshPanel(true);

        }

        /// <summary>
        /// Half-colour dial; same Gauge3 path, differing only in the GaugeTypes value.
        /// </summary>
        private void RibbonButton54_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton3.Tag = GaugeTypes.GageDialHalfColor;
            this.ribbonSplitButton3.LargeImage = this.ribbonButton54.LargeImage;
            this.ribbonSplitButton3.SmallImage = this.ribbonButton54.SmallImage;
            this.ribbonSplitButton3.Text = this.ribbonButton54.Text;

            Gauge3 g = new Gauge3();
            g.Create(o, GaugeTypes.GageDialHalfColor, null, false);
            RefreshPanel(true);
        }

        /// <summary>
        /// Full-colour dial; same Gauge3 path.
        /// </summary>
        private void RibbonButton55_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton3.Tag = GaugeTypes.GageDialFullColor;
            this.ribbonSplitButton3.LargeImage = this.ribbonButton55.LargeImage;
            this.ribbonSplitButton3.SmallImage = this.ribbonButton55.SmallImage;
            this.ribbonSplitButton3.Text = this.ribbonButton55.Text;

            Gauge3 g = new Gauge3();
            g.Create(o, GaugeTypes.GageDialFullColor, null, false);
            RefreshPanel(true);
        }
        /// <summary>
        /// The grey AS dial is also a Gauge3, so RibbonSplitButton3_Click can rebuild it without a
        /// special case.
        /// </summary>
        private void RibbonButton75_Click(object sender, EventArgs e)
        {
            this.ribbonSplitButton3.Tag = GaugeTypes.GageDialGreyAS;
            this.ribbonSplitButton3.LargeImage = this.ribbonButton75.LargeImage;
            this.ribbonSplitButton3.SmallImage = this.ribbonButton75.SmallImage;
            this.ribbonSplitButton3.Text = this.ribbonButton75.Text;

            Gauge3 g = new Gauge3();
            g.Create(o, GaugeTypes.GageDialGreyAS, null, false);
            RefreshPanel(true);
        }
        #endregion

        #region Leuchte.
        /// <summary>
        /// Gauge9's Create takes no GaugeTypes argument, and no split button default is updated, so
        /// there is nothing to repeat later.
        /// </summary>
        private void RibbonButton51_Click(object sender, EventArgs e)
        {
            Gauge9 g = new Gauge9();
            g.Create(o, null, false);
            RefreshPanel(true);
        }
        #endregion
        #endregion

        #region Save

        /// <summary>
        /// Ribbon entry point for Save; any exception that escapes SaveFile is shown through
        /// Global.ErrorMessageBox instead of reaching the event loop.
        /// </summary>
        public void RibbonButton3_Click(object sender, EventArgs e)
        {
            try
            {
                SaveFile();
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Writes the dashboard either to a newly chosen path, when no file is current, or over
        /// Global.CurrentFile. Both paths put the selected page into s.CurPage, reorder pages and
        /// save groups, then write the dashboard and its config file with the same path and zip the
        /// result.
        /// </summary>
        internal void SaveFile()
        {
            try
            {
                // The file id is generated once and kept on later saves; it is mirrored into
                // Global.FileId either way.
                if (Global.MainDashboard.FileId == null)
                {

                    Global.MainDashboard.FileId = Guid.NewGuid().ToString();
                }
                Global.FileId = Global.MainDashboard.FileId;

                // An empty Global.CurrentFile means the dashboard has never been saved, so this
                // branch shows the dialog and sets CurrentFile at the end. Later calls then take
                // the else branch.
                if (string.IsNullOrEmpty(Global.CurrentFile))
                {
                    // Inside this branch CurrentFile is empty, so the condition is true and both
                    // the field and the dialog argument resolve to
                    // Properties.Resources.DefaultFileDsh.
                    this.saveFileDialog1.FileName = string.IsNullOrEmpty(Global.CurrentFile) ? Properties.Resources.DefaultFileDsh : Path.GetFileName(Global.CurrentFile);
                    var result = this.SaveFileDialog("dsh", Properties.Resources.DashboardSave, "Dashboard (*.dsh)|*.dsh", string.IsNullOrEmpty(Global.CurrentFile) ? Properties.Resources.DefaultFileDsh : Path.GetFileName(Global.CurrentFile));
                    // OK, Retry and Yes continue; any other result returns before the page list,
                    // groups or parameters are touched. Only the FileId assignment above has
                    // already happened.
                    if (result != DialogResult.OK && result != DialogResult.Retry && result != DialogResult.Yes) return;

                    // FirstOrDefault yields null when no page is marked Selected, and that null is
                    // stored as CurPage.
                    var page = Global.MainDashboard.PageList.Where(x => x.Selected).FirstOrDefault();
                    this.s.CurPage = page;
                    // Visual selection is switched off for the whole save and switched back on
                    // only after both files are written.
                    s.SetVisualSelection(false);
                    this.SavePageListOrder();
                    this.SaveGroups();

                    // The default configuration is applied only on this first-save path; the else
                    // branch skips it.
                    this.SetDefaultConfiguration(Global.MainDashboard, true);

                    // These three references are set to null while the dashboard is written and
                    // then restored from _parRemember, not from the values they held here. An
                    // exception in between goes to the catch and leaves them null.
                    Global.MainParameters.ParameterToDashboard = null;
                    Global.MainParameters.ParameterToHost = null;
                    Global.MainParameters.ActiveParametersToHost = null;

                    Global.MainDashboard.Save(this.saveFileDialog1.FileName);
                    Global.MainDashboard.SaveConfigFile(this.saveFileDialog1.FileName);
                    // Parameter verification against the file runs only after a first save; the
                    // else branch does not call it.
                    Global.MainDashboard.VerificationParametersFromFile();

                    // The chosen path is split into name and folder for the form's dshFile and
                    // dshDirectory fields.
                    this.dshFile = Path.GetFileName(this.saveFileDialog1.FileName);
                    this.dshDirectory = Path.GetDirectoryName(this.saveFileDialog1.FileName);

                    s.SetVisualSelection(true);

                    Global.MainParameters.ParameterToHost = _parRemember.ParameterToHost;
                    Global.MainParameters.ParameterToDashboard = _parRemember.ParameterToDashboard;
                    Global.MainParameters.ActiveParametersToHost = _parRemember.ActiveParametersToHost;

                    // CurrentFile is set only after the write succeeds, so a failed first save
                    // leaves the next SaveFile call on this dialog branch.
                    Global.CurrentFile = this.saveFileDialog1.FileName;
                    this.r.recentDocumentslist.Update(this.saveFileDialog1.FileName);

                    // Zipping always runs last, after CurrentFile holds the final path.
                    Functions.SaveToZip(Global.CurrentFile);
                }
                else
                {
                    // Overwrite path: the same sequence as above, but with no dialog, no default
                    // configuration, no parameter verification and no recent-documents update.
                    var page = Global.MainDashboard.PageList.Where(x => x.Selected).FirstOrDefault();
                    this.s.CurPage = page;
                    s.SetVisualSelection(false);
                    this.SavePageListOrder();
                    this.SaveGroups();

                    Global.MainParameters.ParameterToDashboard = null;
                    Global.MainParameters.ParameterToHost = null;
                    Global.MainParameters.ActiveParametersToHost = null;

                    Global.MainDashboard.Save(Global.CurrentFile);
                    Global.MainDashboard.SaveConfigFile(Global.CurrentFile);

                    s.SetVisualSelection(true);

                    Global.MainParameters.ParameterToHost = _parRemember.ParameterToHost;
                    Global.MainParameters.ParameterToDashboard = _parRemember.ParameterToDashboard;
                    Global.MainParameters.ActiveParametersToHost = _parRemember.ActiveParametersToHost;

                    Functions.SaveToZip(Global.CurrentFile);
                }

                // The window title is rebuilt from language entry 1561 and the saved file name
                // after either branch.
                this.Text = $"{Global.sLanguage[1561]} - {Path.GetFileName(Global.CurrentFile)}";
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Rebuilds Global.MainDashboard.PageList from deep clones of the pages, ordered by the
        /// visible tabs of c1DockingTab1, with overview pages moved to the end. After cloning,
        /// ControlNames and UnDoObject refer to the originals' objects, and IsLoaded is copied.
        /// ActivePageParameters entries are reset from a snapshot taken before any removal.
        /// </summary>
        private void SavePageListOrder()
        {
            var pageCopies = new Collection<Pages>();
            // The new Dictionary is a separate snapshot of the entries, so its values stay
            // available after the TryRemove calls below.
            var controlList = new Dictionary<string, Collection<ParameterLight>>(Global.MainParameters.ActivePageParameters);
            // The grid's selected row indexes TabGroups below, so it must lie within the range of
            // that list.
            var selectedRow = this.c1FlexGrid1.RowSel;

            foreach (var original in Global.MainDashboard.PageList)
            {
                var copy = (Pages)Functions.DeepClone(original);
                copy.ControlNames = new Collection<string>();
                copy.ControlNames = original.ControlNames;
                copy.IsLoaded = original.IsLoaded;
                copy.UnDoObject = new UndoRedo(this.o);
                copy.UnDoObject = original.UnDoObject;

                if (original.Selected)
                {
                    copy.Selected = true;
                }

                pageCopies.Add(copy);
            }

            // Only the pages of the tab group selected in the grid are removed, together with
            // their active parameters. A page from that group comes back only if a visible tab
            // carries its Id.
            var groupedPagesList = Global.MainDashboard.PageList.Where(x=>x.GroupName == Global.MainDashboard.TabGroups[selectedRow].ControlName).ToList();
            if (groupedPagesList.Count != 0)
            {
                foreach (var page in groupedPagesList)
                {
                    if (Global.MainParameters.ActivePageParameters.ContainsKey(page.Id))
                    {
                        Global.MainParameters.ActivePageParameters.TryRemove(page.Id, out var remove);
                    }
                    Global.MainDashboard.PageList.Remove(page);
                }
            }

            // Tabs are walked in their display order, so the pages re-added here end up in the
            // order the user sees.
            foreach (C1DockingTabPage tp in this.c1DockingTab1.TabPages)
            {
                if (tp.Tag != null && tp.TabVisible)
                {
                    // Every visible tab with a Tag must match a page Id in pageCopies. A tab with no
                    // matching page leaves page null, and the next line then throws.
                    var page = pageCopies.Where(n => n.Id == tp.Tag.ToString()).FirstOrDefault();
                    if (page.Selected)
                    {
                        // PageList now holds the clones from pageCopies, so CurPage is pointed at the
                        // clone. The object set in SaveFile before this call is no longer in the
                        // list.
                        s.CurPage = page;
                    }

                    Global.MainDashboard.PageList.Add(page);

                    // The entry is removed and then re-added only if the snapshot has it, so a
                    // page absent from the snapshot ends up with no ActivePageParameters entry.
                    Global.MainParameters.ActivePageParameters.TryRemove(page.Id, out var remove);

                    if (controlList.ContainsKey(page.Id))
                    {
                        Global.MainParameters.ActivePageParameters.TryAdd(page.Id, controlList[page.Id]);
                    }
                }
            }

            // Moves overview pages to the end of PageList as clones. Example: after removal
            // PageList is [O], where O is an overview page that is not in the selected group and
            // has no tab. Tabs P2 then P1 add [O, P2, P1], and this step turns that into [P2, P1,
            // O].
            var overview = Global.MainDashboard.PageList.Where(n => n.PageType == PageType.Overview).ToList();
            if (overview.Count != 0)
            {
                foreach (var page in overview)
                {
                    Global.MainDashboard.PageList.Remove(page);
                }
            }

            foreach (var lstPg in overview)
            {
                // Each overview Id is found in pageCopies, because pageCopies was cloned from the full
                // list before anything was removed.
                var pg = pageCopies.Where(n => n.Id == lstPg.Id).FirstOrDefault();
                // If the overview clone is the selected page, it becomes CurPage and replaces any
                // page chosen in the tab loop.
                if (pg.Selected)
                {
                    s.CurPage = pg;
                }
                Global.MainDashboard.PageList.Add(pg);
                // The overview's parameter entry is reset from the snapshot in the same way as in
                // the tab loop.
                Global.MainParameters.ActivePageParameters.TryRemove(pg.Id, out var remove);
                if (controlList.ContainsKey(pg.Id))
                {
                    Global.MainParameters.ActivePageParameters.TryAdd(pg.Id, controlList[pg.Id]);
                }
            }
        }


        /// <summary>
        /// Save As: always shows the dialog, using the extension and filter from resources and
        /// proposing the current file name or the default one. Cancelling returns before anything
        /// changes. Otherwise UpdateVersion is invoked with false before SaveAsFile writes to the
        /// chosen path.
        /// </summary>
        private void RibbonButton29_Click(object sender, EventArgs e)
        {
            var result = this.SaveFileDialog(Properties.Resources.DefaultExtDsh, Properties.Resources.DashboardSave, Properties.Resources.DshFilter, string.IsNullOrEmpty(Global.CurrentFile) ? Properties.Resources.DefaultFileDsh : Path.GetFileName(Global.CurrentFile));
            if (result != DialogResult.OK && result != DialogResult.Retry && result != DialogResult.Yes) return;
            Global.MainParameters.UpdateVersion.Invoke(false);
            SaveAsFile(this.saveFileDialog1.FileName);
        }
        #endregion

    }
}
