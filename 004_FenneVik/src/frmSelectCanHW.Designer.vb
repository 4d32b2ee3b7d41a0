<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCanHW
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdNewNumber As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents _lvwCanHW_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwCanHW_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwCanHW_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents lvwCanHW As System.Windows.Forms.ListView
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblWarning As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCanHW))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdNewNumber = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lvwCanHW = New System.Windows.Forms.ListView()
        Me._lvwCanHW_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._lvwCanHW_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._lvwCanHW_ColumnHeader_3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(18, 144)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(89, 21)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'cmdNewNumber
        '
        Me.cmdNewNumber.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNewNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNewNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNewNumber.Location = New System.Drawing.Point(112, 144)
        Me.cmdNewNumber.Name = "cmdNewNumber"
        Me.cmdNewNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNewNumber.Size = New System.Drawing.Size(161, 21)
        Me.cmdNewNumber.TabIndex = 2
        Me.cmdNewNumber.Text = "Übernehmen"
        Me.cmdNewNumber.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(280, 144)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Abbruch"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lvwCanHW
        '
        Me.lvwCanHW.BackColor = System.Drawing.SystemColors.Window
        Me.lvwCanHW.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwCanHW_ColumnHeader_1, Me._lvwCanHW_ColumnHeader_2, Me._lvwCanHW_ColumnHeader_3})
        Me.lvwCanHW.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwCanHW.FullRowSelect = True
        Me.lvwCanHW.HideSelection = False
        Me.lvwCanHW.LabelWrap = False
        Me.lvwCanHW.Location = New System.Drawing.Point(16, 32)
        Me.lvwCanHW.MultiSelect = False
        Me.lvwCanHW.Name = "lvwCanHW"
        Me.lvwCanHW.Size = New System.Drawing.Size(353, 105)
        Me.lvwCanHW.TabIndex = 0
        Me.lvwCanHW.UseCompatibleStateImageBehavior = False
        Me.lvwCanHW.View = System.Windows.Forms.View.Details
        '
        '_lvwCanHW_ColumnHeader_1
        '
        Me._lvwCanHW_ColumnHeader_1.Text = "Nr."
        Me._lvwCanHW_ColumnHeader_1.Width = 52
        '
        '_lvwCanHW_ColumnHeader_2
        '
        Me._lvwCanHW_ColumnHeader_2.Text = "Hardware"
        Me._lvwCanHW_ColumnHeader_2.Width = 200
        '
        '_lvwCanHW_ColumnHeader_3
        '
        Me._lvwCanHW_ColumnHeader_3.Text = "Resources"
        Me._lvwCanHW_ColumnHeader_3.Width = 207
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(19, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(337, 29)
        Me.lblInfo.TabIndex = 5
        Me.lblInfo.Text = "Wählen Sie das Gerät aus"
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.SystemColors.Control
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWarning.Location = New System.Drawing.Point(16, 200)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(345, 33)
        Me.lblWarning.TabIndex = 4
        Me.lblWarning.Text = "Achtung..."
        '
        'frmSelectCanHW
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(387, 174)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdNewNumber)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lvwCanHW)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblWarning)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "15130")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectCanHW"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Select CAN Hardware"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
#End Region
End Class
