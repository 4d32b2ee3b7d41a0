/*
 * Each kind of dashboard element gets a builder that derives from ElementBuilder<model, control>.
 * A builder names its ObjectType and makes a new control with a default size, routing its events
 * to the Helper's handlers. ToControl copies model state onto the control, and an optional
 * InitModel seeds a new model from a fresh control. Create and Get methods wrap CreateElement and
 * GetElement. Figures share FigureBuilder, and gauges share GaugeBuilder, whose gaugeType field is
 * set before each base call so that NewControl and InitModel read the intended type. The combo box
 * and list box Get methods also return the selected index through a ref parameter.
 */
using System;
using System.Collections.ObjectModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using C1.Win.C1Input;
using WinDashboard.Dashboard;
using WinDashboard.Dashboard.Enums;
using WinDashboard.UserControls;

namespace WinDashboard.SetControls
{
    // Builders of the dashboard elements (one per element kind), in the pattern of Label and Line.

    internal class Button : ElementBuilder<Dashboard.Button, UserControls.Button>
    {
        protected override ObjectType Type => ObjectType.Button;

        protected override UserControls.Button NewControl(Helper o)
        {
            var c = new UserControls.Button { Size = new Size(100, 30), Text = Properties.Resources.Button };
            c.Click += o.ButtonClick;
            return c;
        }

        protected override void ToControl(Dashboard.Button m, UserControls.Button c, Helper o)
        {
            // A missing translation shows an empty caption rather than null.
            c.Text = Translation.GetCaption(m) ?? "";
        }

        protected override void InitModel(Dashboard.Button m, UserControls.Button c)
        {
            // A new model takes the control's default caption as its English text.
            m.English = c.Text;
        }

        internal UserControls.Button Create(Helper o, Dashboard.Button copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.Button GetButton(Dashboard.Button m, Helper o) => GetElement(m, o);
    }

    internal class Checkbox : ElementBuilder<Dashboard.Checkbox, C1CheckBox>
    {
        protected override ObjectType Type => ObjectType.Checkbox;

        protected override C1CheckBox NewControl(Helper o)
        {
            var c = new C1CheckBox { Size = new Size(120, 24), Text = Properties.Resources.Checkbox };
            c.CheckedChanged += o.CheckBoxCheckChanged;
            return c;
        }

        protected override void ToControl(Dashboard.Checkbox m, C1CheckBox c, Helper o)
        {
            c.Text = Translation.GetCaption(m) ?? "";
            // In edit mode the box can always be toggled by clicking. At run time it can be
            // toggled only while the model reports Enabled().
            c.AutoCheck = Global.IsEditMode || m.Enabled();
        }

        protected override void InitModel(Dashboard.Checkbox m, C1CheckBox c)
        {
            m.English = c.Text;
        }

        internal C1CheckBox Create(Helper o, Dashboard.Checkbox copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal C1CheckBox GetCheck(Dashboard.Checkbox m, Helper o) => GetElement(m, o);
    }

    internal class Combobox : ElementBuilder<Dashboard.Combobox, UserControls.Combobox>
    {
        protected override ObjectType Type => ObjectType.Combobox;

        protected override UserControls.Combobox NewControl(Helper o)
        {
            var c = new UserControls.Combobox();
            // The handler is attached to the inner comboBox1 and is the same selection handler the
            // list box uses.
            c.comboBox1.SelectedIndexChanged += o.ListboxSelectionChanged;
            return c;
        }

        protected override void ToControl(Dashboard.Combobox m, UserControls.Combobox c, Helper o)
        {
            // The index found here is discarded. GetCombo is the path that hands it back to the
            // caller.
            int index = -1;
            Fill(m, c, ref index);
        }

