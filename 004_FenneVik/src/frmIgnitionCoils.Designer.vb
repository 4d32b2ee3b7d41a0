Partial Class frmIgnitionCoils
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIgnitionCoils))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.picOptions = New System.Windows.Forms.Panel
        Me.chkActivateMask = New System.Windows.Forms.CheckBox
        Me.fraCorrection = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.fraEnergyCorrection = New System.Windows.Forms.GroupBox
        Me.chkEnergyCorrActivate = New System.Windows.Forms.CheckBox
        Me.txtIgnitionEnergyCorr = New System.Windows.Forms.TextBox
        Me.fraIgnitionCorr = New System.Windows.Forms.GroupBox
        Me.fraIgnitionCorrXY1 = New System.Windows.Forms.GroupBox
        Me._txtCorrValue_0 = New System.Windows.Forms.TextBox
        Me._txtCorrValue_1 = New System.Windows.Forms.TextBox
        Me._txtCorrValue_3 = New System.Windows.Forms.TextBox
        Me._txtCorrValue_2 = New System.Windows.Forms.TextBox
        Me.chkIngnitionCorrection = New System.Windows.Forms.CheckBox
        Me._txtRangeAngleCorrY_1 = New System.Windows.Forms.TextBox
        Me._txtRangeAngleCorrY_0 = New System.Windows.Forms.TextBox
        Me._txtRangeAngleCorrX_1 = New System.Windows.Forms.TextBox
        Me._txtRangeAngleCorrX_0 = New System.Windows.Forms.TextBox
        Me._lblX_0 = New System.Windows.Forms.Label
        Me._lblY_0 = New System.Windows.Forms.Label
        Me.fraFlexsparkCorrection = New System.Windows.Forms.GroupBox
        Me.lblLength = New System.Windows.Forms.Label
        Me.chkFlexsparkCorrActivate = New System.Windows.Forms.CheckBox
        Me.txtFlexsparkPeakCorr = New System.Windows.Forms.TextBox
        Me.txtFlexsparkHoldCorr = New System.Windows.Forms.TextBox
        Me.txtFlexsparkLengthCorr = New System.Windows.Forms.TextBox
        Me.lblPeak = New System.Windows.Forms.Label
        Me.lblHold = New System.Windows.Forms.Label
        Me.fraBorders = New System.Windows.Forms.GroupBox
        Me.txtRangeMax = New System.Windows.Forms.TextBox
        Me.txtRangeMin = New System.Windows.Forms.TextBox
        Me.lblMaxUnit = New System.Windows.Forms.Label
        Me.lblMinUnit = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.cmdStartStop = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.fraValues = New System.Windows.Forms.Panel
        Me.panActiveIgnitionTiming = New Label3D
        Me.panActiveIgnitionTimingValue = New Label3D
        Me.panRelativePowerValue = New Label3D
        Me.panSpeed = New Label3D
        Me.panSpeedValue = New Label3D
        Me.panRelativePower = New Label3D
        Me.fraBankB = New System.Windows.Forms.GroupBox
        Me.fracmdB = New System.Windows.Forms.Panel
        Me._cmdBank_23 = New System.Windows.Forms.Button
        Me._cmdBank_22 = New System.Windows.Forms.Button
        Me._cmdBank_21 = New System.Windows.Forms.Button
        Me._cmdBank_15 = New System.Windows.Forms.Button
        Me._cmdBank_13 = New System.Windows.Forms.Button
        Me._cmdBank_12 = New System.Windows.Forms.Button
        Me._cmdBank_16 = New System.Windows.Forms.Button
        Me._cmdBank_20 = New System.Windows.Forms.Button
        Me._cmdBank_19 = New System.Windows.Forms.Button
        Me._cmdBank_18 = New System.Windows.Forms.Button
        Me._cmdBank_17 = New System.Windows.Forms.Button
        Me._cmdBank_14 = New System.Windows.Forms.Button
        Me._chkBank_23 = New FenneVikCheckBox
        Me._chkBank_22 = New FenneVikCheckBox
        Me._chkBank_21 = New FenneVikCheckBox
        Me._chkBank_20 = New FenneVikCheckBox
        Me._chkBank_19 = New FenneVikCheckBox
        Me._chkBank_18 = New FenneVikCheckBox
        Me._chkBank_17 = New FenneVikCheckBox
        Me._chkBank_16 = New FenneVikCheckBox
        Me._chkBank_15 = New FenneVikCheckBox
        Me._chkBank_14 = New FenneVikCheckBox
        Me._chkBank_13 = New FenneVikCheckBox
        Me._chkBank_12 = New FenneVikCheckBox
        Me.ChrtBankB = New C1.Win.C1Chart.C1Chart
        Me.fraBankA = New System.Windows.Forms.GroupBox
        Me.fracmdA = New System.Windows.Forms.Panel
        Me._cmdBank_11 = New System.Windows.Forms.Button
        Me._cmdBank_10 = New System.Windows.Forms.Button
        Me._cmdBank_9 = New System.Windows.Forms.Button
        Me._cmdBank_3 = New System.Windows.Forms.Button
        Me._cmdBank_1 = New System.Windows.Forms.Button
        Me._cmdBank_0 = New System.Windows.Forms.Button
        Me._cmdBank_4 = New System.Windows.Forms.Button
        Me._cmdBank_8 = New System.Windows.Forms.Button
        Me._cmdBank_7 = New System.Windows.Forms.Button
        Me._cmdBank_6 = New System.Windows.Forms.Button
        Me._cmdBank_5 = New System.Windows.Forms.Button
        Me._cmdBank_2 = New System.Windows.Forms.Button
        Me._chkBank_11 = New FenneVikCheckBox
        Me._chkBank_10 = New FenneVikCheckBox
        Me._chkBank_9 = New FenneVikCheckBox
        Me._chkBank_8 = New FenneVikCheckBox
        Me._chkBank_7 = New FenneVikCheckBox
        Me._chkBank_6 = New FenneVikCheckBox
        Me._chkBank_5 = New FenneVikCheckBox
        Me._chkBank_4 = New FenneVikCheckBox
        Me._chkBank_3 = New FenneVikCheckBox
        Me._chkBank_2 = New FenneVikCheckBox
        Me._chkBank_1 = New FenneVikCheckBox
        Me._chkBank_0 = New FenneVikCheckBox
        Me.ChrtBankA = New C1.Win.C1Chart.C1Chart
        Me.tmrIgnitionCoils = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.picOptions.SuspendLayout()
        Me.fraCorrection.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.fraEnergyCorrection.SuspendLayout()
        Me.fraIgnitionCorr.SuspendLayout()
        Me.fraIgnitionCorrXY1.SuspendLayout()
        Me.fraFlexsparkCorrection.SuspendLayout()
        Me.fraBorders.SuspendLayout()
        Me.fraValues.SuspendLayout()
        Me.fraBankB.SuspendLayout()
        Me.fracmdB.SuspendLayout()
        CType(Me.ChrtBankB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraBankA.SuspendLayout()
        Me.fracmdA.SuspendLayout()
        CType(Me.ChrtBankA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.picOptions, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.fraBankB, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.fraBankA, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 170.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1084, 659)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'picOptions
        '
        Me.picOptions.BackColor = System.Drawing.SystemColors.Control
        Me.picOptions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picOptions.Controls.Add(Me.chkActivateMask)
        Me.picOptions.Controls.Add(Me.fraCorrection)
        Me.picOptions.Controls.Add(Me.fraBorders)
        Me.picOptions.Controls.Add(Me.cmdStartStop)
        Me.picOptions.Controls.Add(Me.cmdClose)
        Me.picOptions.Controls.Add(Me.fraValues)
        Me.picOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.picOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picOptions.Location = New System.Drawing.Point(3, 491)
        Me.picOptions.Name = "picOptions"
        Me.picOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picOptions.Size = New System.Drawing.Size(1078, 165)
        Me.picOptions.TabIndex = 58
        '
        'chkActivateMask
        '
        Me.chkActivateMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActivateMask.AutoSize = True
        Me.chkActivateMask.BackColor = System.Drawing.SystemColors.Control
        Me.chkActivateMask.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActivateMask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkActivateMask.Location = New System.Drawing.Point(742, 41)
        Me.chkActivateMask.Name = "chkActivateMask"
        Me.chkActivateMask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActivateMask.Size = New System.Drawing.Size(93, 17)
        Me.chkActivateMask.TabIndex = 83
        Me.chkActivateMask.Text = "Activate mask"
        Me.chkActivateMask.UseVisualStyleBackColor = False
        '
        'fraCorrection
        '
        Me.fraCorrection.Controls.Add(Me.FlowLayoutPanel1)
        Me.fraCorrection.Location = New System.Drawing.Point(339, 3)
        Me.fraCorrection.Name = "fraCorrection"
        Me.fraCorrection.Size = New System.Drawing.Size(398, 155)
        Me.fraCorrection.TabIndex = 58
        Me.fraCorrection.TabStop = False
        Me.fraCorrection.Text = "Correction"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.fraIgnitionCorr)
        Me.FlowLayoutPanel1.Controls.Add(Me.fraFlexsparkCorrection)
        Me.FlowLayoutPanel1.Controls.Add(Me.fraEnergyCorrection)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 16)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(392, 136)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'fraEnergyCorrection
        '
        Me.fraEnergyCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.fraEnergyCorrection.Controls.Add(Me.chkEnergyCorrActivate)
        Me.fraEnergyCorrection.Controls.Add(Me.txtIgnitionEnergyCorr)
        Me.fraEnergyCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEnergyCorrection.Location = New System.Drawing.Point(3, 140)
        Me.fraEnergyCorrection.Name = "fraEnergyCorrection"
        Me.fraEnergyCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraEnergyCorrection.Size = New System.Drawing.Size(191, 131)
        Me.fraEnergyCorrection.TabIndex = 87
        Me.fraEnergyCorrection.TabStop = False
        Me.fraEnergyCorrection.Text = "Ignition Energy Correction"
        '
        'chkEnergyCorrActivate
        '
        Me.chkEnergyCorrActivate.AutoSize = True
        Me.chkEnergyCorrActivate.BackColor = System.Drawing.SystemColors.Control
        Me.chkEnergyCorrActivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkEnergyCorrActivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEnergyCorrActivate.Location = New System.Drawing.Point(8, 19)
        Me.chkEnergyCorrActivate.Name = "chkEnergyCorrActivate"
        Me.chkEnergyCorrActivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkEnergyCorrActivate.Size = New System.Drawing.Size(116, 17)
        Me.chkEnergyCorrActivate.TabIndex = 85
        Me.chkEnergyCorrActivate.Text = "Activate Correction"
        Me.chkEnergyCorrActivate.UseVisualStyleBackColor = False
        '
        'txtIgnitionEnergyCorr
        '
        Me.txtIgnitionEnergyCorr.AcceptsReturn = True
        Me.txtIgnitionEnergyCorr.BackColor = System.Drawing.SystemColors.Window
        Me.txtIgnitionEnergyCorr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtIgnitionEnergyCorr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtIgnitionEnergyCorr.Location = New System.Drawing.Point(8, 42)
        Me.txtIgnitionEnergyCorr.MaxLength = 0
        Me.txtIgnitionEnergyCorr.Name = "txtIgnitionEnergyCorr"
        Me.txtIgnitionEnergyCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtIgnitionEnergyCorr.Size = New System.Drawing.Size(50, 20)
        Me.txtIgnitionEnergyCorr.TabIndex = 31
        '
        'fraIgnitionCorr
        '
        Me.fraIgnitionCorr.BackColor = System.Drawing.SystemColors.Control
        Me.fraIgnitionCorr.Controls.Add(Me.fraIgnitionCorrXY1)
        Me.fraIgnitionCorr.Controls.Add(Me.chkIngnitionCorrection)
        Me.fraIgnitionCorr.Controls.Add(Me._txtRangeAngleCorrY_1)
        Me.fraIgnitionCorr.Controls.Add(Me._txtRangeAngleCorrY_0)
        Me.fraIgnitionCorr.Controls.Add(Me._txtRangeAngleCorrX_1)
        Me.fraIgnitionCorr.Controls.Add(Me._txtRangeAngleCorrX_0)
        Me.fraIgnitionCorr.Controls.Add(Me._lblX_0)
        Me.fraIgnitionCorr.Controls.Add(Me._lblY_0)
        Me.fraIgnitionCorr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraIgnitionCorr.Location = New System.Drawing.Point(3, 3)
        Me.fraIgnitionCorr.Name = "fraIgnitionCorr"
        Me.fraIgnitionCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraIgnitionCorr.Size = New System.Drawing.Size(185, 131)
        Me.fraIgnitionCorr.TabIndex = 56
        Me.fraIgnitionCorr.TabStop = False
        Me.fraIgnitionCorr.Text = "Ignition Angle Correction"
        '
        'fraIgnitionCorrXY1
        '
        Me.fraIgnitionCorrXY1.Controls.Add(_txtCorrValue_0)
        Me.fraIgnitionCorrXY1.Controls.Add(_txtCorrValue_1)
        Me.fraIgnitionCorrXY1.Controls.Add(_txtCorrValue_3)
        Me.fraIgnitionCorrXY1.Controls.Add(_txtCorrValue_2)
        Me.fraIgnitionCorrXY1.Location = New System.Drawing.Point(62, 63)
        Me.fraIgnitionCorrXY1.Name = "fraIgnitionCorrXY1"
        Me.fraIgnitionCorrXY1.Size = New System.Drawing.Size(119, 62)
        Me.fraIgnitionCorrXY1.TabIndex = 86
        Me.fraIgnitionCorrXY1.TabStop = False
        '
        '_txtCorrValue_0
        '
        Me._txtCorrValue_0.AcceptsReturn = True
        Me._txtCorrValue_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtCorrValue_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCorrValue_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtCorrValue_0.Location = New System.Drawing.Point(5, 18)
        Me._txtCorrValue_0.MaxLength = 0
        Me._txtCorrValue_0.Name = "_txtCorrValue_0"
        Me._txtCorrValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCorrValue_0.Size = New System.Drawing.Size(50, 20)
        Me._txtCorrValue_0.TabIndex = 31
        '
        '_txtCorrValue_1
        '
        Me._txtCorrValue_1.AcceptsReturn = True
        Me._txtCorrValue_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtCorrValue_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCorrValue_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtCorrValue_1.Location = New System.Drawing.Point(64, 18)
        Me._txtCorrValue_1.MaxLength = 0
        Me._txtCorrValue_1.Name = "_txtCorrValue_1"
        Me._txtCorrValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCorrValue_1.Size = New System.Drawing.Size(50, 20)
        Me._txtCorrValue_1.TabIndex = 32
        '
        '_txtCorrValue_3
        '
        Me._txtCorrValue_3.AcceptsReturn = True
        Me._txtCorrValue_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtCorrValue_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCorrValue_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtCorrValue_3.Location = New System.Drawing.Point(64, 40)
        Me._txtCorrValue_3.MaxLength = 0
        Me._txtCorrValue_3.Name = "_txtCorrValue_3"
        Me._txtCorrValue_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCorrValue_3.Size = New System.Drawing.Size(50, 20)
        Me._txtCorrValue_3.TabIndex = 34
        '
        '_txtCorrValue_2
        '
        Me._txtCorrValue_2.AcceptsReturn = True
        Me._txtCorrValue_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtCorrValue_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtCorrValue_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtCorrValue_2.Location = New System.Drawing.Point(5, 40)
        Me._txtCorrValue_2.MaxLength = 0
        Me._txtCorrValue_2.Name = "_txtCorrValue_2"
        Me._txtCorrValue_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtCorrValue_2.Size = New System.Drawing.Size(50, 20)
        Me._txtCorrValue_2.TabIndex = 33
        '
        'chkIngnitionCorrection
        '
        Me.chkIngnitionCorrection.AutoSize = True
        Me.chkIngnitionCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.chkIngnitionCorrection.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIngnitionCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIngnitionCorrection.Location = New System.Drawing.Point(6, 19)
        Me.chkIngnitionCorrection.Name = "chkIngnitionCorrection"
        Me.chkIngnitionCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIngnitionCorrection.Size = New System.Drawing.Size(116, 17)
        Me.chkIngnitionCorrection.TabIndex = 84
        Me.chkIngnitionCorrection.Text = "Activate Correction"
        Me.chkIngnitionCorrection.UseVisualStyleBackColor = False
        '
        '_txtRangeAngleCorrY_1
        '
        Me._txtRangeAngleCorrY_1.AcceptsReturn = True
        Me._txtRangeAngleCorrY_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtRangeAngleCorrY_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRangeAngleCorrY_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtRangeAngleCorrY_1.Location = New System.Drawing.Point(4, 104)
        Me._txtRangeAngleCorrY_1.MaxLength = 0
        Me._txtRangeAngleCorrY_1.Name = "_txtRangeAngleCorrY_1"
        Me._txtRangeAngleCorrY_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRangeAngleCorrY_1.Size = New System.Drawing.Size(50, 20)
        Me._txtRangeAngleCorrY_1.TabIndex = 26
        '
        '_txtRangeAngleCorrY_0
        '
        Me._txtRangeAngleCorrY_0.AcceptsReturn = True
        Me._txtRangeAngleCorrY_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtRangeAngleCorrY_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRangeAngleCorrY_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtRangeAngleCorrY_0.Location = New System.Drawing.Point(4, 82)
        Me._txtRangeAngleCorrY_0.MaxLength = 0
        Me._txtRangeAngleCorrY_0.Name = "_txtRangeAngleCorrY_0"
        Me._txtRangeAngleCorrY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRangeAngleCorrY_0.Size = New System.Drawing.Size(50, 20)
        Me._txtRangeAngleCorrY_0.TabIndex = 25
        '
        '_txtRangeAngleCorrX_1
        '
        Me._txtRangeAngleCorrX_1.AcceptsReturn = True
        Me._txtRangeAngleCorrX_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtRangeAngleCorrX_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRangeAngleCorrX_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtRangeAngleCorrX_1.Location = New System.Drawing.Point(125, 41)
        Me._txtRangeAngleCorrX_1.MaxLength = 0
        Me._txtRangeAngleCorrX_1.Name = "_txtRangeAngleCorrX_1"
        Me._txtRangeAngleCorrX_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRangeAngleCorrX_1.Size = New System.Drawing.Size(50, 20)
        Me._txtRangeAngleCorrX_1.TabIndex = 24
        '
        '_txtRangeAngleCorrX_0
        '
        Me._txtRangeAngleCorrX_0.AcceptsReturn = True
        Me._txtRangeAngleCorrX_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtRangeAngleCorrX_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtRangeAngleCorrX_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtRangeAngleCorrX_0.Location = New System.Drawing.Point(67, 41)
        Me._txtRangeAngleCorrX_0.MaxLength = 0
        Me._txtRangeAngleCorrX_0.Name = "_txtRangeAngleCorrX_0"
        Me._txtRangeAngleCorrX_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtRangeAngleCorrX_0.Size = New System.Drawing.Size(50, 20)
        Me._txtRangeAngleCorrX_0.TabIndex = 23
        '
        '_lblX_0
        '
        Me._lblX_0.AutoSize = True
        Me._lblX_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblX_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblX_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblX_0.Location = New System.Drawing.Point(45, 43)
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
        Me._lblY_0.Location = New System.Drawing.Point(20, 66)
        Me._lblY_0.Name = "_lblY_0"
        Me._lblY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblY_0.Size = New System.Drawing.Size(14, 13)
        Me._lblY_0.TabIndex = 58
        Me._lblY_0.Text = "Y"
        Me._lblY_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraFlexsparkCorrection
        '
        Me.fraFlexsparkCorrection.BackColor = System.Drawing.SystemColors.Control
        Me.fraFlexsparkCorrection.Controls.Add(Me.lblLength)
        Me.fraFlexsparkCorrection.Controls.Add(Me.chkFlexsparkCorrActivate)
        Me.fraFlexsparkCorrection.Controls.Add(Me.txtFlexsparkPeakCorr)
        Me.fraFlexsparkCorrection.Controls.Add(Me.txtFlexsparkHoldCorr)
        Me.fraFlexsparkCorrection.Controls.Add(Me.txtFlexsparkLengthCorr)
        Me.fraFlexsparkCorrection.Controls.Add(Me.lblPeak)
        Me.fraFlexsparkCorrection.Controls.Add(Me.lblHold)
        Me.fraFlexsparkCorrection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFlexsparkCorrection.Location = New System.Drawing.Point(194, 3)
        Me.fraFlexsparkCorrection.Name = "fraFlexsparkCorrection"
        Me.fraFlexsparkCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFlexsparkCorrection.Size = New System.Drawing.Size(191, 131)
        Me.fraFlexsparkCorrection.TabIndex = 57
        Me.fraFlexsparkCorrection.TabStop = False
        Me.fraFlexsparkCorrection.Text = "Flexpark Correction"
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLength.Location = New System.Drawing.Point(64, 108)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLength.Size = New System.Drawing.Size(40, 13)
        Me.lblLength.TabIndex = 86
        Me.lblLength.Text = "Length"
        Me.lblLength.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkFlexsparkCorrActivate
        '
        Me.chkFlexsparkCorrActivate.AutoSize = True
        Me.chkFlexsparkCorrActivate.BackColor = System.Drawing.SystemColors.Control
        Me.chkFlexsparkCorrActivate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFlexsparkCorrActivate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFlexsparkCorrActivate.Location = New System.Drawing.Point(6, 19)
        Me.chkFlexsparkCorrActivate.Name = "chkFlexsparkCorrActivate"
        Me.chkFlexsparkCorrActivate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFlexsparkCorrActivate.Size = New System.Drawing.Size(116, 17)
        Me.chkFlexsparkCorrActivate.TabIndex = 85
        Me.chkFlexsparkCorrActivate.Text = "Activate Correction"
        Me.chkFlexsparkCorrActivate.UseVisualStyleBackColor = False
        '
        'txtFlexsparkPeakCorr
        '
        Me.txtFlexsparkPeakCorr.AcceptsReturn = True
        Me.txtFlexsparkPeakCorr.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlexsparkPeakCorr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlexsparkPeakCorr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlexsparkPeakCorr.Location = New System.Drawing.Point(8, 60)
        Me.txtFlexsparkPeakCorr.MaxLength = 0
        Me.txtFlexsparkPeakCorr.Name = "txtFlexsparkPeakCorr"
        Me.txtFlexsparkPeakCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlexsparkPeakCorr.Size = New System.Drawing.Size(50, 20)
        Me.txtFlexsparkPeakCorr.TabIndex = 31
        '
        'txtFlexsparkHoldCorr
        '
        Me.txtFlexsparkHoldCorr.AcceptsReturn = True
        Me.txtFlexsparkHoldCorr.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlexsparkHoldCorr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlexsparkHoldCorr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlexsparkHoldCorr.Location = New System.Drawing.Point(8, 82)
        Me.txtFlexsparkHoldCorr.MaxLength = 0
        Me.txtFlexsparkHoldCorr.Name = "txtFlexsparkHoldCorr"
        Me.txtFlexsparkHoldCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlexsparkHoldCorr.Size = New System.Drawing.Size(50, 20)
        Me.txtFlexsparkHoldCorr.TabIndex = 35
        '
        'txtFlexsparkLengthCorr
        '
        Me.txtFlexsparkLengthCorr.AcceptsReturn = True
        Me.txtFlexsparkLengthCorr.BackColor = System.Drawing.SystemColors.Window
        Me.txtFlexsparkLengthCorr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFlexsparkLengthCorr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFlexsparkLengthCorr.Location = New System.Drawing.Point(8, 104)
        Me.txtFlexsparkLengthCorr.MaxLength = 0
        Me.txtFlexsparkLengthCorr.Name = "txtFlexsparkLengthCorr"
        Me.txtFlexsparkLengthCorr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFlexsparkLengthCorr.Size = New System.Drawing.Size(50, 20)
        Me.txtFlexsparkLengthCorr.TabIndex = 37
        '
        'lblPeak
        '
        Me.lblPeak.AutoSize = True
        Me.lblPeak.BackColor = System.Drawing.SystemColors.Control
        Me.lblPeak.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPeak.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPeak.Location = New System.Drawing.Point(64, 63)
        Me.lblPeak.Name = "lblPeak"
        Me.lblPeak.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPeak.Size = New System.Drawing.Size(32, 13)
        Me.lblPeak.TabIndex = 60
        Me.lblPeak.Text = "Peak"
        Me.lblPeak.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblHold
        '
        Me.lblHold.AutoSize = True
        Me.lblHold.BackColor = System.Drawing.SystemColors.Control
        Me.lblHold.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHold.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHold.Location = New System.Drawing.Point(64, 85)
        Me.lblHold.Name = "lblHold"
        Me.lblHold.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHold.Size = New System.Drawing.Size(29, 13)
        Me.lblHold.TabIndex = 59
        Me.lblHold.Text = "Hold"
        Me.lblHold.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'fraBorders
        '
        Me.fraBorders.BackColor = System.Drawing.SystemColors.Control
        Me.fraBorders.Controls.Add(Me.txtRangeMax)
        Me.fraBorders.Controls.Add(Me.txtRangeMin)
        Me.fraBorders.Controls.Add(Me.lblMaxUnit)
        Me.fraBorders.Controls.Add(Me.lblMinUnit)
        Me.fraBorders.Controls.Add(Me.lblMax)
        Me.fraBorders.Controls.Add(Me.lblMin)
        Me.fraBorders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBorders.Location = New System.Drawing.Point(172, 3)
        Me.fraBorders.Name = "fraBorders"
        Me.fraBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBorders.Size = New System.Drawing.Size(162, 155)
        Me.fraBorders.TabIndex = 82
        Me.fraBorders.TabStop = False
        Me.fraBorders.Text = "Graphic options"
        '
        'txtRangeMax
        '
        Me.txtRangeMax.AcceptsReturn = True
        Me.txtRangeMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtRangeMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRangeMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRangeMax.Location = New System.Drawing.Point(63, 51)
        Me.txtRangeMax.MaxLength = 0
        Me.txtRangeMax.Name = "txtRangeMax"
        Me.txtRangeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRangeMax.Size = New System.Drawing.Size(49, 20)
        Me.txtRangeMax.TabIndex = 22
        Me.txtRangeMax.Text = "180°"
        Me.txtRangeMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRangeMin
        '
        Me.txtRangeMin.AcceptsReturn = True
        Me.txtRangeMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtRangeMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRangeMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRangeMin.Location = New System.Drawing.Point(63, 27)
        Me.txtRangeMin.MaxLength = 0
        Me.txtRangeMin.Name = "txtRangeMin"
        Me.txtRangeMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRangeMin.Size = New System.Drawing.Size(49, 20)
        Me.txtRangeMin.TabIndex = 21
        Me.txtRangeMin.Text = "0°"
        Me.txtRangeMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMaxUnit
        '
        Me.lblMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxUnit.Location = New System.Drawing.Point(116, 55)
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
        Me.lblMinUnit.Location = New System.Drawing.Point(116, 31)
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
        Me.lblMax.Location = New System.Drawing.Point(1, 55)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMax.Size = New System.Drawing.Size(58, 17)
        Me.lblMax.TabIndex = 84
        Me.lblMax.Text = "Maximum:"
        '
        'lblMin
        '
        Me.lblMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMin.Location = New System.Drawing.Point(1, 31)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMin.Size = New System.Drawing.Size(58, 17)
        Me.lblMin.TabIndex = 83
        Me.lblMin.Text = "Minimum:"
        '
        'cmdStartStop
        '
        Me.cmdStartStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartStop.Location = New System.Drawing.Point(742, 82)
        Me.cmdStartStop.Name = "cmdStartStop"
        Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStop.Size = New System.Drawing.Size(95, 21)
        Me.cmdStartStop.TabIndex = 40
        Me.cmdStartStop.Text = "Start"
        Me.cmdStartStop.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(742, 106)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(95, 21)
        Me.cmdClose.TabIndex = 41
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'fraValues
        '
        Me.fraValues.Controls.Add(Me.panActiveIgnitionTiming)
        Me.fraValues.Controls.Add(Me.panActiveIgnitionTimingValue)
        Me.fraValues.Controls.Add(Me.panRelativePowerValue)
        Me.fraValues.Controls.Add(Me.panSpeed)
        Me.fraValues.Controls.Add(Me.panSpeedValue)
        Me.fraValues.Controls.Add(Me.panRelativePower)
        Me.fraValues.Location = New System.Drawing.Point(3, 5)
        Me.fraValues.Name = "fraValues"
        Me.fraValues.Size = New System.Drawing.Size(165, 146)
        Me.fraValues.TabIndex = 84
        '
        'panActiveIgnitionTiming
        '
        Me.panActiveIgnitionTiming.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panActiveIgnitionTiming.BackColor = System.Drawing.SystemColors.Control
        Me.panActiveIgnitionTiming.BorderSize = 1
        Me.panActiveIgnitionTiming.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panActiveIgnitionTiming.BottomColor = System.Drawing.SystemColors.Control
        Me.panActiveIgnitionTiming.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panActiveIgnitionTiming.Caption = "IgnitionTiming"
        Me.panActiveIgnitionTiming.Cursor = System.Windows.Forms.Cursors.Default
        Me.panActiveIgnitionTiming.DrawGradient = False
        Me.panActiveIgnitionTiming.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panActiveIgnitionTiming.Location = New System.Drawing.Point(4, 4)
        Me.panActiveIgnitionTiming.Name = "panActiveIgnitionTiming"
        Me.panActiveIgnitionTiming.Roundness = 0
        Me.panActiveIgnitionTiming.Size = New System.Drawing.Size(156, 23)
        Me.panActiveIgnitionTiming.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panActiveIgnitionTiming.TabIndex = 54
        Me.panActiveIgnitionTiming.TabStop = False
        Me.panActiveIgnitionTiming.TextColor = System.Drawing.SystemColors.ControlText
        Me.panActiveIgnitionTiming.TopColor = System.Drawing.SystemColors.Window
        Me.panActiveIgnitionTiming.TopEdgeColor = System.Drawing.Color.White
        '
        'panActiveIgnitionTimingValue
        '
        Me.panActiveIgnitionTimingValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panActiveIgnitionTimingValue.BackColor = System.Drawing.Color.SteelBlue
        Me.panActiveIgnitionTimingValue.BorderSize = 1
        Me.panActiveIgnitionTimingValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panActiveIgnitionTimingValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panActiveIgnitionTimingValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panActiveIgnitionTimingValue.Caption = "15.0 °BTDC"
        Me.panActiveIgnitionTimingValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panActiveIgnitionTimingValue.DrawGradient = False
        Me.panActiveIgnitionTimingValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panActiveIgnitionTimingValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panActiveIgnitionTimingValue.Location = New System.Drawing.Point(4, 26)
        Me.panActiveIgnitionTimingValue.Name = "panActiveIgnitionTimingValue"
        Me.panActiveIgnitionTimingValue.Roundness = 0
        Me.panActiveIgnitionTimingValue.Size = New System.Drawing.Size(156, 23)
        Me.panActiveIgnitionTimingValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panActiveIgnitionTimingValue.TabIndex = 55
        Me.panActiveIgnitionTimingValue.TabStop = False
        Me.panActiveIgnitionTimingValue.TextColor = System.Drawing.Color.Gold
        Me.panActiveIgnitionTimingValue.TopColor = System.Drawing.SystemColors.Window
        Me.panActiveIgnitionTimingValue.TopEdgeColor = System.Drawing.Color.SteelBlue
        '
        'panRelativePowerValue
        '
        Me.panRelativePowerValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panRelativePowerValue.BackColor = System.Drawing.Color.SteelBlue
        Me.panRelativePowerValue.BorderSize = 2
        Me.panRelativePowerValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRelativePowerValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panRelativePowerValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panRelativePowerValue.Caption = "11 %"
        Me.panRelativePowerValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panRelativePowerValue.DrawGradient = False
        Me.panRelativePowerValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panRelativePowerValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panRelativePowerValue.Location = New System.Drawing.Point(4, 119)
        Me.panRelativePowerValue.Name = "panRelativePowerValue"
        Me.panRelativePowerValue.Roundness = 0
        Me.panRelativePowerValue.Size = New System.Drawing.Size(156, 23)
        Me.panRelativePowerValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panRelativePowerValue.TabIndex = 61
        Me.panRelativePowerValue.TabStop = False
        Me.panRelativePowerValue.TextColor = System.Drawing.Color.Gold
        Me.panRelativePowerValue.TopColor = System.Drawing.SystemColors.Window
        Me.panRelativePowerValue.TopEdgeColor = System.Drawing.Color.SteelBlue
        '
        'panSpeed
        '
        Me.panSpeed.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panSpeed.BackColor = System.Drawing.SystemColors.Control
        Me.panSpeed.BorderSize = 1
        Me.panSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSpeed.BottomColor = System.Drawing.SystemColors.Control
        Me.panSpeed.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panSpeed.Caption = "Speed"
        Me.panSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.panSpeed.DrawGradient = False
        Me.panSpeed.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeed.Location = New System.Drawing.Point(4, 50)
        Me.panSpeed.Name = "panSpeed"
        Me.panSpeed.Roundness = 0
        Me.panSpeed.Size = New System.Drawing.Size(156, 23)
        Me.panSpeed.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeed.TabIndex = 58
        Me.panSpeed.TabStop = False
        Me.panSpeed.TextColor = System.Drawing.SystemColors.ControlText
        Me.panSpeed.TopColor = System.Drawing.SystemColors.Window
        Me.panSpeed.TopEdgeColor = System.Drawing.Color.White
        '
        'panSpeedValue
        '
        Me.panSpeedValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panSpeedValue.BackColor = System.Drawing.Color.SteelBlue
        Me.panSpeedValue.BorderSize = 1
        Me.panSpeedValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSpeedValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panSpeedValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panSpeedValue.Caption = "750 1/min"
        Me.panSpeedValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panSpeedValue.DrawGradient = False
        Me.panSpeedValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panSpeedValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeedValue.Location = New System.Drawing.Point(4, 73)
        Me.panSpeedValue.Name = "panSpeedValue"
        Me.panSpeedValue.Roundness = 0
        Me.panSpeedValue.Size = New System.Drawing.Size(156, 23)
        Me.panSpeedValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panSpeedValue.TabIndex = 59
        Me.panSpeedValue.TabStop = False
        Me.panSpeedValue.TextColor = System.Drawing.Color.Gold
        Me.panSpeedValue.TopColor = System.Drawing.SystemColors.Window
        Me.panSpeedValue.TopEdgeColor = System.Drawing.Color.SteelBlue
        '
        'panRelativePower
        '
        Me.panRelativePower.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panRelativePower.BackColor = System.Drawing.SystemColors.Control
        Me.panRelativePower.BorderSize = 1
        Me.panRelativePower.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRelativePower.BottomColor = System.Drawing.SystemColors.Control
        Me.panRelativePower.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panRelativePower.Caption = "RelativePower"
        Me.panRelativePower.Cursor = System.Windows.Forms.Cursors.Default
        Me.panRelativePower.DrawGradient = False
        Me.panRelativePower.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panRelativePower.Location = New System.Drawing.Point(4, 96)
        Me.panRelativePower.Name = "panRelativePower"
        Me.panRelativePower.Roundness = 0
        Me.panRelativePower.Size = New System.Drawing.Size(156, 23)
        Me.panRelativePower.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panRelativePower.TabIndex = 60
        Me.panRelativePower.TabStop = False
        Me.panRelativePower.TextColor = System.Drawing.SystemColors.ControlText
        Me.panRelativePower.TopColor = System.Drawing.SystemColors.Window
        Me.panRelativePower.TopEdgeColor = System.Drawing.Color.White
        '
        'fraBankB
        '
        Me.fraBankB.BackColor = System.Drawing.SystemColors.Control
        Me.fraBankB.Controls.Add(Me.fracmdB)
        Me.fraBankB.Controls.Add(ChrtBankB)
        Me.fraBankB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraBankB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBankB.Location = New System.Drawing.Point(3, 247)
        Me.fraBankB.Name = "fraBankB"
        Me.fraBankB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBankB.Size = New System.Drawing.Size(1078, 238)
        Me.fraBankB.TabIndex = 57
        Me.fraBankB.TabStop = False
        Me.fraBankB.Text = "13-24"
        '
        'fracmdB
        '
        Me.fracmdB.Controls.Add(Me._cmdBank_23)
        Me.fracmdB.Controls.Add(Me._cmdBank_22)
        Me.fracmdB.Controls.Add(Me._cmdBank_21)
        Me.fracmdB.Controls.Add(Me._cmdBank_15)
        Me.fracmdB.Controls.Add(Me._cmdBank_13)
        Me.fracmdB.Controls.Add(Me._cmdBank_12)
        Me.fracmdB.Controls.Add(Me._cmdBank_16)
        Me.fracmdB.Controls.Add(Me._cmdBank_20)
        Me.fracmdB.Controls.Add(Me._cmdBank_19)
        Me.fracmdB.Controls.Add(Me._cmdBank_18)
        Me.fracmdB.Controls.Add(Me._cmdBank_17)
        Me.fracmdB.Controls.Add(Me._cmdBank_14)
        Me.fracmdB.Controls.Add(Me._chkBank_23)
        Me.fracmdB.Controls.Add(Me._chkBank_22)
        Me.fracmdB.Controls.Add(Me._chkBank_21)
        Me.fracmdB.Controls.Add(Me._chkBank_20)
        Me.fracmdB.Controls.Add(Me._chkBank_19)
        Me.fracmdB.Controls.Add(Me._chkBank_18)
        Me.fracmdB.Controls.Add(Me._chkBank_17)
        Me.fracmdB.Controls.Add(Me._chkBank_16)
        Me.fracmdB.Controls.Add(Me._chkBank_15)
        Me.fracmdB.Controls.Add(Me._chkBank_14)
        Me.fracmdB.Controls.Add(Me._chkBank_13)
        Me.fracmdB.Controls.Add(Me._chkBank_12)
        Me.fracmdB.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fracmdB.Location = New System.Drawing.Point(3, 187)
        Me.fracmdB.Name = "fracmdB"
        Me.fracmdB.Size = New System.Drawing.Size(1072, 48)
        Me.fracmdB.TabIndex = 58
        '
        '_cmdBank_23
        '
        Me._cmdBank_23.Location = New System.Drawing.Point(814, 21)
        Me._cmdBank_23.Name = "_cmdBank_23"
        Me._cmdBank_23.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_23.TabIndex = 11
        Me._cmdBank_23.Text = "Cyl. 24"
        Me._cmdBank_23.UseVisualStyleBackColor = True
        '
        '_cmdBank_22
        '
        Me._cmdBank_22.Location = New System.Drawing.Point(748, 21)
        Me._cmdBank_22.Name = "_cmdBank_22"
        Me._cmdBank_22.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_22.TabIndex = 10
        Me._cmdBank_22.Text = "Cyl. 23"
        Me._cmdBank_22.UseVisualStyleBackColor = True
        '
        '_cmdBank_21
        '
        Me._cmdBank_21.Location = New System.Drawing.Point(682, 22)
        Me._cmdBank_21.Name = "_cmdBank_21"
        Me._cmdBank_21.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_21.TabIndex = 9
        Me._cmdBank_21.Text = "Cyl. 22"
        Me._cmdBank_21.UseVisualStyleBackColor = True
        '
        '_cmdBank_15
        '
        Me._cmdBank_15.Location = New System.Drawing.Point(286, 21)
        Me._cmdBank_15.Name = "_cmdBank_15"
        Me._cmdBank_15.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_15.TabIndex = 3
        Me._cmdBank_15.Text = "Cyl. 16"
        Me._cmdBank_15.UseVisualStyleBackColor = True
        '
        '_cmdBank_13
        '
        Me._cmdBank_13.Location = New System.Drawing.Point(154, 21)
        Me._cmdBank_13.Name = "_cmdBank_13"
        Me._cmdBank_13.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_13.TabIndex = 1
        Me._cmdBank_13.Text = "Cyl. 14"
        Me._cmdBank_13.UseVisualStyleBackColor = True
        '
        '_cmdBank_12
        '
        Me._cmdBank_12.Location = New System.Drawing.Point(86, 21)
        Me._cmdBank_12.Name = "_cmdBank_12"
        Me._cmdBank_12.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_12.TabIndex = 0
        Me._cmdBank_12.Text = "Cyl. 13"
        Me._cmdBank_12.UseVisualStyleBackColor = True
        '
        '_cmdBank_16
        '
        Me._cmdBank_16.Location = New System.Drawing.Point(352, 21)
        Me._cmdBank_16.Name = "_cmdBank_16"
        Me._cmdBank_16.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_16.TabIndex = 4
        Me._cmdBank_16.Text = "Cyl. 17"
        Me._cmdBank_16.UseVisualStyleBackColor = True
        '
        '_cmdBank_20
        '
        Me._cmdBank_20.Location = New System.Drawing.Point(616, 21)
        Me._cmdBank_20.Name = "_cmdBank_20"
        Me._cmdBank_20.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_20.TabIndex = 8
        Me._cmdBank_20.Text = "Cyl. 21"
        Me._cmdBank_20.UseVisualStyleBackColor = True
        '
        '_cmdBank_19
        '
        Me._cmdBank_19.Location = New System.Drawing.Point(550, 21)
        Me._cmdBank_19.Name = "_cmdBank_19"
        Me._cmdBank_19.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_19.TabIndex = 7
        Me._cmdBank_19.Text = "Cyl. 20"
        Me._cmdBank_19.UseVisualStyleBackColor = True
        '
        '_cmdBank_18
        '
        Me._cmdBank_18.Location = New System.Drawing.Point(484, 21)
        Me._cmdBank_18.Name = "_cmdBank_18"
        Me._cmdBank_18.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_18.TabIndex = 6
        Me._cmdBank_18.Text = "Cyl. 19"
        Me._cmdBank_18.UseVisualStyleBackColor = True
        '
        '_cmdBank_17
        '
        Me._cmdBank_17.Location = New System.Drawing.Point(418, 21)
        Me._cmdBank_17.Name = "_cmdBank_17"
        Me._cmdBank_17.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_17.TabIndex = 5
        Me._cmdBank_17.Text = "Cyl. 18"
        Me._cmdBank_17.UseVisualStyleBackColor = True
        '
        '_cmdBank_14
        '
        Me._cmdBank_14.Location = New System.Drawing.Point(220, 21)
        Me._cmdBank_14.Name = "_cmdBank_14"
        Me._cmdBank_14.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_14.TabIndex = 2
        Me._cmdBank_14.Text = "Cyl. 15"
        Me._cmdBank_14.UseVisualStyleBackColor = True
        '
        '_chkBank_23
        '
        Me._chkBank_23.BackColor = System.Drawing.Color.White
        Me._chkBank_23.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_23.Checked = False
        Me._chkBank_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_23.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_23.Location = New System.Drawing.Point(829, 3)
        Me._chkBank_23.Name = "_chkBank_23"
        Me._chkBank_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_23.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_23.TabIndex = 23
        Me._chkBank_23.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_23.UseVisualStyleBackColor = False
        '
        '_chkBank_22
        '
        Me._chkBank_22.BackColor = System.Drawing.Color.White
        Me._chkBank_22.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_22.Checked = False
        Me._chkBank_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_22.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_22.Location = New System.Drawing.Point(764, 3)
        Me._chkBank_22.Name = "_chkBank_22"
        Me._chkBank_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_22.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_22.TabIndex = 22
        Me._chkBank_22.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_22.UseVisualStyleBackColor = False
        '
        '_chkBank_21
        '
        Me._chkBank_21.BackColor = System.Drawing.Color.White
        Me._chkBank_21.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_21.Checked = False
        Me._chkBank_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_21.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_21.Location = New System.Drawing.Point(699, 3)
        Me._chkBank_21.Name = "_chkBank_21"
        Me._chkBank_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_21.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_21.TabIndex = 21
        Me._chkBank_21.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_21.UseVisualStyleBackColor = False
        '
        '_chkBank_20
        '
        Me._chkBank_20.BackColor = System.Drawing.Color.White
        Me._chkBank_20.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_20.Checked = False
        Me._chkBank_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_20.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_20.Location = New System.Drawing.Point(634, 3)
        Me._chkBank_20.Name = "_chkBank_20"
        Me._chkBank_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_20.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_20.TabIndex = 20
        Me._chkBank_20.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_20.UseVisualStyleBackColor = False
        '
        '_chkBank_19
        '
        Me._chkBank_19.BackColor = System.Drawing.Color.White
        Me._chkBank_19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_19.Checked = False
        Me._chkBank_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_19.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_19.Location = New System.Drawing.Point(569, 3)
        Me._chkBank_19.Name = "_chkBank_19"
        Me._chkBank_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_19.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_19.TabIndex = 19
        Me._chkBank_19.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_19.UseVisualStyleBackColor = False
        '
        '_chkBank_18
        '
        Me._chkBank_18.BackColor = System.Drawing.Color.White
        Me._chkBank_18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_18.Checked = False
        Me._chkBank_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_18.Location = New System.Drawing.Point(504, 3)
        Me._chkBank_18.Name = "_chkBank_18"
        Me._chkBank_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_18.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_18.TabIndex = 18
        Me._chkBank_18.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_18.UseVisualStyleBackColor = False
        '
        '_chkBank_17
        '
        Me._chkBank_17.BackColor = System.Drawing.Color.White
        Me._chkBank_17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_17.Checked = False
        Me._chkBank_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_17.Location = New System.Drawing.Point(439, 3)
        Me._chkBank_17.Name = "_chkBank_17"
        Me._chkBank_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_17.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_17.TabIndex = 17
        Me._chkBank_17.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_17.UseVisualStyleBackColor = False
        '
        '_chkBank_16
        '
        Me._chkBank_16.BackColor = System.Drawing.Color.White
        Me._chkBank_16.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_16.Checked = False
        Me._chkBank_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_16.Location = New System.Drawing.Point(372, 3)
        Me._chkBank_16.Name = "_chkBank_16"
        Me._chkBank_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_16.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_16.TabIndex = 16
        Me._chkBank_16.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_16.UseVisualStyleBackColor = False
        '
        '_chkBank_15
        '
        Me._chkBank_15.BackColor = System.Drawing.Color.White
        Me._chkBank_15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_15.Checked = False
        Me._chkBank_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_15.Location = New System.Drawing.Point(306, 3)
        Me._chkBank_15.Name = "_chkBank_15"
        Me._chkBank_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_15.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_15.TabIndex = 15
        Me._chkBank_15.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_15.UseVisualStyleBackColor = False
        '
        '_chkBank_14
        '
        Me._chkBank_14.BackColor = System.Drawing.Color.White
        Me._chkBank_14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_14.Checked = False
        Me._chkBank_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_14.Location = New System.Drawing.Point(236, 3)
        Me._chkBank_14.Name = "_chkBank_14"
        Me._chkBank_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_14.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_14.TabIndex = 14
        Me._chkBank_14.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_14.UseVisualStyleBackColor = False
        '
        '_chkBank_13
        '
        Me._chkBank_13.BackColor = System.Drawing.Color.White
        Me._chkBank_13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_13.Checked = False
        Me._chkBank_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_13.Location = New System.Drawing.Point(171, 3)
        Me._chkBank_13.Name = "_chkBank_13"
        Me._chkBank_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_13.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_13.TabIndex = 13
        Me._chkBank_13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_13.UseVisualStyleBackColor = False
        '
        '_chkBank_12
        '
        Me._chkBank_12.BackColor = System.Drawing.Color.White
        Me._chkBank_12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_12.Checked = False
        Me._chkBank_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_12.Location = New System.Drawing.Point(106, 3)
        Me._chkBank_12.Name = "_chkBank_12"
        Me._chkBank_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_12.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_12.TabIndex = kMaxCountCylInPortA
        Me._chkBank_12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_12.UseVisualStyleBackColor = False
        '
        'ChrtBankB
        '
        Me.ChrtBankB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChrtBankB.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ChrtBankB.Location = New System.Drawing.Point(3, 14)
        Me.ChrtBankB.Name = "ChrtBankB"
        Me.ChrtBankB.PropBag = resources.GetString("ChrtBankB.PropBag")
        Me.ChrtBankB.Size = New System.Drawing.Size(1070, 170)
        Me.ChrtBankB.TabIndex = 88
        Me.ChrtBankB.TabStop = False
        '
        'fraBankA
        '
        Me.fraBankA.BackColor = System.Drawing.SystemColors.Control
        Me.fraBankA.Controls.Add(Me.fracmdA)
        Me.fraBankA.Controls.Add(ChrtBankA)
        Me.fraBankA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraBankA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBankA.Location = New System.Drawing.Point(3, 3)
        Me.fraBankA.Name = "fraBankA"
        Me.fraBankA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBankA.Size = New System.Drawing.Size(1078, 238)
        Me.fraBankA.TabIndex = 56
        Me.fraBankA.TabStop = False
        Me.fraBankA.Text = "1-12"
        '
        'fracmdA
        '
        Me.fracmdA.Controls.Add(Me._cmdBank_11)
        Me.fracmdA.Controls.Add(Me._cmdBank_10)
        Me.fracmdA.Controls.Add(Me._cmdBank_9)
        Me.fracmdA.Controls.Add(Me._cmdBank_3)
        Me.fracmdA.Controls.Add(Me._cmdBank_1)
        Me.fracmdA.Controls.Add(Me._cmdBank_0)
        Me.fracmdA.Controls.Add(Me._cmdBank_4)
        Me.fracmdA.Controls.Add(Me._cmdBank_8)
        Me.fracmdA.Controls.Add(Me._cmdBank_7)
        Me.fracmdA.Controls.Add(Me._cmdBank_6)
        Me.fracmdA.Controls.Add(Me._cmdBank_5)
        Me.fracmdA.Controls.Add(Me._cmdBank_2)
        Me.fracmdA.Controls.Add(Me._chkBank_11)
        Me.fracmdA.Controls.Add(Me._chkBank_10)
        Me.fracmdA.Controls.Add(Me._chkBank_9)
        Me.fracmdA.Controls.Add(Me._chkBank_8)
        Me.fracmdA.Controls.Add(Me._chkBank_7)
        Me.fracmdA.Controls.Add(Me._chkBank_6)
        Me.fracmdA.Controls.Add(Me._chkBank_5)
        Me.fracmdA.Controls.Add(Me._chkBank_4)
        Me.fracmdA.Controls.Add(Me._chkBank_3)
        Me.fracmdA.Controls.Add(Me._chkBank_2)
        Me.fracmdA.Controls.Add(Me._chkBank_1)
        Me.fracmdA.Controls.Add(Me._chkBank_0)
        Me.fracmdA.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fracmdA.Location = New System.Drawing.Point(3, 187)
        Me.fracmdA.Name = "fracmdA"
        Me.fracmdA.Size = New System.Drawing.Size(1072, 48)
        Me.fracmdA.TabIndex = 58
        '
        '_cmdBank_11
        '
        Me._cmdBank_11.Location = New System.Drawing.Point(814, 21)
        Me._cmdBank_11.Name = "_cmdBank_11"
        Me._cmdBank_11.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_11.TabIndex = kMaxCountCylInPortA
        Me._cmdBank_11.Text = "Cyl. 12"
        Me._cmdBank_11.UseVisualStyleBackColor = True
        '
        '_cmdBank_10
        '
        Me._cmdBank_10.Location = New System.Drawing.Point(748, 21)
        Me._cmdBank_10.Name = "_cmdBank_10"
        Me._cmdBank_10.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_10.TabIndex = 11
        Me._cmdBank_10.Text = "Cyl. 11"
        Me._cmdBank_10.UseVisualStyleBackColor = True
        '
        '_cmdBank_9
        '
        Me._cmdBank_9.Location = New System.Drawing.Point(682, 21)
        Me._cmdBank_9.Name = "_cmdBank_9"
        Me._cmdBank_9.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_9.TabIndex = 10
        Me._cmdBank_9.Text = "Cyl. 10"
        Me._cmdBank_9.UseVisualStyleBackColor = True
        '
        '_cmdBank_3
        '
        Me._cmdBank_3.Location = New System.Drawing.Point(286, 21)
        Me._cmdBank_3.Name = "_cmdBank_3"
        Me._cmdBank_3.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_3.TabIndex = 4
        Me._cmdBank_3.Text = "Cyl. 4"
        Me._cmdBank_3.UseVisualStyleBackColor = True
        '
        '_cmdBank_1
        '
        Me._cmdBank_1.Location = New System.Drawing.Point(154, 21)
        Me._cmdBank_1.Name = "_cmdBank_1"
        Me._cmdBank_1.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_1.TabIndex = 2
        Me._cmdBank_1.Text = "Cyl. 2"
        Me._cmdBank_1.UseVisualStyleBackColor = True
        '
        '_cmdBank_0
        '
        Me._cmdBank_0.Location = New System.Drawing.Point(88, 21)
        Me._cmdBank_0.Name = "_cmdBank_0"
        Me._cmdBank_0.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_0.TabIndex = 1
        Me._cmdBank_0.Text = "Cyl. 1"
        Me._cmdBank_0.UseVisualStyleBackColor = True
        '
        '_cmdBank_4
        '
        Me._cmdBank_4.Location = New System.Drawing.Point(352, 21)
        Me._cmdBank_4.Name = "_cmdBank_4"
        Me._cmdBank_4.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_4.TabIndex = 5
        Me._cmdBank_4.Text = "Cyl. 5"
        Me._cmdBank_4.UseVisualStyleBackColor = True
        '
        '_cmdBank_8
        '
        Me._cmdBank_8.Location = New System.Drawing.Point(616, 21)
        Me._cmdBank_8.Name = "_cmdBank_8"
        Me._cmdBank_8.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_8.TabIndex = 9
        Me._cmdBank_8.Text = "Cyl. 9"
        Me._cmdBank_8.UseVisualStyleBackColor = True
        '
        '_cmdBank_7
        '
        Me._cmdBank_7.Location = New System.Drawing.Point(550, 21)
        Me._cmdBank_7.Name = "_cmdBank_7"
        Me._cmdBank_7.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_7.TabIndex = 8
        Me._cmdBank_7.Text = "Cyl. 8"
        Me._cmdBank_7.UseVisualStyleBackColor = True
        '
        '_cmdBank_6
        '
        Me._cmdBank_6.Location = New System.Drawing.Point(484, 21)
        Me._cmdBank_6.Name = "_cmdBank_6"
        Me._cmdBank_6.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_6.TabIndex = 7
        Me._cmdBank_6.Text = "Cyl. 7"
        Me._cmdBank_6.UseVisualStyleBackColor = True
        '
        '_cmdBank_5
        '
        Me._cmdBank_5.Location = New System.Drawing.Point(418, 21)
        Me._cmdBank_5.Name = "_cmdBank_5"
        Me._cmdBank_5.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_5.TabIndex = 6
        Me._cmdBank_5.Text = "Cyl. 6"
        Me._cmdBank_5.UseVisualStyleBackColor = True
        '
        '_cmdBank_2
        '
        Me._cmdBank_2.Location = New System.Drawing.Point(220, 21)
        Me._cmdBank_2.Name = "_cmdBank_2"
        Me._cmdBank_2.Size = New System.Drawing.Size(53, 23)
        Me._cmdBank_2.TabIndex = 3
        Me._cmdBank_2.Text = "Cyl. 3"
        Me._cmdBank_2.UseVisualStyleBackColor = True
        '
        '_chkBank_11
        '
        Me._chkBank_11.BackColor = System.Drawing.Color.White
        Me._chkBank_11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_11.Checked = False
        Me._chkBank_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_11.Location = New System.Drawing.Point(829, 3)
        Me._chkBank_11.Name = "_chkBank_11"
        Me._chkBank_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_11.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_11.TabIndex = 0
        Me._chkBank_11.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_11.UseVisualStyleBackColor = False
        '
        '_chkBank_10
        '
        Me._chkBank_10.BackColor = System.Drawing.Color.White
        Me._chkBank_10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_10.Checked = False
        Me._chkBank_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_10.Location = New System.Drawing.Point(764, 3)
        Me._chkBank_10.Name = "_chkBank_10"
        Me._chkBank_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_10.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_10.TabIndex = 23
        Me._chkBank_10.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_10.UseVisualStyleBackColor = False
        '
        '_chkBank_9
        '
        Me._chkBank_9.BackColor = System.Drawing.Color.White
        Me._chkBank_9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_9.Checked = False
        Me._chkBank_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_9.Location = New System.Drawing.Point(699, 3)
        Me._chkBank_9.Name = "_chkBank_9"
        Me._chkBank_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_9.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_9.TabIndex = 22
        Me._chkBank_9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_9.UseVisualStyleBackColor = False
        '
        '_chkBank_8
        '
        Me._chkBank_8.BackColor = System.Drawing.Color.White
        Me._chkBank_8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_8.Checked = False
        Me._chkBank_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_8.Location = New System.Drawing.Point(634, 3)
        Me._chkBank_8.Name = "_chkBank_8"
        Me._chkBank_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_8.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_8.TabIndex = 21
        Me._chkBank_8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_8.UseVisualStyleBackColor = False
        '
        '_chkBank_7
        '
        Me._chkBank_7.BackColor = System.Drawing.Color.White
        Me._chkBank_7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_7.Checked = False
        Me._chkBank_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_7.Location = New System.Drawing.Point(569, 3)
        Me._chkBank_7.Name = "_chkBank_7"
        Me._chkBank_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_7.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_7.TabIndex = 20
        Me._chkBank_7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_7.UseVisualStyleBackColor = False
        '
        '_chkBank_6
        '
        Me._chkBank_6.BackColor = System.Drawing.Color.White
        Me._chkBank_6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_6.Checked = False
        Me._chkBank_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_6.Location = New System.Drawing.Point(504, 3)
        Me._chkBank_6.Name = "_chkBank_6"
        Me._chkBank_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_6.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_6.TabIndex = 19
        Me._chkBank_6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_6.UseVisualStyleBackColor = False
        '
        '_chkBank_5
        '
        Me._chkBank_5.BackColor = System.Drawing.Color.White
        Me._chkBank_5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_5.Checked = False
        Me._chkBank_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_5.Location = New System.Drawing.Point(438, 3)
        Me._chkBank_5.Name = "_chkBank_5"
        Me._chkBank_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_5.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_5.TabIndex = 18
        Me._chkBank_5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_5.UseVisualStyleBackColor = False
        '
        '_chkBank_4
        '
        Me._chkBank_4.BackColor = System.Drawing.Color.White
        Me._chkBank_4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_4.Checked = False
        Me._chkBank_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_4.Location = New System.Drawing.Point(372, 3)
        Me._chkBank_4.Name = "_chkBank_4"
        Me._chkBank_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_4.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_4.TabIndex = 17
        Me._chkBank_4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_4.UseVisualStyleBackColor = False
        '
        '_chkBank_3
        '
        Me._chkBank_3.BackColor = System.Drawing.Color.White
        Me._chkBank_3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_3.Checked = False
        Me._chkBank_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_3.Location = New System.Drawing.Point(306, 3)
        Me._chkBank_3.Name = "_chkBank_3"
        Me._chkBank_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_3.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_3.TabIndex = 16
        Me._chkBank_3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_3.UseVisualStyleBackColor = False
        '
        '_chkBank_2
        '
        Me._chkBank_2.BackColor = System.Drawing.Color.White
        Me._chkBank_2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_2.Checked = False
        Me._chkBank_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_2.Location = New System.Drawing.Point(236, 3)
        Me._chkBank_2.Name = "_chkBank_2"
        Me._chkBank_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_2.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_2.TabIndex = 15
        Me._chkBank_2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_2.UseVisualStyleBackColor = False
        '
        '_chkBank_1
        '
        Me._chkBank_1.BackColor = System.Drawing.Color.White
        Me._chkBank_1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_1.Checked = False
        Me._chkBank_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_1.Location = New System.Drawing.Point(171, 3)
        Me._chkBank_1.Name = "_chkBank_1"
        Me._chkBank_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_1.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_1.TabIndex = 14
        Me._chkBank_1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_1.UseVisualStyleBackColor = False
        '
        '_chkBank_0
        '
        Me._chkBank_0.BackColor = System.Drawing.Color.White
        Me._chkBank_0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me._chkBank_0.Checked = False
        Me._chkBank_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkBank_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._chkBank_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkBank_0.Location = New System.Drawing.Point(106, 3)
        Me._chkBank_0.Name = "_chkBank_0"
        Me._chkBank_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkBank_0.Size = New System.Drawing.Size(14, 14)
        Me._chkBank_0.TabIndex = 13
        Me._chkBank_0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me._chkBank_0.UseVisualStyleBackColor = False
        '
        'ChrtBankA
        '
        Me.ChrtBankA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChrtBankA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ChrtBankA.Location = New System.Drawing.Point(3, 14)
        Me.ChrtBankA.Name = "ChrtBankA"
        Me.ChrtBankA.PropBag = resources.GetString("ChrtBankA.PropBag")
        Me.ChrtBankA.Size = New System.Drawing.Size(1070, 170)
        Me.ChrtBankA.TabIndex = 58
        Me.ChrtBankA.TabStop = False
        Me.ChrtBankA.ToolTip.Enabled = True
        '
        'tmrIgnitionCoils
        '
        Me.tmrIgnitionCoils.Interval = 500
        '
        'frmIgnitionCoils
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 659)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1100, 580)
        Me.Name = "frmIgnitionCoils"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ignition Coils"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.picOptions.ResumeLayout(False)
        Me.picOptions.PerformLayout()
        Me.fraCorrection.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.fraEnergyCorrection.ResumeLayout(False)
        Me.fraEnergyCorrection.PerformLayout()
        Me.fraIgnitionCorr.ResumeLayout(False)
        Me.fraIgnitionCorr.PerformLayout()
        Me.fraIgnitionCorrXY1.ResumeLayout(False)
        Me.fraIgnitionCorrXY1.PerformLayout()
        Me.fraFlexsparkCorrection.ResumeLayout(False)
        Me.fraFlexsparkCorrection.PerformLayout()
        Me.fraBorders.ResumeLayout(False)
        Me.fraBorders.PerformLayout()
        Me.fraValues.ResumeLayout(False)
        Me.fraBankB.ResumeLayout(False)
        Me.fracmdB.ResumeLayout(False)
        CType(Me.ChrtBankB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraBankA.ResumeLayout(False)
        Me.fracmdA.ResumeLayout(False)
        CType(Me.ChrtBankA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
