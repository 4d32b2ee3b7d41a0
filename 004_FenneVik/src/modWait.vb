' Shows a modal waiting form and runs one selected long operation. ShowWaitingWindow stores the
' title, message, display type, routine selector and an optional custom function in the shared
' sWaiting structure, then shows the form owned by gfrmMain. ExecSubRoutine branches on a routine
' selector, calls one communication, recorder, logger or conversion routine, and stores most
' results in sWaiting.wReturnValue. The flag bFormWaitingActive is set while ExecSubRoutine runs,
' and ShowWaitingWindow does nothing while it is set.
Option Strict Off
Option Explicit On

Imports System.Threading

Module modWait

    Private th As System.Threading.Thread

    ''' <summary>
    ''' Public, so other modules can read or change it. As a Short it cannot go above 32767.
    ''' </summary>
    Public wWaitProgBarMax As Short = 1000

    Public Sub ShowWaitingWindow(ByVal eSubroutine As eWaitingRoutine, ByVal sName As String, Optional ByVal sMsgText As String = "", Optional ByVal eType As eWaitingType = eWaitingType.eMsgOnly, Optional ByVal invokedMethod As System.Func(Of Short) = Nothing)

        ' While ExecSubRoutine is running, a further call returns at once without showing a form.
        ' The call is dropped, not queued.
        If Not bFormWaitingActive Then
            ' The custom routine needs a function to call. Without one, ExecSubRoutine would
            ' invoke a Nothing delegate, so no form is shown. Both operands of And are always
            ' evaluated, and each is safe to evaluate.
            If eSubroutine = eWaitingRoutine.eAnyCustomMethod And invokedMethod Is Nothing Then
                Exit Sub
            End If
            With sWaiting
                Try
                    ' A new form instance is created on every call, so no state stays in the form
                    ' between uses.
                    .gfrmWait = New FenneVik.frmWaiting
                    sWaiting.sTitle = sName
                    .sMessage = sMsgText
                    .eType = eType
                    .eSubroutine = eSubroutine
                    .executedMethode = invokedMethod
                    .gfrmWait.ShowInTaskbar = False
                    ' This is set before ShowDialog because ShowDialog blocks until the form
                    ' closes.
                    bModalWindowActive = True
                    .gfrmWait.ShowDialog(gfrmMain)
                    ' The reference is released once the dialog has returned.
                    .gfrmWait = Nothing
                    ' The flag is recomputed from isModalFormsOpened instead of simply being reset
                    ' to False.
                    bModalWindowActive = isModalFormsOpened()
                Catch ex As Threading.ThreadAbortException
                    MsgBox(ex.ToString)
                End Try
            End With
        End If

    End Sub

    Public Sub ExecSubRoutine(ByVal eSubroutine As eWaitingRoutine)
        Try
            bFormWaitingActive = True
            ' RefreshOpenForms runs when frmDash is Nothing, for every routine except
            ' eInitCommunication.
            If eSubroutine <> eWaitingRoutine.eInitCommunication Then
                If frmDash Is Nothing Then RefreshOpenForms()
            End If
            Select Case eSubroutine
                Case eWaitingRoutine.eInitCommunication
                    sWaiting.wReturnValue = CommInitCommunication()
                Case eWaitingRoutine.eSendAllListValues
                    sWaiting.wReturnValue = CommSendAllListValues(True)
                Case eWaitingRoutine.eSendAllListValuesNoSaveParams
                    sWaiting.wReturnValue = CommSendAllListValues(False)
                Case eWaitingRoutine.eProgrammToGovernor
                    ' Uses the same call as eUserProgrammToGovernor but passes 0 instead of 2.
                    sWaiting.wReturnValue = CommProgrammToGovernor(0)
                Case eWaitingRoutine.eEraseProgrammInGov
                    sWaiting.wReturnValue = CommEraseProgrammInGov()
                Case eWaitingRoutine.eUserProgrammToGovernor
                    sWaiting.wReturnValue = CommProgrammToGovernor(2)  ' Anwenderprogramm
                Case eWaitingRoutine.eAutoAdjust
                    sWaiting.wReturnValue = CommAutoAdjust()
                Case eWaitingRoutine.eSavePara
                    sWaiting.wReturnValue = CommSavePara()
                Case eWaitingRoutine.eGetCanNodes
                    ' No return value is stored here, so sWaiting.wReturnValue keeps whatever it
                    ' held before. The same applies to the other branches that do not assign it.
                    GetCanNodes()
                Case eWaitingRoutine.eInitEEPROM
                    sWaiting.wReturnValue = CommInitEEPROM()
                Case eWaitingRoutine.eLoadRecorderData
                    ' wGlobalHandOver picks the graph form: 4 uses gfrmGraphT and 5 uses
                    ' gfrmGraphX. Any other value loads nothing.
                    Select Case wGlobalHandOver
                        Case 4
                            gfrmGraphT.LoadRecorderData()
                        Case 5
                            gfrmGraphX.LoadRecorderData()
                    End Select
                Case eWaitingRoutine.eReloadRecorderData
                    gfrmGraphT.ReloadRecorderDataSub()
                Case eWaitingRoutine.eAutoReset
                    sWaiting.wReturnValue = CommAutoReset()
                Case eWaitingRoutine.eSetSerialNumber
                    sWaiting.wReturnValue = CommSetSerialNumber()
                Case eWaitingRoutine.eInitHandProgComm
                    sWaiting.wReturnValue = CommInitHandProgComm()
                Case eWaitingRoutine.eHP_ReceiveParamSet
                    sWaiting.wReturnValue = HP_ReceiveParamSet()
                Case eWaitingRoutine.eHP_SendParamSet0
                    sWaiting.wReturnValue = HP_SendParamSet(0)
                Case eWaitingRoutine.eHP_SendParamSet1
                    sWaiting.wReturnValue = HP_SendParamSet(1)
                Case eWaitingRoutine.eSetDisplayLevel
                    sWaiting.wReturnValue = CommSetDisplayLevel()
                Case eWaitingRoutine.eGetErrorMemory
                    sWaiting.wReturnValue = CommGetErrorMemory()
                Case eWaitingRoutine.eScanSerialPort
                    sWaiting.wReturnValue = CommScanSerialPort()
                Case eWaitingRoutine.eGetNewVersion
                    sWaiting.wReturnValue = GetNewVersion()
                Case eWaitingRoutine.eSetRefOrWorkPage
                    sWaiting.wReturnValue = SetRefOrWorkPage(bRefOrWorkPage)
                Case eWaitingRoutine.eGetAllListValues
                    sWaiting.wReturnValue = GetAllListValues
                Case eWaitingRoutine.eGetUDPNodes
                    GetUDPNodes()
                    ' The node query runs once more only when the first pass found no nodes and
                    ' wGlobalReturnValue is 17. There is at most one retry.
                    If wUDPNodeCount = 0 And wGlobalReturnValue = 17 Then
                        GetUDPNodes()
                    End If
                Case eWaitingRoutine.eGetRemoteUDPNodes
                    GetRemoteNode()
                Case eWaitingRoutine.eGetDataLoggerSampleData
                    ' bReceiveProgressBar is True only for the duration of the call. If the call
                    ' throws, the reset below is skipped and the flag stays True.
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = gfrmDataLogger.GetDataLoggerSampleData()
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eGetDataLoggerSnapshotData
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = gfrmDataLogger.GetDataLoggerSampleShapshotData()
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eInitDashboard
                    InitDashboard()
                Case eWaitingRoutine.eGetDataOMDEvent
                    gfrmOmdSensorMemory.GetOMDEventsData()
                Case eWaitingRoutine.eConvertCSSDatalogger
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = DoConvertLoggerFileToRec()
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eConverterRecToDB
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = DoConvertRecToDB()
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eSaveDescriptonOfParamsToFile
                    ' Inputs come from the global hand-over variables: vGlobalHandOver holds the
                    ' file name, and a wGlobalHandOver value of 1 means the call came from the
                    ' parameter configuration.
                    Dim sFileName As String = vGlobalHandOver
                    Dim bCalledFromParamConfig As Boolean = (wGlobalHandOver = 1)
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = Params.SaveDescriptionOfParamsToFile(sFileName, bCalledFromParamConfig)
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eConverterCSVToDB
                    sWaiting.bReceiveProgressBar = True
                    sWaiting.wReturnValue = DoConvertCSVToDB()
                    sWaiting.bReceiveProgressBar = False
                Case eWaitingRoutine.eAnyCustomMethod
                    sWaiting.bReceiveProgressBar = True
                    ' Invokes the function that ShowWaitingWindow stored in executedMethode. Its
                    ' Short result becomes the return value.
                    sWaiting.wReturnValue = sWaiting.executedMethode()
                    sWaiting.bReceiveProgressBar = False
            End Select
            ' This line runs only when no exception was thrown. The Catch branch does not reset
            ' the flag.
            bFormWaitingActive = False
        Catch ex As Exception
            ' Any exception from the selected routine ends up here and is shown as full text in a
            ' message box.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Module
