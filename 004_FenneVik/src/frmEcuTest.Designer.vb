<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEcuTest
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
    Me.mbrMain = New System.Windows.Forms.ToolStrip()
    Me.btnNew = New System.Windows.Forms.ToolStripButton()
    Me.btnOpen = New System.Windows.Forms.ToolStripButton()
    Me.btnSave = New System.Windows.Forms.ToolStripButton()
    Me.btnSaveAs = New System.Windows.Forms.ToolStripButton()
    Me.btnRun = New System.Windows.Forms.ToolStripButton()
    Me.btnStep = New System.Windows.Forms.ToolStripButton()
    Me.btnStop = New System.Windows.Forms.ToolStripButton()
    Me.btnBreakpoint = New System.Windows.Forms.ToolStripButton()
    Me.btnSearchText = New System.Windows.Forms.ToolStripTextBox()
    Me.btnSearch = New System.Windows.Forms.ToolStripButton()
    Me.btnFindReplace = New System.Windows.Forms.ToolStripButton()
    Me.staEcuTest = New System.Windows.Forms.StatusStrip()
    Me.Info = New System.Windows.Forms.ToolStripStatusLabel()
    Me.splEcuTest = New System.Windows.Forms.SplitContainer()
    Me.Scintilla = New ScintillaNET.Scintilla()
    Me.tabEcuTest = New System.Windows.Forms.TabControl()
    Me.tpDebugLog = New System.Windows.Forms.TabPage()
    Me.FlxGrdDebugLog = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.tpTestCases = New System.Windows.Forms.TabPage()
    Me.FlxGrdTestCases = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.tpWatch = New System.Windows.Forms.TabPage()
    Me.FlxGrdWatch = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.mbrMain.SuspendLayout()
    Me.staEcuTest.SuspendLayout()
    Me.splEcuTest.Panel1.SuspendLayout()
    Me.splEcuTest.Panel2.SuspendLayout()
    Me.splEcuTest.SuspendLayout()
    Me.tabEcuTest.SuspendLayout()
    CType(Me.FlxGrdDebugLog, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FlxGrdTestCases, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FlxGrdWatch, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'mbrMain
    '
    Me.mbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.btnSave, Me.btnSaveAs, Me.btnRun, Me.btnStep, Me.btnStop, Me.btnBreakpoint, Me.btnSearchText, Me.btnSearch, Me.btnFindReplace})
    Me.mbrMain.Location = New System.Drawing.Point(0, 0)
    Me.mbrMain.Name = "mbrMain"
    Me.mbrMain.Size = New System.Drawing.Size(784, 25)
    Me.mbrMain.TabIndex = 0
    '
    'btnNew
    '
    Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnNew.Name = "btnNew"
    Me.btnNew.Text = "New"
    '
    'btnOpen
    '
    Me.btnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnOpen.Name = "btnOpen"
    Me.btnOpen.Text = "Open"
    '
    'btnSave
    '
    Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Text = "Save"
    '
    'btnSaveAs
    '
    Me.btnSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnSaveAs.Name = "btnSaveAs"
    Me.btnSaveAs.Text = "Save as"
    '
    'btnRun
    '
    Me.btnRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnRun.Name = "btnRun"
    Me.btnRun.Text = "Run"
    '
    'btnStep
    '
    Me.btnStep.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnStep.Name = "btnStep"
    Me.btnStep.Text = "Step"
    '
    'btnStop
    '
    Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnStop.Enabled = False
    Me.btnStop.Name = "btnStop"
    Me.btnStop.Text = "Stop"
    '
    'btnBreakpoint
    '
    Me.btnBreakpoint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnBreakpoint.Name = "btnBreakpoint"
    Me.btnBreakpoint.Text = "Breakpoint"
    '
    'btnSearchText
    '
    Me.btnSearchText.Name = "btnSearchText"
    Me.btnSearchText.Size = New System.Drawing.Size(150, 25)
    '
    'btnSearch
    '
    Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnSearch.Name = "btnSearch"
    Me.btnSearch.Text = "Find next"
    '
    'btnFindReplace
    '
    Me.btnFindReplace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.btnFindReplace.Name = "btnFindReplace"
    Me.btnFindReplace.Text = "Replace..."
    '
    'staEcuTest
    '
    Me.staEcuTest.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Info})
    Me.staEcuTest.Location = New System.Drawing.Point(0, 539)
    Me.staEcuTest.Name = "staEcuTest"
    Me.staEcuTest.Size = New System.Drawing.Size(784, 22)
    Me.staEcuTest.TabIndex = 2
    '
    'Info
    '
    Me.Info.Name = "Info"
    Me.Info.Spring = True
    Me.Info.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'splEcuTest
    '
    Me.splEcuTest.Dock = System.Windows.Forms.DockStyle.Fill
    Me.splEcuTest.Location = New System.Drawing.Point(0, 25)
    Me.splEcuTest.Name = "splEcuTest"
    Me.splEcuTest.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.splEcuTest.Panel1.Controls.Add(Me.Scintilla)
    Me.splEcuTest.Panel2.Controls.Add(Me.tabEcuTest)
    Me.splEcuTest.Size = New System.Drawing.Size(784, 514)
    Me.splEcuTest.SplitterDistance = 330
    Me.splEcuTest.TabIndex = 1
    '
    'Scintilla
    '
    Me.Scintilla.AcceptsTab = True
    Me.Scintilla.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Scintilla.Font = New System.Drawing.Font("Courier New", 9.75!)
    Me.Scintilla.HideSelection = False
    Me.Scintilla.Name = "Scintilla"
    Me.Scintilla.TabIndex = 0
    Me.Scintilla.WordWrap = False
    '
    'tabEcuTest
    '
    Me.tabEcuTest.Controls.Add(Me.tpDebugLog)
    Me.tabEcuTest.Controls.Add(Me.tpTestCases)
    Me.tabEcuTest.Controls.Add(Me.tpWatch)
    Me.tabEcuTest.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tabEcuTest.Name = "tabEcuTest"
    Me.tabEcuTest.SelectedIndex = 0
    Me.tabEcuTest.TabIndex = 0
    '
    'tpDebugLog
    '
    Me.tpDebugLog.Controls.Add(Me.FlxGrdDebugLog)
    Me.tpDebugLog.Name = "tpDebugLog"
    Me.tpDebugLog.Text = "Log"
    '
    'FlxGrdDebugLog
    '
    Me.FlxGrdDebugLog.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FlxGrdDebugLog.Name = "FlxGrdDebugLog"
    Me.FlxGrdDebugLog.Rows.DefaultSize = 19
    Me.FlxGrdDebugLog.TabIndex = 0
    '
    'tpTestCases
    '
    Me.tpTestCases.Controls.Add(Me.FlxGrdTestCases)
    Me.tpTestCases.Name = "tpTestCases"
    Me.tpTestCases.Text = "Test cases"
    '
    'FlxGrdTestCases
    '
    Me.FlxGrdTestCases.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FlxGrdTestCases.Name = "FlxGrdTestCases"
    Me.FlxGrdTestCases.Rows.DefaultSize = 19
    Me.FlxGrdTestCases.TabIndex = 0
    '
    'tpWatch
    '
    Me.tpWatch.Controls.Add(Me.FlxGrdWatch)
    Me.tpWatch.Name = "tpWatch"
    Me.tpWatch.Text = "Watch"
    '
    'FlxGrdWatch
    '
    Me.FlxGrdWatch.Dock = System.Windows.Forms.DockStyle.Fill
    Me.FlxGrdWatch.Name = "FlxGrdWatch"
    Me.FlxGrdWatch.Rows.DefaultSize = 19
    Me.FlxGrdWatch.TabIndex = 0
    '
    'frmEcuTest
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(784, 561)
    Me.Controls.Add(Me.splEcuTest)
    Me.Controls.Add(Me.staEcuTest)
    Me.Controls.Add(Me.mbrMain)
    Me.KeyPreview = True
    Me.Name = "frmEcuTest"
    Me.Text = "ECU-Test"
    Me.mbrMain.ResumeLayout(False)
    Me.mbrMain.PerformLayout()
    Me.staEcuTest.ResumeLayout(False)
    Me.staEcuTest.PerformLayout()
    Me.splEcuTest.Panel1.ResumeLayout(False)
    Me.splEcuTest.Panel2.ResumeLayout(False)
    Me.splEcuTest.ResumeLayout(False)
    Me.tabEcuTest.ResumeLayout(False)
    CType(Me.FlxGrdDebugLog, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FlxGrdTestCases, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FlxGrdWatch, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents mbrMain As System.Windows.Forms.ToolStrip
  Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnSaveAs As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnRun As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnStep As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnStop As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnBreakpoint As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnSearchText As System.Windows.Forms.ToolStripTextBox
  Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
  Friend WithEvents btnFindReplace As System.Windows.Forms.ToolStripButton
  Friend WithEvents staEcuTest As System.Windows.Forms.StatusStrip
  Friend WithEvents Info As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents splEcuTest As System.Windows.Forms.SplitContainer
  Friend WithEvents Scintilla As ScintillaNET.Scintilla
  Friend WithEvents tabEcuTest As System.Windows.Forms.TabControl
  Friend WithEvents tpDebugLog As System.Windows.Forms.TabPage
  Friend WithEvents FlxGrdDebugLog As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents tpTestCases As System.Windows.Forms.TabPage
  Friend WithEvents FlxGrdTestCases As C1.Win.C1FlexGrid.C1FlexGrid
  Friend WithEvents tpWatch As System.Windows.Forms.TabPage
  Friend WithEvents FlxGrdWatch As C1.Win.C1FlexGrid.C1FlexGrid
End Class