        /// <summary>"[value] text" entries of the parameter's possible values, else MinValue..MaxValue by Interval; index of Key.</summary>
        private static void Fill(Dashboard.Combobox m, UserControls.Combobox c, ref int index)
        {
            var cb = c.comboBox1;
            cb.Items.Clear();
            // The index stays -1 when no item matches the model's Key.
            index = -1;
            var p = m.Parameter;
            // The parameter's possible values take precedence, and the numeric range is used only
            // when there are none.
            if (p != null && p.ParPossibleValues != null && p.ParPossibleValues.Count > 0)
            {
                foreach (var kv in p.ParPossibleValues)
                {
                    // For example, key 2 with value "Auto" shows "[2] Auto", with "Auto" as the
                    // tooltip text.
                    cb.Items.Add(new ItemToopTip("[" + kv.Key + "] " + kv.Value, kv.Value));
                    // If more than one entry matched, the last one would be selected.
                    if (kv.Key == m.Key)
                        index = cb.Items.Count - 1;
                }
            }
            else if (m.Interval > 0)
            {
                double step = m.Interval;
                // The step/1000 slack keeps MaxValue in the list despite rounding in the repeated
                // additions. For example, Min 0, Max 1 and Interval 0.1 gives 11 items although
                // ten additions of 0.1 end slightly below 1. The count cap stops the list at 1000
                // items.
                for (double v = m.MinValue; v <= m.MaxValue + step / 1000 && cb.Items.Count < 1000; v += step)
                {
                    // Without a parameter the value uses default formatting; otherwise it uses the
                    // parameter's sFormat.
                    string s = p == null ? v.ToString() : v.ToString(p.sFormat);
                    cb.Items.Add(new ItemToopTip(s, s));
                    // The item within half a step of Key is selected. For example, Key 0.52 with
                    // step 0.1 selects the 0.5 item, because 0.02 < 0.05.
                    if (Math.Abs(v - m.Key) < step / 2)
                        index = cb.Items.Count - 1;
                }
            }
        }

        internal UserControls.Combobox Create(Helper o, Dashboard.Combobox copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.Combobox GetCombo(Dashboard.Combobox m, Helper o, ref int index)
        {
            // The list is refilled on each GetCombo call, and index is left unchanged when
            // GetElement returns null.
            var c = GetElement(m, o);
            if (c != null)
                Fill(m, c, ref index);
            return c;
        }
    }

    internal class Listbox : ElementBuilder<Dashboard.Listbox, ListBox>
    {
        protected override ObjectType Type => ObjectType.Listbox;

        protected override ListBox NewControl(Helper o)
        {
            var c = new ListBox { Size = new Size(120, 95), IntegralHeight = false };
            c.SelectedIndexChanged += o.ListboxSelectionChanged;
            return c;
        }

        protected override void ToControl(Dashboard.Listbox m, ListBox c, Helper o)
        {
            // As with the combo box, the index produced here is discarded. GetList hands it back
            // instead.
            int index = -1;
            m.SetList(c, ref index);
        }

        internal ListBox Create(Helper o, Dashboard.Listbox copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal ListBox GetList(Dashboard.Listbox m, Helper o, ref int index)
        {
            var c = GetElement(m, o);
            if (c != null)
            {
                // SetList runs while the list allows no selection, and single selection is
                // restored only after it returns.
                c.SelectionMode = SelectionMode.None;
                m.SetList(c, ref index);
                c.SelectionMode = SelectionMode.One;
            }
            return c;
        }
    }

    internal class Textbox : ElementBuilder<Dashboard.Textbox, ParameterTextBox>
    {
        protected override ObjectType Type => ObjectType.Textbox;

        protected override ParameterTextBox NewControl(Helper o)
        {
            var c = new ParameterTextBox { Size = new Size(102, 23) };
            // The text box raises its own KeyDownUC, KeyPressUC and LeaveUC events, which feed the
            // shared text box handlers.
            c.KeyDownUC += o.TextBoxKeyDown;
            c.KeyPressUC += o.TextBoxKeyPress;
            c.LeaveUC += o.TextBoxLeave;
            return c;
        }

        protected override void ToControl(Dashboard.Textbox m, ParameterTextBox c, Helper o)
        {
            c.DashObject = m;
            c.SetControlText();
        }

        internal ParameterTextBox Create(Helper o, Dashboard.Textbox copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal ParameterTextBox GetTextbox(Dashboard.Textbox m, Helper o) => GetElement(m, o);
    }

    internal class NumericUpDown : ElementBuilder<Dashboard.NumericUpDown, NumericEdit>
    {
        protected override ObjectType Type => ObjectType.NumericUpDown;

