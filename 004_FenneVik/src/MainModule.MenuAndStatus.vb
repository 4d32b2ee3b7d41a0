' Sends user-level commands to the control unit and keeps the main window's title, menus, tool bar
' and status label in the current language. The command routines save calibration data, erase or
' clear errors, or reset the unit. Each one calls a communication routine, maps the integer result
' to a language text and shows that text in a message box. GetProgramName builds the window title
' from global communication, demo, version and CAN state. SetStatus calls it and then SetMenu,
' which calls it again and then SetMenuBar, so one status change refreshes the label, title, menu
' texts and tool bar together. The remaining helpers switch the open graph windows and format or
' compare software versions against a customer mask level.
Imports System.IO
Imports System.Threading
Imports C1.Win
Imports HwParameters
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Drawing.Text
Imports Microsoft.VisualBasic.FileIO
Imports FenneVik.CAN
Imports FenneVik.CAN.CAN_Status
Imports FenneVik.CAN.CCAN
Imports FenneVik.PLC

Partial Module MainModule

#Region "Control Unit"
    ''' <summary>
    ''' Returns the code from CommSaveCalibrationData unchanged after reporting it. The function
    ''' name serves as the result variable, so the Select and the later If both read that code back.
    ''' </summary>
    Public Function SaveCalibrationData() As Long
        Dim sErr As String

        ' The wait cursor is shown only while the command runs and is restored before any message
        ' appears.
        Cursor.Current = Cursors.WaitCursor
        SaveCalibrationData = CommSaveCalibrationData()

        ' Each known code gets its own language text. Code 12 shows texts 118 and 866 on two lines
        ' joined by a carriage return and line feed, and any unlisted code falls back to text 118
        ' alone.
        Select Case SaveCalibrationData
            Case -1
                sErr = sLanguage(117)
            Case 0
                sErr = sLanguage(1805)
            Case 3
                sErr = sLanguage(116)
            Case 11
                ' Replace with start 1 and count -1 puts 60 in place of every "xxx" placeholder in
                ' text 814.
                sErr = Replace(sLanguage(814), "xxx", "60", 1, -1)
            Case 12
                sErr = sLanguage(118) & Chr(13) & Chr(10) & sLanguage(866)
            Case Else
                sErr = sLanguage(118)
        End Select
        Cursor.Current = Cursors.Default
        ' For code -1, communication is stopped before the message appears, and the plain MsgBox
        ' is used instead of the program's own message box helper. All other codes, including 0,
        ' are shown with the helper.
        If SaveCalibrationData = -1 Then
            StopCommunication(True, False)
            MsgBox(sErr, MsgBoxStyle.Exclamation, sLanguage(1804))
        Else
            NORROLIXMsgBox(sErr, vbExclamation + vbOKOnly, sLanguage(1804), -1)
        End If
    End Function

    ''' <summary>
    ''' Asks for confirmation with No as the default button. Only a Yes answer sends the erase
    ''' command, so declining shows nothing further.
    ''' </summary>
    Public Sub EraseError()
        Dim iAnswer As Integer, sErr As String = ""

        ' Fehlerspeicher löschen:
        iAnswer = NORROLIXMsgBox(sLanguage(771), vbQuestion + vbYesNo + vbDefaultButton2, sLanguage(125), -1)

        If iAnswer = vbYes Then
            ' iAnswer is reused to hold the command result once the dialog answer has been
            ' checked.
            iAnswer = CommEraseError()
            Select Case iAnswer
                Case 0 : sErr = sLanguage(120) 'Fehlerspeicher gelöscht
                Case 2 : sErr = sLanguage(121) 'Funktion ist in der Steuerung nicht implementiert
                Case 3 : sErr = sLanguage(122) 'Falscher Parameter
                Case 11 : sErr = Replace(sLanguage(814), "xxx", "60", 1, -1)
                Case -1 : sErr = sLanguage(123) 'Timeout...Anschluss überprüfen
                Case Else : sErr = sLanguage(124) 'Löschen nicht möglich
            End Select
            ' The result is shown under the same title text 125 that the question used.
            NORROLIXMsgBox(sErr, vbExclamation + vbOKOnly, sLanguage(125), -1)
        End If
    End Sub

    ''' <summary>
    ''' Sends the clear command without asking first and always reports the outcome. Results 0 and
    ''' -1 get their own texts, and every other code gets text 128.
    ''' </summary>
    Public Sub ClearError()
        Dim iSuccess As Integer, sErr As String = ""

        iSuccess = CommClearError()
        Select Case iSuccess
            Case 0
                sErr = sLanguage(126) 'Alle aktuellen Fehler zurückgesetzt!
            Case -1
                sErr = sLanguage(127)
            Case Else
                sErr = sLanguage(128) 'Rücksetzen nicht möglich
        End Select
        NORROLIXMsgBox(sErr, vbExclamation + vbOKOnly, sLanguage(129), -1)

    End Sub

    ''' <summary>
    ''' ResetControlUnit sends reset to Control Unit
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ResetControlUnit(Optional ByVal bAutoReset As Boolean = False, Optional ByVal sMsgText1 As String = "", Optional ByVal sMsgText2 As String = "")

        Dim iAnswer As Short, sError As String = ""

        ' Graphs are stopped before the question is asked, so they stay stopped even when the user
        ' answers No.
        StopAllGrafik()
        ' An automatic reset skips the question and continues as if Yes had been answered.
        ' sMsgText1 appears only in that question.
        If bAutoReset Then
            iAnswer = vbYes
        Else
            iAnswer = NORROLIXMsgBox(sMsgText1 & sLanguage(404), vbQuestion + vbYesNo + vbDefaultButton2, sLanguage(403), -1) ' Reset
        End If
        If iAnswer = vbYes Then

            OpenFormsStatusChange(eCommStatus.ePresent, 0, 0)     ' no change of comm status
            If Not bAutoReset Then
                ' For a manual reset, a result of 2 from CheckParamsOnlineChanged ends the routine
                ' before the reset is started.
                If CheckParamsOnlineChanged(False) = 2 Then
                    Exit Sub
                End If
            End If
            SetAllGrafikOffline()    '  Grafik stoppen
            Cursor.Current = Cursors.WaitCursor
            ' The reset runs through the waiting window, and its outcome is read from
            ' sWaiting.wReturnValue once this call returns.
            ShowWaitingWindow(eWaitingRoutine.eAutoReset, sLanguage(403), sLanguage(46), eWaitingType.eMsgOnly, Nothing)
            Cursor.Current = Cursors.Default
            ' Return value 9 leads to a restart of communication. If that succeeds,
            ' wGlobalHandOver is set to the auto-reset value; otherwise it is cleared and bTimeOut
            ' is reset. AfterResetControlUnit is raised in both sub-cases.
            If sWaiting.wReturnValue = 9 Then
                If InitCommunication() Then
                    wGlobalHandOver = eHandOver._onAutoreset
                Else
                    wGlobalHandOver = eHandOver._none
                    bTimeOut = False
                    NORROLIXMsgBox(sLanguage(407), vbExclamation + vbOKOnly, sLanguage(403), -1)
                End If
                RaiseEvent AfterResetControlUnit(Nothing, Nothing)
            Else
                wGlobalHandOver = eHandOver._none
                ' On any other return value the handover flag is cleared and the text is chosen
                ' from that value. An unlisted value is shown as text 622 followed by the number,
                ' so 5 gives "<text 622> : 5". sMsgText2 is appended after the error text.
                Select Case sWaiting.wReturnValue
                    Case -1
                        sError = sLanguage(405)
                    Case 7 : sError = sLanguage(406)
                    Case 11 : sError = Replace(sLanguage(814), "xxx", "60", 1, -1)
                    Case 12 : sError = sLanguage(866)
                    Case Else
                        sError = sLanguage(622) & " : " & CStr(sWaiting.wReturnValue)
                End Select
                NORROLIXMsgBox(sLanguage(408) & vbCr & sError & sMsgText2, vbExclamation + vbOKOnly, sLanguage(403), -1)
            End If
        End If
    End Sub

