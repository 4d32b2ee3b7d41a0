<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWarning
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
    Me.picIcon = New System.Windows.Forms.PictureBox()
    Me.lblWarning = New System.Windows.Forms.Label()
    Me.chkAccept = New System.Windows.Forms.CheckBox()
    Me.cmdOk = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    CType(Me.picIcon, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'picIcon
    '
    Me.picIcon.Location = New System.Drawing.Point(12, 12)
    Me.picIcon.Name = "picIcon"
    Me.picIcon.Size = New System.Drawing.Size(32, 32)
    Me.picIcon.TabIndex = 0
    Me.picIcon.TabStop = False
    '
    'lblWarning
    '
    Me.lblWarning.Location = New System.Drawing.Point(56, 12)
    Me.lblWarning.Name = "lblWarning"
    Me.lblWarning.Size = New System.Drawing.Size(352, 88)
    Me.lblWarning.TabIndex = 1
    Me.lblWarning.Text = "The control unit is operated remotely over the network. Changes take effect on the running engine without anyone on site seeing them. Make sure that this is safe before you go on."
    '
    'chkAccept
    '
    Me.chkAccept.Location = New System.Drawing.Point(56, 104)
    Me.chkAccept.Name = "chkAccept"
    Me.chkAccept.Size = New System.Drawing.Size(352, 20)
    Me.chkAccept.TabIndex = 2
    Me.chkAccept.Text = "I have read and understood this warning."
    Me.chkAccept.UseVisualStyleBackColor = True
    '
    'cmdOk
    '
    Me.cmdOk.Enabled = False
    Me.cmdOk.Location = New System.Drawing.Point(252, 134)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.Size = New System.Drawing.Size(75, 23)
    Me.cmdOk.TabIndex = 3
    Me.cmdOk.Text = "OK"
    Me.cmdOk.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(333, 134)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 4
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'frmWarning
    '
    Me.AcceptButton = Me.cmdOk
    Me.CancelButton = Me.cmdCancel
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(420, 169)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOk)
    Me.Controls.Add(Me.chkAccept)
    Me.Controls.Add(Me.lblWarning)
    Me.Controls.Add(Me.picIcon)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmWarning"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Warning"
    CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents picIcon As System.Windows.Forms.PictureBox
  Friend WithEvents lblWarning As System.Windows.Forms.Label
  Friend WithEvents chkAccept As System.Windows.Forms.CheckBox
  Friend WithEvents cmdOk As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
