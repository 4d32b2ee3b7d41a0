<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPickupOscilloscope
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
    Me.cmbParam = New System.Windows.Forms.ComboBox()
    Me.chkRun = New System.Windows.Forms.CheckBox()
    Me.picScope = New System.Windows.Forms.PictureBox()
    Me.lblValue = New System.Windows.Forms.Label()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.tmrScope = New System.Windows.Forms.Timer(Me.components)
    CType(Me.picScope, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'cmbParam
    '
    Me.cmbParam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbParam.Location = New System.Drawing.Point(12, 12)
    Me.cmbParam.Name = "cmbParam"
    Me.cmbParam.Size = New System.Drawing.Size(300, 21)
    Me.cmbParam.TabIndex = 0
    '
    'chkRun
    '
    Me.chkRun.Appearance = System.Windows.Forms.Appearance.Button
    Me.chkRun.Location = New System.Drawing.Point(318, 11)
    Me.chkRun.Name = "chkRun"
    Me.chkRun.Size = New System.Drawing.Size(75, 23)
    Me.chkRun.TabIndex = 1
    Me.chkRun.Text = "Start"
    Me.chkRun.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.chkRun.UseVisualStyleBackColor = True
    '
    'picScope
    '
    Me.picScope.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.picScope.BackColor = System.Drawing.Color.Black
    Me.picScope.Location = New System.Drawing.Point(12, 40)
    Me.picScope.Name = "picScope"
    Me.picScope.Size = New System.Drawing.Size(560, 272)
    Me.picScope.TabIndex = 2
    Me.picScope.TabStop = False
    '
    'lblValue
    '
    Me.lblValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblValue.Location = New System.Drawing.Point(12, 322)
    Me.lblValue.Name = "lblValue"
    Me.lblValue.Size = New System.Drawing.Size(400, 20)
    Me.lblValue.TabIndex = 3
    '
    'cmdClose
    '
    Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdClose.Location = New System.Drawing.Point(497, 318)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(75, 23)
    Me.cmdClose.TabIndex = 4
    Me.cmdClose.Text = "Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'tmrScope
    '
    Me.tmrScope.Interval = 100
    '
    'frmPickupOscilloscope
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(584, 353)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.lblValue)
    Me.Controls.Add(Me.picScope)
    Me.Controls.Add(Me.chkRun)
    Me.Controls.Add(Me.cmbParam)
    Me.KeyPreview = True
    Me.MinimumSize = New System.Drawing.Size(300, 200)
    Me.Name = "frmPickupOscilloscope"
    Me.Text = "Pickup"
    CType(Me.picScope, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents cmbParam As System.Windows.Forms.ComboBox
  Friend WithEvents chkRun As System.Windows.Forms.CheckBox
  Friend WithEvents picScope As System.Windows.Forms.PictureBox
  Friend WithEvents lblValue As System.Windows.Forms.Label
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents tmrScope As System.Windows.Forms.Timer
End Class
