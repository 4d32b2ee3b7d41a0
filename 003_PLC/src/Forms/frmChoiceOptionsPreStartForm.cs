using System;
using System.Windows.Forms;

namespace PLC.Forms
{
    /// <summary>
    /// Start dialog of the PLC editor: new diagram, diagram from the system or from a file.
    /// OptionIndex is cast by the host to Global.LoadingMode (0 new, 1 from system, 2 from file).
    /// </summary>
    public partial class frmChoiceOptionsPreStartForm : Form
    {
        /// <summary>
        /// The system choice is offered only when the unit can be configured and holds a configuration.
        /// </summary>
        public frmChoiceOptionsPreStartForm(bool canBeConfigured, bool containsConfiguration)
        {
            InitializeComponent();
            optFromSystem.Enabled = canBeConfigured && containsConfiguration;
            optNewDiagram.Checked = true;
        }

        public int OptionIndex
        {
            get
            {
                if (optFromSystem.Checked) return (int)Global.LoadingMode.SystemDiagram;
                if (optFromFile.Checked) return (int)Global.LoadingMode.FileDiagram;
                return (int)Global.LoadingMode.NewDiagram;
            }
        }

        private void cmdOk_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
            Close();
        }

        private void cmdCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
