<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmConfigBitCollection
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
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents tmrBitCollection As System.Windows.Forms.Timer
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmbCollectionNum As System.Windows.Forms.ComboBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfigBitCollection))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdPrint = New System.Windows.Forms.Button()
        Me.tmrBitCollection = New System.Windows.Forms.Timer(components)
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmbCollectionNum = New System.Windows.Forms.ComboBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.FlxBitNum = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.FlxParameterToBits = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fraBitCollValue = New System.Windows.Forms.Panel()
        Me.panBitCollValue = New FenneVik.Label3D()
        Me.panCollection = New FenneVik.Label3D()
        Me.Label3 = New FenneVik.LabelArray()
        CType(Me.FlxBitNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlxParameterToBits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraBitCollValue.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(513, 253)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(83, 21)
        Me.cmdPrint.TabIndex = 2
        Me.cmdPrint.Text = "Print"
        Me.cmdPrint.UseVisualStyleBackColor = False
        '
        'tmrBitCollection
        '
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(602, 253)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(83, 21)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmbCollectionNum
        '
        Me.cmbCollectionNum.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCollectionNum.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbCollectionNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCollectionNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbCollectionNum.Location = New System.Drawing.Point(8, 19)
        Me.cmbCollectionNum.Name = "cmbCollectionNum"
        Me.cmbCollectionNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbCollectionNum.Size = New System.Drawing.Size(146, 21)
        Me.cmbCollectionNum.TabIndex = 0
        '
        'FlxBitNum
        '
        Me.FlxBitNum.BackColor = System.Drawing.SystemColors.Control
        Me.FlxBitNum.ColumnInfo = "21,0,0,0,0,95,Columns:"
        Me.FlxBitNum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxBitNum.Location = New System.Drawing.Point(150, 8)
        Me.FlxBitNum.Name = "FlxBitNum"
        Me.FlxBitNum.Rows.Count = 2
        Me.FlxBitNum.Rows.DefaultSize = 19
        Me.FlxBitNum.Rows.Fixed = 0
        Me.FlxBitNum.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxBitNum.Size = New System.Drawing.Size(380, 44)
        Me.FlxBitNum.StyleInfo = resources.GetString("FlxBitNum.StyleInfo")
        Me.FlxBitNum.TabIndex = 0
        Me.FlxBitNum.TabStop = False
        '
        'FlxParameterToBits
        '
        Me.FlxParameterToBits.BackColor = System.Drawing.SystemColors.Control
        Me.FlxParameterToBits.ColumnInfo = "10,0,0,0,0,95,Columns:"
        Me.FlxParameterToBits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FlxParameterToBits.Location = New System.Drawing.Point(8, 53)
        Me.FlxParameterToBits.Name = "FlxParameterToBits"
        Me.FlxParameterToBits.Rows.Count = 11
        Me.FlxParameterToBits.Rows.DefaultSize = 19
        Me.FlxParameterToBits.Rows.Fixed = 0
        Me.FlxParameterToBits.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.FlxParameterToBits.Size = New System.Drawing.Size(677, 195)
        Me.FlxParameterToBits.StyleInfo = resources.GetString("FlxParameterToBits.StyleInfo")
        Me.FlxParameterToBits.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me.Label2, Nothing)
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(33, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "="
        '
        'fraBitCollValue
        '
        Me.fraBitCollValue.BackColor = System.Drawing.SystemColors.Control
        Me.fraBitCollValue.Controls.Add(Me.panBitCollValue)
        Me.fraBitCollValue.Controls.Add(Me.Label2)
        Me.fraBitCollValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraBitCollValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBitCollValue.Location = New System.Drawing.Point(538, 14)
        Me.fraBitCollValue.Name = "fraBitCollValue"
        Me.fraBitCollValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBitCollValue.Size = New System.Drawing.Size(102, 33)
        Me.fraBitCollValue.TabIndex = 0
        '
        'panBitCollValue
        '
        Me.panBitCollValue.BackColor = System.Drawing.SystemColors.Control
        Me.panBitCollValue.BorderSize = 2
        Me.panBitCollValue.BottomColor = System.Drawing.SystemColors.Control
        Me.panBitCollValue.BottomEdgeColor = System.Drawing.Color.Black
        Me.panBitCollValue.Caption = "0000 hex"
        Me.panBitCollValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.panBitCollValue.DrawGradient = False
        Me.panBitCollValue.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panBitCollValue.Location = New System.Drawing.Point(25, 5)
        Me.panBitCollValue.Name = "panBitCollValue"
        Me.panBitCollValue.Roundness = 0
        Me.panBitCollValue.Size = New System.Drawing.Size(69, 21)
        Me.panBitCollValue.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panBitCollValue.TabIndex = 0
        Me.panBitCollValue.TabStop = False
        Me.panBitCollValue.TextColor = System.Drawing.SystemColors.ControlText
        Me.panBitCollValue.TopColor = System.Drawing.SystemColors.Window
        Me.panBitCollValue.TopEdgeColor = System.Drawing.Color.White
        '
        'panCollection
        '
        Me.panCollection.BackColor = System.Drawing.SystemColors.Control
        Me.panCollection.BorderSize = 2
        Me.panCollection.BottomColor = System.Drawing.SystemColors.Control
        Me.panCollection.BottomEdgeColor = System.Drawing.SystemColors.ControlDark
        Me.panCollection.Caption = "53"
        Me.panCollection.Cursor = System.Windows.Forms.Cursors.Default
        Me.panCollection.DrawGradient = False
        Me.panCollection.Line_Alignment = System.Drawing.StringAlignment.Center
        Me.panCollection.Location = New System.Drawing.Point(8, 19)
        Me.panCollection.Name = "panCollection"
        Me.panCollection.Roundness = 0
        Me.panCollection.Size = New System.Drawing.Size(146, 21)
        Me.panCollection.String_Alignment = System.Drawing.StringAlignment.Center
        Me.panCollection.TabIndex = 152
        Me.panCollection.TextColor = System.Drawing.SystemColors.ControlText
        Me.panCollection.TopColor = System.Drawing.SystemColors.Window
        Me.panCollection.TopEdgeColor = System.Drawing.Color.White
        '
        'frmConfigBitCollection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(694, 282)
        Me.Controls.Add(Me.cmbCollectionNum)
        Me.Controls.Add(Me.FlxParameterToBits)
        Me.Controls.Add(Me.fraBitCollValue)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.panCollection)
        Me.Controls.Add(Me.FlxBitNum)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpProvider1.SetHelpKeyword(Me, "16080")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigBitCollection"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Konfiguration der Bit-Kollektion"
        CType(Me.FlxBitNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlxParameterToBits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraBitCollValue.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents panCollection As FenneVik.Label3D
    Friend WithEvents Label3 As FenneVik.LabelArray
    Friend WithEvents FlxBitNum As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents FlxParameterToBits As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents panBitCollValue As FenneVik.Label3D
    Public WithEvents fraBitCollValue As System.Windows.Forms.Panel
#End Region
End Class
