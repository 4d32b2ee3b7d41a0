namespace WinDashboard.PropertyForms
{
    partial class FrmBeforeOpenFile
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.labelFile = new System.Windows.Forms.Label();
            this.labelReason = new System.Windows.Forms.Label();
            this.radioOpen = new System.Windows.Forms.RadioButton();
            this.radioReadonly = new System.Windows.Forms.RadioButton();
            this.radioCopy = new System.Windows.Forms.RadioButton();
            this.radioNew = new System.Windows.Forms.RadioButton();
            this.buttonOk = new System.Windows.Forms.Button();
            this.buttonCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.labelFile.Location = new System.Drawing.Point(12, 9);
            this.labelFile.Size = new System.Drawing.Size(360, 18);
            this.labelFile.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.labelReason.Location = new System.Drawing.Point(12, 30);
            this.labelReason.Size = new System.Drawing.Size(360, 18);
            this.radioOpen.Location = new System.Drawing.Point(24, 56);
            this.radioOpen.Size = new System.Drawing.Size(340, 22);
            this.radioOpen.Text = "Open";
            this.radioReadonly.Location = new System.Drawing.Point(24, 80);
            this.radioReadonly.Size = new System.Drawing.Size(340, 22);
            this.radioReadonly.Text = "Open read-only";
            this.radioCopy.Location = new System.Drawing.Point(24, 104);
            this.radioCopy.Size = new System.Drawing.Size(340, 22);
            this.radioCopy.Text = "Open a copy";
            this.radioNew.Location = new System.Drawing.Point(24, 128);
            this.radioNew.Size = new System.Drawing.Size(340, 22);
            this.radioNew.Text = "New dashboard";
            this.buttonOk.Location = new System.Drawing.Point(216, 162);
            this.buttonOk.Size = new System.Drawing.Size(75, 25);
            this.buttonOk.Text = "OK";
            this.buttonOk.Click += new System.EventHandler(this.buttonOk_Click);
            this.buttonCancel.Location = new System.Drawing.Point(297, 162);
            this.buttonCancel.Size = new System.Drawing.Size(75, 25);
            this.buttonCancel.Text = "Cancel";
            this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
            this.AcceptButton = this.buttonOk;
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new System.Drawing.Size(384, 199);
            this.Controls.Add(this.labelFile);
            this.Controls.Add(this.labelReason);
            this.Controls.Add(this.radioOpen);
            this.Controls.Add(this.radioReadonly);
            this.Controls.Add(this.radioCopy);
            this.Controls.Add(this.radioNew);
            this.Controls.Add(this.buttonOk);
            this.Controls.Add(this.buttonCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Dashboard";
            this.Load += new System.EventHandler(this.FrmBeforeOpenFile_Load);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Label labelFile;
        private System.Windows.Forms.Label labelReason;
        private System.Windows.Forms.RadioButton radioOpen;
        private System.Windows.Forms.RadioButton radioReadonly;
        private System.Windows.Forms.RadioButton radioCopy;
        private System.Windows.Forms.RadioButton radioNew;
        private System.Windows.Forms.Button buttonOk;
        private System.Windows.Forms.Button buttonCancel;
    }
}
