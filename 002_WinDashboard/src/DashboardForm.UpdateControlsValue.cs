/*
 * Copies one parameter's current value, unit and min/max limits onto the page elements bound to
 * it. Each element's stored descriptor is updated, and so is its matching live control on the
 * panel when one exists. Descriptors are picked from the page's per-type collections by parameter
 * number. Each live control is found among the panel's direct child controls by comparing its Tag
 * text with the descriptor's Id. Gauges can be bound three ways (as a pointer, as a second
 * parameter, or as the main parameter), and these are applied in that order before the text,
 * boolean, list, numeric, panel, chart and container elements.
 */
using C1.Win.C1Input;
using C1.Win.C1SuperTooltip;
using HwParameters;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using static WinDashboard.Dashboard.Global;
using WinDashboard.SetControls;
using Bulb = WinDashboard.Dashboard.Bulb;
using BulbImage = WinDashboard.Dashboard.BulbImage;
using Checkbox = WinDashboard.Dashboard.Checkbox;
using Combobox = WinDashboard.Dashboard.Combobox;
using Gauge1 = WinDashboard.Dashboard.Gauge1;
using Gauge10 = WinDashboard.Dashboard.Gauge10;
using Gauge2 = WinDashboard.Dashboard.Gauge2;
using Gauge3 = WinDashboard.Dashboard.Gauge3;
using Gauge4 = WinDashboard.Dashboard.Gauge4;
using Gauge5 = WinDashboard.Dashboard.Gauge5;
using Gauge6 = WinDashboard.Dashboard.Gauge6;
using Gauge7 = WinDashboard.Dashboard.Gauge7;
using Gauge9 = WinDashboard.Dashboard.Gauge9;
using LNLcontainer = WinDashboard.Dashboard.LNLcontainer;
using LTLcontainer = WinDashboard.Dashboard.LTLcontainer;
using Listbox = WinDashboard.Dashboard.Listbox;
using OnOff = WinDashboard.Dashboard.OnOff;
using Textbox = WinDashboard.Dashboard.Textbox;


