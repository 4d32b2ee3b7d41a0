/*
 * Lets the user inspect and edit dashboard objects, pages and tab groups, with a combo box above a
 * property grid. SetObject and FillComboBoxControlsOrGroups load the grid and fill the combo.
 * propertyGrid1_PropertyValueChanged sends each edit, by the edited item's label, to a handler
 * that checks it, updates dependent properties, records undo entries and passes the result to the
 * form through UpdateProperies. propertyGrid1_KeyDown lets Up and Down step parameter numbers and
 * numeric values. The grid's Tag holds the on-form control or tab page being edited, and its own
 * Tag is used as the object id in undo records. Global.bIsByComboChange is set by mouse and key
 * input on the combo and cleared before code changes the selection, so combo1_SelectedIndexChanged
 * reselects only after user input.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using WinDashboard.Dashboard;
using HwParameters;
using System.Reflection;
using WinDashboard.SetControls;
using System.IO;
using C1.Win.C1Input;
using C1.Win.C1List;
using Button = WinDashboard.Dashboard.Button;
using Image = WinDashboard.Dashboard.Image;
using FlowLayoutPanel = WinDashboard.Dashboard.FlowLayoutPanel;
using Enums = WinDashboard.Dashboard.Enums;



namespace WinDashboard.UserControls
{
	public partial class UserPropertyGrid : UserControl
	{
		/// <summary>
		/// Builds the combo and grid from the designer code; the Helper field o is not set here, so
		/// the owner must assign it before calling any member that uses o.CurrentForm.
		/// </summary>
		public UserPropertyGrid()
		{
			InitializeComponent();
		}
		/// <summary>
		/// Receives the out flag from every SearchNextNumber and SearchNextNumberPointer call in
		/// this class.
		/// </summary>
		bool bSearchBack = false;
		/// <summary>
		/// Gives access to the hosting form (CurrentForm: tree nodes, docking tabs, flex grid,
		/// UpdateProperies) and to selection (SetSelection); it is used without a null check
		/// throughout.
		/// </summary>
		internal Helper o;
		
		/// <summary>
		/// Passes straight through to the grid, so setting it rebinds the grid without the combo,
		/// tree or Tag work that SetObject does.
		/// </summary>
		internal object SelectedObject
		{
			get { return propertyGrid1.SelectedObject; }
			set { propertyGrid1.SelectedObject = value; }
		}
		/// <summary>
		/// The grid's Tag is the control or tab page whose object is shown; handlers cast it to
		/// Control and use that control's Tag as the object id.
		/// </summary>
		internal object TagPG
		{
			get { return propertyGrid1.Tag; }
			set { propertyGrid1.Tag = value; }
		}
		/// <summary>
		/// Makes the grid re-read every property value from the bound object, so values changed in
		/// code, such as restored old values or recalculated gauge scales, become visible.
		/// </summary>
		internal void RefreshPG()
		{
			propertyGrid1.Refresh();

		}
		/// <summary>
		/// With more than one control selected, the shared Global.genObject is shown, the Tag is
		/// cleared and the combo selection is emptied, and the method returns without refreshing.
		/// Otherwise the given object is bound, a starting grid item is chosen, Button trace and
		/// monitor categories are set up, and the combo entry and tree node of the object are
		/// selected.
		/// </summary>
		internal void SetObject(DashObject selectedObject, object tag)
		{
			// Cleared first so that the programmatic SelectedIndex changes below are not taken as
			// user picks by combo1_SelectedIndexChanged.
			Global.bIsByComboChange = false;
			if (Global.SelectedControls.Count > 1)
			{
				// FindString matches the first item whose text starts with "<ControlName> <type
				// name>", ignoring case; the entry is added only when no such item exists.
				if (selectedObject!= null && combo1.FindString( selectedObject.ControlName + " " + Functions.GetTypeName(selectedObject.Type)) == -1)
				{
					AddObjectInCombobox(selectedObject);
				}
				// The generic object stands for the whole selection; its ParameterPointer property
				// is hidden, and a null Tag tells the change handlers that there is no single
				// on-form control.
				propertyGrid1.SelectedObject = Global.genObject;	
				Functions.ShowProperty(Global.genObject, "ParameterPointer", false);
				propertyGrid1.Tag = null;
				
				combo1.SelectedIndex = -1;
				return;
			}
			else
			{
				propertyGrid1.SelectedObject = selectedObject;

				

				// Starts from the item the grid selected after binding; its parent is a category
				// or the root, and one more step up is taken when that parent has its own parent,
				// so rootItem ends at the top level.
				GridItem rootItem = propertyGrid1.SelectedGridItem.Parent;
				if (rootItem.Parent != null)
				{
					rootItem = rootItem.Parent;
				}
				// Among the top-level items, a "Parameter" entry gets its "ParameterNumber" child
				// selected and stops the loop, while a "ToolTip" entry is selected but the loop
				// goes on, so a later Parameter entry still wins.
				foreach (GridItem gridItem in rootItem.GridItems)
				{
					if (gridItem.Label == "Parameter")
					{
						foreach (GridItem parameterItem in gridItem.GridItems)
						{
							if (parameterItem.Label == "ParameterNumber" )
							{
								parameterItem.Select();
								break;
							}
						}
						break;
					}
					if (gridItem.Label == "ToolTip")
					{ 
						gridItem.Select();
					}
				}

				propertyGrid1.Tag = tag;
				// Only Button objects are changed here: TraceParams and MonitorParams are shown
				// when FuncName is the CurveTime function name or null and hidden for any other
				// function, and both categories start collapsed.
				if (selectedObject.GetType() != typeof(LNLcontainer) && selectedObject.GetType() != typeof(LTLcontainer))
				{
					if (selectedObject.GetType() == typeof(Button))
					{
						if (((Dashboard.Button)selectedObject).FuncName == Enums.FunctionName.CurveTime.ToString() || ((Dashboard.Button)selectedObject).FuncName == null)
						{
							Functions.ShowProperty(selectedObject, "TraceParams", true);
							Functions.ShowProperty(selectedObject, "MonitorParams", true);
						}
						else
						{
							Functions.ShowProperty(selectedObject, "TraceParams", false);
							Functions.ShowProperty(selectedObject, "MonitorParams", false);
						}
						// ExpandGroup searches from the grid's selected item, so it depends on the
						// item selection made just above.
						ExpandGroup(propertyGrid1, "Trace Parameters", false);
						ExpandGroup(propertyGrid1, "Monitoring Parameters", false);
					}
				}

				// The object is added to the combo when missing, and then its entry is selected by
				// the same prefix text that AddObjectInCombobox uses.
				if (selectedObject != null)
				{
					AddObjectInCombobox(selectedObject);
				}
				this.combo1.SelectedIndex = combo1.FindString(selectedObject.ControlName + " " + Functions.GetTypeName(selectedObject.Type));

				// Highlights the object's node in the form's tree, looked up by its Name rather
				// than its ControlName.
				o.CurrentForm.SelectNode(selectedObject.Name, "");
			}
			RefreshPG();
		}
		/// <summary>
		/// Climbs from the selected grid item to the root, then sets Expanded on the first
		/// top-level category whose label equals groupName; if no category matches, nothing
		/// changes.
		/// </summary>
		private static void ExpandGroup(PropertyGrid propertyGrid, string groupName, bool isExpanded)
		{
			GridItem selectItem = propertyGrid.SelectedGridItem;
			while (selectItem.Parent != null)
			{
				selectItem = selectItem.Parent;
			}

			if (selectItem != null)
			{
				foreach (GridItem item in selectItem.GridItems)
				{
					if (item.GridItemType == GridItemType.Category && item.Label == groupName)
					{
						item.Expanded = isExpanded;
						return;
					}
				}
			}
		}
		/// <summary>
		/// Binds a page and sets the Tag to the selected tab of c1DockingTab1 for Standard pages or
		/// of c1DockingTab2 for any other page type; the combo entry "&lt;ControlName&gt; &lt;Page
		/// resource text&gt;" and the page's tree node are then selected, and any exception is
		/// reported through Global.ErrorMessageBox.
		/// </summary>
		internal void SetObject(Pages page)
		{
			try
			{
				propertyGrid1.SelectedObject = page;

				if (page.PageType == Enums.PageType.Standard)
				{
					propertyGrid1.Tag = o.CurrentForm.c1DockingTab1.SelectedTab;
				}
				else
				{
					propertyGrid1.Tag = o.CurrentForm.c1DockingTab2.SelectedTab;
				}
				this.combo1.SelectedIndex = combo1.FindString(page.ControlName + " " + Properties.Resources.Page);

				o.CurrentForm.SelectNode(page.Name, "");
			}
			catch (Exception ex)
			{

				Global.ErrorMessageBox(ex);

			}
		}
	
		/// <summary>
		/// Declared here and not in the designer part, but assigned and wired to its event handlers
		/// by InitializeComponent.
		/// </summary>
		public ComboBox combo1;
		/// <summary>
		/// Handles Up and Down while a parameter-number field, a gauge scale value, or a slot under
		/// Trace Parameters or Monitoring Parameters is selected. Parameter-number fields move to
		/// another parameter number through Functions.SearchNextNumber or SearchNextNumberPointer,
		/// and other numeric fields move by one display unit of the bound parameter. The result is
		/// then applied, the grid refreshed and its edit box refocused; any other key or field does
		/// nothing.
		/// </summary>
		internal void propertyGrid1_KeyDown(object sender, KeyEventArgs e)
		{
			try
			{
				// Several of these tests read SelectedGridItem.Parent.Label, so the selected item
				// must have a parent (a category or a nested property) whenever this handler runs.
				if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber" || propertyGrid1.SelectedGridItem.Label == "CalcMinValue"
					|| propertyGrid1.SelectedGridItem.Label == "CalcMaxValue" || propertyGrid1.SelectedGridItem.Label == "IntervalLabel"
					|| propertyGrid1.SelectedGridItem.Label == "IntervalMarks1" || propertyGrid1.SelectedGridItem.Label == "IntervalMarks2"
					|| propertyGrid1.SelectedGridItem.Parent.Label == "Trace Parameters" 
					|| propertyGrid1.SelectedGridItem.Parent.Label == "Monitoring Parameters" || propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
				{
					List<DashObjectChange> lstChange = new List<DashObjectChange>();
					DashObject selectedControl = null;
					Parameter prm;
					int iDecimals;
					// With one control or none selected, the edited object is the grid's object;
					// with several it stays null.
					if (Global.SelectedControls.Count <= 1)
					{
						selectedControl = (DashObject)propertyGrid1.SelectedObject;

						if (selectedControl is GaugeObject)
						{
							// The first four change flags are cleared so that only the slot
							// changed by this key press is marked later: 0 main parameter, 1
							// second parameter, 2 pointer1 and 3 pointer2, as set in
							// UpdateSpecialProperties, updateGaugeParameter2 and
							// updateGaugePointersParameter.
							for (int i = 0; i < 4; i++)
							{
								((GaugeObject)propertyGrid1.SelectedObject).LstIsParameterChanged[i] = false;
							}
						}
					}
					double dCurrentValue = propertyGrid1.SelectedGridItem.Value == null || propertyGrid1.SelectedGridItem.Value.ToString() == string.Empty ? 0 : Convert.ToDouble(propertyGrid1.SelectedGridItem.Value);
					// prm is the parameter the object is bound to now. iDecimals is the truncated
					// base-10 log of its fNk, so fNk 100 gives 2 decimals and fNk 1 gives 0, and
					// it is 0 when no parameter matches.
					prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(((DashObject)propertyGrid1.SelectedObject).ParameterNumber)).FirstOrDefault();
					iDecimals = prm != null ? ((int)(Math.Log10(prm.fNk))) : 0;
					switch (e.KeyCode)
					{
						case Keys.Up:

							if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber" || propertyGrid1.SelectedGridItem.Parent.Label == "Trace Parameters" 
								|| propertyGrid1.SelectedGridItem.Parent.Label == "Monitoring Parameters" || propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
							{
								// Ctrl adds 99 and Shift adds 9 before the search, which then
								// starts from the raised value; Ctrl on 200 passes 299 to
								// SearchNextNumber.
								if (e.Control)
								{
									dCurrentValue = dCurrentValue + 99;
								}
								if (e.Shift)
								{
									dCurrentValue = dCurrentValue + 9;
								}


								// A non-null parent value means the item is nested. A
								// ParameterCollection slot, a gauge pointer's ParameterGO or any
								// other nested object decides which search is used and which undo
								// key is written.
								if (propertyGrid1.SelectedGridItem.Parent.Value != null)
								{
									if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(ParameterCollection))
									{
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, true, out bSearchBack);
										// The slot index is the descriptor name without its first
										// character, so a name such as "p3" gives slot 3; the undo
										// key is "<collection name> <slot name>" with the old slot
										// value, or "0" when it is empty.
										int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
										object slotValue = ((ParameterCollection)propertyGrid1.SelectedGridItem.Parent.Value)[i];

										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name + " " + propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, slotValue == null ? "0" : slotValue.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
									}
									else if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(GaugeObject.ParameterGO))
									{
										// Pointer parameter numbers are searched relative to the
										// main parameter prm, and this path writes no undo entry.
										dCurrentValue = Functions.SearchNextNumberPointer(prm, (int)dCurrentValue, true, out bSearchBack);
									}
									else
									{
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, true, out bSearchBack);
										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
									}
								}
								else
								{
									// A top-level number on a gauge whose pointers hold parameters
									// while AddScale is off needs confirmation; only on Yes are
									// both pointer parameters cleared, the tree node removed and
									// the next number searched.
									if (selectedControl is GaugeObject)
									{

										if ((((GaugeObject)selectedControl).Pointer.pointer1.IsHasParameter() || ((GaugeObject)selectedControl).Pointer.pointer2.IsHasParameter())
											&& !((GaugeObject)selectedControl).AddScale)
										{
											if (MessageBox.Show(@"Additional pointers are assiged to parameters, they will be removed. Continue?", "Alarm",
										MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
											{
												((GaugeObject)selectedControl).Pointer.pointer1.ParameterPointer.Clear();
												((GaugeObject)selectedControl).Pointer.pointer2.ParameterPointer.Clear();
												o.CurrentForm.DeleteNode(selectedControl.Name);
												dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, true, out bSearchBack);
												if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
												{
													o.CurrentForm.DeleteNode(selectedControl.Name);
												}
											}
										}
										else
										{
											// A gauge without pointer parameters, or with AddScale
											// on, moves straight to the next number and records
											// the old main parameter number for undo.
											dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, true, out bSearchBack);

											Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
										}
									
								}
									else
									{
										// For non-gauge objects, changing ParameterNumber removes
										// the object's tree node; the undo entry keeps the old
										// bound number, or "0" when unbound.
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, true, out bSearchBack);
										if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
										{
											o.CurrentForm.DeleteNode(selectedControl.Name);
										}
										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
									}

								}


							}
							else
							{
								// Non-parameter fields step by one display unit, 1/fNk. With fNk
								// 10 a plain press adds 0.1, Ctrl adds 100 more units for 10.1 in
								// total, and Shift adds 10 more for 1.1. Without a parameter the
								// unit is 1.
								dCurrentValue = dCurrentValue + (prm == null ? 1 : 1 / prm.fNk);
								if (e.Control)
								{
									dCurrentValue = dCurrentValue + (prm == null ? 1 : 1 / prm.fNk) * 100;
								}
								if (e.Shift)
								{
									dCurrentValue = dCurrentValue + (prm == null ? 1 : 1 / prm.fNk) * 10;
								}
							}

							// A null parent descriptor means the item sits directly under a
							// category, so it is a top-level property of the object.
							// ParameterNumber goes through UpdateSpecialProperties rounded to
							// iDecimals, and Parameter2Number goes through updateGaugeParameter2.
							if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor == null)
							{
								if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
								{
									UpdateSpecialProperties(propertyGrid1.SelectedGridItem.Label, selectedControl, Math.Round(dCurrentValue, iDecimals), selectedControl.Parameter == null ? 0 : selectedControl.Parameter.lNumber);
								}
								else if (propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
								{
									updateGaugeParameter2((GaugeObject)selectedControl, Convert.ToInt32(dCurrentValue), propertyGrid1.SelectedGridItem.Value == null ? "0" : propertyGrid1.SelectedGridItem.Value.ToString());
								}
								

								// After an up step the gauge's tree node is removed when the gauge
								// has no additional scale, or has one that already carries
								// parameters.
								if (selectedControl is GaugeObject && (propertyGrid1.SelectedGridItem.Label == "ParameterNumber" || propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
									&& ((((GaugeObject)selectedControl).AddScale && ((GaugeObject)selectedControl).IsAddScaleHasParameters() || !((GaugeObject)selectedControl).AddScale)))
								{

									o.CurrentForm.DeleteNode(selectedControl.Name);
								}
							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "TraceParameters")
							{
								// A trace slot keeps the new number as text only when a parameter
								// with exactly that number exists; otherwise the slot is emptied.
								int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
								prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == dCurrentValue).FirstOrDefault();
								if (prm != null)
								{
									((Dashboard.Button)selectedControl).TraceParams[i] = dCurrentValue.ToString();
								}
								else
								{
									((Dashboard.Button)selectedControl).TraceParams[i] = string.Empty;
								}


							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "MonitoringParameters")
							{
								int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
								prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == dCurrentValue).FirstOrDefault();
								if (prm != null)
								{
									((Dashboard.Button)selectedControl).MonitorParams[i] = dCurrentValue.ToString();
								}
								else
								{
									((Dashboard.Button)selectedControl).MonitorParams[i] = string.Empty;
								}
							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "ParameterPointer")
							{

								// A pointer's ParameterNumber is applied to whichever pointer is
								// the item's grandparent, with the old cell value passed on for
								// the page parameter list.
								updateGaugePointersParameter((GaugeObject)selectedControl, Convert.ToInt32(dCurrentValue), propertyGrid1.SelectedGridItem.Value == null ? "0" : propertyGrid1.SelectedGridItem.Value.ToString());
							}
							RefreshPG();
							propertyGrid1.Focus();

							// The grid's third child control is searched for its internal edit
							// box, found by full type name, and focused, so the caret returns to
							// the value editor and the next arrow key keeps stepping.
							foreach (Control ctrl in propertyGrid1.Controls[2].Controls)
							{
								if (ctrl.GetType().FullName == "System.Windows.Forms.PropertyGridInternal.PropertyGridView+GridViewEdit")
								{
									ctrl.Focus();
								}
							}



							break;
						// Mirrors the Up branch with subtraction and downward searches; in
						// addition, a number that reaches 0 can bring the object's tree node back.
						case Keys.Down:

							if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber" || propertyGrid1.SelectedGridItem.Parent.Label == "Trace Parameters" 
									|| propertyGrid1.SelectedGridItem.Parent.Label == "Monitoring Parameters" || propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
							{
								if (e.Control)
								{
									dCurrentValue = dCurrentValue - 99;
								}
								if (e.Shift)
								{
									dCurrentValue = dCurrentValue - 9;
								}

								if (propertyGrid1.SelectedGridItem.Parent.Value != null)
								{
									if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(ParameterCollection))
									{
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, false, out bSearchBack);
										int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
										object slotValue = ((ParameterCollection)propertyGrid1.SelectedGridItem.Parent.Value)[i];
										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name + " " + propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, slotValue == null ? "0" : slotValue.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());

									}
									else if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(GaugeObject.ParameterGO))
									{
										dCurrentValue = Functions.SearchNextNumberPointer(prm, (int)dCurrentValue, false, out bSearchBack);
									}
									else
									{
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, false, out bSearchBack);
										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
									}
								}
								else
								{
									if (selectedControl is GaugeObject)
									{
										if ((((GaugeObject)selectedControl).Pointer.pointer1.IsHasParameter() || ((GaugeObject)selectedControl).Pointer.pointer2.IsHasParameter())
											&& !((GaugeObject)selectedControl).AddScale)
										{
											if (MessageBox.Show(@"Additional pointers are assiged to parameters, they will be removed. Continue?", "Alarm",
										MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
											{
												((GaugeObject)selectedControl).Pointer.pointer1.ParameterPointer.Clear();
												((GaugeObject)selectedControl).Pointer.pointer2.ParameterPointer.Clear();
												o.CurrentForm.DeleteNode(selectedControl.Name);

												dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, false, out bSearchBack);
												if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
												{
													if (((GaugeObject)selectedControl).AddScale && ((GaugeObject)selectedControl).IsAddScaleHasParameters() || !((GaugeObject)selectedControl).AddScale)
													{
														o.CurrentForm.DeleteNode(selectedControl.Name);
													}
												}
												Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
												
											}
										}
										else
										{
											dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, false, out bSearchBack);
											// In this gauge branch a negative search result ends
											// the handler early, with no undo entry, no update and
											// no refresh.
											if (dCurrentValue < 0)
											{
												return;
											}
										

											Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
										}
										
									}
									else
									{
										dCurrentValue = Functions.SearchNextNumber((int)dCurrentValue, false, out bSearchBack);
										if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
										{
											// For a non-gauge object a ParameterNumber of 0
											// recreates the tree node. A gauge with a nonzero
											// number loses it, under the same AddScale rule used
											// for up steps.
											if ((int)dCurrentValue == 0)
											{
												o.CurrentForm.CreateNode(selectedControl.Id, selectedControl.Name, selectedControl.Type.ToString());
											}
											else if (selectedControl is GaugeObject)
											{
												if (((GaugeObject)selectedControl).AddScale && ((GaugeObject)selectedControl).IsAddScaleHasParameters() || !((GaugeObject)selectedControl).AddScale)
												{
													o.CurrentForm.DeleteNode(selectedControl.Name);
												}
											}
										}
										Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name, selectedControl.Parameter == null ? "0" : selectedControl.Parameter.lNumber.ToString(), ((Control)propertyGrid1.Tag).Tag.ToString());
									}

								}

							}
							else
							{

								// Same unit arithmetic as the Up branch, subtracted: with fNk 10,
								// Ctrl+Down lowers the value by 10.1.
								dCurrentValue = dCurrentValue - (prm == null ? 1 : 1 / prm.fNk);
								if (e.Control)
								{
									dCurrentValue = dCurrentValue - (prm == null ? 1 : 1 / prm.fNk) * 100;
								}
								if (e.Shift)
								{
									dCurrentValue = dCurrentValue - (prm == null ? 1 : 1 / prm.fNk) * 10;
								}
							}


							if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor == null)
							{
								if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")
								{

									UpdateSpecialProperties(propertyGrid1.SelectedGridItem.Label, selectedControl, Math.Round(dCurrentValue, iDecimals), selectedControl.Parameter == null ? 0 : selectedControl.Parameter.lNumber);
								}
								else if (propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
								{

									updateGaugeParameter2((GaugeObject)selectedControl, Convert.ToInt32(dCurrentValue), propertyGrid1.SelectedGridItem.Value == null ? "0" : propertyGrid1.SelectedGridItem.Value.ToString());
								}

								// When a gauge's main or second number drops to 0 and it has no
								// additional scale, or one without parameters, its tree node is
								// created again.
								if ((propertyGrid1.SelectedGridItem.Label == "ParameterNumber" || propertyGrid1.SelectedGridItem.Label == "Parameter2Number")
										&& (dCurrentValue == 0 && selectedControl is GaugeObject && (((GaugeObject)selectedControl).AddScale 
										&& !((GaugeObject)selectedControl).IsAddScaleHasParameters() || !((GaugeObject)selectedControl).AddScale)))
								{
									o.CurrentForm.CreateNode(selectedControl.Id, selectedControl.Name, selectedControl.Type.ToString());
								}
							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "TraceParameters")
							{
								// Same slot rule as for up steps: the slot keeps the number only
								// if a parameter with that exact number exists, otherwise it
								// becomes empty.
								int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
								prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == dCurrentValue).FirstOrDefault();
								if (prm != null)
								{
									((Dashboard.Button)selectedControl).TraceParams[i] = dCurrentValue.ToString();
								}
								else
								{
									((Dashboard.Button)selectedControl).TraceParams[i] = string.Empty;
								}
							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "MonitoringParameters")
							{
								int i = Convert.ToInt16(propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Substring(1, propertyGrid1.SelectedGridItem.PropertyDescriptor.Name.Length - 1));
								prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == dCurrentValue).FirstOrDefault();
								if (prm != null)
								{
									((Dashboard.Button)selectedControl).MonitorParams[i] = dCurrentValue.ToString();
								}
								else
								{
									((Dashboard.Button)selectedControl).MonitorParams[i] = string.Empty;
								}

							}
							else if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name == "ParameterPointer")
							{

								updateGaugePointersParameter((GaugeObject)selectedControl, Convert.ToInt32(dCurrentValue), propertyGrid1.SelectedGridItem.Value == null ? "0" : propertyGrid1.SelectedGridItem.Value.ToString());
							}


							RefreshPG();
							propertyGrid1.Focus();
							foreach (Control ctrl in propertyGrid1.Controls[2].Controls)
							{
								if (ctrl.GetType().FullName == "System.Windows.Forms.PropertyGridInternal.PropertyGridView+GridViewEdit")
								{
									ctrl.Focus();
								}
							}

							break;
					}
				}
			}
			catch (Exception ex)
			{

				Global.ErrorMessageBox(ex);
			}
		}		 
		/// <summary>
		/// With several controls selected, each is resolved by its Tag id on the selected page, an
		/// undo entry (Move, Resize or ChangeProperty) is collected, and the change is applied
		/// through UpdateProperies. All entries become one undo step. With a single object, the
		/// edited label picks a dedicated handler. Then the first selected control is scrolled into
		/// view and activated, and the grid editor gets focus back; exceptions are shown in a
		/// message box.
		/// </summary>
		private void propertyGrid1_PropertyValueChanged(object sender, PropertyValueChangedEventArgs e)
		{

			try
			{
				

				Pages page = Global.MainDashboard.PageList.Where(n => n.Selected).FirstOrDefault();
				List<DashObjectChange> lstChange = new List<DashObjectChange>();
				if (Global.SelectedControls.Count > 1)
				{
					foreach (Control ctrl in Global.SelectedControls)
					{
						DashObject selectedControl;
						// AutoScrollPosition is negative once a panel is scrolled, so subtracting
						// it turns screen positions into panel content positions; a control at X
						// 50 in a panel scrolled by 100 is recorded at 150.
						Point AutoScrollPosition = Functions.FindPanelOfControl(ctrl).AutoScrollPosition;
						selectedControl = Functions.GetDashObjectbyId(ctrl.Tag.ToString(), page);
						if (selectedControl is GaugeObject)
						{
							((GaugeObject)selectedControl).LstIsParameterChanged.ForEach(x => x = false);
						}


						// Location, X and Y edits record a Move with the pre-change location and
						// the parent's Tag as container id; Size, Width and Height record a
						// Resize.
						if (propertyGrid1.SelectedGridItem.Label == "Location" || propertyGrid1.SelectedGridItem.Label == "X" || propertyGrid1.SelectedGridItem.Label == "Y")
						{

							Point oldLocation = new Point(Functions.GetLocation(ctrl).X - AutoScrollPosition.X, Functions.GetLocation(ctrl).Y - AutoScrollPosition.Y);
							Size oldSize = ctrl.Size;
							DashObjectChange change = Global.ActivePage.UnDoObject.Move(oldLocation, ctrl.Tag.ToString(), ctrl.Parent == null ? null : ctrl.Parent.Tag.ToString());

							lstChange.Add(change);
						}
						else if (propertyGrid1.SelectedGridItem.Label == "Size" || propertyGrid1.SelectedGridItem.Label == "Width" || propertyGrid1.SelectedGridItem.Label == "Height")
						{

							Point oldLocation = new Point(Functions.GetLocation(ctrl).X - AutoScrollPosition.X, Functions.GetLocation(ctrl).Y - AutoScrollPosition.Y);
							Size oldSize = ctrl.Size;
							DashObjectChange change = Global.ActivePage.UnDoObject.Resize(oldLocation, oldSize, ctrl.Tag.ToString());
							lstChange.Add(change);
						}		
						else
						{
							// A FontSize of 0 or less, or a CalcMinValue below the parameter's
							// fParMin, puts the old value back on Global.genObject and skips
							// UpdateProperies, but the ChangeProperty entry is still collected.
							bool bAction = true;
							if (propertyGrid1.SelectedGridItem.Label == "FontSize")
							{
								if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) <= 0)
								{
									Global.genObject.GetProperty("FontSize").Value = e.OldValue;
									bAction = false;
								}
							}
							if (propertyGrid1.SelectedGridItem.Label == "CalcMinValue")
							{
								if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) < selectedControl.Parameter.fParMin)
								{
									Global.genObject.GetProperty("CalcMinValue").Value = e.OldValue;
									bAction = false;
								}
							}
							// The undo entry is keyed by the property's Description text rather
							// than its name.
							DashObjectChange change = Global.ActivePage.UnDoObject.ChangeProperty(propertyGrid1.SelectedGridItem.PropertyDescriptor.Description, e.OldValue, ctrl.Tag.ToString());
							lstChange.Add(change);
							if (bAction)
							{
								o.CurrentForm.UpdateProperies(ctrl, selectedControl, AutoScrollPosition);
							}
						}
						RefreshPG();
					}
					// All per-control entries go in as one list, so a single undo reverts the edit
					// on every selected control.
					if (lstChange.Count != 0)
					{
						Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(lstChange);
					}
				}
				else
				{
					// Gauge change flags are cleared, as in the key handler, before a
					// single-object edit marks the slot it changes.
					if (propertyGrid1.SelectedObject is GaugeObject)
					{
						for (int i = 0; i < 4; i++)
						{
							((GaugeObject)propertyGrid1.SelectedObject).LstIsParameterChanged[i] = false;
						}
					}
					if (propertyGrid1.SelectedGridItem.Label == "ControlName")     // Change the control name of the Combbox
					{
						propertygrid_change_controlName(e.OldValue == null ? "0" : e.OldValue.ToString());
					}
					else if (propertyGrid1.SelectedGridItem.Label == "ParameterNumber")      // Change the parameter number
					{
						// A ParameterNumber directly under a category is the object's own number;
						// one with a parent descriptor belongs to a gauge pointer.
						if (propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor == null)
						{
							propertyGrid_change_parameterNumber(e.OldValue == null ? "0" : e.OldValue.ToString());
						}
						else
						{
							propertyGrid_change_parameterNumberPointer(e.OldValue == null ? "0" : e.OldValue.ToString());
						}
					}
					else if (propertyGrid1.SelectedGridItem.Label == "Parameter2Number")      // Change the parameter number
					{
						propertyGrid_change_parameterNumber2(e.OldValue == null ? "0" : e.OldValue.ToString());
					}
					else if (propertyGrid1.SelectedGridItem.Label == "ParameterDisplay")
					{
						// ParameterDisplay Freetext removes the object's tree node; any other value
						// creates it.
						if ((Enums.ParameterDisplay)propertyGrid1.SelectedGridItem.Value == Enums.ParameterDisplay.Freetext)
						{
							o.CurrentForm.DeleteNode(((DashObject)propertyGrid1.SelectedObject).Name);
						}
						else
						{
							o.CurrentForm.CreateNode(((DashObject)propertyGrid1.SelectedObject).Id, ((DashObject)propertyGrid1.SelectedObject).Name, ((DashObject)propertyGrid1.SelectedObject).Type.ToString());
						}
					}
					else if (propertyGrid1.SelectedGridItem.Label == "X" || propertyGrid1.SelectedGridItem.Label == "Y" || propertyGrid1.SelectedGridItem.Label == "Location")
					{
						propertyGrid_change_location();
					}
					else if (propertyGrid1.SelectedGridItem.Label == "Width" || propertyGrid1.SelectedGridItem.Label == "Height" || propertyGrid1.SelectedGridItem.Label == "Size")
					{
						propertyGrid_change_size();
					}
					else if (propertyGrid1.SelectedGridItem.Label == "AddScale"  )
					{
						propertyGrid_change_size();
					}
					else if (propertyGrid1.SelectedGridItem.Label == "GroupName")
					{
						
							// The group that loses the page has its FirstPageId cleared, and then
							// the page is moved next to the pages of its new group.
							if (e.OldValue != propertyGrid1.SelectedGridItem.Value)
							{
								Group oldGr = Global.MainDashboard.TabGroups.Where(x => x.ControlName == e.OldValue.ToString()).FirstOrDefault();
								if (oldGr != null)
								{
									oldGr.FirstPageId = null;
								}
								propertyGrid_change_group();
							}
						
					}
					else
					{
						propertygrid_change_other(e.OldValue);
					}
				}


				// Keeps the first selected control visible in its scrolling panel, and makes it
				// the form's active control only when exactly one is selected.
				if (Global.SelectedControls.Count != 0)
				{
					Functions.FindPanelOfControl(Global.SelectedControls[0]).ScrollControlIntoView(Global.SelectedControls[0]);
				}

				if (Global.SelectedControls.Count == 1)
				{
					o.CurrentForm.ActiveControl = Global.SelectedControls[0];

				}

				foreach (Control ctrl in propertyGrid1.Controls[2].Controls)
				{
					if (ctrl.GetType().FullName == "System.Windows.Forms.PropertyGridInternal.PropertyGridView+GridViewEdit")
					{
						ctrl.Focus();
					}
				}
			}
			catch (Exception ex)
			{

				// Errors here are shown with their full text in a message box whose caption is
				// entry 7 of Global.sLanguage.
				MessageBox.Show(ex.ToString(), Global.sLanguage[7], MessageBoxButtons.OK, MessageBoxIcon.Error);
			}
		}
		/// <summary>
		/// With controls selected, builds an undo key for the edited property, handles special
		/// cases, records undo and pushes the object to the form. Checks that fail put the old
		/// value back by reflection and return early, with no undo entry and no form update. For a
		/// Group it rewrites captions in the form's flex grid, and for a Page it replaces blank
		/// names and records a page undo.
		/// </summary>
		private void propertygrid_change_other(object oldValue)
		{
			Point AutoScrollPosition = new Point(0, 0);
			PropertyInfo pInfo;
			if (Global.SelectedControls.Count != 0)
			{
				// The scroll position of the panel holding the edited control is passed to
				// UpdateProperies at the end; in the group and page branches it stays (0,0).
				AutoScrollPosition = Functions.FindPanelOfControl((Control)propertyGrid1.Tag).AutoScrollPosition;

				string parameterName;
				// Slots of a ParameterCollection are keyed "<collection name> <slot name>", and
				// every other property by its descriptor name.
				if (propertyGrid1.SelectedGridItem.Parent.Value != null)
				{
					if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(ParameterCollection))
					{
						parameterName = propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name + " " + propertyGrid1.SelectedGridItem.PropertyDescriptor.Name;
					}
					else
					{
						parameterName = propertyGrid1.SelectedGridItem.PropertyDescriptor.Name;
					}

				}
				else
				{
					parameterName = propertyGrid1.SelectedGridItem.PropertyDescriptor.Name;
				}

				// The chosen image file, whose path is held in FileImage.Tag, is copied into
				// Global.TempFolder under a random name with the extension of the current File
				// value, overwriting any file there. File then holds only that name and the Tag
				// holds the temp path, while Global.CurrentImgFile keeps the source path.
				if (parameterName == "FileImage")
				{
					Image img = (Image)propertyGrid1.SelectedObject;
					string ext = Path.GetExtension(img.File);
					string fname = Path.GetRandomFileName() + ext;
					Global.CurrentImgFile = img.FileImage.Tag.ToString();
					File.Copy(img.FileImage.Tag.ToString(), Path.Combine(Global.TempFolder, fname), true);
					img.File = fname;
					img.FileImage.Tag = Path.Combine(Global.TempFolder, fname);
				}
				else if (parameterName == "ControlBit16" || parameterName == "ControlBit32")
				{
					Dashboard.Checkbox ch = (Dashboard.Checkbox)propertyGrid1.SelectedObject;
					// A parameter whose fIntMax is above 255 no longer fits in a byte, so the
					// checkbox caption comes from the 32-bit control bit; otherwise it comes from
					// the 16-bit one.
					if (ch.Parameter.fIntMax > 255)
					{
						ch.English = ch.ControlBit32.ToString();
					}
					else
					{
						ch.English = ch.ControlBit16.ToString();
					}
				}
				else if (parameterName == "FontSize")
				{
					// A font size of 0 or less is undone by writing the old value back through
					// reflection, and the method returns before any undo entry is made.
					if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) <= 0)
					{

						pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("FontSize");
						pInfo.SetValue(propertyGrid1.SelectedObject, oldValue, null);
						return;
					}
				}
				else if (propertyGrid1.SelectedGridItem.Label == "MinValue")
				{
					// For list and combo boxes, MinValue may not go below the parameter's fParMin
					// and MaxValue may not go above its fParMax; a value out of range is put back.
					if (propertyGrid1.SelectedObject is Dashboard.Listbox || propertyGrid1.SelectedObject is Dashboard.Combobox)
					{
						if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) < ((DashObject)propertyGrid1.SelectedObject).Parameter.fParMin)
						{

							pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("MinValue");
							pInfo.SetValue(propertyGrid1.SelectedObject, oldValue, null);
							return;
						}
					}
				}
				else if (propertyGrid1.SelectedGridItem.Label == "MaxValue")
				{
					if (propertyGrid1.SelectedObject is Dashboard.Listbox || propertyGrid1.SelectedObject is Dashboard.Combobox)
					{
						if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) > ((DashObject)propertyGrid1.SelectedObject).Parameter.fParMax)
						{

							pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("MaxValue");
							pInfo.SetValue(propertyGrid1.SelectedObject, oldValue, null);
							return;
						}
					}
				}
				else if (propertyGrid1.SelectedGridItem.Label == "Interval")
				{
					if (propertyGrid1.SelectedObject is Dashboard.Listbox || propertyGrid1.SelectedObject is Dashboard.Combobox)
					{
						// An Interval must be at least one parameter unit and at most half of
						// fParMax; with fNk 10 and fParMax 100, values from 0.1 to 50 are kept.
						if (Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) < Convert.ToDouble(1 / ((DashObject)propertyGrid1.SelectedObject).Parameter.fNk) ||
							Convert.ToDouble(propertyGrid1.SelectedGridItem.Value) > (((DashObject)propertyGrid1.SelectedObject).Parameter.fParMax) / 2)
						{
							pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("Interval");
							pInfo.SetValue(propertyGrid1.SelectedObject, oldValue, null);
							return;
						}
					}
				}
				else
				{
					// A UnitWidth change widens the object by the same amount, so 40 to 60 adds 20
					// to Size.Width. A ParameterWidth change takes its delta from UnitWidth
					// instead, so raising it from 80 to 100 lowers a UnitWidth of 50 to 30 and the
					// total width stays the same.
					if (parameterName == "UnitWidth")
					{
						if (oldValue != propertyGrid1.SelectedGridItem.Value)
						{
							pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("Size");
							pInfo.SetValue(propertyGrid1.SelectedObject, new Size((propertyGrid1.SelectedObject as DashObject).Size.Width + ((int)propertyGrid1.SelectedGridItem.Value - (int)oldValue), (propertyGrid1.SelectedObject as DashObject).Size.Height), null);
						}
					}
					else if (parameterName == "ParameterWidth")
					{
						if (oldValue != propertyGrid1.SelectedGridItem.Value)
						{
							pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("UnitWidth");
							int value = (int)pInfo.GetValue(propertyGrid1.SelectedObject, null) - ((int)propertyGrid1.SelectedGridItem.Value - (int)oldValue);
							pInfo.SetValue(propertyGrid1.SelectedObject, value, null);

						}
					}
				}

				// The undo entry stores the old value under the key built above and is tied to the
				// id held in the edited control's Tag.
				Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, parameterName, oldValue, ((Control)propertyGrid1.Tag).Tag.ToString());

			}
			else if (propertyGrid1.SelectedObject.GetType() == typeof(Group))
			{
				// The group is taken from TabGroups at the flex grid's selected row, so the grid
				// rows must stay in the same order as TabGroups.
				string text = Translation.GetCaption(Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel],0);

				if (propertyGrid1.SelectedGridItem.Label == "English")
				{
					// A blank English caption is replaced by "(NoName)" on the group and in the
					// text shown in the grid.
					if (propertyGrid1.SelectedGridItem.Value.ToString().Trim().Length == 0)
					{

						pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("English");
						if (pInfo != null)
						{
							pInfo.SetValue(propertyGrid1.SelectedObject, "(NoName)", null);
						}
						text = "(NoName)";
					}
				}

				// Rewrites the docking page caption, the row text "<caption> [<ControlName>]" and
				// the row's tooltip data from the updated group.
				o.CurrentForm.c1DockingTabPage1.CaptionText = Global.sLanguage[1561] + " - " + text + " - Edit Mode";
				o.CurrentForm.c1FlexGrid1[o.CurrentForm.c1FlexGrid1.RowSel, 0] = text + " [" + Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel].ControlName + "]";
				o.CurrentForm.c1FlexGrid1.SetUserData(o.CurrentForm.c1FlexGrid1.RowSel, 0, Translation.GetTooltipText(Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel]));
			}
			else if (propertyGrid1.SelectedObject.GetType() == typeof(Pages))
			{
				// Pages use the same "(NoName)" rule for blank English and Right values, and the
				// change is recorded with ChangePage, keyed by the label.
				if (propertyGrid1.SelectedGridItem.Label == "English")
				{
					if (propertyGrid1.SelectedGridItem.Value.ToString().Trim().Length == 0)
					{
						pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("English");
						if (pInfo != null)
						{
							pInfo.SetValue(propertyGrid1.SelectedObject, "(NoName)", null);
						}
					}
				}
				if (propertyGrid1.SelectedGridItem.Label == "Right")
				{
					if (propertyGrid1.SelectedGridItem.Value.ToString().Trim().Length == 0)
					{
						pInfo = propertyGrid1.SelectedObject.GetType().GetProperty("Right");
						if (pInfo != null)
						{
							pInfo.SetValue(propertyGrid1.SelectedObject, "(NoName)", null);
						}
					}
				}

				Global.ActivePage.UnDoObject.ChangePage(propertyGrid1.SelectedGridItem.Label, oldValue, ((Control)propertyGrid1.Tag).Tag.ToString());
			}

			// Groups and multi-selection leave the Tag null, so only a single on-form control or
			// tab page is updated and repainted here.
			if (propertyGrid1.Tag != null)
			{
				o.CurrentForm.UpdateProperies(propertyGrid1.Tag, propertyGrid1.SelectedObject, AutoScrollPosition);
				((Control)propertyGrid1.Tag).Refresh();
			}
			RefreshPG();
		}
		/// <summary>
		/// A blank name, or one that CheckEqualControlName reports as already in use on the
		/// selected page, shows a warning and puts the old name back. An accepted name is updated
		/// in the page's conditions, in its ControlNames list for objects, in the flex grid row for
		/// groups and in the combo; an undo entry is recorded for dashboard objects only.
		/// </summary>
		private void propertygrid_change_controlName(string oldValue)
		{
			Pages pg = Global.MainDashboard.PageList.Where(n => n.Selected).FirstOrDefault();

			if (propertyGrid1.SelectedGridItem.Value.ToString().Trim().Length == 0)
			{
				MessageBox.Show(Global.sLanguage[1845], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
				
				if (propertyGrid1.SelectedObject.GetType() == typeof(Pages))
				{
					((Pages)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
				}
				else if (propertyGrid1.SelectedObject.GetType() == typeof(Group))
				{
					((Group)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
				}
				else
				{
					((DashObject)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
				}
				RefreshPG();
			}
			else
			{
				if (Functions.CheckEqualControlName(propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.Value.ToString(), pg))
				{
					MessageBox.Show(Global.sLanguage[1649], Global.sLanguage[697], MessageBoxButtons.OK, MessageBoxIcon.Warning);
					
					if (propertyGrid1.SelectedObject.GetType() == typeof(Pages))
					{
						((Pages)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
					}
					else if (propertyGrid1.SelectedObject.GetType() == typeof(Group))
					{
						((Group)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
					}
					else
					{
						((DashObject)propertyGrid1.SelectedObject).ControlName = oldValue.ToString();
					}
					RefreshPG();
				}
				else
				{
					// Conditions that refer to the old control name are rewritten before any other
					// list changes.
					Conditions.UpdateConrolNameInConditions(pg, oldValue.ToString(), propertyGrid1.SelectedGridItem.Value.ToString());
					if (propertyGrid1.SelectedObject.GetType() != typeof(Pages) && propertyGrid1.SelectedObject.GetType() != typeof(Group))
					{
						// ControlNames holds names of objects only, so pages and groups are not
						// swapped in it.
						pg.ControlNames.Remove(oldValue.ToString());
						pg.ControlNames.Add(propertyGrid1.SelectedGridItem.Value.ToString());

					}


					if (propertyGrid1.SelectedObject.GetType() == typeof(Group))
					{
						o.CurrentForm.c1FlexGrid1[o.CurrentForm.c1FlexGrid1.RowSel, 0] = Translation.GetCaption(Global.MainDashboard.TabGroups[o.CurrentForm.c1FlexGrid1.RowSel],0) + " [" + propertyGrid1.SelectedGridItem.Value.ToString() + "]";

					}
					ChangeObjectNameCombobox(propertyGrid1.SelectedObject, oldValue.ToString(), propertyGrid1.SelectedGridItem.Value.ToString());
					if (propertyGrid1.SelectedObject.GetType() != typeof(Pages) && propertyGrid1.SelectedObject.GetType() != typeof(Group))
					{
						// The undo entry is tied to the first selected control's Tag id, so a
						// renamed object must be the first one in the current selection.
						Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.Label, oldValue, Global.SelectedControls[0].Tag.ToString());
					}
				}
			}
		}
		/// <summary>
		/// Works out the parameter number to apply after a typed edit and records its undo entry.
		/// Text that is not an integer is put back and the old number returned. An unchanged number
		/// returns at once. Zero clears the parameter, after confirmation on a gauge whose pointers
		/// hold parameters. Any other number is searched upward from one below the typed value, so
		/// typing 120 starts the search at 119. bParameterNumber false selects the pointer search.
		/// </summary>
		private int getNextParameterNumber(string oldValue, bool bParameterNumber = true)
		{
			DashObject selectedControl = (DashObject)propertyGrid1.SelectedObject;
			int iNewValue = 0;
			int iCurrentValue = 0;
			if (propertyGrid1.SelectedGridItem.Value.ToString().Length != 0)
			{
				if (!Int32.TryParse(propertyGrid1.SelectedGridItem.Value.ToString(), out iNewValue))
				{
					// The old text is written to the nested object when the item has a parent
					// value, otherwise to the bound object, and the grid is refreshed so the bad
					// input disappears.
					propertyGrid1.SelectedGridItem.PropertyDescriptor.SetValue(propertyGrid1.SelectedGridItem.Parent.Value ?? propertyGrid1.SelectedObject, oldValue == null ? null : oldValue.ToString());
					RefreshPG();
					propertyGrid1.Focus();
					return Convert.ToInt32(oldValue);
				}
				
			}
			int iOldValue = oldValue == null ? 0 : Convert.ToInt32(oldValue);
			// An empty cell leaves iNewValue at 0, so clearing the field is treated as removing
			// the parameter.
			Int32.TryParse(propertyGrid1.SelectedGridItem.Value.ToString(), out iNewValue);
			if (iNewValue == iOldValue)
			{
				return iOldValue;
			}
			if (iNewValue == 0)
			{
				if (bParameterNumber)
				{
					if (selectedControl is GaugeObject)
					{
						if (((GaugeObject)selectedControl).Pointer.pointer1.IsHasParameter() || ((GaugeObject)selectedControl).Pointer.pointer2.IsHasParameter())
						{
							if (!((GaugeObject)selectedControl).AddScale)
							{
								// Declining keeps the old number and returns before any undo
								// entry; accepting lets 0 through.
								if (MessageBox.Show(@"Additional pointers are assiged to parameters, they also will be removed. Continue?", "Alarm",
											MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
								{
									iNewValue = 0;

								}
								else
								{
									iNewValue = iOldValue;
									iCurrentValue = iOldValue;
									return iCurrentValue;
								}

							}
						}
					}
					else
					{
						iCurrentValue = 0;
					}
					// A gauge without an additional scale, or with one that has no parameters,
					// gets its tree node back when its main parameter is removed.
					if (bParameterNumber && selectedControl is GaugeObject && (((GaugeObject)selectedControl).AddScale && !((GaugeObject)selectedControl).IsAddScaleHasParameters()
										|| !((GaugeObject)selectedControl).AddScale))
					{
						o.CurrentForm.CreateNode(selectedControl.Id, selectedControl.Name, selectedControl.Type.ToString());
					}
				}
				else
				{
					iCurrentValue = 0;
				}
				

			}
			else if (iOldValue != iNewValue)
			{
				if (bParameterNumber)
				{
					if (selectedControl is GaugeObject)
					{

						if (((GaugeObject)selectedControl).Pointer.pointer1.IsHasParameter() || ((GaugeObject)selectedControl).Pointer.pointer2.IsHasParameter())
						{
							// Choosing a new main number for a gauge whose pointers hold
							// parameters needs confirmation. Yes clears both pointers and
							// searches; No keeps the old number but still records undo below.
							if (MessageBox.Show(@"Additional pointers are assiged to parameters, they will be removed. Continue?", "Alarm",
										MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
							{
								((GaugeObject)selectedControl).Pointer.pointer1.ParameterPointer.Clear();
								((GaugeObject)selectedControl).Pointer.pointer2.ParameterPointer.Clear();
								o.CurrentForm.DeleteNode(selectedControl.Name);
								iCurrentValue = Functions.SearchNextNumber(iNewValue - 1, true, out bSearchBack);


							}
							else
							{
								iCurrentValue = iOldValue;
							}
						}
						else
						{
							if (((GaugeObject)selectedControl).AddScale && ((GaugeObject)selectedControl).IsAddScaleHasParameters() || !((GaugeObject)selectedControl).AddScale)
							{
								o.CurrentForm.DeleteNode(selectedControl.Name);
							}
							iCurrentValue = Functions.SearchNextNumber(iNewValue - 1, true, out bSearchBack);
						}

					}
					else
					{
						o.CurrentForm.DeleteNode(selectedControl.Name);
						iCurrentValue = Functions.SearchNextNumber(iNewValue - 1, true, out bSearchBack);
					}

				}
				else
				{
					// For a pointer number the main parameter is looked up; a gauge with AddScale
					// on uses the plain search, and otherwise the search depends on that main
					// parameter.
					Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == Convert.ToInt32(((DashObject)propertyGrid1.SelectedObject).ParameterNumber)).FirstOrDefault();
					if (selectedControl is GaugeObject && ((GaugeObject)selectedControl).AddScale)
					{
						iCurrentValue = Functions.SearchNextNumber(iNewValue - 1, true, out bSearchBack);
					}
					else
					{
						iCurrentValue = Functions.SearchNextNumberPointer(prm, iNewValue - 1, true, out bSearchBack);
					}


				}
			}
			// The undo key follows the same rule as in propertygrid_change_other for collection
			// slots, but uses the item label for every other nested property.
			if (propertyGrid1.SelectedGridItem.Parent.Value != null)
			{
				string parameterName;
				if (propertyGrid1.SelectedGridItem.Parent.Value.GetType() == typeof(ParameterCollection))
				{
					parameterName = propertyGrid1.SelectedGridItem.Parent.PropertyDescriptor.Name + " " + propertyGrid1.SelectedGridItem.PropertyDescriptor.Name;
				}
				else
				{
					parameterName = propertyGrid1.SelectedGridItem.Label;
				}
				Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, parameterName, oldValue, Global.SelectedControls[0].Tag.ToString());
			}
			else
			{
				Global.ActivePage.UnDoObject.ChangePropertyUndoRedo((DashObject)propertyGrid1.SelectedObject, propertyGrid1.SelectedGridItem.Label, oldValue, Global.SelectedControls[0].Tag.ToString());
			}
			return iCurrentValue;
		}
		/// <summary>
		/// Works out the accepted number and applies it with the old number, so
		/// UpdateSpecialProperties can tell whether captions were filled in from the old parameter.
		/// Int32.Parse assumes oldValue is numeric text, which the caller ensures by passing "0"
		/// for null.
		/// </summary>
		private void propertyGrid_change_parameterNumber(string oldValue)
		{
			DashObject selectedControl = (DashObject)propertyGrid1.SelectedObject;
			
			int iCurrentValue = getNextParameterNumber(oldValue.ToString());
		
			UpdateSpecialProperties(propertyGrid1.SelectedGridItem.Label, selectedControl, iCurrentValue, Int32.Parse(oldValue.ToString()));
			
			RefreshPG();
			propertyGrid1.Focus();
		}
		private void propertyGrid_change_parameterNumberPointer(string oldValue)
		{
			
			// Pointer variant: the number comes from the pointer search and is written into the
			// pointer found by updateGaugePointersParameter.
			GaugeObject selectedControl = (GaugeObject)propertyGrid1.SelectedObject;
			int iCurrentValue = getNextParameterNumber(oldValue.ToString(), false);
			updateGaugePointersParameter(selectedControl, iCurrentValue, oldValue.ToString());

			RefreshPG();
			propertyGrid1.Focus();

		}
		private void propertyGrid_change_size()
		{
			// The Tag control still has its old bounds here, because UpdateProperies applies the
			// new size only afterwards; that order makes the Resize entry hold the pre-edit
			// geometry.
			Point AutoScrollPosition = Functions.FindPanelOfControl((Control)propertyGrid1.Tag).AutoScrollPosition;
			AutoScrollPosition = Functions.FindPanelOfControl((Control)propertyGrid1.Tag).AutoScrollPosition;
			Point oldLocation = new Point(Functions.GetLocation((Control)propertyGrid1.Tag).X - AutoScrollPosition.X, Functions.GetLocation((Control)propertyGrid1.Tag).Y - AutoScrollPosition.Y);
			Size oldSize = ((Control)propertyGrid1.Tag).Size;
			List<DashObjectChange> lstChange = new List<DashObjectChange>();
			DashObjectChange change = Global.ActivePage.UnDoObject.Resize(oldLocation, oldSize, Global.SelectedControls[0].Tag.ToString());
			lstChange.Add(change);
			if (lstChange.Count != 0)
			{
				Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(lstChange);
			}

			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, propertyGrid1.SelectedObject, AutoScrollPosition);

			RefreshPG();
		}
		/// <summary>
		/// Records a Move with the pre-edit location in panel content coordinates and the parent's
		/// Tag as container id, then applies the move and repaints the control.
		/// </summary>
		private void propertyGrid_change_location()
		{
			Point AutoScrollPosition;
			AutoScrollPosition = Functions.FindPanelOfControl((Control)propertyGrid1.Tag).AutoScrollPosition;
			Point oldLocation = new Point(Functions.GetLocation((Control)propertyGrid1.Tag).X - AutoScrollPosition.X, Functions.GetLocation((Control)propertyGrid1.Tag).Y - AutoScrollPosition.Y);
			List<DashObjectChange> lstChange = new List<DashObjectChange>();
			DashObjectChange change = Global.ActivePage.UnDoObject.Move(oldLocation, Global.SelectedControls[0].Tag.ToString(), Global.SelectedControls[0].Parent.Tag == null ? null : Global.SelectedControls[0].Parent.Tag.ToString());
			lstChange.Add(change);
			if (lstChange.Count != 0)
			{
				Global.ActivePage.UnDoObject.InsertObjectforUndoRedo(lstChange);
			}

			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, propertyGrid1.SelectedObject, AutoScrollPosition);
			RefreshPG();
			((Control)propertyGrid1.Tag).Refresh();

		}
		/// <summary>
		/// Moves the edited page in PageList to just before the first other page of its new group,
		/// or to the end if that group has no other page, and moves its tab in c1DockingTab1 to the
		/// matching place. Nothing moves unless at least one Standard page exists.
		/// </summary>
		private void propertyGrid_change_group()
		{

			Group gr = Global.MainDashboard.TabGroups.Where(x => x.ControlName == ((Pages)propertyGrid1.SelectedObject).GroupName).FirstOrDefault();

			Pages pg = (Pages)propertyGrid1.SelectedObject;
			if (Global.MainDashboard.PageList.Where(x => x.PageType == Enums.PageType.Standard).ToList().Count > 0)
			{
				// The page is removed first, so the IndexOf that follows finds a different page of
				// the group and the insert puts the page in front of it.
				Global.MainDashboard.PageList.Remove(pg);

				
				int index = Global.MainDashboard.PageList.IndexOf(Global.MainDashboard.PageList.Where(x => x.GroupName == gr.ControlName).FirstOrDefault());

				if (index == -1)
				{
					Global.MainDashboard.PageList.Add(pg);
				}
				else
				{

					Pages firstPage = Global.MainDashboard.PageList[index];

					Global.MainDashboard.PageList.Insert(index, pg);

					// Tabs are matched to pages by comparing the tab's Tag text with the page Id;
					// the tab is moved only when the group's first page has a tab in
					// c1DockingTab1.
					C1DockingTabPage firstPageTab = o.CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == firstPage.Id).FirstOrDefault();

					if (firstPageTab != null)
					{
						C1DockingTabPage pageTab = o.CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pg.Id).FirstOrDefault();
						o.CurrentForm.c1DockingTab1.TabPages.Remove(pageTab);


						// The index is read after the page's tab is removed, so it points at the
						// first page's tab in the shortened list; -1 appends the tab at the end.
						int firstPageTabIndex = o.CurrentForm.c1DockingTab1.TabPages.IndexOf(firstPageTab);

						if (firstPageTabIndex == -1)
						{
							o.CurrentForm.c1DockingTab1.TabPages.Add(pageTab);
						}
						else
						{
							o.CurrentForm.c1DockingTab1.TabPages.Insert(firstPageTabIndex, pageTab);
						}
					}
				}
			}


		}
		/// <summary>
		/// Applies a typed second parameter number to a gauge, using the same number rules as the
		/// main parameter number.
		/// </summary>
		private void propertyGrid_change_parameterNumber2(string oldValue)
		{
			GaugeObject selectedControl = (GaugeObject)propertyGrid1.SelectedObject;
			int iCurrentValue = getNextParameterNumber(oldValue.ToString());

			Global.ActivePage.updatePageParamsList(Convert.ToInt32(oldValue.ToString()), iCurrentValue, true);

			Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == iCurrentValue).FirstOrDefault();
			
			updateGaugeParameter2(selectedControl, iCurrentValue, oldValue.ToString());

			RefreshPG();
			propertyGrid1.Focus();
		}
		/// <summary>
		/// Fills the gauge's second scale from a parameter and sets change flag 1. A matching
		/// parameter is added to the active page's parameters at GaugeControl priority, and
		/// CalcForGauge computes the scale limits and mark spacing from its min, max and fNk.
		/// Without a match, the second scale falls back to 0 to 100 with marks every 10 and its
		/// parameter fields are cleared.
		/// </summary>
		private void updateGaugeParameter2(GaugeObject selectedControl, int iCurrentValue, string oldValue)
		{
			Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == iCurrentValue).FirstOrDefault();
			Global.ActivePage.updatePageParamsList(Convert.ToInt32(oldValue), iCurrentValue, true);
			selectedControl.LstIsParameterChanged[1] = true;
			if (prm != null)
			{
				Global.MainParameters.ActivePageParametersAdd(Global.ActivePage.Id, prm.CopyLight(HwParameters.priorityType.GaugeControl));
				// Rounding follows the parameter's unit: fNk 10 gives 1 decimal, so a mark spacing
				// of 12.34 becomes 12.3.
				int iDecimals = ((int)(Math.Log10(prm.fNk)));
				double cv, px, i1, m2, r2, r3;
				double min = prm.fParMin;
				double max = prm.fParMax;
				double Fk = prm.fNk;

				selectedControl.CalcForGauge(min, max, Fk, out cv, out px, out i1, out m2, out r2, out r3);
				

				selectedControl.CalcMinValue2 = cv;
				selectedControl.CalcMaxValue2 = px;
				selectedControl.IntervalMarks1_2 = Math.Round(i1, iDecimals);
				selectedControl.IntervalMarks2_2 = m2;
				selectedControl.IntervalLabel2 = Math.Round(i1, iDecimals);
				selectedControl.MinValue2 = prm.fParMin;
				selectedControl.MaxValue2 = prm.fParMax;
				selectedControl.LabelFormat2 = Functions.LabelFormat(prm.sFormat);
				selectedControl.UnitCaption2 = prm.sUnit;
				selectedControl.Parameter2Number = prm.lNumber.ToString();
				selectedControl.Parameter2Name = prm.sName;
				selectedControl.Parameter2Min = prm.fParMin.ToString();
				selectedControl.Parameter2Max = prm.fParMax.ToString();
				selectedControl.Fnk2 = prm.fNk;
			}

			else
			{
				double cv = 0;
				double px = 100;
				double m1 = 10;
				selectedControl.CalcMinValue2 = cv;
				selectedControl.CalcMaxValue2 = px;
				selectedControl.IntervalMarks1_2 = m1;
				selectedControl.IntervalMarks2_2 = 1;
				selectedControl.IntervalLabel2 = m1;
				selectedControl.MinValue2 = cv;
				selectedControl.MaxValue2 = px;
				selectedControl.Parameter2Number = null;
				selectedControl.Parameter2Name = null;
				selectedControl.Parameter2Min = null;
				selectedControl.Parameter2Max = null;
				selectedControl.Fnk2 = 0;
				selectedControl.LabelFormat2 = null;
				selectedControl.UnitCaption2 = null;
			}



			// The form gets the updated gauge with a zero scroll offset.
			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, selectedControl, new Point(0, 0));
		}
		/// <summary>
		/// Applies a number to pointer1 or pointer2, chosen by the label of the edited item's
		/// grandparent, and marks change flag 2 or 3. Pointer1 takes number, limits, name, fNk,
		/// format and unit from the parameter and sets Value1 to its minimum. Pointer2 registers
		/// the gauge's parameters on the page and takes fewer fields. A number with no parameter
		/// clears that pointer.
		/// </summary>
		private void updateGaugePointersParameter(GaugeObject selectedControl, int iCurrentValue, string oldValue)
		{
			Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == iCurrentValue).FirstOrDefault();

			if (propertyGrid1.SelectedGridItem.Parent.Parent.Label == "pointer1")
			{
				Global.ActivePage.updatePageParamsList(Convert.ToInt32(oldValue), iCurrentValue, true);
				selectedControl.LstIsParameterChanged[2] = true;
				if (prm != null)
				{
					Global.MainParameters.ActivePageParametersAdd(Global.ActivePage.Id, prm.CopyLight(HwParameters.priorityType.GaugeControl));

					selectedControl.Pointer.pointer1.ParameterPointer.ParameterNumber = iCurrentValue.ToString();
					// The limits are stored as text formatted with the parameter's own format
					// string.
					selectedControl.Pointer.pointer1.ParameterPointer.ParameterMax = prm.fParMax.ToString(prm.sFormat);
					selectedControl.Pointer.pointer1.ParameterPointer.ParameterMin = prm.fParMin.ToString(prm.sFormat);
					selectedControl.Pointer.pointer1.ParameterPointer.ParameterName = prm.sName;
					selectedControl.Pointer.pointer1.ParameterPointer.FNk = prm.fNk;
					selectedControl.Pointer.pointer1.ParameterPointer.LabelFormat = prm.sFormat;
					selectedControl.Pointer.pointer1.ParameterPointer.UnitCaption = prm.sUnit;
					selectedControl.Value1 = prm.fParMin;

				}
				else
				{
					selectedControl.Pointer.pointer1.ParameterPointer.Clear();

				}
			}
			if (propertyGrid1.SelectedGridItem.Parent.Parent.Label == "pointer2")
			{
				Global.ActivePage.updatePageParamsList(Convert.ToInt32(oldValue), iCurrentValue, true);
				selectedControl.LstIsParameterChanged[3] = true;

				if (prm != null)
				{
					selectedControl.AddParametersToPage(Global.ActivePage.Id, HwParameters.priorityType.GaugeControl);
					selectedControl.Pointer.pointer2.ParameterPointer.ParameterNumber = iCurrentValue.ToString();
					selectedControl.Pointer.pointer2.ParameterPointer.ParameterMax = prm.fParMax.ToString(prm.sFormat);
					selectedControl.Pointer.pointer2.ParameterPointer.ParameterMin = prm.fParMin.ToString(prm.sFormat);
					selectedControl.Pointer.pointer2.ParameterPointer.ParameterName = prm.sName;
					selectedControl.Value2 = prm.fParMin;
				}
				else
				{
					selectedControl.Pointer.pointer2.ParameterPointer.Clear();

				}
			}
			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, selectedControl, new Point(0, 0));
		}
		
		/// <summary>
		/// For ParameterNumber, binds the object to the parameter with the new number, or clears it
		/// when none exists, and fills the fields each object type derives from it. Gauge fields
		/// such as CalcMinValue are set straight from currentValue, and AddScale is true for any
		/// nonzero value. The object is then pushed to the form and the Tag control repainted, so
		/// the Tag must hold a Control.
		/// </summary>
		internal void UpdateSpecialProperties(string propertyName, DashObject selectedControl, double currentValue, int oldParamNumber =0)
		{
			switch (propertyName)
			{
				case "ParameterNumber": 
					{
						
							selectedControl.ParameterNumber = currentValue.ToString();
							// The page parameter list swaps the previously bound number for the
							// new one; it has to run before Parameter is reassigned below, or the
							// old number would be lost.
							Global.ActivePage.updatePageParamsList(selectedControl.Parameter == null ? 0 : selectedControl.Parameter.lNumber, (int)currentValue, true);
							Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == currentValue).FirstOrDefault();
							
							if (prm != null)
							{
								selectedControl.Parameter = prm;
								selectedControl.ParameterMax = prm.fParMax.ToString(prm.sFormat);
								selectedControl.ParameterMin = prm.fParMin.ToString(prm.sFormat);
								selectedControl.ParameterName = prm.sName;
								// For containers the English caption follows the parameter if it
								// is empty, or if it still equals the old parameter's name, so a
								// caption the user typed is kept; NameCaption and UnitCaption
								// always follow.
								if (selectedControl.GetType() == typeof(LTLcontainer))
								{
									((Dashboard.LTLcontainer)selectedControl).UnitCaption = selectedControl.Parameter.sUnit;
									if (string.IsNullOrEmpty(((Dashboard.LTLcontainer)selectedControl).English))
									{
										((Dashboard.LTLcontainer)selectedControl).English = selectedControl.ParameterName;
									}
									else
									{
										if (IsParameterValid(oldParamNumber) && Global.MainParameters.Get(oldParamNumber).sName == (((Dashboard.LTLcontainer)selectedControl).English))
										{
											((Dashboard.LTLcontainer)selectedControl).English = selectedControl.ParameterName;

										}
									}
									((Dashboard.LTLcontainer)selectedControl).NameCaption = selectedControl.ParameterName;

								}
								else if (selectedControl.GetType() == typeof(LNLcontainer))
								{
									((Dashboard.LNLcontainer)selectedControl).UnitCaption = selectedControl.Parameter.sUnit;
									if (string.IsNullOrEmpty(((Dashboard.LNLcontainer)selectedControl).English))
									{
										((Dashboard.LNLcontainer)selectedControl).English = selectedControl.ParameterName;
									}
									else
									{
										if (IsParameterValid(oldParamNumber) && Global.MainParameters.Get(oldParamNumber).sName == ((Dashboard.LNLcontainer)selectedControl).English)
										{
											((Dashboard.LNLcontainer)selectedControl).English = selectedControl.ParameterName;

										}
									}
									((Dashboard.LNLcontainer)selectedControl).NameCaption = selectedControl.ParameterName;

								}
								else if (selectedControl.GetType() == typeof(FlowLayoutPanel))
								{
									((Dashboard.FlowLayoutPanel)selectedControl).English0 = Global.MainParameters.GetParamFormat(selectedControl.Parameter.lNumber, (int)selectedControl.Parameter.fParMin, true); 
									((Dashboard.FlowLayoutPanel)selectedControl).English1 = Global.MainParameters.GetParamFormat(selectedControl.Parameter.lNumber, (int)selectedControl.Parameter.fParMax, true); 
								}
								else if (selectedControl.GetType() == typeof(Dashboard.Checkbox))
								{
									// Bit parameters name the checkbox like the containers do,
									// also replacing the default checkbox resource text; a non-bit
									// parameter resets the caption and both control bits to "1".
									if (((Dashboard.Checkbox)selectedControl).Parameter.bBit)
									{
										if (string.IsNullOrEmpty(((Dashboard.Checkbox)selectedControl).English) || Properties.Resources.Checkbox == ((Dashboard.Checkbox)selectedControl).English)
										{
											((Dashboard.Checkbox)selectedControl).English = selectedControl.ParameterName;
										}
										else
										{
											if (IsParameterValid(oldParamNumber) && Global.MainParameters.Get(oldParamNumber).sName == ((Dashboard.Checkbox)selectedControl).English)
											{
												((Dashboard.Checkbox)selectedControl).English = selectedControl.ParameterName;

											}
										}
									}
									else
									{
										((Dashboard.Checkbox)selectedControl).English = "1";
										((Dashboard.Checkbox)selectedControl).ControlBit16 = "1";
										((Dashboard.Checkbox)selectedControl).ControlBit32 = "1";
									}
								}
								else if (selectedControl is Dashboard.Combobox)
								{
									((Dashboard.Combobox)selectedControl).MinValue = prm.fParMin;
									((Dashboard.Combobox)selectedControl).MaxValue = prm.fParMax;
									((Dashboard.Combobox)selectedControl).Interval = 1 / prm.fNk;
								}
								else if (selectedControl is Dashboard.Listbox)
								{
									((Dashboard.Listbox)selectedControl).MinValue = prm.fParMin;
									((Dashboard.Listbox)selectedControl).MaxValue = prm.fParMax;
									((Dashboard.Listbox)selectedControl).Interval = 1 / prm.fNk;
								}
								// Gauges register their parameters at GaugeControl priority and
								// recompute their main scale from the parameter's range and fNk
								// through CalcForGauge.
								if (selectedControl is GaugeObject)
								{
									selectedControl.AddParametersToPage(Global.ActivePage.Id, HwParameters.priorityType.GaugeControl);

									int iDecimals = ((int)(Math.Log10(prm.fNk)));
									double cv, px, i1, m2, r2, r3;
									double min = prm.fParMin;
									double max = prm.fParMax;
									double Fk = prm.fNk;

									((GaugeObject)selectedControl).CalcForGauge(min, max, Fk, out cv, out px, out i1, out m2, out r2, out r3);
									((GaugeObject)selectedControl).CalcMinValue0 = cv;

									((GaugeObject)selectedControl).CalcMaxValue0 = px;

									((GaugeObject)selectedControl).IntervalMarks1 = Math.Round(i1, iDecimals);
									((GaugeObject)selectedControl).IntervalMarks2 = m2;
									((GaugeObject)selectedControl).IntervalLabel = Math.Round(i1, iDecimals);
									((GaugeObject)selectedControl).MinValue = prm.fParMin;
									((GaugeObject)selectedControl).MaxValue = prm.fParMax;
									((GaugeObject)selectedControl).LabelFormat = Functions.LabelFormat(prm.sFormat);
									((GaugeObject)selectedControl).UnitCaption = prm.sUnit;
									((GaugeObject)selectedControl).LstIsParameterChanged[0] = true;
									// Whatever the branch, pointer1's ParameterPointer ends up
									// shown exactly when AddScale is off.
									if (!Functions.IsVisibleProperty(((GaugeObject)selectedControl).Pointer.pointer1, "ParameterPointer") && !((GaugeObject)selectedControl).AddScale)
									{
										Functions.ShowProperty(((GaugeObject)selectedControl).Pointer.pointer1, "ParameterPointer", true);
									}
									else
									{
										Functions.ShowProperty(((GaugeObject)selectedControl).Pointer.pointer1, "ParameterPointer", !((GaugeObject)selectedControl).AddScale);
									}


									if (selectedControl.GetType() == typeof(Gauge3))
									{
										((Dashboard.Gauge3)selectedControl).Range1From = cv;
										((Dashboard.Gauge3)selectedControl).Range2From = r2;
										((Dashboard.Gauge3)selectedControl).Range3From = r3;
									}

									// Gauge4 marks sit at 80% and 90% of the span px - cv; with cv
									// 0 and px 200 they are 160 and 180.
									if (selectedControl.GetType() == typeof(Gauge4))
									{
										((Dashboard.Gauge4)selectedControl).Mark1Value = Math.Round((px - cv) * 0.8, iDecimals);
										((Dashboard.Gauge4)selectedControl).Mark2Value = Math.Round((px - cv) * 0.9, iDecimals);

									}
									if (selectedControl is GaugeObject)
									{
										((GaugeObject)selectedControl).UpdateScala(cv, px, prm.fParMin, prm.fParMax, Math.Round(i1, iDecimals), m2, Math.Round(i1, iDecimals));

									}
								}
								else
								{
									// Objects other than gauges add a light copy of the parameter
									// to the active page at Normal priority.
									Global.MainParameters.ActivePageParametersAdd(Global.ActivePage.Id, selectedControl.Parameter.CopyLight(priorityType.Normal));
								}

							
						
						}
						else
						{
							// Without a parameter, containers and radio panels get placeholder
							// captions, gauges switch to their unparameterised scale, and list
							// boxes get a 0 range and interval.
							selectedControl.ClearParameter();

							if (selectedControl.GetType() == typeof(FlowLayoutPanel))
							{
								((Dashboard.FlowLayoutPanel)selectedControl).English0 = "RadioButton0";
								((Dashboard.FlowLayoutPanel)selectedControl).English1 = "RadioButton1";

							}
							else 	if (selectedControl.GetType() == typeof(LTLcontainer))
							{
								((Dashboard.LTLcontainer)selectedControl).UnitCaption = "Unit";
								((Dashboard.LTLcontainer)selectedControl).NameCaption = "Name";
								((Dashboard.LTLcontainer)selectedControl).English = "Name";

							}
							else if (selectedControl.GetType() == typeof(LNLcontainer))
							{
								((Dashboard.LNLcontainer)selectedControl).UnitCaption = "Unit";
								((Dashboard.LNLcontainer)selectedControl).NameCaption = "Name";
								((Dashboard.LNLcontainer)selectedControl).English = "Name";

							}
							
							else if (selectedControl is GaugeObject)
							{
								((GaugeObject)selectedControl).SetWithouParameter();
								((GaugeObject)selectedControl).LstIsParameterChanged[0] = true;
							}
							else if (selectedControl is Dashboard.Listbox)
							{
								(selectedControl as Dashboard.Listbox).MinValue = 0;
								(selectedControl as Dashboard.Listbox).MaxValue = 0;
								(selectedControl as Dashboard.Listbox).Interval = 0;
							}



						}
					}
					break;
				// These labels are handled only for gauges; the cast throws for any other object
				// type.
				case "CalcMinValue": ((GaugeObject)selectedControl).CalcMinValue = currentValue; break;
				case "CalcMaxValue": ((GaugeObject)selectedControl).CalcMaxValue = currentValue; break;
				case "IntervalLabel": ((GaugeObject)selectedControl).IntervalLabel = currentValue; break;
				case "IntervalMarks1": ((GaugeObject)selectedControl).IntervalMarks1 = currentValue; break;
				case "IntervalMarks2": ((GaugeObject)selectedControl).IntervalMarks2 = currentValue; break;
				case "AddScale": {
					 bool value = Convert.ToBoolean(currentValue);
					 ((GaugeObject)selectedControl).AddScale = value;
					
					break;
					}
			}

			// An old number counts only when it is positive and still present in
			// Global.MainParameters, which keeps Get from being asked for a missing number.
			bool IsParameterValid(int oldParameterNumber)
			{
				return oldParameterNumber > 0 && Global.MainParameters.NumberExist(oldParameterNumber);
			}

			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, selectedControl, new Point(0, 0));
			
			((Control)propertyGrid1.Tag).Update();
			((Control)propertyGrid1.Tag).Invalidate();

		}

		/// <summary>
		/// Binds newD to the parameter with the given number but copies the scale, marks, Gauge3
		/// ranges and Gauge4 marks from oldD instead of recomputing them. The Gauge3 and Gauge4
		/// casts assume oldD has the same type as newD. With no matching parameter newD is cleared.
		/// </summary>
		internal void UpdateGaugeParameterNumber(GaugeObject newD, GaugeObject oldD, double currentValue)
		{
		
			newD.ParameterNumber = currentValue.ToString();
			Global.ActivePage.updatePageParamsList(newD.Parameter == null ? 0 : newD.Parameter.lNumber, (int)currentValue, true);
			Parameter prm = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == currentValue).FirstOrDefault();

			if (prm != null)
			{
				newD.Parameter = prm;
				newD.ParameterMax = prm.fParMax.ToString(prm.sFormat);
				newD.ParameterMin = prm.fParMin.ToString(prm.sFormat);
				newD.ParameterName = prm.sName;
				newD.AddParametersToPage(Global.ActivePage.Id, HwParameters.priorityType.GaugeControl);

				newD.CalcMinValue = oldD.CalcMinValue;
				newD.CalcMaxValue = oldD.CalcMaxValue;
				newD.IntervalMarks1 = oldD.IntervalMarks1;
				newD.IntervalMarks2 = oldD.IntervalMarks2;
				newD.IntervalLabel = oldD.IntervalLabel;
				newD.MinValue = prm.fParMin;
				newD.MaxValue = prm.fParMax;
				newD.LabelFormat = Functions.LabelFormat(newD.Parameter.sFormat);
				newD.UnitCaption = newD.Parameter.sUnit;
				
				newD.LstIsParameterChanged[0] = true;
				if (!Functions.IsVisibleProperty(newD.Pointer.pointer1, "ParameterPointer") && !newD.AddScale)
				{
					Functions.ShowProperty(newD.Pointer.pointer1, "ParameterPointer", true);
				}
				else
				{
					Functions.ShowProperty(newD.Pointer.pointer1, "ParameterPointer", !newD.AddScale);
				}


				if (newD.GetType() == typeof(Gauge3))
				{
					((Dashboard.Gauge3)newD).Range1From = ((Dashboard.Gauge3)oldD).Range1From;
					((Dashboard.Gauge3)newD).Range2From = ((Dashboard.Gauge3)oldD).Range2From;
					((Dashboard.Gauge3)newD).Range3From = ((Dashboard.Gauge3)oldD).Range3From;
				}
				if (newD.GetType() == typeof(Gauge4))
				{
					((Dashboard.Gauge4)newD).Mark1Value = ((Dashboard.Gauge4)oldD).Mark1Value;
					((Dashboard.Gauge4)newD).Mark2Value = ((Dashboard.Gauge4)oldD).Mark2Value;

				}
				// Redraws the scale from newD's own CalcMinValue0 and CalcMaxValue0 together with
				// the values just copied.
				newD.UpdateScala(newD.CalcMinValue0, newD.CalcMaxValue0, prm.fParMin, prm.fParMax, newD.IntervalMarks1, newD.IntervalMarks2, newD.IntervalLabel);
			}

			else
			{

					newD.ClearParameter();
					newD.SetWithouParameter();
					newD.LstIsParameterChanged[0] = true;
			}


			o.CurrentForm.UpdateProperies(propertyGrid1.Tag, newD, new Point(0, 0));

			((Control)propertyGrid1.Tag).Update();
			((Control)propertyGrid1.Tag).Invalidate();

		}

		/// <summary>
		/// Adds a "&lt;ControlName&gt; &lt;type name&gt;" entry with the object's Name and Id when
		/// no entry starts with that text, then selects it; the flag is cleared first so the
		/// selection is not taken as a user pick.
		/// </summary>
		internal void AddObjectInCombobox(DashObject selectedObject)
		{
			Global.bIsByComboChange = false;
			string combo = selectedObject.ControlName + " " + Functions.GetTypeName(selectedObject.Type);
			if (combo1.FindString(combo) == -1)
			{
				combo1.Items.Add(new ComboxItem { Text = selectedObject.ControlName + " " + Functions.GetTypeName(selectedObject.Type), Name = selectedObject.Name, Id = selectedObject.Id });
				Refreshc1Combo(selectedObject.ControlName + " " + Functions.GetTypeName(selectedObject.Type));
			}
		}
		/// <summary>
		/// Adds the item only to an empty list; owner-draw mode is what makes combo1_DrawItem paint
		/// the entries.
		/// </summary>
		internal void InitCombo(ComboxItem newItem)
		{
			if (combo1.Items.Count == 0)
			{
				combo1.Items.Add(newItem);
				combo1.SelectedIndex = 0;
			}

			combo1.DropDownStyle = ComboBoxStyle.DropDownList;
			combo1.DrawMode = DrawMode.OwnerDrawVariable;
		}
		/// <summary>
		/// In group mode it lists every tab group. Otherwise it lists the selected page, then each
		/// object id in the page's ZOrderDisplay in reverse, looked up through the page's typed
		/// collections. With no selected page it empties and disables the combo and grid. The entry
		/// to select is the selected group, the page, or the one selected object when exactly one
		/// is selected. Because Sorted is set in the designer, the list appears alphabetical
		/// whatever the insertion order.
		/// </summary>
		internal void FillComboBoxControlsOrGroups(bool bFillGroup = false)
		{
			try
			{
				string combo = "";
				ComboxItem ci;
				if (bFillGroup)
				{
					combo1.Enabled = true;
					combo1.Items.Clear();
					foreach (Group gr in Global.MainDashboard.TabGroups)
					{
						if (gr.Selected)
						{
							combo = gr.ControlName+" "+Properties.Resources.GroupName;
						}
						ci = new ComboxItem { Text = gr.ControlName + " " + Properties.Resources.GroupName, Name = gr.Name, Id = gr.Id };
						combo1.Items.Add(ci);
					}

				}
				else
				{


					Pages page = Global.MainDashboard.PageList.Where(n => n.Selected).FirstOrDefault();
					if (page == null)
					{
						propertyGrid1.SelectedObject = null;
						propertyGrid1.Tag = null;
						combo1.Text = "";
						combo1.Items.Clear();
						combo1.Enabled = false;
						return;
					}
					else
					{
						combo1.Enabled = true;
						combo1.Items.Clear();
						ci = new ComboxItem { Text = page.ControlName + " " + Properties.Resources.Page, Name = page.Name, Id = page.Id };
						combo1.Items.Add(ci);
						if (page.Selected)
						{
							combo = page.ControlName + " " + Properties.Resources.Page;
						}

						foreach (string id in page.ZOrderDisplay.AsEnumerable().Reverse())
						{
							// An id that matches no collection is skipped, so objects of types not
							// searched here never appear in the combo.
							DashObject dashObject = page.Bulbs.Where(x => x.Id == id).FirstOrDefault();
							if (dashObject == null && page.Bulbs != null)
							{
								dashObject = page.Bulbs.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.BulbImages != null)
							{
								dashObject = page.BulbImages.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Buttons != null)
							{
								dashObject = page.Buttons.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Checkboxes != null)
							{
								dashObject = page.Checkboxes.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Circles != null)
							{
								dashObject = page.Circles.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Comboboxes != null)
							{
								dashObject = page.Comboboxes.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.FlowLayoutPanels != null)
							{
								dashObject = page.FlowLayoutPanels.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge1s != null)
							{
								dashObject = page.Gauge1s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge2s != null)
							{
								dashObject = page.Gauge2s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge3s != null)
							{
								dashObject = page.Gauge3s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge4s != null)
							{
								dashObject = page.Gauge4s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge5s != null)
							{
								dashObject = page.Gauge5s.Where(x => x.Id == id).FirstOrDefault();
							}
                            if (dashObject == null && page.Gauge6s != null)
							{
								dashObject = page.Gauge6s.Where(x => x.Id == id).FirstOrDefault();
							}
                            if (dashObject == null && page.Gauge7s != null)
							{
								dashObject = page.Gauge7s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Gauge9s != null)
							{
								dashObject = page.Gauge9s.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Images != null)
							{
								dashObject = page.Images.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Labels != null)
							{
								dashObject = page.Labels.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Lines != null)
							{
								dashObject = page.Lines.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Listboxes != null)
							{
								dashObject = page.Listboxes.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.NumericUpDowns != null)
							{
								dashObject = page.NumericUpDowns.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.OnOffs != null)
							{
								dashObject = page.OnOffs.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Rectangles != null)
							{
								dashObject = page.Rectangles.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Textboxes != null)
							{
								dashObject = page.Textboxes.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Charts != null)
							{
								dashObject = page.Charts.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.LTLcontainers != null)
							{
								dashObject = page.LTLcontainers.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.LNLcontainers != null)
							{
								dashObject = page.LNLcontainers.Where(x => x.Id == id).FirstOrDefault();
							}
							if (dashObject == null && page.Rhombuses != null)
							{
								dashObject = page.Rhombuses.Where(x => x.Id == id).FirstOrDefault();
							}

							if (dashObject != null)
							{
								ci = new ComboxItem { Text = dashObject.ControlName + " "+ Functions.GetTypeName(dashObject.Type), Name = dashObject.Name, Id = dashObject.Id };
								combo1.Items.Add(ci);
								if (dashObject.Selected && Global.SelectedControls.Count == 1)
								{
									combo = dashObject.ControlName + " " + Functions.GetTypeName(dashObject.Type);
								}
							}
						}

					}
				}


				// Also caps the drop-down height before selecting the entry found above.
				Refreshc1Combo(combo);

			}
			catch (Exception ex)
			{
				Global.ErrorMessageBox(ex);
			}

		}

		/// <summary>
		/// Draws each entry with the text up to and including its last space in bold and the rest
		/// in the normal font; "Speed Label" shows "Speed " bold and "Label" plain. Text without a
		/// space is drawn entirely plain. An index below 0 means there is no item to draw.
		/// </summary>
		private void combo1_DrawItem(object sender, DrawItemEventArgs e)
		{
			if (e.Index < 0)
			{
				return;
			}

			string item = combo1.Items[e.Index].ToString();
			string boldText = item.Substring(0, item.LastIndexOf(" ", item.Length) + 1);
			string regularText = item.Substring(boldText.Length, item.Length - boldText.Length);
			using (Brush brush = new SolidBrush(e.BackColor))
			{
				e.Graphics.FillRectangle(brush, e.Bounds);
			}
			Font boldFont = new Font(combo1.Font, FontStyle.Bold);

			e.Graphics.DrawString(boldText, boldFont, Brushes.Black, new RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height));
			// The plain part starts where the bold part's measured width ends, and its rectangle
			// is narrowed by the same width.
			e.Graphics.DrawString(regularText, combo1.Font, Brushes.Black, new RectangleF(e.Bounds.X + e.Graphics.MeasureString(boldText, boldFont).Width, e.Bounds.Y, e.Bounds.Width - e.Graphics.MeasureString(boldText, boldFont).Width, e.Bounds.Height));

		}
		private void combo1_TextChanged(object sender, EventArgs e)
		{
		}
		/// <summary>
		/// Suppresses every key press of whatever control this handler is attached to.
		/// </summary>
		private void c1Combo1_KeyDown(object sender, KeyEventArgs e)
		{
			e.SuppressKeyPress = true;
		}
		


		/// <summary>
		/// Replaces the entry for oldName with one for newName of the same kind (page, group or
		/// object), keeping the Id, and selects it; nothing changes when no entry starts with the
		/// old text.
		/// </summary>
		internal void ChangeObjectNameCombobox(object selectedObject, string oldName, string newName)
		{
			Global.bIsByComboChange = false;
			string combo;
			string combo1Old;
			string combo1New;
			if (selectedObject.GetType() == typeof(Pages))
			{
				combo = oldName + " " + Properties.Resources.Page;
				combo1Old = oldName + " " + Properties.Resources.Page;
				combo1New = newName + " " + Properties.Resources.Page;
			}
			else if (selectedObject.GetType() == typeof(Group))
			{
				combo = oldName + " " + Properties.Resources.GroupName;
				combo1Old = oldName + " " + Properties.Resources.GroupName;
				combo1New = newName + " " + Properties.Resources.GroupName;
			}
			else
			{
				combo = oldName + " " + Functions.GetTypeName(((DashObject)selectedObject).Type);
				combo1Old = oldName + " " + Functions.GetTypeName(((DashObject)selectedObject).Type);
				combo1New = newName + " " + Functions.GetTypeName(((DashObject)selectedObject).Type);
			}
			if (combo1.FindString(combo) != -1)
			{
				
				combo1.Items.RemoveAt(combo1.FindString(combo1Old));
				combo1.Items.Add(new ComboxItem { Text = combo1New, Name = newName, Id = selectedObject.GetType() == typeof(Pages) ? ((Pages)selectedObject).Id : selectedObject.GetType() == typeof(Group) ? ((Group)selectedObject).Id : ((DashObject)selectedObject).Id });
				Refreshc1Combo(combo1New);
			}
		}
		/// <summary>
		/// The drop-down shows at most 10 rows, fewer for shorter lists, and selects the first
		/// entry starting with selstr; -1 clears the selection.
		/// </summary>
		internal void Refreshc1Combo(string selstr)
		{
			
			if (combo1.Items.Count >= 10)
			{
				combo1.MaxDropDownItems = 10;
			}
			else
			{
				combo1.MaxDropDownItems = (short)combo1.Items.Count;
			}
			combo1.SelectedIndex = combo1.FindString(selstr);
		}
		internal void ClearItems()
		{
			combo1.Items.Clear();
		}
		/// <summary>
		/// Replaces all entries with one and selects it; that selection reaches
		/// combo1_SelectedIndexChanged, which acts only if bIsByComboChange is still set.
		/// </summary>
		internal void AddItem(ComboxItem newItem)
		{
			combo1.Items.Clear();
			{
				combo1.Items.Add(newItem);
				combo1.SelectedIndex = 0;
			}
		}


		/// <summary>
		/// Acts only after user input on the combo. An Id that belongs to a group binds that group
		/// and selects its flex grid row, found by the "&lt;caption&gt; [&lt;ControlName&gt;]"
		/// text. Otherwise the Id is looked up as a control in the panel of the selected page's tab
		/// and selected through the Helper, or, if it is a page Id, the page itself is selected.
		/// </summary>
		private void combo1_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				if (Global.bIsByComboChange)
				{
                    ComboxItem ci = combo1.SelectedItem as ComboxItem;
					Group gr = Global.MainDashboard.TabGroups.Where(x => x.Id == ci.Id).FirstOrDefault();
					if (gr != null)
					{
						propertyGrid1.SelectedObject = gr;
						propertyGrid1.Tag = null;
						o.CurrentForm.c1FlexGrid1.Row = o.CurrentForm.c1FlexGrid1.FindRow(Translation.GetCaption(gr,0) + " [" + gr.ControlName + "]", 0, 0, false);
					}
					else
					{
						Pages pg = Global.MainDashboard.PageList.Where(n => n.Selected).FirstOrDefault();

						if (pg == null)
						{
							return;
						}
						else
						{
							
							DBPanel dBPanel;

							if (pg.PageType == Enums.PageType.Standard)
							{
								// The first child of a docking tab page is taken to be its
								// DBPanel, from the first docking tab for Standard pages and the
								// second for any other type.
								dBPanel = (DBPanel)o.CurrentForm.c1DockingTab1.SelectedTab.Controls[0];
							}
							else
							{
								dBPanel = (DBPanel)o.CurrentForm.c1DockingTab2.SelectedTab.Controls[0];
							}



							
							
							Control ctrl = Functions.GetControlbyTag(ci.Id, dBPanel);
							// The selector's current and previous page are both set to the
							// selected page before the selection changes.
							o.CurrentForm.s.CurPage = pg;
							o.CurrentForm.s.PrevPage = pg;

							if (ctrl != null)
							{
								o.CurrentForm.s.RemoveSelection();
								o.SetSelection(ctrl);

							}
							else
							{
								pg = Global.MainDashboard.PageList.Where(n => n.Id == ci.Id).FirstOrDefault();
								if (pg != null)
								{
									o.CurrentForm.s.SelectionPage();
								}

								
							}

                            

						}
					}
				}

			}
			catch (Exception ex)
			{

				MessageBox.Show(ex.ToString(), Global.sLanguage[847], MessageBoxButtons.OK, MessageBoxIcon.Error);

			}

		}
		/// <summary>
		/// Mouse and key input on the combo set the flag, so the selection change that follows is
		/// treated as the user's choice.
		/// </summary>
		private void combo1_Click(object sender, EventArgs e)
		{
			Global.bIsByComboChange = true;
		}
		private void combo1_MouseDown(object sender, MouseEventArgs e)
		{
			Global.bIsByComboChange = true;
		}
		private void combo1_KeyDown(object sender, KeyEventArgs e)
		{
			Global.bIsByComboChange = true;
		}
	}
}
