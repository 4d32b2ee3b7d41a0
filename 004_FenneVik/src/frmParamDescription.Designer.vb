<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParamDescription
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
		Me.components = New System.ComponentModel.Container()
		Me.C1SplitContainer1 = New C1.Win.C1SplitContainer.C1SplitContainer()
		Me.panDescription = New C1.Win.C1SplitContainer.C1SplitterPanel()
		Me.flxDescription = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.panParams = New C1.Win.C1SplitContainer.C1SplitterPanel()
		Me.flxParams = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.cmParams = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuAddParamsToDescriptons = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDeleteParams = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSetDescriptionID = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDescriptionID = New System.Windows.Forms.ToolStripTextBox()
		Me.grpBox = New System.Windows.Forms.GroupBox()
		Me.cmdFindReplace = New System.Windows.Forms.Button()
		Me.cmdSaveParamsWithoutDescription = New System.Windows.Forms.Button()
		Me.cmdUnlock = New System.Windows.Forms.Button()
		Me.cmdSaveDescription = New System.Windows.Forms.Button()
		Me.cmdCopyDatabase = New System.Windows.Forms.Button()
		Me.cmdImportFromCSV = New System.Windows.Forms.Button()
		Me.cmdAddVersionsFrom_pp = New System.Windows.Forms.Button()
		Me.cmdAddCurrentVersion = New System.Windows.Forms.Button()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.cmDescription = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuDeleteDescription = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuIDToParams = New System.Windows.Forms.ToolStripMenuItem()
		CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.C1SplitContainer1.SuspendLayout()
		Me.panDescription.SuspendLayout()
		CType(Me.flxDescription, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panParams.SuspendLayout()
		CType(Me.flxParams, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.cmParams.SuspendLayout()
		Me.grpBox.SuspendLayout()
		Me.cmDescription.SuspendLayout()
		Me.SuspendLayout()
		'
		'C1SplitContainer1
		'
		Me.C1SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.C1SplitContainer1.AutoSizeElement = C1.Framework.AutoSizeElement.Both
		Me.C1SplitContainer1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer), CType(CType(240,Byte),Integer))
		Me.C1SplitContainer1.CollapsingCueColor = System.Drawing.Color.FromArgb(CType(CType(133,Byte),Integer), CType(CType(133,Byte),Integer), CType(CType(150,Byte),Integer))
		Me.C1SplitContainer1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
		Me.C1SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.C1SplitContainer1.Name = "C1SplitContainer1"
		Me.C1SplitContainer1.Panels.Add(Me.panDescription)
		Me.C1SplitContainer1.Panels.Add(Me.panParams)
		Me.C1SplitContainer1.Size = New System.Drawing.Size(977, 513)
		Me.C1SplitContainer1.TabIndex = 0
		'
		'panDescription
		'
		Me.panDescription.Controls.Add(Me.flxDescription)
		Me.panDescription.Height = 254
		Me.panDescription.Location = New System.Drawing.Point(0, 21)
		Me.panDescription.Name = "panDescription"
		Me.panDescription.Size = New System.Drawing.Size(977, 233)
		Me.panDescription.TabIndex = 0
		Me.panDescription.Text = "Descriptions"
		'
		'flxDescription
		'
		Me.flxDescription.ColumnInfo = "10,1,0,0,0,-1,Columns:"
		Me.flxDescription.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.BeginsWith
		Me.flxDescription.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.flxDescription.ColumnPickerInfo.ShowToolButton = False
		Me.flxDescription.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxDescription.Location = New System.Drawing.Point(0, 0)
		Me.flxDescription.Name = "flxDescription"
		Me.flxDescription.Size = New System.Drawing.Size(977, 233)
		Me.flxDescription.TabIndex = 8
		'
		'panParams
		'
		Me.panParams.Controls.Add(Me.flxParams)
		Me.panParams.Height = 255
		Me.panParams.Location = New System.Drawing.Point(0, 279)
		Me.panParams.Name = "panParams"
		Me.panParams.Size = New System.Drawing.Size(977, 234)
		Me.panParams.TabIndex = 1
		Me.panParams.Text = "Parameters"
		'
		'flxParams
		'
		Me.flxParams.ColumnInfo = "10,1,0,0,0,-1,Columns:"
		Me.flxParams.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.BeginsWith
		Me.flxParams.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.flxParams.ColumnPickerInfo.ShowToolButton = False
		Me.flxParams.Dock = System.Windows.Forms.DockStyle.Fill
		Me.flxParams.Location = New System.Drawing.Point(0, 0)
		Me.flxParams.Name = "flxParams"
		Me.flxParams.Size = New System.Drawing.Size(977, 234)
		Me.flxParams.TabIndex = 9
		'
		'cmParams
		'
		Me.cmParams.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddParamsToDescriptons, Me.mnuDeleteParams, Me.mnuSetDescriptionID})
		Me.cmParams.Name = "cmAdd"
		Me.cmParams.Size = New System.Drawing.Size(236, 70)
		Me.cmParams.Text = "Add"
		'
		'mnuAddParamsToDescriptons
		'
		Me.mnuAddParamsToDescriptons.Name = "mnuAddParamsToDescriptons"
		Me.mnuAddParamsToDescriptons.Size = New System.Drawing.Size(235, 22)
		Me.mnuAddParamsToDescriptons.Text = "Add Parameter to Descriptions"
		'
		'mnuDeleteParams
		'
		Me.mnuDeleteParams.Name = "mnuDeleteParams"
		Me.mnuDeleteParams.Size = New System.Drawing.Size(235, 22)
		Me.mnuDeleteParams.Text = "Delete Parameter"
		'
		'mnuSetDescriptionID
		'
		Me.mnuSetDescriptionID.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDescriptionID})
		Me.mnuSetDescriptionID.Name = "mnuSetDescriptionID"
		Me.mnuSetDescriptionID.Size = New System.Drawing.Size(235, 22)
		Me.mnuSetDescriptionID.Text = "Set Description ID"
		'
		'mnuDescriptionID
		'
		Me.mnuDescriptionID.Name = "mnuDescriptionID"
		Me.mnuDescriptionID.Size = New System.Drawing.Size(180, 23)
		Me.mnuDescriptionID.Text = "0"
		'
		'grpBox
		'
		Me.grpBox.Controls.Add(Me.cmdFindReplace)
		Me.grpBox.Controls.Add(Me.cmdSaveParamsWithoutDescription)
		Me.grpBox.Controls.Add(Me.cmdUnlock)
		Me.grpBox.Controls.Add(Me.cmdSaveDescription)
		Me.grpBox.Controls.Add(Me.cmdCopyDatabase)
		Me.grpBox.Controls.Add(Me.cmdImportFromCSV)
		Me.grpBox.Controls.Add(Me.cmdAddVersionsFrom_pp)
		Me.grpBox.Controls.Add(Me.cmdAddCurrentVersion)
		Me.grpBox.Controls.Add(Me.cmdClose)
		Me.grpBox.Controls.Add(Me.cmdSave)
		Me.grpBox.Dock = System.Windows.Forms.DockStyle.Right
		Me.grpBox.Location = New System.Drawing.Point(983, 0)
		Me.grpBox.Name = "grpBox"
		Me.grpBox.Size = New System.Drawing.Size(178, 513)
		Me.grpBox.TabIndex = 11
		Me.grpBox.TabStop = False
		'
		'cmdFindReplace
		'
		Me.cmdFindReplace.Location = New System.Drawing.Point(15, 253)
		Me.cmdFindReplace.Name = "cmdFindReplace"
		Me.cmdFindReplace.Size = New System.Drawing.Size(150, 25)
		Me.cmdFindReplace.TabIndex = 10
		Me.cmdFindReplace.Text = "Search and Replace"
		Me.cmdFindReplace.UseVisualStyleBackColor = True
		'
		'cmdSaveParamsWithoutDescription
		'
		Me.cmdSaveParamsWithoutDescription.Location = New System.Drawing.Point(15, 132)
		Me.cmdSaveParamsWithoutDescription.Name = "cmdSaveParamsWithoutDescription"
		Me.cmdSaveParamsWithoutDescription.Size = New System.Drawing.Size(150, 25)
		Me.cmdSaveParamsWithoutDescription.TabIndex = 9
		Me.cmdSaveParamsWithoutDescription.Text = "Save w/o Description"
		Me.cmdSaveParamsWithoutDescription.UseVisualStyleBackColor = True
		'
		'cmdUnlock
		'
		Me.cmdUnlock.Location = New System.Drawing.Point(15, 222)
		Me.cmdUnlock.Name = "cmdUnlock"
		Me.cmdUnlock.Size = New System.Drawing.Size(150, 25)
		Me.cmdUnlock.TabIndex = 8
		Me.cmdUnlock.Text = "Unlock Window"
		Me.cmdUnlock.UseVisualStyleBackColor = True
		'
		'cmdSaveDescription
		'
		Me.cmdSaveDescription.Location = New System.Drawing.Point(15, 102)
		Me.cmdSaveDescription.Name = "cmdSaveDescription"
		Me.cmdSaveDescription.Size = New System.Drawing.Size(150, 25)
		Me.cmdSaveDescription.TabIndex = 7
		Me.cmdSaveDescription.Text = "Save Description"
		Me.cmdSaveDescription.UseVisualStyleBackColor = True
		'
		'cmdCopyDatabase
		'
		Me.cmdCopyDatabase.Location = New System.Drawing.Point(15, 162)
		Me.cmdCopyDatabase.Name = "cmdCopyDatabase"
		Me.cmdCopyDatabase.Size = New System.Drawing.Size(150, 25)
		Me.cmdCopyDatabase.TabIndex = 6
		Me.cmdCopyDatabase.Text = "Copy DataBase"
		Me.cmdCopyDatabase.UseVisualStyleBackColor = True
		'
		'cmdImportFromCSV
		'
		Me.cmdImportFromCSV.Location = New System.Drawing.Point(15, 72)
		Me.cmdImportFromCSV.Name = "cmdImportFromCSV"
		Me.cmdImportFromCSV.Size = New System.Drawing.Size(150, 25)
		Me.cmdImportFromCSV.TabIndex = 5
		Me.cmdImportFromCSV.Text = "Import CSV Description"
		Me.cmdImportFromCSV.UseVisualStyleBackColor = True
		'
		'cmdAddVersionsFrom_pp
		'
		Me.cmdAddVersionsFrom_pp.Location = New System.Drawing.Point(15, 42)
		Me.cmdAddVersionsFrom_pp.Name = "cmdAddVersionsFrom_pp"
		Me.cmdAddVersionsFrom_pp.Size = New System.Drawing.Size(150, 25)
		Me.cmdAddVersionsFrom_pp.TabIndex = 4
		Me.cmdAddVersionsFrom_pp.Text = "Add _pp Files"
		Me.cmdAddVersionsFrom_pp.UseVisualStyleBackColor = True
		'
		'cmdAddCurrentVersion
		'
		Me.cmdAddCurrentVersion.Location = New System.Drawing.Point(15, 12)
		Me.cmdAddCurrentVersion.Name = "cmdAddCurrentVersion"
		Me.cmdAddCurrentVersion.Size = New System.Drawing.Size(150, 25)
		Me.cmdAddCurrentVersion.TabIndex = 3
		Me.cmdAddCurrentVersion.Text = "Add Current Version"
		Me.cmdAddCurrentVersion.UseVisualStyleBackColor = True
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(16, 283)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(150, 25)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = True
		'
		'cmdSave
		'
		Me.cmdSave.Enabled = False
		Me.cmdSave.Location = New System.Drawing.Point(15, 192)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(150, 25)
		Me.cmdSave.TabIndex = 0
		Me.cmdSave.Text = "Save Database"
		Me.cmdSave.UseVisualStyleBackColor = True
		'
		'cmDescription
		'
		Me.cmDescription.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDeleteDescription, Me.mnuIDToParams})
		Me.cmDescription.Name = "cmsDescription"
		Me.cmDescription.Size = New System.Drawing.Size(290, 70)
		'
		'mnuDeleteDescription
		'
		Me.mnuDeleteDescription.Name = "mnuDeleteDescription"
		Me.mnuDeleteDescription.Size = New System.Drawing.Size(289, 22)
		Me.mnuDeleteDescription.Text = "Delete Description"
		'
		'mnuIDToParams
		'
		Me.mnuIDToParams.Name = "mnuIDToParams"
		Me.mnuIDToParams.Size = New System.Drawing.Size(289, 22)
		Me.mnuIDToParams.Text = "Set Description ID to selected Parameters"
		'
		'frmParamDescription
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1161, 513)
		Me.Controls.Add(Me.grpBox)
		Me.Controls.Add(Me.C1SplitContainer1)
		Me.KeyPreview = True
		Me.Name = "frmParamDescription"
		Me.Text = "Parameter Descriptions"
		CType(Me.C1SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.C1SplitContainer1.ResumeLayout(False)
		Me.panDescription.ResumeLayout(False)
		CType(Me.flxDescription, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panParams.ResumeLayout(False)
		CType(Me.flxParams, System.ComponentModel.ISupportInitialize).EndInit()
		Me.cmParams.ResumeLayout(False)
		Me.grpBox.ResumeLayout(False)
		Me.cmDescription.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents C1SplitContainer1 As C1.Win.C1SplitContainer.C1SplitContainer
    Friend WithEvents panDescription As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents panParams As C1.Win.C1SplitContainer.C1SplitterPanel
    Friend WithEvents flxDescription As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxParams As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents grpBox As System.Windows.Forms.GroupBox
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmParams As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuAddParamsToDescriptons As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDeleteParams As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmdAddCurrentVersion As System.Windows.Forms.Button
	Friend WithEvents cmdAddVersionsFrom_pp As System.Windows.Forms.Button
	Friend WithEvents cmdImportFromCSV As System.Windows.Forms.Button
	Friend WithEvents cmDescription As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mnuDeleteDescription As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmdCopyDatabase As System.Windows.Forms.Button
	Friend WithEvents cmdSaveDescription As System.Windows.Forms.Button
	Friend WithEvents cmdUnlock As System.Windows.Forms.Button
	Friend WithEvents mnuSetDescriptionID As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuDescriptionID As System.Windows.Forms.ToolStripTextBox
	Friend WithEvents cmdSaveParamsWithoutDescription As System.Windows.Forms.Button
	Friend WithEvents cmdFindReplace As Button
	Friend WithEvents mnuIDToParams As ToolStripMenuItem
End Class
