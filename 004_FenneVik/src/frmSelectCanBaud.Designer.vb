<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectCanBaud
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents picIcon As System.Windows.Forms.PictureBox
	Public WithEvents cmbBaudrate As System.Windows.Forms.ComboBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents lblBaudInfo As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.picIcon = New System.Windows.Forms.PictureBox()
		Me.cmbBaudrate = New System.Windows.Forms.ComboBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.lblBaudInfo = New System.Windows.Forms.Label()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'picIcon
		'
		Me.picIcon.BackColor = System.Drawing.SystemColors.Control
		Me.picIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.picIcon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picIcon.Location = New System.Drawing.Point(8, 28)
		Me.picIcon.Name = "picIcon"
		Me.picIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picIcon.Size = New System.Drawing.Size(41, 41)
		Me.picIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picIcon.TabIndex = 4
		Me.picIcon.TabStop = False
		'
		'cmbBaudrate
		'
		Me.cmbBaudrate.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBaudrate.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbBaudrate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBaudrate.Location = New System.Drawing.Point(130, 100)
		Me.cmbBaudrate.Name = "cmbBaudrate"
		Me.cmbBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBaudrate.Size = New System.Drawing.Size(85, 21)
		Me.cmbBaudrate.TabIndex = 2
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(188, 132)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(89, 21)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(68, 132)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(89, 21)
		Me.cmdOk.TabIndex = 0
		Me.cmdOk.Text = "Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'lblBaudInfo
		'
		Me.lblBaudInfo.BackColor = System.Drawing.Color.Transparent
		Me.lblBaudInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBaudInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBaudInfo.Location = New System.Drawing.Point(48, 8)
		Me.lblBaudInfo.Name = "lblBaudInfo"
		Me.lblBaudInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBaudInfo.Size = New System.Drawing.Size(289, 85)
		Me.lblBaudInfo.TabIndex = 3
		Me.lblBaudInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'frmSelectCanBaud
		'
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(344, 163)
		Me.Controls.Add(Me.picIcon)
		Me.Controls.Add(Me.cmbBaudrate)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.lblBaudInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProvider1.SetHelpKeyword(Me, "15130")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSelectCanBaud"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowIcon = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Select CAN Baudrate"
		CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
End Class
