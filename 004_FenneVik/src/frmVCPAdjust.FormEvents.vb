' Wires the adjustment form's events: each time the form is shown it points the help provider at
' the current help file, it closes on the close button or on any connection status other than a
' parameter change, and it passes key presses to the shared key handler together with the form.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid


Partial Friend Class frmVCPAdjust
    Inherits System.Windows.Forms.Form

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Hiding the form also raises VisibleChanged, so the help setup runs only when the form is
        ' becoming visible.
        If (Me.Visible = False) Then Exit Sub

        ' The help file is read again on every display, so a changed sHelpFile takes effect the
        ' next time the form is shown.
        HelpProvider1.HelpNamespace = sHelpFile

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        'close form in case connection is disconnected
        If (eStatus <> eCommStatus.eParamsChanged) Then Me.Close()
    End Sub
    Private Sub frmVCPAdjust_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

End Class
