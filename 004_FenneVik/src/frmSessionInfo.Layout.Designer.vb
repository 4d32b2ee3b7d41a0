Partial Class frmSessionInfo
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me._fraInfo_6 = New System.Windows.Forms.GroupBox
        Me.fraShowCanDevices = New System.Windows.Forms.Panel
        Me.lvwShowCanDevices = New System.Windows.Forms.ListView
        Me._lvwShowCanDevices_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me._lvwShowCanDevices_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me._lvwShowCanDevices_ColumnHeader_3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me._fraInfo_4 = New System.Windows.Forms.GroupBox
        Me._fraAccess_1 = New System.Windows.Forms.Panel
        Me._lstShowHW_1 = New System.Windows.Forms.ListBox
        Me._lblShowSW_1 = New System.Windows.Forms.Label
        Me._lblAccess_1 = New System.Windows.Forms.Label
        Me._lblShowMaxLevel_1 = New System.Windows.Forms.Label
        Me._lblMaxLevel_1 = New System.Windows.Forms.Label
        Me._lblAllowedSWVersion_1 = New System.Windows.Forms.Label
        Me._lblAllowedHWVersion_1 = New System.Windows.Forms.Label
        Me._lblSW_1 = New System.Windows.Forms.Label
        Me._fraAccess_0 = New System.Windows.Forms.Panel
        Me._lstShowHW_0 = New System.Windows.Forms.ListBox
        Me._lblShowSW_0 = New System.Windows.Forms.Label
        Me._lblAccess_0 = New System.Windows.Forms.Label
        Me._lblMaxLevel_0 = New System.Windows.Forms.Label
        Me._lblShowMaxLevel_0 = New System.Windows.Forms.Label
        Me._lblAllowedSWVersion_0 = New System.Windows.Forms.Label
        Me._lblAllowedHWVersion_0 = New System.Windows.Forms.Label
        Me._lblSW_0 = New System.Windows.Forms.Label
        Me._linInfo_1 = New System.Windows.Forms.Label
        Me._linInfo_0 = New System.Windows.Forms.Label
        Me.lblShowExpiryDate = New System.Windows.Forms.Label
        Me.lblExpiryDate = New System.Windows.Forms.Label
        Me.lblIdentifier = New System.Windows.Forms.Label
        Me.lblShowIdentifier = New System.Windows.Forms.Label
        Me.fraDashboard = New System.Windows.Forms.GroupBox
        Me.fraDashboardInfo = New System.Windows.Forms.Panel
        Me.lblDashboardName = New System.Windows.Forms.Label
        Me.lblDBFileVer = New System.Windows.Forms.Label
        Me.lblDBFileVerShow = New System.Windows.Forms.Label
        Me.lblDBFileName = New System.Windows.Forms.Label
        Me.lblDBFileNameShow = New System.Windows.Forms.Label
        Me._fraInfo_3 = New System.Windows.Forms.GroupBox
        Me.lblShowPPFile = New System.Windows.Forms.Label
        Me.oPopUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.lblPPFile = New System.Windows.Forms.Label
        Me.cmdFilesInClipboard = New System.Windows.Forms.Button
        Me.lblShowDateSet = New System.Windows.Forms.Label
        Me.lblShowConfigFile = New System.Windows.Forms.Label
        Me.lblConfigFile = New System.Windows.Forms.Label
        Me.lblDateSet = New System.Windows.Forms.Label
        Me._fraInfo_1 = New System.Windows.Forms.GroupBox
        Me.lblShowSerialNumber = New System.Windows.Forms.Label
        Me.lblSerialNumber = New System.Windows.Forms.Label
        Me.lblShowPPSNumber = New System.Windows.Forms.Label
        Me.lblPPSNumber = New System.Windows.Forms.Label
        Me.lblShowBoardNumber = New System.Windows.Forms.Label
        Me.lblBoardNumber = New System.Windows.Forms.Label
        Me.lblShowHardVersion = New System.Windows.Forms.Label
        Me.lblShowGovSystem = New System.Windows.Forms.Label
        Me.lblShowSoftVersion = New System.Windows.Forms.Label
        Me.lblShowUserSoftVersion = New System.Windows.Forms.Label
        Me.lblShowBootSoftVersion = New System.Windows.Forms.Label
        Me.lblGovSystem = New System.Windows.Forms.Label
        Me.lblHardVersion = New System.Windows.Forms.Label
        Me.lblSoftVersion = New System.Windows.Forms.Label
        Me.lblBootSoftVersion = New System.Windows.Forms.Label
        Me.lblUserSoftVersion = New System.Windows.Forms.Label
        Me._fraInfo_0 = New System.Windows.Forms.GroupBox
        Me.lblShowVersion = New System.Windows.Forms.Label
        Me.lblShowState = New System.Windows.Forms.Label
        Me.lblShowDate = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblDate = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.fraButtons = New System.Windows.Forms.Panel
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me._fraInfo_2 = New System.Windows.Forms.GroupBox
        Me.lblShowBaudrate = New System.Windows.Forms.Label
        Me.lblPort = New System.Windows.Forms.Label
        Me.lblShowPort = New System.Windows.Forms.Label
        Me.lblBaudrate = New System.Windows.Forms.Label
        Me._fraInfo_5 = New System.Windows.Forms.GroupBox
        Me.lblPCNodeNumber = New System.Windows.Forms.Label
        Me.lblNodeNum = New System.Windows.Forms.Label
        Me._lblBaudrateCan_4 = New System.Windows.Forms.Label
        Me._lblBaudrateCan_3 = New System.Windows.Forms.Label
        Me._lblBaudrateCan_2 = New System.Windows.Forms.Label
        Me._lblBaudrateCan_1 = New System.Windows.Forms.Label
        Me._lblBaudrateCan_0 = New System.Windows.Forms.Label
        Me.lblSamplePoint = New System.Windows.Forms.Label
        Me.lblSample = New System.Windows.Forms.Label
        Me.lblTimeSeg2 = New System.Windows.Forms.Label
        Me.lblTimeSeg1 = New System.Windows.Forms.Label
        Me.lblSJW = New System.Windows.Forms.Label
        Me.lblPrescaler = New System.Windows.Forms.Label
        Me.lblCanBaud = New System.Windows.Forms.Label
        Me.lblCanBaudCaption = New System.Windows.Forms.Label
        Me.lblSamplingMode = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.linInfo = New FenneVik.LabelArray
        Me.lblShowSW = New FenneVik.LabelArray
        Me.lblShowMaxLevel = New FenneVik.LabelArray
        Me.lblAccess = New FenneVik.LabelArray
        Me.lblAllowedHWVersion = New FenneVik.LabelArray
        Me.lblAllowedSWVersion = New FenneVik.LabelArray
        Me.lblBaudrateCan = New FenneVik.LabelArray
        Me.lblMaxLevel = New FenneVik.LabelArray
        Me.lblSW = New FenneVik.LabelArray
        Me.fraAccess = New FenneVik.PanelArray
        Me.fraInfo = New FenneVik.GroupBoxArray
        Me._fraInfo_6.SuspendLayout()
        Me.fraShowCanDevices.SuspendLayout()
        Me._fraInfo_4.SuspendLayout()
        Me._fraAccess_1.SuspendLayout()
        Me._fraAccess_0.SuspendLayout()
        Me.fraDashboard.SuspendLayout()
        Me.fraDashboardInfo.SuspendLayout()
        Me._fraInfo_3.SuspendLayout()
        Me.oPopUp.SuspendLayout()
        Me._fraInfo_1.SuspendLayout()
        Me._fraInfo_0.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        Me._fraInfo_2.SuspendLayout()
        Me._fraInfo_5.SuspendLayout()
        Me.SuspendLayout()
        '
        '_fraInfo_6
        '
        Me._fraInfo_6.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_6.Controls.Add(Me.fraShowCanDevices)
        Me._fraInfo_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_6, CType(6, Short))
        Me._fraInfo_6.Location = New System.Drawing.Point(255, 381)
        Me._fraInfo_6.Name = "_fraInfo_6"
        Me._fraInfo_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_6.Size = New System.Drawing.Size(529, 135)
        Me._fraInfo_6.TabIndex = 67
        Me._fraInfo_6.TabStop = False
        Me._fraInfo_6.Text = "Netzteilnehmer"
        '
        'fraShowCanDevices
        '
        Me.fraShowCanDevices.BackColor = System.Drawing.SystemColors.Control
        Me.fraShowCanDevices.Controls.Add(Me.lvwShowCanDevices)
        Me.fraShowCanDevices.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraShowCanDevices.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAccess.SetIndex(Me.fraShowCanDevices, CType(0, Short))
        Me.fraShowCanDevices.Location = New System.Drawing.Point(8, 16)
        Me.fraShowCanDevices.Name = "fraShowCanDevices"
        Me.fraShowCanDevices.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraShowCanDevices.Size = New System.Drawing.Size(497, 113)
        Me.fraShowCanDevices.TabIndex = 71
        Me.fraShowCanDevices.Text = "Frame1"
        '
        'lvwShowCanDevices
        '
        Me.lvwShowCanDevices.BackColor = System.Drawing.SystemColors.Control
        Me.lvwShowCanDevices.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwShowCanDevices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwShowCanDevices_ColumnHeader_1, Me._lvwShowCanDevices_ColumnHeader_2, Me._lvwShowCanDevices_ColumnHeader_3})
        Me.lvwShowCanDevices.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwShowCanDevices.HideSelection = False
        Me.lvwShowCanDevices.Location = New System.Drawing.Point(0, 0)
        Me.lvwShowCanDevices.Name = "lvwShowCanDevices"
        Me.lvwShowCanDevices.Size = New System.Drawing.Size(497, 113)
        Me.lvwShowCanDevices.TabIndex = 72
        Me.lvwShowCanDevices.UseCompatibleStateImageBehavior = False
        Me.lvwShowCanDevices.View = System.Windows.Forms.View.Details
        '
        '_lvwShowCanDevices_ColumnHeader_1
        '
        Me._lvwShowCanDevices_ColumnHeader_1.Text = "Name"
        Me._lvwShowCanDevices_ColumnHeader_1.Width = 212
        '
        '_lvwShowCanDevices_ColumnHeader_2
        '
        Me._lvwShowCanDevices_ColumnHeader_2.Text = "Knoten Nr."
        Me._lvwShowCanDevices_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me._lvwShowCanDevices_ColumnHeader_2.Width = 40
        '
        '_lvwShowCanDevices_ColumnHeader_3
        '
        Me._lvwShowCanDevices_ColumnHeader_3.Text = "Status"
        Me._lvwShowCanDevices_ColumnHeader_3.Width = 170
        '
        '_fraInfo_4
        '
        Me._fraInfo_4.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_4.Controls.Add(Me._fraAccess_1)
        Me._fraInfo_4.Controls.Add(Me._fraAccess_0)
        Me._fraInfo_4.Controls.Add(Me._linInfo_1)
        Me._fraInfo_4.Controls.Add(Me._linInfo_0)
        Me._fraInfo_4.Controls.Add(Me.lblShowExpiryDate)
        Me._fraInfo_4.Controls.Add(Me.lblExpiryDate)
        Me._fraInfo_4.Controls.Add(Me.lblIdentifier)
        Me._fraInfo_4.Controls.Add(Me.lblShowIdentifier)
        Me._fraInfo_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_4, CType(4, Short))
        Me._fraInfo_4.Location = New System.Drawing.Point(256, 8)
        Me._fraInfo_4.Name = "_fraInfo_4"
        Me._fraInfo_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_4.Size = New System.Drawing.Size(531, 367)
        Me._fraInfo_4.TabIndex = 23
        Me._fraInfo_4.TabStop = False
        Me._fraInfo_4.Text = "Dongle"
        '
        '_fraAccess_1
        '
        Me._fraAccess_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraAccess_1.Controls.Add(Me._lstShowHW_1)
        Me._fraAccess_1.Controls.Add(Me._lblShowSW_1)
        Me._fraAccess_1.Controls.Add(Me._lblAccess_1)
        Me._fraAccess_1.Controls.Add(Me._lblShowMaxLevel_1)
        Me._fraAccess_1.Controls.Add(Me._lblMaxLevel_1)
        Me._fraAccess_1.Controls.Add(Me._lblAllowedSWVersion_1)
        Me._fraAccess_1.Controls.Add(Me._lblAllowedHWVersion_1)
        Me._fraAccess_1.Controls.Add(Me._lblSW_1)
        Me._fraAccess_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraAccess_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAccess.SetIndex(Me._fraAccess_1, CType(1, Short))
        Me._fraAccess_1.Location = New System.Drawing.Point(272, 72)
        Me._fraAccess_1.Name = "_fraAccess_1"
        Me._fraAccess_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAccess_1.Size = New System.Drawing.Size(249, 289)
        Me._fraAccess_1.TabIndex = 40
        Me._fraAccess_1.Text = "Zugriffsrechte 2"
        '
        '_lstShowHW_1
        '
        Me._lstShowHW_1.FormattingEnabled = True
        Me._lstShowHW_1.Location = New System.Drawing.Point(5, 121)
        Me._lstShowHW_1.Name = "_lstShowHW_1"
        Me._lstShowHW_1.Size = New System.Drawing.Size(239, 160)
        Me._lstShowHW_1.TabIndex = 50
        '
        '_lblShowSW_1
        '
        Me._lblShowSW_1.AutoSize = True
        Me._lblShowSW_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblShowSW_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblShowSW_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblShowSW_1, CType(1, Short))
        Me._lblShowSW_1.Location = New System.Drawing.Point(16, 72)
        Me._lblShowSW_1.Name = "_lblShowSW_1"
        Me._lblShowSW_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblShowSW_1.Size = New System.Drawing.Size(39, 13)
        Me._lblShowSW_1.TabIndex = 49
        Me._lblShowSW_1.Text = "Label1"
        '
        '_lblAccess_1
        '
        Me._lblAccess_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAccess_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAccess_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAccess_1, CType(1, Short))
        Me._lblAccess_1.Location = New System.Drawing.Point(0, 0)
        Me._lblAccess_1.Name = "_lblAccess_1"
        Me._lblAccess_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAccess_1.Size = New System.Drawing.Size(177, 17)
        Me._lblAccess_1.TabIndex = 47
        Me._lblAccess_1.Text = "Zugriffsrechte 2"
        '
        '_lblShowMaxLevel_1
        '
        Me._lblShowMaxLevel_1.AutoSize = True
        Me._lblShowMaxLevel_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblShowMaxLevel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblShowMaxLevel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblShowMaxLevel_1, CType(1, Short))
        Me._lblShowMaxLevel_1.Location = New System.Drawing.Point(192, 24)
        Me._lblShowMaxLevel_1.Name = "_lblShowMaxLevel_1"
        Me._lblShowMaxLevel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblShowMaxLevel_1.Size = New System.Drawing.Size(29, 13)
        Me._lblShowMaxLevel_1.TabIndex = 45
        Me._lblShowMaxLevel_1.Text = "level"
        Me._lblShowMaxLevel_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblMaxLevel_1
        '
        Me._lblMaxLevel_1.AutoSize = True
        Me._lblMaxLevel_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblMaxLevel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMaxLevel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblMaxLevel_1, CType(1, Short))
        Me._lblMaxLevel_1.Location = New System.Drawing.Point(8, 24)
        Me._lblMaxLevel_1.Name = "_lblMaxLevel_1"
        Me._lblMaxLevel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMaxLevel_1.Size = New System.Drawing.Size(86, 13)
        Me._lblMaxLevel_1.TabIndex = 44
        Me._lblMaxLevel_1.Text = "Maximaler Level:"
        '
        '_lblAllowedSWVersion_1
        '
        Me._lblAllowedSWVersion_1.AutoSize = True
        Me._lblAllowedSWVersion_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAllowedSWVersion_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAllowedSWVersion_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAllowedSWVersion_1, CType(1, Short))
        Me._lblAllowedSWVersion_1.Location = New System.Drawing.Point(8, 46)
        Me._lblAllowedSWVersion_1.Name = "_lblAllowedSWVersion_1"
        Me._lblAllowedSWVersion_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAllowedSWVersion_1.Size = New System.Drawing.Size(99, 13)
        Me._lblAllowedSWVersion_1.TabIndex = 43
        Me._lblAllowedSWVersion_1.Text = "Software-Versionen"
        '
        '_lblAllowedHWVersion_1
        '
        Me._lblAllowedHWVersion_1.AutoSize = True
        Me._lblAllowedHWVersion_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblAllowedHWVersion_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAllowedHWVersion_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAllowedHWVersion_1, CType(1, Short))
        Me._lblAllowedHWVersion_1.Location = New System.Drawing.Point(8, 103)
        Me._lblAllowedHWVersion_1.Name = "_lblAllowedHWVersion_1"
        Me._lblAllowedHWVersion_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAllowedHWVersion_1.Size = New System.Drawing.Size(103, 13)
        Me._lblAllowedHWVersion_1.TabIndex = 42
        Me._lblAllowedHWVersion_1.Text = "Hardware-Versionen"
        '
        '_lblSW_1
        '
        Me._lblSW_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblSW_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblSW_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSW_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblSW_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblSW_1, CType(1, Short))
        Me._lblSW_1.Location = New System.Drawing.Point(8, 64)
        Me._lblSW_1.Name = "_lblSW_1"
        Me._lblSW_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSW_1.Size = New System.Drawing.Size(225, 30)
        Me._lblSW_1.TabIndex = 41
        '
        '_fraAccess_0
        '
        Me._fraAccess_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraAccess_0.Controls.Add(Me._lstShowHW_0)
        Me._fraAccess_0.Controls.Add(Me._lblShowSW_0)
        Me._fraAccess_0.Controls.Add(Me._lblAccess_0)
        Me._fraAccess_0.Controls.Add(Me._lblMaxLevel_0)
        Me._fraAccess_0.Controls.Add(Me._lblShowMaxLevel_0)
        Me._fraAccess_0.Controls.Add(Me._lblAllowedSWVersion_0)
        Me._fraAccess_0.Controls.Add(Me._lblAllowedHWVersion_0)
        Me._fraAccess_0.Controls.Add(Me._lblSW_0)
        Me._fraAccess_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._fraAccess_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAccess.SetIndex(Me._fraAccess_0, CType(0, Short))
        Me._fraAccess_0.Location = New System.Drawing.Point(8, 72)
        Me._fraAccess_0.Name = "_fraAccess_0"
        Me._fraAccess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraAccess_0.Size = New System.Drawing.Size(249, 289)
        Me._fraAccess_0.TabIndex = 34
        Me._fraAccess_0.Text = "Zugriffsrechte 1"
        '
        '_lstShowHW_0
        '
        Me._lstShowHW_0.FormattingEnabled = True
        Me._lstShowHW_0.Location = New System.Drawing.Point(5, 121)
        Me._lstShowHW_0.Name = "_lstShowHW_0"
        Me._lstShowHW_0.Size = New System.Drawing.Size(239, 160)
        Me._lstShowHW_0.TabIndex = 49
        '
        '_lblShowSW_0
        '
        Me._lblShowSW_0.AutoSize = True
        Me._lblShowSW_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblShowSW_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblShowSW_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblShowSW_0, CType(0, Short))
        Me._lblShowSW_0.Location = New System.Drawing.Point(16, 72)
        Me._lblShowSW_0.Name = "_lblShowSW_0"
        Me._lblShowSW_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblShowSW_0.Size = New System.Drawing.Size(39, 13)
        Me._lblShowSW_0.TabIndex = 48
        Me._lblShowSW_0.Text = "Label1"
        '
        '_lblAccess_0
        '
        Me._lblAccess_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAccess_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAccess_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAccess_0, CType(0, Short))
        Me._lblAccess_0.Location = New System.Drawing.Point(8, 0)
        Me._lblAccess_0.Name = "_lblAccess_0"
        Me._lblAccess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAccess_0.Size = New System.Drawing.Size(177, 17)
        Me._lblAccess_0.TabIndex = 46
        Me._lblAccess_0.Text = "Zugriffsrechte 1"
        '
        '_lblMaxLevel_0
        '
        Me._lblMaxLevel_0.AutoSize = True
        Me._lblMaxLevel_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblMaxLevel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblMaxLevel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblMaxLevel_0, CType(0, Short))
        Me._lblMaxLevel_0.Location = New System.Drawing.Point(8, 24)
        Me._lblMaxLevel_0.Name = "_lblMaxLevel_0"
        Me._lblMaxLevel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblMaxLevel_0.Size = New System.Drawing.Size(86, 13)
        Me._lblMaxLevel_0.TabIndex = 39
        Me._lblMaxLevel_0.Text = "Maximaler Level:"
        '
        '_lblShowMaxLevel_0
        '
        Me._lblShowMaxLevel_0.AutoSize = True
        Me._lblShowMaxLevel_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblShowMaxLevel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblShowMaxLevel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblShowMaxLevel_0, CType(0, Short))
        Me._lblShowMaxLevel_0.Location = New System.Drawing.Point(193, 24)
        Me._lblShowMaxLevel_0.Name = "_lblShowMaxLevel_0"
        Me._lblShowMaxLevel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblShowMaxLevel_0.Size = New System.Drawing.Size(29, 13)
        Me._lblShowMaxLevel_0.TabIndex = 38
        Me._lblShowMaxLevel_0.Text = "level"
        Me._lblShowMaxLevel_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblAllowedSWVersion_0
        '
        Me._lblAllowedSWVersion_0.AutoSize = True
        Me._lblAllowedSWVersion_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAllowedSWVersion_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAllowedSWVersion_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAllowedSWVersion_0, CType(0, Short))
        Me._lblAllowedSWVersion_0.Location = New System.Drawing.Point(8, 46)
        Me._lblAllowedSWVersion_0.Name = "_lblAllowedSWVersion_0"
        Me._lblAllowedSWVersion_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAllowedSWVersion_0.Size = New System.Drawing.Size(102, 13)
        Me._lblAllowedSWVersion_0.TabIndex = 37
        Me._lblAllowedSWVersion_0.Text = "Software-Versionen:"
        '
        '_lblAllowedHWVersion_0
        '
        Me._lblAllowedHWVersion_0.AutoSize = True
        Me._lblAllowedHWVersion_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblAllowedHWVersion_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblAllowedHWVersion_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblAllowedHWVersion_0, CType(0, Short))
        Me._lblAllowedHWVersion_0.Location = New System.Drawing.Point(8, 103)
        Me._lblAllowedHWVersion_0.Name = "_lblAllowedHWVersion_0"
        Me._lblAllowedHWVersion_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblAllowedHWVersion_0.Size = New System.Drawing.Size(106, 13)
        Me._lblAllowedHWVersion_0.TabIndex = 36
        Me._lblAllowedHWVersion_0.Text = "Hardware-Versionen:"
        '
        '_lblSW_0
        '
        Me._lblSW_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblSW_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblSW_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblSW_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblSW_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblSW_0, CType(0, Short))
        Me._lblSW_0.Location = New System.Drawing.Point(8, 64)
        Me._lblSW_0.Name = "_lblSW_0"
        Me._lblSW_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblSW_0.Size = New System.Drawing.Size(225, 30)
        Me._lblSW_0.TabIndex = 35
        Me._lblSW_0.Text = " "
        '
        '_linInfo_1
        '
        Me._linInfo_1.BackColor = System.Drawing.Color.White
        Me.lblShowSW.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblSW.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.linInfo.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblAccess.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._linInfo_1, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me._linInfo_1, CType(1, Short))
        Me._linInfo_1.Location = New System.Drawing.Point(265, 72)
        Me._linInfo_1.Name = "_linInfo_1"
        Me._linInfo_1.Size = New System.Drawing.Size(1, 282)
        Me._linInfo_1.TabIndex = 41
        '
        '_linInfo_0
        '
        Me._linInfo_0.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblShowSW.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblSW.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.linInfo.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblAccess.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._linInfo_0, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me._linInfo_0, CType(0, Short))
        Me._linInfo_0.Location = New System.Drawing.Point(264, 72)
        Me._linInfo_0.Name = "_linInfo_0"
        Me._linInfo_0.Size = New System.Drawing.Size(1, 282)
        Me._linInfo_0.TabIndex = 42
        '
        'lblShowExpiryDate
        '
        Me.lblShowExpiryDate.AutoSize = True
        Me.lblShowExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowExpiryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowExpiryDate, CType(3, Short))
        Me.lblShowExpiryDate.Location = New System.Drawing.Point(200, 48)
        Me.lblShowExpiryDate.Name = "lblShowExpiryDate"
        Me.lblShowExpiryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowExpiryDate.Size = New System.Drawing.Size(28, 13)
        Me.lblShowExpiryDate.TabIndex = 27
        Me.lblShowExpiryDate.Text = "date"
        Me.lblShowExpiryDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblShowExpiryDate.Visible = False
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblExpiryDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblExpiryDate, CType(3, Short))
        Me.lblExpiryDate.Location = New System.Drawing.Point(16, 48)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExpiryDate.Size = New System.Drawing.Size(64, 13)
        Me.lblExpiryDate.TabIndex = 26
        Me.lblExpiryDate.Text = "Expiry Date:"
        Me.lblExpiryDate.Visible = False
        '
        'lblIdentifier
        '
        Me.lblIdentifier.AutoSize = True
        Me.lblIdentifier.BackColor = System.Drawing.SystemColors.Control
        Me.lblIdentifier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblIdentifier, CType(2, Short))
        Me.lblIdentifier.Location = New System.Drawing.Point(16, 24)
        Me.lblIdentifier.Name = "lblIdentifier"
        Me.lblIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIdentifier.Size = New System.Drawing.Size(50, 13)
        Me.lblIdentifier.TabIndex = 25
        Me.lblIdentifier.Text = "Identifier:"
        '
        'lblShowIdentifier
        '
        Me.lblShowIdentifier.AutoSize = True
        Me.lblShowIdentifier.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowIdentifier.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowIdentifier, CType(2, Short))
        Me.lblShowIdentifier.Location = New System.Drawing.Point(200, 24)
        Me.lblShowIdentifier.Name = "lblShowIdentifier"
        Me.lblShowIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowIdentifier.Size = New System.Drawing.Size(30, 13)
        Me.lblShowIdentifier.TabIndex = 24
        Me.lblShowIdentifier.Text = "ident"
        Me.lblShowIdentifier.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraDashboard
        '
        Me.fraDashboard.Controls.Add(Me.fraDashboardInfo)
        Me.fraDashboard.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraInfo.SetIndex(Me.fraDashboard, CType(7, Short))
        Me.fraDashboard.Location = New System.Drawing.Point(256, 7)
        Me.fraDashboard.Name = "fraDashboard"
        Me.fraDashboard.Size = New System.Drawing.Size(266, 101)
        Me.fraDashboard.TabIndex = 55
        Me.fraDashboard.TabStop = False
        Me.fraDashboard.Text = "Dashboard"
        Me.fraDashboard.Visible = False
        '
        'fraDashboardInfo
        '
        Me.fraDashboardInfo.Controls.Add(Me.lblDashboardName)
        Me.fraDashboardInfo.Controls.Add(Me.lblDBFileVer)
        Me.fraDashboardInfo.Controls.Add(Me.lblDBFileVerShow)
        Me.fraDashboardInfo.Controls.Add(Me.lblDBFileName)
        Me.fraDashboardInfo.Controls.Add(Me.lblDBFileNameShow)
        Me.fraAccess.SetIndex(Me.fraDashboardInfo, CType(2, Short))
        Me.fraDashboardInfo.Location = New System.Drawing.Point(11, 18)
        Me.fraDashboardInfo.Name = "fraDashboardInfo"
        Me.fraDashboardInfo.Size = New System.Drawing.Size(246, 70)
        Me.fraDashboardInfo.TabIndex = 55
        '
        'lblDashboardName
        '
        Me.lblDashboardName.AutoSize = True
        Me.lblDashboardName.BackColor = System.Drawing.SystemColors.Control
        Me.lblDashboardName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDashboardName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblSW.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.linInfo.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblAccess.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDashboardName, CType(6, Short))
        Me.lblDashboardName.Location = New System.Drawing.Point(-1, 6)
        Me.lblDashboardName.Name = "lblDashboardName"
        Me.lblDashboardName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDashboardName.Size = New System.Drawing.Size(62, 13)
        Me.lblDashboardName.TabIndex = 33
        Me.lblDashboardName.Text = "Dashboard:"
        '
        'lblDBFileVer
        '
        Me.lblDBFileVer.AutoSize = True
        Me.lblDBFileVer.BackColor = System.Drawing.SystemColors.Control
        Me.lblDBFileVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDBFileVer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDBFileVer, CType(5, Short))
        Me.lblDBFileVer.Location = New System.Drawing.Point(-2, 48)
        Me.lblDBFileVer.Name = "lblDBFileVer"
        Me.lblDBFileVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDBFileVer.Size = New System.Drawing.Size(45, 13)
        Me.lblDBFileVer.TabIndex = 32
        Me.lblDBFileVer.Text = "Version:"
        '
        'lblDBFileVerShow
        '
        Me.lblDBFileVerShow.BackColor = System.Drawing.SystemColors.Control
        Me.lblDBFileVerShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDBFileVerShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDBFileVerShow, CType(5, Short))
        Me.lblDBFileVerShow.Location = New System.Drawing.Point(151, 48)
        Me.lblDBFileVerShow.Name = "lblDBFileVerShow"
        Me.lblDBFileVerShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDBFileVerShow.Size = New System.Drawing.Size(92, 13)
        Me.lblDBFileVerShow.TabIndex = 31
        Me.lblDBFileVerShow.Text = "id+date"
        Me.lblDBFileVerShow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblDBFileName
        '
        Me.lblDBFileName.AutoSize = True
        Me.lblDBFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblDBFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDBFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblSW.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.linInfo.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblAccess.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDBFileName, CType(4, Short))
        Me.lblDBFileName.Location = New System.Drawing.Point(-1, 28)
        Me.lblDBFileName.Name = "lblDBFileName"
        Me.lblDBFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDBFileName.Size = New System.Drawing.Size(26, 13)
        Me.lblDBFileName.TabIndex = 30
        Me.lblDBFileName.Text = "File:"
        '
        'lblDBFileNameShow
        '
        Me.lblDBFileNameShow.BackColor = System.Drawing.SystemColors.Control
        Me.lblDBFileNameShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDBFileNameShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblSW.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.linInfo.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblAccess.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDBFileNameShow, CType(4, Short))
        Me.lblDBFileNameShow.Location = New System.Drawing.Point(55, 28)
        Me.lblDBFileNameShow.Name = "lblDBFileNameShow"
        Me.lblDBFileNameShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDBFileNameShow.Size = New System.Drawing.Size(188, 13)
        Me.lblDBFileNameShow.TabIndex = 29
        Me.lblDBFileNameShow.Text = "file"
        Me.lblDBFileNameShow.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_fraInfo_3
        '
        Me._fraInfo_3.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_3.Controls.Add(Me.lblShowPPFile)
        Me._fraInfo_3.Controls.Add(Me.lblPPFile)
        Me._fraInfo_3.Controls.Add(Me.cmdFilesInClipboard)
        Me._fraInfo_3.Controls.Add(Me.lblShowDateSet)
        Me._fraInfo_3.Controls.Add(Me.lblShowConfigFile)
        Me._fraInfo_3.Controls.Add(Me.lblConfigFile)
        Me._fraInfo_3.Controls.Add(Me.lblDateSet)
        Me._fraInfo_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_3, CType(3, Short))
        Me._fraInfo_3.Location = New System.Drawing.Point(8, 518)
        Me._fraInfo_3.Name = "_fraInfo_3"
        Me._fraInfo_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_3.Size = New System.Drawing.Size(666, 130)
        Me._fraInfo_3.TabIndex = 6
        Me._fraInfo_3.TabStop = False
        Me._fraInfo_3.Text = "Parameter"
        '
        'lblShowPPFile
        '
        Me.lblShowPPFile.ContextMenuStrip = Me.oPopUp
        Me.lblShowSW.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowPPFile, CType(3, Short))
        Me.lblShowPPFile.Location = New System.Drawing.Point(157, 72)
        Me.lblShowPPFile.Name = "lblShowPPFile"
        Me.lblShowPPFile.Size = New System.Drawing.Size(498, 27)
        Me.lblShowPPFile.TabIndex = 79
        Me.lblShowPPFile.Text = "Label1"
        Me.lblShowPPFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'oPopUp
        '
        Me.oPopUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile})
        Me.oPopUp.Name = "oPopUp"
        Me.oPopUp.Size = New System.Drawing.Size(122, 26)
        '
        'MenuFile
        '
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Size = New System.Drawing.Size(121, 22)
        Me.MenuFile.Text = "OpenFile"
        '
        'lblPPFile
        '
        Me.lblPPFile.AutoSize = True
        Me.lblPPFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblPPFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPPFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblPPFile, CType(3, Short))
        Me.lblPPFile.Location = New System.Drawing.Point(7, 79)
        Me.lblPPFile.Name = "lblPPFile"
        Me.lblPPFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPPFile.Size = New System.Drawing.Size(53, 13)
        Me.lblPPFile.TabIndex = 78
        Me.lblPPFile.Text = "pp- Datei:"
        '
        'cmdFilesInClipboard
        '
        Me.cmdFilesInClipboard.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cmdFilesInClipboard.AutoSize = True
        Me.cmdFilesInClipboard.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilesInClipboard.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilesInClipboard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFilesInClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFilesInClipboard.Location = New System.Drawing.Point(126, 102)
        Me.cmdFilesInClipboard.Name = "cmdFilesInClipboard"
        Me.cmdFilesInClipboard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFilesInClipboard.Size = New System.Drawing.Size(329, 25)
        Me.cmdFilesInClipboard.TabIndex = 77
        Me.cmdFilesInClipboard.Text = "Sitzungskonfiguration in die Zwischenablage kopieren"
        Me.cmdFilesInClipboard.UseVisualStyleBackColor = False
        '
        'lblShowDateSet
        '
        Me.lblShowSW.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowDateSet, CType(3, Short))
        Me.lblShowDateSet.Location = New System.Drawing.Point(156, 45)
        Me.lblShowDateSet.Name = "lblShowDateSet"
        Me.lblShowDateSet.Size = New System.Drawing.Size(498, 27)
        Me.lblShowDateSet.TabIndex = 76
        Me.lblShowDateSet.Text = "Label1"
        Me.lblShowDateSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShowConfigFile
        '
        Me.lblShowConfigFile.ContextMenuStrip = Me.oPopUp
        Me.lblShowSW.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowConfigFile, CType(3, Short))
        Me.lblShowConfigFile.Location = New System.Drawing.Point(157, 19)
        Me.lblShowConfigFile.Name = "lblShowConfigFile"
        Me.lblShowConfigFile.Size = New System.Drawing.Size(498, 27)
        Me.lblShowConfigFile.TabIndex = 75
        Me.lblShowConfigFile.Text = "Label1"
        Me.lblShowConfigFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfigFile
        '
        Me.lblConfigFile.AutoSize = True
        Me.lblConfigFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblConfigFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblConfigFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblConfigFile, CType(3, Short))
        Me.lblConfigFile.Location = New System.Drawing.Point(6, 26)
        Me.lblConfigFile.Name = "lblConfigFile"
        Me.lblConfigFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblConfigFile.Size = New System.Drawing.Size(100, 13)
        Me.lblConfigFile.TabIndex = 22
        Me.lblConfigFile.Text = "Konfiguration-Datei:"
        '
        'lblDateSet
        '
        Me.lblDateSet.AutoSize = True
        Me.lblDateSet.BackColor = System.Drawing.SystemColors.Control
        Me.lblDateSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblSW.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.linInfo.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblAccess.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDateSet, CType(3, Short))
        Me.lblDateSet.Location = New System.Drawing.Point(6, 52)
        Me.lblDateSet.Name = "lblDateSet"
        Me.lblDateSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateSet.Size = New System.Drawing.Size(58, 13)
        Me.lblDateSet.TabIndex = 21
        Me.lblDateSet.Text = "Datensatz:"
        '
        '_fraInfo_1
        '
        Me._fraInfo_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_1.Controls.Add(Me.lblShowSerialNumber)
        Me._fraInfo_1.Controls.Add(Me.lblSerialNumber)
        Me._fraInfo_1.Controls.Add(Me.lblShowPPSNumber)
        Me._fraInfo_1.Controls.Add(Me.lblPPSNumber)
        Me._fraInfo_1.Controls.Add(Me.lblShowBoardNumber)
        Me._fraInfo_1.Controls.Add(Me.lblBoardNumber)
        Me._fraInfo_1.Controls.Add(Me.lblShowHardVersion)
        Me._fraInfo_1.Controls.Add(Me.lblShowGovSystem)
        Me._fraInfo_1.Controls.Add(Me.lblShowSoftVersion)
        Me._fraInfo_1.Controls.Add(Me.lblShowUserSoftVersion)
        Me._fraInfo_1.Controls.Add(Me.lblShowBootSoftVersion)
        Me._fraInfo_1.Controls.Add(Me.lblGovSystem)
        Me._fraInfo_1.Controls.Add(Me.lblHardVersion)
        Me._fraInfo_1.Controls.Add(Me.lblSoftVersion)
        Me._fraInfo_1.Controls.Add(Me.lblBootSoftVersion)
        Me._fraInfo_1.Controls.Add(Me.lblUserSoftVersion)
        Me._fraInfo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_1, CType(1, Short))
        Me._fraInfo_1.Location = New System.Drawing.Point(9, 95)
        Me._fraInfo_1.Name = "_fraInfo_1"
        Me._fraInfo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_1.Size = New System.Drawing.Size(241, 195)
        Me._fraInfo_1.TabIndex = 4
        Me._fraInfo_1.TabStop = False
        Me._fraInfo_1.Text = "Steuergeret"
        '
        'lblShowSerialNumber
        '
        Me.lblShowSerialNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowSerialNumber, CType(1, Short))
        Me.lblShowSerialNumber.Location = New System.Drawing.Point(142, 172)
        Me.lblShowSerialNumber.Name = "lblShowSerialNumber"
        Me.lblShowSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowSerialNumber.Size = New System.Drawing.Size(92, 13)
        Me.lblShowSerialNumber.TabIndex = 21
        Me.lblShowSerialNumber.Text = "SerialNumber"
        Me.lblShowSerialNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSerialNumber, CType(1, Short))
        Me.lblSerialNumber.Location = New System.Drawing.Point(6, 172)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSerialNumber.Size = New System.Drawing.Size(139, 13)
        Me.lblSerialNumber.TabIndex = 22
        Me.lblSerialNumber.Text = "Seriennummer--Seriendatum"
        '
        'lblShowPPSNumber
        '
        Me.lblShowPPSNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowPPSNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowPPSNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowPPSNumber, CType(1, Short))
        Me.lblShowPPSNumber.Location = New System.Drawing.Point(169, 153)
        Me.lblShowPPSNumber.Name = "lblShowPPSNumber"
        Me.lblShowPPSNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowPPSNumber.Size = New System.Drawing.Size(65, 13)
        Me.lblShowPPSNumber.TabIndex = 19
        Me.lblShowPPSNumber.Text = "PPSNumber"
        Me.lblShowPPSNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPPSNumber
        '
        Me.lblPPSNumber.AutoSize = True
        Me.lblPPSNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblPPSNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPPSNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblPPSNumber, CType(1, Short))
        Me.lblPPSNumber.Location = New System.Drawing.Point(6, 153)
        Me.lblPPSNumber.Name = "lblPPSNumber"
        Me.lblPPSNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPPSNumber.Size = New System.Drawing.Size(70, 13)
        Me.lblPPSNumber.TabIndex = 20
        Me.lblPPSNumber.Text = "PPS-Nummer"
        '
        'lblShowBoardNumber
        '
        Me.lblShowBoardNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowBoardNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowBoardNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowBoardNumber, CType(1, Short))
        Me.lblShowBoardNumber.Location = New System.Drawing.Point(115, 134)
        Me.lblShowBoardNumber.Name = "lblShowBoardNumber"
        Me.lblShowBoardNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowBoardNumber.Size = New System.Drawing.Size(121, 13)
        Me.lblShowBoardNumber.TabIndex = 17
        Me.lblShowBoardNumber.Text = "BoardNumber"
        Me.lblShowBoardNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBoardNumber
        '
        Me.lblBoardNumber.AutoSize = True
        Me.lblBoardNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblBoardNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBoardNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblBoardNumber, CType(1, Short))
        Me.lblBoardNumber.Location = New System.Drawing.Point(6, 134)
        Me.lblBoardNumber.Name = "lblBoardNumber"
        Me.lblBoardNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBoardNumber.Size = New System.Drawing.Size(62, 13)
        Me.lblBoardNumber.TabIndex = 18
        Me.lblBoardNumber.Text = "Platinen-Nr."
        '
        'lblShowHardVersion
        '
        Me.lblShowHardVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowHardVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowHardVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowHardVersion, CType(1, Short))
        Me.lblShowHardVersion.Location = New System.Drawing.Point(139, 58)
        Me.lblShowHardVersion.Name = "lblShowHardVersion"
        Me.lblShowHardVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowHardVersion.Size = New System.Drawing.Size(95, 14)
        Me.lblShowHardVersion.TabIndex = 15
        Me.lblShowHardVersion.Text = "Hardware"
        Me.lblShowHardVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShowGovSystem
        '
        Me.lblShowGovSystem.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowGovSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowGovSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowGovSystem, CType(1, Short))
        Me.lblShowGovSystem.Location = New System.Drawing.Point(79, 14)
        Me.lblShowGovSystem.Name = "lblShowGovSystem"
        Me.lblShowGovSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowGovSystem.Size = New System.Drawing.Size(156, 39)
        Me.lblShowGovSystem.TabIndex = 14
        Me.lblShowGovSystem.Text = "Typ"
        Me.lblShowGovSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblShowSoftVersion
        '
        Me.lblShowSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowSoftVersion, CType(1, Short))
        Me.lblShowSoftVersion.Location = New System.Drawing.Point(157, 77)
        Me.lblShowSoftVersion.Name = "lblShowSoftVersion"
        Me.lblShowSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowSoftVersion.Size = New System.Drawing.Size(76, 13)
        Me.lblShowSoftVersion.TabIndex = 16
        Me.lblShowSoftVersion.Text = "Software"
        Me.lblShowSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShowUserSoftVersion
        '
        Me.lblShowUserSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowUserSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowUserSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowUserSoftVersion, CType(1, Short))
        Me.lblShowUserSoftVersion.Location = New System.Drawing.Point(157, 115)
        Me.lblShowUserSoftVersion.Name = "lblShowUserSoftVersion"
        Me.lblShowUserSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowUserSoftVersion.Size = New System.Drawing.Size(77, 13)
        Me.lblShowUserSoftVersion.TabIndex = 9
        Me.lblShowUserSoftVersion.Text = "User-Software"
        Me.lblShowUserSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShowBootSoftVersion
        '
        Me.lblShowBootSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowBootSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowBootSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowBootSoftVersion, CType(1, Short))
        Me.lblShowBootSoftVersion.Location = New System.Drawing.Point(163, 96)
        Me.lblShowBootSoftVersion.Name = "lblShowBootSoftVersion"
        Me.lblShowBootSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowBootSoftVersion.Size = New System.Drawing.Size(70, 13)
        Me.lblShowBootSoftVersion.TabIndex = 7
        Me.lblShowBootSoftVersion.Text = "Software"
        Me.lblShowBootSoftVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblGovSystem
        '
        Me.lblGovSystem.AutoSize = True
        Me.lblGovSystem.BackColor = System.Drawing.SystemColors.Control
        Me.lblGovSystem.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGovSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblGovSystem, CType(1, Short))
        Me.lblGovSystem.Location = New System.Drawing.Point(6, 26)
        Me.lblGovSystem.Name = "lblGovSystem"
        Me.lblGovSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGovSystem.Size = New System.Drawing.Size(44, 13)
        Me.lblGovSystem.TabIndex = 11
        Me.lblGovSystem.Text = "System:"
        '
        'lblHardVersion
        '
        Me.lblHardVersion.AutoSize = True
        Me.lblHardVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblHardVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHardVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblHardVersion, CType(1, Short))
        Me.lblHardVersion.Location = New System.Drawing.Point(6, 58)
        Me.lblHardVersion.Name = "lblHardVersion"
        Me.lblHardVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHardVersion.Size = New System.Drawing.Size(90, 13)
        Me.lblHardVersion.TabIndex = 13
        Me.lblHardVersion.Text = "Hardwareversion:"
        '
        'lblSoftVersion
        '
        Me.lblSoftVersion.AutoSize = True
        Me.lblSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSoftVersion, CType(1, Short))
        Me.lblSoftVersion.Location = New System.Drawing.Point(6, 77)
        Me.lblSoftVersion.Name = "lblSoftVersion"
        Me.lblSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSoftVersion.Size = New System.Drawing.Size(86, 13)
        Me.lblSoftVersion.TabIndex = 12
        Me.lblSoftVersion.Text = "Softwareversion:"
        '
        'lblBootSoftVersion
        '
        Me.lblBootSoftVersion.AutoSize = True
        Me.lblBootSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblBootSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBootSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblBootSoftVersion, CType(1, Short))
        Me.lblBootSoftVersion.Location = New System.Drawing.Point(6, 96)
        Me.lblBootSoftVersion.Name = "lblBootSoftVersion"
        Me.lblBootSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBootSoftVersion.Size = New System.Drawing.Size(95, 13)
        Me.lblBootSoftVersion.TabIndex = 8
        Me.lblBootSoftVersion.Text = "Bootloaderversion:"
        '
        'lblUserSoftVersion
        '
        Me.lblUserSoftVersion.AutoSize = True
        Me.lblUserSoftVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserSoftVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUserSoftVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblSW.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.linInfo.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblAccess.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblMaxLevel.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblUserSoftVersion, CType(1, Short))
        Me.lblUserSoftVersion.Location = New System.Drawing.Point(6, 115)
        Me.lblUserSoftVersion.Name = "lblUserSoftVersion"
        Me.lblUserSoftVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUserSoftVersion.Size = New System.Drawing.Size(111, 13)
        Me.lblUserSoftVersion.TabIndex = 10
        Me.lblUserSoftVersion.Text = "User-Softwareversion:"
        '
        '_fraInfo_0
        '
        Me._fraInfo_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_0.Controls.Add(Me.lblShowVersion)
        Me._fraInfo_0.Controls.Add(Me.lblShowState)
        Me._fraInfo_0.Controls.Add(Me.lblShowDate)
        Me._fraInfo_0.Controls.Add(Me.lblVersion)
        Me._fraInfo_0.Controls.Add(Me.lblDate)
        Me._fraInfo_0.Controls.Add(Me.lblState)
        Me._fraInfo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_0, CType(0, Short))
        Me._fraInfo_0.Location = New System.Drawing.Point(8, 8)
        Me._fraInfo_0.Name = "_fraInfo_0"
        Me._fraInfo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_0.Size = New System.Drawing.Size(241, 81)
        Me._fraInfo_0.TabIndex = 3
        Me._fraInfo_0.TabStop = False
        Me._fraInfo_0.Text = "FenneVik 2000"
        '
        'lblShowVersion
        '
        Me.lblShowVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowVersion, CType(0, Short))
        Me.lblShowVersion.Location = New System.Drawing.Point(130, 24)
        Me.lblShowVersion.Name = "lblShowVersion"
        Me.lblShowVersion.Size = New System.Drawing.Size(106, 13)
        Me.lblShowVersion.TabIndex = 31
        Me.lblShowVersion.Text = "version"
        Me.lblShowVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShowState
        '
        Me.lblShowState.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblShowState, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowState, CType(0, Short))
        Me.lblShowState.Location = New System.Drawing.Point(129, 62)
        Me.lblShowState.Name = "lblShowState"
        Me.lblShowState.Size = New System.Drawing.Size(106, 13)
        Me.lblShowState.TabIndex = 51
        Me.lblShowState.Text = "Online"
        Me.lblShowState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblShowDate
        '
        Me.lblShowDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowDate, CType(0, Short))
        Me.lblShowDate.Location = New System.Drawing.Point(129, 43)
        Me.lblShowDate.Name = "lblShowDate"
        Me.lblShowDate.Size = New System.Drawing.Size(106, 16)
        Me.lblShowDate.TabIndex = 30
        Me.lblShowDate.Text = "datum"
        Me.lblShowDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblVersion, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblVersion, CType(0, Short))
        Me.lblVersion.Location = New System.Drawing.Point(6, 24)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(114, 13)
        Me.lblVersion.TabIndex = 32
        Me.lblVersion.Text = "FenneVik 2000 Version:"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblDate, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblDate, CType(0, Short))
        Me.lblDate.Location = New System.Drawing.Point(6, 43)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDate.Size = New System.Drawing.Size(41, 13)
        Me.lblDate.TabIndex = 33
        Me.lblDate.Text = "Datum:"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.BackColor = System.Drawing.SystemColors.Control
        Me.lblState.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblState, CType(0, Short))
        Me.lblSW.SetIndex(Me.lblState, CType(0, Short))
        Me.linInfo.SetIndex(Me.lblState, CType(0, Short))
        Me.lblAccess.SetIndex(Me.lblState, CType(0, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblState, CType(0, Short))
        Me.lblMaxLevel.SetIndex(Me.lblState, CType(0, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblState, CType(0, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblState, CType(0, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblState, CType(0, Short))
        Me.lblState.Location = New System.Drawing.Point(6, 62)
        Me.lblState.Name = "lblState"
        Me.lblState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblState.Size = New System.Drawing.Size(40, 13)
        Me.lblState.TabIndex = 50
        Me.lblState.Text = "Status:"
        '
        'fraButtons
        '
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.cmdPrint)
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAccess.SetIndex(Me.fraButtons, CType(2, Short))
        Me.fraButtons.Location = New System.Drawing.Point(677, 582)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(110, 66)
        Me.fraButtons.TabIndex = 2
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(6, 11)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(102, 25)
        Me.cmdPrint.TabIndex = 0
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(6, 41)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(102, 25)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        '_fraInfo_2
        '
        Me._fraInfo_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_2.Controls.Add(Me.lblShowBaudrate)
        Me._fraInfo_2.Controls.Add(Me.lblPort)
        Me._fraInfo_2.Controls.Add(Me.lblShowPort)
        Me._fraInfo_2.Controls.Add(Me.lblBaudrate)
        Me._fraInfo_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_2, CType(2, Short))
        Me._fraInfo_2.Location = New System.Drawing.Point(8, 290)
        Me._fraInfo_2.Name = "_fraInfo_2"
        Me._fraInfo_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_2.Size = New System.Drawing.Size(241, 85)
        Me._fraInfo_2.TabIndex = 5
        Me._fraInfo_2.TabStop = False
        Me._fraInfo_2.Text = "Snittstelle"
        '
        'lblShowBaudrate
        '
        Me.lblShowBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowBaudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowBaudrate, CType(2, Short))
        Me.lblShowBaudrate.Location = New System.Drawing.Point(132, 47)
        Me.lblShowBaudrate.Name = "lblShowBaudrate"
        Me.lblShowBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowBaudrate.Size = New System.Drawing.Size(104, 13)
        Me.lblShowBaudrate.TabIndex = 17
        Me.lblShowBaudrate.Text = "Baudrate"
        Me.lblShowBaudrate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblPort, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblPort, CType(2, Short))
        Me.lblPort.Location = New System.Drawing.Point(7, 21)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort.Size = New System.Drawing.Size(67, 13)
        Me.lblPort.TabIndex = 20
        Me.lblPort.Text = "Schnittstelle:"
        '
        'lblShowPort
        '
        Me.lblShowPort.BackColor = System.Drawing.SystemColors.Control
        Me.lblShowPort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShowPort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblShowPort, CType(2, Short))
        Me.lblShowPort.Location = New System.Drawing.Point(123, 16)
        Me.lblShowPort.Name = "lblShowPort"
        Me.lblShowPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShowPort.Size = New System.Drawing.Size(112, 18)
        Me.lblShowPort.TabIndex = 18
        Me.lblShowPort.Text = "Nr."
        Me.lblShowPort.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblBaudrate
        '
        Me.lblBaudrate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBaudrate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBaudrate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblSW.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.linInfo.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblAccess.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblMaxLevel.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblBaudrate, CType(2, Short))
        Me.lblBaudrate.Location = New System.Drawing.Point(7, 47)
        Me.lblBaudrate.Name = "lblBaudrate"
        Me.lblBaudrate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBaudrate.Size = New System.Drawing.Size(119, 29)
        Me.lblBaudrate.TabIndex = 19
        Me.lblBaudrate.Text = "Baudrate:"
        '
        '_fraInfo_5
        '
        Me._fraInfo_5.BackColor = System.Drawing.SystemColors.Control
        Me._fraInfo_5.Controls.Add(Me.lblPCNodeNumber)
        Me._fraInfo_5.Controls.Add(Me.lblNodeNum)
        Me._fraInfo_5.Controls.Add(Me._lblBaudrateCan_4)
        Me._fraInfo_5.Controls.Add(Me._lblBaudrateCan_3)
        Me._fraInfo_5.Controls.Add(Me._lblBaudrateCan_2)
        Me._fraInfo_5.Controls.Add(Me._lblBaudrateCan_1)
        Me._fraInfo_5.Controls.Add(Me._lblBaudrateCan_0)
        Me._fraInfo_5.Controls.Add(Me.lblSamplePoint)
        Me._fraInfo_5.Controls.Add(Me.lblSample)
        Me._fraInfo_5.Controls.Add(Me.lblTimeSeg2)
        Me._fraInfo_5.Controls.Add(Me.lblTimeSeg1)
        Me._fraInfo_5.Controls.Add(Me.lblSJW)
        Me._fraInfo_5.Controls.Add(Me.lblPrescaler)
        Me._fraInfo_5.Controls.Add(Me.lblCanBaud)
        Me._fraInfo_5.Controls.Add(Me.lblCanBaudCaption)
        Me._fraInfo_5.Controls.Add(Me.lblSamplingMode)
        Me._fraInfo_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInfo.SetIndex(Me._fraInfo_5, CType(5, Short))
        Me._fraInfo_5.Location = New System.Drawing.Point(8, 290)
        Me._fraInfo_5.Name = "_fraInfo_5"
        Me._fraInfo_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraInfo_5.Size = New System.Drawing.Size(241, 226)
        Me._fraInfo_5.TabIndex = 52
        Me._fraInfo_5.TabStop = False
        Me._fraInfo_5.Text = "CAN"
        '
        'lblPCNodeNumber
        '
        Me.lblPCNodeNumber.AutoSize = True
        Me.lblPCNodeNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblPCNodeNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPCNodeNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblPCNodeNumber, CType(5, Short))
        Me.lblPCNodeNumber.Location = New System.Drawing.Point(16, 203)
        Me.lblPCNodeNumber.Name = "lblPCNodeNumber"
        Me.lblPCNodeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPCNodeNumber.Size = New System.Drawing.Size(90, 13)
        Me.lblPCNodeNumber.TabIndex = 70
        Me.lblPCNodeNumber.Text = "PC Node Number"
        '
        'lblNodeNum
        '
        Me.lblNodeNum.AutoSize = True
        Me.lblNodeNum.BackColor = System.Drawing.SystemColors.Control
        Me.lblNodeNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNodeNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblNodeNum, CType(5, Short))
        Me.lblNodeNum.Location = New System.Drawing.Point(157, 203)
        Me.lblNodeNum.Name = "lblNodeNum"
        Me.lblNodeNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNodeNum.Size = New System.Drawing.Size(13, 13)
        Me.lblNodeNum.TabIndex = 69
        Me.lblNodeNum.Text = "0"
        Me.lblNodeNum.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblBaudrateCan_4
        '
        Me._lblBaudrateCan_4.AutoSize = True
        Me._lblBaudrateCan_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblBaudrateCan_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBaudrateCan_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblSW.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.linInfo.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblAccess.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblBaudrateCan_4, CType(4, Short))
        Me._lblBaudrateCan_4.Location = New System.Drawing.Point(156, 155)
        Me._lblBaudrateCan_4.Name = "_lblBaudrateCan_4"
        Me._lblBaudrateCan_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBaudrateCan_4.Size = New System.Drawing.Size(13, 13)
        Me._lblBaudrateCan_4.TabIndex = 66
        Me._lblBaudrateCan_4.Text = "0"
        Me._lblBaudrateCan_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblBaudrateCan_3
        '
        Me._lblBaudrateCan_3.AutoSize = True
        Me._lblBaudrateCan_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblBaudrateCan_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBaudrateCan_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblSW.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.linInfo.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblAccess.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblBaudrateCan_3, CType(4, Short))
        Me._lblBaudrateCan_3.Location = New System.Drawing.Point(156, 131)
        Me._lblBaudrateCan_3.Name = "_lblBaudrateCan_3"
        Me._lblBaudrateCan_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBaudrateCan_3.Size = New System.Drawing.Size(13, 13)
        Me._lblBaudrateCan_3.TabIndex = 65
        Me._lblBaudrateCan_3.Text = "0"
        Me._lblBaudrateCan_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblBaudrateCan_2
        '
        Me._lblBaudrateCan_2.AutoSize = True
        Me._lblBaudrateCan_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblBaudrateCan_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBaudrateCan_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblSW.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.linInfo.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblAccess.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblBaudrateCan_2, CType(4, Short))
        Me._lblBaudrateCan_2.Location = New System.Drawing.Point(156, 107)
        Me._lblBaudrateCan_2.Name = "_lblBaudrateCan_2"
        Me._lblBaudrateCan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBaudrateCan_2.Size = New System.Drawing.Size(13, 13)
        Me._lblBaudrateCan_2.TabIndex = 64
        Me._lblBaudrateCan_2.Text = "0"
        Me._lblBaudrateCan_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblBaudrateCan_1
        '
        Me._lblBaudrateCan_1.AutoSize = True
        Me._lblBaudrateCan_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblBaudrateCan_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBaudrateCan_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblSW.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.linInfo.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblAccess.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblBaudrateCan_1, CType(4, Short))
        Me._lblBaudrateCan_1.Location = New System.Drawing.Point(156, 83)
        Me._lblBaudrateCan_1.Name = "_lblBaudrateCan_1"
        Me._lblBaudrateCan_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBaudrateCan_1.Size = New System.Drawing.Size(13, 13)
        Me._lblBaudrateCan_1.TabIndex = 63
        Me._lblBaudrateCan_1.Text = "0"
        Me._lblBaudrateCan_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lblBaudrateCan_0
        '
        Me._lblBaudrateCan_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblBaudrateCan_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblBaudrateCan_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblSW.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.linInfo.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblAccess.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblBaudrateCan.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblMaxLevel.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblAllowedHWVersion.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblAllowedSWVersion.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me.lblShowMaxLevel.SetIndex(Me._lblBaudrateCan_0, CType(4, Short))
        Me._lblBaudrateCan_0.Location = New System.Drawing.Point(132, 48)
        Me._lblBaudrateCan_0.Name = "_lblBaudrateCan_0"
        Me._lblBaudrateCan_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblBaudrateCan_0.Size = New System.Drawing.Size(104, 13)
        Me._lblBaudrateCan_0.TabIndex = 62
        Me._lblBaudrateCan_0.Text = "0"
        Me._lblBaudrateCan_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSamplePoint
        '
        Me.lblSamplePoint.AutoSize = True
        Me.lblSamplePoint.BackColor = System.Drawing.SystemColors.Control
        Me.lblSamplePoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSamplePoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSamplePoint, CType(5, Short))
        Me.lblSamplePoint.Location = New System.Drawing.Point(156, 179)
        Me.lblSamplePoint.Name = "lblSamplePoint"
        Me.lblSamplePoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSamplePoint.Size = New System.Drawing.Size(13, 13)
        Me.lblSamplePoint.TabIndex = 61
        Me.lblSamplePoint.Text = "0"
        Me.lblSamplePoint.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSample
        '
        Me.lblSample.AutoSize = True
        Me.lblSample.BackColor = System.Drawing.SystemColors.Control
        Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblSample, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSample, CType(5, Short))
        Me.lblSample.Location = New System.Drawing.Point(16, 179)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSample.Size = New System.Drawing.Size(69, 13)
        Me.lblSample.TabIndex = 60
        Me.lblSample.Text = "Sample Point"
        '
        'lblTimeSeg2
        '
        Me.lblTimeSeg2.AutoSize = True
        Me.lblTimeSeg2.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeSeg2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeSeg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblTimeSeg2, CType(5, Short))
        Me.lblTimeSeg2.Location = New System.Drawing.Point(16, 155)
        Me.lblTimeSeg2.Name = "lblTimeSeg2"
        Me.lblTimeSeg2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSeg2.Size = New System.Drawing.Size(84, 13)
        Me.lblTimeSeg2.TabIndex = 59
        Me.lblTimeSeg2.Text = "Time Segment 2"
        '
        'lblTimeSeg1
        '
        Me.lblTimeSeg1.AutoSize = True
        Me.lblTimeSeg1.BackColor = System.Drawing.SystemColors.Control
        Me.lblTimeSeg1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTimeSeg1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblTimeSeg1, CType(5, Short))
        Me.lblTimeSeg1.Location = New System.Drawing.Point(16, 131)
        Me.lblTimeSeg1.Name = "lblTimeSeg1"
        Me.lblTimeSeg1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTimeSeg1.Size = New System.Drawing.Size(84, 13)
        Me.lblTimeSeg1.TabIndex = 58
        Me.lblTimeSeg1.Text = "Time Segment 1"
        '
        'lblSJW
        '
        Me.lblSJW.AutoSize = True
        Me.lblSJW.BackColor = System.Drawing.SystemColors.Control
        Me.lblSJW.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSJW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblSJW, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSJW, CType(5, Short))
        Me.lblSJW.Location = New System.Drawing.Point(16, 83)
        Me.lblSJW.Name = "lblSJW"
        Me.lblSJW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSJW.Size = New System.Drawing.Size(90, 13)
        Me.lblSJW.TabIndex = 57
        Me.lblSJW.Text = "Sync-Jump-Witdh"
        '
        'lblPrescaler
        '
        Me.lblPrescaler.AutoSize = True
        Me.lblPrescaler.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrescaler.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrescaler.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblPrescaler, CType(5, Short))
        Me.lblPrescaler.Location = New System.Drawing.Point(16, 48)
        Me.lblPrescaler.Name = "lblPrescaler"
        Me.lblPrescaler.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrescaler.Size = New System.Drawing.Size(51, 13)
        Me.lblPrescaler.TabIndex = 56
        Me.lblPrescaler.Text = "Prescaler"
        '
        'lblCanBaud
        '
        Me.lblCanBaud.BackColor = System.Drawing.SystemColors.Control
        Me.lblCanBaud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCanBaud.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblCanBaud, CType(5, Short))
        Me.lblCanBaud.Location = New System.Drawing.Point(132, 24)
        Me.lblCanBaud.Name = "lblCanBaud"
        Me.lblCanBaud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCanBaud.Size = New System.Drawing.Size(104, 13)
        Me.lblCanBaud.TabIndex = 55
        Me.lblCanBaud.Text = "0"
        Me.lblCanBaud.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCanBaudCaption
        '
        Me.lblCanBaudCaption.AutoSize = True
        Me.lblCanBaudCaption.BackColor = System.Drawing.SystemColors.Control
        Me.lblCanBaudCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCanBaudCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblCanBaudCaption, CType(5, Short))
        Me.lblCanBaudCaption.Location = New System.Drawing.Point(16, 24)
        Me.lblCanBaudCaption.Name = "lblCanBaudCaption"
        Me.lblCanBaudCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCanBaudCaption.Size = New System.Drawing.Size(50, 13)
        Me.lblCanBaudCaption.TabIndex = 54
        Me.lblCanBaudCaption.Text = "Baudrate"
        '
        'lblSamplingMode
        '
        Me.lblSamplingMode.AutoSize = True
        Me.lblSamplingMode.BackColor = System.Drawing.SystemColors.Control
        Me.lblSamplingMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSamplingMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblShowSW.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblSW.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.linInfo.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblAccess.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblBaudrateCan.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblMaxLevel.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblAllowedHWVersion.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblAllowedSWVersion.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblShowMaxLevel.SetIndex(Me.lblSamplingMode, CType(5, Short))
        Me.lblSamplingMode.Location = New System.Drawing.Point(16, 107)
        Me.lblSamplingMode.Name = "lblSamplingMode"
        Me.lblSamplingMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSamplingMode.Size = New System.Drawing.Size(80, 13)
        Me.lblSamplingMode.TabIndex = 53
        Me.lblSamplingMode.Text = "Sampling Mode"
        '
        'frmSessionInfo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1158, 650)
        Me.Controls.Add(Me._fraInfo_4)
        Me.Controls.Add(Me._fraInfo_3)
        Me.Controls.Add(Me._fraInfo_6)
        Me.Controls.Add(Me._fraInfo_1)
        Me.Controls.Add(Me._fraInfo_0)
        Me.Controls.Add(Me.fraButtons)
        Me.Controls.Add(Me._fraInfo_2)
        Me.Controls.Add(Me.fraDashboard)
        Me.Controls.Add(Me._fraInfo_5)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSessionInfo"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sitzung Info"
        Me._fraInfo_6.ResumeLayout(False)
        Me.fraShowCanDevices.ResumeLayout(False)
        Me._fraInfo_4.ResumeLayout(False)
        Me._fraInfo_4.PerformLayout()
        Me._fraAccess_1.ResumeLayout(False)
        Me._fraAccess_1.PerformLayout()
        Me._fraAccess_0.ResumeLayout(False)
        Me._fraAccess_0.PerformLayout()
        Me.fraDashboard.ResumeLayout(False)
        Me.fraDashboardInfo.ResumeLayout(False)
        Me.fraDashboardInfo.PerformLayout()
        Me._fraInfo_3.ResumeLayout(False)
        Me._fraInfo_3.PerformLayout()
        Me.oPopUp.ResumeLayout(False)
        Me._fraInfo_1.ResumeLayout(False)
        Me._fraInfo_1.PerformLayout()
        Me._fraInfo_0.ResumeLayout(False)
        Me._fraInfo_0.PerformLayout()
        Me.fraButtons.ResumeLayout(False)
        Me._fraInfo_2.ResumeLayout(False)
        Me._fraInfo_2.PerformLayout()
        Me._fraInfo_5.ResumeLayout(False)
        Me._fraInfo_5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