        protected override NumericEdit NewControl(Helper o)
        {
            var c = new NumericEdit { Size = new Size(100, 22) };
            c.KeyPress += o.NumericUpDownKeyPress;
            c.Leave += o.NumericUpDownLeave;
            c.ValueChanged += o.NumericUpDownValueChanged;
            c.KeyDown += o.NumericUpDownKeyDown;
            c.KeyUp += o.NumericUpDownKeyUp;
            return c;
        }

        protected override void ToControl(Dashboard.NumericUpDown m, NumericEdit c, Helper o)
        {
            c.DashObject = m;
            var p = m.Parameter;
            if (p != null)
            {
                // Limits are taken as the smaller and larger of fParMin and fParMax, so reversed
                // limits such as 100 and 0 still give a range of 0..100.
                c.Minimum = Convert.ToDecimal(Math.Min(p.fParMin, p.fParMax));
                c.Maximum = Convert.ToDecimal(Math.Max(p.fParMin, p.fParMax));
                // fNk acts as a power-of-ten scale. For example, 100 gives 2 decimal places, 10
                // gives 1, and 1 or less gives 0; a non-power such as 50 truncates log10 1.69 to
                // 1.
                c.DecimalPlaces = p.fNk > 1 ? (int)Math.Log10(p.fNk) : 0;
                // The value is set only after the limits and is clamped into them. For example,
                // fValue 120 with limits 0..100 shows 100.
                c.Value = Math.Max(c.Minimum, Math.Min(c.Maximum, Convert.ToDecimal(p.fValue)));
            }
            // OldValue is recorded even without a parameter, so it matches whatever value the
            // control now shows.
            c.OldValue = c.Value;
        }

        internal NumericEdit Create(Helper o, Dashboard.NumericUpDown copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal NumericEdit GetNumericUpDown(Dashboard.NumericUpDown m, Helper o) => GetElement(m, o);
    }

    internal class OnOff : ElementBuilder<Dashboard.OnOff, UserControls.OnOff>
    {
        protected override ObjectType Type => ObjectType.OnOff;

        protected override UserControls.OnOff NewControl(Helper o)
        {
            var c = new UserControls.OnOff();
            // Changes are observed on the inner trackBar1 rather than on the OnOff control itself.
            c.trackBar1.ValueChanged += o.OffValueChanged;
            return c;
        }

        protected override void ToControl(Dashboard.OnOff m, UserControls.OnOff c, Helper o)
        {
            c.Value = m.On;
        }

        internal UserControls.OnOff Create(Helper o, Dashboard.OnOff copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.OnOff GetOnOff(Dashboard.OnOff m, Helper o) => GetElement(m, o);
    }

    internal class FlowLayoutPanel : ElementBuilder<Dashboard.FlowLayoutPanel, UserControls.FlowLayoutPanel>
    {
        protected override ObjectType Type => ObjectType.FlowLayoutPanel;

        protected override UserControls.FlowLayoutPanel NewControl(Helper o)
        {
            var c = new UserControls.FlowLayoutPanel { Size = new Size(120, 56) };
            c.radio0.Name = "radioButton1";
            c.radio1.Name = "radioButton2";
            // Both radio buttons raise CheckedChanged when the choice moves. Forwarding only the
            // one that became checked gives a single RadioButtonCheckChanged call per change.
            c.radio0.CheckedChanged += (s, e) => { if (((System.Windows.Forms.RadioButton)s).Checked) o.RadioButtonCheckChanged(s, e); };
            c.radio1.CheckedChanged += (s, e) => { if (((System.Windows.Forms.RadioButton)s).Checked) o.RadioButtonCheckChanged(s, e); };
            c.Caption0 = "0";
            c.Caption1 = "1";
            return c;
        }

        protected override void ToControl(Dashboard.FlowLayoutPanel m, UserControls.FlowLayoutPanel c, Helper o)
        {
            // Each caption falls back to "0" or "1" when that option has no translation.
            c.Caption0 = Translation.GetCaption(m, 0) ?? "0";
            c.Caption1 = Translation.GetCaption(m, 1) ?? "1";
        }

