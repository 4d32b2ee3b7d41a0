Partial Friend Class frmVCPAdjust
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenPhasePhase_3, Nothing)
        Me._lblGenPhasePhase_3.Location = New System.Drawing.Point(16, 16)
        Me._lblGenPhasePhase_3.Name = "_lblGenPhasePhase_3"
        Me._lblGenPhasePhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenPhasePhase_3.Size = New System.Drawing.Size(37, 13)
        Me._lblGenPhasePhase_3.TabIndex = 41
        Me._lblGenPhasePhase_3.Text = "Phase"
        Me.fraGenLineVoltage.BackColor = System.Drawing.SystemColors.Control
        Me.fraGenLineVoltage.Controls.Add(Me._txtGenAdjustFactor_2)
        Me.fraGenLineVoltage.Controls.Add(Me._txtGenAdjustFactor_1)
        Me.fraGenLineVoltage.Controls.Add(Me._txtGenAdjustFactor_0)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenUnit_2)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenUnit_1)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenUnit_0)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenVTVoltage_2)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenVTVoltage_1)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenVTVoltage_0)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLineVoltage_2)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLineVoltage_1)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLineVoltage_0)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLinePhase_2)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLinePhase_1)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLinePhase_0)
        Me.fraGenLineVoltage.Controls.Add(Me.lblGenAdjustFactor)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenVTVoltage_3)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLineVoltage_3)
        Me.fraGenLineVoltage.Controls.Add(Me._lblGenLinePhase_3)
        Me.fraGenLineVoltage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraGenLineVoltage.Location = New System.Drawing.Point(0, 0)
        Me.fraGenLineVoltage.Name = "fraGenLineVoltage"
        Me.fraGenLineVoltage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraGenLineVoltage.Size = New System.Drawing.Size(269, 113)
        Me.fraGenLineVoltage.TabIndex = 17
        Me.fraGenLineVoltage.TabStop = False
        Me.fraGenLineVoltage.Text = "Generator Line Voltage"
        Me._txtGenAdjustFactor_2.AcceptsReturn = True
        Me._txtGenAdjustFactor_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtGenAdjustFactor_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtGenAdjustFactor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtGenAdjustFactor_2, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtGenAdjustFactor_2, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtGenAdjustFactor_2, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtGenAdjustFactor_2, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtGenAdjustFactor_2, Nothing)
        Me._txtGenAdjustFactor_2.Location = New System.Drawing.Point(188, 84)
        Me._txtGenAdjustFactor_2.MaxLength = 0
        Me._txtGenAdjustFactor_2.Name = "_txtGenAdjustFactor_2"
        Me._txtGenAdjustFactor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtGenAdjustFactor_2.Size = New System.Drawing.Size(45, 20)
        Me._txtGenAdjustFactor_2.TabIndex = 25
        Me._txtGenAdjustFactor_1.AcceptsReturn = True
        Me._txtGenAdjustFactor_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtGenAdjustFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtGenAdjustFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtGenAdjustFactor_1, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtGenAdjustFactor_1, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtGenAdjustFactor_1, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtGenAdjustFactor_1, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtGenAdjustFactor_1, Nothing)
        Me._txtGenAdjustFactor_1.Location = New System.Drawing.Point(188, 60)
        Me._txtGenAdjustFactor_1.MaxLength = 0
        Me._txtGenAdjustFactor_1.Name = "_txtGenAdjustFactor_1"
        Me._txtGenAdjustFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtGenAdjustFactor_1.Size = New System.Drawing.Size(45, 20)
        Me._txtGenAdjustFactor_1.TabIndex = 24
        Me._txtGenAdjustFactor_0.AcceptsReturn = True
        Me._txtGenAdjustFactor_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtGenAdjustFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtGenAdjustFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me._txtGenAdjustFactor_0, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me._txtGenAdjustFactor_0, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me._txtGenAdjustFactor_0, Nothing)
        Me.txtCurrentOffset.SetIndex(Me._txtGenAdjustFactor_0, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me._txtGenAdjustFactor_0, Nothing)
        Me._txtGenAdjustFactor_0.Location = New System.Drawing.Point(188, 36)
        Me._txtGenAdjustFactor_0.MaxLength = 0
        Me._txtGenAdjustFactor_0.Name = "_txtGenAdjustFactor_0"
        Me._txtGenAdjustFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtGenAdjustFactor_0.Size = New System.Drawing.Size(45, 20)
        Me._txtGenAdjustFactor_0.TabIndex = 23
        Me._lblGenUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenUnit_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenUnit_2, Nothing)
        Me._lblGenUnit_2.Location = New System.Drawing.Point(240, 88)
        Me._lblGenUnit_2.Name = "_lblGenUnit_2"
        Me._lblGenUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenUnit_2.Size = New System.Drawing.Size(17, 13)
        Me._lblGenUnit_2.TabIndex = 40
        Me._lblGenUnit_2.Text = "V"
        Me._lblGenUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenUnit_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenUnit_1, Nothing)
        Me._lblGenUnit_1.Location = New System.Drawing.Point(240, 64)
        Me._lblGenUnit_1.Name = "_lblGenUnit_1"
        Me._lblGenUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenUnit_1.Size = New System.Drawing.Size(17, 13)
        Me._lblGenUnit_1.TabIndex = 39
        Me._lblGenUnit_1.Text = "V"
        Me._lblGenUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenUnit_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenUnit_0, Nothing)
        Me._lblGenUnit_0.Location = New System.Drawing.Point(240, 40)
        Me._lblGenUnit_0.Name = "_lblGenUnit_0"
        Me._lblGenUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenUnit_0.Size = New System.Drawing.Size(17, 13)
        Me._lblGenUnit_0.TabIndex = 38
        Me._lblGenUnit_0.Text = "V"
        Me._lblGenVTVoltage_2.AutoSize = True
        Me._lblGenVTVoltage_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenVTVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenVTVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenVTVoltage_2, Nothing)
        Me._lblGenVTVoltage_2.Location = New System.Drawing.Point(112, 88)
        Me._lblGenVTVoltage_2.Name = "_lblGenVTVoltage_2"
        Me._lblGenVTVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenVTVoltage_2.Size = New System.Drawing.Size(60, 13)
        Me._lblGenVTVoltage_2.TabIndex = 37
        Me._lblGenVTVoltage_2.Text = "VT-Voltage"
        Me._lblGenVTVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenVTVoltage_1.AutoSize = True
        Me._lblGenVTVoltage_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenVTVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenVTVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenVTVoltage_1, Nothing)
        Me._lblGenVTVoltage_1.Location = New System.Drawing.Point(112, 64)
        Me._lblGenVTVoltage_1.Name = "_lblGenVTVoltage_1"
        Me._lblGenVTVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenVTVoltage_1.Size = New System.Drawing.Size(60, 13)
        Me._lblGenVTVoltage_1.TabIndex = 36
        Me._lblGenVTVoltage_1.Text = "VT-Voltage"
        Me._lblGenVTVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenVTVoltage_0.AutoSize = True
        Me._lblGenVTVoltage_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenVTVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenVTVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenVTVoltage_0, Nothing)
        Me._lblGenVTVoltage_0.Location = New System.Drawing.Point(112, 40)
        Me._lblGenVTVoltage_0.Name = "_lblGenVTVoltage_0"
        Me._lblGenVTVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenVTVoltage_0.Size = New System.Drawing.Size(60, 13)
        Me._lblGenVTVoltage_0.TabIndex = 35
        Me._lblGenVTVoltage_0.Text = "VT-Voltage"
        Me._lblGenVTVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenLineVoltage_2.AutoSize = True
        Me._lblGenLineVoltage_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLineVoltage_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLineVoltage_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLineVoltage_2, Nothing)
        Me._lblGenLineVoltage_2.Location = New System.Drawing.Point(52, 88)
        Me._lblGenLineVoltage_2.Name = "_lblGenLineVoltage_2"
        Me._lblGenLineVoltage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLineVoltage_2.Size = New System.Drawing.Size(43, 13)
        Me._lblGenLineVoltage_2.TabIndex = 34
        Me._lblGenLineVoltage_2.Text = "Voltage"
        Me._lblGenLineVoltage_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenLineVoltage_1.AutoSize = True
        Me._lblGenLineVoltage_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLineVoltage_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLineVoltage_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLineVoltage_1, Nothing)
        Me._lblGenLineVoltage_1.Location = New System.Drawing.Point(52, 64)
        Me._lblGenLineVoltage_1.Name = "_lblGenLineVoltage_1"
        Me._lblGenLineVoltage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLineVoltage_1.Size = New System.Drawing.Size(43, 13)
        Me._lblGenLineVoltage_1.TabIndex = 33
        Me._lblGenLineVoltage_1.Text = "Voltage"
        Me._lblGenLineVoltage_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenLineVoltage_0.AutoSize = True
        Me._lblGenLineVoltage_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLineVoltage_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLineVoltage_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLineVoltage_0, Nothing)
        Me._lblGenLineVoltage_0.Location = New System.Drawing.Point(52, 40)
        Me._lblGenLineVoltage_0.Name = "_lblGenLineVoltage_0"
        Me._lblGenLineVoltage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLineVoltage_0.Size = New System.Drawing.Size(43, 13)
        Me._lblGenLineVoltage_0.TabIndex = 32
        Me._lblGenLineVoltage_0.Text = "Voltage"
        Me._lblGenLineVoltage_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me._lblGenLinePhase_2.AutoSize = True
        Me._lblGenLinePhase_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLinePhase_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLinePhase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLinePhase_2, Nothing)
        Me._lblGenLinePhase_2.Location = New System.Drawing.Point(12, 88)
        Me._lblGenLinePhase_2.Name = "_lblGenLinePhase_2"
        Me._lblGenLinePhase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLinePhase_2.Size = New System.Drawing.Size(19, 13)
        Me._lblGenLinePhase_2.TabIndex = 31
        Me._lblGenLinePhase_2.Text = "L3"
        Me._lblGenLinePhase_1.AutoSize = True
        Me._lblGenLinePhase_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLinePhase_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLinePhase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLinePhase_1, Nothing)
        Me._lblGenLinePhase_1.Location = New System.Drawing.Point(12, 64)
        Me._lblGenLinePhase_1.Name = "_lblGenLinePhase_1"
        Me._lblGenLinePhase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLinePhase_1.Size = New System.Drawing.Size(19, 13)
        Me._lblGenLinePhase_1.TabIndex = 30
        Me._lblGenLinePhase_1.Text = "L2"
        Me._lblGenLinePhase_0.AutoSize = True
        Me._lblGenLinePhase_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLinePhase_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLinePhase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLinePhase_0, Nothing)
        Me._lblGenLinePhase_0.Location = New System.Drawing.Point(12, 40)
        Me._lblGenLinePhase_0.Name = "_lblGenLinePhase_0"
        Me._lblGenLinePhase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLinePhase_0.Size = New System.Drawing.Size(19, 13)
        Me._lblGenLinePhase_0.TabIndex = 29
        Me._lblGenLinePhase_0.Text = "L1"
        Me.lblGenAdjustFactor.AutoSize = True
        Me.lblGenAdjustFactor.BackColor = System.Drawing.SystemColors.Control
        Me.lblGenAdjustFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGenAdjustFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblVAR.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblGenAdjustFactor, Nothing)
        Me.lblGenAdjustFactor.Location = New System.Drawing.Point(180, 16)
        Me.lblGenAdjustFactor.Name = "lblGenAdjustFactor"
        Me.lblGenAdjustFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGenAdjustFactor.Size = New System.Drawing.Size(69, 13)
        Me.lblGenAdjustFactor.TabIndex = 22
        Me.lblGenAdjustFactor.Text = "Adjust Factor"
        Me._lblGenVTVoltage_3.AutoSize = True
        Me._lblGenVTVoltage_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenVTVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenVTVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenVTVoltage_3, Nothing)
        Me._lblGenVTVoltage_3.Location = New System.Drawing.Point(112, 16)
        Me._lblGenVTVoltage_3.Name = "_lblGenVTVoltage_3"
        Me._lblGenVTVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenVTVoltage_3.Size = New System.Drawing.Size(60, 13)
        Me._lblGenVTVoltage_3.TabIndex = 21
        Me._lblGenVTVoltage_3.Text = "VT-Voltage"
        Me._lblGenLineVoltage_3.AutoSize = True
        Me._lblGenLineVoltage_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLineVoltage_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLineVoltage_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLineVoltage_3, Nothing)
        Me._lblGenLineVoltage_3.Location = New System.Drawing.Point(52, 16)
        Me._lblGenLineVoltage_3.Name = "_lblGenLineVoltage_3"
        Me._lblGenLineVoltage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLineVoltage_3.Size = New System.Drawing.Size(43, 13)
        Me._lblGenLineVoltage_3.TabIndex = 20
        Me._lblGenLineVoltage_3.Text = "Voltage"
        Me._lblGenLinePhase_3.AutoSize = True
        Me._lblGenLinePhase_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblGenLinePhase_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblGenLinePhase_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblVAR.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblGenLinePhase_3, Nothing)
        Me._lblGenLinePhase_3.Location = New System.Drawing.Point(8, 16)
        Me._lblGenLinePhase_3.Name = "_lblGenLinePhase_3"
        Me._lblGenLinePhase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblGenLinePhase_3.Size = New System.Drawing.Size(37, 13)
        Me._lblGenLinePhase_3.TabIndex = 19
        Me._lblGenLinePhase_3.Text = "Phase"
        Me._fraTab_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraTab_1.Controls.Add(Me.fraPowerRef)
        Me._fraTab_1.Controls.Add(Me.fraVTRatio)
        Me._fraTab_1.Controls.Add(Me.fraCTRatio)
        Me._fraTab_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraTab_1.Location = New System.Drawing.Point(3, 4)
        Me._fraTab_1.Name = "_fraTab_1"
        Me._fraTab_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTab_1.Size = New System.Drawing.Size(465, 245)
        Me._fraTab_1.TabIndex = 8
        Me._fraTab_1.TabStop = False
        Me._fraTab_1.Text = "Frame CT && VT"
        Me.fraPowerRef.BackColor = System.Drawing.SystemColors.Control
        Me.fraPowerRef.Controls.Add(Me.txtPTRatio)

    End Sub
#End Region
End Class
