Imports PLC

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPLC_Editor
  Inherits MainPlcEditor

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
    Me.SuspendLayout()
    '
    'frmPLC_Editor
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(939, 641)
    Me.Location = New System.Drawing.Point(0, 0)
    Me.MinimumSize = New System.Drawing.Size(0, 0)
    Me.Name = "frmPLC_Editor"
    Me.Text = "frmTestPLC"
    Me.ResumeLayout(False)

  End Sub

  Public Sub New(ByVal optionIndex As Global.PLC.Global.LoadingMode)
    MyBase.New(optionIndex, New PLC_DBExtension())

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    'Default MinimumSize
    Me.MinimumSize = New Size(950, 660)
  End Sub

End Class
