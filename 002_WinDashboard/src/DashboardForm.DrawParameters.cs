/*
 * Draws or clears per-control hints on the active dashboard panels, handles two ribbon buttons and
 * cleans up the form. A ribbon toggle passes its pressed state to DrawParameters, which either
 * shows tooltips on controls whose dashboard object has a parameter or removes controls keyed
 * "paramN". Any exception in that pass goes to Global.ErrorMessageBox. Dispose also deletes the
 * temporary folder.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using C1.Win.Ribbon;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.SetControls;
using WinDashboard.UserControls;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        #region Код формы

        private void DrawParameters(bool isShow)
        {
            try
            {
                if (isShow)
                    foreach (var pl in o.FindActivePanel())
                    {
                        // The page is matched by comparing its Id with the panel's Tag text; if
                        // none matches, null is passed on.
                        var page = Global.MainDashboard.PageList
                            .Where(x => x.Id == pl.Tag.ToString())
                            .FirstOrDefault();

                        foreach (Control ctrl in pl.Controls)
                        {
                            // Every child control needs a non-null Tag here, or the exception ends
                            // the whole pass.
                            DashObject dashObject = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
                            if (dashObject.Parameter != null)
                            {
                                ToolTip toolTip = new ToolTip();
                                // The tooltip text is the control's height, shown at its top-left
                                // corner for 100000 ms.
                                toolTip.Show(ctrl.Height.ToString(), ctrl, 0, 0, 100000);
                            }
                        }

                    }
                else
                    foreach (var pl in o.FindActivePanel())
                    {
                        // With 10 child controls, k is 5, so keys paramN0 to paramN4 are removed.
                        int k = pl.Controls.Count / 2;
                        for (int i = 0; i < k; i++)
                            pl.Controls.RemoveByKey("paramN" + i.ToString());
                    }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        private void ribbonToggleButton3_Click(object sender, EventArgs e)
        {
            DrawParameters(ribbonToggleButton3.Pressed);
        }

        private void ribbonButton16_Click(object sender, EventArgs e)
        {
            var g = new SetControls.Gauge10();

            g.Create(o, null, false);
            // The panel is redrawn after the gauge is created.
            RefreshPanel(true);
        }

        /// <summary>
        /// Ставит положение панели Кнопок в соответствии с выскотой ленты
        /// </summary>
        private void SetPanelButtonsState()
        {
            c1Ribbon1.Minimized = isPanelButtonsMinimazed;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            // The folder is deleted with all its contents, even when disposing is false.
            if (Directory.Exists(Global.TempFolder))
            {
                Directory.Delete(Global.TempFolder, true);
            }

            base.Dispose(disposing);
        }

        #endregion
    }
}
