/*
 * Keeps the dashboard designer's undo history, applies conditions that switch element properties
 * by parameter values, and reads and writes captions per language. UndoRedo keeps two stacks of
 * steps. Undo and Redo both send a step through Apply, which reverses it and returns the reverse
 * step, and that step is pushed onto the other stack. Conditions evaluates condition groups
 * against live parameter values and overrides control properties. The first overwritten value of
 * each control and property is kept in a static dictionary, so it can be restored when no group
 * holds or when edit mode starts. The other classes cover grid row navigation, a recent-files pane
 * of at most five entries, alignment edges of the selection, and managed layered-window calls that
 * move, size and fade a form.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using C1.Win.C1FlexGrid;
using C1.Win.Ribbon;
using HwParameters;
using WinDashboard.Dashboard.Enums;
using WinDashboard.HelperControls.Enums;
using WinDashboard.SetControls;
using WinDashboard.UserControls;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// Kind of a recorded change; Apply switches on it, and Move and Resize share one branch.
    /// </summary>
    internal enum UndoAction
    {
        Insert,
        Delete,
        Move,
        Resize,
        Property,
        Page
    }

    /// <summary>One recorded change of an element (or page) for undo/redo.</summary>
    [Serializable]
    public class DashObjectChange
    {
        /// <summary>
        /// For Delete this is a deep clone, so later edits or removal of the live element leave the
        /// recorded state unchanged.
        /// </summary>
        public DashObject dashObject;
        public string pageId;
        internal string controlId;
        internal string parentId;
        internal UndoAction action;
        /// <summary>
        /// Position in panel coordinates, without scrolling; Apply adds the panel's
        /// AutoScrollPosition before moving a control.
        /// </summary>
        internal Point location;
        internal Size size;
        internal string propertyName;
        /// <summary>
        /// Value before the change, for Property and Page changes; ConvertTo turns it into the
        /// property's type when it is applied.
        /// </summary>
        internal object value;
    }

    /// <summary>
    /// Undo/redo of a page: each step is a list of changes done together. Undo applies the inverse of the
    /// last step and keeps the step for redo; a new step clears the redo list.
    /// </summary>
    public class UndoRedo
    {
        /// <summary>
        /// Given by the constructor and may be null; H fills it in later.
        /// </summary>
        private Helper o;
        /// <summary>
        /// Each inner list is one step of changes made together; the last entry of the outer list
        /// is the next step to undo, or to redo.
        /// </summary>
        private readonly List<List<DashObjectChange>> undoSteps = new List<List<DashObjectChange>>();
        private readonly List<List<DashObjectChange>> redoSteps = new List<List<DashObjectChange>>();

        /// <summary>
        /// Raised after every change to either stack, so buttons can call IsUndoPossible and
        /// IsRedoPossible again.
        /// </summary>
        public event EventHandler EnableDisableUndoRedoFeature;

        internal UndoRedo(Helper o)
        {
            this.o = o;
        }

        /// <summary>
        /// Returns the helper passed to the constructor. When that is null, it takes the Helper of
        /// the first open DashboardForm and keeps it. It stays null while no such form is open.
        /// </summary>
        private Helper H
        {
            get
            {
                if (o == null)
                    o = Application.OpenForms.OfType<DashboardForm>().Select(f => f.Helper).FirstOrDefault();
                return o;
            }
        }

        public bool IsUndoPossible()
        {
            return undoSteps.Count > 0;
        }

        public bool IsRedoPossible()
        {
            return redoSteps.Count > 0;
        }

        /// <summary>
        /// Only builds the change; the caller records it by passing it, in a list, to
        /// InsertObjectforUndoRedo. Delete, Move, Resize and ChangeProperty work the same way.
        /// </summary>
        internal DashObjectChange Insert(DashObject d, string pageId, string controlId, string parentId)
        {
            return new DashObjectChange { action = UndoAction.Insert, dashObject = d, pageId = pageId, controlId = controlId, parentId = parentId };
        }

        internal void InsertUndoRedo(DashObject d, string pageId, string controlId)
        {
            InsertObjectforUndoRedo(new List<DashObjectChange> { Insert(d, pageId, controlId, null) });
        }

        internal DashObjectChange Delete(DashObject d, string pageId, string controlId)
        {
            return new DashObjectChange { action = UndoAction.Delete, dashObject = (DashObject)Functions.DeepClone(d), pageId = pageId, controlId = controlId };
        }

        /// <summary>
        /// Page id and element come from Global.ActivePage, so this must be called while the
        /// element's page is active; dashObject is null when the id is not found there.
        /// </summary>
        internal DashObjectChange Move(Point oldLocation, string controlId, string parentId)
        {
            return new DashObjectChange { action = UndoAction.Move, location = oldLocation, controlId = controlId, parentId = parentId, pageId = Global.ActivePage?.Id, dashObject = Functions.GetDashObjectbyId(controlId, Global.ActivePage) };
        }

        internal DashObjectChange Resize(Point oldLocation, Size oldSize, string controlId)
        {
            return new DashObjectChange { action = UndoAction.Resize, location = oldLocation, size = oldSize, controlId = controlId, pageId = Global.ActivePage?.Id, dashObject = Functions.GetDashObjectbyId(controlId, Global.ActivePage) };
        }

        internal DashObjectChange ChangeProperty(string propertyName, object oldValue, string controlId)
        {
            return new DashObjectChange { action = UndoAction.Property, propertyName = propertyName, value = oldValue, controlId = controlId, pageId = Global.ActivePage?.Id, dashObject = Functions.GetDashObjectbyId(controlId, Global.ActivePage) };
        }

        /// <summary>
        /// Unlike ChangeProperty, this records the step at once and uses the caller's object
        /// instead of looking it up by id.
        /// </summary>
        internal void ChangePropertyUndoRedo(DashObject d, string propertyName, object oldValue, string controlId)
        {
            InsertObjectforUndoRedo(new List<DashObjectChange> { new DashObjectChange { action = UndoAction.Property, propertyName = propertyName, value = oldValue, controlId = controlId, pageId = Global.ActivePage?.Id, dashObject = d } });
        }

        /// <summary>
        /// A page change has no controlId; Apply finds the Pages object by pageId and sets the
        /// named property on it.
        /// </summary>
        internal void ChangePage(string propertyName, object oldValue, string pageId)
        {
            InsertObjectforUndoRedo(new List<DashObjectChange> { new DashObjectChange { action = UndoAction.Page, propertyName = propertyName, value = oldValue, pageId = pageId } });
        }

        internal void InsertObjectforUndoRedo(List<DashObjectChange> changes)
        {
            // A null or empty list records nothing and leaves the redo stack as it is.
            if (changes == null || changes.Count == 0)
                return;
            // The list is copied, so later changes to the caller's list do not alter the recorded
            // step.
            undoSteps.Add(new List<DashObjectChange>(changes));
            // A new edit is based on the current state, so the undone steps can no longer be
            // redone on top of it.
            redoSteps.Clear();
            OnChanged();
        }

        /// <summary>
        /// Stops early when the stack runs empty, so asking for more steps than exist is harmless.
        /// For example, with 3 undo steps, Undo(5) moves all 3 to redo. Zero or negative counts do
        /// nothing but still raise the event.
        /// </summary>
        public void Undo(int wSteps)
        {
            for (int i = 0; i < wSteps && undoSteps.Count > 0; i++)
            {
                var step = undoSteps[undoSteps.Count - 1];
                undoSteps.RemoveAt(undoSteps.Count - 1);
                // Apply returns the reversing step, which is exactly what Redo needs; Redo in turn
                // pushes Apply's result back onto undo.
                redoSteps.Add(Apply(step));
            }
            OnChanged();
        }

        public void Redo(int wSteps)
        {
            for (int i = 0; i < wSteps && redoSteps.Count > 0; i++)
            {
                var step = redoSteps[redoSteps.Count - 1];
                redoSteps.RemoveAt(redoSteps.Count - 1);
                undoSteps.Add(Apply(step));
            }
            OnChanged();
        }

        private void OnChanged()
        {
            EnableDisableUndoRedoFeature?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>Applies the inverse of each change (last first) and returns the changes that reverse it again.</summary>
        private List<DashObjectChange> Apply(List<DashObjectChange> step)
        {
            // Changes are walked last first, and each reverse change is inserted at the front. For
            // step [a,b,c] the loop handles c, b, a and builds [a',b',c'], so applying the inverse
            // later again reverses c' first.
            var inverse = new List<DashObjectChange>();
            for (int i = step.Count - 1; i >= 0; i--)
            {
                var ch = step[i];
                // Page, panel and control are looked up anew for every change, because earlier
                // changes of the same step may have recreated controls. ctrl is null when the
                // change has no controlId or the page has no panel.
                var pg = Global.MainDashboard.PageList.FirstOrDefault(x => x.Id == ch.pageId);
                var panel = H?.FindPanelofPage(ch.pageId);
                Control ctrl = panel == null || ch.controlId == null ? null : Functions.GetControlbyTag(ch.controlId, panel);
                switch (ch.action)
                {
                    case UndoAction.Insert:
                        {
                            // Undoing an insert snapshots the element as it is now, falling back
                            // to the recorded object, so a redo re-inserts it with the state it
                            // had at undo time.
                            var snapshot = pg == null ? ch.dashObject : Functions.GetDashObjectbyId(ch.controlId, pg) ?? ch.dashObject;
                            var del = new DashObjectChange { action = UndoAction.Delete, dashObject = (DashObject)Functions.DeepClone(snapshot), pageId = ch.pageId, controlId = ch.controlId, parentId = ch.parentId };
                            // The reverse Delete is recorded even when no control is shown, so
                            // redo still works from the model.
                            if (ctrl != null)
                                H.DeleteControl(ctrl, true);
                            inverse.Insert(0, del);
                            break;
                        }
                    case UndoAction.Delete:
                        {
                            // The stored copy is cloned again, so the recorded Delete stays
                            // unchanged; the reverse Insert points at the object just recreated.
                            var d = (DashObject)Functions.DeepClone(ch.dashObject);
                            H?.Recreate(new DashObjectChange { dashObject = d, pageId = ch.pageId, controlId = ch.controlId, parentId = ch.parentId });
                            inverse.Insert(0, new DashObjectChange { action = UndoAction.Insert, dashObject = d, pageId = ch.pageId, controlId = ch.controlId, parentId = ch.parentId });
                            break;
                        }
                    case UndoAction.Move:
                    case UndoAction.Resize:
                        {
                            // The current position is captured before moving, so the reverse
                            // change can move the element back again.
                            var d = pg == null ? ch.dashObject : Functions.GetDashObjectbyId(ch.controlId, pg) ?? ch.dashObject;
                            var back = new DashObjectChange { action = ch.action, controlId = ch.controlId, parentId = ch.parentId, pageId = ch.pageId, dashObject = d };
                            // A shown control's location is turned into panel coordinates by
                            // subtracting the scroll offset. For example, a control at (100,40)
                            // with AutoScrollPosition (0,-60) stores (100,100), and restoring adds
                            // (0,-60) to give (100,40) again.
                            back.location = ctrl != null ? Functions.GetLocation(ctrl) - new Size(panel.AutoScrollPosition) : d?.Location ?? Point.Empty;
                            back.size = ctrl != null ? ctrl.Size : d?.Size ?? Size.Empty;
                            if (d != null)
                            {
                                // The model is updated as well as the control, so saving and later
                                // lookups see the restored position.
                                d.Location = ch.location;
                                if (ch.action == UndoAction.Resize)
                                    d.Size = ch.size;
                            }
                            if (ctrl != null)
                            {
                                ctrl.Location = Point.Add(ch.location, new Size(panel.AutoScrollPosition));
                                if (ch.action == UndoAction.Resize)
                                    ctrl.Size = ch.size;
                            }
                            inverse.Insert(0, back);
                            break;
                        }
                    case UndoAction.Property:
                        {
                            var d = pg == null ? ch.dashObject : Functions.GetDashObjectbyId(ch.controlId, pg) ?? ch.dashObject;
                            // A missing or read-only property is skipped without a reverse entry,
                            // so that change drops out of the redo step.
                            PropertyInfo pi = d?.GetType().GetProperty(ch.propertyName ?? "");
                            if (pi == null || !pi.CanWrite)
                                break;
                            object current = pi.GetValue(d);
                            pi.SetValue(d, ConvertTo(ch.value, pi.PropertyType));
                            inverse.Insert(0, new DashObjectChange { action = UndoAction.Property, propertyName = ch.propertyName, value = current, controlId = ch.controlId, pageId = ch.pageId, dashObject = d });
                            // The control is deleted and recreated from a clone of the updated
                            // object, so its display matches the restored property.
                            if (ctrl != null && H != null)
                            {
                                var copy = (DashObject)Functions.DeepClone(d);
                                H.DeleteControl(ctrl, true);
                                H.Recreate(new DashObjectChange { dashObject = copy, pageId = ch.pageId, controlId = ch.controlId, parentId = ch.parentId });
                            }
                            break;
                        }
                    case UndoAction.Page:
                        {
                            // Same as the element case, but on the page object and without any
                            // control to refresh.
                            PropertyInfo pi = pg?.GetType().GetProperty(ch.propertyName ?? "");
                            if (pi == null || !pi.CanWrite)
                                break;
                            object current = pi.GetValue(pg);
                            pi.SetValue(pg, ConvertTo(ch.value, pi.PropertyType));
                            inverse.Insert(0, new DashObjectChange { action = UndoAction.Page, propertyName = ch.propertyName, value = current, pageId = ch.pageId });
                            break;
                        }
                }
            }
            return inverse;
        }

        /// <summary>
        /// Null or an instance of the target type passes through unchanged. Enums are parsed from
        /// their name or number text. Other values go through Convert.ChangeType in the current
        /// culture, then the type converter. For example, "3" to int gives 3, while "Red" to Color
        /// fails in ChangeType and is converted by the Color converter.
        /// </summary>
        private static object ConvertTo(object value, Type t)
        {
            if (value == null || t.IsInstanceOfType(value))
                return value;
            if (t.IsEnum)
                return Enum.Parse(t, value.ToString());
            try
            {
                return Convert.ChangeType(value, t, CultureInfo.CurrentCulture);
            }
            catch
            {
                return System.ComponentModel.TypeDescriptor.GetConverter(t).ConvertFrom(value);
            }
        }
    }

    /// <summary>
    /// Conditions switch properties of elements (Visible, Enabled, BackColor, ForeColor, Text) by
    /// parameter values while the dashboard is in view mode.
    /// </summary>
    public class Conditions
    {
        // values a condition overwrote, to restore them when no condition holds any more
        private static readonly Dictionary<(Control, string), object> originals = new Dictionary<(Control, string), object>();

        /// <summary>Evaluates the conditions of the page's elements that use parameter lNumber (all when 0).</summary>
        internal void SetConditions(DBPanel panel, Pages pg, int lNumber)
        {
            if (panel == null || pg?.Conditions == null || pg.ConditionHeads == null)
                return;
            foreach (var head in pg.ConditionHeads.ToList())
            {
                // Heads naming the page itself belong to SetConditionPage.
                if (head.ControlName == pg.ControlName)
                    continue;
                var conds = pg.Conditions.Where(c => c.Hid == head.Hid).ToList();
                // With lNumber 0 every head is evaluated; otherwise only heads with a condition on
                // that parameter. For example, a head with conditions on parameters 5 and 7 is
                // evaluated for 7 and skipped for 9.
                if (conds.Count == 0 || (lNumber != 0 && conds.All(c => c.ParamNumber != lNumber)))
                    continue;
                // The element is found by its ControlName among all the page's objects, and its
                // control by the element's Id tag.
                var d = pg.AllObjects().FirstOrDefault(x => x.ControlName == head.ControlName);
                if (d == null)
                    continue;
                var ctrl = Functions.GetControlbyTag(d.Id, panel);
                if (ctrl == null)
                    continue;
                // A null result from Evaluate restores the original value, if one was saved.
                Apply(ctrl, d, head.ControlProperty, Evaluate(pg, conds));
            }
        }

        /// <summary>Evaluates the conditions on the page itself (its colour).</summary>
        internal void SetConditionPage(DBPanel panel, Pages pg, int lNumber = 0)
        {
            if (panel == null || pg?.Conditions == null || pg.ConditionHeads == null)
                return;
            foreach (var head in pg.ConditionHeads.Where(h => h.ControlName == pg.ControlName).ToList())
            {
                var conds = pg.Conditions.Where(c => c.Hid == head.Hid).ToList();
                if (conds.Count == 0 || (lNumber != 0 && conds.All(c => c.ParamNumber != lNumber)))
                    continue;
                // The panel itself takes the property; d is null, so an Enabled condition changes
                // no element's IsEnabledCond.
                Apply(panel, null, head.ControlProperty, Evaluate(pg, conds));
            }
        }

        /// <summary>PropValue of the first condition group that holds, null when none holds.</summary>
        internal static string Evaluate(Pages pg, List<Condition> conds)
        {
            // Groups come in order of their first condition, and the first group that holds wins.
            foreach (var group in conds.GroupBy(c => c.GroupId))
            {
                bool? bResult = null;
                // Within a group the conditions are folded left to right, each joined to the
                // result so far by its own AndOr, with no precedence; the first condition's AndOr
                // is not used. For example, A true, then B false with OR, then C false with AND
                // gives (true or false) and false, which is false.
                foreach (var c in group)
                {
                    bool b = Compare(pg, c);
                    if (bResult == null)
                        bResult = b;
                    else if (string.Equals(c.AndOr, "OR", StringComparison.OrdinalIgnoreCase) || string.Equals(c.AndOr, "ODER", StringComparison.OrdinalIgnoreCase))
                        bResult = bResult.Value || b;
                    else
                        bResult = bResult.Value && b;
                }
                if (bResult == true)
                    return group.Last().PropValue;
            }
            return null;
        }

        private static bool Compare(Pages pg, Condition c)
        {
            double fValue;
            ParameterLight pl = null;
            // A page-specific parameter value is preferred; that list is read under a lock on it.
            if (pg.Id != null && Global.MainParameters.ActivePageParameters.TryGetValue(pg.Id, out var list))
                lock (list)
                    pl = list.FirstOrDefault(x => x.lNumber == c.ParamNumber);
            if (pl != null)
                fValue = pl.fValue;
            else
            {
                // Falls back to the global parameter; an unknown parameter makes the condition
                // false.
                var p = Global.MainParameters.Get(c.ParamNumber);
                if (p == null)
                    return false;
                fValue = p.fValue;
            }
            // A null sign means "=", and any unknown sign also compares for equality; all
            // comparisons are exact on doubles.
            switch ((c.Sign ?? "=").Trim())
            {
                case "<": return fValue < c.ParamValue;
                case ">": return fValue > c.ParamValue;
                case "<=": return fValue <= c.ParamValue;
                case ">=": return fValue >= c.ParamValue;
                case "<>":
                case "!=": return fValue != c.ParamValue;
                default: return fValue == c.ParamValue;
            }
        }

        /// <summary>
        /// With Blue as the original, setting Red stores Blue. Setting Green later keeps Blue
        /// stored. A later null restores Blue and forgets the entry.
        /// </summary>
        private static void Apply(Control ctrl, DashObject d, string sProperty, string sValue)
        {
            if (string.IsNullOrEmpty(sProperty))
                return;
            var key = (ctrl, sProperty);
            if (sValue == null)
            {
                if (originals.TryGetValue(key, out object orig))
                {
                    SetProperty(ctrl, d, sProperty, orig);
                    originals.Remove(key);
                }
                return;
            }
            if (!originals.ContainsKey(key))
                originals[key] = GetProperty(ctrl, sProperty);
            SetProperty(ctrl, d, sProperty, sValue);
        }

        private static object GetProperty(Control ctrl, string sProperty)
        {
            switch (sProperty)
            {
                case "Visible": return ctrl.Visible;
                // Controls implementing IEnabled report their state through IsEnabled rather than
                // the Control property.
                case "Enabled": return ctrl is IEnabled e ? e.IsEnabled : ctrl.Enabled;
                case "BackColor": return ctrl.BackColor;
                case "ForeColor": return ctrl.ForeColor;
                default:
                    return ctrl.GetType().GetProperty(sProperty)?.GetValue(ctrl);
            }
        }

        private static void SetProperty(Control ctrl, DashObject d, string sProperty, object value)
        {
            try
            {
                switch (sProperty)
                {
                    case "Visible":
                        ctrl.Visible = ToBool(value);
                        break;
                    case "Enabled":
                        bool bEnabled = ToBool(value);
                        // The element also keeps the condition's Enabled state in IsEnabledCond.
                        if (d != null)
                            d.IsEnabledCond = bEnabled;
                        if (ctrl is IEnabled e)
                            e.IsEnabled = bEnabled;
                        else
                            ctrl.Enabled = bEnabled;
                        break;
                    case "BackColor":
                        ctrl.BackColor = ToColor(value);
                        break;
                    case "ForeColor":
                        ctrl.ForeColor = ToColor(value);
                        break;
                    default:
                        var pi = ctrl.GetType().GetProperty(sProperty);
                        if (pi != null && pi.CanWrite)
                            pi.SetValue(ctrl, value is string s && pi.PropertyType != typeof(string)
                                ? System.ComponentModel.TypeDescriptor.GetConverter(pi.PropertyType).ConvertFromString(s) : value);
                        break;
                }
            }
            catch (Exception)
            {
                // a value the property cannot take leaves it as it is
            }
        }

        private static bool ToBool(object value)
        {
            if (value is bool b)
                return b;
            // Any text other than 0, false or falsch (in any case) counts as true, and so do null
            // and empty. For example, "no" gives true.
            string s = value?.ToString().Trim() ?? "";
            return !(s == "0" || s.Equals("false", StringComparison.OrdinalIgnoreCase) || s.Equals("falsch", StringComparison.OrdinalIgnoreCase));
        }

        private static Color ToColor(object value)
        {
            if (value is Color c)
                return c;
            string s = value?.ToString().Trim() ?? "";
            // Text starting with # is read as hex, and digits or a leading minus as a decimal ARGB
            // value. A # value of up to six digits gets full alpha: "#FF0000" becomes 0xFFFF0000,
            // opaque red, while "#80FF0000" keeps alpha 0x80. Anything else, such as "Red", goes
            // to the Color converter.
            if (s.StartsWith("#") || s.All(char.IsDigit) || s.StartsWith("-"))
            {
                if (int.TryParse(s.TrimStart('#'), s.StartsWith("#") ? NumberStyles.HexNumber : NumberStyles.Integer, CultureInfo.InvariantCulture, out int argb))
                    return Color.FromArgb(s.StartsWith("#") && s.Length <= 7 ? unchecked((int)0xFF000000) | argb : argb);
            }
            return (Color)System.ComponentModel.TypeDescriptor.GetConverter(typeof(Color)).ConvertFromInvariantString(s);
        }

        /// <summary>In edit mode every element shows as designed: conditions' changes are taken back.</summary>
        internal static void SetPropertyEditMode(Pages pg, Control cntrl)
        {
            // Every saved property of this control is restored and forgotten, across all
            // properties.
            foreach (var key in originals.Keys.Where(k => k.Item1 == cntrl).ToList())
            {
                var d = pg == null || cntrl.Tag == null ? null : Functions.GetDashObjectbyId(cntrl.Tag.ToString(), pg);
                SetProperty(cntrl, d, key.Item2, originals[key]);
                originals.Remove(key);
            }
            // Visible is forced on even without a saved value, so an element hidden in view mode
            // can be edited.
            if (!cntrl.Visible)
                cntrl.Visible = true;
        }

        /// <summary>Files of older versions carry no condition heads: one head per element and property is made.</summary>
        internal static void checkConditionForOldFiles()
        {
            foreach (var pg in Global.MainDashboard.PageList)
            {
                if (pg.Conditions == null)
                    pg.Conditions = new Collection<Condition>();
                if (pg.ConditionHeads == null)
                    pg.ConditionHeads = new Collection<ConditionHead>();
                // Each condition without a head (Hid 0) gets the head of its element and property.
                // A head is created only the first time a pair is met, and its Hid comes from
                // Functions.GetNextConditionHeadIndex.
                foreach (var c in pg.Conditions.Where(x => x.Hid == 0).ToList())
                {
                    var head = pg.ConditionHeads.FirstOrDefault(h => h.ControlName == c.ControlName && h.ControlProperty == c.ControlProperty);
                    if (head == null)
                    {
                        head = new ConditionHead { Hid = Functions.GetNextConditionHeadIndex(pg), ControlName = c.ControlName, ControlProperty = c.ControlProperty };
                        pg.ConditionHeads.Add(head);
                    }
                    c.Hid = head.Hid;
                }
            }
            // Set only after every page has been processed.
            Global.MainDashboard.IsConditionLoad = true;
        }

        /// <summary>Untranslated element names in conditions of older files are replaced like the elements' names.</summary>
        internal void TranslateControlsInConditions()
        {
            // Each pair maps an old resource text to the current one; pairs whose texts are equal
            // are skipped.
            var pairs = new[]
            {
                (Properties.Resources.Label1, Properties.Resources.Label), (Properties.Resources.Button1, Properties.Resources.Button),
                (Properties.Resources.Checkbox1, Properties.Resources.Checkbox), (Properties.Resources.Combobox1, Properties.Resources.Combobox),
                (Properties.Resources.Listbox1, Properties.Resources.Listbox), (Properties.Resources.Textbox1, Properties.Resources.Textbox),
                (Properties.Resources.Image1, Properties.Resources.Image), (Properties.Resources.Line1, Properties.Resources.Line),
                (Properties.Resources.Rectangle1, Properties.Resources.Rectangle), (Properties.Resources.Circle1, Properties.Resources.Circle),
                (Properties.Resources.OnOff1, Properties.Resources.OnOff), (Properties.Resources.NumericUpDown1, Properties.Resources.NumericUpDown),
                (Properties.Resources.Bulb1, Properties.Resources.Bulb), (Properties.Resources.FlowLayoutPanel1, Properties.Resources.FlowLayoutPanel),
                (Properties.Resources.GaugeRound1, Properties.Resources.GaugeRound), (Properties.Resources.GaugeHalfRound1, Properties.Resources.GaugeHalfRound),
                (Properties.Resources.GaugeHalfRoundR1, Properties.Resources.GaugeHalfRoundR), (Properties.Resources.GageDial1, Properties.Resources.GageDial),
                (Properties.Resources.VLineal1, Properties.Resources.VLineal), (Properties.Resources.Lineal1, Properties.Resources.Lineal),
                (Properties.Resources.Thermometer1, Properties.Resources.Thermometer), (Properties.Resources.Page1, Properties.Resources.Page),
                (Properties.Resources.Overview1, Properties.Resources.Overview)
            };
            foreach (var pg in Global.MainDashboard.PageList)
            {
                foreach (var h in pg.ConditionHeads ?? new Collection<ConditionHead>())
                    foreach (var p in pairs)
                        if (h.ControlName != null && p.Item1 != p.Item2)
                            h.ControlName = h.ControlName.Replace(p.Item1, p.Item2);
                foreach (var c in pg.Conditions ?? new Collection<Condition>())
                    foreach (var p in pairs)
                        if (c.ControlName != null && p.Item1 != p.Item2)
                            c.ControlName = c.ControlName.Replace(p.Item1, p.Item2);
            }
        }

        /// <summary>An element is deleted: its condition heads and conditions go too.</summary>
        internal static void DeleteConditions(Pages pg, string sControlName)
        {
            if (pg == null)
                return;
            // Both lists are filtered into copies first, because removing from a collection while
            // enumerating it throws.
            foreach (var h in pg.ConditionHeads.Where(x => x.ControlName == sControlName).ToList())
                pg.ConditionHeads.Remove(h);
            foreach (var c in pg.Conditions.Where(x => x.ControlName == sControlName).ToList())
                pg.Conditions.Remove(c);
        }

        /// <summary>An element was renamed: its conditions follow.</summary>
        internal static void UpdateConrolNameInConditions(Pages pg, string sOldName, string sNewName)
        {
            if (pg == null)
                return;
            // Only properties are assigned here, so the live collections can be enumerated
            // directly.
            foreach (var h in pg.ConditionHeads.Where(x => x.ControlName == sOldName))
                h.ControlName = sNewName;
            foreach (var c in pg.Conditions.Where(x => x.ControlName == sOldName))
                c.ControlName = sNewName;
        }

        /// <summary>Text of a value of parameter lNumber: hex ("0x..") for hex parameters, else in its format.</summary>
        internal static string setHexValue(int lNumber, double fValue, bool bWithUnit, bool bInput)
        {
            var p = Global.MainParameters.Get(lNumber);
            if (p == null)
                return fValue.ToString(CultureInfo.CurrentCulture);
            // A hex parameter's value is truncated to long and written in uppercase without
            // padding; for example, 255.7 gives "0xFF". Other values use the parameter's format,
            // or "G" when it has none.
            string s = p.bHexValue ? "0x" + ((long)fValue).ToString("X") : fValue.ToString(string.IsNullOrEmpty(p.sFormat) ? "G" : p.sFormat);
            // The unit is appended after a space only when asked for and defined; an unknown
            // parameter gives current-culture text without a unit.
            return bWithUnit && !string.IsNullOrEmpty(p.sUnit) ? s + " " + p.sUnit : s;
        }
    }

    /// <summary>
    /// Captions of elements, pages and groups in the user's language (host language index). Elements with
    /// several captions (the radio buttons' English0/English1, ...) are read with their index.
    /// </summary>
    public static class Translation
    {
        /// <summary>
        /// Order matches Global.MainParameters.wLanguageIndex; an index out of range falls back to
        /// entry 1, English. For example, index 7 gives English.
        /// </summary>
        private static readonly string[] names = { "German", "English", "Russian", "French", "Chinese" };

        private static string LanguageName()
        {
            int i = Global.MainParameters.wLanguageIndex;
            return names[i < 0 || i >= names.Length ? 1 : i];
        }

        /// <summary>Caption (number idx of a multi-caption element) in the current language; English, then Name, when it has none.</summary>
        public static string GetCaption(object obj, int? idx = null)
        {
            if (obj == null)
                return null;
            Type t = obj.GetType();
            string s = null;
            if (idx != null)
            {
                // With idx 1 and French, the lookup order is French1, English1, then French,
                // English and Name.
                s = t.GetProperty(LanguageName() + idx)?.GetValue(obj) as string;
                if (string.IsNullOrEmpty(s))
                    s = t.GetProperty("English" + idx)?.GetValue(obj) as string;
            }
            if (string.IsNullOrEmpty(s))
                s = t.GetProperty(LanguageName())?.GetValue(obj) as string;
            if (string.IsNullOrEmpty(s))
                s = t.GetProperty("English")?.GetValue(obj) as string;
            if (string.IsNullOrEmpty(s))
                s = t.GetProperty("Name")?.GetValue(obj) as string;
            return s;
        }

        public static string GetTooltipText(object obj)
        {
            string s = GetCaption(obj);
            // A parameter's name is used when the caption is empty or only repeats the element's
            // Name.
            if (obj is DashObject d && d.Parameter != null && (string.IsNullOrEmpty(s) || s == d.Name))
                s = d.Parameter.sName;
            return s;
        }

        /// <summary>Stores the caption (sIndex "" for the main one, "0"/"1" for a radio caption) in the current language; also as English while that is empty.</summary>
        public static void saveCaption(object obj, string sText, string sIndex = "")
        {
            if (obj == null)
                return;
            Type t = obj.GetType();
            // A missing language property is skipped silently.
            t.GetProperty(LanguageName() + sIndex)?.SetValue(obj, sText);
            var english = t.GetProperty("English" + sIndex);
            // English is filled only while empty, so the first caption saved in any language also
            // serves as the English fallback.
            if (english != null && string.IsNullOrEmpty(english.GetValue(obj) as string))
                english.SetValue(obj, sText);
        }
    }

    /// <summary>Helpers of the groups grid.</summary>
    internal static class FGFunctions
    {
        internal static int getFirstVibleRow(C1FlexGrid grid, int iFrom)
        {
            // Searches from iFrom down to the last row, then wraps to the first non-fixed row, and
            // returns -1 when no row is visible. For example, with one fixed row, five data rows,
            // iFrom 4 and rows 4 and 5 hidden, row 1 is returned if it is visible.
            for (int i = Math.Max(iFrom, grid.Rows.Fixed); i < grid.Rows.Count; i++)
                if (grid.Rows[i].Visible)
                    return i;
            for (int i = grid.Rows.Fixed; i < Math.Min(iFrom, grid.Rows.Count); i++)
                if (grid.Rows[i].Visible)
                    return i;
            return -1;
        }

        /// <summary>Up is possible from the second visible row on, down up to the last but one.</summary>
        internal static void setUpDownEnabled(C1FlexGrid grid, ToolStripItem btnUp, ToolStripItem btnDown)
        {
            int row = grid.Row;
            // Indexes of the visible non-fixed rows. When the current row is hidden or fixed, pos
            // is -1 and both buttons are disabled.
            var visible = Enumerable.Range(grid.Rows.Fixed, Math.Max(0, grid.Rows.Count - grid.Rows.Fixed)).Where(i => grid.Rows[i].Visible).ToList();
            int pos = visible.IndexOf(row);
            btnUp.Enabled = pos > 0;
            btnDown.Enabled = pos >= 0 && pos < visible.Count - 1;
        }

        internal static bool isEmptyCell(object oValue)
        {
            // Whitespace-only text counts as empty.
            return oValue == null || string.IsNullOrWhiteSpace(oValue.ToString());
        }

        internal static void setEmptyRow(int iRow, C1FlexGrid grid)
        {
            // Fixed columns are cleared too, since the loop starts at column 0.
            for (int c = 0; c < grid.Cols.Count; c++)
                grid[iRow, c] = null;
        }
    }

    /// <summary>The user functions a dashboard button can run (names from the host's curve/map lists).</summary>
    internal class UserFunctions
    {
        internal static List<string> FuncNames = new List<string>();

        internal void MakeFuncNamesList()
        {
            // Replaces the static list with the FunctionName member names in declaration order;
            // the list is shared by every instance.
            FuncNames = Enum.GetNames(typeof(FunctionName)).ToList();
        }
    }

    /// <summary>Edges of the current multi-selection (align).</summary>
    internal static class SelectedControlList
    {
        internal static void Clear()
        {
            Global.SelectedControls.Clear();
        }

        /// <summary>
        /// Returns the outer edge of the selection: the smallest X or Y for Left and Top, and the
        /// largest right or bottom edge otherwise. An empty selection gives 0, and every AlignType
        /// other than Left, Right and Top is treated as the bottom edge.
        /// </summary>
        internal static int findBorderPoint(AlignType alignType)
        {
            var list = Global.SelectedControls;
            if (list.Count == 0)
                return 0;
            switch (alignType)
            {
                case AlignType.Left: return list.Min(c => Functions.GetLocation(c).X);
                case AlignType.Right: return list.Max(c => Functions.GetLocation(c).X + c.Width);
                case AlignType.Top: return list.Min(c => Functions.GetLocation(c).Y);
                default: return list.Max(c => Functions.GetLocation(c).Y + c.Height);
            }
        }
    }

    /// <summary>Recently opened dashboards in the application menu's right pane.</summary>
    internal class RecentDocuments
    {
        private readonly Helper o;
        internal Collection<string> recentDocuments;
        internal RecentDocumentList recentDocumentslist;

        internal RecentDocuments(Helper o)
        {
            this.o = o;
        }

        /// <summary>Opens the chosen file (asking to save the open one as Open does).</summary>
        internal void LoadRecentDocument(string sFile)
        {
            // A missing file only shows a warning with its path; the list is not changed here.
            if (!System.IO.File.Exists(sFile))
            {
                MessageBox.Show(sFile, Global.sLanguage?[7], MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            o.CurrentForm.OpenRecentFile(sFile);
        }

        internal class RecentDocumentList
        {
            private const int MaxCount = 5;
            private readonly RibbonItemCollection pane;
            /// <summary>
            /// The caller's collection is changed in place, so its owner sees every update.
            /// </summary>
            private readonly Collection<string> documents;
            private readonly Action<string> open;

            internal RecentDocumentList(RibbonItemCollection rightPane, Collection<string> documents, Action<string> open)
            {
                pane = rightPane;
                this.documents = documents;
                this.open = open;
                Fill();
            }

            /// <summary>The file goes to the top of the list (at most five).</summary>
            internal void Update(string sFile)
            {
                if (string.IsNullOrEmpty(sFile))
                    return;
                // Matches ignoring case are removed backwards, so indexes stay valid. For example,
                // [a,b,c,d,e] updated with "C" becomes [C,a,b,d,e], and a new f then gives
                // [f,C,a,b,d].
                for (int i = documents.Count - 1; i >= 0; i--)
                    if (string.Equals(documents[i], sFile, StringComparison.OrdinalIgnoreCase))
                        documents.RemoveAt(i);
                documents.Insert(0, sFile);
                while (documents.Count > MaxCount)
                    documents.RemoveAt(documents.Count - 1);
                Fill();
            }

            private void Fill()
            {
                // The whole pane is rebuilt, with the title item first. The title is empty when
                // the language table is too short to hold its entry.
                pane.Clear();
                var title = new RibbonListItem(new RibbonLabel { Text = Global.sLanguage != null && Global.sLanguage.Length > 1622 ? Global.sLanguage[1622] : "" });
                pane.Add(title);
                foreach (string sFile in documents.Where(x => !string.IsNullOrEmpty(x)))
                {
                    // Backslashes become slashes, so GetFileName splits the path on either
                    // separator on any platform.
                    var item = new RibbonListItem(new RibbonLabel { Text = System.IO.Path.GetFileName(sFile.Replace('\\', '/')) }) { Tag = sFile };
                    item.ToolTip = sFile;
                    string s = sFile;
                    // Each item captures its own path, so a click opens that item's file.
                    item.Click += (sender, e) => open(s);
                    pane.Add(item);
                }
            }
        }
    }

    /// <summary>Constants of the layered drag window.</summary>
    internal static class Win32
    {
        /// <summary>
        /// Constants for layered windows and dragging by the caption; the structs below have
        /// sequential layout to match the Win32 structures.
        /// </summary>
        internal const int ULW_ALPHA = 2;
        internal const byte AC_SRC_OVER = 0;
        internal const byte AC_SRC_ALPHA = 1;
        internal const int WM_NCHITTEST = 0x84;
        internal const int HT_CAPTION = 2;

        [StructLayout(LayoutKind.Sequential)]
        internal struct SIZE
        {
            public int cx;
            public int cy;

            public SIZE(int x, int y)
            {
                cx = x;
                cy = y;
            }
        }

        [StructLayout(LayoutKind.Sequential)]
        internal struct POINT
        {
            public int x;
            public int y;

            public POINT(int x, int y)
            {
                this.x = x;
                this.y = y;
            }
        }

        /// <summary>
        /// Four packed bytes; only SourceConstantAlpha is read below, as the form's opacity.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, Pack = 1)]
        internal struct BLENDFUNCTION
        {
            public byte BlendOp;
            public byte BlendFlags;
            public byte SourceConstantAlpha;
            public byte AlphaFormat;
        }
    }

    /// <summary>
    /// Layered-window calls of the drag overlay. Mono on Linux has no user32/gdi32, so they are done
    /// managed: the bitmap becomes the form's background picture.
    /// </summary>
    internal static class NativeMethods
    {
        /// <summary>
        /// Keyed by DC handle; DeleteDC removes that handle's entry.
        /// </summary>
        private static readonly Dictionary<IntPtr, Bitmap> selected = new Dictionary<IntPtr, Bitmap>();
        /// <summary>
        /// Counter giving each GetDC and CreateCompatibleDC call a distinct non-zero handle value.
        /// </summary>
        private static long lNext = 1;

        internal static IntPtr GetDC(IntPtr hWnd) => new IntPtr(lNext++);
        /// <summary>
        /// Returns 1, which Win32 callers read as success.
        /// </summary>
        internal static int ReleaseDC(IntPtr hWnd, IntPtr hDC) => 1;
        internal static IntPtr CreateCompatibleDC(IntPtr hDC) => new IntPtr(lNext++);

        internal static bool DeleteDC(IntPtr hdc)
        {
            selected.Remove(hdc);
            return true;
        }

        internal static IntPtr SelectObject(IntPtr hDC, IntPtr hObject)
        {
            return IntPtr.Zero;
        }

        internal static bool DeleteObject(IntPtr hObject)
        {
            return true;
        }

        /// <summary>
        /// Moves and sizes the control of hwnd to the destination point and size. A form also takes
        /// SourceConstantAlpha (0 to 255) as its opacity, so 128 gives about 0.50. A handle with no
        /// control changes nothing, and the call still returns true.
        /// </summary>
        internal static bool UpdateLayeredWindow(IntPtr hwnd, IntPtr hdcDst, ref Win32.POINT pptDst, ref Win32.SIZE psize, IntPtr hdcSrc, ref Win32.POINT pprSrc, int crKey, ref Win32.BLENDFUNCTION pblend, int dwFlags)
        {
            Control c = Control.FromHandle(hwnd);
            if (c != null)
            {
                c.Location = new Point(pptDst.x, pptDst.y);
                c.Size = new Size(psize.cx, psize.cy);
                if (c is Form f)
                    f.Opacity = pblend.SourceConstantAlpha / 255.0;
            }
            return true;
        }
    }
}
