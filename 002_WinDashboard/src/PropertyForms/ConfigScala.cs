using System;
using System.Globalization;
using System.Windows.Forms;
using WinDashboard.Dashboard;

namespace WinDashboard.PropertyForms
{
    /// <summary>Scale of a gauge (CurrentObject, the gauge control): ends and intervals of marks and labels.</summary>
    public partial class ConfigScala : Form
    {
        public object CurrentObject;

        public ConfigScala()
        {
            InitializeComponent();
        }

        private GaugeObject Model => CurrentObject is UserControls.IGaugeControl g ? g.Model : (CurrentObject as UserControls.Gauge10)?.Model;

        private void ConfigScala_Load(object sender, EventArgs e)
        {
            var m = Model;
            if (m == null)
                return;
            textMin.Text = m.CalcMinValue.ToString(CultureInfo.CurrentCulture);
            textMax.Text = m.CalcMaxValue.ToString(CultureInfo.CurrentCulture);
            textMarks.Text = m.IntervalMarks1.ToString(CultureInfo.CurrentCulture);
            textLabels.Text = m.IntervalLabel.ToString(CultureInfo.CurrentCulture);
        }

        private void buttonOk_Click(object sender, EventArgs e)
        {
            var m = Model;
            if (m != null && double.TryParse(textMin.Text, out double fMin) && double.TryParse(textMax.Text, out double fMax) && fMax > fMin
                && double.TryParse(textMarks.Text, out double fMarks) && double.TryParse(textLabels.Text, out double fLabels))
            {
                m.CalcMinValue = fMin;
                m.CalcMaxValue = fMax;
                m.IntervalMarks1 = fMarks;
                m.IntervalMarks2 = fMarks / 5;
                m.IntervalLabel = fLabels;
                if (CurrentObject is UserControls.IGaugeControl g)
                    g.setupGauge();
                else if (CurrentObject is UserControls.Gauge10 g10)
                    g10.SetupGauge();
                DialogResult = DialogResult.OK;
                Close();
            }
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
