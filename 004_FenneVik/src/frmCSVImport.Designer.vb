<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCSVImport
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
        Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
        Me.C1SplitterPanel1 = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.lblFileCaption = New System.Windows.Forms.Label()
        Me.lblRecordingTime = New System.Windows.Forms.Label()
        Me.lblTimeOffset = New System.Windows.Forms.Label()
        Me.lblTimeOffsetCapt = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblCsvType = New System.Windows.Forms.Label()
        Me.lblRecordingTimeCapt = New System.Windows.Forms.Label()
        Me.cmdConvert = New System.Windows.Forms.Button()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.C1SplitterPanel2 = New C1.Win.C1SplitContainer.C1SplitterPanel()
        Me.flxCSV = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1SplitContainer1.SuspendLayout()
        Me.C1SplitterPanel1.SuspendLayout()
        Me.C1SplitterPanel2.SuspendLayout()
        CType(Me.flxCSV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1SplitContainer1
        '
        Me.C1SplitContainer1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
        Me.C1SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.C1SplitContainer1.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.C1SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1SplitContainer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitContainer1.Name = "C1SplitContainer1"
        Me.C1SplitContainer1.Panels.Add(Me.C1SplitterPanel1)
        Me.C1SplitContainer1.Panels.Add(Me.C1SplitterPanel2)
        Me.C1SplitContainer1.Size = New System.Drawing.Size(764, 474)
        Me.C1SplitContainer1.TabIndex = 2
        '
        'C1SplitterPanel1
        '
        Me.C1SplitterPanel1.Controls.Add(Me.lblFile)
        Me.C1SplitterPanel1.Controls.Add(Me.lblFileCaption)
        Me.C1SplitterPanel1.Controls.Add(Me.lblRecordingTime)
        Me.C1SplitterPanel1.Controls.Add(Me.lblTimeOffset)
        Me.C1SplitterPanel1.Controls.Add(Me.lblTimeOffsetCapt)
        Me.C1SplitterPanel1.Controls.Add(Me.cmdCancel)
        Me.C1SplitterPanel1.Controls.Add(Me.lblCsvType)
        Me.C1SplitterPanel1.Controls.Add(Me.lblRecordingTimeCapt)
        Me.C1SplitterPanel1.Controls.Add(Me.cmdConvert)
        Me.C1SplitterPanel1.Controls.Add(Me.cmbFormat)
        Me.C1SplitterPanel1.Height = 140
        Me.C1SplitterPanel1.Location = New System.Drawing.Point(0, 0)
        Me.C1SplitterPanel1.MinHeight = 140
        Me.C1SplitterPanel1.Name = "C1SplitterPanel1"
        Me.C1SplitterPanel1.Resizable = False
        Me.C1SplitterPanel1.Size = New System.Drawing.Size(764, 140)
        Me.C1SplitterPanel1.SizeRatio = 29.598!
        Me.C1SplitterPanel1.TabIndex = 0
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(100, 21)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(23, 13)
        Me.lblFile.TabIndex = 195
        Me.lblFile.Text = "File"
        '
        'lblFileCaption
        '
        Me.lblFileCaption.AutoSize = True
        Me.lblFileCaption.Location = New System.Drawing.Point(12, 21)
        Me.lblFileCaption.Name = "lblFileCaption"
        Me.lblFileCaption.Size = New System.Drawing.Size(26, 13)
        Me.lblFileCaption.TabIndex = 194
        Me.lblFileCaption.Text = "File:"
        '
        'lblRecordingTime
        '
        Me.lblRecordingTime.AutoSize = True
        Me.lblRecordingTime.Location = New System.Drawing.Point(100, 77)
        Me.lblRecordingTime.Name = "lblRecordingTime"
        Me.lblRecordingTime.Size = New System.Drawing.Size(53, 13)
        Me.lblRecordingTime.TabIndex = 193
        Me.lblRecordingTime.Text = "TimeDate"
        '
        'lblTimeOffset
        '
        Me.lblTimeOffset.AutoSize = True
        Me.lblTimeOffset.Location = New System.Drawing.Point(100, 104)
        Me.lblTimeOffset.Name = "lblTimeOffset"
        Me.lblTimeOffset.Size = New System.Drawing.Size(58, 13)
        Me.lblTimeOffset.TabIndex = 192
        Me.lblTimeOffset.Text = "TimeOffset"
        '
        'lblTimeOffsetCapt
        '
        Me.lblTimeOffsetCapt.AutoSize = True
        Me.lblTimeOffsetCapt.Location = New System.Drawing.Point(12, 104)
        Me.lblTimeOffsetCapt.Name = "lblTimeOffsetCapt"
        Me.lblTimeOffsetCapt.Size = New System.Drawing.Size(58, 13)
        Me.lblTimeOffsetCapt.TabIndex = 191
        Me.lblTimeOffsetCapt.Text = "TimeOffset"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(637, 103)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(98, 23)
        Me.cmdCancel.TabIndex = 190
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblCsvType
        '
        Me.lblCsvType.AutoSize = True
        Me.lblCsvType.Location = New System.Drawing.Point(12, 50)
        Me.lblCsvType.Name = "lblCsvType"
        Me.lblCsvType.Size = New System.Drawing.Size(85, 13)
        Me.lblCsvType.TabIndex = 189
        Me.lblCsvType.Text = "CSV File Format:"
        '
        'lblRecordingTimeCapt
        '
        Me.lblRecordingTimeCapt.AutoSize = True
        Me.lblRecordingTimeCapt.Location = New System.Drawing.Point(12, 77)
        Me.lblRecordingTimeCapt.Name = "lblRecordingTimeCapt"
        Me.lblRecordingTimeCapt.Size = New System.Drawing.Size(53, 13)
        Me.lblRecordingTimeCapt.TabIndex = 188
        Me.lblRecordingTimeCapt.Text = "TimeDate"
        '
        'cmdConvert
        '
        Me.cmdConvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConvert.Location = New System.Drawing.Point(637, 74)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(98, 23)
        Me.cmdConvert.TabIndex = 1
        Me.cmdConvert.Text = "Convert"
        Me.cmdConvert.UseVisualStyleBackColor = True
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(103, 47)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(272, 21)
        Me.cmbFormat.TabIndex = 0
        '
        'C1SplitterPanel2
        '
        Me.C1SplitterPanel2.Controls.Add(Me.flxCSV)
        Me.C1SplitterPanel2.Height = 333
        Me.C1SplitterPanel2.Location = New System.Drawing.Point(0, 162)
        Me.C1SplitterPanel2.Name = "C1SplitterPanel2"
        Me.C1SplitterPanel2.Size = New System.Drawing.Size(764, 312)
        Me.C1SplitterPanel2.TabIndex = 1
        Me.C1SplitterPanel2.Text = "Preview"
        '
        'flxCSV
        '
        Me.flxCSV.AllowEditing = False
        Me.flxCSV.AutoResize = True
        Me.flxCSV.ColumnInfo = "10,1,0,0,0,-1,Columns:"
        Me.flxCSV.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.None
        Me.flxCSV.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.flxCSV.ColumnPickerInfo.ShowToolButton = False
        Me.flxCSV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCSV.Location = New System.Drawing.Point(0, 0)
        Me.flxCSV.Name = "flxCSV"
        Me.flxCSV.Size = New System.Drawing.Size(764, 312)
        Me.flxCSV.TabIndex = 9
        '
        'frmCSVImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 474)
        Me.Controls.Add(Me.C1SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCSVImport"
        Me.ShowInTaskbar = False
        Me.Text = "Select Format of CSV File(s)"
        CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1SplitContainer1.ResumeLayout(False)
        Me.C1SplitterPanel1.ResumeLayout(False)
        Me.C1SplitterPanel1.PerformLayout()
        Me.C1SplitterPanel2.ResumeLayout(False)
        CType(Me.flxCSV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents C1SplitterPanel1 As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents C1SplitterPanel2 As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents flxCSV As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConvert As System.Windows.Forms.Button
    Friend WithEvents lblCsvType As System.Windows.Forms.Label
    Friend WithEvents lblRecordingTimeCapt As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblRecordingTime As System.Windows.Forms.Label
    Friend WithEvents lblTimeOffset As System.Windows.Forms.Label
    Friend WithEvents lblTimeOffsetCapt As System.Windows.Forms.Label
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents lblFileCaption As System.Windows.Forms.Label
End Class
