' Option Strict Off lets the options dialog bind late to globals and controls, for example reading
' eventSender.Checked on a plain Object. The button and event handlers edit shared global settings
' for fonts, language, communication, list colours and user level, and they refresh the other open
' forms so the change shows at once. The font, colour and language handlers take effect right
' away. cmdOk_Click commits the port, baud-rate, CAN and UDP values, saves the ini options and
' then closes. While a modal dialog is open, bModalWindowActive is set to True; after the dialog
' closes it is recomputed with isModalFormsOpened, so it stays True if another modal form is still
' open. ConnectionStatusChange and LMBTunnelCheckStatus keep the communication controls locked
' while bOnline is set.
Option Strict Off
Option Explicit On

Imports WinDashboard

Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form
	
    Private Sub cmbLevel_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbLevel.Leave
        Try
            ' Sends a simulated Enter keypress (character 13) to the KeyPress handler, so leaving
            ' the combo runs the same handling as confirming it with Enter.
            cmbLevel_KeyPress(cmbLevel, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Try
			Me.Close()
		Catch ex As Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
    Private Sub cmdParamFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParamFont.Click
        Dim sFontName As String
        Dim frmFont As New System.Windows.Forms.FontDialog
        Dim CurFontStyle As System.Drawing.FontStyle = FontStyle.Regular
        sFontName = ""

        Try
            With frmFont
                .FontMustExist = True
                .ScriptsOnly = True
                ' Builds the dialog's starting font from the stored parameter-list font, so the
                ' user edits the current setting rather than a default.
                CurFontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
                .Font = New Font(sFont.sName, sFont.wSize, CurFontStyle, GraphicsUnit.Point, CType(sFont.cCharset, [Byte]))
                ' Set before ShowDialog so code elsewhere that checks the flag knows a modal
                ' dialog is open.
                bModalWindowActive = True
                If .ShowDialog(gfrmMain) = System.Windows.Forms.DialogResult.OK Then
                    bModalWindowActive = isModalFormsOpened()
                    ' The charset is not part of this test; only a change in name, size, bold or
                    ' italic counts as a change. Picking the same font again goes to the Else
                    ' branch and only re-checks the charset.
                    If .Font.Name <> sFont.sName Or .Font.Size <> sFont.wSize Or .Font.Bold <> sFont.bBold Or .Font.Italic <> sFont.bItalic Then
                        sFont.sName = .Font.Name
                        sFont.wSize = .Font.Size
                        sFont.bBold = .Font.Bold
                        sFont.bItalic = .Font.Italic
                        'It's to complicate to define sFont.lColor, because prgoramms are using different colors specific for a font. 
                        sFont.cCharset = GetFontScript(wLanguageIndex)

                        If CheckForCharset(sFont) = False Then
                            MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21))
                        End If
                        ' Remains True until cmdOk_Click clears it after SaveIniOptions.
                        bNewParamFont = True

                        ' All four list windows (indices 0 to 3) are resized so rows and columns
                        ' fit the new font size.
                        frmLvwListe(0).ResizeForm()
                        frmLvwListe(1).ResizeForm()
                        frmLvwListe(2).ResizeForm()
                        frmLvwListe(3).ResizeForm()
                        ' Each dependent form is refreshed only when its Active flag is set, which
                        ' avoids touching a form object that is not open.
                        If bParametrizingActive Then gfrmParametrizing.ListFont()
                        If bCurrentErrorsActive Then gfrmCurrentErrors.SetLanguageText()
                        If bCommonOutputConfigActive Then gfrmConfigCommonOutputs.SetLanguageText()
                        If bMVC01_3G_ConfigActive Then gfrmMVC01_3G_Config.SetLanguageText()
                        If bDC10_4Q_ConfigActive Then gfrmDC10_4Q_Config.SetLanguageText()
                        If bStG_EC_ConfigActive Then gfrmStG_EC_Config.SetLanguageText()
                        If bEbike_ConfigActive Then gfrmeBike_Config.SetLanguageText()
                        If bGMCU_II_ConfigActive Then gfrmGMCU_II_Config.SetLanguageText()
                    Else
                        If CheckForCharset(sFont) = False Then
                            MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21))
                        End If
                    End If
                Else
                    bModalWindowActive = isModalFormsOpened()
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            ' GlobalErrorHandler is called for every error except Err.Number 2, in addition to the
            ' message box shown above.
            If Err.Number <> 2 Then
                GlobalErrorHandler()
            End If
        End Try

    End Sub
	
    Private Sub cmdDesktopFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDesktopFont.Click
        Dim frmFont As New System.Windows.Forms.FontDialog
        Dim CurFontStyle As System.Drawing.FontStyle = FontStyle.Regular

        With frmFont
            .FontMustExist = True
            .ScriptsOnly = True
            CurFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
            ' Same setup as the parameter font, but it works on sDesktopFont, which drives the
            ' main window's own text.
            .Font = New Font(sDesktopFont.sName, sDesktopFont.wSize, CurFontStyle, GraphicsUnit.Point, CType(sDesktopFont.cCharset, [Byte]))
            bModalWindowActive = True
            If .ShowDialog(gfrmMain) = System.Windows.Forms.DialogResult.OK Then
                bModalWindowActive = isModalFormsOpened()
                If .Font.Name <> sDesktopFont.sName Or .Font.Size <> sDesktopFont.wSize Or .Font.Bold <> sDesktopFont.bBold Or .Font.Italic <> sDesktopFont.bItalic Then
                    sDesktopFont.sName = .Font.Name
                    sDesktopFont.wSize = .Font.Size
                    sDesktopFont.bBold = .Font.Bold
                    sDesktopFont.bItalic = .Font.Italic
                    'It's to complicate to define sDesktopFont.lColor, because prgoramms are using different colors specific for a font. 
                    sDesktopFont.cCharset = GetFontScript(wLanguageIndex)
                    ' Passes the new desktop font to the WinDashboard library; this happens before
                    ' the charset check, so it is applied even if the check then shows a warning.
                    Dashboard.[Global].SetDeskTopFont(sDesktopFont.sName, sDesktopFont.wSize, sDesktopFont.bBold, sDesktopFont.bItalic, sDesktopFont.cCharset)

                    If CheckForCharset(sDesktopFont) = False Then
                        MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21))
                    End If
                    ' The language is reapplied with the current index so that every caption is
                    ' redrawn with the new desktop font.
                    Params.SetLanguage(wLanguageIndex, False, True)
                    bNewFont = True
                Else
                    If CheckForCharset(sDesktopFont) = False Then
                        MsgBox(sLanguage(148), MsgBoxStyle.Information, sLanguage(21))
                    End If
                End If
            Else
                bModalWindowActive = isModalFormsOpened()
            End If
        End With

    End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim i As Short

        Dim Liste As String = ""

        Try

            ' Val reads leading digits and returns 0 for text that has none, so "8080x" gives 8080
            ' and "abc" gives port 0 without raising an error.
            If wDefComm = eCommunicationType.cUDP Then
                lUDPBroadcastPort = Val(_txtUDPRemotePort_0.Text)
                lUDPRemotePort = Val(_txtUDPRemotePort_1.Text)
            End If

            If chkCommLegacySupport.CheckState = System.Windows.Forms.CheckState.Checked Then
                wLegacySupport = 1

            Else
                wLegacySupport = 0
            End If
            ' wDelay and wGraphDelay are working copies edited on the form; they reach the live
            ' timing values only here.
            wDelayTime = wDelay
            wGraphDelayTime = wGraphDelay


            ' The combo is zero-based and levels are one-based; for example, SelectedIndex 2 is
            ' level 3, and SetLevel runs only when this differs from wAktLevel.
            If cmbLevel.SelectedIndex + 1 <> wAktLevel Then
                SetLevel(cmbLevel.SelectedIndex + 1)
            End If
            If chkAutoConnect.CheckState = System.Windows.Forms.CheckState.Checked Then
                bAutoCommStart = True
            Else
                bAutoCommStart = False
            End If

            If chkGraphSpeed.CheckState = System.Windows.Forms.CheckState.Checked Then
                bSlowGraphInBackground = True
            Else
                bSlowGraphInBackground = False
            End If

            'Device Low Power
            If chkSaveCPUPower.CheckState = System.Windows.Forms.CheckState.Checked Then
                bSaveCPUPower = True
            Else
                bSaveCPUPower = False
            End If

            'CAN-Schnittstelle
            If wDefComm = eCommunicationType.cWrap Then
                ' An unchecked extended-ID box gives message type 0; a checked box gives type 2.
                If chkExtendedID.CheckState <> System.Windows.Forms.CheckState.Checked Then
                    cWrapMsgType = 0
                Else
                    cWrapMsgType = 2
                End If
                ' The identifier boxes hold hexadecimal text, so "1A" parses to 26. Invalid text
                ' throws, the Catch shows the error, and Me.Close is skipped, so the form stays
                ' open for correction.
                lWrapRxIdentifier = Integer.Parse(txtIdentifier(0).Text.Trim, System.Globalization.NumberStyles.HexNumber)
                lWrapTxIdentifier = Integer.Parse(txtIdentifier(1).Text.Trim, System.Globalization.NumberStyles.HexNumber)
                ' Receive and transmit identifiers must differ; if they are equal, both are
                ' replaced with the pair 32 and 48.
                If lWrapTxIdentifier = lWrapRxIdentifier Then
                    lWrapRxIdentifier = 32
                    lWrapTxIdentifier = 48
                End If
            End If

            If wDefComm = 0 Then
                ' When connected, or when bCommDoubleClick is set, a change of port forces a full
                ' stop and restart of communication. A change of baud rate alone is tried in place
                ' first.
                If bOnline Or bCommDoubleClick Then
                    If wPort <> wPortNumber Or bCommDoubleClick Then
                        ' Hiding the form and refreshing the other forms happens before
                        ' StopCommunication, so the UI is not left showing the dialog during the
                        ' reconnect.
                        Me.Visible = False
                        RefreshOpenForms()
                        ' The new port and baud rate are committed only if stopping succeeds;
                        ' otherwise the old values stay in effect and no restart is tried.
                        If StopCommunication(False, False) Then
                            wPortNumber = wPort
                            wSerialBaudRate = wBaudrate

                            bControlUnitBaudRate = bDeviceBaudRate
                            If bControlUnitBaudRate Then
                                ' The baud rate is stored in the registry under the system name
                                ' only when it is tied to the control unit (bControlUnitBaudRate).
                                SetRegistry("Options\SerialBaud", sProperties.sSystemName, wSerialBaudRate)
                            End If
                            InitCommunication()
                        End If
                    Else
                        If wSerialBaudRate <> wBaudrate Or bControlUnitBaudRate <> bDeviceBaudRate Then
                            wSerialBaudRate = wBaudrate

                            bControlUnitBaudRate = bDeviceBaudRate
                            If bControlUnitBaudRate Then
                                SetRegistry("Options\SerialBaud", sProperties.sSystemName, wSerialBaudRate)
                            End If
                            ' If switching the baud rate on the live link fails, communication is
                            ' restarted from scratch, which picks up the new value.
                            If ChangeBaudrate() = False Then
                                StopCommunication(False, False)
                                InitCommunication()
                            End If
                        End If
                    End If
                Else
                    ' When offline, the values are only stored; they are used the next time
                    ' communication starts.
                    wPortNumber = wPort
                    wSerialBaudRate = wBaudrate
                    bControlUnitBaudRate = bDeviceBaudRate
                End If


                'übernemmen der serieln schnittstellen
                If wCommPortCount > 0 Then
                    ' The loop starts at index 1, so element 0 of sCommPort is never written. Each
                    ' port's use flag is stored under "UsePort" followed by its port number.
                    For i = 1 To sCommPort.GetUpperBound(0)
                        SetRegistry("Options\SerialBaud", "UsePort" & sCommPort(i).wPortNumber, sCommPort(i).bUsePort)
                    Next
                End If
                ' The local count is taken over only after the loop, so whether the registry is
                ' written is decided by the previous count.
                wCommPortCount = wCommPortCountLocal

                If bSessionInfoActive Then
                    gfrmSessionInfo.ShowSessionInfo()
                End If
            End If


            ' Saving happens before the new-font flags are cleared and the form is closed, so this
            ' point is reached only when every step above succeeded.
            SaveIniOptions()

            bNewFont = False
            bNewParamFont = False
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus,Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		
		Try 
			
			Select Case eStatus
				
				Case eCommStatus.eChangeToOnline 'Kommunikation wurde gestartet
					' On connect, the form's working baud rate and the radio button are synced to
					' the actual rate. wSerialBaudRate is used directly as an index into
					' optBaudrate.
					wBaudrate = wSerialBaudRate
					optBaudrate(wSerialBaudRate).Checked = True
					' Locks the communication controls while online; the offline case below
					' unlocks them again.
					LMBTunnelCheckStatus()
					ShowBaudrateOpt
					
				Case eCommStatus.eChangeToOffline 'Kommunikation wurde beendet
					LMBTunnelCheckStatus()
					ShowBaudrateOpt
					
				Case eCommStatus.eBitParamsShowChange 'Änderung der Anzeige von Bit-Params
					' Mirrors the global bBitParamsInClearText flag into the checkbox after it was
					' changed elsewhere.
					If bBitParamsInClearText Then
						chkBitParamsInClearText.CheckState = System.Windows.Forms.CheckState.Checked
					Else
						chkBitParamsInClearText.CheckState = System.Windows.Forms.CheckState.Unchecked
					End If
			End Select
			
		Catch ex As Exception
            MessageBox.Show(ex.ToString)
		End Try
		
	End Sub
	
	Public Sub LMBTunnelCheckStatus()
		Dim Index As Short
		
		Try 
			If bOnline Then
				lvwComPort.Enabled = False
				cmbDll.Enabled = False
				chkCommLegacySupport.Enabled = False
				' All baud-rate buttons are looped over by count, so adding buttons to the control
				' array needs no change here.
				For Index = 0 To optBaudrate.Count - 1
					optBaudrate(Index).Enabled = False
				Next 
				txtDelay.Enabled = False
				txtGraphDelay.Enabled = False
			Else
				lvwComPort.Enabled = True
				' The DLL list is re-enabled only when it has entries, which avoids an enabled but
				' empty combo.
				If cmbDll.Items.Count > 0 Then
					cmbDll.Enabled = True
				End If
				chkCommLegacySupport.Enabled = True
				For Index = 0 To optBaudrate.Count - 1
					optBaudrate(Index).Enabled = True
				Next 
				txtDelay.Enabled = True
				txtGraphDelay.Enabled = True
			End If
			
		Catch ex As Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub
			
	Public Sub SetLanguageText()
		
        Dim oC1CommandButton As C1.Win.C1Command.C1DockingTabPage

        Try
            ' The form font is applied before the captions are set, so the text below is drawn and
            ' measured with it.
            SetFormFont(Me, "")

            Me.Text = sLanguage(141)

            optLanguage.Item(0).Text = sLanguage(1785)
            optLanguage.Item(1).Text = sLanguage(1786)
            optLanguage.Item(2).Text = sLanguage(1788)
            optLanguage.Item(3).Text = sLanguage(1787)
            optLanguage.Item(4).Text = sLanguage(1792)
            ' Checking this button raises optLanguage_CheckedChanged, but that handler returns at
            ' once when the index equals wLanguageIndex, so no language switch starts again.
            optLanguage(wLanguageIndex).Checked = True

            lblStartDelay.Text = sLanguage(546)
            lblGraphikDelay.Text = sLanguage(547)

            chkCommLegacySupport.Text = sLanguage(535)
            chkColumnHeaders.Text = sLanguage(555)
            chkGraphSpeed.Text = sLanguage(707)
            chkSaveCPUPower.Text = sLanguage(660)
            chkBitParamsInClearText.Text = sLanguage(1190)
            chkMenuBarBigIcon.Text = sLanguage(1354)
            chkTranslateParameterNames.Text = sLanguage(1411)
            chkTranslationMode.Text = sLanguage(1412)
            chkControlUnitBaudRate.Text = sLanguage(1162)

            chkParamUnitAngloAmerican.Text = sLanguage(1944)

            chkFilterRow.Text = sLanguage(2069)

            chkAutoConnect.Text = sLanguage(556)

            cmdParamFont.Text = sLanguage(149)
            cmdDesktopFont.Text = sLanguage(149)

            cmdOk.Text = sLanguage(51)
            cmdCancel.Text = sLanguage(53)
            cmdScan.Text = sLanguage(767)

            fraLanguage.Text = sLanguage(150)
            fraBaudrate.Text = sLanguage(578)
            fraCanBaud.Text = sLanguage(578)
            fraLevel.Text = sLanguage(151)
            fraPort.Text = sLanguage(152)
            fraCommType.Text = sLanguage(534)
            fraDelay.Text = sLanguage(536)

            fraGeneral.Text = sLanguage(554)
            fraDll.Text = sLanguage(1097)
            fraDesktopFont.Text = sLanguage(227)
            fraParamFont.Text = sLanguage(3)
            lblCanBaudCaption.Text = sLanguage(833)
            fraNodeNumber.Text = sLanguage(820)
            lblPCNodeNumber.Text = sLanguage(819)
            lblPrescaler.Text = sLanguage(821)
            lblSJW.Text = sLanguage(822)
            lblTimeSeg1.Text = sLanguage(823)
            lblTimeSeg2.Text = sLanguage(824)
            lblSamplingMode.Text = sLanguage(1052)
            lblSample.Text = sLanguage(825)

            fraUDPRemotePort.Text = sLanguage(1434)
            fraUDPLocalPort.Text = sLanguage(1447)
            _lblUDPLocalPort_0.Text = sLanguage(1449)
            _lblUDPLocalPort_1.Text = sLanguage(1448)
            _lblUDPRemotePort_0.Text = sLanguage(1449)
            _lblUDPRemotePort_1.Text = sLanguage(1448)


            'tab
            For Each oC1CommandButton In tabOptions.TabPages
                ' Tabs are matched by their control Name; a page whose name is not listed keeps
                ' its current text.
                Select Case oC1CommandButton.Name
                    Case "tpCAN"
                        oC1CommandButton.Text = sLanguage(345)
                    Case "tpSchnittstelle"
                        oC1CommandButton.Text = sLanguage(152)
                    Case "tpAllgemein"
                        oC1CommandButton.Text = sLanguage(554)
                    Case "tpList"
                        oC1CommandButton.Text = sLanguage(1272)
                    Case "tpUDP"
                        oC1CommandButton.Text = sLanguage(1450)
                End Select
            Next

            'list
            chkListGrid(0).Text = sLanguage(1268)
            chkListGrid(1).Text = sLanguage(1267)
            chkListZebra.Text = sLanguage(1275)
            ' The two leading spaces keep the caption from touching the button's content.
            cmdColor.Text = "  " & sLanguage(1274)

            fraListGrid.Text = sLanguage(1265)
            fraListColor.Text = sLanguage(1271)
            fraListZebra.Text = sLanguage(1273)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

	End Sub
			
    Private Sub frmOptions_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Cleared on every close, whether through OK, Cancel or the window frame.
            bOptionsActive = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
    Private Sub cmdColor_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdColor.Click

        Dim Index As Short
        Dim frmColor As New System.Windows.Forms.ColorDialog

        With frmColor
            ' Offers five preset grey shades as custom colours in the colour picker.
            .CustomColors = New Integer() {RGB(232, 232, 232), RGB(214, 214, 214), RGB(193, 193, 193), RGB(181, 181, 181), RGB(170, 170, 170)}
            .Color = ColorFromOle(lBackColorZebra)
            bModalWindowActive = True
            If .ShowDialog(gfrmMain) = System.Windows.Forms.DialogResult.OK Then
                ' Colours are compared and stored as OLE integers; nothing is updated when the
                ' user confirms the unchanged colour.
                If lBackColorZebra <> ColorTranslator.ToOle(.Color) Then
                    lBackColorZebra = ColorTranslator.ToOle(.Color)
                    picColor.BackColor = ColorFromOle(lBackColorZebra)
                    ' Open views get the new colour only when zebra striping is on. The registry
                    ' write is also inside this branch, so with striping off the new colour
                    ' changes only lBackColorZebra and the preview.
                    If bBackColorZebra Then
                        For Index = 0 To 3
                            frmLvwListe(Index).ZebraColor = ColorFromOle(lBackColorZebra)
                        Next
                        If bParametrizingActive Then
                            gfrmParametrizing.ZebraColor = ColorFromOle(lBackColorZebra)
                        End If
                        If bDOCollConfigActive Then
                            ' Only document collections flagged in bActiveDOColl get the new
                            ' colour; they are found by index from 0 to wAnzDOColl - 1.
                            For Index = 0 To wAnzDOColl - 1
                                If bActiveDOColl(Index) Then
                                    frmDOColl(Index).FlxGrd.Styles.Alternate.BackColor = ColorFromOle(lBackColorZebra)
                                End If
                            Next
                        End If
                        SetRegistry("Options", "ZebraBackColor", lBackColorZebra)
                    End If
                End If
            End If
            ' Recomputed whether the dialog was confirmed or cancelled.
            bModalWindowActive = isModalFormsOpened()
        End With

    End Sub


    Private Sub optBaudrate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Try

            ' Ignores the CheckedChanged events raised while the form is still loading and the
            ' buttons are being set up.
            If bFormIsLoaded Then
                ' Both the button that becomes unchecked and the one that becomes checked raise
                ' this event; only the checked one changes the value.
                If eventSender.Checked Then
                    Dim Index As Short = optBaudrate.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))
                    ' The button's array index is stored as the working baud rate; cmdOk_Click
                    ' later copies it to wSerialBaudRate.
                    wBaudrate = Index
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
	
    Private Sub optLanguage_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Liste As String = ""
        Dim Index As Short = optLanguage.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton))

        Try

            If bFormIsLoaded Then
                ' A change in the selection also raises this event for the current language's
                ' button, and SetLanguageText checks that button by code; both cases return here
                ' without work.
                If Index = wLanguageIndex Then
                    Exit Sub
                End If
                Cursor.Current = Cursors.WaitCursor
                wLanguageIndex = Index
                ' The parameter font and the desktop font both take the new language's charset.
                sFont.cCharset = CType(GetFontScript(wLanguageIndex), Byte)
                sDesktopFont.cCharset = sFont.cCharset

                ' Builds one warning that covers the font(s) lacking the charset. With both
                ' missing, the text is string 146, then 571, then 356, separated by spaces; with
                ' only the desktop font missing, it starts with 147 instead.
                If Not CheckForCharset(sFont) Then
                    Liste = sLanguage(146) & Chr(32)
                End If
                If Not CheckForCharset(sDesktopFont) Then
                    If Liste = "" Then
                        Liste = sLanguage(147) & Chr(32)
                    Else
                        Liste = Liste & sLanguage(571) & Chr(32)
                    End If
                End If
                If Liste <> "" Then
                    Liste = Liste & sLanguage(356)
                    MsgBox(Liste, MsgBoxStyle.Information, sLanguage(21))
                End If
                ' Reloads the texts for the new language; CheckParNamesTranslation runs next, and
                ' its effect on bDBParNamesAvailable is read right after.
                Params.SetLanguage(wLanguageIndex, True, True)
                CheckParNamesTranslation()

                If bDBParNamesAvailable Then
                    chkTranslateParameterNames.Enabled = True
                Else
                    chkTranslateParameterNames.Enabled = False
                End If

                ' The translation-mode option is usable only when parameter-name translation is.
                chkTranslationMode.Enabled = chkTranslateParameterNames.Enabled
                Cursor.Current = Cursors.Default
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
	
    Private Sub txtDelay_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDelay.Enter
        Try
            ' The select-all is queued with BeginInvoke so it runs after the Enter event finishes
            ' and the focus change completes; selecting inside the Enter event itself could be
            ' replaced, for example by the mouse click that gave focus.
            BeginInvoke(New Action(Sub() Call SelectAllText(txtDelay)))

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Class
