<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnect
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
	Public WithEvents cmdChangeConnection As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdRescan As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnect))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraButtons = New System.Windows.Forms.Panel
		Me.cmdChangeConnection = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdRescan = New System.Windows.Forms.Button
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.fraButtons.SuspendLayout()
		CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.fraButtons.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
		Me.fraButtons.Controls.Add(cmdChangeConnection)
		Me.fraButtons.Controls.Add(cmdCancel)
		Me.fraButtons.Controls.Add(cmdRescan)
		Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
		Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraButtons.Location = New System.Drawing.Point(109, 447)
		Me.fraButtons.Name = "fraButtons"
		Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraButtons.Size = New System.Drawing.Size(321, 37)
		Me.fraButtons.TabIndex = 1
		Me.cmdChangeConnection.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChangeConnection.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChangeConnection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChangeConnection.Location = New System.Drawing.Point(3, 9)
		Me.cmdChangeConnection.Name = "cmdChangeConnection"
		Me.cmdChangeConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChangeConnection.Size = New System.Drawing.Size(100, 21)
		Me.cmdChangeConnection.TabIndex = 4
		Me.cmdChangeConnection.Text = "Connect"
		Me.cmdChangeConnection.UseVisualStyleBackColor = False
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(219, 9)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(100, 21)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "Close"
		Me.cmdCancel.UseVisualStyleBackColor = False
		Me.cmdRescan.BackColor = System.Drawing.SystemColors.Control
		Me.cmdRescan.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRescan.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRescan.Location = New System.Drawing.Point(111, 9)
		Me.cmdRescan.Name = "cmdRescan"
		Me.cmdRescan.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRescan.Size = New System.Drawing.Size(100, 21)
		Me.cmdRescan.TabIndex = 2
		Me.cmdRescan.Text = "Rescan"
		Me.cmdRescan.UseVisualStyleBackColor = False
		Me.FlxGrd.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		Me.FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
		Me.FlxGrd.ColumnInfo = "0,0,0,0,0,-1,Columns:"
		Me.FlxGrd.ColumnPickerInfo.SearchMode = C1.Win.C1FlexGrid.ColumnPickerSearchMode.Contains
		Me.FlxGrd.ColumnPickerInfo.ShowColumnMenuItem = False
		Me.FlxGrd.ColumnPickerInfo.ShowToolButton = False
		Me.FlxGrd.ExtendLastCol = True
		Me.FlxGrd.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
		Me.FlxGrd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FlxGrd.Location = New System.Drawing.Point(0, 0)
		Me.FlxGrd.Name = "FlxGrd"
		Me.FlxGrd.Rows.Count = 1
		Me.FlxGrd.Rows.DefaultSize = 19
		Me.FlxGrd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.FlxGrd.Size = New System.Drawing.Size(528, 446)
		Me.FlxGrd.StyleInfo = resources.GetString("FlxGrd.StyleInfo")
		Me.FlxGrd.TabIndex = 8
		Me.FlxGrd.Tag = "1"
		Me.AcceptButton = Me.cmdChangeConnection
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(528, 483)
		Me.Controls.Add(FlxGrd)
		Me.Controls.Add(fraButtons)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpProvider1.SetHelpKeyword(Me, "15130")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(131, 157)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(354, 334)
		Me.Name = "frmConnect"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "CAN Devices On Network"
		Me.fraButtons.ResumeLayout(False)
		CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
#End Region 
End Class
