<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsgBox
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
    Me.lblMessage = New System.Windows.Forms.Label()
    Me.chkReport = New System.Windows.Forms.CheckBox()
    Me.btnMess_1 = New System.Windows.Forms.Button()
    Me.btnMess_2 = New System.Windows.Forms.Button()
    Me.btnMess_3 = New System.Windows.Forms.Button()
    Me.tmrAutoClose = New System.Windows.Forms.Timer(Me.components)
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
    'lblMessage
    '
    Me.lblMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblMessage.Location = New System.Drawing.Point(56, 12)
    Me.lblMessage.Name = "lblMessage"
    Me.lblMessage.Size = New System.Drawing.Size(332, 96)
    Me.lblMessage.TabIndex = 1
    '
    'chkReport
    '
    Me.chkReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.chkReport.Location = New System.Drawing.Point(12, 114)
    Me.chkReport.Name = "chkReport"
    Me.chkReport.Size = New System.Drawing.Size(376, 20)
    Me.chkReport.TabIndex = 2
    Me.chkReport.UseVisualStyleBackColor = True
    '
    'btnMess_1
    '
    Me.btnMess_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMess_1.Location = New System.Drawing.Point(151, 140)
    Me.btnMess_1.Name = "btnMess_1"
    Me.btnMess_1.Size = New System.Drawing.Size(75, 23)
    Me.btnMess_1.TabIndex = 3
    Me.btnMess_1.UseVisualStyleBackColor = True
    '
    'btnMess_2
    '
    Me.btnMess_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMess_2.Location = New System.Drawing.Point(232, 140)
    Me.btnMess_2.Name = "btnMess_2"
    Me.btnMess_2.Size = New System.Drawing.Size(75, 23)
    Me.btnMess_2.TabIndex = 4
    Me.btnMess_2.UseVisualStyleBackColor = True
    '
    'btnMess_3
    '
    Me.btnMess_3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMess_3.Location = New System.Drawing.Point(313, 140)
    Me.btnMess_3.Name = "btnMess_3"
    Me.btnMess_3.Size = New System.Drawing.Size(75, 23)
    Me.btnMess_3.TabIndex = 5
    Me.btnMess_3.UseVisualStyleBackColor = True
    '
    'tmrAutoClose
    '
    Me.tmrAutoClose.Interval = 1000
    '
    'frmMsgBox
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(400, 175)
    Me.Controls.Add(Me.btnMess_3)
    Me.Controls.Add(Me.btnMess_2)
    Me.Controls.Add(Me.btnMess_1)
    Me.Controls.Add(Me.chkReport)
    Me.Controls.Add(Me.lblMessage)
    Me.Controls.Add(Me.picIcon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMsgBox"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    CType(Me.picIcon, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents picIcon As System.Windows.Forms.PictureBox
  Friend WithEvents lblMessage As System.Windows.Forms.Label
  Friend WithEvents chkReport As System.Windows.Forms.CheckBox
  ' Named without the underscore: MsgClass.GetControlByName finds them through their
  ' WithEvents backing fields _btnMess_1 to _btnMess_3.
  Friend WithEvents btnMess_1 As System.Windows.Forms.Button
  Friend WithEvents btnMess_2 As System.Windows.Forms.Button
  Friend WithEvents btnMess_3 As System.Windows.Forms.Button
  Friend WithEvents tmrAutoClose As System.Windows.Forms.Timer
End Class
