namespace WinDashboard.UserControls
{
	partial class UserPropertyGrid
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
			this.propertyGrid1 = new System.Windows.Forms.PropertyGrid();
			this.combo1 = new System.Windows.Forms.ComboBox();
			this.SuspendLayout();
			// 
			// propertyGrid1
			// 
			this.propertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.propertyGrid1.HelpVisible = false;
			this.propertyGrid1.LineColor = System.Drawing.SystemColors.ControlDark;
			this.propertyGrid1.Location = new System.Drawing.Point(0, 21);
			this.propertyGrid1.Name = "propertyGrid1";
			this.propertyGrid1.PropertySort = System.Windows.Forms.PropertySort.Categorized;
			this.propertyGrid1.Size = new System.Drawing.Size(181, 419);
			this.propertyGrid1.TabIndex = 11;
			this.propertyGrid1.PropertyValueChanged += new System.Windows.Forms.PropertyValueChangedEventHandler(this.propertyGrid1_PropertyValueChanged);
			// 
			// combo1
			// 
			this.combo1.BackColor = System.Drawing.SystemColors.Window;
			this.combo1.Cursor = System.Windows.Forms.Cursors.Default;
			this.combo1.Dock = System.Windows.Forms.DockStyle.Top;
			this.combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.combo1.ForeColor = System.Drawing.SystemColors.WindowText;
			this.combo1.Location = new System.Drawing.Point(0, 0);
			this.combo1.Name = "combo1";
			this.combo1.RightToLeft = System.Windows.Forms.RightToLeft.No;
			this.combo1.Size = new System.Drawing.Size(181, 21);
			this.combo1.Sorted = true;
			this.combo1.TabIndex = 12;
			this.combo1.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.combo1_DrawItem);
			this.combo1.SelectedIndexChanged += new System.EventHandler(this.combo1_SelectedIndexChanged);
			this.combo1.TextChanged += new System.EventHandler(this.combo1_TextChanged);
			this.combo1.Click += new System.EventHandler(this.combo1_Click);
			this.combo1.KeyDown += new System.Windows.Forms.KeyEventHandler(this.combo1_KeyDown);
			this.combo1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.combo1_MouseDown);
			// 
			// UserPropertyGrid
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.propertyGrid1);
			this.Controls.Add(this.combo1);
			this.Name = "UserPropertyGrid";
			this.Size = new System.Drawing.Size(181, 440);
			this.ResumeLayout(false);

		}

		internal System.Windows.Forms.PropertyGrid propertyGrid1;
	}
}
