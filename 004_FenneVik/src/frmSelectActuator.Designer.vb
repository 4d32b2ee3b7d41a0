<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSelectActuator
#Region "Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
	End Sub
	'Die Form überschreibt den Löschvorgang der Basisklasse auf, um Komponenten zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents optionsList As RadioButtonArray
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents _optActuator_3 As System.Windows.Forms.RadioButton
	Friend WithEvents fraMainPanel As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents _optActuator_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optActuator_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optActuator_2 As System.Windows.Forms.RadioButton
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer modifiziert werden.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me._optActuator_3 = New System.Windows.Forms.RadioButton
        Me._optActuator_2 = New System.Windows.Forms.RadioButton
        Me._optActuator_1 = New System.Windows.Forms.RadioButton
        Me._optActuator_0 = New System.Windows.Forms.RadioButton
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.fraMainPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.optionsList = New FenneVik.RadioButtonArray()
        Me.fraMainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        '_optActuator_3
        '
        Me._optActuator_3.AutoSize = True
        Me._optActuator_3.BackColor = System.Drawing.SystemColors.Control
        Me._optActuator_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMainPanel.SetFlowBreak(Me._optActuator_3, True)
        Me._optActuator_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionsList.SetIndex(Me._optActuator_3, Nothing)
        Me._optActuator_3.Location = New System.Drawing.Point(10, 72)
        Me._optActuator_3.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me._optActuator_3.Name = "_optActuator_3"
        Me._optActuator_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optActuator_3.Size = New System.Drawing.Size(78, 17)
        Me._optActuator_3.TabIndex = 6
        Me._optActuator_3.Text = "Stellgerät 4"
        Me._optActuator_3.UseVisualStyleBackColor = False
        Me._optActuator_3.Visible = False
        '
        '_optActuator_2
        '
        Me._optActuator_2.AutoSize = True
        Me._optActuator_2.BackColor = System.Drawing.SystemColors.Control
        Me._optActuator_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMainPanel.SetFlowBreak(Me._optActuator_2, True)
        Me._optActuator_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionsList.SetIndex(Me._optActuator_2, Nothing)
        Me._optActuator_2.Location = New System.Drawing.Point(10, 49)
        Me._optActuator_2.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me._optActuator_2.Name = "_optActuator_2"
        Me._optActuator_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optActuator_2.Size = New System.Drawing.Size(78, 17)
        Me._optActuator_2.TabIndex = 5
        Me._optActuator_2.Text = "Stellgerät 3"
        Me._optActuator_2.UseVisualStyleBackColor = False
        Me._optActuator_2.Visible = False
        '
        '_optActuator_1
        '
        Me._optActuator_1.AutoSize = True
        Me._optActuator_1.BackColor = System.Drawing.SystemColors.Control
        Me._optActuator_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMainPanel.SetFlowBreak(Me._optActuator_1, True)
        Me._optActuator_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionsList.SetIndex(Me._optActuator_1, Nothing)
        Me._optActuator_1.Location = New System.Drawing.Point(10, 26)
        Me._optActuator_1.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me._optActuator_1.Name = "_optActuator_1"
        Me._optActuator_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optActuator_1.Size = New System.Drawing.Size(78, 17)
        Me._optActuator_1.TabIndex = 4
        Me._optActuator_1.Text = "Stellgerät 1"
        Me._optActuator_1.UseVisualStyleBackColor = False
        '
        '_optActuator_0
        '
        Me._optActuator_0.AutoSize = True
        Me._optActuator_0.BackColor = System.Drawing.SystemColors.Control
        Me._optActuator_0.Checked = True
        Me._optActuator_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMainPanel.SetFlowBreak(Me._optActuator_0, True)
        Me._optActuator_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optionsList.SetIndex(Me._optActuator_0, Nothing)
        Me._optActuator_0.Location = New System.Drawing.Point(10, 3)
        Me._optActuator_0.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me._optActuator_0.Name = "_optActuator_0"
        Me._optActuator_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optActuator_0.Size = New System.Drawing.Size(78, 17)
        Me._optActuator_0.TabIndex = 3
        Me._optActuator_0.TabStop = True
        Me._optActuator_0.Text = "Stellgerät 1"
        Me._optActuator_0.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.Location = New System.Drawing.Point(98, 101)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Abbruch"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.AutoSize = True
        Me.cmdOk.Location = New System.Drawing.Point(10, 101)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'fraMainPanel
        '
        Me.fraMainPanel.AutoSize = True
        Me.fraMainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraMainPanel.Controls.Add(Me._optActuator_0)
        Me.fraMainPanel.Controls.Add(Me._optActuator_1)
        Me.fraMainPanel.Controls.Add(Me._optActuator_2)
        Me.fraMainPanel.Controls.Add(Me._optActuator_3)
        Me.fraMainPanel.Controls.Add(Me.cmdOk)
        Me.fraMainPanel.Controls.Add(Me.cmdCancel)
        Me.fraMainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraMainPanel.Location = New System.Drawing.Point(0, 0)
        Me.fraMainPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.fraMainPanel.Name = "fraMainPanel"
        Me.fraMainPanel.Size = New System.Drawing.Size(183, 128)
        Me.fraMainPanel.TabIndex = 6
        '
        'frmSelectActuator
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(183, 128)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraMainPanel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "15080")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(243, 193)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectActuator"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Stellgerät auswählen"
        Me.fraMainPanel.ResumeLayout(False)
        Me.fraMainPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
