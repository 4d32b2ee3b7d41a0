/*
 * Edits the settings and version data of the open dashboard file in a modal dialog. On load, Init
 * copies Global.MainDashboard.Configuration into the Settings tab and Global.VersionDB into the
 * Version tab, fills the full menu tree and the file's menu tree, then localizes the captions.
 * bInit turns true only after that, so the handlers that act on the live dashboard stay idle while
 * the controls are being filled. Panel dock and size changes reach the owning form at once, and
 * Cancel undoes them from values captured at Init. The other choices reach the configuration and
 * VersionDB only through Save, which the Ok buttons call.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Input;
using HwParameters;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.PropertyForms;
using WinDashboard.Properties;
using Image = System.Drawing.Image;

namespace WinDashboard.PropertyForms
{
	/// <summary>
	/// Reads and writes shared state through Global, so it works on whichever dashboard and
	/// VersionDB are current when it is shown.
	/// </summary>
	public class FrmConfig : Form
	{
		/// <summary>
		/// Height of the button bar row in MainTablePanel. It matches the designer's absolute row
		/// height, so the row can be set back after version-only mode collapsed it to 0.
		/// </summary>
		private const int lDefaultPanelHeight = 65;
		/// <summary>
		/// Owning dashboard form. Its c1CommandDock1 is resized and redocked while the dialog is
		/// open, so it must be assigned before the dialog loads.
		/// </summary>
		internal DashboardForm form;

		/// <summary>
		/// Set only when Save reaches its end without an exception. The Ok buttons (c1Button2 and
		/// c1Button6) close the dialog only then.
		/// </summary>
		private bool formSave;
		/// <summary>
		/// False until Init has filled every control. The radio and icon handlers check it, so that
		/// setting Checked or SelectedIndex during loading does not move the dashboard panel or
		/// swap the icon.
		/// </summary>
		private bool bInit;
		/// <summary>
		/// Set after an icon file is chosen. It tells the next selection change to keep the file's
		/// image as "Current" instead of copying a built-in icon.
		/// </summary>
		private bool bUserIcon;

		/// <summary>
		/// These four fields mirror the Show check boxes through their CheckedChanged handlers, and
		/// Save reads them rather than the boxes. They start false, so a box that Init leaves
		/// unchecked raises no event and still agrees.
		/// </summary>
		private Boolean bShowGroups;
		private Boolean bShowOverview;
		private Boolean bShowOverviewTabs;
		private Boolean bShowStandartTabs;

		/// <summary>
		/// Set by the caller before the dialog loads. When true, Init hides the button bar and
		/// Settings tab, and Save leaves the dashboard configuration untouched.
		/// </summary>
		internal bool bOnlyVersion;
		/// <summary>
		/// Panel size as read at Init. Cancel puts it back into the configuration, the box and the
		/// dock.
		/// </summary>
		private int panelWidth;

		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.GroupBox groupBox2;
		private C1.Win.C1Input.C1Button c1Button1;
		private C1.Win.C1Input.C1Button c1Button2;
		private System.Windows.Forms.GroupBox groupBox1;
		private System.Windows.Forms.CheckBox checkBox1;
		private System.Windows.Forms.GroupBox groupBox3;
		private System.Windows.Forms.RadioButton radioButton2;
		private System.Windows.Forms.RadioButton radioButton1;
		private System.Windows.Forms.CheckBox checkBox2;
		private System.Windows.Forms.CheckBox checkBox4;
		private System.Windows.Forms.CheckBox checkBox3;
		private C1.Win.C1Command.C1DockingTab c1DockingTab1;
		private C1.Win.C1Command.C1DockingTabPage c1DockingTabPage1;
		private C1.Win.C1Command.C1DockingTabPage c1DockingTabPage2;
		private C1.Win.C1Command.C1DockingTabPage c1DockingTabPage3;
		private System.Windows.Forms.GroupBox groupBox4;
		private C1.Win.C1Input.C1TextBox c1TextBox1;
		private C1.Win.C1Input.C1Button c1Button4;
		private C1.Win.C1Input.C1Button c1Button3;
		/// <summary>
		/// treeView1 shows every menu item from Global.AllMenu, and treeView2 shows the menu stored
		/// for this file. Add copies nodes from the first to the second.
		/// </summary>
		private System.Windows.Forms.TreeView treeView1;
		private System.Windows.Forms.TreeView treeView2;
		private ImageList imageList1;
		private C1.Win.C1Input.C1Button c1Button5;
		private GroupBox groupBox5;
		private CheckBox checkBox7;
		private CheckBox checkBox6;
		private CheckBox checkBox5;
		private C1.Win.C1Input.C1TextBox c1TextBox5;
		private C1.Win.C1Input.C1Label c1Label4;
		private C1.Win.C1Input.C1TextBox c1TextBox4;
		private C1.Win.C1Input.C1Label c1Label3;
		private C1.Win.C1Input.C1TextBox c1TextBox3;
		private C1.Win.C1Input.C1Label c1Label2;
		private C1.Win.C1Input.C1TextBox c1TextBox2;
		private C1.Win.C1Input.C1Label c1Label1;
		private C1.Win.C1Input.C1Label c1Label7;
		private System.Windows.Forms.PictureBox pictureBox1;
		private C1ComboBox c1ComboBox2;
		/// <summary>
		/// Icon choices keyed by name, plus a "Current" entry that always holds the image shown for
		/// the file.
		/// </summary>
		private System.Windows.Forms.ImageList imageList2;
		private C1.Win.C1FlexGrid.C1FlexGrid c1FlexGrid1;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private C1.Win.C1Input.C1Label c1Label5;
		private C1.Win.C1Input.C1TextBox c1TextBox6;
		private C1.Win.C1Input.C1Button c1Button6;
		private C1.Win.C1Input.C1TextBox c1TextBox7;
		private C1.Win.C1Input.C1Label c1Label6;
		private TableLayoutPanel MainTablePanel;

		public FrmConfig()
		{
			InitializeComponent();
		}

		private void Init()
		{
			try
			{
				// Version-only mode collapses row 0 to zero height, which hides the Cancel/Accept
				// bar. That leaves c1Button6 on the Version tab as the only way to save.
				if (bOnlyVersion)
				{
					groupBox2.Visible = false;
					c1DockingTabPage1.TabVisible = false;
					MainTablePanel.RowStyles[0].Height = 0;
				}
				else
				{
					MainTablePanel.RowStyles[0].Height = lDefaultPanelHeight;

					groupBox2.Visible = true;
					c1DockingTabPage1.TabVisible = true;

					// Setting Checked raises the CheckedChanged handlers, which copy the values
					// into the bShow fields that Save writes back.
					checkBox1.Checked = Global.MainDashboard.Configuration.ShowTabsOvewView;
					checkBox2.Checked = Global.MainDashboard.Configuration.ShowTabsStandart;
					checkBox3.Checked = Global.MainDashboard.Configuration.ShowOvewView;
					checkBox4.Checked = Global.MainDashboard.Configuration.ShowGroups;
					c1TextBox1.Value = Global.MainDashboard.Configuration.LeftPanelWidth.ToString();
					// Kept so that Cancel can put the panel size back after a live resize from the
					// Enter key or a dock switch.
					panelWidth = Global.MainDashboard.Configuration.LeftPanelWidth;

					switch (Global.MainDashboard.Configuration.PanelDock)
					{
						case PanelDock.Left:
							radioButton1.Checked = true;
							// SetLanguageText, called below, overwrites this caption with the
							// localized text.
							groupBox4.Text = "Overview width";
							break;
						case PanelDock.Bottom:
							radioButton2.Checked = true;
							groupBox4.Text = "Overview height";
							break;
					}
				}

				// The mask and the Tag on c1TextBox7 follow the length of the stored version
				// string. For "12.34.56" (8 characters) the second dot sits at index 5; for
				// "12.3.45" it sits at index 4. The key handlers and Validating of c1TextBox7 use
				// this Tag to find where the last part starts.
				if (Global.VersionDB.sSoftwareVersionName.Length == 8)
				{
					c1TextBox3.EditMask  = "00\\.00\\.00";
					c1TextBox7.EditMask = "00\\.00\\.00";
					c1TextBox7.Tag = 5;
				}
				else
				{
					c1TextBox3.EditMask  = "00\\.0\\.00";
					c1TextBox7.EditMask = "00\\.0\\.00";
					c1TextBox7.Tag = 4;
				}

				// Order matters here. InitVersion writes English names into the tooltip grid and
				// SetLanguageText runs afterwards, so the localized captions win.
				LoadAllMenu();
				loadIcons();
				InitVersion();

				SetLanguageText();
				// Reached only when nothing above threw. After a failure bInit stays false, and
				// the radio and icon handlers keep doing nothing.
				bInit = true;
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		/// <summary>
		/// Pulls every caption from Global.sLanguage by fixed index, then renames the menu tree
		/// nodes to the current language.
		/// </summary>
		public void SetLanguageText()
		{

			c1Button1.Text = Global.sLanguage[1560];
			c1Button2.Text = Global.sLanguage[1980];
			Text = Global.sLanguage[141];


			groupBox5.Text = Global.sLanguage[534];
			c1Label1.Value = Global.sLanguage[268];
			c1Label2.Value = Global.sLanguage[267];
			c1Label3.Value = Global.sLanguage[1824] + " dsh";
			c1Label4.Value = Global.sLanguage[839];
			c1Label5.Value = Global.sLanguage[1825];
			c1Label6.Value = Global.sLanguage[1917];

			checkBox5.Text = Global.sLanguage[877];
			checkBox6.Text = Global.sLanguage[345];
			checkBox7.Text = "UDP";

			c1DockingTabPage1.Text = Global.sLanguage[141];
			c1DockingTabPage3.Text = Global.sLanguage[1824];

			// Row 0 and column 0 hold the grid headers. Rows 1 to 5 of column 1 hold one tooltip
			// per language, and Save reads them back by the same row numbers.
			c1FlexGrid1[0, 0] = Global.sLanguage[150];
			c1FlexGrid1[1, 0] = Global.sLanguage[142];
			c1FlexGrid1[2, 0] = Global.sLanguage[143];
			c1FlexGrid1[3, 0] = Global.sLanguage[412];
			c1FlexGrid1[4, 0] = Global.sLanguage[144];
			c1FlexGrid1[5, 0] = Global.sLanguage[1060];
			c1FlexGrid1[0, 1] = Global.sLanguage[112];

			groupBox1.Text = Global.sLanguage[1827];
			checkBox3.Text = Global.sLanguage[273];
			checkBox4.Text = Global.sLanguage[1815];
			checkBox1.Text = Global.sLanguage[273] + " - " + Global.sLanguage[1575];
			checkBox2.Text = Global.sLanguage[1561] + " - " + Global.sLanguage[1575];

			// Replaces the width or height caption that Init chose from the dock side with a
			// combined localized caption.
			groupBox4.Text = Global.sLanguage[273] + " (" + Global.sLanguage[1828] + "/" + Global.sLanguage[1830] + ")";

			groupBox3.Text = Global.sLanguage[1829];
			radioButton1.Text = Global.sLanguage[1608];
			radioButton2.Text = Global.sLanguage[1831];
			renameMenu();
		}

		private void FrmConfiguration_Load(object sender, System.EventArgs e)
		{
			// Init runs before the TextChanged subscription. Filling c1TextBox3 in InitVersion
			// therefore does not also rewrite the previous-version box.
			Init();

			this.AcceptButton = c1Button2;
			this.CancelButton = c1Button1;

			c1TextBox3.TextChanged += C1TextBox3_TextChanged;
		}

		/// <summary>
		/// Keeps the previous version in step with the current one. It copies the first two parts
		/// over, and takes the last part only when the new one is numerically smaller. For example,
		/// with current "12.3.45" and previous "11.2.50" the result is "12.3.45"; with previous
		/// "11.2.40" it is "12.3.40".
		/// </summary>
		private void C1TextBox3_TextChanged(object sender, EventArgs e)
		{
			try
			{
				string[] sVersionHW = c1TextBox3.Text.Split('.');
				string[] sVersionPrevHW = c1TextBox7.Text.Split('.');

				for (int i = 0; i < 2; i++)
				{
					if (sVersionHW[i] != sVersionPrevHW[i])
					{
						sVersionPrevHW[i] = sVersionHW[i];
					}
				}
				if (sVersionPrevHW[2] != sVersionHW[2])
				{
					try
					{
						// A last part that is not a number is caught by the empty handler, and the
						// previous last part stays as it was.
						if (Convert.ToInt16(sVersionHW[2]) < Convert.ToInt16(sVersionPrevHW[2]))
							sVersionPrevHW[2] = sVersionHW[2];
					}
					catch (Exception ex)
					{

					}
				}
				c1TextBox7.Value = sVersionPrevHW[0] + "." + sVersionPrevHW[1] + "." + sVersionPrevHW[2];

			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void FrmConfiguration_KeyDown(object sender, KeyEventArgs e)
		{
			// KeyPreview is on, so the form sees Ctrl+Q before the focused control and hands it to
			// the global key handler.
			if (e.KeyCode == Keys.Q && e.Modifiers == Keys.Control)
			{
				Form form = this;
				Global.MainParameters.GlobalKeyHandler.Invoke(e, out form);
			}
		}

		private void c1Button1_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Re-checking the radio button that matches the stored dock raises its
				// CheckedChanged while bInit is true. That handler reads c1TextBox1, already reset
				// to panelWidth, and calls SetPanelDock, which puts the dashboard panel back where
				// it was.
				if (!bOnlyVersion)
				{
					checkBox1.Checked = Global.MainDashboard.Configuration.ShowTabsOvewView;
					checkBox2.Checked = Global.MainDashboard.Configuration.ShowTabsStandart;
					checkBox3.Checked = Global.MainDashboard.Configuration.ShowOvewView;
					checkBox4.Checked = Global.MainDashboard.Configuration.ShowGroups;
					// Stores the width read at Init back into the configuration and applies it to
					// the dock along the side it is on.
					Global.MainDashboard.Configuration.LeftPanelWidth = panelWidth;
					c1TextBox1.Value = panelWidth.ToString();
					switch (Global.MainDashboard.Configuration.PanelDock)
					{
						case PanelDock.Left:
							radioButton1.Checked = true;
							groupBox4.Text = "Overview width";
							form.c1CommandDock1.Width = panelWidth;
							break;
						case PanelDock.Bottom:
							radioButton2.Checked = true;
							groupBox4.Text = "Overview height";
							form.c1CommandDock1.Height = panelWidth;
							break;
					}
				}

				this.Close();
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}

		}

		private void c1Button2_Click(object sender, System.EventArgs e)
		{
			// An empty title blocks saving. The warning is shown, and nothing is written.
			if (c1TextBox6.Text.Length == 0)
				MessageBox.Show (Global.sLanguage[1849], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
			else
			{
				Save();
				// formSave is set only at the very end of Save. If any step throws, the error is
				// shown and the dialog stays open.
				if (formSave)
					this.Close();
			}
		}

		private void Save()
		{
			try
			{
				if (!bOnlyVersion)
				{
					// Only the checked radio button assigns the dock side. If neither is checked,
					// the stored side is kept.
					if (radioButton1.Checked == true)
					{
						Global.MainDashboard.Configuration.PanelDock = PanelDock.Left;
					}
					if (radioButton2.Checked == true)
					{
						Global.MainDashboard.Configuration.PanelDock = PanelDock.Bottom;
					}

					Global.MainDashboard.Configuration.ShowTabsOvewView = bShowOverviewTabs;
					Global.MainDashboard.Configuration.ShowTabsStandart = bShowStandartTabs;
					Global.MainDashboard.Configuration.ShowOvewView = bShowOverview;
					Global.MainDashboard.Configuration.ShowGroups = bShowGroups;

					// Convert.ToInt16 throws on text that is not a number or lies outside
					// -32768..32767. The catch below then skips the rest of Save.
					Global.MainDashboard.Configuration.LeftPanelWidth = Convert.ToInt16(c1TextBox1.Value);

					switch (Global.MainDashboard.Configuration.PanelDock)
					{
						case PanelDock.Left:
							form.c1CommandDock1.Width = Global.MainDashboard.Configuration.LeftPanelWidth;
							break;
						case PanelDock.Bottom:
							form.c1CommandDock1.Height = Global.MainDashboard.Configuration.LeftPanelWidth;
							break;
					}

					// The left panel counts as visible when the dashboard's docking tab is not set
					// to auto-hide.
					Global.LeftPanelVisible = !form.c1DockingTab3.AutoHiding;
				}
				Global.VersionDB.sSoftwareVersionName = c1TextBox3.Value.ToString();
				// Only the last part of the previous version is stored. InitVersion rebuilds the
				// first two parts from the current version when the dialog opens.
				string[] prev = c1TextBox7.Text.Split('.');                
				Global.VersionDB.SoftwareVersionNamePrevious = prev[2];

				Global.VersionDB.FileId = Global.MainDashboard.FileId;
				Global.VersionDB.ModifiedDate = DateTime.Now.ToString(ConfigPackager.sDateFormat);

				// At least one communication type must stay allowed. If all three are unchecked,
				// the first one is checked before the flags are stored.
				if (!checkBox5.Checked && !checkBox6.Checked && !checkBox7.Checked)
				{
					checkBox5.Checked = true;
				}

				Global.VersionDB.AllowTypeComm[0] = checkBox5.Checked;
				Global.VersionDB.AllowTypeComm[1] = checkBox6.Checked;
				Global.VersionDB.AllowTypeComm[2] = checkBox7.Checked;

				Global.VersionDB.IconOfFile = null;

				Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_German] = c1FlexGrid1[1, 1].ToString();
				Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_English] = c1FlexGrid1[2, 1].ToString();
				Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_Russian] = c1FlexGrid1[3, 1].ToString();
				Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_French] = c1FlexGrid1[4, 1].ToString();
				Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_Chinese] = c1FlexGrid1[5, 1].ToString();

				// The masked text splits into three numbers; for example, "12.3.45" gives 12, 3
				// and 45.
				string[] sVersionSW = c1TextBox3.Text.Split('.');
				Global.VersionDB.sSwVersion.lCustomer = Convert.ToInt32(sVersionSW[0]);
				Global.VersionDB.sSwVersion.lVariant = Convert.ToInt32(sVersionSW[1]);
				Global.VersionDB.sSwVersion.lChangeIndex = Convert.ToInt32(sVersionSW[2]);

				Global.VersionDB.Title = c1TextBox6.Text;

				// The stored menu list is rebuilt from treeView2 on every save, so removed nodes
				// vanish and added ones appear.
				if (Global.VersionDB.MenuItems == null)
					Global.VersionDB.MenuItems = new List<DBMenuItem>();
				else
					Global.VersionDB.MenuItems.Clear();

				DBMenuItem dbMenuItem;
				foreach (TreeNode rootNode in treeView2.Nodes)
				{

					DBMenuItem rootItem = new DBMenuItem
					{
						Name = ((DBMenuItem)rootNode.Tag).Name,
						ParentName = ((DBMenuItem)rootNode.Tag).ParentName,
						IsBase = ((DBMenuItem)rootNode.Tag).IsBase
					};

					// Only second-level nodes that are not base items are written. Base items come
					// back from Global.AllMenu through loadBaseMenu, and loadPackagerMenu then
					// adds the stored ones on top.
					foreach (TreeNode childNode in rootNode.Nodes)
					{
						if (!((DBMenuItem)childNode.Tag).IsBase)
						{
							dbMenuItem = new DBMenuItem
							{
								Name = ((DBMenuItem)childNode.Tag).Name,
								ParentName = ((DBMenuItem)childNode.Tag).ParentName,
								IsBase = ((DBMenuItem)childNode.Tag).IsBase
							};
							Global.VersionDB.MenuItems.Add(dbMenuItem);
						}
					}
				}

				formSave = true;

			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		/// <summary>
		/// Each dock switch raises CheckedChanged on both buttons. Only the one that became checked
		/// acts, and only after Init has finished.
		/// </summary>
		private void radioButton1_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioButton1.Checked && bInit)
			{
				Int16 width;
				// Text that does not parse as Int16 leaves the form's panel width unchanged, and
				// the dock side still switches.
				if (Int16.TryParse(c1TextBox1.Text, out width))
					form.LeftPanelWidth = width;
				groupBox4.Text = "Overview width";
				form.SetPanelDock(PanelDock.Left);
			}
		}

		private void radioButton2_CheckedChanged(object sender, System.EventArgs e)
		{
			if (radioButton2.Checked && bInit)
			{
				Int16 width;
				if (Int16.TryParse(c1TextBox1.Text, out width))
					form.LeftPanelWidth = width;
				groupBox4.Text = "Overview height";
				form.SetPanelDock(PanelDock.Bottom);
			}
		}

		private void checkBox1_CheckedChanged(object sender, System.EventArgs e)
		{
			bShowOverviewTabs = checkBox1.Checked;
		}

		private void checkBox2_CheckedChanged(object sender, System.EventArgs e)
		{
			bShowStandartTabs = checkBox2.Checked;
		}

		private void checkBox3_CheckedChanged(object sender, System.EventArgs e)
		{
			bShowOverview = checkBox3.Checked;
			// Overview tabs depend on the overview. Unchecking it disables the tabs option and
			// clears it, which also clears bShowOverviewTabs through its handler.
			checkBox1.Enabled = bShowOverview;
			if (!checkBox1.Enabled)
				checkBox1.Checked = false;
		}

		private void checkBox4_CheckedChanged(object sender, System.EventArgs e)
		{
			bShowGroups = checkBox4.Checked;
		}

		private void c1TextBox1_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Enter applies the typed size to the dashboard dock at once, as width for the left
			// side and as height for the bottom. Text that does not parse as Int16 is ignored.
			// Cancel undoes the change using panelWidth.
			if (e.KeyChar == '\r')
			{
				Int16 length;
				if (!Int16.TryParse(c1TextBox1.Text, out length))
					return;
				if (radioButton1.Checked)
				{
					form.c1CommandDock1.Width = length;
				}
				if (radioButton2.Checked)
				{
					form.c1CommandDock1.Height = length;
				}
			}
		}

		// Menu management
		private void setDeleteEnabled(bool enabled)
		{
			c1Button4.Enabled = enabled;
		}

		/// <summary>
		/// Fills treeView1 with up to three levels from Global.AllMenu after FillMenuForDB has
		/// refreshed that list. Roots have an empty ParentName, and each lower level matches
		/// ParentName to the name of the node above it.
		/// </summary>
		private void LoadAllMenu()
		{
			try
			{
				setDeleteEnabled(false);
				treeView1.Nodes.Clear();
				Global.MainParameters.FillMenuForDB.Invoke();
				var parents = new List<DBMenuItem>();
				List<DBMenuItemFull> topLevels = Global.AllMenu.Where(x => x.ParentName == "").ToList();
				List<DBMenuItemFull> libElements = new List<DBMenuItemFull>();
				List<DBMenuItemFull> libElements2 = new List<DBMenuItemFull>();
				foreach (var topItem in topLevels)
				{
					parents.Add(topItem);
					TreeNode topNode = new TreeNode { Text = topItem.Text, Name = topItem.Name, Tag = topItem };
					// Nodes use the image keyed by their own item name. When imageList1 has no
					// such key, they fall back to "Empty".
					if ((imageList1.Images.ContainsKey(topItem.Name)))
					{
						topNode.ImageKey = topItem.Name;
						topNode.SelectedImageKey = topItem.Name;
					}
					else
					{
						topNode.ImageKey = "Empty";
						topNode.SelectedImageKey = "Empty";
					}

					treeView1.Nodes.Add(topNode);

					foreach (DBMenuItemFull itemDB in Global.AllMenu.Where(x => x.ParentName == topNode.Name).ToList())
					{
						TreeNode childNode = new TreeNode { Text = itemDB.Text, Name = itemDB.Name, Tag = itemDB };
						if ((imageList1.Images.ContainsKey(itemDB.Name)))
						{
							childNode.ImageKey = itemDB.Name;
							childNode.SelectedImageKey = itemDB.Name;
						}
						else
						{
							childNode.ImageKey = "Empty";
							childNode.SelectedImageKey = "Empty";
						}

						treeView1.Nodes[topNode.Name].Nodes.Add(childNode);

						foreach (DBMenuItemFull subItem in Global.AllMenu.Where(x => x.ParentName == ((DBMenuItem)itemDB).Name))
						{
							TreeNode subNode = new TreeNode { Text = subItem.Text, Name = subItem.Name, Tag = subItem };
							if ((imageList1.Images.ContainsKey(subItem.Name)))
							{
								subNode.ImageKey = subItem.Name;
								subNode.SelectedImageKey = subItem.Name;
							}
							else
							{
								subNode.ImageKey = "Empty";
								subNode.SelectedImageKey = "Empty";
							}

							treeView1.Nodes[topNode.Name].Nodes[childNode.Name].Nodes.Add(subNode);
						}
					}
				}

				// The first root is preselected so that Add has a node to work on.
				if (treeView1.Nodes.Count != 0)
				{
					treeView1.SelectedNode = treeView1.Nodes[0];
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		/// <summary>
		/// Rebuilds treeView2 with only the base items, at two levels, and discards whatever was
		/// there. The BaseMenu button uses it as a reset.
		/// </summary>
		private void loadBaseMenu()
		{
			TreeNode topNode;
			TreeNode childNode;
			treeView2.Nodes.Clear();
			Global.MainParameters.FillMenuForDB.Invoke();
			List<DBMenuItemFull> topLevels = Global.AllMenu.Where(x => x.ParentName == "" && x.IsBase).ToList();
			List<DBMenuItemFull> libElements;
			foreach (DBMenuItemFull topItem in topLevels)
			{
				topNode = new TreeNode { Text = topItem.Text, Name = topItem.Name, Tag = topItem };

				if ((imageList1.Images.ContainsKey(topItem.Name)))
				{
					topNode.ImageKey = topItem.Name;
					topNode.SelectedImageKey = topItem.Name;
				}
				else
				{
					topNode.ImageKey = "Empty";
					topNode.SelectedImageKey = "Empty";
				}
				treeView2.Nodes.Add(topNode);

				foreach (DBMenuItemFull itemDB in Global.AllMenu.Where(x => x.ParentName == topNode.Name && x.IsBase))
				{
					childNode = new TreeNode { Text = itemDB.Text, Name = itemDB.Name, Tag = itemDB };
					if ((imageList1.Images.ContainsKey(itemDB.Name)))
					{
						childNode.ImageKey = itemDB.Name;
						childNode.SelectedImageKey = itemDB.Name;
					}
					else
					{
						childNode.ImageKey = "Empty";
						childNode.SelectedImageKey = "Empty";
					}
					treeView2.Nodes[topNode.Name].Nodes.Add(childNode);
				}
			}
		}

		private void loadPackagerMenu()
		{
			TreeNode topNode;
			TreeNode childNode;
			try
			{
				// Stored items come in two passes: roots first, then children. When a child
				// arrives before its parent exists in treeView2, the parent is created on demand.
				List<DBMenuItem> topItems = Global.VersionDB.MenuItems.Where(x => x.ParentName == "").ToList();
				List<DBMenuItem> childItems;
				DBMenuItemFull mnuitm;
				foreach (DBMenuItem mpr in topItems)
				{
					topNode = new TreeNode();
					mnuitm = Global.AllMenu.Where(x => x.Name == mpr.Name).FirstOrDefault();
					topNode.Text = mnuitm.Text;
					topNode.Name = mnuitm.Name;
					topNode.Tag = mnuitm;

					if ((imageList1.Images.ContainsKey(mpr.Name)))
					{
						topNode.ImageKey = mpr.Name;
						topNode.SelectedImageKey = mpr.Name;
					}
					else
					{
						topNode.ImageKey = "Empty";
						topNode.SelectedImageKey = "Empty";
					}

					treeView2.Nodes.Add(topNode);

				}

				childItems = Global.VersionDB.MenuItems.Where(x => x.ParentName != "").ToList();

				foreach (DBMenuItem mch in childItems)
				{
					childNode = new TreeNode();
					// The text is taken from the matching full item in Global.AllMenu. The Tag
					// keeps the stored DBMenuItem, so IsBase comes from the saved data.
					mnuitm = Global.AllMenu.Where(x => x.Name == mch.Name).FirstOrDefault();
					childNode.Text = mnuitm.Text;
					childNode.Name = mch.Name;
					childNode.Tag = mch;

					if ((imageList1.Images.ContainsKey(mch.Name)))
					{
						childNode.ImageKey = mch.Name;
						childNode.SelectedImageKey = mch.Name;
					}
					else
					{
						childNode.ImageKey = "Empty";
						childNode.SelectedImageKey = "Empty";
					}



					if (treeView2.Nodes.Find(mch.ParentName, true).ToList().Count() == 0)
					{
						mnuitm = Global.AllMenu.Where(x => x.Name == mch.ParentName).FirstOrDefault();
						TreeNode nodeMenu = new TreeNode();
						nodeMenu.Text = mnuitm.Text;
						nodeMenu.Name = mnuitm.Name;
						nodeMenu.Tag = mnuitm;
						// The created parent is placed at the position the same-named root holds
						// in treeView1, so the order follows the full menu.
						treeView2.Nodes.Insert(treeView1.Nodes.Find(mch.ParentName, false).FirstOrDefault().Index, nodeMenu);

					}
					treeView2.Nodes[mch.ParentName].Nodes.Add(childNode);


				}

				if (treeView2.Nodes.Count != 0)
				{
					treeView2.SelectedNode = treeView2.Nodes[0];
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void renameMenu()
		{
			// RenameMenu updates the texts in Global.AllMenu first. Find with false then matches
			// only the root nodes of treeView1.
			Global.MainParameters.RenameMenu.Invoke();

			List<TreeNode> foundNodes;
			foreach (DBMenuItemFull itemDB in Global.AllMenu)
			{
				foundNodes = treeView1.Nodes.Find(itemDB.Name, false).ToList();
				foreach (TreeNode node in foundNodes)
				{
					node.Text = itemDB.Text;
				}

			}
		}

		private void treeView2_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
		{
			try
			{
				// Only items that are not base items may be deleted. Selecting a base item
				// disables the Delete button.
				if (((DBMenuItem)e.Node.Tag).IsBase)
					setDeleteEnabled(false);
				else
					setDeleteEnabled(true);
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void c1Button3_Click(object sender, System.EventArgs e)
		{
			try
			{
				// A node not yet in treeView2 is added. A root that is already there is added
				// again, so that its missing children get merged in. Any other duplicate shows a
				// message.
				if (treeView2.Nodes.Find(treeView1.SelectedNode.Name, true).ToList().Count == 0)
				{
					MoveItem(treeView1.SelectedNode, MoveAction.Add);
				}
				else
					if (treeView1.SelectedNode.Parent == null)
				{
					MoveItem(treeView1.SelectedNode, MoveAction.Add);
				}
				else
				{
					MessageBox.Show("This MenuItem is already exists!");
				}

		}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private enum MoveAction
		{
			Add,
			Delete
		}
		/// <summary>
		/// Add copies a node into treeView2 at the index it has in treeView1, creating its parent
		/// from treeView1 when treeView2 lacks it. Delete removes the node from treeView2. Both end
		/// by matching the Delete button to the IsBase flag of the node now selected in treeView2.
		/// </summary>
		private void MoveItem(TreeNode nd, MoveAction action)
		{

			try
			{
				TreeNode moveNode = new TreeNode();
				TreeNode moveNodeClone = new TreeNode();
				TreeNode moveParents = new TreeNode();

				if (action == MoveAction.Add)
				{
					moveNode = (TreeNode)nd.Clone();
					// For a root, only the children missing from treeView2 are cloned. They go
					// under the same-named root, which must already exist in treeView2.
					if (nd.Parent == null)
					{
						foreach (TreeNode child in treeView1.Nodes[nd.Name].Nodes)
						{
							if(treeView2.Nodes.Find(child.Name, true).ToList().Count == 0)
							{ 
							moveNodeClone = (TreeNode)child.Clone();
							treeView2.Nodes[nd.Name].Nodes.Insert(child.Index, moveNodeClone);
						}
					}
				}
					else
                        if (treeView2.Nodes.Find(nd.Parent.Name, true).ToList().Count() == 0)
					{
						moveNodeClone = new TreeNode();
						// The parent copy keeps the text, name, tag and image of the treeView1
						// parent. It goes at root level, or under the grandparent when the parent
						// is itself a child.
						if (nd.Parent.Parent == null)
						{
							moveNodeClone.Text = nd.Parent.Text;
							moveNodeClone.Name = nd.Parent.Name;
							moveNodeClone.Tag = nd.Parent.Tag;
							moveNodeClone.ImageKey = nd.Parent.ImageKey;
							int n = treeView1.Nodes.IndexOf(nd);
							treeView2.Nodes.Insert(nd.Parent.Index, moveNodeClone);
						}
						else
						{
							moveNodeClone.Text = nd.Parent.Text;
							moveNodeClone.Name = nd.Parent.Name;
							moveNodeClone.Tag = nd.Parent.Tag;
							moveNodeClone.ImageKey = nd.Parent.ImageKey;
							treeView2.Nodes[nd.Parent.Parent.Name].Nodes.Insert(nd.Parent.Index, moveNodeClone);
						}
						moveNodeClone.Nodes.Insert(nd.Index, moveNode);
					}
					else
					{
						treeView2.Nodes[nd.Parent.Name].Nodes.Insert(nd.Index, moveNode);
					}


					// After an add, selection moves on in treeView1 to the next sibling, or else
					// to the first child of the parent's next sibling, so repeated clicks walk
					// through the list.
					TreeNode sel = treeView1.SelectedNode.NextNode;
					if (treeView1.SelectedNode.NextNode == null)
					{
						if(treeView1.SelectedNode.Parent.NextNode.Nodes.Count != 0)
						treeView1.SelectedNode = treeView1.SelectedNode.Parent.NextNode.Nodes[0];
					}
					else
					{
						treeView1.SelectedNode = treeView1.SelectedNode.NextNode;
					}
					treeView2.SelectedNode = moveNode;
					treeView2.Update();
					if (((DBMenuItem)treeView2.SelectedNode.Tag).IsBase)
						setDeleteEnabled(false);
					else
						setDeleteEnabled(true);
				}
				else
				{
					treeView2.Nodes.Remove(nd);
					treeView2.Update();
					if (((DBMenuItem)treeView2.SelectedNode.Tag).IsBase)
						setDeleteEnabled(false);
					else
						setDeleteEnabled(true);
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void c1Button4_Click(object sender, System.EventArgs e)
		{
			MoveItem(treeView2.SelectedNode, MoveAction.Delete);
		}

		/// <summary>
		/// Throws away every added item and shows only the base menu again. The stored list changes
		/// only on Save.
		/// </summary>
		private void c1Button5_Click(object sender, System.EventArgs e)
		{
			loadBaseMenu();
		}

		private void InitVersion()
		{

			try
			{
				if (!bOnlyVersion)
				{
					// Outside edit mode the version fields, tooltip grid, communication flags,
					// settings groups and Accept button are locked, so the dialog can only be
					// viewed.
					c1FlexGrid1.Enabled = Global.IsEditMode;
					checkBox5.Enabled = Global.IsEditMode;
					checkBox6.Enabled = Global.IsEditMode;
					checkBox7.Enabled = Global.IsEditMode;
					c1TextBox3.ReadOnly = !Global.IsEditMode;
					c1TextBox4.ReadOnly = !Global.IsEditMode;
					c1TextBox6.ReadOnly = !Global.IsEditMode;					
					c1TextBox7.ReadOnly = !Global.IsEditMode;
					groupBox1.Enabled = Global.IsEditMode;
					groupBox3.Enabled = Global.IsEditMode;
					groupBox4.Enabled = Global.IsEditMode;
					c1Button2.Enabled = Global.IsEditMode;
				}
				c1FlexGrid1[1, 0] = "German";
				c1FlexGrid1[2, 0] = "English";
				c1FlexGrid1[3, 0] = "Russian";
				c1FlexGrid1[4, 0] = "French";
				c1FlexGrid1[5, 0] = "Chinese";
				c1FlexGrid1.Cols[0].Width = 110;
				c1FlexGrid1.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus;
				
				string[] sVersionSW = Global.VersionDB.sSoftwareVersionName.Split('.');

				c1TextBox2.Value = Global.VersionDB.lHardware.ToString("00\\.00");
				c1TextBox3.Value = Global.VersionDB.sSoftwareVersionName;
				c1TextBox5.Value = Global.VersionDB.DongleId;
				c1TextBox6.Value = Global.VersionDB.Title;
				// A stored previous last part greater than the current one is lowered to match.
				// For example, with current "12.3.45" and a stored "50", the previous version
				// becomes "12.3.45".
				if ((Global.VersionDB.SoftwareVersionNamePrevious != null) && (Global.VersionDB.SoftwareVersionNamePrevious.Length != 0) && (sVersionSW[2] != null) && (sVersionSW[2].Length != 0))
				{
					if (Convert.ToInt16(sVersionSW[2]) < Convert.ToInt16(Global.VersionDB.SoftwareVersionNamePrevious))
						Global.VersionDB.SoftwareVersionNamePrevious = sVersionSW[2];
				}
				c1TextBox7.Value = sVersionSW[0] + "." + sVersionSW[1] + "." + Global.VersionDB.SoftwareVersionNamePrevious;

				checkBox5.Checked = Global.VersionDB.AllowTypeComm[0];
				checkBox6.Checked = Global.VersionDB.AllowTypeComm[1];
				checkBox7.Checked = Global.VersionDB.AllowTypeComm[2];

				c1FlexGrid1[1, 1] = Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_German];
				c1FlexGrid1[2, 1] = Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_English];
				c1FlexGrid1[3, 1] = Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_Russian];
				c1FlexGrid1[4, 1] = Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_French];
				c1FlexGrid1[5, 1] = Global.VersionDB.ToolTips[(int)E_Title_ID_Tooltip.E_Chinese];

				// "Current" is rebuilt each time from the file's own icon, or from the "None"
				// image when the file has none, and it is kept as the first combo entry.
				if (c1ComboBox2.Items.Contains("Current"))
					imageList2.Images.RemoveByKey("Current");

				if (Global.VersionDB.IconOfFile != null)
					imageList2.Images.Add("Current", Global.VersionDB.IconOfFile);
				else
					imageList2.Images.Add("Current", imageList2.Images["None"]);

				if (!c1ComboBox2.Items.Contains("Current"))
					c1ComboBox2.Items.Insert(0, "Current");
				pictureBox1.Image = imageList2.Images["Current"];
				c1ComboBox2.SelectedIndex = 0;
				c1ComboBox2.Refresh();

				//fill menus
				treeView2.Nodes.Clear();

				loadBaseMenu();
				loadPackagerMenu();

			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}

		}

		/// <summary>
		/// Adds the "None" image and eight built-in icons under the same keys that the combo box
		/// lists.
		/// </summary>
		private void loadIcons()
		{
			try
			{
				imageList2.Images.Add("None", Resources.None);
				imageList2.Images.Add("DshIco1", Resources.DshIco1);
				imageList2.Images.Add("DshIco2", Resources.DshIco2);
				imageList2.Images.Add("DshIco3", Resources.DshIco3);
				imageList2.Images.Add("DshIco4", Resources.DshIco4);
				imageList2.Images.Add("DshIco5", Resources.DshIco5);
				imageList2.Images.Add("DshIco6", Resources.DshIco6);
				imageList2.Images.Add("DshIco7", Resources.DshIco7);
				imageList2.Images.Add("DshIco8", Resources.DshIco8);

				c1ComboBox2.Items.Add("None");
				for (int i = 1; i <= 8; i++)
				{
					c1ComboBox2.Items.Add("DshIco" + i);
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void c1ComboBox2_SelectedItemChanged(object sender, System.EventArgs e)
		{
			try
			{
				// Picking a built-in icon copies it into "Current" and then selects "Current"
				// again. That nested change stops at the "Current" check, so the handler does not
				// loop.
				if (bInit && c1ComboBox2.SelectedItem.ToString() != "Current")
				{
					if (c1ComboBox2.Items.Contains("Current"))
						imageList2.Images.RemoveByKey("Current");

					// Reached after ModalButtonClick changed the selection away from "Current".
					// The file image is put back, and the flag is cleared so that later picks use
					// the built-in icons.
					if (bUserIcon)
					{
						imageList2.Images.Add("Current", Global.VersionDB.IconOfFile);
						pictureBox1.Image = Global.VersionDB.IconOfFile;
						bUserIcon = false;
					}
					else
					{
						Global.VersionDB.IconName = c1ComboBox2.SelectedItem.ToString();
						imageList2.Images.Add("Current", imageList2.Images[imageList2.Images.IndexOfKey(c1ComboBox2.SelectedItem.ToString())]);
						pictureBox1.Image = imageList2.Images[imageList2.Images.IndexOfKey(c1ComboBox2.SelectedItem.ToString())];
					}

					if (!c1ComboBox2.Items.Contains("Current"))
						c1ComboBox2.Items.Insert(0, "Current");
					c1ComboBox2.SelectedItem = "Current";
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void c1ComboBox2_ModalButtonClick(object sender, System.EventArgs e)
		{
			try
			{
				openFileDialog1.CheckFileExists = true;
				openFileDialog1.CheckPathExists = true;
				openFileDialog1.DefaultExt = Resources.IcoFilter;
				openFileDialog1.Filter = Resources.IcoFilter;
				// The name is cleared before the dialog opens. If the user cancels, FileName stays
				// empty and nothing changes.
				openFileDialog1.FileName = "";
				openFileDialog1.ShowDialog(form);

				if (!string.IsNullOrEmpty(openFileDialog1.FileName))
				{
					if (c1ComboBox2.Items.Contains("Current"))
					{
						c1ComboBox2.Items.Remove("Current");
						imageList2.Images.RemoveByKey("Current");
					}

					c1ComboBox2.Items.Insert(0, "Current");

					Global.VersionDB.IconOfFile = Image.FromFile(openFileDialog1.FileName);
					imageList2.Images.Add("Current", Global.VersionDB.IconOfFile);
					bUserIcon = true;

					// Selecting index 1 and then 0 forces two selection changes. The first runs
					// SelectedItemChanged with bUserIcon set, which stores the file image as
					// "Current".
					c1ComboBox2.SelectedIndex = 1;
					c1ComboBox2.SelectedIndex = 0;

					pictureBox1.Image = Global.VersionDB.IconOfFile;
					Global.VersionDB.IconName = "Current";
				}
			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}
		}

		private void c1TextBox7_Validating(object sender, CancelEventArgs e)
		{
			try
			{
				// Compares only the last part of the two versions, two digits long, starting just
				// after the dot at the Tag index. With Tag 5 and "12.34.56" it reads "56". A
				// previous value greater than the current one keeps the focus in the box. The
				// empty catch lets malformed text pass.
				if (Convert.ToInt16(((C1TextBox)sender).Text.Substring((int)c1TextBox7.Tag + 1, 2)) > Convert.ToInt16(c1TextBox3.Text.Substring((int)c1TextBox7.Tag + 1, 2)))
				{
					MessageBox.Show("Version shoud be earliear than current!");
					e.Cancel = true;
				}
			}
			catch { };
		}

		private void c1TextBox7_KeyDown(object sender, KeyEventArgs e)
		{
			// Only the last part of the previous version can be edited. Delete is blocked before
			// the Tag index, and Backspace up to one past it, so neither can remove a character
			// from the first two parts.
			if (e.KeyCode == Keys.Delete && ((C1TextBox)sender).SelectionStart < (int)c1TextBox7.Tag)
			{
				e.Handled = true;
			}
			else
				if (e.KeyCode == Keys.Back && ((C1TextBox)sender).SelectionStart <= (int)c1TextBox7.Tag + 1)
			{
				e.Handled = true;
			}
		}

		private void c1TextBox7_KeyPress(object sender, KeyPressEventArgs e)
		{
			// Typing is refused while the caret is inside the first two parts.
			if (((C1TextBox)sender).SelectionStart < (int)c1TextBox7.Tag)
			{
				e.Handled = true;
			}
		}

		private void c1DockingTab1_SelectedTabChanged(object sender, EventArgs e)
		{
			// Opening the menu tab selects and focuses the first root of treeView1, which must
			// hold at least one node.
			if (c1DockingTab1.SelectedTab == c1DockingTabPage2)
			{
				treeView1.SelectedNode = treeView1.Nodes[0];
				treeView1.Focus();
				treeView1.SelectedNode.BackColor = SystemColors.HighlightText;
			}
		}

		private void treeView1_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
		{
		}

		private void c1Button6_Click(object sender, EventArgs e)
		{
			// Same path as the Accept button, for the Version tab. In version-only mode this is
			// the only save button.
			if (c1TextBox6.Text.Length == 0)
				MessageBox.Show(Global.sLanguage[1849], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
			else
			{
				Save();
				if (formSave)
					Close();
			}
		}

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			// components owns both image lists, which were created with it. Disposing it releases
			// their images as well.
			if (disposing)
			{
				if (components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code
		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FrmConfig));
			this.groupBox2 = new System.Windows.Forms.GroupBox();
			this.c1Button1 = new C1.Win.C1Input.C1Button();
			this.c1Button2 = new C1.Win.C1Input.C1Button();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.checkBox2 = new System.Windows.Forms.CheckBox();
			this.checkBox4 = new System.Windows.Forms.CheckBox();
			this.checkBox3 = new System.Windows.Forms.CheckBox();
			this.checkBox1 = new System.Windows.Forms.CheckBox();
			this.groupBox3 = new System.Windows.Forms.GroupBox();
			this.radioButton2 = new System.Windows.Forms.RadioButton();
			this.radioButton1 = new System.Windows.Forms.RadioButton();
			this.c1DockingTab1 = new C1.Win.C1Command.C1DockingTab();
			this.c1DockingTabPage3 = new C1.Win.C1Command.C1DockingTabPage();
			this.c1Button6 = new C1.Win.C1Input.C1Button();
			this.c1FlexGrid1 = new C1.Win.C1FlexGrid.C1FlexGrid();
			this.pictureBox1 = new System.Windows.Forms.PictureBox();
			this.c1ComboBox2 = new C1.Win.C1Input.C1ComboBox();
			this.imageList2 = new System.Windows.Forms.ImageList(this.components);
			this.groupBox5 = new System.Windows.Forms.GroupBox();
			this.checkBox7 = new System.Windows.Forms.CheckBox();
			this.checkBox6 = new System.Windows.Forms.CheckBox();
			this.checkBox5 = new System.Windows.Forms.CheckBox();
			this.c1TextBox5 = new C1.Win.C1Input.C1TextBox();
			this.c1Label7 = new C1.Win.C1Input.C1Label();
			this.c1Label5 = new C1.Win.C1Input.C1Label();
			this.c1Label4 = new C1.Win.C1Input.C1Label();
			this.c1TextBox6 = new C1.Win.C1Input.C1TextBox();
			this.c1TextBox7 = new C1.Win.C1Input.C1TextBox();
			this.c1Label6 = new C1.Win.C1Input.C1Label();
			this.c1TextBox4 = new C1.Win.C1Input.C1TextBox();
			this.c1Label3 = new C1.Win.C1Input.C1Label();
			this.c1TextBox3 = new C1.Win.C1Input.C1TextBox();
			this.c1Label2 = new C1.Win.C1Input.C1Label();
			this.c1TextBox2 = new C1.Win.C1Input.C1TextBox();
			this.c1Label1 = new C1.Win.C1Input.C1Label();
			this.c1DockingTabPage1 = new C1.Win.C1Command.C1DockingTabPage();
			this.groupBox4 = new System.Windows.Forms.GroupBox();
			this.c1TextBox1 = new C1.Win.C1Input.C1TextBox();
			this.c1DockingTabPage2 = new C1.Win.C1Command.C1DockingTabPage();
			this.c1Button5 = new C1.Win.C1Input.C1Button();
			this.c1Button4 = new C1.Win.C1Input.C1Button();
			this.c1Button3 = new C1.Win.C1Input.C1Button();
			this.treeView1 = new System.Windows.Forms.TreeView();
			this.imageList1 = new System.Windows.Forms.ImageList(this.components);
			this.treeView2 = new System.Windows.Forms.TreeView();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.MainTablePanel = new System.Windows.Forms.TableLayoutPanel();
			this.groupBox2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1Button1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button2)).BeginInit();
			this.groupBox1.SuspendLayout();
			this.groupBox3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1DockingTab1)).BeginInit();
			this.c1DockingTab1.SuspendLayout();
			this.c1DockingTabPage3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1Button6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1FlexGrid1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1ComboBox2)).BeginInit();
			this.groupBox5.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox7)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label6)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox3)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label1)).BeginInit();
			this.c1DockingTabPage1.SuspendLayout();
			this.groupBox4.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox1)).BeginInit();
			this.c1DockingTabPage2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1Button5)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button4)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button3)).BeginInit();
			this.MainTablePanel.SuspendLayout();
			this.SuspendLayout();
			// 
			// groupBox2
			// 
			this.groupBox2.Controls.Add(this.c1Button1);
			this.groupBox2.Controls.Add(this.c1Button2);
			this.groupBox2.Location = new System.Drawing.Point(3, 3);
			this.groupBox2.Name = "groupBox2";
			this.groupBox2.Size = new System.Drawing.Size(478, 59);
			this.groupBox2.TabIndex = 7;
			this.groupBox2.TabStop = false;
			// 
			// c1Button1
			// 
			this.c1Button1.Image = ((System.Drawing.Image)(resources.GetObject("c1Button1.Image")));
			this.c1Button1.Location = new System.Drawing.Point(6, 15);
			this.c1Button1.Name = "c1Button1";
			this.c1Button1.Size = new System.Drawing.Size(92, 41);
			this.c1Button1.TabIndex = 11;
			this.c1Button1.Text = "Abbrechen";
			this.c1Button1.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.c1Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
			this.c1Button1.UseVisualStyleBackColor = true;
			this.c1Button1.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.VS2012Like;
			this.c1Button1.Click += new System.EventHandler(this.c1Button1_Click);
			// 
			// c1Button2
			// 
			this.c1Button2.Image = ((System.Drawing.Image)(resources.GetObject("c1Button2.Image")));
			this.c1Button2.Location = new System.Drawing.Point(104, 15);
			this.c1Button2.Name = "c1Button2";
			this.c1Button2.Size = new System.Drawing.Size(92, 41);
			this.c1Button2.TabIndex = 12;
			this.c1Button2.Text = "Übernehmen";
			this.c1Button2.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
			this.c1Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
			this.c1Button2.UseVisualStyleBackColor = true;
			this.c1Button2.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.VS2012Like;
			this.c1Button2.Click += new System.EventHandler(this.c1Button2_Click);
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.checkBox2);
			this.groupBox1.Controls.Add(this.checkBox4);
			this.groupBox1.Controls.Add(this.checkBox3);
			this.groupBox1.Controls.Add(this.checkBox1);
			this.groupBox1.Location = new System.Drawing.Point(3, 3);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(192, 120);
			this.groupBox1.TabIndex = 8;
			this.groupBox1.TabStop = false;
			this.groupBox1.Tag = "";
			this.groupBox1.Text = "Show";
			// 
			// checkBox2
			// 
			this.checkBox2.AutoSize = true;
			this.checkBox2.Location = new System.Drawing.Point(8, 91);
			this.checkBox2.Name = "checkBox2";
			this.checkBox2.Size = new System.Drawing.Size(93, 17);
			this.checkBox2.TabIndex = 13;
			this.checkBox2.Text = "Standart Tabs";
			this.checkBox2.UseVisualStyleBackColor = true;
			this.checkBox2.CheckedChanged += new System.EventHandler(this.checkBox2_CheckedChanged);
			// 
			// checkBox4
			// 
			this.checkBox4.AutoSize = true;
			this.checkBox4.Location = new System.Drawing.Point(8, 44);
			this.checkBox4.Name = "checkBox4";
			this.checkBox4.Size = new System.Drawing.Size(60, 17);
			this.checkBox4.TabIndex = 13;
			this.checkBox4.Text = "Groups";
			this.checkBox4.UseVisualStyleBackColor = true;
			this.checkBox4.CheckedChanged += new System.EventHandler(this.checkBox4_CheckedChanged);
			// 
			// checkBox3
			// 
			this.checkBox3.AutoSize = true;
			this.checkBox3.Location = new System.Drawing.Point(8, 21);
			this.checkBox3.Name = "checkBox3";
			this.checkBox3.Size = new System.Drawing.Size(72, 17);
			this.checkBox3.TabIndex = 13;
			this.checkBox3.Text = "OverView";
			this.checkBox3.UseVisualStyleBackColor = true;
			this.checkBox3.CheckedChanged += new System.EventHandler(this.checkBox3_CheckedChanged);
			// 
			// checkBox1
			// 
			this.checkBox1.AutoSize = true;
			this.checkBox1.Location = new System.Drawing.Point(8, 68);
			this.checkBox1.Name = "checkBox1";
			this.checkBox1.Size = new System.Drawing.Size(99, 17);
			this.checkBox1.TabIndex = 13;
			this.checkBox1.Text = "OverView Tabs";
			this.checkBox1.UseVisualStyleBackColor = true;
			this.checkBox1.CheckedChanged += new System.EventHandler(this.checkBox1_CheckedChanged);
			// 
			// groupBox3
			// 
			this.groupBox3.Controls.Add(this.radioButton2);
			this.groupBox3.Controls.Add(this.radioButton1);
			this.groupBox3.Location = new System.Drawing.Point(201, 3);
			this.groupBox3.Name = "groupBox3";
			this.groupBox3.Size = new System.Drawing.Size(196, 70);
			this.groupBox3.TabIndex = 14;
			this.groupBox3.TabStop = false;
			this.groupBox3.Text = "OverView location";
			// 
			// radioButton2
			// 
			this.radioButton2.AutoSize = true;
			this.radioButton2.Location = new System.Drawing.Point(14, 45);
			this.radioButton2.Name = "radioButton2";
			this.radioButton2.Size = new System.Drawing.Size(58, 17);
			this.radioButton2.TabIndex = 0;
			this.radioButton2.TabStop = true;
			this.radioButton2.Text = "Bottom";
			this.radioButton2.UseVisualStyleBackColor = true;
			this.radioButton2.CheckedChanged += new System.EventHandler(this.radioButton2_CheckedChanged);
			// 
			// radioButton1
			// 
			this.radioButton1.AutoSize = true;
			this.radioButton1.Location = new System.Drawing.Point(14, 22);
			this.radioButton1.Name = "radioButton1";
			this.radioButton1.Size = new System.Drawing.Size(43, 17);
			this.radioButton1.TabIndex = 0;
			this.radioButton1.TabStop = true;
			this.radioButton1.Text = "Left";
			this.radioButton1.UseVisualStyleBackColor = true;
			this.radioButton1.CheckedChanged += new System.EventHandler(this.radioButton1_CheckedChanged);
			// 
			// c1DockingTab1
			// 
			this.c1DockingTab1.Controls.Add(this.c1DockingTabPage3);
			this.c1DockingTab1.Controls.Add(this.c1DockingTabPage1);
			this.c1DockingTab1.Controls.Add(this.c1DockingTabPage2);
			this.c1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.c1DockingTab1.Location = new System.Drawing.Point(3, 68);
			this.c1DockingTab1.Name = "c1DockingTab1";
			this.c1DockingTab1.Size = new System.Drawing.Size(486, 332);
			this.c1DockingTab1.TabIndex = 9;
			this.c1DockingTab1.TabsSpacing = 0;
			this.c1DockingTab1.SelectedTabChanged += new System.EventHandler(this.c1DockingTab1_SelectedTabChanged);
			// 
			// c1DockingTabPage3
			// 
			this.c1DockingTabPage3.Controls.Add(this.c1Button6);
			this.c1DockingTabPage3.Controls.Add(this.c1FlexGrid1);
			this.c1DockingTabPage3.Controls.Add(this.pictureBox1);
			this.c1DockingTabPage3.Controls.Add(this.c1ComboBox2);
			this.c1DockingTabPage3.Controls.Add(this.groupBox5);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox5);
			this.c1DockingTabPage3.Controls.Add(this.c1Label7);
			this.c1DockingTabPage3.Controls.Add(this.c1Label5);
			this.c1DockingTabPage3.Controls.Add(this.c1Label4);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox6);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox7);
			this.c1DockingTabPage3.Controls.Add(this.c1Label6);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox4);
			this.c1DockingTabPage3.Controls.Add(this.c1Label3);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox3);
			this.c1DockingTabPage3.Controls.Add(this.c1Label2);
			this.c1DockingTabPage3.Controls.Add(this.c1TextBox2);
			this.c1DockingTabPage3.Controls.Add(this.c1Label1);
			this.c1DockingTabPage3.ForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage3.Location = new System.Drawing.Point(1, 24);
			this.c1DockingTabPage3.Name = "c1DockingTabPage3";
			this.c1DockingTabPage3.Size = new System.Drawing.Size(484, 307);
			this.c1DockingTabPage3.TabForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage3.TabForeColorSelected = System.Drawing.Color.Black;
			this.c1DockingTabPage3.TabIndex = 0;
			this.c1DockingTabPage3.Text = "Version";
			// 
			// c1Button6
			// 
			this.c1Button6.Location = new System.Drawing.Point(405, 281);
			this.c1Button6.Name = "c1Button6";
			this.c1Button6.Size = new System.Drawing.Size(75, 23);
			this.c1Button6.TabIndex = 11;
			this.c1Button6.Text = "Ok";
			this.c1Button6.UseVisualStyleBackColor = true;
			this.c1Button6.Click += new System.EventHandler(this.c1Button6_Click);
			// 
			// c1FlexGrid1
			// 
			this.c1FlexGrid1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None;
			this.c1FlexGrid1.ColumnInfo = resources.GetString("c1FlexGrid1.ColumnInfo");
			this.c1FlexGrid1.ExtendLastCol = true;
			this.c1FlexGrid1.Location = new System.Drawing.Point(3, 157);
			this.c1FlexGrid1.Name = "c1FlexGrid1";
			this.c1FlexGrid1.Rows.Count = 6;
			this.c1FlexGrid1.Rows.DefaultSize = 19;
			this.c1FlexGrid1.Size = new System.Drawing.Size(477, 120);
			this.c1FlexGrid1.TabIndex = 10;
			// 
			// pictureBox1
			// 
			this.pictureBox1.Location = new System.Drawing.Point(285, 313);
			this.pictureBox1.Name = "pictureBox1";
			this.pictureBox1.Size = new System.Drawing.Size(89, 50);
			this.pictureBox1.TabIndex = 5;
			this.pictureBox1.TabStop = false;
			this.pictureBox1.Visible = false;
			// 
			// c1ComboBox2
			// 
			this.c1ComboBox2.AllowSpinLoop = false;
			this.c1ComboBox2.Cursor = System.Windows.Forms.Cursors.Arrow;
			this.c1ComboBox2.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList;
			this.c1ComboBox2.GapHeight = 0;
			this.c1ComboBox2.ImageList = this.imageList2;
			this.c1ComboBox2.ImagePadding = new System.Windows.Forms.Padding(0);
			this.c1ComboBox2.ItemsDisplayMember = "";
			this.c1ComboBox2.ItemsImageList = this.imageList2;
			this.c1ComboBox2.ItemsValueMember = "";
			this.c1ComboBox2.Location = new System.Drawing.Point(73, 321);
			this.c1ComboBox2.Name = "c1ComboBox2";
			this.c1ComboBox2.Size = new System.Drawing.Size(200, 21);
			this.c1ComboBox2.TabIndex = 3;
			this.c1ComboBox2.Tag = null;
			this.c1ComboBox2.Visible = false;
			this.c1ComboBox2.VisibleButtons = ((C1.Win.C1Input.DropDownControlButtonFlags)((C1.Win.C1Input.DropDownControlButtonFlags.DropDown | C1.Win.C1Input.DropDownControlButtonFlags.Modal)));
			this.c1ComboBox2.SelectedItemChanged += new System.EventHandler(this.c1ComboBox2_SelectedItemChanged);
			this.c1ComboBox2.ModalButtonClick += new System.EventHandler(this.c1ComboBox2_ModalButtonClick);
			// 
			// imageList2
			// 
			this.imageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
			this.imageList2.ImageSize = new System.Drawing.Size(16, 16);
			this.imageList2.TransparentColor = System.Drawing.Color.Transparent;
			// 
			// groupBox5
			// 
			this.groupBox5.Controls.Add(this.checkBox7);
			this.groupBox5.Controls.Add(this.checkBox6);
			this.groupBox5.Controls.Add(this.checkBox5);
			this.groupBox5.Location = new System.Drawing.Point(279, 11);
			this.groupBox5.Name = "groupBox5";
			this.groupBox5.Size = new System.Drawing.Size(200, 88);
			this.groupBox5.TabIndex = 6;
			this.groupBox5.TabStop = false;
			this.groupBox5.Text = "groupBox5";
			// 
			// checkBox7
			// 
			this.checkBox7.AutoSize = true;
			this.checkBox7.Location = new System.Drawing.Point(6, 65);
			this.checkBox7.Name = "checkBox7";
			this.checkBox7.Size = new System.Drawing.Size(80, 17);
			this.checkBox7.TabIndex = 9;
			this.checkBox7.Text = "checkBox7";
			this.checkBox7.UseVisualStyleBackColor = true;
			// 
			// checkBox6
			// 
			this.checkBox6.AutoSize = true;
			this.checkBox6.Location = new System.Drawing.Point(6, 42);
			this.checkBox6.Name = "checkBox6";
			this.checkBox6.Size = new System.Drawing.Size(80, 17);
			this.checkBox6.TabIndex = 8;
			this.checkBox6.Text = "checkBox6";
			this.checkBox6.UseVisualStyleBackColor = true;
			// 
			// checkBox5
			// 
			this.checkBox5.AutoSize = true;
			this.checkBox5.Location = new System.Drawing.Point(6, 19);
			this.checkBox5.Name = "checkBox5";
			this.checkBox5.Size = new System.Drawing.Size(80, 17);
			this.checkBox5.TabIndex = 7;
			this.checkBox5.Text = "checkBox5";
			this.checkBox5.UseVisualStyleBackColor = true;
			// 
			// c1TextBox5
			// 
			this.c1TextBox5.BackColor = System.Drawing.SystemColors.Info;
			this.c1TextBox5.Location = new System.Drawing.Point(173, 109);
			this.c1TextBox5.Name = "c1TextBox5";
			this.c1TextBox5.ReadOnly = true;
			this.c1TextBox5.Size = new System.Drawing.Size(100, 18);
			this.c1TextBox5.TabIndex = 4;
			this.c1TextBox5.Tag = null;
			// 
			// c1Label7
			// 
			this.c1Label7.AutoSize = true;
			this.c1Label7.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label7.Location = new System.Drawing.Point(11, 329);
			this.c1Label7.Name = "c1Label7";
			this.c1Label7.Size = new System.Drawing.Size(51, 13);
			this.c1Label7.TabIndex = 0;
			this.c1Label7.Tag = null;
			this.c1Label7.Visible = false;
			// 
			// c1Label5
			// 
			this.c1Label5.AutoSize = true;
			this.c1Label5.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label5.Location = new System.Drawing.Point(3, 133);
			this.c1Label5.Name = "c1Label5";
			this.c1Label5.Size = new System.Drawing.Size(51, 13);
			this.c1Label5.TabIndex = 0;
			this.c1Label5.Tag = null;
			// 
			// c1Label4
			// 
			this.c1Label4.AutoSize = true;
			this.c1Label4.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label4.Location = new System.Drawing.Point(3, 109);
			this.c1Label4.Name = "c1Label4";
			this.c1Label4.Size = new System.Drawing.Size(51, 13);
			this.c1Label4.TabIndex = 0;
			this.c1Label4.Tag = null;
			// 
			// c1TextBox6
			// 
			this.c1TextBox6.Location = new System.Drawing.Point(173, 133);
			this.c1TextBox6.MaxLength = 50;
			this.c1TextBox6.Name = "c1TextBox6";
			this.c1TextBox6.Size = new System.Drawing.Size(305, 18);
			this.c1TextBox6.TabIndex = 5;
			this.c1TextBox6.Tag = null;
			// 
			// c1TextBox7
			// 
			this.c1TextBox7.EditMask = "00\\.0\\.00";
			this.c1TextBox7.ErrorInfo.ShowErrorMessage = false;
			this.c1TextBox7.InitialSelection = C1.Win.C1Input.InitialSelectionEnum.Select;
			this.c1TextBox7.Location = new System.Drawing.Point(173, 62);
			this.c1TextBox7.Name = "c1TextBox7";
			this.c1TextBox7.PreValidation.Validation = C1.Win.C1Input.PreValidationTypeEnum.Number;
			this.c1TextBox7.Size = new System.Drawing.Size(100, 18);
			this.c1TextBox7.TabIndex = 3;
			this.c1TextBox7.Tag = null;
			this.c1TextBox7.KeyDown += new System.Windows.Forms.KeyEventHandler(this.c1TextBox7_KeyDown);
			this.c1TextBox7.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.c1TextBox7_KeyPress);
			this.c1TextBox7.Validating += new System.ComponentModel.CancelEventHandler(this.c1TextBox7_Validating);
			// 
			// c1Label6
			// 
			this.c1Label6.AutoSize = true;
			this.c1Label6.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label6.Location = new System.Drawing.Point(3, 62);
			this.c1Label6.Name = "c1Label6";
			this.c1Label6.Size = new System.Drawing.Size(51, 13);
			this.c1Label6.TabIndex = 0;
			this.c1Label6.Tag = null;
			// 
			// c1TextBox4
			// 
			this.c1TextBox4.Location = new System.Drawing.Point(173, 85);
			this.c1TextBox4.Name = "c1TextBox4";
			this.c1TextBox4.Size = new System.Drawing.Size(100, 18);
			this.c1TextBox4.TabIndex = 3;
			this.c1TextBox4.Tag = null;
			// 
			// c1Label3
			// 
			this.c1Label3.AutoSize = true;
			this.c1Label3.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label3.Location = new System.Drawing.Point(3, 85);
			this.c1Label3.Name = "c1Label3";
			this.c1Label3.Size = new System.Drawing.Size(51, 13);
			this.c1Label3.TabIndex = 0;
			this.c1Label3.Tag = null;
			// 
			// c1TextBox3
			// 
			this.c1TextBox3.DisplayFormat.CustomFormat = "00\\.0\\.00";
			this.c1TextBox3.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat;
			this.c1TextBox3.DisplayFormat.Inherit = ((C1.Win.C1Input.FormatInfoInheritFlags)(472));
			this.c1TextBox3.EditMask = "00\\.0\\.00";
			this.c1TextBox3.Location = new System.Drawing.Point(173, 38);
			this.c1TextBox3.Name = "c1TextBox3";
			this.c1TextBox3.Size = new System.Drawing.Size(100, 18);
			this.c1TextBox3.TabIndex = 2;
			this.c1TextBox3.Tag = null;
			// 
			// c1Label2
			// 
			this.c1Label2.AutoSize = true;
			this.c1Label2.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label2.Location = new System.Drawing.Point(3, 38);
			this.c1Label2.Name = "c1Label2";
			this.c1Label2.Size = new System.Drawing.Size(51, 13);
			this.c1Label2.TabIndex = 0;
			this.c1Label2.Tag = null;
			// 
			// c1TextBox2
			// 
			this.c1TextBox2.BackColor = System.Drawing.SystemColors.Info;
			this.c1TextBox2.Location = new System.Drawing.Point(173, 14);
			this.c1TextBox2.Name = "c1TextBox2";
			this.c1TextBox2.ReadOnly = true;
			this.c1TextBox2.Size = new System.Drawing.Size(100, 18);
			this.c1TextBox2.TabIndex = 1;
			this.c1TextBox2.Tag = null;
			// 
			// c1Label1
			// 
			this.c1Label1.AutoSize = true;
			this.c1Label1.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.c1Label1.Location = new System.Drawing.Point(3, 14);
			this.c1Label1.Name = "c1Label1";
			this.c1Label1.Size = new System.Drawing.Size(51, 13);
			this.c1Label1.TabIndex = 0;
			this.c1Label1.Tag = null;
			// 
			// c1DockingTabPage1
			// 
			this.c1DockingTabPage1.CaptionText = "View";
			this.c1DockingTabPage1.Controls.Add(this.groupBox4);
			this.c1DockingTabPage1.Controls.Add(this.groupBox3);
			this.c1DockingTabPage1.Controls.Add(this.groupBox1);
			this.c1DockingTabPage1.ForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage1.Location = new System.Drawing.Point(1, 24);
			this.c1DockingTabPage1.Name = "c1DockingTabPage1";
			this.c1DockingTabPage1.Size = new System.Drawing.Size(484, 307);
			this.c1DockingTabPage1.TabForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage1.TabForeColorSelected = System.Drawing.Color.Black;
			this.c1DockingTabPage1.TabIndex = 0;
			this.c1DockingTabPage1.Text = "Settings";
			// 
			// groupBox4
			// 
			this.groupBox4.Controls.Add(this.c1TextBox1);
			this.groupBox4.Location = new System.Drawing.Point(201, 79);
			this.groupBox4.Name = "groupBox4";
			this.groupBox4.Size = new System.Drawing.Size(196, 44);
			this.groupBox4.TabIndex = 15;
			this.groupBox4.TabStop = false;
			this.groupBox4.Text = "OverView width/height";
			// 
			// c1TextBox1
			// 
			this.c1TextBox1.AcceptsReturn = true;
			this.c1TextBox1.DataType = typeof(short);
			this.c1TextBox1.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.GeneralNumber;
			this.c1TextBox1.DisplayFormat.Inherit = ((C1.Win.C1Input.FormatInfoInheritFlags)(476));
			this.c1TextBox1.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.GeneralNumber;
			this.c1TextBox1.EditFormat.Inherit = ((C1.Win.C1Input.FormatInfoInheritFlags)(476));
			this.c1TextBox1.Location = new System.Drawing.Point(6, 19);
			this.c1TextBox1.Name = "c1TextBox1";
			this.c1TextBox1.Size = new System.Drawing.Size(121, 18);
			this.c1TextBox1.TabIndex = 0;
			this.c1TextBox1.Tag = null;
			this.c1TextBox1.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.c1TextBox1_KeyPress);
			// 
			// c1DockingTabPage2
			// 
			this.c1DockingTabPage2.Controls.Add(this.c1Button5);
			this.c1DockingTabPage2.Controls.Add(this.c1Button4);
			this.c1DockingTabPage2.Controls.Add(this.c1Button3);
			this.c1DockingTabPage2.Controls.Add(this.treeView1);
			this.c1DockingTabPage2.Controls.Add(this.treeView2);
			this.c1DockingTabPage2.ForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage2.Location = new System.Drawing.Point(1, 24);
			this.c1DockingTabPage2.Name = "c1DockingTabPage2";
			this.c1DockingTabPage2.Size = new System.Drawing.Size(484, 307);
			this.c1DockingTabPage2.TabForeColor = System.Drawing.Color.Black;
			this.c1DockingTabPage2.TabForeColorSelected = System.Drawing.Color.Black;
			this.c1DockingTabPage2.TabIndex = 2;
			this.c1DockingTabPage2.TabVisible = false;
			this.c1DockingTabPage2.Text = "Menu";
			// 
			// c1Button5
			// 
			this.c1Button5.Location = new System.Drawing.Point(203, 127);
			this.c1Button5.Name = "c1Button5";
			this.c1Button5.Size = new System.Drawing.Size(75, 23);
			this.c1Button5.TabIndex = 1;
			this.c1Button5.Text = "BaseMenu";
			this.c1Button5.UseVisualStyleBackColor = true;
			this.c1Button5.Click += new System.EventHandler(this.c1Button5_Click);
			// 
			// c1Button4
			// 
			this.c1Button4.Location = new System.Drawing.Point(203, 98);
			this.c1Button4.Name = "c1Button4";
			this.c1Button4.Size = new System.Drawing.Size(75, 23);
			this.c1Button4.TabIndex = 1;
			this.c1Button4.Text = "<< Delete";
			this.c1Button4.UseVisualStyleBackColor = true;
			this.c1Button4.Click += new System.EventHandler(this.c1Button4_Click);
			// 
			// c1Button3
			// 
			this.c1Button3.Location = new System.Drawing.Point(203, 69);
			this.c1Button3.Name = "c1Button3";
			this.c1Button3.Size = new System.Drawing.Size(75, 23);
			this.c1Button3.TabIndex = 1;
			this.c1Button3.Text = "Add >>";
			this.c1Button3.UseVisualStyleBackColor = true;
			this.c1Button3.Click += new System.EventHandler(this.c1Button3_Click);
			// 
			// treeView1
			// 
			this.treeView1.HideSelection = false;
			this.treeView1.ImageIndex = 0;
			this.treeView1.ImageList = this.imageList1;
			this.treeView1.Location = new System.Drawing.Point(5, 3);
			this.treeView1.Name = "treeView1";
			this.treeView1.SelectedImageIndex = 0;
			this.treeView1.Size = new System.Drawing.Size(192, 224);
			this.treeView1.TabIndex = 0;
			this.treeView1.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.treeView1_NodeMouseClick);
			// 
			// imageList1
			// 
			this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
			this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
			// the menu picture list ships no pictures: blank placeholders for its 44 keys
			if (this.imageList1.Images.Count == 0) for (int i = 0; i < 44; i++) this.imageList1.Images.Add(new System.Drawing.Bitmap(16, 16));
			this.imageList1.Images.SetKeyName(0, "Empty");
			this.imageList1.Images.SetKeyName(1, "Empty1");
			this.imageList1.Images.SetKeyName(2, "MenuItemLoadParam");
			this.imageList1.Images.SetKeyName(3, "MenuItemSaveAll");
			this.imageList1.Images.SetKeyName(4, "MenuItemSaveSelection");
			this.imageList1.Images.SetKeyName(5, "MenuItemPrintParam");
			this.imageList1.Images.SetKeyName(6, "MenuItemLoadProg");
			this.imageList1.Images.SetKeyName(7, "MenuItemStartStopComm");
			this.imageList1.Images.SetKeyName(8, "MenuItemUDPComm");
			this.imageList1.Images.SetKeyName(9, "MenuItemCanComm");
			this.imageList1.Images.SetKeyName(10, "MenuItemOffline");
			this.imageList1.Images.SetKeyName(11, "MenuItemAdjustment");
			this.imageList1.Images.SetKeyName(12, "MenuItemSaveParam");
			this.imageList1.Images.SetKeyName(13, "MenuItemToggleMask");
			this.imageList1.Images.SetKeyName(14, "MenuItemClearMask");
			this.imageList1.Images.SetKeyName(15, "MenuItemFilter");
			this.imageList1.Images.SetKeyName(16, "MenuItemClickTest");
			this.imageList1.Images.SetKeyName(17, "MenuItemAutoAdjust");
			this.imageList1.Images.SetKeyName(18, "MenuItemAutoKnockAdjust");
			this.imageList1.Images.SetKeyName(19, "MenuItemResetControlUnit");
			this.imageList1.Images.SetKeyName(20, "MenuItemGovernorInfo");
			this.imageList1.Images.SetKeyName(21, "MenuItemChangePin");
			this.imageList1.Images.SetKeyName(22, "MenuItemClearPin");
			this.imageList1.Images.SetKeyName(23, "MenuItemDataLogger");
			this.imageList1.Images.SetKeyName(24, "MenuItemGrafikT");
			this.imageList1.Images.SetKeyName(25, "MenuItemGrafikX");
			this.imageList1.Images.SetKeyName(26, "MenuItemCurve");
			this.imageList1.Images.SetKeyName(27, "MenuItemMap");
			this.imageList1.Images.SetKeyName(28, "MenuItemMeasCurve");
			this.imageList1.Images.SetKeyName(29, "MenuItemMeasMap");
			this.imageList1.Images.SetKeyName(30, "MenuItemOverview");
			this.imageList1.Images.SetKeyName(31, "MenuItemMVC");
			this.imageList1.Images.SetKeyName(32, "MenuItemTheseus");
			this.imageList1.Images.SetKeyName(33, "MenuItemCurrentErrors");
			this.imageList1.Images.SetKeyName(34, "MenuItemStoredErrors");
			this.imageList1.Images.SetKeyName(35, "MenuItemOptions");
			this.imageList1.Images.SetKeyName(36, "MenuItemRecorder");
			this.imageList1.Images.SetKeyName(37, "MenuItemEcuTest");
			this.imageList1.Images.SetKeyName(38, "MenuItemWinCascade");
			this.imageList1.Images.SetKeyName(39, "MenuItemWinTile");
			this.imageList1.Images.SetKeyName(40, "MenuItemHelpTopicID");
			this.imageList1.Images.SetKeyName(41, "MenuItemManualFile");
			this.imageList1.Images.SetKeyName(42, "MenuItemInfo");
			this.imageList1.Images.SetKeyName(43, "MenuItemDashboard");
			// 
			// treeView2
			// 
			this.treeView2.HideSelection = false;
			this.treeView2.ImageIndex = 0;
			this.treeView2.ImageList = this.imageList1;
			this.treeView2.ItemHeight = 16;
			this.treeView2.Location = new System.Drawing.Point(287, 3);
			this.treeView2.Name = "treeView2";
			this.treeView2.SelectedImageIndex = 0;
			this.treeView2.Size = new System.Drawing.Size(192, 224);
			this.treeView2.TabIndex = 0;
			this.treeView2.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.treeView2_NodeMouseClick);
			// 
			// openFileDialog1
			// 
			this.openFileDialog1.FileName = "openFileDialog1";
			// 
			// MainTablePanel
			// 
			this.MainTablePanel.AutoSize = true;
			this.MainTablePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.MainTablePanel.ColumnCount = 1;
			this.MainTablePanel.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
			this.MainTablePanel.Controls.Add(this.groupBox2, 0, 0);
			this.MainTablePanel.Controls.Add(this.c1DockingTab1, 0, 1);
			this.MainTablePanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.MainTablePanel.Location = new System.Drawing.Point(0, 0);
			this.MainTablePanel.Name = "MainTablePanel";
			this.MainTablePanel.RowCount = 2;
			this.MainTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 65F));
			this.MainTablePanel.RowStyles.Add(new System.Windows.Forms.RowStyle());
			this.MainTablePanel.Size = new System.Drawing.Size(492, 403);
			this.MainTablePanel.TabIndex = 12;
			// 
			// FrmConfig
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.AutoSize = true;
			this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.ClientSize = new System.Drawing.Size(492, 403);
			this.Controls.Add(this.MainTablePanel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.KeyPreview = true;
			this.MaximizeBox = false;
			this.MaximumSize = new System.Drawing.Size(550, 500);
			this.MinimizeBox = false;
			this.Name = "FrmConfig";
			this.ShowIcon = false;
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Configuration for DashBoard File";
			this.Load += new System.EventHandler(this.FrmConfiguration_Load);
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.FrmConfiguration_KeyDown);
			this.groupBox2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.c1Button1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button2)).EndInit();
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.groupBox3.ResumeLayout(false);
			this.groupBox3.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1DockingTab1)).EndInit();
			this.c1DockingTab1.ResumeLayout(false);
			this.c1DockingTabPage3.ResumeLayout(false);
			this.c1DockingTabPage3.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1Button6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1FlexGrid1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1ComboBox2)).EndInit();
			this.groupBox5.ResumeLayout(false);
			this.groupBox5.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox7)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label6)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox3)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Label1)).EndInit();
			this.c1DockingTabPage1.ResumeLayout(false);
			this.groupBox4.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.c1TextBox1)).EndInit();
			this.c1DockingTabPage2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.c1Button5)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button4)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.c1Button3)).EndInit();
			this.MainTablePanel.ResumeLayout(false);
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion


	}

}
