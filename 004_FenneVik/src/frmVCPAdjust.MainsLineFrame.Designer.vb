Partial Friend Class frmVCPAdjust
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhaseVoltage_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhaseVoltage_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhaseVoltage_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhaseVoltage_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhaseVoltage_3, Nothing)
		Me._lblMainsPhaseVoltage_3.Location = New System.Drawing.Point(74, 16)
		Me._lblMainsPhaseVoltage_3.Name = "_lblMainsPhaseVoltage_3"
		Me._lblMainsPhaseVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhaseVoltage_3.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsPhaseVoltage_3.TabIndex = 73
		Me._lblMainsPhaseVoltage_3.Text = "Voltage"
		Me._lblMainsPhasePhase_0.AutoSize = True
		Me._lblMainsPhasePhase_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhasePhase_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhasePhase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhasePhase_0, Nothing)
		Me._lblMainsPhasePhase_0.Location = New System.Drawing.Point(20, 40)
		Me._lblMainsPhasePhase_0.Name = "_lblMainsPhasePhase_0"
		Me._lblMainsPhasePhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhasePhase_0.Size = New System.Drawing.Size(40, 13)
		Me._lblMainsPhasePhase_0.TabIndex = 72
		Me._lblMainsPhasePhase_0.Text = "L1 - L2"
		Me._lblMainsPhasePhase_1.AutoSize = True
		Me._lblMainsPhasePhase_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhasePhase_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhasePhase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhasePhase_1, Nothing)
		Me._lblMainsPhasePhase_1.Location = New System.Drawing.Point(20, 64)
		Me._lblMainsPhasePhase_1.Name = "_lblMainsPhasePhase_1"
		Me._lblMainsPhasePhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhasePhase_1.Size = New System.Drawing.Size(40, 13)
		Me._lblMainsPhasePhase_1.TabIndex = 71
		Me._lblMainsPhasePhase_1.Text = "L2 - L3"
		Me._lblMainsPhasePhase_2.AutoSize = True
		Me._lblMainsPhasePhase_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhasePhase_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhasePhase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhasePhase_2, Nothing)
		Me._lblMainsPhasePhase_2.Location = New System.Drawing.Point(20, 88)
		Me._lblMainsPhasePhase_2.Name = "_lblMainsPhasePhase_2"
		Me._lblMainsPhasePhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhasePhase_2.Size = New System.Drawing.Size(40, 13)
		Me._lblMainsPhasePhase_2.TabIndex = 70
		Me._lblMainsPhasePhase_2.Text = "L3 - L1"
		Me._lblMainsPhaseVoltage_0.AutoSize = True
		Me._lblMainsPhaseVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhaseVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhaseVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhaseVoltage_0, Nothing)
		Me._lblMainsPhaseVoltage_0.Location = New System.Drawing.Point(74, 40)
		Me._lblMainsPhaseVoltage_0.Name = "_lblMainsPhaseVoltage_0"
		Me._lblMainsPhaseVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhaseVoltage_0.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsPhaseVoltage_0.TabIndex = 69
		Me._lblMainsPhaseVoltage_0.Text = "Voltage"
		Me._lblMainsPhaseVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsPhaseVoltage_1.AutoSize = True
		Me._lblMainsPhaseVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhaseVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhaseVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhaseVoltage_1, Nothing)
		Me._lblMainsPhaseVoltage_1.Location = New System.Drawing.Point(74, 64)
		Me._lblMainsPhaseVoltage_1.Name = "_lblMainsPhaseVoltage_1"
		Me._lblMainsPhaseVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhaseVoltage_1.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsPhaseVoltage_1.TabIndex = 68
		Me._lblMainsPhaseVoltage_1.Text = "Voltage"
		Me._lblMainsPhaseVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsPhaseVoltage_2.AutoSize = True
		Me._lblMainsPhaseVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsPhaseVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsPhaseVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsPhaseVoltage_2, Nothing)
		Me._lblMainsPhaseVoltage_2.Location = New System.Drawing.Point(74, 88)
		Me._lblMainsPhaseVoltage_2.Name = "_lblMainsPhaseVoltage_2"
		Me._lblMainsPhaseVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsPhaseVoltage_2.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsPhaseVoltage_2.TabIndex = 67
		Me._lblMainsPhaseVoltage_2.Text = "Voltage"
		Me._lblMainsPhaseVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.fraMainsLineVoltage.BackColor = System.Drawing.SystemColors.Control
		Me.fraMainsLineVoltage.Controls.Add(_txtMainsAdjustFactor_0)
		Me.fraMainsLineVoltage.Controls.Add(_txtMainsAdjustFactor_1)
		Me.fraMainsLineVoltage.Controls.Add(_txtMainsAdjustFactor_2)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLinePhase_3)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLineVoltage_3)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsVTVoltage_3)
		Me.fraMainsLineVoltage.Controls.Add(lblMainsAdjustFactor)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLinePhase_0)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLinePhase_1)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLinePhase_2)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLineVoltage_0)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLineVoltage_1)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsLineVoltage_2)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsVTVoltage_0)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsVTVoltage_1)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsVTVoltage_2)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsUnit_0)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsUnit_1)
		Me.fraMainsLineVoltage.Controls.Add(_lblMainsUnit_2)
		Me.fraMainsLineVoltage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMainsLineVoltage.Location = New System.Drawing.Point(0, 120)
		Me.fraMainsLineVoltage.Name = "fraMainsLineVoltage"
		Me.fraMainsLineVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMainsLineVoltage.Size = New System.Drawing.Size(269, 113)
		Me.fraMainsLineVoltage.TabIndex = 49
		Me.fraMainsLineVoltage.TabStop = False
		Me.fraMainsLineVoltage.Text = "Mains Line Voltage"
		Me._txtMainsAdjustFactor_0.AcceptsReturn = True
		Me._txtMainsAdjustFactor_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMainsAdjustFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMainsAdjustFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtMainsAdjustFactor_0, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtMainsAdjustFactor_0, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtMainsAdjustFactor_0, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtMainsAdjustFactor_0, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtMainsAdjustFactor_0, Nothing)
		Me._txtMainsAdjustFactor_0.Location = New System.Drawing.Point(188, 36)
		Me._txtMainsAdjustFactor_0.MaxLength = 0
		Me._txtMainsAdjustFactor_0.Name = "_txtMainsAdjustFactor_0"
		Me._txtMainsAdjustFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMainsAdjustFactor_0.Size = New System.Drawing.Size(45, 20)
		Me._txtMainsAdjustFactor_0.TabIndex = 26
		Me._txtMainsAdjustFactor_1.AcceptsReturn = True
		Me._txtMainsAdjustFactor_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMainsAdjustFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMainsAdjustFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtMainsAdjustFactor_1, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtMainsAdjustFactor_1, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtMainsAdjustFactor_1, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtMainsAdjustFactor_1, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtMainsAdjustFactor_1, Nothing)
		Me._txtMainsAdjustFactor_1.Location = New System.Drawing.Point(188, 60)
		Me._txtMainsAdjustFactor_1.MaxLength = 0
		Me._txtMainsAdjustFactor_1.Name = "_txtMainsAdjustFactor_1"
		Me._txtMainsAdjustFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMainsAdjustFactor_1.Size = New System.Drawing.Size(45, 20)
		Me._txtMainsAdjustFactor_1.TabIndex = 27
		Me._txtMainsAdjustFactor_2.AcceptsReturn = True
		Me._txtMainsAdjustFactor_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtMainsAdjustFactor_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMainsAdjustFactor_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCurrentAdjustFactor.SetIndex(_txtMainsAdjustFactor_2, Nothing)
		Me.txtGenAdjustFactor.SetIndex(_txtMainsAdjustFactor_2, Nothing)
		Me.txtMainsAdjustFactor.SetIndex(_txtMainsAdjustFactor_2, Nothing)
		Me.txtCurrentOffset.SetIndex(_txtMainsAdjustFactor_2, Nothing)
		Me.txtPhaseShiftAdjustFactor.SetIndex(_txtMainsAdjustFactor_2, Nothing)
		Me._txtMainsAdjustFactor_2.Location = New System.Drawing.Point(188, 84)
		Me._txtMainsAdjustFactor_2.MaxLength = 0
		Me._txtMainsAdjustFactor_2.Name = "_txtMainsAdjustFactor_2"
		Me._txtMainsAdjustFactor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMainsAdjustFactor_2.Size = New System.Drawing.Size(45, 20)
		Me._txtMainsAdjustFactor_2.TabIndex = 28
		Me._lblMainsLinePhase_3.AutoSize = True
		Me._lblMainsLinePhase_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLinePhase_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLinePhase_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLinePhase_3, Nothing)
		Me._lblMainsLinePhase_3.Location = New System.Drawing.Point(8, 16)
		Me._lblMainsLinePhase_3.Name = "_lblMainsLinePhase_3"
		Me._lblMainsLinePhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLinePhase_3.Size = New System.Drawing.Size(37, 13)
		Me._lblMainsLinePhase_3.TabIndex = 65
		Me._lblMainsLinePhase_3.Text = "Phase"
		Me._lblMainsLineVoltage_3.AutoSize = True
		Me._lblMainsLineVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLineVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLineVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLineVoltage_3, Nothing)
		Me._lblMainsLineVoltage_3.Location = New System.Drawing.Point(52, 16)
		Me._lblMainsLineVoltage_3.Name = "_lblMainsLineVoltage_3"
		Me._lblMainsLineVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLineVoltage_3.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsLineVoltage_3.TabIndex = 64
		Me._lblMainsLineVoltage_3.Text = "Voltage"
		Me._lblMainsVTVoltage_3.AutoSize = True
		Me._lblMainsVTVoltage_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsVTVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsVTVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblVAR.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsVTVoltage_3, Nothing)
		Me._lblMainsVTVoltage_3.Location = New System.Drawing.Point(112, 16)
		Me._lblMainsVTVoltage_3.Name = "_lblMainsVTVoltage_3"
		Me._lblMainsVTVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsVTVoltage_3.Size = New System.Drawing.Size(60, 13)
		Me._lblMainsVTVoltage_3.TabIndex = 63
		Me._lblMainsVTVoltage_3.Text = "VT-Voltage"
		Me.lblMainsAdjustFactor.AutoSize = True
		Me.lblMainsAdjustFactor.BackColor = System.Drawing.SystemColors.Control
		Me.lblMainsAdjustFactor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMainsAdjustFactor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenLinePhase.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenPhasePhase.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCurrentUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCTRatioUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCTCurrent.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCurrentPhase.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblCosPhi.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsVTVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblVAR.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblSinPhi.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsPhasePhase.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblLineCurrent.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblGenVTVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblVTRatioUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsLinePhase.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsLineVoltage.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblVARUnit.SetIndex(lblMainsAdjustFactor, Nothing)
		Me.lblMainsAdjustFactor.Location = New System.Drawing.Point(180, 16)
		Me.lblMainsAdjustFactor.Name = "lblMainsAdjustFactor"
		Me.lblMainsAdjustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMainsAdjustFactor.Size = New System.Drawing.Size(69, 13)
		Me.lblMainsAdjustFactor.TabIndex = 62
		Me.lblMainsAdjustFactor.Text = "Adjust Factor"
		Me._lblMainsLinePhase_0.AutoSize = True
		Me._lblMainsLinePhase_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLinePhase_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLinePhase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLinePhase_0, Nothing)
		Me._lblMainsLinePhase_0.Location = New System.Drawing.Point(12, 40)
		Me._lblMainsLinePhase_0.Name = "_lblMainsLinePhase_0"
		Me._lblMainsLinePhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLinePhase_0.Size = New System.Drawing.Size(19, 13)
		Me._lblMainsLinePhase_0.TabIndex = 61
		Me._lblMainsLinePhase_0.Text = "L1"
		Me._lblMainsLinePhase_1.AutoSize = True
		Me._lblMainsLinePhase_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLinePhase_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLinePhase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLinePhase_1, Nothing)
		Me._lblMainsLinePhase_1.Location = New System.Drawing.Point(12, 64)
		Me._lblMainsLinePhase_1.Name = "_lblMainsLinePhase_1"
		Me._lblMainsLinePhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLinePhase_1.Size = New System.Drawing.Size(19, 13)
		Me._lblMainsLinePhase_1.TabIndex = 60
		Me._lblMainsLinePhase_1.Text = "L2"
		Me._lblMainsLinePhase_2.AutoSize = True
		Me._lblMainsLinePhase_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLinePhase_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLinePhase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLinePhase_2, Nothing)
		Me._lblMainsLinePhase_2.Location = New System.Drawing.Point(12, 88)
		Me._lblMainsLinePhase_2.Name = "_lblMainsLinePhase_2"
		Me._lblMainsLinePhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLinePhase_2.Size = New System.Drawing.Size(19, 13)
		Me._lblMainsLinePhase_2.TabIndex = 59
		Me._lblMainsLinePhase_2.Text = "L3"
		Me._lblMainsLineVoltage_0.AutoSize = True
		Me._lblMainsLineVoltage_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLineVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLineVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLineVoltage_0, Nothing)
		Me._lblMainsLineVoltage_0.Location = New System.Drawing.Point(52, 40)
		Me._lblMainsLineVoltage_0.Name = "_lblMainsLineVoltage_0"
		Me._lblMainsLineVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLineVoltage_0.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsLineVoltage_0.TabIndex = 58
		Me._lblMainsLineVoltage_0.Text = "Voltage"
		Me._lblMainsLineVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsLineVoltage_1.AutoSize = True
		Me._lblMainsLineVoltage_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLineVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLineVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsLinePhase.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblMainsLineVoltage.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me.lblVARUnit.SetIndex(_lblMainsLineVoltage_1, Nothing)
		Me._lblMainsLineVoltage_1.Location = New System.Drawing.Point(52, 64)
		Me._lblMainsLineVoltage_1.Name = "_lblMainsLineVoltage_1"
		Me._lblMainsLineVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMainsLineVoltage_1.Size = New System.Drawing.Size(43, 13)
		Me._lblMainsLineVoltage_1.TabIndex = 57
		Me._lblMainsLineVoltage_1.Text = "Voltage"
		Me._lblMainsLineVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me._lblMainsLineVoltage_2.AutoSize = True
		Me._lblMainsLineVoltage_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMainsLineVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMainsLineVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGenLineVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCurrentPhaseShift.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenLinePhase.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenPhasePhase.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenPhaseVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCurrentUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCTRatioUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCTCurrent.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCurrentPhase.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblCosPhi.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsVTVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblVAR.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblSinPhi.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsPhaseVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblPhaseShiftAdjustUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblMainsPhasePhase.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblLineCurrent.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenVTPhaseVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblGenVTVoltage.SetIndex(_lblMainsLineVoltage_2, Nothing)
		Me.lblVTRatioUnit.SetIndex(_lblMainsLineVoltage_2, Nothing)
    End Sub
#End Region 
End Class
