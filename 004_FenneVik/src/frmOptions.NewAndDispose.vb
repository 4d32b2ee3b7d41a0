Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose; from the finalizer Disposing is
        ' False and managed objects may already be gone.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form disposes on both paths so its window handle is freed.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lblCharSetTest As System.Windows.Forms.Label
#End Region

    Dim bFormIsLoaded As Boolean = False

End Class
