<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfo
	Inherits System.Windows.Forms.Form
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
	Public WithEvents cmdVersion As System.Windows.Forms.Button
	Public WithEvents _picZalnenor_0 As System.Windows.Forms.PictureBox
	Public WithEvents lblNORROLIXTel As System.Windows.Forms.Label
	Public WithEvents _lblInternet_0 As System.Windows.Forms.Label
	Public WithEvents _lblEmail_0 As System.Windows.Forms.Label
	Public WithEvents _lblZalnenor_0 As System.Windows.Forms.Label
	Public WithEvents _fraAddress_0 As System.Windows.Forms.GroupBox
	Public WithEvents _picZalnenor_1 As System.Windows.Forms.PictureBox
	Public WithEvents _lblZalnenor_1 As System.Windows.Forms.Label
	Public WithEvents _lblEmail_1 As System.Windows.Forms.Label
	Public WithEvents _lblEmailAddress_1 As System.Windows.Forms.Label
	Public WithEvents _lblInternet_1 As System.Windows.Forms.Label
	Public WithEvents _lblInternetAddress_1 As System.Windows.Forms.Label
	Public WithEvents _fraAddress_1 As System.Windows.Forms.GroupBox
	Public WithEvents lblShowDate As System.Windows.Forms.Label
	Public WithEvents lblShowVersion As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lblDate As System.Windows.Forms.Label
	Public WithEvents fraFenneVikVersion As System.Windows.Forms.GroupBox
	Public WithEvents cmdOk As System.Windows.Forms.Button
	Public WithEvents lblShowIdentifier As System.Windows.Forms.Label
	Public WithEvents lblIdentifier As System.Windows.Forms.Label
	Public WithEvents lblExpiryDate As System.Windows.Forms.Label
	Public WithEvents lblShowExpiryDate As System.Windows.Forms.Label
	Public WithEvents fraGeneral As System.Windows.Forms.GroupBox
	Public WithEvents _picZalnenor_2 As System.Windows.Forms.PictureBox
	Public WithEvents lblBribevo As System.Windows.Forms.Label
	Public WithEvents _lblZalnenor_2 As System.Windows.Forms.Label
	Public WithEvents _lblEmail_2 As System.Windows.Forms.Label
	Public WithEvents _lblEmailAddress_2 As System.Windows.Forms.Label
	Public WithEvents _lblInternet_2 As System.Windows.Forms.Label
	Public WithEvents _lblInternetAddress_2 As System.Windows.Forms.Label
	Public WithEvents _fraAddress_2 As System.Windows.Forms.GroupBox
	Public WithEvents imgWelvalia As System.Windows.Forms.PictureBox
	Public WithEvents imgBribevo As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfo))
    Me.cmdVersion = New System.Windows.Forms.Button
    Me._fraAddress_0 = New System.Windows.Forms.GroupBox
    Me._lblInternetAddress_0 = New System.Windows.Forms.LinkLabel
    Me._lblEmailAddress_0 = New System.Windows.Forms.LinkLabel
    Me._picZalnenor_0 = New System.Windows.Forms.PictureBox
    Me.lblNORROLIXTel = New System.Windows.Forms.Label
    Me._lblInternet_0 = New System.Windows.Forms.Label
    Me._lblEmail_0 = New System.Windows.Forms.Label
    Me._lblZalnenor_0 = New System.Windows.Forms.Label
    Me._fraAddress_1 = New System.Windows.Forms.GroupBox
    Me._picZalnenor_1 = New System.Windows.Forms.PictureBox
    Me._lblZalnenor_1 = New System.Windows.Forms.Label
    Me._lblEmail_1 = New System.Windows.Forms.Label
    Me._lblEmailAddress_1 = New System.Windows.Forms.Label
    Me._lblInternet_1 = New System.Windows.Forms.Label
    Me._lblInternetAddress_1 = New System.Windows.Forms.Label
    Me.fraFenneVikVersion = New System.Windows.Forms.GroupBox
    Me.fraDashboardInfo = New System.Windows.Forms.Panel
    Me.lblDBFileName = New System.Windows.Forms.Label
    Me.lblDBFileNameShow = New System.Windows.Forms.Label
    Me.lblShowDate = New System.Windows.Forms.Label
    Me.lblShowVersion = New System.Windows.Forms.Label
    Me.lblVersion = New System.Windows.Forms.Label
    Me.lblDate = New System.Windows.Forms.Label
    Me.cmdOk = New System.Windows.Forms.Button
    Me.fraGeneral = New System.Windows.Forms.GroupBox
    Me.lblShowIdentifier = New System.Windows.Forms.Label
    Me.lblIdentifier = New System.Windows.Forms.Label
    Me.lblExpiryDate = New System.Windows.Forms.Label
    Me.lblShowExpiryDate = New System.Windows.Forms.Label
    Me._fraAddress_2 = New System.Windows.Forms.GroupBox
    Me._picZalnenor_2 = New System.Windows.Forms.PictureBox
    Me.lblBribevo = New System.Windows.Forms.Label
    Me._lblZalnenor_2 = New System.Windows.Forms.Label
    Me._lblEmail_2 = New System.Windows.Forms.Label
    Me._lblEmailAddress_2 = New System.Windows.Forms.Label
    Me._lblInternet_2 = New System.Windows.Forms.Label
    Me._lblInternetAddress_2 = New System.Windows.Forms.Label
    Me.imgWelvalia = New System.Windows.Forms.PictureBox
    Me.imgBribevo = New System.Windows.Forms.PictureBox
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.tabAccess = New C1.Win.C1Command.C1DockingTab
    Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage
    Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage
    Me.flxListInfo = New C1.Win.C1FlexGrid.C1FlexGrid
    Me.fraAccess = New System.Windows.Forms.GroupBox
    Me.cmdDongleInfo = New System.Windows.Forms.Button
    Me.fraAddress = New GroupBoxArray()
    Me.lblEmail = New LabelArray()
    Me.lblEmailAddress = New LabelArray()
    Me.lblZalnenor = New LabelArray()
    Me.lblInternet = New LabelArray()
    Me.lblInternetAddress = New LabelArray()
    Me.picZalnenor = New PictureBoxArray()
    Me._fraAddress_0.SuspendLayout()
    CType(Me._picZalnenor_0, System.ComponentModel.ISupportInitialize).BeginInit()
    Me._fraAddress_1.SuspendLayout()
    CType(Me._picZalnenor_1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.fraFenneVikVersion.SuspendLayout()
    Me.fraDashboardInfo.SuspendLayout()
    Me.fraGeneral.SuspendLayout()
    Me._fraAddress_2.SuspendLayout()
    CType(Me._picZalnenor_2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgWelvalia, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.imgBribevo, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tabAccess, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabAccess.SuspendLayout()
    CType(Me.flxListInfo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.fraAccess.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmdVersion
    '
    Me.cmdVersion.Location = New System.Drawing.Point(0, 0)
    Me.cmdVersion.Name = "cmdVersion"
    Me.cmdVersion.Size = New System.Drawing.Size(75, 23)
    Me.cmdVersion.TabIndex = 0
    '
    '_fraAddress_0
    '
    Me._fraAddress_0.BackColor = System.Drawing.SystemColors.Control
    Me._fraAddress_0.Controls.Add(Me._lblInternetAddress_0)
    Me._fraAddress_0.Controls.Add(Me._lblEmailAddress_0)
    Me._fraAddress_0.Controls.Add(Me._picZalnenor_0)
    Me._fraAddress_0.Controls.Add(Me.lblNORROLIXTel)
    Me._fraAddress_0.Controls.Add(Me._lblInternet_0)
    Me._fraAddress_0.Controls.Add(Me._lblEmail_0)
    Me._fraAddress_0.Controls.Add(Me._lblZalnenor_0)
    Me._fraAddress_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraAddress.SetIndex(Me._fraAddress_0, New System.Nullable(Of Integer)())
    Me._fraAddress_0.Location = New System.Drawing.Point(8, 0)
    Me._fraAddress_0.Name = "_fraAddress_0"
    Me._fraAddress_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fraAddress_0.Size = New System.Drawing.Size(465, 229)
    Me._fraAddress_0.TabIndex = 4
    Me._fraAddress_0.TabStop = False
    '
    '_lblInternetAddress_0
    '
    Me._lblInternetAddress_0.AutoSize = True
    Me.lblInternetAddress.SetIndex(Me._lblInternetAddress_0, New System.Nullable(Of Integer)())
    Me.lblEmailAddress.SetIndex(Me._lblInternetAddress_0, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternetAddress_0, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternetAddress_0, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternetAddress_0, New System.Nullable(Of Integer)())
    Me._lblInternetAddress_0.Location = New System.Drawing.Point(300, 202)
    Me._lblInternetAddress_0.Name = "_lblInternetAddress_0"
    Me._lblInternetAddress_0.Size = New System.Drawing.Size(108, 13)
    Me._lblInternetAddress_0.TabIndex = 58
    Me._lblInternetAddress_0.TabStop = True
    Me._lblInternetAddress_0.Text = "www.contoso.example"
    '
    '_lblEmailAddress_0
    '
    Me._lblEmailAddress_0.AutoSize = True
    Me.lblInternetAddress.SetIndex(Me._lblEmailAddress_0, New System.Nullable(Of Integer)())
    Me.lblEmailAddress.SetIndex(Me._lblEmailAddress_0, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmailAddress_0, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmailAddress_0, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmailAddress_0, New System.Nullable(Of Integer)())
    Me._lblEmailAddress_0.Location = New System.Drawing.Point(300, 188)
    Me._lblEmailAddress_0.Name = "_lblEmailAddress_0"
    Me._lblEmailAddress_0.Size = New System.Drawing.Size(101, 13)
    Me._lblEmailAddress_0.TabIndex = 57
    Me._lblEmailAddress_0.TabStop = True
    Me._lblEmailAddress_0.Text = "info@contoso.example"
    '
    '_picZalnenor_0
    '
    Me._picZalnenor_0.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me._picZalnenor_0.BackColor = System.Drawing.SystemColors.Control
    Me._picZalnenor_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._picZalnenor_0.ForeColor = System.Drawing.SystemColors.WindowText
    Me._picZalnenor_0.Image = CType(resources.GetObject("_picZalnenor_0.Image"), System.Drawing.Image)
    Me.picZalnenor.SetIndex(Me._picZalnenor_0, New System.Nullable(Of Integer)())
    Me._picZalnenor_0.Location = New System.Drawing.Point(11, 23)
    Me._picZalnenor_0.Name = "_picZalnenor_0"
    Me._picZalnenor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._picZalnenor_0.Size = New System.Drawing.Size(329, 106)
    Me._picZalnenor_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me._picZalnenor_0.TabIndex = 5
    Me._picZalnenor_0.TabStop = False
    '
    'lblNORROLIXTel
    '
    Me.lblNORROLIXTel.BackColor = System.Drawing.SystemColors.Control
    Me.lblNORROLIXTel.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblNORROLIXTel.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblNORROLIXTel, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblNORROLIXTel, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblNORROLIXTel, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblNORROLIXTel, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblNORROLIXTel, New System.Nullable(Of Integer)())
    Me.lblNORROLIXTel.Location = New System.Drawing.Point(250, 150)
    Me.lblNORROLIXTel.Name = "lblNORROLIXTel"
    Me.lblNORROLIXTel.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblNORROLIXTel.Size = New System.Drawing.Size(161, 33)
    Me.lblNORROLIXTel.TabIndex = 56
    Me.lblNORROLIXTel.Text = "lblNorrolixTel"
    '
    '_lblInternet_0
    '
    Me._lblInternet_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblInternet_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblInternet_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblInternet_0, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternet_0, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternet_0, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblInternet_0, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternet_0, New System.Nullable(Of Integer)())
    Me._lblInternet_0.Location = New System.Drawing.Point(250, 202)
    Me._lblInternet_0.Name = "_lblInternet_0"
    Me._lblInternet_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblInternet_0.Size = New System.Drawing.Size(49, 17)
    Me._lblInternet_0.TabIndex = 9
    Me._lblInternet_0.Text = "Internet:"
    '
    '_lblEmail_0
    '
    Me._lblEmail_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblEmail_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblEmail_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblEmail_0, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmail_0, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmail_0, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblEmail_0, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmail_0, New System.Nullable(Of Integer)())
    Me._lblEmail_0.Location = New System.Drawing.Point(250, 188)
    Me._lblEmail_0.Name = "_lblEmail_0"
    Me._lblEmail_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblEmail_0.Size = New System.Drawing.Size(49, 17)
    Me._lblEmail_0.TabIndex = 7
    Me._lblEmail_0.Text = "E-Mail:"
    '
    '_lblZalnenor_0
    '
    Me._lblZalnenor_0.BackColor = System.Drawing.SystemColors.Control
    Me._lblZalnenor_0.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblZalnenor_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblZalnenor_0, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblZalnenor_0, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblZalnenor_0, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblZalnenor_0, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblZalnenor_0, New System.Nullable(Of Integer)())
    Me._lblZalnenor_0.Location = New System.Drawing.Point(16, 150)
    Me._lblZalnenor_0.Name = "_lblZalnenor_0"
    Me._lblZalnenor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblZalnenor_0.Size = New System.Drawing.Size(217, 75)
    Me._lblZalnenor_0.TabIndex = 6
    Me._lblZalnenor_0.Text = "zalnenor"
    '
    '_fraAddress_1
    '
    Me._fraAddress_1.BackColor = System.Drawing.SystemColors.Control
    Me._fraAddress_1.Controls.Add(Me._picZalnenor_1)
    Me._fraAddress_1.Controls.Add(Me._lblZalnenor_1)
    Me._fraAddress_1.Controls.Add(Me._lblEmail_1)
    Me._fraAddress_1.Controls.Add(Me._lblEmailAddress_1)
    Me._fraAddress_1.Controls.Add(Me._lblInternet_1)
    Me._fraAddress_1.Controls.Add(Me._lblInternetAddress_1)
    Me._fraAddress_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraAddress.SetIndex(Me._fraAddress_1, New System.Nullable(Of Integer)())
    Me._fraAddress_1.Location = New System.Drawing.Point(8, 0)
    Me._fraAddress_1.Name = "_fraAddress_1"
    Me._fraAddress_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fraAddress_1.Size = New System.Drawing.Size(465, 229)
    Me._fraAddress_1.TabIndex = 11
    Me._fraAddress_1.TabStop = False
    '
    '_picZalnenor_1
    '
    Me._picZalnenor_1.BackColor = System.Drawing.SystemColors.Control
    Me._picZalnenor_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._picZalnenor_1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.picZalnenor.SetIndex(Me._picZalnenor_1, New System.Nullable(Of Integer)())
    Me._picZalnenor_1.Location = New System.Drawing.Point(16, 28)
    Me._picZalnenor_1.Name = "_picZalnenor_1"
    Me._picZalnenor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._picZalnenor_1.Size = New System.Drawing.Size(435, 75)
    Me._picZalnenor_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me._picZalnenor_1.TabIndex = 12
    Me._picZalnenor_1.TabStop = False
    '
    '_lblZalnenor_1
    '
    Me._lblZalnenor_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblZalnenor_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblZalnenor_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblZalnenor_1, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblZalnenor_1, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblZalnenor_1, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblZalnenor_1, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblZalnenor_1, New System.Nullable(Of Integer)())
    Me._lblZalnenor_1.Location = New System.Drawing.Point(20, 128)
    Me._lblZalnenor_1.Name = "_lblZalnenor_1"
    Me._lblZalnenor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblZalnenor_1.Size = New System.Drawing.Size(187, 98)
    Me._lblZalnenor_1.TabIndex = 17
    Me._lblZalnenor_1.Text = "zalnenor"
    '
    '_lblEmail_1
    '
    Me._lblEmail_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblEmail_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblEmail_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblEmail_1, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmail_1, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmail_1, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblEmail_1, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmail_1, New System.Nullable(Of Integer)())
    Me._lblEmail_1.Location = New System.Drawing.Point(228, 172)
    Me._lblEmail_1.Name = "_lblEmail_1"
    Me._lblEmail_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblEmail_1.Size = New System.Drawing.Size(49, 17)
    Me._lblEmail_1.TabIndex = 16
    Me._lblEmail_1.Text = "E-Mail:"
    '
    '_lblEmailAddress_1
    '
    Me._lblEmailAddress_1.AutoSize = True
    Me._lblEmailAddress_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblEmailAddress_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblEmailAddress_1.ForeColor = System.Drawing.Color.Blue
    Me.lblEmailAddress.SetIndex(Me._lblEmailAddress_1, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmailAddress_1, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmailAddress_1, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblEmailAddress_1, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmailAddress_1, New System.Nullable(Of Integer)())
    Me._lblEmailAddress_1.Location = New System.Drawing.Point(280, 172)
    Me._lblEmailAddress_1.Name = "_lblEmailAddress_1"
    Me._lblEmailAddress_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblEmailAddress_1.Size = New System.Drawing.Size(114, 13)
    Me._lblEmailAddress_1.TabIndex = 15
    Me._lblEmailAddress_1.Text = "info@fabrikam.example "
    '
    '_lblInternet_1
    '
    Me._lblInternet_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblInternet_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblInternet_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblInternet_1, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternet_1, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternet_1, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblInternet_1, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternet_1, New System.Nullable(Of Integer)())
    Me._lblInternet_1.Location = New System.Drawing.Point(228, 192)
    Me._lblInternet_1.Name = "_lblInternet_1"
    Me._lblInternet_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblInternet_1.Size = New System.Drawing.Size(49, 17)
    Me._lblInternet_1.TabIndex = 14
    Me._lblInternet_1.Text = "Internet:"
    '
    '_lblInternetAddress_1
    '
    Me._lblInternetAddress_1.AutoSize = True
    Me._lblInternetAddress_1.BackColor = System.Drawing.SystemColors.Control
    Me._lblInternetAddress_1.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblInternetAddress_1.ForeColor = System.Drawing.Color.Blue
    Me.lblEmailAddress.SetIndex(Me._lblInternetAddress_1, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternetAddress_1, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternetAddress_1, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblInternetAddress_1, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternetAddress_1, New System.Nullable(Of Integer)())
    Me._lblInternetAddress_1.Location = New System.Drawing.Point(280, 192)
    Me._lblInternetAddress_1.Name = "_lblInternetAddress_1"
    Me._lblInternetAddress_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblInternetAddress_1.Size = New System.Drawing.Size(91, 13)
    Me._lblInternetAddress_1.TabIndex = 13
    Me._lblInternetAddress_1.Text = "www.fabrikam.example"
    '
    'fraFenneVikVersion
    '
    Me.fraFenneVikVersion.BackColor = System.Drawing.SystemColors.Control
    Me.fraFenneVikVersion.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
    Me.fraFenneVikVersion.Controls.Add(Me.fraDashboardInfo)
    Me.fraFenneVikVersion.Controls.Add(Me.lblShowDate)
    Me.fraFenneVikVersion.Controls.Add(Me.lblShowVersion)
    Me.fraFenneVikVersion.Controls.Add(Me.lblVersion)
    Me.fraFenneVikVersion.Controls.Add(Me.lblDate)
    Me.fraFenneVikVersion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraAddress.SetIndex(Me.fraFenneVikVersion, New System.Nullable(Of Integer)())
    Me.fraFenneVikVersion.Location = New System.Drawing.Point(8, 232)
    Me.fraFenneVikVersion.Name = "fraFenneVikVersion"
    Me.fraFenneVikVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fraFenneVikVersion.Size = New System.Drawing.Size(232, 66)
    Me.fraFenneVikVersion.TabIndex = 31
    Me.fraFenneVikVersion.TabStop = False
    Me.fraFenneVikVersion.Text = "FenneVik 2000"
    '
    'fraDashboardInfo
    '
    Me.fraDashboardInfo.Controls.Add(Me.lblDBFileName)
    Me.fraDashboardInfo.Controls.Add(Me.lblDBFileNameShow)
    Me.fraDashboardInfo.Location = New System.Drawing.Point(15, 75)
    Me.fraDashboardInfo.Name = "fraDashboardInfo"
    Me.fraDashboardInfo.Size = New System.Drawing.Size(436, 21)
    Me.fraDashboardInfo.TabIndex = 56
    Me.fraDashboardInfo.Visible = False
    '
    'lblDBFileName
    '
    Me.lblDBFileName.AutoSize = True
    Me.lblDBFileName.BackColor = System.Drawing.SystemColors.Control
    Me.lblDBFileName.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDBFileName.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblDBFileName, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblDBFileName, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblDBFileName, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblDBFileName, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblDBFileName, New System.Nullable(Of Integer)())
    Me.lblDBFileName.Location = New System.Drawing.Point(0, 3)
    Me.lblDBFileName.Name = "lblDBFileName"
    Me.lblDBFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDBFileName.Size = New System.Drawing.Size(62, 13)
    Me.lblDBFileName.TabIndex = 30
    Me.lblDBFileName.Text = "Dashboard:"
    '
    'lblDBFileNameShow
    '
    Me.lblDBFileNameShow.AutoSize = True
    Me.lblDBFileNameShow.BackColor = System.Drawing.SystemColors.Control
    Me.lblDBFileNameShow.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDBFileNameShow.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblDBFileNameShow, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblDBFileNameShow, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblDBFileNameShow, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblDBFileNameShow, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblDBFileNameShow, New System.Nullable(Of Integer)())
    Me.lblDBFileNameShow.Location = New System.Drawing.Point(100, 3)
    Me.lblDBFileNameShow.Name = "lblDBFileNameShow"
    Me.lblDBFileNameShow.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDBFileNameShow.Size = New System.Drawing.Size(20, 13)
    Me.lblDBFileNameShow.TabIndex = 29
    Me.lblDBFileNameShow.Text = "file"
    Me.lblDBFileNameShow.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblShowDate
    '
    Me.lblShowDate.BackColor = System.Drawing.SystemColors.Control
    Me.lblShowDate.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblShowDate.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblShowDate, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblShowDate, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblShowDate, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblShowDate, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblShowDate, New System.Nullable(Of Integer)())
    Me.lblShowDate.Location = New System.Drawing.Point(126, 42)
    Me.lblShowDate.Name = "lblShowDate"
    Me.lblShowDate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblShowDate.Size = New System.Drawing.Size(90, 13)
    Me.lblShowDate.TabIndex = 35
    Me.lblShowDate.Text = "datum"
    Me.lblShowDate.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblShowVersion
    '
    Me.lblShowVersion.BackColor = System.Drawing.SystemColors.Control
    Me.lblShowVersion.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblShowVersion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblShowVersion, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblShowVersion, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblShowVersion, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblShowVersion, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblShowVersion, New System.Nullable(Of Integer)())
    Me.lblShowVersion.Location = New System.Drawing.Point(136, 20)
    Me.lblShowVersion.Name = "lblShowVersion"
    Me.lblShowVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblShowVersion.Size = New System.Drawing.Size(80, 13)
    Me.lblShowVersion.TabIndex = 34
    Me.lblShowVersion.Text = "version"
    Me.lblShowVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblVersion
    '
    Me.lblVersion.AutoSize = True
    Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
    Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblVersion, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblVersion, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblVersion, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblVersion, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblVersion, New System.Nullable(Of Integer)())
    Me.lblVersion.Location = New System.Drawing.Point(16, 20)
    Me.lblVersion.Name = "lblVersion"
    Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblVersion.Size = New System.Drawing.Size(114, 13)
    Me.lblVersion.TabIndex = 33
    Me.lblVersion.Text = "FenneVik 2000 Version:"
    '
    'lblDate
    '
    Me.lblDate.AutoSize = True
    Me.lblDate.BackColor = System.Drawing.SystemColors.Control
    Me.lblDate.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblDate.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblDate, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblDate, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblDate, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblDate, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblDate, New System.Nullable(Of Integer)())
    Me.lblDate.Location = New System.Drawing.Point(16, 42)
    Me.lblDate.Name = "lblDate"
    Me.lblDate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblDate.Size = New System.Drawing.Size(41, 13)
    Me.lblDate.TabIndex = 32
    Me.lblDate.Text = "Datum:"
    '
    'cmdOk
    '
    Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
    Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdOk.Location = New System.Drawing.Point(372, 466)
    Me.cmdOk.Name = "cmdOk"
    Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdOk.Size = New System.Drawing.Size(97, 21)
    Me.cmdOk.TabIndex = 0
    Me.cmdOk.Text = "OK"
    Me.cmdOk.UseVisualStyleBackColor = False
    '
    'fraGeneral
    '
    Me.fraGeneral.BackColor = System.Drawing.SystemColors.Control
    Me.fraGeneral.Controls.Add(Me.lblShowIdentifier)
    Me.fraGeneral.Controls.Add(Me.lblIdentifier)
    Me.fraGeneral.Controls.Add(Me.lblExpiryDate)
    Me.fraGeneral.Controls.Add(Me.lblShowExpiryDate)
    Me.fraGeneral.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraAddress.SetIndex(Me.fraGeneral, New System.Nullable(Of Integer)())
    Me.fraGeneral.Location = New System.Drawing.Point(242, 232)
    Me.fraGeneral.Name = "fraGeneral"
    Me.fraGeneral.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fraGeneral.Size = New System.Drawing.Size(232, 66)
    Me.fraGeneral.TabIndex = 26
    Me.fraGeneral.TabStop = False
    Me.fraGeneral.Text = "Allgemein"
    '
    'lblShowIdentifier
    '
    Me.lblShowIdentifier.BackColor = System.Drawing.SystemColors.Control
    Me.lblShowIdentifier.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblShowIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblShowIdentifier, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblShowIdentifier, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblShowIdentifier, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblShowIdentifier, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblShowIdentifier, New System.Nullable(Of Integer)())
    Me.lblShowIdentifier.Location = New System.Drawing.Point(127, 20)
    Me.lblShowIdentifier.Name = "lblShowIdentifier"
    Me.lblShowIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblShowIdentifier.Size = New System.Drawing.Size(89, 13)
    Me.lblShowIdentifier.TabIndex = 30
    Me.lblShowIdentifier.Text = "ident"
    Me.lblShowIdentifier.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblIdentifier
    '
    Me.lblIdentifier.AutoSize = True
    Me.lblIdentifier.BackColor = System.Drawing.SystemColors.Control
    Me.lblIdentifier.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblIdentifier.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblIdentifier, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblIdentifier, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblIdentifier, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblIdentifier, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblIdentifier, New System.Nullable(Of Integer)())
    Me.lblIdentifier.Location = New System.Drawing.Point(16, 20)
    Me.lblIdentifier.Name = "lblIdentifier"
    Me.lblIdentifier.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblIdentifier.Size = New System.Drawing.Size(50, 13)
    Me.lblIdentifier.TabIndex = 29
    Me.lblIdentifier.Text = "Identifier:"
    '
    'lblExpiryDate
    '
    Me.lblExpiryDate.AutoSize = True
    Me.lblExpiryDate.BackColor = System.Drawing.SystemColors.Control
    Me.lblExpiryDate.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblExpiryDate, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblExpiryDate, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblExpiryDate, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblExpiryDate, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblExpiryDate, New System.Nullable(Of Integer)())
    Me.lblExpiryDate.Location = New System.Drawing.Point(16, 42)
    Me.lblExpiryDate.Name = "lblExpiryDate"
    Me.lblExpiryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblExpiryDate.Size = New System.Drawing.Size(64, 13)
    Me.lblExpiryDate.TabIndex = 28
    Me.lblExpiryDate.Text = "Expiry Date:"
    Me.lblExpiryDate.Visible = False
    '
    'lblShowExpiryDate
    '
    Me.lblShowExpiryDate.BackColor = System.Drawing.SystemColors.Control
    Me.lblShowExpiryDate.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblShowExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblShowExpiryDate, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblShowExpiryDate, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblShowExpiryDate, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblShowExpiryDate, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblShowExpiryDate, New System.Nullable(Of Integer)())
    Me.lblShowExpiryDate.Location = New System.Drawing.Point(124, 42)
    Me.lblShowExpiryDate.Name = "lblShowExpiryDate"
    Me.lblShowExpiryDate.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblShowExpiryDate.Size = New System.Drawing.Size(92, 13)
    Me.lblShowExpiryDate.TabIndex = 27
    Me.lblShowExpiryDate.Text = "date"
    Me.lblShowExpiryDate.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.lblShowExpiryDate.Visible = False
    '
    '_fraAddress_2
    '
    Me._fraAddress_2.BackColor = System.Drawing.SystemColors.Control
    Me._fraAddress_2.Controls.Add(Me._picZalnenor_2)
    Me._fraAddress_2.Controls.Add(Me.lblBribevo)
    Me._fraAddress_2.Controls.Add(Me._lblZalnenor_2)
    Me._fraAddress_2.Controls.Add(Me._lblEmail_2)
    Me._fraAddress_2.Controls.Add(Me._lblEmailAddress_2)
    Me._fraAddress_2.Controls.Add(Me._lblInternet_2)
    Me._fraAddress_2.Controls.Add(Me._lblInternetAddress_2)
    Me._fraAddress_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraAddress.SetIndex(Me._fraAddress_2, New System.Nullable(Of Integer)())
    Me._fraAddress_2.Location = New System.Drawing.Point(8, 0)
    Me._fraAddress_2.Name = "_fraAddress_2"
    Me._fraAddress_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._fraAddress_2.Size = New System.Drawing.Size(465, 229)
    Me._fraAddress_2.TabIndex = 18
    Me._fraAddress_2.TabStop = False
    '
    '_picZalnenor_2
    '
    Me._picZalnenor_2.BackColor = System.Drawing.SystemColors.Control
    Me._picZalnenor_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._picZalnenor_2.ForeColor = System.Drawing.SystemColors.WindowText
    Me.picZalnenor.SetIndex(Me._picZalnenor_2, New System.Nullable(Of Integer)())
    Me._picZalnenor_2.Location = New System.Drawing.Point(16, 16)
    Me._picZalnenor_2.Name = "_picZalnenor_2"
    Me._picZalnenor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._picZalnenor_2.Size = New System.Drawing.Size(435, 81)
    Me._picZalnenor_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
    Me._picZalnenor_2.TabIndex = 19
    Me._picZalnenor_2.TabStop = False
    '
    'lblBribevo
    '
    Me.lblBribevo.BackColor = System.Drawing.SystemColors.Control
    Me.lblBribevo.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblBribevo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me.lblBribevo, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me.lblBribevo, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me.lblBribevo, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me.lblBribevo, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me.lblBribevo, New System.Nullable(Of Integer)())
    Me.lblBribevo.Location = New System.Drawing.Point(228, 128)
    Me.lblBribevo.Name = "lblBribevo"
    Me.lblBribevo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblBribevo.Size = New System.Drawing.Size(209, 37)
    Me.lblBribevo.TabIndex = 25
    '
    '_lblZalnenor_2
    '
    Me._lblZalnenor_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblZalnenor_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblZalnenor_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblZalnenor_2, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblZalnenor_2, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblZalnenor_2, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblZalnenor_2, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblZalnenor_2, New System.Nullable(Of Integer)())
    Me._lblZalnenor_2.Location = New System.Drawing.Point(16, 108)
    Me._lblZalnenor_2.Name = "_lblZalnenor_2"
    Me._lblZalnenor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblZalnenor_2.Size = New System.Drawing.Size(187, 113)
    Me._lblZalnenor_2.TabIndex = 24
    Me._lblZalnenor_2.Text = "zalnenor"
    '
    '_lblEmail_2
    '
    Me._lblEmail_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblEmail_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblEmail_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblEmail_2, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmail_2, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmail_2, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblEmail_2, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmail_2, New System.Nullable(Of Integer)())
    Me._lblEmail_2.Location = New System.Drawing.Point(228, 172)
    Me._lblEmail_2.Name = "_lblEmail_2"
    Me._lblEmail_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblEmail_2.Size = New System.Drawing.Size(49, 17)
    Me._lblEmail_2.TabIndex = 23
    Me._lblEmail_2.Text = "E-Mail:"
    '
    '_lblEmailAddress_2
    '
    Me._lblEmailAddress_2.AutoSize = True
    Me._lblEmailAddress_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblEmailAddress_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblEmailAddress_2.ForeColor = System.Drawing.Color.Blue
    Me.lblEmailAddress.SetIndex(Me._lblEmailAddress_2, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblEmailAddress_2, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblEmailAddress_2, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblEmailAddress_2, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblEmailAddress_2, New System.Nullable(Of Integer)())
    Me._lblEmailAddress_2.Location = New System.Drawing.Point(280, 172)
    Me._lblEmailAddress_2.Name = "_lblEmailAddress_2"
    Me._lblEmailAddress_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblEmailAddress_2.Size = New System.Drawing.Size(129, 13)
    Me._lblEmailAddress_2.TabIndex = 22
    Me._lblEmailAddress_2.Text = "help@northwind.example"
    '
    '_lblInternet_2
    '
    Me._lblInternet_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblInternet_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblInternet_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblEmailAddress.SetIndex(Me._lblInternet_2, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternet_2, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternet_2, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblInternet_2, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternet_2, New System.Nullable(Of Integer)())
    Me._lblInternet_2.Location = New System.Drawing.Point(228, 192)
    Me._lblInternet_2.Name = "_lblInternet_2"
    Me._lblInternet_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblInternet_2.Size = New System.Drawing.Size(49, 17)
    Me._lblInternet_2.TabIndex = 21
    Me._lblInternet_2.Text = "Internet:"
    '
    '_lblInternetAddress_2
    '
    Me._lblInternetAddress_2.AutoSize = True
    Me._lblInternetAddress_2.BackColor = System.Drawing.SystemColors.Control
    Me._lblInternetAddress_2.Cursor = System.Windows.Forms.Cursors.Default
    Me._lblInternetAddress_2.ForeColor = System.Drawing.Color.Blue
    Me.lblEmailAddress.SetIndex(Me._lblInternetAddress_2, New System.Nullable(Of Integer)())
    Me.lblEmail.SetIndex(Me._lblInternetAddress_2, New System.Nullable(Of Integer)())
    Me.lblInternet.SetIndex(Me._lblInternetAddress_2, New System.Nullable(Of Integer)())
    Me.lblInternetAddress.SetIndex(Me._lblInternetAddress_2, New System.Nullable(Of Integer)())
    Me.lblZalnenor.SetIndex(Me._lblInternetAddress_2, New System.Nullable(Of Integer)())
    Me._lblInternetAddress_2.Location = New System.Drawing.Point(280, 192)
    Me._lblInternetAddress_2.Name = "_lblInternetAddress_2"
    Me._lblInternetAddress_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._lblInternetAddress_2.Size = New System.Drawing.Size(91, 13)
    Me._lblInternetAddress_2.TabIndex = 20
    Me._lblInternetAddress_2.Text = "www.northwind.example"
    '
    'imgWelvalia
    '
    Me.imgWelvalia.Cursor = System.Windows.Forms.Cursors.Default
    Me.imgWelvalia.Image = CType(resources.GetObject("imgWelvalia.Image"), System.Drawing.Image)
    Me.picZalnenor.SetIndex(Me.imgWelvalia, New System.Nullable(Of Integer)())
    Me.imgWelvalia.Location = New System.Drawing.Point(0, 368)
    Me.imgWelvalia.Name = "imgWelvalia"
    Me.imgWelvalia.Size = New System.Drawing.Size(600, 81)
    Me.imgWelvalia.TabIndex = 50
    Me.imgWelvalia.TabStop = False
    Me.imgWelvalia.Visible = False
    '
    'imgBribevo
    '
    Me.imgBribevo.Cursor = System.Windows.Forms.Cursors.Default
    Me.imgBribevo.Image = CType(resources.GetObject("imgBribevo.Image"), System.Drawing.Image)
    Me.picZalnenor.SetIndex(Me.imgBribevo, New System.Nullable(Of Integer)())
    Me.imgBribevo.Location = New System.Drawing.Point(12, 304)
    Me.imgBribevo.Name = "imgBribevo"
    Me.imgBribevo.Size = New System.Drawing.Size(618, 122)
    Me.imgBribevo.TabIndex = 51
    Me.imgBribevo.TabStop = False
    Me.imgBribevo.Visible = False
    '
    'tabAccess
    '
    Me.tabAccess.Alignment = System.Windows.Forms.TabAlignment.Left
    Me.tabAccess.AlignTabs = System.Drawing.StringAlignment.Far
    Me.tabAccess.Animate = False
    Me.tabAccess.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.tabAccess.Controls.Add(Me.C1DockingTabPage1)
    Me.tabAccess.Controls.Add(Me.C1DockingTabPage2)
    Me.tabAccess.Dock = System.Windows.Forms.DockStyle.Left
    Me.tabAccess.Indent = 1
    Me.tabAccess.ItemSize = New System.Drawing.Size(30, 0)
    Me.tabAccess.Location = New System.Drawing.Point(4, 17)
    Me.tabAccess.Name = "tabAccess"
    Me.tabAccess.SelectedTabBold = True
    Me.tabAccess.Size = New System.Drawing.Size(30, 138)
    Me.tabAccess.TabAreaSpacing = 1
    Me.tabAccess.TabIndex = 52
    Me.tabAccess.TabLook = C1.Win.C1Command.ButtonLookFlags.Text
    Me.tabAccess.TabsSpacing = 0
    Me.tabAccess.TabStyle = CType(0, C1.Win.C1Command.TabStyleEnum)
    Me.tabAccess.TabTextAlignment = System.Drawing.StringAlignment.Far
    Me.tabAccess.TextDirection = C1.Win.C1Command.TabTextDirectionEnum.Horizontal
    Me.tabAccess.VisualStyle = CType(8, C1.Win.C1Command.VisualStyle)
    Me.tabAccess.VisualStyleBase = CType(8, C1.Win.C1Command.VisualStyle)
    '
    'C1DockingTabPage1
    '
    Me.C1DockingTabPage1.CaptionText = "Page1"
    Me.C1DockingTabPage1.Location = New System.Drawing.Point(25, 0)
    Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
    Me.C1DockingTabPage1.Size = New System.Drawing.Size(5, 138)
    Me.C1DockingTabPage1.TabIndex = 0
    Me.C1DockingTabPage1.Text = "1"
    '
    'C1DockingTabPage2
    '
    Me.C1DockingTabPage2.Location = New System.Drawing.Point(25, 0)
    Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
    Me.C1DockingTabPage2.Size = New System.Drawing.Size(5, 138)
    Me.C1DockingTabPage2.TabIndex = 1
    Me.C1DockingTabPage2.Text = "2"
    '
    'flxListInfo
    '
    Me.flxListInfo.BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
    Me.flxListInfo.ColumnInfo = "10,1,0,0,0,95,Columns:5{Style:""Font:Microsoft Sans Serif, 8.25pt;Margins:1, 0, 0," & _
        " 0;TextEffect:Flat;TextDirection:Normal;ImageAlign:Scale;ImageSpacing:0;Trimmin" & _
        "g:None;"";}" & vbTab
    Me.flxListInfo.ColumnPickerInfo.SearchMode = CType(0, C1.Win.C1FlexGrid.ColumnPickerSearchMode)
    Me.flxListInfo.ColumnPickerInfo.ShowColumnMenuItem = False
    Me.flxListInfo.ColumnPickerInfo.ShowToolButton = False
    Me.flxListInfo.Dock = System.Windows.Forms.DockStyle.Fill
    Me.flxListInfo.Location = New System.Drawing.Point(34, 17)
    Me.flxListInfo.Name = "flxListInfo"
    Me.flxListInfo.Rows.DefaultSize = 19
    Me.flxListInfo.ScrollBars = System.Windows.Forms.ScrollBars.None
    Me.flxListInfo.Size = New System.Drawing.Size(427, 138)
    Me.flxListInfo.TabIndex = 0
    '
    'fraAccess
    '
    Me.fraAccess.Controls.Add(Me.flxListInfo)
    Me.fraAccess.Controls.Add(Me.tabAccess)
    Me.fraAddress.SetIndex(Me.fraAccess, New System.Nullable(Of Integer)())
    Me.fraAccess.Location = New System.Drawing.Point(8, 301)
    Me.fraAccess.Name = "fraAccess"
    Me.fraAccess.Padding = New System.Windows.Forms.Padding(4)
    Me.fraAccess.Size = New System.Drawing.Size(465, 159)
    Me.fraAccess.TabIndex = 31
    Me.fraAccess.TabStop = False
    Me.fraAccess.Text = "Access"
    '
    'cmdDongleInfo
    '
    Me.cmdDongleInfo.BackColor = System.Drawing.SystemColors.Control
    Me.cmdDongleInfo.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdDongleInfo.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdDongleInfo.Location = New System.Drawing.Point(4, 466)
    Me.cmdDongleInfo.Name = "cmdDongleInfo"
    Me.cmdDongleInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdDongleInfo.Size = New System.Drawing.Size(277, 21)
    Me.cmdDongleInfo.TabIndex = 52
    Me.cmdDongleInfo.Text = "Donglekonfiguration in die Zwischenablage kopieren"
    Me.cmdDongleInfo.UseVisualStyleBackColor = False
    '
    'frmInfo
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(480, 494)
    Me.Controls.Add(Me.cmdDongleInfo)
    Me.Controls.Add(Me.fraAccess)
    Me.Controls.Add(Me._fraAddress_0)
    Me.Controls.Add(Me._fraAddress_1)
    Me.Controls.Add(Me.fraFenneVikVersion)
    Me.Controls.Add(Me.cmdOk)
    Me.Controls.Add(Me.fraGeneral)
    Me.Controls.Add(Me._fraAddress_2)
    Me.Controls.Add(Me.imgWelvalia)
    Me.Controls.Add(Me.imgBribevo)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.HelpProvider1.SetHelpKeyword(Me, "28000")
    Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(237, 130)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmInfo"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.HelpProvider1.SetShowHelp(Me, True)
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Information"
    Me._fraAddress_0.ResumeLayout(False)
    Me._fraAddress_0.PerformLayout()
    CType(Me._picZalnenor_0, System.ComponentModel.ISupportInitialize).EndInit()
    Me._fraAddress_1.ResumeLayout(False)
    Me._fraAddress_1.PerformLayout()
    CType(Me._picZalnenor_1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.fraFenneVikVersion.ResumeLayout(False)
    Me.fraFenneVikVersion.PerformLayout()
    Me.fraDashboardInfo.ResumeLayout(False)
    Me.fraDashboardInfo.PerformLayout()
    Me.fraGeneral.ResumeLayout(False)
    Me.fraGeneral.PerformLayout()
    Me._fraAddress_2.ResumeLayout(False)
    Me._fraAddress_2.PerformLayout()
    CType(Me._picZalnenor_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgWelvalia, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.imgBribevo, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tabAccess, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabAccess.ResumeLayout(False)
    CType(Me.flxListInfo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.fraAccess.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Friend WithEvents fraAddress As GroupBoxArray
  Friend WithEvents lblEmail As LabelArray
  Friend WithEvents lblEmailAddress As LabelArray
  Friend WithEvents lblZalnenor As LabelArray
  Friend WithEvents lblInternet As LabelArray
  Friend WithEvents lblInternetAddress As LabelArray
  Friend WithEvents picZalnenor As PictureBoxArray
  Friend WithEvents _lblInternetAddress_0 As System.Windows.Forms.LinkLabel
  Friend WithEvents _lblEmailAddress_0 As System.Windows.Forms.LinkLabel
  Friend WithEvents fraDashboardInfo As System.Windows.Forms.Panel
  Public WithEvents lblDBFileName As System.Windows.Forms.Label
  Public WithEvents lblDBFileNameShow As System.Windows.Forms.Label
  Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
  Friend WithEvents tabAccess As C1.Win.C1Command.C1DockingTab
  Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents flxListInfo As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
  Friend WithEvents fraAccess As System.Windows.Forms.GroupBox
  Public WithEvents cmdDongleInfo As System.Windows.Forms.Button
#End Region 
End Class
