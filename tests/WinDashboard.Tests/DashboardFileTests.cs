/*
 * Saves a window holding one element of each of several kinds, then reads back the two results of
 * the save. The layout is read through MainDashboard.Load from Global.TempFolder, and the config
 * package is read from the saved file with LoadConfigDBFile.
 */
using System.IO;
using System.Linq;
using HwParameters;
using WinDashboard.Dashboard;
using Xunit;

namespace WinDashboard.Tests
{
	[Collection("Dashboard window")]
	public class DashboardFileTests
	{
		[Fact]
		public void SavedDashboard_LayoutAndConfigPackageOpenAgainThroughTheTypeCheck()
		{
			using (var host = new DashboardHost())
			{
				var o = host.Form.Helper;
				new SetControls.Label().Create(o);
				new SetControls.Gauge1().Create(o, Dashboard.Enums.GaugeTypes.Round);
				new SetControls.Gauge10().Create(o);
				new SetControls.OnOff().Create(o);
				new SetControls.Combobox().Create(o);
				new SetControls.Line().Create(o, Dashboard.Enums.LineTypes.Horiz);
				// The OnOff gets Switch, so its clear-text table {0 Off, 1 On} must come back
				// after the save; the assert reads entry 1.
				Global.ActivePage.OnOffs[0].Parameter = Global.MainParameters.Get(20).Copy();
				Global.VersionDB.MenuItems.Add(new DBMenuItem { Name = "Speed", ParentName = "Root" });
				string sFile = Path.Combine(host.Folder, "test.dsh");

				host.Form.SaveAsFile(sFile);

				// Loads from TempFolder, not host.Folder. The test expects the save to have left a
				// test.dsh there.
				Main main = Global.MainDashboard.Load(Path.Combine(Global.TempFolder, "test.dsh"));
				Assert.Equal("On", main.PageList.Single(p => p.Id == Global.ActivePage.Id).OnOffs[0].Parameter.ClearTextValues[1]);
				ConfigPackager oConfig = ConfigPackager.LoadConfigDBFile(sFile);
				Assert.Equal(Global.MainDashboard.FileId, oConfig.FileId);
				Assert.Equal("Speed", oConfig.MenuItems.Single().Name);
			}
		}
	}
}
