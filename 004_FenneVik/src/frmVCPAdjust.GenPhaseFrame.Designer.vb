Partial Class frmVCPAdjust
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me.lblMainsLinePhase.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me._lblMainsLineVoltage_2.Location = New System.Drawing.Point(52, 88)
		Me._lblMainsLineVoltage_2.Name = "_lblMainsLineVoltage_2"
		Me._lblMainsLineVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLineVoltage_2.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsLineVoltage_2.TabIndex = 56
		Me._lblMainsLineVoltage_2.Text = "Voltage"
		Me._lblMainsLineVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsVTVoltage_0.AutoSize = True
		Me._lblMainsVTVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsVTVoltage_0, Nothing)
		Me._lblMainsVTVoltage_0.Location = New System.Drawing.Point(112, 40)
		Me._lblMainsVTVoltage_0.Name = "_lblMainsVTVoltage_0"
		Me._lblMainsVTVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTVoltage_0.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTVoltage_0.TabIndex = 55
		Me._lblMainsVTVoltage_0.Text = "VT-Voltage"
		Me._lblMainsVTVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsVTVoltage_1.AutoSize = True
		Me._lblMainsVTVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsVTVoltage_1, Nothing)
		Me._lblMainsVTVoltage_1.Location = New System.Drawing.Point(112, 64)
		Me._lblMainsVTVoltage_1.Name = "_lblMainsVTVoltage_1"
		Me._lblMainsVTVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTVoltage_1.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTVoltage_1.TabIndex = 54
		Me._lblMainsVTVoltage_1.Text = "VT-Voltage"
		Me._lblMainsVTVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsVTVoltage_2.AutoSize = True
		Me._lblMainsVTVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsVTVoltage_2, Nothing)
		Me._lblMainsVTVoltage_2.Location = New System.Drawing.Point(112, 88)
		Me._lblMainsVTVoltage_2.Name = "_lblMainsVTVoltage_2"
		Me._lblMainsVTVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTVoltage_2.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTVoltage_2.TabIndex = 53
		Me._lblMainsVTVoltage_2.Text = "VT-Voltage"
		Me._lblMainsVTVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsUnit_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsUnit_0, Nothing)
		Me._lblMainsUnit_0.Location = New System.Drawing.Point(240, 40)
		Me._lblMainsUnit_0.Name = "_lblMainsUnit_0"
		Me._lblMainsUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsUnit_0.Size = New System.Drawing.Size(17, 13)
		Me._lblMainsUnit_0.TabIndex = 52
		Me._lblMainsUnit_0.Text = "V"
		Me._lblMainsUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsUnit_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsUnit_1, Nothing)
		Me._lblMainsUnit_1.Location = New System.Drawing.Point(240, 64)
		Me._lblMainsUnit_1.Name = "_lblMainsUnit_1"
		Me._lblMainsUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsUnit_1.Size = New System.Drawing.Size(17, 13)
		Me._lblMainsUnit_1.TabIndex = 51
		Me._lblMainsUnit_1.Text = "V"
		Me._lblMainsUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsUnit_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsUnit_2, Nothing)
		Me._lblMainsUnit_2.Location = New System.Drawing.Point(240, 88)
		Me._lblMainsUnit_2.Name = "_lblMainsUnit_2"
		Me._lblMainsUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsUnit_2.Size = New System.Drawing.Size(17, 13)
		Me._lblMainsUnit_2.TabIndex = 50
		Me._lblMainsUnit_2.Text = "V"
		Me.fraGenPhaseVoltage.BackColor = System.Drawing.SystemColors.Control
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenVTPhaseVoltage_3)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenVTPhaseVoltage_0)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenVTPhaseVoltage_1)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenVTPhaseVoltage_2)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhaseVoltage_2)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhaseVoltage_1)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhaseVoltage_0)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhasePhase_2)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhasePhase_1)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhasePhase_0)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhaseVoltage_3)
		Me.fraGenPhaseVoltage.Controls.Add(_lblGenPhasePhase_3)
		Me.fraGenPhaseVoltage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraGenPhaseVoltage.Location = New System.Drawing.Point(272, 0)
		Me.fraGenPhaseVoltage.Name = "fraGenPhaseVoltage"
		Me.fraGenPhaseVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraGenPhaseVoltage.Size = New System.Drawing.Size(193, 113)
		Me.fraGenPhaseVoltage.TabIndex = 18
		Me.fraGenPhaseVoltage.TabStop = False
		Me.fraGenPhaseVoltage.Text = "Generator Phase Voltage"
		Me._lblGenVTPhaseVoltage_3.AutoSize = True
		Me._lblGenVTPhaseVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenVTPhaseVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenVTPhaseVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblVAR.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenVTPhaseVoltage_3, Nothing)
		Me._lblGenVTPhaseVoltage_3.Location = New System.Drawing.Point(127, 16)
		Me._lblGenVTPhaseVoltage_3.Name = "_lblGenVTPhaseVoltage_3"
		Me._lblGenVTPhaseVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenVTPhaseVoltage_3.Size = New System.Drawing.Size(60, 13)
		Me._lblGenVTPhaseVoltage_3.TabIndex = 78
		Me._lblGenVTPhaseVoltage_3.Text = "VT-Voltage"
		Me._lblGenVTPhaseVoltage_0.AutoSize = True
		Me._lblGenVTPhaseVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenVTPhaseVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenVTPhaseVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblVAR.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenVTPhaseVoltage_0, Nothing)
		Me._lblGenVTPhaseVoltage_0.Location = New System.Drawing.Point(127, 40)
		Me._lblGenVTPhaseVoltage_0.Name = "_lblGenVTPhaseVoltage_0"
		Me._lblGenVTPhaseVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenVTPhaseVoltage_0.Size = New System.Drawing.Size(60, 13)
		Me._lblGenVTPhaseVoltage_0.TabIndex = 77
		Me._lblGenVTPhaseVoltage_0.Text = "VT-Voltage"
		Me._lblGenVTPhaseVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenVTPhaseVoltage_1.AutoSize = True
		Me._lblGenVTPhaseVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenVTPhaseVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenVTPhaseVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblVAR.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenVTPhaseVoltage_1, Nothing)
		Me._lblGenVTPhaseVoltage_1.Location = New System.Drawing.Point(127, 64)
		Me._lblGenVTPhaseVoltage_1.Name = "_lblGenVTPhaseVoltage_1"
		Me._lblGenVTPhaseVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenVTPhaseVoltage_1.Size = New System.Drawing.Size(60, 13)
		Me._lblGenVTPhaseVoltage_1.TabIndex = 76
		Me._lblGenVTPhaseVoltage_1.Text = "VT-Voltage"
		Me._lblGenVTPhaseVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenVTPhaseVoltage_2.AutoSize = True
		Me._lblGenVTPhaseVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenVTPhaseVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenVTPhaseVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblVAR.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenVTPhaseVoltage_2, Nothing)
		Me._lblGenVTPhaseVoltage_2.Location = New System.Drawing.Point(127, 88)
		Me._lblGenVTPhaseVoltage_2.Name = "_lblGenVTPhaseVoltage_2"
		Me._lblGenVTPhaseVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenVTPhaseVoltage_2.Size = New System.Drawing.Size(60, 13)
		Me._lblGenVTPhaseVoltage_2.TabIndex = 75
		Me._lblGenVTPhaseVoltage_2.Text = "VT-Voltage"
		Me._lblGenVTPhaseVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenPhaseVoltage_2.AutoSize = True
		Me._lblGenPhaseVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhaseVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhaseVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhaseVoltage_2, Nothing)
		Me._lblGenPhaseVoltage_2.Location = New System.Drawing.Point(74, 88)
		Me._lblGenPhaseVoltage_2.Name = "_lblGenPhaseVoltage_2"
		Me._lblGenPhaseVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhaseVoltage_2.Size = New System.Drawing.Size(43, 13)
		Me._lblGenPhaseVoltage_2.TabIndex = 48
		Me._lblGenPhaseVoltage_2.Text = "Voltage"
		Me._lblGenPhaseVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenPhaseVoltage_1.AutoSize = True
		Me._lblGenPhaseVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhaseVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhaseVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhaseVoltage_1, Nothing)
		Me._lblGenPhaseVoltage_1.Location = New System.Drawing.Point(74, 64)
		Me._lblGenPhaseVoltage_1.Name = "_lblGenPhaseVoltage_1"
		Me._lblGenPhaseVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhaseVoltage_1.Size = New System.Drawing.Size(43, 13)
		Me._lblGenPhaseVoltage_1.TabIndex = 47
		Me._lblGenPhaseVoltage_1.Text = "Voltage"
		Me._lblGenPhaseVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenPhaseVoltage_0.AutoSize = True
		Me._lblGenPhaseVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhaseVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhaseVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhaseVoltage_0, Nothing)
		Me._lblGenPhaseVoltage_0.Location = New System.Drawing.Point(74, 40)
		Me._lblGenPhaseVoltage_0.Name = "_lblGenPhaseVoltage_0"
		Me._lblGenPhaseVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhaseVoltage_0.Size = New System.Drawing.Size(43, 13)
		Me._lblGenPhaseVoltage_0.TabIndex = 46
		Me._lblGenPhaseVoltage_0.Text = "Voltage"
		Me._lblGenPhaseVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblGenPhasePhase_2.AutoSize = True
		Me._lblGenPhasePhase_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhasePhase_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhasePhase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhasePhase_2, Nothing)
		Me._lblGenPhasePhase_2.Location = New System.Drawing.Point(20, 88)
		Me._lblGenPhasePhase_2.Name = "_lblGenPhasePhase_2"
		Me._lblGenPhasePhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhasePhase_2.Size = New System.Drawing.Size(40, 13)
		Me._lblGenPhasePhase_2.TabIndex = 45
		Me._lblGenPhasePhase_2.Text = "L3 - L1"
		Me._lblGenPhasePhase_1.AutoSize = True
		Me._lblGenPhasePhase_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhasePhase_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhasePhase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhasePhase_1, Nothing)
		Me._lblGenPhasePhase_1.Location = New System.Drawing.Point(20, 64)
		Me._lblGenPhasePhase_1.Name = "_lblGenPhasePhase_1"
		Me._lblGenPhasePhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhasePhase_1.Size = New System.Drawing.Size(40, 13)
		Me._lblGenPhasePhase_1.TabIndex = 44
		Me._lblGenPhasePhase_1.Text = "L2 - L3"
		Me._lblGenPhasePhase_0.AutoSize = True
		Me._lblGenPhasePhase_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhasePhase_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhasePhase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhasePhase_0, Nothing)
		Me._lblGenPhasePhase_0.Location = New System.Drawing.Point(20, 40)
		Me._lblGenPhasePhase_0.Name = "_lblGenPhasePhase_0"
		Me._lblGenPhasePhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhasePhase_0.Size = New System.Drawing.Size(40, 13)
		Me._lblGenPhasePhase_0.TabIndex = 43
		Me._lblGenPhasePhase_0.Text = "L1 - L2"
		Me._lblGenPhaseVoltage_3.AutoSize = True
		Me._lblGenPhaseVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhaseVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhaseVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblVAR.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblSinPhi.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblLineCurrent.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblGenPhaseVoltage_3, Nothing)
		Me._lblGenPhaseVoltage_3.Location = New System.Drawing.Point(74, 16)
		Me._lblGenPhaseVoltage_3.Name = "_lblGenPhaseVoltage_3"
		Me._lblGenPhaseVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblGenPhaseVoltage_3.Size = New System.Drawing.Size(43, 13)
		Me._lblGenPhaseVoltage_3.TabIndex = 42
		Me._lblGenPhaseVoltage_3.Text = "Voltage"
		Me._lblGenPhasePhase_3.AutoSize = True
		Me._lblGenPhasePhase_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblGenPhasePhase_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblGenPhasePhase_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblGenPhasePhase_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblGenPhasePhase_3, Nothing)
	End Sub
#End Region 
End Class
