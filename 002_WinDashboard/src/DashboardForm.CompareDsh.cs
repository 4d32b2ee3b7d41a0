/*
 * Decides whether the dashboard in Global.MainDashboard matches a saved baseline, returning true
 * when no difference is found. The baseline is an empty Main from CreateEmptyMain, the dsh file
 * named by dshFile in Global.TempFolder with its left panel width taken from the registry, or the
 * file at Global.CurrentFile. If config.ini exists there, its fields are checked against
 * Global.VersionDB. Each loaded page is then walked list by list, pairing items by index and
 * testing properties through Compare, before the page's own properties are matched by ToString
 * text. The first difference, or any exception, yields false.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.IO;
using WinDashboard.Dashboard;
using HwParameters;using System.Reflection;
namespace WinDashboard
{
    public partial class DashboardForm : BasicForm
    {
		/// <summary>
		/// Function for comparing if two dashboard files are the same
		/// </summary>
		/// <returns>True if the dashboard is the same</returns>
		private bool CompareDsh()
        {
            // Any exception raised below ends in the catch at the end, which shows the error
            // through Global.ErrorMessageBox and reports the dashboards as different. Examples
            // include an index past the end of a shorter list, a collection with no null guard
            // that is null, or a registry value that Convert.ToInt16 cannot take.
            try
            {
                Main mainTempFile = new Main(); //object from dsh file for comparison or empty main dashboard
                // This placeholder is replaced by Global.MainDashboard before any comparison runs,
                // so all later checks read the live dashboard.
                Main mainCurFile = new Main(); //object from currently loaded dashboard
				// Stays a default instance unless config.ini exists in the temp folder, and it is
				// only read inside that branch.
				ConfigPackager versionDB = new ConfigPackager();
                // Reset to true before most checks. Every place that sets it to false returns
                // straight away, so no result carries over from one check to the next.
                bool flagComp = true; //flag for checking if the dashboards are same
                object oCurValue = null; //object which saves the property value of the current page
                object oSavedValue = null; //object which saves the property value of the loaded page

                //if is not existing created from file -> create empty main dashboard file - for comparison with current main
                if (dshFile.Length == 0) //==0 - when checking .dsh file
                {
                    // With no dsh file name, an empty main dashboard becomes the baseline only
                    // when the live dashboard already has a FileId. Otherwise the fresh Main
                    // created above stays in place.
                    if (Global.MainDashboard.FileId != null)
                    {
                        // If a later branch loads a file, that file replaces this empty dashboard
                        // as the baseline.
                        mainTempFile = CreateEmptyMain();
                    }
                }

                // A dsh file in the temp folder takes priority as the baseline. Its path is built
                // from Global.TempFolder and the dshFile field.
                if (File.Exists(Path.Combine(Global.TempFolder, dshFile)))
                { 
                    // Load is called on the live dashboard object with false as its second
                    // argument. The Main it returns becomes the baseline.
                    mainTempFile = Global.MainDashboard.Load(Path.Combine(Global.TempFolder, dshFile), false);
                    object oDefault = null;                 //object for Getting registry variables
                    object oPanelWidth = null;              //object for Getting registry variables
                    // Reads the value LPanelSize under the key DashBoard\ followed by the live
                    // dashboard's FileId, with oDefault passed by reference.
                    oPanelWidth = Global.MainParameters.GetRegistry(@"DashBoard\" + Global.MainDashboard.FileId, "LPanelSize", ref oDefault);
                    // The registry width overwrites the baseline's LeftPanelWidth before
                    // Configuration is compared, so the live width is measured against the
                    // registry value rather than the one stored in the file. When the registry
                    // returns null, the file's width is kept. A value outside -32768 to 32767, or
                    // one that cannot be converted, throws into the catch.
                    if (oPanelWidth != null) mainTempFile.Configuration.LeftPanelWidth = Convert.ToInt16(oPanelWidth);
                }
                // loads the current main dashboard
                else
				if (File.Exists(Global.CurrentFile))
                    mainTempFile = Global.MainDashboard.Load(Global.CurrentFile, false);
                // From here on mainCurFile is the live dashboard and mainTempFile is the baseline,
                // and every later check reads these two.
                mainCurFile = Global.MainDashboard;

                // A baseline with no pages counts as matching, so the method returns true before
                // config.ini or any page is examined.
                if (mainTempFile.PageList.Count == 0)
                    return true;

                // Page counts must be equal before pages are paired by index below. For example,
                // three saved pages against four live pages returns false here, without touching
                // config.ini.
                if (mainTempFile.PageList.Count != mainCurFile.PageList.Count) //different number of pages in dash file
                    return false;

                //hwconfig file
                if (File.Exists(Path.Combine(Global.TempFolder, "config.ini")))
                {
					// The hardware config file is loaded into versionDB, and its fields are
					// checked one by one against Global.VersionDB. The first mismatch is written
					// to the console and returns false, so the page checks never run.
					versionDB = ConfigPackager.LoadConfigFile(Path.Combine(Global.TempFolder, "config.ini"));
					// Only the first three AllowTypeComm entries are checked. Both sides need at
					// least three entries, entries past index 2 are ignored, and a shorter
					// collection throws into the catch.
					for (int i = 0; i < 3; i++) //3 items
					{
						if (versionDB.AllowTypeComm[i] != Global.VersionDB.AllowTypeComm[i]) //different connections
						{
							Console.WriteLine(" AllowTypeComm - " + versionDB.AllowTypeComm[i].ToString() + " -- " + Global.VersionDB.AllowTypeComm[i].ToString());
							return false;
						}
					}
					if (versionDB.DBFileName != Global.VersionDB.DBFileName) //different DB files names
					{
						Console.WriteLine(" DBFileName - " + versionDB.DBFileName + " = " + Global.VersionDB.DBFileName);
						return false;
					}
					if (versionDB.Title != Global.VersionDB.Title) //different titles
					{
						Console.WriteLine(" Title - " + versionDB.Title + " = " + Global.VersionDB.Title);
						return false;
					}
					if (versionDB.DongleId != Global.VersionDB.DongleId) //different DongleIds
					{
						Console.WriteLine(" DongleId - " + versionDB.DongleId + " = " + Global.VersionDB.DongleId);
						return false;
					}
					if (versionDB.GroupId != Global.VersionDB.GroupId) //different GroupIds
					{
						Console.WriteLine(" GroupId - " + versionDB.GroupId + " = " + Global.VersionDB.GroupId);
						return false;
					}
					if (versionDB.IconName != Global.VersionDB.IconName) //different IconNames
					{
						Console.WriteLine(" IconName - " + versionDB.IconName + " = " + Global.VersionDB.IconName);
						return false;
					}
					// IconOfFile is compared through Functions.CompareImages only when both sides
					// hold an image. If either side is null, this check is skipped and the icons
					// count as equal.
					if (versionDB.IconOfFile != null && Global.VersionDB.IconOfFile != null)
						if (!Functions.CompareImages(versionDB.IconOfFile, Global.VersionDB.IconOfFile)) //different IconOfFiles
						{
							Console.WriteLine(" IconOfFile - " + versionDB.IconOfFile + " = " + Global.VersionDB.IconOfFile);
							return false;
						}
					// MenuItems has no null check here and goes straight to
					// Functions.CompareLists, so null lists are handled entirely by that helper.
					if (!Functions.CompareLists(versionDB.MenuItems, Global.VersionDB.MenuItems)) //different MenuItems
					{
						Console.WriteLine(" MenuItems - " + versionDB.MenuItems + " = " + Global.VersionDB.MenuItems);
						return false;
					}
					// Like the icons, NoDongleHWAccess is checked only when both sides are
					// non-null, and then only its first three entries.
					if (versionDB.NoDongleHWAccess != null && Global.VersionDB.NoDongleHWAccess != null)
						for (int i = 0; i < 3; i++) //3 items
						{
							if (versionDB.NoDongleHWAccess[i] != Global.VersionDB.NoDongleHWAccess[i]) //different DongleHWAccess
							{
								Console.WriteLine(" NoDongleHWAccess[i] - " + versionDB.NoDongleHWAccess[i] + " = " + Global.VersionDB.NoDongleHWAccess[i]);
								return false;
							}
						}
					if (versionDB.sSoftwareVersionName != Global.VersionDB.sSoftwareVersionName) //different SoftwareVersionName
					{
						Console.WriteLine(" sSoftwareVersionName - " + versionDB.sSoftwareVersionName + " = " + Global.VersionDB.sSoftwareVersionName);
						return false;
					}
					if (versionDB.SoftwareVersionNamePrevious != Global.VersionDB.SoftwareVersionNamePrevious) //different SoftwareVersionNamePrevious
					{
						Console.WriteLine(" SoftwareVersionNamePrevious - " + versionDB.SoftwareVersionNamePrevious + " = " + Global.VersionDB.SoftwareVersionNamePrevious);
						return false;
					}
					// The three sSwVersion parts are compared separately after the two version
					// names. A version that differs only in lVariant, for example, still returns
					// false.
					if (versionDB.sSwVersion.lChangeIndex != Global.VersionDB.sSwVersion.lChangeIndex) //different lChangeIndex
					{
						Console.WriteLine(" lChangeIndex - " + versionDB.sSwVersion.lChangeIndex + " = " + Global.VersionDB.sSwVersion.lChangeIndex);
						return false;
					}
					if (versionDB.sSwVersion.lCustomer != Global.VersionDB.sSwVersion.lCustomer) //different lCustomer
					{
						Console.WriteLine(" lCustomer - " + versionDB.sSwVersion.lCustomer + " = " + Global.VersionDB.sSwVersion.lCustomer);
						return false;
					}
					if (versionDB.sSwVersion.lVariant != Global.VersionDB.sSwVersion.lVariant) //different lVariant
					{
						Console.WriteLine(" lVariant - " + versionDB.sSwVersion.lVariant + " = " + Global.VersionDB.sSwVersion.lVariant);
						return false;
					}
					// Six ToolTips entries are compared by index. Both sides must hold at least
					// six, and any entries beyond the sixth are ignored.
					for (int i = 0; i < 6; i++) //6 items
					{
						if (versionDB.ToolTips[i] != Global.VersionDB.ToolTips[i]) //different tooltips
						{
							Console.WriteLine(" ToolTips[i] - " + versionDB.ToolTips[i] + " = " + Global.VersionDB.ToolTips[i]);
							return false;
						}
					}
					// Version is the last config.ini field checked, and passing it lets the method
					// go on to the pages.
					if (versionDB.Version != Global.VersionDB.Version) //different versions
					{
						Console.WriteLine(" Version - " + versionDB.Version + " = " + Global.VersionDB.Version);
						return false;
					}
				}

				// Pages are paired by position, which the equal page count checked above makes
				// possible. The same index i is used on both dashboards.
				for (int i = 0; i < mainCurFile.PageList.Count; i++)
                {
                    // Only pages marked IsLoaded on the live dashboard are compared. A page that
                    // was never loaded is skipped entirely, even if its saved contents differ.
                    if (mainCurFile.PageList[i].IsLoaded)
                    {
                        // Each control list follows the same pattern: the counts must match, then
                        // items at the same index are compared property by property. This list is
                        // checked only when the baseline's list is not null. A null baseline list
                        // skips the check without looking at the live one.
                        if (mainTempFile.PageList[i].BulbImages != null)
                        {
                            if (mainTempFile.PageList[i].BulbImages.Count != mainCurFile.PageList[i].BulbImages.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].BulbImages.Count; j++)
                            {
                                flagComp = true;
                                // GetProperties with Public, NonPublic and Instance returns every
                                // instance property of the live item's runtime type, private ones
                                // included. Each property goes to Compare with the live item first
                                // and the saved item second. The first property Compare rejects
                                // ends the whole method with false.
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].BulbImages[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].BulbImages[j], mainTempFile.PageList[i].BulbImages[j]))
                                        return false;
                                }
                            }
						}
                        if (mainTempFile.PageList[i].Buttons != null)
                        {
                            if (mainTempFile.PageList[i].Buttons.Count != mainCurFile.PageList[i].Buttons.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].Buttons.Count; j++)
                            {
                                flagComp = true;
                                // Buttons get an extra check before their properties. The saved
                                // button's CompareParametersValues receives the live button's
                                // parametersValues, and a false result returns false.
                                if (!mainTempFile.PageList[i].Buttons[j].CompareParametersValues(mainCurFile.PageList[i].Buttons[j].parametersValues))
                                    return false;
                                // Once the parameter values match, the button's properties go
                                // through the same reflective loop as the other controls.
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Buttons[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Buttons[j], mainTempFile.PageList[i].Buttons[j]))
                                        return false;
                                }
                            }
                        }
                        // Checkboxes, Circles and Comboboxes have no null guard. A null list on
                        // either side throws, and the catch turns it into false.
                        if (mainTempFile.PageList[i].Checkboxes.Count != mainCurFile.PageList[i].Checkboxes.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Checkboxes.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Checkboxes[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Checkboxes[j], mainTempFile.PageList[i].Checkboxes[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Circles.Count != mainCurFile.PageList[i].Circles.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Circles.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Circles[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Circles[j], mainTempFile.PageList[i].Circles[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Comboboxes.Count != mainCurFile.PageList[i].Comboboxes.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Comboboxes.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Comboboxes[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Comboboxes[j], mainTempFile.PageList[i].Comboboxes[j]))
                                    return false;
                            }
                        }
                        // Conditions use the same null guard as BulbImages, on the baseline side
                        // only.
                        if (mainTempFile.PageList[i].Conditions != null)
                        {
                            if (mainTempFile.PageList[i].Conditions.Count != mainCurFile.PageList[i].Conditions.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].Conditions.Count; j++)
                            {
                                flagComp = true;
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Conditions[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Conditions[j], mainTempFile.PageList[i].Conditions[j]))
                                        return false;
                                }
                            }
                        }
                        // Configuration belongs to the dashboard, not to a page, yet it sits
                        // inside the page loop. It is therefore compared once for every loaded
                        // page, always against the registry-adjusted baseline.
                        flagComp = true;
                        foreach (PropertyInfo pi in mainCurFile.Configuration.GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                        {
                            if (!Compare(pi, mainCurFile.Configuration, mainTempFile.Configuration))
                                return false;
                        }
                        flagComp = true;
                        // TabGroups are also dashboard-level and are checked once per loaded page.
                        // A different number of groups returns false.
                        if (mainTempFile.TabGroups.Count != mainCurFile.TabGroups.Count)
                            return false;
                        // When the baseline has exactly one group and it is named Default, no
                        // property comparison is done. A live single group with any properties
                        // therefore matches.
                        if (mainTempFile.TabGroups.Count == 1 && mainTempFile.TabGroups[0].ControlName == "Default")
                        {
                            flagComp = true;
                            //dummy TabGuoup control
                        }
                        else
                        {
                            // Otherwise every group is compared by index through Compare, like the
                            // page controls.
                            for (int j = 0; j < mainTempFile.TabGroups.Count; j++)
                            {
                                flagComp = true;
                                foreach (PropertyInfo pi in mainCurFile.TabGroups[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.TabGroups[j], mainTempFile.TabGroups[j]))
                                        return false;
                                }
                            }

                            if (!flagComp)
                            {
                                Console.WriteLine("TabGroups " + i);
                                return flagComp;
                            }
                        }

                        // FlowLayoutPanels, Gauge7s, NumericUpDowns, RadioButtons, LNLcontainers
                        // and LTLcontainers are guarded on the baseline side only, like
                        // BulbImages.
                        if (mainTempFile.PageList[i].FlowLayoutPanels != null)
                        {
                            if (mainTempFile.PageList[i].FlowLayoutPanels.Count != mainCurFile.PageList[i].FlowLayoutPanels.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].FlowLayoutPanels.Count; j++)
                            {
                                flagComp = true;
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].FlowLayoutPanels[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].FlowLayoutPanels[j], mainTempFile.PageList[i].FlowLayoutPanels[j]))
                                        return false;
                                }
                            }
                        }
                        // Gauge1s through Gauge6s have no null guard. Each gets a count check
                        // followed by a per-item property comparison.
                        if (mainTempFile.PageList[i].Gauge1s.Count != mainCurFile.PageList[i].Gauge1s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge1s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge1s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge1s[j], mainTempFile.PageList[i].Gauge1s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge2s.Count != mainCurFile.PageList[i].Gauge2s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge2s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge2s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge2s[j], mainTempFile.PageList[i].Gauge2s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge3s.Count != mainCurFile.PageList[i].Gauge3s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge3s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge3s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge3s[j], mainTempFile.PageList[i].Gauge3s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge4s.Count != mainCurFile.PageList[i].Gauge4s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge4s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge4s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge4s[j], mainTempFile.PageList[i].Gauge4s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge5s.Count != mainCurFile.PageList[i].Gauge5s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge5s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge5s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge5s[j], mainTempFile.PageList[i].Gauge5s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge6s.Count != mainCurFile.PageList[i].Gauge6s.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Gauge6s.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge6s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Gauge6s[j], mainTempFile.PageList[i].Gauge6s[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Gauge7s != null)
                        {
                            if (mainTempFile.PageList[i].Gauge7s.Count != mainCurFile.PageList[i].Gauge7s.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].Gauge7s.Count; j++)
                            {
                                flagComp = true;
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge7s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Gauge7s[j], mainTempFile.PageList[i].Gauge7s[j]))
                                        return false;
                                }
                            }
                        }

                        // Gauge9s and Gauge10s are compared only when both the live and the saved
                        // lists exist. If either is null, the list is skipped, even when the other
                        // holds items.
                        if (mainCurFile.PageList[i].Gauge9s != null && mainTempFile.PageList[i].Gauge9s != null)
                        {
                            if (mainTempFile.PageList[i].Gauge9s.Count != mainCurFile.PageList[i].Gauge9s.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].Gauge9s.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge9s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Gauge9s[j], mainTempFile.PageList[i].Gauge9s[j]))
                                        return false;
                                }
                            }
                        }
                        if (mainCurFile.PageList[i].Gauge10s != null && mainTempFile.PageList[i].Gauge10s != null)
                        {
                            if (mainTempFile.PageList[i].Gauge10s.Count != mainCurFile.PageList[i].Gauge10s.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].Gauge10s.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Gauge10s[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Gauge10s[j], mainTempFile.PageList[i].Gauge10s[j]))
                                        return false;
                                }
                            }
                        }
                        // Images get the usual count check, but one property is left out of the
                        // item comparison below.
                        if (mainTempFile.PageList[i].Images.Count != mainCurFile.PageList[i].Images.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Images.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Images[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                // FilePath is excluded before Compare is called, so two images
                                // that differ only in FilePath count as equal. Because &&
                                // short-circuits, Compare is never invoked for that property.
                                if (pi.Name != "FilePath" && !Compare(pi, mainCurFile.PageList[i].Images[j], mainTempFile.PageList[i].Images[j]))
                                    return false;
                            }
                        }
                        // Labels, Lines, Listboxes, OnOffs, Rectangles and Textboxes follow the
                        // same unguarded pattern as the first six Gauge lists.
                        if (mainTempFile.PageList[i].Labels.Count != mainCurFile.PageList[i].Labels.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Labels.Count; j++)
                        {
                            flagComp = true;
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Labels[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Labels[j], mainTempFile.PageList[i].Labels[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Lines.Count != mainCurFile.PageList[i].Lines.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Lines.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Lines[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Lines[j], mainTempFile.PageList[i].Lines[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Listboxes.Count != mainCurFile.PageList[i].Listboxes.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Listboxes.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Listboxes[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Listboxes[j], mainTempFile.PageList[i].Listboxes[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].NumericUpDowns != null)
                        {
                            if (mainTempFile.PageList[i].NumericUpDowns.Count != mainCurFile.PageList[i].NumericUpDowns.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].NumericUpDowns.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].NumericUpDowns[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].NumericUpDowns[j], mainTempFile.PageList[i].NumericUpDowns[j]))
                                        return false;
                                }
                            }
                        }
                        if (mainTempFile.PageList[i].OnOffs.Count != mainCurFile.PageList[i].OnOffs.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].OnOffs.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].OnOffs[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].OnOffs[j], mainTempFile.PageList[i].OnOffs[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].RadioButtons != null)
                        {
                            if (mainTempFile.PageList[i].RadioButtons.Count != mainCurFile.PageList[i].RadioButtons.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].RadioButtons.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].RadioButtons[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].RadioButtons[j], mainTempFile.PageList[i].RadioButtons[j]))
                                        return false;
                                }
                            }
                        }
                        if (mainTempFile.PageList[i].Rectangles.Count != mainCurFile.PageList[i].Rectangles.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Rectangles.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Rectangles[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Rectangles[j], mainTempFile.PageList[i].Rectangles[j]))
                                    return false;
                            }
                        }
                        if (mainTempFile.PageList[i].Textboxes.Count != mainCurFile.PageList[i].Textboxes.Count)
                            return false;
                        for (int j = 0; j < mainTempFile.PageList[i].Textboxes.Count; j++)
                        {
                            foreach (PropertyInfo pi in mainCurFile.PageList[i].Textboxes[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                            {
                                if (!Compare(pi, mainCurFile.PageList[i].Textboxes[j], mainTempFile.PageList[i].Textboxes[j]))
                                    return false;
                            }
                        }

                        if (mainTempFile.PageList[i].LNLcontainers != null)
                        {
                            if (mainTempFile.PageList[i].LNLcontainers.Count != mainCurFile.PageList[i].LNLcontainers.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].LNLcontainers.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].LNLcontainers[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].LNLcontainers[j], mainTempFile.PageList[i].LNLcontainers[j]))
                                        return false;
                                    // The extra CompareUnitCaptions call runs only while the loop
                                    // is on the property named UnitCaption, so it happens once per
                                    // container, after Compare has accepted that property.
                                    if ((pi.Name == "UnitCaption") && mainCurFile.PageList[i].LNLcontainers[j].CompareUnitCaptions(mainTempFile.PageList[i].LNLcontainers[j]))
                                        return false;
                                }
                            }
                        }
                        if (mainTempFile.PageList[i].LTLcontainers != null)
                        {
                            if (mainTempFile.PageList[i].LTLcontainers.Count != mainCurFile.PageList[i].LTLcontainers.Count)
                                return false;
                            for (int j = 0; j < mainTempFile.PageList[i].LTLcontainers.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].LTLcontainers[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].LTLcontainers[j], mainTempFile.PageList[i].LTLcontainers[j]))
                                        return false;
                                    if ((pi.Name == "UnitCaption") && mainCurFile.PageList[i].LTLcontainers[j].CompareUnitCaptions(mainTempFile.PageList[i].LTLcontainers[j]))
                                        return false;
                                }
                            }
                        }

                        // Rhombus counts are checked only when both lists exist. If the baseline
                        // list exists but the live one is null, the loop below throws on the live
                        // list and the catch returns false. If the baseline list is null,
                        // rhombuses are skipped.
                        if (mainTempFile.PageList[i].Rhombuses != null && mainCurFile.PageList[i].Rhombuses != null && mainTempFile.PageList[i].Rhombuses.Count != mainCurFile.PageList[i].Rhombuses.Count)
                            return false;
                        if (mainTempFile.PageList[i].Rhombuses != null)
                        {
                            for (int j = 0; j < mainTempFile.PageList[i].Rhombuses.Count; j++)
                            {
                                foreach (PropertyInfo pi in mainCurFile.PageList[i].Rhombuses[j].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                                {
                                    if (!Compare(pi, mainCurFile.PageList[i].Rhombuses[j], mainTempFile.PageList[i].Rhombuses[j]))
                                        return false;
                                }
                            }
                        }
                        // ZOrderDisplay has no count check. Entries are compared up to the
                        // baseline's length with the element type's != operator, so extra live
                        // entries are ignored and a shorter live list throws into the catch.
                        if (mainTempFile.PageList[i].ZOrderDisplay != null)
                        {
                            for (int j = 0; j < mainTempFile.PageList[i].ZOrderDisplay.Count; j++)
                            {
                                flagComp = true;
                                if (mainCurFile.PageList[i].ZOrderDisplay[j] != mainTempFile.PageList[i].ZOrderDisplay[j])
                                    flagComp = false;
                                if (!flagComp)
                                {
                                    Console.WriteLine("ZOrderDisplay ");
                                    return flagComp;
                                }
                            }
                        }
        
                        // Last, the page object's own properties are compared, again over the
                        // public and non-public instance properties of the live page's type.
                        foreach (PropertyInfo pi in mainCurFile.PageList[i].GetType().GetProperties(BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public))
                        {
                            flagComp = true;
                            // Selected and IsLoaded are excluded, so a page that differs only in
                            // those two properties still matches.
                            if (pi.Name != "Selected" && pi.Name != "IsLoaded")
                            {
                                // The property with the same name is looked up on the saved page's
                                // own type. If that type has no such property, piTemp is null and
                                // the GetValue call below throws into the catch.
                                PropertyInfo piTemp = mainTempFile.PageList[i].GetType().GetProperty(pi.Name, BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.Public);
                                // oCurValue holds the live page's value and oSavedValue holds the saved
                                // page's value.
                                oCurValue = pi.GetValue(mainCurFile.PageList[i], null);
                                oSavedValue = piTemp.GetValue(mainTempFile.PageList[i], null);
                                // With dshFile empty, the Id property is left out. When a dsh file
                                // is named, Id must match like any other property.
                                if (!(dshFile.Length == 0 && pi.Name == "Id")) //generated by loading dsh file
                                {
									
									// A property that is null on either side is not compared at
									// all. A null on one side and a value on the other therefore
									// count as equal.
									if (oCurValue != null && oSavedValue != null)
									{
										// Values are matched by their ToString text, not by
										// Equals. A live int 5 and a saved int 5 both give "5" and
										// match. Two values of the same type that do not override
										// ToString both give the type name, so they match whatever
										// they contain.
										if (oCurValue.ToString() != oSavedValue.ToString())
											flagComp = false;
                                    
										if (!flagComp)
										{
											// Writes the page index, property name and both texts
											// to the console before returning false, in the same
											// way as the config.ini checks above.
											Console.WriteLine("Page " + i + " " + pi.Name + " - values: " + oCurValue.ToString() + " -- " + oSavedValue.ToString());
											return flagComp;
										}
                                    }
                                }
                            }
                        }
                    }
                }
                // Reaching this line means no check found a difference. Every assignment of false
                // to flagComp is followed by a return, so the value returned here is true.
                return flagComp;
            }
            catch (Exception ex) { Global.ErrorMessageBox(ex); return false; }
        }
    }
}
