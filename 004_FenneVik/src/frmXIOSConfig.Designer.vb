<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXIOSConfig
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
    Me.flxGrd = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.tmrUpdate = New System.Windows.Forms.Timer(Me.components)
    CType(Me.flxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'flxGrd
    '
    Me.flxGrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.flxGrd.Location = New System.Drawing.Point(12, 12)
    Me.flxGrd.Name = "flxGrd"
    Me.flxGrd.Rows.DefaultSize = 19
    Me.flxGrd.Size = New System.Drawing.Size(560, 300)
    Me.flxGrd.TabIndex = 0
    '
    'cmdClose
    '
    Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdClose.Location = New System.Drawing.Point(497, 318)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(75, 23)
    Me.cmdClose.TabIndex = 1
    Me.cmdClose.Text = "Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'tmrUpdate
    '
    Me.tmrUpdate.Interval = 500
    '
    'frmXIOSConfig
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(584, 353)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.flxGrd)
    Me.KeyPreview = True
    Me.MinimumSize = New System.Drawing.Size(250, 200)
    Me.Name = "frmXIOSConfig"
    Me.Text = "XIOSConfig"
    CType(Me.flxGrd, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents flxGrd As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents tmrUpdate As System.Windows.Forms.Timer
End Class
