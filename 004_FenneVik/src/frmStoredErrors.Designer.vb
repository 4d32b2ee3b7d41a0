<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmStoredErrors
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
    Public WithEvents _optAckSelect_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optAckSelect_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optAckSelect_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraErrorACK As System.Windows.Forms.GroupBox
	Public WithEvents lblData As System.Windows.Forms.Label
    Public WithEvents lblTime As System.Windows.Forms.Label
    Public WithEvents fraTime As System.Windows.Forms.GroupBox
    Public WithEvents imgUpDown As System.Windows.Forms.ImageList
    Public WithEvents tmrMain As System.Windows.Forms.Timer
    Public WithEvents cmdErrorACK As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdChangeRatings As System.Windows.Forms.Button
    Public WithEvents cmdClearErrors As System.Windows.Forms.Button
    Public WithEvents cmdActualize As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents fraButtons As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStoredErrors))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraErrorACK = New System.Windows.Forms.GroupBox
        Me._optAckSelect_2 = New System.Windows.Forms.RadioButton
        Me._optAckSelect_1 = New System.Windows.Forms.RadioButton
        Me._optAckSelect_0 = New System.Windows.Forms.RadioButton
        Me.fraTime = New System.Windows.Forms.GroupBox
        Me.lblData = New System.Windows.Forms.Label
        Me.lblTime = New System.Windows.Forms.Label
        Me.imgUpDown = New System.Windows.Forms.ImageList(Me.components)
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.fraButtons = New System.Windows.Forms.Panel
        Me.cmdErrorACK = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdChangeRatings = New System.Windows.Forms.Button
        Me.cmdClearErrors = New System.Windows.Forms.Button
        Me.cmdActualize = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.flxStoreErrors = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.optAckSelect = New FenneVik.RadioButtonArray
        Me.fraErrorACK.SuspendLayout()
        Me.fraTime.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        CType(Me.flxStoreErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraErrorACK
        '
        Me.fraErrorACK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraErrorACK.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrorACK.Controls.Add(Me._optAckSelect_2)
        Me.fraErrorACK.Controls.Add(Me._optAckSelect_1)
        Me.fraErrorACK.Controls.Add(Me._optAckSelect_0)
        Me.fraErrorACK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraErrorACK.Location = New System.Drawing.Point(387, 209)
        Me.fraErrorACK.Name = "fraErrorACK"
        Me.fraErrorACK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrorACK.Size = New System.Drawing.Size(124, 97)
        Me.fraErrorACK.TabIndex = 14
        Me.fraErrorACK.TabStop = False
        Me.fraErrorACK.Text = "Quittierung"
        '
        '_optAckSelect_2
        '
        Me._optAckSelect_2.BackColor = System.Drawing.SystemColors.Control
        Me._optAckSelect_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAckSelect_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAckSelect.SetIndex(Me._optAckSelect_2, Nothing)
        Me._optAckSelect_2.Location = New System.Drawing.Point(8, 72)
        Me._optAckSelect_2.Name = "_optAckSelect_2"
        Me._optAckSelect_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAckSelect_2.Size = New System.Drawing.Size(112, 19)
        Me._optAckSelect_2.TabIndex = 17
        Me._optAckSelect_2.TabStop = True
        Me._optAckSelect_2.Text = "All"
        Me._optAckSelect_2.UseVisualStyleBackColor = False
        '
        '_optAckSelect_1
        '
        Me._optAckSelect_1.BackColor = System.Drawing.SystemColors.Control
        Me._optAckSelect_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAckSelect_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAckSelect.SetIndex(Me._optAckSelect_1, Nothing)
        Me._optAckSelect_1.Location = New System.Drawing.Point(8, 48)
        Me._optAckSelect_1.Name = "_optAckSelect_1"
        Me._optAckSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAckSelect_1.Size = New System.Drawing.Size(112, 18)
        Me._optAckSelect_1.TabIndex = 16
        Me._optAckSelect_1.TabStop = True
        Me._optAckSelect_1.Text = "Selected"
        Me._optAckSelect_1.UseVisualStyleBackColor = False
        '
        '_optAckSelect_0
        '
        Me._optAckSelect_0.BackColor = System.Drawing.SystemColors.Control
        Me._optAckSelect_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAckSelect_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAckSelect.SetIndex(Me._optAckSelect_0, Nothing)
        Me._optAckSelect_0.Location = New System.Drawing.Point(8, 24)
        Me._optAckSelect_0.Name = "_optAckSelect_0"
        Me._optAckSelect_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optAckSelect_0.Size = New System.Drawing.Size(112, 18)
        Me._optAckSelect_0.TabIndex = 15
        Me._optAckSelect_0.TabStop = True
        Me._optAckSelect_0.Text = "Unselected"
        Me._optAckSelect_0.UseVisualStyleBackColor = False
        '
        'fraTime
        '
        Me.fraTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraTime.BackColor = System.Drawing.SystemColors.Control
        Me.fraTime.Controls.Add(Me.lblData)
        Me.fraTime.Controls.Add(Me.lblTime)
        Me.fraTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTime.Location = New System.Drawing.Point(387, 307)
        Me.fraTime.Name = "fraTime"
        Me.fraTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTime.Size = New System.Drawing.Size(124, 65)
        Me.fraTime.TabIndex = 11
        Me.fraTime.TabStop = False
        Me.fraTime.Text = "Betriebsstunden"
        Me.fraTime.Visible = False
        '
        'lblData
        '
        Me.lblData.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblData.BackColor = System.Drawing.SystemColors.Control
        Me.lblData.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblData.Location = New System.Drawing.Point(3, 41)
        Me.lblData.Name = "lblData"
        Me.lblData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblData.Size = New System.Drawing.Size(118, 13)
        Me.lblData.TabIndex = 13
        Me.lblData.Text = "00:00:0000"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTime
        '
        Me.lblTime.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTime.Location = New System.Drawing.Point(3, 20)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTime.Size = New System.Drawing.Size(118, 13)
        Me.lblTime.TabIndex = 12
        Me.lblTime.Text = "00000:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgUpDown
        '
        Me.imgUpDown.ImageStream = CType(resources.GetObject("imgUpDown.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgUpDown.TransparentColor = System.Drawing.Color.Transparent
        Me.imgUpDown.Images.SetKeyName(0, "up")
        Me.imgUpDown.Images.SetKeyName(1, "down")
        '
        'tmrMain
        '
        Me.tmrMain.Interval = 50
        '
        'fraButtons
        '
        Me.fraButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.cmdErrorACK)
        Me.fraButtons.Controls.Add(Me.cmdSave)
        Me.fraButtons.Controls.Add(Me.cmdPrint)
        Me.fraButtons.Controls.Add(Me.cmdChangeRatings)
        Me.fraButtons.Controls.Add(Me.cmdClearErrors)
        Me.fraButtons.Controls.Add(Me.cmdActualize)
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraButtons.Location = New System.Drawing.Point(383, 3)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(128, 171)
        Me.fraButtons.TabIndex = 5
        '
        'cmdErrorACK
        '
        Me.cmdErrorACK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdErrorACK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdErrorACK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdErrorACK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdErrorACK.Location = New System.Drawing.Point(2, 124)
        Me.cmdErrorACK.Name = "cmdErrorACK"
        Me.cmdErrorACK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdErrorACK.Size = New System.Drawing.Size(124, 21)
        Me.cmdErrorACK.TabIndex = 8
        Me.cmdErrorACK.Text = "Quittierung"
        Me.cmdErrorACK.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(2, 52)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(124, 21)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(2, 76)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(124, 21)
        Me.cmdPrint.TabIndex = 6
        Me.cmdPrint.Text = "Speicher drucken"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdChangeRatings
        '
        Me.cmdChangeRatings.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdChangeRatings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeRatings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeRatings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeRatings.Location = New System.Drawing.Point(2, 28)
        Me.cmdChangeRatings.Name = "cmdChangeRatings"
        Me.cmdChangeRatings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeRatings.Size = New System.Drawing.Size(124, 21)
        Me.cmdChangeRatings.TabIndex = 3
        Me.cmdChangeRatings.Text = "Betriebsdaten"
        Me.cmdChangeRatings.UseVisualStyleBackColor = False
        '
        'cmdClearErrors
        '
        Me.cmdClearErrors.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClearErrors.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClearErrors.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearErrors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearErrors.Location = New System.Drawing.Point(2, 100)
        Me.cmdClearErrors.Name = "cmdClearErrors"
        Me.cmdClearErrors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearErrors.Size = New System.Drawing.Size(124, 21)
        Me.cmdClearErrors.TabIndex = 2
        Me.cmdClearErrors.Text = "Speicher löschen"
        Me.cmdClearErrors.UseVisualStyleBackColor = False
        '
        'cmdActualize
        '
        Me.cmdActualize.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdActualize.BackColor = System.Drawing.SystemColors.Control
        Me.cmdActualize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdActualize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdActualize.Location = New System.Drawing.Point(2, 4)
        Me.cmdActualize.Name = "cmdActualize"
        Me.cmdActualize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdActualize.Size = New System.Drawing.Size(124, 21)
        Me.cmdActualize.TabIndex = 1
        Me.cmdActualize.Text = "Aktualisieren"
        Me.cmdActualize.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(2, 148)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(124, 21)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'flxStoreErrors
        '
        Me.flxStoreErrors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flxStoreErrors.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxStoreErrors.ColumnInfo = resources.GetString("flxStoreErrors.ColumnInfo")
        Me.flxStoreErrors.Location = New System.Drawing.Point(5, 7)
        Me.flxStoreErrors.Name = "flxStoreErrors"
        Me.flxStoreErrors.Rows.DefaultSize = 19
        Me.flxStoreErrors.Size = New System.Drawing.Size(374, 361)
        Me.flxStoreErrors.TabIndex = 15
        '
        'frmStoredErrors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(515, 376)
        Me.Controls.Add(Me.flxStoreErrors)
        Me.Controls.Add(Me.fraErrorACK)
        Me.Controls.Add(Me.fraTime)
        Me.Controls.Add(Me.fraButtons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DoubleBuffered = True
        Me.HelpProvider1.SetHelpKeyword(Me, "25020")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(143, 220)
        Me.MinimumSize = New System.Drawing.Size(460, 380)
        Me.Name = "frmStoredErrors"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Fehlerspeicher"
        Me.fraErrorACK.ResumeLayout(False)
        Me.fraTime.ResumeLayout(False)
        Me.fraButtons.ResumeLayout(False)
        CType(Me.flxStoreErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents optAckSelect As FenneVik.RadioButtonArray
    Friend WithEvents flxStoreErrors As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
