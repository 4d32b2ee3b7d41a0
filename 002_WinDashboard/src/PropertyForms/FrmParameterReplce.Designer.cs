namespace WinDashboard.PropertyForms
{
    partial class FrmParameterReplce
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
            this.labelOld = new System.Windows.Forms.Label();
            this.labelNew = new System.Windows.Forms.Label();
            this.numericOld = new System.Windows.Forms.NumericUpDown();
            this.numericNew = new System.Windows.Forms.NumericUpDown();
            this.buttonOk = new System.Windows.Forms.Button();
            this.buttonCancel = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.numericOld)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericNew)).BeginInit();
            this.SuspendLayout();
            this.labelOld.Location = new System.Drawing.Point(12, 15);
            this.labelOld.Size = new System.Drawing.Size(120, 18);
            this.labelOld.Text = "Parameter";
            this.numericOld.Location = new System.Drawing.Point(140, 12);
            this.numericOld.Maximum = 100000;
            this.numericOld.Size = new System.Drawing.Size(100, 20);
            this.labelNew.Location = new System.Drawing.Point(12, 45);
            this.labelNew.Size = new System.Drawing.Size(120, 18);
            this.labelNew.Text = "New parameter";
            this.numericNew.Location = new System.Drawing.Point(140, 42);
            this.numericNew.Maximum = 100000;
            this.numericNew.Size = new System.Drawing.Size(100, 20);
            this.buttonOk.Location = new System.Drawing.Point(84, 78);
            this.buttonOk.Size = new System.Drawing.Size(75, 25);
            this.buttonOk.Text = "OK";
            this.buttonOk.Click += new System.EventHandler(this.buttonOk_Click);
            this.buttonCancel.Location = new System.Drawing.Point(165, 78);
            this.buttonCancel.Size = new System.Drawing.Size(75, 25);
            this.buttonCancel.Text = "Cancel";
            this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
            this.AcceptButton = this.buttonOk;
            this.CancelButton = this.buttonCancel;
            this.ClientSize = new System.Drawing.Size(252, 115);
            this.Controls.Add(this.labelOld);
            this.Controls.Add(this.numericOld);
            this.Controls.Add(this.labelNew);
            this.Controls.Add(this.numericNew);
            this.Controls.Add(this.buttonOk);
            this.Controls.Add(this.buttonCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Parameter Replace";
            ((System.ComponentModel.ISupportInitialize)(this.numericOld)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.numericNew)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Label labelOld;
        private System.Windows.Forms.Label labelNew;
        private System.Windows.Forms.NumericUpDown numericOld;
        private System.Windows.Forms.NumericUpDown numericNew;
        private System.Windows.Forms.Button buttonOk;
        private System.Windows.Forms.Button buttonCancel;
    }
}
