/*
 * Drives the settings dialog FrmConfig, the Set Parameter dialog and the property grid as a user
 * would, mostly through reflection on private fields and protected event methods. A message box
 * runs its own message loop, so AsUser starts a WinForms timer that presses each box's default
 * button and records its caption. The captions are DashboardHost's T-texts, so a test can check
 * which text appeared. Dialogs are opened modeless through AsUser, then their fields are set and
 * their buttons clicked.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.PropertyForms;
using Xunit;

namespace WinDashboard.Tests
{
	/// <summary>The dashboard's settings dialog and its property grid, as a user works them.</summary>
	[Collection("Dashboard window")]
	public class PropertyTests
	{
		/// <summary>
		/// Runs oJob while a timer acts as the user, who confirms each message box with its default
		/// button. Returns the captions of the boxes.
		/// </summary>
		private static List<string> AsUser(Action oJob)
		{
			var sBoxes = new List<string>();
			// A Forms timer ticks on the UI thread, including inside a modal box's message loop,
			// so it can close boxes that oJob is waiting on.
			using (var oUser = new Timer { Interval = 50 })
			{
				oUser.Tick += (s, e) =>
				{
					// ToList takes a snapshot, because clicking a button closes a form and changes
					// OpenForms during the loop.
					foreach (Form frm in Application.OpenForms.Cast<Form>().Where(f => f.Visible && f.GetType().Name == "MessageBoxForm").ToList())
					{
						sBoxes.Add(frm.Text);
						((System.Windows.Forms.Button)frm.AcceptButton).PerformClick();
					}
				};
				oUser.Start();
				oJob();
			}
			return sBoxes;
		}

		private static T Field<T>(object o, string sName)
		{
			// Reads a field by name, public or not. A wrong name makes GetField return null, and
			// the call then throws here.
			return (T)o.GetType().GetField(sName, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).GetValue(o);
		}

		/// <summary>Opens the settings dialog on the dashboard as the ribbon button does, without waiting for it.</summary>
		private static FrmConfig OpenConfig(DashboardHost host, bool bOnlyVersion)
		{
			// Gives the dialog an empty menu list and menu callbacks that do nothing.
			Global.AllMenu = new List<DBMenuItemFull>();
			Global.MainParameters.FillMenuForDB = () => { };
			Global.MainParameters.RenameMenu = () => { };
			var frm = new FrmConfig { form = host.Form, bOnlyVersion = bOnlyVersion, ShowInTaskbar = false };
			// Shown modeless with the window as owner. AsUser answers any box raised while it
			// loads.
			AsUser(() => { frm.Show(host.Form); Application.DoEvents(); });
			return frm;
		}

		[Fact]
		public void Config_CancelAfterEnterPreview_PutsTheDockSizeBack()
		{
			using (var host = new DashboardHost())
			{
				int iWidth = Global.MainDashboard.Configuration.LeftPanelWidth;
				var frm = OpenConfig(host, false);
				var box = Field<TextBox>(frm, "c1TextBox1");
				// Asks for a width 100 above the current one.
				box.Text = (iWidth + 100).ToString();
				// A key press of '\r' is Enter, which applies the width at once as a preview; the
				// dock must already be 100 wider.
				typeof(Control).GetMethod("OnKeyPress", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(box, new object[] { new KeyPressEventArgs('\r') });
				Assert.Equal(iWidth + 100, host.Form.c1CommandDock1.Width);

				// The cancel button must restore the width that was read before the dialog opened.
				Field<System.Windows.Forms.Button>(frm, "c1Button1").PerformClick();

				Assert.Equal(iWidth, host.Form.c1CommandDock1.Width);
			}
		}

		[Fact]
		public void Config_EmptySizeAndOtherDockSide_Redocks()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenConfig(host, false);
				// With the size box empty, choosing the other dock side must still move the dock,
				// here to the bottom.
				Field<TextBox>(frm, "c1TextBox1").Text = "";

				Field<RadioButton>(frm, "radioButton2").PerformClick();

				Assert.Equal(DockStyle.Bottom, host.Form.c1CommandDock1.Dock);
				frm.Close();
			}
		}

		[Fact]
		public void Config_VersionOkWhenTheSaveFails_KeepsTheDialogOpen()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenConfig(host, true);
				Field<TextBox>(frm, "c1TextBox6").Text = "Title";
				// With this title and version, the test expects the save to fail with exactly one
				// box while the dialog stays open.
				Field<TextBox>(frm, "c1TextBox3").Text = "01.00.";

				var sBoxes = AsUser(() => Field<System.Windows.Forms.Button>(frm, "c1Button6").PerformClick());

				Assert.Single(sBoxes);
				Assert.True(frm.Visible);
				frm.Close();
			}
		}

		/// <summary>A gauge on the page, selected so that the property grid shows it; the host's number search as 004 gives it.</summary>
		private static GaugeObject SelectGauge(DashboardHost host)
		{
			// Gives the next or previous number in the host list, or the number itself when there
			// is none beyond it. For example, 10 forward gives 20, and 20 forward gives 20.
			Global.MainParameters.SearchNextNumber = (int lNumber, bool bForward, out bool bSearchBack, short wSearchMask) =>
			{
				bSearchBack = false;
				var lNumbers = Global.MainParameters.ParameterCollection.Select(p => p.lNumber);
				return bForward ? lNumbers.Where(x => x > lNumber).DefaultIfEmpty(lNumber).Min() : lNumbers.Where(x => x < lNumber).DefaultIfEmpty(lNumber).Max();
			};
			var ctrl = new SetControls.Gauge1().Create(host.Form.Helper, Dashboard.Enums.GaugeTypes.Round);
			// Selecting the control brings its element into the property grid, which Row starts
			// from.
			host.Form.Helper.SetSelection(ctrl);
			return Global.ActivePage.Gauge1s.Single();
		}

		/// <summary>The grid row reached through the labels of sPath, from the grid's root.</summary>
		private static GridItem Row(PropertyGrid pg, params string[] sPath)
		{
			GridItem row = pg.SelectedGridItem;
			// Climbs from the selected row to the root, because the labels are searched from the
			// top.
			while (row.Parent != null)
				row = row.Parent;
			foreach (string sLabel in sPath)
				row = Find(row, sLabel);
			return row;
		}

		private static GridItem Find(GridItem item, string sLabel)
		{
			foreach (GridItem child in item.GridItems)
			{
				if (child.Label == sLabel)
					return child;
				// Only categories are searched into. A property's own sub-rows are reached by
				// naming each step in sPath.
				var found = child.GridItemType == GridItemType.Category ? Find(child, sLabel) : null;
				if (found != null)
					return found;
			}
			return null;
		}

		/// <summary>Types sText into the row of owner's property, as the grid's edit box does: the value is set and PropertyValueChanged raised.</summary>
		private static void Enter(PropertyGrid pg, object owner, string[] sPath, string sText)
		{
			var row = Row(pg, sPath);
			row.Select();
			// The old value goes into the event args, as the grid passes it to handlers.
			object oOld = row.PropertyDescriptor.GetValue(owner);
			row.PropertyDescriptor.SetValue(owner, sText);
			// SelectedGridItem is the row selected above, so the event names the edited row.
			typeof(PropertyGrid).GetMethod("OnPropertyValueChanged", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(pg, new object[] { new PropertyValueChangedEventArgs(pg.SelectedGridItem, oOld) });
		}

		[Fact]
		public void PointerNumberNotANumber_LeavesTheGaugeNumber()
		{
			using (var host = new DashboardHost())
			{
				var gauge = SelectGauge(host);
				var pg = host.Form.userPropertyGrid.propertyGrid1;
				Enter(pg, gauge, new[] { "ParameterNumber" }, "10");

				// A non-number in the pointer's own ParameterNumber must leave the gauge's number,
				// set just before, at "10".
				Enter(pg, gauge.Pointer.pointer1.ParameterPointer, new[] { "Pointer", "pointer1", "ParameterPointer", "ParameterNumber" }, "abc");

				Assert.Equal("10", gauge.ParameterNumber);
			}
		}

		[Fact]
		public void SecondScaleNumberWithoutParameter_LeavesTheMainScale()
		{
			using (var host = new DashboardHost())
			{
				var gauge = SelectGauge(host);
				var pg = host.Form.userPropertyGrid.propertyGrid1;
				Enter(pg, gauge, new[] { "ParameterNumber" }, "10");
				// AddScale turns on the second scale, whose number is set to 10 and then cleared
				// to 0.
				gauge.AddScale = true;
				Enter(pg, gauge, new[] { "Parameter2Number" }, "10");

				Enter(pg, gauge, new[] { "Parameter2Number" }, "0");

				// 3000 is Speed's fParMax, which the main scale keeps. The second scale is
				// expected at 100 once its number is 0.
				Assert.Equal(3000, gauge.MaxValue);
				Assert.Equal(100, gauge.MaxValue2);
			}
		}

		/// <summary>A button on the page that sets parameter 10 to fValue, and its Set Parameter dialog opened on it.</summary>
		private static FrmSetParameter OpenSetParameter(DashboardHost host, double fValue, out Dashboard.Button button)
		{
			var ctrl = new SetControls.Button().Create(host.Form.Helper);
			button = Global.ActivePage.Buttons.Single();
			button.FuncName = Dashboard.Enums.FunctionName.SetParameterValue.ToString();
			// One row sets parameter 10 to fValue; the dialog shows this list in its grid.
			button.parametersValues = new List<(int lNumber, double fValue)> { (10, fValue) };
			var frm = new FrmSetParameter { CurrentObject = ctrl, ShowInTaskbar = false };
			AsUser(() => { frm.Show(host.Form); Application.DoEvents(); });
			return frm;
		}

		[Fact]
		public void SetParameterOkWithARowWithoutValue_KeepsTheStoredValues()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenSetParameter(host, 1500, out var button);
				// Row 1 is the grid's row for that single parameter. Emptying its Value cell
				// leaves the row without a value.
				Field<C1.Win.C1FlexGrid.C1FlexGrid>(frm, "c1FlexGrid1")[1, "Value"] = "";

				// c1Button2 saves. Only one box is expected, text T697, and the stored list must
				// stay as it was.
				var sBoxes = AsUser(() => Field<System.Windows.Forms.Button>(frm, "c1Button2").PerformClick());
				frm.Close();

				Assert.Equal(new[] { "T697" }, sBoxes);
				Assert.Equal(new List<(int, double)> { (10, 1500) }, button.parametersValues);
			}
		}

		[Fact]
		public void SetParameterValueAboveMaxWithTheMaxLoaded_IsSavedAtTheMax()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenSetParameter(host, 3000, out var button);
				var grid = Field<C1.Win.C1FlexGrid.C1FlexGrid>(frm, "c1FlexGrid1");
				// StartEditing returns true only when the cell opened an editor, which the typed
				// text below needs.
				Assert.True(grid.StartEditing(1, grid.Cols["Value"].Index));
				// 4000 is above Speed's fParMax of 3000, and the saved value is expected to be
				// 3000.
				grid.Editor.Text = "4000";
				grid.FinishEditing();

				AsUser(() => Field<System.Windows.Forms.Button>(frm, "c1Button2").PerformClick());

				Assert.Equal(new List<(int, double)> { (10, 3000) }, button.parametersValues);
			}
		}

		/// <summary>A press on the grid's cell in column sCol of row iRow, which opens its editor, then sText typed and confirmed.</summary>
		private static void EnterCell(C1.Win.C1FlexGrid.C1FlexGrid grid, int iRow, string sCol, string sText)
		{
			// Presses the middle of the cell, so the grid opens its editor as it would for a
			// user's click.
			var rc = grid.GetCellRect(iRow, grid.Cols[sCol].Index);
			typeof(Control).GetMethod("OnMouseDown", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(grid, new object[] { new MouseEventArgs(MouseButtons.Left, 1, rc.X + rc.Width / 2, rc.Y + rc.Height / 2, 0) });
			grid.Editor.Text = sText;
			grid.FinishEditing();
		}

		[Fact]
		public void SetParameterValueEnteredTwice_StillAsksToSaveOnClose()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenSetParameter(host, 1500, out var button);
				var grid = Field<C1.Win.C1FlexGrid.C1FlexGrid>(frm, "c1FlexGrid1");
				EnterCell(grid, 1, "Value", "2000");
				// The second entry of the same value changes nothing, but the first change must
				// still count as unsaved.
				EnterCell(grid, 1, "Value", "2000");

				// c1Button1 closes the dialog. Answering the T1648 box with its default button is
				// expected to store the entered 2000.
				var sBoxes = AsUser(() => Field<System.Windows.Forms.Button>(frm, "c1Button1").PerformClick());

				Assert.Equal(new[] { "T1648" }, sBoxes);
				Assert.Equal(new List<(int, double)> { (10, 2000) }, button.parametersValues);
			}
		}

		[Fact]
		public void SetParameterNumberEnteredAgainAfterAValue_StillAsksToSaveOnClose()
		{
			using (var host = new DashboardHost())
			{
				var frm = OpenSetParameter(host, 1500, out var button);
				// Forward-only search: from 10 it gives 20, and with no larger number it returns
				// the number itself.
				Global.MainParameters.SearchNextNumber = (int lNumber, bool bForward, out bool bSearchBack, short wSearchMask) =>
				{
					bSearchBack = false;
					return Global.MainParameters.ParameterCollection.Select(p => p.lNumber).Where(x => x > lNumber).DefaultIfEmpty(lNumber).Min();
				};
				var grid = Field<C1.Win.C1FlexGrid.C1FlexGrid>(frm, "c1FlexGrid1");
				EnterCell(grid, 1, "Value", "2000");
				// Entering the same number again after the value must not drop the pending change.
				EnterCell(grid, 1, "ParamNumber", "10");

				var sBoxes = AsUser(() => Field<System.Windows.Forms.Button>(frm, "c1Button1").PerformClick());

				Assert.Equal(new[] { "T1648" }, sBoxes);
				Assert.Equal(new List<(int, double)> { (10, 2000) }, button.parametersValues);
			}
		}
	}
}
