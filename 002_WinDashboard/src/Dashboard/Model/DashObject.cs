using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard.Enums;

namespace WinDashboard.Dashboard
{
    /// <summary>
    /// Base of every element model on a dashboard page. Saved with the page (BinaryFormatter):
    /// identity (Id = the control's Tag), names, captions per language, place and size, the bound
    /// parameter and its limits as text.
    /// </summary>
    [Serializable]
    public class DashObject
    {
        [Browsable(false)]
        public string Id { get; set; }

        [Browsable(false)]
        public ObjectType Type { get; set; }

        [Category("Design"), Browsable(true)]
        public string Name { get; set; }

        [Category("Design"), Browsable(true)]
        public string ControlName { get; set; }

        [Browsable(true)]
        public string English { get; set; }

        [Browsable(false)]
        public string German { get; set; }

        [Browsable(false)]
        public string French { get; set; }

        [Browsable(false)]
        public string Russian { get; set; }

        [Browsable(false)]
        public string Chinese { get; set; }

        [Category("Layout"), Browsable(true)]
        public Point Location { get; set; }

        [Category("Layout"), Browsable(true)]
        public Size Size { get; set; }

        [Browsable(false)]
        public Parameter Parameter { get; set; }

        [Category("Parameter"), Browsable(true)]
        public string ParameterNumber { get; set; }

        [Category("Parameter"), Browsable(true), ReadOnly(true)]
        public string ParameterName { get; set; }

        [Category("Parameter"), Browsable(true), ReadOnly(true)]
        public string ParameterMin { get; set; }

        [Category("Parameter"), Browsable(true), ReadOnly(true)]
        public string ParameterMax { get; set; }

        [Browsable(false)]
        public bool Selected { get; set; }

        [Browsable(false)]
        public bool HasCopy { get; set; }

        /// <summary>Element this one sits on (a bulb image on an image).</summary>
        [Browsable(false)]
        public DashObject Parent { get; set; }

        [Browsable(true)]
        public string ParentName
        {
            get { return Parent?.Name; }
        }

        /// <summary>False while a condition has switched the element off.</summary>
        [Browsable(false)]
        public bool IsEnabledCond { get; set; } = true;

        /// <summary>An element reacts to input only in view mode and while no condition disables it.</summary>
        public virtual bool Enabled()
        {
            return IsEnabledCond && (Parameter != null || ParameterNumber == null);
        }

        /// <summary>Binds the parameter's page entry so its value is read while the page is shown.</summary>
        public virtual void AddParametersToPage(string pageId, priorityType pType = priorityType.Normal)
        {
            if (Parameter != null)
                Global.MainParameters.ActivePageParametersAdd(pageId, Parameter.CopyLight(pType));
        }

        /// <summary>Drops the binding and the texts shown for it.</summary>
        public virtual void ClearParameter()
        {
            Parameter = null;
            ParameterNumber = null;
            ParameterName = null;
            ParameterMin = null;
            ParameterMax = null;
        }

        /// <summary>Takes number, name and limits from the bound parameter (or from oParam when given).</summary>
        public virtual void UpdateParamterLabels(Parameter oParam)
        {
            if (oParam != null)
                Parameter = oParam;
            if (Parameter == null)
                return;
            ParameterNumber = Parameter.lNumber.ToString();
            ParameterName = Parameter.sName;
            ParameterMin = Parameter.fParMin.ToString(Parameter.sFormat);
            ParameterMax = Parameter.fParMax.ToString(Parameter.sFormat);
        }

        /// <summary>Clear texts of the parameter's values (bit/list parameters), by value.</summary>
        internal Dictionary<int, string> ClearTexts(Parameter oParam)
        {
            Parameter p = oParam ?? Parameter;
            if (p == null)
                return new Dictionary<int, string>();
            if (p.ClearTextValues != null && p.ClearTextValues.Count > 0)
                return p.ClearTextValues;
            var values = new Dictionary<int, string>();
            if (p.ParPossibleValues != null)
                foreach (var kv in p.ParPossibleValues)
                    values[kv.Key] = kv.Value;
            return values;
        }

        /// <summary>The parameter's value as shown: its clear text when there is one (and bClearText), else the number in its format.</summary>
        public object GetClearTextValues(bool bClearText)
        {
            if (Parameter == null)
                return "";
            var texts = ClearTexts(Parameter);
            if (bClearText && texts.TryGetValue((int)Math.Round(Parameter.fValue), out string s))
                return s;
            return Parameter.fValue.ToString(Parameter.sFormat);
        }

        /// <summary>Tooltip of the control: the caption in the current language, else the parameter's name.</summary>
        public virtual void SetTooltip(Control c, DashboardForm form)
        {
            if (c == null || form == null)
                return;
            string sText = Translation.GetTooltipText(this);
            form.toolTip1.SetToolTip(c, sText ?? "");
        }

        /// <summary>
        /// Brings control and model together: the control takes the model's size (and place; on a paste the
        /// model takes the control's place instead) and the model's Id as Tag.
        /// </summary>
        public virtual void Update(Control c, bool bPaste)
        {
            if (c == null)
                return;
            if (bPaste)
                Location = c.Location;
            else
                c.Location = Location;
            if (Size.Width > 0 && Size.Height > 0)
                c.Size = Size;
            c.Tag = Id;
        }

        /// <summary>Copies every saved property but the identity (Id) onto target.</summary>
        public void Copy<T>(ref T target) where T : DashObject
        {
            if (target == null)
                return;
            string sId = target.Id;
            foreach (PropertyInfo pi in GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance))
            {
                if (!pi.CanRead || !pi.CanWrite || pi.GetIndexParameters().Length > 0)
                    continue;
                if (!pi.DeclaringType.IsAssignableFrom(target.GetType()))
                    continue;
                pi.SetValue(target, pi.GetValue(this));
            }
            target.Id = sId;
        }
    }
}
