<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAutoAdjustResult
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
	Public WithEvents cmdRefresh As System.Windows.Forms.Button
	Public WithEvents _txtActuator_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtActuator_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtActuator_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtActuator_3 As System.Windows.Forms.TextBox
	Public WithEvents _lblActuator_6 As System.Windows.Forms.Label
	Public WithEvents _lblActuator_5 As System.Windows.Forms.Label
	Public WithEvents _lblActuator_4 As System.Windows.Forms.Label
	Public WithEvents _lblActuator_3 As System.Windows.Forms.Label
	Public WithEvents fraErrorValues As System.Windows.Forms.GroupBox
	Public WithEvents _txtActuator_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtActuator_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtActuator_0 As System.Windows.Forms.TextBox
	Public WithEvents _lblActuator_2 As System.Windows.Forms.Label
	Public WithEvents _lblActuator_1 As System.Windows.Forms.Label
	Public WithEvents _lblActuator_0 As System.Windows.Forms.Label
	Public WithEvents fraRefereceValues As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.fraErrorValues = New System.Windows.Forms.GroupBox()
        Me._txtActuator_6 = New System.Windows.Forms.TextBox()
        Me._txtActuator_5 = New System.Windows.Forms.TextBox()
        Me._txtActuator_4 = New System.Windows.Forms.TextBox()
        Me._txtActuator_3 = New System.Windows.Forms.TextBox()
        Me._lblActuator_6 = New System.Windows.Forms.Label()
        Me._lblActuator_5 = New System.Windows.Forms.Label()
        Me._lblActuator_4 = New System.Windows.Forms.Label()
        Me._lblActuator_3 = New System.Windows.Forms.Label()
        Me.fraRefereceValues = New System.Windows.Forms.GroupBox()
        Me._txtActuator_2 = New System.Windows.Forms.TextBox()
        Me._txtActuator_1 = New System.Windows.Forms.TextBox()
        Me._txtActuator_0 = New System.Windows.Forms.TextBox()
        Me._lblActuator_2 = New System.Windows.Forms.Label()
        Me._lblActuator_1 = New System.Windows.Forms.Label()
        Me._lblActuator_0 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblActuator = New FenneVik.LabelArray()
        Me.txtActuator = New FenneVik.TextBoxArray()
        Me.fraErrorValues.SuspendLayout()
        Me.fraRefereceValues.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdRefresh
        '
        Me.cmdRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefresh.Enabled = False
        Me.cmdRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefresh.Location = New System.Drawing.Point(312, 156)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefresh.Size = New System.Drawing.Size(88, 21)
        Me.cmdRefresh.TabIndex = 7
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = False
        '
        'fraErrorValues
        '
        Me.fraErrorValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrorValues.Controls.Add(Me._txtActuator_6)
        Me.fraErrorValues.Controls.Add(Me._txtActuator_5)
        Me.fraErrorValues.Controls.Add(Me._txtActuator_4)
        Me.fraErrorValues.Controls.Add(Me._txtActuator_3)
        Me.fraErrorValues.Controls.Add(Me._lblActuator_6)
        Me.fraErrorValues.Controls.Add(Me._lblActuator_5)
        Me.fraErrorValues.Controls.Add(Me._lblActuator_4)
        Me.fraErrorValues.Controls.Add(Me._lblActuator_3)
        Me.fraErrorValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraErrorValues.Location = New System.Drawing.Point(16, 100)
        Me.fraErrorValues.Name = "fraErrorValues"
        Me.fraErrorValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrorValues.Size = New System.Drawing.Size(289, 105)
        Me.fraErrorValues.TabIndex = 13
        Me.fraErrorValues.TabStop = False
        Me.fraErrorValues.Text = "Fehlergrenzen"
        '
        '_txtActuator_6
        '
        Me._txtActuator_6.AcceptsReturn = True
        Me._txtActuator_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_6, Nothing)
        Me._txtActuator_6.Location = New System.Drawing.Point(220, 76)
        Me._txtActuator_6.MaxLength = 0
        Me._txtActuator_6.Name = "_txtActuator_6"
        Me._txtActuator_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_6.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_6.TabIndex = 6
        '
        '_txtActuator_5
        '
        Me._txtActuator_5.AcceptsReturn = True
        Me._txtActuator_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_5, Nothing)
        Me._txtActuator_5.Location = New System.Drawing.Point(220, 56)
        Me._txtActuator_5.MaxLength = 0
        Me._txtActuator_5.Name = "_txtActuator_5"
        Me._txtActuator_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_5.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_5.TabIndex = 5
        '
        '_txtActuator_4
        '
        Me._txtActuator_4.AcceptsReturn = True
        Me._txtActuator_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_4, Nothing)
        Me._txtActuator_4.Location = New System.Drawing.Point(220, 36)
        Me._txtActuator_4.MaxLength = 0
        Me._txtActuator_4.Name = "_txtActuator_4"
        Me._txtActuator_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_4.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_4.TabIndex = 4
        '
        '_txtActuator_3
        '
        Me._txtActuator_3.AcceptsReturn = True
        Me._txtActuator_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_3, Nothing)
        Me._txtActuator_3.Location = New System.Drawing.Point(220, 16)
        Me._txtActuator_3.MaxLength = 0
        Me._txtActuator_3.Name = "_txtActuator_3"
        Me._txtActuator_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_3.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_3.TabIndex = 3
        '
        '_lblActuator_6
        '
        Me._lblActuator_6.AutoSize = True
        Me._lblActuator_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_6, Nothing)
        Me._lblActuator_6.Location = New System.Drawing.Point(8, 80)
        Me._lblActuator_6.Name = "_lblActuator_6"
        Me._lblActuator_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_6.Size = New System.Drawing.Size(121, 13)
        Me._lblActuator_6.TabIndex = 17
        Me._lblActuator_6.Text = "obere Fehlergrenze Ref:"
        '
        '_lblActuator_5
        '
        Me._lblActuator_5.AutoSize = True
        Me._lblActuator_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_5, Nothing)
        Me._lblActuator_5.Location = New System.Drawing.Point(8, 60)
        Me._lblActuator_5.Name = "_lblActuator_5"
        Me._lblActuator_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_5.Size = New System.Drawing.Size(124, 13)
        Me._lblActuator_5.TabIndex = 16
        Me._lblActuator_5.Text = "untere Fehlergrenze Ref:"
        '
        '_lblActuator_4
        '
        Me._lblActuator_4.AutoSize = True
        Me._lblActuator_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_4, Nothing)
        Me._lblActuator_4.Location = New System.Drawing.Point(8, 40)
        Me._lblActuator_4.Name = "_lblActuator_4"
        Me._lblActuator_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_4.Size = New System.Drawing.Size(101, 13)
        Me._lblActuator_4.TabIndex = 15
        Me._lblActuator_4.Text = "obere Fehlergrenze:"
        '
        '_lblActuator_3
        '
        Me._lblActuator_3.AutoSize = True
        Me._lblActuator_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_3, Nothing)
        Me._lblActuator_3.Location = New System.Drawing.Point(8, 20)
        Me._lblActuator_3.Name = "_lblActuator_3"
        Me._lblActuator_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_3.Size = New System.Drawing.Size(104, 13)
        Me._lblActuator_3.TabIndex = 14
        Me._lblActuator_3.Text = "untere Fehlergrenze:"
        '
        'fraRefereceValues
        '
        Me.fraRefereceValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraRefereceValues.Controls.Add(Me._txtActuator_2)
        Me.fraRefereceValues.Controls.Add(Me._txtActuator_1)
        Me.fraRefereceValues.Controls.Add(Me._txtActuator_0)
        Me.fraRefereceValues.Controls.Add(Me._lblActuator_2)
        Me.fraRefereceValues.Controls.Add(Me._lblActuator_1)
        Me.fraRefereceValues.Controls.Add(Me._lblActuator_0)
        Me.fraRefereceValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRefereceValues.Location = New System.Drawing.Point(16, 4)
        Me.fraRefereceValues.Name = "fraRefereceValues"
        Me.fraRefereceValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRefereceValues.Size = New System.Drawing.Size(289, 89)
        Me.fraRefereceValues.TabIndex = 9
        Me.fraRefereceValues.TabStop = False
        Me.fraRefereceValues.Text = "Referenzwerte"
        '
        '_txtActuator_2
        '
        Me._txtActuator_2.AcceptsReturn = True
        Me._txtActuator_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_2, Nothing)
        Me._txtActuator_2.Location = New System.Drawing.Point(220, 60)
        Me._txtActuator_2.MaxLength = 0
        Me._txtActuator_2.Name = "_txtActuator_2"
        Me._txtActuator_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_2.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_2.TabIndex = 2
        '
        '_txtActuator_1
        '
        Me._txtActuator_1.AcceptsReturn = True
        Me._txtActuator_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_1, Nothing)
        Me._txtActuator_1.Location = New System.Drawing.Point(220, 40)
        Me._txtActuator_1.MaxLength = 0
        Me._txtActuator_1.Name = "_txtActuator_1"
        Me._txtActuator_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_1.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_1.TabIndex = 1
        '
        '_txtActuator_0
        '
        Me._txtActuator_0.AcceptsReturn = True
        Me._txtActuator_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtActuator_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtActuator_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtActuator.SetIndex(Me._txtActuator_0, Nothing)
        Me._txtActuator_0.Location = New System.Drawing.Point(220, 20)
        Me._txtActuator_0.MaxLength = 0
        Me._txtActuator_0.Name = "_txtActuator_0"
        Me._txtActuator_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtActuator_0.Size = New System.Drawing.Size(61, 20)
        Me._txtActuator_0.TabIndex = 0
        '
        '_lblActuator_2
        '
        Me._lblActuator_2.AutoSize = True
        Me._lblActuator_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_2, Nothing)
        Me._lblActuator_2.Location = New System.Drawing.Point(8, 60)
        Me._lblActuator_2.Name = "_lblActuator_2"
        Me._lblActuator_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_2.Size = New System.Drawing.Size(104, 13)
        Me._lblActuator_2.TabIndex = 12
        Me._lblActuator_2.Text = "Referenzspulenwert:"
        '
        '_lblActuator_1
        '
        Me._lblActuator_1.AutoSize = True
        Me._lblActuator_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_1, Nothing)
        Me._lblActuator_1.Location = New System.Drawing.Point(8, 40)
        Me._lblActuator_1.Name = "_lblActuator_1"
        Me._lblActuator_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_1.Size = New System.Drawing.Size(106, 13)
        Me._lblActuator_1.TabIndex = 11
        Me._lblActuator_1.Text = "oberer Referenzwert:"
        '
        '_lblActuator_0
        '
        Me._lblActuator_0.AutoSize = True
        Me._lblActuator_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblActuator_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblActuator_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActuator.SetIndex(Me._lblActuator_0, Nothing)
        Me._lblActuator_0.Location = New System.Drawing.Point(8, 20)
        Me._lblActuator_0.Name = "_lblActuator_0"
        Me._lblActuator_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblActuator_0.Size = New System.Drawing.Size(109, 13)
        Me._lblActuator_0.TabIndex = 10
        Me._lblActuator_0.Text = "unterer Referenzwert:"
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(312, 183)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(88, 21)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'frmAutoAdjustResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(407, 212)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.fraErrorValues)
        Me.Controls.Add(Me.fraRefereceValues)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "15080")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(231, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoAdjustResult"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Ergebnis des Autoabgleichs"
        Me.fraErrorValues.ResumeLayout(False)
        Me.fraErrorValues.PerformLayout()
        Me.fraRefereceValues.ResumeLayout(False)
        Me.fraRefereceValues.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lblActuator As LabelArray
    Friend WithEvents txtActuator As TextBoxArray
#End Region
End Class
