<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMemory

	#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents _optMemory_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optMemory_0 As System.Windows.Forms.RadioButton
	Public WithEvents txtAddress As System.Windows.Forms.TextBox
	Public WithEvents cmdUpdate As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents picMemory As System.Windows.Forms.Panel
	Public WithEvents lstMemory As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.picMemory = New System.Windows.Forms.Panel
		Me.cmdCopy = New System.Windows.Forms.Button
		Me.Command1 = New System.Windows.Forms.Button
		Me._optMemory_1 = New System.Windows.Forms.RadioButton
		Me._optMemory_0 = New System.Windows.Forms.RadioButton
		Me.txtAddress = New System.Windows.Forms.TextBox
		Me.cmdUpdate = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lstMemory = New System.Windows.Forms.ListBox
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.optMemory = New FenneVik.RadioButtonArray()
		Me.picMemory.SuspendLayout()
		Me.SuspendLayout()
		' 
		'picMemory
		' 
		Me.picMemory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.picMemory.BackColor = System.Drawing.SystemColors.Control
		Me.picMemory.Controls.Add(Me.cmdCopy)
		Me.picMemory.Controls.Add(Me.Command1)
		Me.picMemory.Controls.Add(Me._optMemory_1)
		Me.picMemory.Controls.Add(Me._optMemory_0)
		Me.picMemory.Controls.Add(Me.txtAddress)
		Me.picMemory.Controls.Add(Me.cmdUpdate)
		Me.picMemory.Controls.Add(Me.cmdClose)
		Me.picMemory.Cursor = System.Windows.Forms.Cursors.Default
		Me.picMemory.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picMemory.Location = New System.Drawing.Point(8, 195)
		Me.picMemory.Name = "picMemory"
		Me.picMemory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picMemory.Size = New System.Drawing.Size(285, 82)
		Me.picMemory.TabIndex = 1
		Me.picMemory.TabStop = True
		' 
		'cmdCopy
		' 
		Me.cmdCopy.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCopy.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCopy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCopy.Location = New System.Drawing.Point(204, 8)
		Me.cmdCopy.Name = "cmdCopy"
		Me.cmdCopy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCopy.Size = New System.Drawing.Size(80, 22)
		Me.cmdCopy.TabIndex = 7
		Me.cmdCopy.Text = "Copy"
		Me.cmdCopy.UseVisualStyleBackColor = False
		' 
		'Command1
		' 
		Me.Command1.BackColor = System.Drawing.SystemColors.Control
		Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.Location = New System.Drawing.Point(169, 8)
		Me.Command1.Name = "Command1"
		Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Command1.Size = New System.Drawing.Size(29, 22)
		Me.Command1.TabIndex = 6
		Me.Command1.Text = "Command1"
		Me.Command1.UseVisualStyleBackColor = False
		Me.Command1.Visible = False
		' 
		'_optMemory_1
		' 
		Me._optMemory_1.BackColor = System.Drawing.SystemColors.Control
		Me._optMemory_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMemory_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMemory.SetIndex(Me._optMemory_1, Nothing)
		Me._optMemory_1.Location = New System.Drawing.Point(87, 26)
		Me._optMemory_1.Name = "_optMemory_1"
		Me._optMemory_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMemory_1.Size = New System.Drawing.Size(85, 21)
		Me._optMemory_1.TabIndex = 3
		Me._optMemory_1.TabStop = True
		Me._optMemory_1.Text = "EEPROM"
		Me._optMemory_1.UseVisualStyleBackColor = False
		' 
		'_optMemory_0
		' 
		Me._optMemory_0.BackColor = System.Drawing.SystemColors.Control
		Me._optMemory_0.Checked = True
		Me._optMemory_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optMemory_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMemory.SetIndex(Me._optMemory_0, Nothing)
		Me._optMemory_0.Location = New System.Drawing.Point(87, 4)
		Me._optMemory_0.Name = "_optMemory_0"
		Me._optMemory_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optMemory_0.Size = New System.Drawing.Size(85, 24)
		Me._optMemory_0.TabIndex = 2
		Me._optMemory_0.TabStop = True
		Me._optMemory_0.Text = "RAM/ROM"
		Me._optMemory_0.UseVisualStyleBackColor = False
		' 
		'txtAddress
		' 
		Me.txtAddress.AcceptsReturn = True
		Me.txtAddress.BackColor = System.Drawing.SystemColors.Window
		Me.txtAddress.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAddress.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAddress.Location = New System.Drawing.Point(4, 8)
		Me.txtAddress.MaxLength = 0
		Me.txtAddress.Name = "txtAddress"
		Me.txtAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAddress.Size = New System.Drawing.Size(77, 20)
		Me.txtAddress.TabIndex = 1
		Me.txtAddress.Text = "Text1"
		' 
		'cmdUpdate
		' 
		Me.cmdUpdate.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUpdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUpdate.Location = New System.Drawing.Point(204, 32)
		Me.cmdUpdate.Name = "cmdUpdate"
		Me.cmdUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdUpdate.Size = New System.Drawing.Size(80, 22)
		Me.cmdUpdate.TabIndex = 4
		Me.cmdUpdate.Text = "Update"
		Me.cmdUpdate.UseVisualStyleBackColor = False
		' 
		'cmdClose
		' 
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(204, 56)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(80, 22)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		' 
		'lstMemory
		' 
		Me.lstMemory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.lstMemory.BackColor = System.Drawing.SystemColors.Window
		Me.lstMemory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lstMemory.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstMemory.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstMemory.HorizontalScrollbar = True
		Me.lstMemory.Location = New System.Drawing.Point(8, 3)
		Me.lstMemory.Name = "lstMemory"
		Me.lstMemory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstMemory.Size = New System.Drawing.Size(283, 184)
		Me.lstMemory.TabIndex = 0
		' 
		'frmMemory
		' 
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(297, 280)
		Me.Controls.Add(Me.picMemory)
		Me.Controls.Add(Me.lstMemory)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(4, 23)
		Me.Name = "frmMemory"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
		Me.Text = "Show Memory"
		Me.picMemory.ResumeLayout(False)
		Me.picMemory.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents optMemory As FenneVik.RadioButtonArray
	Public WithEvents cmdCopy As System.Windows.Forms.Button
	#End Region
End Class