        internal UserControls.FlowLayoutPanel Create(Helper o, Dashboard.FlowLayoutPanel copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.FlowLayoutPanel GetFlowLayoutPanel(Dashboard.FlowLayoutPanel m, Helper o) => GetElement(m, o);
    }

    internal class LTLcontainer : ElementBuilder<Dashboard.LTLcontainer, UserControls.LTLcontainer>
    {
        protected override ObjectType Type => ObjectType.LTLcontainer;

        protected override UserControls.LTLcontainer NewControl(Helper o)
        {
            var c = new UserControls.LTLcontainer();
            // The inner text box is wired to the same handlers a stand-alone text box uses.
            c.textBox1.KeyDown += o.TextBoxKeyDown;
            c.textBox1.KeyPress += o.TextBoxKeyPress;
            c.textBox1.Leave += o.TextBoxLeave;
            return c;
        }

        protected override void ToControl(Dashboard.LTLcontainer m, UserControls.LTLcontainer c, Helper o)
        {
            c.DashObject = m;
            c.NameWidth = m.NameWidth;
            c.ParameterWidth = m.ParameterWidth;
            c.UnitWidth = m.UnitWidth;
            // The model's Size is read from the control after the three widths have been applied.
            m.Size = c.Size;
            // Without a translated caption, the parameter name is shown.
            c.NameCaption = Translation.GetCaption(m) ?? m.ParameterName;
            c.UnitCaption = m.UnitCaption;
            c.SetControlText();
        }

        internal UserControls.LTLcontainer Create(Helper o, Dashboard.LTLcontainer copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.LTLcontainer GetLTLcontainer(Dashboard.LTLcontainer m, Helper o) => GetElement(m, o);
    }

    internal class LNLcontainer : ElementBuilder<Dashboard.LNLcontainer, UserControls.LNLcontainer>
    {
        protected override ObjectType Type => ObjectType.LNLcontainer;

        protected override UserControls.LNLcontainer NewControl(Helper o)
        {
            var c = new UserControls.LNLcontainer();
            var n = c.numericEdit1;
            // The inner numericEdit1 gets the same five handlers as a stand-alone NumericUpDown
            // element.
            n.KeyPress += o.NumericUpDownKeyPress;
            n.Leave += o.NumericUpDownLeave;
            n.ValueChanged += o.NumericUpDownValueChanged;
            n.KeyDown += o.NumericUpDownKeyDown;
            n.KeyUp += o.NumericUpDownKeyUp;
            return c;
        }

        protected override void ToControl(Dashboard.LNLcontainer m, UserControls.LNLcontainer c, Helper o)
        {
            c.DashObject = m;
            // Both the container and its inner numeric field carry the model.
            c.numericEdit1.DashObject = m;
            c.NameWidth = m.NameWidth;
            c.ParameterWidth = m.ParameterWidth;
            c.UnitWidth = m.UnitWidth;
            m.Size = c.Size;
            c.NameCaption = Translation.GetCaption(m) ?? m.ParameterName;
            c.UnitCaption = m.UnitCaption;
            var p = m.Parameter;
            if (p != null)
            {
                c.numericEdit1.Minimum = Convert.ToDecimal(Math.Min(p.fParMin, p.fParMax));
                c.numericEdit1.Maximum = Convert.ToDecimal(Math.Max(p.fParMin, p.fParMax));
                // Decimal places use the same fNk power-of-ten rule as the NumericUpDown builder.
                c.numericEdit1.DecimalPlaces = p.fNk > 1 ? (int)Math.Log10(p.fNk) : 0;
                c.Value = Convert.ToDecimal(p.fValue);
            }
            c.OldValue = c.Value;
        }

        internal UserControls.LNLcontainer Create(Helper o, Dashboard.LNLcontainer copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.LNLcontainer GetLNLcontainer(Dashboard.LNLcontainer m, Helper o) => GetElement(m, o);
    }

