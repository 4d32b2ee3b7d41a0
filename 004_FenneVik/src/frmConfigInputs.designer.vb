<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigInputs
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents _lvwInputs_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwInputs_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwInputs_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
	Public WithEvents _lvwInputs_ColumnHeader_4 As System.Windows.Forms.ColumnHeader
	Public WithEvents lvwInputs As System.Windows.Forms.ListView
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents _optLinOrRef_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optLinOrRef_1 As System.Windows.Forms.RadioButton
	Public WithEvents fraLinOrRef As System.Windows.Forms.GroupBox
	Public WithEvents txtFilterConst As System.Windows.Forms.TextBox
	Public WithEvents lblFilterConst As System.Windows.Forms.Label
	Public WithEvents _lblFilterUnit_1 As System.Windows.Forms.Label
	Public WithEvents fraFilterConst As System.Windows.Forms.Panel
	Public WithEvents txtFilterValue As System.Windows.Forms.TextBox
	Public WithEvents lblFilterValue As System.Windows.Forms.Label
	Public WithEvents _lblFilterUnit_0 As System.Windows.Forms.Label
	Public WithEvents fraFilter As System.Windows.Forms.GroupBox
	Public WithEvents picInput As System.Windows.Forms.PictureBox
	Public WithEvents txtErrorMin As System.Windows.Forms.TextBox
	Public WithEvents txtErrorMax As System.Windows.Forms.TextBox
	Public WithEvents lblErrorMin As System.Windows.Forms.Label
	Public WithEvents lblErrorMinUnit As System.Windows.Forms.Label
	Public WithEvents lblErrorMax As System.Windows.Forms.Label
	Public WithEvents lblErrorMaxUnit As System.Windows.Forms.Label
	Public WithEvents fraErrorLimits As System.Windows.Forms.GroupBox
	Public WithEvents cmdCurve As System.Windows.Forms.Button
	Public WithEvents txtTempLine As System.Windows.Forms.TextBox
	Public WithEvents lblTempLine As System.Windows.Forms.Label
	Public WithEvents fraTempLine As System.Windows.Forms.Panel
	Public WithEvents txtTempType As System.Windows.Forms.TextBox
	Public WithEvents lblTempType As System.Windows.Forms.Label
	Public WithEvents fraTempType As System.Windows.Forms.GroupBox
	Public WithEvents txtRefMax As System.Windows.Forms.TextBox
	Public WithEvents txtRefMin As System.Windows.Forms.TextBox
	Public WithEvents lblRefMaxUnit As System.Windows.Forms.Label
	Public WithEvents lblRefMax As System.Windows.Forms.Label
	Public WithEvents lblRefMinUnit As System.Windows.Forms.Label
	Public WithEvents lblRefMin As System.Windows.Forms.Label
	Public WithEvents fraReferenceValues As System.Windows.Forms.GroupBox
	Public WithEvents fraTab As System.Windows.Forms.Panel
	Public WithEvents fraInputConfig As System.Windows.Forms.GroupBox
	Public WithEvents fraInputsConfig As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigInputs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lvwInputs = New System.Windows.Forms.ListView()
        Me._lvwInputs_ColumnHeader_1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._lvwInputs_ColumnHeader_2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._lvwInputs_ColumnHeader_3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me._lvwInputs_ColumnHeader_4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.fraInputConfig = New System.Windows.Forms.GroupBox()
        Me.fraTab = New System.Windows.Forms.Panel()
        Me.fraCurrentValue = New System.Windows.Forms.GroupBox()
        Me.panPercentValue = New FenneVik.Label3D()
        Me.panChannelValue = New FenneVik.Label3D()
        Me.lblChannelValueCapt = New System.Windows.Forms.Label()
        Me.lblChannelValueUnit = New System.Windows.Forms.Label()
        Me.lblPercentUnit = New System.Windows.Forms.Label()
        Me.lblPercentCapt = New System.Windows.Forms.Label()
        Me.lblValueUnit = New System.Windows.Forms.Label()
        Me.fraLinOrRef = New System.Windows.Forms.GroupBox()
        Me._optLinOrRef_0 = New System.Windows.Forms.RadioButton()
        Me._optLinOrRef_1 = New System.Windows.Forms.RadioButton()
        Me.fraFilter = New System.Windows.Forms.GroupBox()
        Me.fraFilterConst = New System.Windows.Forms.Panel()
        Me.txtFilterConst = New System.Windows.Forms.TextBox()
        Me.lblFilterConst = New System.Windows.Forms.Label()
        Me._lblFilterUnit_1 = New System.Windows.Forms.Label()
        Me.txtFilterValue = New System.Windows.Forms.TextBox()
        Me.lblFilterValue = New System.Windows.Forms.Label()
        Me._lblFilterUnit_0 = New System.Windows.Forms.Label()
        Me.picInput = New System.Windows.Forms.PictureBox()
        Me.fraErrorLimits = New System.Windows.Forms.GroupBox()
        Me.txtErrorMin = New System.Windows.Forms.TextBox()
        Me.txtErrorMax = New System.Windows.Forms.TextBox()
        Me.lblErrorMin = New System.Windows.Forms.Label()
        Me.lblErrorMinUnit = New System.Windows.Forms.Label()
        Me.lblErrorMax = New System.Windows.Forms.Label()
        Me.lblErrorMaxUnit = New System.Windows.Forms.Label()
        Me.fraTempType = New System.Windows.Forms.GroupBox()
        Me.fraTempLine = New System.Windows.Forms.Panel()
        Me.cmdCurve = New System.Windows.Forms.Button()
        Me.txtTempLine = New System.Windows.Forms.TextBox()
        Me.lblTempLine = New System.Windows.Forms.Label()
        Me.txtTempType = New System.Windows.Forms.TextBox()
        Me.lblTempType = New System.Windows.Forms.Label()
        Me.fraReferenceValues = New System.Windows.Forms.GroupBox()
        Me.txtRefMax = New System.Windows.Forms.TextBox()
        Me.txtRefMin = New System.Windows.Forms.TextBox()
        Me.lblRefMaxUnit = New System.Windows.Forms.Label()
        Me.lblRefMax = New System.Windows.Forms.Label()
        Me.lblRefMinUnit = New System.Windows.Forms.Label()
        Me.lblRefMin = New System.Windows.Forms.Label()
        Me.fraInputsConfig = New System.Windows.Forms.GroupBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.lblFilterUnit = New FenneVik.LabelArray()
        Me.optLinOrRef = New FenneVik.RadioButtonArray()
        Me.fraInputConfig.SuspendLayout()
        Me.fraTab.SuspendLayout()
        Me.fraCurrentValue.SuspendLayout()
        Me.fraLinOrRef.SuspendLayout()
        Me.fraFilter.SuspendLayout()
        Me.fraFilterConst.SuspendLayout()
        CType(Me.picInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraErrorLimits.SuspendLayout()
        Me.fraTempType.SuspendLayout()
        Me.fraTempLine.SuspendLayout()
        Me.fraReferenceValues.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwInputs
        '
        Me.lvwInputs.BackColor = System.Drawing.SystemColors.Window
        Me.lvwInputs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwInputs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._lvwInputs_ColumnHeader_1, Me._lvwInputs_ColumnHeader_2, Me._lvwInputs_ColumnHeader_3, Me._lvwInputs_ColumnHeader_4})
        Me.lvwInputs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lvwInputs.FullRowSelect = True
        Me.lvwInputs.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInputs.HideSelection = False
        Me.lvwInputs.LabelWrap = False
        Me.lvwInputs.Location = New System.Drawing.Point(16, 24)
        Me.lvwInputs.MultiSelect = False
        Me.lvwInputs.Name = "lvwInputs"
        Me.lvwInputs.Size = New System.Drawing.Size(275, 283)
        Me.lvwInputs.TabIndex = 0
        Me.lvwInputs.UseCompatibleStateImageBehavior = False
        Me.lvwInputs.View = System.Windows.Forms.View.Details
        '
        '_lvwInputs_ColumnHeader_1
        '
        Me._lvwInputs_ColumnHeader_1.Text = "Typ"
        Me._lvwInputs_ColumnHeader_1.Width = 130
        '
        '_lvwInputs_ColumnHeader_2
        '
        Me._lvwInputs_ColumnHeader_2.Tag = "2"
        Me._lvwInputs_ColumnHeader_2.Text = "No"
        Me._lvwInputs_ColumnHeader_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lvwInputs_ColumnHeader_2.Width = 55
        '
        '_lvwInputs_ColumnHeader_3
        '
        Me._lvwInputs_ColumnHeader_3.Text = "Aktivierung"
        Me._lvwInputs_ColumnHeader_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me._lvwInputs_ColumnHeader_3.Width = 80
        '
        '_lvwInputs_ColumnHeader_4
        '
        Me._lvwInputs_ColumnHeader_4.Text = "Leer"
        Me._lvwInputs_ColumnHeader_4.Width = 6
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'fraInputConfig
        '
        Me.fraInputConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraInputConfig.Controls.Add(Me.fraTab)
        Me.fraInputConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInputConfig.Location = New System.Drawing.Point(306, 8)
        Me.fraInputConfig.Name = "fraInputConfig"
        Me.fraInputConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInputConfig.Size = New System.Drawing.Size(479, 310)
        Me.fraInputConfig.TabIndex = 2
        Me.fraInputConfig.TabStop = False
        Me.fraInputConfig.Text = "Eingang"
        '
        'fraTab
        '
        Me.fraTab.BackColor = System.Drawing.SystemColors.Control
        Me.fraTab.Controls.Add(Me.fraCurrentValue)
        Me.fraTab.Controls.Add(Me.fraLinOrRef)
        Me.fraTab.Controls.Add(Me.fraFilter)
        Me.fraTab.Controls.Add(Me.picInput)
        Me.fraTab.Controls.Add(Me.fraErrorLimits)
        Me.fraTab.Controls.Add(Me.fraTempType)
        Me.fraTab.Controls.Add(Me.fraReferenceValues)
        Me.fraTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTab.Location = New System.Drawing.Point(7, 16)
        Me.fraTab.Name = "fraTab"
        Me.fraTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTab.Size = New System.Drawing.Size(465, 289)
        Me.fraTab.TabIndex = 3
        '
        'fraCurrentValue
        '
        Me.fraCurrentValue.BackColor = System.Drawing.SystemColors.Control
        Me.fraCurrentValue.Controls.Add(Me.panPercentValue)
        Me.fraCurrentValue.Controls.Add(Me.panChannelValue)
        Me.fraCurrentValue.Controls.Add(Me.lblChannelValueCapt)
        Me.fraCurrentValue.Controls.Add(Me.lblChannelValueUnit)
        Me.fraCurrentValue.Controls.Add(Me.lblPercentUnit)
        Me.fraCurrentValue.Controls.Add(Me.lblPercentCapt)
        Me.fraCurrentValue.Controls.Add(Me.lblValueUnit)
        Me.fraCurrentValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCurrentValue.Location = New System.Drawing.Point(2, 1)
        Me.fraCurrentValue.Name = "fraCurrentValue"
        Me.fraCurrentValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCurrentValue.Size = New System.Drawing.Size(253, 64)
        Me.fraCurrentValue.TabIndex = 46
        Me.fraCurrentValue.TabStop = False
        Me.fraCurrentValue.Text = "Current Values"
        '
        'panPercentValue
        '
        Me.panPercentValue.BackColor = System.Drawing.SystemColors.Control
        Me.panPercentValue.BorderSize = 2
        Me.panPercentValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panPercentValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panPercentValue.Caption = ""
        Me.panPercentValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panPercentValue.DrawGradient = False
        Me.panPercentValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panPercentValue.Location = New System.Drawing.Point(157, 39)
        Me.panPercentValue.Name = "panPercentValue"
        Me.panPercentValue.Roundness = 0
        Me.panPercentValue.Size = New System.Drawing.Size(51, 17)
        Me.panPercentValue.String_Alignment = System.Drawing.StringAlignment.Near
        Me.panPercentValue.TabIndex = 21
        Me.panPercentValue.TextColor = System.Drawing.SystemColors.ControlText
        Me.panPercentValue.TopColor = System.Drawing.SystemColors.Window
        Me.panPercentValue.TopEdgeColor = System.Drawing.Color.White
        '
        'panChannelValue
        '
        Me.panChannelValue.BackColor = System.Drawing.SystemColors.Control
        Me.panChannelValue.BorderSize = 2
        Me.panChannelValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panChannelValue.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panChannelValue.Caption = ""
        Me.panChannelValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panChannelValue.DrawGradient = False
        Me.panChannelValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panChannelValue.Location = New System.Drawing.Point(157, 16)
        Me.panChannelValue.Name = "panChannelValue"
        Me.panChannelValue.Roundness = 0
        Me.panChannelValue.Size = New System.Drawing.Size(51, 17)
        Me.panChannelValue.String_Alignment = System.Drawing.StringAlignment.Near
        Me.panChannelValue.TabIndex = 20
        Me.panChannelValue.TextColor = System.Drawing.SystemColors.ControlText
        Me.panChannelValue.TopColor = System.Drawing.SystemColors.Window
        Me.panChannelValue.TopEdgeColor = System.Drawing.Color.White
        '
        'lblChannelValueCapt
        '
        Me.lblChannelValueCapt.AutoSize = True
        Me.lblChannelValueCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannelValueCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChannelValueCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblChannelValueCapt, Nothing)
        Me.lblChannelValueCapt.Location = New System.Drawing.Point(12, 20)
        Me.lblChannelValueCapt.Name = "lblChannelValueCapt"
        Me.lblChannelValueCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChannelValueCapt.Size = New System.Drawing.Size(79, 13)
        Me.lblChannelValueCapt.TabIndex = 19
        Me.lblChannelValueCapt.Text = "Channel Value:"
        '
        'lblChannelValueUnit
        '
        Me.lblChannelValueUnit.AutoSize = True
        Me.lblChannelValueUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblChannelValueUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChannelValueUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblChannelValueUnit, Nothing)
        Me.lblChannelValueUnit.Location = New System.Drawing.Point(210, 20)
        Me.lblChannelValueUnit.Name = "lblChannelValueUnit"
        Me.lblChannelValueUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChannelValueUnit.Size = New System.Drawing.Size(0, 13)
        Me.lblChannelValueUnit.TabIndex = 18
        '
        'lblPercentUnit
        '
        Me.lblPercentUnit.AutoSize = True
        Me.lblPercentUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblPercentUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercentUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblPercentUnit, Nothing)
        Me.lblPercentUnit.Location = New System.Drawing.Point(210, 40)
        Me.lblPercentUnit.Name = "lblPercentUnit"
        Me.lblPercentUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercentUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblPercentUnit.TabIndex = 17
        Me.lblPercentUnit.Text = " "
        '
        'lblPercentCapt
        '
        Me.lblPercentCapt.AutoSize = True
        Me.lblPercentCapt.BackColor = System.Drawing.SystemColors.Control
        Me.lblPercentCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPercentCapt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblPercentCapt, Nothing)
        Me.lblPercentCapt.Location = New System.Drawing.Point(12, 40)
        Me.lblPercentCapt.Name = "lblPercentCapt"
        Me.lblPercentCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPercentCapt.Size = New System.Drawing.Size(65, 13)
        Me.lblPercentCapt.TabIndex = 16
        Me.lblPercentCapt.Text = "Percentage:"
        '
        'lblValueUnit
        '
        Me.lblValueUnit.AutoSize = True
        Me.lblValueUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblValueUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblValueUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblValueUnit, Nothing)
        Me.lblValueUnit.Location = New System.Drawing.Point(211, 21)
        Me.lblValueUnit.Name = "lblValueUnit"
        Me.lblValueUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblValueUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblValueUnit.TabIndex = 15
        Me.lblValueUnit.Text = " "
        '
        'fraLinOrRef
        '
        Me.fraLinOrRef.BackColor = System.Drawing.SystemColors.Control
        Me.fraLinOrRef.Controls.Add(Me._optLinOrRef_0)
        Me.fraLinOrRef.Controls.Add(Me._optLinOrRef_1)
        Me.fraLinOrRef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLinOrRef.Location = New System.Drawing.Point(262, 216)
        Me.fraLinOrRef.Name = "fraLinOrRef"
        Me.fraLinOrRef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLinOrRef.Size = New System.Drawing.Size(200, 66)
        Me.fraLinOrRef.TabIndex = 45
        Me.fraLinOrRef.TabStop = False
        Me.fraLinOrRef.Text = "Analog als Tmp"
        '
        '_optLinOrRef_0
        '
        Me._optLinOrRef_0.BackColor = System.Drawing.SystemColors.Control
        Me._optLinOrRef_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optLinOrRef_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLinOrRef.SetIndex(Me._optLinOrRef_0, Nothing)
        Me._optLinOrRef_0.Location = New System.Drawing.Point(12, 17)
        Me._optLinOrRef_0.Name = "_optLinOrRef_0"
        Me._optLinOrRef_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optLinOrRef_0.Size = New System.Drawing.Size(177, 17)
        Me._optLinOrRef_0.TabIndex = 47
        Me._optLinOrRef_0.TabStop = True
        Me._optLinOrRef_0.Text = "Linear"
        Me._optLinOrRef_0.UseVisualStyleBackColor = False
        '
        '_optLinOrRef_1
        '
        Me._optLinOrRef_1.BackColor = System.Drawing.SystemColors.Control
        Me._optLinOrRef_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optLinOrRef_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLinOrRef.SetIndex(Me._optLinOrRef_1, Nothing)
        Me._optLinOrRef_1.Location = New System.Drawing.Point(12, 40)
        Me._optLinOrRef_1.Name = "_optLinOrRef_1"
        Me._optLinOrRef_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optLinOrRef_1.Size = New System.Drawing.Size(177, 17)
        Me._optLinOrRef_1.TabIndex = 46
        Me._optLinOrRef_1.TabStop = True
        Me._optLinOrRef_1.Text = "Ref"
        Me._optLinOrRef_1.UseVisualStyleBackColor = False
        '
        'fraFilter
        '
        Me.fraFilter.BackColor = System.Drawing.SystemColors.Control
        Me.fraFilter.Controls.Add(Me.fraFilterConst)
        Me.fraFilter.Controls.Add(Me.txtFilterValue)
        Me.fraFilter.Controls.Add(Me.lblFilterValue)
        Me.fraFilter.Controls.Add(Me._lblFilterUnit_0)
        Me.fraFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFilter.Location = New System.Drawing.Point(3, 216)
        Me.fraFilter.Name = "fraFilter"
        Me.fraFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFilter.Size = New System.Drawing.Size(253, 66)
        Me.fraFilter.TabIndex = 20
        Me.fraFilter.TabStop = False
        Me.fraFilter.Text = "Filter"
        '
        'fraFilterConst
        '
        Me.fraFilterConst.BackColor = System.Drawing.SystemColors.Control
        Me.fraFilterConst.Controls.Add(Me.txtFilterConst)
        Me.fraFilterConst.Controls.Add(Me.lblFilterConst)
        Me.fraFilterConst.Controls.Add(Me._lblFilterUnit_1)
        Me.fraFilterConst.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFilterConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFilterConst.Location = New System.Drawing.Point(13, 39)
        Me.fraFilterConst.Name = "fraFilterConst"
        Me.fraFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFilterConst.Size = New System.Drawing.Size(214, 25)
        Me.fraFilterConst.TabIndex = 22
        Me.fraFilterConst.Visible = False
        '
        'txtFilterConst
        '
        Me.txtFilterConst.AcceptsReturn = True
        Me.txtFilterConst.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterConst.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterConst.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterConst.Location = New System.Drawing.Point(146, 0)
        Me.txtFilterConst.MaxLength = 0
        Me.txtFilterConst.Name = "txtFilterConst"
        Me.txtFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterConst.Size = New System.Drawing.Size(54, 20)
        Me.txtFilterConst.TabIndex = 23
        '
        'lblFilterConst
        '
        Me.lblFilterConst.AutoSize = True
        Me.lblFilterConst.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilterConst.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterConst.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblFilterConst, Nothing)
        Me.lblFilterConst.Location = New System.Drawing.Point(0, 2)
        Me.lblFilterConst.Name = "lblFilterConst"
        Me.lblFilterConst.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterConst.Size = New System.Drawing.Size(79, 13)
        Me.lblFilterConst.TabIndex = 25
        Me.lblFilterConst.Text = "Filterkonstante:"
        '
        '_lblFilterUnit_1
        '
        Me._lblFilterUnit_1.AutoSize = True
        Me._lblFilterUnit_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblFilterUnit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFilterUnit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me._lblFilterUnit_1, Nothing)
        Me._lblFilterUnit_1.Location = New System.Drawing.Point(198, 4)
        Me._lblFilterUnit_1.Name = "_lblFilterUnit_1"
        Me._lblFilterUnit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFilterUnit_1.Size = New System.Drawing.Size(0, 13)
        Me._lblFilterUnit_1.TabIndex = 24
        '
        'txtFilterValue
        '
        Me.txtFilterValue.AcceptsReturn = True
        Me.txtFilterValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilterValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFilterValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFilterValue.Location = New System.Drawing.Point(158, 16)
        Me.txtFilterValue.MaxLength = 0
        Me.txtFilterValue.Name = "txtFilterValue"
        Me.txtFilterValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFilterValue.Size = New System.Drawing.Size(54, 20)
        Me.txtFilterValue.TabIndex = 21
        '
        'lblFilterValue
        '
        Me.lblFilterValue.AutoSize = True
        Me.lblFilterValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblFilterValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFilterValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblFilterValue, Nothing)
        Me.lblFilterValue.Location = New System.Drawing.Point(12, 20)
        Me.lblFilterValue.Name = "lblFilterValue"
        Me.lblFilterValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFilterValue.Size = New System.Drawing.Size(62, 13)
        Me.lblFilterValue.TabIndex = 27
        Me.lblFilterValue.Text = "Filter Value:"
        '
        '_lblFilterUnit_0
        '
        Me._lblFilterUnit_0.AutoSize = True
        Me._lblFilterUnit_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblFilterUnit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblFilterUnit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me._lblFilterUnit_0, Nothing)
        Me._lblFilterUnit_0.Location = New System.Drawing.Point(202, 20)
        Me._lblFilterUnit_0.Name = "_lblFilterUnit_0"
        Me._lblFilterUnit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblFilterUnit_0.Size = New System.Drawing.Size(0, 13)
        Me._lblFilterUnit_0.TabIndex = 26
        '
        'picInput
        '
        Me.picInput.BackColor = System.Drawing.SystemColors.Window
        Me.picInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picInput.Cursor = System.Windows.Forms.Cursors.Default
        Me.picInput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picInput.Location = New System.Drawing.Point(262, 6)
        Me.picInput.Name = "picInput"
        Me.picInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picInput.Size = New System.Drawing.Size(200, 200)
        Me.picInput.TabIndex = 11
        Me.picInput.TabStop = False
        '
        'fraErrorLimits
        '
        Me.fraErrorLimits.BackColor = System.Drawing.SystemColors.Control
        Me.fraErrorLimits.Controls.Add(Me.txtErrorMin)
        Me.fraErrorLimits.Controls.Add(Me.txtErrorMax)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMin)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMinUnit)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMax)
        Me.fraErrorLimits.Controls.Add(Me.lblErrorMaxUnit)
        Me.fraErrorLimits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraErrorLimits.Location = New System.Drawing.Point(3, 144)
        Me.fraErrorLimits.Name = "fraErrorLimits"
        Me.fraErrorLimits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraErrorLimits.Size = New System.Drawing.Size(253, 65)
        Me.fraErrorLimits.TabIndex = 4
        Me.fraErrorLimits.TabStop = False
        Me.fraErrorLimits.Text = "Error Limits"
        '
        'txtErrorMin
        '
        Me.txtErrorMin.AcceptsReturn = True
        Me.txtErrorMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtErrorMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErrorMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErrorMin.Location = New System.Drawing.Point(157, 16)
        Me.txtErrorMin.MaxLength = 0
        Me.txtErrorMin.Name = "txtErrorMin"
        Me.txtErrorMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErrorMin.Size = New System.Drawing.Size(54, 20)
        Me.txtErrorMin.TabIndex = 6
        '
        'txtErrorMax
        '
        Me.txtErrorMax.AcceptsReturn = True
        Me.txtErrorMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtErrorMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtErrorMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtErrorMax.Location = New System.Drawing.Point(157, 39)
        Me.txtErrorMax.MaxLength = 0
        Me.txtErrorMax.Name = "txtErrorMax"
        Me.txtErrorMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtErrorMax.Size = New System.Drawing.Size(54, 20)
        Me.txtErrorMax.TabIndex = 5
        '
        'lblErrorMin
        '
        Me.lblErrorMin.AutoSize = True
        Me.lblErrorMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblErrorMin, Nothing)
        Me.lblErrorMin.Location = New System.Drawing.Point(12, 20)
        Me.lblErrorMin.Name = "lblErrorMin"
        Me.lblErrorMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMin.Size = New System.Drawing.Size(63, 13)
        Me.lblErrorMin.TabIndex = 10
        Me.lblErrorMin.Text = "Lower Limit:"
        '
        'lblErrorMinUnit
        '
        Me.lblErrorMinUnit.AutoSize = True
        Me.lblErrorMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblErrorMinUnit, Nothing)
        Me.lblErrorMinUnit.Location = New System.Drawing.Point(213, 20)
        Me.lblErrorMinUnit.Name = "lblErrorMinUnit"
        Me.lblErrorMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMinUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblErrorMinUnit.TabIndex = 9
        Me.lblErrorMinUnit.Text = " "
        '
        'lblErrorMax
        '
        Me.lblErrorMax.AutoSize = True
        Me.lblErrorMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblErrorMax, Nothing)
        Me.lblErrorMax.Location = New System.Drawing.Point(12, 40)
        Me.lblErrorMax.Name = "lblErrorMax"
        Me.lblErrorMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMax.Size = New System.Drawing.Size(63, 13)
        Me.lblErrorMax.TabIndex = 8
        Me.lblErrorMax.Text = "Upper Limit:"
        '
        'lblErrorMaxUnit
        '
        Me.lblErrorMaxUnit.AutoSize = True
        Me.lblErrorMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblErrorMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblErrorMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblErrorMaxUnit, Nothing)
        Me.lblErrorMaxUnit.Location = New System.Drawing.Point(213, 40)
        Me.lblErrorMaxUnit.Name = "lblErrorMaxUnit"
        Me.lblErrorMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblErrorMaxUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblErrorMaxUnit.TabIndex = 7
        Me.lblErrorMaxUnit.Text = " "
        '
        'fraTempType
        '
        Me.fraTempType.BackColor = System.Drawing.SystemColors.Control
        Me.fraTempType.Controls.Add(Me.fraTempLine)
        Me.fraTempType.Controls.Add(Me.txtTempType)
        Me.fraTempType.Controls.Add(Me.lblTempType)
        Me.fraTempType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTempType.Location = New System.Drawing.Point(2, 71)
        Me.fraTempType.Name = "fraTempType"
        Me.fraTempType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTempType.Size = New System.Drawing.Size(253, 66)
        Me.fraTempType.TabIndex = 28
        Me.fraTempType.TabStop = False
        Me.fraTempType.Text = "Linearisierung"
        Me.fraTempType.Visible = False
        '
        'fraTempLine
        '
        Me.fraTempLine.BackColor = System.Drawing.SystemColors.Control
        Me.fraTempLine.Controls.Add(Me.cmdCurve)
        Me.fraTempLine.Controls.Add(Me.txtTempLine)
        Me.fraTempLine.Controls.Add(Me.lblTempLine)
        Me.fraTempLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraTempLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTempLine.Location = New System.Drawing.Point(12, 36)
        Me.fraTempLine.Name = "fraTempLine"
        Me.fraTempLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTempLine.Size = New System.Drawing.Size(235, 27)
        Me.fraTempLine.TabIndex = 41
        Me.fraTempLine.Text = "Frame1"
        '
        'cmdCurve
        '
        Me.cmdCurve.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCurve.Image = CType(resources.GetObject("cmdCurve.Image"), System.Drawing.Image)
        Me.cmdCurve.Location = New System.Drawing.Point(208, 0)
        Me.cmdCurve.Name = "cmdCurve"
        Me.cmdCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCurve.Size = New System.Drawing.Size(25, 24)
        Me.cmdCurve.TabIndex = 43
        Me.cmdCurve.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCurve.UseVisualStyleBackColor = False
        '
        'txtTempLine
        '
        Me.txtTempLine.AcceptsReturn = True
        Me.txtTempLine.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempLine.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempLine.Location = New System.Drawing.Point(145, 4)
        Me.txtTempLine.MaxLength = 0
        Me.txtTempLine.Name = "txtTempLine"
        Me.txtTempLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempLine.Size = New System.Drawing.Size(54, 20)
        Me.txtTempLine.TabIndex = 42
        '
        'lblTempLine
        '
        Me.lblTempLine.AutoSize = True
        Me.lblTempLine.BackColor = System.Drawing.SystemColors.Control
        Me.lblTempLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTempLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblTempLine, Nothing)
        Me.lblTempLine.Location = New System.Drawing.Point(0, 6)
        Me.lblTempLine.Name = "lblTempLine"
        Me.lblTempLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTempLine.Size = New System.Drawing.Size(96, 13)
        Me.lblTempLine.TabIndex = 44
        Me.lblTempLine.Text = "Auswahl Kennlinie:"
        '
        'txtTempType
        '
        Me.txtTempType.AcceptsReturn = True
        Me.txtTempType.BackColor = System.Drawing.SystemColors.Window
        Me.txtTempType.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTempType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTempType.Location = New System.Drawing.Point(157, 16)
        Me.txtTempType.MaxLength = 0
        Me.txtTempType.Name = "txtTempType"
        Me.txtTempType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempType.Size = New System.Drawing.Size(54, 20)
        Me.txtTempType.TabIndex = 39
        '
        'lblTempType
        '
        Me.lblTempType.AutoSize = True
        Me.lblTempType.BackColor = System.Drawing.SystemColors.Control
        Me.lblTempType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTempType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblTempType, Nothing)
        Me.lblTempType.Location = New System.Drawing.Point(12, 16)
        Me.lblTempType.Name = "lblTempType"
        Me.lblTempType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTempType.Size = New System.Drawing.Size(66, 13)
        Me.lblTempType.TabIndex = 40
        Me.lblTempType.Text = "Sensor type:"
        '
        'fraReferenceValues
        '
        Me.fraReferenceValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraReferenceValues.Controls.Add(Me.txtRefMax)
        Me.fraReferenceValues.Controls.Add(Me.txtRefMin)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMaxUnit)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMax)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMinUnit)
        Me.fraReferenceValues.Controls.Add(Me.lblRefMin)
        Me.fraReferenceValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraReferenceValues.Location = New System.Drawing.Point(2, 71)
        Me.fraReferenceValues.Name = "fraReferenceValues"
        Me.fraReferenceValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraReferenceValues.Size = New System.Drawing.Size(253, 66)
        Me.fraReferenceValues.TabIndex = 29
        Me.fraReferenceValues.TabStop = False
        Me.fraReferenceValues.Text = "Reference Values"
        '
        'txtRefMax
        '
        Me.txtRefMax.AcceptsReturn = True
        Me.txtRefMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefMax.Location = New System.Drawing.Point(157, 39)
        Me.txtRefMax.MaxLength = 0
        Me.txtRefMax.Name = "txtRefMax"
        Me.txtRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefMax.Size = New System.Drawing.Size(54, 20)
        Me.txtRefMax.TabIndex = 31
        '
        'txtRefMin
        '
        Me.txtRefMin.AcceptsReturn = True
        Me.txtRefMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtRefMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRefMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRefMin.Location = New System.Drawing.Point(157, 16)
        Me.txtRefMin.MaxLength = 0
        Me.txtRefMin.Name = "txtRefMin"
        Me.txtRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRefMin.Size = New System.Drawing.Size(54, 20)
        Me.txtRefMin.TabIndex = 30
        '
        'lblRefMaxUnit
        '
        Me.lblRefMaxUnit.AutoSize = True
        Me.lblRefMaxUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMaxUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMaxUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblRefMaxUnit, Nothing)
        Me.lblRefMaxUnit.Location = New System.Drawing.Point(216, 40)
        Me.lblRefMaxUnit.Name = "lblRefMaxUnit"
        Me.lblRefMaxUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMaxUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblRefMaxUnit.TabIndex = 35
        Me.lblRefMaxUnit.Text = " "
        '
        'lblRefMax
        '
        Me.lblRefMax.AutoSize = True
        Me.lblRefMax.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblRefMax, Nothing)
        Me.lblRefMax.Location = New System.Drawing.Point(12, 40)
        Me.lblRefMax.Name = "lblRefMax"
        Me.lblRefMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMax.Size = New System.Drawing.Size(92, 13)
        Me.lblRefMax.TabIndex = 34
        Me.lblRefMax.Text = "Upper Reference:"
        '
        'lblRefMinUnit
        '
        Me.lblRefMinUnit.AutoSize = True
        Me.lblRefMinUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMinUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMinUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblRefMinUnit, Nothing)
        Me.lblRefMinUnit.Location = New System.Drawing.Point(216, 20)
        Me.lblRefMinUnit.Name = "lblRefMinUnit"
        Me.lblRefMinUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMinUnit.Size = New System.Drawing.Size(10, 13)
        Me.lblRefMinUnit.TabIndex = 33
        Me.lblRefMinUnit.Text = " "
        '
        'lblRefMin
        '
        Me.lblRefMin.AutoSize = True
        Me.lblRefMin.BackColor = System.Drawing.SystemColors.Control
        Me.lblRefMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRefMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFilterUnit.SetIndex(Me.lblRefMin, Nothing)
        Me.lblRefMin.Location = New System.Drawing.Point(12, 20)
        Me.lblRefMin.Name = "lblRefMin"
        Me.lblRefMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRefMin.Size = New System.Drawing.Size(92, 13)
        Me.lblRefMin.TabIndex = 32
        Me.lblRefMin.Text = "Lower Reference:"
        '
        'fraInputsConfig
        '
        Me.fraInputsConfig.BackColor = System.Drawing.SystemColors.Control
        Me.fraInputsConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraInputsConfig.Location = New System.Drawing.Point(8, 8)
        Me.fraInputsConfig.Name = "fraInputsConfig"
        Me.fraInputsConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraInputsConfig.Size = New System.Drawing.Size(291, 310)
        Me.fraInputsConfig.TabIndex = 1
        Me.fraInputsConfig.TabStop = False
        Me.fraInputsConfig.Text = "Eingänge"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(700, 327)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(85, 21)
        Me.cmdClose.TabIndex = 38
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'frmConfigInputs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 357)
        Me.Controls.Add(Me.lvwInputs)
        Me.Controls.Add(Me.fraInputConfig)
        Me.Controls.Add(Me.fraInputsConfig)
        Me.Controls.Add(Me.cmdClose)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "16040")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigInputs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inputs Configuration"
        Me.fraInputConfig.ResumeLayout(False)
        Me.fraTab.ResumeLayout(False)
        Me.fraCurrentValue.ResumeLayout(False)
        Me.fraCurrentValue.PerformLayout()
        Me.fraLinOrRef.ResumeLayout(False)
        Me.fraFilter.ResumeLayout(False)
        Me.fraFilter.PerformLayout()
        Me.fraFilterConst.ResumeLayout(False)
        Me.fraFilterConst.PerformLayout()
        CType(Me.picInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraErrorLimits.ResumeLayout(False)
        Me.fraErrorLimits.PerformLayout()
        Me.fraTempType.ResumeLayout(False)
        Me.fraTempType.PerformLayout()
        Me.fraTempLine.ResumeLayout(False)
        Me.fraTempLine.PerformLayout()
        Me.fraReferenceValues.ResumeLayout(False)
        Me.fraReferenceValues.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Public WithEvents fraCurrentValue As System.Windows.Forms.GroupBox
    Friend WithEvents panPercentValue As Label3D
    Friend WithEvents panChannelValue As Label3D
    Public WithEvents lblChannelValueCapt As System.Windows.Forms.Label
    Public WithEvents lblChannelValueUnit As System.Windows.Forms.Label
    Public WithEvents lblPercentUnit As System.Windows.Forms.Label
    Public WithEvents lblPercentCapt As System.Windows.Forms.Label
    Public WithEvents lblValueUnit As System.Windows.Forms.Label
    Friend WithEvents lblFilterUnit As LabelArray
    Friend WithEvents optLinOrRef As RadioButtonArray
End Class
