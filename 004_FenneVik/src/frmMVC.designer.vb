Partial Class frmMVC
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMVC))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrMVC = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.fraBankA = New System.Windows.Forms.GroupBox()
        Me.fracmdA = New System.Windows.Forms.Panel()
        Me._chkBankA_11 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_10 = New System.Windows.Forms.CheckBox()
        Me._cmdBankA_11 = New System.Windows.Forms.Button()
        Me._cmdBankA_10 = New System.Windows.Forms.Button()
        Me._chkBankA_6 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_5 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_4 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_3 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_2 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_1 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_0 = New System.Windows.Forms.CheckBox()
        Me._cmdBankA_9 = New System.Windows.Forms.Button()
        Me._cmdBankA_8 = New System.Windows.Forms.Button()
        Me._cmdBankA_7 = New System.Windows.Forms.Button()
        Me._cmdBankA_6 = New System.Windows.Forms.Button()
        Me._cmdBankA_5 = New System.Windows.Forms.Button()
        Me._cmdBankA_4 = New System.Windows.Forms.Button()
        Me._cmdBankA_3 = New System.Windows.Forms.Button()
        Me._cmdBankA_2 = New System.Windows.Forms.Button()
        Me._cmdBankA_1 = New System.Windows.Forms.Button()
        Me._cmdBankA_0 = New System.Windows.Forms.Button()
        Me._chkBankA_8 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_9 = New System.Windows.Forms.CheckBox()
        Me._chkBankA_7 = New System.Windows.Forms.CheckBox()
        Me.ChrtBankA = New C1.Win.C1Chart.C1Chart()
        Me.fraBankB = New System.Windows.Forms.GroupBox()
        Me.fracmdB = New System.Windows.Forms.Panel()
        Me._cmdBankB_11 = New System.Windows.Forms.Button()
        Me._cmdBankB_10 = New System.Windows.Forms.Button()
        Me._chkBankB_11 = New System.Windows.Forms.CheckBox()
        Me._chkBankB_10 = New System.Windows.Forms.CheckBox()
        Me._chkBankB_3 = New System.Windows.Forms.CheckBox()
        Me._chkBankB_6 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_9 = New System.Windows.Forms.Button()
        Me._cmdBankB_8 = New System.Windows.Forms.Button()
        Me._chkBankB_7 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_7 = New System.Windows.Forms.Button()
        Me._cmdBankB_6 = New System.Windows.Forms.Button()
        Me._chkBankB_8 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_5 = New System.Windows.Forms.Button()
        Me._chkBankB_9 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_4 = New System.Windows.Forms.Button()
        Me._chkBankB_2 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_3 = New System.Windows.Forms.Button()
        Me._chkBankB_1 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_2 = New System.Windows.Forms.Button()
        Me._chkBankB_4 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_1 = New System.Windows.Forms.Button()
        Me._chkBankB_5 = New System.Windows.Forms.CheckBox()
        Me._cmdBankB_0 = New System.Windows.Forms.Button()
        Me._chkBankB_0 = New System.Windows.Forms.CheckBox()
        Me.ChrtBankB = New C1.Win.C1Chart.C1Chart()
        Me.picOptions = New System.Windows.Forms.Panel()
        Me._chkMask_0 = New System.Windows.Forms.CheckBox()
        Me.fraCorr = New System.Windows.Forms.GroupBox()
        Me.fraBeginCorr = New System.Windows.Forms.GroupBox()
        Me._txtBeginCorrY_1 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrY_0 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrX_1 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrX_0 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrZ_3 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrZ_2 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrZ_1 = New System.Windows.Forms.TextBox()
        Me._txtBeginCorrZ_0 = New System.Windows.Forms.TextBox()
        Me._lblX_0 = New System.Windows.Forms.Label()
        Me._lblY_0 = New System.Windows.Forms.Label()
        Me.fraPeriodCorr = New System.Windows.Forms.GroupBox()
        Me._txtPeriodCorrY_1 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrY_0 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrX_1 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrX_0 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrZ_3 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrZ_1 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrZ_0 = New System.Windows.Forms.TextBox()
        Me._txtPeriodCorrZ_2 = New System.Windows.Forms.TextBox()
        Me._lblX_1 = New System.Windows.Forms.Label()
        Me._lblY_1 = New System.Windows.Forms.Label()
        Me.panFuelValue = New FenneVik.Label3D()
        Me.fraBorders = New System.Windows.Forms.GroupBox()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.lblMaxUnit = New System.Windows.Forms.Label()
        Me.lblMinUnit = New System.Windows.Forms.Label()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.panFuel = New FenneVik.Label3D()
        Me.cmdStartStop = New System.Windows.Forms.Button()
        Me.panSpeedValue = New FenneVik.Label3D()
        Me.panSpeed = New FenneVik.Label3D()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.panDeliveryPeriodValue = New FenneVik.Label3D()
        Me.panDeliveryPeriod = New FenneVik.Label3D()
        Me.panDeliveryBeginValue = New FenneVik.Label3D()
        Me._chkMask_1 = New System.Windows.Forms.CheckBox()
        Me.panDeliveryBegin = New FenneVik.Label3D()
        Me.STooltip = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.TmrTooltip = New System.Windows.Forms.Timer(Me.components)
        Me.chkBankA = New FenneVik.CheckBoxArray()
        Me.chkBankB = New FenneVik.CheckBoxArray()
        Me.cmdBankA = New FenneVik.ButtonArray()
        Me.cmdBankB = New FenneVik.ButtonArray()
        Me.lblX = New FenneVik.LabelArray()
        Me.lblY = New FenneVik.LabelArray()
        Me.txtBeginCorrX = New FenneVik.TextBoxArray()
        Me.txtBeginCorrY = New FenneVik.TextBoxArray()
        Me.txtBeginCorrZ = New FenneVik.TextBoxArray()
        Me.txtPeriodCorrX = New FenneVik.TextBoxArray()
        Me.txtPeriodCorrY = New FenneVik.TextBoxArray()
        Me.txtPeriodCorrZ = New FenneVik.TextBoxArray()
        Me.chkMask = New FenneVik.CheckBoxArray()
        Me.fraBankA.SuspendLayout()
        Me.fracmdA.SuspendLayout()
        CType(Me.ChrtBankA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraBankB.SuspendLayout()
        Me.fracmdB.SuspendLayout()
        CType(Me.ChrtBankB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picOptions.SuspendLayout()
        Me.fraCorr.SuspendLayout()
        Me.fraBeginCorr.SuspendLayout()
        Me.fraPeriodCorr.SuspendLayout()
        Me.fraBorders.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrMVC
        '
        Me.tmrMVC.Interval = 200
        '
        'fraBankA
        '
        Me.fraBankA.BackColor = System.Drawing.SystemColors.Control
        Me.fraBankA.Controls.Add(Me.fracmdA)
        Me.fraBankA.Controls.Add(Me.ChrtBankA)
        Me.fraBankA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBankA.Location = New System.Drawing.Point(7, 1)
        Me.fraBankA.Name = "fraBankA"
        Me.fraBankA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBankA.Size = New System.Drawing.Size(627, 112)
        Me.fraBankA.TabIndex = 55
        Me.fraBankA.TabStop = False
        Me.fraBankA.Text = "Motorbank A"
        '
        'fracmdA
        '
        Me.fracmdA.Controls.Add(Me._chkBankA_11)
        Me.fracmdA.Controls.Add(Me._chkBankA_10)
        Me.fracmdA.Controls.Add(Me._cmdBankA_11)
        Me.fracmdA.Controls.Add(Me._cmdBankA_10)
        Me.fracmdA.Controls.Add(Me._chkBankA_6)
        Me.fracmdA.Controls.Add(Me._chkBankA_5)
        Me.fracmdA.Controls.Add(Me._chkBankA_4)
        Me.fracmdA.Controls.Add(Me._chkBankA_3)
        Me.fracmdA.Controls.Add(Me._chkBankA_2)
        Me.fracmdA.Controls.Add(Me._chkBankA_1)
        Me.fracmdA.Controls.Add(Me._chkBankA_0)
        Me.fracmdA.Controls.Add(Me._cmdBankA_9)
        Me.fracmdA.Controls.Add(Me._cmdBankA_8)
        Me.fracmdA.Controls.Add(Me._cmdBankA_7)
        Me.fracmdA.Controls.Add(Me._cmdBankA_6)
        Me.fracmdA.Controls.Add(Me._cmdBankA_5)
        Me.fracmdA.Controls.Add(Me._cmdBankA_4)
        Me.fracmdA.Controls.Add(Me._cmdBankA_3)
        Me.fracmdA.Controls.Add(Me._cmdBankA_2)
        Me.fracmdA.Controls.Add(Me._cmdBankA_1)
        Me.fracmdA.Controls.Add(Me._cmdBankA_0)
        Me.fracmdA.Controls.Add(Me._chkBankA_8)
        Me.fracmdA.Controls.Add(Me._chkBankA_9)
        Me.fracmdA.Controls.Add(Me._chkBankA_7)
        Me.fracmdA.Location = New System.Drawing.Point(1, 79)
        Me.fracmdA.Name = "fracmdA"
        Me.fracmdA.Size = New System.Drawing.Size(620, 27)
        Me.fracmdA.TabIndex = 58
        '
        '_chkBankA_11
        '
        Me._chkBankA_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_11, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_11, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_11, Nothing)
        Me._chkBankA_11.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_11.Name = "_chkBankA_11"
        Me._chkBankA_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_11.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_11.TabIndex = 85
        Me._chkBankA_11.UseVisualStyleBackColor = False
        Me._chkBankA_11.Visible = False
        '
        '_chkBankA_10
        '
        Me._chkBankA_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_10, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_10, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_10, Nothing)
        Me._chkBankA_10.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_10.Name = "_chkBankA_10"
        Me._chkBankA_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_10.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_10.TabIndex = 84
        Me._chkBankA_10.UseVisualStyleBackColor = False
        Me._chkBankA_10.Visible = False
        '
        '_cmdBankA_11
        '
        Me._cmdBankA_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_11, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_11, Nothing)
        Me._cmdBankA_11.Location = New System.Drawing.Point(571, 3)
        Me._cmdBankA_11.Name = "_cmdBankA_11"
        Me._cmdBankA_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_11.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_11.TabIndex = 83
        Me._cmdBankA_11.Text = "A12"
        Me._cmdBankA_11.UseVisualStyleBackColor = False
        Me._cmdBankA_11.Visible = False
        '
        '_cmdBankA_10
        '
        Me._cmdBankA_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_10, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_10, Nothing)
        Me._cmdBankA_10.Location = New System.Drawing.Point(520, 3)
        Me._cmdBankA_10.Name = "_cmdBankA_10"
        Me._cmdBankA_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_10.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_10.TabIndex = 82
        Me._cmdBankA_10.Text = "A11"
        Me._cmdBankA_10.UseVisualStyleBackColor = False
        Me._cmdBankA_10.Visible = False
        '
        '_chkBankA_6
        '
        Me._chkBankA_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_6, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_6, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_6, Nothing)
        Me._chkBankA_6.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_6.Name = "_chkBankA_6"
        Me._chkBankA_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_6.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_6.TabIndex = 68
        Me._chkBankA_6.UseVisualStyleBackColor = False
        Me._chkBankA_6.Visible = False
        '
        '_chkBankA_5
        '
        Me._chkBankA_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_5, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_5, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_5, Nothing)
        Me._chkBankA_5.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_5.Name = "_chkBankA_5"
        Me._chkBankA_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_5.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_5.TabIndex = 67
        Me._chkBankA_5.UseVisualStyleBackColor = False
        Me._chkBankA_5.Visible = False
        '
        '_chkBankA_4
        '
        Me._chkBankA_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_4, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_4, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_4, Nothing)
        Me._chkBankA_4.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_4.Name = "_chkBankA_4"
        Me._chkBankA_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_4.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_4.TabIndex = 66
        Me._chkBankA_4.UseVisualStyleBackColor = False
        Me._chkBankA_4.Visible = False
        '
        '_chkBankA_3
        '
        Me._chkBankA_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_3, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_3, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_3, Nothing)
        Me._chkBankA_3.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_3.Name = "_chkBankA_3"
        Me._chkBankA_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_3.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_3.TabIndex = 65
        Me._chkBankA_3.UseVisualStyleBackColor = False
        Me._chkBankA_3.Visible = False
        '
        '_chkBankA_2
        '
        Me._chkBankA_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_2, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_2, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_2, Nothing)
        Me._chkBankA_2.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_2.Name = "_chkBankA_2"
        Me._chkBankA_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_2.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_2.TabIndex = 64
        Me._chkBankA_2.UseVisualStyleBackColor = False
        Me._chkBankA_2.Visible = False
        '
        '_chkBankA_1
        '
        Me._chkBankA_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_1, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_1, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_1, Nothing)
        Me._chkBankA_1.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_1.Name = "_chkBankA_1"
        Me._chkBankA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_1.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_1.TabIndex = 63
        Me._chkBankA_1.UseVisualStyleBackColor = False
        Me._chkBankA_1.Visible = False
        '
        '_chkBankA_0
        '
        Me._chkBankA_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_0, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_0, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_0, Nothing)
        Me._chkBankA_0.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_0.Name = "_chkBankA_0"
        Me._chkBankA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_0.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_0.TabIndex = 62
        Me._chkBankA_0.UseVisualStyleBackColor = False
        Me._chkBankA_0.Visible = False
        '
        '_cmdBankA_9
        '
        Me._cmdBankA_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_9, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_9, Nothing)
        Me._cmdBankA_9.Location = New System.Drawing.Point(469, 3)
        Me._cmdBankA_9.Name = "_cmdBankA_9"
        Me._cmdBankA_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_9.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_9.TabIndex = 10
        Me._cmdBankA_9.Text = "A10"
        Me._cmdBankA_9.UseVisualStyleBackColor = False
        Me._cmdBankA_9.Visible = False
        '
        '_cmdBankA_8
        '
        Me._cmdBankA_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_8, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_8, Nothing)
        Me._cmdBankA_8.Location = New System.Drawing.Point(417, 3)
        Me._cmdBankA_8.Name = "_cmdBankA_8"
        Me._cmdBankA_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_8.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_8.TabIndex = 9
        Me._cmdBankA_8.Text = "A9"
        Me._cmdBankA_8.UseVisualStyleBackColor = False
        Me._cmdBankA_8.Visible = False
        '
        '_cmdBankA_7
        '
        Me._cmdBankA_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_7, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_7, Nothing)
        Me._cmdBankA_7.Location = New System.Drawing.Point(369, 3)
        Me._cmdBankA_7.Name = "_cmdBankA_7"
        Me._cmdBankA_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_7.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_7.TabIndex = 8
        Me._cmdBankA_7.Text = "A8"
        Me._cmdBankA_7.UseVisualStyleBackColor = False
        Me._cmdBankA_7.Visible = False
        '
        '_cmdBankA_6
        '
        Me._cmdBankA_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_6, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_6, Nothing)
        Me._cmdBankA_6.Location = New System.Drawing.Point(321, 3)
        Me._cmdBankA_6.Name = "_cmdBankA_6"
        Me._cmdBankA_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_6.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_6.TabIndex = 7
        Me._cmdBankA_6.Text = "A7"
        Me._cmdBankA_6.UseVisualStyleBackColor = False
        Me._cmdBankA_6.Visible = False
        '
        '_cmdBankA_5
        '
        Me._cmdBankA_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_5, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_5, Nothing)
        Me._cmdBankA_5.Location = New System.Drawing.Point(273, 3)
        Me._cmdBankA_5.Name = "_cmdBankA_5"
        Me._cmdBankA_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_5.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_5.TabIndex = 6
        Me._cmdBankA_5.Text = "A6"
        Me._cmdBankA_5.UseVisualStyleBackColor = False
        Me._cmdBankA_5.Visible = False
        '
        '_cmdBankA_4
        '
        Me._cmdBankA_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_4, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_4, Nothing)
        Me._cmdBankA_4.Location = New System.Drawing.Point(225, 3)
        Me._cmdBankA_4.Name = "_cmdBankA_4"
        Me._cmdBankA_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_4.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_4.TabIndex = 5
        Me._cmdBankA_4.Text = "A5"
        Me._cmdBankA_4.UseVisualStyleBackColor = False
        Me._cmdBankA_4.Visible = False
        '
        '_cmdBankA_3
        '
        Me._cmdBankA_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_3, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_3, Nothing)
        Me._cmdBankA_3.Location = New System.Drawing.Point(177, 3)
        Me._cmdBankA_3.Name = "_cmdBankA_3"
        Me._cmdBankA_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_3.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_3.TabIndex = 4
        Me._cmdBankA_3.Text = "A4"
        Me._cmdBankA_3.UseVisualStyleBackColor = False
        Me._cmdBankA_3.Visible = False
        '
        '_cmdBankA_2
        '
        Me._cmdBankA_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_2, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_2, Nothing)
        Me._cmdBankA_2.Location = New System.Drawing.Point(129, 3)
        Me._cmdBankA_2.Name = "_cmdBankA_2"
        Me._cmdBankA_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_2.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_2.TabIndex = 3
        Me._cmdBankA_2.Text = "A3"
        Me._cmdBankA_2.UseVisualStyleBackColor = False
        Me._cmdBankA_2.Visible = False
        '
        '_cmdBankA_1
        '
        Me._cmdBankA_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_1, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_1, Nothing)
        Me._cmdBankA_1.Location = New System.Drawing.Point(81, 3)
        Me._cmdBankA_1.Name = "_cmdBankA_1"
        Me._cmdBankA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_1.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_1.TabIndex = 2
        Me._cmdBankA_1.Text = "A2"
        Me._cmdBankA_1.UseVisualStyleBackColor = False
        Me._cmdBankA_1.Visible = False
        '
        '_cmdBankA_0
        '
        Me._cmdBankA_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankA_0, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankA_0, Nothing)
        Me._cmdBankA_0.Location = New System.Drawing.Point(33, 3)
        Me._cmdBankA_0.Name = "_cmdBankA_0"
        Me._cmdBankA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankA_0.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankA_0.TabIndex = 1
        Me._cmdBankA_0.Text = "A1"
        Me._cmdBankA_0.UseVisualStyleBackColor = False
        Me._cmdBankA_0.Visible = False
        '
        '_chkBankA_8
        '
        Me._chkBankA_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_8, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_8, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_8, Nothing)
        Me._chkBankA_8.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_8.Name = "_chkBankA_8"
        Me._chkBankA_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_8.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_8.TabIndex = 70
        Me._chkBankA_8.UseVisualStyleBackColor = False
        Me._chkBankA_8.Visible = False
        '
        '_chkBankA_9
        '
        Me._chkBankA_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_9, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_9, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_9, Nothing)
        Me._chkBankA_9.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_9.Name = "_chkBankA_9"
        Me._chkBankA_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_9.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_9.TabIndex = 81
        Me._chkBankA_9.UseVisualStyleBackColor = False
        Me._chkBankA_9.Visible = False
        '
        '_chkBankA_7
        '
        Me._chkBankA_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankA_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankA_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankA_7, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankA_7, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankA_7, Nothing)
        Me._chkBankA_7.Location = New System.Drawing.Point(7, 2)
        Me._chkBankA_7.Name = "_chkBankA_7"
        Me._chkBankA_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankA_7.Size = New System.Drawing.Size(14, 17)
        Me._chkBankA_7.TabIndex = 69
        Me._chkBankA_7.UseVisualStyleBackColor = False
        Me._chkBankA_7.Visible = False
        '
        'ChrtBankA
        '
        Me.ChrtBankA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ChrtBankA.Location = New System.Drawing.Point(25, 19)
        Me.ChrtBankA.Name = "ChrtBankA"
        Me.ChrtBankA.PropBag = resources.GetString("ChrtBankA.PropBag")
        Me.ChrtBankA.Size = New System.Drawing.Size(596, 59)
        Me.ChrtBankA.TabIndex = 58
        Me.ChrtBankA.TabStop = False
        Me.ChrtBankA.ToolTip.Enabled = True
        '
        'fraBankB
        '
        Me.fraBankB.BackColor = System.Drawing.SystemColors.Control
        Me.fraBankB.Controls.Add(Me.fracmdB)
        Me.fraBankB.Controls.Add(Me.ChrtBankB)
        Me.fraBankB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBankB.Location = New System.Drawing.Point(7, 119)
        Me.fraBankB.Name = "fraBankB"
        Me.fraBankB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBankB.Size = New System.Drawing.Size(627, 112)
        Me.fraBankB.TabIndex = 56
        Me.fraBankB.TabStop = False
        Me.fraBankB.Text = "Motorbank B"
        '
        'fracmdB
        '
        Me.fracmdB.Controls.Add(Me._cmdBankB_11)
        Me.fracmdB.Controls.Add(Me._cmdBankB_10)
        Me.fracmdB.Controls.Add(Me._chkBankB_11)
        Me.fracmdB.Controls.Add(Me._chkBankB_10)
        Me.fracmdB.Controls.Add(Me._chkBankB_3)
        Me.fracmdB.Controls.Add(Me._chkBankB_6)
        Me.fracmdB.Controls.Add(Me._cmdBankB_9)
        Me.fracmdB.Controls.Add(Me._cmdBankB_8)
        Me.fracmdB.Controls.Add(Me._chkBankB_7)
        Me.fracmdB.Controls.Add(Me._cmdBankB_7)
        Me.fracmdB.Controls.Add(Me._cmdBankB_6)
        Me.fracmdB.Controls.Add(Me._chkBankB_8)
        Me.fracmdB.Controls.Add(Me._cmdBankB_5)
        Me.fracmdB.Controls.Add(Me._chkBankB_9)
        Me.fracmdB.Controls.Add(Me._cmdBankB_4)
        Me.fracmdB.Controls.Add(Me._chkBankB_2)
        Me.fracmdB.Controls.Add(Me._cmdBankB_3)
        Me.fracmdB.Controls.Add(Me._chkBankB_1)
        Me.fracmdB.Controls.Add(Me._cmdBankB_2)
        Me.fracmdB.Controls.Add(Me._chkBankB_4)
        Me.fracmdB.Controls.Add(Me._cmdBankB_1)
        Me.fracmdB.Controls.Add(Me._chkBankB_5)
        Me.fracmdB.Controls.Add(Me._cmdBankB_0)
        Me.fracmdB.Controls.Add(Me._chkBankB_0)
        Me.fracmdB.Location = New System.Drawing.Point(1, 79)
        Me.fracmdB.Name = "fracmdB"
        Me.fracmdB.Size = New System.Drawing.Size(620, 27)
        Me.fracmdB.TabIndex = 58
        '
        '_cmdBankB_11
        '
        Me._cmdBankB_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_11, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_11, Nothing)
        Me._cmdBankB_11.Location = New System.Drawing.Point(571, 3)
        Me._cmdBankB_11.Name = "_cmdBankB_11"
        Me._cmdBankB_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_11.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_11.TabIndex = 84
        Me._cmdBankB_11.Text = "B12"
        Me._cmdBankB_11.UseVisualStyleBackColor = False
        Me._cmdBankB_11.Visible = False
        '
        '_cmdBankB_10
        '
        Me._cmdBankB_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_10, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_10, Nothing)
        Me._cmdBankB_10.Location = New System.Drawing.Point(520, 3)
        Me._cmdBankB_10.Name = "_cmdBankB_10"
        Me._cmdBankB_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_10.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_10.TabIndex = 83
        Me._cmdBankB_10.Text = "B11"
        Me._cmdBankB_10.UseVisualStyleBackColor = False
        Me._cmdBankB_10.Visible = False
        '
        '_chkBankB_11
        '
        Me._chkBankB_11.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_11, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_11, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_11, Nothing)
        Me._chkBankB_11.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_11.Name = "_chkBankB_11"
        Me._chkBankB_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_11.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_11.TabIndex = 82
        Me._chkBankB_11.UseVisualStyleBackColor = False
        Me._chkBankB_11.Visible = False
        '
        '_chkBankB_10
        '
        Me._chkBankB_10.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_10, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_10, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_10, Nothing)
        Me._chkBankB_10.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_10.Name = "_chkBankB_10"
        Me._chkBankB_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_10.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_10.TabIndex = 81
        Me._chkBankB_10.UseVisualStyleBackColor = False
        Me._chkBankB_10.Visible = False
        '
        '_chkBankB_3
        '
        Me._chkBankB_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_3, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_3, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_3, Nothing)
        Me._chkBankB_3.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_3.Name = "_chkBankB_3"
        Me._chkBankB_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_3.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_3.TabIndex = 80
        Me._chkBankB_3.UseVisualStyleBackColor = False
        Me._chkBankB_3.Visible = False
        '
        '_chkBankB_6
        '
        Me._chkBankB_6.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_6, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_6, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_6, Nothing)
        Me._chkBankB_6.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_6.Name = "_chkBankB_6"
        Me._chkBankB_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_6.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_6.TabIndex = 79
        Me._chkBankB_6.UseVisualStyleBackColor = False
        Me._chkBankB_6.Visible = False
        '
        '_cmdBankB_9
        '
        Me._cmdBankB_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_9, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_9, Nothing)
        Me._cmdBankB_9.Location = New System.Drawing.Point(465, 3)
        Me._cmdBankB_9.Name = "_cmdBankB_9"
        Me._cmdBankB_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_9.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_9.TabIndex = 20
        Me._cmdBankB_9.Text = "B10"
        Me._cmdBankB_9.UseVisualStyleBackColor = False
        Me._cmdBankB_9.Visible = False
        '
        '_cmdBankB_8
        '
        Me._cmdBankB_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_8, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_8, Nothing)
        Me._cmdBankB_8.Location = New System.Drawing.Point(417, 3)
        Me._cmdBankB_8.Name = "_cmdBankB_8"
        Me._cmdBankB_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_8.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_8.TabIndex = 19
        Me._cmdBankB_8.Text = "B9"
        Me._cmdBankB_8.UseVisualStyleBackColor = False
        Me._cmdBankB_8.Visible = False
        '
        '_chkBankB_7
        '
        Me._chkBankB_7.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_7, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_7, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_7, Nothing)
        Me._chkBankB_7.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_7.Name = "_chkBankB_7"
        Me._chkBankB_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_7.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_7.TabIndex = 78
        Me._chkBankB_7.UseVisualStyleBackColor = False
        Me._chkBankB_7.Visible = False
        '
        '_cmdBankB_7
        '
        Me._cmdBankB_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_7, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_7, Nothing)
        Me._cmdBankB_7.Location = New System.Drawing.Point(369, 3)
        Me._cmdBankB_7.Name = "_cmdBankB_7"
        Me._cmdBankB_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_7.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_7.TabIndex = 18
        Me._cmdBankB_7.Text = "B8"
        Me._cmdBankB_7.UseVisualStyleBackColor = False
        Me._cmdBankB_7.Visible = False
        '
        '_cmdBankB_6
        '
        Me._cmdBankB_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_6, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_6, Nothing)
        Me._cmdBankB_6.Location = New System.Drawing.Point(321, 3)
        Me._cmdBankB_6.Name = "_cmdBankB_6"
        Me._cmdBankB_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_6.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_6.TabIndex = 17
        Me._cmdBankB_6.Text = "B7"
        Me._cmdBankB_6.UseVisualStyleBackColor = False
        Me._cmdBankB_6.Visible = False
        '
        '_chkBankB_8
        '
        Me._chkBankB_8.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_8, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_8, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_8, Nothing)
        Me._chkBankB_8.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_8.Name = "_chkBankB_8"
        Me._chkBankB_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_8.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_8.TabIndex = 77
        Me._chkBankB_8.UseVisualStyleBackColor = False
        Me._chkBankB_8.Visible = False
        '
        '_cmdBankB_5
        '
        Me._cmdBankB_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_5, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_5, Nothing)
        Me._cmdBankB_5.Location = New System.Drawing.Point(273, 3)
        Me._cmdBankB_5.Name = "_cmdBankB_5"
        Me._cmdBankB_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_5.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_5.TabIndex = 16
        Me._cmdBankB_5.Text = "B6"
        Me._cmdBankB_5.UseVisualStyleBackColor = False
        Me._cmdBankB_5.Visible = False
        '
        '_chkBankB_9
        '
        Me._chkBankB_9.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_9, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_9, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_9, Nothing)
        Me._chkBankB_9.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_9.Name = "_chkBankB_9"
        Me._chkBankB_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_9.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_9.TabIndex = 71
        Me._chkBankB_9.UseVisualStyleBackColor = False
        Me._chkBankB_9.Visible = False
        '
        '_cmdBankB_4
        '
        Me._cmdBankB_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_4, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_4, Nothing)
        Me._cmdBankB_4.Location = New System.Drawing.Point(225, 3)
        Me._cmdBankB_4.Name = "_cmdBankB_4"
        Me._cmdBankB_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_4.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_4.TabIndex = 15
        Me._cmdBankB_4.Text = "B5"
        Me._cmdBankB_4.UseVisualStyleBackColor = False
        Me._cmdBankB_4.Visible = False
        '
        '_chkBankB_2
        '
        Me._chkBankB_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_2, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_2, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_2, Nothing)
        Me._chkBankB_2.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_2.Name = "_chkBankB_2"
        Me._chkBankB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_2.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_2.TabIndex = 76
        Me._chkBankB_2.UseVisualStyleBackColor = False
        Me._chkBankB_2.Visible = False
        '
        '_cmdBankB_3
        '
        Me._cmdBankB_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_3, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_3, Nothing)
        Me._cmdBankB_3.Location = New System.Drawing.Point(177, 3)
        Me._cmdBankB_3.Name = "_cmdBankB_3"
        Me._cmdBankB_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_3.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_3.TabIndex = 14
        Me._cmdBankB_3.Text = "B4"
        Me._cmdBankB_3.UseVisualStyleBackColor = False
        Me._cmdBankB_3.Visible = False
        '
        '_chkBankB_1
        '
        Me._chkBankB_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_1, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_1, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_1, Nothing)
        Me._chkBankB_1.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_1.Name = "_chkBankB_1"
        Me._chkBankB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_1.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_1.TabIndex = 72
        Me._chkBankB_1.UseVisualStyleBackColor = False
        Me._chkBankB_1.Visible = False
        '
        '_cmdBankB_2
        '
        Me._cmdBankB_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_2, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_2, Nothing)
        Me._cmdBankB_2.Location = New System.Drawing.Point(129, 3)
        Me._cmdBankB_2.Name = "_cmdBankB_2"
        Me._cmdBankB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_2.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_2.TabIndex = 13
        Me._cmdBankB_2.Text = "B3"
        Me._cmdBankB_2.UseVisualStyleBackColor = False
        Me._cmdBankB_2.Visible = False
        '
        '_chkBankB_4
        '
        Me._chkBankB_4.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_4, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_4, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_4, Nothing)
        Me._chkBankB_4.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_4.Name = "_chkBankB_4"
        Me._chkBankB_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_4.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_4.TabIndex = 75
        Me._chkBankB_4.UseVisualStyleBackColor = False
        Me._chkBankB_4.Visible = False
        '
        '_cmdBankB_1
        '
        Me._cmdBankB_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_1, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_1, Nothing)
        Me._cmdBankB_1.Location = New System.Drawing.Point(81, 3)
        Me._cmdBankB_1.Name = "_cmdBankB_1"
        Me._cmdBankB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_1.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_1.TabIndex = 12
        Me._cmdBankB_1.Text = "B2"
        Me._cmdBankB_1.UseVisualStyleBackColor = False
        Me._cmdBankB_1.Visible = False
        '
        '_chkBankB_5
        '
        Me._chkBankB_5.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_5, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_5, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_5, Nothing)
        Me._chkBankB_5.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_5.Name = "_chkBankB_5"
        Me._chkBankB_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_5.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_5.TabIndex = 73
        Me._chkBankB_5.UseVisualStyleBackColor = False
        Me._chkBankB_5.Visible = False
        '
        '_cmdBankB_0
        '
        Me._cmdBankB_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdBankB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdBankB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me._cmdBankB_0, Nothing)
        Me.cmdBankB.SetIndex(Me._cmdBankB_0, Nothing)
        Me._cmdBankB_0.Location = New System.Drawing.Point(33, 3)
        Me._cmdBankB_0.Name = "_cmdBankB_0"
        Me._cmdBankB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdBankB_0.Size = New System.Drawing.Size(45, 22)
        Me._cmdBankB_0.TabIndex = 11
        Me._cmdBankB_0.Text = "B1"
        Me._cmdBankB_0.UseVisualStyleBackColor = False
        Me._cmdBankB_0.Visible = False
        '
        '_chkBankB_0
        '
        Me._chkBankB_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkBankB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBankB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkBankB_0, Nothing)
        Me.chkBankA.SetIndex(Me._chkBankB_0, Nothing)
        Me.chkBankB.SetIndex(Me._chkBankB_0, Nothing)
        Me._chkBankB_0.Location = New System.Drawing.Point(7, 2)
        Me._chkBankB_0.Name = "_chkBankB_0"
        Me._chkBankB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBankB_0.Size = New System.Drawing.Size(14, 17)
        Me._chkBankB_0.TabIndex = 74
        Me._chkBankB_0.UseVisualStyleBackColor = False
        Me._chkBankB_0.Visible = False
        '
        'ChrtBankB
        '
        Me.ChrtBankB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ChrtBankB.Location = New System.Drawing.Point(25, 19)
        Me.ChrtBankB.Name = "ChrtBankB"
        Me.ChrtBankB.PropBag = resources.GetString("ChrtBankB.PropBag")
        Me.ChrtBankB.Size = New System.Drawing.Size(596, 59)
        Me.ChrtBankB.TabIndex = 88
        Me.ChrtBankB.TabStop = False
        '
        'picOptions
        '
        Me.picOptions.BackColor = System.Drawing.SystemColors.Control
        Me.picOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picOptions.Controls.Add(Me._chkMask_0)
        Me.picOptions.Controls.Add(Me.fraCorr)
        Me.picOptions.Controls.Add(Me.panFuelValue)
        Me.picOptions.Controls.Add(Me.fraBorders)
        Me.picOptions.Controls.Add(Me.panFuel)
        Me.picOptions.Controls.Add(Me.cmdStartStop)
        Me.picOptions.Controls.Add(Me.panSpeedValue)
        Me.picOptions.Controls.Add(Me.panSpeed)
        Me.picOptions.Controls.Add(Me.cmdClose)
        Me.picOptions.Controls.Add(Me.panDeliveryPeriodValue)
        Me.picOptions.Controls.Add(Me.panDeliveryPeriod)
        Me.picOptions.Controls.Add(Me.panDeliveryBeginValue)
        Me.picOptions.Controls.Add(Me._chkMask_1)
        Me.picOptions.Controls.Add(Me.panDeliveryBegin)
        Me.picOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.picOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOptions.Location = New System.Drawing.Point(7, 234)
        Me.picOptions.Name = "picOptions"
        Me.picOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picOptions.Size = New System.Drawing.Size(850, 110)
        Me.picOptions.TabIndex = 57
        '
        '_chkMask_0
        '
        Me._chkMask_0.AutoSize = True
        Me._chkMask_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkMask_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkMask_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkMask_0, Nothing)
        Me.chkBankA.SetIndex(Me._chkMask_0, Nothing)
        Me.chkBankB.SetIndex(Me._chkMask_0, Nothing)
        Me._chkMask_0.Location = New System.Drawing.Point(719, 3)
        Me._chkMask_0.Name = "_chkMask_0"
        Me._chkMask_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkMask_0.Size = New System.Drawing.Size(67, 17)
        Me._chkMask_0.TabIndex = 83
        Me._chkMask_0.Text = "Mask on"
        Me._chkMask_0.UseVisualStyleBackColor = False
        '
        'fraCorr
        '
        Me.fraCorr.Controls.Add(Me.fraBeginCorr)
        Me.fraCorr.Controls.Add(Me.fraPeriodCorr)
        Me.fraCorr.Location = New System.Drawing.Point(369, 1)
        Me.fraCorr.Name = "fraCorr"
        Me.fraCorr.Size = New System.Drawing.Size(345, 105)
        Me.fraCorr.TabIndex = 58
        Me.fraCorr.TabStop = False
        Me.fraCorr.Text = "Förderkorrektur"
        '
        'fraBeginCorr
        '
        Me.fraBeginCorr.BackColor = System.Drawing.SystemColors.Control
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrY_1)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrY_0)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrX_1)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrX_0)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrZ_3)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrZ_2)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrZ_1)
        Me.fraBeginCorr.Controls.Add(Me._txtBeginCorrZ_0)
        Me.fraBeginCorr.Controls.Add(Me._lblX_0)
        Me.fraBeginCorr.Controls.Add(Me._lblY_0)
        Me.fraBeginCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBeginCorr.Location = New System.Drawing.Point(5, 15)
        Me.fraBeginCorr.Name = "fraBeginCorr"
        Me.fraBeginCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBeginCorr.Size = New System.Drawing.Size(165, 85)
        Me.fraBeginCorr.TabIndex = 56
        Me.fraBeginCorr.TabStop = False
        Me.fraBeginCorr.Text = "Förderbeginnkorrektur"
        '
        '_txtBeginCorrY_1
        '
        Me._txtBeginCorrY_1.AcceptsReturn = True
        Me._txtBeginCorrY_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrY_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrY_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrY_1, Nothing)
        Me._txtBeginCorrY_1.Location = New System.Drawing.Point(4, 60)
        Me._txtBeginCorrY_1.MaxLength = 0
        Me._txtBeginCorrY_1.Name = "_txtBeginCorrY_1"
        Me._txtBeginCorrY_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrY_1.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrY_1.TabIndex = 26
        '
        '_txtBeginCorrY_0
        '
        Me._txtBeginCorrY_0.AcceptsReturn = True
        Me._txtBeginCorrY_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrY_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrY_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrY_0, Nothing)
        Me._txtBeginCorrY_0.Location = New System.Drawing.Point(4, 40)
        Me._txtBeginCorrY_0.MaxLength = 0
        Me._txtBeginCorrY_0.Name = "_txtBeginCorrY_0"
        Me._txtBeginCorrY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrY_0.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrY_0.TabIndex = 25
        '
        '_txtBeginCorrX_1
        '
        Me._txtBeginCorrX_1.AcceptsReturn = True
        Me._txtBeginCorrX_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrX_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrX_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrX_1, Nothing)
        Me._txtBeginCorrX_1.Location = New System.Drawing.Point(108, 16)
        Me._txtBeginCorrX_1.MaxLength = 0
        Me._txtBeginCorrX_1.Name = "_txtBeginCorrX_1"
        Me._txtBeginCorrX_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrX_1.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrX_1.TabIndex = 24
        '
        '_txtBeginCorrX_0
        '
        Me._txtBeginCorrX_0.AcceptsReturn = True
        Me._txtBeginCorrX_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrX_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrX_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrX_0, Nothing)
        Me._txtBeginCorrX_0.Location = New System.Drawing.Point(60, 16)
        Me._txtBeginCorrX_0.MaxLength = 0
        Me._txtBeginCorrX_0.Name = "_txtBeginCorrX_0"
        Me._txtBeginCorrX_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrX_0.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrX_0.TabIndex = 23
        '
        '_txtBeginCorrZ_3
        '
        Me._txtBeginCorrZ_3.AcceptsReturn = True
        Me._txtBeginCorrZ_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrZ_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrZ_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrZ_3, Nothing)
        Me._txtBeginCorrZ_3.Location = New System.Drawing.Point(108, 60)
        Me._txtBeginCorrZ_3.MaxLength = 0
        Me._txtBeginCorrZ_3.Name = "_txtBeginCorrZ_3"
        Me._txtBeginCorrZ_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrZ_3.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrZ_3.TabIndex = 30
        '
        '_txtBeginCorrZ_2
        '
        Me._txtBeginCorrZ_2.AcceptsReturn = True
        Me._txtBeginCorrZ_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrZ_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrZ_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrZ_2, Nothing)
        Me._txtBeginCorrZ_2.Location = New System.Drawing.Point(60, 60)
        Me._txtBeginCorrZ_2.MaxLength = 0
        Me._txtBeginCorrZ_2.Name = "_txtBeginCorrZ_2"
        Me._txtBeginCorrZ_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrZ_2.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrZ_2.TabIndex = 29
        '
        '_txtBeginCorrZ_1
        '
        Me._txtBeginCorrZ_1.AcceptsReturn = True
        Me._txtBeginCorrZ_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrZ_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrZ_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrZ_1, Nothing)
        Me._txtBeginCorrZ_1.Location = New System.Drawing.Point(108, 40)
        Me._txtBeginCorrZ_1.MaxLength = 0
        Me._txtBeginCorrZ_1.Name = "_txtBeginCorrZ_1"
        Me._txtBeginCorrZ_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrZ_1.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrZ_1.TabIndex = 28
        '
        '_txtBeginCorrZ_0
        '
        Me._txtBeginCorrZ_0.AcceptsReturn = True
        Me._txtBeginCorrZ_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtBeginCorrZ_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtBeginCorrZ_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtBeginCorrZ_0, Nothing)
        Me._txtBeginCorrZ_0.Location = New System.Drawing.Point(60, 40)
        Me._txtBeginCorrZ_0.MaxLength = 0
        Me._txtBeginCorrZ_0.Name = "_txtBeginCorrZ_0"
        Me._txtBeginCorrZ_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtBeginCorrZ_0.Size = New System.Drawing.Size(50, 20)
        Me._txtBeginCorrZ_0.TabIndex = 27
        '
        '_lblX_0
        '
        Me._lblX_0.AutoSize = True
        Me._lblX_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblX_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblX_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me._lblX_0, Nothing)
        Me.lblY.SetIndex(Me._lblX_0, Nothing)
        Me._lblX_0.Location = New System.Drawing.Point(44, 20)
        Me._lblX_0.Name = "_lblX_0"
        Me._lblX_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblX_0.Size = New System.Drawing.Size(14, 13)
        Me._lblX_0.TabIndex = 61
        Me._lblX_0.Text = "X"
        Me._lblX_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblY_0
        '
        Me._lblY_0.AutoSize = True
        Me._lblY_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblY_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblY_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me._lblY_0, Nothing)
        Me.lblY.SetIndex(Me._lblY_0, Nothing)
        Me._lblY_0.Location = New System.Drawing.Point(8, 24)
        Me._lblY_0.Name = "_lblY_0"
        Me._lblY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblY_0.Size = New System.Drawing.Size(14, 13)
        Me._lblY_0.TabIndex = 58
        Me._lblY_0.Text = "Y"
        Me._lblY_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraPeriodCorr
        '
        Me.fraPeriodCorr.BackColor = System.Drawing.SystemColors.Control
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrY_1)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrY_0)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrX_1)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrX_0)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrZ_3)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrZ_1)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrZ_0)
        Me.fraPeriodCorr.Controls.Add(Me._txtPeriodCorrZ_2)
        Me.fraPeriodCorr.Controls.Add(Me._lblX_1)
        Me.fraPeriodCorr.Controls.Add(Me._lblY_1)
        Me.fraPeriodCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPeriodCorr.Location = New System.Drawing.Point(172, 15)
        Me.fraPeriodCorr.Name = "fraPeriodCorr"
        Me.fraPeriodCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPeriodCorr.Size = New System.Drawing.Size(168, 85)
        Me.fraPeriodCorr.TabIndex = 57
        Me.fraPeriodCorr.TabStop = False
        Me.fraPeriodCorr.Text = "Förderdauerkorrektur"
        '
        '_txtPeriodCorrY_1
        '
        Me._txtPeriodCorrY_1.AcceptsReturn = True
        Me._txtPeriodCorrY_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrY_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrY_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrY_1, Nothing)
        Me._txtPeriodCorrY_1.Location = New System.Drawing.Point(6, 60)
        Me._txtPeriodCorrY_1.MaxLength = 0
        Me._txtPeriodCorrY_1.Name = "_txtPeriodCorrY_1"
        Me._txtPeriodCorrY_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrY_1.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrY_1.TabIndex = 34
        '
        '_txtPeriodCorrY_0
        '
        Me._txtPeriodCorrY_0.AcceptsReturn = True
        Me._txtPeriodCorrY_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrY_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrY_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrY_0, Nothing)
        Me._txtPeriodCorrY_0.Location = New System.Drawing.Point(6, 40)
        Me._txtPeriodCorrY_0.MaxLength = 0
        Me._txtPeriodCorrY_0.Name = "_txtPeriodCorrY_0"
        Me._txtPeriodCorrY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrY_0.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrY_0.TabIndex = 33
        '
        '_txtPeriodCorrX_1
        '
        Me._txtPeriodCorrX_1.AcceptsReturn = True
        Me._txtPeriodCorrX_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrX_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrX_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrX_1, Nothing)
        Me._txtPeriodCorrX_1.Location = New System.Drawing.Point(110, 16)
        Me._txtPeriodCorrX_1.MaxLength = 0
        Me._txtPeriodCorrX_1.Name = "_txtPeriodCorrX_1"
        Me._txtPeriodCorrX_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrX_1.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrX_1.TabIndex = 32
        '
        '_txtPeriodCorrX_0
        '
        Me._txtPeriodCorrX_0.AcceptsReturn = True
        Me._txtPeriodCorrX_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrX_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrX_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrX_0, Nothing)
        Me._txtPeriodCorrX_0.Location = New System.Drawing.Point(62, 16)
        Me._txtPeriodCorrX_0.MaxLength = 0
        Me._txtPeriodCorrX_0.Name = "_txtPeriodCorrX_0"
        Me._txtPeriodCorrX_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrX_0.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrX_0.TabIndex = 31
        '
        '_txtPeriodCorrZ_3
        '
        Me._txtPeriodCorrZ_3.AcceptsReturn = True
        Me._txtPeriodCorrZ_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrZ_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrZ_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrZ_3, Nothing)
        Me._txtPeriodCorrZ_3.Location = New System.Drawing.Point(110, 60)
        Me._txtPeriodCorrZ_3.MaxLength = 0
        Me._txtPeriodCorrZ_3.Name = "_txtPeriodCorrZ_3"
        Me._txtPeriodCorrZ_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrZ_3.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrZ_3.TabIndex = 38
        '
        '_txtPeriodCorrZ_1
        '
        Me._txtPeriodCorrZ_1.AcceptsReturn = True
        Me._txtPeriodCorrZ_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrZ_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrZ_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrZ_1, Nothing)
        Me._txtPeriodCorrZ_1.Location = New System.Drawing.Point(110, 40)
        Me._txtPeriodCorrZ_1.MaxLength = 0
        Me._txtPeriodCorrZ_1.Name = "_txtPeriodCorrZ_1"
        Me._txtPeriodCorrZ_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrZ_1.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrZ_1.TabIndex = 36
        '
        '_txtPeriodCorrZ_0
        '
        Me._txtPeriodCorrZ_0.AcceptsReturn = True
        Me._txtPeriodCorrZ_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrZ_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrZ_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrZ_0, Nothing)
        Me._txtPeriodCorrZ_0.Location = New System.Drawing.Point(62, 40)
        Me._txtPeriodCorrZ_0.MaxLength = 0
        Me._txtPeriodCorrZ_0.Name = "_txtPeriodCorrZ_0"
        Me._txtPeriodCorrZ_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrZ_0.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrZ_0.TabIndex = 35
        '
        '_txtPeriodCorrZ_2
        '
        Me._txtPeriodCorrZ_2.AcceptsReturn = True
        Me._txtPeriodCorrZ_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtPeriodCorrZ_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPeriodCorrZ_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me.txtBeginCorrY.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me.txtBeginCorrX.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me._txtPeriodCorrZ_2, Nothing)
        Me._txtPeriodCorrZ_2.Location = New System.Drawing.Point(62, 60)
        Me._txtPeriodCorrZ_2.MaxLength = 0
        Me._txtPeriodCorrZ_2.Name = "_txtPeriodCorrZ_2"
        Me._txtPeriodCorrZ_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPeriodCorrZ_2.Size = New System.Drawing.Size(50, 20)
        Me._txtPeriodCorrZ_2.TabIndex = 37
        '
        '_lblX_1
        '
        Me._lblX_1.AutoSize = True
        Me._lblX_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblX_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblX_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me._lblX_1, Nothing)
        Me.lblY.SetIndex(Me._lblX_1, Nothing)
        Me._lblX_1.Location = New System.Drawing.Point(50, 20)
        Me._lblX_1.Name = "_lblX_1"
        Me._lblX_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblX_1.Size = New System.Drawing.Size(14, 13)
        Me._lblX_1.TabIndex = 60
        Me._lblX_1.Text = "X"
        Me._lblX_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_lblY_1
        '
        Me._lblY_1.AutoSize = True
        Me._lblY_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblY_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblY_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me._lblY_1, Nothing)
        Me.lblY.SetIndex(Me._lblY_1, Nothing)
        Me._lblY_1.Location = New System.Drawing.Point(10, 24)
        Me._lblY_1.Name = "_lblY_1"
        Me._lblY_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblY_1.Size = New System.Drawing.Size(14, 13)
        Me._lblY_1.TabIndex = 59
        Me._lblY_1.Text = "Y"
        Me._lblY_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'panFuelValue
        '
        Me.panFuelValue.BackColor = System.Drawing.Color.Blue
        Me.panFuelValue.BorderSize = 2
        Me.panFuelValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panFuelValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panFuelValue.Caption = "1100.0 mm/str"
        Me.panFuelValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panFuelValue.DrawGradient = False
        Me.panFuelValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panFuelValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panFuelValue.Location = New System.Drawing.Point(114, 66)
        Me.panFuelValue.Name = "panFuelValue"
        Me.panFuelValue.Roundness = 0
        Me.panFuelValue.Size = New System.Drawing.Size(89, 20)
        Me.panFuelValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panFuelValue.TabIndex = 61
        Me.panFuelValue.TabStop = False
        Me.panFuelValue.TextColor = System.Drawing.Color.Gold
        Me.panFuelValue.TopColor = System.Drawing.SystemColors.Window
        Me.panFuelValue.TopEdgeColor = System.Drawing.Color.White
        '
        'fraBorders
        '
        Me.fraBorders.BackColor = System.Drawing.SystemColors.Control
        Me.fraBorders.Controls.Add(Me.txtMax)
        Me.fraBorders.Controls.Add(Me.txtMin)
        Me.fraBorders.Controls.Add(Me.lblMaxUnit)
        Me.fraBorders.Controls.Add(Me.lblMinUnit)
        Me.fraBorders.Controls.Add(Me.lblMax)
        Me.fraBorders.Controls.Add(Me.lblMin)
        Me.fraBorders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBorders.Location = New System.Drawing.Point(208, 1)
        Me.fraBorders.Name = "fraBorders"
        Me.fraBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBorders.Size = New System.Drawing.Size(157, 105)
        Me.fraBorders.TabIndex = 82
        Me.fraBorders.TabStop = False
        Me.fraBorders.Text = "Anzeige"
        '
        'txtMax
        '
        Me.txtMax.AcceptsReturn = True
        Me.txtMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me.txtMax, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me.txtMax, Nothing)
        Me.txtBeginCorrY.SetIndex(Me.txtMax, Nothing)
        Me.txtBeginCorrX.SetIndex(Me.txtMax, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me.txtMax, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me.txtMax, Nothing)
        Me.txtMax.Location = New System.Drawing.Point(60, 51)
        Me.txtMax.MaxLength = 0
        Me.txtMax.Name = "txtMax"
        Me.txtMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMax.Size = New System.Drawing.Size(49, 20)
        Me.txtMax.TabIndex = 22
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMin
        '
        Me.txtMin.AcceptsReturn = True
        Me.txtMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPeriodCorrZ.SetIndex(Me.txtMin, Nothing)
        Me.txtPeriodCorrY.SetIndex(Me.txtMin, Nothing)
        Me.txtBeginCorrY.SetIndex(Me.txtMin, Nothing)
        Me.txtBeginCorrX.SetIndex(Me.txtMin, Nothing)
        Me.txtPeriodCorrX.SetIndex(Me.txtMin, Nothing)
        Me.txtBeginCorrZ.SetIndex(Me.txtMin, Nothing)
        Me.txtMin.Location = New System.Drawing.Point(60, 27)
        Me.txtMin.MaxLength = 0
        Me.txtMin.Name = "txtMin"
        Me.txtMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMin.Size = New System.Drawing.Size(49, 20)
        Me.txtMin.TabIndex = 21
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaxUnit
        '
        Me.lblMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me.lblMaxUnit, Nothing)
        Me.lblY.SetIndex(Me.lblMaxUnit, Nothing)
        Me.lblMaxUnit.Location = New System.Drawing.Point(113, 55)
        Me.lblMaxUnit.Name = "lblMaxUnit"
        Me.lblMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxUnit.Size = New System.Drawing.Size(40, 17)
        Me.lblMaxUnit.TabIndex = 86
        Me.lblMaxUnit.Text = "°BTDC"
        '
        'lblMinUnit
        '
        Me.lblMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me.lblMinUnit, Nothing)
        Me.lblY.SetIndex(Me.lblMinUnit, Nothing)
        Me.lblMinUnit.Location = New System.Drawing.Point(113, 31)
        Me.lblMinUnit.Name = "lblMinUnit"
        Me.lblMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMinUnit.Size = New System.Drawing.Size(40, 17)
        Me.lblMinUnit.TabIndex = 85
        Me.lblMinUnit.Text = "°BTDC"
        '
        'lblMax
        '
        Me.lblMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me.lblMax, Nothing)
        Me.lblY.SetIndex(Me.lblMax, Nothing)
        Me.lblMax.Location = New System.Drawing.Point(1, 55)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMax.Size = New System.Drawing.Size(58, 17)
        Me.lblMax.TabIndex = 84
        Me.lblMax.Text = "max"
        '
        'lblMin
        '
        Me.lblMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblX.SetIndex(Me.lblMin, Nothing)
        Me.lblY.SetIndex(Me.lblMin, Nothing)
        Me.lblMin.Location = New System.Drawing.Point(1, 31)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMin.Size = New System.Drawing.Size(58, 17)
        Me.lblMin.TabIndex = 83
        Me.lblMin.Text = "min"
        '
        'panFuel
        '
        Me.panFuel.BackColor = System.Drawing.SystemColors.Control
        Me.panFuel.BorderSize = 2
        Me.panFuel.BottomColor = System.Drawing.SystemColors.Control
        Me.panFuel.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panFuel.Caption = "Fuel"
        Me.panFuel.Cursor = System.Windows.Forms.Cursors.Default
        Me.panFuel.DrawGradient = False
        Me.panFuel.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panFuel.Location = New System.Drawing.Point(114, 50)
        Me.panFuel.Name = "panFuel"
        Me.panFuel.Roundness = 0
        Me.panFuel.Size = New System.Drawing.Size(89, 20)
        Me.panFuel.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panFuel.TabIndex = 60
        Me.panFuel.TabStop = False
        Me.panFuel.TextColor = System.Drawing.SystemColors.ControlText
        Me.panFuel.TopColor = System.Drawing.SystemColors.Window
        Me.panFuel.TopEdgeColor = System.Drawing.Color.White
        '
        'cmdStartStop
        '
        Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me.cmdStartStop, Nothing)
        Me.cmdBankB.SetIndex(Me.cmdStartStop, Nothing)
        Me.cmdStartStop.Location = New System.Drawing.Point(719, 44)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStop.Size = New System.Drawing.Size(95, 21)
        Me.cmdStartStop.TabIndex = 40
        Me.cmdStartStop.Text = "Stop"
        Me.cmdStartStop.UseVisualStyleBackColor = False
        '
        'panSpeedValue
        '
        Me.panSpeedValue.BackColor = System.Drawing.Color.Blue
        Me.panSpeedValue.BorderSize = 2
        Me.panSpeedValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panSpeedValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panSpeedValue.Caption = "750 1/min"
        Me.panSpeedValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panSpeedValue.DrawGradient = False
        Me.panSpeedValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panSpeedValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeedValue.Location = New System.Drawing.Point(114, 24)
        Me.panSpeedValue.Name = "panSpeedValue"
        Me.panSpeedValue.Roundness = 0
        Me.panSpeedValue.Size = New System.Drawing.Size(89, 20)
        Me.panSpeedValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeedValue.TabIndex = 59
        Me.panSpeedValue.TabStop = False
        Me.panSpeedValue.TextColor = System.Drawing.Color.Gold
        Me.panSpeedValue.TopColor = System.Drawing.SystemColors.Window
        Me.panSpeedValue.TopEdgeColor = System.Drawing.Color.White
        '
        'panSpeed
        '
        Me.panSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.panSpeed.BorderSize = 2
        Me.panSpeed.BottomColor = System.Drawing.SystemColors.Control
        Me.panSpeed.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panSpeed.Caption = "Speed"
        Me.panSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.panSpeed.DrawGradient = False
        Me.panSpeed.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeed.Location = New System.Drawing.Point(114, 8)
        Me.panSpeed.Name = "panSpeed"
        Me.panSpeed.Roundness = 0
        Me.panSpeed.Size = New System.Drawing.Size(89, 20)
        Me.panSpeed.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeed.TabIndex = 58
        Me.panSpeed.TabStop = False
        Me.panSpeed.TextColor = System.Drawing.SystemColors.ControlText
        Me.panSpeed.TopColor = System.Drawing.SystemColors.Window
        Me.panSpeed.TopEdgeColor = System.Drawing.Color.White
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBankA.SetIndex(Me.cmdClose, Nothing)
        Me.cmdBankB.SetIndex(Me.cmdClose, Nothing)
        Me.cmdClose.Location = New System.Drawing.Point(719, 68)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(95, 21)
        Me.cmdClose.TabIndex = 41
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'panDeliveryPeriodValue
        '
        Me.panDeliveryPeriodValue.BackColor = System.Drawing.Color.Blue
        Me.panDeliveryPeriodValue.BorderSize = 2
        Me.panDeliveryPeriodValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panDeliveryPeriodValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panDeliveryPeriodValue.Caption = "10.0 °crank"
        Me.panDeliveryPeriodValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panDeliveryPeriodValue.DrawGradient = False
        Me.panDeliveryPeriodValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panDeliveryPeriodValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryPeriodValue.Location = New System.Drawing.Point(9, 66)
        Me.panDeliveryPeriodValue.Name = "panDeliveryPeriodValue"
        Me.panDeliveryPeriodValue.Roundness = 0
        Me.panDeliveryPeriodValue.Size = New System.Drawing.Size(89, 19)
        Me.panDeliveryPeriodValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryPeriodValue.TabIndex = 57
        Me.panDeliveryPeriodValue.TabStop = False
        Me.panDeliveryPeriodValue.TextColor = System.Drawing.Color.Gold
        Me.panDeliveryPeriodValue.TopColor = System.Drawing.SystemColors.Window
        Me.panDeliveryPeriodValue.TopEdgeColor = System.Drawing.Color.White
        '
        'panDeliveryPeriod
        '
        Me.panDeliveryPeriod.BackColor = System.Drawing.SystemColors.Control
        Me.panDeliveryPeriod.BorderSize = 2
        Me.panDeliveryPeriod.BottomColor = System.Drawing.SystemColors.Control
        Me.panDeliveryPeriod.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panDeliveryPeriod.Caption = "DeliveryPeriod"
        Me.panDeliveryPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.panDeliveryPeriod.DrawGradient = False
        Me.panDeliveryPeriod.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryPeriod.Location = New System.Drawing.Point(9, 50)
        Me.panDeliveryPeriod.Name = "panDeliveryPeriod"
        Me.panDeliveryPeriod.Roundness = 0
        Me.panDeliveryPeriod.Size = New System.Drawing.Size(89, 15)
        Me.panDeliveryPeriod.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryPeriod.TabIndex = 56
        Me.panDeliveryPeriod.TabStop = False
        Me.panDeliveryPeriod.TextColor = System.Drawing.SystemColors.ControlText
        Me.panDeliveryPeriod.TopColor = System.Drawing.SystemColors.Window
        Me.panDeliveryPeriod.TopEdgeColor = System.Drawing.Color.White
        '
        'panDeliveryBeginValue
        '
        Me.panDeliveryBeginValue.BackColor = System.Drawing.Color.Blue
        Me.panDeliveryBeginValue.BorderSize = 2
        Me.panDeliveryBeginValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panDeliveryBeginValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panDeliveryBeginValue.Caption = "15.0 °BTDC"
        Me.panDeliveryBeginValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panDeliveryBeginValue.DrawGradient = False
        Me.panDeliveryBeginValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panDeliveryBeginValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryBeginValue.Location = New System.Drawing.Point(9, 26)
        Me.panDeliveryBeginValue.Name = "panDeliveryBeginValue"
        Me.panDeliveryBeginValue.Roundness = 0
        Me.panDeliveryBeginValue.Size = New System.Drawing.Size(89, 20)
        Me.panDeliveryBeginValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryBeginValue.TabIndex = 55
        Me.panDeliveryBeginValue.TabStop = False
        Me.panDeliveryBeginValue.TextColor = System.Drawing.Color.Gold
        Me.panDeliveryBeginValue.TopColor = System.Drawing.SystemColors.Window
        Me.panDeliveryBeginValue.TopEdgeColor = System.Drawing.Color.White
        '
        '_chkMask_1
        '
        Me._chkMask_1.AutoSize = True
        Me._chkMask_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkMask_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkMask_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMask.SetIndex(Me._chkMask_1, Nothing)
        Me.chkBankA.SetIndex(Me._chkMask_1, Nothing)
        Me.chkBankB.SetIndex(Me._chkMask_1, Nothing)
        Me._chkMask_1.Location = New System.Drawing.Point(719, 24)
        Me._chkMask_1.Name = "_chkMask_1"
        Me._chkMask_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkMask_1.Size = New System.Drawing.Size(67, 17)
        Me._chkMask_1.TabIndex = 39
        Me._chkMask_1.Text = "Mask on"
        Me._chkMask_1.UseVisualStyleBackColor = False
        Me._chkMask_1.Visible = False
        '
        'panDeliveryBegin
        '
        Me.panDeliveryBegin.BackColor = System.Drawing.SystemColors.Control
        Me.panDeliveryBegin.BorderSize = 2
        Me.panDeliveryBegin.BottomColor = System.Drawing.SystemColors.Control
        Me.panDeliveryBegin.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panDeliveryBegin.Caption = "DeliveryBegin"
        Me.panDeliveryBegin.Cursor = System.Windows.Forms.Cursors.Default
        Me.panDeliveryBegin.DrawGradient = False
        Me.panDeliveryBegin.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryBegin.Location = New System.Drawing.Point(8, 8)
        Me.panDeliveryBegin.Name = "panDeliveryBegin"
        Me.panDeliveryBegin.Roundness = 0
        Me.panDeliveryBegin.Size = New System.Drawing.Size(89, 20)
        Me.panDeliveryBegin.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panDeliveryBegin.TabIndex = 54
        Me.panDeliveryBegin.TabStop = False
        Me.panDeliveryBegin.TextColor = System.Drawing.SystemColors.ControlText
        Me.panDeliveryBegin.TopColor = System.Drawing.SystemColors.Window
        Me.panDeliveryBegin.TopEdgeColor = System.Drawing.Color.White
        '
        'STooltip
        '
        Me.STooltip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.STooltip.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        '
        'TmrTooltip
        '
        Me.TmrTooltip.Enabled = True
        Me.TmrTooltip.Interval = 500
        '
        'frmMVC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(860, 346)
        Me.Controls.Add(Me.picOptions)
        Me.Controls.Add(Me.fraBankB)
        Me.Controls.Add(Me.fraBankA)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "17080")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(38, 94)
        Me.Name = "frmMVC"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Magnetventile"
        Me.fraBankA.ResumeLayout(False)
        Me.fracmdA.ResumeLayout(False)
        CType(Me.ChrtBankA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraBankB.ResumeLayout(False)
        Me.fracmdB.ResumeLayout(False)
        CType(Me.ChrtBankB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picOptions.ResumeLayout(False)
        Me.picOptions.PerformLayout()
        Me.fraCorr.ResumeLayout(False)
        Me.fraBeginCorr.ResumeLayout(False)
        Me.fraBeginCorr.PerformLayout()
        Me.fraPeriodCorr.ResumeLayout(False)
        Me.fraPeriodCorr.PerformLayout()
        Me.fraBorders.ResumeLayout(False)
        Me.fraBorders.PerformLayout()
        Me.ResumeLayout(False)

	End Sub
#End Region
End Class
