<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectUDP
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdChangeConnection As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdRescan As System.Windows.Forms.Button
	Public WithEvents fraButtons As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectUDP))
        Me.fraButtons = New System.Windows.Forms.Panel
        Me.cmdChangeConnection = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdRescan = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.FlxGrd = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.fraButtons.SuspendLayout()
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraButtons
        '
        Me.fraButtons.BackColor = System.Drawing.SystemColors.Control
        Me.fraButtons.Controls.Add(Me.cmdChangeConnection)
        Me.fraButtons.Controls.Add(Me.cmdCancel)
        Me.fraButtons.Controls.Add(Me.cmdRescan)
        Me.fraButtons.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraButtons.Location = New System.Drawing.Point(80, 431)
        Me.fraButtons.Name = "fraButtons"
        Me.fraButtons.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraButtons.Size = New System.Drawing.Size(323, 30)
        Me.fraButtons.TabIndex = 1
        '
        'cmdChangeConnection
        '
        Me.cmdChangeConnection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdChangeConnection.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChangeConnection.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChangeConnection.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdChangeConnection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChangeConnection.Location = New System.Drawing.Point(2, 5)
        Me.cmdChangeConnection.Name = "cmdChangeConnection"
        Me.cmdChangeConnection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChangeConnection.Size = New System.Drawing.Size(100, 21)
        Me.cmdChangeConnection.TabIndex = 4
        Me.cmdChangeConnection.Text = "Connect"
        Me.cmdChangeConnection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdChangeConnection.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(216, 5)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(100, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Close"
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdRescan
        '
        Me.cmdRescan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdRescan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRescan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRescan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRescan.Location = New System.Drawing.Point(108, 5)
        Me.cmdRescan.Name = "cmdRescan"
        Me.cmdRescan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRescan.Size = New System.Drawing.Size(100, 21)
        Me.cmdRescan.TabIndex = 2
        Me.cmdRescan.Text = "Rescan"
        Me.cmdRescan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.cmdRescan.UseVisualStyleBackColor = False
        '
        'FlxGrd
        '
        Me.FlxGrd.ColumnInfo = "0,0,0,0,0,-1,Columns:"
        Me.FlxGrd.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlxGrd.Location = New System.Drawing.Point(0, 0)
        Me.FlxGrd.Name = "FlxGrd"
        Me.FlxGrd.Rows.Count = 1
        Me.FlxGrd.Rows.DefaultSize = 19
        Me.FlxGrd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.FlxGrd.Size = New System.Drawing.Size(477, 425)
        Me.FlxGrd.TabIndex = 2
        '
        'frmConnectUDP
        '
        Me.AcceptButton = Me.cmdChangeConnection
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(477, 473)
        Me.Controls.Add(Me.FlxGrd)
        Me.Controls.Add(Me.fraButtons)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpProvider1.SetHelpKeyword(Me, "15130")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(131, 157)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectUDP"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "UDP Devices On Network"
        Me.fraButtons.ResumeLayout(False)
        CType(Me.FlxGrd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
#End Region 
End Class
