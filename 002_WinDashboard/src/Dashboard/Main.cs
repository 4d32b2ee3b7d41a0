/*
 * Builds the dashboard's tabbed pages from a model object and saves and loads that model.
 * DrawPages and DrawPagesGroup create the docking tab pages, and the load methods call
 * RenderPageControls or renderAll. These walk each page's ZOrderDisplay ids and send every
 * matching model object to a renderControl overload for its type. Each overload moves onto the UI
 * thread, refreshes the object's parameter from Global.MainParameters, builds a control through a
 * SetControls factory, adds it to the page panel and registers its parameters for the page. Save,
 * Load, LoadDsf and SaveDsf pass objects through BinaryFormatter and Parameters.PutText, and
 * VerificationParametersFromFile compares the file's parameters with the live ones.
 */
using C1.Win.C1Command;
using C1.Win.C1FlexGrid;
using C1.Win.C1List;
using HwParameters;
using HwParameters.Data;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.HelperControls.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;
using Button = WinDashboard.Dashboard.Button;
using Checkbox = WinDashboard.Dashboard.Checkbox;
using Combobox = WinDashboard.Dashboard.Combobox;
using Label = WinDashboard.Dashboard.Label;
using Line = WinDashboard.Dashboard.Line;
using NumericUpDown = WinDashboard.Dashboard.NumericUpDown;
using Rectangle = WinDashboard.Dashboard.Rectangle;
using Textbox = WinDashboard.Dashboard.Textbox;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// Root of a saved dashboard. CrypFile serializes the whole object graph reachable from an
    /// instance with BinaryFormatter, including pages, groups, configuration and
    /// parametersFromFile. Every type referenced from these members must therefore stay
    /// serializable for Save and Load to round-trip.
    /// </summary>
    [Serializable]
    internal class Main
    {
        /// <summary>
        /// Parameters found on the loaded file's dash objects, keyed by lNumber.
        /// VerificationParametersFromFile refills it, and the adjustment helpers compare its
        /// entries with Global.MainParameters to find parameters whose unit or original range has
        /// changed.
        /// </summary>
        internal Dictionary<int, Parameter> parametersFromFile;
        /// <summary>
        /// Identifier of the loaded dashboard file; SaveConfigFile copies it into Global.VersionDB
        /// before writing config.ini.
        /// </summary>
        public string FileId;

        /// <summary>
        /// Starts with empty page and group collections, a new Configuration and an empty parameter
        /// map. A new dashboard therefore has no pages until DrawPages adds the default group and
        /// the Overview page.
        /// </summary>
        internal Main()
        {
            PageList = new Collection<Pages>();
            TabGroups = new Collection<Group>();
            Configuration = new Configuration();
            parametersFromFile = new Dictionary<int, Parameter>();
        }

        /// <summary>
        /// All pages, Standard and Overview alike. A page's GroupName links it to the ControlName
        /// of a TabGroups entry, and DrawPages and DrawPagesGroup filter this list by that link.
        /// </summary>
        public Collection<Pages> PageList { get; set; }
        /// <summary>
        /// Tab groups of Standard pages. DrawPages adds a default group when this is empty, and
        /// pages refer to a group by its ControlName, not by its Name.
        /// </summary>
        public Collection<Group> TabGroups { get; set; }
        public Configuration Configuration { get; set; }
        /// <summary>
        /// While false, the render methods rewrite control and page names that contain the older
        /// resource texts (the ones ending in 1) to the current resource texts.
        /// </summary>
        internal bool IsTranslated { get; set; }
        /// <summary>
        /// While false, page loading runs Conditions.checkConditionForOldFiles before the controls
        /// are rendered.
        /// </summary>
        internal bool IsConditionLoad { get; set; }
        internal Dictionary<int, Parameter> ParametersFromFile => parametersFromFile;
        /// <summary>
        /// Recomputed on every read by checking parametersFromFile against the live parameter list.
        /// It reflects the map as last filled by VerificationParametersFromFile.
        /// </summary>
        internal bool IsFileContainVariableParameters => IsExistVariableParametersFromFile();

        /// <summary>
        /// Replaces a stored parameter with the live one that has the same lNumber and sName in
        /// Global.MainParameters. This happens only outside edit mode and when the form was not
        /// opened read-only. Otherwise, or when no live match exists, the stored instance is
        /// returned unchanged, and a null stays null.
        /// </summary>
        private Parameter refreshParameterData(Parameter par, DashboardForm form)
        {
            Parameter parRefreshed = null;
            if (form.OpenActions != OpenAction.OpenReadonly && !Global.IsEditMode)
            {
                parRefreshed = Global.MainParameters.ParameterCollection.Where(x => (par != null) && x.lNumber == par.lNumber && x.sName == par.sName).FirstOrDefault();
            }

            Parameter parResult = par;
            if (parRefreshed != null)
            {
                // The stored instance also receives the live value before it is replaced, so any
                // other reference to that old object sees the current fValue.
                parResult.fValue = parRefreshed.fValue;
                // From here on the caller holds the live object itself, not the copy that was
                // stored in the file.
                parResult = parRefreshed;
                parResult.ParPossibleValues = parRefreshed.ParPossibleValues;
                parResult.ClearTextValues = parRefreshed.ClearTextValues;
            }

            return parResult;
        }

        /// <summary>
        /// Delegate with the checkbox overload's signature, used to re-enter that overload on the
        /// form's UI thread. Each renderControl overload below has its own delegate of matching
        /// shape for the same purpose.
        /// </summary>
        private delegate void OnrenderControlCh(Checkbox b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Renders one checkbox model onto the page panel. When called off the UI thread it re-runs
        /// itself through the form's Invoke, which waits until the UI thread has finished, so the
        /// control exists when the call returns.
        /// </summary>
        private void renderControl(Checkbox b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlCh(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Checkbox();
                // Until the dashboard is marked translated, names containing the Checkbox1
                // resource text are rewritten to the Checkbox resource text. An object with no
                // ControlName gets the plain resource text for both ControlName and Name.
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Checkbox1, Properties.Resources.Checkbox);
                        b.Name = b.Name.Replace(Properties.Resources.Checkbox1, Properties.Resources.Checkbox);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Checkbox;
                        b.Name = Properties.Resources.Checkbox;
                    }
                }

                // The parameter is refreshed before the checked state is worked out, so the state
                // follows the live value and not the value stored in the file.
                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                    // Only bit parameters set the state. Any non-zero fValue converts to true, and
                    // bIsInvert flips it: fValue 1 with bIsInvert set gives On false, and fValue 0
                    // with bIsInvert set gives On true.
                    if (b.Parameter.bBit)
                    {
                        b.On = b.bIsInvert ? !Convert.ToBoolean(b.Parameter.fValue) : Convert.ToBoolean(b.Parameter.fValue);
                    }
                    else
                    {
                        // A non-bit parameter leaves the box unchecked whatever its value.
                        b.On = false;
                    }
                }
                else
                {
                    // With no parameter the model's binding is cleared, but the control is still
                    // created and added.
                    b.ClearParameter();
                }

                // The factory builds the control from the updated model, and Checked is copied
                // from On once the control is on the panel.
                var d = c.GetCheck(b, o);
                pl.Controls.Add(d);
                d.Checked = b.On;
                d.BringToFront();
                // Registers the checkbox's parameters for this page with Medium priority, the
                // level used by the input and indicator controls here; gauges use High.
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlC(Circle b, UserControls.DBPanel pl, Helper o);

        /// <summary>
        /// Circle shapes carry no parameter, so this overload only builds the control, rewrites the
        /// names and adds the control on top. Nothing is registered for the page.
        /// </summary>
        private void renderControl(Circle b, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlC(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o);
            }
            else
            {
                var c = new SetControls.Circle();
                var d = c.GetCircle(b, o);
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Circle1, Properties.Resources.Circle);
                        b.Name = b.Name.Replace(Properties.Resources.Circle1, Properties.Resources.Circle);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Circle;
                        b.Name = Properties.Resources.Circle;
                    }
                }

                pl.Controls.Add(d);
                d.BringToFront();
            }
        }

        private delegate void OnrenderControlG1(Gauge1 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Renders the round gauge. Unlike the checkbox it turns off the pointer parameter settings
        /// when no parameter is bound, and it may recalculate the gauge's defaults for a changed
        /// parameter before the control is built.
        /// </summary>
        private void renderControl(Gauge1 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG1(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge1();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.GaugeRound1, Properties.Resources.GaugeRound);
                        b.Name = b.Name.Replace(Properties.Resources.GaugeRound1, Properties.Resources.GaugeRound);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.GaugeRound;
                        b.Name = Properties.Resources.GaugeRound;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    // Without a parameter both pointers get Functions.ShowProperty with
                    // "ParameterPointer" and false, and then the binding is cleared.
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                // NeedAdjustment decides whether this kind of open may adapt gauges.
                // AdjustmentScaleAndUnit then recalculates the defaults only when the file's
                // parameter differs from the live one and the gauge's unit caption still equals
                // the file's original unit.
                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                // The adjustment runs before GetGauge, so the control is created from the adjusted
                // model.
                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                // Gauge parameters are registered with High priority, one level above the Medium
                // used by input controls.
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG2(Gauge2 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Same order of steps as the round gauge, applied to the half-round gauge: name rewrite,
        /// parameter refresh, pointer handling, optional adjustment, then creating the control and
        /// registering its parameters with High priority.
        /// </summary>
        private void renderControl(Gauge2 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG2(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge2();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.GaugeHalfRound1, Properties.Resources.GaugeHalfRound);
                        b.Name = b.Name.Replace(Properties.Resources.GaugeHalfRound1, Properties.Resources.GaugeHalfRound);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.GaugeHalfRound;
                        b.Name = Properties.Resources.GaugeHalfRound;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG3(Gauge3 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Dial gauge overload. It uses the GageDial resource texts for the name rewrite and
        /// otherwise follows the round gauge steps.
        /// </summary>
        private void renderControl(Gauge3 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG3(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge3();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.GageDial1, Properties.Resources.GageDial);
                        b.Name = b.Name.Replace(Properties.Resources.GageDial1, Properties.Resources.GageDial);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.GageDial;
                        b.Name = Properties.Resources.GageDial;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG4(Gauge4 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Vertical gauge overload using the VLineal resource texts; like the other gauges, it runs
        /// the scale adjustment before GetGauge builds the control.
        /// </summary>
        private void renderControl(Gauge4 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG4(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge4();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.VLineal1, Properties.Resources.VLineal);
                        b.Name = b.Name.Replace(Properties.Resources.VLineal1, Properties.Resources.VLineal);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.VLineal;
                        b.Name = Properties.Resources.VLineal;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG5(Gauge5 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Lineal gauge overload; a missing parameter turns off the pointer settings on both
        /// pointers before the binding is cleared.
        /// </summary>
        private void renderControl(Gauge5 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG5(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge5();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Lineal1, Properties.Resources.Lineal);
                        b.Name = b.Name.Replace(Properties.Resources.Lineal1, Properties.Resources.Lineal);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Lineal;
                        b.Name = Properties.Resources.Lineal;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG6(Gauge6 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Thermometer overload. When no parameter is bound it only clears the binding, without the
        /// ShowProperty calls on the pointers that the other gauges make.
        /// </summary>
        private void renderControl(Gauge6 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG6(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge6();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Thermometer1, Properties.Resources.Thermometer);
                        b.Name = b.Name.Replace(Properties.Resources.Thermometer1, Properties.Resources.Thermometer);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Thermometer;
                        b.Name = Properties.Resources.Thermometer;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG7(Gauge7 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Overload for the gauge using the GaugeHalfRoundR resource texts; it follows the
        /// half-round gauge steps.
        /// </summary>
        private void renderControl(Gauge7 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG7(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge7();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.GaugeHalfRoundR1, Properties.Resources.GaugeHalfRoundR);
                        b.Name = b.Name.Replace(Properties.Resources.GaugeHalfRoundR1, Properties.Resources.GaugeHalfRoundR);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.GaugeHalfRoundR;
                        b.Name = Properties.Resources.GaugeHalfRoundR;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG9(Gauge9 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// This gauge overload has no name rewrite and no pointer handling. It refreshes the
        /// parameter, optionally adjusts scale and unit, and registers its parameters with High
        /// priority.
        /// </summary>
        private void renderControl(Gauge9 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG9(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge9();

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControlG10(Gauge10 b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Has no name rewrite but, like most gauges, turns off the pointer parameter settings on
        /// both pointers when no parameter is bound.
        /// </summary>
        private void renderControl(Gauge10 b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlG10(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Gauge10();

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    Functions.ShowProperty(b.Pointer.pointer1, "ParameterPointer", false);
                    Functions.ShowProperty(b.Pointer.pointer2, "ParameterPointer", false);
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentScaleAndUnit(b, b.Parameter);
                }

                var d = c.GetGauge(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.High);
            }
        }

        private delegate void OnrenderControl(Bulb b, UserControls.DBPanel pl, Helper o, string pageId);

        //  Bulb 
        private void renderControl(Bulb b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            // Bulb overload, marshalled like the others. It has no invert flag, so On follows the
            // bit parameter directly and any non-zero fValue lights the bulb.
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControl(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Bulb1, Properties.Resources.Bulb);
                        b.Name = b.Name.Replace(Properties.Resources.Bulb1, Properties.Resources.Bulb);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Bulb;
                        b.Name = Properties.Resources.Bulb;
                    }
                }

                var c = new SetControls.Bulb();
                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    // A non-bit parameter leaves the bulb off whatever its value; for example,
                    // fValue 5 on an analog parameter gives On false.
                    if (b.Parameter.bBit)
                    {
                        b.On = Convert.ToBoolean(b.Parameter.fValue);
                    }
                    else
                    {
                        b.On = false;
                    }

                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                var d = c.GetBulb(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void BulbrenderControl(BulbImage b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Bulb drawn over an image. It shares the Bulb resource texts, and its control may start
        /// hidden until SetParentForBulbImage moves it into its ImageBox.
        /// </summary>
        private void renderControl(BulbImage b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new BulbrenderControl(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.BulbImage();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Bulb1, Properties.Resources.Bulb);
                        b.Name = b.Name.Replace(Properties.Resources.Bulb1, Properties.Resources.Bulb);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Bulb;
                        b.Name = Properties.Resources.Bulb;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    if (b.Parameter.bBit)
                    {
                        b.On = Convert.ToBoolean(b.Parameter.fValue);
                    }
                    else
                    {
                        b.On = false;
                    }

                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                var d = c.GetBulb(b, o);
                // A bulb image whose model parent is an Image starts hidden. It is added to the
                // page panel first and becomes visible only after SetParentForBulbImage moves it
                // into the matching ImageBox.
                if (b.Parent != null && b.Parent.GetType() == typeof(Image))
                {
                    d.Visible = false;
                }

                pl.Controls.Add(d);
                d.BringToFront();
                // In edit mode a selected top-level bulb image gets its selection restored through
                // the helper. Bulb images nested in an image are not reselected here.
                if (b.Selected && Global.IsEditMode && b.Parent == null)
                {
                    o.SetSelection(d);
                }

                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlIm(Image b, UserControls.DBPanel pl, Helper o);

        //  Image 
        private void renderControl(Image b, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlIm(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o);
            }
            else
            {
                var c = new SetControls.Image();
                // Images have no parameter, so nothing is registered for the page.
                // SetParentForBulbImage later finds this control on the panel by the model's Id to
                // host bulb images.
                var d = c.GetImage(b, o);

                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Image1, Properties.Resources.Image);
                        b.Name = b.Name.Replace(Properties.Resources.Image1, Properties.Resources.Image);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Image;
                        b.Name = Properties.Resources.Image;
                    }
                }

                pl.Controls.Add(d);
                d.BringToFront();
            }
        }

        private delegate void OnrenderControlLn(Line b, UserControls.DBPanel pl, Helper o);

        /// <summary>
        /// Lines, like the other shapes, bind no parameter, so they are neither refreshed nor
        /// registered for the page.
        /// </summary>
        private void renderControl(Line b, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlLn(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o);
            }
            else
            {
                var c = new SetControls.Line();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Line1, Properties.Resources.Line);
                        b.Name = b.Name.Replace(Properties.Resources.Line1, Properties.Resources.Line);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Line;
                        b.Name = Properties.Resources.Line;
                    }
                }

                var d = c.GetLine(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
            }
        }

        private delegate void OnrenderControlR(Rectangle b, UserControls.DBPanel pl, Helper o);

        private void renderControl(Rectangle b, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlR(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o);
            }
            else
            {
                var c = new SetControls.Rectangle();

                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Rectangle1, Properties.Resources.Rectangle);
                        b.Name = b.Name.Replace(Properties.Resources.Rectangle1, Properties.Resources.Rectangle);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Rectangle;
                        b.Name = Properties.Resources.Rectangle;
                    }
                }

                // The rectangle is not raised with BringToFront, so it keeps the z-order position
                // that Controls.Add gives it instead of being lifted like the other rendered
                // controls.
                var d = c.GetRect(b, o);
                pl.Controls.Add(d);
            }
        }

        private delegate void OnrenderControlRh(Rhombus b, UserControls.DBPanel pl, Helper o);

        /// <summary>
        /// Rhombus shapes have no name rewrite; this overload only builds the control, adds it and
        /// raises it.
        /// </summary>
        private void renderControl(Rhombus b, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlRh(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o);
            }
            else
            {
                var c = new SetControls.Rhombus();
                var d = c.GetRhomb(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
            }
        }

        private delegate void OnrenderControlT(Textbox b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Textbox overload. It re-enters through pl.Invoke instead of the form's Invoke and also
        /// adds its control through pl.Invoke. When that call comes from the UI thread it runs at
        /// once, so the control is on the panel before BringToFront.
        /// </summary>
        private void renderControl(Textbox b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlT(renderControl);
                pl.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Textbox();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Textbox1, Properties.Resources.Textbox);
                        b.Name = b.Name.Replace(Properties.Resources.Textbox1, Properties.Resources.Textbox);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Textbox;
                        b.Name = Properties.Resources.Textbox;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    // The text shows fValue with default ToString formatting, not the sFormat used
                    // by labels. UpdateParamterLabels receives the parameter itself here, where
                    // most overloads pass null.
                    b.Text = b.Parameter.fValue.ToString();
                    b.UpdateParamterLabels(b.Parameter);
                }
                else
                {
                    b.ClearParameter();
                }

                var d = c.GetTextbox(b, o);
                pl.Invoke(new MethodInvoker(() => { pl.Controls.Add(d); }));

                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlLbx(Listbox b, UserControls.DBPanel pl, Helper o, string pageId);

        private void renderControl(Listbox b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlLbx(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Listbox();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Listbox1, Properties.Resources.Listbox);
                        b.Name = b.Name.Replace(Properties.Resources.Listbox1, Properties.Resources.Listbox);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Listbox;
                        b.Name = Properties.Resources.Listbox;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    // The list key is the integer part of the value: fValue 2.7 becomes Key 2,
                    // because the cast truncates toward zero.
                    b.Key = (int)b.Parameter.fValue;
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                // GetList reports through index the row that matches the model, or leaves it at
                // -1. The row is selected only after the control is on the panel.
                var index = -1;
                var d = c.GetList(b, o, ref index);
                pl.Controls.Add(d);
                if (index != -1)
                {
                    d.SetSelected(index, true);
                }

                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlOnf(OnOff b, UserControls.DBPanel pl, Helper o, string pageId);

        private void renderControl(OnOff b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlOnf(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.OnOff();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.OnOff1, Properties.Resources.OnOff);
                        b.Name = b.Name.Replace(Properties.Resources.OnOff1, Properties.Resources.OnOff);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.OnOff;
                        b.Name = Properties.Resources.OnOff;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    if (b.Parameter.bBit)
                    {
                        b.On = Convert.ToBoolean(b.Parameter.fValue);
                    }
                    else
                    {
                        b.On = false;
                    }

                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                var d = c.GetOnOff(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlCm(Combobox b, UserControls.DBPanel pl, Helper o, string pageId);

        private void renderControl(Combobox b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlCm(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Combobox();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Combobox1, Properties.Resources.Combobox);
                        b.Name = b.Name.Replace(Properties.Resources.Combobox1, Properties.Resources.Combobox);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Combobox;
                        b.Name = Properties.Resources.Combobox;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    // As with the listbox, Key is the truncated value, and GetCombo reports the
                    // index of the matching item, or -1 for none.
                    b.Key = (int)b.Parameter.fValue;
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                var index = -1;
                var d = c.GetCombo(b, o, ref index);
                pl.Controls.Add(d);

                // The returned control wraps a C1ComboBox as its first child, and that inner combo
                // receives the selected index.
                if (index != -1)
                {
                    ((C1.Win.C1Input.C1ComboBox)d.Controls[0]).SelectedIndex = index;
                }

                // Here the parameters are registered before the control is raised, while most
                // overloads register after raising; both steps happen within the same UI-thread
                // call.
                b.AddParametersToPage(pageId, priorityType.Medium);

                d.BringToFront();
            }
        }

        private delegate void OnrenderControlN(NumericUpDown b, UserControls.DBPanel pl, Helper o, string pageId);

        private void renderControl(NumericUpDown b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlN(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.NumericUpDown();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.NumericUpDown1, Properties.Resources.NumericUpDown);
                        b.Name = b.Name.Replace(Properties.Resources.NumericUpDown1, Properties.Resources.NumericUpDown);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.NumericUpDown;
                        b.Name = Properties.Resources.NumericUpDown;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                // The numeric box is added whether or not a parameter is bound, but only a bound
                // one registers page parameters, so an unbound box adds nothing to the page's
                // parameter list.
                var d = c.GetNumericUpDown(b, o);
                pl.Controls.Add(d);
                d.BringToFront();

                //if Parameter exist
                if (b.Parameter != null)
                {
                    b.AddParametersToPage(pageId, priorityType.Medium);
                }
            }
        }

        private delegate void OnrenderControlF(FlowLayoutPanel b, UserControls.DBPanel pl, Helper o, string pageId);

        private void renderControl(FlowLayoutPanel b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlF(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.FlowLayoutPanel();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.FlowLayoutPanel1,
                            Properties.Resources.FlowLayoutPanel);
                        b.Name = b.Name.Replace(Properties.Resources.FlowLayoutPanel1, Properties.Resources.FlowLayoutPanel);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.FlowLayoutPanel;
                        b.Name = Properties.Resources.FlowLayoutPanel;
                    }
                }

                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                // The control is created right after the refresh, and its Value is then set from
                // the parameter before the control goes onto the panel.
                var d = c.GetFlowLayoutPanel(b, o);

                if (b.Parameter != null)
                {
                    if (b.Parameter.lNumber.ToString() != null)
                    {
                        b.UpdateParamterLabels(null);
                        // fValue equal to fParMin gives Value true and equal to fParMax gives
                        // false. Any other value keeps what GetFlowLayoutPanel set; for example,
                        // with min 0 and max 1, fValue 0 gives true.
                        if (b.Parameter.fValue == b.Parameter.fParMin)
                        {
                            d.Value = true;
                        }
                        else if (b.Parameter.fValue == b.Parameter.fParMax)
                        {
                            d.Value = false;
                        }
                    }
                }
                else
                {
                    b.ClearParameter();
                }

                pl.Controls.Add(d);
                d.BringToFront();

                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlB(Button b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Buttons get no parameter refresh and register no page parameters here. Only the name is
        /// rewritten before the control is built and raised.
        /// </summary>
        private void renderControl(Button b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlB(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Button();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Button1, Properties.Resources.Button);
                        b.Name = b.Name.Replace(Properties.Resources.Button1, Properties.Resources.Button);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Button;
                        b.Name = Properties.Resources.Button;
                    }
                }


                var d = c.GetButton(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
            }
        }

        private delegate void OnrenderControlLb(Label b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Labels choose their caption from ParameterDisplay. Freetext takes a translated caption
        /// and keeps the stored parameter as it is. The other modes refresh the parameter first and
        /// then show its sName, its sUnit or its value formatted with sFormat.
        /// </summary>
        private void renderControl(Label b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var d = new OnrenderControlLb(renderControl);
                o.CurrentForm.Invoke(d, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.Label();
                if (!Global.MainDashboard.IsTranslated)
                {
                    if (b.ControlName != null)
                    {
                        b.ControlName = b.ControlName.Replace(Properties.Resources.Label1, Properties.Resources.Label);
                        b.Name = b.Name.Replace(Properties.Resources.Label1, Properties.Resources.Label);
                    }
                    else
                    {
                        b.ControlName = Properties.Resources.Label;
                        b.Name = Properties.Resources.Label;
                    }
                }

                if (b.Parameter != null)
                {
                    if (b.ParameterDisplay == ParameterDisplay.Freetext)
                    {
                        b.Caption = Translation.GetCaption(b, 0);
                    }
                    else
                    {
                        b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                    }

                    if (b.ParameterDisplay == ParameterDisplay.Name)
                    {
                        b.Caption = b.Parameter.sName;
                    }

                    if (b.ParameterDisplay == ParameterDisplay.Unit)
                    {
                        b.Caption = b.Parameter.sUnit;
                    }

                    if (b.ParameterDisplay == ParameterDisplay.Value)
                    {
                        // The value is formatted with the parameter's own format string; for
                        // example, fValue 3.14159 with sFormat "0.00" shows 3.14.
                        b.Caption = b.Parameter.fValue.ToString(b.Parameter.sFormat);
                    }

                    b.UpdateParamterLabels(b.Parameter);
                }
                else
                {
                    b.ClearParameter();
                }

                var d = c.GetLabel(b, o);
                pl.Controls.Add(d);
                d.BringToFront();
                // Labels register a light Medium-priority copy of the parameter directly, instead
                // of calling AddParametersToPage. Freetext labels register nothing, since their
                // caption comes from the translation and not from the value.
                if (b.Parameter != null && b.ParameterDisplay != ParameterDisplay.Freetext)
                {
                    Global.MainParameters.ActivePageParametersAdd(pageId, b.Parameter.CopyLight(priorityType.Medium));
                }
            }
        }

        /// <summary>
        /// Rebuilds one page's panel from scratch. It clears the global selection and the panel,
        /// releases hosted controls, rewrites names, renders every control, applies conditions at
        /// runtime and finally moves bulb images into their images. Exceptions are shown through
        /// Global.ErrorMessageBox and are not passed on.
        /// </summary>
        internal void ReloadPageControls(Helper o, Pages pg, UserControls.DBPanel pl)
        {
            try
            {
                var cond = new Conditions();
                var form = o.CurrentForm;
                Global.SelectedControls.Clear();
                Global.selectionType = SelectionType.None;
                pl.Controls.Clear();

                if (pg.HostContols != null)
                {
                    // Each hosted entry is cast to TransparentHost and released with HostDelete on
                    // its own window handle before the list is emptied.
                    foreach (var item in pg.HostContols)
                    {
                        var th = item as TransparentHost;
                        th.HostDelete(th.Handle);
                    }

                    pg.HostContols.Clear();

                }

                // The check of stored conditions runs only while IsConditionLoad is false.
                if (!Global.MainDashboard.IsConditionLoad)
                {
                    Conditions.checkConditionForOldFiles();
                }
                // Page names containing the Overview1 resource text are rewritten to the Overview
                // text, and the controls referenced in conditions are translated in the same step.
                if (!Global.MainDashboard.IsTranslated)
                {
                    pg.ControlName = pg.ControlName.Replace(Properties.Resources.Overview1, Properties.Resources.Overview);
                    pg.Name = pg.Name.Replace(Properties.Resources.Overview1, Properties.Resources.Overview);
                    cond.TranslateControlsInConditions();
                }

                renderAll(o, pg, pl);

                // Conditions are applied only at runtime, only on pages that have conditions and
                // are marked IsLoaded, and only after renderAll has put every control on the panel
                // that SetConditions receives.
                if (!Global.IsEditMode && pg.Conditions.Count != 0 && pg.IsLoaded)
                {
                    cond.SetConditions(pl, pg, 0);
                }

                // Runs last because it looks up both the image controls and the bulb image
                // controls by tag on the panel, and both must already exist there.
                SetParentForBulbImage(pg, pl, o);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }


        private delegate void OnSetParentForBulbImage(Pages pg, UserControls.DBPanel pl, Helper o);

        /// <summary>
        /// Moves each rendered bulb image whose model parent is an Image into that image's ImageBox
        /// control and makes it visible. After the move, WinForms reads its Location relative to
        /// the ImageBox instead of the page panel.
        /// </summary>
        internal void SetParentForBulbImage(Pages pg, UserControls.DBPanel pl, Helper o)
        {
            if (pl.InvokeRequired)
            {
                var p = new OnSetParentForBulbImage(SetParentForBulbImage);
                o.CurrentForm.Invoke(p, pg, pl, o);
            }
            else
            {
                foreach (var img in pg.Images)
                {
                    var imageBox = (ImageBox)Functions.GetControlbyTag(img.Id, pl);
                    // A page without a BulbImages collection ends the whole method at the first
                    // image; a page with no images never enters the loop.
                    if (pg.BulbImages == null)
                    {
                        return;
                    }

                    // ToList takes a snapshot of the matching models before their controls are
                    // moved to a new parent.
                    foreach (var b in pg.BulbImages.Where(x => x.Parent != null && x.Parent.Id == img.Id).ToList())
                    {
                        var im = (UserControls.BulbImage)Functions.GetControlbyTag(b.Id, pl);

                        im.Parent = imageBox;
                        im.Visible = true;
                    }
                }
            }
        }

        private delegate void OnrenderControlLTL(LTLcontainer b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Container overloads have no name rewrite. In place of the gauge recalculation they only
        /// swap the unit caption through AdjustmentParameterUnit, and they register their
        /// parameters with Medium priority.
        /// </summary>
        private void renderControl(LTLcontainer b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var l = new OnrenderControlLTL(renderControl);
                o.CurrentForm.Invoke(l, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.LTLcontainer();
                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentParameterUnit(b, b.Parameter);
                }

                var cont = c.GetLTLcontainer(b, o);
                pl.Controls.Add(cont);
                cont.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        private delegate void OnrenderControlLNL(LNLcontainer b, UserControls.DBPanel pl, Helper o, string pageId);

        /// <summary>
        /// Same steps as the LTL container, applied to the LNL container model and its factory.
        /// </summary>
        private void renderControl(LNLcontainer b, UserControls.DBPanel pl, Helper o, string pageId)
        {
            if (pl.InvokeRequired)
            {
                var l = new OnrenderControlLNL(renderControl);
                o.CurrentForm.Invoke(l, b, pl, o, pageId);
            }
            else
            {
                var c = new SetControls.LNLcontainer();
                b.Parameter = refreshParameterData(b.Parameter, o.CurrentForm);
                if (b.Parameter != null)
                {
                    b.UpdateParamterLabels(null);
                }
                else
                {
                    b.ClearParameter();
                }

                if (NeedAdjustment(o.CurrentForm.OpenActions))
                {
                    AdjustmentParameterUnit(b, b.Parameter);
                }

                var cont = c.GetLNLcontainer(b, o);
                pl.Controls.Add(cont);
                cont.BringToFront();
                b.AddParametersToPage(pageId, priorityType.Medium);
            }
        }

        /// <summary>
        /// Renders a page's controls in the order of pg.ZOrderDisplay. A page with no z-order list
        /// is treated as new: it gets a fresh UndoRedo wired to the form, an empty z-order list and
        /// an emptied ControlNames, and nothing is drawn. Otherwise missing collections are
        /// created, condition parameters are registered and each listed id is rendered.
        /// </summary>
        internal void renderAll(Helper o, Pages pg, UserControls.DBPanel pl)
        {
            try
            {
                if (pg.ZOrderDisplay == null || pg.ZOrderDisplay.Count == 0)
                {
                    // The undo object raises EnableDisableUndoRedoFeature, and the form's handler
                    // is attached as soon as the object is created.
                    pg.UnDoObject = new UndoRedo(o);
                    pg.UnDoObject.EnableDisableUndoRedoFeature += o.CurrentForm.UnDoObject_EnableDisableUndoRedoFeature;

                    pg.ZOrderDisplay = new Collection<string>();
                    if (pg.HostContols == null)
                    {
                        pg.HostContols = new Collection<object>();
                    }

                    if (pg.ControlNames == null)
                    {
                        pg.ControlNames = new Collection<string>();
                    }
                    else
                    {
                        pg.ControlNames.Clear();
                    }
                }
                else
                {
                    // fillParam stays true, so every parameter-bound control rendered below also
                    // records its parameter number on the page through fillParams.
                    var fillParam = true;
                    if (pg.ParamNumbers == null)
                    {
                        pg.ParamNumbers = new Dictionary<int, int>();
                    }

                    if (pg.ControlNames == null)
                    {
                        pg.ControlNames = new Collection<string>();
                    }
                    else
                    {
                        pg.ControlNames.Clear();
                    }

                    if (pg.HostContols == null)
                    {
                        pg.HostContols = new Collection<object>();
                    }

                    if (pg.ConditionHeads == null)
                    {
                        pg.ConditionHeads = new Collection<ConditionHead>();
                    }

                    if (pg.Conditions == null)
                    {
                        pg.Conditions = new Collection<Condition>();
                    }

                    if (pg.UnDoObject == null)
                    {
                        pg.UnDoObject = new UndoRedo(o);
                        pg.UnDoObject.EnableDisableUndoRedoFeature += o.CurrentForm.UnDoObject_EnableDisableUndoRedoFeature;
                    }

                    // Parameters used by conditions are registered for the page before any control
                    // is rendered.
                    if (pg.Conditions.Count != 0)
                    {
                        FillParametersFromConditions(pg);
                    }

                    // Ids are rendered in list order, and most overloads call BringToFront, so a
                    // later id ends up above the earlier ones; this rebuilds the saved stacking
                    // order. Empty or null ids are skipped.
                    foreach (var id in pg.ZOrderDisplay)
                    {
                        if (!string.IsNullOrEmpty(id))
                        {
                            // Every collection is searched for the same id. Each match found is
                            // rendered and its ControlName is appended to pg.ControlNames, so that
                            // list follows the z-order.
                            var bulb = pg.Bulbs.Where(x => x.Id == id).FirstOrDefault();
                            if (bulb != null)
                            {
                                renderControl(bulb, pl, o, pg.Id);
                                fillParams(pg, bulb, fillParam);
                                pg.ControlNames.Add(bulb.ControlName);
                            }

                            var checkbox = pg.Checkboxes.Where(x => x.Id == id).FirstOrDefault();
                            if (checkbox != null)
                            {
                                renderControl(checkbox, pl, o, pg.Id);
                                fillParams(pg, checkbox, fillParam);
                                pg.ControlNames.Add(checkbox.ControlName);
                            }

                            var circle = pg.Circles.Where(x => x.Id == id).FirstOrDefault();
                            if (circle != null)
                            {
                                renderControl(circle, pl, o);
                                pg.ControlNames.Add(circle.ControlName);
                            }

                            var gauge1 = pg.Gauge1s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge1 != null)
                            {
                                renderControl(gauge1, pl, o, pg.Id);
                                fillParams(pg, gauge1, fillParam);
                                pg.ControlNames.Add(gauge1.ControlName);
                            }

                            var gauge2 = pg.Gauge2s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge2 != null)
                            {
                                renderControl(gauge2, pl, o, pg.Id);
                                fillParams(pg, gauge2, fillParam);
                                pg.ControlNames.Add(gauge2.ControlName);
                            }

                            var gauge3 = pg.Gauge3s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge3 != null)
                            {
                                renderControl(gauge3, pl, o, pg.Id);
                                fillParams(pg, gauge3, fillParam);
                                pg.ControlNames.Add(gauge3.ControlName);
                            }

                            var gauge4 = pg.Gauge4s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge4 != null)
                            {
                                renderControl(gauge4, pl, o, pg.Id);
                                fillParams(pg, gauge4, fillParam);
                                pg.ControlNames.Add(gauge4.ControlName);
                            }

                            var gauge5 = pg.Gauge5s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge5 != null)
                            {
                                renderControl(gauge5, pl, o, pg.Id);
                                fillParams(pg, gauge5, fillParam);
                                pg.ControlNames.Add(gauge5.ControlName);
                            }

                            var gauge6 = pg.Gauge6s.Where(x => x.Id == id).FirstOrDefault();
                            if (gauge6 != null)
                            {
                                renderControl(gauge6, pl, o, pg.Id);
                                fillParams(pg, gauge6, fillParam);
                                pg.ControlNames.Add(gauge6.ControlName);
                            }

                            // The collections checked for null here are created empty when
                            // missing, and then there is nothing to render for the current id.
                            // Bulbs through Labels and Images, Lines and Rectangles are used
                            // without a null check, so those collections must already exist.
                            if (pg.Gauge7s == null)
                            {
                                pg.Gauge7s = new Collection<Gauge7>();
                            }
                            else
                            {
                                var gauge7 = pg.Gauge7s.Where(x => x.Id == id).FirstOrDefault();
                                if (gauge7 != null)
                                {
                                    renderControl(gauge7, pl, o, pg.Id);
                                    fillParams(pg, gauge7, fillParam);
                                    pg.ControlNames.Add(gauge7.ControlName);
                                }
                            }

                            if (pg.Gauge9s == null)
                            {
                                pg.Gauge9s = new Collection<Gauge9>();
                            }
                            else
                            {
                                var gauge9 = pg.Gauge9s.Where(x => x.Id == id).FirstOrDefault();
                                if (gauge9 != null)
                                {
                                    renderControl(gauge9, pl, o, pg.Id);
                                    fillParams(pg, gauge9, fillParam);
                                    pg.ControlNames.Add(gauge9.ControlName);
                                }
                            }

                            if (pg.Gauge10s == null)
                            {
                                pg.Gauge10s = new Collection<Gauge10>();
                            }
                            else
                            {
                                var gauge10 = pg.Gauge10s.Where(x => x.Id == id).FirstOrDefault();
                                if (gauge10 != null)
                                {
                                    renderControl(gauge10, pl, o, pg.Id);
                                    fillParams(pg, gauge10, fillParam);
                                    pg.ControlNames.Add(gauge10.ControlName);
                                }
                            }

                            var image = pg.Images.Where(x => x.Id == id).FirstOrDefault();
                            if (image != null)
                            {
                                renderControl(image, pl, o);
                                pg.ControlNames.Add(image.ControlName);
                            }

                            var line = pg.Lines.Where(x => x.Id == id).FirstOrDefault();
                            if (line != null)
                            {
                                renderControl(line, pl, o);
                                pg.ControlNames.Add(line.ControlName);
                            }

                            var rectangle = pg.Rectangles.Where(x => x.Id == id).FirstOrDefault();
                            if (rectangle != null)
                            {
                                renderControl(rectangle, pl, o);
                                pg.ControlNames.Add(rectangle.ControlName);
                            }

                            var onOff = pg.OnOffs.Where(x => x.Id == id).FirstOrDefault();
                            if (onOff != null)
                            {
                                renderControl(onOff, pl, o, pg.Id);
                                fillParams(pg, onOff, fillParam);
                                pg.ControlNames.Add(onOff.ControlName);
                            }

                            var textbox = pg.Textboxes.Where(x => x.Id == id).FirstOrDefault();
                            if (textbox != null)
                            {
                                renderControl(textbox, pl, o, pg.Id);
                                fillParams(pg, textbox, fillParam);
                                pg.ControlNames.Add(textbox.ControlName);
                            }

                            var listbox = pg.Listboxes.Where(x => x.Id == id).FirstOrDefault();
                            if (listbox != null)
                            {
                                renderControl(listbox, pl, o, pg.Id);
                                fillParams(pg, listbox, fillParam);
                                pg.ControlNames.Add(listbox.ControlName);
                            }

                            var combobox = pg.Comboboxes.Where(x => x.Id == id).FirstOrDefault();
                            if (combobox != null)
                            {
                                renderControl(combobox, pl, o, pg.Id);
                                fillParams(pg, combobox, fillParam);
                                pg.ControlNames.Add(combobox.ControlName);
                            }

                            var label = pg.Labels.Where(x => x.Id == id).FirstOrDefault();
                            if (label != null)
                            {
                                renderControl(label, pl, o, pg.Id);
                                fillParams(pg, label, fillParam);
                                pg.ControlNames.Add(label.ControlName);
                            }

                            if (pg.NumericUpDowns == null)
                            {
                                pg.NumericUpDowns = new Collection<NumericUpDown>();
                            }
                            else
                            {
                                var numericUpDown = pg.NumericUpDowns.Where(x => x.Id == id).FirstOrDefault();
                                if (numericUpDown != null)
                                {
                                    renderControl(numericUpDown, pl, o, pg.Id);
                                    fillParams(pg, numericUpDown, fillParam);
                                    pg.ControlNames.Add(numericUpDown.ControlName);
                                }
                            }

                            if (pg.FlowLayoutPanels == null)
                            {
                                pg.FlowLayoutPanels = new Collection<FlowLayoutPanel>();
                            }
                            else
                            {
                                var flowLayoutPanel = pg.FlowLayoutPanels.Where(x => x.Id == id).FirstOrDefault();
                                if (flowLayoutPanel != null)
                                {
                                    renderControl(flowLayoutPanel, pl, o, pg.Id);
                                    fillParams(pg, flowLayoutPanel, fillParam);
                                    pg.ControlNames.Add(flowLayoutPanel.ControlName);
                                }
                            }

                            if (pg.Buttons == null)
                            {
                                pg.Buttons = new Collection<Button>();
                            }
                            else
                            {
                                var button = pg.Buttons.Where(x => x.Id == id).FirstOrDefault();
                                if (button != null)
                                {
                                    renderControl(button, pl, o, pg.Id);
                                    pg.ControlNames.Add(button.ControlName);
                                }
                            }

                            // Creating BulbImages here also means that SetParentForBulbImage finds
                            // a non-null collection for this page later on.
                            if (pg.BulbImages == null)
                            {
                                pg.BulbImages = new Collection<BulbImage>();
                            }
                            else
                            {
                                var bulbImage = pg.BulbImages.Where(x => x.Id == id).FirstOrDefault();
                                if (bulbImage != null)
                                {
                                    renderControl(bulbImage, pl, o, pg.Id);
                                    fillParams(pg, bulbImage, fillParam);
                                    pg.ControlNames.Add(bulbImage.ControlName);
                                }
                            }

                            if (pg.LTLcontainers == null)
                            {
                                pg.LTLcontainers = new Collection<LTLcontainer>();
                            }
                            else
                            {
                                var ltlContainer = pg.LTLcontainers.Where(x => x.Id == id).FirstOrDefault();
                                if (ltlContainer != null)
                                {
                                    renderControl(ltlContainer, pl, o, pg.Id);
                                    fillParams(pg, ltlContainer, fillParam);
                                    pg.ControlNames.Add(ltlContainer.ControlName);
                                }
                            }

                            if (pg.LNLcontainers == null)
                            {
                                pg.LNLcontainers = new Collection<LNLcontainer>();
                            }
                            else
                            {
                                var lnlContainer = pg.LNLcontainers.Where(x => x.Id == id).FirstOrDefault();
                                if (lnlContainer != null)
                                {
                                    renderControl(lnlContainer, pl, o, pg.Id);
                                    fillParams(pg, lnlContainer, fillParam);
                                    pg.ControlNames.Add(lnlContainer.ControlName);
                                }
                            }

                            if (pg.Rhombuses == null)
                            {
                                pg.Rhombuses = new Collection<Rhombus>();
                            }
                            else
                            {
                                var rhombus = pg.Rhombuses.Where(x => x.Id == id).FirstOrDefault();
                                if (rhombus != null)
                                {
                                    renderControl(rhombus, pl, o);
                                    pg.ControlNames.Add(rhombus.ControlName);
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Rebuilds both docking tab strips from PageList. It resets the active-page parameter map,
        /// makes sure a tab group exists, fixes groups without a ControlName and picks the group to
        /// show. It then recreates the Standard tabs unless newpage is an Overview page, recreates
        /// the Overview tabs unless newpage is a Standard page, and renders the selected tabs.
        /// </summary>
        internal void DrawPages(Helper o, bool fl = true, Pages newpage = null)
        {
            try
            {
                string groupName = "Default";
                // The parameter map is emptied first, because parameters are registered again per
                // page while the pages render.
                if (Global.MainParameters.ActivePageParameters != null)
                {
                    Global.MainParameters.ActivePageParameters.Clear();
                }
                else
                {
                    Global.MainParameters.ActivePageParameters = new ConcurrentDictionary<string, Collection<ParameterLight>>();
                }

                DashboardForm form = o.CurrentForm;
                if (TabGroups != null)
                {
                    // An empty group list receives one default group whose ControlName and English
                    // are "Default", the same name used as the fallback for ungrouped pages below.
                    if (TabGroups.Count == 0)
                    {
                        var g = new Group();
                        g.ControlName = groupName;
                        g.English = groupName;
                        g.Name = Properties.Resources.GroupName + " " + Functions.GetNextGoupNameIndex();
                        g.IsDefault = true;
                        g.Id = Guid.NewGuid().ToString();
                        g.Enabled = true;
                        TabGroups.Add(g);
                    }

                    foreach (var g in TabGroups)
                    {
                        // A group with no ControlName keeps its old Name as English and gets a
                        // generated ControlName. Pages that referred to the old Name are moved to
                        // the new ControlName so they stay in that group.
                        if ((g.ControlName == null) || (g.ControlName.Length == 0))
                        {
                            g.English = g.Name;
                            g.ControlName = Properties.Resources.GroupName + " " + Functions.GetNextGoupNameIndex();
                            foreach (var x in PageList.Where(x => x.GroupName == g.Name).ToList())
                            {
                                x.GroupName = g.ControlName;
                            }

                            // Functions.GetNextGoupNameIndex is called again for the display Name,
                            // separately from the call that produced the ControlName.
                            g.Name = Properties.Resources.GroupName + " " + Functions.GetNextGoupNameIndex();
                            g.Id = Guid.NewGuid().ToString();
                            g.Enabled = true;
                        }
                    }

                    // At runtime the first group that owns at least one Standard page is shown; in
                    // edit mode the first group is shown even if it is empty. If no group
                    // qualifies at runtime, groupName stays "Default".
                    foreach (var g in TabGroups)
                    {
                        if (!Global.IsEditMode)
                        {
                            if (PageList.Where(x => (x.GroupName == g.ControlName) && x.PageType == PageType.Standard).ToList().Count != 0)
                            {
                                groupName = g.ControlName;
                                break;
                            }
                        }
                        else
                        {
                            groupName = TabGroups[0].ControlName;
                            break;
                        }
                    }
                }

                // A null newpage rebuilds both tab strips; a Standard newpage rebuilds only the
                // Standard strip, and an Overview newpage only the Overview strip.
                if (newpage == null || (newpage != null && newpage.PageType == PageType.Standard))
                {
                    if (form.c1DockingTab1.TabPages.Count > 0)
                    {
                        form.c1DockingTab1.TabPages.Clear();
                    }

                    form.userPropertyGrid.TagPG = null;
                    // Removes the " - Edit Mode" suffix from the panel caption while the tabs are
                    // rebuilt.
                    form.c1DockingTabPage2.CaptionText = form.c1DockingTabPage2.CaptionText.Replace(" - Edit Mode", "");
                    int i = 1;
                    if (PageList.Where(x => x.PageType == PageType.Standard && (x.GroupName == groupName || x.GroupName == null)).ToList().Count != 0)
                    {
                        var coll = new Collection<string>();
                        var isFirst = true;
                        // Pages without a GroupName count as members of the chosen group and are
                        // given "Default" as they are drawn.
                        foreach (var pg in PageList.Where(x => x.PageType == PageType.Standard && (x.GroupName == groupName || x.GroupName == null)))
                        {
                            if (!string.IsNullOrEmpty(coll.Where(a => a == pg.Id).FirstOrDefault()))
                            {
                                continue;
                            }

                            var page = new C1DockingTabPage();
                            // Pages missing English or ControlName get numbered names, counting
                            // only such pages. The first gets the Page resource text plus " 1" as
                            // Name and English and the text plus "1" as ControlName, the next one
                            // 2, and so on.
                            if ((pg.English == null) || (pg.ControlName == null))
                            {
                                pg.Name = Properties.Resources.Page + " " + i;
                                pg.ControlName = Properties.Resources.Page + i;
                                pg.English = pg.Name;
                                i++;
                            }

                            page.Text = pg.English;
                            if (pg.GroupName == null)
                            {
                                pg.GroupName = "Default";
                            }

                            // With a Standard newpage the matching tab is selected and added to
                            // the property grid's list. Without newpage the first listed page
                            // becomes the active page, the current page of o.CurrentForm.s and the
                            // grid's object, and each later page is marked unselected.
                            if (newpage != null && newpage.PageType == PageType.Standard)
                            {
                                if (newpage.Id == pg.Id)
                                {
                                    form.c1DockingTab1.SelectedTab = page;
                                    page.Select();
                                    form.userPropertyGrid.AddItem(new ComboxItem() { Text = newpage.ControlName + " " + Properties.Resources.Page, Name = newpage.Name, Id = newpage.Id });
                                }
                            }
                            else if (isFirst)
                            {
                                pg.Selected = true;
                                Global.ActivePage = pg;
                                o.CurrentForm.s.CurPage = pg;
                                o.CurrentForm.userPropertyGrid.SetObject(pg);
                                Global.StandardPanelListIndex = 0;
                                form.c1DockingTab1.SelectedTab = page;
                                form.c1DockingTab1.Focus();
                            }
                            else
                            {
                                pg.Selected = false;
                            }

                            // CreatePanel is called for every listed page with its new tab page,
                            // whether or not that page is selected.
                            Functions.CreatePanel(o, pg, page, true);

                            if (newpage != null)
                            {
                                o.CurrentForm.userPropertyGrid.SetObject(pg);
                            }

                            isFirst = false;
                        }
                    }
                    else
                    {
                        // When the chosen group has no Standard pages, a tab is created with a
                        // null page and the current page is cleared.
                        Functions.CreatePanel(o, null, new C1DockingTabPage());
                        form.s.CurPage = null;
                        form.s.ChangePageSelection(true);
                    }
                }

                if (newpage == null || (newpage != null && newpage.PageType == PageType.Overview))
                {
                    if (form.c1DockingTab2.TabPages.Count > 0)
                    {
                        form.c1DockingTab2.TabPages.Clear();
                    }

                    form.userPropertyGrid.TagPG = null;
                    form.c1DockingTabPage1.CaptionText = form.c1DockingTabPage1.CaptionText.Replace(" - Edit Mode", "");
                    // When this block runs and no Overview page exists, one is added with the
                    // fixed Id "OverviewPage_1" and a white panel, so the Overview strip always
                    // has a page to draw.
                    if (PageList.Where(x => x.PageType == PageType.Overview).ToList().Count == 0)
                    {
                        var p = new Pages();
                        p.PageType = PageType.Overview;
                        p.Name = Properties.Resources.Overview;
                        p.ControlName = Properties.Resources.Overview;
                        p.Id = "OverviewPage_1";
                        p.English = Properties.Resources.Overview;
                        p.PanelColor = Color.White;
                        PageList.Add(p);
                    }
                    foreach (var pg in PageList.Where(x => x.PageType == PageType.Overview))
                    {
                        var page = new C1DockingTabPage();
                        // An Overview page missing English or ControlName takes the Overview
                        // resource text for both and for its tab. Only pages that already have
                        // names can match newpage for selection.
                        if ((pg.English == null) || (pg.ControlName == null))
                        {
                            page.Text = Properties.Resources.Overview;
                            pg.English = Properties.Resources.Overview;
                            pg.ControlName = Properties.Resources.Overview;
                        }
                        else
                        {
                            if (newpage != null && newpage.PageType == PageType.Overview)
                            {
                                if (newpage.Id == pg.Id)
                                {
                                    form.c1DockingTab2.SelectedTab = page;
                                    form.userPropertyGrid.AddItem(new ComboxItem() { Text = newpage.ControlName + " " + Properties.Resources.Page, Name = newpage.Name, Id = newpage.Id });
                                }
                            }

                            page.Text = pg.English;
                        }

                        Functions.CreatePanel(o, pg, page, true);
                        if (newpage != null)
                        {
                            o.CurrentForm.userPropertyGrid.SetObject(pg);
                        }
                    }
                }

                // Only the selected tab of each strip is rendered here; the other tab pages have
                // panels but no controls yet.
                LoadAllControls(o);
                o.FillCurrentPagesId();
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Switches the Standard strip to the pages of one group. All existing tabs are hidden, and
        /// tabs for the group's pages are created on first visit or shown again. The right page is
        /// then selected and conditions are applied, and the group's first page is rendered if it
        /// was never loaded. The form shows a wait cursor and bIsAllLoaded is false while this
        /// runs.
        /// </summary>
        internal void DrawPagesGroup(Helper o, string groupControlName, Pages selPage = null)
        {
            var form = o.CurrentForm;
            var s = o.CurrentForm.s;
            var pageListOfGroup = PageList.Where(x => x.GroupName == groupControlName).ToList();

            var renderPage = true;
            var i = 0;
            if (selPage != null)
            {
                s.CurPage = selPage;
            }

            form.Cursor = Cursors.WaitCursor;
            form.bIsAllLoaded = false;
            // An untagged tab page does not belong to any page and is removed. Group pages created
            // below are tagged with their page Id, which every later lookup by Tag relies on.
            var tap = form.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag == null).FirstOrDefault();
            if (tap != null)
            {
                form.c1DockingTab1.TabPages.Remove(tap);
            }

            // Every remaining tab and its DBPanel, the tab's first control, are hidden; the loop
            // below shows only this group's tabs.
            foreach (C1DockingTabPage page in form.c1DockingTab1.TabPages)
            {
                page.TabVisible = false;
                var dbpanel = (UserControls.DBPanel)page.Controls[0];
                dbpanel.Visible = false;
            }

            form.userPropertyGrid.SelectedObject = null;
            form.userPropertyGrid.TagPG = null;
            form.userPropertyGrid.combo1.Text = "";
            form.c1DockingTab1.SelectedTab = null;

            if (pageListOfGroup == null)
            {
                return;
            }

            // A group with no pages gets a panel for a null page, clears the current page and
            // returns with the normal cursor.
            if (pageListOfGroup.Count == 0)
            {
                Functions.CreatePanel(o, null, new C1DockingTabPage());
                form.Cursor = Cursors.Default;
                form.bIsAllLoaded = true;
                s.CurPage = null;
                s.ChangePageSelection(true);
                return;
            }

            form.c1DockingTab1.ShowTabs = true;

            // groupControlName must name a group in TabGroups, because its FirstPageId is read
            // without a null check. A null FirstPageId means that the current page decides which
            // existing tab gets the focus.
            var fpageId = Global.MainDashboard.TabGroups.Where(x => x.ControlName == groupControlName).FirstOrDefault().FirstPageId;
            foreach (var pg in pageListOfGroup)
            {
                // Looks for the tab already built for this page by comparing its Tag with the page
                // Id.
                var page = form.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pg.Id).FirstOrDefault();

                if (page == null)
                {
                    // if page is not in display list
                    page = new C1DockingTabPage();
                    page.Text = pg.English;
                    page.Tag = pg.Id;
                    // On first visit only the group's first page gets renderPage true; the others
                    // get tabs and panels, but their controls are not rendered here.
                    if (pg.Id == pageListOfGroup[0].Id)
                    {
                        renderPage = true;
                    }
                    else
                    {
                        renderPage = false;
                    }

                    Functions.CreatePanel(o, pg, page, renderPage);
                    if (s.CurPage != null && pg.Id == s.CurPage.Id)
                    {
                        form.c1DockingTab1.SelectedTab = page;
                    }
                    else if (pg.Id == pageListOfGroup[0].Id)
                    {
                        form.c1DockingTab1.SelectedTab = page;
                        form.c1DockingTab1.Focus();
                        Global.ActivePage = pageListOfGroup[0];
                        form.userPropertyGrid.SetObject(pageListOfGroup[0]);
                        s.CurPage = pageListOfGroup[0];

                        // selPage decides the argument to ChangePageSelection: true when the group
                        // is opened without a chosen page, false when a page was passed in.
                        if (selPage == null)
                        {
                            s.ChangePageSelection(true);
                        }
                        else
                        {
                            s.ChangePageSelection(false);
                        }

                        // The first page is marked loaded and rendered at once through the
                        // two-argument LoadGroupControls overload, which renders only pageList[0].
                        pg.IsLoaded = true;
                        LoadGroupControls(o, pageListOfGroup);
                    }
                    else
                    {
                        // Pages that are not rendered yet still get an empty entry in
                        // ActivePageParameters, and the parameters their conditions use are
                        // registered.
                        if (!Global.MainParameters.ActivePageParameters.ContainsKey(pg.Id))
                        {
                            Global.MainParameters.ActivePageParameters.TryAdd(pg.Id, new Collection<ParameterLight>());
                        }

                        FillParametersFromConditions(pg);
                    }
                }
                else
                {
                    if (selPage == null)
                    {
                        if (s.CurPage != pageListOfGroup[0])
                        {
                            s.ChangePageSelection(true);
                            s.CurPage = pageListOfGroup[0];
                        }
                    }
                    else
                    {
                        s.ChangePageSelection(false);
                    }

                    page.TabVisible = true;
                    //conditions
                    if ((pg == s.CurPage && fpageId == null) || (pg.Id == fpageId))
                    {
                        // The tab to focus is the group's FirstPageId when set, otherwise the
                        // current page. Its panel is made visible and, at runtime, both control
                        // conditions and page conditions are applied, the control ones only when
                        // the page was loaded.
                        form.ActiveControl = page;
                        form.c1DockingTab1.SelectedTab = page;
                        form.c1DockingTab1.Focus();
                        var dp = (UserControls.DBPanel)page.Controls[0];

                        dp.Visible = true;
                        if (!Global.IsEditMode && pg.Conditions.Count != 0 && pg.IsLoaded)
                        {
                            var cond = new Conditions();
                            cond.SetConditions((UserControls.DBPanel)page.Controls[0], pg, 0);
                            cond.SetConditionPage((UserControls.DBPanel)page.Controls[0], pg, 0);
                        }
                    }
                    else
                    {
                        // The group's other tabs only get their page-level conditions at runtime,
                        // and their panels stay hidden.
                        if (!Global.IsEditMode && pg.Conditions.Count != 0)
                        {
                            var cond = new Conditions();
                            cond.SetConditionPage((UserControls.DBPanel)page.Controls[0], pg, 0);
                        }
                    }

                    i++;
                }
            }

            // Covers the case where the group's tabs already existed but its first page had never
            // been rendered.
            if (!pageListOfGroup[0].IsLoaded)
            {
                LoadGroupControls(o, pageListOfGroup);
            }

            form.bIsAllLoaded = true;
            form.Cursor = Cursors.Default;
            // A missing Configuration is recreated with both ShowTabs flags turned on.
            if (Configuration == null)
            {
                Configuration = new Configuration();
                Configuration.ShowTabsOvewView = true;
                Configuration.ShowTabsStandart = true;
            }
        }

        /// <summary>
        /// Writes the CrypFile output of this dashboard to fileName, and a second copy with the
        /// same file name into Global.TempFolder. Failures are reported through
        /// Global.ErrorMessageBox, and the first write may already have happened when the second
        /// fails.
        /// </summary>
        internal void Save(string fileName)
        {
            try
            {
                var formatter = new BinaryFormatter();
                formatter.Binder = new MyBinder();
                File.WriteAllBytes(fileName, CrypFile(this));
                File.WriteAllBytes(Global.TempFolder + "\\" + Path.GetFileName(fileName), CrypFile(this));
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Copies a stream from its current position to the end into a byte array; the stream
        /// itself is left open for the caller.
        /// </summary>
        internal static byte[] ReadFully(Stream input)
        {
            using (var ms = new MemoryStream())
            {
                input.CopyTo(ms);
                return ms.ToArray();
            }
        }

        /// <summary>
        /// Serializes any object with BinaryFormatter, using MyBinder as its serialization binder.
        /// The bytes then go through Parameters.PutText into an output buffer of the same length.
        /// Load and LoadDsf pass stored bytes through PutText before deserializing them.
        /// </summary>
        internal byte[] CrypFile(object objForCrypt)
        {
            var ms = new MemoryStream();
            var formatter = new BinaryFormatter();
            formatter.Binder = new MyBinder();
            formatter.Serialize(ms, objForCrypt);
            var clears = ms.ToArray();
            var trumps = new byte[clears.Length];
            Parameters.PutText(ref clears, ref trumps, clears.Length);
            return trumps;
        }

        /// <summary>
        /// Reads a dashboard file and returns the deserialized Main. It first resets
        /// Global.isAdaptiveWorkMode to false, then passes the file bytes through
        /// Parameters.PutText and deserializes the result. If that fails for any reason, the raw
        /// file is deserialized directly, so files stored without the PutText step still load.
        /// </summary>
        internal Main Load(string fileName, bool bTemp = true)
        {
            var bFormatter = new BinaryFormatter();
            bFormatter.Binder = new MyBinder();
            Stream stream;
            byte[] file = File.ReadAllBytes(fileName);
            byte[] clear = new byte[file.Length];
            try
            {
                Global.isAdaptiveWorkMode = false;
                file = File.ReadAllBytes(fileName);
                clear = new byte[file.Length];
                Parameters.PutText(ref file, ref clear, file.Length);
                stream = new MemoryStream(clear);
                var objectForLoad = (Main)bFormatter.Deserialize(stream);
                stream.Close();
                return objectForLoad;
            }
            catch
            {
                try
                {
                    // Fallback path that deserializes the file as stored. Only a FileLoadException
                    // is turned into a message and a null result; other exceptions are passed on
                    // to the caller.
                    stream = File.Open(fileName, FileMode.Open);
                    var objectForLoad = (Main)bFormatter.Deserialize(stream);
                    stream.Close();
                    return objectForLoad;
                }
                catch (FileLoadException ex)
                {
                    Global.ErrorMessageBox(ex);
                    return null;
                }
            }
        }

        /// <summary>
        /// Loads a single Pages object from a file written by SaveDsf, passing the bytes through
        /// PutText before deserializing. There is no raw fallback here, and only a
        /// FileLoadException yields null.
        /// </summary>
        internal Pages LoadDsf(string fileName)
        {
            var bFormatter = new BinaryFormatter();
            bFormatter.Binder = new MyBinder();
            try
            {
                Stream stream;
                byte[] file = File.ReadAllBytes(fileName);
                byte[] clear = new byte[file.Length];
                Parameters.PutText(ref file, ref clear, file.Length);
                stream = new MemoryStream(clear);
                var objectForLoad = (Pages)bFormatter.Deserialize(stream);
                stream.Close();
                return objectForLoad;
            }
            catch (FileLoadException ex)
            {
                Global.ErrorMessageBox(ex);
                return null;
            }
        }

        /// <summary>
        /// Reports whether two files have identical MD5 digests. A missing or unreadable file
        /// yields an empty digest, so two missing files compare as equal, while one missing and one
        /// present file compare as different.
        /// </summary>
        internal bool CompareFiles(string oldFile, string newFile)
        {
            var hashold = ComputeFileHash(oldFile);
            var hashnew = ComputeFileHash(newFile);
            if (CompareByteHashes(hashnew, hashold))
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Returns the 16-byte MD5 digest, or an empty array when the file does not exist or cannot
        /// be read; a read error is also shown in a message box.
        /// </summary>
        internal byte[] ComputeFileHash(string fileName)
        {
            byte[] returnBytes = new byte[0];

            if (File.Exists(fileName))
            {
                try
                {
                    var md5 = HashAlgorithm.Create("MD5");
                    var fs = new FileStream(fileName, FileMode.Open);
                    returnBytes = md5.ComputeHash(fs);
                    fs.Close();
                }
                catch (Exception ex)
                {
                    MessageBox.Show("There was an error opening the file: " + ex.Message);
                }
            }

            return returnBytes;
        }

        /// <summary>
        /// Compares byte by byte. Null arrays or arrays of different length are unequal, and two
        /// empty arrays are equal because the loop never runs.
        /// </summary>
        private bool CompareByteHashes(byte[] newHash, byte[] oldHash)
        {
            if (newHash == null || oldHash == null || newHash.Length != oldHash.Length)
            {
                return false;
            }

            for (var i = 0; i < newHash.Length; i++)
            {
                if (newHash[i] != oldHash[i])
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Records the object's parameter number on the page through AddParams when bFill is set
        /// and a parameter is bound; unbound objects add nothing.
        /// </summary>
        private void fillParams(Pages pg, DashObject p, bool bFill)
        {
            try
            {
                if (bFill)
                {
                    if (p.Parameter != null)
                    {
                        pg.AddParams(p.Parameter.lNumber);
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// For each condition on the page, registers a Medium-priority light copy of the live
        /// parameter whose number is the condition's ParamNumber. Conditions whose number has no
        /// live parameter are skipped, and a null Conditions list does nothing.
        /// </summary>
        internal static void FillParametersFromConditions(Pages pg)
        {
            if (pg.Conditions != null)
            {
                foreach (var c in pg.Conditions)
                {
                    var par = Global.MainParameters.ParameterCollection.Where(x => x.lNumber == c.ParamNumber).FirstOrDefault();
                    if (par != null)
                    {
                        Global.MainParameters.ActivePageParametersAdd(pg.Id, par.CopyLight(priorityType.Medium));
                    }
                }
            }
        }

        /// <summary>
        /// Writes Global.VersionDB, stamped with this dashboard's FileId and the current time in
        /// ConfigPackager.sDateFormat, through CrypFile to config.ini in Global.TempFolder.
        /// </summary>
        internal void SaveConfigFile(string fileName)
        {
            try
            {
                var configPath = Global.TempFolder + "\\" + "config.ini";

                Global.VersionDB.FileId = Global.MainDashboard.FileId;
                Global.VersionDB.ModifiedDate = DateTime.Now.ToString(ConfigPackager.sDateFormat);

                File.WriteAllBytes(configPath, CrypFile(Global.VersionDB));
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Writes one page in the CrypFile format to fileName, then passes the file name and page
        /// to Functions.SaveToZip. The zip step runs only after the write succeeded, because a
        /// failed write jumps to the catch.
        /// </summary>
        internal void SaveDsf(string fileName, Pages pg)
        {
            try
            {
                File.WriteAllBytes(fileName, CrypFile(pg));
                Functions.SaveToZip(fileName, pg);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Signature that PanelRefresh uses to re-enter itself on the panel's UI thread.
        /// </summary>
        public delegate void PanelRefreshDelegate(UserControls.DBPanel panel);

        /// <summary>
        /// Renders a group's pages in two phases. With firstPage true it clears the selection, runs
        /// the condition check and renders pageList[0]; with firstPage false it renders every other
        /// page. Each page's panel is the first control of the tab page tagged with that page's Id
        /// and is emptied before rendering. pageList must be passed despite its null default.
        /// </summary>
        internal void LoadGroupControls(Helper o, bool firstPage = true, List<Pages> pageList = null)
        {
            try
            {
                UserControls.DBPanel p;
                var form = o.CurrentForm;
                if (firstPage)
                {
                    Global.SelectedControls.Clear();
                    Global.selectionType = SelectionType.None;
                    if (!Global.MainDashboard.IsConditionLoad)
                    {
                        Conditions.checkConditionForOldFiles();
                    }

                    if (pageList.Count >= 1)
                    {
                        p = (UserControls.DBPanel)form.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pageList[0].Id).FirstOrDefault().Controls[0];
                        p.Controls.Clear();
                        RenderPageControls(o, pageList[0], p);
                    }
                }

                // The index check skips the first page, which the firstPage call has already
                // rendered.
                if (pageList.Count > 1 && !firstPage)
                {
                    foreach (var pg in pageList)
                    {
                        if (pageList.IndexOf(pg) != 0)
                        {
                            p = (UserControls.DBPanel)form.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pg.Id).FirstOrDefault().Controls[0];
                            p.Controls.Clear();
                            RenderPageControls(o, pg, p);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Clears and re-renders only the first page of the list. Calls such as
        /// LoadGroupControls(o, pageList) bind to this overload, because their second argument is a
        /// list and not a bool.
        /// </summary>
        internal void LoadGroupControls(Helper o, List<Pages> pageList = null)
        {
            try
            {
                var p = (UserControls.DBPanel)o.CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pageList[0].Id).FirstOrDefault().Controls[0];
                p.Controls.Clear();
                RenderPageControls(o, pageList[0], p);
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Renders every page of the list except the first one, the counterpart of the two-argument
        /// LoadGroupControls. IndexOf returns the first position, so only the entry at index 0 is
        /// skipped.
        /// </summary>
        private void LoadAllPages(Helper o, List<Pages> pageList = null)
        {
            var i = 0;
            foreach (var pg in pageList)
            {
                if (pageList.IndexOf(pg) != 0)
                {
                    var pgId = pg.Id;
                    var p = (UserControls.DBPanel)o.CurrentForm.c1DockingTab1.Controls.OfType<C1DockingTabPage>().Where(x => x.Tag.ToString() == pgId).FirstOrDefault().Controls[0];
                    p.Controls.Clear();
                    RenderPageControls(o, pg, p);
                    i++;
                }
            }
        }


        /// <summary>
        /// Renders only the currently selected tab of each strip, Overview first and then Standard.
        /// Before that it clears the selection and Global.genObject and runs the condition check.
        /// Pages on unselected tabs stay unrendered until they are loaded by another path.
        /// </summary>
        internal void LoadAllControls(Helper o)
        {
            try
            {
                UserControls.DBPanel p;
                Pages pg;
                var form = o.CurrentForm;
                Global.SelectedControls.Clear();
                Global.genObject.Clear();
                Global.selectionType = SelectionType.None;

                if (!Global.MainDashboard.IsConditionLoad)
                {
                    Conditions.checkConditionForOldFiles();
                }

                var i = 0;
                if (form.c1DockingTab2.TabPages.Count > 0)
                {
                    foreach (C1DockingTabPage page in form.c1DockingTab2.TabPages)
                    {
                        // The counter pairs each tab with SelectedIndex, so exactly the selected
                        // tab matches; with SelectedIndex -1 none does and nothing is rendered.
                        if (i == o.CurrentForm.c1DockingTab2.SelectedIndex)
                        {
                            p = (UserControls.DBPanel)page.Controls[0];
                            p.Controls.Clear();
                            // The page model is found through the tab's Tag, which holds the page
                            // Id, and is marked loaded before rendering.
                            pg = Global.MainDashboard.PageList.Where(m => m.Id == page.Tag.ToString()).FirstOrDefault();
                            pg.IsLoaded = true;
                            RenderPageControls(o, pg, p);
                        }

                        i++;
                    }
                }

                i = 0;
                if (form.c1DockingTab1.TabPages.Count > 0)
                {
                    foreach (C1DockingTabPage page in form.c1DockingTab1.TabPages)
                    {
                        if (i == o.CurrentForm.c1DockingTab1.SelectedIndex)
                        {
                            p = (UserControls.DBPanel)page.Controls[0];
                            // Untagged tabs belong to no page and are skipped, although the
                            // selected index still moves past them.
                            if (page.Tag != null)
                            {
                                p.Controls.Clear();
                                pg = Global.MainDashboard.PageList.Where(m => m.Id == page.Tag.ToString()).FirstOrDefault();
                                pg.IsLoaded = true;
                                RenderPageControls(o, pg, p);
                            }
                        }

                        i++;
                    }
                }
            }
            catch (Exception ex)
            {
                Global.ErrorMessageBox(ex);
            }
        }

        /// <summary>
        /// Shared path for rendering one page. It gives the page an ActivePageParameters entry,
        /// rewrites names containing the Page1 resource text, renders all controls and marks the
        /// page loaded. It then moves bulb images into their images, applies conditions and
        /// repaints the panel.
        /// </summary>
        internal void RenderPageControls(Helper o, Pages pg, UserControls.DBPanel pl)
        {
            var stopwatch = new Stopwatch();
            stopwatch.Reset();
            stopwatch.Start();
            var cond = new Conditions();
            // Gives the page a parameter list keyed by its Id before rendering, even if no control
            // registers anything.
            if (!Global.MainParameters.ActivePageParameters.ContainsKey(pg.Id))
            {
                Global.MainParameters.ActivePageParameters.TryAdd(pg.Id, new Collection<ParameterLight>());
            }

            if (!Global.MainDashboard.IsTranslated)
            {
                pg.ControlName = pg.ControlName.Replace(Properties.Resources.Page1, Properties.Resources.Page);
                pg.Name = pg.Name.Replace(Properties.Resources.Page1, Properties.Resources.Page);
            }

            renderAll(o, pg, pl);
            pg.IsLoaded = true;
            if (pg.Images.Count != 0)
            {
                SetParentForBulbImage(pg, pl, o);
            }

            stopwatch.Stop();
            // Conditions are applied only at runtime, on a visible panel, and only for pages that
            // have conditions; hidden group pages are skipped here.
            if (!Global.IsEditMode && pl.Visible && pg.Conditions.Count != 0 && pg.IsLoaded)
            {
                cond.SetConditions(pl, pg, 0);
            }

            // PanelRefresh moves onto the UI thread if needed and repaints the panel at once.
            PanelRefresh(pl);
        }

        public void PanelRefresh(UserControls.DBPanel panel)
        {
            if (panel.InvokeRequired)
            {
                panel.Invoke(new PanelRefreshDelegate(PanelRefresh), new object[] { panel });
            }
            else
            {
                panel.Refresh();
            }
        }

        /// <summary>
        /// Rebuilds parametersFromFile from the dashboard as loaded. Reflection visits every
        /// Collection&lt;T&gt; property of each page and keeps the parameter of each DashObject
        /// item with a positive lNumber, and the first parameter seen for a number is kept. For
        /// example, two gauges bound to parameter 17 store only the first one's Parameter, and
        /// lNumber 0 is never stored.
        /// </summary>
        public void VerificationParametersFromFile()
        {
            parametersFromFile = new Dictionary<int, Parameter>();

            foreach (var page in Global.MainDashboard.PageList)
            {
                foreach (var prop in page.GetType().GetProperties())
                {
                    // Only properties whose type is a constructed Collection<T> pass this test.
                    // Items that are not DashObject, such as the strings in ZOrderDisplay, drop
                    // out at the as-cast below.
                    if (prop.PropertyType.IsGenericType && typeof(Collection<>).IsAssignableFrom(prop.PropertyType.GetGenericTypeDefinition()))
                    {
                        var collection = page.GetType().GetProperty(prop.Name).GetValue(page, null);

                        if (collection != null)
                        {
                            // Count and the Item indexer are read through reflection because the
                            // element type differs from one property to the next.
                            int count = (int)collection.GetType().GetProperty("Count").GetValue(collection, null);
                            for (int i = 0; i < count; i++)
                            {
                                object[] index = { i };
                                DashObject item = collection.GetType().GetProperty("Item").GetValue(collection, index) as DashObject;

                                if (item != null)
                                {
                                    var parr = item.Parameter;

                                    if (parr != null && parr.lNumber > 0 && !parametersFromFile.ContainsKey(parr.lNumber))
                                    {
                                        parametersFromFile.Add(parr.lNumber, parr);
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Returns true as soon as one stored parameter has a live counterpart with the same number
        /// and name whose unit or original range differs, as judged by IsParameterDifferent. An
        /// empty map gives false.
        /// </summary>
        internal bool IsExistVariableParametersFromFile()
        {
            foreach (var item in parametersFromFile)
            {
                var parameterNummerFromFile = item.Key;
                var parameterFromFile = item.Value;
                var param = Global.MainParameters.ParameterCollection.FirstOrDefault(x => x.lNumber == parameterNummerFromFile && x.sName == parameterFromFile.sName);

                if (IsParameterDifferent(param, parameterFromFile))
                {
                    return true;
                }
            }
            
            return false;
        }

        /// <summary>
        /// For a changed parameter, replaces the container's unit caption with the live sUnit only
        /// while the caption still equals the file's sOriginalUnit. For example, file sOriginalUnit
        /// "bar", caption "bar" and live sUnit "psi" give caption "psi", while a caption "Pressure"
        /// stays as it is.
        /// </summary>
        private void AdjustmentParameterUnit(LTLcontainer dashObject, Parameter param)
        {
            if (param != null && IsListFromFileContainVariableParameter(param.lNumber, out var foundedParam))
            {
                if (foundedParam.sOriginalUnit == dashObject.UnitCaption)
                {
                    dashObject.UnitCaption = param.sUnit;
                }
            }
        }

        /// <summary>
        /// Same unit caption rule, applied to the LNL container.
        /// </summary>
        private void AdjustmentParameterUnit(LNLcontainer dashObject, Parameter param)
        {
            if (param != null && IsListFromFileContainVariableParameter(param.lNumber, out var foundedParam))
            {
                if (foundedParam.sOriginalUnit == dashObject.UnitCaption)
                {
                    dashObject.UnitCaption = param.sUnit;
                }
            }
        }

        /// <summary>
        /// &amp;&amp; binds tighter than ||, so this means adaptive mode, or a MakeCopy open
        /// outside edit mode. For example, isAdaptiveWorkMode true gives true even in edit mode.
        /// </summary>
        private bool NeedAdjustment(OpenAction openAction)
        {
            return Global.isAdaptiveWorkMode || openAction == OpenAction.MakeCopy && !Global.IsEditMode;
        }

        /// <summary>
        /// Lets the gauge recalculate its default values when its parameter changed and its unit
        /// caption is still the file's original unit. A gauge whose caption differs keeps its
        /// settings.
        /// </summary>
        private void AdjustmentScaleAndUnit(GaugeObject gaugeObject, Parameter param)
        {
            if (param != null && IsListFromFileContainVariableParameter(param.lNumber, out var foundedParam))
            {
                if (foundedParam.sOriginalUnit == gaugeObject.UnitCaption)
                {
                    gaugeObject.CalcAndSetDefaultValue();
                }
            }
        }

        /// <summary>
        /// Looks up the live parameter by number only and the file parameter by key. A missing key
        /// yields a default pair with a null Value, which IsParameterDifferent treats as unchanged.
        /// foundedParam is the file's version, not the live one, so callers compare captions
        /// against the original unit.
        /// </summary>
        internal bool IsListFromFileContainVariableParameter(int parameterNumber, out Parameter foundedParam)
        {
            foundedParam = null;
            var param = Global.MainParameters.ParameterCollection.FirstOrDefault(x => x.lNumber == parameterNumber);
            var parameterFromfile = parametersFromFile.FirstOrDefault(x => x.Key == parameterNumber).Value;

            if (IsParameterDifferent(param, parameterFromfile))
            {
                foundedParam = parameterFromfile;
            }

            return foundedParam != null;
        }

        /// <summary>
        /// Null on either side, or a different sName, counts as not different. Otherwise a change
        /// in sOriginalUnit, fOriginalParMin or fOriginalParMax counts, unless the file's original
        /// min and max are both zero. For example, file range 0..100 bar against live 0..10 bar
        /// gives true, and a file range of 0..0 gives false whatever the live values.
        /// </summary>
        private bool IsParameterDifferent(Parameter checkedParameter, Parameter parameterFromFile)
        {
            if (parameterFromFile == null || checkedParameter == null)
            {
                return false;
            }

            if (parameterFromFile.sName != checkedParameter.sName)
            {
                return false;
            }

            // The non-short-circuit | evaluates all three comparisons; with bool operands it gives
            // the same result as ||.
            return ((parameterFromFile.sOriginalUnit != checkedParameter.sOriginalUnit)
                   | (parameterFromFile.fOriginalParMin != checkedParameter.fOriginalParMin)
                   | (parameterFromFile.fOriginalParMax != checkedParameter.fOriginalParMax))
                   && !((parameterFromFile.fOriginalParMax == parameterFromFile.fOriginalParMin) &
                   (parameterFromFile.fOriginalParMax == 0));
        }
    }
}
