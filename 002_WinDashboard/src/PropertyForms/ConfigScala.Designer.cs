namespace WinDashboard.PropertyForms
{
    partial class ConfigScala
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
                components.Dispose();
            base.Dispose(disposing);
        }

        private System.Windows.Forms.TextBox AddRow(string sText, int y)
        {
            var label = new System.Windows.Forms.Label { Location = new System.Drawing.Point(12, y + 3), Size = new System.Drawing.Size(110, 18), Text = sText };
            var box = new System.Windows.Forms.TextBox { Location = new System.Drawing.Point(130, y), Size = new System.Drawing.Size(100, 20) };
            this.Controls.Add(label);
            this.Controls.Add(box);
            return box;
        }

        private void InitializeComponent()
        {
            this.SuspendLayout();
            this.textMin = AddRow("Minimum", 12);
            this.textMax = AddRow("Maximum", 40);
            this.textMarks = AddRow("Marks interval", 68);
            this.textLabels = AddRow("Labels interval", 96);
            this.buttonOk = new System.Windows.Forms.Button { Location = new System.Drawing.Point(74, 130), Size = new System.Drawing.Size(75, 25), Text = "OK" };
            this.buttonOk.Click += new System.EventHandler(this.buttonOk_Click);
            this.buttonCancel = new System.Windows.Forms.Button { Location = new System.Drawing.Point(155, 130), Size = new System.Drawing.Size(75, 25), Text = "Cancel" };
            this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
            this.Controls.Add(this.buttonOk);
            this.Controls.Add(this.buttonCancel);
            this.AcceptButton = this.buttonOk;
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new System.Drawing.Size(244, 167);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Scale";
            this.Load += new System.EventHandler(this.ConfigScala_Load);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.TextBox textMin;
        private System.Windows.Forms.TextBox textMax;
        private System.Windows.Forms.TextBox textMarks;
        private System.Windows.Forms.TextBox textLabels;
        private System.Windows.Forms.Button buttonOk;
        private System.Windows.Forms.Button buttonCancel;
    }
}
