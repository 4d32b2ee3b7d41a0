<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVirtualDataSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblParNumber = New System.Windows.Forms.Label()
        Me.txtParNumber = New System.Windows.Forms.TextBox()
        Me.txtParName = New System.Windows.Forms.TextBox()
        Me.lblParName = New System.Windows.Forms.Label()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.lblUnit = New System.Windows.Forms.Label()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.cmFormula = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuInsertDataSeries = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertMathFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertSpecialFunction = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertCondition = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertDataSeriesPreviousValue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertMovingAverageFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInsertLowPassFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.lblNk = New System.Windows.Forms.Label()
        Me.lblFormula = New System.Windows.Forms.Label()
        Me.mnuNotANumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFormula.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.Location = New System.Drawing.Point(228, 342)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(101, 23)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(108, 342)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(101, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblParNumber
        '
        Me.lblParNumber.AutoSize = True
        Me.lblParNumber.Location = New System.Drawing.Point(15, 15)
        Me.lblParNumber.Name = "lblParNumber"
        Me.lblParNumber.Size = New System.Drawing.Size(95, 13)
        Me.lblParNumber.TabIndex = 4
        Me.lblParNumber.Text = "Parameter Number"
        '
        'txtParNumber
        '
        Me.txtParNumber.Location = New System.Drawing.Point(212, 15)
        Me.txtParNumber.Name = "txtParNumber"
        Me.txtParNumber.Size = New System.Drawing.Size(113, 20)
        Me.txtParNumber.TabIndex = 5
        Me.txtParNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtParName
        '
        Me.txtParName.Location = New System.Drawing.Point(212, 45)
        Me.txtParName.Name = "txtParName"
        Me.txtParName.Size = New System.Drawing.Size(113, 20)
        Me.txtParName.TabIndex = 7
        Me.txtParName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblParName
        '
        Me.lblParName.AutoSize = True
        Me.lblParName.Location = New System.Drawing.Point(15, 45)
        Me.lblParName.Name = "lblParName"
        Me.lblParName.Size = New System.Drawing.Size(86, 13)
        Me.lblParName.TabIndex = 6
        Me.lblParName.Text = "Parameter Name"
        '
        'txtUnit
        '
        Me.txtUnit.Location = New System.Drawing.Point(212, 75)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(113, 20)
        Me.txtUnit.TabIndex = 9
        Me.txtUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblUnit
        '
        Me.lblUnit.AutoSize = True
        Me.lblUnit.Location = New System.Drawing.Point(15, 75)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(26, 13)
        Me.lblUnit.TabIndex = 8
        Me.lblUnit.Text = "Unit"
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(212, 135)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(113, 20)
        Me.txtMin.TabIndex = 11
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.Location = New System.Drawing.Point(15, 135)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(48, 13)
        Me.lblMin.TabIndex = 10
        Me.lblMin.Text = "Minimum"
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(212, 165)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(113, 20)
        Me.txtMax.TabIndex = 13
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(15, 165)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(51, 13)
        Me.lblMax.TabIndex = 12
        Me.lblMax.Text = "Maximum"
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(10, 222)
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(315, 106)
        Me.txtFormula.TabIndex = 14
        '
        'cmFormula
        '
        Me.cmFormula.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsertDataSeries, Me.mnuInsertMathFunction, Me.mnuInsertSpecialFunction})
        Me.cmFormula.Name = "cmFormula"
        Me.cmFormula.Size = New System.Drawing.Size(194, 92)
        '
        'mnuInsertDataSeries
        '
        Me.mnuInsertDataSeries.Name = "mnuInsertDataSeries"
        Me.mnuInsertDataSeries.Size = New System.Drawing.Size(193, 22)
        Me.mnuInsertDataSeries.Text = "Insert Data Series"
        '
        'mnuInsertMathFunction
        '
        Me.mnuInsertMathFunction.Name = "mnuInsertMathFunction"
        Me.mnuInsertMathFunction.Size = New System.Drawing.Size(193, 22)
        Me.mnuInsertMathFunction.Text = "Insert Math Function"
        '
        'mnuInsertSpecialFunction
        '
        Me.mnuInsertSpecialFunction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInsertCondition, Me.mnuNotANumber, Me.mnuInsertDataSeriesPreviousValue, Me.mnuInsertMovingAverageFilter, Me.mnuInsertLowPassFilter})
        Me.mnuInsertSpecialFunction.Name = "mnuInsertSpecialFunction"
        Me.mnuInsertSpecialFunction.Size = New System.Drawing.Size(193, 22)
        Me.mnuInsertSpecialFunction.Text = "Insert Special Function"
        '
        'mnuInsertCondition
        '
        Me.mnuInsertCondition.Name = "mnuInsertCondition"
        Me.mnuInsertCondition.Size = New System.Drawing.Size(190, 22)
        Me.mnuInsertCondition.Text = "Condition"
        '
        'mnuInsertDataSeriesPreviousValue
        '
        Me.mnuInsertDataSeriesPreviousValue.Name = "mnuInsertDataSeriesPreviousValue"
        Me.mnuInsertDataSeriesPreviousValue.Size = New System.Drawing.Size(190, 22)
        Me.mnuInsertDataSeriesPreviousValue.Text = "Previous Value"
        '
        'mnuInsertMovingAverageFilter
        '
        Me.mnuInsertMovingAverageFilter.Name = "mnuInsertMovingAverageFilter"
        Me.mnuInsertMovingAverageFilter.Size = New System.Drawing.Size(190, 22)
        Me.mnuInsertMovingAverageFilter.Text = "Moving Average Filter"
        '
        'mnuInsertLowPassFilter
        '
        Me.mnuInsertLowPassFilter.Name = "mnuInsertLowPassFilter"
        Me.mnuInsertLowPassFilter.Size = New System.Drawing.Size(190, 22)
        Me.mnuInsertLowPassFilter.Text = "Low Pass Filter"
        '
        'cmbFormat
        '
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.cmbFormat.Location = New System.Drawing.Point(212, 105)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(113, 21)
        Me.cmbFormat.TabIndex = 15
        '
        'lblNk
        '
        Me.lblNk.AutoSize = True
        Me.lblNk.Location = New System.Drawing.Point(15, 105)
        Me.lblNk.Name = "lblNk"
        Me.lblNk.Size = New System.Drawing.Size(80, 13)
        Me.lblNk.TabIndex = 16
        Me.lblNk.Text = "Decimal Places"
        '
        'lblFormula
        '
        Me.lblFormula.AutoSize = True
        Me.lblFormula.Location = New System.Drawing.Point(15, 195)
        Me.lblFormula.Name = "lblFormula"
        Me.lblFormula.Size = New System.Drawing.Size(47, 13)
        Me.lblFormula.TabIndex = 17
        Me.lblFormula.Text = "Formula:"
        '
        'mnuNotANumber
        '
        Me.mnuNotANumber.Name = "mnuNotANumber"
        Me.mnuNotANumber.Size = New System.Drawing.Size(190, 22)
        Me.mnuNotANumber.Text = "Not-A-Number"
        '
        'frmVirtualDataSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(337, 378)
        Me.Controls.Add(Me.lblFormula)
        Me.Controls.Add(Me.lblNk)
        Me.Controls.Add(Me.cmbFormat)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.txtMax)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.txtMin)
        Me.Controls.Add(Me.lblMin)
        Me.Controls.Add(Me.txtUnit)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.txtParName)
        Me.Controls.Add(Me.lblParName)
        Me.Controls.Add(Me.txtParNumber)
        Me.Controls.Add(Me.lblParNumber)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(260, 160)
        Me.Name = "frmVirtualDataSeries"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Edit Virtual Data Series"
        Me.cmFormula.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblParNumber As System.Windows.Forms.Label
    Friend WithEvents txtParNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtParName As System.Windows.Forms.TextBox
    Friend WithEvents lblParName As System.Windows.Forms.Label
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents cmFormula As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuInsertDataSeries As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertMathFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblNk As System.Windows.Forms.Label
    Friend WithEvents lblFormula As System.Windows.Forms.Label
    Friend WithEvents mnuInsertSpecialFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertCondition As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertDataSeriesPreviousValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertMovingAverageFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertLowPassFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNotANumber As System.Windows.Forms.ToolStripMenuItem
End Class
