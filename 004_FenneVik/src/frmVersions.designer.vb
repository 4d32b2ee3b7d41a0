<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersions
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
	Public WithEvents ImageList As System.Windows.Forms.ImageList
	Public WithEvents lblFileName As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersions))
		Dim Column1 As C1.Win.TreeView.C1TreeColumn = New C1.Win.TreeView.C1TreeColumn()
		Me.oPopUp = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.MenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.MenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
		Me.fraButtons = New System.Windows.Forms.Panel()
		Me.cmdOk = New C1.Win.C1Input.C1SplitButton()
		Me.txtSearchVersion = New System.Windows.Forms.TextBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
		Me.lblFileName = New System.Windows.Forms.Label()
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
		Me._optSort_1 = New System.Windows.Forms.RadioButton()
		Me._optSort_0 = New System.Windows.Forms.RadioButton()
		Me.fraOption = New System.Windows.Forms.Panel()
		Me.fraOptSort = New System.Windows.Forms.GroupBox()
		Me.chkOption = New System.Windows.Forms.CheckBox()
		Me.treeVersion = New C1.Win.TreeView.C1TreeView()
		Me.optSort = New RadioButtonArray()
		Me.oPopUp.SuspendLayout()
		Me.fraButtons.SuspendLayout()
		CType(Me.cmdOk,System.ComponentModel.ISupportInitialize).BeginInit
		Me.fraOption.SuspendLayout()
		Me.fraOptSort.SuspendLayout()
		CType(Me.treeVersion,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SuspendLayout
		'
		'oPopUp
		'
		Me.oPopUp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemCopy, Me.MenuItemDelete})
		Me.oPopUp.Name = "oPopUp"
		Me.oPopUp.Size = New System.Drawing.Size(108, 48)
		'
		'MenuItemCopy
		'
		Me.MenuItemCopy.Image = CType(resources.GetObject("MenuItemCopy.Image"),System.Drawing.Image)
		Me.MenuItemCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.MenuItemCopy.Name = "MenuItemCopy"
		Me.MenuItemCopy.Size = New System.Drawing.Size(107, 22)
		Me.MenuItemCopy.Text = "Copy"
		'
		'MenuItemDelete
		'
		Me.MenuItemDelete.Image = CType(resources.GetObject("MenuItemDelete.Image"),System.Drawing.Image)
		Me.MenuItemDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.MenuItemDelete.Name = "MenuItemDelete"
		Me.MenuItemDelete.Size = New System.Drawing.Size(107, 22)
		Me.MenuItemDelete.Text = "Delete"
		'
		'fraButtons
		'
		Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
		Me.fraButtons.Controls.Add(Me.cmdOk)
		Me.fraButtons.Controls.Add(Me.txtSearchVersion)
		Me.fraButtons.Controls.Add(Me.cmdCancel)
		Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraButtons.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraButtons.Location = New System.Drawing.Point(0, 372)
		Me.fraButtons.Name = "fraButtons"
		Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraButtons.Size = New System.Drawing.Size(303, 42)
		Me.fraButtons.TabIndex = 2
		Me.fraButtons.Text = "Frame1"
		'
		'cmdOk
		'
		Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top  _
  Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.cmdOk.Location = New System.Drawing.Point(115, 10)
		Me.cmdOk.Name = "cmdOk"
		Me.cmdOk.Size = New System.Drawing.Size(85, 21)
		Me.cmdOk.TabIndex = 6
		Me.cmdOk.Text = "Ok"
		Me.cmdOk.UseVisualStyleBackColor = true
		Me.cmdOk.UseVisualStyleForeColor = true
		'
		'txtSearchVersion
		'
		Me.txtSearchVersion.Location = New System.Drawing.Point(8, 10)
		Me.txtSearchVersion.Name = "txtSearchVersion"
		Me.txtSearchVersion.Size = New System.Drawing.Size(96, 20)
		Me.txtSearchVersion.TabIndex = 5
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top  _
  Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(206, 10)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(85, 21)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Abbruch"
		Me.cmdCancel.UseVisualStyleBackColor = false
		'
		'ImageList
		'
		Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"),System.Windows.Forms.ImageListStreamer)
		Me.ImageList.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
		Me.ImageList.Images.SetKeyName(0, "")
		Me.ImageList.Images.SetKeyName(1, "File")
		Me.ImageList.Images.SetKeyName(2, "FolderClosed")
		Me.ImageList.Images.SetKeyName(3, "FolderOpen")
		Me.ImageList.Images.SetKeyName(4, "")
		Me.ImageList.Images.SetKeyName(5, "")
		'
		'lblFileName
		'
		Me.lblFileName.AutoSize = true
		Me.lblFileName.BackColor = System.Drawing.SystemColors.Control
		Me.lblFileName.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFileName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFileName.Location = New System.Drawing.Point(5, 275)
		Me.lblFileName.Name = "lblFileName"
		Me.lblFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFileName.Size = New System.Drawing.Size(29, 13)
		Me.lblFileName.TabIndex = 1
		Me.lblFileName.Text = "File: "
		Me.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'_optSort_1
		'
		Me._optSort_1.AutoSize = true
		Me._optSort_1.BackColor = System.Drawing.SystemColors.Control
		Me._optSort_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSort_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSort.SetIndex(Me._optSort_1, Nothing)
		Me._optSort_1.Location = New System.Drawing.Point(11, 46)
		Me._optSort_1.Name = "_optSort_1"
		Me._optSort_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSort_1.Size = New System.Drawing.Size(177, 17)
		Me._optSort_1.TabIndex = 14
		Me._optSort_1.TabStop = true
		Me._optSort_1.Text = "Sortierung nach Kundennummer"
		Me._optSort_1.UseVisualStyleBackColor = false
		'
		'_optSort_0
		'
		Me._optSort_0.AutoSize = true
		Me._optSort_0.BackColor = System.Drawing.SystemColors.Control
		Me._optSort_0.Checked = true
		Me._optSort_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optSort_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optSort.SetIndex(Me._optSort_0, Nothing)
		Me._optSort_0.Location = New System.Drawing.Point(11, 23)
		Me._optSort_0.Name = "_optSort_0"
		Me._optSort_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optSort_0.Size = New System.Drawing.Size(158, 17)
		Me._optSort_0.TabIndex = 13
		Me._optSort_0.TabStop = true
		Me._optSort_0.Text = "Sortierung nach Steuergerät"
		Me._optSort_0.UseVisualStyleBackColor = false
		'
		'fraOption
		'
		Me.fraOption.Controls.Add(Me.fraOptSort)
		Me.fraOption.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.fraOption.Location = New System.Drawing.Point(0, 297)
		Me.fraOption.Name = "fraOption"
		Me.fraOption.Size = New System.Drawing.Size(303, 75)
		Me.fraOption.TabIndex = 7
		'
		'fraOptSort
		'
		Me.fraOptSort.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.fraOptSort.Controls.Add(Me._optSort_1)
		Me.fraOptSort.Controls.Add(Me._optSort_0)
		Me.fraOptSort.Controls.Add(Me.chkOption)
		Me.fraOptSort.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.fraOptSort.Location = New System.Drawing.Point(0, 4)
		Me.fraOptSort.Name = "fraOptSort"
		Me.fraOptSort.Size = New System.Drawing.Size(303, 71)
		Me.fraOptSort.TabIndex = 10
		Me.fraOptSort.TabStop = false
		Me.fraOptSort.Text = "                   "
		'
		'chkOption
		'
		Me.chkOption.AutoSize = true
		Me.chkOption.BackColor = System.Drawing.SystemColors.Control
		Me.chkOption.Checked = true
		Me.chkOption.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkOption.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOption.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOption.Location = New System.Drawing.Point(11, 0)
		Me.chkOption.Name = "chkOption"
		Me.chkOption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOption.Size = New System.Drawing.Size(123, 17)
		Me.chkOption.TabIndex = 12
		Me.chkOption.Text = "zeige Kundennamen"
		Me.chkOption.UseVisualStyleBackColor = false
		'
		'treeVersion
		'
		Me.treeVersion.BackColor = System.Drawing.SystemColors.Window
		Me.treeVersion.ButtonImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.treeVersion.ButtonImageList.ImageSize = New System.Drawing.Size(16, 16)
		Me.treeVersion.CheckImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
		Me.treeVersion.CheckImageList.ImageSize = New System.Drawing.Size(16, 16)
		Column1.HeaderText = Nothing
		Column1.Name = "Column1"
		Column1.Styles.Default.BackColor = System.Drawing.SystemColors.Window
		Column1.Styles.UnfocusedSelected.BackColor = System.Drawing.SystemColors.Highlight
		Me.treeVersion.Columns.Add(Column1)
		Me.treeVersion.ImageList = Me.ImageList
		Me.treeVersion.Location = New System.Drawing.Point(8, 12)
		Me.treeVersion.Name = "treeVersion"
		Me.treeVersion.ShowColumnHeaders = false
		Me.treeVersion.Size = New System.Drawing.Size(288, 260)
		Me.treeVersion.Styles.Default.BackColor = System.Drawing.SystemColors.Window
		Me.treeVersion.Styles.UnfocusedSelected.BackColor = System.Drawing.SystemColors.Highlight
		Me.treeVersion.TabIndex = 0
		'
		'frmVersions
		'
		Me.AllowDrop = true
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(303, 414)
		Me.Controls.Add(Me.treeVersion)
		Me.Controls.Add(Me.fraOption)
		Me.Controls.Add(Me.lblFileName)
		Me.Controls.Add(Me.fraButtons)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.DoubleBuffered = true
		Me.HelpProvider1.SetHelpKeyword(Me, "15020")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.KeyPreview = true
		Me.Location = New System.Drawing.Point(143, 204)
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.MinimumSize = New System.Drawing.Size(259, 370)
		Me.Name = "frmVersions"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, true)
		Me.ShowInTaskbar = false
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Versionsauswahl"
		Me.oPopUp.ResumeLayout(false)
		Me.fraButtons.ResumeLayout(false)
		Me.fraButtons.PerformLayout
		CType(Me.cmdOk,System.ComponentModel.ISupportInitialize).EndInit
		Me.fraOption.ResumeLayout(false)
		Me.fraOptSort.ResumeLayout(false)
		Me.fraOptSort.PerformLayout
		CType(Me.treeVersion,System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents oPopUp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDelete As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents optSort As FenneVik.RadioButtonArray
	Friend WithEvents fraOption As System.Windows.Forms.Panel
    Friend WithEvents fraOptSort As System.Windows.Forms.GroupBox
    Public WithEvents _optSort_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optSort_0 As System.Windows.Forms.RadioButton
    Public WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents treeVersion As C1.Win.TreeView.C1TreeView
    Friend WithEvents txtSearchVersion As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As C1.Win.C1Input.C1SplitButton
#End Region 
End Class
