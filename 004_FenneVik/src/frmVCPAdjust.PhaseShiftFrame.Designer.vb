Partial Class frmVCPAdjust
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Me.lblCurrentPhaseShift.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenLinePhase.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblCurrentUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblCTCurrent.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblCurrentPhase.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblCosPhi.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblVAR.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblSinPhi.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblLineCurrent.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(_lblCurrentPhase_0, Nothing)
        Me.lblVARUnit.SetIndex(_lblCurrentPhase_0, Nothing)
        Me._lblCurrentPhase_0.Location = New System.Drawing.Point(12, 40)
        Me._lblCurrentPhase_0.Name = "_lblCurrentPhase_0"
        Me._lblCurrentPhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhase_0.Size = New System.Drawing.Size(19, 13)
        Me._lblCurrentPhase_0.TabIndex = 138
        Me._lblCurrentPhase_0.Text = "L1"
        Me.lblCurrentAdjustFactor.AutoSize = True
        Me.lblCurrentAdjustFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentAdjustFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentAdjustFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblVAR.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblCurrentAdjustFactor, Nothing)
        Me.lblCurrentAdjustFactor.Location = New System.Drawing.Point(180, 16)
        Me.lblCurrentAdjustFactor.Name = "lblCurrentAdjustFactor"
        Me.lblCurrentAdjustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentAdjustFactor.Size = New System.Drawing.Size(69, 13)
        Me.lblCurrentAdjustFactor.TabIndex = 137
        Me.lblCurrentAdjustFactor.Text = "Adjust Factor"
        Me._lblCTCurrent_3.AutoSize = True
        Me._lblCTCurrent_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCTCurrent_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCTCurrent_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCTCurrent_3, Nothing)
        Me._lblCTCurrent_3.Location = New System.Drawing.Point(112, 16)
        Me._lblCTCurrent_3.Name = "_lblCTCurrent_3"
        Me._lblCTCurrent_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCTCurrent_3.Size = New System.Drawing.Size(58, 13)
        Me._lblCTCurrent_3.TabIndex = 136
        Me._lblCTCurrent_3.Text = "CT-Current"
        Me._lblLineCurrent_3.AutoSize = True
        Me._lblLineCurrent_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblLineCurrent_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblLineCurrent_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblLineCurrent_3, Nothing)
        Me._lblLineCurrent_3.Location = New System.Drawing.Point(52, 16)
        Me._lblLineCurrent_3.Name = "_lblLineCurrent_3"
        Me._lblLineCurrent_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblLineCurrent_3.Size = New System.Drawing.Size(41, 13)
        Me._lblLineCurrent_3.TabIndex = 135
        Me._lblLineCurrent_3.Text = "Current"
        Me._lblCurrentPhase_3.AutoSize = True
        Me._lblCurrentPhase_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurrentPhase_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurrentPhase_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCurrentPhase_3, Nothing)
        Me._lblCurrentPhase_3.Location = New System.Drawing.Point(8, 16)
        Me._lblCurrentPhase_3.Name = "_lblCurrentPhase_3"
        Me._lblCurrentPhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhase_3.Size = New System.Drawing.Size(37, 13)
        Me._lblCurrentPhase_3.TabIndex = 134
        Me._lblCurrentPhase_3.Text = "Phase"
        Me.lblCurrentOffset.AutoSize = True
        Me.lblCurrentOffset.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurrentOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurrentOffset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblVAR.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblCurrentOffset, Nothing)
        Me.lblCurrentOffset.Location = New System.Drawing.Point(272, 16)
        Me.lblCurrentOffset.Name = "lblCurrentOffset"
        Me.lblCurrentOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurrentOffset.Size = New System.Drawing.Size(35, 13)
        Me.lblCurrentOffset.TabIndex = 133
        Me.lblCurrentOffset.Text = "Offset"
        Me.fraPhaseShift.BackColor = System.Drawing.SystemColors.Control
        Me.fraPhaseShift.Controls.Add(Me._txtPhaseShiftAdjustFactor_0)
        Me.fraPhaseShift.Controls.Add(Me._txtPhaseShiftAdjustFactor_1)
        Me.fraPhaseShift.Controls.Add(Me._txtPhaseShiftAdjustFactor_2)
        Me.fraPhaseShift.Controls.Add(Me._lblCurrentPhaseShift_3)
        Me.fraPhaseShift.Controls.Add(Me._lblCosPhi_3)
        Me.fraPhaseShift.Controls.Add(Me._lblSinPhi_3)
        Me.fraPhaseShift.Controls.Add(Me.lblPhaseShiftAdjustFactor)
        Me.fraPhaseShift.Controls.Add(Me._lblCurrentPhaseShift_0)
        Me.fraPhaseShift.Controls.Add(Me._lblCurrentPhaseShift_1)
        Me.fraPhaseShift.Controls.Add(Me._lblCurrentPhaseShift_2)
        Me.fraPhaseShift.Controls.Add(Me._lblCosPhi_0)
        Me.fraPhaseShift.Controls.Add(Me._lblCosPhi_1)
        Me.fraPhaseShift.Controls.Add(Me._lblCosPhi_2)
        Me.fraPhaseShift.Controls.Add(Me._lblSinPhi_0)
        Me.fraPhaseShift.Controls.Add(Me._lblSinPhi_1)
        Me.fraPhaseShift.Controls.Add(Me._lblSinPhi_2)
        Me.fraPhaseShift.Controls.Add(Me._lblPhaseShiftAdjustUnit_0)
        Me.fraPhaseShift.Controls.Add(Me._lblPhaseShiftAdjustUnit_1)
        Me.fraPhaseShift.Controls.Add(Me._lblPhaseShiftAdjustUnit_2)
        Me.fraPhaseShift.Controls.Add(Me._lblVAR_2)
        Me.fraPhaseShift.Controls.Add(Me._lblVAR_1)
        Me.fraPhaseShift.Controls.Add(Me._lblVAR_0)
        Me.fraPhaseShift.Controls.Add(Me._lblVAR_3)
        Me.fraPhaseShift.Controls.Add(Me._lblVARUnit_0)
        Me.fraPhaseShift.Controls.Add(Me._lblVARUnit_1)
        Me.fraPhaseShift.Controls.Add(Me._lblVARUnit_2)
        Me.fraPhaseShift.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPhaseShift.Location = New System.Drawing.Point(0, 120)
        Me.fraPhaseShift.Name = "fraPhaseShift"
        Me.fraPhaseShift.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPhaseShift.Size = New System.Drawing.Size(329, 113)
        Me.fraPhaseShift.TabIndex = 99
        Me.fraPhaseShift.TabStop = False
        Me.fraPhaseShift.Text = "Phase Shift CT/VT"
        Me._txtPhaseShiftAdjustFactor_0.AcceptsReturn = True
        Me._txtPhaseShiftAdjustFactor_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtPhaseShiftAdjustFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPhaseShiftAdjustFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_0, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_0, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_0, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtPhaseShiftAdjustFactor_0, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_0, Nothing)
        Me._txtPhaseShiftAdjustFactor_0.Location = New System.Drawing.Point(252, 36)
        Me._txtPhaseShiftAdjustFactor_0.MaxLength = 0
        Me._txtPhaseShiftAdjustFactor_0.Name = "_txtPhaseShiftAdjustFactor_0"
        Me._txtPhaseShiftAdjustFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPhaseShiftAdjustFactor_0.Size = New System.Drawing.Size(45, 20)
        Me._txtPhaseShiftAdjustFactor_0.TabIndex = 102
        Me._txtPhaseShiftAdjustFactor_1.AcceptsReturn = True
        Me._txtPhaseShiftAdjustFactor_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtPhaseShiftAdjustFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPhaseShiftAdjustFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_1, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_1, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_1, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtPhaseShiftAdjustFactor_1, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_1, Nothing)
        Me._txtPhaseShiftAdjustFactor_1.Location = New System.Drawing.Point(252, 60)
        Me._txtPhaseShiftAdjustFactor_1.MaxLength = 0
        Me._txtPhaseShiftAdjustFactor_1.Name = "_txtPhaseShiftAdjustFactor_1"
        Me._txtPhaseShiftAdjustFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPhaseShiftAdjustFactor_1.Size = New System.Drawing.Size(45, 20)
        Me._txtPhaseShiftAdjustFactor_1.TabIndex = 101
        Me._txtPhaseShiftAdjustFactor_2.AcceptsReturn = True
        Me._txtPhaseShiftAdjustFactor_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtPhaseShiftAdjustFactor_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtPhaseShiftAdjustFactor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_2, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_2, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_2, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtPhaseShiftAdjustFactor_2, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtPhaseShiftAdjustFactor_2, Nothing)
        Me._txtPhaseShiftAdjustFactor_2.Location = New System.Drawing.Point(252, 84)
        Me._txtPhaseShiftAdjustFactor_2.MaxLength = 0
        Me._txtPhaseShiftAdjustFactor_2.Name = "_txtPhaseShiftAdjustFactor_2"
        Me._txtPhaseShiftAdjustFactor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtPhaseShiftAdjustFactor_2.Size = New System.Drawing.Size(45, 20)
        Me._txtPhaseShiftAdjustFactor_2.TabIndex = 100
        Me._lblCurrentPhaseShift_3.AutoSize = True
        Me._lblCurrentPhaseShift_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurrentPhaseShift_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurrentPhaseShift_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCurrentPhaseShift_3, Nothing)
        Me._lblCurrentPhaseShift_3.Location = New System.Drawing.Point(8, 16)
        Me._lblCurrentPhaseShift_3.Name = "_lblCurrentPhaseShift_3"
        Me._lblCurrentPhaseShift_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhaseShift_3.Size = New System.Drawing.Size(37, 13)
        Me._lblCurrentPhaseShift_3.TabIndex = 125
        Me._lblCurrentPhaseShift_3.Text = "Phase"
        Me._lblCosPhi_3.AutoSize = True
        Me._lblCosPhi_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblCosPhi_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCosPhi_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCosPhi_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCosPhi_3, Nothing)
        Me._lblCosPhi_3.Location = New System.Drawing.Point(56, 16)
        Me._lblCosPhi_3.Name = "_lblCosPhi_3"
        Me._lblCosPhi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCosPhi_3.Size = New System.Drawing.Size(42, 13)
        Me._lblCosPhi_3.TabIndex = 124
        Me._lblCosPhi_3.Text = "cos Phi"
        Me._lblSinPhi_3.AutoSize = True
        Me._lblSinPhi_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblSinPhi_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSinPhi_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblSinPhi_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblSinPhi_3, Nothing)
        Me._lblSinPhi_3.Location = New System.Drawing.Point(124, 16)
        Me._lblSinPhi_3.Name = "_lblSinPhi_3"
        Me._lblSinPhi_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSinPhi_3.Size = New System.Drawing.Size(38, 13)
        Me._lblSinPhi_3.TabIndex = 123
        Me._lblSinPhi_3.Text = "sin Phi"
        Me.lblPhaseShiftAdjustFactor.AutoSize = True
        Me.lblPhaseShiftAdjustFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhaseShiftAdjustFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhaseShiftAdjustFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblVAR.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblPhaseShiftAdjustFactor, Nothing)
        Me.lblPhaseShiftAdjustFactor.Location = New System.Drawing.Point(244, 16)
        Me.lblPhaseShiftAdjustFactor.Name = "lblPhaseShiftAdjustFactor"
        Me.lblPhaseShiftAdjustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPhaseShiftAdjustFactor.Size = New System.Drawing.Size(69, 13)
        Me.lblPhaseShiftAdjustFactor.TabIndex = 122
        Me.lblPhaseShiftAdjustFactor.Text = "Adjust Factor"
        Me._lblCurrentPhaseShift_0.AutoSize = True
        Me._lblCurrentPhaseShift_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurrentPhaseShift_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurrentPhaseShift_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCurrentPhaseShift_0, Nothing)
        Me._lblCurrentPhaseShift_0.Location = New System.Drawing.Point(12, 40)
        Me._lblCurrentPhaseShift_0.Name = "_lblCurrentPhaseShift_0"
        Me._lblCurrentPhaseShift_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhaseShift_0.Size = New System.Drawing.Size(19, 13)
        Me._lblCurrentPhaseShift_0.TabIndex = 121
        Me._lblCurrentPhaseShift_0.Text = "L1"
        Me._lblCurrentPhaseShift_1.AutoSize = True
        Me._lblCurrentPhaseShift_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurrentPhaseShift_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurrentPhaseShift_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCurrentPhaseShift_1, Nothing)
        Me._lblCurrentPhaseShift_1.Location = New System.Drawing.Point(12, 64)
        Me._lblCurrentPhaseShift_1.Name = "_lblCurrentPhaseShift_1"
        Me._lblCurrentPhaseShift_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhaseShift_1.Size = New System.Drawing.Size(19, 13)
        Me._lblCurrentPhaseShift_1.TabIndex = 120
        Me._lblCurrentPhaseShift_1.Text = "L2"
        Me._lblCurrentPhaseShift_2.AutoSize = True
        Me._lblCurrentPhaseShift_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblCurrentPhaseShift_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCurrentPhaseShift_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCurrentPhaseShift_2, Nothing)
        Me._lblCurrentPhaseShift_2.Location = New System.Drawing.Point(12, 88)
        Me._lblCurrentPhaseShift_2.Name = "_lblCurrentPhaseShift_2"
        Me._lblCurrentPhaseShift_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCurrentPhaseShift_2.Size = New System.Drawing.Size(19, 13)
        Me._lblCurrentPhaseShift_2.TabIndex = 119
        Me._lblCurrentPhaseShift_2.Text = "L3"
        Me._lblCosPhi_0.AutoSize = True
        Me._lblCosPhi_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCosPhi_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCosPhi_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCosPhi_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCosPhi_0, Nothing)
        Me._lblCosPhi_0.Location = New System.Drawing.Point(53, 40)
        Me._lblCosPhi_0.Name = "_lblCosPhi_0"
        Me._lblCosPhi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCosPhi_0.Size = New System.Drawing.Size(42, 13)
        Me._lblCosPhi_0.TabIndex = 118
        Me._lblCosPhi_0.Text = "cos Phi"
        Me._lblCosPhi_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCosPhi_1.AutoSize = True
        Me._lblCosPhi_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCosPhi_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCosPhi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCosPhi_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCosPhi_1, Nothing)
        Me._lblCosPhi_1.Location = New System.Drawing.Point(53, 64)
        Me._lblCosPhi_1.Name = "_lblCosPhi_1"
        Me._lblCosPhi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCosPhi_1.Size = New System.Drawing.Size(42, 13)
        Me._lblCosPhi_1.TabIndex = 117
        Me._lblCosPhi_1.Text = "cos Phi"
        Me._lblCosPhi_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblCosPhi_2.AutoSize = True
        Me._lblCosPhi_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblCosPhi_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCosPhi_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCosPhi_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCosPhi_2, Nothing)
        Me._lblCosPhi_2.Location = New System.Drawing.Point(53, 88)
        Me._lblCosPhi_2.Name = "_lblCosPhi_2"
        Me._lblCosPhi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCosPhi_2.Size = New System.Drawing.Size(42, 13)
        Me._lblCosPhi_2.TabIndex = 116
        Me._lblCosPhi_2.Text = "cos Phi"
        Me._lblCosPhi_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblSinPhi_0.AutoSize = True
        Me._lblSinPhi_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSinPhi_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSinPhi_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblSinPhi_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblSinPhi_0, Nothing)

    End Sub
#End Region 
End Class
