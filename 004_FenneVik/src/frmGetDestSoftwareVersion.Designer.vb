<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGetDestSoftwareVersion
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
	Public WithEvents _optHelenos_9 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_8 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_7 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_6 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_5 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optHelenos_0 As System.Windows.Forms.RadioButton
	Public WithEvents _fraTarget_0 As System.Windows.Forms.GroupBox
	Public WithEvents _optPriamosBB_7 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_6 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_5 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamosBB_0 As System.Windows.Forms.RadioButton
	Public WithEvents _fraTarget_2 As System.Windows.Forms.GroupBox
	Public WithEvents _optPriamos_7 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_6 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_5 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optPriamos_0 As System.Windows.Forms.RadioButton
	Public WithEvents _fraTarget_1 As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents _optHardType_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optHardType_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optHardType_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraHardwareType As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._fraTarget_0 = New System.Windows.Forms.GroupBox()
        Me._optHelenos_9 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_8 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_7 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_6 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_5 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_4 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_3 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_2 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_1 = New System.Windows.Forms.RadioButton()
        Me._optHelenos_0 = New System.Windows.Forms.RadioButton()
        Me._fraTarget_2 = New System.Windows.Forms.GroupBox()
        Me._optPriamosBB_7 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_6 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_5 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_4 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_3 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_2 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_1 = New System.Windows.Forms.RadioButton()
        Me._optPriamosBB_0 = New System.Windows.Forms.RadioButton()
        Me._fraTarget_1 = New System.Windows.Forms.GroupBox()
        Me._optPriamos_7 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_6 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_5 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_4 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_3 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_2 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_1 = New System.Windows.Forms.RadioButton()
        Me._optPriamos_0 = New System.Windows.Forms.RadioButton()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.fraHardwareType = New System.Windows.Forms.GroupBox()
        Me._optHardType_2 = New System.Windows.Forms.RadioButton()
        Me._optHardType_1 = New System.Windows.Forms.RadioButton()
        Me._optHardType_0 = New System.Windows.Forms.RadioButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.fraTarget = New GroupBoxArray()
        Me.optHardType = New RadioButtonArray()
        Me.optHelenos = New RadioButtonArray()
        Me.optPriamos = New RadioButtonArray()
        Me.optPriamosBB = New RadioButtonArray()
        Me._fraTarget_0.SuspendLayout()
        Me._fraTarget_2.SuspendLayout()
        Me._fraTarget_1.SuspendLayout()
        Me.fraHardwareType.SuspendLayout()
        Me.SuspendLayout()
        '
        '_fraTarget_0
        '
        Me._fraTarget_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraTarget_0.Controls.Add(Me._optHelenos_9)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_8)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_7)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_6)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_5)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_4)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_3)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_2)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_1)
        Me._fraTarget_0.Controls.Add(Me._optHelenos_0)
        Me._fraTarget_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTarget.SetIndex(Me._fraTarget_0, Nothing)
        Me._fraTarget_0.Location = New System.Drawing.Point(140, 8)
        Me._fraTarget_0.Name = "_fraTarget_0"
        Me._fraTarget_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTarget_0.Size = New System.Drawing.Size(255, 285)
        Me._fraTarget_0.TabIndex = 5
        Me._fraTarget_0.TabStop = False
        Me._fraTarget_0.Text = "Ziel Software"
        '
        '_optHelenos_9
        '
        Me._optHelenos_9.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_9, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_9, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_9, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_9, Nothing)
        Me._optHelenos_9.Location = New System.Drawing.Point(24, 240)
        Me._optHelenos_9.Name = "_optHelenos_9"
        Me._optHelenos_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_9.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_9.TabIndex = 34
        Me._optHelenos_9.TabStop = True
        Me._optHelenos_9.Text = "29.1.04 Norbeck Rail"
        Me._optHelenos_9.UseVisualStyleBackColor = False
        '
        '_optHelenos_8
        '
        Me._optHelenos_8.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_8, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_8, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_8, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_8, Nothing)
        Me._optHelenos_8.Location = New System.Drawing.Point(24, 216)
        Me._optHelenos_8.Name = "_optHelenos_8"
        Me._optHelenos_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_8.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_8.TabIndex = 14
        Me._optHelenos_8.TabStop = True
        Me._optHelenos_8.Text = "18.0.06 Vorland Export"
        Me._optHelenos_8.UseVisualStyleBackColor = False
        '
        '_optHelenos_7
        '
        Me._optHelenos_7.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_7, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_7, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_7, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_7, Nothing)
        Me._optHelenos_7.Location = New System.Drawing.Point(24, 192)
        Me._optHelenos_7.Name = "_optHelenos_7"
        Me._optHelenos_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_7.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_7.TabIndex = 13
        Me._optHelenos_7.TabStop = True
        Me._optHelenos_7.Text = "17.1.08 Rentaria"
        Me._optHelenos_7.UseVisualStyleBackColor = False
        '
        '_optHelenos_6
        '
        Me._optHelenos_6.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_6, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_6, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_6, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_6, Nothing)
        Me._optHelenos_6.Location = New System.Drawing.Point(24, 168)
        Me._optHelenos_6.Name = "_optHelenos_6"
        Me._optHelenos_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_6.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_6.TabIndex = 12
        Me._optHelenos_6.TabStop = True
        Me._optHelenos_6.Text = "15.3.02 Belmar"
        Me._optHelenos_6.UseVisualStyleBackColor = False
        '
        '_optHelenos_5
        '
        Me._optHelenos_5.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_5, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_5, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_5, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_5, Nothing)
        Me._optHelenos_5.Location = New System.Drawing.Point(24, 144)
        Me._optHelenos_5.Name = "_optHelenos_5"
        Me._optHelenos_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_5.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_5.TabIndex = 11
        Me._optHelenos_5.TabStop = True
        Me._optHelenos_5.Text = "11.0.08 Zalnenor UK"
        Me._optHelenos_5.UseVisualStyleBackColor = False
        '
        '_optHelenos_4
        '
        Me._optHelenos_4.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_4, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_4, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_4, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_4, Nothing)
        Me._optHelenos_4.Location = New System.Drawing.Point(24, 120)
        Me._optHelenos_4.Name = "_optHelenos_4"
        Me._optHelenos_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_4.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_4.TabIndex = 10
        Me._optHelenos_4.TabStop = True
        Me._optHelenos_4.Text = "06.1.00 Orvik Motoren"
        Me._optHelenos_4.UseVisualStyleBackColor = False
        '
        '_optHelenos_3
        '
        Me._optHelenos_3.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_3, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_3, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_3, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_3, Nothing)
        Me._optHelenos_3.Location = New System.Drawing.Point(24, 96)
        Me._optHelenos_3.Name = "_optHelenos_3"
        Me._optHelenos_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_3.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_3.TabIndex = 9
        Me._optHelenos_3.TabStop = True
        Me._optHelenos_3.Text = "06.0.00 Orvik Motoren"
        Me._optHelenos_3.UseVisualStyleBackColor = False
        '
        '_optHelenos_2
        '
        Me._optHelenos_2.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_2, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_2, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_2, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_2, Nothing)
        Me._optHelenos_2.Location = New System.Drawing.Point(24, 72)
        Me._optHelenos_2.Name = "_optHelenos_2"
        Me._optHelenos_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_2.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_2.TabIndex = 8
        Me._optHelenos_2.TabStop = True
        Me._optHelenos_2.Text = "02.3.14 Castell Power "
        Me._optHelenos_2.UseVisualStyleBackColor = False
        '
        '_optHelenos_1
        '
        Me._optHelenos_1.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_1, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_1, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_1, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_1, Nothing)
        Me._optHelenos_1.Location = New System.Drawing.Point(24, 48)
        Me._optHelenos_1.Name = "_optHelenos_1"
        Me._optHelenos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_1.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_1.TabIndex = 7
        Me._optHelenos_1.TabStop = True
        Me._optHelenos_1.Text = "00.0.18 Standardversion "
        Me._optHelenos_1.UseVisualStyleBackColor = False
        '
        '_optHelenos_0
        '
        Me._optHelenos_0.BackColor = System.Drawing.SystemColors.Control
        Me._optHelenos_0.Checked = True
        Me._optHelenos_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHelenos_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHelenos_0, Nothing)
        Me.optHardType.SetIndex(Me._optHelenos_0, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHelenos_0, Nothing)
        Me.optPriamos.SetIndex(Me._optHelenos_0, Nothing)
        Me._optHelenos_0.Location = New System.Drawing.Point(24, 24)
        Me._optHelenos_0.Name = "_optHelenos_0"
        Me._optHelenos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHelenos_0.Size = New System.Drawing.Size(220, 21)
        Me._optHelenos_0.TabIndex = 6
        Me._optHelenos_0.TabStop = True
        Me._optHelenos_0.Text = "Basis-Software"
        Me._optHelenos_0.UseVisualStyleBackColor = False
        '
        '_fraTarget_2
        '
        Me._fraTarget_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_7)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_6)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_5)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_4)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_3)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_2)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_1)
        Me._fraTarget_2.Controls.Add(Me._optPriamosBB_0)
        Me._fraTarget_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTarget.SetIndex(Me._fraTarget_2, Nothing)
        Me._fraTarget_2.Location = New System.Drawing.Point(140, 8)
        Me._fraTarget_2.Name = "_fraTarget_2"
        Me._fraTarget_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTarget_2.Size = New System.Drawing.Size(255, 285)
        Me._fraTarget_2.TabIndex = 18
        Me._fraTarget_2.TabStop = False
        Me._fraTarget_2.Text = "Ziel Software"
        '
        '_optPriamosBB_7
        '
        Me._optPriamosBB_7.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_7, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_7, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_7, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_7, Nothing)
        Me._optPriamosBB_7.Location = New System.Drawing.Point(24, 234)
        Me._optPriamosBB_7.Name = "_optPriamosBB_7"
        Me._optPriamosBB_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_7.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_7.TabIndex = 33
        Me._optPriamosBB_7.TabStop = True
        Me._optPriamosBB_7.Text = "04.5.44 Brannvik"
        Me._optPriamosBB_7.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_6
        '
        Me._optPriamosBB_6.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_6, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_6, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_6, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_6, Nothing)
        Me._optPriamosBB_6.Location = New System.Drawing.Point(24, 204)
        Me._optPriamosBB_6.Name = "_optPriamosBB_6"
        Me._optPriamosBB_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_6.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_6.TabIndex = 32
        Me._optPriamosBB_6.TabStop = True
        Me._optPriamosBB_6.Text = "04.5.37 Brannvik Lizenznehmer"
        Me._optPriamosBB_6.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_5
        '
        Me._optPriamosBB_5.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_5, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_5, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_5, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_5, Nothing)
        Me._optPriamosBB_5.Location = New System.Drawing.Point(24, 174)
        Me._optPriamosBB_5.Name = "_optPriamosBB_5"
        Me._optPriamosBB_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_5.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_5.TabIndex = 31
        Me._optPriamosBB_5.TabStop = True
        Me._optPriamosBB_5.Text = "28.2.01 Talvik Marine"
        Me._optPriamosBB_5.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_4
        '
        Me._optPriamosBB_4.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_4, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_4, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_4, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_4, Nothing)
        Me._optPriamosBB_4.Location = New System.Drawing.Point(24, 144)
        Me._optPriamosBB_4.Name = "_optPriamosBB_4"
        Me._optPriamosBB_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_4.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_4.TabIndex = 30
        Me._optPriamosBB_4.TabStop = True
        Me._optPriamosBB_4.Text = "11.2.04  Zalnenor UK"
        Me._optPriamosBB_4.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_3
        '
        Me._optPriamosBB_3.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_3, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_3, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_3, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_3, Nothing)
        Me._optPriamosBB_3.Location = New System.Drawing.Point(24, 114)
        Me._optPriamosBB_3.Name = "_optPriamosBB_3"
        Me._optPriamosBB_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_3.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_3.TabIndex = 29
        Me._optPriamosBB_3.TabStop = True
        Me._optPriamosBB_3.Text = "06.2.21 Orvik Motoren"
        Me._optPriamosBB_3.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_2
        '
        Me._optPriamosBB_2.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_2, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_2, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_2, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_2, Nothing)
        Me._optPriamosBB_2.Location = New System.Drawing.Point(24, 84)
        Me._optPriamosBB_2.Name = "_optPriamosBB_2"
        Me._optPriamosBB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_2.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_2.TabIndex = 28
        Me._optPriamosBB_2.TabStop = True
        Me._optPriamosBB_2.Text = "05.2.23 Kessel Motorenwerk"
        Me._optPriamosBB_2.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_1
        '
        Me._optPriamosBB_1.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_1, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_1, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_1, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_1, Nothing)
        Me._optPriamosBB_1.Location = New System.Drawing.Point(24, 54)
        Me._optPriamosBB_1.Name = "_optPriamosBB_1"
        Me._optPriamosBB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_1.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_1.TabIndex = 27
        Me._optPriamosBB_1.TabStop = True
        Me._optPriamosBB_1.Text = "02.2.37 Castell Power"
        Me._optPriamosBB_1.UseVisualStyleBackColor = False
        '
        '_optPriamosBB_0
        '
        Me._optPriamosBB_0.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamosBB_0.Checked = True
        Me._optPriamosBB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamosBB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamosBB_0, Nothing)
        Me.optHardType.SetIndex(Me._optPriamosBB_0, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamosBB_0, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamosBB_0, Nothing)
        Me._optPriamosBB_0.Location = New System.Drawing.Point(24, 24)
        Me._optPriamosBB_0.Name = "_optPriamosBB_0"
        Me._optPriamosBB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamosBB_0.Size = New System.Drawing.Size(220, 21)
        Me._optPriamosBB_0.TabIndex = 19
        Me._optPriamosBB_0.TabStop = True
        Me._optPriamosBB_0.Text = "Basis-Software"
        Me._optPriamosBB_0.UseVisualStyleBackColor = False
        '
        '_fraTarget_1
        '
        Me._fraTarget_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraTarget_1.Controls.Add(Me._optPriamos_7)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_6)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_5)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_4)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_3)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_2)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_1)
        Me._fraTarget_1.Controls.Add(Me._optPriamos_0)
        Me._fraTarget_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTarget.SetIndex(Me._fraTarget_1, Nothing)
        Me._fraTarget_1.Location = New System.Drawing.Point(140, 8)
        Me._fraTarget_1.Name = "_fraTarget_1"
        Me._fraTarget_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTarget_1.Size = New System.Drawing.Size(255, 285)
        Me._fraTarget_1.TabIndex = 16
        Me._fraTarget_1.TabStop = False
        Me._fraTarget_1.Text = "Ziel Software"
        '
        '_optPriamos_7
        '
        Me._optPriamos_7.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_7, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_7, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_7, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_7, Nothing)
        Me._optPriamos_7.Location = New System.Drawing.Point(24, 234)
        Me._optPriamos_7.Name = "_optPriamos_7"
        Me._optPriamos_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_7.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_7.TabIndex = 26
        Me._optPriamos_7.TabStop = True
        Me._optPriamos_7.Text = "30.0.01 Penrow Engines"
        Me._optPriamos_7.UseVisualStyleBackColor = False
        '
        '_optPriamos_6
        '
        Me._optPriamos_6.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_6, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_6, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_6, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_6, Nothing)
        Me._optPriamos_6.Location = New System.Drawing.Point(24, 204)
        Me._optPriamos_6.Name = "_optPriamos_6"
        Me._optPriamos_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_6.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_6.TabIndex = 25
        Me._optPriamos_6.TabStop = True
        Me._optPriamos_6.Text = "11.0.05 Zalnenor UK"
        Me._optPriamos_6.UseVisualStyleBackColor = False
        '
        '_optPriamos_5
        '
        Me._optPriamos_5.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_5, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_5, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_5, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_5, Nothing)
        Me._optPriamos_5.Location = New System.Drawing.Point(24, 174)
        Me._optPriamos_5.Name = "_optPriamos_5"
        Me._optPriamos_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_5.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_5.TabIndex = 24
        Me._optPriamos_5.TabStop = True
        Me._optPriamos_5.Text = "04.2.35 Brannvik (Dual Fuel)"
        Me._optPriamos_5.UseVisualStyleBackColor = False
        '
        '_optPriamos_4
        '
        Me._optPriamos_4.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_4, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_4, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_4, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_4, Nothing)
        Me._optPriamos_4.Location = New System.Drawing.Point(24, 144)
        Me._optPriamos_4.Name = "_optPriamos_4"
        Me._optPriamos_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_4.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_4.TabIndex = 23
        Me._optPriamos_4.TabStop = True
        Me._optPriamos_4.Text = "04.0.43 Brannvik"
        Me._optPriamos_4.UseVisualStyleBackColor = False
        '
        '_optPriamos_3
        '
        Me._optPriamos_3.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_3, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_3, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_3, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_3, Nothing)
        Me._optPriamos_3.Location = New System.Drawing.Point(24, 114)
        Me._optPriamos_3.Name = "_optPriamos_3"
        Me._optPriamos_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_3.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_3.TabIndex = 22
        Me._optPriamos_3.TabStop = True
        Me._optPriamos_3.Text = "04.0.34 Brannvik Lizenznehmer"
        Me._optPriamos_3.UseVisualStyleBackColor = False
        '
        '_optPriamos_2
        '
        Me._optPriamos_2.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_2, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_2, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_2, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_2, Nothing)
        Me._optPriamos_2.Location = New System.Drawing.Point(24, 84)
        Me._optPriamos_2.Name = "_optPriamos_2"
        Me._optPriamos_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_2.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_2.TabIndex = 21
        Me._optPriamos_2.TabStop = True
        Me._optPriamos_2.Text = "03.0.22 ElveRex"
        Me._optPriamos_2.UseVisualStyleBackColor = False
        '
        '_optPriamos_1
        '
        Me._optPriamos_1.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_1, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_1, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_1, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_1, Nothing)
        Me._optPriamos_1.Location = New System.Drawing.Point(24, 54)
        Me._optPriamos_1.Name = "_optPriamos_1"
        Me._optPriamos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_1.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_1.TabIndex = 20
        Me._optPriamos_1.TabStop = True
        Me._optPriamos_1.Text = "01.1.35 Tornel"
        Me._optPriamos_1.UseVisualStyleBackColor = False
        '
        '_optPriamos_0
        '
        Me._optPriamos_0.BackColor = System.Drawing.SystemColors.Control
        Me._optPriamos_0.Checked = True
        Me._optPriamos_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optPriamos_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optPriamos_0, Nothing)
        Me.optHardType.SetIndex(Me._optPriamos_0, Nothing)
        Me.optPriamosBB.SetIndex(Me._optPriamos_0, Nothing)
        Me.optPriamos.SetIndex(Me._optPriamos_0, Nothing)
        Me._optPriamos_0.Location = New System.Drawing.Point(24, 24)
        Me._optPriamos_0.Name = "_optPriamos_0"
        Me._optPriamos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optPriamos_0.Size = New System.Drawing.Size(220, 21)
        Me._optPriamos_0.TabIndex = 17
        Me._optPriamos_0.TabStop = True
        Me._optPriamos_0.Text = "Basis-Software"
        Me._optPriamos_0.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(32, 264)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(32, 232)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(85, 21)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'fraHardwareType
        '
        Me.fraHardwareType.BackColor = System.Drawing.SystemColors.Control
        Me.fraHardwareType.Controls.Add(Me._optHardType_2)
        Me.fraHardwareType.Controls.Add(Me._optHardType_1)
        Me.fraHardwareType.Controls.Add(Me._optHardType_0)
        Me.fraHardwareType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTarget.SetIndex(Me.fraHardwareType, Nothing)
        Me.fraHardwareType.Location = New System.Drawing.Point(8, 8)
        Me.fraHardwareType.Name = "fraHardwareType"
        Me.fraHardwareType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHardwareType.Size = New System.Drawing.Size(129, 105)
        Me.fraHardwareType.TabIndex = 0
        Me.fraHardwareType.TabStop = False
        Me.fraHardwareType.Text = " Hardware Type "
        '
        '_optHardType_2
        '
        Me._optHardType_2.BackColor = System.Drawing.SystemColors.Control
        Me._optHardType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHardType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHardType_2, Nothing)
        Me.optHardType.SetIndex(Me._optHardType_2, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHardType_2, Nothing)
        Me.optPriamos.SetIndex(Me._optHardType_2, Nothing)
        Me._optHardType_2.Location = New System.Drawing.Point(16, 72)
        Me._optHardType_2.Name = "_optHardType_2"
        Me._optHardType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHardType_2.Size = New System.Drawing.Size(105, 17)
        Me._optHardType_2.TabIndex = 15
        Me._optHardType_2.TabStop = True
        Me._optHardType_2.Text = "Priamos BigBox"
        Me._optHardType_2.UseVisualStyleBackColor = False
        '
        '_optHardType_1
        '
        Me._optHardType_1.BackColor = System.Drawing.SystemColors.Control
        Me._optHardType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHardType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHardType_1, Nothing)
        Me.optHardType.SetIndex(Me._optHardType_1, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHardType_1, Nothing)
        Me.optPriamos.SetIndex(Me._optHardType_1, Nothing)
        Me._optHardType_1.Location = New System.Drawing.Point(16, 48)
        Me._optHardType_1.Name = "_optHardType_1"
        Me._optHardType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHardType_1.Size = New System.Drawing.Size(65, 17)
        Me._optHardType_1.TabIndex = 2
        Me._optHardType_1.TabStop = True
        Me._optHardType_1.Text = "Priamos"
        Me._optHardType_1.UseVisualStyleBackColor = False
        '
        '_optHardType_0
        '
        Me._optHardType_0.BackColor = System.Drawing.SystemColors.Control
        Me._optHardType_0.Checked = True
        Me._optHardType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optHardType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHelenos.SetIndex(Me._optHardType_0, Nothing)
        Me.optHardType.SetIndex(Me._optHardType_0, Nothing)
        Me.optPriamosBB.SetIndex(Me._optHardType_0, Nothing)
        Me.optPriamos.SetIndex(Me._optHardType_0, Nothing)
        Me._optHardType_0.Location = New System.Drawing.Point(16, 24)
        Me._optHardType_0.Name = "_optHardType_0"
        Me._optHardType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optHardType_0.Size = New System.Drawing.Size(65, 17)
        Me._optHardType_0.TabIndex = 1
        Me._optHardType_0.TabStop = True
        Me._optHardType_0.Text = "Helenos"
        Me._optHardType_0.UseVisualStyleBackColor = False
        '
        'frmGetDestSoftwareVersion
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(397, 299)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.fraHardwareType)
        Me.Controls.Add(Me._fraTarget_0)
        Me.Controls.Add(Me._fraTarget_2)
        Me.Controls.Add(Me._fraTarget_1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGetDestSoftwareVersion"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NORROLIX file Convertor - v.0"
        Me._fraTarget_0.ResumeLayout(False)
        Me._fraTarget_2.ResumeLayout(False)
        Me._fraTarget_1.ResumeLayout(False)
        Me.fraHardwareType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents fraTarget As GroupBoxArray
	Friend WithEvents optHardType As RadioButtonArray
	Friend WithEvents optHelenos As RadioButtonArray
	Friend WithEvents optPriamos As RadioButtonArray
	Friend WithEvents optPriamosBB As RadioButtonArray
#End Region
End Class
