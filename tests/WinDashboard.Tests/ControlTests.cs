/*
 * Tests that drive the dashboard window through DashboardHost. Each fact opens a fresh host in a
 * using block, creates elements on Global.ActivePage with SetControls, then acts through the
 * form's Helper. The value-box facts bind a text box to a parameter from the host's list and check
 * the shown text, the colour and the values sent back. The copy and paste facts check that
 * conditions and positions come through a paste. All facts share the "Dashboard window"
 * collection, so xUnit runs them one after another and their changes to the static Global state
 * don't overlap.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.UserControls;
using Xunit;

namespace WinDashboard.Tests
{
	/// <summary>Elements of a page as the user edits, copies and pastes them, and value boxes as they show and take values.</summary>
	[Collection("Dashboard window")]
	public class ControlTests
	{
		/// <summary>A text box on the page, bound to parameter lNumber.</summary>
		private static ParameterTextBox BoundTextbox(DashboardHost host, int lNumber)
		{
			// Create adds the control to the window and one Textboxes entry to the active page.
			// Single then picks that entry, so this only works on a page with no other text box.
			var box = new SetControls.Textbox().Create(host.Form.Helper);
			DashboardHost.Bind(Global.ActivePage.Textboxes.Single(), lNumber);
			return box;
		}

		/// <summary>An error word (hex, 4 digits) of the unit with value fValue.</summary>
		private static void AddErrorWord(double fValue)
		{
			((List<Parameter>)Global.MainParameters.ParameterCollection).Add(new Parameter { lNumber = 30, sName = "Error", sUnit = "", sFormat = "0", fParMin = 0, fParMax = 65535, fIntMax = 65535, fNk = 1, bHexValue = true, fValue = fValue, ParPossibleValues = new System.Collections.ObjectModel.Collection<KeyValuePair<int, string>>(), ClearTextValues = new Dictionary<int, string>() });
			// Only number 30 counts as an error number, so the error display applies to this word
			// and not to Speed or Switch.
			Global.MainParameters.IsErrorNumber = n => n == 30;
		}

		[Fact]
		public void ErrorWordWithErrorBit_ShowsRedWithoutTheFlagBits()
		{
			// Global.IsEditMode is false here, so the page runs instead of being edited.
			using (var host = new DashboardHost(false))
			{
				// 0x8012: the top digit 8 is the error flag, and the box is expected to show the
				// remaining 0012 as four hex digits in red.
				AddErrorWord(0x8012);
				var box = BoundTextbox(host, 30);

				box.SetControlText();

				Assert.Equal("0012", box.TextUC);
				Assert.Equal(Color.Red, box.ForeColorUC);
			}
		}

		[Fact]
		public void ErrorWordWithWarningBit_ShowsMagenta()
		{
			using (var host = new DashboardHost(false))
			{
				// 0x4012 has the same 012 under a top digit of 4, so only the colour differs from
				// the red case.
				AddErrorWord(0x4012);
				var box = BoundTextbox(host, 30);

				box.SetControlText();

				Assert.Equal("0012", box.TextUC);
				Assert.Equal(Color.Magenta, box.ForeColorUC);
			}
		}

		[Fact]
		public void ValueTypedWithEnter_StaysInTheBoxAndIsSent()
		{
			using (var host = new DashboardHost(false))
			{
				var box = BoundTextbox(host, 10);
				// Fills the box from Speed's 1500 first, so the typed 2000 is a change from the
				// shown value.
				box.SetControlText();
				box.TextUC = "2000";

				// Enter goes through the form's key handler, the path a keystroke takes.
				// ParameterToHost then records (10, 2000) in SentToHost.
				host.Form.Helper.TextBoxKeyDown(box.textBox1, new KeyEventArgs(Keys.Enter));

				Assert.Equal("2000", box.TextUC);
				Assert.Contains((10, 2000.0), host.SentToHost);
			}
		}

		[Fact]
		public void PasteWithConditions_KeepsEachConditionOnItsOwnProperty()
		{
			using (var host = new DashboardHost())
			{
				var o = host.Form.Helper;
				var page = Global.ActivePage;
				new SetControls.Label().Create(o);
				string sLabel = page.Labels[0].ControlName;
				// Two heads on one label, one for Visible and one for BackColor. After the paste,
				// each copied condition must still sit under a head of its own property.
				page.ConditionHeads.Add(new ConditionHead { Hid = 1, ControlName = sLabel, ControlProperty = "Visible" });
				page.ConditionHeads.Add(new ConditionHead { Hid = 2, ControlName = sLabel, ControlProperty = "BackColor" });
				page.Conditions.Add(new Condition { Cid = 1, Hid = 1, ControlName = sLabel, ControlProperty = "Visible", ParamNumber = 10, Sign = ">", ParamValue = 1000, PropValue = "False" });
				page.Conditions.Add(new Condition { Cid = 2, Hid = 2, ControlName = sLabel, ControlProperty = "BackColor", ParamNumber = 10, Sign = "<", ParamValue = 100, PropValue = "Red" });

				// The first call copies and the second, with its fourth argument true, pastes on
				// the same page. The pasted label is the only one whose name differs from sLabel.
				o.CopyObject(null, false, true);
				o.CopyObject(null, false, false, true);

				string sCopy = page.Labels.Single(x => x.ControlName != sLabel).ControlName;
				var copied = page.Conditions.Where(x => x.ControlName == sCopy).ToList();
				Assert.Equal(2, copied.Count);
				// Each copied condition's Hid must lead to a head with the same property: Visible
				// stays with Visible and BackColor with BackColor.
				foreach (var c in copied)
					Assert.Equal(c.ControlProperty, page.ConditionHeads.Single(h => h.Hid == c.Hid).ControlProperty);
			}
		}

		[Fact]
		public void GroupCopiedOnAScrolledPage_IsPastedAtTheCornerOfAnotherPage()
		{
			using (var host = new DashboardHost())
			{
				var o = host.Form.Helper;
				var tabs = host.Form.c1DockingTab1;
				var page = Global.ActivePage;
				var panel = o.FindActivePanel()[0];
				var upper = new SetControls.Label().Create(o);
				var lower = new SetControls.Label().Create(o);
				// The page record and the shown control get the same location, so the model and
				// the window agree before copying.
				page.Labels[0].Location = upper.Location = new Point(40, 1950);
				page.Labels[1].Location = lower.Location = new Point(40, 2000);
				// Invokes the ribbon button's private handler by reflection. The later switch to
				// the last tab must land on a different page, which NotSame checks.
				typeof(DashboardForm).GetMethod("RibbonButton6_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(host.Form, new object[] { null, System.EventArgs.Empty });
				tabs.SelectedIndex = 0;
				// Scrolls the panel down by 1500 while the labels sit at y 1950 and 2000. The
				// assert confirms the scroll took effect.
				panel.AutoScrollPosition = new Point(0, 1500);
				Assert.NotEqual(0, panel.AutoScrollPosition.Y);
				// lower is selected first, upper joins with Ctrl: the group's corner is upper's
				o.SetSelection(lower);
				// GroupCtrl makes the next SetSelection add upper to the selection instead of
				// replacing lower.
				Global.selectionType = HelperControls.Enums.SelectionType.GroupCtrl;
				o.SetSelection(upper);
				Assert.Equal(2, Global.SelectedControls.Count);

				o.CopyObject(null, false, true);
				tabs.SelectedIndex = tabs.TabPages.Count - 1;
				Assert.NotSame(page, Global.ActivePage);
				o.CopyObject(null, false, false);

				var pasted = Global.ActivePage.Labels;
				Assert.Equal(2, pasted.Count);
				// The group's top-left, (40, 1950) on the scrolled source page, must land at (15,
				// 15) on the new page, whatever the scroll was.
				Assert.Equal(new Point(15, 15), new Point(pasted.Min(x => x.Location.X), pasted.Min(x => x.Location.Y)));
			}
		}
	}
}
