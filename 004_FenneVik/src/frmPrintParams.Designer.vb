<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintParams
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
	Public WithEvents chkFunctionalOrder As System.Windows.Forms.CheckBox
	Public WithEvents _chkParamLists_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParamLists_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParamLists_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkParamLists_3 As System.Windows.Forms.CheckBox
	Public WithEvents chkConfigOnly As System.Windows.Forms.CheckBox
	Public WithEvents fraPrintConfig As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents picPrint As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraPrintConfig = New System.Windows.Forms.GroupBox()
        Me.chkFunctionalOrder = New System.Windows.Forms.CheckBox()
        Me._chkParamLists_0 = New System.Windows.Forms.CheckBox()
        Me._chkParamLists_1 = New System.Windows.Forms.CheckBox()
        Me._chkParamLists_2 = New System.Windows.Forms.CheckBox()
        Me._chkParamLists_3 = New System.Windows.Forms.CheckBox()
        Me.chkConfigOnly = New System.Windows.Forms.CheckBox()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.picPrint = New System.Windows.Forms.PictureBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chkParamLists = New FenneVik.CheckBoxArray()
        Me.fraPrintConfig.SuspendLayout()
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraPrintConfig
        '
        Me.fraPrintConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraPrintConfig.Controls.Add(Me.chkFunctionalOrder)
        Me.fraPrintConfig.Controls.Add(Me._chkParamLists_0)
        Me.fraPrintConfig.Controls.Add(Me._chkParamLists_1)
        Me.fraPrintConfig.Controls.Add(Me._chkParamLists_2)
        Me.fraPrintConfig.Controls.Add(Me._chkParamLists_3)
        Me.fraPrintConfig.Controls.Add(Me.chkConfigOnly)
        Me.fraPrintConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPrintConfig.Location = New System.Drawing.Point(8, 4)
        Me.fraPrintConfig.Name = "fraPrintConfig"
        Me.fraPrintConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPrintConfig.Size = New System.Drawing.Size(229, 161)
        Me.fraPrintConfig.TabIndex = 3
        Me.fraPrintConfig.TabStop = False
        Me.fraPrintConfig.Text = "Select Parameter Lists"
        '
        'chkFunctionalOrder
        '
        Me.chkFunctionalOrder.BackColor = System.Drawing.SystemColors.Control
        Me.chkFunctionalOrder.Checked = True
        Me.chkFunctionalOrder.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFunctionalOrder.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFunctionalOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me.chkFunctionalOrder, Nothing)
        Me.chkFunctionalOrder.Location = New System.Drawing.Point(12, 136)
        Me.chkFunctionalOrder.Name = "chkFunctionalOrder"
        Me.chkFunctionalOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFunctionalOrder.Size = New System.Drawing.Size(201, 17)
        Me.chkFunctionalOrder.TabIndex = 9
        Me.chkFunctionalOrder.Text = "Functional order"
        Me.chkFunctionalOrder.UseVisualStyleBackColor = False
        '
        '_chkParamLists_0
        '
        Me._chkParamLists_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkParamLists_0.Checked = True
        Me._chkParamLists_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkParamLists_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParamLists_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me._chkParamLists_0, Nothing)
        Me._chkParamLists_0.Location = New System.Drawing.Point(12, 20)
        Me._chkParamLists_0.Name = "_chkParamLists_0"
        Me._chkParamLists_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParamLists_0.Size = New System.Drawing.Size(209, 17)
        Me._chkParamLists_0.TabIndex = 8
        Me._chkParamLists_0.Text = "Parameter"
        Me._chkParamLists_0.UseVisualStyleBackColor = False
        '
        '_chkParamLists_1
        '
        Me._chkParamLists_1.BackColor = System.Drawing.SystemColors.Control
        Me._chkParamLists_1.Checked = True
        Me._chkParamLists_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkParamLists_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParamLists_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me._chkParamLists_1, Nothing)
        Me._chkParamLists_1.Location = New System.Drawing.Point(12, 40)
        Me._chkParamLists_1.Name = "_chkParamLists_1"
        Me._chkParamLists_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParamLists_1.Size = New System.Drawing.Size(209, 17)
        Me._chkParamLists_1.TabIndex = 7
        Me._chkParamLists_1.Text = "Measurements"
        Me._chkParamLists_1.UseVisualStyleBackColor = False
        '
        '_chkParamLists_2
        '
        Me._chkParamLists_2.BackColor = System.Drawing.SystemColors.Control
        Me._chkParamLists_2.Checked = True
        Me._chkParamLists_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkParamLists_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParamLists_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me._chkParamLists_2, Nothing)
        Me._chkParamLists_2.Location = New System.Drawing.Point(12, 60)
        Me._chkParamLists_2.Name = "_chkParamLists_2"
        Me._chkParamLists_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParamLists_2.Size = New System.Drawing.Size(209, 17)
        Me._chkParamLists_2.TabIndex = 6
        Me._chkParamLists_2.Text = "Function"
        Me._chkParamLists_2.UseVisualStyleBackColor = False
        '
        '_chkParamLists_3
        '
        Me._chkParamLists_3.BackColor = System.Drawing.SystemColors.Control
        Me._chkParamLists_3.Checked = True
        Me._chkParamLists_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me._chkParamLists_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkParamLists_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me._chkParamLists_3, Nothing)
        Me._chkParamLists_3.Location = New System.Drawing.Point(12, 80)
        Me._chkParamLists_3.Name = "_chkParamLists_3"
        Me._chkParamLists_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkParamLists_3.Size = New System.Drawing.Size(205, 17)
        Me._chkParamLists_3.TabIndex = 5
        Me._chkParamLists_3.Text = "Curve/Map"
        Me._chkParamLists_3.UseVisualStyleBackColor = False
        '
        'chkConfigOnly
        '
        Me.chkConfigOnly.BackColor = System.Drawing.SystemColors.Control
        Me.chkConfigOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkConfigOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkParamLists.SetIndex(Me.chkConfigOnly, Nothing)
        Me.chkConfigOnly.Location = New System.Drawing.Point(12, 116)
        Me.chkConfigOnly.Name = "chkConfigOnly"
        Me.chkConfigOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkConfigOnly.Size = New System.Drawing.Size(209, 17)
        Me.chkConfigOnly.TabIndex = 4
        Me.chkConfigOnly.Text = "Configuration only"
        Me.chkConfigOnly.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(152, 176)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(85, 25)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(152, 208)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(85, 25)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'picPrint
        '
        Me.picPrint.BackColor = System.Drawing.SystemColors.Window
        Me.picPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPrint.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPrint.Location = New System.Drawing.Point(256, 4)
        Me.picPrint.Name = "picPrint"
        Me.picPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPrint.Size = New System.Drawing.Size(333, 437)
        Me.picPrint.TabIndex = 0
        Me.picPrint.TabStop = False
        Me.picPrint.Visible = False
        '
        'frmPrintParams
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(245, 238)
        Me.Controls.Add(Me.fraPrintConfig)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.picPrint)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "14060")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintParams"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.Text = "Parameterlisten ausdrucken"
        Me.fraPrintConfig.ResumeLayout(False)
        CType(Me.picPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents chkParamLists As CheckBoxArray
#End Region 
End Class
