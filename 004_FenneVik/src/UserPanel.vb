' A Panel that keeps its scroll position when a child control gets focus, because ScrollToControl
' returns the current position.
Imports System.ComponentModel

Partial Public Class UserPanel
    Inherits Panel

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(container As IContainer)
        ' InitializeComponent runs before the panel joins the container.
        MyClass.New()
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        Return MyBase.AutoScrollPosition
    End Function
End Class
