<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRecorder
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents cmdClose As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecorder))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblCurves = New System.Windows.Forms.Label()
        Me.lblNoOfCurves = New System.Windows.Forms.Label()
        Me.lblRecFileName = New System.Windows.Forms.Label()
        Me.lblMaxRecTime = New System.Windows.Forms.Label()
        Me.lblRecTimeLimit = New System.Windows.Forms.Label()
        Me.lblScanRateUnit = New System.Windows.Forms.Label()
        Me.lblRecScanRate = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.txtRecTimeBuffer = New System.Windows.Forms.TextBox()
        Me.txtRecScanRate = New System.Windows.Forms.TextBox()
        Me.tabRec = New C1.Win.C1Command.C1DockingTab()
        Me.TabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.fraRec = New System.Windows.Forms.Panel()
        Me.cmdRecorder = New System.Windows.Forms.Button()
        Me.fraFile = New System.Windows.Forms.GroupBox()
        Me.cmdRecBrowse = New System.Windows.Forms.Button()
        Me.fraParams = New System.Windows.Forms.GroupBox()
        Me.picParams = New System.Windows.Forms.Panel()
        Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraComment = New System.Windows.Forms.GroupBox()
        Me.fraOptions = New System.Windows.Forms.GroupBox()
        Me.C1Label1 = New C1.Win.C1Input.C1Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.cmbBufferUnit = New System.Windows.Forms.ComboBox()
        Me.chkRingRec = New System.Windows.Forms.CheckBox()
        Me.chkAutoFileName = New System.Windows.Forms.CheckBox()
        Me.chkBinRec = New System.Windows.Forms.CheckBox()
        CType(Me.tabRec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRec.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.fraRec.SuspendLayout()
        Me.fraFile.SuspendLayout()
        Me.fraParams.SuspendLayout()
        Me.picParams.SuspendLayout()
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraComment.SuspendLayout()
        Me.fraOptions.SuspendLayout()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(318, 614)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(105, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblCurves
        '
        Me.lblCurves.AutoSize = True
        Me.lblCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lblCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCurves.Location = New System.Drawing.Point(6, 52)
        Me.lblCurves.Name = "lblCurves"
        Me.lblCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurves.Size = New System.Drawing.Size(140, 13)
        Me.lblCurves.TabIndex = 63
        Me.lblCurves.Text = "Anzahl der Aufzeichnungen:"
        '
        'lblNoOfCurves
        '
        Me.lblNoOfCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lblNoOfCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoOfCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNoOfCurves.Location = New System.Drawing.Point(181, 52)
        Me.lblNoOfCurves.Name = "lblNoOfCurves"
        Me.lblNoOfCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoOfCurves.Size = New System.Drawing.Size(83, 15)
        Me.lblNoOfCurves.TabIndex = 0
        '
        'lblRecFileName
        '
        Me.lblRecFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecFileName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRecFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecFileName.Location = New System.Drawing.Point(3, 16)
        Me.lblRecFileName.Name = "lblRecFileName"
        Me.lblRecFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecFileName.Size = New System.Drawing.Size(404, 32)
        Me.lblRecFileName.TabIndex = 61
        Me.lblRecFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMaxRecTime
        '
        Me.lblMaxRecTime.AutoSize = True
        Me.lblMaxRecTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblMaxRecTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxRecTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMaxRecTime.Location = New System.Drawing.Point(16, 24)
        Me.lblMaxRecTime.Name = "lblMaxRecTime"
        Me.lblMaxRecTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxRecTime.Size = New System.Drawing.Size(115, 13)
        Me.lblMaxRecTime.TabIndex = 34
        Me.lblMaxRecTime.Text = "Aufzeichnungsumfang:"
        '
        'lblRecTimeLimit
        '
        Me.lblRecTimeLimit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecTimeLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecTimeLimit.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRecTimeLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecTimeLimit.Location = New System.Drawing.Point(277, 16)
        Me.lblRecTimeLimit.Name = "lblRecTimeLimit"
        Me.lblRecTimeLimit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecTimeLimit.Size = New System.Drawing.Size(115, 30)
        Me.lblRecTimeLimit.TabIndex = 33
        Me.lblRecTimeLimit.Text = "( Max. 20000000 s )"
        Me.lblRecTimeLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblScanRateUnit
        '
        Me.lblScanRateUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblScanRateUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblScanRateUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScanRateUnit.Location = New System.Drawing.Point(208, 21)
        Me.lblScanRateUnit.Name = "lblScanRateUnit"
        Me.lblScanRateUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblScanRateUnit.Size = New System.Drawing.Size(25, 13)
        Me.lblScanRateUnit.TabIndex = 2
        Me.lblScanRateUnit.Text = "ms"
        '
        'lblRecScanRate
        '
        Me.lblRecScanRate.AutoSize = True
        Me.lblRecScanRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblRecScanRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRecScanRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRecScanRate.Location = New System.Drawing.Point(14, 21)
        Me.lblRecScanRate.Name = "lblRecScanRate"
        Me.lblRecScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRecScanRate.Size = New System.Drawing.Size(61, 13)
        Me.lblRecScanRate.TabIndex = 0
        Me.lblRecScanRate.Text = "Scan Rate:"
        '
        'txtDescription
        '
        Me.txtDescription.AcceptsReturn = True
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDescription.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDescription.Location = New System.Drawing.Point(8, 16)
        Me.txtDescription.MaxLength = 0
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(393, 49)
        Me.txtDescription.TabIndex = 8
        '
        'txtRecTimeBuffer
        '
        Me.txtRecTimeBuffer.AcceptsReturn = True
        Me.txtRecTimeBuffer.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecTimeBuffer.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecTimeBuffer.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecTimeBuffer.Location = New System.Drawing.Point(150, 18)
        Me.txtRecTimeBuffer.MaxLength = 5
        Me.txtRecTimeBuffer.Name = "txtRecTimeBuffer"
        Me.txtRecTimeBuffer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecTimeBuffer.Size = New System.Drawing.Size(45, 20)
        Me.txtRecTimeBuffer.TabIndex = 0
        Me.txtRecTimeBuffer.Text = "000"
        Me.txtRecTimeBuffer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRecScanRate
        '
        Me.txtRecScanRate.AcceptsReturn = True
        Me.txtRecScanRate.BackColor = System.Drawing.SystemColors.Window
        Me.txtRecScanRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRecScanRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRecScanRate.Location = New System.Drawing.Point(158, 16)
        Me.txtRecScanRate.MaxLength = 0
        Me.txtRecScanRate.Name = "txtRecScanRate"
        Me.txtRecScanRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRecScanRate.Size = New System.Drawing.Size(45, 20)
        Me.txtRecScanRate.TabIndex = 1
        Me.txtRecScanRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tabRec
        '
        Me.tabRec.Controls.Add(Me.TabPage1)
        Me.tabRec.Location = New System.Drawing.Point(8, 4)
        Me.tabRec.Name = "tabRec"
        Me.tabRec.Size = New System.Drawing.Size(427, 604)
        Me.tabRec.TabIndex = 11
        Me.tabRec.TabsSpacing = 0
        Me.tabRec.TabStyle = CType(0, C1.Win.C1Command.TabStyleEnum)
        Me.tabRec.VisualStyle = CType(8, C1.Win.C1Command.VisualStyle)
        Me.tabRec.VisualStyleBase = CType(8, C1.Win.C1Command.VisualStyle)
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.fraRec)
        Me.TabPage1.Location = New System.Drawing.Point(2, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(423, 577)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Recorder 1"
        '
        'fraRec
        '
        Me.fraRec.BackColor = System.Drawing.SystemColors.Control
        Me.fraRec.Controls.Add(Me.cmdRecorder)
        Me.fraRec.Controls.Add(Me.fraFile)
        Me.fraRec.Controls.Add(Me.fraParams)
        Me.fraRec.Controls.Add(Me.fraComment)
        Me.fraRec.Controls.Add(Me.fraOptions)
        Me.fraRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRec.Location = New System.Drawing.Point(2, 6)
        Me.fraRec.Name = "fraRec"
        Me.fraRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRec.Size = New System.Drawing.Size(417, 570)
        Me.fraRec.TabIndex = 31
        Me.fraRec.Text = "Frame1"
        '
        'cmdRecorder
        '
        Me.cmdRecorder.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.cmdRecorder.Location = New System.Drawing.Point(312, 539)
        Me.cmdRecorder.Name = "cmdRecorder"
        Me.cmdRecorder.Size = New System.Drawing.Size(98, 22)
        Me.cmdRecorder.TabIndex = 3
        Me.cmdRecorder.Text = "cmdRecorder"
        Me.cmdRecorder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRecorder.UseVisualStyleBackColor = True
        '
        'fraFile
        '
        Me.fraFile.BackColor = System.Drawing.SystemColors.Control
        Me.fraFile.Controls.Add(Me.cmdRecBrowse)
        Me.fraFile.Controls.Add(Me.lblCurves)
        Me.fraFile.Controls.Add(Me.lblNoOfCurves)
        Me.fraFile.Controls.Add(Me.lblRecFileName)
        Me.fraFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFile.Location = New System.Drawing.Point(0, 0)
        Me.fraFile.Name = "fraFile"
        Me.fraFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFile.Size = New System.Drawing.Size(410, 73)
        Me.fraFile.TabIndex = 0
        Me.fraFile.TabStop = False
        Me.fraFile.Text = "Datei"
        '
        'cmdRecBrowse
        '
        Me.cmdRecBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRecBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRecBrowse.Location = New System.Drawing.Point(304, 44)
        Me.cmdRecBrowse.Name = "cmdRecBrowse"
        Me.cmdRecBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecBrowse.Size = New System.Drawing.Size(97, 23)
        Me.cmdRecBrowse.TabIndex = 0
        Me.cmdRecBrowse.Text = "Browse"
        Me.cmdRecBrowse.UseVisualStyleBackColor = False
        '
        'fraParams
        '
        Me.fraParams.BackColor = System.Drawing.SystemColors.Control
        Me.fraParams.Controls.Add(Me.picParams)
        Me.fraParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraParams.Location = New System.Drawing.Point(0, 231)
        Me.fraParams.Name = "fraParams"
        Me.fraParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraParams.Size = New System.Drawing.Size(410, 220)
        Me.fraParams.TabIndex = 1
        Me.fraParams.TabStop = False
        Me.fraParams.Text = "Parameter"
        '
        'picParams
        '
        Me.picParams.BackColor = System.Drawing.SystemColors.Control
        Me.picParams.Controls.Add(Me.FlxGrd)
        Me.picParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.picParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picParams.Location = New System.Drawing.Point(8, 18)
        Me.picParams.Name = "picParams"
        Me.picParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picParams.Size = New System.Drawing.Size(397, 196)
        Me.picParams.TabIndex = 39
        Me.picParams.Text = "Frame1"
        '
        'FlxGrd
        '
        Me.FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.FlxGrd.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.FlxGrd.Location = New System.Drawing.Point(0, 0)
        Me.FlxGrd.Name = "FlxGrd"
        Me.FlxGrd.Rows.Count = 10
        Me.FlxGrd.Rows.DefaultSize = 19
        Me.FlxGrd.Rows.Fixed = 0
        Me.FlxGrd.Rows.GlyphRow = 0
        Me.FlxGrd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxGrd.Size = New System.Drawing.Size(399, 196)
        Me.FlxGrd.TabIndex = 0
        '
        'fraComment
        '
        Me.fraComment.BackColor = System.Drawing.SystemColors.Control
        Me.fraComment.Controls.Add(Me.txtDescription)
        Me.fraComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraComment.Location = New System.Drawing.Point(0, 457)
        Me.fraComment.Name = "fraComment"
        Me.fraComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraComment.Size = New System.Drawing.Size(410, 75)
        Me.fraComment.TabIndex = 2
        Me.fraComment.TabStop = False
        Me.fraComment.Text = "Comment"
        '
        'fraOptions
        '
        Me.fraOptions.BackColor = System.Drawing.SystemColors.Control
        Me.fraOptions.Controls.Add(Me.C1Label1)
        Me.fraOptions.Controls.Add(Me.Frame1)
        Me.fraOptions.Controls.Add(Me.chkAutoFileName)
        Me.fraOptions.Controls.Add(Me.chkBinRec)
        Me.fraOptions.Controls.Add(Me.txtRecScanRate)
        Me.fraOptions.Controls.Add(Me.lblScanRateUnit)
        Me.fraOptions.Controls.Add(Me.lblRecScanRate)
        Me.fraOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOptions.Location = New System.Drawing.Point(0, 77)
        Me.fraOptions.Name = "fraOptions"
        Me.fraOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOptions.Size = New System.Drawing.Size(410, 151)
        Me.fraOptions.TabIndex = 0
        Me.fraOptions.TabStop = False
        Me.fraOptions.Text = "Options"
        '
        'C1Label1
        '
        Me.C1Label1.AutoSize = True
        Me.C1Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1Label1.Location = New System.Drawing.Point(325, 123)
        Me.C1Label1.Name = "C1Label1"
        Me.C1Label1.Size = New System.Drawing.Size(52, 13)
        Me.C1Label1.TabIndex = 7
        Me.C1Label1.Tag = Nothing
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.cmbBufferUnit)
        Me.Frame1.Controls.Add(Me.chkRingRec)
        Me.Frame1.Controls.Add(Me.txtRecTimeBuffer)
        Me.Frame1.Controls.Add(Me.lblMaxRecTime)
        Me.Frame1.Controls.Add(Me.lblRecTimeLimit)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 43)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(395, 49)
        Me.Frame1.TabIndex = 3
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "        "
        '
        'cmbBufferUnit
        '
        Me.cmbBufferUnit.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBufferUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBufferUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBufferUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBufferUnit.Location = New System.Drawing.Point(199, 18)
        Me.cmbBufferUnit.Name = "cmbBufferUnit"
        Me.cmbBufferUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBufferUnit.Size = New System.Drawing.Size(73, 21)
        Me.cmbBufferUnit.TabIndex = 4
        '
        'chkRingRec
        '
        Me.chkRingRec.AutoSize = True
        Me.chkRingRec.BackColor = System.Drawing.SystemColors.Control
        Me.chkRingRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRingRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRingRec.Location = New System.Drawing.Point(14, 0)
        Me.chkRingRec.Name = "chkRingRec"
        Me.chkRingRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkRingRec.Size = New System.Drawing.Size(101, 17)
        Me.chkRingRec.TabIndex = 0
        Me.chkRingRec.Text = "Ringpuffer activ"
        Me.chkRingRec.UseVisualStyleBackColor = False
        '
        'chkAutoFileName
        '
        Me.chkAutoFileName.AutoSize = True
        Me.chkAutoFileName.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoFileName.Location = New System.Drawing.Point(20, 100)
        Me.chkAutoFileName.Name = "chkAutoFileName"
        Me.chkAutoFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoFileName.Size = New System.Drawing.Size(244, 17)
        Me.chkAutoFileName.TabIndex = 5
        Me.chkAutoFileName.Text = "Recorder-Datei nummer automatisch erweitern"
        Me.chkAutoFileName.UseVisualStyleBackColor = False
        '
        'chkBinRec
        '
        Me.chkBinRec.AutoSize = True
        Me.chkBinRec.BackColor = System.Drawing.SystemColors.Control
        Me.chkBinRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBinRec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBinRec.Location = New System.Drawing.Point(20, 127)
        Me.chkBinRec.Name = "chkBinRec"
        Me.chkBinRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBinRec.Size = New System.Drawing.Size(162, 17)
        Me.chkBinRec.TabIndex = 6
        Me.chkBinRec.Text = "Verschlüsselte Aufzeichnung"
        Me.chkBinRec.UseVisualStyleBackColor = False
        '
        'frmRecorder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(435, 641)
        Me.Controls.Add(Me.tabRec)
        Me.Controls.Add(Me.cmdClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "18000")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(44, 65)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(451, 680)
        Me.MinimumSize = New System.Drawing.Size(451, 646)
        Me.Name = "frmRecorder"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Recoder"
        CType(Me.tabRec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRec.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.fraRec.ResumeLayout(False)
        Me.fraFile.ResumeLayout(False)
        Me.fraFile.PerformLayout()
        Me.fraParams.ResumeLayout(False)
        Me.picParams.ResumeLayout(False)
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraComment.ResumeLayout(False)
        Me.fraComment.PerformLayout()
        Me.fraOptions.ResumeLayout(False)
        Me.fraOptions.PerformLayout()
        CType(Me.C1Label1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents tabRec As C1.Win.C1Command.C1DockingTab
	Friend WithEvents TabPage1 As C1.Win.C1Command.C1DockingTabPage
	Public WithEvents fraRec As System.Windows.Forms.Panel
	Friend WithEvents cmdRecorder As System.Windows.Forms.Button
	Public WithEvents fraFile As System.Windows.Forms.GroupBox
	Public WithEvents cmdRecBrowse As System.Windows.Forms.Button
	Public WithEvents lblCurves As System.Windows.Forms.Label
	Public WithEvents lblNoOfCurves As System.Windows.Forms.Label
	Public WithEvents lblRecFileName As System.Windows.Forms.Label
	Public WithEvents fraParams As System.Windows.Forms.GroupBox
    Public WithEvents picParams As System.Windows.Forms.Panel
    Public WithEvents fraComment As System.Windows.Forms.GroupBox
	Public WithEvents txtDescription As System.Windows.Forms.TextBox
	Public WithEvents fraOptions As System.Windows.Forms.GroupBox
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents cmbBufferUnit As System.Windows.Forms.ComboBox
	Public WithEvents chkRingRec As System.Windows.Forms.CheckBox
	Public WithEvents txtRecTimeBuffer As System.Windows.Forms.TextBox
	Public WithEvents lblMaxRecTime As System.Windows.Forms.Label
	Public WithEvents lblRecTimeLimit As System.Windows.Forms.Label
	Public WithEvents chkAutoFileName As System.Windows.Forms.CheckBox
	Public WithEvents chkBinRec As System.Windows.Forms.CheckBox
	Public WithEvents txtRecScanRate As System.Windows.Forms.TextBox
	Public WithEvents lblScanRateUnit As System.Windows.Forms.Label
    Public WithEvents lblRecScanRate As System.Windows.Forms.Label
    Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1Label1 As C1.Win.C1Input.C1Label
#End Region
End Class
