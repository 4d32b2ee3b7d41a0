using System.Linq;
using WinDashboard.Dashboard;
using Xunit;

namespace WinDashboard.Tests
{
	public class DashboardTests
	{
		[Fact]
		public void NewDashboard_HasAPageAndAnOverviewPage()
		{
			using (var host = new DashboardHost())
			{
				Assert.Contains(Global.MainDashboard.PageList, p => p.PageType == Dashboard.Enums.PageType.Standard);
				Assert.Contains(Global.MainDashboard.PageList, p => p.PageType == Dashboard.Enums.PageType.Overview);
			}
		}
	}
}
