<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeErrorRatings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtNumber As System.Windows.Forms.TextBox
    Public WithEvents _lvwErrorRatings_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lvwErrorRatings_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents lvwErrorRatings As System.Windows.Forms.ListView
    Public WithEvents cmdUndo As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblName As System.Windows.Forms.Label
    Public WithEvents lblNameNote As System.Windows.Forms.Label
    Public WithEvents lblNumber As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.lvwErrorRatings = New System.Windows.Forms.ListView
        Me._lvwErrorRatings_ColumnHeader_1 = New System.Windows.Forms.ColumnHeader
        Me._lvwErrorRatings_ColumnHeader_2 = New System.Windows.Forms.ColumnHeader
        Me.cmdUndo = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.lblNameNote = New System.Windows.Forms.Label
        Me.lblNumber = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.SuspendLayout()
        '
        'txtNumber
        '
        Me.txtNumber.AcceptsReturn = True
        Me.txtNumber.BackColor = System.Drawing.SystemColors.Window
        Me.txtNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNumber.HideSelection = False
        Me.txtNumber.Location = New System.Drawing.Point(68, 160)
        Me.txtNumber.MaxLength = 0
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumber.Size = New System.Drawing.Size(81, 20)
        Me.txtNumber.TabIndex = 0
        '
        'lvwErrorRatings
        '
        Me.lvwErrorRatings.BackColor = System.Drawing.SystemColors.Window
        Me.lvwErrorRatings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwErrorRatings_ColumnHeader_1, Me._lvwErrorRatings_ColumnHeader_2})
        Me.lvwErrorRatings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwErrorRatings.FullRowSelect = True
        Me.lvwErrorRatings.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwErrorRatings.HideSelection = False
        Me.lvwErrorRatings.Location = New System.Drawing.Point(8, 8)
        Me.lvwErrorRatings.MultiSelect = False
        Me.lvwErrorRatings.Name = "lvwErrorRatings"
        Me.lvwErrorRatings.Size = New System.Drawing.Size(293, 141)
        Me.lvwErrorRatings.TabIndex = 4
        Me.lvwErrorRatings.UseCompatibleStateImageBehavior = False
        Me.lvwErrorRatings.View = System.Windows.Forms.View.Details
        '
        '_lvwErrorRatings_ColumnHeader_1
        '
        Me._lvwErrorRatings_ColumnHeader_1.Text = "Number"
        Me._lvwErrorRatings_ColumnHeader_1.Width = 170
        '
        '_lvwErrorRatings_ColumnHeader_2
        '
        Me._lvwErrorRatings_ColumnHeader_2.Text = "Name"
        Me._lvwErrorRatings_ColumnHeader_2.Width = 170
        '
        'cmdUndo
        '
        Me.cmdUndo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUndo.Location = New System.Drawing.Point(207, 236)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUndo.Size = New System.Drawing.Size(90, 21)
        Me.cmdUndo.TabIndex = 3
        Me.cmdUndo.Text = "Undo"
        Me.cmdUndo.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(17, 236)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(90, 21)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "Apply"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(112, 236)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(90, 21)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.SystemColors.Control
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblName.Location = New System.Drawing.Point(68, 192)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(141, 17)
        Me.lblName.TabIndex = 7
        '
        'lblNameNote
        '
        Me.lblNameNote.BackColor = System.Drawing.SystemColors.Control
        Me.lblNameNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNameNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNameNote.Location = New System.Drawing.Point(12, 192)
        Me.lblNameNote.Name = "lblNameNote"
        Me.lblNameNote.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNameNote.Size = New System.Drawing.Size(41, 17)
        Me.lblNameNote.TabIndex = 6
        Me.lblNameNote.Text = "Name:"
        '
        'lblNumber
        '
        Me.lblNumber.BackColor = System.Drawing.SystemColors.Control
        Me.lblNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNumber.Location = New System.Drawing.Point(12, 164)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumber.Size = New System.Drawing.Size(50, 17)
        Me.lblNumber.TabIndex = 5
        Me.lblNumber.Text = "Number:"
        '
        'frmChangeErrorRatings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 267)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lvwErrorRatings)
        Me.Controls.Add(Me.cmdUndo)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblNameNote)
        Me.Controls.Add(Me.lblNumber)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "25020")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChangeErrorRatings"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Betriebsdaten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
