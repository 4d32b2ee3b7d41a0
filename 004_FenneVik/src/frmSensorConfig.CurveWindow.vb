Option Strict Off
Option Explicit On

imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid

Partial Friend Class frmSensorConfig
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The help file is reassigned each time the form becomes visible, so the path current at that
    ''' moment is used.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub
    ''' <summary>
    ''' Opens the linearisation curve editor for lCurveNr, or brings it to the front. If
    ''' CheckLinCurveExist rejects the number, nothing happens and no message is shown.
    ''' </summary>
    Private Sub ShowCurveWind(ByVal lCurveNr As Long)
        ' show curve window
        lGlobalHandOver = lCurveNr
        If CheckLinCurveExist(lGlobalHandOver) Then
            wGlobalHandOver = 0
            ' first check if curve window already active

            If bEditCurveActive Then
                ' curve window already active -> send curve number to window
                ' check if window isnt minimized and not active
                If GetActivChildForm() <> ChildForms.CurveForm Then
                    ' A minimized window is only restored here; Focus is called only on the other
                    ' branch.
                    If frm2DCurve(0).WindowState = FormWindowState.Minimized Then
                        frm2DCurve(0).WindowState = FormWindowState.Normal
                    Else
                        frm2DCurve(0).Focus()
                    End If
                End If
                ' Only an already open window is told the new curve directly; the new-window
                ' branch below passes no number, and lGlobalHandOver is the only place it is held.
                frm2DCurve(0).SetNewCurve(lGlobalHandOver)
            Else
                ' no curve window active -> show it !!!!
                frm2DCurve(0) = New FenneVik.frmCurve()
                ' MdiParent must be set before Show so the window opens as a child of gfrmMain.
                frm2DCurve(0).MdiParent = gfrmMain
                frm2DCurve(0).Show()
                ' A window that comes up disabled after Show is closed at once and a warning is
                ' shown instead.
                If Not frm2DCurve(0).Enabled Then
                    frm2DCurve(0).Enabled = True   ' Mono closes no disabled form
                    frm2DCurve(0).Close()
                    NORROLIXMsgBox((sLanguage(1067)), MsgBoxStyle.Exclamation, sLanguage(251), -1)
                End If
            End If
        End If
    End Sub
    Private Sub cmdSensorLinCurve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSensorLinCurve.Click
        Dim lCurveNr As Long
        ' show linar curve wind
        lCurveNr = sInOutChannel.sSensorTab(wSensorListIndex).wLinearCurveNr
        Call ShowCurveWind(lCurveNr)
    End Sub

End Class
