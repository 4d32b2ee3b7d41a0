/*
 * Holds the editor's error and warning counts and formats them into a localized summary line. Each
 * UpdateInfo call stores new counts and raises AfterChangeValues with that text. SetDefault gives
 * a zeroed instance with no subscribers.
 */
using System;
using System.Windows.Forms;
using Nevron.Diagram;
using Nevron.Diagram.Shapes;
using Nevron.Diagram.WinForm;
using C1.Win.C1Command;
using Nevron.Graphics;
using C1.Win.C1Input;
using Nevron.UI;
using Nevron.UI.WinForm.Controls;
using Nevron.Data;
using Nevron.Collections;
using Nevron.Diagram.Extensions;
using PLC.Models;
using Nevron.DataProvider;
using PLC.Utils;
using C1.Win.C1FlexGrid;
using Nevron.UI.WinForm.Docking;
using System.Drawing.Printing;
using System.Diagnostics.CodeAnalysis;
using PLC.Controls;
using Nevron.Diagram.WinForm.Dashboards;

namespace PLC
{
	public partial class MainPlcEditor : Form
	{
		#region -- Structs
		/// <summary>
		/// Because this is a struct, assigning it copies both the counts and the subscriber list.
		/// UpdateInfo must be called on the stored field; calling it on a copy leaves the field's
		/// counts unchanged.
		/// </summary>
		private struct ErrorWarningDetails
		{
			private int ErrorCount{get;set;}
			private int WarningCount{get;set;}

			public event EventHandler<String> AfterChangeValues;
			public void UpdateInfo(int errorCount, int warningCount)
			{
				ErrorCount = errorCount;
				WarningCount = warningCount;
				AfterChangeValues?.Invoke(this, ToString());
			}
			
			public override string ToString()
			{
				// With 2 errors and 5 warnings this yields: summary label, ": ", error label, " -
				// 2 / ", warning label, " - 5".
				return Global.sLanguage(2188) + ": " + Global.sLanguage(2189) + " - " + ErrorCount + " / " + Global.sLanguage(2190) + " - " + WarningCount;
			}

			public static ErrorWarningDetails SetDefault()
			{
				return new ErrorWarningDetails()
				{
					ErrorCount = 0,
					WarningCount = 0
				};
			}
		}
		#endregion

		#region -- Delegates
		#endregion
	}
}
