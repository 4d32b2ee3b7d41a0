<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateDialog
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
    Me.lblInstalledVersion = New System.Windows.Forms.Label()
    Me.lblNewVersion = New System.Windows.Forms.Label()
    Me.lblStatus = New System.Windows.Forms.Label()
    Me.prgDownload = New System.Windows.Forms.ProgressBar()
    Me.cmdUpdate = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblInstalledVersion
    '
    Me.lblInstalledVersion.Location = New System.Drawing.Point(12, 12)
    Me.lblInstalledVersion.Name = "lblInstalledVersion"
    Me.lblInstalledVersion.Size = New System.Drawing.Size(336, 20)
    Me.lblInstalledVersion.TabIndex = 0
    '
    'lblNewVersion
    '
    Me.lblNewVersion.Location = New System.Drawing.Point(12, 36)
    Me.lblNewVersion.Name = "lblNewVersion"
    Me.lblNewVersion.Size = New System.Drawing.Size(336, 20)
    Me.lblNewVersion.TabIndex = 1
    '
    'lblStatus
    '
    Me.lblStatus.Location = New System.Drawing.Point(12, 60)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(336, 20)
    Me.lblStatus.TabIndex = 2
    '
    'prgDownload
    '
    Me.prgDownload.Location = New System.Drawing.Point(12, 84)
    Me.prgDownload.Name = "prgDownload"
    Me.prgDownload.Size = New System.Drawing.Size(336, 18)
    Me.prgDownload.TabIndex = 3
    '
    'cmdUpdate
    '
    Me.cmdUpdate.Location = New System.Drawing.Point(192, 112)
    Me.cmdUpdate.Name = "cmdUpdate"
    Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
    Me.cmdUpdate.TabIndex = 4
    Me.cmdUpdate.Text = "Update"
    Me.cmdUpdate.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.Location = New System.Drawing.Point(273, 112)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 5
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'frmUpdateDialog
    '
    Me.AcceptButton = Me.cmdUpdate
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(360, 147)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdUpdate)
    Me.Controls.Add(Me.prgDownload)
    Me.Controls.Add(Me.lblStatus)
    Me.Controls.Add(Me.lblNewVersion)
    Me.Controls.Add(Me.lblInstalledVersion)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmUpdateDialog"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblInstalledVersion As System.Windows.Forms.Label
  Friend WithEvents lblNewVersion As System.Windows.Forms.Label
  Friend WithEvents lblStatus As System.Windows.Forms.Label
  Friend WithEvents prgDownload As System.Windows.Forms.ProgressBar
  Friend WithEvents cmdUpdate As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
