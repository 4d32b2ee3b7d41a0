Partial Module MainModule

    ''' <summary>
    ''' Loads the program file of sFileDlg(2) into the unit in the waiting window, without asking
    ''' for the file and without a message (the hand programmer and the ECU test report the result
    ''' themselves): wMode 0 program, 2 user program. The result is in sWaiting.wReturnValue, 0 =
    ''' done, -1 = no connection.
    ''' </summary>
    Public Sub ProgrammToGovernor(ByVal wMode As Integer)
        If Not bOnline Then
            sWaiting.wReturnValue = eCommErrors.ErrCommNoConnection
            Exit Sub
        End If
        SetAllGrafikOffline()
        If wMode = eProgrammTypes.eUserProgram Then
            ShowWaitingWindow(eWaitingRoutine.eUserProgrammToGovernor, sLanguage(193), sLanguage(46), eWaitingType.eMsgOnly, Nothing)
        Else
            ShowWaitingWindow(eWaitingRoutine.eProgrammToGovernor, sLanguage(192), sLanguage(46), eWaitingType.eMsgOnly, Nothing)
        End If
    End Sub

End Module
