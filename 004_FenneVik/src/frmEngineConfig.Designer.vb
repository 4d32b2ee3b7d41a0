<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEngineConfig
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents tabMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpCylsAngle As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents flxCurrConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraConfig As System.Windows.Forms.Panel
    Friend WithEvents fraDeviceA_B As System.Windows.Forms.Panel
    Friend WithEvents optDeviceA As System.Windows.Forms.RadioButton
    Friend WithEvents optDeviceB As System.Windows.Forms.RadioButton
    Friend WithEvents fraSwitchConf As System.Windows.Forms.Panel
    Friend WithEvents optUserConfig As System.Windows.Forms.RadioButton
    Friend WithEvents optPredefConfig As System.Windows.Forms.RadioButton
    Friend WithEvents fraMasterSlaveConfig As System.Windows.Forms.Panel
    Friend WithEvents updwnUnitNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMasterSlave As System.Windows.Forms.Label
    Friend WithEvents tabTwoConf As TabControl
    Friend WithEvents tabConf As TabPage
    Friend WithEvents tabCoampConf As TabPage
    Friend WithEvents fraActiveConfDetails As GroupBox
    Friend WithEvents flxConfigDetails As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraButtons As Panel
    Friend WithEvents fraEditConf As Panel
    Friend WithEvents cmdEditConf As Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents ErrorPrv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraReset As Panel
    Friend WithEvents lblReset As Label
    Friend WithEvents cmdReset As Button
    Friend WithEvents lblDeviceMode As Label
    Private WithEvents SpltCurrConfig As Splitter
    Friend WithEvents fraCurrConfig As Panel
    Friend WithEvents tabMasterSlave As TableLayoutPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEngineConfig))
        Me.tabMain = New System.Windows.Forms.TableLayoutPanel()
        Me.fraCurrConfig = New System.Windows.Forms.Panel()
        Me.flxCurrConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SpltCurrConfig = New System.Windows.Forms.Splitter()
        Me.fraActiveConfDetails = New System.Windows.Forms.GroupBox()
        Me.flxConfigDetails = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraConfig = New System.Windows.Forms.Panel()
        Me.tabMasterSlave = New System.Windows.Forms.TableLayoutPanel()
        Me.fraMasterSlaveConfig = New System.Windows.Forms.Panel()
        Me.updwnUnitNumber = New System.Windows.Forms.NumericUpDown()
        Me.lblMasterSlave = New System.Windows.Forms.Label()
        Me.lblDeviceMode = New System.Windows.Forms.Label()
        Me.fraDeviceA_B = New System.Windows.Forms.Panel()
        Me.optDeviceA = New System.Windows.Forms.RadioButton()
        Me.optDeviceB = New System.Windows.Forms.RadioButton()
        Me.fraSwitchConf = New System.Windows.Forms.Panel()
        Me.optUserConfig = New System.Windows.Forms.RadioButton()
        Me.optPredefConfig = New System.Windows.Forms.RadioButton()
        Me.fraButtons = New System.Windows.Forms.Panel()
        Me.fraReset = New System.Windows.Forms.Panel()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.lblReset = New System.Windows.Forms.Label()
        Me.fraEditConf = New System.Windows.Forms.Panel()
        Me.cmdEditConf = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.tabTwoConf = New System.Windows.Forms.TabControl()
        Me.tabConf = New System.Windows.Forms.TabPage()
        Me.tabCoampConf = New System.Windows.Forms.TabPage()
        Me.tlpCylsAngle = New C1.Win.C1SuperTooltip.C1SuperTooltip(Me.components)
        Me.ErrorPrv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabMain.SuspendLayout()
        Me.fraCurrConfig.SuspendLayout()
        CType(Me.flxCurrConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraActiveConfDetails.SuspendLayout()
        CType(Me.flxConfigDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraConfig.SuspendLayout()
        Me.tabMasterSlave.SuspendLayout()
        Me.fraMasterSlaveConfig.SuspendLayout()
        CType(Me.updwnUnitNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDeviceA_B.SuspendLayout()
        Me.fraSwitchConf.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        Me.fraReset.SuspendLayout()
        Me.fraEditConf.SuspendLayout()
        Me.tabTwoConf.SuspendLayout()
        CType(Me.ErrorPrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.AutoSize = True
        Me.tabMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tabMain.ColumnCount = 1
        Me.tabMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 566.0!))
        Me.tabMain.Controls.Add(Me.fraCurrConfig, 0, 2)
        Me.tabMain.Controls.Add(Me.fraActiveConfDetails, 0, 3)
        Me.tabMain.Controls.Add(Me.fraConfig, 0, 0)
        Me.tabMain.Controls.Add(Me.fraButtons, 0, 4)
        Me.tabMain.Controls.Add(Me.tabTwoConf, 0, 1)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.RowCount = 5
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tabMain.Size = New System.Drawing.Size(566, 346)
        Me.tabMain.TabIndex = 2
        '
        'fraCurrConfig
        '
        Me.fraCurrConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraCurrConfig.Controls.Add(Me.flxCurrConfig)
        Me.fraCurrConfig.Controls.Add(Me.SpltCurrConfig)
        Me.fraCurrConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraCurrConfig.Location = New System.Drawing.Point(3, 95)
        Me.fraCurrConfig.Name = "fraCurrConfig"
        Me.fraCurrConfig.Size = New System.Drawing.Size(560, 100)
        Me.fraCurrConfig.TabIndex = 10
        '
        'flxCurrConfig
        '
        Me.flxCurrConfig.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxCurrConfig.ColumnInfo = "7,1,0,0,0,-1,Columns:1{Width:51;}" & vbTab & "2{Width:54;}" & vbTab & "3{Width:56;}" & vbTab & "4{Width:51;}" & vbTab & "5{Width:51;}" & vbTab & "6{Width:43;}" & vbTab
        Me.flxCurrConfig.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxCurrConfig.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxCurrConfig.ColumnPickerInfo.ShowToolButton = False
        Me.flxCurrConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCurrConfig.ExtendLastCol = True
        Me.flxCurrConfig.Location = New System.Drawing.Point(0, 0)
        Me.flxCurrConfig.Margin = New System.Windows.Forms.Padding(5)
        Me.flxCurrConfig.Name = "flxCurrConfig"
        Me.flxCurrConfig.Rows.Count = 5
        Me.flxCurrConfig.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxCurrConfig.Size = New System.Drawing.Size(560, 97)
        Me.flxCurrConfig.StyleInfo = resources.GetString("flxCurrConfig.StyleInfo")
        Me.flxCurrConfig.TabIndex = 1
        '
        'SpltCurrConfig
        '
        Me.SpltCurrConfig.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.SpltCurrConfig.Location = New System.Drawing.Point(0, 97)
        Me.SpltCurrConfig.Name = "SpltCurrConfig"
        Me.SpltCurrConfig.Size = New System.Drawing.Size(560, 3)
        Me.SpltCurrConfig.TabIndex = 6
        Me.SpltCurrConfig.TabStop = False
        '
        'fraActiveConfDetails
        '
        Me.fraActiveConfDetails.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraActiveConfDetails.Controls.Add(Me.flxConfigDetails)
        Me.fraActiveConfDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraActiveConfDetails.Location = New System.Drawing.Point(3, 201)
        Me.fraActiveConfDetails.Name = "fraActiveConfDetails"
        Me.fraActiveConfDetails.Size = New System.Drawing.Size(560, 100)
        Me.fraActiveConfDetails.TabIndex = 2
        Me.fraActiveConfDetails.TabStop = False
        Me.fraActiveConfDetails.Text = "Active Configuration Details"
        '
        'flxConfigDetails
        '
        Me.flxConfigDetails.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxConfigDetails.ColumnInfo = "5,1,0,0,0,-1,Columns:"
        Me.flxConfigDetails.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxConfigDetails.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxConfigDetails.ColumnPickerInfo.ShowToolButton = False
        Me.flxConfigDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxConfigDetails.ExtendLastCol = True
        Me.flxConfigDetails.Location = New System.Drawing.Point(3, 16)
        Me.flxConfigDetails.Name = "flxConfigDetails"
        Me.flxConfigDetails.Rows.Count = 6
        Me.flxConfigDetails.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxConfigDetails.Size = New System.Drawing.Size(554, 81)
        Me.flxConfigDetails.TabIndex = 0
        '
        'fraConfig
        '
        Me.fraConfig.AutoSize = True
        Me.fraConfig.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fraConfig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fraConfig.Controls.Add(Me.tabMasterSlave)
        Me.fraConfig.Controls.Add(Me.fraSwitchConf)
        Me.fraConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraConfig.Location = New System.Drawing.Point(3, 3)
        Me.fraConfig.Name = "fraConfig"
        Me.fraConfig.Size = New System.Drawing.Size(560, 59)
        Me.fraConfig.TabIndex = 1
        '
        'tabMasterSlave
        '
        Me.tabMasterSlave.AutoSize = True
        Me.tabMasterSlave.ColumnCount = 3
        Me.tabMasterSlave.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tabMasterSlave.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tabMasterSlave.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tabMasterSlave.Controls.Add(Me.fraMasterSlaveConfig, 0, 0)
        Me.tabMasterSlave.Controls.Add(Me.lblDeviceMode, 2, 0)
        Me.tabMasterSlave.Controls.Add(Me.fraDeviceA_B, 1, 0)
        Me.tabMasterSlave.Dock = System.Windows.Forms.DockStyle.Right
        Me.tabMasterSlave.Location = New System.Drawing.Point(230, 0)
        Me.tabMasterSlave.Name = "tabMasterSlave"
        Me.tabMasterSlave.RowCount = 1
        Me.tabMasterSlave.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMasterSlave.Size = New System.Drawing.Size(328, 57)
        Me.tabMasterSlave.TabIndex = 10
        '
        'fraMasterSlaveConfig
        '
        Me.fraMasterSlaveConfig.AutoSize = True
        Me.fraMasterSlaveConfig.Controls.Add(Me.updwnUnitNumber)
        Me.fraMasterSlaveConfig.Controls.Add(Me.lblMasterSlave)
        Me.fraMasterSlaveConfig.Location = New System.Drawing.Point(3, 3)
        Me.fraMasterSlaveConfig.Name = "fraMasterSlaveConfig"
        Me.fraMasterSlaveConfig.Size = New System.Drawing.Size(138, 41)
        Me.fraMasterSlaveConfig.TabIndex = 6
        '
        'updwnUnitNumber
        '
        Me.updwnUnitNumber.Location = New System.Drawing.Point(6, 18)
        Me.updwnUnitNumber.Name = "updwnUnitNumber"
        Me.updwnUnitNumber.Size = New System.Drawing.Size(125, 20)
        Me.updwnUnitNumber.TabIndex = 8
        Me.updwnUnitNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMasterSlave
        '
        Me.lblMasterSlave.AutoSize = True
        Me.lblMasterSlave.Location = New System.Drawing.Point(2, 4)
        Me.lblMasterSlave.Name = "lblMasterSlave"
        Me.lblMasterSlave.Size = New System.Drawing.Size(133, 13)
        Me.lblMasterSlave.TabIndex = 6
        Me.lblMasterSlave.Text = "Master/Slave Unit Number"
        '
        'lblDeviceMode
        '
        Me.lblDeviceMode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDeviceMode.AutoSize = True
        Me.lblDeviceMode.Location = New System.Drawing.Point(222, 22)
        Me.lblDeviceMode.Name = "lblDeviceMode"
        Me.lblDeviceMode.Size = New System.Drawing.Size(103, 13)
        Me.lblDeviceMode.TabIndex = 9
        Me.lblDeviceMode.Text = "Current Mode: Phlox"
        '
        'fraDeviceA_B
        '
        Me.fraDeviceA_B.AutoSize = True
        Me.fraDeviceA_B.Controls.Add(Me.optDeviceA)
        Me.fraDeviceA_B.Controls.Add(Me.optDeviceB)
        Me.fraDeviceA_B.Location = New System.Drawing.Point(147, 3)
        Me.fraDeviceA_B.Name = "fraDeviceA_B"
        Me.fraDeviceA_B.Size = New System.Drawing.Size(69, 47)
        Me.fraDeviceA_B.TabIndex = 8
        '
        'optDeviceA
        '
        Me.optDeviceA.AutoSize = True
        Me.optDeviceA.Location = New System.Drawing.Point(5, 6)
        Me.optDeviceA.Name = "optDeviceA"
        Me.optDeviceA.Size = New System.Drawing.Size(61, 17)
        Me.optDeviceA.TabIndex = 4
        Me.optDeviceA.TabStop = True
        Me.optDeviceA.Text = "Phlox A"
        Me.optDeviceA.UseVisualStyleBackColor = True
        '
        'optDeviceB
        '
        Me.optDeviceB.AutoSize = True
        Me.optDeviceB.Location = New System.Drawing.Point(5, 27)
        Me.optDeviceB.Name = "optDeviceB"
        Me.optDeviceB.Size = New System.Drawing.Size(61, 17)
        Me.optDeviceB.TabIndex = 5
        Me.optDeviceB.TabStop = True
        Me.optDeviceB.Text = "Phlox B"
        Me.optDeviceB.UseVisualStyleBackColor = True
        '
        'fraSwitchConf
        '
        Me.fraSwitchConf.AutoSize = True
        Me.fraSwitchConf.Controls.Add(Me.optUserConfig)
        Me.fraSwitchConf.Controls.Add(Me.optPredefConfig)
        Me.fraSwitchConf.Location = New System.Drawing.Point(3, 3)
        Me.fraSwitchConf.Name = "fraSwitchConf"
        Me.fraSwitchConf.Size = New System.Drawing.Size(163, 51)
        Me.fraSwitchConf.TabIndex = 7
        '
        'optUserConfig
        '
        Me.optUserConfig.AutoSize = True
        Me.optUserConfig.Location = New System.Drawing.Point(3, 27)
        Me.optUserConfig.Name = "optUserConfig"
        Me.optUserConfig.Size = New System.Drawing.Size(109, 17)
        Me.optUserConfig.TabIndex = 1
        Me.optUserConfig.TabStop = True
        Me.optUserConfig.Text = "UserConfiguration"
        Me.optUserConfig.UseVisualStyleBackColor = True
        '
        'optPredefConfig
        '
        Me.optPredefConfig.AutoSize = True
        Me.optPredefConfig.Location = New System.Drawing.Point(3, 6)
        Me.optPredefConfig.Name = "optPredefConfig"
        Me.optPredefConfig.Size = New System.Drawing.Size(120, 17)
        Me.optPredefConfig.TabIndex = 0
        Me.optPredefConfig.TabStop = True
        Me.optPredefConfig.Text = "PreDefConfiguration"
        Me.optPredefConfig.UseVisualStyleBackColor = True
        '
        'fraButtons
        '
        Me.fraButtons.Controls.Add(Me.fraReset)
        Me.fraButtons.Controls.Add(Me.fraEditConf)
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Controls.Add(Me.cmdOk)
        Me.fraButtons.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fraButtons.Location = New System.Drawing.Point(3, 307)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.Size = New System.Drawing.Size(560, 36)
        Me.fraButtons.TabIndex = 3
        '
        'fraReset
        '
        Me.fraReset.Controls.Add(Me.cmdReset)
        Me.fraReset.Controls.Add(Me.lblReset)
        Me.fraReset.Location = New System.Drawing.Point(157, 5)
        Me.fraReset.Margin = New System.Windows.Forms.Padding(2)
        Me.fraReset.Name = "fraReset"
        Me.fraReset.Size = New System.Drawing.Size(206, 25)
        Me.fraReset.TabIndex = 9
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(36, 1)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(153, 22)
        Me.cmdReset.TabIndex = 10
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'lblReset
        '
        Me.lblReset.AutoSize = True
        Me.lblReset.Location = New System.Drawing.Point(7, 4)
        Me.lblReset.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblReset.Name = "lblReset"
        Me.lblReset.Size = New System.Drawing.Size(92, 13)
        Me.lblReset.TabIndex = 9
        Me.lblReset.Text = "Reset is requiered"
        Me.lblReset.Visible = False
        '
        'fraEditConf
        '
        Me.fraEditConf.AutoSize = True
        Me.fraEditConf.Controls.Add(Me.cmdEditConf)
        Me.fraEditConf.Dock = System.Windows.Forms.DockStyle.Left
        Me.fraEditConf.Location = New System.Drawing.Point(0, 0)
        Me.fraEditConf.Name = "fraEditConf"
        Me.fraEditConf.Size = New System.Drawing.Size(161, 36)
        Me.fraEditConf.TabIndex = 6
        '
        'cmdEditConf
        '
        Me.cmdEditConf.Location = New System.Drawing.Point(6, 6)
        Me.cmdEditConf.Name = "cmdEditConf"
        Me.cmdEditConf.Size = New System.Drawing.Size(152, 22)
        Me.cmdEditConf.TabIndex = 3
        Me.cmdEditConf.Text = "Edit Config..."
        Me.cmdEditConf.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(452, 6)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 22)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(364, 6)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 22)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'tabTwoConf
        '
        Me.tabTwoConf.Controls.Add(Me.tabConf)
        Me.tabTwoConf.Controls.Add(Me.tabCoampConf)
        Me.tabTwoConf.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabTwoConf.Location = New System.Drawing.Point(3, 68)
        Me.tabTwoConf.Name = "tabTwoConf"
        Me.tabTwoConf.SelectedIndex = 0
        Me.tabTwoConf.Size = New System.Drawing.Size(560, 21)
        Me.tabTwoConf.TabIndex = 5
        '
        'tabConf
        '
        Me.tabConf.Location = New System.Drawing.Point(4, 22)
        Me.tabConf.Name = "tabConf"
        Me.tabConf.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConf.Size = New System.Drawing.Size(552, 0)
        Me.tabConf.TabIndex = 0
        Me.tabConf.Text = "TabPage1"
        Me.tabConf.UseVisualStyleBackColor = True
        '
        'tabCoampConf
        '
        Me.tabCoampConf.Location = New System.Drawing.Point(4, 22)
        Me.tabCoampConf.Name = "tabCoampConf"
        Me.tabCoampConf.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCoampConf.Size = New System.Drawing.Size(552, 0)
        Me.tabCoampConf.TabIndex = 1
        Me.tabCoampConf.Text = "TabPage2"
        Me.tabCoampConf.UseVisualStyleBackColor = True
        '
        'tlpCylsAngle
        '
        Me.tlpCylsAngle.AutomaticDelay = 3000
        Me.tlpCylsAngle.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.tlpCylsAngle.RightToLeft = System.Windows.Forms.RightToLeft.Inherit
        '
        'ErrorPrv
        '
        Me.ErrorPrv.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.AlwaysBlink
        Me.ErrorPrv.ContainerControl = Me
        '
        'frmEngineConfigNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(566, 346)
        Me.Controls.Add(Me.tabMain)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmEngineConfigNew"
        Me.ShowInTaskbar = False
        Me.Text = "frmEngineConfigNew"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain.PerformLayout()
        Me.fraCurrConfig.ResumeLayout(False)
        CType(Me.flxCurrConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraActiveConfDetails.ResumeLayout(False)
        CType(Me.flxConfigDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraConfig.ResumeLayout(False)
        Me.fraConfig.PerformLayout()
        Me.tabMasterSlave.ResumeLayout(False)
        Me.tabMasterSlave.PerformLayout()
        Me.fraMasterSlaveConfig.ResumeLayout(False)
        Me.fraMasterSlaveConfig.PerformLayout()
        CType(Me.updwnUnitNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDeviceA_B.ResumeLayout(False)
        Me.fraDeviceA_B.PerformLayout()
        Me.fraSwitchConf.ResumeLayout(False)
        Me.fraSwitchConf.PerformLayout()
        Me.fraButtons.ResumeLayout(False)
        Me.fraButtons.PerformLayout()
        Me.fraReset.ResumeLayout(False)
        Me.fraReset.PerformLayout()
        Me.fraEditConf.ResumeLayout(False)
        Me.tabTwoConf.ResumeLayout(False)
        CType(Me.ErrorPrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
#End Region
End Class
