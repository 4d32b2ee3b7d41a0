Partial Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Me.lblTypSensors.SetIndex(Me._lblNummer_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummer_2, CType(2, Short))
        Me._lblNummer_2.Location = New System.Drawing.Point(6, 37)
        Me._lblNummer_2.Name = "_lblNummer_2"
        Me._lblNummer_2.Size = New System.Drawing.Size(24, 13)
        Me._lblNummer_2.TabIndex = 33
        Me._lblNummer_2.Text = "No."
        Me._lblKnotennummer_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummer_2, CType(2, Short))
        Me._lblKnotennummer_2.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummer_2.Name = "_lblKnotennummer_2"
        Me._lblKnotennummer_2.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummer_2.TabIndex = 32
        Me._lblKnotennummer_2.Text = "NodeNo"
        Me._chkSenden_2.AutoSize = True
        Me._chkSenden_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_2, CType(2, Short))
        Me._chkSenden_2.Location = New System.Drawing.Point(12, 19)
        Me._chkSenden_2.Name = "_chkSenden_2"
        Me._chkSenden_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_2.Size = New System.Drawing.Size(63, 17)
        Me._chkSenden_2.TabIndex = 21
        Me._chkSenden_2.Tag = ""
        Me._chkSenden_2.Text = "Senden"
        Me._chkSenden_2.UseVisualStyleBackColor = False
        Me._fraAllValue_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_1.Controls.Add(Me._fraEmpfangen_1)
        Me._fraAllValue_1.Controls.Add(Me._chkSenden_1)
        Me._fraAllValue_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_1, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_1, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_1, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_1, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_1, CType(1, Short))
        Me._fraAllValue_1.Location = New System.Drawing.Point(228, 64)
        Me._fraAllValue_1.Name = "_fraAllValue_1"
        Me._fraAllValue_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_1.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValue_1.TabIndex = 35
        Me._fraAllValue_1.TabStop = False
        Me._fraAllValue_1.Tag = ""
        Me._fraAllValue_1.Text = "Drehzahlsollwert"
        Me._fraEmpfangen_1.Controls.Add(Me._chkAnwenden_1)
        Me._fraEmpfangen_1.Controls.Add(Me._cmbKnotenTyp_1)
        Me._fraEmpfangen_1.Controls.Add(Me._lblTyp_1)
        Me._fraEmpfangen_1.Controls.Add(Me._txtKnotenNummer_1)
        Me._fraEmpfangen_1.Controls.Add(Me._lblNummer_1)
        Me._fraEmpfangen_1.Controls.Add(Me._lblKnotennummer_1)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangen_1, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangen_1, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangen_1, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangen_1, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangen_1, CType(1, Short))
        Me._fraEmpfangen_1.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangen_1.Name = "_fraEmpfangen_1"
        Me._fraEmpfangen_1.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangen_1.TabIndex = 32
        Me._fraEmpfangen_1.TabStop = False
        Me._fraEmpfangen_1.Text = "Empfangen"
        Me._chkAnwenden_1.AutoSize = True
        Me._chkAnwenden_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkAnwenden_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAnwenden_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me.chkSenden.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me.chkSendenSensors.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me.chkPEOutOn.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me.chkAnwenden.SetIndex(Me._chkAnwenden_1, CType(1, Short))
        Me._chkAnwenden_1.Location = New System.Drawing.Point(6, 85)
        Me._chkAnwenden_1.Name = "_chkAnwenden_1"
        Me._chkAnwenden_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAnwenden_1.Size = New System.Drawing.Size(77, 17)
        Me._chkAnwenden_1.TabIndex = 36
        Me._chkAnwenden_1.Tag = ""
        Me._chkAnwenden_1.Text = "Anwenden"
        Me._chkAnwenden_1.UseVisualStyleBackColor = False
        Me._cmbKnotenTyp_1.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTyp_1, CType(1, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTyp_1, CType(1, Short))
        Me._cmbKnotenTyp_1.Location = New System.Drawing.Point(49, 53)
        Me._cmbKnotenTyp_1.Name = "_cmbKnotenTyp_1"
        Me._cmbKnotenTyp_1.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTyp_1.TabIndex = 32
        Me._cmbKnotenTyp_1.Text = "Knotentyp"
        Me._lblTyp_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTyp_1, CType(1, Short))
        Me._lblTyp_1.Location = New System.Drawing.Point(46, 37)
        Me._lblTyp_1.Name = "_lblTyp_1"
        Me._lblTyp_1.Size = New System.Drawing.Size(25, 13)
        Me._lblTyp_1.TabIndex = 34
        Me._lblTyp_1.Text = "Typ"
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummer_1, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummer_1, CType(1, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummer_1, CType(1, Short))
        Me._txtKnotenNummer_1.Location = New System.Drawing.Point(6, 53)
        Me._txtKnotenNummer_1.Name = "_txtKnotenNummer_1"
        Me._txtKnotenNummer_1.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummer_1.TabIndex = 32
        Me._lblNummer_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummer_1, CType(1, Short))
        Me._lblNummer_1.Location = New System.Drawing.Point(6, 37)
        Me._lblNummer_1.Name = "_lblNummer_1"
        Me._lblNummer_1.Size = New System.Drawing.Size(24, 13)
        Me._lblNummer_1.TabIndex = 33
        Me._lblNummer_1.Text = "No."
        Me._lblKnotennummer_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummer_1, CType(1, Short))
        Me._lblKnotennummer_1.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummer_1.Name = "_lblKnotennummer_1"
        Me._lblKnotennummer_1.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummer_1.TabIndex = 32
        Me._lblKnotennummer_1.Text = "NodeNo"
        Me._chkSenden_1.AutoSize = True
        Me._chkSenden_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_1, CType(1, Short))
        Me._chkSenden_1.Location = New System.Drawing.Point(12, 19)
        Me._chkSenden_1.Name = "_chkSenden_1"
        Me._chkSenden_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_1.Size = New System.Drawing.Size(63, 17)
        Me._chkSenden_1.TabIndex = 21
        Me._chkSenden_1.Tag = ""
        Me._chkSenden_1.Text = "Senden"
        Me._chkSenden_1.UseVisualStyleBackColor = False
        Me._fraAllValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValue_0.Controls.Add(Me._fraEmpfangen_0)
        Me._fraAllValue_0.Controls.Add(Me._chkSenden_0)
        Me._fraAllValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValue_0, CType(0, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValue_0, CType(0, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValue_0, CType(0, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValue_0, CType(0, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValue_0, CType(0, Short))
        Me._fraAllValue_0.Location = New System.Drawing.Point(6, 64)
        Me._fraAllValue_0.Name = "_fraAllValue_0"
        Me._fraAllValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValue_0.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValue_0.TabIndex = 34
        Me._fraAllValue_0.TabStop = False
        Me._fraAllValue_0.Tag = ""
        Me._fraAllValue_0.Text = "Drehzahl"
        Me._fraEmpfangen_0.Controls.Add(Me._chkAnwenden_0)
        Me._fraEmpfangen_0.Controls.Add(Me._cmbKnotenTyp_0)
        Me._fraEmpfangen_0.Controls.Add(Me._lblTyp_0)
        Me._fraEmpfangen_0.Controls.Add(Me._txtKnotenNummer_0)
        Me._fraEmpfangen_0.Controls.Add(Me._lblNummer_0)
        Me._fraEmpfangen_0.Controls.Add(Me._lblKnotennummer_0)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangen_0, CType(0, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangen_0, CType(0, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangen_0, CType(0, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangen_0, CType(0, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangen_0, CType(0, Short))
        Me._fraEmpfangen_0.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangen_0.Name = "_fraEmpfangen_0"
        Me._fraEmpfangen_0.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangen_0.TabIndex = 32
        Me._fraEmpfangen_0.TabStop = False
        Me._fraEmpfangen_0.Text = "Empfangen"
        Me._chkAnwenden_0.AutoSize = True
        Me._chkAnwenden_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkAnwenden_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAnwenden_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me.chkSenden.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me.chkSendenSensors.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me.chkPEOutOn.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me.chkAnwenden.SetIndex(Me._chkAnwenden_0, CType(0, Short))
        Me._chkAnwenden_0.Location = New System.Drawing.Point(6, 85)
        Me._chkAnwenden_0.Name = "_chkAnwenden_0"
        Me._chkAnwenden_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkAnwenden_0.Size = New System.Drawing.Size(77, 17)
        Me._chkAnwenden_0.TabIndex = 35
        Me._chkAnwenden_0.Tag = ""
        Me._chkAnwenden_0.Text = "Anwenden"
        Me._chkAnwenden_0.UseVisualStyleBackColor = False
        Me._cmbKnotenTyp_0.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTyp_0, CType(0, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTyp_0, CType(0, Short))
        Me._cmbKnotenTyp_0.Location = New System.Drawing.Point(49, 53)
        Me._cmbKnotenTyp_0.Name = "_cmbKnotenTyp_0"
        Me._cmbKnotenTyp_0.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTyp_0.TabIndex = 32
        Me._cmbKnotenTyp_0.Text = "Knotentyp"
        Me._lblTyp_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTyp_0, CType(0, Short))
        Me._lblTyp_0.Location = New System.Drawing.Point(46, 37)
        Me._lblTyp_0.Name = "_lblTyp_0"
        Me._lblTyp_0.Size = New System.Drawing.Size(25, 13)
        Me._lblTyp_0.TabIndex = 34
        Me._lblTyp_0.Text = "Typ"
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummer_0, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummer_0, CType(0, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummer_0, CType(0, Short))
        Me._txtKnotenNummer_0.Location = New System.Drawing.Point(6, 53)
        Me._txtKnotenNummer_0.Name = "_txtKnotenNummer_0"
        Me._txtKnotenNummer_0.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummer_0.TabIndex = 32
        Me._lblNummer_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummer_0, CType(0, Short))
        Me._lblNummer_0.Location = New System.Drawing.Point(6, 37)
        Me._lblNummer_0.Name = "_lblNummer_0"
        Me._lblNummer_0.Size = New System.Drawing.Size(24, 13)
        Me._lblNummer_0.TabIndex = 33
        Me._lblNummer_0.Text = "No."
        Me._lblKnotennummer_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummer_0, CType(0, Short))
        Me._lblKnotennummer_0.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummer_0.Name = "_lblKnotennummer_0"
        Me._lblKnotennummer_0.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummer_0.TabIndex = 32
        Me._lblKnotennummer_0.Text = "NodeNo"
        Me._chkSenden_0.AutoSize = True
        Me._chkSenden_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSenden_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSenden_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me.chkSenden.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me.chkAnwenden.SetIndex(Me._chkSenden_0, CType(0, Short))
        Me._chkSenden_0.Location = New System.Drawing.Point(13, 20)
        Me._chkSenden_0.Name = "_chkSenden_0"
        Me._chkSenden_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSenden_0.Size = New System.Drawing.Size(63, 17)
        Me._chkSenden_0.TabIndex = 21
        Me._chkSenden_0.Tag = ""
        Me._chkSenden_0.Text = "Senden"
        Me._chkSenden_0.UseVisualStyleBackColor = False
        Me._fraHZMCANConfig_18.BackColor = System.Drawing.SystemColors.Control
        Me._fraHZMCANConfig_18.Controls.Add(Me._chkHZMCANActiv_15)
        Me._fraHZMCANConfig_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraHZMCANConfig_18, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraHZMCANConfig_18, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraHZMCANConfig_18, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraHZMCANConfig_18, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraHZMCANConfig_18, CType(18, Short))
        Me._fraHZMCANConfig_18.Location = New System.Drawing.Point(6, 10)
        Me._fraHZMCANConfig_18.Name = "_fraHZMCANConfig_18"
        Me._fraHZMCANConfig_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraHZMCANConfig_18.Size = New System.Drawing.Size(422, 45)
        Me._fraHZMCANConfig_18.TabIndex = 29
        Me._fraHZMCANConfig_18.TabStop = False
        Me._chkHZMCANActiv_15.BackColor = System.Drawing.SystemColors.Control
        Me._chkHZMCANActiv_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkHZMCANActiv_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me.chkSenden.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me.chkSendenSensors.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me.chkPEOutOn.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me.chkAnwenden.SetIndex(Me._chkHZMCANActiv_15, CType(1, Short))
        Me._chkHZMCANActiv_15.Location = New System.Drawing.Point(16, 16)
        Me._chkHZMCANActiv_15.Name = "_chkHZMCANActiv_15"
        Me._chkHZMCANActiv_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkHZMCANActiv_15.Size = New System.Drawing.Size(383, 25)
        Me._chkHZMCANActiv_15.TabIndex = 21
        Me._chkHZMCANActiv_15.Tag = "access"
        Me._chkHZMCANActiv_15.Text = "Aktivierung der ALL Kommunikation (Reset erforderlich)"
        Me._chkHZMCANActiv_15.UseVisualStyleBackColor = False
        Me.txtAllErrorSensors.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.txtHZMCANConfig.SetIndex(Me.txtAllErrorSensors, CType(20, Short))
        Me.txtKnotenNummer.SetIndex(Me.txtAllErrorSensors, CType(2, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me.txtAllErrorSensors, CType(2, Short))
        Me.txtAllErrorSensors.Location = New System.Drawing.Point(6, 200)
        Me.txtAllErrorSensors.Multiline = True
        Me.txtAllErrorSensors.Name = "txtAllErrorSensors"
        Me.txtAllErrorSensors.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtAllErrorSensors.Size = New System.Drawing.Size(422, 283)
        Me.txtAllErrorSensors.TabIndex = 34
        Me._fraAllValueSensors_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValueSensors_2.Controls.Add(Me._fraEmpfangenSensors_2)
        Me._fraAllValueSensors_2.Controls.Add(Me._chkSendenSensors_2)
        Me._fraAllValueSensors_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValueSensors_2, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValueSensors_2, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValueSensors_2, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValueSensors_2, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValueSensors_2, CType(1, Short))
        Me._fraAllValueSensors_2.Location = New System.Drawing.Point(451, 10)
        Me._fraAllValueSensors_2.Name = "_fraAllValueSensors_2"
        Me._fraAllValueSensors_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValueSensors_2.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValueSensors_2.TabIndex = 33
        Me._fraAllValueSensors_2.TabStop = False
        Me._fraAllValueSensors_2.Tag = ""
        Me._fraAllValueSensors_2.Text = "Dieselfüllung"
        Me._fraEmpfangenSensors_2.Controls.Add(Me._cmdSensor_3)
        Me._fraEmpfangenSensors_2.Controls.Add(Me._cmbKnotenTypSensors_2)
        Me._fraEmpfangenSensors_2.Controls.Add(Me._lblTypSensors_2)
        Me._fraEmpfangenSensors_2.Controls.Add(Me._txtKnotenNummerSensors_2)
        Me._fraEmpfangenSensors_2.Controls.Add(Me._lblNummerSensors_2)
        Me._fraEmpfangenSensors_2.Controls.Add(Me._lblKnotennummerSensors_2)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangenSensors_2, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangenSensors_2, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangenSensors_2, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangenSensors_2, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangenSensors_2, CType(1, Short))
        Me._fraEmpfangenSensors_2.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangenSensors_2.Name = "_fraEmpfangenSensors_2"
        Me._fraEmpfangenSensors_2.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangenSensors_2.TabIndex = 32
        Me._fraEmpfangenSensors_2.TabStop = False
        Me._fraEmpfangenSensors_2.Text = "Empfangen"
        Me.lblColor.SetIndex(Me._cmdSensor_3, CType(1, Short))
        Me.cmdSensor.SetIndex(Me._cmdSensor_3, CType(1, Short))
        Me.cmdSwitch.SetIndex(Me._cmdSensor_3, CType(1, Short))
        Me._cmdSensor_3.Location = New System.Drawing.Point(49, 86)
        Me._cmdSensor_3.Name = "_cmdSensor_3"
        Me._cmdSensor_3.Size = New System.Drawing.Size(121, 23)
        Me._cmdSensor_3.TabIndex = 32
        Me._cmdSensor_3.Text = "Sensorkonfig."
        Me._cmdSensor_3.UseVisualStyleBackColor = True
        Me._cmbKnotenTypSensors_2.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTypSensors_2, CType(2, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTypSensors_2, CType(2, Short))
        Me._cmbKnotenTypSensors_2.Location = New System.Drawing.Point(49, 53)
        Me._cmbKnotenTypSensors_2.Name = "_cmbKnotenTypSensors_2"
        Me._cmbKnotenTypSensors_2.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTypSensors_2.TabIndex = 32
        Me._cmbKnotenTypSensors_2.Text = "Knotentyp"
        Me._lblTypSensors_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblSendRate.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblTyp.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTypSensors_2, CType(2, Short))
        Me._lblTypSensors_2.Location = New System.Drawing.Point(46, 37)
        Me._lblTypSensors_2.Name = "_lblTypSensors_2"
        Me._lblTypSensors_2.Size = New System.Drawing.Size(25, 13)
        Me._lblTypSensors_2.TabIndex = 34
        Me._lblTypSensors_2.Text = "Typ"
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummerSensors_2, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummerSensors_2, CType(2, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummerSensors_2, CType(2, Short))
        Me._txtKnotenNummerSensors_2.Location = New System.Drawing.Point(6, 53)
        Me._txtKnotenNummerSensors_2.Name = "_txtKnotenNummerSensors_2"
        Me._txtKnotenNummerSensors_2.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummerSensors_2.TabIndex = 32
        Me._lblNummerSensors_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblSendRate.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblTyp.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummerSensors_2, CType(2, Short))
        Me._lblNummerSensors_2.Location = New System.Drawing.Point(6, 37)
        Me._lblNummerSensors_2.Name = "_lblNummerSensors_2"
        Me._lblNummerSensors_2.Size = New System.Drawing.Size(24, 13)
        Me._lblNummerSensors_2.TabIndex = 33
        Me._lblNummerSensors_2.Text = "No."
        Me._lblKnotennummerSensors_2.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummerSensors_2, CType(2, Short))
        Me._lblKnotennummerSensors_2.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummerSensors_2.Name = "_lblKnotennummerSensors_2"
        Me._lblKnotennummerSensors_2.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummerSensors_2.TabIndex = 32
        Me._lblKnotennummerSensors_2.Text = "NodeNo"
        Me._chkSendenSensors_2.AutoSize = True
        Me._chkSendenSensors_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkSendenSensors_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSendenSensors_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me.chkSenden.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me.chkAnwenden.SetIndex(Me._chkSendenSensors_2, CType(2, Short))
        Me._chkSendenSensors_2.Location = New System.Drawing.Point(9, 16)
        Me._chkSendenSensors_2.Name = "_chkSendenSensors_2"
        Me._chkSendenSensors_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSendenSensors_2.Size = New System.Drawing.Size(63, 17)
        Me._chkSendenSensors_2.TabIndex = 21
        Me._chkSendenSensors_2.Tag = ""
        Me._chkSendenSensors_2.Text = "Senden"
        Me._chkSendenSensors_2.UseVisualStyleBackColor = False
        Me._fraAllValueSensors_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValueSensors_1.Controls.Add(Me._fraEmpfangenSensors_1)
        Me._fraAllValueSensors_1.Controls.Add(Me._chkSendenSensors_1)
        Me._fraAllValueSensors_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValueSensors_1, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValueSensors_1, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValueSensors_1, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValueSensors_1, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValueSensors_1, CType(1, Short))
        Me._fraAllValueSensors_1.Location = New System.Drawing.Point(228, 10)
        Me._fraAllValueSensors_1.Name = "_fraAllValueSensors_1"
        Me._fraAllValueSensors_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValueSensors_1.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValueSensors_1.TabIndex = 32
        Me._fraAllValueSensors_1.TabStop = False
        Me._fraAllValueSensors_1.Tag = ""
        Me._fraAllValueSensors_1.Text = "Abgastemperatur"
        Me._fraEmpfangenSensors_1.Controls.Add(Me._cmdSensor_2)
        Me._fraEmpfangenSensors_1.Controls.Add(Me._cmbKnotenTypSensors_1)
        Me._fraEmpfangenSensors_1.Controls.Add(Me._lblTypSensors_1)
        Me._fraEmpfangenSensors_1.Controls.Add(Me._txtKnotenNummerSensors_1)
        Me._fraEmpfangenSensors_1.Controls.Add(Me._lblNummerSensors_1)
        Me._fraEmpfangenSensors_1.Controls.Add(Me._lblKnotennummerSensors_1)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangenSensors_1, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangenSensors_1, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangenSensors_1, CType(1, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangenSensors_1, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangenSensors_1, CType(1, Short))
        Me._fraEmpfangenSensors_1.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangenSensors_1.Name = "_fraEmpfangenSensors_1"
        Me._fraEmpfangenSensors_1.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangenSensors_1.TabIndex = 32
        Me._fraEmpfangenSensors_1.TabStop = False
        Me._fraEmpfangenSensors_1.Text = "Empfangen"
        Me.lblColor.SetIndex(Me._cmdSensor_2, CType(1, Short))
        Me.cmdSensor.SetIndex(Me._cmdSensor_2, CType(1, Short))
        Me.cmdSwitch.SetIndex(Me._cmdSensor_2, CType(1, Short))
        Me._cmdSensor_2.Location = New System.Drawing.Point(49, 86)
        Me._cmdSensor_2.Name = "_cmdSensor_2"
        Me._cmdSensor_2.Size = New System.Drawing.Size(121, 23)
        Me._cmdSensor_2.TabIndex = 32
        Me._cmdSensor_2.Text = "Sensorkonfig."
        Me._cmdSensor_2.UseVisualStyleBackColor = True
        Me._cmbKnotenTypSensors_1.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTypSensors_1, CType(1, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTypSensors_1, CType(1, Short))
        Me._cmbKnotenTypSensors_1.Location = New System.Drawing.Point(49, 53)
        Me._cmbKnotenTypSensors_1.Name = "_cmbKnotenTypSensors_1"
        Me._cmbKnotenTypSensors_1.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTypSensors_1.TabIndex = 32
        Me._cmbKnotenTypSensors_1.Text = "Knotentyp"
        Me._lblTypSensors_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTypSensors_1, CType(1, Short))
        Me._lblTypSensors_1.Location = New System.Drawing.Point(46, 37)
        Me._lblTypSensors_1.Name = "_lblTypSensors_1"
        Me._lblTypSensors_1.Size = New System.Drawing.Size(25, 13)
        Me._lblTypSensors_1.TabIndex = 34
        Me._lblTypSensors_1.Text = "Typ"
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummerSensors_1, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummerSensors_1, CType(1, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummerSensors_1, CType(1, Short))
        Me._txtKnotenNummerSensors_1.Location = New System.Drawing.Point(6, 53)
        Me._txtKnotenNummerSensors_1.Name = "_txtKnotenNummerSensors_1"
        Me._txtKnotenNummerSensors_1.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummerSensors_1.TabIndex = 32
        Me._lblNummerSensors_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummerSensors_1, CType(1, Short))
        Me._lblNummerSensors_1.Location = New System.Drawing.Point(6, 37)
        Me._lblNummerSensors_1.Name = "_lblNummerSensors_1"
        Me._lblNummerSensors_1.Size = New System.Drawing.Size(24, 13)
        Me._lblNummerSensors_1.TabIndex = 33
        Me._lblNummerSensors_1.Text = "No."
        Me._lblKnotennummerSensors_1.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummerSensors_1, CType(1, Short))
        Me._lblKnotennummerSensors_1.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummerSensors_1.Name = "_lblKnotennummerSensors_1"
        Me._lblKnotennummerSensors_1.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummerSensors_1.TabIndex = 32
        Me._lblKnotennummerSensors_1.Text = "NodeNo"
        Me._chkSendenSensors_1.AutoSize = True
        Me._chkSendenSensors_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkSendenSensors_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSendenSensors_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me.chkSenden.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me.chkAnwenden.SetIndex(Me._chkSendenSensors_1, CType(1, Short))
        Me._chkSendenSensors_1.Location = New System.Drawing.Point(9, 16)
        Me._chkSendenSensors_1.Name = "_chkSendenSensors_1"
        Me._chkSendenSensors_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSendenSensors_1.Size = New System.Drawing.Size(63, 17)
        Me._chkSendenSensors_1.TabIndex = 21
        Me._chkSendenSensors_1.Tag = ""
        Me._chkSendenSensors_1.Text = "Senden"
        Me._chkSendenSensors_1.UseVisualStyleBackColor = False
        Me._fraAllValueSensors_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraAllValueSensors_0.Controls.Add(Me._fraEmpfangenSensors_0)
        Me._fraAllValueSensors_0.Controls.Add(Me._chkSendenSensors_0)
        Me._fraAllValueSensors_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me._fraAllValueSensors_0, CType(0, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraAllValueSensors_0, CType(0, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraAllValueSensors_0, CType(0, Short))
        Me.fraAllValue.SetIndex(Me._fraAllValueSensors_0, CType(0, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraAllValueSensors_0, CType(0, Short))
        Me._fraAllValueSensors_0.Location = New System.Drawing.Point(6, 10)
        Me._fraAllValueSensors_0.Name = "_fraAllValueSensors_0"
        Me._fraAllValueSensors_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAllValueSensors_0.Size = New System.Drawing.Size(200, 175)
        Me._fraAllValueSensors_0.TabIndex = 31
        Me._fraAllValueSensors_0.TabStop = False
        Me._fraAllValueSensors_0.Tag = ""
        Me._fraAllValueSensors_0.Text = "Ladedruck"
        Me._fraEmpfangenSensors_0.Controls.Add(Me._cmdSensor_1)
        Me._fraEmpfangenSensors_0.Controls.Add(Me._cmbKnotenTypSensors_0)
        Me._fraEmpfangenSensors_0.Controls.Add(Me._lblTypSensors_0)
        Me._fraEmpfangenSensors_0.Controls.Add(Me._txtKnotenNummerSensors_0)
        Me._fraEmpfangenSensors_0.Controls.Add(Me._lblNummerSensors_0)
        Me._fraEmpfangenSensors_0.Controls.Add(Me._lblKnotennummerSensors_0)
        Me.fraEmpfangen.SetIndex(Me._fraEmpfangenSensors_0, CType(0, Short))
        Me.fraEmpfangenSensors.SetIndex(Me._fraEmpfangenSensors_0, CType(0, Short))
        Me.fraAllValueSensors.SetIndex(Me._fraEmpfangenSensors_0, CType(0, Short))
        Me.fraAllValue.SetIndex(Me._fraEmpfangenSensors_0, CType(0, Short))
        Me.fraHZMCANConfig.SetIndex(Me._fraEmpfangenSensors_0, CType(0, Short))
        Me._fraEmpfangenSensors_0.Location = New System.Drawing.Point(9, 44)
        Me._fraEmpfangenSensors_0.Name = "_fraEmpfangenSensors_0"
        Me._fraEmpfangenSensors_0.Size = New System.Drawing.Size(180, 120)
        Me._fraEmpfangenSensors_0.TabIndex = 32
        Me._fraEmpfangenSensors_0.TabStop = False
        Me._fraEmpfangenSensors_0.Text = "Empfangen"
        Me.lblColor.SetIndex(Me._cmdSensor_1, CType(0, Short))
        Me.cmdSensor.SetIndex(Me._cmdSensor_1, CType(0, Short))
        Me.cmdSwitch.SetIndex(Me._cmdSensor_1, CType(0, Short))
        Me._cmdSensor_1.Location = New System.Drawing.Point(49, 86)
        Me._cmdSensor_1.Name = "_cmdSensor_1"
        Me._cmdSensor_1.Size = New System.Drawing.Size(121, 23)
        Me._cmdSensor_1.TabIndex = 32
        Me._cmdSensor_1.Text = "Sensorkonfig."
        Me._cmdSensor_1.UseVisualStyleBackColor = True
        Me._cmbKnotenTypSensors_0.FormattingEnabled = True
        Me.cmbKnotenTyp.SetIndex(Me._cmbKnotenTypSensors_0, CType(0, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me._cmbKnotenTypSensors_0, CType(0, Short))
        Me._cmbKnotenTypSensors_0.Location = New System.Drawing.Point(49, 53)
        Me._cmbKnotenTypSensors_0.Name = "_cmbKnotenTypSensors_0"
        Me._cmbKnotenTypSensors_0.Size = New System.Drawing.Size(121, 21)
        Me._cmbKnotenTypSensors_0.TabIndex = 32
        Me._cmbKnotenTypSensors_0.Text = "Knotentyp"
        Me._lblTypSensors_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblTypSensors_0, CType(0, Short))
        Me._lblTypSensors_0.Location = New System.Drawing.Point(46, 37)
        Me._lblTypSensors_0.Name = "_lblTypSensors_0"
        Me._lblTypSensors_0.Size = New System.Drawing.Size(25, 13)
        Me._lblTypSensors_0.TabIndex = 34
        Me._lblTypSensors_0.Text = "Typ"
        Me.txtHZMCANConfig.SetIndex(Me._txtKnotenNummerSensors_0, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtKnotenNummerSensors_0, CType(0, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtKnotenNummerSensors_0, CType(0, Short))
        Me._txtKnotenNummerSensors_0.Location = New System.Drawing.Point(6, 53)
        Me._txtKnotenNummerSensors_0.Name = "_txtKnotenNummerSensors_0"
        Me._txtKnotenNummerSensors_0.Size = New System.Drawing.Size(26, 20)
        Me._txtKnotenNummerSensors_0.TabIndex = 32
        Me._lblNummerSensors_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblNummerSensors_0, CType(0, Short))
        Me._lblNummerSensors_0.Location = New System.Drawing.Point(6, 37)
        Me._lblNummerSensors_0.Name = "_lblNummerSensors_0"
        Me._lblNummerSensors_0.Size = New System.Drawing.Size(24, 13)
        Me._lblNummerSensors_0.TabIndex = 33
        Me._lblNummerSensors_0.Text = "No."
        Me._lblKnotennummerSensors_0.AutoSize = True
        Me.lblSegment.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblReset.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblSendRate.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblTyp.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblNummer.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblNummerSensors.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblTypSensors.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me.lblKnotennummer.SetIndex(Me._lblKnotennummerSensors_0, CType(0, Short))
        Me._lblKnotennummerSensors_0.Location = New System.Drawing.Point(6, 16)
        Me._lblKnotennummerSensors_0.Name = "_lblKnotennummerSensors_0"
        Me._lblKnotennummerSensors_0.Size = New System.Drawing.Size(47, 13)
        Me._lblKnotennummerSensors_0.TabIndex = 32
        Me._lblKnotennummerSensors_0.Text = "NodeNo"
        Me._chkSendenSensors_0.AutoSize = True
        Me._chkSendenSensors_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkSendenSensors_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkSendenSensors_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkEmpfangen.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me.chkSenden.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me.chkSendenSensors.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me.chkPEOutOn.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me.chkHZMCANActiv.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me.chkAnwenden.SetIndex(Me._chkSendenSensors_0, CType(0, Short))
        Me._chkSendenSensors_0.Location = New System.Drawing.Point(9, 16)
        Me._chkSendenSensors_0.Name = "_chkSendenSensors_0"
        Me._chkSendenSensors_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkSendenSensors_0.Size = New System.Drawing.Size(63, 17)
        Me._chkSendenSensors_0.TabIndex = 21
        Me._chkSendenSensors_0.Tag = ""
        Me._chkSendenSensors_0.Text = "Senden"
        Me._chkSendenSensors_0.UseVisualStyleBackColor = False
        Me.tabHZMCAN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabHZMCAN.Controls.Add(Me.TabPage0)
        Me.tabHZMCAN.Controls.Add(Me.TabPage1)
        Me.tabHZMCAN.Controls.Add(Me.TabPage2)
        Me.tabHZMCAN.Controls.Add(Me.TabPage3)
        Me.tabHZMCAN.Controls.Add(Me.TabPage4)
        Me.tabHZMCAN.Controls.Add(Me.TabPage5)
        Me.tabHZMCAN.Controls.Add(Me.TabPage6)
        Me.tabHZMCAN.Controls.Add(Me.TabPage7)
        Me.tabHZMCAN.Controls.Add(Me._fraHZMCANConfig_8)
        Me.tabHZMCAN.Controls.Add(Me.TabPage9)
        Me.tabHZMCAN.Controls.Add(Me.TabPage10)
        Me.tabHZMCAN.Controls.Add(Me.TabPage11)
        Me.tabHZMCAN.Controls.Add(Me.TabPage12)
        Me.tabHZMCAN.Controls.Add(Me.TabPage13)
        Me.tabHZMCAN.Controls.Add(Me.TabPage14)
        Me.tabHZMCAN.Controls.Add(Me.TabPage15)
        Me.tabHZMCAN.Controls.Add(Me.TabPage16)
        Me.tabHZMCAN.Controls.Add(Me.TabPage17)
        Me.tabHZMCAN.Controls.Add(Me.TabPage18)
        Me.tabHZMCAN.Location = New System.Drawing.Point(1, 2)
        Me.tabHZMCAN.Name = "tabHZMCAN"
        Me.tabHZMCAN.Size = New System.Drawing.Size(726, 528)
        Me.tabHZMCAN.TabIndex = 26
        Me.tabHZMCAN.TabsCanFocus = False
        Me.tabHZMCAN.TabsSpacing = -1
        Me.tabHZMCAN.TabStyle = C1.Win.C1Command.TabStyleEnum.Classic
        Me.tabHZMCAN.VisualStyle = C1.Win.C1Command.VisualStyle.WindowsXP
        Me.tabHZMCAN.VisualStyleBase = C1.Win.C1Command.VisualStyle.WindowsXP
        Me.TabPage0.Controls.Add(Me.fraNetworkScan)
        Me.TabPage0.Controls.Add(Me.fraCANErrors)
        Me.TabPage0.Location = New System.Drawing.Point(2, 25)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(722, 501)
        Me.TabPage0.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage0.TabForeColorSelected = System.Drawing.SystemColors.ControlText
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Status"
        Me.TabPage1.Controls.Add(Me.fraHZMCANConfig_1)
        Me.TabPage1.Location = New System.Drawing.Point(2, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(722, 501)
        Me.TabPage1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage1.TabForeColorSelected = System.Drawing.SystemColors.ControlText
    End Sub
#End Region
End Class
