<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserEngineConfiguration
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraMapping = New System.Windows.Forms.Panel()
        Me.fraMappingType = New System.Windows.Forms.GroupBox()
        Me.optMappingTypeAngle = New System.Windows.Forms.RadioButton()
        Me.optMappingTypeNumber = New System.Windows.Forms.RadioButton()
        Me.upDownCylsCount = New System.Windows.Forms.NumericUpDown()
        Me.lblCylsCount = New System.Windows.Forms.Label()
        Me.flxNewConfig = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tabMain = New System.Windows.Forms.TableLayoutPanel()
        Me.fraButtons = New System.Windows.Forms.Panel()
        Me.cmdSendConf = New System.Windows.Forms.Button()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.fraMapping.SuspendLayout()
        Me.fraMappingType.SuspendLayout()
        CType(Me.upDownCylsCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxNewConfig, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraMapping
        '
        Me.fraMapping.AutoSize = True
        Me.fraMapping.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fraMapping.Controls.Add(Me.fraMappingType)
        Me.fraMapping.Controls.Add(Me.upDownCylsCount)
        Me.fraMapping.Controls.Add(Me.lblCylsCount)
        Me.fraMapping.Dock = System.Windows.Forms.DockStyle.Top
        Me.fraMapping.Location = New System.Drawing.Point(3, 3)
        Me.fraMapping.Name = "fraMapping"
        Me.fraMapping.Size = New System.Drawing.Size(551, 64)
        Me.fraMapping.TabIndex = 3
        '
        'fraMappingType
        '
        Me.fraMappingType.Controls.Add(Me.optMappingTypeAngle)
        Me.fraMappingType.Controls.Add(Me.optMappingTypeNumber)
        Me.fraMappingType.Location = New System.Drawing.Point(6, 0)
        Me.fraMappingType.Name = "fraMappingType"
        Me.fraMappingType.Size = New System.Drawing.Size(271, 59)
        Me.fraMappingType.TabIndex = 6
        Me.fraMappingType.TabStop = False
        Me.fraMappingType.Text = "Current mapping Type"
        '
        'optMappingTypeAngle
        '
        Me.optMappingTypeAngle.AutoSize = True
        Me.optMappingTypeAngle.Location = New System.Drawing.Point(6, 36)
        Me.optMappingTypeAngle.Name = "optMappingTypeAngle"
        Me.optMappingTypeAngle.Size = New System.Drawing.Size(135, 17)
        Me.optMappingTypeAngle.TabIndex = 4
        Me.optMappingTypeAngle.TabStop = True
        Me.optMappingTypeAngle.Text = "Highest injection angle "
        Me.optMappingTypeAngle.UseVisualStyleBackColor = True
        '
        'optMappingTypeNumber
        '
        Me.optMappingTypeNumber.AutoSize = True
        Me.optMappingTypeNumber.Location = New System.Drawing.Point(6, 15)
        Me.optMappingTypeNumber.Name = "optMappingTypeNumber"
        Me.optMappingTypeNumber.Size = New System.Drawing.Size(141, 17)
        Me.optMappingTypeNumber.TabIndex = 3
        Me.optMappingTypeNumber.TabStop = True
        Me.optMappingTypeNumber.Text = "Lowest amplifier number "
        Me.optMappingTypeNumber.UseVisualStyleBackColor = True
        '
        'upDownCylsCount
        '
        Me.upDownCylsCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upDownCylsCount.Location = New System.Drawing.Point(409, 20)
        Me.upDownCylsCount.Name = "upDownCylsCount"
        Me.upDownCylsCount.Size = New System.Drawing.Size(125, 20)
        Me.upDownCylsCount.TabIndex = 2
        Me.upDownCylsCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCylsCount
        '
        Me.lblCylsCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCylsCount.AutoSize = True
        Me.lblCylsCount.Location = New System.Drawing.Point(406, 4)
        Me.lblCylsCount.Name = "lblCylsCount"
        Me.lblCylsCount.Size = New System.Drawing.Size(94, 13)
        Me.lblCylsCount.TabIndex = 2
        Me.lblCylsCount.Text = "Count Of Cylinders"
        '
        'flxNewConfig
        '
        Me.flxNewConfig.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxNewConfig.ColumnInfo = "5,1,0,0,0,-1,Columns:"
        Me.flxNewConfig.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxNewConfig.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxNewConfig.ColumnPickerInfo.ShowToolButton = False
        Me.flxNewConfig.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxNewConfig.ExtendLastCol = True
        Me.flxNewConfig.Location = New System.Drawing.Point(3, 73)
        Me.flxNewConfig.Name = "flxNewConfig"
        Me.flxNewConfig.Rows.Count = 5
        Me.flxNewConfig.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flxNewConfig.Size = New System.Drawing.Size(551, 360)
        Me.flxNewConfig.TabIndex = 1
        '
        'tabMain
        '
        Me.tabMain.AutoSize = True
        Me.tabMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tabMain.ColumnCount = 1
        Me.tabMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tabMain.Controls.Add(Me.flxNewConfig, 0, 1)
        Me.tabMain.Controls.Add(Me.fraMapping, 0, 0)
        Me.tabMain.Controls.Add(Me.fraButtons, 0, 2)
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.Location = New System.Drawing.Point(3, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.RowCount = 3
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tabMain.Size = New System.Drawing.Size(553, 466)
        Me.tabMain.TabIndex = 6
        '
        'fraButtons
        '
        Me.fraButtons.AutoSize = True
        Me.fraButtons.Controls.Add(Me.cmdSendConf)
        Me.fraButtons.Controls.Add(Me.cmdClear)
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Controls.Add(Me.cmdBack)
        Me.fraButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fraButtons.Location = New System.Drawing.Point(3, 439)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.Size = New System.Drawing.Size(551, 27)
        Me.fraButtons.TabIndex = 5
        '
        'cmdSendConf
        '
        Me.cmdSendConf.Location = New System.Drawing.Point(214, 2)
        Me.cmdSendConf.Name = "cmdSendConf"
        Me.cmdSendConf.Size = New System.Drawing.Size(100, 22)
        Me.cmdSendConf.TabIndex = 7
        Me.cmdSendConf.Text = "Send all"
        Me.cmdSendConf.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(2, 2)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(100, 22)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.Text = "Clear all"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(449, 2)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 22)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdBack
        '
        Me.cmdBack.Location = New System.Drawing.Point(108, 2)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(100, 22)
        Me.cmdBack.TabIndex = 6
        Me.cmdBack.Text = "Back to Old Value"
        Me.cmdBack.UseVisualStyleBackColor = False
        '
        'frmUserEngineConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(559, 472)
        Me.Controls.Add(Me.tabMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserEngineConfiguration"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set engineconfiguration"
        Me.fraMapping.ResumeLayout(False)
        Me.fraMapping.PerformLayout()
        Me.fraMappingType.ResumeLayout(False)
        Me.fraMappingType.PerformLayout()
        CType(Me.upDownCylsCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxNewConfig, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabMain.PerformLayout()
        Me.fraButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fraMapping As Panel
    Friend WithEvents optMappingTypeAngle As RadioButton
    Friend WithEvents optMappingTypeNumber As RadioButton
    Friend WithEvents upDownCylsCount As NumericUpDown
    Friend WithEvents lblCylsCount As Label
    Friend WithEvents flxNewConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraMappingType As GroupBox
    Friend WithEvents tabMain As TableLayoutPanel
    Friend WithEvents fraButtons As Panel
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdBack As Button
    Friend WithEvents cmdClear As Button
    Friend WithEvents cmdSendConf As Button
End Class
