/*
 * Keeps a list grid of dashboard tab groups in step with Global.MainDashboard.TabGroups, so grid
 * row j always stands for group j. Column 0 holds the caption, and the hidden columns 1 and 2 hold
 * IsDefault and Id. InitGroup builds the grid from the collection, or creates a single default
 * group. The toolbar handlers then add, rename, delete and reorder groups, changing the collection
 * and the grid rows together. Deleting a group that still has pages first moves those pages into
 * the "Default" group, both in PageList and in the docking tab control.
 */
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using HwParameters;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.Properties;

namespace WinDashboard
{
	public partial class DashboardForm : BasicForm
	{
		/// <summary>
		/// Checks every field of both Parameter objects with no early exit, so isEqual is false if
		/// any single field differs. A null a.Parameter counts as equal to anything.
		/// </summary>
		private bool CompareParam(Dashboard.DashObject a, Dashboard.DashObject b)
		{
			bool isEqual = true;
			if (a.Parameter == null)
			{
				return true;
			}
			if (a.Parameter.bBit != b.Parameter.bBit)
			{
				isEqual = false;
			}
			if (a.Parameter.bFieldMaskLoadOn != b.Parameter.bFieldMaskLoadOn)
			{
				isEqual = false;
			}
			if (a.Parameter.bFieldMaskOn != b.Parameter.bFieldMaskOn)
			{
				isEqual = false;
			}
			if (a.Parameter.bFieldMaskParamOn != b.Parameter.bFieldMaskParamOn)
			{
				isEqual = false;
			}
			if (a.Parameter.bFieldMaskSelectOn != b.Parameter.bFieldMaskSelectOn)
			{
				isEqual = false;
			}
			if (a.Parameter.bHexValue != b.Parameter.bHexValue)
			{
				isEqual = false;
			}
			if (a.Parameter.bNorm != b.Parameter.bNorm)
			{
				isEqual = false;
			}
			if (a.Parameter.bParamField != b.Parameter.bParamField)
			{
				isEqual = false;
			}
			if (a.Parameter.bParamInList != b.Parameter.bParamInList)
			{
				isEqual = false;
			}
			if (a.Parameter.bParamInMask != b.Parameter.bParamInMask)
			{
				isEqual = false;
			}
			if (a.Parameter.bParamValueExceed != b.Parameter.bParamValueExceed)
			{
				isEqual = false;
			}
			if (a.Parameter.bText != b.Parameter.bText)
			{
				isEqual = false;
			}
			if (a.Parameter.bVarLimit != b.Parameter.bVarLimit)
			{
				isEqual = false;
			}
			if (a.Parameter.bVarLimitRef != b.Parameter.bVarLimitRef)
			{
				isEqual = false;
			}
			if (a.Parameter.bWordOrByte != b.Parameter.bWordOrByte)
			{
				isEqual = false;
			}
			if (a.Parameter.fIntMax != b.Parameter.fIntMax)
			{
				isEqual = false;
			}
			if (a.Parameter.fIntMin != b.Parameter.fIntMin)
			{
				isEqual = false;
			}
			if (a.Parameter.fNk != b.Parameter.fNk)
			{
				isEqual = false;
			}
			if (a.Parameter.fParMax != b.Parameter.fParMax)
			{
				isEqual = false;
			}
			if (a.Parameter.fParMin != b.Parameter.fParMin)
			{
				isEqual = false;
			}
			if (a.Parameter.lFieldRefNumber != b.Parameter.lFieldRefNumber)
			{
				isEqual = false;
			}
			if (a.Parameter.lNumber != b.Parameter.lNumber)
			{
				isEqual = false;
			}
			if (a.Parameter.lParNoMaxRef != b.Parameter.lParNoMaxRef)
			{
				isEqual = false;
			}
			if (a.Parameter.lParNoMinRef != b.Parameter.lParNoMinRef)
			{
				isEqual = false;
			}
			if (a.Parameter.lParValDescriptionIndex != b.Parameter.lParValDescriptionIndex)
			{
				isEqual = false;
			}
			if (a.Parameter.lUnValue != b.Parameter.lUnValue)
			{
				isEqual = false;
			}
			// Possible values are compared only by how many there are, and only when both lists
			// exist. A list that is null on either side never makes the result false.
			if (a.Parameter.ParPossibleValues != null && b.Parameter.ParPossibleValues != null && a.Parameter.ParPossibleValues.Count != b.Parameter.ParPossibleValues.Count)
			{
				isEqual = false;
			}
			if (a.Parameter.sFormat != b.Parameter.sFormat)
			{
				isEqual = false;
			}
			if (a.Parameter.sName != b.Parameter.sName)
			{
				isEqual = false;
			}
			if (a.Parameter.sOriginalName != b.Parameter.sOriginalName)
			{
				isEqual = false;
			}
			if (a.Parameter.sOriginalUnit != b.Parameter.sOriginalUnit)
			{
				isEqual = false;
			}
			if (a.Parameter.sParNameRange != b.Parameter.sParNameRange)
			{
				isEqual = false;
			}
			if (a.Parameter.sUnit != b.Parameter.sUnit)
			{
				isEqual = false;
			}
			if (a.Parameter.wFieldMaxIndex != b.Parameter.wFieldMaxIndex)
			{
				isEqual = false;
			}
			if (a.Parameter.wLevel != b.Parameter.wLevel)
			{
				isEqual = false;
			}
			if (a.Parameter.wListNumber != b.Parameter.wListNumber)
			{
				isEqual = false;
			}
			return isEqual;
		}