#End Region
#Region "Allgemeine Routinen"

    ''' <summary>
    ''' Builds the main window title by reading global state only. SetMenu and SetStatus call it on
    ''' every refresh.
    ''' </summary>
    Public Function GetProgramName() As String

        Dim sProgName As String = ""   'Name des Programms
        Dim sCanDevice As String = ""

        ' Parts are appended in this order: major version, "-Dev", comm mode, demo mark, system
        ' name, CAN state or device, software version. With major version 3, a development build,
        ' local UDP, no system name and no version read, the result is "FenneVik 3-Dev/UDP".
        sProgName = "FenneVik " & My.Application.Info.Version.Major
        If Not bExeOrDevelopment Then sProgName &= "-Dev"

        ' Only CAN, the CAN wrapper and UDP add a comm marker; any other comm type adds nothing
        ' here.
        Select Case wDefComm
            Case eComms.eCanOw
                sProgName &= "/CAN"
            Case eComms.eCanWrapper
                sProgName &= "/CAN-Wrap"
            Case eComms.eUdp
                If bUDPComm_Remote Then
                    sProgName &= "/" & sLanguage(895)
                Else
                    sProgName &= "/UDP"
                End If
                ' The remote IP is added only for development or employee sessions while online,
                ' with a space on each side.
                If (bNORROLIXDevelopment Or bNORROLIXEmployee) And bOnline Then
                    sProgName &= " " & sUDPRemoteIP & " "
                End If

            Case Else
        End Select

        If bDemoVersion Then sProgName = sProgName & " - " & sLanguage(476)
        If sProperties.sSystemName <> "" Then sProgName &= ": " & sProperties.sSystemName


        ' The CAN part needs a CAN comm type, an initialised CAN interface and a non-demo run.
        ' Without a found or manually set baud rate, only text 834 is added.
        If (wDefComm = eComms.eCanOw Or wDefComm = eComms.eCanWrapper) And bCannInit Then
            If Not bDemoVersion Then
                If eCanBaudScanStatus <> eCanBaudScanStatusEnum.eBaudrateFound And
                  eCanBaudScanStatus <> eCanBaudScanStatusEnum.eBaudrateManual Then
                    sProgName &= " - " & sLanguage(834)
                Else
                    ' CAN
                    If wDefComm = 1 Then
                        ' Device details are added only when wDefComm equals 1 and both version
                        ' flags are set. Device type 15 is shown as "Bootloader", and any other
                        ' type is looked up in Can.sCanTypes. For example, type 15 with device
                        ' number 3 adds " - <text 716> Bootloader <text 254> 3".
                        If bVersionInit And bVersionViaOnOrOffline Then

                            If wDeviceType = 15 Then
                                sCanDevice = "Bootloader"
                            Else
                                sCanDevice = Can.sCanTypes(wDeviceType)
                            End If

                            sProgName &= " - " & sLanguage(716) & " " & sCanDevice & " " & sLanguage(254) & " " & CStr(wDeviceNumber)
                        End If
                    End If
                End If
            End If
        End If

        ' The software version is appended last, so it follows the CAN details when both are
        ' present.
        If bVersionInit Then sProgName &= " - SW " & sProperties.sSoftwareVersionName

        Return sProgName

    End Function

    ' The title of the program 
    Public Sub SetMenu()

        ' gfrmMain.Text and the With shortcut refer to the same form. The menu texts are rewritten
        ' on each call, so a language change shows up the next time this runs.
        With gfrmMain
            ' Menüs
            gfrmMain.Text = GetProgramName()

            .MenuFile.Text = sLanguage(186)
            .MenuItemLoadParam.Text = sLanguage(187)
            .MenuItemSaveAll.Text = sLanguage(188)
            .MenuItemSaveParamsToFile.Text = sLanguage(2045)
            .MenuItemSaveSelection.Text = sLanguage(189)
            .MenuItemSaveTestSW.Text = sLanguage(663)
            .MenuItemSaveParamAddress.Text = "Parameteradressen speichern"
            .MenuItemLoadConfig.Text = sLanguage(190)
            .MenuItemSaveConfig.Text = sLanguage(191)
            .MenuItemPrintParam.Text = sLanguage(516)
            .MenuItemLoadProg.Text = sLanguage(192)
            .MenuItemConvertFileFormat.Text = sLanguage(1973)
            .MenuItemCSSDataloggerConverter.Text = sLanguage(2052)
            .MenuItemCSVToRecDBConverter.Text = sLanguage(2165)
            .MenuItemRecToDataBaseConverter.Text = sLanguage(2056)

            .MenuItemIgnitionCoils.Text = sLanguage(2020)
            .MenuItemAdjustEngineOperationTime.Text = sLanguage(2391)

            If sProperties.eHwPlatform = ePlatformTypes.eXIOS Then
                .MenuItemLoadUserProg.Text = sLanguage(1507)
            Else
                .MenuItemLoadUserProg.Text = sLanguage(193)
            End If
            .MenuItemEraseProgInGov.Text = sLanguage(1046)
            .MenuItemUnload.Text = sLanguage(194)
            .MenuRegler.Text = sLanguage(195)
            ' The start/stop item shows the action opposite to the current state: text 130 while
            ' online and text 131 while offline.
            If bOnline Then
                .MenuItemStartStopComm.Text = sLanguage(130)
            Else
                .MenuItemStartStopComm.Text = sLanguage(131)
            End If
            .MenuItemCanComm.Text = sLanguage(348)

            If bUDPComm_Remote Then
                .MenuItemUDPComm.Text = sLanguage(1453)
            Else
                .MenuItemUDPComm.Text = sLanguage(1382)
            End If
            .MenuItemOffline.Text = sLanguage(197)
            .MenuItemAdjustment.Text = sLanguage(357)
            .MenuItemUpdateMeas.Text = sLanguage(198)
            .MenuItemSaveParam.Text = sLanguage(199)
            .MenuItemSaveConfigData.Text = sLanguage(1803)
            .MenuItemToggleMask.Text = sLanguage(200)
            .MenuItemClearMask.Text = sLanguage(201)

            .MenuItemCommonFilterOnOff.Text = sLanguage(2102)
            .MenuItemFilter.Text = sLanguage(1262)

            .MenuItemAutoAdjust.Text = sLanguage(202)
            .MenuItemAutoKnockAdjust.Text = sLanguage(1760)
            .MenuItemSetpointAdjust.Text = sLanguage(557)

            ' The click test text is updated only when the unit offers a click test. Otherwise the
            ' item keeps its previous text, which SetMenuBar then copies onto its tool bar button.
            If sProperties.bClickTestAvailable Then
                If bClickTestCylMenu Then
                    .MenuItemClickTest.Text = sLanguage(259)
                Else
                    If bClickTestOn Then
                        .MenuItemClickTest.Text = sLanguage(224)
                    Else
                        .MenuItemClickTest.Text = sLanguage(223)
                    End If
                End If
            End If

            .MenuItemClearWorkingData.Text = sLanguage(196)

            .MenuItemResetControlUnit.Text = sLanguage(517)
            .MenuItemGovernorInfo.Text = sLanguage(271)
            .MenuItemSetClock.Text = sLanguage(575)
            .MenuItemChangePin.Text = sLanguage(1612)
            .MenuItemClearPin.Text = sLanguage(1621)
            .MenuItemDataLogger.Text = sLanguage(1683)
            .MenuItemPLCEditor.Text = sLanguage(1924).Replace("zzz", sLanguage(2330))
            .MenuItemAnalogOutConfig.Text = sLanguage(358)
            .MenuItemPWMOutConfig.Text = sLanguage(359)
            .MenuItemConfigDigOutputs.Text = sLanguage(385)
            .MenuItemSensorConfig.Text = sLanguage(386)
            .MenuItemSwitchConfig.Text = sLanguage(387)
            .MenuItemInitEMR.Text = sLanguage(381)
            .MenuItemSerialNumber.Text = sLanguage(452)

            .MenuItemSetDisplayLevel.Text = sLanguage(533)
            .MenuItemBitColl.Text = sLanguage(907)
            .MenuItemSensorMonitoring.Text = sLanguage(1859)
            .MenuItemEngineConfig.Text = sLanguage(1105)
            .MenuItemConfigInputs.Text = sLanguage(1132)

            ' Text 384 is used for Helenos and 772 for Theseus, but only when bClearOperatingData
            ' is set; every other case gets text 693.
            If sProperties.bClearOperatingData Then
                If sProperties.sSystemName = "Helenos" Then
                    .MenuItemHardwareIdent.Text = sLanguage(384)
                Else
                    If sProperties.sSystemName = "Theseus" Then
                        .MenuItemHardwareIdent.Text = sLanguage(772)
                    Else
                        .MenuItemHardwareIdent.Text = sLanguage(693)
                    End If
                End If
            Else
                .MenuItemHardwareIdent.Text = sLanguage(693)
            End If
            ' This runs after the choice above and overrides it for the two bootloader system
            ' names when bUnitConfig is set.
            If (sProperties.sSystemName = "Bootloader Helenos" Or sProperties.sSystemName = "Bootloader Dardanos (MVC 01)") And sProperties.bUnitConfig Then .MenuItemHardwareIdent.Text = sLanguage(607)
            .MenuItemCylinderClass.Text = sLanguage(727) ' Fahrzeugklasse
            .MenuItemCANopen.Text = sLanguage(1232) ' CANopen-Modul
            .MenuItemHZMCAN.Text = sLanguage(1364)  'NORROLIX-CAN

            If bRefOrWorkPage Then
                .MenuItemRefOrWorPage.Text = sLanguage(1330)
            Else
                .MenuItemRefOrWorPage.Text = sLanguage(1335)
            End If
            .MenuItemXIOSConfig.Text = sLanguage(1367)
            .MenuItemCommonOutputConfig.Text = sLanguage(1355)
            .MenuItemMVC01_3G_Config.Text = sLanguage(1487)
            .MenuItemDC10_4Q_Config.Text = sLanguage(1782)
            .MenuItemStG_EC_Config.Text = sLanguage(1923)
            .MenuItemHPCV_Config.Text = sLanguage(2182)
            .MenuItemeBike_Config.Text = sLanguage(1950)
            .MenuItemGMCU_II_Config.Text = sLanguage(2064)
            .MenuItemDC11_II_Config.Text = sLanguage(2331) ' DC11-II Konfiguration
            .MenuItemDOCollection.Text = sLanguage(2345)
            .MenuItemOmdSensor.Text = sLanguage(1875)
            ' 1875  "OMD_Sensorkonfiguration"


            ' Grafik
            .MenuGrafik.Text = sLanguage(203)
            .MenuItemGrafikT.Text = sLanguage(204)
            .MenuItemGrafikX.Text = sLanguage(205)
            .MenuItemGrafikRecordViewer.Text = sLanguage(2083)
            .MenuItemGrafikOscilloscope.Text = sLanguage(2354)

            .MenuItemCurve.Text = sLanguage(217)
            .MenuItemMap.Text = sLanguage(218)

            .MenuItemMeasCurve.Text = sLanguage(808)
            .MenuItemMeasMap.Text = sLanguage(392)

            .MenuItemOverview.Text = sLanguage(272)
            .MenuItemMVC.Text = sLanguage(355)
            .MenuItemTheseus.Text = sLanguage(963)

            If sProperties.eHwPlatform = ePlatformTypes.ePhlox Then
                .MenuItemMVCurrent.Text = sLanguage(1452)
            Else
                .MenuItemMVCurrent.Text = sLanguage(781)
            End If

            .MenuError.Text = sLanguage(206)
            .MenuItemCurrentErrors.Text = sLanguage(261)
            .MenuItemStoredErrors.Text = sLanguage(262)
            .MenuItemClearError.Text = sLanguage(207)
            .MenuItemEraseError.Text = sLanguage(208)
            .MenuOptions.Text = sLanguage(209)
            .MenuItemOptions.Text = sLanguage(210)
            .MenuItemRecorder.Text = sLanguage(176)
            .MenuItemHandProg.Text = sLanguage(482)

            ' Window
            .MenuWindow.Text = sLanguage(211)
            .MenuItemWinCascade.Text = sLanguage(212)
            .MenuItemWinTile.Text = sLanguage(213)
            .MenuItemWinFurther.Text = sLanguage(881)

            .MenuItemParametrizing.Text = sLanguage(78)

            ' The two editor items use fixed English texts rather than language texts.
            .MenuItemLangEdit.Text = "Language Editor" 'Language editor

            .MenuItemConfigEdit.Text = "Config Errors Editor"


            ' Info
            .MenuInfo.Text = sLanguage(214)
            .MenuItemHelpTopicID.Text = sLanguage(214)
            .MenuItemManualFile.Text = "FenneVik " & sLanguage(766)
            .MenuItemInfo.Text = sLanguage(216)
            .MenuItemSessionInfo.Text = sLanguage(1047)
            .MenuItemCheckForUpdate.Text = sLanguage(1680)
            .MenuItemNews.Text = sLanguage(2038)

        End With

        ' SetMenuBar must run after the menu texts are set, because it copies the click test and
        ' adjustment menu texts onto tool bar buttons.
        bInitMenuBar = True
        SetMenuBar()
    End Sub

    Public Sub SetMenuBar()

        Dim wButton As Short

        ' Items are looked up by name. A name missing from the tool bar gives Nothing, the next
        ' property access throws, and the catch shows the exception text while the remaining
        ' settings are skipped.
        Try
            With gfrmMain.mbrMain
                .Items("btnLoadParam").ToolTipText = Replace(sLanguage(187), "&", "")
                ' The save button tooltip follows the mask state: text 189 with the mask on and
                ' 188 without, matching the save-selection and save-all menu texts.
                If bMaskOn Then
                    .Items("btnSave").ToolTipText = sLanguage(189)
                Else
                    .Items("btnSave").ToolTipText = sLanguage(188)
                End If
                .Items("btnOffline").ToolTipText = sLanguage(197)
                .Items("btnOffline").Text = sLanguage(132)     ' Offline
                .Items("btnPrint").ToolTipText = sLanguage(516)
                .Items("btnOver").ToolTipText = sLanguage(272)
                .Items("btnMVC").ToolTipText = sLanguage(355)
                .Items("btnThes").ToolTipText = sLanguage(963)
                .Items("btnProgInGov").ToolTipText = sLanguage(192)
                .Items("btnAccess").ToolTipText = sLanguage(631)

                ' Start-stop button

                If bOnline Then
                    .Items("btnStartStop").Text = " " & sLanguage(14) & " "
                    .Items("btnStartStop").ToolTipText = sLanguage(130)   ' disconnect
                Else
                    .Items("btnStartStop").Text = " " & sLanguage(13) & " "
                    .Items("btnStartStop").ToolTipText = sLanguage(131)     'connect
                End If

                .Items("btnScanNetwork").Text = sLanguage(1453)


                ' CAN shows the CAN search tooltip. Any other comm type picks the remote or local
                ' UDP text based on bUDPComm_Remote.
                If wDefComm = eComms.eCanOw Then
                    .Items("btnScanNetwork").ToolTipText = sLanguage(348)   ' Search for CAN connections
                ElseIf bUDPComm_Remote Then
                    .Items("btnScanNetwork").ToolTipText = sLanguage(1453)   ' Search for remote UDP connections
                Else
                    .Items("btnScanNetwork").ToolTipText = sLanguage(1382)   ' Search for UDP connections
                End If
                If bRefOrWorkPage Then
                    .Items("btnPage").ToolTipText = sLanguage(1330) ' Working page
                Else
                    .Items("btnPage").ToolTipText = sLanguage(1335)
                End If

                .Items("btnSearch").ToolTipText = sLanguage(1262)

                If bMaskOn Then
                    .Items("btnToggleMask").ToolTipText = sLanguage(1338)
                Else
                    .Items("btnToggleMask").ToolTipText = sLanguage(1328)
                End If

                .Items("btnClearMask").ToolTipText = sLanguage(201)

                .Items("btnSaveParam").ToolTipText = sLanguage(199)
                .Items("btnAutoAdjust").ToolTipText = sLanguage(202)
                .Items("btnClickTest").ToolTipText = Replace(gfrmMain.MenuItemClickTest.Text, "&", "")
                .Items("btnSetpAdjust").ToolTipText = sLanguage(557)
                .Items("btnAutoKnockAdjust").ToolTipText = sLanguage(1760)
                .Items("btnReset").ToolTipText = sLanguage(517)
                .Items("btnConfig").Text = Replace(gfrmMain.MenuItemAdjustment.Text, "&", "")
                .Items("btnConfig").ToolTipText = .Items("btnConfig").Text
                ' The drop-down lists the available items of the Konfiguration menu; a click is passed on to them.
                gfrmMain.btnConfig.DropDownItems.Clear()
                For Each oItem As ToolStripItem In gfrmMain.MenuItemAdjustment.DropDownItems
                    If TypeOf oItem Is ToolStripMenuItem AndAlso oItem.Available Then gfrmMain.btnConfig.DropDownItems.Add(oItem.Text, oItem.Image, AddressOf MenuItemDropDownItems_Click).Name = oItem.Name
                Next
                .Items("btnCurveT").ToolTipText = sLanguage(204)
                .Items("btnCurveX").ToolTipText = sLanguage(205)
                .Items("btnCurve").ToolTipText = sLanguage(217)
                .Items("btnMap").ToolTipText = sLanguage(218)
                .Items("btnErr").ToolTipText = sLanguage(261)
                .Items("btnErrSaved").ToolTipText = sLanguage(262)
                .Items("btnSettings").ToolTipText = sLanguage(210)
                .Items("btnHelp").ToolTipText = sLanguage(214)
                .Items("btnInfo").ToolTipText = sLanguage(216)
                .Items("btnWinDashboard").ToolTipText = sLanguage(1561)
                .Items("btnDataLogger").ToolTipText = sLanguage(1683)
                .Items("btnPlcEditor").ToolTipText = sLanguage(1924).Replace("zzz", sLanguage(2330))
                .Items("btnDBViewer").ToolTipText = sLanguage(2083)


                ' Text 877 is the default comm label and is kept for the CAN wrapper and any other
                ' type not listed below.
                Dim sCommTypeMenu As String = sLanguage(877)
                ' Comm type
                Select Case wDefComm
                    Case eComms.eCanOw
                        sCommTypeMenu = sLanguage(1955)
                    Case eComms.eUdp
                        If bUDPComm_Remote Then
                            sCommTypeMenu = sLanguage(895)
                        Else
                            sCommTypeMenu = sLanguage(1954)
                        End If
                    Case Else

                End Select
                .Items("btnComm").Text = sCommTypeMenu
                .Items("btnComm").ToolTipText = sLanguage(1858)

                gfrmMain.mnuSeriell.Text = sLanguage(877)
                gfrmMain.mnuUdp.Text = sLanguage(1954)  ' UDP Kommunikation
                gfrmMain.mnuRemote.Text = sLanguage(895)
                gfrmMain.mnuCan.Text = sLanguage(1955)


                ' Every tooltip, including those copied from menu texts, has its "&" mnemonic
                ' markers removed, so this loop covers them all.
                For wButton = 0 To .Items.Count - 1
                    .Items(wButton).ToolTipText = Replace(.Items(wButton).ToolTipText, "&", "")
                Next wButton

            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only for a non-empty string in which every character is in the Like character
    ''' list. The [! ...] class matches any character outside the list, so one such character makes
    ''' the result False; for example, "1e5" fails on "e".
    ''' </summary>
    Public Function TestNumeric(s As String) As Boolean
        ' --- Prüfung ob String numerisch
        If s = "" Then
            TestNumeric = False
        Else
            TestNumeric = Not (s Like "*[! .,-0123456789]*")
        End If
    End Function

    ''' <summary>
    ''' Phases 0 and 1 give a white label with text 132 or 133, and phase 2 gives text 134 on a
    ''' green background. Any other value leaves the label unchanged but still refreshes the title,
    ''' menus and tool bar.
    ''' </summary>
    Public Sub SetStatus(wStatusPhase As Short)
        'Der Online/Offline-Status muss bei jeder Fensteraktion geprüft werden:

        On Error GoTo Fehler
        Dim lblStatus As System.Windows.Forms.Label

        lblStatus = gfrmMain.lblOnline

        'Abhängig vom Status die entsprechenden Texte setzen
        Select Case wStatusPhase
            Case 0
                lblStatus.Text = sLanguage(132) & " "
                lblStatus.BackColor = System.Drawing.Color.White
            Case 1
                lblStatus.Text = sLanguage(133) & " "
                lblStatus.BackColor = System.Drawing.Color.White
            Case 2
                lblStatus.Text = sLanguage(134) & " "
                lblStatus.BackColor = System.Drawing.Color.FromArgb(50, 180, 20)
            Case Else
        End Select
        lblStatus = Nothing
        ' The title is rebuilt here and again inside SetMenu. A WM_PAINT message is sent to the
        ' main window, and SetMenuOnOffline runs after SetMenu has set the menu texts.
        gfrmMain.Text = GetProgramName()
        gfrmMain.lblOnline.Refresh()
        SendMessage(gfrmMain.Handle.ToInt32, WM_PAINT, 0&, 0&)  ' PERFORMANCE_HIT 
        SetMenu()
        gfrmMain.SetMenuOnOffline()
        Exit Sub
