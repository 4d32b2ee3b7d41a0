/*
 * Serializable models for each kind of dashboard element. Each extends DashObject with its own
 * appearance or binding settings. Update overrides first let the base place the control and set
 * its tag, then copy their own settings onto the control if it has the matching UserControls type.
 * Bound parameters feed the shown texts, list entries and gauge scales. For gauges, CalcForGauge
 * derives scale ends and intervals, which UpdateScala then stores. AddParametersToPage registers
 * every parameter number an element reads into Global.MainParameters for the page.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using HwParameters;
using WinDashboard.Dashboard.Enums;

namespace WinDashboard.Dashboard
{
    // Element models of a dashboard page (saved with the page). The on-page controls are in
    // WinDashboard.UserControls, their builders in WinDashboard.SetControls.

    [Serializable]
    public class Label : DashObject
    {
        public string Caption { get; set; }
        /// <summary>
        /// Font size in points, used when Update builds the label's font.
        /// </summary>
        public float FontSize { get; set; } = 9;
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public bool Underline { get; set; }
        public bool Strikeout { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.White;
        public BorderStyle BorderStyle { get; set; } = BorderStyle.Fixed3D;
        public ContentAlignment TextAlign { get; set; } = ContentAlignment.MiddleLeft;
        public ParameterDisplay ParameterDisplay { get; set; } = ParameterDisplay.Freetext;

        /// <summary>
        /// Returns the stored model size only; it does not measure the text.
        /// </summary>
        public Size SetSize()
        {
            return Size;
        }

        /// <summary>Shows on the control the caption, or the parameter's value/name/unit as ParameterDisplay says.</summary>
        internal void SetText(UserControls.Label c)
        {
            c.TextUC = GetText();
        }

        /// <summary>
        /// Chooses the text by ParameterDisplay; an unbound label always falls back to its caption
        /// in the current language, or an empty string if there is none.
        /// </summary>
        public string GetText()
        {
            if (ParameterDisplay == ParameterDisplay.Freetext || Parameter == null)
                return Translation.GetCaption(this) ?? "";
            switch (ParameterDisplay)
            {
                case ParameterDisplay.Name:
                    return Parameter.sName;
                case ParameterDisplay.Unit:
                    return Parameter.sUnit;
                default:
                    var clear = ClearTexts(Parameter);
                    // Clear text applies only to bit or list parameters; the (int) cast drops the
                    // fraction, so a value of 2.7 looks up entry 2.
                    if ((Parameter.bBit || Parameter.wListNumber > 0) && clear.ContainsKey((int)Parameter.fValue))
                        return clear[(int)Parameter.fValue];
                    // Otherwise the number is formatted, with the unit added after a space: fValue
                    // 12.5, format "0.0" and unit "V" give "12.5 V".
                    return Parameter.fValue.ToString(Parameter.sFormat) + (string.IsNullOrEmpty(Parameter.sUnit) ? "" : " " + Parameter.sUnit);
            }
        }

        public override void Update(Control c, bool bPaste)
        {
            base.Update(c, bPaste);
            // Style settings reach only a UserControls.Label; any other control gets just the
            // place, size and tag from the base.
            if (c is UserControls.Label l)
            {
                FontStyle fs = FontStyle.Regular;
                if (Bold) fs |= FontStyle.Bold;
                if (Italic) fs |= FontStyle.Italic;
                if (Underline) fs |= FontStyle.Underline;
                if (Strikeout) fs |= FontStyle.Strikeout;
                // A new font is built on each Update from the combined style flags, always in the
                // same font family.
                l.FontUC = new Font("Microsoft Sans Serif", FontSize, fs);
                l.ForeColorUC = ForeColor;
                l.BackColorUC = BackColor;
                l.BorderStyleUC = BorderStyle;
                l.TextAlignUC = TextAlign;
                // Setting the text last means every Update also refreshes the shown text from the
                // parameter's current value.
                SetText(l);
            }
        }
    }

    [Serializable]
    public class Line : DashObject
    {
        public Color LineColor { get; set; } = Color.Black;
        public LineTypes LineType { get; set; } = LineTypes.Horiz;
        public int LineWidth { get; set; } = 2;

        public override void Update(Control c, bool bPaste)
        {
            base.Update(c, bPaste);
            if (c is UserControls.Line l)
            {
                l.LineColor = LineColor;
                l.LineType = LineType;
                l.LineWidth = LineWidth;
            }
        }
    }

    /// <summary>Figures (rectangle, circle, rhombus) share border/fill settings.</summary>
    [Serializable]
    public class Figure : DashObject
    {
        public Color LineColor { get; set; } = Color.Black;
        public int LineWidth { get; set; } = 2;
        public Color FillColor { get; set; } = Color.Transparent;

        public override void Update(Control c, bool bPaste)
        {
            base.Update(c, bPaste);
            // Going through the IFigure interface lets this one override serve the rectangle,
            // circle and rhombus controls alike.
            if (c is UserControls.IFigure f)
            {
                f.LineColor = LineColor;
                f.LineWidth = LineWidth;
                f.FillColor = FillColor;
            }
        }
    }

    [Serializable]
    public class Rectangle : Figure { }

    [Serializable]
    public class Circle : Figure { }

    [Serializable]
    public class Rhombus : Figure { }

    [Serializable]
    public class Image : DashObject
    {
        /// <summary>File name of the picture inside the dashboard archive.</summary>
        public string File { get; set; }

        /// <summary>The picture itself, saved with the page.</summary>
        [Browsable(false)]
        public System.Drawing.Image FileImage { get; set; }
    }

    [Serializable]
    public class Chart : DashObject { }

    /// <summary>A button runs a function of the host (curve/time, reset, DB function, parameter values).</summary>
    [Serializable]
    public class Button : DashObject
    {
        public string FuncName { get; set; }
        public string FuncNameDisplay { get; set; }
        public string FuncParams { get; set; }
        public bool IsDBFunc { get; set; }
        [Browsable(true)]
        public string[] TraceParams { get; set; } = new string[8];
        [Browsable(true)]
        public string[] MonitorParams { get; set; } = new string[8];
        [Browsable(false)]
        public List<(int lNumber, double fValue)> parametersValues { get; set; }

        public void ClearParameters()
        {
            TraceParams = new string[8];
            MonitorParams = new string[8];
            parametersValues = null;
        }

        public bool CompareParametersValues(List<(int lNumber, double fValue)> other)
        {
            // Two null lists count as equal, and null against a list as unequal. Otherwise the
            // pairs are compared in order, so the same pairs in a different order do not match.
            if (parametersValues == null || other == null)
                return parametersValues == other;
            return parametersValues.SequenceEqual(other);
        }

        /// <summary>Counts the parameter values whose number the control unit does not know (iErrorParam) of all (iTotal).</summary>
        public void ContainWrongSettings(out int iErrorParam, out int iTotal)
        {
            iErrorParam = 0;
            // An element with no stored values reports 0 of 0.
            iTotal = parametersValues?.Count ?? 0;
            if (parametersValues == null)
                return;
            // Each entry is checked on its own, so a number that appears twice and is unknown
            // counts twice. Example: three entries with one unknown number give 1 of 3.
            foreach (var pv in parametersValues)
                if (!Global.MainParameters.NumberExist(pv.lNumber))
                    iErrorParam++;
        }

        /// <summary>
        /// Same count, with the total returned as a double for callers that need one.
        /// </summary>
        public void ContainWrongSettings(out int iErrorParam, out double fTotal)
        {
            ContainWrongSettings(out iErrorParam, out int iTotal);
            fTotal = iTotal;
        }
    }

    /// <summary>Lamps: on/off from a bit parameter.</summary>
    [Serializable]
    public class LampObject : DashObject
    {
        public bool On { get; set; }
        public Color OnColor { get; set; } = Color.Lime;
        public Color OffColor { get; set; } = Color.DarkGray;
    }

    [Serializable]
    public class Bulb : LampObject { }

    [Serializable]
    public class BulbImage : LampObject
    {
        public bool Flash { get; set; }
    }

    [Serializable]
    public class Checkbox : DashObject
    {
        public bool On { get; set; }
        public bool bIsInvert { get; set; }
        /// <summary>Bit of a 16-bit (32-bit) hex parameter the check box stands for.</summary>
        [Browsable(true)]
        public string ControlBit16 { get; set; }
        [Browsable(true)]
        public string ControlBit32 { get; set; }
    }

    [Serializable]
    public class OnOff : DashObject
    {
        public bool On { get; set; }
    }

    [Serializable]
    public class Combobox : DashObject
    {
        /// <summary>Selected entry (parameter value).</summary>
        public int Key { get; set; }
        [Browsable(true)]
        public double MinValue { get; set; }
        [Browsable(true)]
        public double MaxValue { get; set; }
        [Browsable(true)]
        public double Interval { get; set; }
    }

    [Serializable]
    public class Listbox : DashObject
    {
        public int Key { get; set; }
        [Browsable(true)]
        public double MinValue { get; set; }
        [Browsable(true)]
        public double MaxValue { get; set; }
        [Browsable(true)]
        public double Interval { get; set; }

        /// <summary>
        /// Fills the list box with "[value] text" entries: the parameter's possible values, else MinValue..MaxValue
        /// by Interval; selects the entry of the parameter's value (Key when unbound) and gives its index in key.
        /// </summary>
        public void SetList(ListBox lb, ref int key)
        {
            lb.Items.Clear();
            // The bound parameter's value is rounded (2.6 selects entry 3); an unbound list uses
            // Key. key starts at -1, which means no entry is selected.
            int lSelected = Parameter != null ? (int)Math.Round(Parameter.fValue) : Key;
            key = -1;
            if (Parameter != null && Parameter.ParPossibleValues != null && Parameter.ParPossibleValues.Count > 0)
            {
                foreach (var kv in Parameter.ParPossibleValues)
                {
                    // Each possible value shows as "[key] text", for example "[3] High"; the plain
                    // text is passed as the second argument.
                    lb.Items.Add(new ItemToopTip("[" + kv.Key + "] " + kv.Value, kv.Value));
                    if (kv.Key == lSelected)
                        key = lb.Items.Count - 1;
                }
            }
            else if (Interval > 0)
            {
                double step = Interval;
                // The step/1000 margin keeps the last value despite floating-point drift, and the
                // count cap stops at 1000 entries. Min 0, Max 1 and Interval 0.25 give 0, 0.25,
                // 0.5, 0.75, 1. An Interval of zero or less adds nothing.
                for (double v = MinValue; v <= MaxValue + step / 1000 && lb.Items.Count < 1000; v += step)
                {
                    lb.Items.Add(new ItemToopTip(v.ToString(), v.ToString()));
                    // The selected entry is the value within half a step of lSelected. With a step
                    // of 0.25 and lSelected 1, the entry "1" is chosen.
                    if (Math.Abs(v - lSelected) < step / 2)
                        key = lb.Items.Count - 1;
                }
            }
            // Setting SelectedIndex on a ListBox whose SelectionMode is None throws, so selection
            // is skipped there; key is still returned to the caller.
            if (key >= 0 && key < lb.Items.Count && lb.SelectionMode != SelectionMode.None)
                lb.SelectedIndex = key;
        }
    }

    [Serializable]
    public class Textbox : DashObject
    {
        public string Text { get; set; }
    }

    [Serializable]
    public class NumericUpDown : DashObject
    {
        public string Text { get; set; }
    }

    /// <summary>Two radio buttons for a two-state parameter (first = minimum, second = maximum); captions per language.</summary>
    [Serializable]
    public class FlowLayoutPanel : DashObject
    {
        public string English0 { get; set; }
        public string English1 { get; set; }
        public string German0 { get; set; }
        public string German1 { get; set; }
        public string French0 { get; set; }
        public string French1 { get; set; }
        public string Russian0 { get; set; }
        public string Russian1 { get; set; }
        public string Chinese0 { get; set; }
        public string Chinese1 { get; set; }
    }

    /// <summary>Containers of a name label, a value field and a unit label in one row.</summary>
    [Serializable]
    public class ContainerObject : DashObject
    {
        /// <summary>Text of the name label.</summary>
        public string NameCaption { get; set; }
        public string UnitCaption { get; set; }
        public int NameWidth { get; set; } = 120;
        public int ParameterWidth { get; set; } = 80;
        public int UnitWidth { get; set; } = 40;

        /// <summary>True when the other element shows another unit.</summary>
        public bool CompareUnitCaptions(ContainerObject other)
        {
            // A null other yields false. "V" against "mV" yields true, and two null captions yield
            // false.
            return other != null && UnitCaption != other.UnitCaption;
        }

        public override void UpdateParamterLabels(Parameter oParam)
        {
            base.UpdateParamterLabels(oParam);
            // The unit caption follows the bound parameter; when nothing is bound, the previous
            // caption stays.
            if (Parameter != null)
                UnitCaption = Parameter.sUnit;
        }
    }

    /// <summary>Label-Text-Label: parameter name, value (text box) and unit.</summary>
    [Serializable]
    public class LTLcontainer : ContainerObject
    {
        public string Text { get; set; }
    }

    /// <summary>Label-Numeric-Label: parameter name, value (numeric edit) and unit.</summary>
    [Serializable]
    public class LNLcontainer : ContainerObject { }

    [Serializable, TypeConverter(typeof(ExpandableObjectConverter))]
    public class GaugePointer
    {
        [Browsable(true)]
        public GaugeObject.ParameterGO ParameterPointer { get; set; } = new GaugeObject.ParameterGO();

        /// <summary>
        /// A pointer counts as bound as soon as its number text is non-empty, whether or not the
        /// control unit knows that number.
        /// </summary>
        public bool IsHasParameter()
        {
            return !string.IsNullOrEmpty(ParameterPointer?.ParameterNumber);
        }

        public override string ToString()
        {
            return ParameterPointer?.ParameterName ?? "";
        }
    }

    [Serializable, TypeConverter(typeof(ExpandableObjectConverter))]
    public class GaugePointers
    {
        [Browsable(true)]
        public GaugePointer pointer { get; set; } = new GaugePointer();
        [Browsable(true)]
        public GaugePointer pointer1 { get; set; } = new GaugePointer();
        [Browsable(true)]
        public GaugePointer pointer2 { get; set; } = new GaugePointer();

        /// <summary>
        /// The empty text keeps the collapsed pointer group blank in a property grid.
        /// </summary>
        public override string ToString()
        {
            return "";
        }
    }

    /// <summary>Model of every gauge: one scale (two with AddScale), up to three pointers.</summary>
    [Serializable]
    public class GaugeObject : DashObject
    {
        /// <summary>Parameter behind one pointer of a gauge.</summary>
        [Serializable, TypeConverter(typeof(ExpandableObjectConverter))]
        public class ParameterGO
        {
            public string ParameterNumber { get; set; }
            public string ParameterName { get; set; }
            public string ParameterMin { get; set; }
            public string ParameterMax { get; set; }
            public double FNk { get; set; }
            public string LabelFormat { get; set; }
            public string UnitCaption { get; set; }

            /// <summary>
            /// Resets every field, including FNk to 0, so a cleared pointer carries no stale format
            /// or unit.
            /// </summary>
            public void Clear()
            {
                ParameterNumber = null;
                ParameterName = null;
                ParameterMin = null;
                ParameterMax = null;
                FNk = 0;
                LabelFormat = null;
                UnitCaption = null;
            }

            public override string ToString()
            {
                return ParameterNumber ?? "";
            }
        }

        public GaugeTypes GaugeType { get; set; }
        public double Value { get; set; }
        public double Value1 { get; set; }
        public double Value2 { get; set; }
        public string UnitCaption { get; set; }
        public string UnitCaption2 { get; set; }
        public string LabelFormat { get; set; }
        public string LabelFormat2 { get; set; }
        public double MinValue { get; set; }
        public double MaxValue { get; set; } = 100;
        public double MinValue2 { get; set; }
        public double MaxValue2 { get; set; } = 100;
        public double CalcMinValue { get; set; }
        public double CalcMaxValue { get; set; } = 100;
        public double CalcMinValue0 { get; set; }
        public double CalcMaxValue0 { get; set; } = 100;
        [Browsable(true)]
        public double CalcMinValue02 { get; set; }
        [Browsable(true)]
        public double CalcMaxValue02 { get; set; } = 100;
        public double CalcMinValue2 { get; set; }
        public double CalcMaxValue2 { get; set; } = 100;
        public double IntervalLabel { get; set; } = 10;
        [Browsable(true)]
        public double IntervalLabel2 { get; set; } = 10;
        public double IntervalMarks1 { get; set; } = 10;
        public double IntervalMarks2 { get; set; } = 1;
        [Browsable(true)]
        public double IntervalMarks1_2 { get; set; } = 10;
        [Browsable(true)]
        public double IntervalMarks2_2 { get; set; } = 1;
        public bool AddScale { get; set; }
        [Browsable(true)]
        public string Parameter2Number { get; set; }
        [Browsable(true)]
        public string Parameter2Name { get; set; }
        [Browsable(true)]
        public string Parameter2Min { get; set; }
        [Browsable(true)]
        public string Parameter2Max { get; set; }
        public double Fnk2 { get; set; }
        [Browsable(true)]
        public Color Marks1_2Color { get; set; } = Color.Black;
        [Browsable(true)]
        public Color Marks2_2Color { get; set; } = Color.Black;
        [Browsable(true)]
        public Color Label_2Color { get; set; } = Color.Black;
        [Browsable(true)]
        public float Font_2Size { get; set; } = 8;
        [Browsable(true)]
        public double Mark1Value { get; set; }
        [Browsable(true)]
        public double Mark2Value { get; set; }
        [Browsable(true)]
        public Color SingleMark1Color { get; set; } = Color.Red;
        [Browsable(true)]
        public Color SingleMark2Color { get; set; } = Color.Red;
        /// <summary>
        /// Holds three pointer slots; AddParametersToPage registers the numbers of pointer1 and
        /// pointer2.
        /// </summary>
        [Browsable(true)]
        public GaugePointers Pointer { get; set; } = new GaugePointers();

        /// <summary>Which of scale 1, scale 2, pointer 1, pointer 2 got a new parameter since the last apply.</summary>
        [Browsable(false)]
        public List<bool> LstIsParameterChanged { get; set; } = new List<bool> { false, false, false, false };

        /// <summary>Check-tree state of the second scale's parameter.</summary>
        public ItemStatus SetItemStatusAddScale()
        {
            // Checks run in order: an empty number gives WithoutParameter, a non-numeric or
            // unknown one gives ParameterNotExist, and a unit text unequal to UnitCaption2 gives
            // UnitNotMatch. Example: "abc" gives ParameterNotExist.
            if (string.IsNullOrEmpty(Parameter2Number))
                return ItemStatus.WithoutParameter;
            if (!int.TryParse(Parameter2Number, out int lNumber) || !Global.MainParameters.NumberExist(lNumber))
                return ItemStatus.ParameterNotExist;
            var p = Global.MainParameters.Get(lNumber);
            if (p.sUnit != UnitCaption2)
                return ItemStatus.UnitNotMatch;
            return ItemStatus.Ok;
        }

        public bool IsAddScaleHasParameters()
        {
            return !string.IsNullOrEmpty(Parameter2Number);
        }

        /// <summary>
        /// Scale for a range: ends (cv..px) as given, label/major interval i1 a 1-2-5 step of about a tenth of the
        /// range, minor interval m2 a fifth of it; r2/r3 are the digits after the point of min and of i1 (from fNk).
        /// </summary>
        public void CalcForGauge(double min, double max, double Fk, out double cv, out double px, out double i1, out double m2, out double r2, out double r3)
        {
            cv = min;
            // When max is not above min, the scale is widened to min + 1 so the range is positive
            // and Log10 below stays defined.
            px = max <= min ? min + 1 : max;
            double range = px - cv;
            double raw = range / 10;
            // For 0..250: range 250, raw 25, mag 10, norm 2.5, so step 5, i1 50, m2 10, r3 0. For
            // 0..3: raw 0.3, mag 0.1, norm about 3, so step 5, i1 0.5, m2 0.1, r3 1.
            double mag = Math.Pow(10, Math.Floor(Math.Log10(raw)));
            double norm = raw / mag;
            double step = norm <= 1 ? 1 : norm <= 2 ? 2 : norm <= 5 ? 5 : 10;
            i1 = step * mag;
            m2 = i1 / 5;
            // Fk 100 gives 2 digits; Fk of 1 or less gives 0.
            int digits = Fk > 1 ? (int)Math.Log10(Fk) : 0;
            r2 = digits;
            r3 = Math.Max(0, -(int)Math.Floor(Math.Log10(i1)));
        }

        /// <summary>
        /// Both computed pairs, CalcMinValue/CalcMaxValue and CalcMinValue0/CalcMaxValue0, receive
        /// the same ends, while MinValue and MaxValue keep the limits as given.
        /// </summary>
        public void UpdateScala(double cv, double px, double min, double max, double i1, double m2, double label)
        {
            CalcMinValue = cv;
            CalcMaxValue = px;
            CalcMinValue0 = cv;
            CalcMaxValue0 = px;
            MinValue = min;
            MaxValue = max;
            IntervalMarks1 = i1;
            IntervalMarks2 = m2;
            IntervalLabel = label;
        }

        /// <summary>Scale 0..100 when no parameter is bound.</summary>
        public void SetWithouParameter()
        {
            // Default scale: 0..100, major marks every 10, minor marks every 1, labels every 10.
            UpdateScala(0, 100, 0, 100, 10, 1, 10);
            UnitCaption = null;
            LabelFormat = null;
        }

        /// <summary>Scale from the bound parameter (or 0..100), pointer at the scale's start.</summary>
        public void CalcAndSetDefaultValue()
        {
            if (Parameter == null)
            {
                SetWithouParameter();
                Value = 0;
                return;
            }
            CalcForGauge(Parameter.fParMin, Parameter.fParMax, Parameter.fNk, out double cv, out double px, out double i1, out double m2, out double r2, out double r3);
            // Labels use the major interval i1. MinValue and MaxValue keep the parameter's raw
            // limits even when CalcForGauge widened the scale end to min + 1.
            UpdateScala(cv, px, Parameter.fParMin, Parameter.fParMax, i1, m2, i1);
            UnitCaption = Parameter.sUnit;
            // The label format is derived from the parameter's format through
            // Functions.LabelFormat.
            LabelFormat = Functions.LabelFormat(Parameter.sFormat);
            Value = Parameter.fValue;
        }

        /// <summary>
        /// Goes through the Update chain with bPaste false, so the control takes the model's place,
        /// size and Id.
        /// </summary>
        public void SetGauge(Control c)
        {
            Update(c, false);
        }

        public override void UpdateParamterLabels(Parameter oParam)
        {
            base.UpdateParamterLabels(oParam);
            if (Parameter != null)
            {
                UnitCaption = Parameter.sUnit;
                // Besides the unit, the pointer value follows the parameter's current value on
                // each refresh.
                Value = Parameter.fValue;
            }
        }

        public override void ClearParameter()
        {
            base.ClearParameter();
            // Only the unit is cleared here; scale ends, intervals and the second scale keep their
            // settings.
            UnitCaption = null;
        }

        /// <summary>Also binds the second scale's and the pointers' parameters.</summary>
        public override void AddParametersToPage(string pageId, priorityType pType = priorityType.Normal)
        {
            base.AddParametersToPage(pageId, pType);
            // Null or non-numeric texts fail TryParse and are skipped, as are numbers the control
            // unit does not know. A number already on the page is ignored by
            // ActivePageParametersAdd.
            foreach (string sNumber in new[] { Parameter2Number, Pointer?.pointer1?.ParameterPointer?.ParameterNumber, Pointer?.pointer2?.ParameterPointer?.ParameterNumber })
            {
                if (int.TryParse(sNumber, out int lNumber))
                {
                    Parameter p = Global.MainParameters.Get(lNumber);
                    if (p != null)
                        Global.MainParameters.ActivePageParametersAdd(pageId, p.CopyLight(pType));
                }
            }
        }
    }

    /// <summary>
    /// These gauge models differ only by type and add no members.
    /// </summary>
    [Serializable] public class Gauge1 : GaugeObject { }
    [Serializable] public class Gauge2 : GaugeObject { }
    /// <summary>Dial with three coloured ranges starting at Range1From/Range2From/Range3From.</summary>
    [Serializable]
    public class Gauge3 : GaugeObject
    {
        public double Range1From { get; set; }
        public double Range2From { get; set; }
        public double Range3From { get; set; }
    }
    [Serializable] public class Gauge4 : GaugeObject { }
    [Serializable] public class Gauge5 : GaugeObject { }
    [Serializable] public class Gauge6 : GaugeObject { }
    [Serializable] public class Gauge7 : GaugeObject { }
    [Serializable] public class Gauge9 : GaugeObject { }
    [Serializable] public class Gauge10 : GaugeObject { }
}
