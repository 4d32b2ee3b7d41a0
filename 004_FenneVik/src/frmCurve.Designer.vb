<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCurve
#Region "Windows Form Designer generated code "
  <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
    MyBase.New()
    'This call is required by the Windows Form Designer.
    InitializeComponent()
    AddHandler cmdSaveData.Click, AddressOf cmdSaveData_Click
    AddHandler chkActivateCurve.CheckStateChanged, AddressOf chkActivateCurve_CheckStateChanged
    AddHandler chaCurve.MouseUp, AddressOf chaCurve_MouseUp
    AddHandler chaCurve.MouseMove, AddressOf chaCurve_MouseMove
    AddHandler chaCurve.MouseDoubleClick, AddressOf chaCurve_MouseDoubleClick
    AddHandler FlxGrd.KeyDownEdit, AddressOf FlxGrd_KeyDownEdit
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
  Public WithEvents tmrCurve As System.Windows.Forms.Timer
  Public WithEvents cmbGraphikStyle As System.Windows.Forms.ComboBox
  Public WithEvents _txtMax_1 As System.Windows.Forms.TextBox
  Public WithEvents _txtMax_0 As System.Windows.Forms.TextBox
  Public WithEvents _txtMin_1 As System.Windows.Forms.TextBox
  Public WithEvents _txtMin_0 As System.Windows.Forms.TextBox
  Public WithEvents lblStyle As System.Windows.Forms.Label
  Public WithEvents lblAktY As System.Windows.Forms.Label
  Public WithEvents lblAktX As System.Windows.Forms.Label
  Public WithEvents lblXUnit As System.Windows.Forms.Label
  Public WithEvents lblYUnit As System.Windows.Forms.Label
  Public WithEvents frameBorders As System.Windows.Forms.GroupBox
  Public WithEvents cmdSaveData As System.Windows.Forms.Button
  Public WithEvents cmdDelete As System.Windows.Forms.Button
  Public WithEvents chkInterpol As System.Windows.Forms.CheckBox
  Public WithEvents chkDirectToGovernor As System.Windows.Forms.CheckBox
  Public WithEvents chkActivateCurve As System.Windows.Forms.CheckBox
  Public WithEvents frameOptions As System.Windows.Forms.GroupBox
  Public WithEvents cmbCurve As System.Windows.Forms.ComboBox
  Public WithEvents cmdClose As System.Windows.Forms.Button
  Public WithEvents cmdPrint As System.Windows.Forms.Button
  Public WithEvents cmdStartStop As System.Windows.Forms.Button
  Public WithEvents cmdEditValues As System.Windows.Forms.Button
  Public WithEvents cmdReload As System.Windows.Forms.Button
  Public WithEvents cmdSendData As System.Windows.Forms.Button
  Public WithEvents cmdInsert As System.Windows.Forms.Button
  Public WithEvents picOptions As System.Windows.Forms.Panel
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCurve))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.tmrCurve = New System.Windows.Forms.Timer(Me.components)
    Me.picOptions = New System.Windows.Forms.Panel
    Me.frameBorders = New System.Windows.Forms.GroupBox
    Me.lblY = New System.Windows.Forms.Label
    Me.lblX = New System.Windows.Forms.Label
    Me.cmbGraphikStyle = New System.Windows.Forms.ComboBox
    Me._txtMax_1 = New System.Windows.Forms.TextBox
    Me._txtMax_0 = New System.Windows.Forms.TextBox
    Me._txtMin_1 = New System.Windows.Forms.TextBox
    Me._txtMin_0 = New System.Windows.Forms.TextBox
    Me.lblStyle = New System.Windows.Forms.Label
    Me.lblAktY = New System.Windows.Forms.Label
    Me.lblAktX = New System.Windows.Forms.Label
    Me.lblXUnit = New System.Windows.Forms.Label
    Me.lblYUnit = New System.Windows.Forms.Label
    Me.cmdSaveData = New System.Windows.Forms.Button
    Me.cmdDelete = New System.Windows.Forms.Button
    Me.frameOptions = New System.Windows.Forms.GroupBox
    Me.chkInterpol = New System.Windows.Forms.CheckBox
    Me.chkDirectToGovernor = New System.Windows.Forms.CheckBox
    Me.chkActivateCurve = New System.Windows.Forms.CheckBox
    Me.cmbCurve = New System.Windows.Forms.ComboBox
    Me.cmdClose = New System.Windows.Forms.Button
    Me.cmdPrint = New System.Windows.Forms.Button
    Me.cmdStartStop = New System.Windows.Forms.Button
    Me.cmdEditValues = New System.Windows.Forms.Button
    Me.cmdReload = New System.Windows.Forms.Button
    Me.cmdSendData = New System.Windows.Forms.Button
    Me.cmdInsert = New System.Windows.Forms.Button
    Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
    Me.chaCurve = New C1.Win.C1Chart.C1Chart
    Me.fraEditCurve = New System.Windows.Forms.GroupBox
    Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid
    Me.chaCurvePrint = New C1.Win.C1Chart.C1Chart
    Me.txtMax = New FenneVik.TextBoxArray
    Me.txtMin = New FenneVik.TextBoxArray
    Me.txtX = New FenneVik.TextBoxArray
    Me.txtY = New FenneVik.TextBoxArray
    Me.picOptions.SuspendLayout()
    Me.frameBorders.SuspendLayout()
    Me.frameOptions.SuspendLayout()
    CType(Me.chaCurve, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.fraEditCurve.SuspendLayout()
    CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chaCurvePrint, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'picOptions
    '
    Me.picOptions.BackColor = System.Drawing.SystemColors.Control
    Me.picOptions.Controls.Add(Me.frameBorders)
    Me.picOptions.Controls.Add(Me.cmdSaveData)
    Me.picOptions.Controls.Add(Me.cmdDelete)
    Me.picOptions.Controls.Add(Me.frameOptions)
    Me.picOptions.Controls.Add(Me.cmbCurve)
    Me.picOptions.Controls.Add(Me.cmdClose)
    Me.picOptions.Controls.Add(Me.cmdPrint)
    Me.picOptions.Controls.Add(Me.cmdStartStop)
    Me.picOptions.Controls.Add(Me.cmdEditValues)
    Me.picOptions.Controls.Add(Me.cmdReload)
    Me.picOptions.Controls.Add(Me.cmdSendData)
    Me.picOptions.Controls.Add(Me.cmdInsert)
    Me.picOptions.Cursor = System.Windows.Forms.Cursors.Default
    Me.picOptions.ForeColor = System.Drawing.SystemColors.WindowText
    Me.picOptions.Location = New System.Drawing.Point(2, 155)
    Me.picOptions.Name = "picOptions"
    Me.picOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.picOptions.Size = New System.Drawing.Size(729, 143)
    Me.picOptions.TabIndex = 0
    '
    'frameBorders
    '
    Me.frameBorders.BackColor = System.Drawing.SystemColors.Control
    Me.frameBorders.Controls.Add(Me.lblY)
    Me.frameBorders.Controls.Add(Me.lblX)
    Me.frameBorders.Controls.Add(Me.cmbGraphikStyle)
    Me.frameBorders.Controls.Add(Me._txtMax_1)
    Me.frameBorders.Controls.Add(Me._txtMax_0)
    Me.frameBorders.Controls.Add(Me._txtMin_1)
    Me.frameBorders.Controls.Add(Me._txtMin_0)
    Me.frameBorders.Controls.Add(Me.lblStyle)
    Me.frameBorders.Controls.Add(Me.lblAktY)
    Me.frameBorders.Controls.Add(Me.lblAktX)
    Me.frameBorders.Controls.Add(Me.lblXUnit)
    Me.frameBorders.Controls.Add(Me.lblYUnit)
    Me.frameBorders.ForeColor = System.Drawing.SystemColors.ControlText
    Me.frameBorders.Location = New System.Drawing.Point(188, 37)
    Me.frameBorders.Name = "frameBorders"
    Me.frameBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.frameBorders.Size = New System.Drawing.Size(242, 100)
    Me.frameBorders.TabIndex = 2
    Me.frameBorders.TabStop = False
    Me.frameBorders.Text = "Kennliniengrenzen"
    '
    'lblY
    '
    Me.lblY.BackColor = System.Drawing.SystemColors.Control
    Me.lblY.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblY.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblY.Location = New System.Drawing.Point(4, 45)
    Me.lblY.Name = "lblY"
    Me.lblY.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblY.Size = New System.Drawing.Size(14, 17)
    Me.lblY.TabIndex = 146
    Me.lblY.Text = "Y"
    Me.lblY.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblX
    '
    Me.lblX.BackColor = System.Drawing.SystemColors.Control
    Me.lblX.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblX.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblX.Location = New System.Drawing.Point(4, 23)
    Me.lblX.Name = "lblX"
    Me.lblX.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblX.Size = New System.Drawing.Size(14, 17)
    Me.lblX.TabIndex = 145
    Me.lblX.Text = "X"
    Me.lblX.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'cmbGraphikStyle
    '
    Me.cmbGraphikStyle.BackColor = System.Drawing.SystemColors.Window
    Me.cmbGraphikStyle.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmbGraphikStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbGraphikStyle.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cmbGraphikStyle.Location = New System.Drawing.Point(85, 65)
    Me.cmbGraphikStyle.Name = "cmbGraphikStyle"
    Me.cmbGraphikStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmbGraphikStyle.Size = New System.Drawing.Size(140, 21)
    Me.cmbGraphikStyle.TabIndex = 4
    '
    '_txtMax_1
    '
    Me._txtMax_1.AcceptsReturn = True
    Me._txtMax_1.BackColor = System.Drawing.SystemColors.Window
    Me._txtMax_1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me._txtMax_1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtY.SetIndex(Me._txtMax_1, Nothing)
    Me.txtMin.SetIndex(Me._txtMax_1, Nothing)
    Me.txtMax.SetIndex(Me._txtMax_1, Nothing)
    Me.txtX.SetIndex(Me._txtMax_1, Nothing)
    Me._txtMax_1.Location = New System.Drawing.Point(85, 42)
    Me._txtMax_1.MaxLength = 0
    Me._txtMax_1.Name = "_txtMax_1"
    Me._txtMax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._txtMax_1.Size = New System.Drawing.Size(51, 20)
    Me._txtMax_1.TabIndex = 3
    Me._txtMax_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    '_txtMax_0
    '
    Me._txtMax_0.AcceptsReturn = True
    Me._txtMax_0.BackColor = System.Drawing.SystemColors.Window
    Me._txtMax_0.Cursor = System.Windows.Forms.Cursors.IBeam
    Me._txtMax_0.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtY.SetIndex(Me._txtMax_0, Nothing)
    Me.txtMin.SetIndex(Me._txtMax_0, Nothing)
    Me.txtMax.SetIndex(Me._txtMax_0, Nothing)
    Me.txtX.SetIndex(Me._txtMax_0, Nothing)
    Me._txtMax_0.Location = New System.Drawing.Point(85, 21)
    Me._txtMax_0.MaxLength = 0
    Me._txtMax_0.Name = "_txtMax_0"
    Me._txtMax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._txtMax_0.Size = New System.Drawing.Size(51, 20)
    Me._txtMax_0.TabIndex = 1
    Me._txtMax_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    '_txtMin_1
    '
    Me._txtMin_1.AcceptsReturn = True
    Me._txtMin_1.BackColor = System.Drawing.SystemColors.Window
    Me._txtMin_1.Cursor = System.Windows.Forms.Cursors.IBeam
    Me._txtMin_1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtY.SetIndex(Me._txtMin_1, Nothing)
    Me.txtMin.SetIndex(Me._txtMin_1, Nothing)
    Me.txtMax.SetIndex(Me._txtMin_1, Nothing)
    Me.txtX.SetIndex(Me._txtMin_1, Nothing)
    Me._txtMin_1.Location = New System.Drawing.Point(22, 42)
    Me._txtMin_1.MaxLength = 0
    Me._txtMin_1.Name = "_txtMin_1"
    Me._txtMin_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._txtMin_1.Size = New System.Drawing.Size(51, 20)
    Me._txtMin_1.TabIndex = 2
    Me._txtMin_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    '_txtMin_0
    '
    Me._txtMin_0.AcceptsReturn = True
    Me._txtMin_0.BackColor = System.Drawing.SystemColors.Window
    Me._txtMin_0.Cursor = System.Windows.Forms.Cursors.IBeam
    Me._txtMin_0.ForeColor = System.Drawing.SystemColors.WindowText
    Me.txtY.SetIndex(Me._txtMin_0, Nothing)
    Me.txtMin.SetIndex(Me._txtMin_0, Nothing)
    Me.txtMax.SetIndex(Me._txtMin_0, Nothing)
    Me.txtX.SetIndex(Me._txtMin_0, Nothing)
    Me._txtMin_0.Location = New System.Drawing.Point(22, 21)
    Me._txtMin_0.MaxLength = 0
    Me._txtMin_0.Name = "_txtMin_0"
    Me._txtMin_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me._txtMin_0.Size = New System.Drawing.Size(51, 20)
    Me._txtMin_0.TabIndex = 0
    Me._txtMin_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblStyle
    '
    Me.lblStyle.AutoSize = True
    Me.lblStyle.BackColor = System.Drawing.SystemColors.Control
    Me.lblStyle.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblStyle.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblStyle.Location = New System.Drawing.Point(5, 70)
    Me.lblStyle.Name = "lblStyle"
    Me.lblStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblStyle.Size = New System.Drawing.Size(65, 13)
    Me.lblStyle.TabIndex = 144
    Me.lblStyle.Text = "Anzeige-Stil:"
    '
    'lblAktY
    '
    Me.lblAktY.BackColor = System.Drawing.SystemColors.Control
    Me.lblAktY.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAktY.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblAktY.Location = New System.Drawing.Point(132, 45)
    Me.lblAktY.Name = "lblAktY"
    Me.lblAktY.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAktY.Size = New System.Drawing.Size(57, 17)
    Me.lblAktY.TabIndex = 125
    Me.lblAktY.Text = "Y"
    Me.lblAktY.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblAktX
    '
    Me.lblAktX.BackColor = System.Drawing.SystemColors.Control
    Me.lblAktX.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblAktX.ForeColor = System.Drawing.SystemColors.WindowText
    Me.lblAktX.Location = New System.Drawing.Point(132, 26)
    Me.lblAktX.Name = "lblAktX"
    Me.lblAktX.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblAktX.Size = New System.Drawing.Size(57, 17)
    Me.lblAktX.TabIndex = 124
    Me.lblAktX.Text = "X"
    Me.lblAktX.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'lblXUnit
    '
    Me.lblXUnit.AutoSize = True
    Me.lblXUnit.BackColor = System.Drawing.SystemColors.Control
    Me.lblXUnit.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblXUnit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblXUnit.Location = New System.Drawing.Point(191, 26)
    Me.lblXUnit.Name = "lblXUnit"
    Me.lblXUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblXUnit.Size = New System.Drawing.Size(12, 13)
    Me.lblXUnit.TabIndex = 123
    Me.lblXUnit.Text = "x"
    '
    'lblYUnit
    '
    Me.lblYUnit.AutoSize = True
    Me.lblYUnit.BackColor = System.Drawing.SystemColors.Control
    Me.lblYUnit.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblYUnit.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblYUnit.Location = New System.Drawing.Point(191, 45)
    Me.lblYUnit.Name = "lblYUnit"
    Me.lblYUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblYUnit.Size = New System.Drawing.Size(12, 13)
    Me.lblYUnit.TabIndex = 122
    Me.lblYUnit.Text = "y"
    '
    'cmdSaveData
    '
    Me.cmdSaveData.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSaveData.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSaveData.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSaveData.Location = New System.Drawing.Point(531, 43)
    Me.cmdSaveData.Name = "cmdSaveData"
    Me.cmdSaveData.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSaveData.Size = New System.Drawing.Size(96, 21)
    Me.cmdSaveData.TabIndex = 7
    Me.cmdSaveData.Text = "Export Data"
    Me.cmdSaveData.UseVisualStyleBackColor = False
    Me.cmdSaveData.Visible = False
    '
    'cmdDelete
    '
    Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
    Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdDelete.Location = New System.Drawing.Point(629, 90)
    Me.cmdDelete.Name = "cmdDelete"
    Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdDelete.Size = New System.Drawing.Size(96, 21)
    Me.cmdDelete.TabIndex = 11
    Me.cmdDelete.Text = "Delete"
    Me.cmdDelete.UseVisualStyleBackColor = False
    Me.cmdDelete.Visible = False
    '
    'frameOptions
    '
    Me.frameOptions.BackColor = System.Drawing.SystemColors.Control
    Me.frameOptions.Controls.Add(Me.chkInterpol)
    Me.frameOptions.Controls.Add(Me.chkDirectToGovernor)
    Me.frameOptions.Controls.Add(Me.chkActivateCurve)
    Me.frameOptions.ForeColor = System.Drawing.SystemColors.ControlText
    Me.frameOptions.Location = New System.Drawing.Point(1, 37)
    Me.frameOptions.Name = "frameOptions"
    Me.frameOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.frameOptions.Size = New System.Drawing.Size(181, 100)
    Me.frameOptions.TabIndex = 1
    Me.frameOptions.TabStop = False
    Me.frameOptions.Text = "Optionen"
    '
    'chkInterpol
    '
    Me.chkInterpol.BackColor = System.Drawing.SystemColors.Control
    Me.chkInterpol.Checked = True
    Me.chkInterpol.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkInterpol.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkInterpol.Enabled = False
    Me.chkInterpol.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkInterpol.Location = New System.Drawing.Point(5, 64)
    Me.chkInterpol.Name = "chkInterpol"
    Me.chkInterpol.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkInterpol.Size = New System.Drawing.Size(172, 32)
    Me.chkInterpol.TabIndex = 2
    Me.chkInterpol.Text = "Interpolationswert anzeigen"
    Me.chkInterpol.UseVisualStyleBackColor = False
    '
    'chkDirectToGovernor
    '
    Me.chkDirectToGovernor.BackColor = System.Drawing.SystemColors.Control
    Me.chkDirectToGovernor.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkDirectToGovernor.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkDirectToGovernor.Location = New System.Drawing.Point(5, 38)
    Me.chkDirectToGovernor.Name = "chkDirectToGovernor"
    Me.chkDirectToGovernor.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkDirectToGovernor.Size = New System.Drawing.Size(172, 32)
    Me.chkDirectToGovernor.TabIndex = 1
    Me.chkDirectToGovernor.Text = "Daten direkt an Regler"
    Me.chkDirectToGovernor.UseVisualStyleBackColor = False
    Me.chkDirectToGovernor.Visible = False
    '
    'chkActivateCurve
    '
    Me.chkActivateCurve.BackColor = System.Drawing.SystemColors.Control
    Me.chkActivateCurve.Cursor = System.Windows.Forms.Cursors.Default
    Me.chkActivateCurve.ForeColor = System.Drawing.SystemColors.ControlText
    Me.chkActivateCurve.Location = New System.Drawing.Point(5, 13)
    Me.chkActivateCurve.Name = "chkActivateCurve"
    Me.chkActivateCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.chkActivateCurve.Size = New System.Drawing.Size(172, 29)
    Me.chkActivateCurve.TabIndex = 0
    Me.chkActivateCurve.Text = "Kurve aktivieren"
    Me.chkActivateCurve.UseVisualStyleBackColor = False
    '
    'cmbCurve
    '
    Me.cmbCurve.BackColor = System.Drawing.SystemColors.Window
    Me.cmbCurve.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmbCurve.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cmbCurve.ForeColor = System.Drawing.SystemColors.WindowText
    Me.cmbCurve.Location = New System.Drawing.Point(0, 9)
    Me.cmbCurve.Name = "cmbCurve"
    Me.cmbCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmbCurve.Size = New System.Drawing.Size(430, 21)
    Me.cmbCurve.Sorted = True
    Me.cmbCurve.TabIndex = 0
    '
    'cmdClose
    '
    Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
    Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdClose.Location = New System.Drawing.Point(433, 114)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdClose.Size = New System.Drawing.Size(96, 21)
    Me.cmdClose.TabIndex = 6
    Me.cmdClose.Text = "Close"
    Me.cmdClose.UseVisualStyleBackColor = False
    '
    'cmdPrint
    '
    Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
    Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdPrint.Location = New System.Drawing.Point(433, 90)
    Me.cmdPrint.Name = "cmdPrint"
    Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdPrint.Size = New System.Drawing.Size(96, 21)
    Me.cmdPrint.TabIndex = 5
    Me.cmdPrint.Text = "Print"
    Me.cmdPrint.UseVisualStyleBackColor = False
    '
    'cmdStartStop
    '
    Me.cmdStartStop.BackColor = System.Drawing.SystemColors.Control
    Me.cmdStartStop.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdStartStop.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdStartStop.Location = New System.Drawing.Point(433, 66)
    Me.cmdStartStop.Name = "cmdStartStop"
    Me.cmdStartStop.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdStartStop.Size = New System.Drawing.Size(96, 21)
    Me.cmdStartStop.TabIndex = 4
    Me.cmdStartStop.Text = "Start"
    Me.cmdStartStop.UseVisualStyleBackColor = False
    '
    'cmdEditValues
    '
    Me.cmdEditValues.BackColor = System.Drawing.SystemColors.Control
    Me.cmdEditValues.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdEditValues.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdEditValues.Location = New System.Drawing.Point(433, 43)
    Me.cmdEditValues.Name = "cmdEditValues"
    Me.cmdEditValues.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdEditValues.Size = New System.Drawing.Size(96, 21)
    Me.cmdEditValues.TabIndex = 3
    Me.cmdEditValues.Text = "Edit >>"
    Me.cmdEditValues.UseVisualStyleBackColor = False
    '
    'cmdReload
    '
    Me.cmdReload.BackColor = System.Drawing.SystemColors.Control
    Me.cmdReload.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdReload.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdReload.Location = New System.Drawing.Point(629, 43)
    Me.cmdReload.Name = "cmdReload"
    Me.cmdReload.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdReload.Size = New System.Drawing.Size(96, 21)
    Me.cmdReload.TabIndex = 9
    Me.cmdReload.Text = "Reload"
    Me.cmdReload.UseVisualStyleBackColor = False
    Me.cmdReload.Visible = False
    '
    'cmdSendData
    '
    Me.cmdSendData.BackColor = System.Drawing.SystemColors.Control
    Me.cmdSendData.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdSendData.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdSendData.Location = New System.Drawing.Point(531, 66)
    Me.cmdSendData.Name = "cmdSendData"
    Me.cmdSendData.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdSendData.Size = New System.Drawing.Size(96, 21)
    Me.cmdSendData.TabIndex = 8
    Me.cmdSendData.Text = "Send Data"
    Me.cmdSendData.UseVisualStyleBackColor = False
    Me.cmdSendData.Visible = False
    '
    'cmdInsert
    '
    Me.cmdInsert.BackColor = System.Drawing.SystemColors.Control
    Me.cmdInsert.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdInsert.Enabled = False
    Me.cmdInsert.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdInsert.Location = New System.Drawing.Point(629, 66)
    Me.cmdInsert.Name = "cmdInsert"
    Me.cmdInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdInsert.Size = New System.Drawing.Size(96, 21)
    Me.cmdInsert.TabIndex = 10
    Me.cmdInsert.Text = "Insert"
    Me.cmdInsert.UseVisualStyleBackColor = False
    Me.cmdInsert.Visible = False
    '
    'chaCurve
    '
    Me.chaCurve.Location = New System.Drawing.Point(4, 1)
    Me.chaCurve.Name = "chaCurve"
    Me.chaCurve.PropBag = resources.GetString("chaCurve.PropBag")
    Me.chaCurve.Size = New System.Drawing.Size(798, 145)
    Me.chaCurve.TabIndex = 2
    Me.chaCurve.TabStop = False
    Me.chaCurve.UseDoubleBuffer = True
    '
    'fraEditCurve
    '
    Me.fraEditCurve.BackColor = System.Drawing.SystemColors.Control
    Me.fraEditCurve.Controls.Add(Me.FlxGrd)
    Me.fraEditCurve.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraEditCurve.Location = New System.Drawing.Point(4, 296)
    Me.fraEditCurve.Name = "fraEditCurve"
    Me.fraEditCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fraEditCurve.Size = New System.Drawing.Size(578, 85)
    Me.fraEditCurve.TabIndex = 1
    Me.fraEditCurve.TabStop = False
    Me.fraEditCurve.Text = "Kennlinienwerte"
    '
    'FlxGrd
    '
    Me.FlxGrd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.FlxGrd.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
    Me.FlxGrd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
    Me.FlxGrd.AutoClipboard = True
    Me.FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
    Me.FlxGrd.ColumnInfo = "2,1,0,0,0,95,Columns:0{AllowSorting:False;AllowDragging:False;AllowEditing:Fals" & _
        "e;}" & vbTab & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;}" & vbTab
    Me.FlxGrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.FlxGrd.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
    Me.FlxGrd.Location = New System.Drawing.Point(8, 15)
    Me.FlxGrd.Name = "FlxGrd"
    Me.FlxGrd.Rows.Count = 3
    Me.FlxGrd.Rows.DefaultSize = 19
    Me.FlxGrd.Rows.MaxSize = 20
    Me.FlxGrd.Rows.MinSize = 20
    Me.FlxGrd.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
    Me.FlxGrd.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
    Me.FlxGrd.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
    Me.FlxGrd.Size = New System.Drawing.Size(563, 62)
    Me.FlxGrd.StyleInfo = resources.GetString("FlxGrd.StyleInfo")
    Me.FlxGrd.TabIndex = 1
    Me.FlxGrd.TabStop = False
    '
    'chaCurvePrint
    '
    Me.chaCurvePrint.Location = New System.Drawing.Point(747, 347)
    Me.chaCurvePrint.Name = "chaCurvePrint"
    Me.chaCurvePrint.PropBag = resources.GetString("chaCurvePrint.PropBag")
    Me.chaCurvePrint.Size = New System.Drawing.Size(47, 46)
    Me.chaCurvePrint.TabIndex = 3
    Me.chaCurvePrint.TabStop = False
    Me.chaCurvePrint.UseDoubleBuffer = True
    Me.chaCurvePrint.Visible = False
    '
    'frmCurve
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(806, 395)
    Me.Controls.Add(Me.chaCurve)
    Me.Controls.Add(Me.chaCurvePrint)
    Me.Controls.Add(Me.fraEditCurve)
    Me.Controls.Add(Me.picOptions)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.Location = New System.Drawing.Point(364, 85)
    Me.Name = "frmCurve"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
    Me.Text = "Kennlinie"
    Me.picOptions.ResumeLayout(False)
    Me.frameBorders.ResumeLayout(False)
    Me.frameBorders.PerformLayout()
    Me.frameOptions.ResumeLayout(False)
    CType(Me.chaCurve, System.ComponentModel.ISupportInitialize).EndInit()
    Me.fraEditCurve.ResumeLayout(False)
    CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chaCurvePrint, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
  Public WithEvents lblY As System.Windows.Forms.Label
  Public WithEvents lblX As System.Windows.Forms.Label
  Friend WithEvents txtMax As TextBoxArray
  Friend WithEvents txtMin As TextBoxArray
  Friend WithEvents txtX As TextBoxArray
  Friend WithEvents txtY As TextBoxArray
  Friend WithEvents chaCurve As C1.Win.C1Chart.C1Chart
  Public WithEvents fraEditCurve As System.Windows.Forms.GroupBox
  Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents chaCurvePrint As C1.Win.C1Chart.C1Chart
#End Region
End Class
