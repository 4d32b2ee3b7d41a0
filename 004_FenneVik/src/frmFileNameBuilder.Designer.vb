<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileNameBuilder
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
    Me.lblParts = New System.Windows.Forms.Label()
    Me.lstParts = New System.Windows.Forms.ListBox()
    Me.lblFinal = New System.Windows.Forms.Label()
    Me.lstFinal = New System.Windows.Forms.ListBox()
    Me.cmdAdd = New System.Windows.Forms.Button()
    Me.cmdRemove = New System.Windows.Forms.Button()
    Me.cmdUp = New System.Windows.Forms.Button()
    Me.cmdDown = New System.Windows.Forms.Button()
    Me.txtPartText = New System.Windows.Forms.TextBox()
    Me.lblPreview = New System.Windows.Forms.Label()
    Me.cmdOk = New System.Windows.Forms.Button()
    Me.cmdCancel = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lblParts
    '
    Me.lblParts.Location = New System.Drawing.Point(12, 9)
    Me.lblParts.Name = "lblParts"
    Me.lblParts.Size = New System.Drawing.Size(180, 16)
    Me.lblParts.TabIndex = 0
    Me.lblParts.Text = "Parts"
    '
    'lstParts
    '
    Me.lstParts.IntegralHeight = False
    Me.lstParts.Location = New System.Drawing.Point(12, 28)
    Me.lstParts.Name = "lstParts"
    Me.lstParts.Size = New System.Drawing.Size(180, 200)
    Me.lstParts.TabIndex = 1
    '
    'lblFinal
    '
    Me.lblFinal.Location = New System.Drawing.Point(280, 9)
    Me.lblFinal.Name = "lblFinal"
    Me.lblFinal.Size = New System.Drawing.Size(180, 16)
    Me.lblFinal.TabIndex = 2
    Me.lblFinal.Text = "File name"
    '
    'lstFinal
    '
    Me.lstFinal.IntegralHeight = False
    Me.lstFinal.Location = New System.Drawing.Point(280, 28)
    Me.lstFinal.Name = "lstFinal"
    Me.lstFinal.Size = New System.Drawing.Size(180, 200)
    Me.lstFinal.TabIndex = 3
    '
    'cmdAdd
    '
    Me.cmdAdd.Location = New System.Drawing.Point(200, 40)
    Me.cmdAdd.Name = "cmdAdd"
    Me.cmdAdd.Size = New System.Drawing.Size(72, 23)
    Me.cmdAdd.TabIndex = 4
    Me.cmdAdd.Text = ">"
    Me.cmdAdd.UseVisualStyleBackColor = True
    '
    'cmdRemove
    '
    Me.cmdRemove.Location = New System.Drawing.Point(200, 69)
    Me.cmdRemove.Name = "cmdRemove"
    Me.cmdRemove.Size = New System.Drawing.Size(72, 23)
    Me.cmdRemove.TabIndex = 5
    Me.cmdRemove.Text = "<"
    Me.cmdRemove.UseVisualStyleBackColor = True
    '
    'cmdUp
    '
    Me.cmdUp.Location = New System.Drawing.Point(466, 40)
    Me.cmdUp.Name = "cmdUp"
    Me.cmdUp.Size = New System.Drawing.Size(40, 23)
    Me.cmdUp.TabIndex = 6
    Me.cmdUp.Text = "Up"
    Me.cmdUp.UseVisualStyleBackColor = True
    '
    'cmdDown
    '
    Me.cmdDown.Location = New System.Drawing.Point(466, 69)
    Me.cmdDown.Name = "cmdDown"
    Me.cmdDown.Size = New System.Drawing.Size(40, 23)
    Me.cmdDown.TabIndex = 7
    Me.cmdDown.Text = "Down"
    Me.cmdDown.UseVisualStyleBackColor = True
    '
    'txtPartText
    '
    Me.txtPartText.Location = New System.Drawing.Point(280, 234)
    Me.txtPartText.Name = "txtPartText"
    Me.txtPartText.Size = New System.Drawing.Size(180, 20)
    Me.txtPartText.TabIndex = 8
    '
    'lblPreview
    '
    Me.lblPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblPreview.Location = New System.Drawing.Point(12, 264)
    Me.lblPreview.Name = "lblPreview"
    Me.lblPreview.Size = New System.Drawing.Size(494, 20)
    Me.lblPreview.TabIndex = 9
    '
    'cmdOk
    '
    Me.cmdOk.Location = New System.Drawing.Point(350, 294)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.Size = New System.Drawing.Size(75, 23)
    Me.cmdOk.TabIndex = 10
    Me.cmdOk.Text = "OK"
    Me.cmdOk.UseVisualStyleBackColor = True
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(431, 294)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
    Me.cmdCancel.TabIndex = 11
    Me.cmdCancel.Text = "Cancel"
    Me.cmdCancel.UseVisualStyleBackColor = True
    '
    'frmFileNameBuilder
    '
    Me.AcceptButton = Me.cmdOk
    Me.CancelButton = Me.cmdCancel
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(518, 329)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdOk)
    Me.Controls.Add(Me.lblPreview)
    Me.Controls.Add(Me.txtPartText)
    Me.Controls.Add(Me.cmdDown)
    Me.Controls.Add(Me.cmdUp)
    Me.Controls.Add(Me.cmdRemove)
    Me.Controls.Add(Me.cmdAdd)
    Me.Controls.Add(Me.lstFinal)
    Me.Controls.Add(Me.lblFinal)
    Me.Controls.Add(Me.lstParts)
    Me.Controls.Add(Me.lblParts)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmFileNameBuilder"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "File name"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblParts As System.Windows.Forms.Label
  Friend WithEvents lstParts As System.Windows.Forms.ListBox
  Friend WithEvents lblFinal As System.Windows.Forms.Label
  Friend WithEvents lstFinal As System.Windows.Forms.ListBox
  Friend WithEvents cmdAdd As System.Windows.Forms.Button
  Friend WithEvents cmdRemove As System.Windows.Forms.Button
  Friend WithEvents cmdUp As System.Windows.Forms.Button
  Friend WithEvents cmdDown As System.Windows.Forms.Button
  Friend WithEvents txtPartText As System.Windows.Forms.TextBox
  Friend WithEvents lblPreview As System.Windows.Forms.Label
  Friend WithEvents cmdOk As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
