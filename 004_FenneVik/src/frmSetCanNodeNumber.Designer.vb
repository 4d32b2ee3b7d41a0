<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetCanNodeNumber
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.fraConfig = New System.Windows.Forms.GroupBox
		Me.fraTablePanel = New System.Windows.Forms.TableLayoutPanel
		Me.fraConfig1_2 = New System.Windows.Forms.Panel
		Me.lblNodeNo_0 = New System.Windows.Forms.Label
		Me._txtCanOpenConfig_0 = New System.Windows.Forms.TextBox
		Me.lblNodeNo_1 = New System.Windows.Forms.Label
		Me._txtCanOpenConfig_1 = New System.Windows.Forms.TextBox
		Me.fraReset = New System.Windows.Forms.Panel
		Me.lblResetText = New System.Windows.Forms.Label
		Me.fraSaveClose = New System.Windows.Forms.Panel
		Me.cmdClose = New System.Windows.Forms.Button
		Me.fraConfig3_4 = New System.Windows.Forms.Panel
		Me._txtCanOpenConfig_3 = New System.Windows.Forms.TextBox
		Me.lblNodeNo_2 = New System.Windows.Forms.Label
		Me.lblNodeNo_3 = New System.Windows.Forms.Label
		Me._txtCanOpenConfig_2 = New System.Windows.Forms.TextBox
		Me.fraConfig.SuspendLayout()
		Me.fraTablePanel.SuspendLayout()
		Me.fraConfig1_2.SuspendLayout()
		Me.fraReset.SuspendLayout()
		Me.fraSaveClose.SuspendLayout()
		Me.fraConfig3_4.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraConfig
		'
		Me.fraConfig.AutoSize = True
		Me.fraConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.fraConfig.Controls.Add(Me.fraTablePanel)
		Me.fraConfig.Location = New System.Drawing.Point(2, 2)
		Me.fraConfig.Name = "fraConfig"
		Me.fraConfig.Size = New System.Drawing.Size(256, 212)
		Me.fraConfig.TabIndex = 4
		Me.fraConfig.TabStop = False
		Me.fraConfig.Text = "Configuration"
		'
		'fraTablePanel
		'
		Me.fraTablePanel.AutoSize = True
		Me.fraTablePanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.fraTablePanel.ColumnCount = 1
		Me.fraTablePanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.fraTablePanel.Controls.Add(Me.fraConfig1_2, 0, 0)
		Me.fraTablePanel.Controls.Add(Me.fraReset, 0, 2)
		Me.fraTablePanel.Controls.Add(Me.fraSaveClose, 0, 3)
		Me.fraTablePanel.Controls.Add(Me.fraConfig3_4, 0, 1)
		Me.fraTablePanel.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fraTablePanel.Location = New System.Drawing.Point(3, 16)
		Me.fraTablePanel.Name = "fraTablePanel"
		Me.fraTablePanel.RowCount = 4
		Me.fraTablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.fraTablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.fraTablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.fraTablePanel.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.fraTablePanel.Size = New System.Drawing.Size(250, 193)
		Me.fraTablePanel.TabIndex = 7
		'
		'fraConfig1_2
		'
		Me.fraConfig1_2.Controls.Add(Me.lblNodeNo_0)
		Me.fraConfig1_2.Controls.Add(Me._txtCanOpenConfig_0)
		Me.fraConfig1_2.Controls.Add(Me.lblNodeNo_1)
		Me.fraConfig1_2.Controls.Add(Me._txtCanOpenConfig_1)
		Me.fraConfig1_2.Location = New System.Drawing.Point(3, 3)
		Me.fraConfig1_2.Name = "fraConfig1_2"
		Me.fraConfig1_2.Size = New System.Drawing.Size(244, 61)
		Me.fraConfig1_2.TabIndex = 8
		'
		'lblNodeNo_0
		'
		Me.lblNodeNo_0.AutoSize = True
		Me.lblNodeNo_0.BackColor = System.Drawing.SystemColors.Control
		Me.lblNodeNo_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNodeNo_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNodeNo_0.Location = New System.Drawing.Point(6, 10)
		Me.lblNodeNo_0.Name = "lblNodeNo_0"
		Me.lblNodeNo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNodeNo_0.Size = New System.Drawing.Size(135, 13)
		Me.lblNodeNo_0.TabIndex = 54
		Me.lblNodeNo_0.Text = "Knotennummer ($NODEID)"
		'
		'_txtCanOpenConfig_0
		'
		Me._txtCanOpenConfig_0.AcceptsReturn = True
		Me._txtCanOpenConfig_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCanOpenConfig_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCanOpenConfig_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCanOpenConfig_0.Location = New System.Drawing.Point(175, 7)
		Me._txtCanOpenConfig_0.MaxLength = 0
		Me._txtCanOpenConfig_0.Name = "_txtCanOpenConfig_0"
		Me._txtCanOpenConfig_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCanOpenConfig_0.Size = New System.Drawing.Size(41, 20)
		Me._txtCanOpenConfig_0.TabIndex = 53
		Me._txtCanOpenConfig_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblNodeNo_1
		'
		Me.lblNodeNo_1.AutoSize = True
		Me.lblNodeNo_1.BackColor = System.Drawing.SystemColors.Control
		Me.lblNodeNo_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNodeNo_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNodeNo_1.Location = New System.Drawing.Point(6, 40)
		Me.lblNodeNo_1.Name = "lblNodeNo_1"
		Me.lblNodeNo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNodeNo_1.Size = New System.Drawing.Size(135, 13)
		Me.lblNodeNo_1.TabIndex = 56
		Me.lblNodeNo_1.Text = "Knotennummer ($NODEID)"
		'
		'_txtCanOpenConfig_1
		'
		Me._txtCanOpenConfig_1.AcceptsReturn = True
		Me._txtCanOpenConfig_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCanOpenConfig_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCanOpenConfig_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCanOpenConfig_1.Location = New System.Drawing.Point(175, 33)
		Me._txtCanOpenConfig_1.MaxLength = 0
		Me._txtCanOpenConfig_1.Name = "_txtCanOpenConfig_1"
		Me._txtCanOpenConfig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCanOpenConfig_1.Size = New System.Drawing.Size(41, 20)
		Me._txtCanOpenConfig_1.TabIndex = 55
		Me._txtCanOpenConfig_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'fraReset
		'
		Me.fraReset.Controls.Add(Me.lblResetText)
		Me.fraReset.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fraReset.Location = New System.Drawing.Point(3, 130)
		Me.fraReset.Name = "fraReset"
		Me.fraReset.Size = New System.Drawing.Size(244, 21)
		Me.fraReset.TabIndex = 9
		'
		'lblResetText
		'
		Me.lblResetText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblResetText.AutoSize = True
		Me.lblResetText.ForeColor = System.Drawing.Color.Red
		Me.lblResetText.Location = New System.Drawing.Point(140, 5)
		Me.lblResetText.Name = "lblResetText"
		Me.lblResetText.Size = New System.Drawing.Size(74, 13)
		Me.lblResetText.TabIndex = 1
		Me.lblResetText.Text = "Reset needed"
		'
		'fraSaveClose
		'
		Me.fraSaveClose.Controls.Add(Me.cmdClose)
		Me.fraSaveClose.Location = New System.Drawing.Point(3, 157)
		Me.fraSaveClose.Name = "fraSaveClose"
		Me.fraSaveClose.Size = New System.Drawing.Size(244, 33)
		Me.fraSaveClose.TabIndex = 6
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(154, 6)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(75, 23)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'fraConfig3_4
		'
		Me.fraConfig3_4.AutoSize = True
		Me.fraConfig3_4.Controls.Add(Me._txtCanOpenConfig_3)
		Me.fraConfig3_4.Controls.Add(Me.lblNodeNo_2)
		Me.fraConfig3_4.Controls.Add(Me.lblNodeNo_3)
		Me.fraConfig3_4.Controls.Add(Me._txtCanOpenConfig_2)
		Me.fraConfig3_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.fraConfig3_4.Location = New System.Drawing.Point(3, 70)
		Me.fraConfig3_4.Name = "fraConfig3_4"
		Me.fraConfig3_4.Size = New System.Drawing.Size(244, 54)
		Me.fraConfig3_4.TabIndex = 10
		'
		'_txtCanOpenConfig_3
		'
		Me._txtCanOpenConfig_3.AcceptsReturn = True
		Me._txtCanOpenConfig_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtCanOpenConfig_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCanOpenConfig_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCanOpenConfig_3.Location = New System.Drawing.Point(175, 31)
		Me._txtCanOpenConfig_3.MaxLength = 0
		Me._txtCanOpenConfig_3.Name = "_txtCanOpenConfig_3"
		Me._txtCanOpenConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCanOpenConfig_3.Size = New System.Drawing.Size(41, 20)
		Me._txtCanOpenConfig_3.TabIndex = 59
		Me._txtCanOpenConfig_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblNodeNo_2
		'
		Me.lblNodeNo_2.AutoSize = True
		Me.lblNodeNo_2.BackColor = System.Drawing.SystemColors.Control
		Me.lblNodeNo_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNodeNo_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNodeNo_2.Location = New System.Drawing.Point(7, 9)
		Me.lblNodeNo_2.Name = "lblNodeNo_2"
		Me.lblNodeNo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNodeNo_2.Size = New System.Drawing.Size(135, 13)
		Me.lblNodeNo_2.TabIndex = 58
		Me.lblNodeNo_2.Text = "Knotennummer ($NODEID)"
		'
		'lblNodeNo_3
		'
		Me.lblNodeNo_3.AutoSize = True
		Me.lblNodeNo_3.BackColor = System.Drawing.SystemColors.Control
		Me.lblNodeNo_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNodeNo_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNodeNo_3.Location = New System.Drawing.Point(7, 35)
		Me.lblNodeNo_3.Name = "lblNodeNo_3"
		Me.lblNodeNo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNodeNo_3.Size = New System.Drawing.Size(135, 13)
		Me.lblNodeNo_3.TabIndex = 60
		Me.lblNodeNo_3.Text = "Knotennummer ($NODEID)"
		'
		'_txtCanOpenConfig_2
		'
		Me._txtCanOpenConfig_2.AcceptsReturn = True
		Me._txtCanOpenConfig_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCanOpenConfig_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCanOpenConfig_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCanOpenConfig_2.Location = New System.Drawing.Point(175, 6)
		Me._txtCanOpenConfig_2.MaxLength = 0
		Me._txtCanOpenConfig_2.Name = "_txtCanOpenConfig_2"
		Me._txtCanOpenConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCanOpenConfig_2.Size = New System.Drawing.Size(41, 20)
		Me._txtCanOpenConfig_2.TabIndex = 57
		Me._txtCanOpenConfig_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'frmSetCanNodeNumber
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.ClientSize = New System.Drawing.Size(260, 216)
		Me.Controls.Add(Me.fraConfig)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSetCanNodeNumber"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Setup Of CanNodeNumber"
		Me.fraConfig.ResumeLayout(False)
		Me.fraConfig.PerformLayout()
		Me.fraTablePanel.ResumeLayout(False)
		Me.fraTablePanel.PerformLayout()
		Me.fraConfig1_2.ResumeLayout(False)
		Me.fraConfig1_2.PerformLayout()
		Me.fraReset.ResumeLayout(False)
		Me.fraReset.PerformLayout()
		Me.fraSaveClose.ResumeLayout(False)
		Me.fraConfig3_4.ResumeLayout(False)
		Me.fraConfig3_4.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents fraConfig As System.Windows.Forms.GroupBox
	Friend WithEvents fraTablePanel As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents fraConfig1_2 As System.Windows.Forms.Panel
	Public WithEvents lblNodeNo_0 As System.Windows.Forms.Label
	Public WithEvents _txtCanOpenConfig_0 As System.Windows.Forms.TextBox
	Public WithEvents lblNodeNo_1 As System.Windows.Forms.Label
	Public WithEvents _txtCanOpenConfig_1 As System.Windows.Forms.TextBox
	Friend WithEvents fraReset As System.Windows.Forms.Panel
	Friend WithEvents lblResetText As System.Windows.Forms.Label
	Friend WithEvents fraSaveClose As System.Windows.Forms.Panel
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents fraConfig3_4 As System.Windows.Forms.Panel
	Public WithEvents _txtCanOpenConfig_3 As System.Windows.Forms.TextBox
	Public WithEvents lblNodeNo_2 As System.Windows.Forms.Label
	Public WithEvents lblNodeNo_3 As System.Windows.Forms.Label
	Public WithEvents _txtCanOpenConfig_2 As System.Windows.Forms.TextBox
#End Region
End Class
