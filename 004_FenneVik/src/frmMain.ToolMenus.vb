' Menu, toolbar and input-line handlers of the main MDI window: restarting communication after the
' interface changes, opening tool and configuration child windows, starting file conversions,
' filling the recent-file drop-down and editing one parameter from a name box and a value box.
' NewCommRestart stops communication, rebuilds the baud table, reloads settings and then calls
' SelectComm, which uses SetCheckedMenuItem and SetProgrammIcon to show the chosen interface and
' starts or drops CAN. wDefComm and bUDPComm_Remote drive the timeout, baud table, menu marks,
' icon and CAN handling alike. Most child windows open once: a global flag says whether one
' exists, and a second click restores or focuses it. The input-line handlers share lSelectedNumber
' and sParams with SetParamInInputLine, which redraws the line after every change.
Option Strict Off
Option Explicit On


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Neustart der Kommunikation mit geänderten Einstellungen
    '--------------------------------------------------------
    Private Sub NewCommRestart()

        ' Settings are saved and the running communication stopped before anything is changed.
        ' LoadIniFile only runs after the baud table below is rebuilt for the new interface. Any
        ' exception goes to GlobalErrorHandler, and the cursor and refresh steps at the end are
        ' then skipped.
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            '----------------------------------
            'Abbruch falls vorhanden abbrechen
            Call SaveIniFile()
            StopCommunication(True, False)

            'UDP Kommunikation
            '----------------------
            Call SetFenneVikVariant()

            'Baudrate laden
            '--------------
            If bUDPComm_Remote And wDefComm = eComType.eUDP Then fGlobalTimeout = 5 Else fGlobalTimeout = 1
            ' The CAN table fills four entries and sets the other six to -1. The serial table
            ' fills all ten slots with rates from 2400 to 230400.
            If wDefComm = eComType.eCAN1 Or wDefComm = eComType.eCAN2 Then
                lBaudField(0) = 33594
                lBaudField(1) = 33082
                lBaudField(2) = 32826
                lBaudField(3) = 20
                lBaudField(4) = -1
                lBaudField(5) = -1
                lBaudField(6) = -1
                lBaudField(7) = -1
                lBaudField(8) = -1
                lBaudField(9) = -1
            Else
                lBaudField(0) = 2400
                lBaudField(1) = 4800
                lBaudField(2) = 9600
                lBaudField(3) = 14400
                lBaudField(4) = 19200
                lBaudField(5) = 28800
                lBaudField(6) = 38400
                lBaudField(7) = 57600
                lBaudField(8) = 115200
                lBaudField(9) = 230400
            End If

            Call LoadIniFile()

            Call SetLanguageText()

            ' Auto-connect is cleared, so the new interface is not connected on its own after the
            ' restart.
            bAutoConnect = False
            Call SetStatus(0)

            ' Menu marks, window icon, CAN state and the remote warning follow the freshly loaded
            ' wDefComm.
            Call SelectComm()


            Cursor.Current = Cursors.Default
            Me.Refresh()

        Catch ex As Exception
            Call GlobalErrorHandler()
        End Try

    End Sub

    '----------------------------------------------------
    'Öffnen des Fensters eBike Konfiguration
    '-----------------------------------------------------
    Private Sub MenuItemeBike_Config_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemeBike_Config.Click

        ' The global flag decides between creating the single child window and bringing back the
        ' one already open. A second click restores a minimized window; otherwise it focuses the
        ' window only when it is not already the active child.
        If Not bEbike_ConfigActive Then
            gfrmeBike_Config = New frmeBike_Config()
            gfrmeBike_Config.MdiParent = Me
            ShowForm(gfrmeBike_Config)
        Else
            If Not (GetActivChildForm() = eWindows.eeBike_Command) Then
                If (gfrmeBike_Config.WindowState = FormWindowState.Minimized) Then
                    gfrmeBike_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmeBike_Config.Focus()
                End If
            End If
        End If

    End Sub

    '------------------------------------------------
    'Konvertieren des Dateiformates norrolix nach hzc
    '------------------------------------------------
    Private Sub MenuItemConvertFileFormat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemConvertFileFormat.Click
        Dim sFiles() As String

        ' The selected files go straight to the converter. The confirmation text 1876 shows with
        ' style 48 (exclamation) only when the conversion reports success.
        sFiles = ParamValuesLoadDialog(True, True, False)

        If ConvertNorrolixToHzc(sFiles) Then
            NORROLIXMsgBox(sLanguage(1876), 48, "FenneVik", -1)
        End If

    End Sub

    '-------------------------------------------
    'Aufruf des Konvertierenndes CSV-Loggers
    '-------------------------------------------
    Private Sub MenuItemCSSDataloggerConverter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCSSDataloggerConverter.Click

        ' An empty string is passed as the file argument, leaving the choice of file to
        ' ConvertLoggerFileToRec.
        ConvertLoggerFileToRec("")

    End Sub

    '------------------------------------------------
    'Aufzurufene Schnittstellenauswahl anzeigen
    '------------------------------------------------
    Private Sub SelectComm()
        SetCheckedMenuItem()
        SetProgrammIcon()

        ' CAN is set up only once: a second selection of CAN while bCannInit is set does nothing.
        If wDefComm = eComType.eCAN1 Or wDefComm = eComType.eCAN2 Then
            If Not bCannInit Then
                InitCAN(False, 0, 255, False)
            End If
        Else
            ' On leaving CAN, the connection is dropped if CAN was set up, so a later switch back
            ' to CAN sets it up again.
            If (bCannInit = True) Then
                'Beim Wechsel von CAN zu war der Ini Konfügiert, deshalb trennen und Ini freigeben
                CanDisconOnly()
            End If

            ' Remote UDP shows the modal warning each time until bRemoteComm_WarningAccept is set.
            ' Local UDP and serial show nothing.
            If bUDPComm_Remote And wDefComm = eComType.eUDP Then
                'Fernsteuerung - Warnung anzeigen
                If Not bRemoteComm_WarningAccept Then
                    Dim frmWarning As New frmWarning

                    ShowModalWindow(frmWarning)
                End If
            End If
        End If

    End Sub

    Private Sub SetProgrammIcon()

        ' Remote UDP uses the same icon as serial, so only CAN and local UDP have icons of their
        ' own.
        Select Case wDefComm
            Case eComType.eCAN1, eComType.eCAN2
                Me.Icon = My.Resources.fennevik_can
            Case eComType.eUDP
                If bUDPComm_Remote Then
                    Me.Icon = My.Resources.fennevik
                Else
                    Me.Icon = My.Resources.fennevik_udp
                End If
            Case Else
                Me.Icon = My.Resources.fennevik
        End Select

    End Sub

    Private Sub MenuItemNews_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemNews.Click

        frmAnnounce.ShowDialog()

    End Sub

    '---------------------------------------------------------------
    'Öffnen des Fensters Recorder Version f. Pickup_Oszi (gleitend)
    '---------------------------------------------------------------
    Private Sub MenuItemPickupOscilloscope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPickupOscilloscope.Click

        ' Same single-instance pattern as the eBike window, using bPickupOscilloscope and the
        ' ePickup_Oszi_gl child id.
        If Not bPickupOscilloscope Then
            gfrmPickupOscilloscope = New frmPickupOscilloscope()
            gfrmPickupOscilloscope.MdiParent = Me
            ShowForm(gfrmPickupOscilloscope)
        Else
            If Not (GetActivChildForm() = eWindows.ePickup_Oszi_gl) Then
                If (gfrmPickupOscilloscope.WindowState = FormWindowState.Minimized) Then
                    gfrmPickupOscilloscope.WindowState = FormWindowState.Normal
                Else
                    gfrmPickupOscilloscope.Focus()
                End If
            End If
        End If

    End Sub

    '-----------------------------------------------
    'Öffnen des Fensters Zündspulen
    '-----------------------------------------------
    Private Sub MenuItemIgnitionCoils_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemIgnitionCoils.Click

        If Not bIgninitionCoilsActive Then
            ' The window is created only when frmIgnitionCoils finds its required parameters.
            ' Otherwise text 532 is shown and nothing opens.
            If (frmIgnitionCoils.IsRequiredParametersExist() = False) Then
                NORROLIXMsgBox(sLanguage(532), 48, "FenneVik", -1)
            Else
                gfrmIgnitionCoils = New frmIgnitionCoils
                gfrmIgnitionCoils.MdiParent = Me
                ShowForm(gfrmIgnitionCoils)
            End If
        Else
            If Not (GetActivChildForm() = eWindows.eIgnitionCoils) Then
                If (gfrmIgnitionCoils.WindowState = FormWindowState.Minimized) Then
                    gfrmIgnitionCoils.WindowState = FormWindowState.Normal
                Else
                    gfrmIgnitionCoils.Focus()
                End If
            End If
        End If

    End Sub

    '--------------------------------------
    'Konvertierung rec-Datei --> db-Datei 
    '--------------------------------------
    Private Sub MenuItemRecToDataBaseConverter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemRecToDataBaseConverter.Click

        ' GetFilesToConvert(False) chooses rec files. On success the db file named by the
        ' eConvertRecoderDat dialog slot (path plus file name) is opened with -1.
        If GetFilesToConvert(False) Then
            'Mehr als eine rec-Datei ==> Anzeigen der db-Datei nicht möglich
            ShowRecoderDBFile(sFileDlg(eFileDlg.eConvertRecoderDat).sPath & _
            sFileDlg(eFileDlg.eConvertRecoderDat).sFileName, -1)
        End If

    End Sub

    Private Sub MenuItemSaveParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveParamsToFile.Click
        Dim wSelectedParams As Integer = 0
        Dim sFilename As String

        ' An empty or Nothing file name from the dialog ends the handler without saving.
        sFilename = GetFileNameForExportToPDF()

        If Not String.IsNullOrEmpty(sFilename) Then
            ' The file name goes into the shared hand-over variable before either path below
            ' starts the save routine.
            vGlobalHandOver = sFilename


            ' Selected rows are counted over the four lists frmLvwListe(0) to frmLvwListe(3).
            For i As Integer = 0 To 3
                wSelectedParams = wSelectedParams + frmLvwListe(i)._sevList_0.Rows.Selected.Count
            Next

            ' Up to four selected rows are saved at once with wGlobalHandOver = 0. Five or more
            ' open the parameter selection dialog first, and only OK starts the save.
            If Not wSelectedParams > 4 Then
                wGlobalHandOver = 0
                ShowWaitingWindow(eWaitingRoutine.eSaveDescriptonOfParamsToFile, sLanguage(2046), sLanguage(2048), eWaitingType.eMsgAndProgBar, Nothing)
            Else
                Dim frmSelectActuator As New frmSelectActuator(eSelectType.eSelectParams, eUnsignedParam.eLBfrmFahrdrehzahlanzeige, New eUnsignedParam() {eUnsignedParam.eLBfrmGaspedal_Poti, eUnsignedParam.eLBfrmDrehzahl})

                If (ShowModalWindow(frmSelectActuator) = Windows.Forms.DialogResult.OK) Then
                    ShowWaitingWindow(eWaitingRoutine.eSaveDescriptonOfParamsToFile, sLanguage(2046), sLanguage(2048), eWaitingType.eMsgAndProgBar, Nothing)
                End If
            End If
        End If
    End Sub


    '-----------------------------------------------
    'Öffnen des Fensters DBViewer
    '-----------------------------------------------
    Public Sub MenuItemGrafikRecordViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGrafikRecordViewer.Click

        ' A new viewer shows the wait cursor while it is built; nothing here sets it back.
        If Not bDBViewerActive Then
            Cursor.Current = Cursors.WaitCursor

            gfrmDBViewer = New frmDBViewer()
            gfrmDBViewer.MdiParent = Me
            ShowForm(gfrmDBViewer)
        Else
            ' A minimized viewer is only restored. Otherwise the check depends on whether the
            ' viewer has a Parent: with one, it is compared against the active MDI child; without
            ' one, against Form.ActiveForm. Either way, focus moves to the main window first and
            ' then to the viewer.
            If gfrmDBViewer.WindowState = FormWindowState.Minimized Then
                gfrmDBViewer.WindowState = FormWindowState.Normal
            Else
                If (gfrmDBViewer.Parent IsNot Nothing) Then
                    If Not (GetActivChildForm() = eWindows.eDBViewer) Then
                        gfrmMain.Focus()
                        gfrmDBViewer.Focus()
                    End If
                Else
                    If Not ((Form.ActiveForm Is gfrmDBViewer)) Then
                        gfrmMain.Focus()
                        gfrmDBViewer.Focus()
                    End If
                End If
            End If
        End If

    End Sub

    '-------------------------------------------------------------
    'Markierung ob Udpcan, Canbus od. Serielle Kommunikation aktiv
    '-------------------------------------------------------------
    Private Sub SetCheckedMenuItem()
        ' All four marks are cleared first, and each branch below sets exactly one, so only one
        ' interface is ever checked.
        mnuSeriell.Checked = False
        mnuCan.Checked = False
        mnuUdp.Checked = False
        mnuRemote.Checked = False

        Select Case wDefComm
            Case eComType.eCAN1, eComType.eCAN2
                mnuCan.Checked = True
            Case eComType.eUDP
                If bUDPComm_Remote Then
                    mnuRemote.Checked = True
                Else
                    mnuUdp.Checked = True
                End If
            Case Else
                mnuSeriell.Checked = True
        End Select

    End Sub

    Private Sub MenuItemCSSTimeStampAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCSSTimeStampAdjust.Click

        CSSSynchronize()

    End Sub

    '---------------------------------------------------
    'Ein/Ausschalten Common-Liste filtern
    '---------------------------------------------------
    Private Sub MenuItemCommonFilterOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCommonFilterOnOff.Click
        Dim sSection As String = ""

        sSection = "Options"

        ' The filter flag is flipped, shown as the menu check, and stored under
        ' Options/CommonFilterActive.
        bCommonListFilter = Not bCommonListFilter

        MenuItemCommonFilterOnOff.Checked = bCommonListFilter

        'Globale Variable wird noch verändert werden;
        'deshalb vorhandene benutzen und danach wieder
        'zuweisen
        SetRegistry(sSection, "CommonFilterActive", bCommonListFilter)

    End Sub

    '---------------------------------------
    'Konvertierung CSV/rec-Datei --> db-Datei
    '---------------------------------------
    Private Sub MenuItemCSVToRecDBConverter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCSVToRecDBConverter.Click

        ' Same as the rec converter, but GetFilesToConvert(True) chooses CSV/rec files for
        ' conversion.
        If GetFilesToConvert(True) Then
            'Mehr als eine rec-Datei ==> Anzeigen der db-Datei nicht möglich
            ShowRecoderDBFile(sFileDlg(eFileDlg.eConvertRecoderDat).sPath & _
            sFileDlg(eFileDlg.eConvertRecoderDat).sFileName, -1)
        End If

    End Sub

    '------------------------------
    'Das aktuelle Child bestimmen
    '------------------------------
    Public Sub SetActiveChild(ByVal sForm As Form)

        ' Passing Nothing first clears the activation, so the second call activates sForm even
        ' when it was already the active child. A Nothing argument changes nothing.
        If Not sForm Is Nothing Then
            ActivateMdiChild(Nothing)
            ActivateMdiChild(sForm)
        End If

    End Sub


    '-----------------------------------------------------------
    'die letzten norrolix-Dateien in den Toolbar Button eintragen
    '-----------------------------------------------------------
    Public Sub RecentFilesToButton()
        Dim sTempParam As String
        Dim i As Integer

        ' delete all DropDown menu items
        btnLoadParam.DropDownItems.Clear()

        ' loop over items and add the norrolix to the DropDownitem
        For i = sRecentNorrolixFiles.Count - 1 To 0 Step -1
            Dim item As New ToolStripMenuItem()
            sTempParam = sRecentNorrolixFiles.Item(i)
            item.Text = sTempParam
            btnLoadParam.DropDownItems.Add(item)

        Next i

    End Sub

    '------------------------------------------
    'norrolix-Datei des Dropdown-Button gewählt
    '------------------------------------------
    Private Sub btnLoadParam_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles btnLoadParam.DropDownItemClicked

        ' The clicked item's text is a full path. It is split into the eLoadParam dialog slot
        ' before loading, so the load reads that file.
        btnLoadParam.DropDown.Close()
        sFileDlg(eFileDlg.eLoadParam).sPath = GetPath(e.ClickedItem.Text)
        sFileDlg(eFileDlg.eLoadParam).sFileName = GetFilename(e.ClickedItem.Text)
        Call ParamValuesLoad(False, False, False)

    End Sub

    '----------------------------------------------------
    'Bei Betätigen der Button-Taste wird die letate Datei
    'bodenlos eingelasden
    '----------------------------------------------------
    Private Sub btnLoadParam_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadParam.ButtonClick

        ' The main part of the split button runs the same routine as the load menu item, with no
        ' sender or event arguments.
        MenuItemLoadParam_Click(Nothing, Nothing)

    End Sub

    '-------------------------
    'DO-Collection auswerten
    '-------------------------
    Private Sub mnuDoColl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The sender must be a drop-down item, or DirectCast throws.
        Dim item As ToolStripDropDownItem = DirectCast(sender, ToolStripDropDownItem)

        ' With one collection, index 0 is used whatever was clicked. Otherwise the index is the
        ' position of the clicked item's Name among the menu's drop-down items.
        If (sInOutChannel.wMaxCollectionCount = 1) Then
            'Nur eine DO-Collection vorhanden
            wActDOColl = 0
        Else
            wActDOColl = MenuItemDOCollection.DropDownItems.IndexOfKey(item.Name)

        End If

        ' Both arrays grow to hold the chosen index and keep their entries. Example: wAnzDOColl =
        ' 2 and index 3 gives arrays up to index 3 and wAnzDOColl = 4.
        If (wAnzDOColl <= wActDOColl) Then
            'Arrays für die aktuelle DO-Collection vergrößern
            ReDim Preserve frmDOColl(wActDOColl)
            ReDim Preserve bActiveDOColl(wActDOColl)
            wAnzDOColl = wActDOColl + 1
        End If

        ' An open collection window is focused; otherwise a new frmConfigDOColl is shown as a
        ' child of gfrmMain in that slot.
        If bActiveDOColl(wActDOColl) Then
            frmDOColl(wActDOColl).Focus()
        Else
            'Child nicht vorhanden
            frmDOColl(wActDOColl) = New frmConfigDOColl
            frmDOColl(wActDOColl).MdiParent = gfrmMain
            frmDOColl(wActDOColl).Show()
        End If

    End Sub
    '-----------------------------------
    'DO-Collection haben nur EINE DO-Collection
    '-----------------------------------
    Private Sub MenuItemDOCollection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDOCollection.Click

        ' Only with a single collection does the parent menu item open it. With more, the user
        ' picks from the drop-down entries.
        If (sInOutChannel.wMaxCollectionCount = 1) Then
            mnuDoColl_Click(sender, e)
        End If

    End Sub

    Private Sub MenuItemAdjustEngineOpTime_Click(sender As Object, e As EventArgs) Handles MenuItemAdjustEngineOperationTime.Click

        ' A new dialog is created and shown modally on each click.
        gfrmAdjustEngineOpTime = New frmAdjustEngineOpTime
        ShowModalWindow(gfrmAdjustEngineOpTime)

    End Sub

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated

        ' The flag is only set here, when the window is activated while minimized; nothing in this
        ' handler clears it.
        If Me.WindowState = FormWindowState.Minimized Then
            bRestoreWindowActive = True
        End If

    End Sub

    '-----------------------------------------------
    'Regler > Konfiguration: Analoge / PWM / Digitale Ausgaenge, Sensoren, Schalterfunktionen
    '(opened as frmConfigHZMCAN's and frmConfigCANopen's buttons open them)
    '-----------------------------------------------
    Private Sub MenuItemAnalogOutConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAnalogOutConfig.Click
        ' Slot 0 of frmDAConfig holds the analog output window, slot 1 the PWM one. The numbers
        ' are language text indexes for message and caption.
        OpenOutputsConfig(0, eOutputsOn.eAnalogOut, bAnalogOutConfigActive, 1114, 360)
    End Sub

    Private Sub MenuItemPWMOutConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPWMOutConfig.Click
        OpenOutputsConfig(1, eOutputsOn.ePWMOut, bPWMOutConfigActive, 1118, 361)
    End Sub

    ''' <summary>
    ''' bActive is passed by value, so it is the flag as it stood at the click. wGlobalHandOver
    ''' carries the output type into the new window before it is shown.
    ''' </summary>
    Private Sub OpenOutputsConfig(ByVal wSlot As Integer, ByVal wOutputType As Integer, ByVal bActive As Boolean, ByVal wMsgText As Integer, ByVal wMsgTitle As Integer)
        If Not bActive Then
            wGlobalHandOver = wOutputType
            frmDAConfig(wSlot) = New frmConfigOutputs
            frmDAConfig(wSlot).MdiParent = Me
            frmDAConfig(wSlot).Show()
            ' Any value other than -1 in wGlobalReturnValue after Show counts as the window
            ' failing to open. The window is then closed and the message text is shown with text
            ' 780 added.
            If wGlobalReturnValue <> -1 Then
                frmDAConfig(wSlot).Close()
                NORROLIXMsgBox(sLanguage(wMsgText) & vbCrLf & sLanguage(780), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(wMsgTitle), -1)
            End If
        Else
            If frmDAConfig(wSlot).WindowState = FormWindowState.Minimized Then
                frmDAConfig(wSlot).WindowState = FormWindowState.Normal
            Else
                frmDAConfig(wSlot).Focus()
            End If
        End If
    End Sub

    Private Sub MenuItemConfigDigOutputs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemConfigDigOutputs.Click
        Dim sTextMsg As String = ""

        ' A window that is still disabled after Show failed to open. Its Tag is read as text; an
        ' empty or Nothing Tag compares equal to "" in VB, so no message is shown then.
        If bConfigDigOutputsActive = False Then
            gfrmConfigDigOutputs = New frmConfigDigOutputs
            gfrmConfigDigOutputs.MdiParent = Me
            gfrmConfigDigOutputs.Show()
            ' A disabled window after Show could not open; its Tag holds the reason.
            If gfrmConfigDigOutputs.Enabled = False Then
                sTextMsg = gfrmConfigDigOutputs.Tag
                gfrmConfigDigOutputs.Enabled = True   ' Mono closes no disabled form
                gfrmConfigDigOutputs.Close()
                If sTextMsg <> "" Then
                    NORROLIXMsgBox(sTextMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(464), -1)
                End If
            End If
        Else
            If gfrmConfigDigOutputs.WindowState = FormWindowState.Minimized Then
                gfrmConfigDigOutputs.WindowState = FormWindowState.Normal
            Else
                gfrmConfigDigOutputs.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other windows, an existing sensor window is brought forward with Activate, not
    ''' Focus.
    ''' </summary>
    Private Sub MenuItemSensorConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSensorConfig.Click
        If Not bSensorConfigActive Then
            gfrmSensorConfig = New frmSensorConfig
            gfrmSensorConfig.MdiParent = Me
            ShowForm(gfrmSensorConfig)
        Else
            If gfrmSensorConfig.WindowState = FormWindowState.Minimized Then
                gfrmSensorConfig.WindowState = FormWindowState.Normal
            Else
                gfrmSensorConfig.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The failure message here is fixed (texts 946 and 780 under caption 947), not read from the
    ''' window.
    ''' </summary>
    Private Sub MenuItemSwitchConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSwitchConfig.Click
        If Not bSwitchConfigActive Then
            gfrmConfigSwitchFunctions = New frmConfigSwitchFunctions
            gfrmConfigSwitchFunctions.MdiParent = Me
            ShowForm(gfrmConfigSwitchFunctions)
            ' A window that comes up disabled could not open: it is closed with a warning.
            If Not gfrmConfigSwitchFunctions.Enabled Then
                gfrmConfigSwitchFunctions.Enabled = True   ' Mono closes no disabled form
                gfrmConfigSwitchFunctions.Close()
                NORROLIXMsgBox(sLanguage(946) & vbNewLine & sLanguage(780), vbExclamation, sLanguage(947))
            End If
        Else
            If gfrmConfigSwitchFunctions.WindowState = FormWindowState.Minimized Then
                gfrmConfigSwitchFunctions.WindowState = FormWindowState.Normal
            Else
                gfrmConfigSwitchFunctions.Activate()
            End If
        End If
    End Sub

    '-----------------------------------------------
    'Input line: parameter name and value boxes
    '-----------------------------------------------
    ''' <summary>
    ''' Enter finds the first parameter at or after the selected one whose name holds the typed
    ''' text (case ignored, wrapping round) and selects it; Up/Down move to the next or previous
    ''' parameter as in the number box; Escape shows the selected parameter's name again.
    ''' </summary>
    Private Sub txtParaName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParaName.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' SuppressKeyPress stops the Enter character reaching the box.
                e.SuppressKeyPress = True
                Dim sSearch As String = Trim(txtParaName.Text)
                If sSearch <> "" AndAlso sParams IsNot Nothing Then
                    ' A negative index for the selected number is clamped to 0.
                    Dim lStart As Integer = Math.Max(0, GetParamIndexByNumber(lSelectedNumber))
                    For i As Integer = 1 To sParams.Length
                        ' The search starts one past the selected entry, wraps, and checks the
                        ' selected entry last. Example: length 10, start 8 checks 9, 0, 1 … 8.
                        ' Empty slots, numbers ≤ 0 and Nothing names are skipped; with no match
                        ' the selection stays.
                        Dim lIndex As Integer = (lStart + i) Mod sParams.Length
                        If sParams(lIndex) IsNot Nothing AndAlso sParams(lIndex).lNumber > 0 AndAlso sParams(lIndex).sName IsNot Nothing AndAlso InStr(sParams(lIndex).sName, sSearch, CompareMethod.Text) > 0 Then
                            lSelectedNumber = sParams(lIndex).lNumber
                            SetParamInInputLine(lSelectedNumber)
                            Exit For
                        End If
                    Next
                End If
                ' The text is selected after every Enter, found or not, so the next search can be
                ' typed over it.
                txtParaName.SelectAll()
            Case Keys.Escape
                ' Escape redraws the line only when a parameter is selected, putting its name back
                ' in place of the typed text.
                If lSelectedNumber > 0 Then SetParamInInputLine(lSelectedNumber)
                txtParaName.SelectAll()
            Case Keys.Up, Keys.Down
                ' Up/Down run the number box's own key handler, so both boxes move through
                ' parameters the same way.
                txtParaNummer_KeyDown(txtParaNummer, e)
                e.Handled = True
            Case Else
                ' Keys not handled here go to GlobalKeyHandler, keeping the shortcuts that work
                ' elsewhere in the window.
                GlobalKeyHandler(e, Me)
        End Select
    End Sub

    Private Sub txtParaName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtParaName.KeyPress
        ' Enter and Escape are handled in KeyDown; their characters would only beep.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(27) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter writes the typed value to the selected parameter (text, hex or number as the parameter
    ''' is), Up/Down step it, Escape shows the held value again; the line then shows what the
    ''' parameter holds. Leaving the box (bParamInInputLineLostFocus) writes only a changed text.
    ''' </summary>
    Private Sub txtParaValue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtParaValue.KeyDown
        ' The lost-focus flag is read and cleared before the index check, so it applies to this
        ' one call even when no parameter is selected.
        Dim lIndex As Integer = GetParamIndexByNumber(lSelectedNumber)
        Dim bLostFocus As Boolean = bParamInInputLineLostFocus
        bParamInInputLineLostFocus = False
        If lIndex < 0 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                Dim sText As String = Trim(txtParaValue.Text)
                With sParams(lIndex)
                    ' On focus loss, text that equals the value shown in the config grid ends the
                    ' handler without writing or redrawing.
                    If bLostFocus And sText = Trim(GetConfigGridValueText(lIndex)) Then Exit Sub
                    ' Without access nothing is written, but the redraw below still replaces the
                    ' typed text with the held value.
                    If Not txtParaValue.Enabled Or txtParaValue.ReadOnly Then
                        ' Nothing is written without access.
                    ElseIf .bText Then
                        ' A text parameter takes the text as typed, even an empty one.
                        SetTextValue(.lNumber, sText, 0)
                    ElseIf .bHexValue Then
                        ' Empty hex text writes nothing. The trailing & makes Val read the digits
                        ' as a Long, so "1A" is written as 26.
                        If sText <> "" Then SetValue(.lNumber, Val("&H" & sText & "&"), 0)
                    ElseIf IsNumeric(sText) Then
                        ' Text that is not numeric writes nothing, and the redraw below puts the
                        ' held value back.
                        SetValue(.lNumber, TextToDouble(sText), 0)
                    End If
                End With
                SetParamInInputLine(lSelectedNumber)
                ' When Enter came from leaving the box, the text is not selected, since the focus
                ' is elsewhere.
                If Not bLostFocus Then txtParaValue.SelectAll()
            Case Keys.Up, Keys.Down
                ' Stepping applies only to editable non-text parameters. ValueStepChange works
                ' from the held fValue, not from the typed text.
                If txtParaValue.Enabled And Not txtParaValue.ReadOnly And Not sParams(lIndex).bText Then
                    SetValue(lSelectedNumber, ValueStepChange(sParams(lIndex).fValue, lSelectedNumber, e), 0)
                    SetParamInInputLine(lSelectedNumber)
                    txtParaValue.SelectAll()
                End If
                ' Up/Down are marked handled even when nothing was stepped, so the box does not
                ' handle them itself.
                e.Handled = True
            Case Keys.Escape
                SetParamInInputLine(lSelectedNumber)
                txtParaValue.SelectAll()
            Case Else
                GlobalKeyHandler(e, Me)
        End Select
    End Sub

    ''' <summary>
    ''' Lets through what the selected parameter takes: any text for text parameters, hex digits for
    ''' hex parameters, else a signed decimal number.
    ''' </summary>
    Private Sub txtParaValue_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtParaValue.KeyPress
        Dim lIndex As Integer = GetParamIndexByNumber(lSelectedNumber)
        ' Enter and Escape are handled in KeyDown; with no selected parameter every character is
        ' refused.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf lIndex < 0 Then
            e.Handled = True
        ElseIf sParams(lIndex).bText Then
            ' Text parameters take any character.
        ElseIf sParams(lIndex).bHexValue Then
            ' Hex parameters take 0–9, a–f, A–F and Backspace (Chr(8)).
            If Not Uri.IsHexDigit(e.KeyChar) And e.KeyChar <> Chr(8) Then e.Handled = True
        Else
            ' Other parameters leave the character check to NumericKeyPress.
            NumericKeyPress(txtParaValue, e)
        End If
    End Sub

End Class
