Partial Class frmVCPAdjust
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		lblMainsLineVoltage.SetIndex(_lblSinPhi_0, CType(0, Short))
		lblVARUnit.SetIndex(_lblSinPhi_0, CType(0, Short))
		Me._lblSinPhi_0.Location = New System.Drawing.Point(126, 40)
		Me._lblSinPhi_0.Name = "_lblSinPhi_0"
		Me._lblSinPhi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSinPhi_0.Size = New System.Drawing.Size(38, 13)
		Me._lblSinPhi_0.TabIndex = 115
		Me._lblSinPhi_0.Text = "sin Phi"
		Me._lblSinPhi_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblSinPhi_1.AutoSize = True
		Me._lblSinPhi_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblSinPhi_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSinPhi_1.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCurrentPhaseShift.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenLinePhase.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenPhasePhase.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenPhaseVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCurrentUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCTRatioUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCTCurrent.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCurrentPhase.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblCosPhi.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsVTVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblVAR.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblSinPhi.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsPhaseVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsPhasePhase.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblLineCurrent.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblGenVTVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblVTRatioUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsLinePhase.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblMainsLineVoltage.SetIndex(_lblSinPhi_1, CType(1, Short))
		lblVARUnit.SetIndex(_lblSinPhi_1, CType(1, Short))
		Me._lblSinPhi_1.Location = New System.Drawing.Point(126, 64)
		Me._lblSinPhi_1.Name = "_lblSinPhi_1"
		Me._lblSinPhi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSinPhi_1.Size = New System.Drawing.Size(38, 13)
		Me._lblSinPhi_1.TabIndex = 114
		Me._lblSinPhi_1.Text = "sin Phi"
		Me._lblSinPhi_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblSinPhi_2.AutoSize = True
		Me._lblSinPhi_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblSinPhi_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblSinPhi_2.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCurrentPhaseShift.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenLinePhase.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenPhasePhase.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenPhaseVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCurrentUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCTRatioUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCTCurrent.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCurrentPhase.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblCosPhi.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsVTVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblVAR.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblSinPhi.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsPhaseVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsPhasePhase.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblLineCurrent.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblGenVTVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblVTRatioUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsLinePhase.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblMainsLineVoltage.SetIndex(_lblSinPhi_2, CType(2, Short))
		lblVARUnit.SetIndex(_lblSinPhi_2, CType(2, Short))
		Me._lblSinPhi_2.Location = New System.Drawing.Point(126, 88)
		Me._lblSinPhi_2.Name = "_lblSinPhi_2"
		Me._lblSinPhi_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblSinPhi_2.Size = New System.Drawing.Size(38, 13)
		Me._lblSinPhi_2.TabIndex = 113
		Me._lblSinPhi_2.Text = "sin Phi"
		Me._lblSinPhi_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblPhaseShiftAdjustUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblPhaseShiftAdjustUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPhaseShiftAdjustUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCurrentPhaseShift.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCurrentUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCTCurrent.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCurrentPhase.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblCosPhi.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblVAR.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblSinPhi.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblLineCurrent.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblGenVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblVTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblMainsLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		lblVARUnit.SetIndex(_lblPhaseShiftAdjustUnit_0, CType(0, Short))
		Me._lblPhaseShiftAdjustUnit_0.Location = New System.Drawing.Point(304, 40)
		Me._lblPhaseShiftAdjustUnit_0.Name = "_lblPhaseShiftAdjustUnit_0"
		Me._lblPhaseShiftAdjustUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPhaseShiftAdjustUnit_0.Size = New System.Drawing.Size(17, 13)
		Me._lblPhaseShiftAdjustUnit_0.TabIndex = 112
		Me._lblPhaseShiftAdjustUnit_0.Text = "° el"
		Me._lblPhaseShiftAdjustUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblPhaseShiftAdjustUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPhaseShiftAdjustUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCurrentPhaseShift.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCurrentUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCTCurrent.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCurrentPhase.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblCosPhi.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblVAR.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblSinPhi.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblLineCurrent.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblGenVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblVTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblMainsLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		lblVARUnit.SetIndex(_lblPhaseShiftAdjustUnit_1, CType(1, Short))
		Me._lblPhaseShiftAdjustUnit_1.Location = New System.Drawing.Point(304, 64)
		Me._lblPhaseShiftAdjustUnit_1.Name = "_lblPhaseShiftAdjustUnit_1"
		Me._lblPhaseShiftAdjustUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPhaseShiftAdjustUnit_1.Size = New System.Drawing.Size(17, 13)
		Me._lblPhaseShiftAdjustUnit_1.TabIndex = 111
		Me._lblPhaseShiftAdjustUnit_1.Text = "° el"
		Me._lblPhaseShiftAdjustUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblPhaseShiftAdjustUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblPhaseShiftAdjustUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCurrentPhaseShift.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCurrentUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCTCurrent.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCurrentPhase.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblCosPhi.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblVAR.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblSinPhi.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsPhasePhase.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblLineCurrent.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblGenVTVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblVTRatioUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsLinePhase.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblMainsLineVoltage.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		lblVARUnit.SetIndex(_lblPhaseShiftAdjustUnit_2, CType(2, Short))
		Me._lblPhaseShiftAdjustUnit_2.Location = New System.Drawing.Point(304, 88)
		Me._lblPhaseShiftAdjustUnit_2.Name = "_lblPhaseShiftAdjustUnit_2"
		Me._lblPhaseShiftAdjustUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblPhaseShiftAdjustUnit_2.Size = New System.Drawing.Size(17, 13)
		Me._lblPhaseShiftAdjustUnit_2.TabIndex = 110
		Me._lblPhaseShiftAdjustUnit_2.Text = "° el"
		Me._lblVAR_2.AutoSize = True
		Me._lblVAR_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblVAR_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVAR_2.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblCurrentPhaseShift.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenLinePhase.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenPhasePhase.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenPhaseVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblCurrentUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblCTRatioUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblCTCurrent.SetIndex(_lblVAR_2, CType(2, Short))
		lblCurrentPhase.SetIndex(_lblVAR_2, CType(2, Short))
		lblCosPhi.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsVTVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblVAR.SetIndex(_lblVAR_2, CType(2, Short))
		lblSinPhi.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsPhasePhase.SetIndex(_lblVAR_2, CType(2, Short))
		lblLineCurrent.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblGenVTVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblVTRatioUnit.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsLinePhase.SetIndex(_lblVAR_2, CType(2, Short))
		lblMainsLineVoltage.SetIndex(_lblVAR_2, CType(2, Short))
		lblVARUnit.SetIndex(_lblVAR_2, CType(2, Short))
		Me._lblVAR_2.Location = New System.Drawing.Point(183, 88)
		Me._lblVAR_2.Name = "_lblVAR_2"
		Me._lblVAR_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVAR_2.Size = New System.Drawing.Size(29, 13)
		Me._lblVAR_2.TabIndex = 109
		Me._lblVAR_2.Text = "VAR"
		Me._lblVAR_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblVAR_1.AutoSize = True
		Me._lblVAR_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblVAR_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVAR_1.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblCurrentPhaseShift.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenLinePhase.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenPhasePhase.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenPhaseVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblCurrentUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblCTRatioUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblCTCurrent.SetIndex(_lblVAR_1, CType(1, Short))
		lblCurrentPhase.SetIndex(_lblVAR_1, CType(1, Short))
		lblCosPhi.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsVTVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblVAR.SetIndex(_lblVAR_1, CType(1, Short))
		lblSinPhi.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsPhasePhase.SetIndex(_lblVAR_1, CType(1, Short))
		lblLineCurrent.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblGenVTVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblVTRatioUnit.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsLinePhase.SetIndex(_lblVAR_1, CType(1, Short))
		lblMainsLineVoltage.SetIndex(_lblVAR_1, CType(1, Short))
		lblVARUnit.SetIndex(_lblVAR_1, CType(1, Short))
		Me._lblVAR_1.Location = New System.Drawing.Point(183, 64)
		Me._lblVAR_1.Name = "_lblVAR_1"
		Me._lblVAR_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVAR_1.Size = New System.Drawing.Size(29, 13)
		Me._lblVAR_1.TabIndex = 108
		Me._lblVAR_1.Text = "VAR"
		Me._lblVAR_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblVAR_0.AutoSize = True
		Me._lblVAR_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblVAR_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVAR_0.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblCurrentPhaseShift.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenLinePhase.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenPhasePhase.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenPhaseVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblCurrentUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblCTRatioUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblCTCurrent.SetIndex(_lblVAR_0, CType(0, Short))
		lblCurrentPhase.SetIndex(_lblVAR_0, CType(0, Short))
		lblCosPhi.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsVTVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblVAR.SetIndex(_lblVAR_0, CType(0, Short))
		lblSinPhi.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsPhasePhase.SetIndex(_lblVAR_0, CType(0, Short))
		lblLineCurrent.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblGenVTVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblVTRatioUnit.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsLinePhase.SetIndex(_lblVAR_0, CType(0, Short))
		lblMainsLineVoltage.SetIndex(_lblVAR_0, CType(0, Short))
		lblVARUnit.SetIndex(_lblVAR_0, CType(0, Short))
		Me._lblVAR_0.Location = New System.Drawing.Point(183, 40)
		Me._lblVAR_0.Name = "_lblVAR_0"
		Me._lblVAR_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVAR_0.Size = New System.Drawing.Size(29, 13)
		Me._lblVAR_0.TabIndex = 107
		Me._lblVAR_0.Text = "VAR"
		Me._lblVAR_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblVAR_3.AutoSize = True
		Me._lblVAR_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblVAR_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVAR_3.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblCurrentPhaseShift.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenLinePhase.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenPhasePhase.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenPhaseVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblCurrentUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblCTRatioUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblCTCurrent.SetIndex(_lblVAR_3, CType(3, Short))
		lblCurrentPhase.SetIndex(_lblVAR_3, CType(3, Short))
		lblCosPhi.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsVTVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblVAR.SetIndex(_lblVAR_3, CType(3, Short))
		lblSinPhi.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsPhasePhase.SetIndex(_lblVAR_3, CType(3, Short))
		lblLineCurrent.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblGenVTVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblVTRatioUnit.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsLinePhase.SetIndex(_lblVAR_3, CType(3, Short))
		lblMainsLineVoltage.SetIndex(_lblVAR_3, CType(3, Short))
		lblVARUnit.SetIndex(_lblVAR_3, CType(3, Short))
		Me._lblVAR_3.Location = New System.Drawing.Point(192, 16)
		Me._lblVAR_3.Name = "_lblVAR_3"
		Me._lblVAR_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVAR_3.Size = New System.Drawing.Size(29, 13)
		Me._lblVAR_3.TabIndex = 106
		Me._lblVAR_3.Text = "VAR"
		Me._lblVARUnit_0.AutoSize = True
		Me._lblVARUnit_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblVARUnit_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVARUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCurrentPhaseShift.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenLinePhase.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenPhasePhase.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenPhaseVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCurrentUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCTRatioUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCTCurrent.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCurrentPhase.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblCosPhi.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsVTVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblVAR.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblSinPhi.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsPhasePhase.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblLineCurrent.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblGenVTVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblVTRatioUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsLinePhase.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblMainsLineVoltage.SetIndex(_lblVARUnit_0, CType(0, Short))
		lblVARUnit.SetIndex(_lblVARUnit_0, CType(0, Short))
		Me._lblVARUnit_0.Location = New System.Drawing.Point(212, 40)
		Me._lblVARUnit_0.Name = "_lblVARUnit_0"
		Me._lblVARUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVARUnit_0.Size = New System.Drawing.Size(22, 13)
		Me._lblVARUnit_0.TabIndex = 105
		Me._lblVARUnit_0.Text = "var"
		Me._lblVARUnit_1.AutoSize = True
		Me._lblVARUnit_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblVARUnit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVARUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCurrentPhaseShift.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenLinePhase.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenPhasePhase.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenPhaseVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCurrentUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCTRatioUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCTCurrent.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCurrentPhase.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblCosPhi.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsVTVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblVAR.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblSinPhi.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsPhasePhase.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblLineCurrent.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblGenVTVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblVTRatioUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsLinePhase.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblMainsLineVoltage.SetIndex(_lblVARUnit_1, CType(1, Short))
		lblVARUnit.SetIndex(_lblVARUnit_1, CType(1, Short))
		Me._lblVARUnit_1.Location = New System.Drawing.Point(212, 64)
		Me._lblVARUnit_1.Name = "_lblVARUnit_1"
		Me._lblVARUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVARUnit_1.Size = New System.Drawing.Size(22, 13)
		Me._lblVARUnit_1.TabIndex = 104
		Me._lblVARUnit_1.Text = "var"
		Me._lblVARUnit_2.AutoSize = True
		Me._lblVARUnit_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblVARUnit_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblVARUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCurrentPhaseShift.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenLinePhase.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenPhasePhase.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenPhaseVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCurrentUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCTRatioUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCTCurrent.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCurrentPhase.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblCosPhi.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsVTVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblVAR.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblSinPhi.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsPhaseVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsPhasePhase.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblLineCurrent.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblGenVTVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblVTRatioUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsLinePhase.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblMainsLineVoltage.SetIndex(_lblVARUnit_2, CType(2, Short))
		lblVARUnit.SetIndex(_lblVARUnit_2, CType(2, Short))
		Me._lblVARUnit_2.Location = New System.Drawing.Point(212, 88)
		Me._lblVARUnit_2.Name = "_lblVARUnit_2"
		Me._lblVARUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblVARUnit_2.Size = New System.Drawing.Size(22, 13)
		Me._lblVARUnit_2.TabIndex = 103
		Me._lblVARUnit_2.Text = "var"
		Me._fraTab_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraTab_2.Controls.Add(fraMainsPhaseVoltage)
		Me._fraTab_2.Controls.Add(fraMainsLineVoltage)
		Me._fraTab_2.Controls.Add(fraGenPhaseVoltage)
		Me._fraTab_2.Controls.Add(fraGenLineVoltage)
		Me._fraTab_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraTab_2.Location = New System.Drawing.Point(4, 6)
		Me._fraTab_2.Name = "_fraTab_2"
		Me._fraTab_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraTab_2.Size = New System.Drawing.Size(465, 233)
		Me._fraTab_2.TabIndex = 9
		Me._fraTab_2.TabStop = False
		Me._fraTab_2.Text = "Frame Voltage Adjust"
		Me.fraMainsPhaseVoltage.BackColor = System.Drawing.SystemColors.Control
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsVTPhaseVoltage_3)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsVTPhaseVoltage_0)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsVTPhaseVoltage_1)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsVTPhaseVoltage_2)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhasePhase_3)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhaseVoltage_3)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhasePhase_0)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhasePhase_1)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhasePhase_2)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhaseVoltage_0)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhaseVoltage_1)
		Me.fraMainsPhaseVoltage.Controls.Add(_lblMainsPhaseVoltage_2)
		Me.fraMainsPhaseVoltage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMainsPhaseVoltage.Location = New System.Drawing.Point(272, 120)
		Me.fraMainsPhaseVoltage.Name = "fraMainsPhaseVoltage"
		Me.fraMainsPhaseVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMainsPhaseVoltage.Size = New System.Drawing.Size(193, 113)
		Me.fraMainsPhaseVoltage.TabIndex = 66
		Me.fraMainsPhaseVoltage.TabStop = False
		Me.fraMainsPhaseVoltage.Text = "Mains Phase Voltage"
		Me._lblMainsVTPhaseVoltage_3.AutoSize = True
		Me._lblMainsVTPhaseVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTPhaseVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTPhaseVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenLinePhase.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCurrentUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCTCurrent.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCurrentPhase.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblCosPhi.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblVAR.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblSinPhi.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblLineCurrent.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblGenVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblVTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsLinePhase.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblMainsLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		lblVARUnit.SetIndex(_lblMainsVTPhaseVoltage_3, CType(3, Short))
		Me._lblMainsVTPhaseVoltage_3.Location = New System.Drawing.Point(127, 16)
		Me._lblMainsVTPhaseVoltage_3.Name = "_lblMainsVTPhaseVoltage_3"
		Me._lblMainsVTPhaseVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTPhaseVoltage_3.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTPhaseVoltage_3.TabIndex = 82
		Me._lblMainsVTPhaseVoltage_3.Text = "VT-Voltage"
		Me._lblMainsVTPhaseVoltage_0.AutoSize = True
		Me._lblMainsVTPhaseVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTPhaseVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTPhaseVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenLinePhase.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCurrentUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCTCurrent.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCurrentPhase.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblCosPhi.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblVAR.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblSinPhi.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblLineCurrent.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblGenVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblVTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsLinePhase.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblMainsLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		lblVARUnit.SetIndex(_lblMainsVTPhaseVoltage_0, CType(0, Short))
		Me._lblMainsVTPhaseVoltage_0.Location = New System.Drawing.Point(127, 40)
		Me._lblMainsVTPhaseVoltage_0.Name = "_lblMainsVTPhaseVoltage_0"
		Me._lblMainsVTPhaseVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTPhaseVoltage_0.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTPhaseVoltage_0.TabIndex = 81
		Me._lblMainsVTPhaseVoltage_0.Text = "VT-Voltage"
		Me._lblMainsVTPhaseVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsVTPhaseVoltage_1.AutoSize = True
		Me._lblMainsVTPhaseVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTPhaseVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTPhaseVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenLinePhase.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCurrentUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCTCurrent.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCurrentPhase.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblCosPhi.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblVAR.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblSinPhi.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblLineCurrent.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblGenVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblVTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsLinePhase.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblMainsLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		lblVARUnit.SetIndex(_lblMainsVTPhaseVoltage_1, CType(1, Short))
		Me._lblMainsVTPhaseVoltage_1.Location = New System.Drawing.Point(127, 64)
		Me._lblMainsVTPhaseVoltage_1.Name = "_lblMainsVTPhaseVoltage_1"
		Me._lblMainsVTPhaseVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTPhaseVoltage_1.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTPhaseVoltage_1.TabIndex = 80
		Me._lblMainsVTPhaseVoltage_1.Text = "VT-Voltage"
		Me._lblMainsVTPhaseVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsVTPhaseVoltage_2.AutoSize = True
		Me._lblMainsVTPhaseVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTPhaseVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTPhaseVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenLinePhase.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCurrentUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCTCurrent.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCurrentPhase.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblCosPhi.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblVAR.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblSinPhi.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblLineCurrent.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblGenVTVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblVTRatioUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsLinePhase.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblMainsLineVoltage.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		lblVARUnit.SetIndex(_lblMainsVTPhaseVoltage_2, CType(2, Short))
		Me._lblMainsVTPhaseVoltage_2.Location = New System.Drawing.Point(127, 88)
		Me._lblMainsVTPhaseVoltage_2.Name = "_lblMainsVTPhaseVoltage_2"
		Me._lblMainsVTPhaseVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTPhaseVoltage_2.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTPhaseVoltage_2.TabIndex = 79
		Me._lblMainsVTPhaseVoltage_2.Text = "VT-Voltage"
		Me._lblMainsVTPhaseVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsPhasePhase_3.AutoSize = True
		Me._lblMainsPhasePhase_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhasePhase_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhasePhase_3.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenLinePhase.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenPhasePhase.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCurrentUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCTRatioUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCTCurrent.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCurrentPhase.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblCosPhi.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblVAR.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblSinPhi.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblLineCurrent.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblGenVTVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblVTRatioUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsLinePhase.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblMainsLineVoltage.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		lblVARUnit.SetIndex(_lblMainsPhasePhase_3, CType(3, Short))
		Me._lblMainsPhasePhase_3.Location = New System.Drawing.Point(16, 16)
		Me._lblMainsPhasePhase_3.Name = "_lblMainsPhasePhase_3"
		Me._lblMainsPhasePhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhasePhase_3.Size = New System.Drawing.Size(37, 13)
		Me._lblMainsPhasePhase_3.TabIndex = 74
		Me._lblMainsPhasePhase_3.Text = "Phase"
		Me._lblMainsPhaseVoltage_3.AutoSize = True
		Me._lblMainsPhaseVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhaseVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhaseVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		lblGenLineVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCurrentPhaseShift.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblGenLinePhase.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblGenPhasePhase.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblGenPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCurrentUnit.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCTRatioUnit.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCTCurrent.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCurrentPhase.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblCosPhi.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblMainsVTVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblVAR.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblSinPhi.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblMainsPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblMainsUnit.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblMainsPhasePhase.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblLineCurrent.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblGenUnit.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
		lblGenVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_3, CType(3, Short))
	End Sub
#End Region 
End Class
