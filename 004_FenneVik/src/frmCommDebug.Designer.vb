<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommDebug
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
	Public WithEvents cmdSave As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdStartStopLogging As System.Windows.Forms.Button
	Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents picCommDebug As System.Windows.Forms.Panel
    Public WithEvents lstCommDebug As System.Windows.Forms.ListBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.picCommDebug = New System.Windows.Forms.Panel
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdStartStopLogging = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.lstCommDebug = New System.Windows.Forms.ListBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.picCommDebug.SuspendLayout()
        Me.SuspendLayout()
        '
        'picCommDebug
        '
        Me.picCommDebug.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picCommDebug.BackColor = System.Drawing.SystemColors.Control
        Me.picCommDebug.Controls.Add(Me.cmdSave)
        Me.picCommDebug.Controls.Add(Me.cmdClose)
        Me.picCommDebug.Controls.Add(Me.cmdStartStopLogging)
        Me.picCommDebug.Controls.Add(Me.cmdClear)
        Me.picCommDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.picCommDebug.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picCommDebug.Location = New System.Drawing.Point(0, 228)
        Me.picCommDebug.Name = "picCommDebug"
        Me.picCommDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picCommDebug.Size = New System.Drawing.Size(405, 29)
        Me.picCommDebug.TabIndex = 1
        Me.picCommDebug.TabStop = True
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(172, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(80, 21)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "Save to File"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(256, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(80, 21)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdStartStopLogging
        '
        Me.cmdStartStopLogging.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStopLogging.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStopLogging.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartStopLogging.Location = New System.Drawing.Point(4, 4)
        Me.cmdStartStopLogging.Name = "cmdStartStopLogging"
        Me.cmdStartStopLogging.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStopLogging.Size = New System.Drawing.Size(80, 21)
        Me.cmdStartStopLogging.TabIndex = 3
        Me.cmdStartStopLogging.Text = "Stop Logging"
        Me.cmdStartStopLogging.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(88, 4)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(80, 21)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'lstCommDebug
        '
        Me.lstCommDebug.BackColor = System.Drawing.SystemColors.Window
        Me.lstCommDebug.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCommDebug.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCommDebug.HorizontalScrollbar = True
        Me.lstCommDebug.Location = New System.Drawing.Point(0, 0)
        Me.lstCommDebug.Name = "lstCommDebug"
        Me.lstCommDebug.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCommDebug.Size = New System.Drawing.Size(281, 186)
        Me.lstCommDebug.TabIndex = 0
        '
        'frmCommDebug
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(468, 258)
        Me.Controls.Add(Me.picCommDebug)
        Me.Controls.Add(Me.lstCommDebug)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmCommDebug"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Comm Data Logger"
        Me.picCommDebug.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region 
End Class
