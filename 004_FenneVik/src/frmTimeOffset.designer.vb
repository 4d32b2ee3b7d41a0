<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimeOffset
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlOffset = New System.Windows.Forms.Panel()
        Me.lblShowStarttime = New System.Windows.Forms.Label()
        Me.dtPicker = New System.Windows.Forms.DateTimePicker()
        Me.lblReal = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gbGPX = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.chkGPXTrack = New System.Windows.Forms.CheckBox()
        Me.txtGPXTrack = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.txbComment = New System.Windows.Forms.TextBox()
        Me.pnlOffset.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gbGPX.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlOffset
        '
        Me.pnlOffset.Controls.Add(Me.lblShowStarttime)
        Me.pnlOffset.Controls.Add(Me.dtPicker)
        Me.pnlOffset.Controls.Add(Me.lblReal)
        Me.pnlOffset.Controls.Add(Me.lblStart)
        Me.pnlOffset.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOffset.Location = New System.Drawing.Point(0, 0)
        Me.pnlOffset.Name = "pnlOffset"
        Me.pnlOffset.Size = New System.Drawing.Size(403, 67)
        Me.pnlOffset.TabIndex = 0
        '
        'lblShowStarttime
        '
        Me.lblShowStarttime.AutoSize = True
        Me.lblShowStarttime.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblShowStarttime.Location = New System.Drawing.Point(162, 9)
        Me.lblShowStarttime.Name = "lblShowStarttime"
        Me.lblShowStarttime.Size = New System.Drawing.Size(39, 13)
        Me.lblShowStarttime.TabIndex = 3
        Me.lblShowStarttime.Text = "Label1"
        Me.lblShowStarttime.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dtPicker
        '
        Me.dtPicker.CustomFormat = ""
        Me.dtPicker.Location = New System.Drawing.Point(165, 29)
        Me.dtPicker.Name = "dtPicker"
        Me.dtPicker.Size = New System.Drawing.Size(230, 20)
        Me.dtPicker.TabIndex = 2
        Me.dtPicker.Value = New Date(2022, 9, 29, 11, 10, 0, 0)
        '
        'lblReal
        '
        Me.lblReal.AutoSize = True
        Me.lblReal.Location = New System.Drawing.Point(16, 29)
        Me.lblReal.Name = "lblReal"
        Me.lblReal.Size = New System.Drawing.Size(77, 13)
        Me.lblReal.TabIndex = 1
        Me.lblReal.Text = "Real start time:"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(16, 9)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(110, 13)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start time from log file:"
        '
        'lblComment
        '
        Me.lblComment.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComment.Location = New System.Drawing.Point(3, 110)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(62, 13)
        Me.lblComment.TabIndex = 2
        Me.lblComment.Text = "Comment:"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.gbGPX)
        Me.Panel1.Controls.Add(Me.lblComment)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.txbComment)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 67)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(403, 325)
        Me.Panel1.TabIndex = 1
        '
        'gbGPX
        '
        Me.gbGPX.Controls.Add(Me.btnBrowse)
        Me.gbGPX.Controls.Add(Me.chkGPXTrack)
        Me.gbGPX.Controls.Add(Me.txtGPXTrack)
        Me.gbGPX.Dock = System.Windows.Forms.DockStyle.Top
        Me.gbGPX.Location = New System.Drawing.Point(0, 0)
        Me.gbGPX.Name = "gbGPX"
        Me.gbGPX.Size = New System.Drawing.Size(401, 99)
        Me.gbGPX.TabIndex = 5
        Me.gbGPX.TabStop = False
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(273, 57)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(119, 24)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'chkGPXTrack
        '
        Me.chkGPXTrack.AutoSize = True
        Me.chkGPXTrack.BackColor = System.Drawing.SystemColors.Control
        Me.chkGPXTrack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkGPXTrack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkGPXTrack.Location = New System.Drawing.Point(6, 8)
        Me.chkGPXTrack.Name = "chkGPXTrack"
        Me.chkGPXTrack.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkGPXTrack.Size = New System.Drawing.Size(117, 17)
        Me.chkGPXTrack.TabIndex = 5
        Me.chkGPXTrack.Text = "Include GPX Track"
        Me.chkGPXTrack.UseVisualStyleBackColor = False
        '
        'txtGPXTrack
        '
        Me.txtGPXTrack.Enabled = False
        Me.txtGPXTrack.Location = New System.Drawing.Point(3, 31)
        Me.txtGPXTrack.Name = "txtGPXTrack"
        Me.txtGPXTrack.Size = New System.Drawing.Size(391, 20)
        Me.txtGPXTrack.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(164, 288)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(94, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'txbComment
        '
        Me.txbComment.Location = New System.Drawing.Point(3, 135)
        Me.txbComment.Multiline = True
        Me.txbComment.Name = "txbComment"
        Me.txbComment.Size = New System.Drawing.Size(395, 147)
        Me.txbComment.TabIndex = 0
        '
        'frmTimeOffset
        '
        Me.AcceptButton = Me.btnClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(403, 392)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlOffset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeOffset"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Logging Start Time"
        Me.pnlOffset.ResumeLayout(False)
        Me.pnlOffset.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.gbGPX.ResumeLayout(False)
        Me.gbGPX.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlOffset As Windows.Forms.Panel
    Friend WithEvents lblShowStarttime As Windows.Forms.Label
    Friend WithEvents dtPicker As Windows.Forms.DateTimePicker
    Friend WithEvents lblReal As Windows.Forms.Label
    Friend WithEvents lblStart As Windows.Forms.Label
    Friend WithEvents Panel1 As Windows.Forms.Panel
    Friend WithEvents txbComment As Windows.Forms.TextBox
    Friend WithEvents lblComment As Windows.Forms.Label
    Friend WithEvents btnClose As Windows.Forms.Button
    Friend WithEvents txtGPXTrack As Windows.Forms.TextBox
    Friend WithEvents gbGPX As Windows.Forms.GroupBox
    Public WithEvents chkGPXTrack As Windows.Forms.CheckBox
    Friend WithEvents btnBrowse As Windows.Forms.Button
End Class
