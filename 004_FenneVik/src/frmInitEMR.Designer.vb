<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInitEMR
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		AddHandler Me.Load, AddressOf frmInitEMR_Load
		AddHandler tmrCoils.Tick, AddressOf tmrCoils_Tick
		AddHandler txtMessWert.KeyPress, AddressOf txtMessWert_KeyPress
		AddHandler txtRefWert.KeyPress, AddressOf txtRefWert_KeyPress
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
	Public WithEvents chkSAE As System.Windows.Forms.CheckBox
	Public WithEvents txtSerialNumber As System.Windows.Forms.TextBox
	Public WithEvents _txtSerialDate_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtSerialDate_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_0 As System.Windows.Forms.TextBox
	Public WithEvents lblSAEComm As System.Windows.Forms.Label
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
	Public WithEvents lblSerialDate As System.Windows.Forms.Label
	Public WithEvents lblPPSNumber As System.Windows.Forms.Label
	Public WithEvents lblBoardNumber As System.Windows.Forms.Label
	Public WithEvents _lblMinus_1 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_3 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_4 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_6 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_5 As System.Windows.Forms.Label
	Public WithEvents ssSerie As System.Windows.Forms.GroupBox
	Public WithEvents lblMessWert As System.Windows.Forms.Label
	Public WithEvents lblRefWert As System.Windows.Forms.Label
	Public WithEvents fraMesswerte As System.Windows.Forms.GroupBox
	Public WithEvents txtMessWert As System.Windows.Forms.TextBox
	Public WithEvents txtRefWert As System.Windows.Forms.TextBox
	Public WithEvents fraKorrektur As System.Windows.Forms.GroupBox
	Public WithEvents lblRefSollwert As System.Windows.Forms.Label
	Public WithEvents lblMessSollwert As System.Windows.Forms.Label
	Public WithEvents fraSollwert As System.Windows.Forms.GroupBox
	Public WithEvents lblMessSpule As System.Windows.Forms.Label
	Public WithEvents lblRefSpule As System.Windows.Forms.Label
	Public WithEvents lblGleich As System.Windows.Forms.Label
	Public WithEvents lblGleich2 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_0 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_2 As System.Windows.Forms.Label
	Public WithEvents ssCoils As System.Windows.Forms.GroupBox
	Public WithEvents tmrCoils As System.Windows.Forms.Timer
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents lblMinus As LabelArray
	Friend WithEvents txtBoard As TextBoxArray
	Friend WithEvents txtPPS As TextBoxArray
	Friend WithEvents txtSerialDate As TextBoxArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.ssSerie = New System.Windows.Forms.GroupBox
		Me.chkSAE = New System.Windows.Forms.CheckBox
		Me.txtSerialNumber = New System.Windows.Forms.TextBox
		Me._txtSerialDate_0 = New System.Windows.Forms.TextBox
		Me._txtPPS_3 = New System.Windows.Forms.TextBox
		Me._txtPPS_2 = New System.Windows.Forms.TextBox
		Me._txtPPS_1 = New System.Windows.Forms.TextBox
		Me._txtPPS_0 = New System.Windows.Forms.TextBox
		Me._txtSerialDate_1 = New System.Windows.Forms.TextBox
		Me._txtPPS_4 = New System.Windows.Forms.TextBox
		Me._txtBoard_2 = New System.Windows.Forms.TextBox
		Me._txtBoard_1 = New System.Windows.Forms.TextBox
		Me._txtBoard_0 = New System.Windows.Forms.TextBox
		Me.lblSAEComm = New System.Windows.Forms.Label
		Me.lblSerialNumber = New System.Windows.Forms.Label
		Me.lblSerialDate = New System.Windows.Forms.Label
		Me.lblPPSNumber = New System.Windows.Forms.Label
		Me.lblBoardNumber = New System.Windows.Forms.Label
		Me._lblMinus_1 = New System.Windows.Forms.Label
		Me._lblMinus_3 = New System.Windows.Forms.Label
		Me._lblMinus_4 = New System.Windows.Forms.Label
		Me._lblMinus_6 = New System.Windows.Forms.Label
		Me._lblMinus_5 = New System.Windows.Forms.Label
		Me.ssCoils = New System.Windows.Forms.GroupBox
		Me.fraMesswerte = New System.Windows.Forms.GroupBox
		Me.lblMessWert = New System.Windows.Forms.Label
		Me.lblRefWert = New System.Windows.Forms.Label
		Me.fraKorrektur = New System.Windows.Forms.GroupBox
		Me.txtMessWert = New System.Windows.Forms.TextBox
		Me.txtRefWert = New System.Windows.Forms.TextBox
		Me.fraSollwert = New System.Windows.Forms.GroupBox
		Me.lblRefSollwert = New System.Windows.Forms.Label
		Me.lblMessSollwert = New System.Windows.Forms.Label
		Me.lblMessSpule = New System.Windows.Forms.Label
		Me.lblRefSpule = New System.Windows.Forms.Label
		Me.lblGleich = New System.Windows.Forms.Label
		Me.lblGleich2 = New System.Windows.Forms.Label
		Me._lblMinus_0 = New System.Windows.Forms.Label
		Me._lblMinus_2 = New System.Windows.Forms.Label
		Me.tmrCoils = New System.Windows.Forms.Timer(components)
		Me.cmdOk = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.lblMinus = New LabelArray
		Me.txtBoard = New TextBoxArray
		Me.txtPPS = New TextBoxArray
		Me.txtSerialDate = New TextBoxArray
		Me.ssSerie.SuspendLayout()
		Me.ssCoils.SuspendLayout()
		Me.fraMesswerte.SuspendLayout()
		Me.fraKorrektur.SuspendLayout()
		Me.fraSollwert.SuspendLayout()
		Me.SuspendLayout()
		'
		'ssSerie
		'
		Me.ssSerie.BackColor = System.Drawing.SystemColors.Control
		Me.ssSerie.Controls.Add(Me.chkSAE)
		Me.ssSerie.Controls.Add(Me.txtSerialNumber)
		Me.ssSerie.Controls.Add(Me._txtSerialDate_0)
		Me.ssSerie.Controls.Add(Me._txtPPS_3)
		Me.ssSerie.Controls.Add(Me._txtPPS_2)
		Me.ssSerie.Controls.Add(Me._txtPPS_1)
		Me.ssSerie.Controls.Add(Me._txtPPS_0)
		Me.ssSerie.Controls.Add(Me._txtSerialDate_1)
		Me.ssSerie.Controls.Add(Me._txtPPS_4)
		Me.ssSerie.Controls.Add(Me._txtBoard_2)
		Me.ssSerie.Controls.Add(Me._txtBoard_1)
		Me.ssSerie.Controls.Add(Me._txtBoard_0)
		Me.ssSerie.Controls.Add(Me.lblSAEComm)
		Me.ssSerie.Controls.Add(Me.lblSerialNumber)
		Me.ssSerie.Controls.Add(Me.lblSerialDate)
		Me.ssSerie.Controls.Add(Me.lblPPSNumber)
		Me.ssSerie.Controls.Add(Me.lblBoardNumber)
		Me.ssSerie.Controls.Add(Me._lblMinus_1)
		Me.ssSerie.Controls.Add(Me._lblMinus_3)
		Me.ssSerie.Controls.Add(Me._lblMinus_4)
		Me.ssSerie.Controls.Add(Me._lblMinus_6)
		Me.ssSerie.Controls.Add(Me._lblMinus_5)
		Me.ssSerie.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ssSerie.Location = New System.Drawing.Point(8, 136)
		Me.ssSerie.Name = "ssSerie"
		Me.ssSerie.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ssSerie.Size = New System.Drawing.Size(325, 185)
		Me.ssSerie.TabIndex = 30
		Me.ssSerie.TabStop = False
		Me.ssSerie.Text = "Hardware-Identifikation"
		'
		'chkSAE
		'
		Me.chkSAE.BackColor = System.Drawing.SystemColors.Control
		Me.chkSAE.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSAE.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSAE.Location = New System.Drawing.Point(132, 148)
		Me.chkSAE.Name = "chkSAE"
		Me.chkSAE.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSAE.Size = New System.Drawing.Size(17, 13)
		Me.chkSAE.TabIndex = 13
		Me.chkSAE.Text = "Check1"
		Me.chkSAE.UseVisualStyleBackColor = False
		'
		'txtSerialNumber
		'
		Me.txtSerialNumber.AcceptsReturn = True
		Me.txtSerialNumber.BackColor = System.Drawing.SystemColors.Window
		Me.txtSerialNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSerialNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtBoard.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtSerialNumber, Nothing)
		Me.txtSerialNumber.Location = New System.Drawing.Point(132, 52)
		Me.txtSerialNumber.MaxLength = 5
		Me.txtSerialNumber.Name = "txtSerialNumber"
		Me.txtSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSerialNumber.Size = New System.Drawing.Size(57, 20)
		Me.txtSerialNumber.TabIndex = 4
		'
		'_txtSerialDate_0
		'
		Me._txtSerialDate_0.AcceptsReturn = True
		Me._txtSerialDate_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtSerialDate_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtSerialDate_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_0, Nothing)
		Me._txtSerialDate_0.Location = New System.Drawing.Point(132, 20)
		Me._txtSerialDate_0.MaxLength = 2
		Me._txtSerialDate_0.Name = "_txtSerialDate_0"
		Me._txtSerialDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_0.Size = New System.Drawing.Size(25, 20)
		Me._txtSerialDate_0.TabIndex = 2
		'
		'_txtPPS_3
		'
		Me._txtPPS_3.AcceptsReturn = True
		Me._txtPPS_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtPPS_3, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_3, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_3, Nothing)
		Me._txtPPS_3.Location = New System.Drawing.Point(240, 84)
		Me._txtPPS_3.MaxLength = 4
		Me._txtPPS_3.Name = "_txtPPS_3"
		Me._txtPPS_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_3.Size = New System.Drawing.Size(45, 20)
		Me._txtPPS_3.TabIndex = 8
		'
		'_txtPPS_2
		'
		Me._txtPPS_2.AcceptsReturn = True
		Me._txtPPS_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtPPS_2, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_2, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_2, Nothing)
		Me._txtPPS_2.Location = New System.Drawing.Point(200, 84)
		Me._txtPPS_2.MaxLength = 3
		Me._txtPPS_2.Name = "_txtPPS_2"
		Me._txtPPS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_2.Size = New System.Drawing.Size(33, 20)
		Me._txtPPS_2.TabIndex = 7
		'
		'_txtPPS_1
		'
		Me._txtPPS_1.AcceptsReturn = True
		Me._txtPPS_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtPPS_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_1, Nothing)
		Me._txtPPS_1.Location = New System.Drawing.Point(172, 84)
		Me._txtPPS_1.MaxLength = 2
		Me._txtPPS_1.Name = "_txtPPS_1"
		Me._txtPPS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_1.Size = New System.Drawing.Size(21, 20)
		Me._txtPPS_1.TabIndex = 6
		'
		'_txtPPS_0
		'
		Me._txtPPS_0.AcceptsReturn = True
		Me._txtPPS_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtPPS_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_0, Nothing)
		Me._txtPPS_0.Location = New System.Drawing.Point(132, 84)
		Me._txtPPS_0.MaxLength = 3
		Me._txtPPS_0.Name = "_txtPPS_0"
		Me._txtPPS_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_0.Size = New System.Drawing.Size(33, 20)
		Me._txtPPS_0.TabIndex = 5
		'
		'_txtSerialDate_1
		'
		Me._txtSerialDate_1.AcceptsReturn = True
		Me._txtSerialDate_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtSerialDate_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtSerialDate_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtSerialDate_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtSerialDate_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtSerialDate_1, Nothing)
		Me._txtSerialDate_1.Location = New System.Drawing.Point(164, 20)
		Me._txtSerialDate_1.MaxLength = 2
		Me._txtSerialDate_1.Name = "_txtSerialDate_1"
		Me._txtSerialDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtSerialDate_1.Size = New System.Drawing.Size(25, 20)
		Me._txtSerialDate_1.TabIndex = 3
		'
		'_txtPPS_4
		'
		Me._txtPPS_4.AcceptsReturn = True
		Me._txtPPS_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtPPS_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtPPS_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtPPS_4, Nothing)
		Me.txtBoard.SetIndex(Me._txtPPS_4, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtPPS_4, Nothing)
		Me._txtPPS_4.Location = New System.Drawing.Point(292, 84)
		Me._txtPPS_4.MaxLength = 1
		Me._txtPPS_4.Name = "_txtPPS_4"
		Me._txtPPS_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtPPS_4.Size = New System.Drawing.Size(17, 20)
		Me._txtPPS_4.TabIndex = 9
		'
		'_txtBoard_2
		'
		Me._txtBoard_2.AcceptsReturn = True
		Me._txtBoard_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtBoard_2, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_2, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_2, Nothing)
		Me._txtBoard_2.Location = New System.Drawing.Point(188, 116)
		Me._txtBoard_2.MaxLength = 6
		Me._txtBoard_2.Name = "_txtBoard_2"
		Me._txtBoard_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_2.Size = New System.Drawing.Size(57, 20)
		Me._txtBoard_2.TabIndex = 12
		'
		'_txtBoard_1
		'
		Me._txtBoard_1.AcceptsReturn = True
		Me._txtBoard_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtBoard_1, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_1, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_1, Nothing)
		Me._txtBoard_1.Location = New System.Drawing.Point(160, 116)
		Me._txtBoard_1.MaxLength = 2
		Me._txtBoard_1.Name = "_txtBoard_1"
		Me._txtBoard_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_1.Size = New System.Drawing.Size(21, 20)
		Me._txtBoard_1.TabIndex = 11
		'
		'_txtBoard_0
		'
		Me._txtBoard_0.AcceptsReturn = True
		Me._txtBoard_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtBoard_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtBoard_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me._txtBoard_0, Nothing)
		Me.txtBoard.SetIndex(Me._txtBoard_0, Nothing)
		Me.txtSerialDate.SetIndex(Me._txtBoard_0, Nothing)
		Me._txtBoard_0.Location = New System.Drawing.Point(132, 116)
		Me._txtBoard_0.MaxLength = 2
		Me._txtBoard_0.Name = "_txtBoard_0"
		Me._txtBoard_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtBoard_0.Size = New System.Drawing.Size(21, 20)
		Me._txtBoard_0.TabIndex = 10
		'
		'lblSAEComm
		'
		Me.lblSAEComm.BackColor = System.Drawing.SystemColors.Control
		Me.lblSAEComm.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSAEComm.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblSAEComm, Nothing)
		Me.lblSAEComm.Location = New System.Drawing.Point(6, 147)
		Me.lblSAEComm.Name = "lblSAEComm"
		Me.lblSAEComm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSAEComm.Size = New System.Drawing.Size(97, 17)
		Me.lblSAEComm.TabIndex = 40
		Me.lblSAEComm.Text = "SAE bestückt"
		'
		'lblSerialNumber
		'
		Me.lblSerialNumber.AutoSize = True
		Me.lblSerialNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblSerialNumber, Nothing)
		Me.lblSerialNumber.Location = New System.Drawing.Point(6, 55)
		Me.lblSerialNumber.Name = "lblSerialNumber"
		Me.lblSerialNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialNumber.Size = New System.Drawing.Size(74, 13)
		Me.lblSerialNumber.TabIndex = 39
		Me.lblSerialNumber.Text = "Seriennummer"
		'
		'lblSerialDate
		'
		Me.lblSerialDate.AutoSize = True
		Me.lblSerialDate.BackColor = System.Drawing.SystemColors.Control
		Me.lblSerialDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSerialDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblSerialDate, Nothing)
		Me.lblSerialDate.Location = New System.Drawing.Point(6, 23)
		Me.lblSerialDate.Name = "lblSerialDate"
		Me.lblSerialDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSerialDate.Size = New System.Drawing.Size(106, 13)
		Me.lblSerialDate.TabIndex = 38
		Me.lblSerialDate.Text = "Seriendatum (JJ MM)"
		'
		'lblPPSNumber
		'
		Me.lblPPSNumber.AutoSize = True
		Me.lblPPSNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblPPSNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPPSNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblPPSNumber, Nothing)
		Me.lblPPSNumber.Location = New System.Drawing.Point(6, 88)
		Me.lblPPSNumber.Name = "lblPPSNumber"
		Me.lblPPSNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPPSNumber.Size = New System.Drawing.Size(70, 13)
		Me.lblPPSNumber.TabIndex = 37
		Me.lblPPSNumber.Text = "PPS-Nummer"
		'
		'lblBoardNumber
		'
		Me.lblBoardNumber.AutoSize = True
		Me.lblBoardNumber.BackColor = System.Drawing.SystemColors.Control
		Me.lblBoardNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBoardNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblBoardNumber, Nothing)
		Me.lblBoardNumber.Location = New System.Drawing.Point(6, 119)
		Me.lblBoardNumber.Name = "lblBoardNumber"
		Me.lblBoardNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBoardNumber.Size = New System.Drawing.Size(106, 13)
		Me.lblBoardNumber.TabIndex = 36
		Me.lblBoardNumber.Text = "Platinenr (JJ WW-Nr)"
		'
		'_lblMinus_1
		'
		Me._lblMinus_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_1, Nothing)
		Me._lblMinus_1.Location = New System.Drawing.Point(164, 88)
		Me._lblMinus_1.Name = "_lblMinus_1"
		Me._lblMinus_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_1.Size = New System.Drawing.Size(9, 17)
		Me._lblMinus_1.TabIndex = 35
		Me._lblMinus_1.Text = "-"
		Me._lblMinus_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_3
		'
		Me._lblMinus_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_3, Nothing)
		Me._lblMinus_3.Location = New System.Drawing.Point(192, 88)
		Me._lblMinus_3.Name = "_lblMinus_3"
		Me._lblMinus_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_3.Size = New System.Drawing.Size(9, 17)
		Me._lblMinus_3.TabIndex = 34
		Me._lblMinus_3.Text = "-"
		Me._lblMinus_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_4
		'
		Me._lblMinus_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_4, Nothing)
		Me._lblMinus_4.Location = New System.Drawing.Point(232, 88)
		Me._lblMinus_4.Name = "_lblMinus_4"
		Me._lblMinus_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_4.Size = New System.Drawing.Size(9, 17)
		Me._lblMinus_4.TabIndex = 33
		Me._lblMinus_4.Text = "-"
		Me._lblMinus_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_6
		'
		Me._lblMinus_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_6, Nothing)
		Me._lblMinus_6.Location = New System.Drawing.Point(180, 120)
		Me._lblMinus_6.Name = "_lblMinus_6"
		Me._lblMinus_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_6.Size = New System.Drawing.Size(9, 17)
		Me._lblMinus_6.TabIndex = 32
		Me._lblMinus_6.Text = "-"
		Me._lblMinus_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_5
		'
		Me._lblMinus_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_5, Nothing)
		Me._lblMinus_5.Location = New System.Drawing.Point(284, 88)
		Me._lblMinus_5.Name = "_lblMinus_5"
		Me._lblMinus_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_5.Size = New System.Drawing.Size(9, 17)
		Me._lblMinus_5.TabIndex = 31
		Me._lblMinus_5.Text = "-"
		Me._lblMinus_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'ssCoils
		'
		Me.ssCoils.BackColor = System.Drawing.SystemColors.Control
		Me.ssCoils.Controls.Add(Me.fraMesswerte)
		Me.ssCoils.Controls.Add(Me.fraKorrektur)
		Me.ssCoils.Controls.Add(Me.fraSollwert)
		Me.ssCoils.Controls.Add(Me.lblMessSpule)
		Me.ssCoils.Controls.Add(Me.lblRefSpule)
		Me.ssCoils.Controls.Add(Me.lblGleich)
		Me.ssCoils.Controls.Add(Me.lblGleich2)
		Me.ssCoils.Controls.Add(Me._lblMinus_0)
		Me.ssCoils.Controls.Add(Me._lblMinus_2)
		Me.ssCoils.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ssCoils.Location = New System.Drawing.Point(8, 8)
		Me.ssCoils.Name = "ssCoils"
		Me.ssCoils.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ssCoils.Size = New System.Drawing.Size(417, 121)
		Me.ssCoils.TabIndex = 15
		Me.ssCoils.TabStop = False
		Me.ssCoils.Text = "Spulenkorrektur"
		'
		'fraMesswerte
		'
		Me.fraMesswerte.BackColor = System.Drawing.SystemColors.Control
		Me.fraMesswerte.Controls.Add(Me.lblMessWert)
		Me.fraMesswerte.Controls.Add(Me.lblRefWert)
		Me.fraMesswerte.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMesswerte.Location = New System.Drawing.Point(320, 16)
		Me.fraMesswerte.Name = "fraMesswerte"
		Me.fraMesswerte.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMesswerte.Size = New System.Drawing.Size(88, 97)
		Me.fraMesswerte.TabIndex = 21
		Me.fraMesswerte.TabStop = False
		Me.fraMesswerte.Text = "Messwert"
		'
		'lblMessWert
		'
		Me.lblMessWert.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessWert.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessWert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblMessWert, Nothing)
		Me.lblMessWert.Location = New System.Drawing.Point(16, 64)
		Me.lblMessWert.Name = "lblMessWert"
		Me.lblMessWert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessWert.Size = New System.Drawing.Size(57, 21)
		Me.lblMessWert.TabIndex = 23
		Me.lblMessWert.Text = "0"
		Me.lblMessWert.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblRefWert
		'
		Me.lblRefWert.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefWert.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefWert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblRefWert, Nothing)
		Me.lblRefWert.Location = New System.Drawing.Point(16, 32)
		Me.lblRefWert.Name = "lblRefWert"
		Me.lblRefWert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefWert.Size = New System.Drawing.Size(57, 25)
		Me.lblRefWert.TabIndex = 22
		Me.lblRefWert.Text = "0"
		Me.lblRefWert.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'fraKorrektur
		'
		Me.fraKorrektur.BackColor = System.Drawing.SystemColors.Control
		Me.fraKorrektur.Controls.Add(Me.txtMessWert)
		Me.fraKorrektur.Controls.Add(Me.txtRefWert)
		Me.fraKorrektur.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraKorrektur.Location = New System.Drawing.Point(118, 16)
		Me.fraKorrektur.Name = "fraKorrektur"
		Me.fraKorrektur.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraKorrektur.Size = New System.Drawing.Size(88, 97)
		Me.fraKorrektur.TabIndex = 20
		Me.fraKorrektur.TabStop = False
		Me.fraKorrektur.Text = "Korrekturwert"
		'
		'txtMessWert
		'
		Me.txtMessWert.AcceptsReturn = True
		Me.txtMessWert.BackColor = System.Drawing.SystemColors.Window
		Me.txtMessWert.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMessWert.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me.txtMessWert, Nothing)
		Me.txtBoard.SetIndex(Me.txtMessWert, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtMessWert, Nothing)
		Me.txtMessWert.Location = New System.Drawing.Point(16, 60)
		Me.txtMessWert.MaxLength = 0
		Me.txtMessWert.Name = "txtMessWert"
		Me.txtMessWert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMessWert.Size = New System.Drawing.Size(57, 20)
		Me.txtMessWert.TabIndex = 1
		Me.txtMessWert.Text = "0"
		'
		'txtRefWert
		'
		Me.txtRefWert.AcceptsReturn = True
		Me.txtRefWert.BackColor = System.Drawing.SystemColors.Window
		Me.txtRefWert.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRefWert.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPPS.SetIndex(Me.txtRefWert, Nothing)
		Me.txtBoard.SetIndex(Me.txtRefWert, Nothing)
		Me.txtSerialDate.SetIndex(Me.txtRefWert, Nothing)
		Me.txtRefWert.Location = New System.Drawing.Point(16, 29)
		Me.txtRefWert.MaxLength = 0
		Me.txtRefWert.Name = "txtRefWert"
		Me.txtRefWert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRefWert.Size = New System.Drawing.Size(57, 20)
		Me.txtRefWert.TabIndex = 0
		Me.txtRefWert.Text = "0"
		'
		'fraSollwert
		'
		Me.fraSollwert.BackColor = System.Drawing.SystemColors.Control
		Me.fraSollwert.Controls.Add(Me.lblRefSollwert)
		Me.fraSollwert.Controls.Add(Me.lblMessSollwert)
		Me.fraSollwert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraSollwert.Location = New System.Drawing.Point(220, 16)
		Me.fraSollwert.Name = "fraSollwert"
		Me.fraSollwert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraSollwert.Size = New System.Drawing.Size(88, 97)
		Me.fraSollwert.TabIndex = 17
		Me.fraSollwert.TabStop = False
		Me.fraSollwert.Text = "Sollwert"
		'
		'lblRefSollwert
		'
		Me.lblRefSollwert.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefSollwert.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefSollwert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblRefSollwert, Nothing)
		Me.lblRefSollwert.Location = New System.Drawing.Point(16, 32)
		Me.lblRefSollwert.Name = "lblRefSollwert"
		Me.lblRefSollwert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefSollwert.Size = New System.Drawing.Size(57, 21)
		Me.lblRefSollwert.TabIndex = 19
		Me.lblRefSollwert.Text = "0"
		Me.lblRefSollwert.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMessSollwert
		'
		Me.lblMessSollwert.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessSollwert.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessSollwert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblMessSollwert, Nothing)
		Me.lblMessSollwert.Location = New System.Drawing.Point(16, 64)
		Me.lblMessSollwert.Name = "lblMessSollwert"
		Me.lblMessSollwert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessSollwert.Size = New System.Drawing.Size(57, 25)
		Me.lblMessSollwert.TabIndex = 18
		Me.lblMessSollwert.Text = "0"
		Me.lblMessSollwert.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblMessSpule
		'
		Me.lblMessSpule.AutoSize = True
		Me.lblMessSpule.BackColor = System.Drawing.SystemColors.Control
		Me.lblMessSpule.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMessSpule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblMessSpule, Nothing)
		Me.lblMessSpule.Location = New System.Drawing.Point(6, 76)
		Me.lblMessSpule.Name = "lblMessSpule"
		Me.lblMessSpule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMessSpule.Size = New System.Drawing.Size(62, 13)
		Me.lblMessSpule.TabIndex = 29
		Me.lblMessSpule.Text = "Mess-Spule"
		'
		'lblRefSpule
		'
		Me.lblRefSpule.AutoSize = True
		Me.lblRefSpule.BackColor = System.Drawing.SystemColors.Control
		Me.lblRefSpule.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRefSpule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblRefSpule, Nothing)
		Me.lblRefSpule.Location = New System.Drawing.Point(6, 48)
		Me.lblRefSpule.Name = "lblRefSpule"
		Me.lblRefSpule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRefSpule.Size = New System.Drawing.Size(80, 13)
		Me.lblRefSpule.TabIndex = 28
		Me.lblRefSpule.Text = "Referenz-Spule"
		'
		'lblGleich
		'
		Me.lblGleich.AutoSize = True
		Me.lblGleich.BackColor = System.Drawing.SystemColors.Control
		Me.lblGleich.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGleich.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblGleich, Nothing)
		Me.lblGleich.Location = New System.Drawing.Point(207, 52)
		Me.lblGleich.Name = "lblGleich"
		Me.lblGleich.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGleich.Size = New System.Drawing.Size(13, 13)
		Me.lblGleich.TabIndex = 27
		Me.lblGleich.Text = "="
		Me.lblGleich.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblGleich2
		'
		Me.lblGleich2.AutoSize = True
		Me.lblGleich2.BackColor = System.Drawing.SystemColors.Control
		Me.lblGleich2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGleich2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me.lblGleich2, Nothing)
		Me.lblGleich2.Location = New System.Drawing.Point(207, 80)
		Me.lblGleich2.Name = "lblGleich2"
		Me.lblGleich2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGleich2.Size = New System.Drawing.Size(13, 13)
		Me.lblGleich2.TabIndex = 26
		Me.lblGleich2.Text = "="
		Me.lblGleich2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_0
		'
		Me._lblMinus_0.AutoSize = True
		Me._lblMinus_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_0, Nothing)
		Me._lblMinus_0.Location = New System.Drawing.Point(308, 45)
		Me._lblMinus_0.Name = "_lblMinus_0"
		Me._lblMinus_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_0.Size = New System.Drawing.Size(13, 13)
		Me._lblMinus_0.TabIndex = 25
		Me._lblMinus_0.Text = "_"
		Me._lblMinus_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'_lblMinus_2
		'
		Me._lblMinus_2.AutoSize = True
		Me._lblMinus_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblMinus_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblMinus_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMinus.SetIndex(Me._lblMinus_2, Nothing)
		Me._lblMinus_2.Location = New System.Drawing.Point(308, 72)
		Me._lblMinus_2.Name = "_lblMinus_2"
		Me._lblMinus_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblMinus_2.Size = New System.Drawing.Size(13, 13)
		Me._lblMinus_2.TabIndex = 24
		Me._lblMinus_2.Text = "_"
		Me._lblMinus_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'cmdOk
		'
		Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOk.Location = New System.Drawing.Point(344, 276)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOk.Size = New System.Drawing.Size(85, 21)
		Me.cmdOk.TabIndex = 14
		Me.cmdOk.Text = "Okay"
		Me.cmdOk.UseVisualStyleBackColor = False
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(344, 240)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
		Me.cmdCancel.TabIndex = 16
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'frmInitEMR
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(440, 330)
		Me.ControlBox = False
		Me.Controls.Add(Me.ssSerie)
		Me.Controls.Add(Me.ssCoils)
		Me.Controls.Add(Me.cmdOk)
		Me.Controls.Add(Me.cmdCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(57, 101)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInitEMR"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Initialisierung EMR/EMRplus"
		Me.ssSerie.ResumeLayout(False)
		Me.ssSerie.PerformLayout()
		Me.ssCoils.ResumeLayout(False)
		Me.ssCoils.PerformLayout()
		Me.fraMesswerte.ResumeLayout(False)
		Me.fraKorrektur.ResumeLayout(False)
		Me.fraKorrektur.PerformLayout()
		Me.fraSollwert.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
