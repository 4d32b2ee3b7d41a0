<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPIN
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
    Me.lblPIN = New System.Windows.Forms.Label()
    Me.txtPIN = New System.Windows.Forms.TextBox()
    Me.lblPINRepeat = New System.Windows.Forms.Label()
    Me.txtPINRepeat = New System.Windows.Forms.TextBox()
    Me.cmdOk = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblPIN
    '
    Me.lblPIN.Location = New System.Drawing.Point(12, 15)
    Me.lblPIN.Name = "lblPIN"
    Me.lblPIN.Size = New System.Drawing.Size(110, 20)
    Me.lblPIN.TabIndex = 0
    Me.lblPIN.Text = "PIN"
    '
    'txtPIN
    '
    Me.txtPIN.Location = New System.Drawing.Point(128, 12)
    Me.txtPIN.MaxLength = 8
    Me.txtPIN.Name = "txtPIN"
    Me.txtPIN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPIN.Size = New System.Drawing.Size(100, 20)
    Me.txtPIN.TabIndex = 1
    '
    'lblPINRepeat
    '
    Me.lblPINRepeat.Location = New System.Drawing.Point(12, 41)
    Me.lblPINRepeat.Name = "lblPINRepeat"
    Me.lblPINRepeat.Size = New System.Drawing.Size(110, 20)
    Me.lblPINRepeat.TabIndex = 2
    Me.lblPINRepeat.Text = "PIN (repeat)"
    '
    'txtPINRepeat
    '
    Me.txtPINRepeat.Location = New System.Drawing.Point(128, 38)
    Me.txtPINRepeat.MaxLength = 8
    Me.txtPINRepeat.Name = "txtPINRepeat"
    Me.txtPINRepeat.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.txtPINRepeat.Size = New System.Drawing.Size(100, 20)
    Me.txtPINRepeat.TabIndex = 3
    '
    'cmdOk
    '
    Me.cmdOk.Location = New System.Drawing.Point(72, 72)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.Size = New System.Drawing.Size(75, 23)
    Me.cmdOk.TabIndex = 4
    Me.cmdOk.Text = "OK"
    Me.cmdOk.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(153, 72)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 5
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'frmPIN
    '
    Me.AcceptButton = Me.cmdOk
    Me.CancelButton = Me.cmdCancel
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(240, 107)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOk)
    Me.Controls.Add(Me.txtPINRepeat)
    Me.Controls.Add(Me.lblPINRepeat)
    Me.Controls.Add(Me.txtPIN)
    Me.Controls.Add(Me.lblPIN)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmPIN"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "PIN"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblPIN As System.Windows.Forms.Label
  Friend WithEvents txtPIN As System.Windows.Forms.TextBox
  Friend WithEvents lblPINRepeat As System.Windows.Forms.Label
  Friend WithEvents txtPINRepeat As System.Windows.Forms.TextBox
  Friend WithEvents cmdOk As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
