<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSerialNumber
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler Load, AddressOf frmSerialNumber_Load
		AddHandler cmdOk.Click, AddressOf cmdOk_Click
		AddHandler txtSerialNumber.KeyPress, AddressOf txtSerialNumber_KeyPress
		AddHandler txtSerialNumber.Leave, AddressOf txtSerialNumber_Leave
		AddHandler txtSerialDate.Leave, AddressOf txtSerialDate_Leave
		AddHandler txtSerialDate.KeyPress, AddressOf txtSerialDate_KeyPress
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents txtSerialNumber As System.Windows.Forms.TextBox
	Public WithEvents txtSerialDate As System.Windows.Forms.TextBox
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
	Public WithEvents lblSerialDate As System.Windows.Forms.Label
	Public WithEvents ssSerie As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.ssSerie = New System.Windows.Forms.GroupBox()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.txtSerialDate = New System.Windows.Forms.TextBox()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.lblSerialDate = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ssSerie.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(220, 44)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Abbruch"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(220, 84)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(85, 21)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "Okay"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'ssSerie
        '
        Me.ssSerie.BackColor = System.Drawing.SystemColors.Control
        Me.ssSerie.Controls.Add(Me.txtSerialNumber)
        Me.ssSerie.Controls.Add(Me.txtSerialDate)
        Me.ssSerie.Controls.Add(Me.lblSerialNumber)
        Me.ssSerie.Controls.Add(Me.lblSerialDate)
        Me.ssSerie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssSerie.Location = New System.Drawing.Point(4, 16)
        Me.ssSerie.Name = "ssSerie"
        Me.ssSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ssSerie.Size = New System.Drawing.Size(201, 89)
        Me.ssSerie.TabIndex = 4
        Me.ssSerie.TabStop = False
        Me.ssSerie.Text = "Seriennummer"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.AcceptsReturn = True
        Me.txtSerialNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerialNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSerialNumber.Location = New System.Drawing.Point(96, 56)
        Me.txtSerialNumber.MaxLength = 0
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSerialNumber.Size = New System.Drawing.Size(73, 20)
        Me.txtSerialNumber.TabIndex = 1
        Me.txtSerialNumber.Text = "0"
        '
        'txtSerialDate
        '
        Me.txtSerialDate.AcceptsReturn = True
        Me.txtSerialDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtSerialDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSerialDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSerialDate.Location = New System.Drawing.Point(96, 20)
        Me.txtSerialDate.MaxLength = 0
        Me.txtSerialDate.Name = "txtSerialDate"
        Me.txtSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSerialDate.Size = New System.Drawing.Size(73, 20)
        Me.txtSerialDate.TabIndex = 0
        Me.txtSerialDate.Text = "0"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerialNumber.Location = New System.Drawing.Point(16, 60)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSerialNumber.Size = New System.Drawing.Size(74, 13)
        Me.lblSerialNumber.TabIndex = 6
        Me.lblSerialNumber.Text = "Seriennummer"
        '
        'lblSerialDate
        '
        Me.lblSerialDate.AutoSize = True
        Me.lblSerialDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerialDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerialDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSerialDate.Location = New System.Drawing.Point(16, 24)
        Me.lblSerialDate.Name = "lblSerialDate"
        Me.lblSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSerialDate.Size = New System.Drawing.Size(66, 13)
        Me.lblSerialDate.TabIndex = 5
        Me.lblSerialDate.Text = "Seriendatum"
        '
        'frmSerialNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(313, 121)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.ssSerie)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmSerialNumber"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.Text = "Seriennummer Steuergerät"
        Me.ssSerie.ResumeLayout(False)
        Me.ssSerie.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
End Class
