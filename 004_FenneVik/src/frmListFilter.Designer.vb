<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmListFilter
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
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdSearch As System.Windows.Forms.Button
	Public WithEvents chkOption As System.Windows.Forms.CheckBox
	Public WithEvents _cmbSearchForText_0 As System.Windows.Forms.ComboBox
	Public WithEvents lblFind As System.Windows.Forms.Label
    Public WithEvents chkMaskFilterOn As System.Windows.Forms.CheckBox
    Public WithEvents _cmbSearchForText_1 As System.Windows.Forms.ComboBox
	Public WithEvents chkFilterOn As System.Windows.Forms.CheckBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmListFilter))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdSearch = New System.Windows.Forms.Button
		Me.chkOption = New System.Windows.Forms.CheckBox
		Me._cmbSearchForText_0 = New System.Windows.Forms.ComboBox
		Me.lblFind = New System.Windows.Forms.Label
		Me.chkMaskFilterOn = New System.Windows.Forms.CheckBox
		Me._cmbSearchForText_1 = New System.Windows.Forms.ComboBox
		Me.chkFilterOn = New System.Windows.Forms.CheckBox
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.tabFindAndFilter = New C1.Win.C1Command.C1DockingTab
		Me.Suche = New C1.Win.C1Command.C1DockingTabPage
		Me.Filter = New C1.Win.C1Command.C1DockingTabPage
		Me.fraTab = New FenneVik.PanelArray
		Me.cmbSearchForText = New FenneVik.ComboBoxArray
		CType(Me.tabFindAndFilter, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabFindAndFilter.SuspendLayout()
		Me.Suche.SuspendLayout()
		Me.Filter.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdSearch.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSearch.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSearch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSearch.Location = New System.Drawing.Point(223, 86)
		Me.cmdSearch.Name = "cmdSearch"
		Me.cmdSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSearch.Size = New System.Drawing.Size(110, 21)
		Me.cmdSearch.TabIndex = 2
		Me.cmdSearch.Text = "Weitersuchen"
		Me.cmdSearch.UseVisualStyleBackColor = False
		Me.chkOption.BackColor = System.Drawing.SystemColors.Control
		Me.chkOption.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOption.Location = New System.Drawing.Point(16, 86)
		Me.chkOption.Name = "chkOption"
		Me.chkOption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOption.Size = New System.Drawing.Size(153, 25)
		Me.chkOption.TabIndex = 1
		Me.chkOption.Text = "Rückwärts suchen"
		Me.chkOption.UseVisualStyleBackColor = False
		Me._cmbSearchForText_0.BackColor = System.Drawing.SystemColors.Window
		Me._cmbSearchForText_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbSearchForText_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSearchForText.SetIndex(Me._cmbSearchForText_0, Nothing)
		Me._cmbSearchForText_0.Location = New System.Drawing.Point(15, 35)
		Me._cmbSearchForText_0.MaxDropDownItems = 10
		Me._cmbSearchForText_0.Name = "_cmbSearchForText_0"
		Me._cmbSearchForText_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbSearchForText_0.Size = New System.Drawing.Size(318, 21)
		Me._cmbSearchForText_0.TabIndex = 0
		Me.lblFind.AutoSize = True
		Me.lblFind.BackColor = System.Drawing.SystemColors.Control
		Me.lblFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFind.Location = New System.Drawing.Point(13, 13)
		Me.lblFind.Name = "lblFind"
		Me.lblFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFind.Size = New System.Drawing.Size(122, 13)
		Me.lblFind.TabIndex = 8
		Me.lblFind.Text = "Suche nach Parametern"
		Me.chkMaskFilterOn.BackColor = System.Drawing.SystemColors.Control
		Me.chkMaskFilterOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMaskFilterOn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMaskFilterOn.Location = New System.Drawing.Point(17, 86)
		Me.chkMaskFilterOn.Name = "chkMaskFilterOn"
		Me.chkMaskFilterOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMaskFilterOn.Size = New System.Drawing.Size(303, 22)
		Me.chkMaskFilterOn.TabIndex = 10
		Me.chkMaskFilterOn.Text = "Filter  für die Auswahl/Maske"
		Me.chkMaskFilterOn.UseVisualStyleBackColor = False
		Me._cmbSearchForText_1.BackColor = System.Drawing.SystemColors.Window
		Me._cmbSearchForText_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cmbSearchForText_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbSearchForText.SetIndex(Me._cmbSearchForText_1, Nothing)
		Me._cmbSearchForText_1.Location = New System.Drawing.Point(15, 19)
		Me._cmbSearchForText_1.MaxDropDownItems = 10
		Me._cmbSearchForText_1.Name = "_cmbSearchForText_1"
		Me._cmbSearchForText_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cmbSearchForText_1.Size = New System.Drawing.Size(318, 21)
		Me._cmbSearchForText_1.TabIndex = 3
		Me.chkFilterOn.BackColor = System.Drawing.SystemColors.Control
		Me.chkFilterOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFilterOn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFilterOn.Location = New System.Drawing.Point(17, 55)
		Me.chkFilterOn.Name = "chkFilterOn"
		Me.chkFilterOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFilterOn.Size = New System.Drawing.Size(303, 22)
		Me.chkFilterOn.TabIndex = 4
		Me.chkFilterOn.Text = "Filter verwenden"
		Me.chkFilterOn.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(127, 166)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(110, 21)
		Me.cmdCancel.TabIndex = 5
		Me.cmdCancel.Text = "Schließen"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.tabFindAndFilter.Controls.Add(Me.Suche)
		Me.tabFindAndFilter.Controls.Add(Me.Filter)
		Me.tabFindAndFilter.Location = New System.Drawing.Point(7, 6)
		Me.tabFindAndFilter.Name = "tabFindAndFilter"
		Me.tabFindAndFilter.SelectedIndex = 1
		Me.tabFindAndFilter.Size = New System.Drawing.Size(351, 150)
		Me.tabFindAndFilter.TabIndex = 11
		Me.tabFindAndFilter.TabsCanFocus = False
		Me.tabFindAndFilter.TabsShowFocusCues = False
		Me.tabFindAndFilter.TabsSpacing = 0
		Me.tabFindAndFilter.TabStyle = C1.Win.C1Command.TabStyleEnum.Default
		Me.tabFindAndFilter.VisualStyle = C1.Win.C1Command.VisualStyle.Office2003
		Me.tabFindAndFilter.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2003
		Me.Suche.CaptionText = "Suche"
		Me.Suche.Controls.Add(Me.cmdSearch)
		Me.Suche.Controls.Add(Me.chkOption)
		Me.Suche.Controls.Add(Me.lblFind)
		Me.Suche.Controls.Add(Me._cmbSearchForText_0)
		Me.Suche.Location = New System.Drawing.Point(2, 25)
		Me.Suche.Name = "Suche"
		Me.Suche.Size = New System.Drawing.Size(347, 123)
		Me.Suche.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.Suche.TabIndex = 0
		Me.Suche.Text = "Suche"
		Me.Filter.CaptionText = "Filter"
		Me.Filter.Controls.Add(Me.chkMaskFilterOn)
		Me.Filter.Controls.Add(Me._cmbSearchForText_1)
		Me.Filter.Controls.Add(Me.chkFilterOn)
		Me.Filter.Location = New System.Drawing.Point(2, 25)
		Me.Filter.Name = "Filter"
		Me.Filter.Size = New System.Drawing.Size(347, 123)
		Me.Filter.TabForeColor = System.Drawing.SystemColors.ControlText
		Me.Filter.TabForeColorSelected = System.Drawing.SystemColors.ControlText
		Me.Filter.TabIndex = 1
		Me.Filter.Text = "Filter"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(365, 194)
		Me.Controls.Add(Me.tabFindAndFilter)
		Me.Controls.Add(Me.cmdCancel)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 29)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(381, 233)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(381, 233)
		Me.Name = "frmListFilter"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "F & F"
		CType(Me.tabFindAndFilter, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabFindAndFilter.ResumeLayout(False)
		Me.Suche.ResumeLayout(False)
		Me.Suche.PerformLayout()
		Me.Filter.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents fraTab As FenneVik.PanelArray
	Friend WithEvents cmbSearchForText As FenneVik.ComboBoxArray
    Friend WithEvents tabFindAndFilter As C1.Win.C1Command.C1DockingTab
    Friend WithEvents Suche As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Filter As C1.Win.C1Command.C1DockingTabPage
#End Region
End Class