    /// <summary>
    /// Shared by Rectangle, Circle and Rhombus. It maps line colour, line width and fill colour
    /// onto any control implementing IFigure, so each figure builder only supplies its type and
    /// default size.
    /// </summary>
    internal abstract class FigureBuilder<TModel, TControl> : ElementBuilder<TModel, TControl>
        where TModel : Dashboard.Figure, new()
        where TControl : Control, IFigure
    {
        protected override void ToControl(TModel m, TControl c, Helper o)
        {
            c.LineColor = m.LineColor;
            c.LineWidth = m.LineWidth;
            c.FillColor = m.FillColor;
        }
    }

    internal class Rectangle : FigureBuilder<Dashboard.Rectangle, UserControls.Rectangle>
    {
        protected override ObjectType Type => ObjectType.Rectangle;
        protected override UserControls.Rectangle NewControl(Helper o) => new UserControls.Rectangle { Size = new Size(100, 60) };
        internal UserControls.Rectangle Create(Helper o, Dashboard.Rectangle copy = null, bool bClone = false) => CreateElement(o, copy, bClone);
        internal UserControls.Rectangle GetRect(Dashboard.Rectangle m, Helper o) => GetElement(m, o);
    }

    internal class Circle : FigureBuilder<Dashboard.Circle, UserControls.Circle>
    {
        protected override ObjectType Type => ObjectType.Circle;
        protected override UserControls.Circle NewControl(Helper o) => new UserControls.Circle { Size = new Size(80, 80) };
        internal UserControls.Circle Create(Helper o, Dashboard.Circle copy = null, bool bClone = false) => CreateElement(o, copy, bClone);
        internal UserControls.Circle GetCircle(Dashboard.Circle m, Helper o) => GetElement(m, o);
    }

    internal class Rhombus : FigureBuilder<Dashboard.Rhombus, UserControls.Rhombus>
    {
        protected override ObjectType Type => ObjectType.Rhombus;
        protected override UserControls.Rhombus NewControl(Helper o) => new UserControls.Rhombus { Size = new Size(80, 80) };
        internal UserControls.Rhombus Create(Helper o, Dashboard.Rhombus copy = null, bool bClone = false) => CreateElement(o, copy, bClone);
        internal UserControls.Rhombus GetRhomb(Dashboard.Rhombus m, Helper o) => GetElement(m, o);
    }

    internal class Image : ElementBuilder<Dashboard.Image, ImageBox>
    {
        protected override ObjectType Type => ObjectType.Image;

        protected override ImageBox NewControl(Helper o) => new ImageBox { Size = new Size(120, 90) };

        protected override void ToControl(Dashboard.Image m, ImageBox c, Helper o)
        {
            c.Image = m.FileImage;
        }

        /// <summary>A new picture element showing sFile (or a paste/clone of copy).</summary>
        internal ImageBox Create(Helper o, string sFile, Dashboard.Image copy = null, bool bClone = false)
        {
            // The callback passed to CreateElement fills in the model's file details.
            return CreateElement(o, copy, bClone, m =>
            {
                // Only the file name is stored, not its folder, and a null sFile gives an empty
                // name.
                m.File = Path.GetFileName(sFile ?? "");
                // A picture is loaded only for a new element whose file exists. A paste or clone
                // keeps the image of copy.
                if (copy == null && !string.IsNullOrEmpty(sFile) && File.Exists(sFile))
                {
                    // The file is copied into a new Bitmap and the loaded image is disposed, which
                    // releases the lock Image.FromFile holds on the file.
                    using (var img = System.Drawing.Image.FromFile(sFile))
                        m.FileImage = new Bitmap(img);
                    // The element takes the picture's pixel size.
                    m.Size = m.FileImage.Size;
                }
            });
        }

        internal ImageBox GetImage(Dashboard.Image m, Helper o) => GetElement(m, o);

        /// <summary>Removes the picture; bulb images on it go back onto the page.</summary>
        internal static void Delete(ImageBox obj, Helper o, bool isUndo)
        {
            var panel = obj.FindPanelOfControl();
            // During undo, bulbs are not moved off the picture.
            if (panel != null && !isUndo)
                Functions.RemoveBulbsFromImageboxToPanel(obj, panel);
            Delete(obj, o);
        }
    }

