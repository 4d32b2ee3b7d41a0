using System;
using System.IO;
using System.Windows.Forms;
using WinDashboard.Dashboard;
using WinDashboard.HelperControls.Enums;

namespace WinDashboard.PropertyForms
{
    /// <summary>
    /// Asked before a dashboard file opens whose version record is missing (isOldFile) or does not fit
    /// the control unit: open it, open it read-only, open a copy, start a new dashboard, or cancel.
    /// </summary>
    public partial class FrmBeforeOpenFile : Form
    {
        public bool isOldFile;
        public string fileName;
        public OpenAction ChooseAction = OpenAction.Cancel;

        public FrmBeforeOpenFile()
        {
            InitializeComponent();
        }

        private void FrmBeforeOpenFile_Load(object sender, EventArgs e)
        {
            labelFile.Text = Path.GetFileName(fileName ?? "");
            labelReason.Text = isOldFile ? "The file has no version record." : "The file was made for another software version.";
            radioOpen.Checked = true;
        }

        private void buttonOk_Click(object sender, EventArgs e)
        {
            if (radioOpen.Checked)
                ChooseAction = OpenAction.Show;
            else if (radioReadonly.Checked)
                ChooseAction = OpenAction.OpenReadonly;
            else if (radioCopy.Checked)
                ChooseAction = OpenAction.MakeCopy;
            else if (radioNew.Checked)
                ChooseAction = OpenAction.Create;
            DialogResult = DialogResult.OK;
            Close();
        }

        private void buttonCancel_Click(object sender, EventArgs e)
        {
            ChooseAction = OpenAction.Cancel;
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
