<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSetClock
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
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents txtRTCDate As System.Windows.Forms.TextBox
    Public WithEvents txtRTCTime As System.Windows.Forms.TextBox
    Public WithEvents lblRTCDate As System.Windows.Forms.Label
    Public WithEvents lblRTCTime As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.Panel
    Public WithEvents fraRTCTime As System.Windows.Forms.GroupBox
    Public WithEvents cmdSetRTC As System.Windows.Forms.Button
    Public WithEvents tmrSetClock As System.Windows.Forms.Timer
    Public WithEvents txtSystemTime As System.Windows.Forms.TextBox
    Public WithEvents txtSystemDate As System.Windows.Forms.TextBox
    Public WithEvents lblOffset As System.Windows.Forms.Label
    Public WithEvents lblSystemTime As System.Windows.Forms.Label
    Public WithEvents lblSystemDate As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents fraSystemTime As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.fraRTCTime = New System.Windows.Forms.GroupBox()
        Me.Frame2 = New System.Windows.Forms.Panel()
        Me.txtRTCDate = New System.Windows.Forms.TextBox()
        Me.txtRTCTime = New System.Windows.Forms.TextBox()
        Me.lblRTCDate = New System.Windows.Forms.Label()
        Me.lblRTCTime = New System.Windows.Forms.Label()
        Me.cmdSetRTC = New System.Windows.Forms.Button()
        Me.tmrSetClock = New System.Windows.Forms.Timer(components)
        Me.fraSystemTime = New System.Windows.Forms.GroupBox()
        Me.Frame1 = New System.Windows.Forms.Panel()
        Me.txtOffset = New System.Windows.Forms.TextBox()
        Me.txtSystemTime = New System.Windows.Forms.TextBox()
        Me.txtSystemDate = New System.Windows.Forms.TextBox()
        Me.lblOffset = New System.Windows.Forms.Label()
        Me.lblSystemTime = New System.Windows.Forms.Label()
        Me.lblSystemDate = New System.Windows.Forms.Label()
        Me.updownOffset = New System.Windows.Forms.NumericUpDown()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.fraRTCTime.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.fraSystemTime.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.updownOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(8, 164)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(108, 24)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'fraRTCTime
        '
        Me.fraRTCTime.BackColor = System.Drawing.SystemColors.Control
        Me.fraRTCTime.Controls.Add(Me.Frame2)
        Me.fraRTCTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRTCTime.Location = New System.Drawing.Point(289, 8)
        Me.fraRTCTime.Name = "fraRTCTime"
        Me.fraRTCTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRTCTime.Size = New System.Drawing.Size(250, 110)
        Me.fraRTCTime.TabIndex = 4
        Me.fraRTCTime.TabStop = False
        Me.fraRTCTime.Text = "RTC Time"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.txtRTCDate)
        Me.Frame2.Controls.Add(Me.txtRTCTime)
        Me.Frame2.Controls.Add(Me.lblRTCDate)
        Me.Frame2.Controls.Add(Me.lblRTCTime)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Enabled = False
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(6, 24)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(237, 81)
        Me.Frame2.TabIndex = 12
        '
        'txtRTCDate
        '
        Me.txtRTCDate.AcceptsReturn = True
        Me.txtRTCDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtRTCDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRTCDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRTCDate.Location = New System.Drawing.Point(96, 0)
        Me.txtRTCDate.MaxLength = 10
        Me.txtRTCDate.Name = "txtRTCDate"
        Me.txtRTCDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRTCDate.Size = New System.Drawing.Size(137, 20)
        Me.txtRTCDate.TabIndex = 14
        Me.txtRTCDate.Text = "2000-12-31"
        Me.txtRTCDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRTCTime
        '
        Me.txtRTCTime.AcceptsReturn = True
        Me.txtRTCTime.BackColor = System.Drawing.SystemColors.Control
        Me.txtRTCTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRTCTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRTCTime.Location = New System.Drawing.Point(96, 40)
        Me.txtRTCTime.MaxLength = 8
        Me.txtRTCTime.Name = "txtRTCTime"
        Me.txtRTCTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRTCTime.Size = New System.Drawing.Size(137, 20)
        Me.txtRTCTime.TabIndex = 13
        Me.txtRTCTime.Text = "00:00:00"
        Me.txtRTCTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRTCDate
        '
        Me.lblRTCDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblRTCDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRTCDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRTCDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRTCDate.Location = New System.Drawing.Point(0, 0)
        Me.lblRTCDate.Name = "lblRTCDate"
        Me.lblRTCDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRTCDate.Size = New System.Drawing.Size(95, 32)
        Me.lblRTCDate.TabIndex = 16
        Me.lblRTCDate.Text = "Date:"
        '
        'lblRTCTime
        '
        Me.lblRTCTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblRTCTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRTCTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRTCTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRTCTime.Location = New System.Drawing.Point(0, 40)
        Me.lblRTCTime.Name = "lblRTCTime"
        Me.lblRTCTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRTCTime.Size = New System.Drawing.Size(95, 32)
        Me.lblRTCTime.TabIndex = 15
        Me.lblRTCTime.Text = "Time:"
        '
        'cmdSetRTC
        '
        Me.cmdSetRTC.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetRTC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetRTC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetRTC.Location = New System.Drawing.Point(289, 119)
        Me.cmdSetRTC.Name = "cmdSetRTC"
        Me.cmdSetRTC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSetRTC.Size = New System.Drawing.Size(250, 36)
        Me.cmdSetRTC.TabIndex = 2
        Me.cmdSetRTC.Text = "Set RTC-Time"
        Me.cmdSetRTC.UseVisualStyleBackColor = False
        '
        'tmrSetClock
        '
        Me.tmrSetClock.Interval = 1000
        '
        'fraSystemTime
        '
        Me.fraSystemTime.BackColor = System.Drawing.SystemColors.Control
        Me.fraSystemTime.Controls.Add(Me.Frame1)
        Me.fraSystemTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSystemTime.Location = New System.Drawing.Point(2, 8)
        Me.fraSystemTime.Name = "fraSystemTime"
        Me.fraSystemTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSystemTime.Size = New System.Drawing.Size(281, 147)
        Me.fraSystemTime.TabIndex = 3
        Me.fraSystemTime.TabStop = False
        Me.fraSystemTime.Text = "System Time"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtOffset)
        Me.Frame1.Controls.Add(Me.txtSystemTime)
        Me.Frame1.Controls.Add(Me.txtSystemDate)
        Me.Frame1.Controls.Add(Me.lblOffset)
        Me.Frame1.Controls.Add(Me.lblSystemTime)
        Me.Frame1.Controls.Add(Me.lblSystemDate)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Enabled = False
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 24)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(267, 117)
        Me.Frame1.TabIndex = 5
        '
        'txtOffset
        '
        Me.txtOffset.Location = New System.Drawing.Point(125, 80)
        Me.txtOffset.Name = "txtOffset"
        Me.txtOffset.Size = New System.Drawing.Size(118, 20)
        Me.txtOffset.TabIndex = 5
        Me.txtOffset.Text = "00:00"
        Me.txtOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSystemTime
        '
        Me.txtSystemTime.AcceptsReturn = True
        Me.txtSystemTime.BackColor = System.Drawing.SystemColors.Control
        Me.txtSystemTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSystemTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSystemTime.Location = New System.Drawing.Point(122, 40)
        Me.txtSystemTime.MaxLength = 8
        Me.txtSystemTime.Name = "txtSystemTime"
        Me.txtSystemTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSystemTime.Size = New System.Drawing.Size(137, 20)
        Me.txtSystemTime.TabIndex = 7
        Me.txtSystemTime.Text = "00:00:00"
        Me.txtSystemTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSystemDate
        '
        Me.txtSystemDate.AcceptsReturn = True
        Me.txtSystemDate.BackColor = System.Drawing.SystemColors.Control
        Me.txtSystemDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSystemDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSystemDate.Location = New System.Drawing.Point(122, 0)
        Me.txtSystemDate.MaxLength = 10
        Me.txtSystemDate.Name = "txtSystemDate"
        Me.txtSystemDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSystemDate.Size = New System.Drawing.Size(137, 20)
        Me.txtSystemDate.TabIndex = 6
        Me.txtSystemDate.Text = "2000-12-31"
        Me.txtSystemDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOffset
        '
        Me.lblOffset.BackColor = System.Drawing.SystemColors.Control
        Me.lblOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOffset.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOffset.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOffset.Location = New System.Drawing.Point(0, 80)
        Me.lblOffset.Name = "lblOffset"
        Me.lblOffset.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOffset.Size = New System.Drawing.Size(119, 32)
        Me.lblOffset.TabIndex = 11
        Me.lblOffset.Text = "Offset:"
        '
        'lblSystemTime
        '
        Me.lblSystemTime.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystemTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSystemTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystemTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystemTime.Location = New System.Drawing.Point(0, 40)
        Me.lblSystemTime.Name = "lblSystemTime"
        Me.lblSystemTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystemTime.Size = New System.Drawing.Size(119, 32)
        Me.lblSystemTime.TabIndex = 10
        Me.lblSystemTime.Text = "Time:"
        '
        'lblSystemDate
        '
        Me.lblSystemDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblSystemDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSystemDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSystemDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSystemDate.Location = New System.Drawing.Point(0, 0)
        Me.lblSystemDate.Name = "lblSystemDate"
        Me.lblSystemDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSystemDate.Size = New System.Drawing.Size(119, 32)
        Me.lblSystemDate.TabIndex = 9
        Me.lblSystemDate.Text = "Date:"
        '
        'updownOffset
        '
        Me.updownOffset.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.updownOffset.Location = New System.Drawing.Point(258, 113)
        Me.updownOffset.Maximum = New Decimal(New Integer() {48, 0, 0, 0})
        Me.updownOffset.Minimum = New Decimal(New Integer() {48, 0, 0, -2147483648})
        Me.updownOffset.Name = "updownOffset"
        Me.updownOffset.Size = New System.Drawing.Size(16, 16)
        Me.updownOffset.TabIndex = 6
        '
        'frmSetClock
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(546, 197)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.updownOffset)
        Me.Controls.Add(Me.fraRTCTime)
        Me.Controls.Add(Me.cmdSetRTC)
        Me.Controls.Add(Me.fraSystemTime)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(45, 95)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetClock"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Uhrzeit Kontrollgerät"
        Me.fraRTCTime.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.fraSystemTime.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.updownOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents txtOffset As System.Windows.Forms.TextBox
    Friend WithEvents updownOffset As System.Windows.Forms.NumericUpDown
#End Region
End Class
