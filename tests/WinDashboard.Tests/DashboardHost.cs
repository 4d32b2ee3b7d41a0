/*
 * Stands in for the host program. The constructor fills the static Global state (texts, font,
 * grid, parameter list and its callbacks, version data), then creates and shows DashboardForm.
 * Values the dashboard hands to the host pile up in SentToHost. Dispose closes the form, runs
 * pending finalizers and removes the temp folder.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using HwParameters;
using WinDashboard;
using WinDashboard.Dashboard;

namespace WinDashboard.Tests
{
	/// <summary>Sets up the host side the dashboard needs (texts, parameters, links) and opens the window, as 004's InitDashboard does.</summary>
	internal sealed class DashboardHost : IDisposable
	{
		/// <summary>
		/// Each (number, value) handed to ParameterToHost, in call order; tests look here for what
		/// the dashboard sent.
		/// </summary>
		public readonly List<(int lNumber, double fValue)> SentToHost = new List<(int, double)>();
		public readonly DashboardForm Form;
		/// <summary>
		/// A new GUID per host, so two hosts never share a folder.
		/// </summary>
		public readonly string Folder = Path.Combine(Path.GetTempPath(), "WinDashboardTests", Guid.NewGuid().ToString());

		public DashboardHost(bool bEditMode = true)
		{
			Directory.CreateDirectory(Folder);
			// The texts are T0 to T2199, so a message box caption such as T697 names the index of
			// the text that was shown.
			Global.sLanguage = Enumerable.Range(0, 2200).Select(i => "T" + i).ToArray();
			Global.SetDeskTopFont("Microsoft Sans Serif", 8.25, false, false, 0);
			Global.RasterPixel = 10;
			// PutText only copies len bytes from src to dst.
			Parameters.PutText = (ref byte[] src, ref byte[] dst, int len) => Array.Copy(src, dst, len);
			var oParams = new Parameters
			{
				ParameterCollection = new List<Parameter>
				{
					new Parameter { lNumber = 10, sName = "Speed", sUnit = "rpm", sFormat = "0", fParMin = 0, fParMax = 3000, fNk = 1, fValue = 1500, ParPossibleValues = new Collection<KeyValuePair<int, string>>(), ClearTextValues = new Dictionary<int, string>() },
					new Parameter { lNumber = 20, sName = "Switch", sUnit = "", sFormat = "0", fParMin = 0, fParMax = 1, fNk = 1, bBit = true, fValue = 0, ParPossibleValues = new Collection<KeyValuePair<int, string>>(), ClearTextValues = new Dictionary<int, string> { { 0, "Off" }, { 1, "On" } } }
				}
			};
			// Formats each value with plain ToString, so a value of 1500 shows as 1500.
			oParams.GetParamFormat = (n, v, b) => v.ToString();
			oParams.IsErrorNumber = n => false;
			oParams.GetRegistry = (string k, string v, ref object d) => null;
			oParams.UpdateVersion = b => { };
			oParams.IsChangableUnits = b => new string[0];
			oParams.ShowModalWindow = f => f.ShowDialog();
			// Records the parameter's number and its fValue at the moment of the call.
			oParams.ParameterToHost = (p, s) => SentToHost.Add((p.lNumber, p.fValue));
			Global.MainParameters = oParams;
			Global.VersionDB = new ConfigPackager { sSoftwareVersionName = "01.00.00", lHardware = 1 };
			Global.IsEditMode = bEditMode;
			Global.CurrentFile = "";
			Form = new DashboardForm { OpenActions = HelperControls.Enums.OpenAction.Create, currentSW = "01.00.00", VersionStatus = ConfigPackager.VersionStatus.Ok };
			Form.Show();
			// Pumps pending window messages so the shown form handles them before a test acts on
			// it.
			Application.DoEvents();
		}

		/// <summary>Binds the element to the control unit's parameter, as the property grid does.</summary>
		internal static void Bind(DashObject d, int lNumber)
		{
			// Takes the parameter from the host list by number. The next three calls register it
			// with the element and the active page.
			d.Parameter = Global.MainParameters.Get(lNumber).Copy();
			d.UpdateParamterLabels(null);
			Global.ActivePage.AddParams(lNumber);
			d.AddParametersToPage(Global.ActivePage.Id, priorityType.Normal);
		}

		public void Dispose()
		{
			Global.isFormClosing = true;
			Form.Dispose();
			// controls taken off a page are left to the finalizer; it runs while the display is still open
			GC.Collect();
			GC.WaitForPendingFinalizers();
			// If a file is still held open, the folder stays behind. The IOException is swallowed
			// so Dispose does not fail the test.
			try { Directory.Delete(Folder, true); } catch (IOException) { }
		}
	}
}
