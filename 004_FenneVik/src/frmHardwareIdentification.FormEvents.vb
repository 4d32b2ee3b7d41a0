' Wires the form's events: each time it becomes visible its help provider is pointed at the shared
' help file, and key presses go to a common handler along with this form.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Friend Class frmHardwareIdentification
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents _optFeedbackDC12_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optFeedbackDC12_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optAmpVolt_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optAmpVolt_0 As System.Windows.Forms.RadioButton
	Public WithEvents lblAmpVolt As System.Windows.Forms.Label
#End Region

    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            ' Runs on every show, so the help namespace picks up the current value of sHelpFile.
            Me.HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub
    Private Sub frmHardwareIdentification_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

End Class
