<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCompareParams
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
    Public WithEvents lblFileName As System.Windows.Forms.Label
    Public WithEvents lblDatei As System.Windows.Forms.Label
    Public WithEvents fraFileName As System.Windows.Forms.Panel
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdSelApply As System.Windows.Forms.Button
    Public WithEvents picListText As System.Windows.Forms.PictureBox
    Public WithEvents fraButtons As System.Windows.Forms.Panel
    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraFileName = New System.Windows.Forms.Panel()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblDatei = New System.Windows.Forms.Label()
        Me.fraButtons = New System.Windows.Forms.Panel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.cmdSelApply = New System.Windows.Forms.Button()
        Me.picListText = New System.Windows.Forms.PictureBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.lblNot = New System.Windows.Forms.Label()
        Me.fraName = New FenneVik.FenneVikGroupBox()
        Me.flxCompareNames = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraValues = New FenneVik.FenneVikGroupBox()
        Me.flxCompare = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraFileName.SuspendLayout()
        Me.fraButtons.SuspendLayout()
        CType(Me.picListText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraName.SuspendLayout()
        CType(Me.flxCompareNames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraValues.SuspendLayout()
        CType(Me.flxCompare, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraFileName
        '
        Me.fraFileName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fraFileName.BackColor = System.Drawing.SystemColors.Control
        Me.fraFileName.Controls.Add(Me.lblFileName)
        Me.fraFileName.Controls.Add(Me.lblDatei)
        Me.fraFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFileName.Location = New System.Drawing.Point(8, 486)
        Me.fraFileName.Name = "fraFileName"
        Me.fraFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraFileName.Size = New System.Drawing.Size(529, 25)
        Me.fraFileName.TabIndex = 10
        Me.fraFileName.Text = "Frame1"
        '
        'lblFileName
        '
        Me.lblFileName.AutoEllipsis = True
        Me.lblFileName.AutoSize = True
        Me.lblFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblFileName.Location = New System.Drawing.Point(43, 8)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFileName.Size = New System.Drawing.Size(0, 13)
        Me.lblFileName.TabIndex = 12
        '
        'lblDatei
        '
        Me.lblDatei.AutoSize = True
        Me.lblDatei.BackColor = System.Drawing.SystemColors.Control
        Me.lblDatei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDatei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDatei.Location = New System.Drawing.Point(4, 6)
        Me.lblDatei.Name = "lblDatei"
        Me.lblDatei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDatei.Size = New System.Drawing.Size(32, 13)
        Me.lblDatei.TabIndex = 11
        Me.lblDatei.Text = "Datei"
        Me.lblDatei.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraButtons
        '
        Me.fraButtons.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.cmdClose)
        Me.fraButtons.Controls.Add(Me.cmdPrint)
        Me.fraButtons.Controls.Add(Me.cmdSelApply)
        Me.fraButtons.Controls.Add(Me.picListText)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraButtons.Location = New System.Drawing.Point(123, 512)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(425, 33)
        Me.fraButtons.TabIndex = 5
        Me.fraButtons.Text = "Frame1"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(286, 7)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(137, 21)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(0, 7)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(137, 21)
        Me.cmdPrint.TabIndex = 8
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'cmdSelApply
        '
        Me.cmdSelApply.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelApply.Enabled = False
        Me.cmdSelApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelApply.Location = New System.Drawing.Point(143, 7)
        Me.cmdSelApply.Name = "cmdSelApply"
        Me.cmdSelApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelApply.Size = New System.Drawing.Size(137, 21)
        Me.cmdSelApply.TabIndex = 7
        Me.cmdSelApply.Text = "Auswahl übernehmen"
        Me.cmdSelApply.UseVisualStyleBackColor = False
        '
        'picListText
        '
        Me.picListText.BackColor = System.Drawing.SystemColors.Control
        Me.picListText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picListText.Cursor = System.Windows.Forms.Cursors.Default
        Me.picListText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picListText.Location = New System.Drawing.Point(456, 8)
        Me.picListText.Name = "picListText"
        Me.picListText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picListText.Size = New System.Drawing.Size(25, 17)
        Me.picListText.TabIndex = 6
        Me.picListText.TabStop = False
        Me.picListText.Visible = False
        '
        'chk3
        '
        Me.chk3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(439, 6)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(40, 17)
        Me.chk3.TabIndex = 14
        Me.chk3.Text = "in ³"
        Me.chk3.UseVisualStyleBackColor = True
        Me.chk3.Visible = False
        '
        'chk2
        '
        Me.chk2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(481, 6)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(40, 17)
        Me.chk2.TabIndex = 15
        Me.chk2.Text = "in ²"
        Me.chk2.UseVisualStyleBackColor = True
        Me.chk2.Visible = False
        '
        'lblNot
        '
        Me.lblNot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNot.AutoSize = True
        Me.lblNot.Location = New System.Drawing.Point(355, 6)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(80, 13)
        Me.lblNot.TabIndex = 16
        Me.lblNot.Text = "Not include ""?"""
        Me.lblNot.Visible = False
        '
        'fraName
        '
        Me.fraName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fraName.BackColor = System.Drawing.SystemColors.Control
        Me.fraName.Controls.Add(Me.flxCompareNames)
        Me.fraName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraName.Location = New System.Drawing.Point(12, 243)
        Me.fraName.Name = "fraName"
        Me.fraName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraName.Size = New System.Drawing.Size(521, 225)
        Me.fraName.TabIndex = 0
        Me.fraName.TabStop = False
        Me.fraName.Text = "Parameters differ in names"
        Me.fraName.Visible = False
        '
        'flxCompareNames
        '
        Me.flxCompareNames.ColumnInfo = "3,0,0,0,0,95,Columns:"
        Me.flxCompareNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCompareNames.ExtendLastCol = True
        Me.flxCompareNames.Location = New System.Drawing.Point(3, 16)
        Me.flxCompareNames.Name = "flxCompareNames"
        Me.flxCompareNames.Rows.DefaultSize = 19
        Me.flxCompareNames.Size = New System.Drawing.Size(515, 206)
        Me.flxCompareNames.TabIndex = 0
        '
        'fraValues
        '
        Me.fraValues.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fraValues.BackColor = System.Drawing.SystemColors.Control
        Me.fraValues.Controls.Add(Me.flxCompare)
        Me.fraValues.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraValues.Location = New System.Drawing.Point(8, 12)
        Me.fraValues.Name = "fraValues"
        Me.fraValues.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraValues.Size = New System.Drawing.Size(521, 225)
        Me.fraValues.TabIndex = 13
        Me.fraValues.TabStop = False
        Me.fraValues.Text = "Parameters differ in values"
        '
        'flxCompare
        '
        Me.flxCompare.ColumnInfo = "3,0,0,0,0,95,Columns:"
        Me.flxCompare.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCompare.ExtendLastCol = True
        Me.flxCompare.Location = New System.Drawing.Point(3, 16)
        Me.flxCompare.Name = "flxCompare"
        Me.flxCompare.Rows.DefaultSize = 19
        Me.flxCompare.Size = New System.Drawing.Size(515, 206)
        Me.flxCompare.TabIndex = 0
        '
        'frmCompareParams
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(552, 549)
        Me.Controls.Add(Me.lblNot)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.fraName)
        Me.Controls.Add(Me.fraValues)
        Me.Controls.Add(Me.fraFileName)
        Me.Controls.Add(Me.fraButtons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "14014")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MinimizeBox = False
        Me.Name = "frmCompareParams"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Compare Parameters"
        Me.fraFileName.ResumeLayout(False)
        Me.fraFileName.PerformLayout()
        Me.fraButtons.ResumeLayout(False)
        CType(Me.picListText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraName.ResumeLayout(False)
        CType(Me.flxCompareNames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraValues.ResumeLayout(False)
        CType(Me.flxCompare, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents fraName As FenneVik.FenneVikGroupBox
    Friend WithEvents fraValues As FenneVik.FenneVikGroupBox
    Friend WithEvents flxCompareNames As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxCompare As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblNot As System.Windows.Forms.Label
End Class
