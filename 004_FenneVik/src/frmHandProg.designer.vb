<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHandProg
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
	Public WithEvents cmdSetLevelID As System.Windows.Forms.Button
	Public WithEvents cmdSendConfigData As System.Windows.Forms.Button
	Public WithEvents cmdDownload As System.Windows.Forms.Button
	Public WithEvents lblUserSWVersionCapt As System.Windows.Forms.Label
	Public WithEvents lblUserSWVersion As System.Windows.Forms.Label
	Public WithEvents lblSWVersion As System.Windows.Forms.Label
	Public WithEvents lblHWVersion As System.Windows.Forms.Label
	Public WithEvents lblSWVersionCapt As System.Windows.Forms.Label
	Public WithEvents lblHWVersionCapt As System.Windows.Forms.Label
	Public WithEvents fraDataSet As System.Windows.Forms.GroupBox
	Public WithEvents cmdGetData As System.Windows.Forms.Button
	Public WithEvents cmdSendData As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents lblHPVersion As System.Windows.Forms.Label
	Public WithEvents lblConnect As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdSetLevelID = New System.Windows.Forms.Button
		Me.cmdSendConfigData = New System.Windows.Forms.Button
		Me.cmdDownload = New System.Windows.Forms.Button
		Me.fraDataSet = New System.Windows.Forms.GroupBox
		Me.lblUserSWVersionCapt = New System.Windows.Forms.Label
		Me.lblUserSWVersion = New System.Windows.Forms.Label
		Me.lblSWVersion = New System.Windows.Forms.Label
		Me.lblHWVersion = New System.Windows.Forms.Label
		Me.lblSWVersionCapt = New System.Windows.Forms.Label
		Me.lblHWVersionCapt = New System.Windows.Forms.Label
		Me.cmdGetData = New System.Windows.Forms.Button
		Me.cmdSendData = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.lblHPVersion = New System.Windows.Forms.Label
		Me.lblConnect = New System.Windows.Forms.Label
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.fraDataSet.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdSetLevelID.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSetLevelID.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSetLevelID.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSetLevelID.Location = New System.Drawing.Point(279, 4)
		Me.cmdSetLevelID.Name = "cmdSetLevelID"
		Me.cmdSetLevelID.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSetLevelID.Size = New System.Drawing.Size(193, 25)
		Me.cmdSetLevelID.TabIndex = 12
		Me.cmdSetLevelID.Text = "Set Level and ID"
		Me.cmdSetLevelID.UseVisualStyleBackColor = False
		Me.cmdSendConfigData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSendConfigData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSendConfigData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSendConfigData.Location = New System.Drawing.Point(279, 88)
		Me.cmdSendConfigData.Name = "cmdSendConfigData"
		Me.cmdSendConfigData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSendConfigData.Size = New System.Drawing.Size(193, 25)
		Me.cmdSendConfigData.TabIndex = 11
		Me.cmdSendConfigData.Text = "Send Data of Configuration"
		Me.cmdSendConfigData.UseVisualStyleBackColor = False
		Me.cmdDownload.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDownload.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDownload.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDownload.Location = New System.Drawing.Point(279, 32)
		Me.cmdDownload.Name = "cmdDownload"
		Me.cmdDownload.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDownload.Size = New System.Drawing.Size(193, 25)
		Me.cmdDownload.TabIndex = 10
		Me.cmdDownload.Text = "Progamm to HP"
		Me.cmdDownload.UseVisualStyleBackColor = False
		Me.fraDataSet.BackColor = System.Drawing.SystemColors.Control
		Me.fraDataSet.Controls.Add(lblUserSWVersionCapt)
		Me.fraDataSet.Controls.Add(lblUserSWVersion)
		Me.fraDataSet.Controls.Add(lblSWVersion)
		Me.fraDataSet.Controls.Add(lblHWVersion)
		Me.fraDataSet.Controls.Add(lblSWVersionCapt)
		Me.fraDataSet.Controls.Add(lblHWVersionCapt)
		Me.fraDataSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDataSet.Location = New System.Drawing.Point(20, 64)
		Me.fraDataSet.Name = "fraDataSet"
		Me.fraDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDataSet.Size = New System.Drawing.Size(249, 81)
		Me.fraDataSet.TabIndex = 5
		Me.fraDataSet.TabStop = False
		Me.fraDataSet.Text = "Parameter Set Information"
		Me.lblUserSWVersionCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserSWVersionCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserSWVersionCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserSWVersionCapt.Location = New System.Drawing.Point(16, 60)
		Me.lblUserSWVersionCapt.Name = "lblUserSWVersionCapt"
		Me.lblUserSWVersionCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserSWVersionCapt.Size = New System.Drawing.Size(152, 13)
		Me.lblUserSWVersionCapt.TabIndex = 14
		Me.lblUserSWVersionCapt.Text = "User Software:"
		Me.lblUserSWVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblUserSWVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUserSWVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUserSWVersion.Location = New System.Drawing.Point(174, 60)
		Me.lblUserSWVersion.Name = "lblUserSWVersion"
		Me.lblUserSWVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUserSWVersion.Size = New System.Drawing.Size(59, 13)
		Me.lblUserSWVersion.TabIndex = 13
		Me.lblUserSWVersion.Text = "00.0.00"
		Me.lblSWVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblSWVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSWVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSWVersion.Location = New System.Drawing.Point(174, 40)
		Me.lblSWVersion.Name = "lblSWVersion"
		Me.lblSWVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSWVersion.Size = New System.Drawing.Size(63, 13)
		Me.lblSWVersion.TabIndex = 9
		Me.lblSWVersion.Text = "00.0.00"
		Me.lblHWVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblHWVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHWVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHWVersion.Location = New System.Drawing.Point(174, 20)
		Me.lblHWVersion.Name = "lblHWVersion"
		Me.lblHWVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHWVersion.Size = New System.Drawing.Size(63, 13)
		Me.lblHWVersion.TabIndex = 8
		Me.lblHWVersion.Text = "00.00"
		Me.lblSWVersionCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblSWVersionCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSWVersionCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSWVersionCapt.Location = New System.Drawing.Point(16, 40)
		Me.lblSWVersionCapt.Name = "lblSWVersionCapt"
		Me.lblSWVersionCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSWVersionCapt.Size = New System.Drawing.Size(152, 13)
		Me.lblSWVersionCapt.TabIndex = 7
		Me.lblSWVersionCapt.Text = "Software:"
		Me.lblHWVersionCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblHWVersionCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHWVersionCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHWVersionCapt.Location = New System.Drawing.Point(16, 20)
		Me.lblHWVersionCapt.Name = "lblHWVersionCapt"
		Me.lblHWVersionCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHWVersionCapt.Size = New System.Drawing.Size(148, 13)
		Me.lblHWVersionCapt.TabIndex = 6
		Me.lblHWVersionCapt.Text = "Hardware:"
		Me.cmdGetData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGetData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGetData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGetData.Location = New System.Drawing.Point(279, 116)
		Me.cmdGetData.Name = "cmdGetData"
		Me.cmdGetData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGetData.Size = New System.Drawing.Size(193, 25)
		Me.cmdGetData.TabIndex = 2
		Me.cmdGetData.Text = "Get Data"
		Me.cmdGetData.UseVisualStyleBackColor = False
		Me.cmdSendData.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSendData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSendData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSendData.Location = New System.Drawing.Point(279, 60)
		Me.cmdSendData.Name = "cmdSendData"
		Me.cmdSendData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSendData.Size = New System.Drawing.Size(193, 25)
		Me.cmdSendData.TabIndex = 1
		Me.cmdSendData.Text = "Send All Data"
		Me.cmdSendData.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(279, 156)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(193, 25)
		Me.cmdClose.TabIndex = 0
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.lblHPVersion.AutoSize = True
		Me.lblHPVersion.BackColor = System.Drawing.SystemColors.Control
		Me.lblHPVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHPVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHPVersion.Location = New System.Drawing.Point(160, 20)
		Me.lblHPVersion.Name = "lblHPVersion"
		Me.lblHPVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHPVersion.Size = New System.Drawing.Size(72, 13)
		Me.lblHPVersion.TabIndex = 4
		Me.lblHPVersion.Text = "Programmer 2"
		Me.lblConnect.AutoSize = True
		Me.lblConnect.BackColor = System.Drawing.SystemColors.Control
		Me.lblConnect.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConnect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblConnect.Location = New System.Drawing.Point(20, 20)
		Me.lblConnect.Name = "lblConnect"
		Me.lblConnect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConnect.Size = New System.Drawing.Size(74, 13)
		Me.lblConnect.TabIndex = 3
		Me.lblConnect.Text = "Connected to:"
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(476, 191)
		Me.Controls.Add(cmdSetLevelID)
		Me.Controls.Add(cmdSendConfigData)
		Me.Controls.Add(cmdDownload)
		Me.Controls.Add(fraDataSet)
		Me.Controls.Add(cmdGetData)
		Me.Controls.Add(cmdSendData)
		Me.Controls.Add(cmdClose)
		Me.Controls.Add(lblHPVersion)
		Me.Controls.Add(lblConnect)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProvider1.SetHelpKeyword(Me, "26020")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(76, 101)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHandProg"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Handprogrammer"
		Me.fraDataSet.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region 
End Class
