' Handles the main window's menu commands: it opens or brings forward MDI child windows, starts
' and stops device communication, and toggles access, masks and measurement updates. Most window
' commands follow one pattern: when an activity flag or form variable shows the window is not
' open, a new form is created, parented to this window and shown through ShowForm; otherwise a
' minimized window is restored or an inactive one focused. Curve and map windows share two-slot
' arrays, slot 0 for editing and slot 1 for measurement, and lGlobalHandOver and wGlobalHandOver
' are set just before each is constructed. Starting communication runs from
' MenuItemStartStopComm_Click into StartStopComm, which share the bStartF5Task and bF5Lokal flags;
' the CAN and UDP scan handlers repeat its connect steps after a device scan.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid


Imports C1.Win.C1Command

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the graph window when Definitionen.bGrafikXActive is False; otherwise a repeat click
    ''' acts on the open window: restored if minimized, focused if not the active one, and if
    ''' already active while online its start button is pressed. A window with a Parent is tested
    ''' through GetActivChildForm, one without through Form.ActiveForm.
    ''' </summary>
    Private Sub MenuItemGrafikX_Click(sender As Object, e As EventArgs) Handles MenuItemGrafikX.Click
        ' Leaves at once when the menu item is hidden or disabled, so a click raised while it is
        ' unavailable opens nothing.
        If Not MenuItemGrafikX.Available Or Not MenuItemGrafikX.Enabled Then Return
        If Definitionen.bGrafikXActive = False Then
            gfrmGraphX = New frmGraphX()
            gfrmGraphX.MdiParent = Me
            ShowForm(gfrmGraphX)
        Else
            If gfrmGraphX.WindowState = FormWindowState.Minimized Then
                gfrmGraphX.WindowState = FormWindowState.Normal
            Else
                If gfrmGraphX.Parent IsNot Nothing Then
                    If MainModule.GetActivChildForm() <> ChildForms.GraphForm Then
                        ' Focus goes to the main window first and then to the graph window, so the
                        ' graph window ends up holding focus.
                        gfrmMain.Focus()
                        gfrmGraphX.Focus()
                    Else
                        ' A click on the already active graph window starts it instead of opening
                        ' anything, and only while bOnline is True.
                        If bOnline Then gfrmGraphX.cmdStart.PerformClick()
                    End If
                Else
                    If Form.ActiveForm IsNot gfrmGraphX Then
                        gfrmMain.Focus()
                        gfrmGraphX.Focus()
                    Else
                        If bOnline Then gfrmGraphX.cmdStart.PerformClick()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the editing curve window in slot 0 of frm2DCurve, or, when bEditCurveActive shows it
    ''' open, restores or focuses it.
    ''' </summary>
    Private Sub MenuItemCurve_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemCurve.Click
        If Not bEditCurveActive Then
            ' Both hand-over values are 0 for the editing curve; the measurement curve handler
            ' uses wGlobalHandOver = -1 instead.
            lGlobalHandOver = 0
            wGlobalHandOver = 0
            frm2DCurve(0) = New frmCurve()
            frm2DCurve(0).MdiParent = Me
            ShowForm(frm2DCurve(0))

            ' A curve form still disabled after ShowForm counts as failed to load: it is closed
            ' again and a message is shown in place of the window.
            If Not frm2DCurve(0).Enabled Then
                frm2DCurve(0).Enabled = True   ' Mono closes no disabled form
                frm2DCurve(0).Close()
                NORROLIXMsgBox(sLanguage(1067), 48, sLanguage(251), -1)
            End If
            ' Return keeps the restore-or-focus branch below for a window that was already open
            ' before this click.
            Return
        End If

        ' A window that is already the active child is left untouched; only an inactive one is
        ' restored or focused.
        If MainModule.GetActivChildForm() <> ChildForms.CurveForm Then
            ' Restore and focus are exclusive: a minimized window is set back to Normal without a
            ' separate Focus call.
            If frm2DCurve(0).WindowState = FormWindowState.Minimized Then
                frm2DCurve(0).WindowState = FormWindowState.Normal
            Else
                frm2DCurve(0).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same open-or-reactivate steps as the editing curve, for the editing map in slot 0 of
    ''' frm3DMap, gated by bEditMapActive.
    ''' </summary>
    Private Sub MenuItemMap_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMap.Click
        If Not bEditMapActive Then
            lGlobalHandOver = 0
            wGlobalHandOver = 0
            frm3DMap(0) = New frmMap()
            frm3DMap(0).MdiParent = Me
            ShowForm(frm3DMap(0))

            ' Load leaves the map disabled when the unit has no maps: it is closed with the reason.
            If Not frm3DMap(0).Enabled Then
                frm3DMap(0).Enabled = True   ' Mono closes no disabled form
                frm3DMap(0).Close()
                NORROLIXMsgBox(sLanguage(1061), 48, sLanguage(231), -1)
            End If
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.MapForm Then
            If frm3DMap(0).WindowState = FormWindowState.Minimized Then
                frm3DMap(0).WindowState = FormWindowState.Normal
            Else
                frm3DMap(0).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the measurement curve in slot 1 of frm2DCurve, gated by bMeasCurveActive and tested
    ''' against ChildForms.MeasCurveForm.
    ''' </summary>
    Private Sub MenuItemMeasCurve_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMeasCurve.Click
        If Not bMeasCurveActive Then
            lGlobalHandOver = 0
            ' The -1 here against 0 for the editing curve is the only difference in hand-over
            ' values between the two curve windows.
            wGlobalHandOver = -1
            frm2DCurve(1) = New frmCurve()
            frm2DCurve(1).MdiParent = Me
            ShowForm(frm2DCurve(1))

            If Not frm2DCurve(1).Enabled Then
                frm2DCurve(1).Enabled = True   ' Mono closes no disabled form
                frm2DCurve(1).Close()
                NORROLIXMsgBox(sLanguage(1065), 48, sLanguage(809), -1)
            End If
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.MeasCurveForm Then
            If frm2DCurve(1).WindowState = FormWindowState.Minimized Then
                frm2DCurve(1).WindowState = FormWindowState.Normal
            Else
                frm2DCurve(1).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the measurement map in slot 1 of frm3DMap with the same hand-over values as the
    ''' measurement curve, gated by bMeasMapActive.
    ''' </summary>
    Private Sub MenuItemMeasMap_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMeasMap.Click
        If Not bMeasMapActive Then
            lGlobalHandOver = 0
            wGlobalHandOver = -1
            frm3DMap(1) = New frmMap()
            frm3DMap(1).MdiParent = Me
            ShowForm(frm3DMap(1))

            If Not frm3DMap(1).Enabled Then
                frm3DMap(1).Enabled = True   ' Mono closes no disabled form
                frm3DMap(1).Close()
                NORROLIXMsgBox(sLanguage(1066), 48, sLanguage(393), -1)
            End If
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.MeasMapForm Then
            If frm3DMap(1).WindowState = FormWindowState.Minimized Then
                frm3DMap(1).WindowState = FormWindowState.Normal
            Else
                frm3DMap(1).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The overview window is tracked by gfrmOverview being Nothing rather than by an activity
    ''' flag.
    ''' </summary>
    Private Sub MenuItemOverview_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemOverview.Click
        If gfrmOverview Is Nothing Then
            Dim bSAsync As Boolean = False
            ' The communication timeout is changed with a False argument before the overview
            ' window is created.
            CommChangeTimeOut(bSAsync)
            gfrmOverview = New frmOverview()
            gfrmOverview.MdiParent = Me
            ShowForm(gfrmOverview)
        Else
            ' Unlike most windows here, the overview is focused on every repeat click, even when
            ' it is already the active child.
            If gfrmOverview.WindowState = FormWindowState.Minimized Then gfrmOverview.WindowState = FormWindowState.Normal
            gfrmOverview.Focus()
        End If

    End Sub

    Private Sub MenuItemDashboard_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemDashboard.Click
        ' The dashboard is handled entirely by modDashboard.InitDashboard.
        modDashboard.InitDashboard()
    End Sub

    ''' <summary>
    ''' Opens the MVC window, gated by bMVCActive; a window left disabled after ShowForm is closed
    ''' and a message shown instead.
    ''' </summary>
    Private Sub MenuItemMVC_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMVC.Click
        If Not bMVCActive Then
            gfrmMVC = New frmMVC()
            gfrmMVC.MdiParent = Me
            ShowForm(gfrmMVC)

            If Not gfrmMVC.Enabled Then
                gfrmMVC.Close()
                NORROLIXMsgBox(sLanguage(532), 48, sLanguage(350), -1)
            End If
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.MvcForm Then
            If gfrmMVC.WindowState = FormWindowState.Minimized Then
                gfrmMVC.WindowState = FormWindowState.Normal
            Else
                gfrmMVC.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Theseus window opens only when CheckTheseusParams returns True; otherwise just a message
    ''' is shown and no form is created.
    ''' </summary>
    Private Sub MenuItemTheseus_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemTheseus.Click
        If Not bTheseusActive Then
            If CheckTheseusParams() Then
                gfrmTheseus = New frmTheseus()
                gfrmTheseus.MdiParent = Me
                ShowForm(gfrmTheseus)
            Else
                NORROLIXMsgBox(sLanguage(532), 48, sLanguage(963), -1)
            End If
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.TheseusForm Then
            If gfrmTheseus.WindowState = FormWindowState.Minimized Then
                gfrmTheseus.WindowState = FormWindowState.Normal
            Else
                gfrmTheseus.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the VCP window, gated by bVCPActive; no load check follows ShowForm here.
    ''' </summary>
    Private Sub MenuItemVCP_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemVCP.Click
        If Not bVCPActive Then
            gfrmVCPNew = New frmVCPNew()
            gfrmVCPNew.MdiParent = Me
            ShowForm(gfrmVCPNew)
            Return
        End If

        If MainModule.GetActivChildForm() <> ChildForms.ValueControlParamForm Then
            If gfrmVCPNew.WindowState = FormWindowState.Minimized Then
                gfrmVCPNew.WindowState = FormWindowState.Normal
            Else
                gfrmVCPNew.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The crank speed window is gated by bInjectExamineActive and tested against
    ''' ChildForms.CrankSpeedForm.
    ''' </summary>
    Private Sub MenuItemCrankSpeed_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemCrankSpeed.Click
        If Not bInjectExamineActive Then
            gfrmCrankSpeed = New frmCrankSpeed()
            gfrmCrankSpeed.MdiParent = Me
            ShowForm(gfrmCrankSpeed)
            Return
        End If
        If MainModule.GetActivChildForm() <> ChildForms.CrankSpeedForm Then
            If gfrmCrankSpeed.WindowState = FormWindowState.Minimized Then
                gfrmCrankSpeed.WindowState = FormWindowState.Normal
            Else
                gfrmCrankSpeed.Focus()
            End If
        End If
    End Sub

    Private Sub MenuItemGetRecordedData_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemGetRecordedData.Click
        ' The data logger window reads the recorded data of its chosen record (its hidden
        ' cmdGetSample): it is opened first as its menu does.
        If Not bOnline Then Exit Sub
        ' MenuItemDataLogger_Click can leave bDataloggerActiv False (no onboard clock, logger not
        ' initialised, incompatible version), so the flag is tested again before the sample button
        ' is used.
        If Not bDataloggerActiv Then MenuItemDataLogger_Click(eventSender, eventArgs)
        ' The button's click is raised only while it is enabled, so a logger window without a
        ' chosen record reads nothing.
        If bDataloggerActiv AndAlso gfrmDataLogger.cmdGetSample.Enabled Then InvokeOnClick(gfrmDataLogger.cmdGetSample, eventArgs)
    End Sub

    ''' <summary>
    ''' Tracked by gfrmMVCurrent being Nothing; an open window is focused but not restored from
    ''' minimized.
    ''' </summary>
    Private Sub MenuItemMVCurrent_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMVCurrent.Click
        If gfrmMVCurrent Is Nothing Then
            gfrmMVCurrent = New frmMVCurrent()
            gfrmMVCurrent.MdiParent = Me
            ShowForm(gfrmMVCurrent)
        Else
            gfrmMVCurrent.Focus()
        End If
    End Sub

    Private Sub MenuItemHelpTopicID_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemHelpTopicID.Click
        MainModule.ShowHelpTopicID(0)
    End Sub

    ''' <summary>
    ''' Starts a process on the manual file path in a normal window; an empty path does nothing.
    ''' </summary>
    Private Sub MenuItemManualFile_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemManualFile.Click
        Dim AcrobatProcess As New System.Diagnostics.Process

        If sManualFile = "" Then Return

        AcrobatProcess.StartInfo.FileName = sManualFile
        AcrobatProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
        AcrobatProcess.Start()
    End Sub

    ''' <summary>
    ''' The info window is shown modally through ShowModalWindow, a new instance on each click.
    ''' </summary>
    Public Overridable Sub MenuItemInfo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemInfo.Click
        Dim frmInfo As New frmInfo
        ShowModalWindow(frmInfo)
    End Sub

    Public Overridable Sub MenuItemSessionInfo_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemSessionInfo.Click
        ' The session info window is tracked by IsFormOpen on gfrmSessionInfo, so a closed form is
        ' replaced by a new one.
        If Not IsFormOpen(gfrmSessionInfo) Then
            gfrmSessionInfo = New frmSessionInfo()
            gfrmSessionInfo.MdiParent = Me
            ShowForm(gfrmSessionInfo)
        Else
            If MainModule.GetActivChildForm() <> ChildForms.frmSessionInfo Then
                If gfrmSessionInfo.WindowState = FormWindowState.Minimized Then
                    gfrmSessionInfo.WindowState = FormWindowState.Normal
                Else
                    gfrmSessionInfo.Focus()
                End If
            End If
        End If

    End Sub

    Private Sub MenuItemCheckForUpdate_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemCheckForUpdate.Click
        ' The wait cursor is set before the update check, which receives 0, the update URL, the
        ' URL list and False.
        Cursor.Current = Cursors.WaitCursor
        MyUpdater.CheckAndRunUpdate(0, sUpdateURL, sListUpdateURLs, False)
    End Sub

    Private Sub MenuItemOptions_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemOptions.Click
        Dim frmOptions = New frmOptions
        ShowModalWindow(frmOptions)

        ' The options dialog reports through wGlobalReturnValue; a value of 1 runs the start/stop
        ' communication handler, the same path as its menu command.
        If wGlobalReturnValue = 1 Then
            MenuItemStartStopComm_Click(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Opens the recorder window, gated by bGrafikRecActive, with the same restore-or-focus steps
    ''' as the other windows.
    ''' </summary>
    Private Sub MenuItemRecorder_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemRecorder.Click
        If Not bGrafikRecActive Then
            gfrmRecorder = New frmRecorder()
            gfrmRecorder.MdiParent = Me
            ShowForm(gfrmRecorder)
        Else
            If MainModule.GetActivChildForm() <> ChildForms.frmRecorder Then
                If gfrmRecorder.WindowState = FormWindowState.Minimized Then
                    gfrmRecorder.WindowState = FormWindowState.Normal
                Else
                    gfrmRecorder.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemHandProg_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemHandProg.Click
        ' Hand programmer communication is handled entirely by
        ' Handprogrammer.HandProgCommunication.
        Handprogrammer.HandProgCommunication()
    End Sub

    ''' <summary>
    ''' Toggles communication logging: the menu item's Checked state is the on/off state, mirrored
    ''' into bCommDebug and the log window's caption and button text.
    ''' </summary>
    Public Sub MenuItemCommDebug_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemCommDebug.Click
        ' A log window that is closed or never opened is replaced by a new one before either
        ' branch uses it.
        If Not IsFormOpen(gfrmCommDebug) Then gfrmCommDebug = New frmCommDebug()
        With sCommDebug
            Try
                Dim bAutoScroll As Boolean
                If MenuItemCommDebug.Checked Then
                    MenuItemCommDebug.Checked = False
                    bCommDebug = False
                    gfrmCommDebug.Text = "Comm Data Logger - Logging Off"
                    gfrmCommDebug.cmdStartStopLogging.Text = "Start Logging"
                    'check if autoscroll is active
                    If gfrmCommDebug.lstCommDebug.Items.Count - gfrmCommDebug.lstCommDebug.TopIndex - 1 = sCommDebug.wListCount Then
                        ' The list counts as autoscrolled when the rows from the top visible one
                        ' to the end equal wListCount, e.g. 120 items, TopIndex 99, wListCount 20
                        ' gives 120 - 99 - 1 = 20.
                        bAutoScroll = True
                    Else
                        bAutoScroll = False
                    End If
                    ' The marker is appended after the autoscroll test, since it changes the item
                    ' count; a view that was at the end then moves down, e.g. 121 items and
                    ' wListCount 20 give TopIndex 121 - 20 - 1 = 100.
                    CommDebugAddItem("--------------------------------------- Logging Stopped ---------------------------------------")
                    'jump to listbox end if autoscroll active
                    If bAutoScroll And gfrmCommDebug.lstCommDebug.Items.Count - 1 > sCommDebug.wListCount Then gfrmCommDebug.lstCommDebug.TopIndex = gfrmCommDebug.lstCommDebug.Items.Count - sCommDebug.wListCount - 1
                Else
                    'Reset & init commdebuginitstruct
                    .wLastCommand = 0
                    ' Turning logging on resets the shared sCommDebug counters and strings, and
                    ' lTimer takes the current GetWinMsTimer value as the log's time base.
                    .wCount = 0
                    .sString = ""
                    .sAscString = ""
                    .lTimer = GetWinMsTimer()
                    MenuItemCommDebug.Checked = True
                    bCommDebug = True
                    gfrmCommDebug.Text = "Comm Data Logger - Logging On"
                    gfrmCommDebug.cmdStartStopLogging.Text = "Stop Logging"
                    ' The window is parented and shown only when logging is switched on; switching
                    ' off leaves it as it is.
                    gfrmCommDebug.MdiParent = Me
                    ShowForm(gfrmCommDebug)
                End If
            Catch ex As Exception
                ' Any exception in either branch is shown as its full text in a message box.
                MsgBox(ex.ToString)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Each click creates and shows a new memory window; no instance is kept.
    ''' </summary>
    Private Sub MenuItemMemory_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemMemory.Click
        Dim frmMemory = New frmMemory
        frmMemory.MdiParent = Me
        ShowForm(frmMemory)
    End Sub

    ''' <summary>
    ''' Guards against starting while an F5 task runs, the F_FW_Parameter list form is missing or
    ''' not created, or a waiting form is active, then calls StartStopComm unless in demo mode or
    ''' during initialisation.
    ''' </summary>
    Public Sub MenuItemStartStopComm_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemStartStopComm.Click
        ' bF5Lokal becomes True only after StartStopComm retries through this handler after a
        ' serial port scan; the nested call has then already set bStartF5Task, so the outer calls
        ' skip it.
        bF5Lokal = False
        'Do not start new communication while F5 task is running
        If bStartF5Task = True Then Return
        If frmLvwListe(enumFormLvwListe.F_FW_Parameter) Is Nothing OrElse Not frmLvwListe(enumFormLvwListe.F_FW_Parameter).Created Then Return

        ' While a waiting form is active the click does nothing, and bStartF5Task is not set.
        If bFormWaitingActive Then Return
        ' The demo version never starts communication but still sets bStartF5Task below.
        If bDemoVersion = False Then
            'If CommInitialisation is currently in process do not start new communication
            If Not bComInit Then StartStopComm()
        End If
        ' Every call that passes the guards sets bStartF5Task True, which blocks later clicks
        ' until it is cleared elsewhere.
        If bF5Lokal = False Then bStartF5Task = True
    End Sub

    ''' <summary>
    ''' When offline, prepares the chosen interface and connects, offering a device or port scan on
    ''' failure; when online, stops communication if RecordsStopAllow agrees.
    ''' </summary>
    Public Overridable Sub StartStopComm()
        If Not bOnline Then
            Select Case wDefComm
                Case 1, 5
                    ' For wDefComm 1 or 5 the CAN layer is initialised first; a failed init
                    ' returns at once, skipping the bStartF5Task update at the end.
                    If Not bCannInit Then Call InitCAN(False, 0, 255, True)
                    If Not bCannInit Then Return
                Case 6
                    ' Remote UDP needs the warning accepted; the flag is tested again after the
                    ' dialog, and declining returns without connecting.
                    If bUDPComm_Remote Then
                        If Not bRemoteComm_WarningAccept Then
                            Dim frmWarning = New frmWarning
                            ShowModalWindow(frmWarning)
                        End If
                        If Not bRemoteComm_WarningAccept Then Return
                    End If
            End Select
            If CheckCanBaudrate() Then
                If CheckUDPConn() Then
                    ' Open forms are told that initialisation is starting before InitCommunication
                    ' runs.
                    Call OpenFormsStatusChange(eCommStatus.ecsInitComm, 0, 0)
                    Call InitCommunication()

                    ' A manually chosen CAN or wrap baud rate is marked found only when the link
                    ' came up without timeout; otherwise the baud rate is scanned again.
                    If (wDefComm = eCommunicationType.cCAN Or wDefComm = eCommunicationType.cWrap) And eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateManual Then
                        'after manual selection of baudrate check correct baudrate
                        If bOnline And Not bTimeOut Then
                            eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
                        Else
                            RescanCanBaudrate()
                        End If
                    End If

                    If Not bOnline Then
                        If bTimeOut Then
                            ' bTimeOut is cleared so the next attempt starts without the old
                            ' timeout.
                            bTimeOut = False
                            Cursor.Current = Cursors.WaitCursor
                            ' After a timeout with bCommStartSuccess True a plain message is
                            ' shown; otherwise each interface offers its own remedy.
                            If bCommStartSuccess Then
                                NORROLIXMsgBox(sLanguage(2), 48, sLanguage(1), -1)
                            Else
                                If wDefComm = eCommunicationType.cCAN Then
                                    ' For CAN, a Yes answer opens the CAN device scan, which
                                    ' connects by itself.
                                    rc = NORROLIXMsgBox(sLanguage(2) & vbNewLine & sLanguage(388), 52, sLanguage(1), -1)
                                    If rc = vbYes Then
                                        Cursor.Current = Cursors.Default
                                        MenuItemCanComm_Click(Nothing, Nothing)
                                    End If
                                ElseIf wDefComm = eCommunicationType.cWrap Then
                                    NORROLIXMsgBox(sLanguage(2), 48, sLanguage(1), -1)
                                ElseIf wDefComm = eCommunicationType.cUDP Then
                                    rc = NORROLIXMsgBox(sLanguage(2) & vbNewLine & sLanguage(388), 52, sLanguage(1), -1)
                                    If rc = vbYes Then
                                        Cursor.Current = Cursors.Default
                                        MenuItemUDPComm_Click(Nothing, Nothing)
                                    End If
                                Else
                                    ' For other interfaces a Yes answer scans serial ports, and
                                    ' only when wDefComm is 0.
                                    If NORROLIXMsgBox(sLanguage(2) & vbNewLine & sLanguage(903), 52, sLanguage(1), -1) = vbYes Then
                                        If wDefComm = 0 Then
                                            Cursor.Current = Cursors.WaitCursor
                                            If wDefComm = 0 Then Call CheckForPorts()
                                            ' With no ports found a message is shown and nothing
                                            ' more is tried.
                                            If wCommPortCount = 0 Then
                                                NORROLIXMsgBox(sLanguage(1180), 48, sLanguage(1), -1)
                                                Cursor.Current = Cursors.Default
                                            Else
                                                ScanSerialPort()
                                                Cursor.Current = Cursors.Default
                                                ' A wReturnValue of -1 after the scan stores
                                                ' wPortNumber under Options/ComPort and retries
                                                ' through the menu handler.
                                                If sWaiting.wReturnValue = -1 Then
                                                    SetRegistry("Options", "ComPort", wPortNumber)
                                                    Cursor.Current = Cursors.Default
                                                    MenuItemStartStopComm_Click(Nothing, Nothing)
                                                    ' Set after the nested call so this call and its
                                                    ' caller leave bStartF5Task as the nested call set
                                                    ' it.
                                                    bF5Lokal = True
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            Cursor.Current = Cursors.Default
                        Else
                            ' Offline without a timeout leads to ShowAccessInfo instead of a
                            ' timeout message.
                            Call ShowAccessInfo()
                        End If
                    End If
                End If
            End If
        ElseIf RecordsStopAllow() Then
            ' Stopping happens only when RecordsStopAllow returns True; otherwise the online
            ' session continues.
            StopCommunication(False, False)
        End If
        ' Returns above, such as a failed CAN init or a declined warning, skip this update.
        If bF5Lokal = False Then bStartF5Task = True
    End Sub

    ''' <summary>
    ''' Runs only for the UDP interface: after the remote warning check, a network scan picks the
    ''' device and the connect steps of StartStopComm follow, without touching bStartF5Task.
    ''' </summary>
    Public Overridable Sub MenuItemUDPComm_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemUDPComm.Click
        If wDefComm <> eCommunicationType.cUDP Then Return

        If bUDPComm_Remote Then
            If Not bRemoteComm_WarningAccept Then
                Dim frmWarning = New frmWarning
                ShowModalWindow(frmWarning)
            End If
            If Not bRemoteComm_WarningAccept Then Return
        End If

        ScanUDPNetwork()
        ' ScanUDPNetwork reports through wGlobalReturnValue; any value but 1 means no device was
        ' chosen.
        If wGlobalReturnValue <> 1 Then Return     'No device selected.
        If Not CheckUDPConn() Then Return          'We need a interface.

        OpenFormsStatusChange(eCommStatus.ecsInitComm, 0, 0)
        InitCommunication()
        If Not bOnline Then
            If bTimeOut Then
                bTimeOut = False
                NORROLIXMsgBox(sLanguage(2), 48, sLanguage(1), -1)
            Else
                Call ShowAccessInfo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only for the CAN interface: initialises CAN if needed, checks the baud rate, scans for
    ''' a device and connects, keeping the baud-rate confirmation and failure messages of
    ''' StartStopComm.
    ''' </summary>
    Public Overridable Sub MenuItemCanComm_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemCanComm.Click
        If wDefComm <> eCommunicationType.cCAN Then Return
        If Not bCannInit Then Call InitCAN(False, 0, 255, True)
        If Not bCannInit Then Return

        If Not CheckCanBaudrate() Then Return
        ScanCanNetwork()
        If wGlobalReturnValue <> 1 Then Return     'No device selected.

        OpenFormsStatusChange(eCommStatus.ecsInitComm, 0, 0)
        InitCommunication()

        ' As in StartStopComm, a manual baud rate is confirmed only by a connection without
        ' timeout, else rescanned.
        If wDefComm = eCommunicationType.cCAN And eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateManual Then
            'after manual selection of baudrate check correct baudrate
            If bOnline And Not bTimeOut Then
                eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
            Else
                RescanCanBaudrate()
            End If
        End If

        If Not bOnline Then
            If bTimeOut Then
                bTimeOut = False
                NORROLIXMsgBox(sLanguage(2), 48, sLanguage(1), -1)
            Else
                ShowAccessInfo()


            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the offline versions window; when GetDataBaseVersions returns 0 a message is shown and
    ''' no window opens.
    ''' </summary>
    Public Overridable Sub MenuItemOffline_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemOffline.Click
        Cursor.Current = Cursors.WaitCursor
        If GetDataBaseVersions() = 0 Then
            Cursor.Current = Cursors.Default
            MsgBox(sLanguage(24), MsgBoxStyle.Exclamation, sLanguage(479))
            Return
        End If

        ' gfrmVersions gets a new instance on each click and is shown modally.
        gfrmVersions = New frmVersions
        ShowModalWindow(gfrmVersions)
    End Sub

    Private Sub MenuItemUpdateMeas_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemUpdateMeas.Click
        ' bUpdateMeasurements and the menu check mark always flip together.
        If bUpdateMeasurements Then
            bUpdateMeasurements = False
            MenuItemUpdateMeas.Checked = False
        Else
            bUpdateMeasurements = True
            MenuItemUpdateMeas.Checked = True
        End If
    End Sub

    Private Sub MenuItemAccess_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemAccess.Click
        ' Switching full access off needs no confirmation; switching it on needs OK in the dialog,
        ' and a refusal returns before GetParameterAccess.
        If bFenneVikFullAccess Then
            bFenneVikFullAccess = False
        Else
            If NORROLIXMsgBox(sLanguage(627) + vbNewLine + vbNewLine + sLanguage(635), 49, sLanguage(634), -1) = vbOK Then bFenneVikFullAccess = True Else Return
        End If
        ' Parameter access is reloaded after every change of bFenneVikFullAccess.
        GetParameterAccess(True)
    End Sub


    Private Sub MenuItemSaveParam_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemSaveParam.Click
        SaveParameter(True)
    End Sub

    Private Sub MenuItemSaveConfigData_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemSaveConfigData.Click
        SaveCalibrationData()
    End Sub

    Private Sub MenuItemToggleMask_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemToggleMask.Click
        ' Before the mask is switched on, the selected parameters are copied into it.
        If Not bMaskOn Then SetSelectedParamsToMask()
        ToggleMask(Not bMaskOn)
        ' Menu and toolbar check marks follow bMaskOn as read after ToggleMask, not the requested
        ' state.
        MenuItemToggleMask.Checked = IIf(bMaskOn, True, False)
        btnToggleMask.Checked = IIf(bMaskOn, True, False)
    End Sub

    Private Sub MenuItemClearMask_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemClearMask.Click
        ' The mask is emptied first, then switched off only if it was on; both check marks are
        ' cleared either way.
        ClearMask()
        If bMaskOn = True Then ToggleMask(False)
        MenuItemToggleMask.Checked = False
        btnToggleMask.Checked = False
    End Sub

    Private Sub MenuItemFilter_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemFilter.Click
        If Not bListFilterActive Then
            gfrmListFilter = New frmListFilter()
            ' The filter window is shown as an owned window of the main window, not as an MDI
            ' child, and is only focused when bListFilterActive is True.
            gfrmListFilter.Show(Me)
        Else
            gfrmListFilter.Focus()
        End If
    End Sub

    Private Sub MenuItemAdjust_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemAutoAdjust.Click
        AutomaticAdjust()
    End Sub

    Private Sub MenuItemAutoKnockAdjust_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemAutoKnockAdjust.Click
        AutomaticKnockAdjust()
    End Sub

    Private Sub MenuItemClearWorkingData_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemClearWorkingData.Click
        ClearWorkingData()
    End Sub

    Private Sub MenuItemDataLogger_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles MenuItemDataLogger.Click
        ' All data logger steps need the onboard clock; without it only a message is shown.
        If sGovernor.bRTCOnBoard Then ' RtcOnBoard : Model with Datalogger integration is having the onboard clock.
            If Not bDataloggerActiv Then
                ' isDataLoggerInit is read on the form type before any instance exists; a new
                ' instance is parented and shown only when its version check passes.
                If frmDataLogger.isDataLoggerInit Then
                    gfrmDataLogger = New frmDataLogger()
                    If gfrmDataLogger.isDatalogerVersionCompatibility Then
                        gfrmDataLogger.MdiParent = Me
                        ShowForm(gfrmDataLogger)
                    End If
                End If
            Else
                gfrmDataLogger.Focus()
            End If
        Else
            NORROLIXMsgBox(sLanguage(1800) & vbNewLine & sLanguage(800), vbExclamation + vbOKOnly, sLanguage(1683), -1)
        End If
    End Sub

End Class