    internal class Bulb : ElementBuilder<Dashboard.Bulb, UserControls.Bulb>
    {
        protected override ObjectType Type => ObjectType.Bulb;
        /// <summary>
        /// Bulbs override the Title the base builder uses, setting it to the Bulb resource text.
        /// </summary>
        protected override string Title => Properties.Resources.Bulb;

        protected override UserControls.Bulb NewControl(Helper o) => new UserControls.Bulb();

        protected override void ToControl(Dashboard.Bulb m, UserControls.Bulb c, Helper o)
        {
            c.OnColor = m.OnColor;
            c.OffColor = m.OffColor;
            c.On = m.On;
        }

        internal UserControls.Bulb Create(Helper o, Dashboard.Bulb copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.Bulb GetBulb(Dashboard.Bulb m, Helper o) => GetElement(m, o);
    }

    internal class BulbImage : ElementBuilder<Dashboard.BulbImage, UserControls.BulbImage>
    {
        protected override ObjectType Type => ObjectType.BulbImage;

        protected override UserControls.BulbImage NewControl(Helper o) => new UserControls.BulbImage();

        protected override void ToControl(Dashboard.BulbImage m, UserControls.BulbImage c, Helper o)
        {
            c.OnColor = m.OnColor;
            c.OffColor = m.OffColor;
            c.Flash = m.Flash;
            c.On = m.On;
        }

        /// <summary>A lamp; pasted from the menu onto a picture it sits on that picture.</summary>
        internal UserControls.BulbImage Create(Helper o, Dashboard.BulbImage copy = null, bool bClone = false, bool bFromMenu = false, Control toPasteControl = null)
        {
            var c = CreateElement(o, copy, bClone);
            // Only a lamp pasted onto an ImageBox inside a found panel is attached to that
            // picture. Otherwise it stays wherever CreateElement placed it.
            if (c != null && toPasteControl is ImageBox imageBox)
            {
                var panel = imageBox.FindPanelOfControl();
                if (panel != null)
                    Functions.SetBulbOnImagebox(c, panel);
            }
            return c;
        }

        internal UserControls.BulbImage GetBulb(Dashboard.BulbImage m, Helper o) => GetElement(m, o);
    }

    internal abstract class GaugeBuilder<TModel, TControl> : ElementBuilder<TModel, TControl>
        where TModel : GaugeObject, new()
        where TControl : Control, IGaugeControl, new()
    {
        /// <summary>
        /// The gauge type is passed in so a subclass can size by variant, as Gauge4 does.
        /// </summary>
        protected virtual Size DefaultSize(GaugeTypes t) => new Size(150, 150);

        /// <summary>
        /// This shared state is set by each Create and by GetGauge before the base call, and is
        /// read by NewControl and InitModel. A builder instance therefore handles one gauge at a
        /// time.
        /// </summary>
        protected GaugeTypes gaugeType;

        protected override TControl NewControl(Helper o) => new TControl { Size = DefaultSize(gaugeType) };

        protected override void InitModel(TModel m, TControl c)
        {
            m.GaugeType = gaugeType;
            // A new gauge is set up without a parameter and gets the currently selected type.
            m.SetWithouParameter();
        }

        protected override void ToControl(TModel m, TControl c, Helper o)
        {
            c.Model = m;
            c.setupGauge();
        }

        protected override void ExtraMenus(DBMenuStrip dbMenuStrip, ToolStripMenuItem title, ref ContextMenuStrip menu)
        {
            // Gauge builders add the scale configuration entry to the element's context menu.
            dbMenuStrip.MenuConfigScala(title, ref menu);
        }

        internal TControl Create(Helper o, GaugeTypes type, TModel copy = null, bool bClone = false)
        {
            // A copied gauge keeps its own type, and the requested type applies only to a new one.
            gaugeType = copy?.GaugeType ?? type;
            return CreateElement(o, copy, bClone);
        }

        internal TControl Create(Helper o, TModel copy = null, bool bClone = false)
        {
            // Gauge1 and Gauge9 do not override DefaultType, so they fall back to Round.
            gaugeType = copy?.GaugeType ?? DefaultType;
            return CreateElement(o, copy, bClone);
        }

        protected virtual GaugeTypes DefaultType => GaugeTypes.Round;

        internal TControl GetGauge(TModel m, Helper o)
        {
            // The control is built for the type stored in the model.
            gaugeType = m.GaugeType;
            return GetElement(m, o);
        }
    }

