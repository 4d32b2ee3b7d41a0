using C1.Win.Ribbon;
using System.Windows.Forms;
using C1.Win.C1Command;
using HwParameters;
using HwParameters.Interface;
using C1.Win.C1Gauge;
using C1.Win.C1SplitContainer;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
using ComboBox = WinDashboard.UserControls.Combobox;
using Enums = WinDashboard.Dashboard.Enums.ElementState;
using FlowLayoutPanel = WinDashboard.UserControls.FlowLayoutPanel;
using Global = WinDashboard.Dashboard.Global;
using GroupBox = WinDashboard.UserControls.Groupbox;
using Label = WinDashboard.UserControls.Label;

namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
        private Helper o;
        internal RibbonLabel ribbonLabel3;
        internal RibbonLabel ribbonLabel4;
         public C1.Win.C1Command.C1DockingTab c1DockingTab1;
    }
}
