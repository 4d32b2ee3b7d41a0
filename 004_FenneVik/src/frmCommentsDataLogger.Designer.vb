<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCommentsDataLogger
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
    Me.lvwComments = New System.Windows.Forms.ListView()
    Me.colId = New System.Windows.Forms.ColumnHeader()
    Me.colDate = New System.Windows.Forms.ColumnHeader()
    Me.colText = New System.Windows.Forms.ColumnHeader()
    Me.colInUse = New System.Windows.Forms.ColumnHeader()
    Me.lblInfo = New System.Windows.Forms.Label()
    Me.cmdAssign = New System.Windows.Forms.Button()
    Me.cmdRefresh = New System.Windows.Forms.Button()
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.SuspendLayout()
    '
    'lvwComments
    '
    Me.lvwComments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lvwComments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId, Me.colDate, Me.colText, Me.colInUse})
    Me.lvwComments.FullRowSelect = True
    Me.lvwComments.HideSelection = False
    Me.lvwComments.Location = New System.Drawing.Point(12, 12)
    Me.lvwComments.MultiSelect = False
    Me.lvwComments.Name = "lvwComments"
    Me.lvwComments.Size = New System.Drawing.Size(560, 270)
    Me.lvwComments.TabIndex = 0
    Me.lvwComments.UseCompatibleStateImageBehavior = False
    Me.lvwComments.View = System.Windows.Forms.View.Details
    '
    'colId
    '
    Me.colId.Text = "Id"
    Me.colId.Width = 40
    '
    'colDate
    '
    Me.colDate.Text = "Date"
    Me.colDate.Width = 120
    '
    'colText
    '
    Me.colText.Text = "Comment"
    Me.colText.Width = 300
    '
    'colInUse
    '
    Me.colInUse.Text = "Record"
    Me.colInUse.Width = 70
    '
    'lblInfo
    '
    Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblInfo.Location = New System.Drawing.Point(12, 290)
    Me.lblInfo.Name = "lblInfo"
    Me.lblInfo.Size = New System.Drawing.Size(560, 20)
    Me.lblInfo.TabIndex = 1
    '
    'cmdAssign
    '
    Me.cmdAssign.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdAssign.Location = New System.Drawing.Point(12, 318)
    Me.cmdAssign.Name = "cmdAssign"
    Me.cmdAssign.Size = New System.Drawing.Size(110, 23)
    Me.cmdAssign.TabIndex = 2
    Me.cmdAssign.Text = "Assign to records"
    Me.cmdAssign.UseVisualStyleBackColor = True
    '
    'cmdRefresh
    '
    Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.cmdRefresh.Location = New System.Drawing.Point(128, 318)
    Me.cmdRefresh.Name = "cmdRefresh"
    Me.cmdRefresh.Size = New System.Drawing.Size(90, 23)
    Me.cmdRefresh.TabIndex = 3
    Me.cmdRefresh.Text = "Refresh"
    Me.cmdRefresh.UseVisualStyleBackColor = True
    '
    'cmdClose
    '
    Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdClose.Location = New System.Drawing.Point(497, 318)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(75, 23)
    Me.cmdClose.TabIndex = 4
    Me.cmdClose.Text = "Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'frmCommentsDataLogger
    '
    Me.CancelButton = Me.cmdClose
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(584, 353)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdRefresh)
    Me.Controls.Add(Me.cmdAssign)
    Me.Controls.Add(Me.lblInfo)
    Me.Controls.Add(Me.lvwComments)
    Me.MinimizeBox = False
    Me.Name = "frmCommentsDataLogger"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Comments"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lvwComments As System.Windows.Forms.ListView
  Friend WithEvents colId As System.Windows.Forms.ColumnHeader
  Friend WithEvents colDate As System.Windows.Forms.ColumnHeader
  Friend WithEvents colText As System.Windows.Forms.ColumnHeader
  Friend WithEvents colInUse As System.Windows.Forms.ColumnHeader
  Friend WithEvents lblInfo As System.Windows.Forms.Label
  Friend WithEvents cmdAssign As System.Windows.Forms.Button
  Friend WithEvents cmdRefresh As System.Windows.Forms.Button
  Friend WithEvents cmdClose As System.Windows.Forms.Button
End Class
