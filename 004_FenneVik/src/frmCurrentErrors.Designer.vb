<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmCurrentErrors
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
	Public WithEvents fraTimeStamp As System.Windows.Forms.GroupBox
	Public WithEvents fraCurrentErrors As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdReset As System.Windows.Forms.Button
	Public WithEvents cmdClearErrors As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurrentErrors))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraTimeStamp = New System.Windows.Forms.GroupBox()
		Me.flxGrdCurrentErrorsTime = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.fraCurrentErrors = New System.Windows.Forms.GroupBox()
		Me.flxGrgCurrentErrors = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.fraButtons = New System.Windows.Forms.Panel()
		Me.cmdPrint = New System.Windows.Forms.Button()
		Me.cmdReset = New System.Windows.Forms.Button()
		Me.cmdClearErrors = New System.Windows.Forms.Button()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.fraTimeStamp.SuspendLayout()
		CType(Me.flxGrdCurrentErrorsTime, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraCurrentErrors.SuspendLayout()
		CType(Me.flxGrgCurrentErrors, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraTimeStamp
		'
		Me.fraTimeStamp.BackColor = System.Drawing.SystemColors.Control
		Me.fraTimeStamp.Controls.Add(Me.flxGrdCurrentErrorsTime)
		Me.fraTimeStamp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTimeStamp.Location = New System.Drawing.Point(2, 206)
		Me.fraTimeStamp.Name = "fraTimeStamp"
		Me.fraTimeStamp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTimeStamp.Size = New System.Drawing.Size(710, 183)
		Me.fraTimeStamp.TabIndex = 5
		Me.fraTimeStamp.TabStop = False
		Me.fraTimeStamp.Text = "Zeitstempel"
		'
		'flxGrdCurrentErrorsTime
		'
		Me.flxGrdCurrentErrorsTime.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.flxGrdCurrentErrorsTime.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.flxGrdCurrentErrorsTime.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxGrdCurrentErrorsTime.Location = New System.Drawing.Point(3, 16)
		Me.flxGrdCurrentErrorsTime.Name = "flxGrdCurrentErrorsTime"
		Me.flxGrdCurrentErrorsTime.Rows.DefaultSize = 19
		Me.flxGrdCurrentErrorsTime.Size = New System.Drawing.Size(704, 164)
		Me.flxGrdCurrentErrorsTime.TabIndex = 11
		'
		'fraCurrentErrors
		'
		Me.fraCurrentErrors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.fraCurrentErrors.BackColor = System.Drawing.SystemColors.Control
		Me.fraCurrentErrors.Controls.Add(Me.flxGrgCurrentErrors)
		Me.fraCurrentErrors.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraCurrentErrors.Location = New System.Drawing.Point(2, 4)
		Me.fraCurrentErrors.Name = "fraCurrentErrors"
		Me.fraCurrentErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraCurrentErrors.Size = New System.Drawing.Size(710, 196)
		Me.fraCurrentErrors.TabIndex = 4
		Me.fraCurrentErrors.TabStop = False
		Me.fraCurrentErrors.Text = "Aktuelle Fehler"
		'
		'flxGrgCurrentErrors
		'
		Me.flxGrgCurrentErrors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.flxGrgCurrentErrors.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.flxGrgCurrentErrors.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxGrgCurrentErrors.Location = New System.Drawing.Point(3, 16)
		Me.flxGrgCurrentErrors.Name = "flxGrgCurrentErrors"
		Me.flxGrgCurrentErrors.Rows.DefaultSize = 19
		Me.flxGrgCurrentErrors.Size = New System.Drawing.Size(704, 177)
		Me.flxGrgCurrentErrors.TabIndex = 10
		'
		'fraButtons
		'
		Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
		Me.fraButtons.Controls.Add(Me.cmdPrint)
		Me.fraButtons.Controls.Add(Me.cmdReset)
		Me.fraButtons.Controls.Add(Me.cmdClearErrors)
		Me.fraButtons.Controls.Add(Me.cmdClose)
		Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraButtons.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraButtons.Location = New System.Drawing.Point(0, 395)
		Me.fraButtons.Name = "fraButtons"
		Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraButtons.Size = New System.Drawing.Size(712, 41)
		Me.fraButtons.TabIndex = 3
		'
		'cmdPrint
		'
		Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrint.Location = New System.Drawing.Point(63, 10)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrint.Size = New System.Drawing.Size(156, 21)
		Me.cmdPrint.TabIndex = 8
		Me.cmdPrint.Text = "Print"
		Me.cmdPrint.UseVisualStyleBackColor = False
		'
		'cmdReset
		'
		Me.cmdReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdReset.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReset.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReset.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReset.Location = New System.Drawing.Point(225, 10)
		Me.cmdReset.Name = "cmdReset"
		Me.cmdReset.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReset.Size = New System.Drawing.Size(156, 21)
		Me.cmdReset.TabIndex = 2
		Me.cmdReset.Text = "Logging Reset"
		Me.cmdReset.UseVisualStyleBackColor = False
		'
		'cmdClearErrors
		'
		Me.cmdClearErrors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClearErrors.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClearErrors.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClearErrors.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClearErrors.Location = New System.Drawing.Point(387, 10)
		Me.cmdClearErrors.Name = "cmdClearErrors"
		Me.cmdClearErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClearErrors.Size = New System.Drawing.Size(156, 21)
		Me.cmdClearErrors.TabIndex = 1
		Me.cmdClearErrors.Text = "Fehler löschen"
		Me.cmdClearErrors.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(549, 10)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(156, 21)
		Me.cmdClose.TabIndex = 0
		Me.cmdClose.Text = "Schließen"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'frmCurrentErrors
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(712, 436)
		Me.Controls.Add(Me.fraTimeStamp)
		Me.Controls.Add(Me.fraCurrentErrors)
		Me.Controls.Add(Me.fraButtons)
		Me.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.HelpProvider1.SetHelpKeyword(Me, "25010")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(218, 160)
		Me.Name = "frmCurrentErrors"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Aktuelle Fehler"
		Me.fraTimeStamp.ResumeLayout(False)
		CType(Me.flxGrdCurrentErrorsTime, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraCurrentErrors.ResumeLayout(False)
		CType(Me.flxGrgCurrentErrors, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraButtons.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents flxGrdCurrentErrorsTime As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flxGrgCurrentErrors As C1.Win.C1FlexGrid.C1FlexGrid
#End Region 
End Class
