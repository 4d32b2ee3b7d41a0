<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgLoad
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
	Public WithEvents chkAutoDownload As System.Windows.Forms.CheckBox
	Public WithEvents cmdGetCode As System.Windows.Forms.Button
	Public WithEvents txtCode As System.Windows.Forms.TextBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents lblProgCode As System.Windows.Forms.Label
	Public WithEvents fraProgLoad As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.chkAutoDownload = New System.Windows.Forms.CheckBox()
		Me.fraProgLoad = New System.Windows.Forms.GroupBox()
		Me.cmbProgFile = New C1.Win.C1Input.C1ComboBox()
		Me.cmdGetCode = New System.Windows.Forms.Button()
		Me.txtCode = New System.Windows.Forms.TextBox()
		Me.cmdBrowse = New System.Windows.Forms.Button()
		Me.lblProgCode = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.fraProgl = New System.Windows.Forms.Panel()
		Me.fraProgLoad.SuspendLayout()
		CType(Me.cmbProgFile, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraProgl.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkAutoDownload
		'
		Me.chkAutoDownload.BackColor = System.Drawing.SystemColors.Control
		Me.chkAutoDownload.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAutoDownload.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAutoDownload.Location = New System.Drawing.Point(7, 113)
		Me.chkAutoDownload.Name = "chkAutoDownload"
		Me.chkAutoDownload.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAutoDownload.Size = New System.Drawing.Size(97, 21)
		Me.chkAutoDownload.TabIndex = 6
		Me.chkAutoDownload.Text = "AutoDownload"
		Me.chkAutoDownload.UseVisualStyleBackColor = False
		Me.chkAutoDownload.Visible = False
		'
		'fraProgLoad
		'
		Me.fraProgLoad.BackColor = System.Drawing.SystemColors.Control
		Me.fraProgLoad.Controls.Add(Me.cmbProgFile)
		Me.fraProgLoad.Controls.Add(Me.cmdGetCode)
		Me.fraProgLoad.Controls.Add(Me.txtCode)
		Me.fraProgLoad.Controls.Add(Me.cmdBrowse)
		Me.fraProgLoad.Controls.Add(Me.lblProgCode)
		Me.fraProgLoad.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraProgLoad.Location = New System.Drawing.Point(3, 3)
		Me.fraProgLoad.Name = "fraProgLoad"
		Me.fraProgLoad.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraProgLoad.Size = New System.Drawing.Size(368, 97)
		Me.fraProgLoad.TabIndex = 7
		Me.fraProgLoad.TabStop = False
		Me.fraProgLoad.Text = "Download File"
		'
		'cmbProgFile
		'
		Me.cmbProgFile.AllowSpinLoop = False
		Me.cmbProgFile.AutoSize = False
		Me.cmbProgFile.Cursor = System.Windows.Forms.Cursors.Arrow
		Me.cmbProgFile.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
		Me.cmbProgFile.GapHeight = 0
		Me.cmbProgFile.ImagePadding = New System.Windows.Forms.Padding(0)
		Me.cmbProgFile.Location = New System.Drawing.Point(8, 19)
		Me.cmbProgFile.Name = "cmbProgFile"
		Me.cmbProgFile.ShowTooltip = True
		Me.cmbProgFile.Size = New System.Drawing.Size(354, 18)
		Me.cmbProgFile.TabIndex = 9
		Me.cmbProgFile.Tag = Nothing
		'
		'cmdGetCode
		'
		Me.cmdGetCode.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGetCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGetCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGetCode.Location = New System.Drawing.Point(157, 59)
		Me.cmdGetCode.Name = "cmdGetCode"
		Me.cmdGetCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGetCode.Size = New System.Drawing.Size(100, 25)
		Me.cmdGetCode.TabIndex = 5
		Me.cmdGetCode.Text = "Get Code"
		Me.cmdGetCode.UseVisualStyleBackColor = False
		'
		'txtCode
		'
		Me.txtCode.AcceptsReturn = True
		Me.txtCode.BackColor = System.Drawing.SystemColors.Window
		Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCode.Location = New System.Drawing.Point(8, 64)
		Me.txtCode.MaxLength = 0
		Me.txtCode.Name = "txtCode"
		Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCode.Size = New System.Drawing.Size(69, 20)
		Me.txtCode.TabIndex = 1
		'
		'cmdBrowse
		'
		Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBrowse.Location = New System.Drawing.Point(262, 59)
		Me.cmdBrowse.Name = "cmdBrowse"
		Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBrowse.Size = New System.Drawing.Size(100, 25)
		Me.cmdBrowse.TabIndex = 4
		Me.cmdBrowse.Text = "Browse"
		Me.cmdBrowse.UseVisualStyleBackColor = False
		'
		'lblProgCode
		'
		Me.lblProgCode.AutoSize = True
		Me.lblProgCode.BackColor = System.Drawing.SystemColors.Control
		Me.lblProgCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblProgCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblProgCode.Location = New System.Drawing.Point(8, 48)
		Me.lblProgCode.Name = "lblProgCode"
		Me.lblProgCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblProgCode.Size = New System.Drawing.Size(75, 13)
		Me.lblProgCode.TabIndex = 8
		Me.lblProgCode.Text = "Code Number:"
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(284, 110)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(188, 110)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(81, 25)
		Me.cmdOk.TabIndex = 2
		Me.cmdOk.Text = "Ok"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'fraProgl
		'
		Me.fraProgl.Controls.Add(Me.fraProgLoad)
		Me.fraProgl.Controls.Add(Me.chkAutoDownload)
		Me.fraProgl.Controls.Add(Me.cmdOk)
		Me.fraProgl.Controls.Add(Me.cmdCancel)
		Me.fraProgl.Location = New System.Drawing.Point(0, 1)
		Me.fraProgl.Name = "fraProgl"
		Me.fraProgl.Size = New System.Drawing.Size(374, 144)
		Me.fraProgl.TabIndex = 8
		'
		'frmProgLoad
		'
		Me.AcceptButton = Me.cmdOk
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(378, 155)
		Me.Controls.Add(Me.fraProgl)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.HelpProvider1.SetHelpKeyword(Me, "14070")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(155, 102)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmProgLoad"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Programm in Regler"
		Me.fraProgLoad.ResumeLayout(False)
		Me.fraProgLoad.PerformLayout()
		CType(Me.cmbProgFile, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraProgl.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents fraProgl As System.Windows.Forms.Panel
	Friend WithEvents cmbProgFile As C1.Win.C1Input.C1ComboBox
#End Region
End Class
