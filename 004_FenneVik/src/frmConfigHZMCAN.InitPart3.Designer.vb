Partial Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigHZMCAN))
        Me._optNORROLIXCanActiv_5.Tag = "access"
        Me._optNORROLIXCanActiv_5.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_5.UseVisualStyleBackColor = True
        Me._optNORROLIXCanActiv_6.AutoSize = True
        Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_6, CType(6, Short))
        Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_6, CType(6, Short))
        Me._optNORROLIXCanActiv_6.Location = New System.Drawing.Point(15, 171)
        Me._optNORROLIXCanActiv_6.Name = "_optNORROLIXCanActiv_6"
        Me._optNORROLIXCanActiv_6.Size = New System.Drawing.Size(115, 17)
        Me._optNORROLIXCanActiv_6.TabIndex = 106
        Me._optNORROLIXCanActiv_6.TabStop = True
        Me._optNORROLIXCanActiv_6.Tag = "access"
        Me._optNORROLIXCanActiv_6.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_6.UseVisualStyleBackColor = True
        Me._optNORROLIXCanActiv_2.AutoSize = True
        Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_2, CType(2, Short))
        Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_2, CType(2, Short))
        Me._optNORROLIXCanActiv_2.Location = New System.Drawing.Point(15, 71)
        Me._optNORROLIXCanActiv_2.Name = "_optNORROLIXCanActiv_2"
        Me._optNORROLIXCanActiv_2.Size = New System.Drawing.Size(115, 17)
        Me._optNORROLIXCanActiv_2.TabIndex = 105
        Me._optNORROLIXCanActiv_2.TabStop = True
        Me._optNORROLIXCanActiv_2.Tag = "access"
        Me._optNORROLIXCanActiv_2.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_2.UseVisualStyleBackColor = True
        Me._optNORROLIXCanActiv_2.Visible = False
        Me._optNORROLIXCanActiv_3.AutoSize = True
        Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_3, CType(3, Short))
        Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_3, CType(3, Short))
        Me._optNORROLIXCanActiv_3.Location = New System.Drawing.Point(15, 96)
        Me._optNORROLIXCanActiv_3.Name = "_optNORROLIXCanActiv_3"
        Me._optNORROLIXCanActiv_3.Size = New System.Drawing.Size(115, 17)
        Me._optNORROLIXCanActiv_3.TabIndex = 104
        Me._optNORROLIXCanActiv_3.TabStop = True
        Me._optNORROLIXCanActiv_3.Tag = "access"
        Me._optNORROLIXCanActiv_3.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_3.UseVisualStyleBackColor = True
        Me._optNORROLIXCanActiv_1.AutoSize = True
        Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_1, CType(1, Short))
        Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_1, CType(1, Short))
        Me._optNORROLIXCanActiv_1.Location = New System.Drawing.Point(15, 46)
        Me._optNORROLIXCanActiv_1.Name = "_optNORROLIXCanActiv_1"
        Me._optNORROLIXCanActiv_1.Size = New System.Drawing.Size(115, 17)
        Me._optNORROLIXCanActiv_1.TabIndex = 103
        Me._optNORROLIXCanActiv_1.TabStop = True
        Me._optNORROLIXCanActiv_1.Tag = "access"
        Me._optNORROLIXCanActiv_1.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_1.UseVisualStyleBackColor = True
        Me._optNORROLIXCanActiv_0.AutoSize = True
        Me.optSegmentOrBaudrate.SetIndex(Me._optNORROLIXCanActiv_0, CType(0, Short))
        Me.optHZMCANActiv.SetIndex(Me._optNORROLIXCanActiv_0, CType(0, Short))
        Me._optNORROLIXCanActiv_0.Location = New System.Drawing.Point(15, 21)
        Me._optNORROLIXCanActiv_0.Name = "_optNORROLIXCanActiv_0"
        Me._optNORROLIXCanActiv_0.Size = New System.Drawing.Size(115, 17)
        Me._optNORROLIXCanActiv_0.TabIndex = 102
        Me._optNORROLIXCanActiv_0.TabStop = True
        Me._optNORROLIXCanActiv_0.Tag = "access"
        Me._optNORROLIXCanActiv_0.Text = "DC Kommunikation"
        Me._optNORROLIXCanActiv_0.UseVisualStyleBackColor = True
        Me.fraCanCtrl.BackColor = System.Drawing.SystemColors.Control
        Me.fraCanCtrl.Controls.Add(Me.tsCANControl)
        Me.fraCanCtrl.Controls.Add(Me.fraCanBaudrate)
        Me.fraCanCtrl.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraCanCtrl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCanCtrl.Location = New System.Drawing.Point(7, 124)
        Me.fraCanCtrl.Name = "fraCanCtrl"
        Me.fraCanCtrl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCanCtrl.Size = New System.Drawing.Size(314, 304)
        Me.fraCanCtrl.TabIndex = 26
        Me.tsCANControl.AutoSize = False
        Me.tsCANControl.Dock = System.Windows.Forms.DockStyle.None
        Me.tsCANControl.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tsCANControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1})
        Me.tsCANControl.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Table
        Me.tsCANControl.Location = New System.Drawing.Point(2, 5)
        Me.tsCANControl.Name = "tsCANControl"
        Me.tsCANControl.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsCANControl.Size = New System.Drawing.Size(52, 312)
        Me.tsCANControl.TabIndex = 104
        Me.tsCANControl.Text = "ToolStrip1"
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.Checked = True
        Me.ToolStripButton1.CheckOnClick = True
        Me.ToolStripButton1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 19)
        Me.ToolStripButton1.Text = " CAN 1 "
        Me.fraCanBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.fraCanBaudrate.Controls.Add(Me._optSegmentOrBaudrate_1)
        Me.fraCanBaudrate.Controls.Add(Me._optSegmentOrBaudrate_0)
        Me.fraCanBaudrate.Controls.Add(Me.fraBaudrate)
        Me.fraCanBaudrate.Controls.Add(Me.fraSegmente)
        Me.fraCanBaudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraCanBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCanBaudrate.Location = New System.Drawing.Point(54, -5)
        Me.fraCanBaudrate.Name = "fraCanBaudrate"
        Me.fraCanBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCanBaudrate.Size = New System.Drawing.Size(256, 299)
        Me.fraCanBaudrate.TabIndex = 28
        Me._optSegmentOrBaudrate_1.BackColor = System.Drawing.SystemColors.Control
        Me._optSegmentOrBaudrate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSegmentOrBaudrate_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSegmentOrBaudrate.SetIndex(Me._optSegmentOrBaudrate_1, CType(1, Short))
        Me.optHZMCANActiv.SetIndex(Me._optSegmentOrBaudrate_1, CType(1, Short))
        Me._optSegmentOrBaudrate_1.Location = New System.Drawing.Point(12, 80)
        Me._optSegmentOrBaudrate_1.Name = "_optSegmentOrBaudrate_1"
        Me._optSegmentOrBaudrate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSegmentOrBaudrate_1.Size = New System.Drawing.Size(73, 17)
        Me._optSegmentOrBaudrate_1.TabIndex = 30
        Me._optSegmentOrBaudrate_1.TabStop = True
        Me._optSegmentOrBaudrate_1.Tag = "access"
        Me._optSegmentOrBaudrate_1.Text = "Segmente"
        Me._optSegmentOrBaudrate_1.UseVisualStyleBackColor = False
        Me._optSegmentOrBaudrate_0.BackColor = System.Drawing.SystemColors.Control
        Me._optSegmentOrBaudrate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSegmentOrBaudrate_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSegmentOrBaudrate.SetIndex(Me._optSegmentOrBaudrate_0, CType(0, Short))
        Me.optHZMCANActiv.SetIndex(Me._optSegmentOrBaudrate_0, CType(0, Short))
        Me._optSegmentOrBaudrate_0.Location = New System.Drawing.Point(12, 5)
        Me._optSegmentOrBaudrate_0.Name = "_optSegmentOrBaudrate_0"
        Me._optSegmentOrBaudrate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSegmentOrBaudrate_0.Size = New System.Drawing.Size(73, 17)
        Me._optSegmentOrBaudrate_0.TabIndex = 29
        Me._optSegmentOrBaudrate_0.TabStop = True
        Me._optSegmentOrBaudrate_0.Tag = "access"
        Me._optSegmentOrBaudrate_0.Text = "Baudrate"
        Me._optSegmentOrBaudrate_0.UseVisualStyleBackColor = False
        Me.fraBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.fraBaudrate.Controls.Add(Me.cmbBaudrate)
        Me.fraBaudrate.Controls.Add(Me.lblBaudrate)
        Me.fraBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraBaudrate, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraBaudrate, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraBaudrate, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraBaudrate, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraBaudrate, CType(1, Short))
        Me.fraBaudrate.Location = New System.Drawing.Point(3, 6)
        Me.fraBaudrate.Name = "fraBaudrate"
        Me.fraBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBaudrate.Size = New System.Drawing.Size(248, 69)
        Me.fraBaudrate.TabIndex = 31
        Me.fraBaudrate.TabStop = False
        Me.fraBaudrate.Text = " "
        Me.cmbBaudrate.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBaudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBaudrate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbKnotenTyp.SetIndex(Me.cmbBaudrate, CType(10, Short))
        Me.cmbKnotenTypSensors.SetIndex(Me.cmbBaudrate, CType(10, Short))
        Me.cmbBaudrate.Items.AddRange(New Object() {"125", "250", "500", "1000"})
        Me.cmbBaudrate.Location = New System.Drawing.Point(31, 30)
        Me.cmbBaudrate.Name = "cmbBaudrate"
        Me.cmbBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBaudrate.Size = New System.Drawing.Size(81, 21)
        Me.cmbBaudrate.TabIndex = 32
        Me.cmbBaudrate.Tag = "access"
        Me.lblBaudrate.AutoSize = True
        Me.lblBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBaudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblBaudrate, CType(8, Short))
        Me.lblReset.SetIndex(Me.lblBaudrate, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblBaudrate, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblBaudrate, CType(3, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblBaudrate, CType(1, Short))
        Me.lblTyp.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblNummer.SetIndex(Me.lblBaudrate, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblTypSensors.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblKnotennummer.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblBaudrate.Location = New System.Drawing.Point(118, 34)
        Me.lblBaudrate.Name = "lblBaudrate"
        Me.lblBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBaudrate.Size = New System.Drawing.Size(38, 13)
        Me.lblBaudrate.TabIndex = 33
        Me.lblBaudrate.Tag = "access"
        Me.lblBaudrate.Text = "kBaud"
        Me.fraSegmente.BackColor = System.Drawing.SystemColors.Control
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_0)
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_5)
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_4)
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_3)
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_2)
        Me.fraSegmente.Controls.Add(Me._txtHZMCANConfig_1)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_0)
        Me.fraSegmente.Controls.Add(Me._lblSegment_0)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_5)
        Me.fraSegmente.Controls.Add(Me._lblSegment_5)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_4)
        Me.fraSegmente.Controls.Add(Me._lblSegment_4)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_3)
        Me.fraSegmente.Controls.Add(Me._lblSegment_3)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_2)
        Me.fraSegmente.Controls.Add(Me._lblSegment_2)
        Me.fraSegmente.Controls.Add(Me._lblSegmentUnit_1)
        Me.fraSegmente.Controls.Add(Me._lblSegment_1)
        Me.fraSegmente.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraSegmente, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraSegmente, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraSegmente, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraSegmente, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraSegmente, CType(1, Short))
        Me.fraSegmente.Location = New System.Drawing.Point(3, 80)
        Me.fraSegmente.Name = "fraSegmente"
        Me.fraSegmente.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSegmente.Size = New System.Drawing.Size(248, 216)
        Me.fraSegmente.TabIndex = 34
        Me.fraSegmente.TabStop = False
        Me.fraSegmente.Text = " "
        Me._txtHZMCANConfig_0.AcceptsReturn = True
        Me._txtHZMCANConfig_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_0, CType(0, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_0, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_0, CType(3, Short))
        Me._txtHZMCANConfig_0.Location = New System.Drawing.Point(176, 25)
        Me._txtHZMCANConfig_0.MaxLength = 0
        Me._txtHZMCANConfig_0.Name = "_txtHZMCANConfig_0"
        Me._txtHZMCANConfig_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_0.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_0.TabIndex = 40
        Me._txtHZMCANConfig_0.Tag = "access"
        Me._txtHZMCANConfig_5.AcceptsReturn = True
        Me._txtHZMCANConfig_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_5, CType(5, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_5, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_5, CType(3, Short))
        Me._txtHZMCANConfig_5.Location = New System.Drawing.Point(176, 150)
        Me._txtHZMCANConfig_5.MaxLength = 0
        Me._txtHZMCANConfig_5.Name = "_txtHZMCANConfig_5"
        Me._txtHZMCANConfig_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_5.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_5.TabIndex = 39
        Me._txtHZMCANConfig_5.Tag = "access"
        Me._txtHZMCANConfig_4.AcceptsReturn = True
        Me._txtHZMCANConfig_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_4, CType(4, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_4, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_4, CType(3, Short))
        Me._txtHZMCANConfig_4.Location = New System.Drawing.Point(176, 125)
        Me._txtHZMCANConfig_4.MaxLength = 0
        Me._txtHZMCANConfig_4.Name = "_txtHZMCANConfig_4"
        Me._txtHZMCANConfig_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_4.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_4.TabIndex = 38
        Me._txtHZMCANConfig_4.Tag = "access"
        Me._txtHZMCANConfig_3.AcceptsReturn = True
        Me._txtHZMCANConfig_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_3, CType(3, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_3, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_3, CType(3, Short))
        Me._txtHZMCANConfig_3.Location = New System.Drawing.Point(176, 100)
        Me._txtHZMCANConfig_3.MaxLength = 0
        Me._txtHZMCANConfig_3.Name = "_txtHZMCANConfig_3"
        Me._txtHZMCANConfig_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_3.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_3.TabIndex = 37
        Me._txtHZMCANConfig_3.Tag = "access"
        Me._txtHZMCANConfig_2.AcceptsReturn = True
        Me._txtHZMCANConfig_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_2, CType(2, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_2, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_2, CType(3, Short))
        Me._txtHZMCANConfig_2.Location = New System.Drawing.Point(176, 75)
        Me._txtHZMCANConfig_2.MaxLength = 0
        Me._txtHZMCANConfig_2.Name = "_txtHZMCANConfig_2"
        Me._txtHZMCANConfig_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_2.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_2.TabIndex = 36
        Me._txtHZMCANConfig_2.Tag = "access"
        Me._txtHZMCANConfig_1.AcceptsReturn = True
        Me._txtHZMCANConfig_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_1, CType(1, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_1, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_1, CType(3, Short))
        Me._txtHZMCANConfig_1.Location = New System.Drawing.Point(176, 50)
        Me._txtHZMCANConfig_1.MaxLength = 0
        Me._txtHZMCANConfig_1.Name = "_txtHZMCANConfig_1"
        Me._txtHZMCANConfig_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_1.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_1.TabIndex = 35
        Me._txtHZMCANConfig_1.Tag = "access"
        Me._lblSegmentUnit_0.AutoSize = True
        Me._lblSegmentUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_0, CType(7, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_0, CType(2, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_0, CType(1, Short))
        Me._lblSegmentUnit_0.Location = New System.Drawing.Point(228, 29)
        Me._lblSegmentUnit_0.Name = "_lblSegmentUnit_0"
        Me._lblSegmentUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_0.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_0.TabIndex = 52
        Me._lblSegmentUnit_0.Tag = "access"
        Me._lblSegmentUnit_0.Text = "s"
        Me._lblSegment_0.AutoSize = True
        Me._lblSegment_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_0, CType(6, Short))
        Me.lblReset.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_0, CType(1, Short))
        Me._lblSegment_0.Location = New System.Drawing.Point(16, 28)
        Me._lblSegment_0.Name = "_lblSegment_0"
        Me._lblSegment_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_0.Size = New System.Drawing.Size(70, 13)
        Me._lblSegment_0.TabIndex = 51
        Me._lblSegment_0.Tag = "access"
        Me._lblSegment_0.Text = "CanPrescaler"
        Me._lblSegmentUnit_5.AutoSize = True
        Me._lblSegmentUnit_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_5, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_5, CType(1, Short))
        Me._lblSegmentUnit_5.Location = New System.Drawing.Point(228, 154)
        Me._lblSegmentUnit_5.Name = "_lblSegmentUnit_5"
        Me._lblSegmentUnit_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_5.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_5.TabIndex = 50
        Me._lblSegmentUnit_5.Tag = "access"
        Me._lblSegmentUnit_5.Text = "s"
        Me._lblSegment_5.AutoSize = True
        Me._lblSegment_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_5, CType(1, Short))
        Me._lblSegment_5.Location = New System.Drawing.Point(16, 153)
        Me._lblSegment_5.Name = "_lblSegment_5"
        Me._lblSegment_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_5.Size = New System.Drawing.Size(90, 13)
        Me._lblSegment_5.TabIndex = 49
        Me._lblSegment_5.Tag = "access"
        Me._lblSegment_5.Text = "CanPropSegment"
        Me._lblSegmentUnit_4.AutoSize = True
        Me._lblSegmentUnit_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_4, CType(4, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_4, CType(1, Short))
        Me._lblSegmentUnit_4.Location = New System.Drawing.Point(227, 129)
        Me._lblSegmentUnit_4.Name = "_lblSegmentUnit_4"
        Me._lblSegmentUnit_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_4.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_4.TabIndex = 48
        Me._lblSegmentUnit_4.Tag = "access"
        Me._lblSegmentUnit_4.Text = "s"
        Me._lblSegment_4.AutoSize = True
        Me._lblSegment_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_4, CType(5, Short))
        Me.lblReset.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_4, CType(1, Short))
        Me._lblSegment_4.Location = New System.Drawing.Point(16, 128)
        Me._lblSegment_4.Name = "_lblSegment_4"
        Me._lblSegment_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_4.Size = New System.Drawing.Size(104, 13)
        Me._lblSegment_4.TabIndex = 47
        Me._lblSegment_4.Tag = "access"
        Me._lblSegment_4.Text = "CanPhaseSegment2"
        Me._lblSegmentUnit_3.AutoSize = True
        Me._lblSegmentUnit_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_3, CType(3, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_3, CType(1, Short))
        Me._lblSegmentUnit_3.Location = New System.Drawing.Point(228, 104)
        Me._lblSegmentUnit_3.Name = "_lblSegmentUnit_3"
        Me._lblSegmentUnit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_3.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_3.TabIndex = 46
        Me._lblSegmentUnit_3.Tag = "access"
        Me._lblSegmentUnit_3.Text = "s"
        Me._lblSegment_3.AutoSize = True
        Me._lblSegment_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_3, CType(4, Short))
        Me.lblReset.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_3, CType(1, Short))
        Me._lblSegment_3.Location = New System.Drawing.Point(16, 103)
        Me._lblSegment_3.Name = "_lblSegment_3"
        Me._lblSegment_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_3.Size = New System.Drawing.Size(104, 13)
        Me._lblSegment_3.TabIndex = 45
        Me._lblSegment_3.Tag = "access"
        Me._lblSegment_3.Text = "CanPhaseSegment1"
        Me._lblSegmentUnit_2.AutoSize = True
        Me._lblSegmentUnit_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_2, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_2, CType(1, Short))
        Me._lblSegmentUnit_2.Location = New System.Drawing.Point(228, 79)
        Me._lblSegmentUnit_2.Name = "_lblSegmentUnit_2"
        Me._lblSegmentUnit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_2.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_2.TabIndex = 44
        Me._lblSegmentUnit_2.Tag = "access"
        Me._lblSegmentUnit_2.Text = "s"
        Me._lblSegment_2.AutoSize = True
        Me._lblSegment_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_2, CType(3, Short))
        Me.lblReset.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_2, CType(1, Short))
        Me._lblSegment_2.Location = New System.Drawing.Point(16, 78)
        Me._lblSegment_2.Name = "_lblSegment_2"
        Me._lblSegment_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_2.Size = New System.Drawing.Size(96, 13)
        Me._lblSegment_2.TabIndex = 43
        Me._lblSegment_2.Tag = "access"
        Me._lblSegment_2.Text = "CanSamplingMode"
        Me._lblSegmentUnit_1.AutoSize = True
        Me._lblSegmentUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegmentUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegmentUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblReset.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegmentUnit_1, CType(1, Short))
        Me._lblSegmentUnit_1.Location = New System.Drawing.Point(228, 54)
        Me._lblSegmentUnit_1.Name = "_lblSegmentUnit_1"
        Me._lblSegmentUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegmentUnit_1.Size = New System.Drawing.Size(12, 13)
        Me._lblSegmentUnit_1.TabIndex = 42
        Me._lblSegmentUnit_1.Tag = "access"
        Me._lblSegmentUnit_1.Text = "s"
        Me._lblSegment_1.AutoSize = True
        Me._lblSegment_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSegment_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSegment_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me._lblSegment_1, CType(2, Short))
        Me.lblReset.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblSendRate.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblTyp.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblNummer.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me._lblSegment_1, CType(1, Short))
        Me._lblSegment_1.Location = New System.Drawing.Point(16, 53)
        Me._lblSegment_1.Name = "_lblSegment_1"
        Me._lblSegment_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSegment_1.Size = New System.Drawing.Size(103, 13)
        Me._lblSegment_1.TabIndex = 41
        Me._lblSegment_1.Tag = "access"
        Me._lblSegment_1.Text = "CanSyncJumpWidth"
        Me.fraConfigGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.fraConfigGeneral.Controls.Add(Me.cmdSetNodeNumber)
        Me.fraConfigGeneral.Controls.Add(Me._txtHZMCANConfig_14)
        Me.fraConfigGeneral.Controls.Add(Me.lblTxNo)
        Me.fraConfigGeneral.Controls.Add(Me._txtHZMCANConfig_7)
        Me.fraConfigGeneral.Controls.Add(Me._txtHZMCANConfig_6)
        Me.fraConfigGeneral.Controls.Add(Me.lblTimeOutDelayUnit)
        Me.fraConfigGeneral.Controls.Add(Me.lblTimeOutDelay)
        Me.fraConfigGeneral.Controls.Add(Me.lblNodeNo)
        Me.fraConfigGeneral.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraConfigGeneral, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraConfigGeneral, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraConfigGeneral, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraConfigGeneral, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraConfigGeneral, CType(1, Short))
        Me.fraConfigGeneral.Location = New System.Drawing.Point(7, 12)
        Me.fraConfigGeneral.Name = "fraConfigGeneral"
        Me.fraConfigGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraConfigGeneral.Size = New System.Drawing.Size(305, 107)
        Me.fraConfigGeneral.TabIndex = 8
        Me.fraConfigGeneral.TabStop = False
        Me.lblColor.SetIndex(Me.cmdSetNodeNumber, CType(5, Short))
        Me.cmdSensor.SetIndex(Me.cmdSetNodeNumber, CType(3, Short))
        Me.cmdSwitch.SetIndex(Me.cmdSetNodeNumber, CType(2, Short))
        Me.cmdSetNodeNumber.Location = New System.Drawing.Point(280, 46)
        Me.cmdSetNodeNumber.Name = "cmdSetNodeNumber"
        Me.cmdSetNodeNumber.Size = New System.Drawing.Size(24, 20)
        Me.cmdSetNodeNumber.TabIndex = 56
        Me.cmdSetNodeNumber.Text = "..."
        Me.cmdSetNodeNumber.UseVisualStyleBackColor = True
        Me.cmdSetNodeNumber.Visible = False
        Me._txtHZMCANConfig_14.AcceptsReturn = True
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_14, CType(14, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_14, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_14, CType(3, Short))
        Me._txtHZMCANConfig_14.Location = New System.Drawing.Point(225, 69)
        Me._txtHZMCANConfig_14.MaxLength = 0
        Me._txtHZMCANConfig_14.Name = "_txtHZMCANConfig_14"
        Me._txtHZMCANConfig_14.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_14.TabIndex = 15
        Me._txtHZMCANConfig_14.Tag = "access"
        Me._txtHZMCANConfig_14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblTxNo.AutoSize = True
        Me.lblSegment.SetIndex(Me.lblTxNo, CType(2, Short))
        Me.lblReset.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblTyp.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblNummer.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me.lblTxNo, CType(1, Short))
        Me.lblTxNo.Location = New System.Drawing.Point(16, 72)
        Me.lblTxNo.Name = "lblTxNo"
        Me.lblTxNo.Size = New System.Drawing.Size(113, 13)
        Me.lblTxNo.TabIndex = 14
        Me.lblTxNo.Tag = "access"
        Me.lblTxNo.Text = "Master-Knotennummer"
        Me._txtHZMCANConfig_7.AcceptsReturn = True
        Me._txtHZMCANConfig_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_7, CType(7, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_7, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_7, CType(3, Short))
        Me._txtHZMCANConfig_7.Location = New System.Drawing.Point(225, 19)
        Me._txtHZMCANConfig_7.MaxLength = 0
        Me._txtHZMCANConfig_7.Name = "_txtHZMCANConfig_7"
        Me._txtHZMCANConfig_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_7.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_7.TabIndex = 10
        Me._txtHZMCANConfig_7.Tag = "access"
        Me._txtHZMCANConfig_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._txtHZMCANConfig_6.AcceptsReturn = True
        Me._txtHZMCANConfig_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtHZMCANConfig_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtHZMCANConfig_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHZMCANConfig.SetIndex(Me._txtHZMCANConfig_6, CType(6, Short))
        Me.txtKnotenNummer.SetIndex(Me._txtHZMCANConfig_6, CType(3, Short))
        Me.txtKnotenNummerSensors.SetIndex(Me._txtHZMCANConfig_6, CType(3, Short))
        Me._txtHZMCANConfig_6.Location = New System.Drawing.Point(225, 44)
        Me._txtHZMCANConfig_6.MaxLength = 0
        Me._txtHZMCANConfig_6.Name = "_txtHZMCANConfig_6"
        Me._txtHZMCANConfig_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtHZMCANConfig_6.Size = New System.Drawing.Size(49, 20)
        Me._txtHZMCANConfig_6.TabIndex = 9
        Me._txtHZMCANConfig_6.Tag = "access"
        Me._txtHZMCANConfig_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblTimeOutDelayUnit.AutoSize = True
        Me.lblTimeOutDelayUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeOutDelayUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeOutDelayUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblTimeOutDelayUnit, CType(7, Short))
        Me.lblReset.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblTyp.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblNummer.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me.lblTimeOutDelayUnit, CType(1, Short))
        Me.lblTimeOutDelayUnit.Location = New System.Drawing.Point(277, 23)
        Me.lblTimeOutDelayUnit.Name = "lblTimeOutDelayUnit"
        Me.lblTimeOutDelayUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeOutDelayUnit.Size = New System.Drawing.Size(12, 13)
        Me.lblTimeOutDelayUnit.TabIndex = 13
        Me.lblTimeOutDelayUnit.Tag = "access"
        Me.lblTimeOutDelayUnit.Text = "s"
        Me.lblTimeOutDelay.AutoSize = True
        Me.lblTimeOutDelay.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeOutDelay.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeOutDelay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblTimeOutDelay, CType(9, Short))
        Me.lblReset.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblTyp.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblNummer.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me.lblTimeOutDelay, CType(1, Short))
        Me.lblTimeOutDelay.Location = New System.Drawing.Point(16, 22)
        Me.lblTimeOutDelay.Name = "lblTimeOutDelay"
        Me.lblTimeOutDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeOutDelay.Size = New System.Drawing.Size(63, 13)
        Me.lblTimeOutDelay.TabIndex = 12
        Me.lblTimeOutDelay.Tag = "access"
        Me.lblTimeOutDelay.Text = "Starttimeout"
        Me.lblNodeNo.AutoSize = True
        Me.lblNodeNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblNodeNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNodeNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblReset.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblSendRate.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblKnotennummerSensors.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblSegmentUnit.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblSendRateUnit.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblTyp.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblNummer.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblNummerSensors.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblTypSensors.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblKnotennummer.SetIndex(Me.lblNodeNo, CType(1, Short))
        Me.lblNodeNo.Location = New System.Drawing.Point(16, 47)
        Me.lblNodeNo.Name = "lblNodeNo"
        Me.lblNodeNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNodeNo.Size = New System.Drawing.Size(78, 13)
        Me.lblNodeNo.TabIndex = 11
        Me.lblNodeNo.Tag = "access"
        Me.lblNodeNo.Text = "Knotennummer"
        Me.fraCANErrors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraCANErrors.BackColor = System.Drawing.SystemColors.Control
        Me.fraCANErrors.Controls.Add(Me.sevErrList)
        Me.fraCANErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraCANErrors, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraCANErrors, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraCANErrors, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraCANErrors, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraCANErrors, CType(1, Short))
        Me.fraCANErrors.Location = New System.Drawing.Point(6, 273)
        Me.fraCANErrors.Name = "fraCANErrors"
        Me.fraCANErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCANErrors.Size = New System.Drawing.Size(713, 223)
        Me.fraCANErrors.TabIndex = 5
        Me.fraCANErrors.TabStop = False
        Me.fraCANErrors.Text = "CAN-Fehler"
        Me.sevErrList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.sevErrList.AllowEditing = False
        Me.sevErrList.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.sevErrList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.sevErrList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sevErrList.ColumnInfo = "2,0,0,0,0,85,Columns:0{Width:193;Name:""Number"";Caption:""Number"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:243;Name:""Name"";Cap" &
    "tion:""Name"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.sevErrList.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.ListBox
        Me.sevErrList.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.sevErrList.ColumnPickerInfo.ShowToolButton = False
        Me.sevErrList.ExtendLastCol = True
        Me.sevErrList.Location = New System.Drawing.Point(9, 19)
        Me.sevErrList.Name = "sevErrList"
        Me.sevErrList.Rows.Count = 1
        Me.sevErrList.Rows.DefaultSize = 17
        Me.sevErrList.Size = New System.Drawing.Size(697, 195)
        Me.sevErrList.TabIndex = 0
        Me.fraNetworkScan.BackColor = System.Drawing.SystemColors.Control
        Me.fraNetworkScan.Controls.Add(Me.sevNetList)
        Me.fraNetworkScan.Controls.Add(Me.fraBedeutung)
        Me.fraNetworkScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraNetworkScan, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraNetworkScan, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraNetworkScan, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraNetworkScan, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraNetworkScan, CType(1, Short))
        Me.fraNetworkScan.Location = New System.Drawing.Point(6, 10)
        Me.fraNetworkScan.Name = "fraNetworkScan"
        Me.fraNetworkScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNetworkScan.Size = New System.Drawing.Size(713, 263)
        Me.fraNetworkScan.TabIndex = 3
        Me.fraNetworkScan.TabStop = False
        Me.fraNetworkScan.Text = "Netzwerk-Status"
        Me.sevNetList.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.sevNetList.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.ListBox
        Me.sevNetList.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.sevNetList.ColumnPickerInfo.ShowToolButton = False
        Me.sevNetList.ExtendLastCol = True
        Me.sevNetList.Location = New System.Drawing.Point(8, 19)
        Me.sevNetList.Name = "sevNetList"
        Me.sevNetList.Rows.Count = 1
        Me.sevNetList.Rows.DefaultSize = 17
        Me.sevNetList.Size = New System.Drawing.Size(697, 180)
        Me.sevNetList.TabIndex = 60
        Me.fraBedeutung.BackColor = System.Drawing.SystemColors.Control
        Me.fraBedeutung.Controls.Add(Me._lblColor_2)
        Me.fraBedeutung.Controls.Add(Me._lblColor_3)
        Me.fraBedeutung.Controls.Add(Me._lblColor_1)
        Me.fraBedeutung.Controls.Add(Me._lblColor_0)
        Me.fraBedeutung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEmpfangen.SetIndex(Me.fraBedeutung, CType(1, Short))
        Me.fraEmpfangenSensors.SetIndex(Me.fraBedeutung, CType(1, Short))
        Me.fraAllValueSensors.SetIndex(Me.fraBedeutung, CType(1, Short))
        Me.fraAllValue.SetIndex(Me.fraBedeutung, CType(1, Short))
        Me.fraHZMCANConfig.SetIndex(Me.fraBedeutung, CType(1, Short))
        Me.fraBedeutung.Location = New System.Drawing.Point(8, 199)
        Me.fraBedeutung.Name = "fraBedeutung"
        Me.fraBedeutung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBedeutung.Size = New System.Drawing.Size(697, 58)
        Me.fraBedeutung.TabIndex = 59
        Me.fraBedeutung.TabStop = False
        Me._lblColor_2.FlatAppearance.BorderSize = 0
        Me._lblColor_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._lblColor_2.Image = CType(resources.GetObject("_lblColor_2.Image"), System.Drawing.Image)
        Me._lblColor_2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.SetIndex(Me._lblColor_2, CType(2, Short))
        Me.cmdSensor.SetIndex(Me._lblColor_2, CType(1, Short))
        Me.cmdSwitch.SetIndex(Me._lblColor_2, CType(9, Short))
        Me._lblColor_2.Location = New System.Drawing.Point(6, 31)
        Me._lblColor_2.Name = "_lblColor_2"
        Me._lblColor_2.Size = New System.Drawing.Size(630, 21)
        Me._lblColor_2.TabIndex = 27
        Me._lblColor_2.TabStop = False
        Me._lblColor_2.Text = "Online (Bitte Reset durchführen um die laufenden Konfigurationen zu übernehmen und" &
    " Netzwerk-Status zu aktualisieren"
        Me._lblColor_2.UseVisualStyleBackColor = True
        Me._lblColor_3.AutoSize = True
        Me._lblColor_3.FlatAppearance.BorderSize = 0
        Me._lblColor_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me._lblColor_3.Image = CType(resources.GetObject("_lblColor_3.Image"), System.Drawing.Image)
    End Sub

End Class
