Partial Class frmVCPAdjust
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVCPAdjust))
        Me.fraPowerRef.Controls.Add(Me.lblPTScaling)
        Me.fraPowerRef.Controls.Add(Me.lblPTRatioRange)
        Me.fraPowerRef.Controls.Add(Me.lblPTRatioRangeInfo)
        Me.fraPowerRef.Controls.Add(Me.lblPTRatioUnit)
        Me.fraPowerRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPowerRef.Location = New System.Drawing.Point(296, 0)
        Me.fraPowerRef.Name = "fraPowerRef"
        Me.fraPowerRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPowerRef.Size = New System.Drawing.Size(169, 109)
        Me.fraPowerRef.TabIndex = 13
        Me.fraPowerRef.TabStop = False
        Me.fraPowerRef.Text = "Power Reference"
        '
        'txtPTRatio
        '
        Me.txtPTRatio.AcceptsReturn = True
        Me.txtPTRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtPTRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPTRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me.txtPTRatio, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me.txtPTRatio, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me.txtPTRatio, Nothing)
        Me.txtCurrentOffset.SetIndex(Me.txtPTRatio, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me.txtPTRatio, Nothing)
        Me.txtPTRatio.Location = New System.Drawing.Point(88, 24)
        Me.txtPTRatio.MaxLength = 0
        Me.txtPTRatio.Name = "txtPTRatio"
        Me.txtPTRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPTRatio.Size = New System.Drawing.Size(50, 20)
        Me.txtPTRatio.TabIndex = 7
        '
        'lblPTScaling
        '
        Me.lblPTScaling.AutoSize = True
        Me.lblPTScaling.BackColor = System.Drawing.SystemColors.Control
        Me.lblPTScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPTScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblVAR.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblPTScaling, Nothing)
        Me.lblPTScaling.Location = New System.Drawing.Point(12, 28)
        Me.lblPTScaling.Name = "lblPTScaling"
        Me.lblPTScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPTScaling.Size = New System.Drawing.Size(71, 13)
        Me.lblPTScaling.TabIndex = 93
        Me.lblPTScaling.Text = "Scaling Max.:"
        '
        'lblPTRatioRange
        '
        Me.lblPTRatioRange.BackColor = System.Drawing.SystemColors.Control
        Me.lblPTRatioRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPTRatioRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblVAR.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblPTRatioRange, Nothing)
        Me.lblPTRatioRange.Location = New System.Drawing.Point(60, 56)
        Me.lblPTRatioRange.Name = "lblPTRatioRange"
        Me.lblPTRatioRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPTRatioRange.Size = New System.Drawing.Size(93, 13)
        Me.lblPTRatioRange.TabIndex = 16
        Me.lblPTRatioRange.Text = "0 .. 1000.0 kW"
        '
        'lblPTRatioRangeInfo
        '
        Me.lblPTRatioRangeInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblPTRatioRangeInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPTRatioRangeInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblVAR.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblPTRatioRangeInfo, Nothing)
        Me.lblPTRatioRangeInfo.Location = New System.Drawing.Point(12, 56)
        Me.lblPTRatioRangeInfo.Name = "lblPTRatioRangeInfo"
        Me.lblPTRatioRangeInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPTRatioRangeInfo.Size = New System.Drawing.Size(53, 13)
        Me.lblPTRatioRangeInfo.TabIndex = 15
        Me.lblPTRatioRangeInfo.Text = "Range:"
        '
        'lblPTRatioUnit
        '
        Me.lblPTRatioUnit.AutoSize = True
        Me.lblPTRatioUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblPTRatioUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPTRatioUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblVAR.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblPTRatioUnit, Nothing)
        Me.lblPTRatioUnit.Location = New System.Drawing.Point(144, 28)
        Me.lblPTRatioUnit.Name = "lblPTRatioUnit"
        Me.lblPTRatioUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPTRatioUnit.Size = New System.Drawing.Size(24, 13)
        Me.lblPTRatioUnit.TabIndex = 14
        Me.lblPTRatioUnit.Text = "kW"
        '
        'fraVTRatio
        '
        Me.fraVTRatio.BackColor = System.Drawing.SystemColors.Control
        Me.fraVTRatio.Controls.Add(Me.fraVTPrimSide)
        Me.fraVTRatio.Controls.Add(Me.fraVTSecSide)
        Me.fraVTRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraVTRatio.Location = New System.Drawing.Point(0, 0)
        Me.fraVTRatio.Name = "fraVTRatio"
        Me.fraVTRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraVTRatio.Size = New System.Drawing.Size(293, 109)
        Me.fraVTRatio.TabIndex = 12
        Me.fraVTRatio.TabStop = False
        Me.fraVTRatio.Text = "VT Ratio"
        '
        'fraVTPrimSide
        '
        Me.fraVTPrimSide.BackColor = System.Drawing.SystemColors.Control
        Me.fraVTPrimSide.Controls.Add(Me.txtVTPrimSide)
        Me.fraVTPrimSide.Controls.Add(Me.txtVTRatio)
        Me.fraVTPrimSide.Controls.Add(Me._lblVTRatioUnit_0)
        Me.fraVTPrimSide.Controls.Add(Me.lblVTRef)
        Me.fraVTPrimSide.Controls.Add(Me.lblVTScaling)
        Me.fraVTPrimSide.Controls.Add(Me._lblVTRatioUnit_1)
        Me.fraVTPrimSide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraVTPrimSide.Location = New System.Drawing.Point(4, 12)
        Me.fraVTPrimSide.Name = "fraVTPrimSide"
        Me.fraVTPrimSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraVTPrimSide.Size = New System.Drawing.Size(193, 89)
        Me.fraVTPrimSide.TabIndex = 84
        Me.fraVTPrimSide.TabStop = False
        Me.fraVTPrimSide.Text = "Primary Side"
        '
        'txtVTPrimSide
        '
        Me.txtVTPrimSide.AcceptsReturn = True
        Me.txtVTPrimSide.BackColor = System.Drawing.SystemColors.Window
        Me.txtVTPrimSide.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVTPrimSide.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me.txtVTPrimSide, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me.txtVTPrimSide, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me.txtVTPrimSide, Nothing)
        Me.txtCurrentOffset.SetIndex(Me.txtVTPrimSide, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me.txtVTPrimSide, Nothing)
        Me.txtVTPrimSide.Location = New System.Drawing.Point(116, 20)
        Me.txtVTPrimSide.MaxLength = 0
        Me.txtVTPrimSide.Name = "txtVTPrimSide"
        Me.txtVTPrimSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVTPrimSide.Size = New System.Drawing.Size(50, 20)
        Me.txtVTPrimSide.TabIndex = 0
        '
        'txtVTRatio
        '
        Me.txtVTRatio.AcceptsReturn = True
        Me.txtVTRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtVTRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVTRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me.txtVTRatio, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me.txtVTRatio, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me.txtVTRatio, Nothing)
        Me.txtCurrentOffset.SetIndex(Me.txtVTRatio, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me.txtVTRatio, Nothing)
        Me.txtVTRatio.Location = New System.Drawing.Point(116, 56)
        Me.txtVTRatio.MaxLength = 0
        Me.txtVTRatio.Name = "txtVTRatio"
        Me.txtVTRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVTRatio.Size = New System.Drawing.Size(50, 20)
        Me.txtVTRatio.TabIndex = 1
        '
        '_lblVTRatioUnit_0
        '
        Me._lblVTRatioUnit_0.AutoSize = True
        Me._lblVTRatioUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblVTRatioUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVTRatioUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblVTRatioUnit_0, Nothing)
        Me._lblVTRatioUnit_0.Location = New System.Drawing.Point(172, 24)
        Me._lblVTRatioUnit_0.Name = "_lblVTRatioUnit_0"
        Me._lblVTRatioUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVTRatioUnit_0.Size = New System.Drawing.Size(14, 13)
        Me._lblVTRatioUnit_0.TabIndex = 88
        Me._lblVTRatioUnit_0.Text = "V"
        '
        'lblVTRef
        '
        Me.lblVTRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblVTRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVTRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblVTRef, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblVAR.SetIndex(Me.lblVTRef, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblVTRef, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblVTRef, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblVTRef, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblVTRef, Nothing)
        Me.lblVTRef.Location = New System.Drawing.Point(12, 24)
        Me.lblVTRef.Name = "lblVTRef"
        Me.lblVTRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVTRef.Size = New System.Drawing.Size(97, 17)
        Me.lblVTRef.TabIndex = 87
        Me.lblVTRef.Text = "Reference (Ph-Ph):"
        '
        'lblVTScaling
        '
        Me.lblVTScaling.BackColor = System.Drawing.SystemColors.Control
        Me.lblVTScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVTScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblVAR.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblVTScaling, Nothing)
        Me.lblVTScaling.Location = New System.Drawing.Point(12, 60)
        Me.lblVTScaling.Name = "lblVTScaling"
        Me.lblVTScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVTScaling.Size = New System.Drawing.Size(109, 17)
        Me.lblVTScaling.TabIndex = 86
        Me.lblVTScaling.Text = "Scaling Max. (Ph-N):"
        '
        '_lblVTRatioUnit_1
        '
        Me._lblVTRatioUnit_1.AutoSize = True
        Me._lblVTRatioUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblVTRatioUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblVTRatioUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblVTRatioUnit_1, Nothing)
        Me._lblVTRatioUnit_1.Location = New System.Drawing.Point(172, 60)
        Me._lblVTRatioUnit_1.Name = "_lblVTRatioUnit_1"
        Me._lblVTRatioUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblVTRatioUnit_1.Size = New System.Drawing.Size(14, 13)
        Me._lblVTRatioUnit_1.TabIndex = 85
        Me._lblVTRatioUnit_1.Text = "V"
        '
        'fraVTSecSide
        '
        Me.fraVTSecSide.BackColor = System.Drawing.SystemColors.Control
        Me.fraVTSecSide.Controls.Add(Me._optVTRatio_0)
        Me.fraVTSecSide.Controls.Add(Me._optVTRatio_1)
        Me.fraVTSecSide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraVTSecSide.Location = New System.Drawing.Point(200, 12)
        Me.fraVTSecSide.Name = "fraVTSecSide"
        Me.fraVTSecSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraVTSecSide.Size = New System.Drawing.Size(89, 89)
        Me.fraVTSecSide.TabIndex = 83
        Me.fraVTSecSide.TabStop = False
        Me.fraVTSecSide.Text = "Secondary Side"
        '
        '_optVTRatio_0
        '
        Me._optVTRatio_0.BackColor = System.Drawing.SystemColors.Control
        Me._optVTRatio_0.Checked = True
        Me._optVTRatio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVTRatio_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVTRatio.SetIndex(Me._optVTRatio_0, Nothing)
        Me.optCTRatio.SetIndex(Me._optVTRatio_0, Nothing)
        Me._optVTRatio_0.Location = New System.Drawing.Point(12, 33)
        Me._optVTRatio_0.Name = "_optVTRatio_0"
        Me._optVTRatio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVTRatio_0.Size = New System.Drawing.Size(49, 17)
        Me._optVTRatio_0.TabIndex = 2
        Me._optVTRatio_0.TabStop = True
        Me._optVTRatio_0.Text = "110 V"
        Me._optVTRatio_0.UseVisualStyleBackColor = False
        '
        '_optVTRatio_1
        '
        Me._optVTRatio_1.BackColor = System.Drawing.SystemColors.Control
        Me._optVTRatio_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optVTRatio_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVTRatio.SetIndex(Me._optVTRatio_1, Nothing)
        Me.optCTRatio.SetIndex(Me._optVTRatio_1, Nothing)
        Me._optVTRatio_1.Location = New System.Drawing.Point(12, 56)
        Me._optVTRatio_1.Name = "_optVTRatio_1"
        Me._optVTRatio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optVTRatio_1.Size = New System.Drawing.Size(49, 17)
        Me._optVTRatio_1.TabIndex = 3
        Me._optVTRatio_1.TabStop = True
        Me._optVTRatio_1.Text = "440 V"
        Me._optVTRatio_1.UseVisualStyleBackColor = False
        '
        'fraCTRatio
        '
        Me.fraCTRatio.BackColor = System.Drawing.SystemColors.Control
        Me.fraCTRatio.Controls.Add(Me.fraCTPrimSide)
        Me.fraCTRatio.Controls.Add(Me.fraCTSecSide)
        Me.fraCTRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCTRatio.Location = New System.Drawing.Point(0, 112)
        Me.fraCTRatio.Name = "fraCTRatio"
        Me.fraCTRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCTRatio.Size = New System.Drawing.Size(293, 109)
        Me.fraCTRatio.TabIndex = 11
        Me.fraCTRatio.TabStop = False
        Me.fraCTRatio.Text = "CT Ratio"
        '
        'fraCTPrimSide
        '
        Me.fraCTPrimSide.BackColor = System.Drawing.SystemColors.Control
        Me.fraCTPrimSide.Controls.Add(Me.txtCTPrimSide)
        Me.fraCTPrimSide.Controls.Add(Me.txtCTRatio)
        Me.fraCTPrimSide.Controls.Add(Me._lblCTRatioUnit_0)
        Me.fraCTPrimSide.Controls.Add(Me.lblCTScaling)
        Me.fraCTPrimSide.Controls.Add(Me.lblCTRef)
        Me.fraCTPrimSide.Controls.Add(Me._lblCTRatioUnit_1)
        Me.fraCTPrimSide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCTPrimSide.Location = New System.Drawing.Point(4, 12)
        Me.fraCTPrimSide.Name = "fraCTPrimSide"
        Me.fraCTPrimSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCTPrimSide.Size = New System.Drawing.Size(193, 89)
        Me.fraCTPrimSide.TabIndex = 90
        Me.fraCTPrimSide.TabStop = False
        Me.fraCTPrimSide.Text = "Primary Side"
        '
        'txtCTPrimSide
        '
        Me.txtCTPrimSide.AcceptsReturn = True
        Me.txtCTPrimSide.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTPrimSide.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTPrimSide.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me.txtCTPrimSide, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me.txtCTPrimSide, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me.txtCTPrimSide, Nothing)
        Me.txtCurrentOffset.SetIndex(Me.txtCTPrimSide, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me.txtCTPrimSide, Nothing)
        Me.txtCTPrimSide.Location = New System.Drawing.Point(116, 24)
        Me.txtCTPrimSide.MaxLength = 0
        Me.txtCTPrimSide.Name = "txtCTPrimSide"
        Me.txtCTPrimSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTPrimSide.Size = New System.Drawing.Size(50, 20)
        Me.txtCTPrimSide.TabIndex = 94
        '
        'txtCTRatio
        '
        Me.txtCTRatio.AcceptsReturn = True
        Me.txtCTRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtCTRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCTRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCurrentAdjustFactor.SetIndex(Me.txtCTRatio, Nothing)
        Me.txtGenAdjustFactor.SetIndex(Me.txtCTRatio, Nothing)
        Me.txtMainsAdjustFactor.SetIndex(Me.txtCTRatio, Nothing)
        Me.txtCurrentOffset.SetIndex(Me.txtCTRatio, Nothing)
        Me.txtPhaseShiftAdjustFactor.SetIndex(Me.txtCTRatio, Nothing)
        Me.txtCTRatio.Location = New System.Drawing.Point(116, 52)
        Me.txtCTRatio.MaxLength = 0
        Me.txtCTRatio.Name = "txtCTRatio"
        Me.txtCTRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCTRatio.Size = New System.Drawing.Size(50, 20)
        Me.txtCTRatio.TabIndex = 4
        '
        '_lblCTRatioUnit_0
        '
        Me._lblCTRatioUnit_0.AutoSize = True
        Me._lblCTRatioUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblCTRatioUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCTRatioUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblVAR.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCTRatioUnit_0, Nothing)
        Me._lblCTRatioUnit_0.Location = New System.Drawing.Point(176, 28)
        Me._lblCTRatioUnit_0.Name = "_lblCTRatioUnit_0"
        Me._lblCTRatioUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCTRatioUnit_0.Size = New System.Drawing.Size(14, 13)
        Me._lblCTRatioUnit_0.TabIndex = 96
        Me._lblCTRatioUnit_0.Text = "A"
        '
        'lblCTScaling
        '
        Me.lblCTScaling.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblVAR.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblCTScaling, Nothing)
        Me.lblCTScaling.Location = New System.Drawing.Point(12, 52)
        Me.lblCTScaling.Name = "lblCTScaling"
        Me.lblCTScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTScaling.Size = New System.Drawing.Size(69, 17)
        Me.lblCTScaling.TabIndex = 95
        Me.lblCTScaling.Text = "Scaling Max:"
        '
        'lblCTRef
        '
        Me.lblCTRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblCTRef.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCTRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenLinePhase.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCurrentUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCTCurrent.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCurrentPhase.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCosPhi.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblVAR.SetIndex(Me.lblCTRef, Nothing)
        Me.lblSinPhi.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me.lblCTRef, Nothing)
        Me.lblLineCurrent.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me.lblCTRef, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me.lblCTRef, Nothing)
        Me.lblVARUnit.SetIndex(Me.lblCTRef, Nothing)
        Me.lblCTRef.Location = New System.Drawing.Point(12, 24)
        Me.lblCTRef.Name = "lblCTRef"
        Me.lblCTRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCTRef.Size = New System.Drawing.Size(69, 17)
        Me.lblCTRef.TabIndex = 92
        Me.lblCTRef.Text = "Reference:"
        '
        '_lblCTRatioUnit_1
        '
        Me._lblCTRatioUnit_1.AutoSize = True
        Me._lblCTRatioUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblCTRatioUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblCTRatioUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGenLineVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCurrentPhaseShift.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenLinePhase.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenPhasePhase.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenPhaseVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCurrentUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCTRatioUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsVTPhaseVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCTCurrent.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCurrentPhase.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblCosPhi.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsVTVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblVAR.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblSinPhi.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsPhaseVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblPhaseShiftAdjustUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsPhasePhase.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblLineCurrent.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenVTPhaseVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblGenVTVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblVTRatioUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsLinePhase.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblMainsLineVoltage.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me.lblVARUnit.SetIndex(Me._lblCTRatioUnit_1, Nothing)
        Me._lblCTRatioUnit_1.Location = New System.Drawing.Point(176, 52)
        Me._lblCTRatioUnit_1.Name = "_lblCTRatioUnit_1"
        Me._lblCTRatioUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblCTRatioUnit_1.Size = New System.Drawing.Size(14, 13)
        Me._lblCTRatioUnit_1.TabIndex = 91
        Me._lblCTRatioUnit_1.Text = "A"
        '
        'fraCTSecSide
        '
        Me.fraCTSecSide.BackColor = System.Drawing.SystemColors.Control
        Me.fraCTSecSide.Controls.Add(Me._optCTRatio_0)
        Me.fraCTSecSide.Controls.Add(Me._optCTRatio_1)
        Me.fraCTSecSide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCTSecSide.Location = New System.Drawing.Point(200, 12)
        Me.fraCTSecSide.Name = "fraCTSecSide"
        Me.fraCTSecSide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCTSecSide.Size = New System.Drawing.Size(89, 89)
        Me.fraCTSecSide.TabIndex = 89
        Me.fraCTSecSide.TabStop = False
        Me.fraCTSecSide.Text = "Secondary Side"
        '
        '_optCTRatio_0
        '
        Me._optCTRatio_0.BackColor = System.Drawing.SystemColors.Control
        Me._optCTRatio_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCTRatio_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVTRatio.SetIndex(Me._optCTRatio_0, Nothing)
        Me.optCTRatio.SetIndex(Me._optCTRatio_0, Nothing)
        Me._optCTRatio_0.Location = New System.Drawing.Point(12, 28)
        Me._optCTRatio_0.Name = "_optCTRatio_0"
        Me._optCTRatio_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCTRatio_0.Size = New System.Drawing.Size(49, 17)
        Me._optCTRatio_0.TabIndex = 5
        Me._optCTRatio_0.TabStop = True
        Me._optCTRatio_0.Text = "1 A"
        Me._optCTRatio_0.UseVisualStyleBackColor = False
        '
        '_optCTRatio_1
        '
        Me._optCTRatio_1.BackColor = System.Drawing.SystemColors.Control
        Me._optCTRatio_1.Checked = True
        Me._optCTRatio_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optCTRatio_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVTRatio.SetIndex(Me._optCTRatio_1, Nothing)
        Me.optCTRatio.SetIndex(Me._optCTRatio_1, Nothing)
        Me._optCTRatio_1.Location = New System.Drawing.Point(12, 50)
        Me._optCTRatio_1.Name = "_optCTRatio_1"
        Me._optCTRatio_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optCTRatio_1.Size = New System.Drawing.Size(49, 17)
        Me._optCTRatio_1.TabIndex = 6
        Me._optCTRatio_1.TabStop = True
        Me._optCTRatio_1.Text = "5 A"
        Me._optCTRatio_1.UseVisualStyleBackColor = False
        '
        'tmrVCPAdjust
        '
        Me.tmrVCPAdjust.Enabled = True
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(396, 288)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(85, 21)
        Me.cmdClose.TabIndex = 10
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'tabVCPAdjust
        '
        Me.tabVCPAdjust.Controls.Add(Me.TabPage1)
        Me.tabVCPAdjust.Controls.Add(Me.TabPage2)
        Me.tabVCPAdjust.Controls.Add(Me.TabPage3)
        Me.tabVCPAdjust.Location = New System.Drawing.Point(4, 5)
        Me.tabVCPAdjust.Name = "tabVCPAdjust"
        Me.tabVCPAdjust.SelectedIndex = 0
        Me.tabVCPAdjust.Size = New System.Drawing.Size(477, 277)
        Me.tabVCPAdjust.TabIndex = 99
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me._fraTab_1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(469, 251)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "CT && VT"
        Me.TabPage1.ToolTipText = "Adjustment of CT and VT"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me._fraTab_2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(469, 251)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Voltage Adjustment"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me._fraTab_3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(469, 251)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Current Adjustment"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'frmVCPAdjust
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(487, 319)
        Me.Controls.Add(Me.tabVCPAdjust)
        Me.Controls.Add(Me.cmdClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVCPAdjust"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "VCP Adjust"
        Me._fraTab_3.ResumeLayout(False)
        Me.fraCurrent.ResumeLayout(False)
        Me.fraCurrent.PerformLayout()
        Me.fraPhaseShift.ResumeLayout(False)
        Me.fraPhaseShift.PerformLayout()
        Me._fraTab_2.ResumeLayout(False)
        Me.fraMainsPhaseVoltage.ResumeLayout(False)
        Me.fraMainsPhaseVoltage.PerformLayout()
        Me.fraMainsLineVoltage.ResumeLayout(False)
        Me.fraMainsLineVoltage.PerformLayout()
        Me.fraGenPhaseVoltage.ResumeLayout(False)
        Me.fraGenPhaseVoltage.PerformLayout()
        Me.fraGenLineVoltage.ResumeLayout(False)
        Me.fraGenLineVoltage.PerformLayout()
        Me._fraTab_1.ResumeLayout(False)
        Me.fraPowerRef.ResumeLayout(False)
        Me.fraPowerRef.PerformLayout()
        Me.fraVTRatio.ResumeLayout(False)
        Me.fraVTPrimSide.ResumeLayout(False)
        Me.fraVTPrimSide.PerformLayout()
        Me.fraVTSecSide.ResumeLayout(False)
        Me.fraCTRatio.ResumeLayout(False)
        Me.fraCTPrimSide.ResumeLayout(False)
        Me.fraCTPrimSide.PerformLayout()
        Me.fraCTSecSide.ResumeLayout(False)
        Me.tabVCPAdjust.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
