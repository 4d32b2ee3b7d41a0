/*
 * Exercises the whole dashboard through DashboardHost: save and load, undo and redo, conditions,
 * host values in both directions, a rename check, clear text and a repeated Load event. Each fact
 * builds elements on Global.ActivePage with SetControls and acts through the form or its Helper.
 * It then checks the page model in Global.MainDashboard or the shown controls.
 */
using System.IO;
using System.Linq;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard;
using Xunit;

namespace WinDashboard.Tests
{
	[Collection("Dashboard window")]
	public class DashboardTests
	{
		[Fact]
		public void SavedDashboard_OpensAgainWithItsElementsAndConditions()
		{
			using (var host = new DashboardHost())
			{
				var o = host.Form.Helper;
				new SetControls.Label().Create(o);
				new SetControls.Gauge1().Create(o, Dashboard.Enums.GaugeTypes.Round);
				new SetControls.OnOff().Create(o);
				var page = Global.ActivePage;
				// Conditions point at their element through this ControlName.
				string sLabel = page.Labels[0].ControlName;
				page.ConditionHeads.Add(new ConditionHead { Hid = 1, ControlName = sLabel, ControlProperty = "Visible" });
				page.Conditions.Add(new Condition { Cid = 1, Hid = 1, ControlName = sLabel, ControlProperty = "Visible", ParamNumber = 10, Sign = ">", ParamValue = 1000, PropValue = "False" });
				string sFile = Path.Combine(host.Folder, "test.dsh");

				host.Form.SaveAsFile(sFile);
				// Loading replaces the page objects, so the page is found again by Id and must be
				// a new instance.
				host.Form.LoadDashboard(sFile);

				var loaded = Global.MainDashboard.PageList.Single(p => p.Id == page.Id);
				Assert.NotSame(page, loaded);
				Assert.Equal(sLabel, loaded.Labels.Single().ControlName);
				Assert.Single(loaded.Gauge1s);
				Assert.Single(loaded.OnOffs);
				// The condition's threshold of 1000 must come through the save unchanged.
				Assert.Equal(1000, loaded.Conditions.Single().ParamValue);
			}
		}

		[Fact]
		public void UndoAndRedo_TakeBackAndRepeatAnInsertAndAMove()
		{
			using (var host = new DashboardHost())
			{
				var o = host.Form.Helper;
				var page = Global.ActivePage;
				var ctrl = new SetControls.Label().Create(o);
				var label = page.Labels.Single();
				var oldLocation = label.Location;
				ctrl.Location = new System.Drawing.Point(200, 120);
				label.Location = ctrl.Location;
				// Create has already put the insert on the undo stack, as the second Undo shows.
				// This adds the move on top of it.
				page.UnDoObject.InsertObjectforUndoRedo(new System.Collections.Generic.List<DashObjectChange> { page.UnDoObject.Move(oldLocation, ctrl.Tag.ToString(), null) });

				// The first Undo restores oldLocation and the second removes the label. The two
				// Redo calls then replay the insert and the move, ending at (200, 120).
				host.Form.Undo();
				Assert.Equal(oldLocation, page.Labels.Single().Location);
				host.Form.Undo();
				Assert.Empty(page.Labels);
				host.Form.Redo();
				host.Form.Redo();
				Assert.Equal(new System.Drawing.Point(200, 120), page.Labels.Single().Location);
			}
		}

		[Fact]
		public void Condition_SwitchesAnElementByTheParameterValue()
		{
			using (var host = new DashboardHost())
			{
				var page = Global.ActivePage;
				var ctrl = new SetControls.Label().Create(host.Form.Helper);
				string sLabel = page.Labels[0].ControlName;
				page.ConditionHeads.Add(new ConditionHead { Hid = 1, ControlName = sLabel, ControlProperty = "Visible" });
				page.Conditions.Add(new Condition { Cid = 1, Hid = 1, ControlName = sLabel, ControlProperty = "Visible", ParamNumber = 10, Sign = ">", ParamValue = 1000, PropValue = "False" });
				var panel = host.Form.Helper.FindPanelofPage(page.Id);

				// Speed is 1500 from the host, and 1500 > 1000 holds, so the label is expected to
				// be hidden.
				new Conditions().SetConditions(panel, page, 0);
				Assert.False(ctrl.Visible);
				// At 500 the condition > 1000 fails, and the label is expected to show again.
				Global.MainParameters.Get(10).fValue = 500;
				new Conditions().SetConditions(panel, page, 10);
				Assert.True(ctrl.Visible);
			}
		}
	
