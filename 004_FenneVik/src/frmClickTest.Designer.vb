<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmClickTest
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler cmdStartStopTest.Click, AddressOf cmdStartStopTest_Click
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
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents _optSelection_1 As System.Windows.Forms.RadioButton
    Public WithEvents fraActValue As System.Windows.Forms.GroupBox
    Public WithEvents lblActCylValue As System.Windows.Forms.Label
    Public WithEvents lblActCyl As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbCylSelect As C1.Win.C1List.C1Combo
    Public WithEvents cmdStartStopTest As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents fraCylError As System.Windows.Forms.Panel
    Private WithEvents FlxCylErrorList As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents fraSetValue As System.Windows.Forms.GroupBox
    Public WithEvents _optSelection_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents tabClickTest As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tp1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tp2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tp3 As C1.Win.C1Command.C1DockingTabPage
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClickTest))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me._optSelection_1 = New System.Windows.Forms.RadioButton()
        Me.fraActValue = New System.Windows.Forms.GroupBox()
        Me.lblActCylValue = New System.Windows.Forms.Label()
        Me.lblActCyl = New System.Windows.Forms.Label()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.cmbCylSelect = New C1.Win.C1List.C1Combo()
        Me.cmdStartStopTest = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraCylError = New System.Windows.Forms.Panel()
        Me.FlxCylErrorList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraSetValue = New System.Windows.Forms.GroupBox()
        Me._optSelection_0 = New System.Windows.Forms.RadioButton()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tabClickTest = New C1.Win.C1Command.C1DockingTab()
        Me.tp1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.tp2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.tp3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.fraActValue.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCylSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCylError.SuspendLayout()
        CType(Me.FlxCylErrorList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSetValue.SuspendLayout()
        CType(Me.tabClickTest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabClickTest.SuspendLayout()
        Me.SuspendLayout()
        '
        '_optSelection_1
        '
        Me._optSelection_1.BackColor = System.Drawing.SystemColors.Control
        Me._optSelection_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSelection_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optSelection_1.Location = New System.Drawing.Point(8, 48)
        Me._optSelection_1.Name = "_optSelection_1"
        Me._optSelection_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSelection_1.Size = New System.Drawing.Size(241, 17)
        Me._optSelection_1.TabIndex = 6
        Me._optSelection_1.TabStop = True
        Me._optSelection_1.Text = "Zylindervorgabe"
        Me._optSelection_1.UseVisualStyleBackColor = False
        '
        'fraActValue
        '
        Me.fraActValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraActValue.BackColor = System.Drawing.SystemColors.Control
        Me.fraActValue.Controls.Add(Me.lblActCylValue)
        Me.fraActValue.Controls.Add(Me.lblActCyl)
        Me.fraActValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraActValue.Location = New System.Drawing.Point(10, 27)
        Me.fraActValue.Name = "fraActValue"
        Me.fraActValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraActValue.Size = New System.Drawing.Size(312, 41)
        Me.fraActValue.TabIndex = 14
        Me.fraActValue.TabStop = False
        '
        'lblActCylValue
        '
        Me.lblActCylValue.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblActCylValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblActCylValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActCylValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActCylValue.Location = New System.Drawing.Point(248, 16)
        Me.lblActCylValue.Name = "lblActCylValue"
        Me.lblActCylValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActCylValue.Size = New System.Drawing.Size(57, 13)
        Me.lblActCylValue.TabIndex = 4
        Me.lblActCylValue.Text = "0"
        Me.lblActCylValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblActCyl
        '
        Me.lblActCyl.AutoSize = True
        Me.lblActCyl.BackColor = System.Drawing.SystemColors.Control
        Me.lblActCyl.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblActCyl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblActCyl.Location = New System.Drawing.Point(8, 16)
        Me.lblActCyl.Name = "lblActCyl"
        Me.lblActCyl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblActCyl.Size = New System.Drawing.Size(93, 13)
        Me.lblActCyl.TabIndex = 3
        Me.lblActCyl.Text = "Nächster Zylinder:"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(4, 189)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(12, 12)
        Me.Image1.TabIndex = 18
        Me.Image1.TabStop = False
        Me.Image1.Visible = False
        '
        'cmbCylSelect
        '
        Me.cmbCylSelect.AllowColSelect = True
        Me.cmbCylSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCylSelect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmbCylSelect.Caption = ""
        Me.cmbCylSelect.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cmbCylSelect.ColumnWidth = 100
        Me.cmbCylSelect.DeadAreaBackColor = System.Drawing.Color.Empty
        Me.cmbCylSelect.Images.Add(CType(resources.GetObject("cmbCylSelect.Images"), System.Drawing.Image))
        Me.cmbCylSelect.Location = New System.Drawing.Point(228, 72)
        Me.cmbCylSelect.MatchEntryTimeout = CType(2000, Long)
        Me.cmbCylSelect.MaxDropDownItems = CType(5, Short)
        Me.cmbCylSelect.MaxLength = 32767
        Me.cmbCylSelect.MouseCursor = System.Windows.Forms.Cursors.Default
        Me.cmbCylSelect.Name = "cmbCylSelect"
        Me.cmbCylSelect.PropBag = resources.GetString("cmbCylSelect.PropBag")
        Me.cmbCylSelect.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.cmbCylSelect.Size = New System.Drawing.Size(74, 19)
        Me.cmbCylSelect.TabIndex = 9
        '
        'cmdStartStopTest
        '
        Me.cmdStartStopTest.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdStartStopTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStartStopTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStartStopTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStartStopTest.Location = New System.Drawing.Point(48, 280)
        Me.cmdStartStopTest.Name = "cmdStartStopTest"
        Me.cmdStartStopTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStartStopTest.Size = New System.Drawing.Size(114, 21)
        Me.cmdStartStopTest.TabIndex = 17
        Me.cmdStartStopTest.Text = "Start Click-Test"
        Me.cmdStartStopTest.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(177, 280)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(114, 21)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "Abbruch"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'fraCylError
        '
        Me.fraCylError.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraCylError.BackColor = System.Drawing.SystemColors.Control
        Me.fraCylError.Controls.Add(Me.FlxCylErrorList)
        Me.fraCylError.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraCylError.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCylError.Location = New System.Drawing.Point(12, 193)
        Me.fraCylError.Name = "fraCylError"
        Me.fraCylError.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCylError.Size = New System.Drawing.Size(310, 64)
        Me.fraCylError.TabIndex = 16
        Me.fraCylError.Text = "Frame1"
        Me.fraCylError.Visible = False
        '
        'FlxCylErrorList
        '
        Me.FlxCylErrorList.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.FlxCylErrorList.ColumnInfo = "4,0,1,40,0,85,Columns:"
        Me.FlxCylErrorList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlxCylErrorList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FlxCylErrorList.Location = New System.Drawing.Point(0, 0)
        Me.FlxCylErrorList.Name = "FlxCylErrorList"
        Me.FlxCylErrorList.Rows.DefaultSize = 19
        Me.FlxCylErrorList.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.AlwaysVisible
        Me.FlxCylErrorList.Size = New System.Drawing.Size(310, 64)
        Me.FlxCylErrorList.TabIndex = 0
        '
        'fraSetValue
        '
        Me.fraSetValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraSetValue.BackColor = System.Drawing.SystemColors.Control
        Me.fraSetValue.Controls.Add(Me.cmbCylSelect)
        Me.fraSetValue.Controls.Add(Me._optSelection_1)
        Me.fraSetValue.Controls.Add(Me._optSelection_0)
        Me.fraSetValue.Controls.Add(Me.lblSelect)
        Me.fraSetValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSetValue.Location = New System.Drawing.Point(10, 75)
        Me.fraSetValue.Name = "fraSetValue"
        Me.fraSetValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSetValue.Size = New System.Drawing.Size(312, 105)
        Me.fraSetValue.TabIndex = 15
        Me.fraSetValue.TabStop = False
        '
        '_optSelection_0
        '
        Me._optSelection_0.BackColor = System.Drawing.SystemColors.Control
        Me._optSelection_0.Checked = True
        Me._optSelection_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optSelection_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optSelection_0.Location = New System.Drawing.Point(8, 16)
        Me._optSelection_0.Name = "_optSelection_0"
        Me._optSelection_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optSelection_0.Size = New System.Drawing.Size(241, 25)
        Me._optSelection_0.TabIndex = 5
        Me._optSelection_0.TabStop = True
        Me._optSelection_0.Text = "Automatischer"
        Me._optSelection_0.UseVisualStyleBackColor = False
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect.Location = New System.Drawing.Point(25, 76)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect.Size = New System.Drawing.Size(91, 13)
        Me.lblSelect.TabIndex = 8
        Me.lblSelect.Text = "ClickTestZylinder:"
        '
        'tabClickTest
        '
        Me.tabClickTest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabClickTest.Animate = False
        Me.tabClickTest.Controls.Add(Me.tp1)
        Me.tabClickTest.Controls.Add(Me.tp2)
        Me.tabClickTest.Controls.Add(Me.tp3)
        Me.tabClickTest.Indent = 3
        Me.tabClickTest.Location = New System.Drawing.Point(4, 1)
        Me.tabClickTest.Name = "tabClickTest"
        Me.tabClickTest.SelectedIndex = 2
        Me.tabClickTest.Size = New System.Drawing.Size(326, 268)
        Me.tabClickTest.TabIndex = 102
        Me.tabClickTest.TabsCanFocus = False
        Me.tabClickTest.TabsShowFocusCues = False
        Me.tabClickTest.TabsSpacing = 0
        Me.tabClickTest.TabStyle = C1.Win.C1Command.TabStyleEnum.Default
        Me.tabClickTest.VisualStyle = C1.Win.C1Command.VisualStyle.Classic
        Me.tabClickTest.VisualStyleBase = C1.Win.C1Command.VisualStyle.Classic
        '
        'tp1
        '
        Me.tp1.CaptionText = "1"
        Me.tp1.Location = New System.Drawing.Point(2, 25)
        Me.tp1.Name = "tp1"
        Me.tp1.Size = New System.Drawing.Size(322, 241)
        Me.tp1.TabBackColor = System.Drawing.SystemColors.Control
        Me.tp1.TabBackColorSelected = System.Drawing.SystemColors.Control
        Me.tp1.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tp1.TabIndex = 0
        Me.tp1.Text = "1"
        '
        'tp2
        '
        Me.tp2.CaptionText = "2"
        Me.tp2.Location = New System.Drawing.Point(2, 25)
        Me.tp2.Name = "tp2"
        Me.tp2.Size = New System.Drawing.Size(322, 241)
        Me.tp2.TabBackColor = System.Drawing.SystemColors.Control
        Me.tp2.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tp2.TabIndex = 1
        Me.tp2.Text = "2"
        Me.tp2.Visible = False
        '
        'tp3
        '
        Me.tp3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tp3.BackColor = System.Drawing.SystemColors.Control
        Me.tp3.CaptionText = "3"
        Me.tp3.Location = New System.Drawing.Point(2, 25)
        Me.tp3.Name = "tp3"
        Me.tp3.Size = New System.Drawing.Size(322, 241)
        Me.tp3.TabBackColor = System.Drawing.SystemColors.Control
        Me.tp3.TabBackColorSelected = System.Drawing.SystemColors.Control
        Me.tp3.TabForeColor = System.Drawing.SystemColors.ControlText
        Me.tp3.TabIndex = 2
        Me.tp3.Text = "3"
        '
        'frmClickTest
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(334, 313)
        Me.Controls.Add(Me.fraActValue)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.cmdStartStopTest)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraCylError)
        Me.Controls.Add(Me.fraSetValue)
        Me.Controls.Add(Me.tabClickTest)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(700, 700)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(350, 350)
        Me.Name = "frmClickTest"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Click-Test"
        Me.fraActValue.ResumeLayout(False)
        Me.fraActValue.PerformLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCylSelect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCylError.ResumeLayout(False)
        CType(Me.FlxCylErrorList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSetValue.ResumeLayout(False)
        Me.fraSetValue.PerformLayout()
        CType(Me.tabClickTest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabClickTest.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
#End Region
End Class
