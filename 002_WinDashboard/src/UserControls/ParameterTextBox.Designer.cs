using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace WinDashboard.UserControls;

partial class ParameterTextBox
{
	/// <summary>
	/// Required designer variable.
	/// </summary>
	private IContainer components = null;

	/// <summary>
	/// Clean up any resources being used.
	/// </summary>
	/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
	protected override void Dispose(bool disposing)
	{
		if (disposing && (components != null))
		{
			components.Dispose();
		}

		base.Dispose(disposing);
	}

	#region Component Designer generated code

	/// <summary> 
	/// Required method for Designer support - do not modify 
	/// the contents of this method with the code editor.
	/// </summary>
	private void InitializeComponent()
	{
		this.textBox1 = new System.Windows.Forms.TextBox();
		this.SuspendLayout();
		// 
		// textBox1
		// 
		this.textBox1.Font = new Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
		this.textBox1.Location = new Point(0, 1);
		this.textBox1.Name = "textBox1";
		this.textBox1.Size = new Size(102, 21);
		this.textBox1.TabIndex = 0;
		this.textBox1.MouseDown += new MouseEventHandler(this.textBox1_MouseDown);
		this.textBox1.MouseMove += new MouseEventHandler(this.textBox1_MouseMove);
		this.textBox1.MouseUp += new MouseEventHandler(this.textBox1_MouseUp);
		// 
		// ParameterTextBox
		// 
		this.Controls.Add(this.textBox1);
		this.ForeColor = Color.Black;
		this.Name = "ParameterTextBox";
		this.Size = new Size(104, 22);
		this.ResumeLayout(false);
		this.PerformLayout();
	}
	#endregion

	internal TextBox textBox1;
}
