/*
 * Fills two ribbon status labels for the control passed as sender, ribbonLabel3 with its location
 * and ribbonLabel4 with its size, and blanks both when the sender is a panel or several controls
 * are selected.
 */
using C1.Win.C1Command;
using HwParameters;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Win.Ribbon;
using HwParameters.Interface;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using ComboBox = WinDashboard.UserControls.Combobox;
using Enums = WinDashboard.Dashboard.Enums.ElementState;
using Global = WinDashboard.Dashboard.Global;

namespace WinDashboard
{
    public partial class DashboardForm
    {
        internal void ShowSizeLocationInStatus(object sender)
        {
            // An exact type test, so a subclass of DBPanel does not match and falls through to the
            // branches below.
            if (sender.GetType() == typeof(UserControls.DBPanel))
            {
                ribbonLabel3.Text = "";
                ribbonLabel4.Text = "";

            }
            else
            {
                if (Global.SelectedControls.Count != 0)
                {
                    // Combined with the check above this means exactly one control is selected;
                    // its panel supplies the scroll offset, while the figures come from sender.
                    if (Global.SelectedControls.Count <= 1)
                    {
                        Control parent = Global.SelectedControls[0].Parent;
                        UserControls.DBPanel panel =
                            Functions.FindPanelOfControl(Global.SelectedControls[0]);


                        if (parent.GetType() == typeof(UserControls.DBPanel))
                        {
                            // AutoScrollPosition turns negative once the panel is scrolled, so
                            // subtracting it adds the scroll distance: a control at X 10 in a
                            // panel scrolled 50 to the right gives AutoScrollPosition.X -50 and
                            // shows 60.
                            ribbonLabel3.Text = (Functions.GetLocation((Control)sender).X - panel.AutoScrollPosition.X) + "," +
                                              (Functions.GetLocation((Control)sender).Y - panel.AutoScrollPosition.Y);
                        }
                        else
                        {
                            
                            ribbonLabel3.Text = (Functions.GetLocation((Control)sender).X - panel.AutoScrollPosition.X) + "," +
                                                (Functions.GetLocation((Control)sender).Y - panel.AutoScrollPosition.Y);
                        }
                        ribbonLabel4.Text = Functions.GetSize((Control)sender).Width + "," + Functions.GetSize((Control)sender).Height;
                    }
                    else
                    {
                        ribbonLabel3.Text = "";
                        ribbonLabel4.Text = "";
                    }
                }
                else
                {
                    // With nothing selected the location is shown without scroll correction, and
                    // the size comes from Size directly instead of Functions.GetSize.
                    ribbonLabel3.Text = Functions.GetLocation((Control)sender).X + "," + Functions.GetLocation((Control)sender).Y;
                    ribbonLabel4.Text = ((Control)sender).Size.Width + "," + ((Control)sender).Size.Height;
                }
            }
        }
    }
}
