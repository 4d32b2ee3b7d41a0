<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSetTrigger
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cmbTriggerSource.SelectedIndexChanged, AddressOf cmbTriggerSource_SelectedIndexChanged
		AddHandler txtLevel.KeyPress, AddressOf txtLevel_KeyPress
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmbTriggerSource As System.Windows.Forms.ComboBox
	Public WithEvents txtLevel As System.Windows.Forms.TextBox
	Public WithEvents lblTriggerParam As System.Windows.Forms.Label
	Public WithEvents lblLevelUnit As System.Windows.Forms.Label
	Public WithEvents lblLevel As System.Windows.Forms.Label
	Public WithEvents lblChannel As System.Windows.Forms.Label
	Public WithEvents fraTriggerSource As System.Windows.Forms.GroupBox
	Public WithEvents _optTriggerEdge_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optTriggerEdge_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraTriggerEdge As System.Windows.Forms.GroupBox
	Public WithEvents chkTriggerEnabled As System.Windows.Forms.CheckBox
    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fraTriggerSource = New System.Windows.Forms.GroupBox()
        Me.cmbTriggerSource = New System.Windows.Forms.ComboBox()
        Me.txtLevel = New System.Windows.Forms.TextBox()
        Me.lblTriggerParam = New System.Windows.Forms.Label()
        Me.lblLevelUnit = New System.Windows.Forms.Label()
        Me.lblLevel = New System.Windows.Forms.Label()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.fraTriggerEdge = New System.Windows.Forms.GroupBox()
        Me._optTriggerEdge_1 = New System.Windows.Forms.RadioButton()
        Me._optTriggerEdge_0 = New System.Windows.Forms.RadioButton()
        Me.chkTriggerEnabled = New System.Windows.Forms.CheckBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.optTriggerEdge = New FenneVik.RadioButtonArray()
        Me.fraTriggerSource.SuspendLayout()
        Me.fraTriggerEdge.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(220, 168)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(65, 25)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'fraTriggerSource
        '
        Me.fraTriggerSource.BackColor = System.Drawing.SystemColors.Control
        Me.fraTriggerSource.Controls.Add(Me.cmbTriggerSource)
        Me.fraTriggerSource.Controls.Add(Me.txtLevel)
        Me.fraTriggerSource.Controls.Add(Me.lblTriggerParam)
        Me.fraTriggerSource.Controls.Add(Me.lblLevelUnit)
        Me.fraTriggerSource.Controls.Add(Me.lblLevel)
        Me.fraTriggerSource.Controls.Add(Me.lblChannel)
        Me.fraTriggerSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTriggerSource.Location = New System.Drawing.Point(8, 36)
        Me.fraTriggerSource.Name = "fraTriggerSource"
        Me.fraTriggerSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTriggerSource.Size = New System.Drawing.Size(281, 81)
        Me.fraTriggerSource.TabIndex = 4
        Me.fraTriggerSource.TabStop = False
        Me.fraTriggerSource.Text = "Trigger Source"
        '
        'cmbTriggerSource
        '
        Me.cmbTriggerSource.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTriggerSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbTriggerSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTriggerSource.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTriggerSource.Location = New System.Drawing.Point(64, 16)
        Me.cmbTriggerSource.Name = "cmbTriggerSource"
        Me.cmbTriggerSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbTriggerSource.Size = New System.Drawing.Size(37, 21)
        Me.cmbTriggerSource.TabIndex = 11
        '
        'txtLevel
        '
        Me.txtLevel.AcceptsReturn = True
        Me.txtLevel.BackColor = System.Drawing.SystemColors.Window
        Me.txtLevel.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLevel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLevel.Location = New System.Drawing.Point(64, 48)
        Me.txtLevel.MaxLength = 0
        Me.txtLevel.Name = "txtLevel"
        Me.txtLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLevel.Size = New System.Drawing.Size(57, 20)
        Me.txtLevel.TabIndex = 8
        '
        'lblTriggerParam
        '
        Me.lblTriggerParam.BackColor = System.Drawing.SystemColors.Control
        Me.lblTriggerParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTriggerParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTriggerParam.Location = New System.Drawing.Point(108, 20)
        Me.lblTriggerParam.Name = "lblTriggerParam"
        Me.lblTriggerParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTriggerParam.Size = New System.Drawing.Size(161, 17)
        Me.lblTriggerParam.TabIndex = 10
        '
        'lblLevelUnit
        '
        Me.lblLevelUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblLevelUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevelUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevelUnit.Location = New System.Drawing.Point(128, 52)
        Me.lblLevelUnit.Name = "lblLevelUnit"
        Me.lblLevelUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevelUnit.Size = New System.Drawing.Size(45, 13)
        Me.lblLevelUnit.TabIndex = 9
        '
        'lblLevel
        '
        Me.lblLevel.BackColor = System.Drawing.SystemColors.Control
        Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLevel.Location = New System.Drawing.Point(12, 52)
        Me.lblLevel.Name = "lblLevel"
        Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLevel.Size = New System.Drawing.Size(65, 17)
        Me.lblLevel.TabIndex = 7
        Me.lblLevel.Text = "Level:"
        '
        'lblChannel
        '
        Me.lblChannel.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChannel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblChannel.Location = New System.Drawing.Point(12, 20)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChannel.Size = New System.Drawing.Size(65, 13)
        Me.lblChannel.TabIndex = 6
        Me.lblChannel.Text = "Channel:"
        '
        'fraTriggerEdge
        '
        Me.fraTriggerEdge.BackColor = System.Drawing.SystemColors.Control
        Me.fraTriggerEdge.Controls.Add(Me._optTriggerEdge_1)
        Me.fraTriggerEdge.Controls.Add(Me._optTriggerEdge_0)
        Me.fraTriggerEdge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTriggerEdge.Location = New System.Drawing.Point(8, 128)
        Me.fraTriggerEdge.Name = "fraTriggerEdge"
        Me.fraTriggerEdge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTriggerEdge.Size = New System.Drawing.Size(173, 65)
        Me.fraTriggerEdge.TabIndex = 1
        Me.fraTriggerEdge.TabStop = False
        Me.fraTriggerEdge.Text = "Trigger Edge"
        '
        '_optTriggerEdge_1
        '
        Me._optTriggerEdge_1.BackColor = System.Drawing.SystemColors.Control
        Me._optTriggerEdge_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTriggerEdge_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTriggerEdge.SetIndex(Me._optTriggerEdge_1, Nothing)
        Me._optTriggerEdge_1.Location = New System.Drawing.Point(12, 40)
        Me._optTriggerEdge_1.Name = "_optTriggerEdge_1"
        Me._optTriggerEdge_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTriggerEdge_1.Size = New System.Drawing.Size(153, 17)
        Me._optTriggerEdge_1.TabIndex = 3
        Me._optTriggerEdge_1.TabStop = True
        Me._optTriggerEdge_1.Text = "Falling Edge"
        Me._optTriggerEdge_1.UseVisualStyleBackColor = False
        '
        '_optTriggerEdge_0
        '
        Me._optTriggerEdge_0.BackColor = System.Drawing.SystemColors.Control
        Me._optTriggerEdge_0.Checked = True
        Me._optTriggerEdge_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTriggerEdge_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTriggerEdge.SetIndex(Me._optTriggerEdge_0, Nothing)
        Me._optTriggerEdge_0.Location = New System.Drawing.Point(12, 20)
        Me._optTriggerEdge_0.Name = "_optTriggerEdge_0"
        Me._optTriggerEdge_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optTriggerEdge_0.Size = New System.Drawing.Size(149, 17)
        Me._optTriggerEdge_0.TabIndex = 2
        Me._optTriggerEdge_0.TabStop = True
        Me._optTriggerEdge_0.Text = "Rising Edge"
        Me._optTriggerEdge_0.UseVisualStyleBackColor = False
        '
        'chkTriggerEnabled
        '
        Me.chkTriggerEnabled.BackColor = System.Drawing.SystemColors.Control
        Me.chkTriggerEnabled.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTriggerEnabled.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTriggerEnabled.Location = New System.Drawing.Point(8, 8)
        Me.chkTriggerEnabled.Name = "chkTriggerEnabled"
        Me.chkTriggerEnabled.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTriggerEnabled.Size = New System.Drawing.Size(177, 17)
        Me.chkTriggerEnabled.TabIndex = 0
        Me.chkTriggerEnabled.Text = "Trigger Enabled"
        Me.chkTriggerEnabled.UseVisualStyleBackColor = False
        '
        'frmSetTrigger
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(295, 202)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.fraTriggerSource)
        Me.Controls.Add(Me.fraTriggerEdge)
        Me.Controls.Add(Me.chkTriggerEnabled)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "18080")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetTrigger"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trigger"
        Me.fraTriggerSource.ResumeLayout(False)
        Me.fraTriggerSource.PerformLayout()
        Me.fraTriggerEdge.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents optTriggerEdge As FenneVik.RadioButtonArray
#End Region
End Class