' Any error in the routine jumps here. In command mode the process exits with E_POCO_SETSTAT;
' otherwise the error is dropped and the rest of the refresh is skipped.
Fehler:
        If bInCommandMode = True Then
            ExitProcess(E_POCO_SETSTAT)
        End If

    End Sub

    ''' <summary>
    ''' Only windows flagged as active are touched. The recorder is not stopped here, unlike in the
    ''' offline and online helpers below.
    ''' </summary>
    Public Sub StopAllGrafik()
        If bGrafikTActive = True Then Call gfrmGraphT.SetGraphStop()
        If bGrafikXActive = True Then Call gfrmGraphX.SetGraphStop()
    End Sub

    Public Sub SetAllGrafikOffline()
        If bGrafikTActive = True Then Call gfrmGraphT.SetGraphOffline()
        If bGrafikXActive = True Then Call gfrmGraphX.SetGraphOffline()
        If bGrafikRecActive = True Then Call gfrmRecorder.SetGraphOffline()
    End Sub

    ''' <summary>
    ''' Counterpart of SetAllGrafikOffline, covering the same three active flags.
    ''' </summary>
    Public Sub SetAllGrafikOnline()
        If bGrafikTActive = True Then Call gfrmGraphT.SetGraphTOn()
        If bGrafikXActive = True Then Call gfrmGraphX.SetGraphXOn()
        If bGrafikRecActive = True Then Call gfrmRecorder.SetRecOn()
    End Sub

    ''' <summary>
    ''' Builds a version string from lCustomer, which GetSoftwareComponents splits into customer,
    ''' variant and change index; parts not covered by the mask level are shown as x. With customer
    ''' 7, variant 4 and change index 12, mask 3 gives "07.04.12", mask 2 with extended versions
    ''' gives "07.4.xx", and mask 0 or 1 without extended versions gives "07.x.xx".
    ''' </summary>
    Public Function GetCustomerMaskInfo(lCustomer As Integer, lCustomerMask As Integer) As String

        Dim sCustomerMaskInfo As String = ""
        Dim sSoftwareVersion As Definitionen.SW_VersionStruct

        sSoftwareVersion = GetSoftwareComponents(lCustomer, True)
        sCustomerMaskInfo = Format(sSoftwareVersion.lCustomer, "00") & "."

        ' With extended versions the variant uses format "0" and the masked form "xx.xx";
        ' otherwise the code uses "00" and "x.xx".
        If lCustomerMask = 2 Or lCustomerMask = 3 Then
            If sGovernor.bExtendedSoftwareVersion Then
                sCustomerMaskInfo &= Format(sSoftwareVersion.lVariant, "0") & "."
            Else
                sCustomerMaskInfo &= Format(sSoftwareVersion.lVariant, "00") & "."
            End If
            If lCustomerMask = 3 Then
                sCustomerMaskInfo &= Format(sSoftwareVersion.lChangeIndex, "00")
            Else
                sCustomerMaskInfo &= "xx"
            End If
        Else
            If sGovernor.bExtendedSoftwareVersion Then
                sCustomerMaskInfo &= "xx.xx"
            Else
                sCustomerMaskInfo &= "x.xx"
            End If
        End If

        GetCustomerMaskInfo = sCustomerMaskInfo

    End Function

    ' Check if parameter belongs to customer mask

    Public Function CheckAllowedVersion(ByRef sSoftwareVersion As Definitionen.SW_VersionStruct,
                                        lCustomer As Integer,
                                        lCustomerMask As Integer,
                                        Optional bCheckSwVersion As Boolean = True) As Boolean

        Dim bCheckDashbordFile As Boolean = False
        ' The result starts as True, and the checks below can only clear it.
        Dim bAllowed As Boolean = True

        If bCheckDashbordFile And bCheckSwVersion Then

            With sDashbordFileInfo.sSwVersion

                If Not (sSoftwareVersion.lCustomer = 0 And
                  sSoftwareVersion.lVariant = .lVariant) Then
                    bAllowed = False
                End If

                ' Get allowvariant from dashbord file
                Dim iAllowVariants As Integer() = GetAllowVersion(sDashbordFileInfo)

                'Suche Version in aktueller Liste
                If Array.IndexOf(iAllowVariants, sSoftwareVersion.lChangeIndex) < 0 Then
                    bAllowed = False
                End If

            End With

        End If

        ' Mask 0 allows any version. Any other mask requires the customer from
        ' GetSoftwareComponents to match; masks 2 and 3 also require the variant to match, and
        ' mask 3 also the change index. Against customer 7, variant 4, change index 12, version
        ' 7.4.13 passes with mask 2 but fails with mask 3.
        If lCustomerMask <> 0 Then

            Dim sCustomerVersion As Definitionen.SW_VersionStruct
            sCustomerVersion = GetSoftwareComponents(lCustomer, True)

            If Not (sSoftwareVersion.lCustomer = sCustomerVersion.lCustomer) Then
                bAllowed = False
            Else
                If lCustomerMask = 2 Or lCustomerMask = 3 Then
                    If Not (sSoftwareVersion.lVariant = sCustomerVersion.lVariant) Then
                        bAllowed = False
                    Else
                        If lCustomerMask = 3 Then
                            If Not (sSoftwareVersion.lChangeIndex = sCustomerVersion.lChangeIndex) Then
                                bAllowed = False
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return bAllowed

    End Function

#End Region


End Module