		[Fact]
		public void ValueFromTheHost_ReachesTheBoundGauge()
		{
			using (var host = new DashboardHost())
			{
				var gauge = new SetControls.Gauge1().Create(host.Form.Helper, Dashboard.Enums.GaugeTypes.Round);
				DashboardHost.Bind(Global.ActivePage.Gauge1s.Single(), 10);
				// A separate parameter object with fValue 2500. Only its number, 10, ties it to
				// the bound gauge.
				var par = Global.MainParameters.Get(10).Copy();
				par.fValue = 2500;

				Global.MainParameters.UpdateToDashboard(par);

				Assert.Equal(2500, gauge.Value);
			}
		}

		[Fact]
		public void LoadRaisedAgain_KeepsTheOpenDashboard()
		{
			// Mono raises Load again when the window leaves the MDI parent (Unlock, LockUnlockWindow).
			using (var host = new DashboardHost())
			{
				new SetControls.Label().Create(host.Form.Helper);
				var main = Global.MainDashboard;

				// Calls the protected Form.OnLoad by reflection to raise Load a second time.
				typeof(Form).GetMethod("OnLoad", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(host.Form, new object[] { System.EventArgs.Empty });

				// Same instance, and still one label: the second Load must neither build a new
				// dashboard nor clear the page.
				Assert.Same(main, Global.MainDashboard);
				Assert.Single(Global.ActivePage.Labels);
			}
		}

		[Fact]
		public void ElementRenamedToTheNameOfASlider_IsRefused()
		{
			using (var host = new DashboardHost())
			{
				new SetControls.Gauge10().Create(host.Form.Helper);
				new SetControls.Label().Create(host.Form.Helper);
				var page = Global.ActivePage;
				page.Gauge10s.Single().Selected = false;

				// True means the name is already taken on the page, so the rename is refused.
				Assert.True(Functions.CheckEqualControlName(page.Labels.Single(), page.Gauge10s.Single().ControlName, page));
			}
		}

		[Fact]
		public void ClearText_ReachesPagesAfterAPageWithoutPanel()
		{
			using (var host = new DashboardHost())
			{
				var txt = new SetControls.Textbox().Create(host.Form.Helper);
				var textbox = Global.ActivePage.Textboxes.Single();
				DashboardHost.Bind(textbox, 20);
				textbox.Parameter.fValue = 1;
				// a page of another group, not drawn (no panel), ahead of the shown page
				Global.MainDashboard.TabGroups.Add(new Group { ControlName = "Group2", Name = "Group2", English = "Group2", Id = "Group2" });
				var other = new Pages { PageType = Dashboard.Enums.PageType.Standard, GroupName = "Group2" };
				other.CreateNew(Global.MainDashboard, 2);
				// Index 0 puts the panel-less page ahead of the shown one, so ClearText meets it
				// first.
				Global.MainDashboard.PageList.Insert(0, other);
				// Reset in finally because Global is shared with the tests that run after this
				// one.
				Global.bBitParamsInClearText = true;
				try
				{
					host.Form.ClearText();

					// fValue 1 is looked up in Switch's table {0 Off, 1 On}, giving On.
					Assert.Equal("On", txt.TextUC);
				}
				finally
				{
					Global.bBitParamsInClearText = false;
				}
			}
		}

		[Fact]
		public void ClearText_BitParameterWithoutTable_ShowsTheNumber()
		{
			using (var host = new DashboardHost())
			{
				// With no table for Switch, the expected text is the bare value 1.
				Global.MainParameters.Get(20).ClearTextValues = null;
				var txt = new SetControls.Textbox().Create(host.Form.Helper);
				var textbox = Global.ActivePage.Textboxes.Single();
				DashboardHost.Bind(textbox, 20);
				textbox.Parameter.fValue = 1;
				Global.bBitParamsInClearText = true;
				try
				{
					host.Form.ClearText();

					Assert.Equal("1", txt.TextUC);
				}
				finally
				{
					Global.bBitParamsInClearText = false;
				}
			}
		}

		[Fact]
		public void SwitchedOnOff_SendsTheValueToTheHost()
		{
			using (var host = new DashboardHost())
			{
				var onOff = new SetControls.OnOff().Create(host.Form.Helper);
				DashboardHost.Bind(Global.ActivePage.OnOffs.Single(), 20);

				// Setting Value is expected to reach ParameterToHost, which records (20, 1.0).
				onOff.Value = true;

				Assert.Contains((20, 1.0), host.SentToHost);
			}
		}
	}
}
