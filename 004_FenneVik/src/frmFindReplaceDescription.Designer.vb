<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFindReplaceDescription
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
    Public WithEvents tmrTopMost As System.Windows.Forms.Timer
    Public WithEvents _optDir_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optDir_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraDir As System.Windows.Forms.GroupBox
    Public WithEvents chkWrap As System.Windows.Forms.CheckBox
    Public WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Public WithEvents chkFindWhole As System.Windows.Forms.CheckBox
    Public WithEvents cmdReplaceAll As System.Windows.Forms.Button
    Public WithEvents cmdReplace As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdFind As System.Windows.Forms.Button
    Public WithEvents cmbReplace As System.Windows.Forms.ComboBox
    Public WithEvents cmbSearch As System.Windows.Forms.ComboBox
    Public WithEvents _Label1_1 As System.Windows.Forms.Label
    Public WithEvents _Label1_0 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFindReplaceDescription))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrTopMost = New System.Windows.Forms.Timer(Me.components)
        Me.fraDir = New System.Windows.Forms.GroupBox()
        Me._optDir_1 = New System.Windows.Forms.RadioButton()
        Me._optDir_0 = New System.Windows.Forms.RadioButton()
        Me.chkWrap = New System.Windows.Forms.CheckBox()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.chkFindWhole = New System.Windows.Forms.CheckBox()
        Me.cmdReplaceAll = New System.Windows.Forms.Button()
        Me.cmdReplace = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.cmbReplace = New System.Windows.Forms.ComboBox()
        Me.cmbSearch = New System.Windows.Forms.ComboBox()
        Me._Label1_1 = New System.Windows.Forms.Label()
        Me._Label1_0 = New System.Windows.Forms.Label()
        Me._optCol_1 = New System.Windows.Forms.RadioButton()
        Me._optCol_0 = New System.Windows.Forms.RadioButton()
        Me.fraCol = New System.Windows.Forms.GroupBox()
        Me._optCol_2 = New System.Windows.Forms.RadioButton()
        Me.optDir = New FenneVik.RadioButtonArray()
        Me.optSearch = New FenneVik.RadioButtonArray()
        Me.fraDir.SuspendLayout()
        Me.fraCol.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrTopMost
        '
        Me.tmrTopMost.Interval = 10
        '
        'fraDir
        '
        Me.fraDir.BackColor = System.Drawing.SystemColors.Control
        Me.fraDir.Controls.Add(_optDir_1)
        Me.fraDir.Controls.Add(_optDir_0)
        Me.fraDir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDir.Location = New System.Drawing.Point(15, 137)
        Me.fraDir.Name = "fraDir"
        Me.fraDir.Padding = New System.Windows.Forms.Padding(0)
        Me.fraDir.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDir.Size = New System.Drawing.Size(102, 84)
        Me.fraDir.TabIndex = 14
        Me.fraDir.TabStop = False
        Me.fraDir.Text = "Direction"
        '
        '_optDir_1
        '
        Me._optDir_1.BackColor = System.Drawing.SystemColors.Control
        Me._optDir_1.Checked = True
        Me._optDir_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDir_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearch.SetIndex(Me._optDir_1, Nothing)
        Me.optDir.SetIndex(Me._optDir_1, Nothing)
        Me._optDir_1.Location = New System.Drawing.Point(12, 36)
        Me._optDir_1.Name = "_optDir_1"
        Me._optDir_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDir_1.Size = New System.Drawing.Size(77, 17)
        Me._optDir_1.TabIndex = 16
        Me._optDir_1.TabStop = True
        Me._optDir_1.Text = "Down"
        Me._optDir_1.UseVisualStyleBackColor = False
        '
        '_optDir_0
        '
        Me._optDir_0.BackColor = System.Drawing.SystemColors.Control
        Me._optDir_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDir_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSearch.SetIndex(Me._optDir_0, Nothing)
        Me.optDir.SetIndex(Me._optDir_0, Nothing)
        Me._optDir_0.Location = New System.Drawing.Point(12, 16)
        Me._optDir_0.Name = "_optDir_0"
        Me._optDir_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optDir_0.Size = New System.Drawing.Size(77, 17)
        Me._optDir_0.TabIndex = 15
        Me._optDir_0.TabStop = True
        Me._optDir_0.Text = "Up"
        Me._optDir_0.UseVisualStyleBackColor = False
        '
        'chkWrap
        '
        Me.chkWrap.BackColor = System.Drawing.SystemColors.Control
        Me.chkWrap.Checked = True
        Me.chkWrap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWrap.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkWrap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkWrap.Location = New System.Drawing.Point(12, 113)
        Me.chkWrap.Name = "chkWrap"
        Me.chkWrap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkWrap.Size = New System.Drawing.Size(125, 17)
        Me.chkWrap.TabIndex = 13
        Me.chkWrap.Text = "Wrap around"
        Me.chkWrap.UseVisualStyleBackColor = False
        '
        'chkMatchCase
        '
        Me.chkMatchCase.BackColor = System.Drawing.SystemColors.Control
        Me.chkMatchCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMatchCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMatchCase.Location = New System.Drawing.Point(12, 86)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMatchCase.Size = New System.Drawing.Size(121, 30)
        Me.chkMatchCase.TabIndex = 12
        Me.chkMatchCase.Text = "&Match case"
        Me.chkMatchCase.UseVisualStyleBackColor = False
        '
        'chkFindWhole
        '
        Me.chkFindWhole.BackColor = System.Drawing.SystemColors.Control
        Me.chkFindWhole.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFindWhole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFindWhole.Location = New System.Drawing.Point(12, 72)
        Me.chkFindWhole.Name = "chkFindWhole"
        Me.chkFindWhole.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFindWhole.Size = New System.Drawing.Size(157, 17)
        Me.chkFindWhole.TabIndex = 11
        Me.chkFindWhole.Text = "Match whole word &only"
        Me.chkFindWhole.UseVisualStyleBackColor = False
        '
        'cmdReplaceAll
        '
        Me.cmdReplaceAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplaceAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplaceAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplaceAll.Location = New System.Drawing.Point(372, 64)
        Me.cmdReplaceAll.Name = "cmdReplaceAll"
        Me.cmdReplaceAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplaceAll.Size = New System.Drawing.Size(77, 21)
        Me.cmdReplaceAll.TabIndex = 7
        Me.cmdReplaceAll.Text = "Replace &All"
        Me.cmdReplaceAll.UseVisualStyleBackColor = False
        '
        'cmdReplace
        '
        Me.cmdReplace.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReplace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReplace.Location = New System.Drawing.Point(372, 36)
        Me.cmdReplace.Name = "cmdReplace"
        Me.cmdReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReplace.Size = New System.Drawing.Size(77, 21)
        Me.cmdReplace.TabIndex = 6
        Me.cmdReplace.Text = "Replace"
        Me.cmdReplace.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(372, 91)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(77, 21)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdFind
        '
        Me.cmdFind.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFind.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFind.Location = New System.Drawing.Point(372, 8)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFind.Size = New System.Drawing.Size(77, 21)
        Me.cmdFind.TabIndex = 4
        Me.cmdFind.Text = "Find &Next"
        Me.cmdFind.UseVisualStyleBackColor = False
        '
        'cmbReplace
        '
        Me.cmbReplace.BackColor = System.Drawing.SystemColors.Window
        Me.cmbReplace.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbReplace.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbReplace.Location = New System.Drawing.Point(92, 40)
        Me.cmbReplace.Name = "cmbReplace"
        Me.cmbReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbReplace.Size = New System.Drawing.Size(261, 21)
        Me.cmbReplace.TabIndex = 3
        '
        'cmbSearch
        '
        Me.cmbSearch.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSearch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSearch.Location = New System.Drawing.Point(92, 12)
        Me.cmbSearch.Name = "cmbSearch"
        Me.cmbSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSearch.Size = New System.Drawing.Size(261, 21)
        Me.cmbSearch.TabIndex = 2
        '
        '_Label1_1
        '
        Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_1.Location = New System.Drawing.Point(12, 40)
        Me._Label1_1.Name = "_Label1_1"
        Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_1.Size = New System.Drawing.Size(77, 13)
        Me._Label1_1.TabIndex = 1
        Me._Label1_1.Text = "Replace &with:"
        '
        '_Label1_0
        '
        Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label1_0.Location = New System.Drawing.Point(12, 16)
        Me._Label1_0.Name = "_Label1_0"
        Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label1_0.Size = New System.Drawing.Size(73, 13)
        Me._Label1_0.TabIndex = 0
        Me._Label1_0.Text = "&Find what:"
        '
        '_optCol_1
        '
        Me._optCol_1.AutoSize = True
        Me._optCol_1.Checked = True
        Me.optSearch.SetIndex(Me._optCol_1, Nothing)
        Me.optDir.SetIndex(Me._optCol_1, Nothing)
        Me._optCol_1.Location = New System.Drawing.Point(14, 36)
        Me._optCol_1.Name = "_optCol_1"
        Me._optCol_1.Size = New System.Drawing.Size(62, 17)
        Me._optCol_1.TabIndex = 16
        Me._optCol_1.TabStop = True
        Me._optCol_1.Text = "German"
        Me._optCol_1.UseVisualStyleBackColor = True
        '
        '_optCol_0
        '
        Me._optCol_0.AutoSize = True
        Me.optSearch.SetIndex(Me._optCol_0, Nothing)
        Me.optDir.SetIndex(Me._optCol_0, Nothing)
        Me._optCol_0.Location = New System.Drawing.Point(14, 16)
        Me._optCol_0.Name = "_optCol_0"
        Me._optCol_0.Size = New System.Drawing.Size(59, 17)
        Me._optCol_0.TabIndex = 15
        Me._optCol_0.Text = "English"
        Me._optCol_0.UseVisualStyleBackColor = True
        '
        'fraCol
        '
        Me.fraCol.Controls.Add(Me._optCol_2)
        Me.fraCol.Controls.Add(Me._optCol_1)
        Me.fraCol.Controls.Add(Me._optCol_0)
        Me.fraCol.Location = New System.Drawing.Point(123, 137)
        Me.fraCol.Name = "fraCol"
        Me.fraCol.Size = New System.Drawing.Size(102, 84)
        Me.fraCol.TabIndex = 18
        Me.fraCol.TabStop = False
        Me.fraCol.Text = "Column"
        '
        '_optCol_2
        '
        Me._optCol_2.AutoSize = True
        Me.optSearch.SetIndex(Me._optCol_2, Nothing)
        Me.optDir.SetIndex(Me._optCol_2, Nothing)
        Me._optCol_2.Location = New System.Drawing.Point(14, 56)
        Me._optCol_2.Name = "_optCol_2"
        Me._optCol_2.Size = New System.Drawing.Size(47, 17)
        Me._optCol_2.TabIndex = 17
        Me._optCol_2.TabStop = True
        Me._optCol_2.Text = "Both"
        Me._optCol_2.UseVisualStyleBackColor = True
        '
        'frmFindReplaceDescription
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(459, 233)
        Me.Controls.Add(Me.fraCol)
        Me.Controls.Add(Me.fraDir)
        Me.Controls.Add(Me.chkWrap)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.chkFindWhole)
        Me.Controls.Add(Me.cmdReplaceAll)
        Me.Controls.Add(Me.cmdReplace)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.cmbReplace)
        Me.Controls.Add(Me.cmbSearch)
        Me.Controls.Add(Me._Label1_1)
        Me.Controls.Add(Me._Label1_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFindReplaceDescription"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Find and Replace"
        Me.fraDir.ResumeLayout(False)
        Me.fraCol.ResumeLayout(False)
        Me.fraCol.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents optSearch As RadioButtonArray
	Friend WithEvents optDir As RadioButtonArray
    Friend WithEvents _optCol_1 As System.Windows.Forms.RadioButton
    Friend WithEvents _optCol_0 As System.Windows.Forms.RadioButton
    Friend WithEvents fraCol As System.Windows.Forms.GroupBox
    Friend WithEvents _optCol_2 As System.Windows.Forms.RadioButton
#End Region 
End Class
