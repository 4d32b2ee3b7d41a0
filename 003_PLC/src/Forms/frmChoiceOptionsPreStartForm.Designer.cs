namespace PLC.Forms
{
    partial class frmChoiceOptionsPreStartForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.fraOptions = new System.Windows.Forms.GroupBox();
            this.optNewDiagram = new System.Windows.Forms.RadioButton();
            this.optFromSystem = new System.Windows.Forms.RadioButton();
            this.optFromFile = new System.Windows.Forms.RadioButton();
            this.cmdOk = new System.Windows.Forms.Button();
            this.cmdCancel = new System.Windows.Forms.Button();
            this.fraOptions.SuspendLayout();
            this.SuspendLayout();
            // 
            // fraOptions
            // 
            this.fraOptions.Controls.Add(this.optNewDiagram);
            this.fraOptions.Controls.Add(this.optFromSystem);
            this.fraOptions.Controls.Add(this.optFromFile);
            this.fraOptions.Location = new System.Drawing.Point(12, 12);
            this.fraOptions.Name = "fraOptions";
            this.fraOptions.Size = new System.Drawing.Size(300, 110);
            this.fraOptions.TabIndex = 0;
            this.fraOptions.TabStop = false;
            this.fraOptions.Text = "PLC Editor";
            // 
            // optNewDiagram
            // 
            this.optNewDiagram.Location = new System.Drawing.Point(15, 22);
            this.optNewDiagram.Name = "optNewDiagram";
            this.optNewDiagram.Size = new System.Drawing.Size(270, 24);
            this.optNewDiagram.TabIndex = 0;
            this.optNewDiagram.Text = "New diagram";
            // 
            // optFromSystem
            // 
            this.optFromSystem.Location = new System.Drawing.Point(15, 50);
            this.optFromSystem.Name = "optFromSystem";
            this.optFromSystem.Size = new System.Drawing.Size(270, 24);
            this.optFromSystem.TabIndex = 1;
            this.optFromSystem.Text = "Diagram from the system";
            // 
            // optFromFile
            // 
            this.optFromFile.Location = new System.Drawing.Point(15, 78);
            this.optFromFile.Name = "optFromFile";
            this.optFromFile.Size = new System.Drawing.Size(270, 24);
            this.optFromFile.TabIndex = 2;
            this.optFromFile.Text = "Diagram from a file";
            // 
            // cmdOk
            // 
            this.cmdOk.Location = new System.Drawing.Point(156, 132);
            this.cmdOk.Name = "cmdOk";
            this.cmdOk.Size = new System.Drawing.Size(75, 25);
            this.cmdOk.TabIndex = 1;
            this.cmdOk.Text = "OK";
            this.cmdOk.Click += new System.EventHandler(this.cmdOk_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Location = new System.Drawing.Point(237, 132);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 25);
            this.cmdCancel.TabIndex = 2;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // frmChoiceOptionsPreStartForm
            // 
            this.AcceptButton = this.cmdOk;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(324, 169);
            this.Controls.Add(this.fraOptions);
            this.Controls.Add(this.cmdOk);
            this.Controls.Add(this.cmdCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmChoiceOptionsPreStartForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PLC Editor";
            this.fraOptions.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.GroupBox fraOptions;
        private System.Windows.Forms.RadioButton optNewDiagram;
        private System.Windows.Forms.RadioButton optFromSystem;
        private System.Windows.Forms.RadioButton optFromFile;
        private System.Windows.Forms.Button cmdOk;
        private System.Windows.Forms.Button cmdCancel;
    }
}
