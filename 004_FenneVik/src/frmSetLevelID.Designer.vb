<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmSetLevelID
#Region "Windows-Form-Designer"

	' Only one component is now required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerNonUserCode()>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler txtSerialDate.KeyPress, AddressOf txtSerialDate_KeyPress
		AddHandler txtSerialNumber.KeyPress, AddressOf txtSerialNumber_KeyPress
		AddHandler txtContrast.KeyPress, AddressOf txtContrast_KeyPress
		AddHandler txtBrightness.KeyPress, AddressOf txtBrightness_KeyPress
		AddHandler txtIdentifier.KeyPress, AddressOf txtIdentifier_KeyPress
		AddHandler txtCustomer.KeyPress, AddressOf txtCustomer_KeyPress
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
	Public WithEvents chkCAN As System.Windows.Forms.CheckBox
	Public WithEvents chkLedOnBoard As System.Windows.Forms.CheckBox
	Public WithEvents fraHW As System.Windows.Forms.GroupBox
	Public WithEvents _optStart_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optStart_0 As System.Windows.Forms.RadioButton
	Public WithEvents _chkFunction_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFunction_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFunction_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFunction_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFunction_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkFunction_0 As System.Windows.Forms.CheckBox
	Public WithEvents fraFunctions As System.Windows.Forms.GroupBox
	Public WithEvents txtSerialDate As System.Windows.Forms.TextBox
	Public WithEvents txtSerialNumber As System.Windows.Forms.TextBox
	Public WithEvents lblSerialDate As System.Windows.Forms.Label
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
	Public WithEvents fraSerie As System.Windows.Forms.GroupBox
	Public WithEvents chkContrastInvert As System.Windows.Forms.CheckBox
	Public WithEvents txtContrast As System.Windows.Forms.TextBox
	Public WithEvents txtBrightness As System.Windows.Forms.TextBox
	Public WithEvents lblContrast As System.Windows.Forms.Label
	Public WithEvents lblBrightness As System.Windows.Forms.Label
	Public WithEvents fraDisplay As System.Windows.Forms.GroupBox
	Public WithEvents txtLevel As System.Windows.Forms.TextBox
	Public WithEvents txtIdentifier As System.Windows.Forms.TextBox
	Public WithEvents lblLevel As System.Windows.Forms.Label
	Public WithEvents lblIdentifier As System.Windows.Forms.Label
	Public WithEvents fraIdentifier As System.Windows.Forms.GroupBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents _txtIndex301_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtIndex301_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtIndex301_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtVariant301_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtVariant301_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtVariant301_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtCust301_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtCust301_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtCust301_0 As System.Windows.Forms.TextBox
	Public WithEvents _chkIndex_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkVariante_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCustomer_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCustomer_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkVariante_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkIndex_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCustomer_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkVariante_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkIndex_2 As System.Windows.Forms.CheckBox
	Public WithEvents lblIndex301 As System.Windows.Forms.Label
	Public WithEvents lblVariant301 As System.Windows.Forms.Label
	Public WithEvents lblCust301 As System.Windows.Forms.Label
	Public WithEvents fraAccess301 As System.Windows.Forms.GroupBox
	Public WithEvents txtCustomer As System.Windows.Forms.TextBox
	Public WithEvents lblCustomer As System.Windows.Forms.Label
	Public WithEvents fraAccess As System.Windows.Forms.GroupBox
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraHW = New System.Windows.Forms.GroupBox()
		Me.chkCAN = New System.Windows.Forms.CheckBox()
		Me.chkLedOnBoard = New System.Windows.Forms.CheckBox()
		Me.fraFunctions = New System.Windows.Forms.GroupBox()
		Me._optStart_1 = New System.Windows.Forms.RadioButton()
		Me._optStart_0 = New System.Windows.Forms.RadioButton()
		Me._chkFunction_5 = New System.Windows.Forms.CheckBox()
		Me._chkFunction_4 = New System.Windows.Forms.CheckBox()
		Me._chkFunction_3 = New System.Windows.Forms.CheckBox()
		Me._chkFunction_2 = New System.Windows.Forms.CheckBox()
		Me._chkFunction_1 = New System.Windows.Forms.CheckBox()
		Me._chkFunction_0 = New System.Windows.Forms.CheckBox()
		Me.fraSerie = New System.Windows.Forms.GroupBox()
		Me.txtSerialDate = New System.Windows.Forms.TextBox()
		Me.txtSerialNumber = New System.Windows.Forms.TextBox()
		Me.lblSerialDate = New System.Windows.Forms.Label()
		Me.lblSerialNumber = New System.Windows.Forms.Label()
		Me.fraDisplay = New System.Windows.Forms.GroupBox()
		Me.chkContrastInvert = New System.Windows.Forms.CheckBox()
		Me.txtContrast = New System.Windows.Forms.TextBox()
		Me.txtBrightness = New System.Windows.Forms.TextBox()
		Me.lblContrast = New System.Windows.Forms.Label()
		Me.lblBrightness = New System.Windows.Forms.Label()
		Me.fraIdentifier = New System.Windows.Forms.GroupBox()
		Me.txtLevel = New System.Windows.Forms.TextBox()
		Me.txtIdentifier = New System.Windows.Forms.TextBox()
		Me.lblLevel = New System.Windows.Forms.Label()
		Me.lblIdentifier = New System.Windows.Forms.Label()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOk = New System.Windows.Forms.Button()
		Me.fraAccess301 = New System.Windows.Forms.GroupBox()
		Me._txtIndex301_2 = New System.Windows.Forms.TextBox()
		Me._txtIndex301_1 = New System.Windows.Forms.TextBox()
		Me._txtIndex301_0 = New System.Windows.Forms.TextBox()
		Me._txtVariant301_2 = New System.Windows.Forms.TextBox()
		Me._txtVariant301_1 = New System.Windows.Forms.TextBox()
		Me._txtVariant301_0 = New System.Windows.Forms.TextBox()
		Me._txtCust301_2 = New System.Windows.Forms.TextBox()
		Me._txtCust301_1 = New System.Windows.Forms.TextBox()
		Me._txtCust301_0 = New System.Windows.Forms.TextBox()
		Me._chkIndex_0 = New System.Windows.Forms.CheckBox()
		Me._chkVariante_0 = New System.Windows.Forms.CheckBox()
		Me._chkCustomer_0 = New System.Windows.Forms.CheckBox()
		Me._chkCustomer_1 = New System.Windows.Forms.CheckBox()
		Me._chkVariante_1 = New System.Windows.Forms.CheckBox()
		Me._chkIndex_1 = New System.Windows.Forms.CheckBox()
		Me._chkCustomer_2 = New System.Windows.Forms.CheckBox()
		Me._chkVariante_2 = New System.Windows.Forms.CheckBox()
		Me._chkIndex_2 = New System.Windows.Forms.CheckBox()
		Me.lblIndex301 = New System.Windows.Forms.Label()
		Me.lblVariant301 = New System.Windows.Forms.Label()
		Me.lblCust301 = New System.Windows.Forms.Label()
		Me.fraAccess = New System.Windows.Forms.GroupBox()
		Me.txtCustomer = New System.Windows.Forms.TextBox()
		Me.lblCustomer = New System.Windows.Forms.Label()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me.optStart = New RadioButtonArray()
		Me.chkCustomer = New CheckBoxArray()
		Me.chkFunction = New CheckBoxArray()
		Me.chkIndex = New CheckBoxArray()
		Me.chkVariante = New CheckBoxArray()
		Me.txtCust301 = New TextBoxArray()
		Me.txtIndex301 = New TextBoxArray()
		Me.txtVariant301 = New TextBoxArray()
		Me.fraHW.SuspendLayout()
		Me.fraFunctions.SuspendLayout()
		Me.fraSerie.SuspendLayout()
		Me.fraDisplay.SuspendLayout()
		Me.fraIdentifier.SuspendLayout()
		Me.fraAccess301.SuspendLayout()
		Me.fraAccess.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraHW
		'
		Me.fraHW.BackColor = System.Drawing.SystemColors.Control
		Me.fraHW.Controls.Add(Me.chkCAN)
		Me.fraHW.Controls.Add(Me.chkLedOnBoard)
		Me.fraHW.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraHW.Location = New System.Drawing.Point(260, 236)
		Me.fraHW.Name = "fraHW"
		Me.fraHW.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraHW.Size = New System.Drawing.Size(245, 77)
		Me.fraHW.TabIndex = 5
		Me.fraHW.TabStop = False
		Me.fraHW.Text = "ARGOS-Hardware"
		'
		'chkCAN
		'
		Me.chkCAN.BackColor = System.Drawing.SystemColors.Control
		Me.chkCAN.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCAN.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me.chkCAN, Nothing)
		Me.chkCustomer.SetIndex(Me.chkCAN, Nothing)
		Me.chkVariante.SetIndex(Me.chkCAN, Nothing)
		Me.chkIndex.SetIndex(Me.chkCAN, Nothing)
		Me.chkCAN.Location = New System.Drawing.Point(12, 48)
		Me.chkCAN.Name = "chkCAN"
		Me.chkCAN.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCAN.Size = New System.Drawing.Size(225, 17)
		Me.chkCAN.TabIndex = 54
		Me.chkCAN.Text = "CAN-Variante"
		Me.chkCAN.UseVisualStyleBackColor = False
		'
		'chkLedOnBoard
		'
		Me.chkLedOnBoard.BackColor = System.Drawing.SystemColors.Control
		Me.chkLedOnBoard.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLedOnBoard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me.chkLedOnBoard, Nothing)
		Me.chkCustomer.SetIndex(Me.chkLedOnBoard, Nothing)
		Me.chkVariante.SetIndex(Me.chkLedOnBoard, Nothing)
		Me.chkIndex.SetIndex(Me.chkLedOnBoard, Nothing)
		Me.chkLedOnBoard.Location = New System.Drawing.Point(12, 24)
		Me.chkLedOnBoard.Name = "chkLedOnBoard"
		Me.chkLedOnBoard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLedOnBoard.Size = New System.Drawing.Size(225, 17)
		Me.chkLedOnBoard.TabIndex = 53
		Me.chkLedOnBoard.Text = "LED on Board"
		Me.chkLedOnBoard.UseVisualStyleBackColor = False
		'
		'fraFunctions
		'
		Me.fraFunctions.BackColor = System.Drawing.SystemColors.Control
		Me.fraFunctions.Controls.Add(Me._optStart_1)
		Me.fraFunctions.Controls.Add(Me._optStart_0)
		Me.fraFunctions.Controls.Add(Me._chkFunction_5)
		Me.fraFunctions.Controls.Add(Me._chkFunction_4)
		Me.fraFunctions.Controls.Add(Me._chkFunction_3)
		Me.fraFunctions.Controls.Add(Me._chkFunction_2)
		Me.fraFunctions.Controls.Add(Me._chkFunction_1)
		Me.fraFunctions.Controls.Add(Me._chkFunction_0)
		Me.fraFunctions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraFunctions.Location = New System.Drawing.Point(260, 88)
		Me.fraFunctions.Name = "fraFunctions"
		Me.fraFunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraFunctions.Size = New System.Drawing.Size(245, 145)
		Me.fraFunctions.TabIndex = 4
		Me.fraFunctions.TabStop = False
		Me.fraFunctions.Text = "Funktionen"
		'
		'_optStart_1
		'
		Me._optStart_1.BackColor = System.Drawing.SystemColors.Control
		Me._optStart_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optStart_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStart.SetIndex(Me._optStart_1, Nothing)
		Me._optStart_1.Location = New System.Drawing.Point(12, 40)
		Me._optStart_1.Name = "_optStart_1"
		Me._optStart_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optStart_1.Size = New System.Drawing.Size(17, 13)
		Me._optStart_1.TabIndex = 25
		Me._optStart_1.TabStop = True
		Me._optStart_1.Text = "Option1"
		Me._optStart_1.UseVisualStyleBackColor = False
		'
		'_optStart_0
		'
		Me._optStart_0.BackColor = System.Drawing.SystemColors.Control
		Me._optStart_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optStart_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optStart.SetIndex(Me._optStart_0, Nothing)
		Me._optStart_0.Location = New System.Drawing.Point(12, 20)
		Me._optStart_0.Name = "_optStart_0"
		Me._optStart_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optStart_0.Size = New System.Drawing.Size(17, 13)
		Me._optStart_0.TabIndex = 24
		Me._optStart_0.TabStop = True
		Me._optStart_0.Text = "24"
		Me._optStart_0.UseVisualStyleBackColor = False
		'
		'_chkFunction_5
		'
		Me._chkFunction_5.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_5, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_5, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_5, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_5, Nothing)
		Me._chkFunction_5.Location = New System.Drawing.Point(44, 120)
		Me._chkFunction_5.Name = "_chkFunction_5"
		Me._chkFunction_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_5.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_5.TabIndex = 31
		Me._chkFunction_5.Text = "Funktion"
		Me._chkFunction_5.UseVisualStyleBackColor = False
		'
		'_chkFunction_4
		'
		Me._chkFunction_4.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_4, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_4, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_4, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_4, Nothing)
		Me._chkFunction_4.Location = New System.Drawing.Point(44, 100)
		Me._chkFunction_4.Name = "_chkFunction_4"
		Me._chkFunction_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_4.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_4.TabIndex = 30
		Me._chkFunction_4.Text = "Funktion"
		Me._chkFunction_4.UseVisualStyleBackColor = False
		'
		'_chkFunction_3
		'
		Me._chkFunction_3.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_3, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_3, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_3, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_3, Nothing)
		Me._chkFunction_3.Location = New System.Drawing.Point(44, 80)
		Me._chkFunction_3.Name = "_chkFunction_3"
		Me._chkFunction_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_3.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_3.TabIndex = 29
		Me._chkFunction_3.Text = "Funktion"
		Me._chkFunction_3.UseVisualStyleBackColor = False
		'
		'_chkFunction_2
		'
		Me._chkFunction_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_2, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_2, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_2, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_2, Nothing)
		Me._chkFunction_2.Location = New System.Drawing.Point(44, 60)
		Me._chkFunction_2.Name = "_chkFunction_2"
		Me._chkFunction_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_2.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_2.TabIndex = 28
		Me._chkFunction_2.Text = "Funktion"
		Me._chkFunction_2.UseVisualStyleBackColor = False
		'
		'_chkFunction_1
		'
		Me._chkFunction_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_1, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_1, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_1, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_1, Nothing)
		Me._chkFunction_1.Location = New System.Drawing.Point(44, 40)
		Me._chkFunction_1.Name = "_chkFunction_1"
		Me._chkFunction_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_1.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_1.TabIndex = 27
		Me._chkFunction_1.Text = "Funktion"
		Me._chkFunction_1.UseVisualStyleBackColor = False
		'
		'_chkFunction_0
		'
		Me._chkFunction_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkFunction_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkFunction_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkFunction_0, Nothing)
		Me.chkCustomer.SetIndex(Me._chkFunction_0, Nothing)
		Me.chkVariante.SetIndex(Me._chkFunction_0, Nothing)
		Me.chkIndex.SetIndex(Me._chkFunction_0, Nothing)
		Me._chkFunction_0.Location = New System.Drawing.Point(44, 20)
		Me._chkFunction_0.Name = "_chkFunction_0"
		Me._chkFunction_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkFunction_0.Size = New System.Drawing.Size(197, 17)
		Me._chkFunction_0.TabIndex = 26
		Me._chkFunction_0.Text = "Funktion"
		Me._chkFunction_0.UseVisualStyleBackColor = False
		'
		'fraSerie
		'
		Me.fraSerie.BackColor = System.Drawing.SystemColors.Control
		Me.fraSerie.Controls.Add(Me.txtSerialDate)
		Me.fraSerie.Controls.Add(Me.txtSerialNumber)
		Me.fraSerie.Controls.Add(Me.lblSerialDate)
		Me.fraSerie.Controls.Add(Me.lblSerialNumber)
		Me.fraSerie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSerie.Location = New System.Drawing.Point(260, 4)
		Me.fraSerie.Name = "fraSerie"
		Me.fraSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSerie.Size = New System.Drawing.Size(245, 81)
		Me.fraSerie.TabIndex = 3
		Me.fraSerie.TabStop = False
		Me.fraSerie.Text = "Seriennummer"
		'
		'txtSerialDate
		'
		Me.txtSerialDate.AcceptsReturn = True
		Me.txtSerialDate.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerialDate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSerialDate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtSerialDate, Nothing)
		Me.txtCust301.SetIndex(Me.txtSerialDate, Nothing)
		Me.txtVariant301.SetIndex(Me.txtSerialDate, Nothing)
		Me.txtSerialDate.Location = New System.Drawing.Point(166, 16)
		Me.txtSerialDate.MaxLength = 0
		Me.txtSerialDate.Name = "txtSerialDate"
		Me.txtSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSerialDate.Size = New System.Drawing.Size(65, 20)
		Me.txtSerialDate.TabIndex = 2
		'
		'txtSerialNumber
		'
		Me.txtSerialNumber.AcceptsReturn = True
		Me.txtSerialNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerialNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtCust301.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtVariant301.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialNumber.Location = New System.Drawing.Point(166, 44)
		Me.txtSerialNumber.MaxLength = 0
		Me.txtSerialNumber.Name = "txtSerialNumber"
		Me.txtSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSerialNumber.Size = New System.Drawing.Size(65, 20)
		Me.txtSerialNumber.TabIndex = 3
		'
		'lblSerialDate
		'
		Me.lblSerialDate.AutoSize = True
		Me.lblSerialDate.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSerialDate.Location = New System.Drawing.Point(10, 20)
		Me.lblSerialDate.Name = "lblSerialDate"
		Me.lblSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialDate.Size = New System.Drawing.Size(69, 13)
		Me.lblSerialDate.TabIndex = 49
		Me.lblSerialDate.Text = "Seriendatum:"
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSerialNumber.Location = New System.Drawing.Point(10, 48)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(77, 13)
		Me.lblSerialNumber.TabIndex = 48
		Me.lblSerialNumber.Text = "Seriennummer:"
		'
		'fraDisplay
		'
		Me.fraDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.fraDisplay.Controls.Add(Me.chkContrastInvert)
		Me.fraDisplay.Controls.Add(Me.txtContrast)
		Me.fraDisplay.Controls.Add(Me.txtBrightness)
		Me.fraDisplay.Controls.Add(Me.lblContrast)
		Me.fraDisplay.Controls.Add(Me.lblBrightness)
		Me.fraDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraDisplay.Location = New System.Drawing.Point(4, 236)
		Me.fraDisplay.Name = "fraDisplay"
		Me.fraDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraDisplay.Size = New System.Drawing.Size(253, 113)
		Me.fraDisplay.TabIndex = 2
		Me.fraDisplay.TabStop = False
		Me.fraDisplay.Text = "Displayanzeige"
		'
		'chkContrastInvert
		'
		Me.chkContrastInvert.BackColor = System.Drawing.SystemColors.Control
		Me.chkContrastInvert.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkContrastInvert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me.chkContrastInvert, Nothing)
		Me.chkCustomer.SetIndex(Me.chkContrastInvert, Nothing)
		Me.chkVariante.SetIndex(Me.chkContrastInvert, Nothing)
		Me.chkIndex.SetIndex(Me.chkContrastInvert, Nothing)
		Me.chkContrastInvert.Location = New System.Drawing.Point(9, 87)
		Me.chkContrastInvert.Name = "chkContrastInvert"
		Me.chkContrastInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkContrastInvert.Size = New System.Drawing.Size(121, 17)
		Me.chkContrastInvert.TabIndex = 51
		Me.chkContrastInvert.Text = "Kontrast invertieren"
		Me.chkContrastInvert.UseVisualStyleBackColor = False
		'
		'txtContrast
		'
		Me.txtContrast.AcceptsReturn = True
		Me.txtContrast.BackColor = System.Drawing.SystemColors.Window
		Me.txtContrast.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContrast.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtContrast, Nothing)
		Me.txtCust301.SetIndex(Me.txtContrast, Nothing)
		Me.txtVariant301.SetIndex(Me.txtContrast, Nothing)
		Me.txtContrast.Location = New System.Drawing.Point(182, 60)
		Me.txtContrast.MaxLength = 0
		Me.txtContrast.Name = "txtContrast"
		Me.txtContrast.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContrast.Size = New System.Drawing.Size(65, 20)
		Me.txtContrast.TabIndex = 4
		'
		'txtBrightness
		'
		Me.txtBrightness.AcceptsReturn = True
		Me.txtBrightness.BackColor = System.Drawing.SystemColors.Window
		Me.txtBrightness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBrightness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtBrightness, Nothing)
		Me.txtCust301.SetIndex(Me.txtBrightness, Nothing)
		Me.txtVariant301.SetIndex(Me.txtBrightness, Nothing)
		Me.txtBrightness.Location = New System.Drawing.Point(182, 32)
		Me.txtBrightness.MaxLength = 0
		Me.txtBrightness.Name = "txtBrightness"
		Me.txtBrightness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBrightness.Size = New System.Drawing.Size(65, 20)
		Me.txtBrightness.TabIndex = 2
		'
		'lblContrast
		'
		Me.lblContrast.AutoSize = True
		Me.lblContrast.BackColor = System.Drawing.SystemColors.Control
		Me.lblContrast.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContrast.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContrast.Location = New System.Drawing.Point(7, 60)
		Me.lblContrast.Name = "lblContrast"
		Me.lblContrast.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContrast.Size = New System.Drawing.Size(46, 13)
		Me.lblContrast.TabIndex = 1
		Me.lblContrast.Text = "Kontrast"
		'
		'lblBrightness
		'
		Me.lblBrightness.AutoSize = True
		Me.lblBrightness.BackColor = System.Drawing.SystemColors.Control
		Me.lblBrightness.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrightness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblBrightness.Location = New System.Drawing.Point(7, 32)
		Me.lblBrightness.Name = "lblBrightness"
		Me.lblBrightness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrightness.Size = New System.Drawing.Size(53, 13)
		Me.lblBrightness.TabIndex = 0
		Me.lblBrightness.Text = "Helligkeit:"
		'
		'fraIdentifier
		'
		Me.fraIdentifier.BackColor = System.Drawing.SystemColors.Control
		Me.fraIdentifier.Controls.Add(Me.txtLevel)
		Me.fraIdentifier.Controls.Add(Me.txtIdentifier)
		Me.fraIdentifier.Controls.Add(Me.lblLevel)
		Me.fraIdentifier.Controls.Add(Me.lblIdentifier)
		Me.fraIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraIdentifier.Location = New System.Drawing.Point(4, 4)
		Me.fraIdentifier.Name = "fraIdentifier"
		Me.fraIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraIdentifier.Size = New System.Drawing.Size(253, 81)
		Me.fraIdentifier.TabIndex = 0
		Me.fraIdentifier.TabStop = False
		Me.fraIdentifier.Text = "Identifikation"
		'
		'txtLevel
		'
		Me.txtLevel.AcceptsReturn = True
		Me.txtLevel.BackColor = System.Drawing.SystemColors.Window
		Me.txtLevel.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLevel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtLevel, Nothing)
		Me.txtCust301.SetIndex(Me.txtLevel, Nothing)
		Me.txtVariant301.SetIndex(Me.txtLevel, Nothing)
		Me.txtLevel.Location = New System.Drawing.Point(183, 16)
		Me.txtLevel.MaxLength = 1
		Me.txtLevel.Name = "txtLevel"
		Me.txtLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLevel.Size = New System.Drawing.Size(65, 20)
		Me.txtLevel.TabIndex = 0
		Me.txtLevel.Visible = False
		'
		'txtIdentifier
		'
		Me.txtIdentifier.AcceptsReturn = True
		Me.txtIdentifier.BackColor = System.Drawing.SystemColors.Window
		Me.txtIdentifier.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIdentifier.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtIdentifier, Nothing)
		Me.txtCust301.SetIndex(Me.txtIdentifier, Nothing)
		Me.txtVariant301.SetIndex(Me.txtIdentifier, Nothing)
		Me.txtIdentifier.Location = New System.Drawing.Point(182, 44)
		Me.txtIdentifier.MaxLength = 5
		Me.txtIdentifier.Name = "txtIdentifier"
		Me.txtIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIdentifier.Size = New System.Drawing.Size(65, 20)
		Me.txtIdentifier.TabIndex = 1
		'
		'lblLevel
		'
		Me.lblLevel.AutoSize = True
		Me.lblLevel.BackColor = System.Drawing.SystemColors.Control
		Me.lblLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLevel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLevel.Location = New System.Drawing.Point(7, 20)
		Me.lblLevel.Name = "lblLevel"
		Me.lblLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLevel.Size = New System.Drawing.Size(36, 13)
		Me.lblLevel.TabIndex = 43
		Me.lblLevel.Text = "Level:"
		Me.lblLevel.Visible = False
		'
		'lblIdentifier
		'
		Me.lblIdentifier.AutoSize = True
		Me.lblIdentifier.BackColor = System.Drawing.SystemColors.Control
		Me.lblIdentifier.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIdentifier.Location = New System.Drawing.Point(7, 48)
		Me.lblIdentifier.Name = "lblIdentifier"
		Me.lblIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIdentifier.Size = New System.Drawing.Size(50, 13)
		Me.lblIdentifier.TabIndex = 38
		Me.lblIdentifier.Text = "Identifier:"
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(320, 324)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOk
		'
		Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(412, 324)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(85, 21)
		Me.cmdOk.TabIndex = 7
		Me.cmdOk.Text = "OK"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'fraAccess301
		'
		Me.fraAccess301.BackColor = System.Drawing.SystemColors.Control
		Me.fraAccess301.Controls.Add(Me._txtIndex301_2)
		Me.fraAccess301.Controls.Add(Me._txtIndex301_1)
		Me.fraAccess301.Controls.Add(Me._txtIndex301_0)
		Me.fraAccess301.Controls.Add(Me._txtVariant301_2)
		Me.fraAccess301.Controls.Add(Me._txtVariant301_1)
		Me.fraAccess301.Controls.Add(Me._txtVariant301_0)
		Me.fraAccess301.Controls.Add(Me._txtCust301_2)
		Me.fraAccess301.Controls.Add(Me._txtCust301_1)
		Me.fraAccess301.Controls.Add(Me._txtCust301_0)
		Me.fraAccess301.Controls.Add(Me._chkIndex_0)
		Me.fraAccess301.Controls.Add(Me._chkVariante_0)
		Me.fraAccess301.Controls.Add(Me._chkCustomer_0)
		Me.fraAccess301.Controls.Add(Me._chkCustomer_1)
		Me.fraAccess301.Controls.Add(Me._chkVariante_1)
		Me.fraAccess301.Controls.Add(Me._chkIndex_1)
		Me.fraAccess301.Controls.Add(Me._chkCustomer_2)
		Me.fraAccess301.Controls.Add(Me._chkVariante_2)
		Me.fraAccess301.Controls.Add(Me._chkIndex_2)
		Me.fraAccess301.Controls.Add(Me.lblIndex301)
		Me.fraAccess301.Controls.Add(Me.lblVariant301)
		Me.fraAccess301.Controls.Add(Me.lblCust301)
		Me.fraAccess301.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraAccess301.Location = New System.Drawing.Point(4, 88)
		Me.fraAccess301.Name = "fraAccess301"
		Me.fraAccess301.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAccess301.Size = New System.Drawing.Size(253, 145)
		Me.fraAccess301.TabIndex = 1
		Me.fraAccess301.TabStop = False
		Me.fraAccess301.Text = "Zugriffsberechtigung"
		Me.fraAccess301.Visible = False
		'
		'_txtIndex301_2
		'
		Me._txtIndex301_2.AcceptsReturn = True
		Me._txtIndex301_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtIndex301_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtIndex301_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtIndex301_2, Nothing)
		Me.txtCust301.SetIndex(Me._txtIndex301_2, Nothing)
		Me.txtVariant301.SetIndex(Me._txtIndex301_2, Nothing)
		Me._txtIndex301_2.Location = New System.Drawing.Point(200, 104)
		Me._txtIndex301_2.MaxLength = 0
		Me._txtIndex301_2.Name = "_txtIndex301_2"
		Me._txtIndex301_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtIndex301_2.Size = New System.Drawing.Size(34, 20)
		Me._txtIndex301_2.TabIndex = 21
		Me._txtIndex301_2.Text = "xx"
		Me._txtIndex301_2.Visible = False
		'
		'_txtIndex301_1
		'
		Me._txtIndex301_1.AcceptsReturn = True
		Me._txtIndex301_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtIndex301_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtIndex301_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtIndex301_1, Nothing)
		Me.txtCust301.SetIndex(Me._txtIndex301_1, Nothing)
		Me.txtVariant301.SetIndex(Me._txtIndex301_1, Nothing)
		Me._txtIndex301_1.Location = New System.Drawing.Point(200, 80)
		Me._txtIndex301_1.MaxLength = 0
		Me._txtIndex301_1.Name = "_txtIndex301_1"
		Me._txtIndex301_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtIndex301_1.Size = New System.Drawing.Size(34, 20)
		Me._txtIndex301_1.TabIndex = 15
		Me._txtIndex301_1.Text = "xx"
		Me._txtIndex301_1.Visible = False
		'
		'_txtIndex301_0
		'
		Me._txtIndex301_0.AcceptsReturn = True
		Me._txtIndex301_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtIndex301_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtIndex301_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtIndex301_0, Nothing)
		Me.txtCust301.SetIndex(Me._txtIndex301_0, Nothing)
		Me.txtVariant301.SetIndex(Me._txtIndex301_0, Nothing)
		Me._txtIndex301_0.Location = New System.Drawing.Point(200, 56)
		Me._txtIndex301_0.MaxLength = 0
		Me._txtIndex301_0.Name = "_txtIndex301_0"
		Me._txtIndex301_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtIndex301_0.Size = New System.Drawing.Size(34, 20)
		Me._txtIndex301_0.TabIndex = 9
		Me._txtIndex301_0.Text = "xx"
		Me._txtIndex301_0.Visible = False
		'
		'_txtVariant301_2
		'
		Me._txtVariant301_2.AcceptsReturn = True
		Me._txtVariant301_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtVariant301_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVariant301_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtVariant301_2, Nothing)
		Me.txtCust301.SetIndex(Me._txtVariant301_2, Nothing)
		Me.txtVariant301.SetIndex(Me._txtVariant301_2, Nothing)
		Me._txtVariant301_2.Location = New System.Drawing.Point(124, 104)
		Me._txtVariant301_2.MaxLength = 0
		Me._txtVariant301_2.Name = "_txtVariant301_2"
		Me._txtVariant301_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVariant301_2.Size = New System.Drawing.Size(34, 20)
		Me._txtVariant301_2.TabIndex = 19
		Me._txtVariant301_2.Text = "xx"
		Me._txtVariant301_2.Visible = False
		'
		'_txtVariant301_1
		'
		Me._txtVariant301_1.AcceptsReturn = True
		Me._txtVariant301_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtVariant301_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVariant301_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtVariant301_1, Nothing)
		Me.txtCust301.SetIndex(Me._txtVariant301_1, Nothing)
		Me.txtVariant301.SetIndex(Me._txtVariant301_1, Nothing)
		Me._txtVariant301_1.Location = New System.Drawing.Point(124, 80)
		Me._txtVariant301_1.MaxLength = 0
		Me._txtVariant301_1.Name = "_txtVariant301_1"
		Me._txtVariant301_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVariant301_1.Size = New System.Drawing.Size(34, 20)
		Me._txtVariant301_1.TabIndex = 13
		Me._txtVariant301_1.Text = "xx"
		Me._txtVariant301_1.Visible = False
		'
		'_txtVariant301_0
		'
		Me._txtVariant301_0.AcceptsReturn = True
		Me._txtVariant301_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtVariant301_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtVariant301_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtVariant301_0, Nothing)
		Me.txtCust301.SetIndex(Me._txtVariant301_0, Nothing)
		Me.txtVariant301.SetIndex(Me._txtVariant301_0, Nothing)
		Me._txtVariant301_0.Location = New System.Drawing.Point(124, 56)
		Me._txtVariant301_0.MaxLength = 0
		Me._txtVariant301_0.Name = "_txtVariant301_0"
		Me._txtVariant301_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtVariant301_0.Size = New System.Drawing.Size(34, 20)
		Me._txtVariant301_0.TabIndex = 7
		Me._txtVariant301_0.Text = "xx"
		Me._txtVariant301_0.Visible = False
		'
		'_txtCust301_2
		'
		Me._txtCust301_2.AcceptsReturn = True
		Me._txtCust301_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCust301_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCust301_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtCust301_2, Nothing)
		Me.txtCust301.SetIndex(Me._txtCust301_2, Nothing)
		Me.txtVariant301.SetIndex(Me._txtCust301_2, Nothing)
		Me._txtCust301_2.Location = New System.Drawing.Point(48, 104)
		Me._txtCust301_2.MaxLength = 0
		Me._txtCust301_2.Name = "_txtCust301_2"
		Me._txtCust301_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCust301_2.Size = New System.Drawing.Size(34, 20)
		Me._txtCust301_2.TabIndex = 17
		Me._txtCust301_2.Text = "xxxx"
		Me._txtCust301_2.Visible = False
		'
		'_txtCust301_1
		'
		Me._txtCust301_1.AcceptsReturn = True
		Me._txtCust301_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCust301_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCust301_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtCust301_1, Nothing)
		Me.txtCust301.SetIndex(Me._txtCust301_1, Nothing)
		Me.txtVariant301.SetIndex(Me._txtCust301_1, Nothing)
		Me._txtCust301_1.Location = New System.Drawing.Point(48, 80)
		Me._txtCust301_1.MaxLength = 0
		Me._txtCust301_1.Name = "_txtCust301_1"
		Me._txtCust301_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCust301_1.Size = New System.Drawing.Size(34, 20)
		Me._txtCust301_1.TabIndex = 11
		Me._txtCust301_1.Text = "xxxx"
		Me._txtCust301_1.Visible = False
		'
		'_txtCust301_0
		'
		Me._txtCust301_0.AcceptsReturn = True
		Me._txtCust301_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCust301_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCust301_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me._txtCust301_0, Nothing)
		Me.txtCust301.SetIndex(Me._txtCust301_0, Nothing)
		Me.txtVariant301.SetIndex(Me._txtCust301_0, Nothing)
		Me._txtCust301_0.Location = New System.Drawing.Point(48, 56)
		Me._txtCust301_0.MaxLength = 0
		Me._txtCust301_0.Name = "_txtCust301_0"
		Me._txtCust301_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCust301_0.Size = New System.Drawing.Size(34, 20)
		Me._txtCust301_0.TabIndex = 5
		Me._txtCust301_0.Text = "xxxx"
		Me._txtCust301_0.Visible = False
		'
		'_chkIndex_0
		'
		Me._chkIndex_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkIndex_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkIndex_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkIndex_0, Nothing)
		Me.chkCustomer.SetIndex(Me._chkIndex_0, Nothing)
		Me.chkVariante.SetIndex(Me._chkIndex_0, Nothing)
		Me.chkIndex.SetIndex(Me._chkIndex_0, Nothing)
		Me._chkIndex_0.Location = New System.Drawing.Point(176, 60)
		Me._chkIndex_0.Name = "_chkIndex_0"
		Me._chkIndex_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkIndex_0.Size = New System.Drawing.Size(17, 17)
		Me._chkIndex_0.TabIndex = 8
		Me._chkIndex_0.UseVisualStyleBackColor = False
		Me._chkIndex_0.Visible = False
		'
		'_chkVariante_0
		'
		Me._chkVariante_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkVariante_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkVariante_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkVariante_0, Nothing)
		Me.chkCustomer.SetIndex(Me._chkVariante_0, Nothing)
		Me.chkVariante.SetIndex(Me._chkVariante_0, Nothing)
		Me.chkIndex.SetIndex(Me._chkVariante_0, Nothing)
		Me._chkVariante_0.Location = New System.Drawing.Point(100, 60)
		Me._chkVariante_0.Name = "_chkVariante_0"
		Me._chkVariante_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkVariante_0.Size = New System.Drawing.Size(13, 13)
		Me._chkVariante_0.TabIndex = 6
		Me._chkVariante_0.UseVisualStyleBackColor = False
		Me._chkVariante_0.Visible = False
		'
		'_chkCustomer_0
		'
		Me._chkCustomer_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkCustomer_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCustomer_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkCustomer_0, Nothing)
		Me.chkCustomer.SetIndex(Me._chkCustomer_0, Nothing)
		Me.chkVariante.SetIndex(Me._chkCustomer_0, Nothing)
		Me.chkIndex.SetIndex(Me._chkCustomer_0, Nothing)
		Me._chkCustomer_0.Location = New System.Drawing.Point(24, 60)
		Me._chkCustomer_0.Name = "_chkCustomer_0"
		Me._chkCustomer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCustomer_0.Size = New System.Drawing.Size(13, 13)
		Me._chkCustomer_0.TabIndex = 4
		Me._chkCustomer_0.UseVisualStyleBackColor = False
		Me._chkCustomer_0.Visible = False
		'
		'_chkCustomer_1
		'
		Me._chkCustomer_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkCustomer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCustomer_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkCustomer_1, Nothing)
		Me.chkCustomer.SetIndex(Me._chkCustomer_1, Nothing)
		Me.chkVariante.SetIndex(Me._chkCustomer_1, Nothing)
		Me.chkIndex.SetIndex(Me._chkCustomer_1, Nothing)
		Me._chkCustomer_1.Location = New System.Drawing.Point(24, 84)
		Me._chkCustomer_1.Name = "_chkCustomer_1"
		Me._chkCustomer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCustomer_1.Size = New System.Drawing.Size(13, 13)
		Me._chkCustomer_1.TabIndex = 10
		Me._chkCustomer_1.UseVisualStyleBackColor = False
		Me._chkCustomer_1.Visible = False
		'
		'_chkVariante_1
		'
		Me._chkVariante_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkVariante_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkVariante_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkVariante_1, Nothing)
		Me.chkCustomer.SetIndex(Me._chkVariante_1, Nothing)
		Me.chkVariante.SetIndex(Me._chkVariante_1, Nothing)
		Me.chkIndex.SetIndex(Me._chkVariante_1, Nothing)
		Me._chkVariante_1.Location = New System.Drawing.Point(100, 84)
		Me._chkVariante_1.Name = "_chkVariante_1"
		Me._chkVariante_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkVariante_1.Size = New System.Drawing.Size(13, 13)
		Me._chkVariante_1.TabIndex = 12
		Me._chkVariante_1.UseVisualStyleBackColor = False
		Me._chkVariante_1.Visible = False
		'
		'_chkIndex_1
		'
		Me._chkIndex_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkIndex_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkIndex_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkIndex_1, Nothing)
		Me.chkCustomer.SetIndex(Me._chkIndex_1, Nothing)
		Me.chkVariante.SetIndex(Me._chkIndex_1, Nothing)
		Me.chkIndex.SetIndex(Me._chkIndex_1, Nothing)
		Me._chkIndex_1.Location = New System.Drawing.Point(176, 84)
		Me._chkIndex_1.Name = "_chkIndex_1"
		Me._chkIndex_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkIndex_1.Size = New System.Drawing.Size(17, 17)
		Me._chkIndex_1.TabIndex = 14
		Me._chkIndex_1.UseVisualStyleBackColor = False
		Me._chkIndex_1.Visible = False
		'
		'_chkCustomer_2
		'
		Me._chkCustomer_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkCustomer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCustomer_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkCustomer_2, Nothing)
		Me.chkCustomer.SetIndex(Me._chkCustomer_2, Nothing)
		Me.chkVariante.SetIndex(Me._chkCustomer_2, Nothing)
		Me.chkIndex.SetIndex(Me._chkCustomer_2, Nothing)
		Me._chkCustomer_2.Location = New System.Drawing.Point(24, 108)
		Me._chkCustomer_2.Name = "_chkCustomer_2"
		Me._chkCustomer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCustomer_2.Size = New System.Drawing.Size(13, 13)
		Me._chkCustomer_2.TabIndex = 16
		Me._chkCustomer_2.UseVisualStyleBackColor = False
		Me._chkCustomer_2.Visible = False
		'
		'_chkVariante_2
		'
		Me._chkVariante_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkVariante_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkVariante_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkVariante_2, Nothing)
		Me.chkCustomer.SetIndex(Me._chkVariante_2, Nothing)
		Me.chkVariante.SetIndex(Me._chkVariante_2, Nothing)
		Me.chkIndex.SetIndex(Me._chkVariante_2, Nothing)
		Me._chkVariante_2.Location = New System.Drawing.Point(100, 108)
		Me._chkVariante_2.Name = "_chkVariante_2"
		Me._chkVariante_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkVariante_2.Size = New System.Drawing.Size(13, 13)
		Me._chkVariante_2.TabIndex = 18
		Me._chkVariante_2.UseVisualStyleBackColor = False
		Me._chkVariante_2.Visible = False
		'
		'_chkIndex_2
		'
		Me._chkIndex_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkIndex_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkIndex_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFunction.SetIndex(Me._chkIndex_2, Nothing)
		Me.chkCustomer.SetIndex(Me._chkIndex_2, Nothing)
		Me.chkVariante.SetIndex(Me._chkIndex_2, Nothing)
		Me.chkIndex.SetIndex(Me._chkIndex_2, Nothing)
		Me._chkIndex_2.Location = New System.Drawing.Point(176, 108)
		Me._chkIndex_2.Name = "_chkIndex_2"
		Me._chkIndex_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkIndex_2.Size = New System.Drawing.Size(17, 17)
		Me._chkIndex_2.TabIndex = 20
		Me._chkIndex_2.Text = "SSCheck3"
		Me._chkIndex_2.UseVisualStyleBackColor = False
		Me._chkIndex_2.Visible = False
		'
		'lblIndex301
		'
		Me.lblIndex301.AutoSize = True
		Me.lblIndex301.BackColor = System.Drawing.SystemColors.Control
		Me.lblIndex301.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblIndex301.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblIndex301.Location = New System.Drawing.Point(176, 32)
		Me.lblIndex301.Name = "lblIndex301"
		Me.lblIndex301.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblIndex301.Size = New System.Drawing.Size(33, 13)
		Me.lblIndex301.TabIndex = 42
		Me.lblIndex301.Text = "Index"
		Me.lblIndex301.Visible = False
		'
		'lblVariant301
		'
		Me.lblVariant301.AutoSize = True
		Me.lblVariant301.BackColor = System.Drawing.SystemColors.Control
		Me.lblVariant301.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVariant301.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVariant301.Location = New System.Drawing.Point(100, 32)
		Me.lblVariant301.Name = "lblVariant301"
		Me.lblVariant301.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVariant301.Size = New System.Drawing.Size(46, 13)
		Me.lblVariant301.TabIndex = 41
		Me.lblVariant301.Text = "Variante"
		Me.lblVariant301.Visible = False
		'
		'lblCust301
		'
		Me.lblCust301.AutoSize = True
		Me.lblCust301.BackColor = System.Drawing.SystemColors.Control
		Me.lblCust301.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCust301.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCust301.Location = New System.Drawing.Point(24, 32)
		Me.lblCust301.Name = "lblCust301"
		Me.lblCust301.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCust301.Size = New System.Drawing.Size(51, 13)
		Me.lblCust301.TabIndex = 1
		Me.lblCust301.Text = "Customer"
		Me.lblCust301.Visible = False
		'
		'fraAccess
		'
		Me.fraAccess.BackColor = System.Drawing.SystemColors.Control
		Me.fraAccess.Controls.Add(Me.txtCustomer)
		Me.fraAccess.Controls.Add(Me.lblCustomer)
		Me.fraAccess.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraAccess.Location = New System.Drawing.Point(4, 88)
		Me.fraAccess.Name = "fraAccess"
		Me.fraAccess.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraAccess.Size = New System.Drawing.Size(253, 69)
		Me.fraAccess.TabIndex = 0
		Me.fraAccess.TabStop = False
		Me.fraAccess.Text = "Zugriffsberechtigung"
		Me.fraAccess.Visible = False
		'
		'txtCustomer
		'
		Me.txtCustomer.AcceptsReturn = True
		Me.txtCustomer.BackColor = System.Drawing.SystemColors.Window
		Me.txtCustomer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCustomer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIndex301.SetIndex(Me.txtCustomer, Nothing)
		Me.txtCust301.SetIndex(Me.txtCustomer, Nothing)
		Me.txtVariant301.SetIndex(Me.txtCustomer, Nothing)
		Me.txtCustomer.Location = New System.Drawing.Point(132, 28)
		Me.txtCustomer.MaxLength = 0
		Me.txtCustomer.Name = "txtCustomer"
		Me.txtCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCustomer.Size = New System.Drawing.Size(65, 20)
		Me.txtCustomer.TabIndex = 34
		Me.txtCustomer.Visible = False
		'
		'lblCustomer
		'
		Me.lblCustomer.BackColor = System.Drawing.SystemColors.Control
		Me.lblCustomer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCustomer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCustomer.Location = New System.Drawing.Point(16, 28)
		Me.lblCustomer.Name = "lblCustomer"
		Me.lblCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCustomer.Size = New System.Drawing.Size(97, 17)
		Me.lblCustomer.TabIndex = 0
		Me.lblCustomer.Text = "Customer Access:"
		Me.lblCustomer.Visible = False
		'
		'frmSetLevelID
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(512, 356)
		Me.Controls.Add(Me.fraHW)
		Me.Controls.Add(Me.fraFunctions)
		Me.Controls.Add(Me.fraSerie)
		Me.Controls.Add(Me.fraDisplay)
		Me.Controls.Add(Me.fraIdentifier)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.fraAccess301)
		Me.Controls.Add(Me.fraAccess)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSetLevelID"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.Text = "Handprogrammer-Configuration"
		Me.fraHW.ResumeLayout(False)
		Me.fraFunctions.ResumeLayout(False)
		Me.fraSerie.ResumeLayout(False)
		Me.fraSerie.PerformLayout()
		Me.fraDisplay.ResumeLayout(False)
		Me.fraDisplay.PerformLayout()
		Me.fraIdentifier.ResumeLayout(False)
		Me.fraIdentifier.PerformLayout()
		Me.fraAccess301.ResumeLayout(False)
		Me.fraAccess301.PerformLayout()
		Me.fraAccess.ResumeLayout(False)
		Me.fraAccess.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents optStart As RadioButtonArray
	Friend WithEvents chkCustomer As CheckBoxArray
	Friend WithEvents chkFunction As CheckBoxArray
	Friend WithEvents chkIndex As CheckBoxArray
	Friend WithEvents chkVariante As CheckBoxArray
	Friend WithEvents txtCust301 As TextBoxArray
	Friend WithEvents txtIndex301 As TextBoxArray
	Friend WithEvents txtVariant301 As TextBoxArray
#End Region
End Class
