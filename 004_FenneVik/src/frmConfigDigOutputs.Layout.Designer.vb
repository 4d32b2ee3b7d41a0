Partial Friend Class frmConfigDigOutputs
    Inherits System.Windows.Forms.Form

#Region "Windows-Form-Designer"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigDigOutputs))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraSimpleView = New System.Windows.Forms.Panel()
        Me._fraSimple_0 = New System.Windows.Forms.GroupBox()
        Me._cmdMaskSimple_0 = New System.Windows.Forms.Button()
        Me._fraTestSimpleSel_0 = New System.Windows.Forms.GroupBox()
        Me._chkTestSelSimple_0 = New System.Windows.Forms.CheckBox()
        Me._cmbParamSimple_0 = New System.Windows.Forms.ComboBox()
        Me._chkInvSimple_0 = New System.Windows.Forms.CheckBox()
        Me._chkTestSimple_0 = New System.Windows.Forms.CheckBox()
        Me._fraOutValue_0 = New System.Windows.Forms.GroupBox()
        Me._imgActiv_0 = New System.Windows.Forms.PictureBox()
        Me._imgInactiv_0 = New System.Windows.Forms.PictureBox()
        Me._lblOutNum_0 = New System.Windows.Forms.Label()
        Me.lblTestSelText = New System.Windows.Forms.Label()
        Me.lblTest = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.tmrConfigDigOut = New System.Windows.Forms.Timer(Me.components)
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.chkTestActiv = New System.Windows.Forms.CheckBox()
        Me.fraParameters = New System.Windows.Forms.GroupBox()
        Me._fraParam_0 = New System.Windows.Forms.GroupBox()
        Me._cmbParam_0 = New System.Windows.Forms.ComboBox()
        Me._chkInvert_0 = New System.Windows.Forms.CheckBox()
        Me._imgActivParam_0 = New System.Windows.Forms.PictureBox()
        Me._imgInactivParam_0 = New System.Windows.Forms.PictureBox()
        Me._cmdMask_0 = New System.Windows.Forms.Button()
        Me._lblNumber_0 = New System.Windows.Forms.Label()
        Me.fraFlashOrLogic = New System.Windows.Forms.Panel()
        Me.optLogic = New System.Windows.Forms.RadioButton()
        Me.optFlash = New System.Windows.Forms.RadioButton()
        Me._chkPrior_0 = New System.Windows.Forms.CheckBox()
        Me.lblPrior = New System.Windows.Forms.Label()
        Me._linParam_0 = New System.Windows.Forms.Label()
        Me._linParam_1 = New System.Windows.Forms.Label()
        Me._cmbOp_0 = New System.Windows.Forms.ComboBox()
        Me.fraMask = New System.Windows.Forms.Panel()
        Me.fraBox = New System.Windows.Forms.GroupBox()
        Me._chkErrorBitName_0 = New System.Windows.Forms.CheckBox()
        Me._linMask_0 = New System.Windows.Forms.Label()
        Me._linMask_1 = New System.Windows.Forms.Label()
        Me._lblErrorBitName_0 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.fraScrollSimpleOutputs = New System.Windows.Forms.Panel()
        Me.VScrollSimple = New C1.Win.C1ScrollBar.C1VScrollBar()
        Me.fraAllOutputs = New System.Windows.Forms.GroupBox()
        Me.fraScrollOutputs = New System.Windows.Forms.Panel()
        Me.fraOutputs = New System.Windows.Forms.Panel()
        Me._chkTest_0 = New System.Windows.Forms.CheckBox()
        Me._optOutput_0 = New System.Windows.Forms.RadioButton()
        Me._chkTestSel_0 = New System.Windows.Forms.CheckBox()
        Me._imgActivOut_0 = New System.Windows.Forms.PictureBox()
        Me._linOut_1 = New System.Windows.Forms.Label()
        Me._linOut_0 = New System.Windows.Forms.Label()
        Me._imgInactivOut_0 = New System.Windows.Forms.PictureBox()
        Me.VScrollA = New C1.Win.C1ScrollBar.C1VScrollBar()
        Me.fraSimpleAllOutputs = New System.Windows.Forms.Panel()
        Me.chkErrorBitName = New FenneVik.CheckBoxArray()
        Me.chkInvSimple = New FenneVik.CheckBoxArray()
        Me.chkInvert = New FenneVik.CheckBoxArray()
        Me.chkPrior = New FenneVik.CheckBoxArray()
        Me.chkTest = New FenneVik.CheckBoxArray()
        Me.chkTestSel = New FenneVik.CheckBoxArray()
        Me.chkTestSelSimple = New FenneVik.CheckBoxArray()
        Me.chkTestSimple = New FenneVik.CheckBoxArray()
        Me.cmbOp = New FenneVik.ComboBoxArray()
        Me.cmbParam = New FenneVik.ComboBoxArray()
        Me.cmbParamSimple = New FenneVik.ComboBoxArray()
        Me.cmdMask = New FenneVik.ButtonArray()
        Me.cmdMaskSimple = New FenneVik.ButtonArray()
        Me.fraOutValue = New FenneVik.GroupBoxArray()
        Me.fraParam = New FenneVik.GroupBoxArray()
        Me.fraSimple = New FenneVik.GroupBoxArray()
        Me.fraTestSimpleSel = New FenneVik.GroupBoxArray()
        Me.fraValue = New FenneVik.GroupBoxArray()
        Me.imgActiv = New FenneVik.PictureBoxArray()
        Me.imgActivOut = New FenneVik.PictureBoxArray()
        Me.imgActivParam = New FenneVik.PictureBoxArray()
        Me.imgInactiv = New FenneVik.PictureBoxArray()
        Me.imgInactivOut = New FenneVik.PictureBoxArray()
        Me.imgInactivParam = New FenneVik.PictureBoxArray()
        Me.lblErrorBitName = New FenneVik.LabelArray()
        Me.lblNumber = New FenneVik.LabelArray()
        Me.lblOutNum = New FenneVik.LabelArray()
        Me.linMask = New FenneVik.LabelArray()
        Me.linOut = New FenneVik.LabelArray()
        Me.linParam = New FenneVik.LabelArray()
        Me.optOutput = New FenneVik.RadioButtonArray()
        Me.fraSimpleView.SuspendLayout()
        Me._fraSimple_0.SuspendLayout()
        Me._fraTestSimpleSel_0.SuspendLayout()
        Me._fraOutValue_0.SuspendLayout()
        CType(Me._imgActiv_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._imgInactiv_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraParameters.SuspendLayout()
        Me._fraParam_0.SuspendLayout()
        CType(Me._imgActivParam_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._imgInactivParam_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFlashOrLogic.SuspendLayout()
        Me.fraMask.SuspendLayout()
        Me.fraBox.SuspendLayout()
        Me.fraScrollSimpleOutputs.SuspendLayout()
        Me.fraAllOutputs.SuspendLayout()
        Me.fraScrollOutputs.SuspendLayout()
        Me.fraOutputs.SuspendLayout()
        CType(Me._imgActivOut_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._imgInactivOut_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSimpleAllOutputs.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraSimpleView
        '
        Me.fraSimpleView.BackColor = System.Drawing.SystemColors.Control
        Me.fraSimpleView.Controls.Add(Me._fraSimple_0)
        Me.fraSimpleView.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraSimpleView.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSimpleView.Location = New System.Drawing.Point(0, 0)
        Me.fraSimpleView.Margin = New System.Windows.Forms.Padding(0)
        Me.fraSimpleView.Name = "fraSimpleView"
        Me.fraSimpleView.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSimpleView.Size = New System.Drawing.Size(440, 45)
        Me.fraSimpleView.TabIndex = 0
        Me.fraSimpleView.Visible = False
        '
        '_fraSimple_0
        '
        Me._fraSimple_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraSimple_0.Controls.Add(Me._cmdMaskSimple_0)
        Me._fraSimple_0.Controls.Add(Me._fraTestSimpleSel_0)
        Me._fraSimple_0.Controls.Add(Me._cmbParamSimple_0)
        Me._fraSimple_0.Controls.Add(Me._chkInvSimple_0)
        Me._fraSimple_0.Controls.Add(Me._chkTestSimple_0)
        Me._fraSimple_0.Controls.Add(Me._fraOutValue_0)
        Me._fraSimple_0.Controls.Add(Me._lblOutNum_0)
        Me._fraSimple_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me._fraSimple_0, Nothing)
        Me.fraParam.SetIndex(Me._fraSimple_0, Nothing)
        Me.fraValue.SetIndex(Me._fraSimple_0, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me._fraSimple_0, Nothing)
        Me.fraSimple.SetIndex(Me._fraSimple_0, Nothing)
        Me._fraSimple_0.Location = New System.Drawing.Point(0, -2)
        Me._fraSimple_0.Margin = New System.Windows.Forms.Padding(0)
        Me._fraSimple_0.Name = "_fraSimple_0"
        Me._fraSimple_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraSimple_0.Size = New System.Drawing.Size(439, 38)
        Me._fraSimple_0.TabIndex = 1
        Me._fraSimple_0.TabStop = False
        Me._fraSimple_0.Visible = False
        '
        '_cmdMaskSimple_0
        '
        Me._cmdMaskSimple_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMaskSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMaskSimple_0.Enabled = False
        Me._cmdMaskSimple_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMask.SetIndex(Me._cmdMaskSimple_0, Nothing)
        Me.cmdMaskSimple.SetIndex(Me._cmdMaskSimple_0, Nothing)
        Me._cmdMaskSimple_0.Location = New System.Drawing.Point(374, 13)
        Me._cmdMaskSimple_0.Name = "_cmdMaskSimple_0"
        Me._cmdMaskSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMaskSimple_0.Size = New System.Drawing.Size(54, 20)
        Me._cmdMaskSimple_0.TabIndex = 2
        Me._cmdMaskSimple_0.Tag = "9"
        Me._cmdMaskSimple_0.Text = "Mask"
        Me._cmdMaskSimple_0.UseVisualStyleBackColor = False
        Me._cmdMaskSimple_0.Visible = False
        '
        '_fraTestSimpleSel_0
        '
        Me._fraTestSimpleSel_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraTestSimpleSel_0.Controls.Add(Me._chkTestSelSimple_0)
        Me._fraTestSimpleSel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me._fraTestSimpleSel_0, Nothing)
        Me.fraParam.SetIndex(Me._fraTestSimpleSel_0, Nothing)
        Me.fraValue.SetIndex(Me._fraTestSimpleSel_0, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me._fraTestSimpleSel_0, Nothing)
        Me.fraSimple.SetIndex(Me._fraTestSimpleSel_0, Nothing)
        Me._fraTestSimpleSel_0.Location = New System.Drawing.Point(380, 0)
        Me._fraTestSimpleSel_0.Name = "_fraTestSimpleSel_0"
        Me._fraTestSimpleSel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraTestSimpleSel_0.Size = New System.Drawing.Size(59, 38)
        Me._fraTestSimpleSel_0.TabIndex = 3
        Me._fraTestSimpleSel_0.TabStop = False
        '
        '_chkTestSelSimple_0
        '
        Me._chkTestSelSimple_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTestSelSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTestSelSimple_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkTest.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkTestSelSimple_0, Nothing)
        Me._chkTestSelSimple_0.Location = New System.Drawing.Point(25, 13)
        Me._chkTestSelSimple_0.Name = "_chkTestSelSimple_0"
        Me._chkTestSelSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTestSelSimple_0.Size = New System.Drawing.Size(17, 20)
        Me._chkTestSelSimple_0.TabIndex = 4
        Me._chkTestSelSimple_0.Tag = "10"
        Me._chkTestSelSimple_0.UseVisualStyleBackColor = False
        '
        '_cmbParamSimple_0
        '
        Me._cmbParamSimple_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbParamSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbParamSimple_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbParamSimple.SetIndex(Me._cmbParamSimple_0, Nothing)
        Me.cmbOp.SetIndex(Me._cmbParamSimple_0, Nothing)
        Me.cmbParam.SetIndex(Me._cmbParamSimple_0, Nothing)
        Me._cmbParamSimple_0.Location = New System.Drawing.Point(153, 12)
        Me._cmbParamSimple_0.Name = "_cmbParamSimple_0"
        Me._cmbParamSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbParamSimple_0.Size = New System.Drawing.Size(151, 21)
        Me._cmbParamSimple_0.TabIndex = 8
        '
        '_chkInvSimple_0
        '
        Me._chkInvSimple_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkInvSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkInvSimple_0.Enabled = False
        Me._chkInvSimple_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkTest.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkInvSimple_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkInvSimple_0, Nothing)
        Me._chkInvSimple_0.Location = New System.Drawing.Point(310, 13)
        Me._chkInvSimple_0.Name = "_chkInvSimple_0"
        Me._chkInvSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkInvSimple_0.Size = New System.Drawing.Size(61, 21)
        Me._chkInvSimple_0.TabIndex = 7
        Me._chkInvSimple_0.Tag = "8"
        Me._chkInvSimple_0.Text = "Invert"
        Me._chkInvSimple_0.UseVisualStyleBackColor = False
        '
        '_chkTestSimple_0
        '
        Me._chkTestSimple_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTestSimple_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTestSimple_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkTest.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkTestSimple_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkTestSimple_0, Nothing)
        Me._chkTestSimple_0.Location = New System.Drawing.Point(10, 13)
        Me._chkTestSimple_0.Name = "_chkTestSimple_0"
        Me._chkTestSimple_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTestSimple_0.Size = New System.Drawing.Size(17, 20)
        Me._chkTestSimple_0.TabIndex = 6
        Me._chkTestSimple_0.Tag = "5"
        Me._chkTestSimple_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._chkTestSimple_0.UseVisualStyleBackColor = False
        Me._chkTestSimple_0.Visible = False
        '
        '_fraOutValue_0
        '
        Me._fraOutValue_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraOutValue_0.Controls.Add(Me._imgActiv_0)
        Me._fraOutValue_0.Controls.Add(Me._imgInactiv_0)
        Me._fraOutValue_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me._fraOutValue_0, Nothing)
        Me.fraParam.SetIndex(Me._fraOutValue_0, Nothing)
        Me.fraValue.SetIndex(Me._fraOutValue_0, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me._fraOutValue_0, Nothing)
        Me.fraSimple.SetIndex(Me._fraOutValue_0, Nothing)
        Me._fraOutValue_0.Location = New System.Drawing.Point(122, 12)
        Me._fraOutValue_0.Name = "_fraOutValue_0"
        Me._fraOutValue_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraOutValue_0.Size = New System.Drawing.Size(24, 24)
        Me._fraOutValue_0.TabIndex = 5
        Me._fraOutValue_0.TabStop = False
        '
        '_imgActiv_0
        '
        Me._imgActiv_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgActiv_0.Image = CType(resources.GetObject("_imgActiv_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgActiv_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgActiv_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgActiv_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgActiv_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgActiv_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgActiv_0, Nothing)
        Me._imgActiv_0.Location = New System.Drawing.Point(0, 0)
        Me._imgActiv_0.Name = "_imgActiv_0"
        Me._imgActiv_0.Size = New System.Drawing.Size(24, 24)
        Me._imgActiv_0.TabIndex = 0
        Me._imgActiv_0.TabStop = False
        Me._imgActiv_0.Tag = "6"
        Me._imgActiv_0.Visible = False
        '
        '_imgInactiv_0
        '
        Me._imgInactiv_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgInactiv_0.Image = CType(resources.GetObject("_imgInactiv_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgInactiv_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgInactiv_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgInactiv_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgInactiv_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgInactiv_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgInactiv_0, Nothing)
        Me._imgInactiv_0.Location = New System.Drawing.Point(0, 0)
        Me._imgInactiv_0.Name = "_imgInactiv_0"
        Me._imgInactiv_0.Size = New System.Drawing.Size(24, 24)
        Me._imgInactiv_0.TabIndex = 1
        Me._imgInactiv_0.TabStop = False
        Me._imgInactiv_0.Tag = "7"
        '
        '_lblOutNum_0
        '
        Me._lblOutNum_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblOutNum_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblOutNum_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me._lblOutNum_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linMask.SetIndex(Me._lblOutNum_0, Nothing)
        Me.linParam.SetIndex(Me._lblOutNum_0, Nothing)
        Me.lblOutNum.SetIndex(Me._lblOutNum_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._lblOutNum_0, Nothing)
        Me.linOut.SetIndex(Me._lblOutNum_0, Nothing)
        Me.lblNumber.SetIndex(Me._lblOutNum_0, Nothing)
        Me._lblOutNum_0.Location = New System.Drawing.Point(33, 13)
        Me._lblOutNum_0.Name = "_lblOutNum_0"
        Me._lblOutNum_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblOutNum_0.Size = New System.Drawing.Size(82, 21)
        Me._lblOutNum_0.TabIndex = 9
        Me._lblOutNum_0.Text = "Ausgang 1"
        Me._lblOutNum_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTestSelText
        '
        Me.lblTestSelText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lblTestSelText.AutoSize = True
        Me.linMask.SetIndex(Me.lblTestSelText, Nothing)
        Me.linParam.SetIndex(Me.lblTestSelText, Nothing)
        Me.lblOutNum.SetIndex(Me.lblTestSelText, Nothing)
        Me.lblErrorBitName.SetIndex(Me.lblTestSelText, Nothing)
        Me.linOut.SetIndex(Me.lblTestSelText, Nothing)
        Me.lblNumber.SetIndex(Me.lblTestSelText, Nothing)
        Me.lblTestSelText.Location = New System.Drawing.Point(380, 0)
        Me.lblTestSelText.Name = "lblTestSelText"
        Me.lblTestSelText.Size = New System.Drawing.Size(57, 13)
        Me.lblTestSelText.TabIndex = 31
        Me.lblTestSelText.Text = "Testsperre"
        Me.lblTestSelText.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTest
        '
        Me.lblTest.AutoSize = True
        Me.lblTest.BackColor = System.Drawing.SystemColors.Control
        Me.lblTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linMask.SetIndex(Me.lblTest, Nothing)
        Me.linParam.SetIndex(Me.lblTest, Nothing)
        Me.lblOutNum.SetIndex(Me.lblTest, Nothing)
        Me.lblErrorBitName.SetIndex(Me.lblTest, Nothing)
        Me.linOut.SetIndex(Me.lblTest, Nothing)
        Me.lblNumber.SetIndex(Me.lblTest, Nothing)
        Me.lblTest.Location = New System.Drawing.Point(224, 11)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTest.Size = New System.Drawing.Size(57, 13)
        Me.lblTest.TabIndex = 34
        Me.lblTest.Text = "Testsperre"
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMask.SetIndex(Me.cmdCancel, Nothing)
        Me.cmdMaskSimple.SetIndex(Me.cmdCancel, Nothing)
        Me.cmdCancel.Location = New System.Drawing.Point(542, 135)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'tmrConfigDigOut
        '
        Me.tmrConfigDigOut.Enabled = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMask.SetIndex(Me.cmdOk, Nothing)
        Me.cmdMaskSimple.SetIndex(Me.cmdOk, Nothing)
        Me.cmdOk.Location = New System.Drawing.Point(656, 135)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOk.Size = New System.Drawing.Size(85, 21)
        Me.cmdOk.TabIndex = 24
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'chkTestActiv
        '
        Me.chkTestActiv.BackColor = System.Drawing.SystemColors.Control
        Me.chkTestActiv.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTestActiv.Enabled = False
        Me.chkTestActiv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkTestSimple.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkInvSimple.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkPrior.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkTest.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkTestSel.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkInvert.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkTestSelSimple.SetIndex(Me.chkTestActiv, Nothing)
        Me.chkTestActiv.Location = New System.Drawing.Point(6, 135)
        Me.chkTestActiv.Name = "chkTestActiv"
        Me.chkTestActiv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTestActiv.Size = New System.Drawing.Size(197, 19)
        Me.chkTestActiv.TabIndex = 23
        Me.chkTestActiv.Text = "Testausgabe aktiv"
        Me.chkTestActiv.UseVisualStyleBackColor = False
        '
        'fraParameters
        '
        Me.fraParameters.BackColor = System.Drawing.SystemColors.Control
        Me.fraParameters.Controls.Add(Me._fraParam_0)
        Me.fraParameters.Controls.Add(Me.fraFlashOrLogic)
        Me.fraParameters.Controls.Add(Me._chkPrior_0)
        Me.fraParameters.Controls.Add(Me.lblPrior)
        Me.fraParameters.Controls.Add(Me._linParam_0)
        Me.fraParameters.Controls.Add(Me._linParam_1)
        Me.fraParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me.fraParameters, Nothing)
        Me.fraParam.SetIndex(Me.fraParameters, Nothing)
        Me.fraValue.SetIndex(Me.fraParameters, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me.fraParameters, Nothing)
        Me.fraSimple.SetIndex(Me.fraParameters, Nothing)
        Me.fraParameters.Location = New System.Drawing.Point(337, 4)
        Me.fraParameters.Name = "fraParameters"
        Me.fraParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraParameters.Size = New System.Drawing.Size(489, 62)
        Me.fraParameters.TabIndex = 10
        Me.fraParameters.TabStop = False
        Me.fraParameters.Visible = False
        '
        '_fraParam_0
        '
        Me._fraParam_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraParam_0.Controls.Add(Me._imgActivParam_0)
        Me._fraParam_0.Controls.Add(Me._imgInactivParam_0)
        Me._fraParam_0.Controls.Add(Me._cmbParam_0)
        Me._fraParam_0.Controls.Add(Me._chkInvert_0)
        Me._fraParam_0.Controls.Add(Me._cmdMask_0)
        Me._fraParam_0.Controls.Add(Me._lblNumber_0)
        Me._fraParam_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me._fraParam_0, Nothing)
        Me.fraParam.SetIndex(Me._fraParam_0, Nothing)
        Me.fraValue.SetIndex(Me._fraParam_0, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me._fraParam_0, Nothing)
        Me.fraSimple.SetIndex(Me._fraParam_0, Nothing)
        Me._fraParam_0.Location = New System.Drawing.Point(136, 16)
        Me._fraParam_0.Name = "_fraParam_0"
        Me._fraParam_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraParam_0.Size = New System.Drawing.Size(345, 37)
        Me._fraParam_0.TabIndex = 15
        Me._fraParam_0.TabStop = False
        '
        '_cmbParam_0
        '
        Me._cmbParam_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbParam_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbParam_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbParamSimple.SetIndex(Me._cmbParam_0, Nothing)
        Me.cmbOp.SetIndex(Me._cmbParam_0, Nothing)
        Me.cmbParam.SetIndex(Me._cmbParam_0, Nothing)
        Me._cmbParam_0.Location = New System.Drawing.Point(64, 11)
        Me._cmbParam_0.Margin = New System.Windows.Forms.Padding(0)
        Me._cmbParam_0.Name = "_cmbParam_0"
        Me._cmbParam_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbParam_0.Size = New System.Drawing.Size(155, 21)
        Me._cmbParam_0.TabIndex = 19
        '
        '_chkInvert_0
        '
        Me._chkInvert_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkInvert_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkInvert_0.Enabled = False
        Me._chkInvert_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkTest.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkInvert_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkInvert_0, Nothing)
        Me._chkInvert_0.Location = New System.Drawing.Point(225, 10)
        Me._chkInvert_0.Name = "_chkInvert_0"
        Me._chkInvert_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkInvert_0.Size = New System.Drawing.Size(61, 21)
        Me._chkInvert_0.TabIndex = 18
        Me._chkInvert_0.Text = "Invert"
        Me._chkInvert_0.UseVisualStyleBackColor = False
        '
        '_imgActivParam_0
        '
        Me._imgActivParam_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgActivParam_0.Image = CType(resources.GetObject("_imgActivParam_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgActivParam_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgActivParam_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgActivParam_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgActivParam_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgActivParam_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgActivParam_0, Nothing)
        Me._imgActivParam_0.Location = New System.Drawing.Point(32, 10)
        Me._imgActivParam_0.Name = "_imgActivParam_0"
        Me._imgActivParam_0.Size = New System.Drawing.Size(24, 24)
        Me._imgActivParam_0.TabIndex = 0
        Me._imgActivParam_0.TabStop = False
        Me._imgActivParam_0.Visible = False
        '
        '_imgInactivParam_0
        '
        Me._imgInactivParam_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgInactivParam_0.Image = CType(resources.GetObject("_imgInactivParam_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgInactivParam_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgInactivParam_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgInactivParam_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgInactivParam_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgInactivParam_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgInactivParam_0, Nothing)
        Me._imgInactivParam_0.Location = New System.Drawing.Point(32, 10)
        Me._imgInactivParam_0.Name = "_imgInactivParam_0"
        Me._imgInactivParam_0.Size = New System.Drawing.Size(24, 24)
        Me._imgInactivParam_0.TabIndex = 1
        Me._imgInactivParam_0.TabStop = False
        '
        '_cmdMask_0
        '
        Me._cmdMask_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdMask_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdMask_0.Enabled = False
        Me._cmdMask_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMask.SetIndex(Me._cmdMask_0, Nothing)
        Me.cmdMaskSimple.SetIndex(Me._cmdMask_0, Nothing)
        Me._cmdMask_0.Location = New System.Drawing.Point(287, 10)
        Me._cmdMask_0.Margin = New System.Windows.Forms.Padding(0)
        Me._cmdMask_0.Name = "_cmdMask_0"
        Me._cmdMask_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdMask_0.Size = New System.Drawing.Size(54, 20)
        Me._cmdMask_0.TabIndex = 16
        Me._cmdMask_0.Text = "Mask"
        Me._cmdMask_0.UseVisualStyleBackColor = False
        '
        '_lblNumber_0
        '
        Me._lblNumber_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblNumber_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblNumber_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linMask.SetIndex(Me._lblNumber_0, Nothing)
        Me.linParam.SetIndex(Me._lblNumber_0, Nothing)
        Me.lblOutNum.SetIndex(Me._lblNumber_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._lblNumber_0, Nothing)
        Me.linOut.SetIndex(Me._lblNumber_0, Nothing)
        Me.lblNumber.SetIndex(Me._lblNumber_0, Nothing)
        Me._lblNumber_0.Location = New System.Drawing.Point(8, 12)
        Me._lblNumber_0.Name = "_lblNumber_0"
        Me._lblNumber_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblNumber_0.Size = New System.Drawing.Size(18, 15)
        Me._lblNumber_0.TabIndex = 20
        Me._lblNumber_0.Text = "1"
        Me._lblNumber_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraFlashOrLogic
        '
        Me.fraFlashOrLogic.BackColor = System.Drawing.SystemColors.Control
        Me.fraFlashOrLogic.Controls.Add(Me.optLogic)
        Me.fraFlashOrLogic.Controls.Add(Me.optFlash)
        Me.fraFlashOrLogic.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFlashOrLogic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFlashOrLogic.Location = New System.Drawing.Point(8, 16)
        Me.fraFlashOrLogic.Name = "fraFlashOrLogic"
        Me.fraFlashOrLogic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFlashOrLogic.Size = New System.Drawing.Size(63, 41)
        Me.fraFlashOrLogic.TabIndex = 12
        Me.fraFlashOrLogic.Visible = False
        '
        'optLogic
        '
        Me.optLogic.BackColor = System.Drawing.SystemColors.Control
        Me.optLogic.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLogic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutput.SetIndex(Me.optLogic, Nothing)
        Me.optLogic.Location = New System.Drawing.Point(0, 0)
        Me.optLogic.Name = "optLogic"
        Me.optLogic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLogic.Size = New System.Drawing.Size(61, 19)
        Me.optLogic.TabIndex = 14
        Me.optLogic.TabStop = True
        Me.optLogic.Text = "Logik"
        Me.optLogic.UseVisualStyleBackColor = False
        '
        'optFlash
        '
        Me.optFlash.BackColor = System.Drawing.SystemColors.Control
        Me.optFlash.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFlash.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutput.SetIndex(Me.optFlash, Nothing)
        Me.optFlash.Location = New System.Drawing.Point(0, 20)
        Me.optFlash.Name = "optFlash"
        Me.optFlash.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFlash.Size = New System.Drawing.Size(63, 19)
        Me.optFlash.TabIndex = 13
        Me.optFlash.TabStop = True
        Me.optFlash.Text = "Blinken"
        Me.optFlash.UseVisualStyleBackColor = False
        '
        '_chkPrior_0
        '
        Me._chkPrior_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkPrior_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkPrior_0.Enabled = False
        Me._chkPrior_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkTest.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkPrior_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkPrior_0, Nothing)
        Me._chkPrior_0.Location = New System.Drawing.Point(96, 30)
        Me._chkPrior_0.Name = "_chkPrior_0"
        Me._chkPrior_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkPrior_0.Size = New System.Drawing.Size(17, 13)
        Me._chkPrior_0.TabIndex = 11
        Me._chkPrior_0.UseVisualStyleBackColor = False
        Me._chkPrior_0.Visible = False
        '
        'lblPrior
        '
        Me.lblPrior.BackColor = System.Drawing.SystemColors.Control
        Me.lblPrior.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPrior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linMask.SetIndex(Me.lblPrior, Nothing)
        Me.linParam.SetIndex(Me.lblPrior, Nothing)
        Me.lblOutNum.SetIndex(Me.lblPrior, Nothing)
        Me.lblErrorBitName.SetIndex(Me.lblPrior, Nothing)
        Me.linOut.SetIndex(Me.lblPrior, Nothing)
        Me.lblNumber.SetIndex(Me.lblPrior, Nothing)
        Me.lblPrior.Location = New System.Drawing.Point(72, 13)
        Me.lblPrior.Name = "lblPrior"
        Me.lblPrior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPrior.Size = New System.Drawing.Size(61, 13)
        Me.lblPrior.TabIndex = 22
        Me.lblPrior.Text = "Priorität"
        Me.lblPrior.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblPrior.Visible = False
        '
        '_linParam_0
        '
        Me._linParam_0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.linMask.SetIndex(Me._linParam_0, Nothing)
        Me.linParam.SetIndex(Me._linParam_0, Nothing)
        Me.lblOutNum.SetIndex(Me._linParam_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linParam_0, Nothing)
        Me.linOut.SetIndex(Me._linParam_0, Nothing)
        Me.lblNumber.SetIndex(Me._linParam_0, Nothing)
        Me._linParam_0.Location = New System.Drawing.Point(67, 17)
        Me._linParam_0.Name = "_linParam_0"
        Me._linParam_0.Size = New System.Drawing.Size(1, 41)
        Me._linParam_0.TabIndex = 23
        '
        '_linParam_1
        '
        Me._linParam_1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.linMask.SetIndex(Me._linParam_1, Nothing)
        Me.linParam.SetIndex(Me._linParam_1, Nothing)
        Me.lblOutNum.SetIndex(Me._linParam_1, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linParam_1, Nothing)
        Me.linOut.SetIndex(Me._linParam_1, Nothing)
        Me.lblNumber.SetIndex(Me._linParam_1, Nothing)
        Me._linParam_1.Location = New System.Drawing.Point(67, 17)
        Me._linParam_1.Name = "_linParam_1"
        Me._linParam_1.Size = New System.Drawing.Size(1, 41)
        Me._linParam_1.TabIndex = 24
        '
        '_cmbOp_0
        '
        Me._cmbOp_0.BackColor = System.Drawing.SystemColors.Window
        Me._cmbOp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmbOp_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbParamSimple.SetIndex(Me._cmbOp_0, Nothing)
        Me.cmbOp.SetIndex(Me._cmbOp_0, Nothing)
        Me.cmbParam.SetIndex(Me._cmbOp_0, Nothing)
        Me._cmbOp_0.Location = New System.Drawing.Point(473, 72)
        Me._cmbOp_0.Name = "_cmbOp_0"
        Me._cmbOp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmbOp_0.Size = New System.Drawing.Size(55, 21)
        Me._cmbOp_0.TabIndex = 21
        Me._cmbOp_0.Visible = False
        '
        'fraMask
        '
        Me.fraMask.BackColor = System.Drawing.SystemColors.Control
        Me.fraMask.Controls.Add(Me.fraBox)
        Me.fraMask.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMask.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMask.Location = New System.Drawing.Point(4, 4)
        Me.fraMask.Name = "fraMask"
        Me.fraMask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMask.Size = New System.Drawing.Size(390, 43)
        Me.fraMask.TabIndex = 26
        '
        'fraBox
        '
        Me.fraBox.BackColor = System.Drawing.SystemColors.Control
        Me.fraBox.Controls.Add(Me._chkErrorBitName_0)
        Me.fraBox.Controls.Add(Me._linMask_0)
        Me.fraBox.Controls.Add(Me._linMask_1)
        Me.fraBox.Controls.Add(Me._lblErrorBitName_0)
        Me.fraBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutValue.SetIndex(Me.fraBox, Nothing)
        Me.fraParam.SetIndex(Me.fraBox, Nothing)
        Me.fraValue.SetIndex(Me.fraBox, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me.fraBox, Nothing)
        Me.fraSimple.SetIndex(Me.fraBox, Nothing)
        Me.fraBox.Location = New System.Drawing.Point(3, 1)
        Me.fraBox.Name = "fraBox"
        Me.fraBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBox.Size = New System.Drawing.Size(371, 34)
        Me.fraBox.TabIndex = 27
        Me.fraBox.TabStop = False
        '
        '_chkErrorBitName_0
        '
        Me._chkErrorBitName_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkErrorBitName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkErrorBitName_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkTest.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkErrorBitName_0, Nothing)
        Me._chkErrorBitName_0.Location = New System.Drawing.Point(144, 11)
        Me._chkErrorBitName_0.Name = "_chkErrorBitName_0"
        Me._chkErrorBitName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkErrorBitName_0.Size = New System.Drawing.Size(19, 23)
        Me._chkErrorBitName_0.TabIndex = 28
        Me._chkErrorBitName_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._chkErrorBitName_0.UseVisualStyleBackColor = False
        Me._chkErrorBitName_0.Visible = False
        '
        '_linMask_0
        '
        Me._linMask_0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.linMask.SetIndex(Me._linMask_0, Nothing)
        Me.linParam.SetIndex(Me._linMask_0, Nothing)
        Me.lblOutNum.SetIndex(Me._linMask_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linMask_0, Nothing)
        Me.linOut.SetIndex(Me._linMask_0, Nothing)
        Me.lblNumber.SetIndex(Me._linMask_0, Nothing)
        Me._linMask_0.Location = New System.Drawing.Point(184, 4)
        Me._linMask_0.Name = "_linMask_0"
        Me._linMask_0.Size = New System.Drawing.Size(1, 40)
        Me._linMask_0.TabIndex = 29
        '
        '_linMask_1
        '
        Me._linMask_1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.linMask.SetIndex(Me._linMask_1, Nothing)
        Me.linParam.SetIndex(Me._linMask_1, Nothing)
        Me.lblOutNum.SetIndex(Me._linMask_1, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linMask_1, Nothing)
        Me.linOut.SetIndex(Me._linMask_1, Nothing)
        Me.lblNumber.SetIndex(Me._linMask_1, Nothing)
        Me._linMask_1.Location = New System.Drawing.Point(184, 4)
        Me._linMask_1.Name = "_linMask_1"
        Me._linMask_1.Size = New System.Drawing.Size(1, 40)
        Me._linMask_1.TabIndex = 30
        '
        '_lblErrorBitName_0
        '
        Me._lblErrorBitName_0.AutoSize = True
        Me._lblErrorBitName_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblErrorBitName_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblErrorBitName_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linMask.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me.linParam.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me.lblOutNum.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me.linOut.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me.lblNumber.SetIndex(Me._lblErrorBitName_0, Nothing)
        Me._lblErrorBitName_0.Location = New System.Drawing.Point(8, 16)
        Me._lblErrorBitName_0.Name = "_lblErrorBitName_0"
        Me._lblErrorBitName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblErrorBitName_0.Size = New System.Drawing.Size(40, 13)
        Me._lblErrorBitName_0.TabIndex = 29
        Me._lblErrorBitName_0.Text = "Errorbit"
        '
        'fraScrollSimpleOutputs
        '
        Me.fraScrollSimpleOutputs.Controls.Add(Me.fraSimpleView)
        Me.fraScrollSimpleOutputs.Location = New System.Drawing.Point(0, 14)
        Me.fraScrollSimpleOutputs.Margin = New System.Windows.Forms.Padding(0)
        Me.fraScrollSimpleOutputs.Name = "fraScrollSimpleOutputs"
        Me.fraScrollSimpleOutputs.Size = New System.Drawing.Size(440, 54)
        Me.fraScrollSimpleOutputs.TabIndex = 31
        '
        'VScrollSimple
        '
        Me.VScrollSimple.Location = New System.Drawing.Point(442, 18)
        Me.VScrollSimple.Name = "VScrollSimple"
        Me.VScrollSimple.Size = New System.Drawing.Size(17, 41)
        Me.VScrollSimple.TabIndex = 34
        Me.VScrollSimple.TabStop = False
        Me.VScrollSimple.UseSystemStyle = True
        '
        'fraAllOutputs
        '
        Me.fraAllOutputs.Controls.Add(Me.fraScrollOutputs)
        Me.fraAllOutputs.Controls.Add(Me.VScrollA)
        Me.fraAllOutputs.Controls.Add(Me.lblTest)
        Me.fraOutValue.SetIndex(Me.fraAllOutputs, Nothing)
        Me.fraParam.SetIndex(Me.fraAllOutputs, Nothing)
        Me.fraValue.SetIndex(Me.fraAllOutputs, Nothing)
        Me.fraTestSimpleSel.SetIndex(Me.fraAllOutputs, Nothing)
        Me.fraSimple.SetIndex(Me.fraAllOutputs, Nothing)
        Me.fraAllOutputs.Location = New System.Drawing.Point(141, 118)
        Me.fraAllOutputs.Name = "fraAllOutputs"
        Me.fraAllOutputs.Size = New System.Drawing.Size(309, 67)
        Me.fraAllOutputs.TabIndex = 35
        Me.fraAllOutputs.TabStop = False
        Me.fraAllOutputs.Text = "fraAllOutputs"
        Me.fraAllOutputs.Visible = False
        '
        'fraScrollOutputs
        '
        Me.fraScrollOutputs.Controls.Add(Me.fraOutputs)
        Me.fraScrollOutputs.Location = New System.Drawing.Point(6, 25)
        Me.fraScrollOutputs.Name = "fraScrollOutputs"
        Me.fraScrollOutputs.Size = New System.Drawing.Size(278, 38)
        Me.fraScrollOutputs.TabIndex = 32
        Me.fraScrollOutputs.Text = "fraScrollOutputs"
        '
        'fraOutputs
        '
        Me.fraOutputs.BackColor = System.Drawing.SystemColors.Control
        Me.fraOutputs.Controls.Add(Me._chkTest_0)
        Me.fraOutputs.Controls.Add(Me._optOutput_0)
        Me.fraOutputs.Controls.Add(Me._chkTestSel_0)
        Me.fraOutputs.Controls.Add(Me._imgActivOut_0)
        Me.fraOutputs.Controls.Add(Me._linOut_1)
        Me.fraOutputs.Controls.Add(Me._linOut_0)
        Me.fraOutputs.Controls.Add(Me._imgInactivOut_0)
        Me.fraOutputs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOutputs.Location = New System.Drawing.Point(8, 0)
        Me.fraOutputs.Name = "fraOutputs"
        Me.fraOutputs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraOutputs.Size = New System.Drawing.Size(262, 32)
        Me.fraOutputs.TabIndex = 31
        '
        '_chkTest_0
        '
        Me._chkTest_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTest_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTest_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkTest_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkTest_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkTest_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkTest_0, Nothing)
        Me.chkTest.SetIndex(Me._chkTest_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkTest_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkTest_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkTest_0, Nothing)
        Me._chkTest_0.Location = New System.Drawing.Point(49, 1)
        Me._chkTest_0.Name = "_chkTest_0"
        Me._chkTest_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTest_0.Size = New System.Drawing.Size(17, 20)
        Me._chkTest_0.TabIndex = 33
        Me._chkTest_0.Tag = "1"
        Me._chkTest_0.UseVisualStyleBackColor = False
        Me._chkTest_0.Visible = False
        '
        '_optOutput_0
        '
        Me._optOutput_0.Appearance = System.Windows.Forms.Appearance.Button
        Me._optOutput_0.BackColor = System.Drawing.SystemColors.Control
        Me._optOutput_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optOutput_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOutput.SetIndex(Me._optOutput_0, Nothing)
        Me._optOutput_0.Location = New System.Drawing.Point(68, 0)
        Me._optOutput_0.Name = "_optOutput_0"
        Me._optOutput_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optOutput_0.Size = New System.Drawing.Size(135, 20)
        Me._optOutput_0.TabIndex = 32
        Me._optOutput_0.Text = "Ausgang 1"
        Me._optOutput_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me._optOutput_0.UseVisualStyleBackColor = False
        '
        '_chkTestSel_0
        '
        Me._chkTestSel_0.BackColor = System.Drawing.SystemColors.Control
        Me._chkTestSel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkTestSel_0.Enabled = False
        Me._chkTestSel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkErrorBitName.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkTestSimple.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkInvSimple.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkPrior.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkTest.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkTestSel.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkInvert.SetIndex(Me._chkTestSel_0, Nothing)
        Me.chkTestSelSimple.SetIndex(Me._chkTestSel_0, Nothing)
        Me._chkTestSel_0.Location = New System.Drawing.Point(235, 1)
        Me._chkTestSel_0.Name = "_chkTestSel_0"
        Me._chkTestSel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._chkTestSel_0.Size = New System.Drawing.Size(17, 20)
        Me._chkTestSel_0.TabIndex = 31
        Me._chkTestSel_0.Tag = "2"
        Me._chkTestSel_0.UseVisualStyleBackColor = False
        Me._chkTestSel_0.Visible = False
        '
        '_imgActivOut_0
        '
        Me._imgActivOut_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgActivOut_0.Image = CType(resources.GetObject("_imgActivOut_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgActivOut_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgActivOut_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgActivOut_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgActivOut_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgActivOut_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgActivOut_0, Nothing)
        Me._imgActivOut_0.Location = New System.Drawing.Point(10, 0)
        Me._imgActivOut_0.Name = "_imgActivOut_0"
        Me._imgActivOut_0.Size = New System.Drawing.Size(24, 24)
        Me._imgActivOut_0.TabIndex = 34
        Me._imgActivOut_0.TabStop = False
        Me._imgActivOut_0.Tag = "3"
        Me._imgActivOut_0.Visible = False
        '
        '_linOut_1
        '
        Me._linOut_1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.linMask.SetIndex(Me._linOut_1, Nothing)
        Me.linParam.SetIndex(Me._linOut_1, Nothing)
        Me.lblOutNum.SetIndex(Me._linOut_1, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linOut_1, Nothing)
        Me.linOut.SetIndex(Me._linOut_1, Nothing)
        Me.lblNumber.SetIndex(Me._linOut_1, Nothing)
        Me._linOut_1.Location = New System.Drawing.Point(209, 0)
        Me._linOut_1.Name = "_linOut_1"
        Me._linOut_1.Size = New System.Drawing.Size(1, 20)
        Me._linOut_1.TabIndex = 35
        '
        '_linOut_0
        '
        Me._linOut_0.BackColor = System.Drawing.SystemColors.ControlDark
        Me.linMask.SetIndex(Me._linOut_0, Nothing)
        Me.linParam.SetIndex(Me._linOut_0, Nothing)
        Me.lblOutNum.SetIndex(Me._linOut_0, Nothing)
        Me.lblErrorBitName.SetIndex(Me._linOut_0, Nothing)
        Me.linOut.SetIndex(Me._linOut_0, Nothing)
        Me.lblNumber.SetIndex(Me._linOut_0, Nothing)
        Me._linOut_0.Location = New System.Drawing.Point(42, 0)
        Me._linOut_0.Name = "_linOut_0"
        Me._linOut_0.Size = New System.Drawing.Size(1, 20)
        Me._linOut_0.TabIndex = 36
        '
        '_imgInactivOut_0
        '
        Me._imgInactivOut_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._imgInactivOut_0.Image = CType(resources.GetObject("_imgInactivOut_0.Image"), System.Drawing.Image)
        Me.imgActiv.SetIndex(Me._imgInactivOut_0, Nothing)
        Me.imgInactiv.SetIndex(Me._imgInactivOut_0, Nothing)
        Me.imgActivOut.SetIndex(Me._imgInactivOut_0, Nothing)
        Me.imgActivParam.SetIndex(Me._imgInactivOut_0, Nothing)
        Me.imgInactivParam.SetIndex(Me._imgInactivOut_0, Nothing)
        Me.imgInactivOut.SetIndex(Me._imgInactivOut_0, Nothing)
        Me._imgInactivOut_0.Location = New System.Drawing.Point(10, 0)
        Me._imgInactivOut_0.Name = "_imgInactivOut_0"
        Me._imgInactivOut_0.Size = New System.Drawing.Size(24, 20)
        Me._imgInactivOut_0.TabIndex = 39
        Me._imgInactivOut_0.TabStop = False
        Me._imgInactivOut_0.Tag = "4"
        '
        'VScrollA
        '
        Me.VScrollA.Location = New System.Drawing.Point(287, 25)
        Me.VScrollA.Name = "VScrollA"
        Me.VScrollA.Size = New System.Drawing.Size(19, 40)
        Me.VScrollA.TabIndex = 33
        Me.VScrollA.TabStop = False
        Me.VScrollA.UseSystemStyle = True
        '
        'fraSimpleAllOutputs
        '
        Me.fraSimpleAllOutputs.Controls.Add(Me.lblTestSelText)
        Me.fraSimpleAllOutputs.Controls.Add(Me.VScrollSimple)
        Me.fraSimpleAllOutputs.Controls.Add(Me.fraScrollSimpleOutputs)
        Me.fraSimpleAllOutputs.Location = New System.Drawing.Point(6, 230)
        Me.fraSimpleAllOutputs.Name = "fraSimpleAllOutputs"
        Me.fraSimpleAllOutputs.Size = New System.Drawing.Size(463, 85)
        Me.fraSimpleAllOutputs.TabIndex = 36
        '
        'frmConfigDigOutputs
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(836, 408)
        Me.Controls.Add(Me._cmbOp_0)
        Me.Controls.Add(Me.fraParameters)
        Me.Controls.Add(Me.fraSimpleAllOutputs)
        Me.Controls.Add(Me.fraAllOutputs)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.chkTestActiv)
        Me.Controls.Add(Me.fraMask)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "16030")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigDigOutputs"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Konfiguration der digitalen Ausgänge"
        Me.fraSimpleView.ResumeLayout(False)
        Me._fraSimple_0.ResumeLayout(False)
        Me._fraTestSimpleSel_0.ResumeLayout(False)
        Me._fraOutValue_0.ResumeLayout(False)
        CType(Me._imgActiv_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._imgInactiv_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraParameters.ResumeLayout(False)
        Me._fraParam_0.ResumeLayout(False)
        CType(Me._imgActivParam_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._imgInactivParam_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFlashOrLogic.ResumeLayout(False)
        Me.fraMask.ResumeLayout(False)
        Me.fraBox.ResumeLayout(False)
        Me.fraBox.PerformLayout()
        Me.fraScrollSimpleOutputs.ResumeLayout(False)
        Me.fraAllOutputs.ResumeLayout(False)
        Me.fraAllOutputs.PerformLayout()
        Me.fraScrollOutputs.ResumeLayout(False)
        Me.fraOutputs.ResumeLayout(False)
        CType(Me._imgActivOut_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._imgInactivOut_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSimpleAllOutputs.ResumeLayout(False)
        Me.fraSimpleAllOutputs.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