    internal class Gauge1 : GaugeBuilder<Dashboard.Gauge1, UserControls.Gauge1>
    {
        protected override ObjectType Type => ObjectType.Gauge1;
    }

    internal class Gauge2 : GaugeBuilder<Dashboard.Gauge2, UserControls.Gauge2>
    {
        protected override ObjectType Type => ObjectType.Gauge2;
        protected override GaugeTypes DefaultType => GaugeTypes.HalfRoundLeft;
        protected override Size DefaultSize(GaugeTypes t) => new Size(90, 160);
    }

    internal class Gauge3 : GaugeBuilder<Dashboard.Gauge3, UserControls.Gauge3>
    {
        protected override ObjectType Type => ObjectType.Gauge3;
        protected override GaugeTypes DefaultType => GaugeTypes.GageDialGrey;
        protected override Size DefaultSize(GaugeTypes t) => new Size(160, 120);
    }

    internal class Gauge4 : GaugeBuilder<Dashboard.Gauge4, UserControls.Gauge4>
    {
        protected override ObjectType Type => ObjectType.Gauge4;
        protected override GaugeTypes DefaultType => GaugeTypes.ScalaVert;
        /// <summary>
        /// The small vertical scale is 50x160, and any other type for this gauge is 70x200.
        /// </summary>
        protected override Size DefaultSize(GaugeTypes t) => t == GaugeTypes.ScalaVertSmall ? new Size(50, 160) : new Size(70, 200);
    }

    internal class Gauge5 : GaugeBuilder<Dashboard.Gauge5, UserControls.Gauge5>
    {
        protected override ObjectType Type => ObjectType.Gauge5;
        protected override GaugeTypes DefaultType => GaugeTypes.ScalaHoriz;
        protected override Size DefaultSize(GaugeTypes t) => new Size(200, 60);
    }

    internal class Gauge6 : GaugeBuilder<Dashboard.Gauge6, UserControls.Gauge6>
    {
        protected override ObjectType Type => ObjectType.Gauge6;
        protected override GaugeTypes DefaultType => GaugeTypes.Thermometer;
        protected override Size DefaultSize(GaugeTypes t) => new Size(60, 200);
    }

    internal class Gauge7 : GaugeBuilder<Dashboard.Gauge7, UserControls.Gauge7>
    {
        protected override ObjectType Type => ObjectType.Gauge7;
        protected override GaugeTypes DefaultType => GaugeTypes.HalfRoundRight;
        protected override Size DefaultSize(GaugeTypes t) => new Size(90, 160);
    }

    internal class Gauge9 : GaugeBuilder<Dashboard.Gauge9, UserControls.Gauge9>
    {
        protected override ObjectType Type => ObjectType.Gauge9;
        protected override Size DefaultSize(GaugeTypes t) => new Size(120, 120);
    }

    /// <summary>
    /// This builder is not a GaugeBuilder: it has no gauge type, does not override ExtraMenus, and
    /// calls SetupGauge on its own control.
    /// </summary>
    internal class Gauge10 : ElementBuilder<Dashboard.Gauge10, UserControls.Gauge10>
    {
        protected override ObjectType Type => ObjectType.Gauge10;

        protected override UserControls.Gauge10 NewControl(Helper o) => new UserControls.Gauge10 { Size = new Size(220, 60) };

        protected override void InitModel(Dashboard.Gauge10 m, UserControls.Gauge10 c)
        {
            m.SetWithouParameter();
        }

        protected override void ToControl(Dashboard.Gauge10 m, UserControls.Gauge10 c, Helper o)
        {
            c.Model = m;
            c.SetupGauge();
        }

        internal UserControls.Gauge10 Create(Helper o, Dashboard.Gauge10 copy = null, bool bClone = false) => CreateElement(o, copy, bClone);

        internal UserControls.Gauge10 GetGauge(Dashboard.Gauge10 m, Helper o) => GetElement(m, o);
    }
}