namespace WinDashboard
{
	public partial class DashboardForm : BasicForm
    {
        /// <summary>
        /// Method to update the controls
        /// </summary>
        private void UpdateControlsValue(Parameter par, UserControls.DBPanel t, Pages pg, Helper o)
		{
			// The queries below are deferred LINQ filters: nothing is read from the page until
			// each foreach runs. An element matches when its bound Parameter is set and carries
			// the same lNumber as par. Elements with no parameter are skipped rather than
			// compared, so they cause no null access here.
			IEnumerable<Gauge1> g1 = from p in pg.Gauge1s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge2> g2 = from p in pg.Gauge2s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge3> g3 = from p in pg.Gauge3s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge4> g4 = from p in pg.Gauge4s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge5> g5 = from p in pg.Gauge5s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge6> g6 = from p in pg.Gauge6s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge7> g7 = from p in pg.Gauge7s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            // Gauge9s may be null on a page, so g9 stays null in that case and its update loop
            // further down is skipped by a null check.
            IEnumerable<Gauge9> g9 = null;
            if (pg.Gauge9s != null)
                g9 = from p in pg.Gauge9s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Gauge10> g10 = from p in pg.Gauge10s where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;

            // Non-gauge elements use the same match on lNumber, with one query per type because
            // each type has its own descriptor class and control class.
            IEnumerable<Bulb> b = from p in pg.Bulbs where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<BulbImage> bi = from p in pg.BulbImages where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Textbox> tb = from p in pg.Textboxes where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<WinDashboard.Dashboard.Label> lab = from p in pg.Labels where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Checkbox> chb = from p in pg.Checkboxes where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<OnOff> oo = from p in pg.OnOffs where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Listbox> lb = from p in pg.Listboxes where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<Combobox> cb = from p in pg.Comboboxes where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<WinDashboard.Dashboard.NumericUpDown> nu = from p in pg.NumericUpDowns where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<WinDashboard.Dashboard.FlowLayoutPanel> fl = from p in pg.FlowLayoutPanels where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<WinDashboard.Dashboard.Chart> tc = from p in pg.Charts where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;

            // Container descriptors are matched the same way; their loops at the end of the method
            // also decide whether unit captions follow the parameter's unit.
            IEnumerable<LTLcontainer> ltl = from p in pg.LTLcontainers where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            IEnumerable<LNLcontainer> lnl = from p in pg.LNLcontainers where p.Parameter != null && p.Parameter.lNumber == par.lNumber select p;
            
			//patch for gauges dual pointer
			IEnumerable<Gauge1> g1List1 = from p in pg.Gauge1s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            // Pointer bindings hold the parameter number as text, so par.lNumber is compared
            // through its decimal string: parameter 1205 matches a ParameterNumber of "1205" but
            // not " 1205". The first pointer's queries feed Value1 and the second pointer's feed
            // Value2. Gauge6 and Gauge10 have no pointer queries here.
            IEnumerable<Gauge1> g1List2 = from p in pg.Gauge1s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge2> g2List1 = from p in pg.Gauge2s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge2> g2List2 = from p in pg.Gauge2s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge3> g3List1 = from p in pg.Gauge3s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge3> g3List2 = from p in pg.Gauge3s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge4> g4List1 = from p in pg.Gauge4s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge4> g4List2 = from p in pg.Gauge4s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge5> g5List1 = from p in pg.Gauge5s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge5> g5List2 = from p in pg.Gauge5s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge7> g7List1 = from p in pg.Gauge7s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge7> g7List2 = from p in pg.Gauge7s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            // A null Gauge9s collection yields an empty sequence instead of null, so the two
            // Gauge9 pointer loops simply run zero times.
            IEnumerable<Gauge9> g9List1 = pg.Gauge9s == null ? Enumerable.Empty<Gauge9>() : from p in pg.Gauge9s where (p.Pointer.pointer1 != null && p.Pointer.pointer1.ParameterPointer != null && p.Pointer.pointer1.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;
            IEnumerable<Gauge9> g9List2 = pg.Gauge9s == null ? Enumerable.Empty<Gauge9>() : from p in pg.Gauge9s where (p.Pointer.pointer2 != null && p.Pointer.pointer2.ParameterPointer != null && p.Pointer.pointer2.ParameterPointer.ParameterNumber == par.lNumber.ToString()) select p;

            // Parameter2Number names a gauge's second parameter, again as a string. A null
            // Parameter2Number never matches.
            IEnumerable<Gauge1> g1_2 = from p in pg.Gauge1s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge2> g2_2 = from p in pg.Gauge2s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge3> g3_2 = from p in pg.Gauge3s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge4> g4_2 = from p in pg.Gauge4s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge5> g5_2 = from p in pg.Gauge5s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge6> g6_2 = from p in pg.Gauge6s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;
            IEnumerable<Gauge7> g7_2 = from p in pg.Gauge7s where (p.Parameter2Number != null && p.Parameter2Number == par.lNumber.ToString()) select p;

            //patch for gauges dual pointer
            foreach (Gauge1 h in g1List1)
			{
				// Each pointer loop writes the value to the descriptor first and then to the live
				// control, so the descriptor is current even when the control is not on this
				// panel.
				h.Value1 = par.fValue;
				// Only direct children of the panel are searched, and the first control whose Tag
				// text equals the descriptor Id is taken. If none matches, g is null and only the
				// descriptor changes.
				UserControls.Gauge1 g = t.Controls.OfType<UserControls.Gauge1>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
					g.Value1 = par.fValue;

            }
            // The second pointer uses the same lookup but drives Value2. A gauge whose two
            // pointers name different parameters therefore gets each value on its own pointer.
            foreach (Gauge1 h in g1List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge1 g = t.Controls.OfType<UserControls.Gauge1>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }

            foreach (Gauge2 h in g2List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge2 g = t.Controls.OfType<UserControls.Gauge2>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }

            foreach (Gauge2 h in g2List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge2 g = t.Controls.OfType<UserControls.Gauge2>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }

            foreach (Gauge3 h in g3List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge3 g = t.Controls.OfType<UserControls.Gauge3>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }
            foreach (Gauge3 h in g3List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge3 g = t.Controls.OfType<UserControls.Gauge3>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }

            foreach (Gauge4 h in g4List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge4 g = t.Controls.OfType<UserControls.Gauge4>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }
            foreach (Gauge4 h in g4List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge4 g = t.Controls.OfType<UserControls.Gauge4>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }

            foreach (Gauge5 h in g5List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge5 g = t.Controls.OfType<UserControls.Gauge5>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }
            foreach (Gauge5 h in g5List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge5 g = t.Controls.OfType<UserControls.Gauge5>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }
            foreach (Gauge7 h in g7List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge7 g = t.Controls.OfType<UserControls.Gauge7>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }
            foreach (Gauge7 h in g7List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge7 g = t.Controls.OfType<UserControls.Gauge7>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }
            foreach (Gauge9 h in g9List1)
            {
                h.Value1 = par.fValue;
                UserControls.Gauge9 g = t.Controls.OfType<UserControls.Gauge9>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value1 = par.fValue;

            }
            foreach (Gauge9 h in g9List2)
            {
                h.Value2 = par.fValue;
                UserControls.Gauge9 g = t.Controls.OfType<UserControls.Gauge9>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                    g.Value2 = par.fValue;

            }

            foreach (Gauge1 h in g1_2)
            {
                // For a second-parameter binding the value goes to Value1. The second-parameter
                // limits and unit are refreshed on the descriptor before the control is looked up,
                // so the unit comparison below sees the new unit.
                h.Value1 = par.fValue;
                // Limits are stored as formatted text: with fParMax 100 and sFormat "0.0" the
                // stored string is "100.0", with the decimal separator following the current
                // culture.
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge1 g = t.Controls.OfType<UserControls.Gauge1>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    // SetGauge runs only when the unit just stored on the descriptor differs from
                    // the caption the control holds, that is, when the unit has changed since the
                    // control was last set. setupGauge is called whether or not SetGauge ran.
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            foreach (Gauge2 h in g2_2)
            {
                h.Value1 = par.fValue;
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge2 g = t.Controls.OfType<UserControls.Gauge2>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            foreach (Gauge3 h in g3_2)
            {
                h.Value1 = par.fValue;
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge3 g = t.Controls.OfType<UserControls.Gauge3>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            foreach (Gauge4 h in g4_2)
            {
                h.Value1 = par.fValue;
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge4 g = t.Controls.OfType<UserControls.Gauge4>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            foreach (Gauge5 h in g5_2)
            {
                h.Value1 = par.fValue;
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge5 g = t.Controls.OfType<UserControls.Gauge5>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            foreach (Gauge7 h in g7_2)
            {
                h.Value1 = par.fValue;
                h.Parameter2Max = par.fParMax.ToString(par.sFormat);
                h.Parameter2Min = par.fParMin.ToString(par.sFormat);
                h.UnitCaption2 = par.sUnit;
                UserControls.Gauge7 g = t.Controls.OfType<UserControls.Gauge7>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (g != null)
                {
                    g.Value1 = par.fValue;
                    if (h.UnitCaption2 != g.UnitCaption2)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
            }

            // Main-parameter bindings come after the pointer and second-parameter loops. They
            // write Value, ParameterMax, ParameterMin and UnitCaption rather than the numbered
            // fields used above.
            foreach (Gauge1 h in g1)
			{
				h.Value = par.fValue;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
				h.ParameterMin = par.fParMin.ToString(par.sFormat);
				h.UnitCaption = par.sUnit;
				UserControls.Gauge1 g = t.Controls.OfType<UserControls.Gauge1>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    // The descriptor's unit was overwritten with par.sUnit just above. This test
                    // is therefore true exactly when the control still holds a different unit, and
                    // the ranges are then reapplied before setupGauge runs.
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
				}
			}
			foreach (Gauge2 h in g2)
			{
				h.Value = par.fValue;
                // From Gauge2 on, the unit is also copied into the descriptor's own Parameter
                // object, not only into its caption.
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge2 g = t.Controls.OfType<UserControls.Gauge2>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
				}
			}
			foreach (Gauge3 h in g3)
			{
				h.Value = par.fValue;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge3 g = t.Controls.OfType<UserControls.Gauge3>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
				}
			}
			foreach (Gauge4 h in g4)
			{
				h.Value = par.fValue;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge4 g = t.Controls.OfType<UserControls.Gauge4>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
			}
			foreach (Gauge5 h in g5)
			{
				h.Value = par.fValue;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge5 g = t.Controls.OfType<UserControls.Gauge5>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
			}
			foreach (Gauge6 h in g6)
			{
				h.Value = par.fValue;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge6 g = t.Controls.OfType<UserControls.Gauge6>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
			}
			foreach (Gauge7 h in g7)
			{
				h.Value = par.fValue;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                h.UnitCaption = par.sUnit;
                UserControls.Gauge7 g = t.Controls.OfType<UserControls.Gauge7>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
				if (g != null)
				{
					g.Value = par.fValue;
                    if (h.UnitCaption != g.UnitCaption)
                        h.SetGauge(g); //cambiano i ranges
                    g.setupGauge();
                }
			}
            // g9 is null when the page has no Gauge9 collection, and this check keeps the loop
            // from enumerating it.
            if (g9 != null)
                foreach (Gauge9 h in g9)
                {
                    h.Value = par.fValue;
                    h.Parameter.sUnit = par.sUnit;
                    h.ParameterMax = par.fParMax.ToString(par.sFormat);
                    h.ParameterMin = par.fParMin.ToString(par.sFormat);
                    h.UnitCaption = par.sUnit;
                    UserControls.Gauge9 g = t.Controls.OfType<UserControls.Gauge9>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                    if (g != null)
                    {
                        g.Value = par.fValue;
                        if (h.UnitCaption != g.UnitCaption)
                            h.SetGauge(g); //cambiano i ranges
                        g.setupGauge();
                    }
                }
            // Gauge10 follows the same main-parameter pattern, but its control is finished with
            // SetupGauge.
            if (g10 != null)
                foreach (Gauge10 h in g10)
                {
                    h.Value = par.fValue;
                    h.Parameter.sUnit = par.sUnit;
                    h.ParameterMax = par.fParMax.ToString(par.sFormat);
                    h.ParameterMin = par.fParMin.ToString(par.sFormat);
                    h.UnitCaption = par.sUnit;
                    UserControls.Gauge10 g = t.Controls.OfType<UserControls.Gauge10>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                    if (g != null)
                    {
                        g.Value = par.fValue;
                        if (h.UnitCaption != g.UnitCaption)
                            h.SetGauge(g); //cambiano i ranges
                        g.SetupGauge();
                    }
                }
            //gestione parametri stringa
            foreach (Textbox h in tb)
			{
                // Text elements keep their own Parameter object, which is refreshed with value,
                // number and unit before the limits are stored as formatted strings.
                h.Parameter.fValue = par.fValue;
                h.Parameter.lNumber = par.lNumber;
                h.Parameter.sUnit = par.sUnit;
                h.ParameterMax = par.fParMax.ToString(par.sFormat);
                h.ParameterMin = par.fParMin.ToString(par.sFormat);
                UserControls.ParameterTextBox txt = t.Controls.OfType<UserControls.ParameterTextBox>().Where(u => u.Tag.ToString() == h.Id).FirstOrDefault();
                if (txt != null)
                {
                    // The control's own DashObject parameter gets the value before SetControlText,
                    // so the text it builds reflects the new reading.
                    txt.DashObject.Parameter.fValue = par.fValue;
                    txt.SetControlText();
                    // TextUC is read only after SetControlText, so the descriptor's Text matches
                    // what the control now shows.
                    h.Text = txt.TextUC;
                }
			}
            foreach (WinDashboard.Dashboard.Label label in lab)
			{
                label.Parameter.fValue = par.fValue;
                label.Parameter.lNumber = par.lNumber;
                label.Parameter.sUnit = par.sUnit;
                label.ParameterMax = par.fParMax.ToString(par.sFormat);
                label.ParameterMin = par.fParMin.ToString(par.sFormat);
                UserControls.Label txt = t.Controls.OfType<UserControls.Label>().Where(u => u.Tag.ToString() == label.Id).FirstOrDefault();
                // SetText is called on the descriptor whose parameter was just refreshed. txt is
                // null when no label control on the panel carries this Id.
                label.SetText(txt);
			}
            
            //gestione parametri booleani
            foreach (BulbImage bm in bi)
			{
				// Only bit parameters can light a bulb image. For any other parameter the
				// descriptor is forced off and its control is left untouched.
				if (par.bBit)
				{
					// Convert.ToBoolean treats any non-zero number as true, so 1 and 0.5 both turn
					// the bulb on and only 0 turns it off.
					bool isOn = Convert.ToBoolean(par.fValue);
					// The control is touched only when the state flips, so repeated identical
					// readings skip the control lookup entirely.
					if (isOn != bm.On)
					{
						bm.On = isOn;
						// A bulb image may sit directly on the panel or inside an ImageBox. The
						// direct children are checked first, and the ImageBoxes only when no
						// direct match is found.
						UserControls.BulbImage bmp = t.Controls.OfType<UserControls.BulbImage>().Where(u => u.Tag.ToString() == bm.Id).FirstOrDefault() as UserControls.BulbImage;
						if (bmp != null)
							bmp.On = bm.On;
						else
						{
							// Each ImageBox's own child controls are searched one level deep, and
							// the first matching bulb in each box is switched.
							foreach (UserControls.ImageBox ibx in (t.Controls.OfType<UserControls.ImageBox>().ToList()))
							{
								UserControls.BulbImage boxedBmp = ibx.Controls.OfType<UserControls.BulbImage>().Where(u => u.Tag.ToString() == bm.Id).FirstOrDefault() as UserControls.BulbImage;
								if (boxedBmp != null)
									boxedBmp.On = bm.On;
							}
						}
					}
				}
				else
					bm.On = false;
			}
			foreach (OnOff onOff in oo)
			{
				// Unlike bulb images, an OnOff writes its state to a found control whether or not
				// it changed, and a non-bit parameter sets it to off.
				if (par.bBit)
					onOff.On = Convert.ToBoolean(par.fValue);
				else 
					onOff.On = false;
				// Its Value mirrors the descriptor's On, which was just set above.
				UserControls.OnOff onOffControl = t.Controls.OfType<UserControls.OnOff>().Where(u => u.Tag.ToString() == onOff.Id).FirstOrDefault() as UserControls.OnOff;
				if (onOffControl != null) 
					onOffControl.Value = onOff.On;
            }
			foreach (Checkbox checkbox in chb)
			{
				// The check box control is looked up once, before the value is decoded. A
				// parameter that is neither a bit nor a hex value leaves both the descriptor and
				// the control as they were.
				C1.Win.C1Input.C1CheckBox checkBoxControl = t.Controls.OfType<C1.Win.C1Input.C1CheckBox>().Where(u => u.Tag.ToString() == checkbox.Id).FirstOrDefault() as C1.Win.C1Input.C1CheckBox;
				if (par.bBit)
				{
					// bIsInvert flips the reading, so with inversion a value of 0 checks the box
					// and any non-zero value clears it.
					bool isOn = checkbox.bIsInvert ? !Convert.ToBoolean(par.fValue) : Convert.ToBoolean(par.fValue);
					checkbox.On = isOn;
					if (checkBoxControl != null)
						checkBoxControl.Checked = checkbox.On;
                }
                else if (par.bHexValue)
                {
                    // In hex mode the parameter holds a packed word, and each check box shows one
                    // bit of it.
                    checkbox.Parameter.fValue = par.fValue;
                    checkbox.Parameter.lNumber = par.lNumber;
                    // The value is rounded to the nearest int and written in base 2 without
                    // leading zeros: 6 becomes "110", 0 becomes "0".
                    string binaryString = Convert.ToString(Convert.ToInt32(par.fValue), 2);
                    bool bitValue;
                    int partBit;
                    // Parameters whose integer maximum exceeds 255 take the bit position from
                    // ControlBit32, smaller ones from ControlBit16.
                    if (par.fIntMax > 255)
                        partBit = Convert.ToInt16(checkbox.ControlBit32);
                    else
                        partBit = Convert.ToInt16(checkbox.ControlBit16);
                    // Bit positions count from 1 at the least significant bit. A string shorter
                    // than partBit means the requested bit lies in the omitted leading zeros, so
                    // it reads as 0.
                    if (binaryString.Length > partBit - 1)    
                    {
                        // The character at Length - partBit is the wanted bit. For "110" and
                        // partBit 2 that is index 1, "1", so the bit is set; partBit 4 fails the
                        // length test and reads 0.
                        bitValue = binaryString.Substring(binaryString.Length - partBit, 1).Equals("1") ? true : false;
                        checkbox.On = checkbox.bIsInvert ? !bitValue : bitValue;
                    }
                    else
                    {
                        // A missing bit is taken as 0 and still passes through the inversion, so
                        // an inverted check box ends up checked here.
                        bitValue = false;
                        checkbox.On = checkbox.bIsInvert ? !bitValue : bitValue;
                    }

                    // Both hex outcomes reach the control here, once inversion has been applied.
                    if (checkBoxControl != null)
                        checkBoxControl.Checked = checkbox.On;
                }
            }
			
			//Controls List
			foreach (Listbox listbox in lb)
			{
				// The cast truncates toward zero, so a value of 3.9 gives Key 3.
				listbox.Key = (int)par.fValue;
				// The stock WinForms ListBox is searched here. A missing control or null Items
				// skips the selection step while the descriptor keeps its new Key.
				ListBox listBoxControl = t.Controls.OfType<ListBox>().Where(u => u.Tag.ToString() == listbox.Id).FirstOrDefault() as ListBox;
				if (listBoxControl != null && listBoxControl.Items != null)
				{
					int j= 0;
					// With a list of possible values, items are matched by a "[key]" prefix.
					// Without such a list, the item value must equal par.fValue formatted with
					// sFormat.
					if (par.ParPossibleValues.Count > 0)
					{
                        foreach(ItemToopTip ss in listBoxControl.Items)
						{
                            // The closing bracket keeps Key 3 from matching an item that starts
                            // with "[30]".
                            if (ss.value.StartsWith("[" + listbox.Key + "]"))
								break;
							j++;
						}
					}
					else
					{
                        // j counts the items passed before the match, and items are cast to
                        // ItemToopTip as they are read.
                        foreach (ItemToopTip ss in listBoxControl.Items)
                        {
                            if (ss.value == par.fValue.ToString(par.sFormat))
                                break;
                            j++;
                        }
                    }
					// If no item matches, j ends equal to the item count, which ListBox rejects as
					// an index. The empty catch swallows that exception and the previous selection
					// stays.
					try 
					{listBoxControl.SelectedIndex  = j;}
					catch{}
				}
			}
            //Controls Combo
            foreach (Combobox combobox in cb)
            {
                // The key is truncated the same way as for list boxes.
                combobox.Key = (int)par.fValue;
                UserControls.Combobox comboboxControl = t.Controls.OfType<UserControls.Combobox>().Where(u => u.Tag.ToString() == combobox.Id).FirstOrDefault() as UserControls.Combobox;
                if (comboboxControl != null)
                {
                    // The selectable C1ComboBox is taken as the first child of the combobox user
                    // control, and its items are searched exactly as in the list box loop.
                    C1.Win.C1Input.C1ComboBox c1Combo = (C1.Win.C1Input.C1ComboBox)comboboxControl.Controls[0];
                    if (comboboxControl != null && c1Combo.Items != null)
                    {
                        int j = 0;
                        if (par.ParPossibleValues.Count > 0)
                        {
                            foreach (ItemToopTip ss in c1Combo.Items)
                            {
                                if (ss.value.StartsWith("[" + combobox.Key + "]"))
                                    break;
                                j++;
                            }
                        }
                        else
                        {
                            foreach (ItemToopTip ss in c1Combo.Items)
                            {
                                if (ss.value == par.fValue.ToString(par.sFormat))
                                    break;
                                j++;
                            }
                        }
                        // Any exception from setting SelectedIndex is swallowed, so the loop
                        // carries on with the next combobox. When nothing matched, j equals the
                        // item count.
                        try
                        { c1Combo.SelectedIndex = j; }
                        catch { }
                    }
                }

            }
            foreach (WinDashboard.Dashboard.NumericUpDown k in nu)
			{
				// The descriptor keeps the value as formatted text as well as in its Parameter
				// object.
				k.Text = par.fValue.ToString(par.sFormat);
                k.Parameter.fValue = par.fValue;
                k.Parameter.sUnit = par.sUnit;
                k.ParameterMax = par.fParMax.ToString(par.sFormat);
                k.ParameterMin = par.fParMin.ToString(par.sFormat);
                // Only a NumericEdit whose Tag equals the descriptor Id is updated, and its own
                // DashObject parameter also gets the value.
                UserControls.NumericEdit num = t.Controls.OfType<UserControls.NumericEdit>().Where(u => u.Tag.ToString() == k.Id).FirstOrDefault() as UserControls.NumericEdit;
				if (num != null)
				{
					num.DashObject.Parameter.fValue = par.fValue;
					// The range is assigned before Value, so the new value is set against the
					// updated limits rather than the previous ones.
					num.Minimum = Convert.ToDecimal(par.fParMin);
					num.Maximum = Convert.ToDecimal(par.fParMax);
					num.Value = Convert.ToDecimal(par.fValue);
					// OldValue is set to the value just shown, so after a refresh both hold the
					// same number.
					num.OldValue = num.Value;
				}
			}

            //Controls FlowLayoutPanel
            foreach (WinDashboard.Dashboard.FlowLayoutPanel l in fl)
            {
                // Flow layout panels react only to bit parameters, and only when the value equals
                // the minimum or maximum exactly. Any other value leaves the panel's state
                // unchanged.
                if (par.bBit)
                {
                    UserControls.FlowLayoutPanel f = t.Controls.OfType<UserControls.FlowLayoutPanel>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault() as UserControls.FlowLayoutPanel;
                    if (f != null)
                    {
                        // With fParMin 0 and fParMax 1, a value of 0 sets Value to true and 1 sets
                        // it to false.
                        if (par.fValue == par.fParMin) // Off
                        {
                            f.Value = true;
                        }
                        else if (par.fValue == par.fParMax) // On
                        { 
                            f.Value = false; 
                        }
                    }
                }

            }

            //Grafici
            foreach (WinDashboard.Dashboard.Chart chart in tc)
			{
				// Charts only receive the value, narrowed to float, on the live control. Their
				// descriptors are not modified here.
				UserControls.Chart chartControl = t.Controls.OfType<UserControls.Chart>().Where(u => u.Tag.ToString() == chart.Id).FirstOrDefault() as UserControls.Chart;
				if (chartControl != null)
				{
					chartControl.Value = (float)par.fValue;
				}
			}
            //Containers

            foreach (LTLcontainer l in ltl)
            {
                // Containers refresh their descriptor parameter and limits first, then decide
                // whether the unit caption may follow the parameter's unit.
                l.Parameter.fValue = par.fValue;
                l.Parameter.lNumber = par.lNumber;
                l.Parameter.sUnit = par.sUnit;
                l.ParameterMax = par.fParMax.ToString(par.sFormat);
                l.ParameterMin = par.fParMin.ToString(par.sFormat);
	            // The caption is replaced only when two conditions hold. The parameter's original
	            // unit must be in the list IsChangableUnits returns for false. The current caption
	            // must be in the list it returns for the negated UnitAngloAmerican flag. Captions
	            // outside those lists stay as configured.
	            if (MainParameters.IsChangableUnits(false).Contains(par.sOriginalUnit) && 
                    MainParameters.IsChangableUnits(!MainParameters.UnitAngloAmerican).Contains(l.UnitCaption)) //unitcaption not set yet
                {
                    l.UnitCaption = par.sUnit;
                }
                // cont is null when the container control is not a direct child of this panel, and
                // then only the descriptor changes.
                UserControls.LTLcontainer cont = t.Controls.OfType<UserControls.LTLcontainer>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();
                if (cont != null)
                {
                    // The control's parameter value is set before SetControlText so its text is
                    // rebuilt from the new reading, then that text is copied back into the
                    // descriptor.
                    cont.DashObject.Parameter.fValue = par.fValue;
                    cont.SetControlText();
                    l.Text = cont.Text;
                    // The live control's caption is tested against the same two lists separately,
                    // since it can differ from the descriptor's.
                    if (MainParameters.IsChangableUnits(false).Contains(par.sOriginalUnit) && 
                        MainParameters.IsChangableUnits(!MainParameters.UnitAngloAmerican).Contains(cont.UnitCaption))
                    {
                        cont.UnitCaption = par.sUnit;
                    }
                }
            }
            foreach (LNLcontainer l in lnl)
            {
                l.Parameter.fValue = par.fValue;
                l.Parameter.lNumber = par.lNumber;
                // Here the caption rule runs before the limits are stored, using the same two unit
                // lists as the LTL containers.
                if (MainParameters.IsChangableUnits(false).Contains(par.sOriginalUnit) && 
                    MainParameters.IsChangableUnits(!MainParameters.UnitAngloAmerican).Contains(l.UnitCaption))
                {
                    l.UnitCaption = par.sUnit;
                }
                l.ParameterMax = par.fParMax.ToString(par.sFormat);
                l.ParameterMin = par.fParMin.ToString(par.sFormat);
                UserControls.LNLcontainer cont = t.Controls.OfType<UserControls.LNLcontainer>().Where(u => u.Tag.ToString() == l.Id).FirstOrDefault();
                if (cont != null)
                {
                    cont.DashObject.Parameter.fValue = par.fValue;
                    // Limits go onto the inner numericEdit1 before Value is assigned, and OldValue
                    // gets the same number, mirroring the numeric edit loop above.
                    cont.numericEdit1.Minimum = Convert.ToDecimal(par.fParMin);
                    cont.numericEdit1.Maximum = Convert.ToDecimal(par.fParMax);
                    cont.Value = Convert.ToDecimal(par.fValue);
                    cont.OldValue = Convert.ToDecimal(par.fValue);
                    if (MainParameters.IsChangableUnits(false).Contains(par.sOriginalUnit) && 
                        MainParameters.IsChangableUnits(!MainParameters.UnitAngloAmerican).Contains(cont.UnitCaption))
                    {
                        // The control takes the descriptor's caption, which the check above may
                        // just have set to par.sUnit, rather than par.sUnit directly.
                        cont.UnitCaption = l.UnitCaption;
                    }
                }
            }


        }
	}
}
