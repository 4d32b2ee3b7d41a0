<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOvChangeIndication
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler Load, AddressOf frmOvChangeIndication_Load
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
	Public WithEvents txtMax As System.Windows.Forms.TextBox
	Public WithEvents txtMin As System.Windows.Forms.TextBox
	Public WithEvents txtParam As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents lblUnitMax As System.Windows.Forms.Label
	Public WithEvents lblUnitMin As System.Windows.Forms.Label
	Public WithEvents lblParamName As System.Windows.Forms.Label
	Public WithEvents lblMax As System.Windows.Forms.Label
	Public WithEvents lblMin As System.Windows.Forms.Label
	Public WithEvents lblParam As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMax = New System.Windows.Forms.TextBox
        Me.txtMin = New System.Windows.Forms.TextBox
        Me.txtParam = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.lblUnitMax = New System.Windows.Forms.Label
        Me.lblUnitMin = New System.Windows.Forms.Label
        Me.lblParamName = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.lblParam = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'txtMax
        '
        Me.txtMax.AcceptsReturn = True
        Me.txtMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMax.Location = New System.Drawing.Point(96, 72)
        Me.txtMax.MaxLength = 0
        Me.txtMax.Name = "txtMax"
        Me.txtMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMax.Size = New System.Drawing.Size(69, 20)
        Me.txtMax.TabIndex = 2
        '
        'txtMin
        '
        Me.txtMin.AcceptsReturn = True
        Me.txtMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMin.Location = New System.Drawing.Point(96, 44)
        Me.txtMin.MaxLength = 0
        Me.txtMin.Name = "txtMin"
        Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMin.Size = New System.Drawing.Size(69, 20)
        Me.txtMin.TabIndex = 1
        '
        'txtParam
        '
        Me.txtParam.AcceptsReturn = True
        Me.txtParam.BackColor = System.Drawing.SystemColors.Window
        Me.txtParam.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtParam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtParam.Location = New System.Drawing.Point(96, 16)
        Me.txtParam.MaxLength = 0
        Me.txtParam.Name = "txtParam"
        Me.txtParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtParam.Size = New System.Drawing.Size(69, 20)
        Me.txtParam.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(180, 116)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(101, 21)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Abbruch"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(24, 116)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(101, 21)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'lblUnitMax
        '
        Me.lblUnitMax.AutoSize = True
        Me.lblUnitMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitMax.Location = New System.Drawing.Point(176, 76)
        Me.lblUnitMax.Name = "lblUnitMax"
        Me.lblUnitMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitMax.Size = New System.Drawing.Size(39, 13)
        Me.lblUnitMax.TabIndex = 10
        Me.lblUnitMax.Text = "Einheit"
        '
        'lblUnitMin
        '
        Me.lblUnitMin.AutoSize = True
        Me.lblUnitMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblUnitMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUnitMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUnitMin.Location = New System.Drawing.Point(176, 48)
        Me.lblUnitMin.Name = "lblUnitMin"
        Me.lblUnitMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUnitMin.Size = New System.Drawing.Size(39, 13)
        Me.lblUnitMin.TabIndex = 9
        Me.lblUnitMin.Text = "Einheit"
        '
        'lblParamName
        '
        Me.lblParamName.AutoSize = True
        Me.lblParamName.BackColor = System.Drawing.SystemColors.Control
        Me.lblParamName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParamName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParamName.Location = New System.Drawing.Point(176, 20)
        Me.lblParamName.Name = "lblParamName"
        Me.lblParamName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParamName.Size = New System.Drawing.Size(35, 13)
        Me.lblParamName.TabIndex = 8
        Me.lblParamName.Text = "Name"
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMax.Location = New System.Drawing.Point(8, 76)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMax.Size = New System.Drawing.Size(68, 13)
        Me.lblMax.TabIndex = 7
        Me.lblMax.Text = "Maximalwert:"
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMin.Location = New System.Drawing.Point(8, 48)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMin.Size = New System.Drawing.Size(65, 13)
        Me.lblMin.TabIndex = 6
        Me.lblMin.Text = "Minimalwert:"
        '
        'lblParam
        '
        Me.lblParam.AutoSize = True
        Me.lblParam.BackColor = System.Drawing.SystemColors.Control
        Me.lblParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblParam.Location = New System.Drawing.Point(8, 20)
        Me.lblParam.Name = "lblParam"
        Me.lblParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblParam.Size = New System.Drawing.Size(58, 13)
        Me.lblParam.TabIndex = 5
        Me.lblParam.Text = "Parameter:"
        '
        'frmOvChangeIndication
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(305, 150)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtMax)
        Me.Controls.Add(Me.txtMin)
        Me.Controls.Add(Me.txtParam)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.lblUnitMax)
        Me.Controls.Add(Me.lblUnitMin)
        Me.Controls.Add(Me.lblParamName)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.lblMin)
        Me.Controls.Add(Me.lblParam)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpProvider1.SetHelpKeyword(Me, "17071")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(255, 206)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOvChangeIndication"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Anzeige ändern"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region 
End Class
