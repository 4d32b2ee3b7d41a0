<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UserDropDown
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        FlowLayoutPanel1 = New Windows.Forms.FlowLayoutPanel()
        cmdUp = New Windows.Forms.Button()
        txtValue = New C1.Win.C1Input.C1TextBox()
        cmdDown = New Windows.Forms.Button()
        FlowLayoutPanel1.SuspendLayout()
        CType(txtValue, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' FlowLayoutPanel1
        ' 
        FlowLayoutPanel1.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        FlowLayoutPanel1.Controls.Add(cmdUp)
        FlowLayoutPanel1.Controls.Add(txtValue)
        FlowLayoutPanel1.Controls.Add(cmdDown)
        FlowLayoutPanel1.Location = New Point(3, 3)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New Size(25, 68)
        FlowLayoutPanel1.TabIndex = 0
        ' 
        ' cmdUp
        ' 
        cmdUp.FlatStyle = Windows.Forms.FlatStyle.Flat
        FlowLayoutPanel1.SetFlowBreak(cmdUp, True)
        cmdUp.Location = New Point(1, 1)
        cmdUp.Margin = New Padding(1, 1, 1, 0)
        cmdUp.Name = "cmdUp"
        cmdUp.Size = New Size(21, 21)
        cmdUp.TabIndex = 2
        cmdUp.TabStop = False
        cmdUp.Text = "▲"
        cmdUp.UseVisualStyleBackColor = True
        ' 
        ' txtValue
        ' 
        txtValue.AutoSize = False
        txtValue.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        txtValue.DataType = GetType(Short)
        FlowLayoutPanel1.SetFlowBreak(txtValue, True)
        txtValue.Location = New Point(1, 23)
        txtValue.Margin = New Padding(1)
        txtValue.MaxLength = 1
        txtValue.Name = "txtValue"
        txtValue.NumericInputKeys = C1.Win.C1Input.NumericInputKeyFlags.None
        txtValue.Padding = New Padding(2)
        txtValue.Size = New Size(21, 20)
        txtValue.TabIndex = 3
        txtValue.Tag = Nothing
        txtValue.TextAlign = Windows.Forms.HorizontalAlignment.Center
        txtValue.Value = CShort(9)
        ' 
        ' cmdDown
        ' 
        cmdDown.FlatStyle = Windows.Forms.FlatStyle.Flat
        cmdDown.Location = New Point(1, 44)
        cmdDown.Margin = New Padding(1, 0, 1, 1)
        cmdDown.Name = "cmdDown"
        cmdDown.Size = New Size(21, 21)
        cmdDown.TabIndex = 4
        cmdDown.TabStop = False
        cmdDown.Text = "▼"
        cmdDown.UseVisualStyleBackColor = True
        ' 
        ' UserDropDown
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = Windows.Forms.AutoScaleMode.Font
        AutoSize = True
        AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
        Controls.Add(FlowLayoutPanel1)
        Name = "UserDropDown"
        Size = New Size(31, 74)
        FlowLayoutPanel1.ResumeLayout(False)
        CType(txtValue, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Private WithEvents cmdUp As Button
    Private WithEvents txtValue As C1.Win.C1Input.C1TextBox
    Private WithEvents cmdDown As Button
End Class
