<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScanNet
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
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

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.lblRemoteIP = New System.Windows.Forms.Label()
    Me.txtRemoteIP = New System.Windows.Forms.TextBox()
    Me.lblRemotePort = New System.Windows.Forms.Label()
    Me.txtRemotePort = New System.Windows.Forms.TextBox()
    Me.cmdScan = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblRemoteIP
    '
    Me.lblRemoteIP.Location = New System.Drawing.Point(12, 15)
    Me.lblRemoteIP.Name = "lblRemoteIP"
    Me.lblRemoteIP.Size = New System.Drawing.Size(110, 20)
    Me.lblRemoteIP.TabIndex = 0
    Me.lblRemoteIP.Text = "IP address"
    '
    'txtRemoteIP
    '
    Me.txtRemoteIP.Location = New System.Drawing.Point(128, 12)
    Me.txtRemoteIP.Name = "txtRemoteIP"
    Me.txtRemoteIP.Size = New System.Drawing.Size(130, 20)
    Me.txtRemoteIP.TabIndex = 1
    '
    'lblRemotePort
    '
    Me.lblRemotePort.Location = New System.Drawing.Point(12, 41)
    Me.lblRemotePort.Name = "lblRemotePort"
    Me.lblRemotePort.Size = New System.Drawing.Size(110, 20)
    Me.lblRemotePort.TabIndex = 2
    Me.lblRemotePort.Text = "Port"
    '
    'txtRemotePort
    '
    Me.txtRemotePort.Location = New System.Drawing.Point(128, 38)
    Me.txtRemotePort.Name = "txtRemotePort"
    Me.txtRemotePort.Size = New System.Drawing.Size(60, 20)
    Me.txtRemotePort.TabIndex = 3
    '
    'cmdScan
    '
    Me.cmdScan.Location = New System.Drawing.Point(102, 72)
    Me.cmdScan.Name = "cmdScan"
    Me.cmdScan.Size = New System.Drawing.Size(75, 23)
    Me.cmdScan.TabIndex = 4
    Me.cmdScan.Text = "OK"
    Me.cmdScan.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(183, 72)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 5
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'frmScanNet
    '
    Me.AcceptButton = Me.cmdScan
    Me.CancelButton = Me.cmdCancel
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(270, 107)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdScan)
    Me.Controls.Add(Me.txtRemotePort)
    Me.Controls.Add(Me.lblRemotePort)
    Me.Controls.Add(Me.txtRemoteIP)
    Me.Controls.Add(Me.lblRemoteIP)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmScanNet"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblRemoteIP As System.Windows.Forms.Label
  Friend WithEvents txtRemoteIP As System.Windows.Forms.TextBox
  Friend WithEvents lblRemotePort As System.Windows.Forms.Label
  Friend WithEvents txtRemotePort As System.Windows.Forms.TextBox
  Friend WithEvents cmdScan As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
