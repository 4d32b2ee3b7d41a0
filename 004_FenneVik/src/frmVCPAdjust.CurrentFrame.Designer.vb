Partial Class frmVCPAdjust
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fraTab_3 = New System.Windows.Forms.GroupBox
		Me.fraCurrent = New System.Windows.Forms.GroupBox
		Me._txtCurrentAdjustFactor_2 = New System.Windows.Forms.TextBox
		Me._txtCurrentAdjustFactor_1 = New System.Windows.Forms.TextBox
		Me._txtCurrentAdjustFactor_0 = New System.Windows.Forms.TextBox
		Me._txtCurrentOffset_0 = New System.Windows.Forms.TextBox
		Me._txtCurrentOffset_1 = New System.Windows.Forms.TextBox
		Me._txtCurrentOffset_2 = New System.Windows.Forms.TextBox
		Me._lblCurrentUnit_2 = New System.Windows.Forms.Label
		Me._lblCurrentUnit_1 = New System.Windows.Forms.Label
		Me._lblCurrentUnit_0 = New System.Windows.Forms.Label
		Me._lblCTCurrent_2 = New System.Windows.Forms.Label
		Me._lblCTCurrent_1 = New System.Windows.Forms.Label
		Me._lblCTCurrent_0 = New System.Windows.Forms.Label
		Me._lblLineCurrent_2 = New System.Windows.Forms.Label
		Me._lblLineCurrent_1 = New System.Windows.Forms.Label
		Me._lblLineCurrent_0 = New System.Windows.Forms.Label
		Me._lblCurrentPhase_2 = New System.Windows.Forms.Label
		Me._lblCurrentPhase_1 = New System.Windows.Forms.Label
		Me._lblCurrentPhase_0 = New System.Windows.Forms.Label
		Me.lblCurrentAdjustFactor = New System.Windows.Forms.Label
		Me._lblCTCurrent_3 = New System.Windows.Forms.Label
		Me._lblLineCurrent_3 = New System.Windows.Forms.Label
		Me._lblCurrentPhase_3 = New System.Windows.Forms.Label
		Me.lblCurrentOffset = New System.Windows.Forms.Label
		Me.fraPhaseShift = New System.Windows.Forms.GroupBox
		Me._txtPhaseShiftAdjustFactor_0 = New System.Windows.Forms.TextBox
		Me._txtPhaseShiftAdjustFactor_1 = New System.Windows.Forms.TextBox
		Me._txtPhaseShiftAdjustFactor_2 = New System.Windows.Forms.TextBox
		Me._lblCurrentPhaseShift_3 = New System.Windows.Forms.Label
		Me._lblCosPhi_3 = New System.Windows.Forms.Label
		Me._lblSinPhi_3 = New System.Windows.Forms.Label
		Me.lblPhaseShiftAdjustFactor = New System.Windows.Forms.Label
		Me._lblCurrentPhaseShift_0 = New System.Windows.Forms.Label
		Me._lblCurrentPhaseShift_1 = New System.Windows.Forms.Label
		Me._lblCurrentPhaseShift_2 = New System.Windows.Forms.Label
		Me._lblCosPhi_0 = New System.Windows.Forms.Label
		Me._lblCosPhi_1 = New System.Windows.Forms.Label
		Me._lblCosPhi_2 = New System.Windows.Forms.Label
		Me._lblSinPhi_0 = New System.Windows.Forms.Label
		Me._lblSinPhi_1 = New System.Windows.Forms.Label
		Me._lblSinPhi_2 = New System.Windows.Forms.Label
		Me._lblPhaseShiftAdjustUnit_0 = New System.Windows.Forms.Label
		Me._lblPhaseShiftAdjustUnit_1 = New System.Windows.Forms.Label
		Me._lblPhaseShiftAdjustUnit_2 = New System.Windows.Forms.Label
		Me._lblVAR_2 = New System.Windows.Forms.Label
		Me._lblVAR_1 = New System.Windows.Forms.Label
		Me._lblVAR_0 = New System.Windows.Forms.Label
		Me._lblVAR_3 = New System.Windows.Forms.Label
		Me._lblVARUnit_0 = New System.Windows.Forms.Label
		Me._lblVARUnit_1 = New System.Windows.Forms.Label
		Me._lblVARUnit_2 = New System.Windows.Forms.Label
		Me._fraTab_2 = New System.Windows.Forms.GroupBox
		Me.fraMainsPhaseVoltage = New System.Windows.Forms.GroupBox
		Me._lblMainsVTPhaseVoltage_3 = New System.Windows.Forms.Label
		Me._lblMainsVTPhaseVoltage_0 = New System.Windows.Forms.Label
		Me._lblMainsVTPhaseVoltage_1 = New System.Windows.Forms.Label
		Me._lblMainsVTPhaseVoltage_2 = New System.Windows.Forms.Label
		Me._lblMainsPhasePhase_3 = New System.Windows.Forms.Label
		Me._lblMainsPhaseVoltage_3 = New System.Windows.Forms.Label
		Me._lblMainsPhasePhase_0 = New System.Windows.Forms.Label
		Me._lblMainsPhasePhase_1 = New System.Windows.Forms.Label
		Me._lblMainsPhasePhase_2 = New System.Windows.Forms.Label
		Me._lblMainsPhaseVoltage_0 = New System.Windows.Forms.Label
		Me._lblMainsPhaseVoltage_1 = New System.Windows.Forms.Label
		Me._lblMainsPhaseVoltage_2 = New System.Windows.Forms.Label
		Me.fraMainsLineVoltage = New System.Windows.Forms.GroupBox
		Me._txtMainsAdjustFactor_0 = New System.Windows.Forms.TextBox
		Me._txtMainsAdjustFactor_1 = New System.Windows.Forms.TextBox
		Me._txtMainsAdjustFactor_2 = New System.Windows.Forms.TextBox
		Me._lblMainsLinePhase_3 = New System.Windows.Forms.Label
		Me._lblMainsLineVoltage_3 = New System.Windows.Forms.Label
		Me._lblMainsVTVoltage_3 = New System.Windows.Forms.Label
		Me.lblMainsAdjustFactor = New System.Windows.Forms.Label
		Me._lblMainsLinePhase_0 = New System.Windows.Forms.Label
		Me._lblMainsLinePhase_1 = New System.Windows.Forms.Label
		Me._lblMainsLinePhase_2 = New System.Windows.Forms.Label
		Me._lblMainsLineVoltage_0 = New System.Windows.Forms.Label
		Me._lblMainsLineVoltage_1 = New System.Windows.Forms.Label
		Me._lblMainsLineVoltage_2 = New System.Windows.Forms.Label
		Me._lblMainsVTVoltage_0 = New System.Windows.Forms.Label
		Me._lblMainsVTVoltage_1 = New System.Windows.Forms.Label
		Me._lblMainsVTVoltage_2 = New System.Windows.Forms.Label
		Me._lblMainsUnit_0 = New System.Windows.Forms.Label
		Me._lblMainsUnit_1 = New System.Windows.Forms.Label
		Me._lblMainsUnit_2 = New System.Windows.Forms.Label
		Me.fraGenPhaseVoltage = New System.Windows.Forms.GroupBox
		Me._lblGenVTPhaseVoltage_3 = New System.Windows.Forms.Label
		Me._lblGenVTPhaseVoltage_0 = New System.Windows.Forms.Label
		Me._lblGenVTPhaseVoltage_1 = New System.Windows.Forms.Label
		Me._lblGenVTPhaseVoltage_2 = New System.Windows.Forms.Label
		Me._lblGenPhaseVoltage_2 = New System.Windows.Forms.Label
		Me._lblGenPhaseVoltage_1 = New System.Windows.Forms.Label
		Me._lblGenPhaseVoltage_0 = New System.Windows.Forms.Label
		Me._lblGenPhasePhase_2 = New System.Windows.Forms.Label
		Me._lblGenPhasePhase_1 = New System.Windows.Forms.Label
		Me._lblGenPhasePhase_0 = New System.Windows.Forms.Label
		Me._lblGenPhaseVoltage_3 = New System.Windows.Forms.Label
		Me._lblGenPhasePhase_3 = New System.Windows.Forms.Label
		Me.fraGenLineVoltage = New System.Windows.Forms.GroupBox
		Me._txtGenAdjustFactor_2 = New System.Windows.Forms.TextBox
		Me._txtGenAdjustFactor_1 = New System.Windows.Forms.TextBox
		Me._txtGenAdjustFactor_0 = New System.Windows.Forms.TextBox
		Me._lblGenUnit_2 = New System.Windows.Forms.Label
		Me._lblGenUnit_1 = New System.Windows.Forms.Label
		Me._lblGenUnit_0 = New System.Windows.Forms.Label
		Me._lblGenVTVoltage_2 = New System.Windows.Forms.Label
		Me._lblGenVTVoltage_1 = New System.Windows.Forms.Label
		Me._lblGenVTVoltage_0 = New System.Windows.Forms.Label
		Me._lblGenLineVoltage_2 = New System.Windows.Forms.Label
		Me._lblGenLineVoltage_1 = New System.Windows.Forms.Label
		Me._lblGenLineVoltage_0 = New System.Windows.Forms.Label
		Me._lblGenLinePhase_2 = New System.Windows.Forms.Label
		Me._lblGenLinePhase_1 = New System.Windows.Forms.Label
		Me._lblGenLinePhase_0 = New System.Windows.Forms.Label
		Me.lblGenAdjustFactor = New System.Windows.Forms.Label
		Me._lblGenVTVoltage_3 = New System.Windows.Forms.Label
		Me._lblGenLineVoltage_3 = New System.Windows.Forms.Label
		Me._lblGenLinePhase_3 = New System.Windows.Forms.Label
		Me._fraTab_1 = New System.Windows.Forms.GroupBox
		Me.fraPowerRef = New System.Windows.Forms.GroupBox
		Me.txtPTRatio = New System.Windows.Forms.TextBox
		Me.lblPTScaling = New System.Windows.Forms.Label
		Me.lblPTRatioRange = New System.Windows.Forms.Label
		Me.lblPTRatioRangeInfo = New System.Windows.Forms.Label
		Me.lblPTRatioUnit = New System.Windows.Forms.Label
		Me.fraVTRatio = New System.Windows.Forms.GroupBox
		Me.fraVTPrimSide = New System.Windows.Forms.GroupBox
		Me.txtVTPrimSide = New System.Windows.Forms.TextBox
		Me.txtVTRatio = New System.Windows.Forms.TextBox
		Me._lblVTRatioUnit_0 = New System.Windows.Forms.Label
		Me.lblVTRef = New System.Windows.Forms.Label
		Me.lblVTScaling = New System.Windows.Forms.Label
		Me._lblVTRatioUnit_1 = New System.Windows.Forms.Label
		Me.fraVTSecSide = New System.Windows.Forms.GroupBox
		Me._optVTRatio_0 = New System.Windows.Forms.RadioButton
		Me._optVTRatio_1 = New System.Windows.Forms.RadioButton
		Me.fraCTRatio = New System.Windows.Forms.GroupBox
		Me.fraCTPrimSide = New System.Windows.Forms.GroupBox
		Me.txtCTPrimSide = New System.Windows.Forms.TextBox
		Me.txtCTRatio = New System.Windows.Forms.TextBox
		Me._lblCTRatioUnit_0 = New System.Windows.Forms.Label
		Me.lblCTScaling = New System.Windows.Forms.Label
		Me.lblCTRef = New System.Windows.Forms.Label
		Me._lblCTRatioUnit_1 = New System.Windows.Forms.Label
		Me.fraCTSecSide = New System.Windows.Forms.GroupBox
		Me._optCTRatio_0 = New System.Windows.Forms.RadioButton
		Me._optCTRatio_1 = New System.Windows.Forms.RadioButton
		Me.tmrVCPAdjust = New System.Windows.Forms.Timer(Me.components)
		Me.cmdClose = New System.Windows.Forms.Button
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.tabVCPAdjust = New System.Windows.Forms.TabControl
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.TabPage2 = New System.Windows.Forms.TabPage
		Me.TabPage3 = New System.Windows.Forms.TabPage
		Me.lblCTCurrent = New LabelArray()
		Me.lblCTRatioUnit = New LabelArray()
		Me.lblCurrentPhase = New LabelArray()
		Me.lblCosPhi = New LabelArray()
		Me.lblCurrentPhaseShift = New LabelArray()
		Me.lblCurrentUnit = New LabelArray()
		Me.lblGenLinePhase = New LabelArray()
		Me.lblGenLineVoltage = New LabelArray()
		Me.lblGenPhasePhase = New LabelArray()
		Me.lblGenPhaseVoltage = New LabelArray()
		Me.lblGenUnit = New LabelArray()
		Me.lblGenVTPhaseVoltage = New LabelArray()
		Me.lblGenVTVoltage = New LabelArray()
		Me.lblLineCurrent = New LabelArray()
		Me.lblMainsLinePhase = New LabelArray()
		Me.lblMainsLineVoltage = New LabelArray()
		Me.lblMainsPhasePhase = New LabelArray()
		Me.lblMainsPhaseVoltage = New LabelArray()
		Me.lblMainsUnit = New LabelArray()
		Me.lblMainsVTPhaseVoltage = New LabelArray()
		Me.lblMainsVTVoltage = New LabelArray()
		Me.lblPhaseShiftAdjustUnit = New LabelArray()
		Me.lblSinPhi = New LabelArray()
		Me.lblVAR = New LabelArray()
		Me.lblVARUnit = New LabelArray()
		Me.lblVTRatioUnit = New LabelArray()
		Me.optCTRatio = New RadioButtonArray()
		Me.optVTRatio = New RadioButtonArray()
		Me.txtCurrentAdjustFactor = New TextBoxArray()
		Me.txtCurrentOffset = New TextBoxArray()
		Me.txtGenAdjustFactor = New TextBoxArray()
		Me.txtMainsAdjustFactor = New TextBoxArray()
		Me.txtPhaseShiftAdjustFactor = New TextBoxArray()
		Me._fraTab_3.SuspendLayout()
		Me.fraCurrent.SuspendLayout()
		Me.fraPhaseShift.SuspendLayout()
		Me._fraTab_2.SuspendLayout()
		Me.fraMainsPhaseVoltage.SuspendLayout()
		Me.fraMainsLineVoltage.SuspendLayout()
		Me.fraGenPhaseVoltage.SuspendLayout()
		Me.fraGenLineVoltage.SuspendLayout()
		Me._fraTab_1.SuspendLayout()
		Me.fraPowerRef.SuspendLayout()
		Me.fraVTRatio.SuspendLayout()
		Me.fraVTPrimSide.SuspendLayout()
		Me.fraVTSecSide.SuspendLayout()
		Me.fraCTRatio.SuspendLayout()
		Me.fraCTPrimSide.SuspendLayout()
		Me.fraCTSecSide.SuspendLayout()
		Me.tabVCPAdjust.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TabPage2.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		Me.SuspendLayout()
		'
		'_fraTab_3
		'
		Me._fraTab_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_3.Controls.Add(Me.fraCurrent)
		Me._fraTab_3.Controls.Add(Me.fraPhaseShift)
		Me._fraTab_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraTab_3.Location = New System.Drawing.Point(3, 3)
		Me._fraTab_3.Name = "_fraTab_3"
		Me._fraTab_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_3.Size = New System.Drawing.Size(465, 245)
		Me._fraTab_3.TabIndex = 98
		Me._fraTab_3.TabStop = False
		Me._fraTab_3.Text = "Current Adjust"
		'
		'fraCurrent
		'
		Me.fraCurrent.BackColor = System.Drawing.SystemColors.Control
		Me.fraCurrent.Controls.Add(Me._txtCurrentAdjustFactor_2)
		Me.fraCurrent.Controls.Add(Me._txtCurrentAdjustFactor_1)
		Me.fraCurrent.Controls.Add(Me._txtCurrentAdjustFactor_0)
		Me.fraCurrent.Controls.Add(Me._txtCurrentOffset_0)
		Me.fraCurrent.Controls.Add(Me._txtCurrentOffset_1)
		Me.fraCurrent.Controls.Add(Me._txtCurrentOffset_2)
		Me.fraCurrent.Controls.Add(Me._lblCurrentUnit_2)
		Me.fraCurrent.Controls.Add(Me._lblCurrentUnit_1)
		Me.fraCurrent.Controls.Add(Me._lblCurrentUnit_0)
		Me.fraCurrent.Controls.Add(Me._lblCTCurrent_2)
		Me.fraCurrent.Controls.Add(Me._lblCTCurrent_1)
		Me.fraCurrent.Controls.Add(Me._lblCTCurrent_0)
		Me.fraCurrent.Controls.Add(Me._lblLineCurrent_2)
		Me.fraCurrent.Controls.Add(Me._lblLineCurrent_1)
		Me.fraCurrent.Controls.Add(Me._lblLineCurrent_0)
		Me.fraCurrent.Controls.Add(Me._lblCurrentPhase_2)
		Me.fraCurrent.Controls.Add(Me._lblCurrentPhase_1)
		Me.fraCurrent.Controls.Add(Me._lblCurrentPhase_0)
		Me.fraCurrent.Controls.Add(Me.lblCurrentAdjustFactor)
		Me.fraCurrent.Controls.Add(Me._lblCTCurrent_3)
		Me.fraCurrent.Controls.Add(Me._lblLineCurrent_3)
		Me.fraCurrent.Controls.Add(Me._lblCurrentPhase_3)
		Me.fraCurrent.Controls.Add(Me.lblCurrentOffset)
		Me.fraCurrent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCurrent.Location = New System.Drawing.Point(0, 0)
		Me.fraCurrent.Name = "fraCurrent"
		Me.fraCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCurrent.Size = New System.Drawing.Size(329, 113)
		Me.fraCurrent.TabIndex = 126
		Me.fraCurrent.TabStop = False
		Me.fraCurrent.Text = "Current"
		'
		'_txtCurrentAdjustFactor_2
		'
		Me._txtCurrentAdjustFactor_2.AcceptsReturn = True
		Me._txtCurrentAdjustFactor_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentAdjustFactor_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentAdjustFactor_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentAdjustFactor_2, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentAdjustFactor_2, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentAdjustFactor_2, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentAdjustFactor_2, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentAdjustFactor_2, Nothing)
		Me._txtCurrentAdjustFactor_2.Location = New System.Drawing.Point(188, 84)
		Me._txtCurrentAdjustFactor_2.MaxLength = 0
		Me._txtCurrentAdjustFactor_2.Name = "_txtCurrentAdjustFactor_2"
		Me._txtCurrentAdjustFactor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentAdjustFactor_2.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentAdjustFactor_2.TabIndex = 132
		'
		'_txtCurrentAdjustFactor_1
		'
		Me._txtCurrentAdjustFactor_1.AcceptsReturn = True
		Me._txtCurrentAdjustFactor_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentAdjustFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentAdjustFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentAdjustFactor_1, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentAdjustFactor_1, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentAdjustFactor_1, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentAdjustFactor_1, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentAdjustFactor_1, Nothing)
		Me._txtCurrentAdjustFactor_1.Location = New System.Drawing.Point(188, 60)
		Me._txtCurrentAdjustFactor_1.MaxLength = 0
		Me._txtCurrentAdjustFactor_1.Name = "_txtCurrentAdjustFactor_1"
		Me._txtCurrentAdjustFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentAdjustFactor_1.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentAdjustFactor_1.TabIndex = 131
		'
		'_txtCurrentAdjustFactor_0
		'
		Me._txtCurrentAdjustFactor_0.AcceptsReturn = True
		Me._txtCurrentAdjustFactor_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentAdjustFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentAdjustFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentAdjustFactor_0, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentAdjustFactor_0, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentAdjustFactor_0, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentAdjustFactor_0, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentAdjustFactor_0, Nothing)
		Me._txtCurrentAdjustFactor_0.Location = New System.Drawing.Point(188, 36)
		Me._txtCurrentAdjustFactor_0.MaxLength = 0
		Me._txtCurrentAdjustFactor_0.Name = "_txtCurrentAdjustFactor_0"
		Me._txtCurrentAdjustFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentAdjustFactor_0.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentAdjustFactor_0.TabIndex = 130
		'
		'_txtCurrentOffset_0
		'
		Me._txtCurrentOffset_0.AcceptsReturn = True
		Me._txtCurrentOffset_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentOffset_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentOffset_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentOffset_0, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentOffset_0, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentOffset_0, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentOffset_0, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentOffset_0, Nothing)
		Me._txtCurrentOffset_0.Location = New System.Drawing.Point(268, 36)
		Me._txtCurrentOffset_0.MaxLength = 0
		Me._txtCurrentOffset_0.Name = "_txtCurrentOffset_0"
		Me._txtCurrentOffset_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentOffset_0.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentOffset_0.TabIndex = 129
		'
		'_txtCurrentOffset_1
		'
		Me._txtCurrentOffset_1.AcceptsReturn = True
		Me._txtCurrentOffset_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentOffset_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentOffset_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentOffset_1, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentOffset_1, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentOffset_1, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentOffset_1, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentOffset_1, Nothing)
		Me._txtCurrentOffset_1.Location = New System.Drawing.Point(268, 60)
		Me._txtCurrentOffset_1.MaxLength = 0
		Me._txtCurrentOffset_1.Name = "_txtCurrentOffset_1"
		Me._txtCurrentOffset_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentOffset_1.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentOffset_1.TabIndex = 128
		'
		'_txtCurrentOffset_2
		'
		Me._txtCurrentOffset_2.AcceptsReturn = True
		Me._txtCurrentOffset_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCurrentOffset_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCurrentOffset_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtCurrentOffset_2, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtCurrentOffset_2, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtCurrentOffset_2, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtCurrentOffset_2, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtCurrentOffset_2, Nothing)
		Me._txtCurrentOffset_2.Location = New System.Drawing.Point(268, 84)
		Me._txtCurrentOffset_2.MaxLength = 0
		Me._txtCurrentOffset_2.Name = "_txtCurrentOffset_2"
		Me._txtCurrentOffset_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCurrentOffset_2.Size = New System.Drawing.Size(45, 20)
		Me._txtCurrentOffset_2.TabIndex = 127
		'
		'_lblCurrentUnit_2
		'
		Me._lblCurrentUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblVAR.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCurrentUnit_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblCurrentUnit_2, Nothing)
		Me._lblCurrentUnit_2.Location = New System.Drawing.Point(240, 88)
		Me._lblCurrentUnit_2.Name = "_lblCurrentUnit_2"
		Me._lblCurrentUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCurrentUnit_2.Size = New System.Drawing.Size(17, 13)
		Me._lblCurrentUnit_2.TabIndex = 149
		Me._lblCurrentUnit_2.Text = "A"
		'
		'_lblCurrentUnit_1
		'
		Me._lblCurrentUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblVAR.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCurrentUnit_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblCurrentUnit_1, Nothing)
		Me._lblCurrentUnit_1.Location = New System.Drawing.Point(240, 64)
		Me._lblCurrentUnit_1.Name = "_lblCurrentUnit_1"
		Me._lblCurrentUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCurrentUnit_1.Size = New System.Drawing.Size(17, 13)
		Me._lblCurrentUnit_1.TabIndex = 148
		Me._lblCurrentUnit_1.Text = "A"
		'
		'_lblCurrentUnit_0
		'
		Me._lblCurrentUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblVAR.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCurrentUnit_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblCurrentUnit_0, Nothing)
		Me._lblCurrentUnit_0.Location = New System.Drawing.Point(240, 40)
		Me._lblCurrentUnit_0.Name = "_lblCurrentUnit_0"
		Me._lblCurrentUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCurrentUnit_0.Size = New System.Drawing.Size(17, 13)
		Me._lblCurrentUnit_0.TabIndex = 147
		Me._lblCurrentUnit_0.Text = "A"
		'
		'_lblCTCurrent_2
		'
		Me._lblCTCurrent_2.AutoSize = True
		Me._lblCTCurrent_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCTCurrent_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCTCurrent_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblVAR.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCTCurrent_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblCTCurrent_2, Nothing)
		Me._lblCTCurrent_2.Location = New System.Drawing.Point(114, 88)
		Me._lblCTCurrent_2.Name = "_lblCTCurrent_2"
		Me._lblCTCurrent_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCTCurrent_2.Size = New System.Drawing.Size(58, 13)
		Me._lblCTCurrent_2.TabIndex = 146
		Me._lblCTCurrent_2.Text = "CT-Current"
		Me._lblCTCurrent_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblCTCurrent_1
		'
		Me._lblCTCurrent_1.AutoSize = True
		Me._lblCTCurrent_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCTCurrent_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCTCurrent_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblVAR.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCTCurrent_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblCTCurrent_1, Nothing)
		Me._lblCTCurrent_1.Location = New System.Drawing.Point(114, 64)
		Me._lblCTCurrent_1.Name = "_lblCTCurrent_1"
		Me._lblCTCurrent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCTCurrent_1.Size = New System.Drawing.Size(58, 13)
		Me._lblCTCurrent_1.TabIndex = 145
		Me._lblCTCurrent_1.Text = "CT-Current"
		Me._lblCTCurrent_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblCTCurrent_0
		'
		Me._lblCTCurrent_0.AutoSize = True
		Me._lblCTCurrent_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCTCurrent_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCTCurrent_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblVAR.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCTCurrent_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblCTCurrent_0, Nothing)
		Me._lblCTCurrent_0.Location = New System.Drawing.Point(114, 40)
		Me._lblCTCurrent_0.Name = "_lblCTCurrent_0"
		Me._lblCTCurrent_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCTCurrent_0.Size = New System.Drawing.Size(58, 13)
		Me._lblCTCurrent_0.TabIndex = 144
		Me._lblCTCurrent_0.Text = "CT-Current"
		Me._lblCTCurrent_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblLineCurrent_2
		'
		Me._lblLineCurrent_2.AutoSize = True
		Me._lblLineCurrent_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblLineCurrent_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLineCurrent_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblVAR.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblLineCurrent_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblLineCurrent_2, Nothing)
		Me._lblLineCurrent_2.Location = New System.Drawing.Point(54, 88)
		Me._lblLineCurrent_2.Name = "_lblLineCurrent_2"
		Me._lblLineCurrent_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLineCurrent_2.Size = New System.Drawing.Size(41, 13)
		Me._lblLineCurrent_2.TabIndex = 143
		Me._lblLineCurrent_2.Text = "Current"
		Me._lblLineCurrent_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblLineCurrent_1
		'
		Me._lblLineCurrent_1.AutoSize = True
		Me._lblLineCurrent_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblLineCurrent_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLineCurrent_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblVAR.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblLineCurrent_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblLineCurrent_1, Nothing)
		Me._lblLineCurrent_1.Location = New System.Drawing.Point(54, 64)
		Me._lblLineCurrent_1.Name = "_lblLineCurrent_1"
		Me._lblLineCurrent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLineCurrent_1.Size = New System.Drawing.Size(41, 13)
		Me._lblLineCurrent_1.TabIndex = 142
		Me._lblLineCurrent_1.Text = "Current"
		Me._lblLineCurrent_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblLineCurrent_0
		'
		Me._lblLineCurrent_0.AutoSize = True
		Me._lblLineCurrent_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblLineCurrent_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblLineCurrent_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblVAR.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblLineCurrent_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblLineCurrent_0, Nothing)
		Me._lblLineCurrent_0.Location = New System.Drawing.Point(54, 40)
		Me._lblLineCurrent_0.Name = "_lblLineCurrent_0"
		Me._lblLineCurrent_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblLineCurrent_0.Size = New System.Drawing.Size(41, 13)
		Me._lblLineCurrent_0.TabIndex = 141
		Me._lblLineCurrent_0.Text = "Current"
		Me._lblLineCurrent_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'_lblCurrentPhase_2
		'
		Me._lblCurrentPhase_2.AutoSize = True
		Me._lblCurrentPhase_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentPhase_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentPhase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblVAR.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCurrentPhase_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblCurrentPhase_2, Nothing)
		Me._lblCurrentPhase_2.Location = New System.Drawing.Point(12, 88)
		Me._lblCurrentPhase_2.Name = "_lblCurrentPhase_2"
		Me._lblCurrentPhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCurrentPhase_2.Size = New System.Drawing.Size(19, 13)
		Me._lblCurrentPhase_2.TabIndex = 140
		Me._lblCurrentPhase_2.Text = "L3"
		'
		'_lblCurrentPhase_1
		'
		Me._lblCurrentPhase_1.AutoSize = True
		Me._lblCurrentPhase_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentPhase_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentPhase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblVAR.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblCurrentPhase_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblCurrentPhase_1, Nothing)
		Me._lblCurrentPhase_1.Location = New System.Drawing.Point(12, 64)
		Me._lblCurrentPhase_1.Name = "_lblCurrentPhase_1"
		Me._lblCurrentPhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCurrentPhase_1.Size = New System.Drawing.Size(19, 13)
		Me._lblCurrentPhase_1.TabIndex = 139
		Me._lblCurrentPhase_1.Text = "L2"
		'
		'_lblCurrentPhase_0
		'
		Me._lblCurrentPhase_0.AutoSize = True
		Me._lblCurrentPhase_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCurrentPhase_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCurrentPhase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
		InitializeComponentPart6()
		InitializeComponentPart7()
	End Sub
#End Region
End Class