		/// <summary>
		/// Has three paths. isNew empties the groups and adds the default one. A null collection,
		/// or one whose first entry is null, gets a fresh collection plus the default group, and
		/// the left panel settings are copied from Global. Otherwise one grid row is filled per
		/// group. Errors are shown in a message box and not rethrown, so the grid can be left
		/// partly filled.
		/// </summary>
		private void InitGroup(Dashboard.Main main, bool isNew = false)
		{
			try
			{
				c1FlexGrid1.Clear();
				c1FlexGrid1.AllowSorting = AllowSortingEnum.None;
				// Columns 1 and 2 stay hidden because they only hold data:
				// C1FlexGrid1_OwnerDrawCell reads the IsDefault flag from column 1.
				c1FlexGrid1.Cols[1].Visible = false;
				c1FlexGrid1.Cols[2].Visible = false;
				c1FlexGrid1.KeyActionEnter = KeyActionEnum.None;
				// The styles are added only on the first call. On later calls the CustomStyle and
				// DefaultStyle fields keep the objects created then.
				if (!c1FlexGrid1.Styles.Contains("CustomStyle"))
				{
					CustomStyle = c1FlexGrid1.Styles.Add("CustomStyle");
					CustomStyle.ForeColor = Color.LightGray;
				}
				if (!c1FlexGrid1.Styles.Contains("DefaultStyle"))
				{
					DefaultStyle = c1FlexGrid1.Styles.Add("DefaultStyle");
					DefaultStyle.ForeColor = Color.Black;
				}
				if (isNew)
				{
					main.TabGroups.Clear();
					// One row is kept so that AddDefaultGroup has a row 0 to write into.
					c1FlexGrid1.Rows.Count = 1;
					AddDefaultGroup(main);
				}
				else if (Global.MainDashboard.TabGroups == null || (Global.MainDashboard.TabGroups.Count > 0 && Global.MainDashboard.TabGroups[0] == null))
				{
					main.TabGroups = new System.Collections.ObjectModel.Collection<Dashboard.Group>();
					c1FlexGrid1.Rows.Count = 1;
					AddDefaultGroup(main);
					main.Configuration.ShowOvewView = Global.LeftPanelVisible;
					main.Configuration.LeftPanelWidth = LeftPanelWidth;
					c1DockingTabPage2.Visible = Global.LeftPanelVisible;
					c1DockingTabPage5.Visible = Global.LeftPanelVisible;
				}
				else
				{
					c1FlexGrid1.SelectionMode = SelectionModeEnum.Row;
					c1FlexGrid1.HighLight = HighLightEnum.Always;
					c1FlexGrid1.FocusRect = FocusRectEnum.None;
					for (int j = 0; j < Global.MainDashboard.TabGroups.Count; j++)
					{
						Dashboard.Group @group = Global.MainDashboard.TabGroups[j];
						c1FlexGrid1.Rows.Add();
						// Each group's data goes into row j, because grid rows and TabGroups share
						// indices.
						c1FlexGrid1.Rows[j].Height = 30;
						c1FlexGrid1[j, 1] = @group.IsDefault;
						if (@group.Id == null)
						{
							// A group without an Id gets a new GUID, and the group object itself
							// keeps it.
							@group.Id = Guid.NewGuid().ToString();
						}
						c1FlexGrid1[j, 2] = @group.Id;
						// A group that owns no pages is shown only in edit mode.
						if (Global.MainDashboard.PageList.Where((Pages x) => x.GroupName == @group.ControlName).Count() == 0)
						{
							c1FlexGrid1.Rows[j].Visible = Global.IsEditMode;
						}
						if (Global.IsEditMode)
						{
							// The "caption [ControlName]" text written here is the same form that
							// toolStripButton4_Click searches for with FindRow.
							c1FlexGrid1[j, 0] = Translation.GetCaption(@group) + " [" + @group.ControlName + "]";
						}
						else
						{
							c1FlexGrid1[j, 0] = Translation.GetCaption(@group);
						}
						c1FlexGrid1.SetUserData(j, 0, Translation.GetTooltipText(Global.MainDashboard.TabGroups[j]));
					}
					// This trims any rows beyond the group count, so the grid has exactly one row
					// per group.
					c1FlexGrid1.Rows.Count = Global.MainDashboard.TabGroups.Count;
					int rowSel = c1FlexGrid1.RowSel;
					if (!Global.IsEditMode)
					{
						// In view mode, a selected row that is now hidden is saved in oldIndex,
						// and the selection moves to the first visible row from that index on.
						// Until bIsAllLoaded is set, the selection starts from the first visible
						// row at the top.
						if (!c1FlexGrid1.Rows[rowSel].Visible)
						{
							oldIndex = rowSel;
							c1FlexGrid1.Row = FGFunctions.getFirstVibleRow(c1FlexGrid1, rowSel);
						}
						else if (!bIsAllLoaded)
						{
							c1FlexGrid1.Row = FGFunctions.getFirstVibleRow(c1FlexGrid1, 0);
						}
					}
					else if (!bIsAllLoaded)
					{
						c1FlexGrid1.Row = FGFunctions.getFirstVibleRow(c1FlexGrid1, 0);
					}
				}
				FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
				SetGroupDeleteEditEnabled();
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		/// <summary>
		/// Needs an empty main.TabGroups and an existing grid row 0, since it writes the new
		/// group's data to index 0. Both callers set this up first. isNewAdded is false while the
		/// row is being written and becomes true afterwards.
		/// </summary>
		private void AddDefaultGroup(Dashboard.Main main)
		{
			isNewAdded = false;
			Dashboard.Group item = new Dashboard.Group
			{
				Name = Resources.GroupName + " 1",
				ControlName = "Default",
				English = "Default",
				Id = Guid.NewGuid().ToString(),
				IsDefault = true,
				Enabled = true
			};
			main.TabGroups.Add(item);
			c1FlexGrid1.Rows[0].Height = 30;
			// The caption is the fixed text "Default [Default]" and does not use the translated
			// Name.
			c1FlexGrid1[0, 0] = "Default [" + main.TabGroups[0].ControlName + "]";
			c1FlexGrid1[0, 1] = main.TabGroups[0].IsDefault;
			c1FlexGrid1[0, 2] = main.TabGroups[0].Id;
			c1FlexGrid1.SetCellStyle(0, 0, DefaultStyle);
			isNewAdded = true;
		}

		private void toolStripButton3_Click(object sender, EventArgs e)
		{
			c1DockingTabPage5.Focus();
			isNewAdded = false;
			// The new group gets a row at the top. oldIndex is increased at the end because every
			// existing row moves down by one.
			c1FlexGrid1.Rows.Insert(0);
			Dashboard.Group group = Dashboard.TabGroups.AddGroup();
			c1FlexGrid1[0, 0] = Translation.GetCaption(group) + " [" + group.ControlName + "]";
			c1FlexGrid1[0, 1] = group.IsDefault;
			c1FlexGrid1[0, 2] = group.Id;
			c1FlexGrid1.Rows[0].Height = 30;
			// C1FlexGrid1_MouseDown copies rowIndex into oldIndex whenever it is not -1.
			rowIndex = 0;
			isNewAdded = true;
			c1FlexGrid1.Row = 0;
			FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
			oldIndex++;
			SetPageButtonsEnabled(enabled: false);
		}

		private void toolStripButton5_Click(object sender, EventArgs e)
		{
			c1DockingTabPage5.Focus();
			// Whether the edit actually starts depends on the row's AllowEditing, which
			// C1FlexGrid1_MouseDown sets per row.
			c1FlexGrid1.StartEditing();
		}

		private void toolStripButton4_Click(object sender, EventArgs e)
		{
			try
			{
				c1DockingTabPage5.Focus();
				// The default group cannot be deleted; a warning is shown instead.
				if (Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].IsDefault)
				{
					MessageBox.Show(Global.sLanguage[1846], Global.sLanguage[847], MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
					return;
				}
				List<Pages> list = (from x in Global.MainDashboard.PageList
					where x.GroupName == Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].ControlName
					select x).ToList();
				Dashboard.Group group = (from x in Global.MainDashboard.TabGroups
					where x.ControlName == Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].ControlName
					select x).FirstOrDefault();
				// A group with no pages is simply removed. After the row is removed, whatever row
				// RowSel now points to becomes the selected group in the drawing, the property
				// grid and the caption.
				if (list.Count == 0)
				{
					if (group == null)
					{
						return;
					}
					Global.MainDashboard.TabGroups.Remove(group);
					int rowSel = c1FlexGrid1.RowSel;
					// oldIndex follows the removed row but is not allowed to go below 0.
					if (oldIndex != 0)
					{
						oldIndex--;
					}
					c1FlexGrid1.Rows.Remove(rowSel);
					Dashboard.Group selectedGroup = Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel];
					Global.MainDashboard.DrawPagesGroup(o, selectedGroup.ControlName);
					Dashboard.Selection.SetSelectionGroups(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].ControlName);
					userPropertyGrid.SelectedObject = Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel];
					userPropertyGrid.TagPG = null;
					userPropertyGrid.Refreshc1Combo(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel].ControlName + " " + Resources.GroupName);
					c1DockingTabPage1.CaptionText = "";
					c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " + Translation.GetCaption(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel]) + " - Edit Mode";
					FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
					SetGroupDeleteEditEnabled();
					SetPageButtonsEnabled(enabled: false);
				}
				else if (MessageBox.Show(Global.sLanguage[1847], Global.sLanguage[847], MessageBoxButtons.YesNo) == DialogResult.Yes)
				{
					// The pages go to the group whose ControlName is "Default", which is the
					// ControlName that AddDefaultGroup gives.
					Dashboard.Group defaultGroup = (from x in Global.MainDashboard.TabGroups
						where x.ControlName == "Default"
						select x).FirstOrDefault();
					int rowSel = c1FlexGrid1.RowSel;
					if (oldIndex != 0)
					{
						oldIndex--;
					}
					// The row-change handler is unhooked only while the row is removed, so it does
					// not run for this change.
					c1FlexGrid1.BeforeRowColChange -= C1FlexGrid1_BeforeRowColChange;
					c1FlexGrid1.Rows.Remove(rowSel);
					c1FlexGrid1.BeforeRowColChange += C1FlexGrid1_BeforeRowColChange;
					// The pages are reversed and each one is inserted before the current first
					// Default page, so they end up in their original order ahead of the Default
					// pages. For example, P1,P2,P3 with D1 become P3,D1, then P2,P3,D1, then
					// P1,P2,P3,D1. After the reverse, the last entry is the original first page,
					// so it becomes the group's FirstPageId.
					list.Reverse();
					defaultGroup.FirstPageId = list[list.Count - 1].Id;
					foreach (Pages pg in list)
					{
						Global.MainDashboard.PageList.Remove(pg);
						// This search runs after pg is removed but before pg is renamed, so pg is
						// not found as its own anchor. Pages moved earlier in the loop are found,
						// because they are already named "Default".
						Pages firstPage = (from x in Global.MainDashboard.PageList
							where x.GroupName == "Default"
							select x).FirstOrDefault();
						int firstPageIndex = Global.MainDashboard.PageList.IndexOf(firstPage);
						pg.GroupName = "Default";
						// If Default has no pages yet, the first moved page is appended at the
						// end, and the following pages are inserted before it.
						if (firstPageIndex == -1)
						{
							Global.MainDashboard.PageList.Add(pg);
						}
						else
						{
							Global.MainDashboard.PageList.Insert(firstPageIndex, pg);
						}
						// A page's tab is found by matching the tab's Tag text to the page Id. The
						// tab is then moved in the same way as the page, before the tab of the
						// anchor page or at the end.
						C1DockingTabPage tabPage = (from x in form.c1DockingTab1.Controls.OfType<C1DockingTabPage>()
							where x.Tag.ToString() == pg.Id
							select x).FirstOrDefault();
						form.c1DockingTab1.TabPages.Remove(tabPage);
						int firstTabIndex = -1;
						if (firstPage != null)
						{
							C1DockingTabPage firstTabPage = (from x in form.c1DockingTab1.Controls.OfType<C1DockingTabPage>()
								where x.Tag.ToString() == firstPage.Id
								select x).FirstOrDefault();
							firstTabIndex = form.c1DockingTab1.TabPages.IndexOf(firstTabPage);
						}
						if (firstTabIndex == -1)
						{
							form.c1DockingTab1.TabPages.Add(tabPage);
						}
						else
						{
							form.c1DockingTab1.TabPages.Insert(firstTabIndex, tabPage);
						}
					}
					// The group is removed only after all its pages have been moved out of it.
					Global.MainDashboard.TabGroups.Remove(group);
					Global.MainDashboard.DrawPagesGroup(o, defaultGroup.ControlName);
					Dashboard.Selection.SetSelectionGroups(defaultGroup.ControlName);
					userPropertyGrid.SelectedObject = defaultGroup;
					userPropertyGrid.TagPG = null;
					userPropertyGrid.Refreshc1Combo(defaultGroup.ControlName + " " + Resources.GroupName);
					FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
					c1DockingTabPage1.CaptionText = "";
					c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " + Translation.GetCaption(Global.MainDashboard.TabGroups[c1FlexGrid1.RowSel]) + " - Edit Mode";
					SetGroupDeleteEditEnabled();
					SetPageButtonsEnabled(enabled: false);
					c1DockingTabPage5.Focus();
					// Selects the Default row by its edit-mode caption text, searching column 0
					// from row 0.
					c1FlexGrid1.Row = c1FlexGrid1.FindRow(Translation.GetCaption(defaultGroup) + " [" + defaultGroup.ControlName + "]", 0, 0, false);
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void toolStripButton1_Click(object sender, EventArgs e)
		{
			try
			{
				c1DockingTabPage5.Focus();
				int rowSel = c1FlexGrid1.RowSel;
				// Moves the group up one place, in the collection and in the grid together. For
				// example, rowSel 3 moves to 2, while row 0 stays at 0.
				int newRow = ((rowSel > 0) ? (rowSel - 1) : 0);
				Dashboard.Group group = Global.MainDashboard.TabGroups[rowSel];
				Global.MainDashboard.TabGroups.Remove(group);
				Global.MainDashboard.TabGroups.Insert(newRow, group);
				group.Selected = true;
				// The row-change handler is unhooked during the move, so it does not run for this
				// programmatic change.
				c1FlexGrid1.BeforeRowColChange -= C1FlexGrid1_BeforeRowColChange;
				c1FlexGrid1.Rows.Move(rowSel, newRow);
				c1FlexGrid1.BeforeRowColChange += C1FlexGrid1_BeforeRowColChange;
				oldIndex = newRow;
				FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void toolStripButton2_Click(object sender, EventArgs e)
		{
			c1DockingTabPage5.Focus();
			int rowSel = c1FlexGrid1.RowSel;
			// Moves the group down one place, stopping at the last row. With 5 rows, rowSel 2
			// becomes 3, rowSel 3 becomes 4, and rowSel 4 stays at 4.
			int newRow = ((rowSel < c1FlexGrid1.Rows.Count - 2) ? (rowSel + 1) : (c1FlexGrid1.Rows.Count - 1));
			Dashboard.Group group = Global.MainDashboard.TabGroups[rowSel];
			Global.MainDashboard.TabGroups.Remove(group);
			Global.MainDashboard.TabGroups.Insert(newRow, group);
			group.Selected = true;
			c1FlexGrid1.BeforeRowColChange -= C1FlexGrid1_BeforeRowColChange;
			c1FlexGrid1.Rows.Move(rowSel, newRow);
			c1FlexGrid1.BeforeRowColChange += C1FlexGrid1_BeforeRowColChange;
			oldIndex = newRow;
			FGFunctions.setUpDownEnabled(c1FlexGrid1, toolStripButton1, toolStripButton2);
		}

		private void C1FlexGrid1_OwnerDrawCell(object sender, OwnerDrawCellEventArgs e)
		{
			// Column 1 holds IsDefault. The default group's row is drawn light gray only in edit
			// mode, and every other case uses the black style.
			if (Convert.ToBoolean(c1FlexGrid1[e.Row, 1]))
			{
				if (Global.IsEditMode)
				{
					e.Style = CustomStyle;
				}
				else
				{
					e.Style = DefaultStyle;
				}
			}
			else
			{
				e.Style = DefaultStyle;
			}
		}

		private void C1FlexGrid1_MouseDown(object sender, MouseEventArgs e)
		{
			c1FlexGrid1.HighLight = HighLightEnum.Always;
			// Page buttons are disabled on any mouse press, even one that does not land on a cell.
			SetPageButtonsEnabled(enabled: false);
			if (e.Button == MouseButtons.Left && c1FlexGrid1.HitTest(e.X, e.Y).Type == HitTestTypeEnum.Cell)
			{
				int rowSel = c1FlexGrid1.RowSel;
				if (Global.IsEditMode)
				{
					// A group that is not yet selected clears the selection through s. It then
					// becomes the selected group and is shown in the property grid.
					if (!Global.MainDashboard.TabGroups[rowSel].Selected)
					{
						s.RemoveSelection();
						Dashboard.Selection.SetSelectionGroups(Global.MainDashboard.TabGroups[rowSel].ControlName);
						userPropertyGrid.FillComboBoxControlsOrGroups(true);
						userPropertyGrid.SelectedObject = Global.MainDashboard.TabGroups[rowSel];
						userPropertyGrid.TagPG = null;
					}
					// Only non-default rows can be renamed, and only in edit mode.
					c1FlexGrid1.Rows[rowSel].AllowEditing = !Global.MainDashboard.TabGroups[rowSel].IsDefault;
				}
				else
				{
					c1FlexGrid1.Rows[rowSel].AllowEditing = false;
				}
			}
			// rowIndex is set to 0 when a group is added and reset to -1 when the pointer leaves
			// the grid. Until then, the next click copies it into oldIndex.
			if (rowIndex != -1)
			{
				oldIndex = rowIndex;
			}
		}

		private void C1FlexGrid1_MouseLeave(object sender, EventArgs e)
		{
			rowIndex = -1;
		}
	}
}
