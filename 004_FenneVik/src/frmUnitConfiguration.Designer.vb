<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUnitConfiguration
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
	Public WithEvents _txtSerialDate_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtSerialDate_0 As System.Windows.Forms.TextBox
	Public WithEvents txtSerialNumber As System.Windows.Forms.TextBox
	Public WithEvents lblSerialDate As System.Windows.Forms.Label
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
	Public WithEvents fraSerien As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnitConfiguration))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraSerien = New System.Windows.Forms.GroupBox()
		Me._txtSerialDate_1 = New System.Windows.Forms.TextBox()
		Me._txtSerialDate_0 = New System.Windows.Forms.TextBox()
		Me.txtSerialNumber = New System.Windows.Forms.TextBox()
		Me.lblSerialDate = New System.Windows.Forms.Label()
		Me.lblSerialNumber = New System.Windows.Forms.Label()
		Me.fraButtons = New System.Windows.Forms.Panel()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.fgUnitConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.txtSerialDate = New FenneVik.TextBoxArray()
		Me.fraSerien.SuspendLayout()
		Me.fraButtons.SuspendLayout()
		CType(Me.fgUnitConfig, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraSerien
		'
		Me.fraSerien.BackColor = System.Drawing.SystemColors.Control
		Me.fraSerien.Controls.Add(Me._txtSerialDate_1)
		Me.fraSerien.Controls.Add(Me._txtSerialDate_0)
		Me.fraSerien.Controls.Add(Me.txtSerialNumber)
		Me.fraSerien.Controls.Add(Me.lblSerialDate)
		Me.fraSerien.Controls.Add(Me.lblSerialNumber)
		Me.fraSerien.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSerien.Location = New System.Drawing.Point(12, 567)
		Me.fraSerien.Name = "fraSerien"
		Me.fraSerien.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSerien.Size = New System.Drawing.Size(241, 70)
		Me.fraSerien.TabIndex = 73
		Me.fraSerien.TabStop = False
		'
		'_txtSerialDate_1
		'
		Me._txtSerialDate_1.AcceptsReturn = True
		Me._txtSerialDate_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_1, Nothing)
		Me._txtSerialDate_1.Location = New System.Drawing.Point(200, 16)
		Me._txtSerialDate_1.MaxLength = 2
		Me._txtSerialDate_1.Name = "_txtSerialDate_1"
		Me._txtSerialDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_1.Size = New System.Drawing.Size(33, 20)
		Me._txtSerialDate_1.TabIndex = 32
		Me._txtSerialDate_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'_txtSerialDate_0
		'
		Me._txtSerialDate_0.AcceptsReturn = True
		Me._txtSerialDate_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_0, Nothing)
		Me._txtSerialDate_0.Location = New System.Drawing.Point(160, 16)
		Me._txtSerialDate_0.MaxLength = 2
		Me._txtSerialDate_0.Name = "_txtSerialDate_0"
		Me._txtSerialDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_0.Size = New System.Drawing.Size(33, 20)
		Me._txtSerialDate_0.TabIndex = 31
		Me._txtSerialDate_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtSerialNumber
		'
		Me.txtSerialNumber.AcceptsReturn = True
		Me.txtSerialNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerialNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSerialDate.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialNumber.Location = New System.Drawing.Point(160, 42)
		Me.txtSerialNumber.MaxLength = 5
		Me.txtSerialNumber.Name = "txtSerialNumber"
		Me.txtSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSerialNumber.Size = New System.Drawing.Size(73, 20)
		Me.txtSerialNumber.TabIndex = 33
		Me.txtSerialNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblSerialDate
		'
		Me.lblSerialDate.AutoSize = True
		Me.lblSerialDate.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSerialDate.Location = New System.Drawing.Point(8, 19)
		Me.lblSerialDate.Name = "lblSerialDate"
		Me.lblSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialDate.Size = New System.Drawing.Size(106, 13)
		Me.lblSerialDate.TabIndex = 75
		Me.lblSerialDate.Text = "Seriendatum (JJ MM)"
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSerialNumber.Location = New System.Drawing.Point(8, 45)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(74, 13)
		Me.lblSerialNumber.TabIndex = 74
		Me.lblSerialNumber.Text = "Seriennummer"
		'
		'fraButtons
		'
		Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
		Me.fraButtons.Controls.Add(Me.cmdOk)
		Me.fraButtons.Controls.Add(Me.cmdCancel)
		Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraButtons.Location = New System.Drawing.Point(589, 567)
		Me.fraButtons.Name = "fraButtons"
		Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraButtons.Size = New System.Drawing.Size(174, 29)
		Me.fraButtons.TabIndex = 36
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(3, 3)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(81, 21)
		Me.cmdOk.TabIndex = 0
		Me.cmdOk.Text = "OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(87, 3)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 21)
		Me.cmdCancel.TabIndex = 1
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'fgUnitConfig
		'
		Me.fgUnitConfig.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.fgUnitConfig.BackColor = System.Drawing.SystemColors.Control
		Me.fgUnitConfig.ColumnInfo = "4,0,0,0,0,95,Columns:"
		Me.fgUnitConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.fgUnitConfig.Location = New System.Drawing.Point(12, 1)
		Me.fgUnitConfig.Name = "fgUnitConfig"
		Me.fgUnitConfig.Rows.Count = 28
		Me.fgUnitConfig.Rows.DefaultSize = 19
		Me.fgUnitConfig.Rows.Fixed = 0
		Me.fgUnitConfig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.fgUnitConfig.Size = New System.Drawing.Size(751, 560)
		Me.fgUnitConfig.StyleInfo = resources.GetString("fgUnitConfig.StyleInfo")
		Me.fgUnitConfig.TabIndex = 74
		Me.fgUnitConfig.Visible = False
		'
		'frmUnitConfiguration
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(777, 641)
		Me.Controls.Add(Me.fgUnitConfig)
		Me.Controls.Add(Me.fraSerien)
		Me.Controls.Add(Me.fraButtons)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUnitConfiguration"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Unit Configuration"
		Me.fraSerien.ResumeLayout(False)
		Me.fraSerien.PerformLayout()
		Me.fraButtons.ResumeLayout(False)
		CType(Me.fgUnitConfig, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents txtSerialDate As FenneVik.TextBoxArray
	Friend WithEvents fgUnitConfig As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
