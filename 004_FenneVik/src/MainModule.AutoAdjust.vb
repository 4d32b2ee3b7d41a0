Partial Module MainModule

    ''' <summary>
    ''' Regler > Autoabgleich: runs the unit's automatic actuator adjust through the waiting window
    ''' (eAutoAdjust); when the unit reports it done (0), the result is shown for each actuator
    ''' (sVersion.lAdditional actuators, number handed over in wGlobalHandOver) in
    ''' frmAutoAdjustResult, else the failure is reported.
    ''' </summary>
    Public Sub AutomaticAdjust()
        Dim wActuator As Short

        If Not bOnline Then Exit Sub
        ShowWaitingWindow(eWaitingRoutine.eAutoAdjust, sLanguage(285), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
        If sWaiting.wReturnValue <> 0 Then
            NORROLIXMsgBox(sLanguage(622), vbExclamation, sLanguage(285), -1)
            Exit Sub
        End If
        For wActuator = 1 To CShort(Math.Max(1, sVersion.lAdditional))
            wGlobalHandOver = wActuator
            ShowModalWindow(New frmAutoAdjustResult)
        Next
    End Sub

End Module
